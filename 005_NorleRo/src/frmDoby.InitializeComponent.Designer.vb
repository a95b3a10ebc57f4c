Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoby))
        Me.lblNazovDoba = New System.Windows.Forms.Label()
        Me.lblKodDoba = New System.Windows.Forms.Label()
        Me.eKodDoba = New ControlLib.netEditBox()
        Me.eNazovDoba = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamkaDoba = New ControlLib.netEditBox()
        Me.lblPoznamkaDoba = New System.Windows.Forms.Label()
        Me.eCasMoznyOd = New ControlLib.netTimeBox()
        Me.eCasMoznyDo = New ControlLib.netTimeBox()
        Me.eCasPritDo = New ControlLib.netTimeBox()
        Me.eCasPritOd = New ControlLib.netTimeBox()
        Me.eCasFiktDo = New ControlLib.netTimeBox()
        Me.eCasFiktOd = New ControlLib.netTimeBox()
        Me.lblCasMozny = New System.Windows.Forms.Label()
        Me.lblCasMoznyDo = New System.Windows.Forms.Label()
        Me.lblCasPritDo = New System.Windows.Forms.Label()
        Me.lblCasPrit = New System.Windows.Forms.Label()
        Me.lblCasFiktDo = New System.Windows.Forms.Label()
        Me.lblCasFikt = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opNeobmedzena = New ControlLib.CARadioButton()
        Me.opVolna = New ControlLib.CARadioButton()
        Me.opKlzava = New ControlLib.CARadioButton()
        Me.opPruzna = New ControlLib.CARadioButton()
        Me.opPevna = New ControlLib.CARadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabZaklUdaje = New System.Windows.Forms.TabPage()
        Me.eKodSAP = New ControlLib.netEditBox()
        Me.lblKodSAP = New System.Windows.Forms.Label()
        Me.lbl2denNocnejP = New System.Windows.Forms.Label()
        Me.lbl2denNocnejM = New System.Windows.Forms.Label()
        Me.eDennyFond = New ControlLib.netTimeBox()
        Me.eMaxDlzka = New ControlLib.netTimeBox()
        Me.lblFiktZac = New System.Windows.Forms.Label()
        Me.chkNocna = New ControlLib.netCheckBox()
        Me.lblNocna = New System.Windows.Forms.Label()
        Me.lblCasMoznyOd = New System.Windows.Forms.Label()
        Me.lblCasPritOd = New System.Windows.Forms.Label()
        Me.lblTypDoba = New System.Windows.Forms.Label()
        Me.lblDennyFond = New System.Windows.Forms.Label()
        Me.lblMaxDlzka = New System.Windows.Forms.Label()
        Me.TabPripl = New System.Windows.Forms.TabPage()
        Me.grNadcasInterval = New System.Windows.Forms.GroupBox()
        Me.chkNadcasOdprLenInt = New ControlLib.netCheckBox()
        Me.chkNadcasIntZaporny = New ControlLib.netCheckBox()
        Me.eNadcasInt2Do = New ControlLib.netTimeBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.eNadcasInt2Od = New ControlLib.netTimeBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.eNadcasInt1Do = New ControlLib.netTimeBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eNadcasInt1Od = New ControlLib.netTimeBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grNadcas = New System.Windows.Forms.GroupBox()
        Me.lbl2denNocnejNadcas = New System.Windows.Forms.Label()
        Me.eNadcasOrez = New ControlLib.netTimeBox()
        Me.lblnadcasIntDo = New System.Windows.Forms.Label()
        Me.eNadcasZac = New ControlLib.netTimeBox()
        Me.eNadcasMax = New ControlLib.netTimeBox()
        Me.eNadcasMin = New ControlLib.netTimeBox()
        Me.lblnadcasIntOd = New System.Windows.Forms.Label()
        Me.lblNadcasMax = New System.Windows.Forms.Label()
        Me.lblnadcasInt = New System.Windows.Forms.Label()
        Me.lblNadcasMin = New System.Windows.Forms.Label()
        Me.TabPriplIne = New System.Windows.Forms.TabPage()
        Me.gridInePripl = New ControlLib.netBrowseDet()
        Me.grPripNo = New System.Windows.Forms.GroupBox()
        Me.ePripNoDo = New ControlLib.netTimeBox()
        Me.ePripNoMin = New ControlLib.netTimeBox()
        Me.ePripNoOd = New ControlLib.netTimeBox()
        Me.lblPripNoDo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPripNoOd = New System.Windows.Forms.Label()
        Me.grPripPp = New System.Windows.Forms.GroupBox()
        Me.ePripPpDo = New ControlLib.netTimeBox()
        Me.ePripPpMin = New ControlLib.netTimeBox()
        Me.ePripPpOd = New ControlLib.netTimeBox()
        Me.lblPripPpDo = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblPripPpOd = New System.Windows.Forms.Label()
        Me.TabIne = New System.Windows.Forms.TabPage()
        Me.eNeplatKon = New ControlLib.netEditBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.eNeplatZac = New ControlLib.netEditBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabObmedzenia = New System.Windows.Forms.TabPage()
        Me.gridObmedz = New ControlLib.netBrowseDet()
        Me.TabPauza = New System.Windows.Forms.TabPage()
        Me.lblPauzaDalsie = New System.Windows.Forms.Label()
        Me.gridPauzy = New ControlLib.netBrowseDet()
        Me.ePauzaDo = New ControlLib.netTimeBox()
        Me.ePauzaOd = New ControlLib.netTimeBox()
        Me.ePauzaDlzka = New ControlLib.netTimeBox()
        Me.ePauzaPrerus = New ControlLib.netEditBox()
        Me.lblPauzaPrerus = New System.Windows.Forms.Label()
        Me.lblPauzaOd = New System.Windows.Forms.Label()
        Me.lblPauzaDo = New System.Windows.Forms.Label()
        Me.lblPauzaDlzka = New System.Windows.Forms.Label()
        Me.lblPauza = New System.Windows.Forms.Label()
        Me.imgDennaNocna = New System.Windows.Forms.ImageList(Me.components)
        Me.eTolerancia = New ControlLib.netEditBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.mnuUdaje = New NorleRo.CAMenuItem()
        Me.mnuObnovit = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuExpExcel = New NorleRo.CAMenuItem()
        Me.mnuMoznosti = New NorleRo.CAMenuItem()
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem()
        Me.MenuItem1 = New NorleRo.CAMenuItem()
        Me.mnuImportSAP = New System.Windows.Forms.MenuItem()
        Me.mnuZmenaKodu = New NorleRo.CAMenuItem()
        Me.mnuPomoc = New NorleRo.CAMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabZaklUdaje.SuspendLayout()
        Me.TabPripl.SuspendLayout()
        Me.grNadcasInterval.SuspendLayout()
        Me.grNadcas.SuspendLayout()
        Me.TabPriplIne.SuspendLayout()
        Me.grPripNo.SuspendLayout()
        Me.grPripPp.SuspendLayout()
        Me.TabIne.SuspendLayout()
        Me.TabObmedzenia.SuspendLayout()
        Me.TabPauza.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNazovDoba
        '
        Me.lblNazovDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazovDoba.Location = New System.Drawing.Point(16, 44)
        Me.lblNazovDoba.Name = "lblNazovDoba"
        Me.lblNazovDoba.Size = New System.Drawing.Size(144, 20)
        Me.lblNazovDoba.TabIndex = 4
        Me.lblNazovDoba.Text = "Názov"
        Me.lblNazovDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodDoba
        '
        Me.lblKodDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodDoba.Location = New System.Drawing.Point(16, 20)
        Me.lblKodDoba.Name = "lblKodDoba"
        Me.lblKodDoba.Size = New System.Drawing.Size(144, 20)
        Me.lblKodDoba.TabIndex = 3
        Me.lblKodDoba.Text = "Kód"
        Me.lblKodDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodDoba
        '
        Me.eKodDoba.Caption = ""
        Me.eKodDoba.DecimalPlaces = 0
        Me.eKodDoba.EnableEdit = False
        Me.eKodDoba.EnableNegativeValue = False
        Me.eKodDoba.IntPlaces = 0
        Me.eKodDoba.KeepEnabledSelectBox = False
        Me.eKodDoba.KodDouble = 0.0R
        Me.eKodDoba.KodInt1 = 0
        Me.eKodDoba.KodInt2 = 0
        Me.eKodDoba.KodString1 = Nothing
        Me.eKodDoba.KodString2 = Nothing
        Me.eKodDoba.Location = New System.Drawing.Point(164, 20)
        Me.eKodDoba.MultiLine = False
        Me.eKodDoba.Name = "eKodDoba"
        Me.eKodDoba.NumericValue = False
        Me.eKodDoba.Size = New System.Drawing.Size(121, 20)
        Me.eKodDoba.TabIndex = 0
        Me.eKodDoba.TabStop = False
        Me.eKodDoba.tbPasswordChar = ChrW(0)
        Me.eKodDoba.tbText = ""
        Me.eKodDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodDoba.TextBoxMaxLength = 10
        Me.eKodDoba.TextBoxWidth = 0
        Me.eKodDoba.TypeCombo = False
        Me.eKodDoba.Upper1Char = False
        Me.eKodDoba.UpperChars = False
        Me.eKodDoba.VisibleCaption = False
        Me.eKodDoba.VisibleSelectBox = False
        '
        'eNazovDoba
        '
        Me.eNazovDoba.AutoScroll = True
        Me.eNazovDoba.Caption = ""
        Me.eNazovDoba.DecimalPlaces = 0
        Me.eNazovDoba.EnableEdit = False
        Me.eNazovDoba.EnableNegativeValue = False
        Me.eNazovDoba.IntPlaces = 0
        Me.eNazovDoba.KeepEnabledSelectBox = False
        Me.eNazovDoba.KodDouble = 0.0R
        Me.eNazovDoba.KodInt1 = 0
        Me.eNazovDoba.KodInt2 = 0
        Me.eNazovDoba.KodString1 = Nothing
        Me.eNazovDoba.KodString2 = Nothing
        Me.eNazovDoba.Location = New System.Drawing.Point(164, 44)
        Me.eNazovDoba.MultiLine = False
        Me.eNazovDoba.Name = "eNazovDoba"
        Me.eNazovDoba.NumericValue = False
        Me.eNazovDoba.Size = New System.Drawing.Size(460, 20)
        Me.eNazovDoba.TabIndex = 1
        Me.eNazovDoba.TabStop = False
        Me.eNazovDoba.tbPasswordChar = ChrW(0)
        Me.eNazovDoba.tbText = ""
        Me.eNazovDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovDoba.TextBoxMaxLength = 100
        Me.eNazovDoba.TextBoxWidth = 0
        Me.eNazovDoba.TypeCombo = False
        Me.eNazovDoba.Upper1Char = False
        Me.eNazovDoba.UpperChars = False
        Me.eNazovDoba.VisibleCaption = False
        Me.eNazovDoba.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(754, 477)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaDoba
        '
        Me.ePoznamkaDoba.AutoScroll = True
        Me.ePoznamkaDoba.Caption = ""
        Me.ePoznamkaDoba.DecimalPlaces = 0
        Me.ePoznamkaDoba.EnableEdit = False
        Me.ePoznamkaDoba.EnableNegativeValue = False
        Me.ePoznamkaDoba.IntPlaces = 0
        Me.ePoznamkaDoba.KeepEnabledSelectBox = False
        Me.ePoznamkaDoba.KodDouble = 0.0R
        Me.ePoznamkaDoba.KodInt1 = 0
        Me.ePoznamkaDoba.KodInt2 = 0
        Me.ePoznamkaDoba.KodString1 = Nothing
        Me.ePoznamkaDoba.KodString2 = Nothing
        Me.ePoznamkaDoba.Location = New System.Drawing.Point(164, 68)
        Me.ePoznamkaDoba.MultiLine = False
        Me.ePoznamkaDoba.Name = "ePoznamkaDoba"
        Me.ePoznamkaDoba.NumericValue = False
        Me.ePoznamkaDoba.Size = New System.Drawing.Size(460, 28)
        Me.ePoznamkaDoba.TabIndex = 2
        Me.ePoznamkaDoba.TabStop = False
        Me.ePoznamkaDoba.tbPasswordChar = ChrW(0)
        Me.ePoznamkaDoba.tbText = ""
        Me.ePoznamkaDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaDoba.TextBoxMaxLength = 100
        Me.ePoznamkaDoba.TextBoxWidth = 0
        Me.ePoznamkaDoba.TypeCombo = False
        Me.ePoznamkaDoba.Upper1Char = False
        Me.ePoznamkaDoba.UpperChars = False
        Me.ePoznamkaDoba.VisibleCaption = False
        Me.ePoznamkaDoba.VisibleSelectBox = False
        '
        'lblPoznamkaDoba
        '
        Me.lblPoznamkaDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamkaDoba.Location = New System.Drawing.Point(16, 68)
        Me.lblPoznamkaDoba.Name = "lblPoznamkaDoba"
        Me.lblPoznamkaDoba.Size = New System.Drawing.Size(144, 20)
        Me.lblPoznamkaDoba.TabIndex = 6
        Me.lblPoznamkaDoba.Text = "Poznámka"
        Me.lblPoznamkaDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasMoznyOd
        '
        Me.eCasMoznyOd.ButtonDeleteVisible = False
        Me.eCasMoznyOd.ButtonFullVisible = False
        Me.eCasMoznyOd.Enable2400 = False
        Me.eCasMoznyOd.EnableEdit = False
        Me.eCasMoznyOd.FillTime = New Date(CType(0, Long))
        Me.eCasMoznyOd.KodInt1 = 0
        Me.eCasMoznyOd.KodInt2 = 0
        Me.eCasMoznyOd.KodString1 = Nothing
        Me.eCasMoznyOd.Location = New System.Drawing.Point(164, 156)
        Me.eCasMoznyOd.Name = "eCasMoznyOd"
        Me.eCasMoznyOd.PomTime = New Date(CType(0, Long))
        Me.eCasMoznyOd.Size = New System.Drawing.Size(96, 20)
        Me.eCasMoznyOd.TabIndex = 8
        Me.eCasMoznyOd.TabStop = False
        Me.eCasMoznyOd.TimeValue = New Date(CType(0, Long))
        '
        'eCasMoznyDo
        '
        Me.eCasMoznyDo.ButtonDeleteVisible = False
        Me.eCasMoznyDo.ButtonFullVisible = False
        Me.eCasMoznyDo.Enable2400 = False
        Me.eCasMoznyDo.EnableEdit = False
        Me.eCasMoznyDo.FillTime = New Date(CType(0, Long))
        Me.eCasMoznyDo.KodInt1 = 0
        Me.eCasMoznyDo.KodInt2 = 0
        Me.eCasMoznyDo.KodString1 = Nothing
        Me.eCasMoznyDo.Location = New System.Drawing.Point(287, 156)
        Me.eCasMoznyDo.Name = "eCasMoznyDo"
        Me.eCasMoznyDo.PomTime = New Date(CType(0, Long))
        Me.eCasMoznyDo.Size = New System.Drawing.Size(96, 20)
        Me.eCasMoznyDo.TabIndex = 9
        Me.eCasMoznyDo.TabStop = False
        Me.eCasMoznyDo.TimeValue = New Date(CType(0, Long))
        '
        'eCasPritDo
        '
        Me.eCasPritDo.ButtonDeleteVisible = False
        Me.eCasPritDo.ButtonFullVisible = False
        Me.eCasPritDo.Enable2400 = False
        Me.eCasPritDo.EnableEdit = False
        Me.eCasPritDo.FillTime = New Date(CType(0, Long))
        Me.eCasPritDo.KodInt1 = 0
        Me.eCasPritDo.KodInt2 = 0
        Me.eCasPritDo.KodString1 = Nothing
        Me.eCasPritDo.Location = New System.Drawing.Point(287, 180)
        Me.eCasPritDo.Name = "eCasPritDo"
        Me.eCasPritDo.PomTime = New Date(CType(0, Long))
        Me.eCasPritDo.Size = New System.Drawing.Size(96, 20)
        Me.eCasPritDo.TabIndex = 11
        Me.eCasPritDo.TabStop = False
        Me.eCasPritDo.TimeValue = New Date(CType(0, Long))
        '
        'eCasPritOd
        '
        Me.eCasPritOd.ButtonDeleteVisible = False
        Me.eCasPritOd.ButtonFullVisible = False
        Me.eCasPritOd.Enable2400 = False
        Me.eCasPritOd.EnableEdit = False
        Me.eCasPritOd.FillTime = New Date(CType(0, Long))
        Me.eCasPritOd.KodInt1 = 0
        Me.eCasPritOd.KodInt2 = 0
        Me.eCasPritOd.KodString1 = Nothing
        Me.eCasPritOd.Location = New System.Drawing.Point(164, 180)
        Me.eCasPritOd.Name = "eCasPritOd"
        Me.eCasPritOd.PomTime = New Date(CType(0, Long))
        Me.eCasPritOd.Size = New System.Drawing.Size(96, 20)
        Me.eCasPritOd.TabIndex = 10
        Me.eCasPritOd.TabStop = False
        Me.eCasPritOd.TimeValue = New Date(CType(0, Long))
        '
        'eCasFiktDo
        '
        Me.eCasFiktDo.ButtonDeleteVisible = False
        Me.eCasFiktDo.ButtonFullVisible = False
        Me.eCasFiktDo.Enable2400 = False
        Me.eCasFiktDo.EnableEdit = False
        Me.eCasFiktDo.FillTime = New Date(CType(0, Long))
        Me.eCasFiktDo.KodInt1 = 0
        Me.eCasFiktDo.KodInt2 = 0
        Me.eCasFiktDo.KodString1 = Nothing
        Me.eCasFiktDo.Location = New System.Drawing.Point(287, 204)
        Me.eCasFiktDo.Name = "eCasFiktDo"
        Me.eCasFiktDo.PomTime = New Date(CType(0, Long))
        Me.eCasFiktDo.Size = New System.Drawing.Size(96, 20)
        Me.eCasFiktDo.TabIndex = 13
        Me.eCasFiktDo.TabStop = False
        Me.eCasFiktDo.TimeValue = New Date(CType(0, Long))
        '
        'eCasFiktOd
        '
        Me.eCasFiktOd.ButtonDeleteVisible = False
        Me.eCasFiktOd.ButtonFullVisible = False
        Me.eCasFiktOd.Enable2400 = False
        Me.eCasFiktOd.EnableEdit = False
        Me.eCasFiktOd.FillTime = New Date(CType(0, Long))
        Me.eCasFiktOd.KodInt1 = 0
        Me.eCasFiktOd.KodInt2 = 0
        Me.eCasFiktOd.KodString1 = Nothing
        Me.eCasFiktOd.Location = New System.Drawing.Point(528, 204)
        Me.eCasFiktOd.Name = "eCasFiktOd"
        Me.eCasFiktOd.PomTime = New Date(CType(0, Long))
        Me.eCasFiktOd.Size = New System.Drawing.Size(96, 20)
        Me.eCasFiktOd.TabIndex = 12
        Me.eCasFiktOd.TabStop = False
        Me.eCasFiktOd.TimeValue = New Date(CType(0, Long))
        '
        'lblCasMozny
        '
        Me.lblCasMozny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasMozny.Location = New System.Drawing.Point(16, 154)
        Me.lblCasMozny.Name = "lblCasMozny"
        Me.lblCasMozny.Size = New System.Drawing.Size(132, 24)
        Me.lblCasMozny.TabIndex = 13
        Me.lblCasMozny.Text = "Možná prítomnosť"
        Me.lblCasMozny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasMoznyDo
        '
        Me.lblCasMoznyDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasMoznyDo.Location = New System.Drawing.Point(262, 156)
        Me.lblCasMoznyDo.Name = "lblCasMoznyDo"
        Me.lblCasMoznyDo.Size = New System.Drawing.Size(64, 20)
        Me.lblCasMoznyDo.TabIndex = 15
        Me.lblCasMoznyDo.Text = "do"
        Me.lblCasMoznyDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasPritDo
        '
        Me.lblCasPritDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasPritDo.Location = New System.Drawing.Point(262, 180)
        Me.lblCasPritDo.Name = "lblCasPritDo"
        Me.lblCasPritDo.Size = New System.Drawing.Size(64, 20)
        Me.lblCasPritDo.TabIndex = 18
        Me.lblCasPritDo.Text = "do"
        Me.lblCasPritDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasPrit
        '
        Me.lblCasPrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasPrit.Location = New System.Drawing.Point(16, 178)
        Me.lblCasPrit.Name = "lblCasPrit"
        Me.lblCasPrit.Size = New System.Drawing.Size(132, 24)
        Me.lblCasPrit.TabIndex = 16
        Me.lblCasPrit.Text = "Povinná prítomnosť"
        Me.lblCasPrit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasFiktDo
        '
        Me.lblCasFiktDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasFiktDo.Location = New System.Drawing.Point(262, 204)
        Me.lblCasFiktDo.Name = "lblCasFiktDo"
        Me.lblCasFiktDo.Size = New System.Drawing.Size(64, 20)
        Me.lblCasFiktDo.TabIndex = 21
        Me.lblCasFiktDo.Text = "do"
        Me.lblCasFiktDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasFikt
        '
        Me.lblCasFikt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasFikt.Location = New System.Drawing.Point(16, 204)
        Me.lblCasFikt.Name = "lblCasFikt"
        Me.lblCasFikt.Size = New System.Drawing.Size(240, 20)
        Me.lblCasFikt.TabIndex = 19
        Me.lblCasFikt.Text = "Fiktívne trvanie prerušenia"
        Me.lblCasFikt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opNeobmedzena)
        Me.GroupBox1.Controls.Add(Me.opVolna)
        Me.GroupBox1.Controls.Add(Me.opKlzava)
        Me.GroupBox1.Controls.Add(Me.opPruzna)
        Me.GroupBox1.Controls.Add(Me.opPevna)
        Me.GroupBox1.Location = New System.Drawing.Point(164, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 40)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'opNeobmedzena
        '
        Me.opNeobmedzena.EnableEdit = False
        Me.opNeobmedzena.Location = New System.Drawing.Point(344, 14)
        Me.opNeobmedzena.Name = "opNeobmedzena"
        Me.opNeobmedzena.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeobmedzena.rbChecked = False
        Me.opNeobmedzena.rbText = "Neobmedzená"
        Me.opNeobmedzena.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeobmedzena.Size = New System.Drawing.Size(102, 20)
        Me.opNeobmedzena.TabIndex = 4
        Me.opNeobmedzena.Text = "Neobmedzená"
        '
        'opVolna
        '
        Me.opVolna.EnableEdit = False
        Me.opVolna.Location = New System.Drawing.Point(240, 14)
        Me.opVolna.Name = "opVolna"
        Me.opVolna.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVolna.rbChecked = False
        Me.opVolna.rbText = "Voľná - denná"
        Me.opVolna.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVolna.Size = New System.Drawing.Size(102, 20)
        Me.opVolna.TabIndex = 3
        Me.opVolna.Text = "Voľná - denná"
        '
        'opKlzava
        '
        Me.opKlzava.EnableEdit = False
        Me.opKlzava.Location = New System.Drawing.Point(168, 14)
        Me.opKlzava.Name = "opKlzava"
        Me.opKlzava.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opKlzava.rbChecked = False
        Me.opKlzava.rbText = "Kĺzavá"
        Me.opKlzava.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opKlzava.Size = New System.Drawing.Size(86, 20)
        Me.opKlzava.TabIndex = 2
        Me.opKlzava.Text = "Kĺzavá"
        '
        'opPruzna
        '
        Me.opPruzna.EnableEdit = False
        Me.opPruzna.Location = New System.Drawing.Point(96, 14)
        Me.opPruzna.Name = "opPruzna"
        Me.opPruzna.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPruzna.rbChecked = False
        Me.opPruzna.rbText = "Pružná"
        Me.opPruzna.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPruzna.Size = New System.Drawing.Size(86, 20)
        Me.opPruzna.TabIndex = 1
        Me.opPruzna.Text = "Pružná"
        '
        'opPevna
        '
        Me.opPevna.Checked = True
        Me.opPevna.EnableEdit = False
        Me.opPevna.Location = New System.Drawing.Point(20, 14)
        Me.opPevna.Name = "opPevna"
        Me.opPevna.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPevna.rbChecked = True
        Me.opPevna.rbText = "Pevná"
        Me.opPevna.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPevna.Size = New System.Drawing.Size(86, 20)
        Me.opPevna.TabIndex = 0
        Me.opPevna.TabStop = True
        Me.opPevna.Text = "Pevná"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabZaklUdaje)
        Me.TabControl1.Controls.Add(Me.TabPripl)
        Me.TabControl1.Controls.Add(Me.TabPriplIne)
        Me.TabControl1.Controls.Add(Me.TabIne)
        Me.TabControl1.Controls.Add(Me.TabObmedzenia)
        Me.TabControl1.Controls.Add(Me.TabPauza)
        Me.TabControl1.Location = New System.Drawing.Point(6, 212)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(652, 268)
        Me.TabControl1.TabIndex = 1
        '
        'TabZaklUdaje
        '
        Me.TabZaklUdaje.Controls.Add(Me.eKodSAP)
        Me.TabZaklUdaje.Controls.Add(Me.lblKodSAP)
        Me.TabZaklUdaje.Controls.Add(Me.lbl2denNocnejP)
        Me.TabZaklUdaje.Controls.Add(Me.lbl2denNocnejM)
        Me.TabZaklUdaje.Controls.Add(Me.eDennyFond)
        Me.TabZaklUdaje.Controls.Add(Me.eCasFiktOd)
        Me.TabZaklUdaje.Controls.Add(Me.eCasMoznyDo)
        Me.TabZaklUdaje.Controls.Add(Me.eCasFiktDo)
        Me.TabZaklUdaje.Controls.Add(Me.eCasPritDo)
        Me.TabZaklUdaje.Controls.Add(Me.eMaxDlzka)
        Me.TabZaklUdaje.Controls.Add(Me.eCasMoznyOd)
        Me.TabZaklUdaje.Controls.Add(Me.eCasPritOd)
        Me.TabZaklUdaje.Controls.Add(Me.lblFiktZac)
        Me.TabZaklUdaje.Controls.Add(Me.chkNocna)
        Me.TabZaklUdaje.Controls.Add(Me.lblNocna)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasMoznyOd)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasPritOd)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasMoznyDo)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasFiktDo)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasPritDo)
        Me.TabZaklUdaje.Controls.Add(Me.GroupBox1)
        Me.TabZaklUdaje.Controls.Add(Me.lblTypDoba)
        Me.TabZaklUdaje.Controls.Add(Me.lblDennyFond)
        Me.TabZaklUdaje.Controls.Add(Me.lblMaxDlzka)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasFikt)
        Me.TabZaklUdaje.Controls.Add(Me.eKodDoba)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasPrit)
        Me.TabZaklUdaje.Controls.Add(Me.lblPoznamkaDoba)
        Me.TabZaklUdaje.Controls.Add(Me.ePoznamkaDoba)
        Me.TabZaklUdaje.Controls.Add(Me.lblCasMozny)
        Me.TabZaklUdaje.Controls.Add(Me.lblNazovDoba)
        Me.TabZaklUdaje.Controls.Add(Me.eNazovDoba)
        Me.TabZaklUdaje.Controls.Add(Me.lblKodDoba)
        Me.TabZaklUdaje.Location = New System.Drawing.Point(4, 22)
        Me.TabZaklUdaje.Name = "TabZaklUdaje"
        Me.TabZaklUdaje.Size = New System.Drawing.Size(644, 242)
        Me.TabZaklUdaje.TabIndex = 0
        Me.TabZaklUdaje.Text = "Základné údaje pracovnej doby"
        '
        'eKodSAP
        '
        Me.eKodSAP.Caption = ""
        Me.eKodSAP.DecimalPlaces = 0
        Me.eKodSAP.EnableEdit = False
        Me.eKodSAP.EnableNegativeValue = False
        Me.eKodSAP.IntPlaces = 0
        Me.eKodSAP.KeepEnabledSelectBox = False
        Me.eKodSAP.KodDouble = 0.0R
        Me.eKodSAP.KodInt1 = 0
        Me.eKodSAP.KodInt2 = 0
        Me.eKodSAP.KodString1 = Nothing
        Me.eKodSAP.KodString2 = Nothing
        Me.eKodSAP.Location = New System.Drawing.Point(503, 20)
        Me.eKodSAP.MultiLine = False
        Me.eKodSAP.Name = "eKodSAP"
        Me.eKodSAP.NumericValue = False
        Me.eKodSAP.Size = New System.Drawing.Size(121, 20)
        Me.eKodSAP.TabIndex = 217
        Me.eKodSAP.TabStop = False
        Me.eKodSAP.tbPasswordChar = ChrW(0)
        Me.eKodSAP.tbText = ""
        Me.eKodSAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodSAP.TextBoxMaxLength = 30
        Me.eKodSAP.TextBoxWidth = 0
        Me.eKodSAP.TypeCombo = False
        Me.eKodSAP.Upper1Char = False
        Me.eKodSAP.UpperChars = False
        Me.eKodSAP.Visible = False
        Me.eKodSAP.VisibleCaption = False
        Me.eKodSAP.VisibleSelectBox = False
        '
        'lblKodSAP
        '
        Me.lblKodSAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodSAP.Location = New System.Drawing.Point(440, 20)
        Me.lblKodSAP.Name = "lblKodSAP"
        Me.lblKodSAP.Size = New System.Drawing.Size(72, 20)
        Me.lblKodSAP.TabIndex = 218
        Me.lblKodSAP.Text = "Kód SAP"
        Me.lblKodSAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKodSAP.Visible = False
        '
        'lbl2denNocnejP
        '
        Me.lbl2denNocnejP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl2denNocnejP.Location = New System.Drawing.Point(376, 180)
        Me.lbl2denNocnejP.Name = "lbl2denNocnejP"
        Me.lbl2denNocnejP.Size = New System.Drawing.Size(256, 20)
        Me.lbl2denNocnejP.TabIndex = 214
        Me.lbl2denNocnejP.Text = "druhého dňa nočnej pracovnej doby"
        Me.lbl2denNocnejP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl2denNocnejP.Visible = False
        '
        'lbl2denNocnejM
        '
        Me.lbl2denNocnejM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl2denNocnejM.Location = New System.Drawing.Point(376, 156)
        Me.lbl2denNocnejM.Name = "lbl2denNocnejM"
        Me.lbl2denNocnejM.Size = New System.Drawing.Size(256, 20)
        Me.lbl2denNocnejM.TabIndex = 215
        Me.lbl2denNocnejM.Text = "druhého dňa nočnej pracovnej doby"
        Me.lbl2denNocnejM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl2denNocnejM.Visible = False
        '
        'eDennyFond
        '
        Me.eDennyFond.ButtonDeleteVisible = False
        Me.eDennyFond.ButtonFullVisible = False
        Me.eDennyFond.Enable2400 = False
        Me.eDennyFond.EnableEdit = False
        Me.eDennyFond.FillTime = New Date(CType(0, Long))
        Me.eDennyFond.KodInt1 = 0
        Me.eDennyFond.KodInt2 = 0
        Me.eDennyFond.KodString1 = Nothing
        Me.eDennyFond.Location = New System.Drawing.Point(164, 132)
        Me.eDennyFond.Name = "eDennyFond"
        Me.eDennyFond.PomTime = New Date(CType(0, Long))
        Me.eDennyFond.Size = New System.Drawing.Size(96, 20)
        Me.eDennyFond.TabIndex = 6
        Me.eDennyFond.TabStop = False
        Me.eDennyFond.TimeValue = New Date(CType(0, Long))
        '
        'eMaxDlzka
        '
        Me.eMaxDlzka.ButtonDeleteVisible = False
        Me.eMaxDlzka.ButtonFullVisible = False
        Me.eMaxDlzka.Enable2400 = False
        Me.eMaxDlzka.EnableEdit = False
        Me.eMaxDlzka.FillTime = New Date(CType(0, Long))
        Me.eMaxDlzka.KodInt1 = 0
        Me.eMaxDlzka.KodInt2 = 0
        Me.eMaxDlzka.KodString1 = Nothing
        Me.eMaxDlzka.Location = New System.Drawing.Point(438, 132)
        Me.eMaxDlzka.Name = "eMaxDlzka"
        Me.eMaxDlzka.PomTime = New Date(CType(0, Long))
        Me.eMaxDlzka.Size = New System.Drawing.Size(86, 20)
        Me.eMaxDlzka.TabIndex = 7
        Me.eMaxDlzka.TabStop = False
        Me.eMaxDlzka.TimeValue = New Date(CType(0, Long))
        '
        'lblFiktZac
        '
        Me.lblFiktZac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFiktZac.Location = New System.Drawing.Point(400, 204)
        Me.lblFiktZac.Name = "lblFiktZac"
        Me.lblFiktZac.Size = New System.Drawing.Size(144, 20)
        Me.lblFiktZac.TabIndex = 216
        Me.lblFiktZac.Text = "Fiktívny začiatok doby"
        Me.lblFiktZac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNocna
        '
        Me.chkNocna.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNocna.cbChecked = False
        Me.chkNocna.cbText = ""
        Me.chkNocna.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNocna.EnableEdit = False
        Me.chkNocna.Location = New System.Drawing.Point(592, 132)
        Me.chkNocna.Name = "chkNocna"
        Me.chkNocna.Size = New System.Drawing.Size(18, 20)
        Me.chkNocna.TabIndex = 213
        '
        'lblNocna
        '
        Me.lblNocna.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNocna.Location = New System.Drawing.Point(545, 132)
        Me.lblNocna.Name = "lblNocna"
        Me.lblNocna.Size = New System.Drawing.Size(56, 20)
        Me.lblNocna.TabIndex = 212
        Me.lblNocna.Text = "Nočná"
        Me.lblNocna.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasMoznyOd
        '
        Me.lblCasMoznyOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasMoznyOd.Location = New System.Drawing.Point(132, 156)
        Me.lblCasMoznyOd.Name = "lblCasMoznyOd"
        Me.lblCasMoznyOd.Size = New System.Drawing.Size(32, 20)
        Me.lblCasMoznyOd.TabIndex = 208
        Me.lblCasMoznyOd.Text = "od"
        Me.lblCasMoznyOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasPritOd
        '
        Me.lblCasPritOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasPritOd.Location = New System.Drawing.Point(132, 180)
        Me.lblCasPritOd.Name = "lblCasPritOd"
        Me.lblCasPritOd.Size = New System.Drawing.Size(32, 20)
        Me.lblCasPritOd.TabIndex = 209
        Me.lblCasPritOd.Text = "od"
        Me.lblCasPritOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTypDoba
        '
        Me.lblTypDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTypDoba.Location = New System.Drawing.Point(16, 92)
        Me.lblTypDoba.Name = "lblTypDoba"
        Me.lblTypDoba.Size = New System.Drawing.Size(136, 20)
        Me.lblTypDoba.TabIndex = 206
        Me.lblTypDoba.Text = "Typ doby"
        Me.lblTypDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDennyFond
        '
        Me.lblDennyFond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDennyFond.Location = New System.Drawing.Point(16, 132)
        Me.lblDennyFond.Name = "lblDennyFond"
        Me.lblDennyFond.Size = New System.Drawing.Size(116, 20)
        Me.lblDennyFond.TabIndex = 203
        Me.lblDennyFond.Text = "Denný fond"
        Me.lblDennyFond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaxDlzka
        '
        Me.lblMaxDlzka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMaxDlzka.Location = New System.Drawing.Point(284, 130)
        Me.lblMaxDlzka.Name = "lblMaxDlzka"
        Me.lblMaxDlzka.Size = New System.Drawing.Size(160, 24)
        Me.lblMaxDlzka.TabIndex = 201
        Me.lblMaxDlzka.Text = "Maximálna dĺžka (s nadčasom)"
        Me.lblMaxDlzka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPripl
        '
        Me.TabPripl.Controls.Add(Me.grNadcasInterval)
        Me.TabPripl.Controls.Add(Me.Label3)
        Me.TabPripl.Controls.Add(Me.grNadcas)
        Me.TabPripl.Location = New System.Drawing.Point(4, 22)
        Me.TabPripl.Name = "TabPripl"
        Me.TabPripl.Size = New System.Drawing.Size(644, 242)
        Me.TabPripl.TabIndex = 1
        Me.TabPripl.Text = "Nadčasy"
        '
        'grNadcasInterval
        '
        Me.grNadcasInterval.Controls.Add(Me.chkNadcasOdprLenInt)
        Me.grNadcasInterval.Controls.Add(Me.chkNadcasIntZaporny)
        Me.grNadcasInterval.Controls.Add(Me.eNadcasInt2Do)
        Me.grNadcasInterval.Controls.Add(Me.Label4)
        Me.grNadcasInterval.Controls.Add(Me.eNadcasInt2Od)
        Me.grNadcasInterval.Controls.Add(Me.Label6)
        Me.grNadcasInterval.Controls.Add(Me.eNadcasInt1Do)
        Me.grNadcasInterval.Controls.Add(Me.Label1)
        Me.grNadcasInterval.Controls.Add(Me.eNadcasInt1Od)
        Me.grNadcasInterval.Controls.Add(Me.Label2)
        Me.grNadcasInterval.Location = New System.Drawing.Point(16, 128)
        Me.grNadcasInterval.Name = "grNadcasInterval"
        Me.grNadcasInterval.Size = New System.Drawing.Size(616, 104)
        Me.grNadcasInterval.TabIndex = 210
        Me.grNadcasInterval.TabStop = False
        Me.grNadcasInterval.Text = "Vyhodntiť nadčas len v intervale "
        '
        'chkNadcasOdprLenInt
        '
        Me.chkNadcasOdprLenInt.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNadcasOdprLenInt.cbChecked = False
        Me.chkNadcasOdprLenInt.cbText = "Pri pevnej pracovnej dobe odpracovanú dobu vyhodnotiť len v jej intervale a v nas" & _
            "tavených intervaloch nadčasu"
        Me.chkNadcasOdprLenInt.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNadcasOdprLenInt.EnableEdit = False
        Me.chkNadcasOdprLenInt.Location = New System.Drawing.Point(16, 72)
        Me.chkNadcasOdprLenInt.Name = "chkNadcasOdprLenInt"
        Me.chkNadcasOdprLenInt.Size = New System.Drawing.Size(592, 20)
        Me.chkNadcasOdprLenInt.TabIndex = 216
        '
        'chkNadcasIntZaporny
        '
        Me.chkNadcasIntZaporny.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNadcasIntZaporny.cbChecked = False
        Me.chkNadcasIntZaporny.cbText = "Pri zápornom dennom rozdiele voči fondu vyhodnotiť záporný  nadčas"
        Me.chkNadcasIntZaporny.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNadcasIntZaporny.EnableEdit = False
        Me.chkNadcasIntZaporny.Location = New System.Drawing.Point(16, 48)
        Me.chkNadcasIntZaporny.Name = "chkNadcasIntZaporny"
        Me.chkNadcasIntZaporny.Size = New System.Drawing.Size(568, 20)
        Me.chkNadcasIntZaporny.TabIndex = 215
        '
        'eNadcasInt2Do
        '
        Me.eNadcasInt2Do.ButtonDeleteVisible = False
        Me.eNadcasInt2Do.ButtonFullVisible = False
        Me.eNadcasInt2Do.Enable2400 = False
        Me.eNadcasInt2Do.EnableEdit = False
        Me.eNadcasInt2Do.FillTime = New Date(CType(0, Long))
        Me.eNadcasInt2Do.KodInt1 = 0
        Me.eNadcasInt2Do.KodInt2 = 0
        Me.eNadcasInt2Do.KodString1 = Nothing
        Me.eNadcasInt2Do.Location = New System.Drawing.Point(504, 24)
        Me.eNadcasInt2Do.Name = "eNadcasInt2Do"
        Me.eNadcasInt2Do.PomTime = New Date(CType(0, Long))
        Me.eNadcasInt2Do.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasInt2Do.TabIndex = 35
        Me.eNadcasInt2Do.TabStop = False
        Me.eNadcasInt2Do.TimeValue = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(480, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 20)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "do"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasInt2Od
        '
        Me.eNadcasInt2Od.ButtonDeleteVisible = False
        Me.eNadcasInt2Od.ButtonFullVisible = False
        Me.eNadcasInt2Od.Enable2400 = False
        Me.eNadcasInt2Od.EnableEdit = False
        Me.eNadcasInt2Od.FillTime = New Date(CType(0, Long))
        Me.eNadcasInt2Od.KodInt1 = 0
        Me.eNadcasInt2Od.KodInt2 = 0
        Me.eNadcasInt2Od.KodString1 = Nothing
        Me.eNadcasInt2Od.Location = New System.Drawing.Point(392, 24)
        Me.eNadcasInt2Od.Name = "eNadcasInt2Od"
        Me.eNadcasInt2Od.PomTime = New Date(CType(0, Long))
        Me.eNadcasInt2Od.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasInt2Od.TabIndex = 34
        Me.eNadcasInt2Od.TabStop = False
        Me.eNadcasInt2Od.TimeValue = New Date(CType(0, Long))
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(368, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 20)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Od"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasInt1Do
        '
        Me.eNadcasInt1Do.ButtonDeleteVisible = False
        Me.eNadcasInt1Do.ButtonFullVisible = False
        Me.eNadcasInt1Do.Enable2400 = False
        Me.eNadcasInt1Do.EnableEdit = False
        Me.eNadcasInt1Do.FillTime = New Date(CType(0, Long))
        Me.eNadcasInt1Do.KodInt1 = 0
        Me.eNadcasInt1Do.KodInt2 = 0
        Me.eNadcasInt1Do.KodString1 = Nothing
        Me.eNadcasInt1Do.Location = New System.Drawing.Point(152, 24)
        Me.eNadcasInt1Do.Name = "eNadcasInt1Do"
        Me.eNadcasInt1Do.PomTime = New Date(CType(0, Long))
        Me.eNadcasInt1Do.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasInt1Do.TabIndex = 30
        Me.eNadcasInt1Do.TabStop = False
        Me.eNadcasInt1Do.TimeValue = New Date(CType(0, Long))
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(128, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 20)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "do"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasInt1Od
        '
        Me.eNadcasInt1Od.ButtonDeleteVisible = False
        Me.eNadcasInt1Od.ButtonFullVisible = False
        Me.eNadcasInt1Od.Enable2400 = False
        Me.eNadcasInt1Od.EnableEdit = False
        Me.eNadcasInt1Od.FillTime = New Date(CType(0, Long))
        Me.eNadcasInt1Od.KodInt1 = 0
        Me.eNadcasInt1Od.KodInt2 = 0
        Me.eNadcasInt1Od.KodString1 = Nothing
        Me.eNadcasInt1Od.Location = New System.Drawing.Point(40, 24)
        Me.eNadcasInt1Od.Name = "eNadcasInt1Od"
        Me.eNadcasInt1Od.PomTime = New Date(CType(0, Long))
        Me.eNadcasInt1Od.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasInt1Od.TabIndex = 29
        Me.eNadcasInt1Od.TabStop = False
        Me.eNadcasInt1Od.TimeValue = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 20)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Od"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(638, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(4, 24)
        Me.Label3.TabIndex = 209
        '
        'grNadcas
        '
        Me.grNadcas.Controls.Add(Me.lbl2denNocnejNadcas)
        Me.grNadcas.Controls.Add(Me.eNadcasOrez)
        Me.grNadcas.Controls.Add(Me.lblnadcasIntDo)
        Me.grNadcas.Controls.Add(Me.eNadcasZac)
        Me.grNadcas.Controls.Add(Me.eNadcasMax)
        Me.grNadcas.Controls.Add(Me.eNadcasMin)
        Me.grNadcas.Controls.Add(Me.lblnadcasIntOd)
        Me.grNadcas.Controls.Add(Me.lblNadcasMax)
        Me.grNadcas.Controls.Add(Me.lblnadcasInt)
        Me.grNadcas.Controls.Add(Me.lblNadcasMin)
        Me.grNadcas.Location = New System.Drawing.Point(12, 16)
        Me.grNadcas.Name = "grNadcas"
        Me.grNadcas.Size = New System.Drawing.Size(620, 96)
        Me.grNadcas.TabIndex = 0
        Me.grNadcas.TabStop = False
        Me.grNadcas.Text = "Nadčas"
        '
        'lbl2denNocnejNadcas
        '
        Me.lbl2denNocnejNadcas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl2denNocnejNadcas.Location = New System.Drawing.Point(544, 64)
        Me.lbl2denNocnejNadcas.Name = "lbl2denNocnejNadcas"
        Me.lbl2denNocnejNadcas.Size = New System.Drawing.Size(72, 20)
        Me.lbl2denNocnejNadcas.TabIndex = 216
        Me.lbl2denNocnejNadcas.Text = "druhého dňa"
        Me.lbl2denNocnejNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl2denNocnejNadcas.Visible = False
        '
        'eNadcasOrez
        '
        Me.eNadcasOrez.ButtonDeleteVisible = False
        Me.eNadcasOrez.ButtonFullVisible = False
        Me.eNadcasOrez.Enable2400 = False
        Me.eNadcasOrez.EnableEdit = False
        Me.eNadcasOrez.FillTime = New Date(CType(0, Long))
        Me.eNadcasOrez.KodInt1 = 0
        Me.eNadcasOrez.KodInt2 = 0
        Me.eNadcasOrez.KodString1 = Nothing
        Me.eNadcasOrez.Location = New System.Drawing.Point(456, 64)
        Me.eNadcasOrez.Name = "eNadcasOrez"
        Me.eNadcasOrez.PomTime = New Date(CType(0, Long))
        Me.eNadcasOrez.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasOrez.TabIndex = 3
        Me.eNadcasOrez.TabStop = False
        Me.eNadcasOrez.TimeValue = New Date(CType(0, Long))
        '
        'lblnadcasIntDo
        '
        Me.lblnadcasIntDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblnadcasIntDo.Location = New System.Drawing.Point(432, 64)
        Me.lblnadcasIntDo.Name = "lblnadcasIntDo"
        Me.lblnadcasIntDo.Size = New System.Drawing.Size(32, 20)
        Me.lblnadcasIntDo.TabIndex = 27
        Me.lblnadcasIntDo.Text = "do"
        Me.lblnadcasIntDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasZac
        '
        Me.eNadcasZac.ButtonDeleteVisible = False
        Me.eNadcasZac.ButtonFullVisible = False
        Me.eNadcasZac.Enable2400 = False
        Me.eNadcasZac.EnableEdit = False
        Me.eNadcasZac.FillTime = New Date(CType(0, Long))
        Me.eNadcasZac.KodInt1 = 0
        Me.eNadcasZac.KodInt2 = 0
        Me.eNadcasZac.KodString1 = Nothing
        Me.eNadcasZac.Location = New System.Drawing.Point(344, 64)
        Me.eNadcasZac.Name = "eNadcasZac"
        Me.eNadcasZac.PomTime = New Date(CType(0, Long))
        Me.eNadcasZac.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasZac.TabIndex = 2
        Me.eNadcasZac.TabStop = False
        Me.eNadcasZac.TimeValue = New Date(CType(0, Long))
        '
        'eNadcasMax
        '
        Me.eNadcasMax.ButtonDeleteVisible = False
        Me.eNadcasMax.ButtonFullVisible = False
        Me.eNadcasMax.Enable2400 = False
        Me.eNadcasMax.EnableEdit = False
        Me.eNadcasMax.FillTime = New Date(CType(0, Long))
        Me.eNadcasMax.KodInt1 = 0
        Me.eNadcasMax.KodInt2 = 0
        Me.eNadcasMax.KodString1 = Nothing
        Me.eNadcasMax.Location = New System.Drawing.Point(520, 40)
        Me.eNadcasMax.Name = "eNadcasMax"
        Me.eNadcasMax.PomTime = New Date(CType(0, Long))
        Me.eNadcasMax.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasMax.TabIndex = 1
        Me.eNadcasMax.TabStop = False
        Me.eNadcasMax.TimeValue = New Date(CType(0, Long))
        '
        'eNadcasMin
        '
        Me.eNadcasMin.ButtonDeleteVisible = False
        Me.eNadcasMin.ButtonFullVisible = False
        Me.eNadcasMin.Enable2400 = False
        Me.eNadcasMin.EnableEdit = False
        Me.eNadcasMin.FillTime = New Date(CType(0, Long))
        Me.eNadcasMin.KodInt1 = 0
        Me.eNadcasMin.KodInt2 = 0
        Me.eNadcasMin.KodString1 = Nothing
        Me.eNadcasMin.Location = New System.Drawing.Point(520, 16)
        Me.eNadcasMin.Name = "eNadcasMin"
        Me.eNadcasMin.PomTime = New Date(CType(0, Long))
        Me.eNadcasMin.Size = New System.Drawing.Size(96, 20)
        Me.eNadcasMin.TabIndex = 0
        Me.eNadcasMin.TabStop = False
        Me.eNadcasMin.TimeValue = New Date(CType(0, Long))
        '
        'lblnadcasIntOd
        '
        Me.lblnadcasIntOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblnadcasIntOd.Location = New System.Drawing.Point(318, 64)
        Me.lblnadcasIntOd.Name = "lblnadcasIntOd"
        Me.lblnadcasIntOd.Size = New System.Drawing.Size(32, 20)
        Me.lblnadcasIntOd.TabIndex = 28
        Me.lblnadcasIntOd.Text = "od"
        Me.lblnadcasIntOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasMax
        '
        Me.lblNadcasMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMax.Location = New System.Drawing.Point(16, 40)
        Me.lblNadcasMax.Name = "lblNadcasMax"
        Me.lblNadcasMax.Size = New System.Drawing.Size(504, 20)
        Me.lblNadcasMax.TabIndex = 24
        Me.lblNadcasMax.Text = "Maximálna navyše odpracovaná doba presahujúca denný fond vyhodnotená ako nadčas"
        Me.lblNadcasMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblnadcasInt
        '
        Me.lblnadcasInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblnadcasInt.Location = New System.Drawing.Point(16, 62)
        Me.lblnadcasInt.Name = "lblnadcasInt"
        Me.lblnadcasInt.Size = New System.Drawing.Size(312, 24)
        Me.lblnadcasInt.TabIndex = 25
        Me.lblnadcasInt.Text = "Interval možnej prítomnosti pre odpracovanú dobu a nadčas"
        Me.lblnadcasInt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasMin
        '
        Me.lblNadcasMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNadcasMin.Location = New System.Drawing.Point(16, 16)
        Me.lblNadcasMin.Name = "lblNadcasMin"
        Me.lblNadcasMin.Size = New System.Drawing.Size(504, 20)
        Me.lblNadcasMin.TabIndex = 23
        Me.lblNadcasMin.Text = "Minimálna navyše odpracovaná doba presahujúca denný fond vyhodnotená ako nadčas"
        Me.lblNadcasMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPriplIne
        '
        Me.TabPriplIne.Controls.Add(Me.gridInePripl)
        Me.TabPriplIne.Controls.Add(Me.grPripNo)
        Me.TabPriplIne.Controls.Add(Me.grPripPp)
        Me.TabPriplIne.Location = New System.Drawing.Point(4, 22)
        Me.TabPriplIne.Name = "TabPriplIne"
        Me.TabPriplIne.Size = New System.Drawing.Size(644, 242)
        Me.TabPriplIne.TabIndex = 4
        Me.TabPriplIne.Text = "Príplatky"
        '
        'gridInePripl
        '
        Me.gridInePripl.AllowGridSorting = True
        Me.gridInePripl.EnableMultiSelection = False
        Me.gridInePripl.GridHeight = 193
        Me.gridInePripl.GridOnly = False
        Me.gridInePripl.Location = New System.Drawing.Point(8, 112)
        Me.gridInePripl.MasterOnly = True
        Me.gridInePripl.Name = "gridInePripl"
        Me.gridInePripl.Size = New System.Drawing.Size(638, 120)
        Me.gridInePripl.TabIndex = 227
        Me.gridInePripl.ZapnutyFilter = False
        '
        'grPripNo
        '
        Me.grPripNo.Controls.Add(Me.ePripNoDo)
        Me.grPripNo.Controls.Add(Me.ePripNoMin)
        Me.grPripNo.Controls.Add(Me.ePripNoOd)
        Me.grPripNo.Controls.Add(Me.lblPripNoDo)
        Me.grPripNo.Controls.Add(Me.Label5)
        Me.grPripNo.Controls.Add(Me.lblPripNoOd)
        Me.grPripNo.Location = New System.Drawing.Point(8, 8)
        Me.grPripNo.Name = "grPripNo"
        Me.grPripNo.Size = New System.Drawing.Size(628, 48)
        Me.grPripNo.TabIndex = 1
        Me.grPripNo.TabStop = False
        Me.grPripNo.Text = "Nočná práca"
        '
        'ePripNoDo
        '
        Me.ePripNoDo.ButtonDeleteVisible = False
        Me.ePripNoDo.ButtonFullVisible = False
        Me.ePripNoDo.Enable2400 = False
        Me.ePripNoDo.EnableEdit = False
        Me.ePripNoDo.FillTime = New Date(CType(0, Long))
        Me.ePripNoDo.KodInt1 = 0
        Me.ePripNoDo.KodInt2 = 0
        Me.ePripNoDo.KodString1 = Nothing
        Me.ePripNoDo.Location = New System.Drawing.Point(158, 16)
        Me.ePripNoDo.Name = "ePripNoDo"
        Me.ePripNoDo.PomTime = New Date(CType(0, Long))
        Me.ePripNoDo.Size = New System.Drawing.Size(96, 20)
        Me.ePripNoDo.TabIndex = 1
        Me.ePripNoDo.TabStop = False
        Me.ePripNoDo.TimeValue = New Date(CType(0, Long))
        '
        'ePripNoMin
        '
        Me.ePripNoMin.ButtonDeleteVisible = False
        Me.ePripNoMin.ButtonFullVisible = False
        Me.ePripNoMin.Enable2400 = False
        Me.ePripNoMin.EnableEdit = False
        Me.ePripNoMin.FillTime = New Date(CType(0, Long))
        Me.ePripNoMin.KodInt1 = 0
        Me.ePripNoMin.KodInt2 = 0
        Me.ePripNoMin.KodString1 = Nothing
        Me.ePripNoMin.Location = New System.Drawing.Point(523, 16)
        Me.ePripNoMin.Name = "ePripNoMin"
        Me.ePripNoMin.PomTime = New Date(CType(0, Long))
        Me.ePripNoMin.Size = New System.Drawing.Size(88, 20)
        Me.ePripNoMin.TabIndex = 2
        Me.ePripNoMin.TabStop = False
        Me.ePripNoMin.TimeValue = New Date(CType(0, Long))
        '
        'ePripNoOd
        '
        Me.ePripNoOd.ButtonDeleteVisible = False
        Me.ePripNoOd.ButtonFullVisible = False
        Me.ePripNoOd.Enable2400 = False
        Me.ePripNoOd.EnableEdit = False
        Me.ePripNoOd.FillTime = New Date(CType(0, Long))
        Me.ePripNoOd.KodInt1 = 0
        Me.ePripNoOd.KodInt2 = 0
        Me.ePripNoOd.KodString1 = Nothing
        Me.ePripNoOd.Location = New System.Drawing.Point(42, 16)
        Me.ePripNoOd.Name = "ePripNoOd"
        Me.ePripNoOd.PomTime = New Date(CType(0, Long))
        Me.ePripNoOd.Size = New System.Drawing.Size(96, 20)
        Me.ePripNoOd.TabIndex = 0
        Me.ePripNoOd.TabStop = False
        Me.ePripNoOd.TimeValue = New Date(CType(0, Long))
        '
        'lblPripNoDo
        '
        Me.lblPripNoDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPripNoDo.Location = New System.Drawing.Point(128, 16)
        Me.lblPripNoDo.Name = "lblPripNoDo"
        Me.lblPripNoDo.Size = New System.Drawing.Size(24, 20)
        Me.lblPripNoDo.TabIndex = 24
        Me.lblPripNoDo.Text = "do"
        Me.lblPripNoDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(246, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(272, 24)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Minimálna odprac. doba pre priznanie príplatku"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPripNoOd
        '
        Me.lblPripNoOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPripNoOd.Location = New System.Drawing.Point(14, 16)
        Me.lblPripNoOd.Name = "lblPripNoOd"
        Me.lblPripNoOd.Size = New System.Drawing.Size(40, 20)
        Me.lblPripNoOd.TabIndex = 23
        Me.lblPripNoOd.Text = "Od"
        Me.lblPripNoOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grPripPp
        '
        Me.grPripPp.Controls.Add(Me.ePripPpDo)
        Me.grPripPp.Controls.Add(Me.ePripPpMin)
        Me.grPripPp.Controls.Add(Me.ePripPpOd)
        Me.grPripPp.Controls.Add(Me.lblPripPpDo)
        Me.grPripPp.Controls.Add(Me.Label10)
        Me.grPripPp.Controls.Add(Me.lblPripPpOd)
        Me.grPripPp.Location = New System.Drawing.Point(8, 58)
        Me.grPripPp.Name = "grPripPp"
        Me.grPripPp.Size = New System.Drawing.Size(628, 48)
        Me.grPripPp.TabIndex = 2
        Me.grPripPp.TabStop = False
        Me.grPripPp.Text = "Popoludňajší príplatok"
        '
        'ePripPpDo
        '
        Me.ePripPpDo.ButtonDeleteVisible = False
        Me.ePripPpDo.ButtonFullVisible = False
        Me.ePripPpDo.Enable2400 = False
        Me.ePripPpDo.EnableEdit = False
        Me.ePripPpDo.FillTime = New Date(CType(0, Long))
        Me.ePripPpDo.KodInt1 = 0
        Me.ePripPpDo.KodInt2 = 0
        Me.ePripPpDo.KodString1 = Nothing
        Me.ePripPpDo.Location = New System.Drawing.Point(158, 16)
        Me.ePripPpDo.Name = "ePripPpDo"
        Me.ePripPpDo.PomTime = New Date(CType(0, Long))
        Me.ePripPpDo.Size = New System.Drawing.Size(96, 20)
        Me.ePripPpDo.TabIndex = 1
        Me.ePripPpDo.TabStop = False
        Me.ePripPpDo.TimeValue = New Date(CType(0, Long))
        '
        'ePripPpMin
        '
        Me.ePripPpMin.ButtonDeleteVisible = False
        Me.ePripPpMin.ButtonFullVisible = False
        Me.ePripPpMin.Enable2400 = False
        Me.ePripPpMin.EnableEdit = False
        Me.ePripPpMin.FillTime = New Date(CType(0, Long))
        Me.ePripPpMin.KodInt1 = 0
        Me.ePripPpMin.KodInt2 = 0
        Me.ePripPpMin.KodString1 = Nothing
        Me.ePripPpMin.Location = New System.Drawing.Point(523, 16)
        Me.ePripPpMin.Name = "ePripPpMin"
        Me.ePripPpMin.PomTime = New Date(CType(0, Long))
        Me.ePripPpMin.Size = New System.Drawing.Size(88, 20)
        Me.ePripPpMin.TabIndex = 2
        Me.ePripPpMin.TabStop = False
        Me.ePripPpMin.TimeValue = New Date(CType(0, Long))
        '
        'ePripPpOd
        '
        Me.ePripPpOd.ButtonDeleteVisible = False
        Me.ePripPpOd.ButtonFullVisible = False
        Me.ePripPpOd.Enable2400 = False
        Me.ePripPpOd.EnableEdit = False
        Me.ePripPpOd.FillTime = New Date(CType(0, Long))
        Me.ePripPpOd.KodInt1 = 0
        Me.ePripPpOd.KodInt2 = 0
        Me.ePripPpOd.KodString1 = Nothing
        Me.ePripPpOd.Location = New System.Drawing.Point(42, 16)
        Me.ePripPpOd.Name = "ePripPpOd"
        Me.ePripPpOd.PomTime = New Date(CType(0, Long))
        Me.ePripPpOd.Size = New System.Drawing.Size(96, 20)
        Me.ePripPpOd.TabIndex = 0
        Me.ePripPpOd.TabStop = False
        Me.ePripPpOd.TimeValue = New Date(CType(0, Long))
        '
        'lblPripPpDo
        '
        Me.lblPripPpDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPripPpDo.Location = New System.Drawing.Point(128, 16)
        Me.lblPripPpDo.Name = "lblPripPpDo"
        Me.lblPripPpDo.Size = New System.Drawing.Size(24, 20)
        Me.lblPripPpDo.TabIndex = 24
        Me.lblPripPpDo.Text = "do"
        Me.lblPripPpDo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(246, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(272, 24)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Minimálna odprac. doba pre priznanie príplatku"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPripPpOd
        '
        Me.lblPripPpOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPripPpOd.Location = New System.Drawing.Point(14, 16)
        Me.lblPripPpOd.Name = "lblPripPpOd"
        Me.lblPripPpOd.Size = New System.Drawing.Size(40, 20)
        Me.lblPripPpOd.TabIndex = 23
        Me.lblPripPpOd.Text = "Od"
        Me.lblPripPpOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabIne
        '
        Me.TabIne.Controls.Add(Me.eTolerancia)
        Me.TabIne.Controls.Add(Me.Label12)
        Me.TabIne.Controls.Add(Me.Label13)
        Me.TabIne.Controls.Add(Me.eNeplatKon)
        Me.TabIne.Controls.Add(Me.Label7)
        Me.TabIne.Controls.Add(Me.Label8)
        Me.TabIne.Controls.Add(Me.eNeplatZac)
        Me.TabIne.Controls.Add(Me.Label9)
        Me.TabIne.Controls.Add(Me.Label11)
        Me.TabIne.Location = New System.Drawing.Point(4, 22)
        Me.TabIne.Name = "TabIne"
        Me.TabIne.Size = New System.Drawing.Size(644, 242)
        Me.TabIne.TabIndex = 5
        Me.TabIne.Text = "Iné"
        '
        'eNeplatKon
        '
        Me.eNeplatKon.AutoScroll = True
        Me.eNeplatKon.Caption = ""
        Me.eNeplatKon.DecimalPlaces = 0
        Me.eNeplatKon.EnableEdit = False
        Me.eNeplatKon.EnableNegativeValue = False
        Me.eNeplatKon.IntPlaces = 2
        Me.eNeplatKon.KeepEnabledSelectBox = False
        Me.eNeplatKon.KodDouble = 0.0R
        Me.eNeplatKon.KodInt1 = 0
        Me.eNeplatKon.KodInt2 = 0
        Me.eNeplatKon.KodString1 = Nothing
        Me.eNeplatKon.KodString2 = Nothing
        Me.eNeplatKon.Location = New System.Drawing.Point(256, 40)
        Me.eNeplatKon.MultiLine = False
        Me.eNeplatKon.Name = "eNeplatKon"
        Me.eNeplatKon.NumericValue = True
        Me.eNeplatKon.Size = New System.Drawing.Size(40, 28)
        Me.eNeplatKon.TabIndex = 222
        Me.eNeplatKon.TabStop = False
        Me.eNeplatKon.tbPasswordChar = ChrW(0)
        Me.eNeplatKon.tbText = ""
        Me.eNeplatKon.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNeplatKon.TextBoxMaxLength = 2
        Me.eNeplatKon.TextBoxWidth = 0
        Me.eNeplatKon.TypeCombo = False
        Me.eNeplatKon.Upper1Char = False
        Me.eNeplatKon.UpperChars = False
        Me.eNeplatKon.VisibleCaption = False
        Me.eNeplatKon.VisibleSelectBox = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 20)
        Me.Label7.TabIndex = 223
        Me.Label7.Text = "Neplatený čas na konci pracovnej doby"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(304, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 20)
        Me.Label8.TabIndex = 224
        Me.Label8.Text = "min."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNeplatZac
        '
        Me.eNeplatZac.AutoScroll = True
        Me.eNeplatZac.Caption = ""
        Me.eNeplatZac.DecimalPlaces = 0
        Me.eNeplatZac.EnableEdit = False
        Me.eNeplatZac.EnableNegativeValue = False
        Me.eNeplatZac.IntPlaces = 2
        Me.eNeplatZac.KeepEnabledSelectBox = False
        Me.eNeplatZac.KodDouble = 0.0R
        Me.eNeplatZac.KodInt1 = 0
        Me.eNeplatZac.KodInt2 = 0
        Me.eNeplatZac.KodString1 = Nothing
        Me.eNeplatZac.KodString2 = Nothing
        Me.eNeplatZac.Location = New System.Drawing.Point(256, 16)
        Me.eNeplatZac.MultiLine = False
        Me.eNeplatZac.Name = "eNeplatZac"
        Me.eNeplatZac.NumericValue = True
        Me.eNeplatZac.Size = New System.Drawing.Size(40, 28)
        Me.eNeplatZac.TabIndex = 219
        Me.eNeplatZac.TabStop = False
        Me.eNeplatZac.tbPasswordChar = ChrW(0)
        Me.eNeplatZac.tbText = ""
        Me.eNeplatZac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNeplatZac.TextBoxMaxLength = 2
        Me.eNeplatZac.TextBoxWidth = 0
        Me.eNeplatZac.TypeCombo = False
        Me.eNeplatZac.Upper1Char = False
        Me.eNeplatZac.UpperChars = False
        Me.eNeplatZac.VisibleCaption = False
        Me.eNeplatZac.VisibleSelectBox = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(232, 20)
        Me.Label9.TabIndex = 220
        Me.Label9.Text = "Neplatený čas na začiatku pracovnej doby"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(304, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 20)
        Me.Label11.TabIndex = 221
        Me.Label11.Text = "min."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabObmedzenia
        '
        Me.TabObmedzenia.Controls.Add(Me.gridObmedz)
        Me.TabObmedzenia.Location = New System.Drawing.Point(4, 22)
        Me.TabObmedzenia.Name = "TabObmedzenia"
        Me.TabObmedzenia.Size = New System.Drawing.Size(644, 242)
        Me.TabObmedzenia.TabIndex = 2
        Me.TabObmedzenia.Text = "Obmedzenia prerušení"
        '
        'gridObmedz
        '
        Me.gridObmedz.AllowGridSorting = True
        Me.gridObmedz.EnableMultiSelection = False
        Me.gridObmedz.GridHeight = 193
        Me.gridObmedz.GridOnly = False
        Me.gridObmedz.Location = New System.Drawing.Point(8, 8)
        Me.gridObmedz.MasterOnly = True
        Me.gridObmedz.Name = "gridObmedz"
        Me.gridObmedz.Size = New System.Drawing.Size(638, 228)
        Me.gridObmedz.TabIndex = 1
        Me.gridObmedz.ZapnutyFilter = False
        '
        'TabPauza
        '
        Me.TabPauza.Controls.Add(Me.lblPauzaDalsie)
        Me.TabPauza.Controls.Add(Me.gridPauzy)
        Me.TabPauza.Controls.Add(Me.ePauzaDo)
        Me.TabPauza.Controls.Add(Me.ePauzaOd)
        Me.TabPauza.Controls.Add(Me.ePauzaDlzka)
        Me.TabPauza.Controls.Add(Me.ePauzaPrerus)
        Me.TabPauza.Controls.Add(Me.lblPauzaPrerus)
        Me.TabPauza.Controls.Add(Me.lblPauzaOd)
        Me.TabPauza.Controls.Add(Me.lblPauzaDo)
        Me.TabPauza.Controls.Add(Me.lblPauzaDlzka)
        Me.TabPauza.Controls.Add(Me.lblPauza)
        Me.TabPauza.Location = New System.Drawing.Point(4, 22)
        Me.TabPauza.Name = "TabPauza"
        Me.TabPauza.Size = New System.Drawing.Size(644, 242)
        Me.TabPauza.TabIndex = 3
        Me.TabPauza.Text = "Povinná prestávka"
        '
        'lblPauzaDalsie
        '
        Me.lblPauzaDalsie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaDalsie.Location = New System.Drawing.Point(16, 104)
        Me.lblPauzaDalsie.Name = "lblPauzaDalsie"
        Me.lblPauzaDalsie.Size = New System.Drawing.Size(416, 20)
        Me.lblPauzaDalsie.TabIndex = 227
        Me.lblPauzaDalsie.Text = "Ďalšie povinné prestávky"
        Me.lblPauzaDalsie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridPauzy
        '
        Me.gridPauzy.AllowGridSorting = True
        Me.gridPauzy.EnableMultiSelection = False
        Me.gridPauzy.GridHeight = 193
        Me.gridPauzy.GridOnly = False
        Me.gridPauzy.Location = New System.Drawing.Point(16, 126)
        Me.gridPauzy.MasterOnly = True
        Me.gridPauzy.Name = "gridPauzy"
        Me.gridPauzy.Size = New System.Drawing.Size(328, 100)
        Me.gridPauzy.TabIndex = 226
        Me.gridPauzy.ZapnutyFilter = False
        '
        'ePauzaDo
        '
        Me.ePauzaDo.ButtonDeleteVisible = False
        Me.ePauzaDo.ButtonFullVisible = False
        Me.ePauzaDo.Enable2400 = False
        Me.ePauzaDo.EnableEdit = False
        Me.ePauzaDo.FillTime = New Date(CType(0, Long))
        Me.ePauzaDo.KodInt1 = 0
        Me.ePauzaDo.KodInt2 = 0
        Me.ePauzaDo.KodString1 = Nothing
        Me.ePauzaDo.Location = New System.Drawing.Point(288, 44)
        Me.ePauzaDo.Name = "ePauzaDo"
        Me.ePauzaDo.PomTime = New Date(CType(0, Long))
        Me.ePauzaDo.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaDo.TabIndex = 3
        Me.ePauzaDo.TabStop = False
        Me.ePauzaDo.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaOd
        '
        Me.ePauzaOd.ButtonDeleteVisible = False
        Me.ePauzaOd.ButtonFullVisible = False
        Me.ePauzaOd.Enable2400 = False
        Me.ePauzaOd.EnableEdit = False
        Me.ePauzaOd.FillTime = New Date(CType(0, Long))
        Me.ePauzaOd.KodInt1 = 0
        Me.ePauzaOd.KodInt2 = 0
        Me.ePauzaOd.KodString1 = Nothing
        Me.ePauzaOd.Location = New System.Drawing.Point(160, 44)
        Me.ePauzaOd.Name = "ePauzaOd"
        Me.ePauzaOd.PomTime = New Date(CType(0, Long))
        Me.ePauzaOd.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaOd.TabIndex = 2
        Me.ePauzaOd.TabStop = False
        Me.ePauzaOd.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaDlzka
        '
        Me.ePauzaDlzka.ButtonDeleteVisible = False
        Me.ePauzaDlzka.ButtonFullVisible = False
        Me.ePauzaDlzka.Enable2400 = False
        Me.ePauzaDlzka.EnableEdit = False
        Me.ePauzaDlzka.FillTime = New Date(CType(0, Long))
        Me.ePauzaDlzka.KodInt1 = 0
        Me.ePauzaDlzka.KodInt2 = 0
        Me.ePauzaDlzka.KodString1 = Nothing
        Me.ePauzaDlzka.Location = New System.Drawing.Point(160, 20)
        Me.ePauzaDlzka.Name = "ePauzaDlzka"
        Me.ePauzaDlzka.PomTime = New Date(CType(0, Long))
        Me.ePauzaDlzka.Size = New System.Drawing.Size(96, 20)
        Me.ePauzaDlzka.TabIndex = 1
        Me.ePauzaDlzka.TabStop = False
        Me.ePauzaDlzka.TimeValue = New Date(CType(0, Long))
        '
        'ePauzaPrerus
        '
        Me.ePauzaPrerus.Caption = ""
        Me.ePauzaPrerus.DecimalPlaces = 0
        Me.ePauzaPrerus.EnableEdit = False
        Me.ePauzaPrerus.EnableNegativeValue = False
        Me.ePauzaPrerus.IntPlaces = 0
        Me.ePauzaPrerus.KeepEnabledSelectBox = False
        Me.ePauzaPrerus.KodDouble = 0.0R
        Me.ePauzaPrerus.KodInt1 = 0
        Me.ePauzaPrerus.KodInt2 = 0
        Me.ePauzaPrerus.KodString1 = Nothing
        Me.ePauzaPrerus.KodString2 = Nothing
        Me.ePauzaPrerus.Location = New System.Drawing.Point(160, 68)
        Me.ePauzaPrerus.MultiLine = False
        Me.ePauzaPrerus.Name = "ePauzaPrerus"
        Me.ePauzaPrerus.NumericValue = False
        Me.ePauzaPrerus.Size = New System.Drawing.Size(388, 24)
        Me.ePauzaPrerus.TabIndex = 4
        Me.ePauzaPrerus.TabStop = False
        Me.ePauzaPrerus.tbPasswordChar = ChrW(0)
        Me.ePauzaPrerus.tbText = ""
        Me.ePauzaPrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePauzaPrerus.TextBoxMaxLength = 10
        Me.ePauzaPrerus.TextBoxWidth = 80
        Me.ePauzaPrerus.TypeCombo = False
        Me.ePauzaPrerus.Upper1Char = False
        Me.ePauzaPrerus.UpperChars = False
        Me.ePauzaPrerus.VisibleCaption = True
        Me.ePauzaPrerus.VisibleSelectBox = True
        '
        'lblPauzaPrerus
        '
        Me.lblPauzaPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaPrerus.Location = New System.Drawing.Point(16, 68)
        Me.lblPauzaPrerus.Name = "lblPauzaPrerus"
        Me.lblPauzaPrerus.Size = New System.Drawing.Size(128, 20)
        Me.lblPauzaPrerus.TabIndex = 225
        Me.lblPauzaPrerus.Text = "Prerušenie"
        Me.lblPauzaPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauzaOd
        '
        Me.lblPauzaOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaOd.Location = New System.Drawing.Point(128, 44)
        Me.lblPauzaOd.Name = "lblPauzaOd"
        Me.lblPauzaOd.Size = New System.Drawing.Size(32, 20)
        Me.lblPauzaOd.TabIndex = 224
        Me.lblPauzaOd.Text = "od"
        Me.lblPauzaOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauzaDo
        '
        Me.lblPauzaDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaDo.Location = New System.Drawing.Point(264, 44)
        Me.lblPauzaDo.Name = "lblPauzaDo"
        Me.lblPauzaDo.Size = New System.Drawing.Size(64, 20)
        Me.lblPauzaDo.TabIndex = 222
        Me.lblPauzaDo.Text = "do"
        Me.lblPauzaDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauzaDlzka
        '
        Me.lblPauzaDlzka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauzaDlzka.Location = New System.Drawing.Point(16, 20)
        Me.lblPauzaDlzka.Name = "lblPauzaDlzka"
        Me.lblPauzaDlzka.Size = New System.Drawing.Size(208, 20)
        Me.lblPauzaDlzka.TabIndex = 223
        Me.lblPauzaDlzka.Text = "Trvanie povinnej prestávky"
        Me.lblPauzaDlzka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPauza
        '
        Me.lblPauza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPauza.Location = New System.Drawing.Point(16, 44)
        Me.lblPauza.Name = "lblPauza"
        Me.lblPauza.Size = New System.Drawing.Size(132, 20)
        Me.lblPauza.TabIndex = 221
        Me.lblPauza.Text = "Interval"
        Me.lblPauza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgDennaNocna
        '
        Me.imgDennaNocna.ImageStream = CType(resources.GetObject("imgDennaNocna.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDennaNocna.TransparentColor = System.Drawing.Color.Transparent
        Me.imgDennaNocna.Images.SetKeyName(0, "")
        Me.imgDennaNocna.Images.SetKeyName(1, "")
        '
        'eTolerancia
        '
        Me.eTolerancia.AutoScroll = True
        Me.eTolerancia.Caption = ""
        Me.eTolerancia.DecimalPlaces = 0
        Me.eTolerancia.EnableEdit = False
        Me.eTolerancia.EnableNegativeValue = False
        Me.eTolerancia.IntPlaces = 3
        Me.eTolerancia.KeepEnabledSelectBox = False
        Me.eTolerancia.KodDouble = 0.0R
        Me.eTolerancia.KodInt1 = 0
        Me.eTolerancia.KodInt2 = 0
        Me.eTolerancia.KodString1 = Nothing
        Me.eTolerancia.KodString2 = Nothing
        Me.eTolerancia.Location = New System.Drawing.Point(256, 81)
        Me.eTolerancia.MultiLine = False
        Me.eTolerancia.Name = "eTolerancia"
        Me.eTolerancia.NumericValue = True
        Me.eTolerancia.Size = New System.Drawing.Size(40, 28)
        Me.eTolerancia.TabIndex = 225
        Me.eTolerancia.TabStop = False
        Me.eTolerancia.tbPasswordChar = ChrW(0)
        Me.eTolerancia.tbText = ""
        Me.eTolerancia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTolerancia.TextBoxMaxLength = 3
        Me.eTolerancia.TextBoxWidth = 0
        Me.eTolerancia.TypeCombo = False
        Me.eTolerancia.Upper1Char = False
        Me.eTolerancia.UpperChars = False
        Me.eTolerancia.VisibleCaption = False
        Me.eTolerancia.VisibleSelectBox = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 20)
        Me.Label12.TabIndex = 226
        Me.Label12.Text = "Tolerancia odpracovanej doby"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(304, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 20)
        Me.Label13.TabIndex = 227
        Me.Label13.Text = "min."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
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
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem1, Me.mnuImportSAP, Me.mnuZmenaKodu})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlIns
        Me.mnuNovyKopiou.Text = "Nová kópiou"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "-"
        '
        'mnuImportSAP
        '
        Me.mnuImportSAP.Enabled = False
        Me.mnuImportSAP.Index = 2
        Me.mnuImportSAP.Text = "Import kódov pre SAP"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Enabled = False
        Me.mnuZmenaKodu.Index = 3
        Me.mnuZmenaKodu.NameM = "mnuZmenaKodu"
        Me.mnuZmenaKodu.Text = "Zmena kódu pracovnej doby"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 2
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'frmDoby
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(758, 485)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmDoby"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracovné doby"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabZaklUdaje.ResumeLayout(False)
        Me.TabPripl.ResumeLayout(False)
        Me.grNadcasInterval.ResumeLayout(False)
        Me.grNadcas.ResumeLayout(False)
        Me.TabPriplIne.ResumeLayout(False)
        Me.grPripNo.ResumeLayout(False)
        Me.grPripPp.ResumeLayout(False)
        Me.TabIne.ResumeLayout(False)
        Me.TabObmedzenia.ResumeLayout(False)
        Me.TabPauza.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
