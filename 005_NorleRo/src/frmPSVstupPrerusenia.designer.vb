<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSVstupPrerusenia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents opZaDen As System.Windows.Forms.RadioButton
    Friend WithEvents opObdobie As System.Windows.Forms.RadioButton
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdDel As System.Windows.Forms.Button
    Friend WithEvents eCasOd As ControlLib.netTimeBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eCasDo As ControlLib.netTimeBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTypZaznam As ControlLib.CAComboBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboAccess As ControlLib.CAComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPSVstupPrerusenia))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.eDatum = New ControlLib.netDateBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblOd = New System.Windows.Forms.Label
        Me.eObdobieDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.eObdobieOd = New ControlLib.netDateBox
        Me.opObdobie = New System.Windows.Forms.RadioButton
        Me.opZaDen = New System.Windows.Forms.RadioButton
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.eZam = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.Line1 = New ControlLib.netShadowLine
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.cmdObdDel = New System.Windows.Forms.Button
        Me.eCasOd = New ControlLib.netTimeBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.eCasDo = New ControlLib.netTimeBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboTypZaznam = New ControlLib.CAComboBox
        Me.eOrg = New ControlLib.netEditBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cboAccess = New ControlLib.CAComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(5, 176)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(981, 320)
        Me.NetBrowseDet1.TabIndex = 14
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(152, 60)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(134, 24)
        Me.eDatum.TabIndex = 2
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        '
        'lblOd
        '
        Me.lblOd.Enabled = False
        Me.lblOd.Location = New System.Drawing.Point(112, 84)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(32, 20)
        Me.lblOd.TabIndex = 16
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.Enabled = False
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(296, 84)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(124, 24)
        Me.eObdobieDo.TabIndex = 5
        '
        'lblDo
        '
        Me.lblDo.Enabled = False
        Me.lblDo.Location = New System.Drawing.Point(264, 84)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(32, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.Enabled = False
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(152, 84)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieOd.TabIndex = 4
        '
        'opObdobie
        '
        Me.opObdobie.Location = New System.Drawing.Point(16, 84)
        Me.opObdobie.Name = "opObdobie"
        Me.opObdobie.Size = New System.Drawing.Size(104, 20)
        Me.opObdobie.TabIndex = 3
        Me.opObdobie.Text = "Za obdobie"
        '
        'opZaDen
        '
        Me.opZaDen.Checked = True
        Me.opZaDen.Location = New System.Drawing.Point(16, 60)
        Me.opZaDen.Name = "opZaDen"
        Me.opZaDen.Size = New System.Drawing.Size(80, 20)
        Me.opZaDen.TabIndex = 1
        Me.opZaDen.TabStop = True
        Me.opZaDen.Text = "Za deň"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(904, 56)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 13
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
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(152, 12)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(496, 24)
        Me.eZam.TabIndex = 0
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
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
        Me.lblZam.Size = New System.Drawing.Size(95, 20)
        Me.lblZam.TabIndex = 23
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 160)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1008, 8)
        Me.Line1.TabIndex = 24
        '
        'imlButtons
        '
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtons.Images.SetKeyName(0, "")
        Me.imlButtons.Images.SetKeyName(1, "")
        Me.imlButtons.Images.SetKeyName(2, "")
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Enabled = False
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(472, 84)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 8
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Enabled = False
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(448, 84)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 7
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Enabled = False
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(424, 84)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 6
        Me.cmdObdPred.TabStop = False
        '
        'cmdObdDel
        '
        Me.cmdObdDel.Enabled = False
        Me.cmdObdDel.Image = CType(resources.GetObject("cmdObdDel.Image"), System.Drawing.Image)
        Me.cmdObdDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdObdDel.Location = New System.Drawing.Point(496, 84)
        Me.cmdObdDel.Name = "cmdObdDel"
        Me.cmdObdDel.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDel.TabIndex = 9
        Me.cmdObdDel.TabStop = False
        '
        'eCasOd
        '
        Me.eCasOd.ButtonDeleteVisible = False
        Me.eCasOd.Enable2400 = False
        Me.eCasOd.EnableEdit = True
        Me.eCasOd.KodInt1 = 0
        Me.eCasOd.KodInt2 = 0
        Me.eCasOd.KodString1 = Nothing
        Me.eCasOd.Location = New System.Drawing.Point(152, 108)
        Me.eCasOd.Name = "eCasOd"
        Me.eCasOd.PomTime = New Date(CType(0, Long))
        Me.eCasOd.Size = New System.Drawing.Size(84, 20)
        Me.eCasOd.TabIndex = 10
        Me.eCasOd.TimeValue = New Date(CType(0, Long))
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Čas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(112, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 20)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "od"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(240, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 20)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "do"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eCasDo
        '
        Me.eCasDo.ButtonDeleteVisible = False
        Me.eCasDo.Enable2400 = False
        Me.eCasDo.EnableEdit = True
        Me.eCasDo.KodInt1 = 0
        Me.eCasDo.KodInt2 = 0
        Me.eCasDo.KodString1 = Nothing
        Me.eCasDo.Location = New System.Drawing.Point(280, 108)
        Me.eCasDo.Name = "eCasDo"
        Me.eCasDo.PomTime = New Date(CType(0, Long))
        Me.eCasDo.Size = New System.Drawing.Size(84, 20)
        Me.eCasDo.TabIndex = 11
        Me.eCasDo.TimeValue = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 20)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Typ záznamu"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTypZaznam
        '
        Me.cboTypZaznam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTypZaznam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypZaznam.Location = New System.Drawing.Point(152, 132)
        Me.cboTypZaznam.Name = "cboTypZaznam"
        Me.cboTypZaznam.Size = New System.Drawing.Size(256, 21)
        Me.cboTypZaznam.TabIndex = 12
        '
        'eOrg
        '
        Me.eOrg.AcceptableChars = Nothing
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = True
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(152, 36)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(496, 24)
        Me.eOrg.TabIndex = 77
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 150
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 20)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "Org. útvar"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(936, 112)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(42, 40)
        Me.cmdExport.TabIndex = 79
        '
        'cboAccess
        '
        Me.cboAccess.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAccess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccess.Location = New System.Drawing.Point(544, 131)
        Me.cboAccess.Name = "cboAccess"
        Me.cboAccess.Size = New System.Drawing.Size(322, 21)
        Me.cboAccess.TabIndex = 80
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(443, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 20)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "Prístupové miesto"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPSVstupPrerusenia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(994, 508)
        Me.Controls.Add(Me.cboAccess)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.cboTypZaznam)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eCasDo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eCasOd)
        Me.Controls.Add(Me.cmdObdDel)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.opZaDen)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.opObdobie)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPSVstupPrerusenia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Záznamy prístupového systému"
        Me.ResumeLayout(False)

    End Sub

End Class
