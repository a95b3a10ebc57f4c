Imports ControlLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamFilter
    Inherits NorleRo.AfrmOkZrusit

    'Uvo??uje formulár na uvo?nenie objektov na unk?a formulára
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vy?adované Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents line2 As ControlLib.netShadowLine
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
    Friend WithEvents netBrowseDetail1 As netBrowseDet
    Friend WithEvents opZoznam As CARadioButton
    Friend WithEvents cmdObdAktInt As System.Windows.Forms.Button
    Friend WithEvents eSkup As netEditBox
    Friend WithEvents chkVeduci As netCheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents opSkup As CARadioButton
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents cboPracCinn As CAComboBox
    Friend WithEvents lblPracCinn As System.Windows.Forms.Label
    Friend WithEvents chkSpracujRozsirenePrerus As netCheckBox
    Friend WithEvents cmdObdAktIntDD As System.Windows.Forms.Button

    'Pozn.: Nasledovnáh procedúra je vy?adovaná Windows Form Designerom
    'Dá sa upravova? pomocou Windows Form Designera.  
    'Neupravujte ju pomocou editora zdrojového kódu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamFilter))
        Me.opZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.eZam = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieOd = New System.Windows.Forms.Label()
        Me.eOrg = New ControlLib.netEditBox()
        Me.lblOrg = New System.Windows.Forms.Label()
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.chkOrgPod = New ControlLib.netCheckBox()
        Me.opVsZam = New ControlLib.CARadioButton()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.line2 = New ControlLib.netShadowLine()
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
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.opZoznam = New ControlLib.CARadioButton()
        Me.eSkup = New ControlLib.netEditBox()
        Me.lblSkup = New System.Windows.Forms.Label()
        Me.chkVeduci = New ControlLib.netCheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.opSkup = New ControlLib.CARadioButton()
        Me.cboPracCinn = New ControlLib.CAComboBox()
        Me.lblPracCinn = New System.Windows.Forms.Label()
        Me.chkSpracujRozsirenePrerus = New ControlLib.netCheckBox()
        Me.SuspendLayout()
        '
        'opZam
        '
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(32, 88)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = False
        Me.opZam.rbText = "Zamestnanca"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(160, 20)
        Me.opZam.TabIndex = 3
        Me.opZam.Text = "Zamestnanca"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(32, 112)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačného útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(160, 20)
        Me.opOrg.TabIndex = 5
        Me.opOrg.Text = "Organizačného útvaru"
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = CType(0, Long)
        Me.eZam.KodInt2 = CType(0, Long)
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(208, 88)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(416, 24)
        Me.eZam.TabIndex = 4
        Me.eZam.TabStop = False
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = CType(15, Short)
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(320, 56)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 38
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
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
        Me.lblObdobieOd.Location = New System.Drawing.Point(88, 16)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieOd.TabIndex = 35
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOrg
        '
        Me.eOrg.AcceptableChars = Nothing
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = False
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = CType(0, Long)
        Me.eOrg.KodInt2 = CType(0, Long)
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(208, 112)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(416, 24)
        Me.eOrg.TabIndex = 6
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = CType(20, Short)
        Me.eOrg.TextBoxWidth = 150
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(400, 56)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 32
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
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
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(208, 136)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(224, 20)
        Me.chkOrgPod.TabIndex = 7
        '
        'opVsZam
        '
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Location = New System.Drawing.Point(32, 64)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = False
        Me.opVsZam.rbText = "Všetkých zamestnancov"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(175, 20)
        Me.opVsZam.TabIndex = 2
        Me.opVsZam.Text = "Všetkých zamestnancov"
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 45)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(655, 8)
        Me.NetShadowLine1.TabIndex = 48
        '
        'line2
        '
        Me.line2.Location = New System.Drawing.Point(10, 381)
        Me.line2.Name = "line2"
        Me.line2.Size = New System.Drawing.Size(624, 8)
        Me.line2.TabIndex = 49
        Me.line2.Visible = False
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
        '
        'cmd2T
        '
        Me.cmd2T.Location = New System.Drawing.Point(553, 16)
        Me.cmd2T.Name = "cmd2T"
        Me.cmd2T.Size = New System.Drawing.Size(18, 20)
        Me.cmd2T.TabIndex = 20
        Me.cmd2T.Text = "2"
        Me.cmd2T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd3T
        '
        Me.cmd3T.Location = New System.Drawing.Point(571, 16)
        Me.cmd3T.Name = "cmd3T"
        Me.cmd3T.Size = New System.Drawing.Size(18, 20)
        Me.cmd3T.TabIndex = 21
        Me.cmd3T.Text = "3"
        Me.cmd3T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd4T
        '
        Me.cmd4T.Location = New System.Drawing.Point(589, 16)
        Me.cmd4T.Name = "cmd4T"
        Me.cmd4T.Size = New System.Drawing.Size(18, 20)
        Me.cmd4T.TabIndex = 22
        Me.cmd4T.Text = "4"
        Me.cmd4T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd5T
        '
        Me.cmd5T.Location = New System.Drawing.Point(607, 16)
        Me.cmd5T.Name = "cmd5T"
        Me.cmd5T.Size = New System.Drawing.Size(18, 20)
        Me.cmd5T.TabIndex = 23
        Me.cmd5T.Text = "5"
        Me.cmd5T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd6T
        '
        Me.cmd6T.Location = New System.Drawing.Point(625, 16)
        Me.cmd6T.Name = "cmd6T"
        Me.cmd6T.Size = New System.Drawing.Size(18, 20)
        Me.cmd6T.TabIndex = 24
        Me.cmd6T.Text = "6"
        Me.cmd6T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, System.Nullable(Of Boolean))
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(208, 160)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(426, 128)
        Me.netBrowseDetail1.TabIndex = 9
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'opZoznam
        '
        Me.opZoznam.EnableEdit = True
        Me.opZoznam.Location = New System.Drawing.Point(32, 160)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.rbChecked = False
        Me.opZoznam.rbText = "Pre organizačné útvary"
        Me.opZoznam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznam.Size = New System.Drawing.Size(192, 20)
        Me.opZoznam.TabIndex = 8
        Me.opZoznam.Text = "Pre organizačné útvary"
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = True
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = CType(0, Long)
        Me.eSkup.KodInt2 = CType(0, Long)
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(208, 296)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(416, 24)
        Me.eSkup.TabIndex = 11
        Me.eSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = CType(15, Short)
        Me.eSkup.TextBoxWidth = 100
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.VisibleCaption = True
        Me.eSkup.VisibleSelectBox = True
        '
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(48, 296)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(144, 20)
        Me.lblSkup.TabIndex = 54
        Me.lblSkup.Text = "Skupina zamestnancov"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVeduci
        '
        Me.chkVeduci.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVeduci.cbChecked = False
        Me.chkVeduci.cbText = ""
        Me.chkVeduci.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVeduci.EnableEdit = False
        Me.chkVeduci.Location = New System.Drawing.Point(208, 320)
        Me.chkVeduci.Name = "chkVeduci"
        Me.chkVeduci.Size = New System.Drawing.Size(224, 20)
        Me.chkVeduci.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 320)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Len vedúci org. útvarov"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(32, 296)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupiny zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 10
        Me.opSkup.Text = "Skupiny zamestnancov"
        Me.opSkup.Visible = False
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(208, 344)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(237, 21)
        Me.cboPracCinn.TabIndex = 220
        Me.cboPracCinn.Visible = False
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(48, 344)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 221
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracCinn.Visible = False
        '
        'chkSpracujRozsirenePrerus
        '
        Me.chkSpracujRozsirenePrerus.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSpracujRozsirenePrerus.cbChecked = False
        Me.chkSpracujRozsirenePrerus.cbText = "Spracovať rozšírený zoznam prerušení"
        Me.chkSpracujRozsirenePrerus.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSpracujRozsirenePrerus.EnableEdit = True
        Me.chkSpracujRozsirenePrerus.Location = New System.Drawing.Point(32, 411)
        Me.chkSpracujRozsirenePrerus.Name = "chkSpracujRozsirenePrerus"
        Me.chkSpracujRozsirenePrerus.Size = New System.Drawing.Size(349, 20)
        Me.chkSpracujRozsirenePrerus.TabIndex = 222
        Me.chkSpracujRozsirenePrerus.Visible = False
        '
        'frmDochZamFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(746, 361)
        Me.Controls.Add(Me.chkSpracujRozsirenePrerus)
        Me.Controls.Add(Me.cboPracCinn)
        Me.Controls.Add(Me.lblPracCinn)
        Me.Controls.Add(Me.cmdObdAktIntDD)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkVeduci)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.cmdObdAktInt)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.opZoznam)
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
        Me.Controls.Add(Me.line2)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.lblObdobie)
        Me.Name = "frmDochZamFilter"
        Me.Text = "Spracovanie dochádzky"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.Controls.SetChildIndex(Me.line2, 0)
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
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAktInt, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Controls.SetChildIndex(Me.chkVeduci, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAktIntDD, 0)
        Me.Controls.SetChildIndex(Me.lblPracCinn, 0)
        Me.Controls.SetChildIndex(Me.cboPracCinn, 0)
        Me.Controls.SetChildIndex(Me.chkSpracujRozsirenePrerus, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
