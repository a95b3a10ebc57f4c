Partial Class frmPoznamky
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZamF As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents eOrgF As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents mnuVlozitKopiou As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents lblCasPozn As System.Windows.Forms.Label
    Friend WithEvents eZaevid As ControlLib.netEditBox
    Friend WithEvents lblZaevid As System.Windows.Forms.Label
    Friend WithEvents eCasPozn As ControlLib.netTimeBox
    Friend WithEvents eTextPozn As ControlLib.netEditBox
    Friend WithEvents lblTextPozn As System.Windows.Forms.Label
    Friend WithEvents lblDatumPozn As System.Windows.Forms.Label
    Friend WithEvents eDatumPozn As ControlLib.netDateBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPoznamky))
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuVlozitKopiou = New CAMenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eTextPozn = New ControlLib.netEditBox()
        Me.lblTextPozn = New System.Windows.Forms.Label()
        Me.lblDatumPozn = New System.Windows.Forms.Label()
        Me.lblCasPozn = New System.Windows.Forms.Label()
        Me.eDatumPozn = New ControlLib.netDateBox()
        Me.eCasPozn = New ControlLib.netTimeBox()
        Me.eZam = New ControlLib.netEditBox()
        Me.opZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.eZamF = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieOd = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.eOrgF = New ControlLib.netEditBox()
        Me.lblOrg = New System.Windows.Forms.Label()
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.Line1 = New ControlLib.netShadowLine()
        Me.chkOrgPod = New ControlLib.netCheckBox()
        Me.eZaevid = New ControlLib.netEditBox()
        Me.lblZaevid = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblOsCislo
        '
        Me.lblOsCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOsCislo.Location = New System.Drawing.Point(16, 321)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(117, 24)
        Me.lblOsCislo.TabIndex = 3
        Me.lblOsCislo.Text = "Zamestnanec"
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem4, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "Obnoviť"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVlozitKopiou})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuVlozitKopiou
        '
        Me.mnuVlozitKopiou.Index = 0
        Me.mnuVlozitKopiou.NameM = "mnuVlozitKopiou"
        Me.mnuVlozitKopiou.Text = "Nová kópiou"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 2
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 118)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(780, 346)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eTextPozn
        '
        Me.eTextPozn.AcceptableChars = Nothing
        Me.eTextPozn.AutoScroll = True
        Me.eTextPozn.Caption = ""
        Me.eTextPozn.DecimalPlaces = 0
        Me.eTextPozn.EnableEdit = False
        Me.eTextPozn.EnableNegativeValue = False
        Me.eTextPozn.IntPlaces = 0
        Me.eTextPozn.KeepEnabledSelectBox = False
        Me.eTextPozn.KodDouble = 0.0R
        Me.eTextPozn.KodInt1 = 0
        Me.eTextPozn.KodInt2 = 0
        Me.eTextPozn.KodString1 = Nothing
        Me.eTextPozn.KodString2 = Nothing
        Me.eTextPozn.Location = New System.Drawing.Point(128, 371)
        Me.eTextPozn.MultiLine = True
        Me.eTextPozn.Name = "eTextPozn"
        Me.eTextPozn.NumericValue = False
        Me.eTextPozn.Size = New System.Drawing.Size(472, 56)
        Me.eTextPozn.TabIndex = 4
        Me.eTextPozn.TabStop = False
        Me.eTextPozn.tbPasswordChar = ChrW(0)
        Me.eTextPozn.tbText = ""
        Me.eTextPozn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTextPozn.TextBoxMaxLength = 300
        Me.eTextPozn.TextBoxWidth = 0
        Me.eTextPozn.TypeCombo = False
        Me.eTextPozn.Upper1Char = False
        Me.eTextPozn.UpperChars = False
        Me.eTextPozn.VisibleCaption = False
        Me.eTextPozn.VisibleSelectBox = False
        '
        'lblTextPozn
        '
        Me.lblTextPozn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTextPozn.Location = New System.Drawing.Point(16, 371)
        Me.lblTextPozn.Name = "lblTextPozn"
        Me.lblTextPozn.Size = New System.Drawing.Size(96, 24)
        Me.lblTextPozn.TabIndex = 6
        Me.lblTextPozn.Text = "Poznámka"
        Me.lblTextPozn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatumPozn
        '
        Me.lblDatumPozn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatumPozn.Location = New System.Drawing.Point(16, 345)
        Me.lblDatumPozn.Name = "lblDatumPozn"
        Me.lblDatumPozn.Size = New System.Drawing.Size(117, 24)
        Me.lblDatumPozn.TabIndex = 7
        Me.lblDatumPozn.Text = "Dátum"
        Me.lblDatumPozn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasPozn
        '
        Me.lblCasPozn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasPozn.Location = New System.Drawing.Point(304, 347)
        Me.lblCasPozn.Name = "lblCasPozn"
        Me.lblCasPozn.Size = New System.Drawing.Size(40, 24)
        Me.lblCasPozn.TabIndex = 8
        Me.lblCasPozn.Text = "Čas"
        Me.lblCasPozn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatumPozn
        '
        Me.eDatumPozn.DateValue = New Date(CType(0, Long))
        Me.eDatumPozn.EnableEdit = False
        Me.eDatumPozn.Location = New System.Drawing.Point(128, 347)
        Me.eDatumPozn.Name = "eDatumPozn"
        Me.eDatumPozn.ShowNavig = True
        Me.eDatumPozn.Size = New System.Drawing.Size(144, 20)
        Me.eDatumPozn.TabIndex = 2
        Me.eDatumPozn.TabStop = False
        '
        'eCasPozn
        '
        Me.eCasPozn.ButtonDeleteVisible = False
        Me.eCasPozn.EnableEdit = False
        Me.eCasPozn.KodInt1 = 0
        Me.eCasPozn.KodInt2 = 0
        Me.eCasPozn.KodString1 = Nothing
        Me.eCasPozn.Location = New System.Drawing.Point(360, 347)
        Me.eCasPozn.Name = "eCasPozn"
        Me.eCasPozn.PomTime = New Date(CType(0, Long))
        Me.eCasPozn.Size = New System.Drawing.Size(94, 20)
        Me.eCasPozn.TabIndex = 3
        Me.eCasPozn.TabStop = False
        Me.eCasPozn.TimeValue = New Date(CType(0, Long))
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = True
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(128, 323)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(472, 24)
        Me.eZam.TabIndex = 1
        Me.eZam.tbPasswordChar = ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 120
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'opZam
        '
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(16, 30)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = False
        Me.opZam.rbText = "Zamestnanca"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(145, 24)
        Me.opZam.TabIndex = 42
        Me.opZam.Text = "Zamestnanca"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(16, 54)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačného útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(139, 24)
        Me.opOrg.TabIndex = 41
        Me.opOrg.Text = "Organizačného útvaru"
        '
        'eZamF
        '
        Me.eZamF.Caption = ""
        Me.eZamF.DecimalPlaces = 0
        Me.eZamF.EnableEdit = False
        Me.eZamF.EnableNegativeValue = False
        Me.eZamF.IntPlaces = 0
        Me.eZamF.KeepEnabledSelectBox = False
        Me.eZamF.KodDouble = 0.0R
        Me.eZamF.KodInt1 = 0
        Me.eZamF.KodInt2 = 0
        Me.eZamF.KodString1 = Nothing
        Me.eZamF.KodString2 = Nothing
        Me.eZamF.Location = New System.Drawing.Point(168, 32)
        Me.eZamF.MultiLine = False
        Me.eZamF.Name = "eZamF"
        Me.eZamF.NumericValue = False
        Me.eZamF.Size = New System.Drawing.Size(432, 24)
        Me.eZamF.TabIndex = 40
        Me.eZamF.TabStop = False
        Me.eZamF.tbPasswordChar = ChrW(0)
        Me.eZamF.tbText = ""
        Me.eZamF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamF.TextBoxMaxLength = 15
        Me.eZamF.TextBoxWidth = 100
        Me.eZamF.TypeCombo = False
        Me.eZamF.Upper1Char = False
        Me.eZamF.UpperChars = False
        Me.eZamF.VisibleCaption = True
        Me.eZamF.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(552, 8)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 39
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblObdobieDo
        '
        Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieDo.Location = New System.Drawing.Point(287, 8)
        Me.lblObdobieDo.Name = "lblObdobieDo"
        Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieDo.TabIndex = 38
        Me.lblObdobieDo.Text = "do"
        Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(319, 8)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(148, 24)
        Me.eObdobieDo.TabIndex = 37
        '
        'lblObdobieOd
        '
        Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieOd.Location = New System.Drawing.Point(127, 8)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieOd.TabIndex = 36
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(697, 40)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 35
        Me.cmdPotvrd.Text = "OK"
        '
        'eOrgF
        '
        Me.eOrgF.AcceptableChars = Nothing
        Me.eOrgF.Caption = ""
        Me.eOrgF.DecimalPlaces = 0
        Me.eOrgF.EnableEdit = False
        Me.eOrgF.EnableNegativeValue = False
        Me.eOrgF.IntPlaces = 0
        Me.eOrgF.KeepEnabledSelectBox = False
        Me.eOrgF.KodDouble = 0.0R
        Me.eOrgF.KodInt1 = 0
        Me.eOrgF.KodInt2 = 0
        Me.eOrgF.KodString1 = Nothing
        Me.eOrgF.KodString2 = Nothing
        Me.eOrgF.Location = New System.Drawing.Point(168, 56)
        Me.eOrgF.MultiLine = False
        Me.eOrgF.Name = "eOrgF"
        Me.eOrgF.NumericValue = False
        Me.eOrgF.Size = New System.Drawing.Size(432, 24)
        Me.eOrgF.TabIndex = 34
        Me.eOrgF.TabStop = False
        Me.eOrgF.tbPasswordChar = ChrW(0)
        Me.eOrgF.tbText = ""
        Me.eOrgF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrgF.TextBoxMaxLength = 20
        Me.eOrgF.TextBoxWidth = 150
        Me.eOrgF.TypeCombo = False
        Me.eOrgF.Upper1Char = False
        Me.eOrgF.UpperChars = False
        Me.eOrgF.VisibleCaption = True
        Me.eOrgF.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(448, 8)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 32
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(16, 8)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(120, 20)
        Me.lblObdobie.TabIndex = 31
        Me.lblObdobie.Text = "Za obdobie "
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(168, 8)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
        Me.eObdobieOd.TabIndex = 33
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 104)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(768, 8)
        Me.Line1.TabIndex = 43
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(168, 80)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(248, 20)
        Me.chkOrgPod.TabIndex = 45
        '
        'eZaevid
        '
        Me.eZaevid.AutoScroll = True
        Me.eZaevid.Caption = ""
        Me.eZaevid.DecimalPlaces = 0
        Me.eZaevid.EnableEdit = False
        Me.eZaevid.EnableNegativeValue = False
        Me.eZaevid.IntPlaces = 0
        Me.eZaevid.KeepEnabledSelectBox = False
        Me.eZaevid.KodDouble = 0.0R
        Me.eZaevid.KodInt1 = 0
        Me.eZaevid.KodInt2 = 0
        Me.eZaevid.KodString1 = Nothing
        Me.eZaevid.KodString2 = Nothing
        Me.eZaevid.Location = New System.Drawing.Point(128, 432)
        Me.eZaevid.MultiLine = False
        Me.eZaevid.Name = "eZaevid"
        Me.eZaevid.NumericValue = False
        Me.eZaevid.Size = New System.Drawing.Size(472, 32)
        Me.eZaevid.TabIndex = 46
        Me.eZaevid.TabStop = False
        Me.eZaevid.tbPasswordChar = ChrW(0)
        Me.eZaevid.tbText = ""
        Me.eZaevid.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevid.TextBoxMaxLength = 100
        Me.eZaevid.TextBoxWidth = 0
        Me.eZaevid.TypeCombo = False
        Me.eZaevid.Upper1Char = False
        Me.eZaevid.UpperChars = False
        Me.eZaevid.VisibleCaption = False
        Me.eZaevid.VisibleSelectBox = False
        '
        'lblZaevid
        '
        Me.lblZaevid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZaevid.Location = New System.Drawing.Point(16, 432)
        Me.lblZaevid.Name = "lblZaevid"
        Me.lblZaevid.Size = New System.Drawing.Size(96, 24)
        Me.lblZaevid.TabIndex = 47
        Me.lblZaevid.Text = "Zaevidoval"
        Me.lblZaevid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPoznamky
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 467)
        Me.Controls.Add(Me.eZaevid)
        Me.Controls.Add(Me.lblZaevid)
        Me.Controls.Add(Me.eTextPozn)
        Me.Controls.Add(Me.eCasPozn)
        Me.Controls.Add(Me.lblCasPozn)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eZamF)
        Me.Controls.Add(Me.eOrgF)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblObdobieOd)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eDatumPozn)
        Me.Controls.Add(Me.lblDatumPozn)
        Me.Controls.Add(Me.lblTextPozn)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPoznamky"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poznámky"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
