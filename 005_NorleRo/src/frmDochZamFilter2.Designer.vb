<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamFilter2
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmd1T As System.Windows.Forms.Button
    Friend WithEvents cmd2T As System.Windows.Forms.Button
    Friend WithEvents cmd3T As System.Windows.Forms.Button
    Friend WithEvents cmd4T As System.Windows.Forms.Button
    Friend WithEvents cmd5T As System.Windows.Forms.Button
    Friend WithEvents cmd6T As System.Windows.Forms.Button
    Friend WithEvents cmdObdAktInt As System.Windows.Forms.Button
    Friend WithEvents cmdObdAktIntDD As System.Windows.Forms.Button
    Friend WithEvents imgAnoNie As System.Windows.Forms.ImageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabInd As System.Windows.Forms.TabPage
    Friend WithEvents TabHrom As System.Windows.Forms.TabPage
    Friend WithEvents opZoznam As ControlLib.CARadioButton
    Friend WithEvents GridZoznamSkupOrg As ControlLib.netBrowseDet
    Friend WithEvents GridZoznamZam As ControlLib.netBrowseDet
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelPismena1 As ControlLib.PanelPismena
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents lblInfoZam As System.Windows.Forms.Label
    Friend WithEvents tmrZmena As System.Windows.Forms.Timer
    Friend WithEvents lblPocetL As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamFilter2))
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieOd = New System.Windows.Forms.Label()
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.opVsZam = New ControlLib.CARadioButton()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.cmdObdPred = New System.Windows.Forms.Button()
        Me.cmdObdAkt = New System.Windows.Forms.Button()
        Me.cmdObdDalsi = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd1T = New System.Windows.Forms.Button()
        Me.cmd2T = New System.Windows.Forms.Button()
        Me.cmd3T = New System.Windows.Forms.Button()
        Me.cmd4T = New System.Windows.Forms.Button()
        Me.cmd5T = New System.Windows.Forms.Button()
        Me.cmd6T = New System.Windows.Forms.Button()
        Me.cmdObdAktInt = New System.Windows.Forms.Button()
        Me.cmdObdAktIntDD = New System.Windows.Forms.Button()
        Me.GridZoznamSkupOrg = New ControlLib.netBrowseDet()
        Me.imgAnoNie = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabInd = New System.Windows.Forms.TabPage()
        Me.lblInfoZam = New System.Windows.Forms.Label()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.PanelPismena1 = New ControlLib.PanelPismena()
        Me.eHladaj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GridZoznamZam = New ControlLib.netBrowseDet()
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.TabHrom = New System.Windows.Forms.TabPage()
        Me.lblPocetL = New System.Windows.Forms.Label()
        Me.NetShadowLine2 = New ControlLib.netShadowLine()
        Me.opZoznam = New ControlLib.CARadioButton()
        Me.tmrZmena = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabInd.SuspendLayout()
        Me.TabHrom.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblObdobieDo
        '
        Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieDo.Location = New System.Drawing.Point(246, 16)
        Me.lblObdobieDo.Name = "lblObdobieDo"
        Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieDo.TabIndex = 37
        Me.lblObdobieDo.Text = "do"
        Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(2008, 11, 1, 0, 0, 0, 0)
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(274, 16)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieDo.TabIndex = 1
        '
        'lblObdobieOd
        '
        Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieOd.Location = New System.Drawing.Point(93, 16)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieOd.TabIndex = 35
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(19, 16)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(111, 20)
        Me.lblObdobie.TabIndex = 31
        Me.lblObdobie.Text = "Obdobie "
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(2008, 11, 1, 0, 0, 0, 0)
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(121, 16)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
        Me.eObdobieOd.TabIndex = 0
        '
        'opVsZam
        '
        Me.opVsZam.Checked = True
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opVsZam.Location = New System.Drawing.Point(16, 16)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = True
        Me.opVsZam.rbText = "Všetkých zamestnancov"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(352, 20)
        Me.opVsZam.TabIndex = 2
        Me.opVsZam.TabStop = True
        Me.opVsZam.Text = "Všetkých zamestnancov"
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 45)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(755, 8)
        Me.NetShadowLine1.TabIndex = 48
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(400, 16)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 14
        Me.cmdObdPred.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdObdPred, "Predchádzajúci mesiac")
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(472, 16)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 17
        Me.cmdObdAkt.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdObdAkt, "Aktuálny mesiac")
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(496, 16)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 18
        Me.cmdObdDalsi.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdObdDalsi, "Nasledujúci mesiac")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'cmd1T
        '
        Me.cmd1T.Location = New System.Drawing.Point(535, 16)
        Me.cmd1T.Name = "cmd1T"
        Me.cmd1T.Size = New System.Drawing.Size(18, 20)
        Me.cmd1T.TabIndex = 19
        Me.cmd1T.Text = "1"
        Me.cmd1T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd1T, "1. týždeň")
        '
        'cmd2T
        '
        Me.cmd2T.Location = New System.Drawing.Point(553, 16)
        Me.cmd2T.Name = "cmd2T"
        Me.cmd2T.Size = New System.Drawing.Size(18, 20)
        Me.cmd2T.TabIndex = 20
        Me.cmd2T.Text = "2"
        Me.cmd2T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd2T, "2. týždeň")
        '
        'cmd3T
        '
        Me.cmd3T.Location = New System.Drawing.Point(571, 16)
        Me.cmd3T.Name = "cmd3T"
        Me.cmd3T.Size = New System.Drawing.Size(18, 20)
        Me.cmd3T.TabIndex = 21
        Me.cmd3T.Text = "3"
        Me.cmd3T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd3T, "3. týždeň")
        '
        'cmd4T
        '
        Me.cmd4T.Location = New System.Drawing.Point(589, 16)
        Me.cmd4T.Name = "cmd4T"
        Me.cmd4T.Size = New System.Drawing.Size(18, 20)
        Me.cmd4T.TabIndex = 22
        Me.cmd4T.Text = "4"
        Me.cmd4T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd4T, "4. týždeň")
        '
        'cmd5T
        '
        Me.cmd5T.Location = New System.Drawing.Point(607, 16)
        Me.cmd5T.Name = "cmd5T"
        Me.cmd5T.Size = New System.Drawing.Size(18, 20)
        Me.cmd5T.TabIndex = 23
        Me.cmd5T.Text = "5"
        Me.cmd5T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd5T, "5. týždeň")
        '
        'cmd6T
        '
        Me.cmd6T.Location = New System.Drawing.Point(625, 16)
        Me.cmd6T.Name = "cmd6T"
        Me.cmd6T.Size = New System.Drawing.Size(18, 20)
        Me.cmd6T.TabIndex = 24
        Me.cmd6T.Text = "6"
        Me.cmd6T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmd6T, "6. týždeň")
        '
        'cmdObdAktInt
        '
        Me.cmdObdAktInt.Image = CType(resources.GetObject("cmdObdAktInt.Image"), System.Drawing.Image)
        Me.cmdObdAktInt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAktInt.Location = New System.Drawing.Point(424, 16)
        Me.cmdObdAktInt.Name = "cmdObdAktInt"
        Me.cmdObdAktInt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAktInt.TabIndex = 15
        Me.cmdObdAktInt.TabStop = False
        '
        'cmdObdAktIntDD
        '
        Me.cmdObdAktIntDD.Image = CType(resources.GetObject("cmdObdAktIntDD.Image"), System.Drawing.Image)
        Me.cmdObdAktIntDD.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAktIntDD.Location = New System.Drawing.Point(448, 16)
        Me.cmdObdAktIntDD.Name = "cmdObdAktIntDD"
        Me.cmdObdAktIntDD.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAktIntDD.TabIndex = 16
        Me.cmdObdAktIntDD.TabStop = False
        '
        'GridZoznamSkupOrg
        '
        Me.GridZoznamSkupOrg.AllowGridSorting = True
        Me.GridZoznamSkupOrg.EnableMultiSelection = False
        Me.GridZoznamSkupOrg.GridHeight = 193
        Me.GridZoznamSkupOrg.GridOnly = True
        Me.GridZoznamSkupOrg.Location = New System.Drawing.Point(216, 64)
        Me.GridZoznamSkupOrg.MasterOnly = False
        Me.GridZoznamSkupOrg.Name = "GridZoznamSkupOrg"
        Me.GridZoznamSkupOrg.Size = New System.Drawing.Size(500, 364)
        Me.GridZoznamSkupOrg.TabIndex = 9
        Me.GridZoznamSkupOrg.Tag = Nothing
        Me.GridZoznamSkupOrg.Tag2 = Nothing
        Me.GridZoznamSkupOrg.ZapnutyFilter = False
        '
        'imgAnoNie
        '
        Me.imgAnoNie.ImageStream = CType(resources.GetObject("imgAnoNie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAnoNie.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAnoNie.Images.SetKeyName(0, "")
        Me.imgAnoNie.Images.SetKeyName(1, "")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabInd)
        Me.TabControl1.Controls.Add(Me.TabHrom)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(732, 484)
        Me.TabControl1.TabIndex = 50
        '
        'TabInd
        '
        Me.TabInd.Controls.Add(Me.lblInfoZam)
        Me.TabInd.Controls.Add(Me.eKodOrg)
        Me.TabInd.Controls.Add(Me.PanelPismena1)
        Me.TabInd.Controls.Add(Me.eHladaj)
        Me.TabInd.Controls.Add(Me.Label5)
        Me.TabInd.Controls.Add(Me.GridZoznamZam)
        Me.TabInd.Controls.Add(Me.lblKodOrg)
        Me.TabInd.Location = New System.Drawing.Point(4, 22)
        Me.TabInd.Name = "TabInd"
        Me.TabInd.Size = New System.Drawing.Size(724, 458)
        Me.TabInd.TabIndex = 0
        Me.TabInd.Text = "Individuálny výber zamestnanca"
        '
        'lblInfoZam
        '
        Me.lblInfoZam.Location = New System.Drawing.Point(152, 168)
        Me.lblInfoZam.Name = "lblInfoZam"
        Me.lblInfoZam.Size = New System.Drawing.Size(320, 23)
        Me.lblInfoZam.TabIndex = 204
        Me.lblInfoZam.Text = "Prebieha načítanie zoznamu zamestnancov...."
        Me.lblInfoZam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoZam.Visible = False
        '
        'eKodOrg
        '
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = True
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = True
        Me.eKodOrg.KodDouble = 0.0R
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(561, 37)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(152, 21)
        Me.eKodOrg.TabIndex = 202
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = False
        Me.eKodOrg.VisibleSelectBox = True
        '
        'PanelPismena1
        '
        Me.PanelPismena1.Location = New System.Drawing.Point(8, 11)
        Me.PanelPismena1.Name = "PanelPismena1"
        Me.PanelPismena1.Size = New System.Drawing.Size(705, 20)
        Me.PanelPismena1.TabIndex = 26
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(94, 38)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Vyhľadávanie"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridZoznamZam
        '
        Me.GridZoznamZam.AllowGridSorting = True
        Me.GridZoznamZam.EnableMultiSelection = False
        Me.GridZoznamZam.GridHeight = 193
        Me.GridZoznamZam.GridOnly = True
        Me.GridZoznamZam.Location = New System.Drawing.Point(8, 60)
        Me.GridZoznamZam.MasterOnly = False
        Me.GridZoznamZam.Name = "GridZoznamZam"
        Me.GridZoznamZam.Size = New System.Drawing.Size(708, 392)
        Me.GridZoznamZam.TabIndex = 22
        Me.GridZoznamZam.Tag = Nothing
        Me.GridZoznamZam.Tag2 = Nothing
        Me.GridZoznamZam.ZapnutyFilter = False
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(465, 37)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 203
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabHrom
        '
        Me.TabHrom.Controls.Add(Me.lblPocetL)
        Me.TabHrom.Controls.Add(Me.NetShadowLine2)
        Me.TabHrom.Controls.Add(Me.GridZoznamSkupOrg)
        Me.TabHrom.Controls.Add(Me.opZoznam)
        Me.TabHrom.Controls.Add(Me.opVsZam)
        Me.TabHrom.Location = New System.Drawing.Point(4, 22)
        Me.TabHrom.Name = "TabHrom"
        Me.TabHrom.Size = New System.Drawing.Size(724, 458)
        Me.TabHrom.TabIndex = 1
        Me.TabHrom.Text = "Hromadné spracovanie"
        '
        'lblPocetL
        '
        Me.lblPocetL.Location = New System.Drawing.Point(216, 431)
        Me.lblPocetL.Name = "lblPocetL"
        Me.lblPocetL.Size = New System.Drawing.Size(500, 20)
        Me.lblPocetL.TabIndex = 12
        Me.lblPocetL.Text = "..."
        Me.lblPocetL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(40, 48)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(684, 10)
        Me.NetShadowLine2.TabIndex = 11
        '
        'opZoznam
        '
        Me.opZoznam.EnableEdit = True
        Me.opZoznam.Location = New System.Drawing.Point(16, 72)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.rbChecked = False
        Me.opZoznam.rbText = "Skupín zamestnancov"
        Me.opZoznam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.Size = New System.Drawing.Size(192, 20)
        Me.opZoznam.TabIndex = 10
        Me.opZoznam.Text = "Skupín zamestnancov"
        '
        'tmrZmena
        '
        Me.tmrZmena.Interval = 1000
        '
        'frmDochZamFilter2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(846, 546)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdObdAktIntDD)
        Me.Controls.Add(Me.cmdObdAktInt)
        Me.Controls.Add(Me.cmd6T)
        Me.Controls.Add(Me.cmd5T)
        Me.Controls.Add(Me.cmd4T)
        Me.Controls.Add(Me.cmd3T)
        Me.Controls.Add(Me.cmd2T)
        Me.Controls.Add(Me.cmd1T)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.lblObdobieOd)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.lblObdobie)
        Me.Name = "frmDochZamFilter2"
        Me.Text = "Spracovanie dochádzky"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.Controls.SetChildIndex(Me.cmdObdPred, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAkt, 0)
        Me.Controls.SetChildIndex(Me.cmdObdDalsi, 0)
        Me.Controls.SetChildIndex(Me.eObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieOd, 0)
        Me.Controls.SetChildIndex(Me.eObdobieOd, 0)
        Me.Controls.SetChildIndex(Me.cmd1T, 0)
        Me.Controls.SetChildIndex(Me.cmd2T, 0)
        Me.Controls.SetChildIndex(Me.cmd3T, 0)
        Me.Controls.SetChildIndex(Me.cmd4T, 0)
        Me.Controls.SetChildIndex(Me.cmd5T, 0)
        Me.Controls.SetChildIndex(Me.cmd6T, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAktInt, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAktIntDD, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.TabInd.ResumeLayout(False)
        Me.TabInd.PerformLayout()
        Me.TabHrom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
