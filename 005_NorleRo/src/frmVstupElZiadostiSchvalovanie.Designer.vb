Imports ControlLib
Partial Class frmVstupElZiadostiSchvalovanie
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eLenPrer As ControlLib.netEditBox
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdDel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eOdpoved As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eZiadost As System.Windows.Forms.TextBox
    Friend WithEvents eStanovisko As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents eMenoOdpoved As System.Windows.Forms.TextBox
    Friend WithEvents eDatumOdpoved As System.Windows.Forms.TextBox
    Friend WithEvents chkZaevStan As System.Windows.Forms.CheckBox
    Friend WithEvents chkZamietnute As System.Windows.Forms.CheckBox
    Friend WithEvents chkSchvalene As System.Windows.Forms.CheckBox
    Friend WithEvents chkNevybavene As System.Windows.Forms.CheckBox
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents eSkup As netEditBox
    Friend WithEvents lblSkup As Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupElZiadostiSchvalovanie))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblOd = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.cmdPotvrd = New ControlLib.CABlikButton()
        Me.eZam = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.Line1 = New ControlLib.netShadowLine()
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.eLenPrer = New ControlLib.netEditBox()
        Me.cmdObdDalsi = New System.Windows.Forms.Button()
        Me.cmdObdAkt = New System.Windows.Forms.Button()
        Me.cmdObdPred = New System.Windows.Forms.Button()
        Me.cmdObdDel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.chkZamietnute = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.chkSchvalene = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkNevybavene = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eOrg = New ControlLib.netEditBox()
        Me.lblOrg = New System.Windows.Forms.Label()
        Me.chkZaevStan = New System.Windows.Forms.CheckBox()
        Me.eOdpoved = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eZiadost = New System.Windows.Forms.TextBox()
        Me.eStanovisko = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.eMenoOdpoved = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.eDatumOdpoved = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.eSkup = New ControlLib.netEditBox()
        Me.lblSkup = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = False
        Me.NetBrowseDet1.Location = New System.Drawing.Point(5, 152)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(987, 248)
        Me.NetBrowseDet1.TabIndex = 3
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblOd
        '
        Me.lblOd.Enabled = False
        Me.lblOd.Location = New System.Drawing.Point(136, 84)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(32, 20)
        Me.lblOd.TabIndex = 16
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(327, 84)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(124, 24)
        Me.eObdobieDo.TabIndex = 4
        '
        'lblDo
        '
        Me.lblDo.Enabled = False
        Me.lblDo.Location = New System.Drawing.Point(287, 84)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(32, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(175, 84)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieOd.TabIndex = 3
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(902, 44)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 2
        Me.cmdPotvrd.Text = "O&K"
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = True
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(175, 12)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(416, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = CType(100, Short)
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(17, 12)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(135, 20)
        Me.lblZam.TabIndex = 23
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(0, 136)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1000, 8)
        Me.Line1.TabIndex = 24
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 20)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Len prerušenia"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eLenPrer
        '
        Me.eLenPrer.Caption = ""
        Me.eLenPrer.DecimalPlaces = 0
        Me.eLenPrer.EnableEdit = True
        Me.eLenPrer.EnableNegativeValue = False
        Me.eLenPrer.IntPlaces = 0
        Me.eLenPrer.KeepEnabledSelectBox = False
        Me.eLenPrer.KodDouble = 0.0R
        Me.eLenPrer.KodInt1 = 0
        Me.eLenPrer.KodInt2 = 0
        Me.eLenPrer.KodString1 = Nothing
        Me.eLenPrer.KodString2 = Nothing
        Me.eLenPrer.Location = New System.Drawing.Point(175, 108)
        Me.eLenPrer.MultiLine = False
        Me.eLenPrer.Name = "eLenPrer"
        Me.eLenPrer.NumericValue = False
        Me.eLenPrer.Size = New System.Drawing.Size(128, 24)
        Me.eLenPrer.TabIndex = 64
        Me.eLenPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eLenPrer.tbText = ""
        Me.eLenPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eLenPrer.TextBoxMaxLength = 20
        Me.eLenPrer.TextBoxWidth = CType(150, Short)
        Me.eLenPrer.TypeCombo = False
        Me.eLenPrer.Upper1Char = False
        Me.eLenPrer.UpperChars = False
        Me.eLenPrer.VisibleCaption = False
        Me.eLenPrer.VisibleSelectBox = True
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(495, 84)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 69
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(471, 84)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 68
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(447, 84)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 65
        Me.cmdObdPred.TabStop = False
        '
        'cmdObdDel
        '
        Me.cmdObdDel.Image = CType(resources.GetObject("cmdObdDel.Image"), System.Drawing.Image)
        Me.cmdObdDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdObdDel.Location = New System.Drawing.Point(519, 84)
        Me.cmdObdDel.Name = "cmdObdDel"
        Me.cmdObdDel.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDel.TabIndex = 70
        Me.cmdObdDel.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.chkZamietnute)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.chkSchvalene)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkNevybavene)
        Me.GroupBox1.Location = New System.Drawing.Point(328, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 30)
        Me.GroupBox1.TabIndex = 74
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(50, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Schválené"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(168, 9)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.TabIndex = 84
        Me.PictureBox7.TabStop = False
        '
        'chkZamietnute
        '
        Me.chkZamietnute.Checked = True
        Me.chkZamietnute.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZamietnute.Location = New System.Drawing.Point(144, 8)
        Me.chkZamietnute.Name = "chkZamietnute"
        Me.chkZamietnute.Size = New System.Drawing.Size(16, 20)
        Me.chkZamietnute.TabIndex = 85
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(29, 9)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 76
        Me.PictureBox3.TabStop = False
        '
        'chkSchvalene
        '
        Me.chkSchvalene.Location = New System.Drawing.Point(8, 8)
        Me.chkSchvalene.Name = "chkSchvalene"
        Me.chkSchvalene.Size = New System.Drawing.Size(16, 20)
        Me.chkSchvalene.TabIndex = 77
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(187, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Zamietnuté"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(304, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Nespracované"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNevybavene
        '
        Me.chkNevybavene.Checked = True
        Me.chkNevybavene.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNevybavene.Location = New System.Drawing.Point(280, 7)
        Me.chkNevybavene.Name = "chkNevybavene"
        Me.chkNevybavene.Size = New System.Drawing.Size(16, 20)
        Me.chkNevybavene.TabIndex = 89
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "Obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOrg
        '
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = False
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(175, 36)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(416, 24)
        Me.eOrg.TabIndex = 76
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = CType(150, Short)
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.Visible = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(16, 36)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 77
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'chkZaevStan
        '
        Me.chkZaevStan.Location = New System.Drawing.Point(536, 408)
        Me.chkZaevStan.Name = "chkZaevStan"
        Me.chkZaevStan.Size = New System.Drawing.Size(152, 24)
        Me.chkZaevStan.TabIndex = 78
        Me.chkZaevStan.Text = "Zaevidovať stanovisko"
        Me.chkZaevStan.Visible = False
        '
        'eOdpoved
        '
        Me.eOdpoved.Location = New System.Drawing.Point(824, 152)
        Me.eOdpoved.Multiline = True
        Me.eOdpoved.Name = "eOdpoved"
        Me.eOdpoved.ReadOnly = True
        Me.eOdpoved.Size = New System.Drawing.Size(160, 192)
        Me.eOdpoved.TabIndex = 79
        Me.eOdpoved.Text = ""
        Me.eOdpoved.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 408)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 20)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Žiadosť"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZiadost
        '
        Me.eZiadost.Location = New System.Drawing.Point(88, 408)
        Me.eZiadost.Multiline = True
        Me.eZiadost.Name = "eZiadost"
        Me.eZiadost.ReadOnly = True
        Me.eZiadost.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eZiadost.Size = New System.Drawing.Size(432, 88)
        Me.eZiadost.TabIndex = 81
        Me.eZiadost.Text = ""
        '
        'eStanovisko
        '
        Me.eStanovisko.Location = New System.Drawing.Point(632, 408)
        Me.eStanovisko.Multiline = True
        Me.eStanovisko.Name = "eStanovisko"
        Me.eStanovisko.ReadOnly = True
        Me.eStanovisko.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eStanovisko.Size = New System.Drawing.Size(56, 88)
        Me.eStanovisko.TabIndex = 83
        Me.eStanovisko.Text = ""
        Me.eStanovisko.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(576, 488)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 20)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Stanovisko"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'eMenoOdpoved
        '
        Me.eMenoOdpoved.Location = New System.Drawing.Point(784, 408)
        Me.eMenoOdpoved.Name = "eMenoOdpoved"
        Me.eMenoOdpoved.ReadOnly = True
        Me.eMenoOdpoved.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eMenoOdpoved.Size = New System.Drawing.Size(184, 20)
        Me.eMenoOdpoved.TabIndex = 85
        Me.eMenoOdpoved.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(704, 408)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 20)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "Zaevidoval"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatumOdpoved
        '
        Me.eDatumOdpoved.Location = New System.Drawing.Point(784, 432)
        Me.eDatumOdpoved.Name = "eDatumOdpoved"
        Me.eDatumOdpoved.ReadOnly = True
        Me.eDatumOdpoved.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eDatumOdpoved.Size = New System.Drawing.Size(80, 20)
        Me.eDatumOdpoved.TabIndex = 87
        Me.eDatumOdpoved.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(704, 432)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 20)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "Dátum"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = False
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(176, 60)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(416, 24)
        Me.eSkup.TabIndex = 88
        Me.eSkup.TabStop = False
        Me.eSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 20
        Me.eSkup.TextBoxWidth = CType(150, Short)
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.Visible = False
        Me.eSkup.VisibleCaption = True
        Me.eSkup.VisibleSelectBox = True
        '
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(16, 60)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(112, 20)
        Me.lblSkup.TabIndex = 89
        Me.lblSkup.Text = "Skupina"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSkup.Visible = False
        '
        'frmVstupElZiadostiSchvalovanie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(990, 508)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdObdDel)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.eDatumOdpoved)
        Me.Controls.Add(Me.eMenoOdpoved)
        Me.Controls.Add(Me.eStanovisko)
        Me.Controls.Add(Me.eZiadost)
        Me.Controls.Add(Me.eOdpoved)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkZaevStan)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.eLenPrer)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.lblOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupElZiadostiSchvalovanie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schvaľovanie elektronických žiadostí"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
