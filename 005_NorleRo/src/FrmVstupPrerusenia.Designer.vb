<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupPrerusenia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eZaevidoval As ControlLib.netEditBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eLenPrer As ControlLib.netEditBox
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdDel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTypA As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypM As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypE As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypD As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypL As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypP As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypC As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPristupSystem As ControlLib.CABlikButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTypS As System.Windows.Forms.CheckBox
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents mnuVystup As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuVystupExcel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVystupTlac As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupPrerusenia))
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.eZaevidoval = New ControlLib.netEditBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.eLenPrer = New ControlLib.netEditBox
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.cmdObdDel = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkTypA = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.chkTypS = New System.Windows.Forms.CheckBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.chkTypL = New System.Windows.Forms.CheckBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.chkTypP = New System.Windows.Forms.CheckBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.chkTypD = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.chkTypC = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.chkTypM = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.chkTypE = New System.Windows.Forms.CheckBox
        Me.cmdPristupSystem = New ControlLib.CABlikButton
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.mnuVystup = New System.Windows.Forms.ContextMenu
        Me.mnuVystupExcel = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuVystupTlac = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = False
        Me.NetBrowseDet1.Location = New System.Drawing.Point(5, 128)
        Me.NetBrowseDet1.MasterOnly = True
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(789, 360)
        Me.NetBrowseDet1.TabIndex = 3
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(173, 36)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(134, 24)
        Me.eDatum.TabIndex = 1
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
        Me.lblOd.Location = New System.Drawing.Point(133, 60)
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
        Me.eObdobieDo.Location = New System.Drawing.Point(323, 60)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(124, 24)
        Me.eObdobieDo.TabIndex = 4
        '
        'lblDo
        '
        Me.lblDo.Enabled = False
        Me.lblDo.Location = New System.Drawing.Point(286, 60)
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
        Me.eObdobieOd.Location = New System.Drawing.Point(173, 60)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieOd.TabIndex = 3
        '
        'opObdobie
        '
        Me.opObdobie.Location = New System.Drawing.Point(16, 60)
        Me.opObdobie.Name = "opObdobie"
        Me.opObdobie.Size = New System.Drawing.Size(120, 20)
        Me.opObdobie.TabIndex = 2
        Me.opObdobie.Text = "Za obdobie"
        '
        'opZaDen
        '
        Me.opZaDen.Checked = True
        Me.opZaDen.Location = New System.Drawing.Point(16, 36)
        Me.opZaDen.Name = "opZaDen"
        Me.opZaDen.Size = New System.Drawing.Size(128, 20)
        Me.opZaDen.TabIndex = 0
        Me.opZaDen.TabStop = True
        Me.opZaDen.Text = "Za deň"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(702, 44)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 2
        Me.cmdPotvrd.Text = "O&K"
        '
        'eZam
        '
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
        Me.eZam.Location = New System.Drawing.Point(173, 12)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(492, 24)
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
        Me.lblZam.Size = New System.Drawing.Size(127, 20)
        Me.lblZam.TabIndex = 23
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 112)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(800, 8)
        Me.Line1.TabIndex = 24
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 499)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Zaevidoval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZaevidoval
        '
        Me.eZaevidoval.AcceptableChars = Nothing
        Me.eZaevidoval.Caption = ""
        Me.eZaevidoval.DecimalPlaces = 0
        Me.eZaevidoval.EnableEdit = False
        Me.eZaevidoval.EnableNegativeValue = False
        Me.eZaevidoval.IntPlaces = 0
        Me.eZaevidoval.KeepEnabledSelectBox = False
        Me.eZaevidoval.KodDouble = 0
        Me.eZaevidoval.KodInt1 = 0
        Me.eZaevidoval.KodInt2 = 0
        Me.eZaevidoval.KodString1 = Nothing
        Me.eZaevidoval.KodString2 = Nothing
        Me.eZaevidoval.Location = New System.Drawing.Point(88, 499)
        Me.eZaevidoval.MultiLine = False
        Me.eZaevidoval.Name = "eZaevidoval"
        Me.eZaevidoval.NumericValue = False
        Me.eZaevidoval.Size = New System.Drawing.Size(328, 24)
        Me.eZaevidoval.TabIndex = 26
        Me.eZaevidoval.TabStop = False
        Me.eZaevidoval.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaevidoval.tbText = ""
        Me.eZaevidoval.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevidoval.TextBoxMaxLength = 15
        Me.eZaevidoval.TextBoxWidth = 100
        Me.eZaevidoval.TypeCombo = False
        Me.eZaevidoval.Upper1Char = False
        Me.eZaevidoval.UpperChars = False
        Me.eZaevidoval.VisibleCaption = True
        Me.eZaevidoval.VisibleSelectBox = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 20)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Len prerušenia"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eLenPrer
        '
        Me.eLenPrer.AcceptableChars = Nothing
        Me.eLenPrer.Caption = ""
        Me.eLenPrer.DecimalPlaces = 0
        Me.eLenPrer.EnableEdit = True
        Me.eLenPrer.EnableNegativeValue = False
        Me.eLenPrer.IntPlaces = 0
        Me.eLenPrer.KeepEnabledSelectBox = False
        Me.eLenPrer.KodDouble = 0
        Me.eLenPrer.KodInt1 = 0
        Me.eLenPrer.KodInt2 = 0
        Me.eLenPrer.KodString1 = Nothing
        Me.eLenPrer.KodString2 = Nothing
        Me.eLenPrer.Location = New System.Drawing.Point(173, 88)
        Me.eLenPrer.MultiLine = False
        Me.eLenPrer.Name = "eLenPrer"
        Me.eLenPrer.NumericValue = False
        Me.eLenPrer.Size = New System.Drawing.Size(128, 24)
        Me.eLenPrer.TabIndex = 64
        Me.eLenPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eLenPrer.tbText = ""
        Me.eLenPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eLenPrer.TextBoxMaxLength = 20
        Me.eLenPrer.TextBoxWidth = 150
        Me.eLenPrer.TypeCombo = False
        Me.eLenPrer.Upper1Char = False
        Me.eLenPrer.UpperChars = False
        Me.eLenPrer.VisibleCaption = False
        Me.eLenPrer.VisibleSelectBox = True
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Enabled = False
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(493, 60)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 69
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Enabled = False
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(469, 60)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 68
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Enabled = False
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(445, 60)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 65
        Me.cmdObdPred.TabStop = False
        '
        'cmdObdDel
        '
        Me.cmdObdDel.Enabled = False
        Me.cmdObdDel.Image = CType(resources.GetObject("cmdObdDel.Image"), System.Drawing.Image)
        Me.cmdObdDel.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdObdDel.Location = New System.Drawing.Point(517, 60)
        Me.cmdObdDel.Name = "cmdObdDel"
        Me.cmdObdDel.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDel.TabIndex = 70
        Me.cmdObdDel.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'chkTypA
        '
        Me.chkTypA.Checked = True
        Me.chkTypA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypA.Location = New System.Drawing.Point(10, 8)
        Me.chkTypA.Name = "chkTypA"
        Me.chkTypA.Size = New System.Drawing.Size(16, 20)
        Me.chkTypA.TabIndex = 73
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox8)
        Me.GroupBox1.Controls.Add(Me.chkTypS)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.chkTypL)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.chkTypP)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.chkTypD)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.chkTypC)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.chkTypM)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.chkTypE)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.chkTypA)
        Me.GroupBox1.Location = New System.Drawing.Point(324, 81)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 30)
        Me.GroupBox1.TabIndex = 74
        Me.GroupBox1.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(339, 8)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.TabIndex = 86
        Me.PictureBox8.TabStop = False
        '
        'chkTypS
        '
        Me.chkTypS.Checked = True
        Me.chkTypS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypS.Location = New System.Drawing.Point(325, 8)
        Me.chkTypS.Name = "chkTypS"
        Me.chkTypS.Size = New System.Drawing.Size(16, 20)
        Me.chkTypS.TabIndex = 87
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(294, 9)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.TabIndex = 84
        Me.PictureBox7.TabStop = False
        '
        'chkTypL
        '
        Me.chkTypL.Checked = True
        Me.chkTypL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypL.Location = New System.Drawing.Point(280, 8)
        Me.chkTypL.Name = "chkTypL"
        Me.chkTypL.Size = New System.Drawing.Size(16, 20)
        Me.chkTypL.TabIndex = 85
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(249, 9)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.TabIndex = 82
        Me.PictureBox6.TabStop = False
        '
        'chkTypP
        '
        Me.chkTypP.Checked = True
        Me.chkTypP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypP.Location = New System.Drawing.Point(235, 8)
        Me.chkTypP.Name = "chkTypP"
        Me.chkTypP.Size = New System.Drawing.Size(16, 20)
        Me.chkTypP.TabIndex = 83
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(204, 8)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 80
        Me.PictureBox5.TabStop = False
        '
        'chkTypD
        '
        Me.chkTypD.Checked = True
        Me.chkTypD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypD.Location = New System.Drawing.Point(190, 8)
        Me.chkTypD.Name = "chkTypD"
        Me.chkTypD.Size = New System.Drawing.Size(16, 20)
        Me.chkTypD.TabIndex = 81
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(159, 8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 78
        Me.PictureBox4.TabStop = False
        '
        'chkTypC
        '
        Me.chkTypC.Checked = True
        Me.chkTypC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypC.Location = New System.Drawing.Point(145, 8)
        Me.chkTypC.Name = "chkTypC"
        Me.chkTypC.Size = New System.Drawing.Size(16, 20)
        Me.chkTypC.TabIndex = 79
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(114, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 76
        Me.PictureBox3.TabStop = False
        '
        'chkTypM
        '
        Me.chkTypM.Checked = True
        Me.chkTypM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypM.Location = New System.Drawing.Point(100, 8)
        Me.chkTypM.Name = "chkTypM"
        Me.chkTypM.Size = New System.Drawing.Size(16, 20)
        Me.chkTypM.TabIndex = 77
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(69, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 74
        Me.PictureBox2.TabStop = False
        '
        'chkTypE
        '
        Me.chkTypE.Checked = True
        Me.chkTypE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTypE.Location = New System.Drawing.Point(55, 8)
        Me.chkTypE.Name = "chkTypE"
        Me.chkTypE.Size = New System.Drawing.Size(16, 20)
        Me.chkTypE.TabIndex = 75
        '
        'cmdPristupSystem
        '
        Me.cmdPristupSystem.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPristupSystem.Location = New System.Drawing.Point(632, 497)
        Me.cmdPristupSystem.Name = "cmdPristupSystem"
        Me.cmdPristupSystem.Size = New System.Drawing.Size(152, 24)
        Me.cmdPristupSystem.TabIndex = 75
        Me.cmdPristupSystem.Text = "Prístupový systém"
        Me.cmdPristupSystem.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(233, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'mnuVystup
        '
        Me.mnuVystup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVystupExcel, Me.MenuItem2, Me.mnuVystupTlac})
        '
        'mnuVystupExcel
        '
        Me.mnuVystupExcel.Index = 0
        Me.mnuVystupExcel.Text = "Export do MS Excel"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuVystupTlac
        '
        Me.mnuVystupTlac.Index = 2
        Me.mnuVystupTlac.Text = "Tlač"
        '
        'frmVstupPrerusenia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(790, 528)
        Me.Controls.Add(Me.cmdPristupSystem)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdObdDel)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.eLenPrer)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.opZaDen)
        Me.Controls.Add(Me.eZaevidoval)
        Me.Controls.Add(Me.Label1)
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
        Me.Name = "frmVstupPrerusenia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prerušenia zamestnanca"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
