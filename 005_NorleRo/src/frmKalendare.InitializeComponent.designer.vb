Partial Class frmKalendare
    Inherits System.Windows.Forms.Form

    'POZOR: Nasledujúca procedúra je nevyhnutná pre Návrhára formulárov programu Windows
    'Je potrebné ju zmeniť pomocou programu Návrhár formulárov programu Windows.  
    'Nemeňte ju s pomocou editora kódu.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKalendare))
        Me.lblNazovKal = New System.Windows.Forms.Label()
        Me.lblKodKal = New System.Windows.Forms.Label()
        Me.eKodKal = New ControlLib.netEditBox()
        Me.eNazovKal = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New NorleRo.CAMenuItem()
        Me.mnuObnovit = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuExpExcel = New NorleRo.CAMenuItem()
        Me.mnuExpExcelPrehlad = New System.Windows.Forms.MenuItem()
        Me.mnuExpExcelRozpis = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuImportPlan = New System.Windows.Forms.MenuItem()
        Me.mnuImportFond = New System.Windows.Forms.MenuItem()
        Me.mnuMoznosti = New NorleRo.CAMenuItem()
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuZmenaKodu = New System.Windows.Forms.MenuItem()
        Me.mnuOpravaPlanu = New System.Windows.Forms.MenuItem()
        Me.mnuPomoc = New NorleRo.CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamkaKal = New ControlLib.netEditBox()
        Me.lblPoznamkaKal = New System.Windows.Forms.Label()
        Me.eDatPlatKalOd = New ControlLib.netDateBox()
        Me.eDatPlatKalDo = New ControlLib.netDateBox()
        Me.lblPlatny = New System.Windows.Forms.Label()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.eDlzkaCelodenne = New ControlLib.netTimeBox()
        Me.lblDlzkaCelodenne = New System.Windows.Forms.Label()
        Me.grZaoDoch = New System.Windows.Forms.GroupBox()
        Me.opZaok60 = New ControlLib.CARadioButton()
        Me.opZaok30 = New ControlLib.CARadioButton()
        Me.opZaok15 = New ControlLib.CARadioButton()
        Me.opZaok10 = New ControlLib.CARadioButton()
        Me.opZaok05 = New ControlLib.CARadioButton()
        Me.opZaokNie = New ControlLib.CARadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblZaokPrerus = New System.Windows.Forms.Label()
        Me.cboZaokPrerus = New ControlLib.CAComboBox()
        Me.lblZaokOT = New System.Windows.Forms.Label()
        Me.lblZaokIN = New System.Windows.Forms.Label()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.opZaoRel = New ControlLib.CARadioButton()
        Me.opZaoAbs = New ControlLib.CARadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.opZaokI15 = New ControlLib.CARadioButton()
        Me.opZaokI30 = New ControlLib.CARadioButton()
        Me.opZaokInie = New ControlLib.CARadioButton()
        Me.opZaokI05 = New ControlLib.CARadioButton()
        Me.opZaokI60 = New ControlLib.CARadioButton()
        Me.opZaokI10 = New ControlLib.CARadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.opZaokOnie = New ControlLib.CARadioButton()
        Me.opZaokO05 = New ControlLib.CARadioButton()
        Me.opZaokO10 = New ControlLib.CARadioButton()
        Me.opZaokO15 = New ControlLib.CARadioButton()
        Me.opZaokO30 = New ControlLib.CARadioButton()
        Me.opZaokO60 = New ControlLib.CARadioButton()
        Me.lblInfoCD = New System.Windows.Forms.Label()
        Me.chkPrioritaKal = New ControlLib.netCheckBox()
        Me.chkXNepretrzitaPrev = New ControlLib.netCheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabZU = New System.Windows.Forms.TabPage()
        Me.chkXPauzaOdprac = New ControlLib.netCheckBox()
        Me.chkXDoplnOdpr = New ControlLib.netCheckBox()
        Me.chkXNahrSv = New ControlLib.netCheckBox()
        Me.grDenBezDoby = New System.Windows.Forms.GroupBox()
        Me.eDefDoba = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.opXDenBezDobyNadcas = New ControlLib.CARadioButton()
        Me.opXDenBezDobyOdprac = New ControlLib.CARadioButton()
        Me.opXDenBezDobyNeodprac = New ControlLib.CARadioButton()
        Me.lblTypDoba = New System.Windows.Forms.Label()
        Me.TabRozs = New System.Windows.Forms.TabPage()
        Me.eOdpracAjMimoInt = New ControlLib.netTimeBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabZaok = New System.Windows.Forms.TabPage()
        Me.TabTol = New System.Windows.Forms.TabPage()
        Me.chkXAkceptNeodpracTlac = New ControlLib.netCheckBox()
        Me.eXAkceptNeodprac = New ControlLib.netEditBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.eTolKon = New ControlLib.netEditBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.eTolZac = New ControlLib.netEditBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIntZaPosunOdKonDoby = New ControlLib.netCheckBox()
        Me.chkIntPredPosunOdZacDoby = New ControlLib.netCheckBox()
        Me.eIntZaPosun = New ControlLib.netEditBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.eIntZa = New ControlLib.netEditBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.eIntPredPosun = New ControlLib.netEditBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.eIntPred = New ControlLib.netEditBox()
        Me.lblIntPred = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabDoby = New System.Windows.Forms.TabPage()
        Me.gridDobyKal = New ControlLib.netBrowseDet()
        Me.TabPlan = New System.Windows.Forms.TabPage()
        Me.gridKalPlan = New ControlLib.netBrowseDet()
        Me.TabFond = New System.Windows.Forms.TabPage()
        Me.gridKalFond = New ControlLib.netBrowseDet()
        Me.imgDennaNocna = New System.Windows.Forms.ImageList(Me.components)
        Me.grZaoDoch.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabZU.SuspendLayout()
        Me.grDenBezDoby.SuspendLayout()
        Me.TabRozs.SuspendLayout()
        Me.TabZaok.SuspendLayout()
        Me.TabTol.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabDoby.SuspendLayout()
        Me.TabPlan.SuspendLayout()
        Me.TabFond.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNazovKal
        '
        Me.lblNazovKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazovKal.Location = New System.Drawing.Point(256, 16)
        Me.lblNazovKal.Name = "lblNazovKal"
        Me.lblNazovKal.Size = New System.Drawing.Size(80, 20)
        Me.lblNazovKal.TabIndex = 208
        Me.lblNazovKal.Text = "Názov"
        Me.lblNazovKal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKodKal
        '
        Me.lblKodKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodKal.Location = New System.Drawing.Point(16, 16)
        Me.lblKodKal.Name = "lblKodKal"
        Me.lblKodKal.Size = New System.Drawing.Size(144, 20)
        Me.lblKodKal.TabIndex = 3
        Me.lblKodKal.Text = "Kód kalendára"
        Me.lblKodKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodKal
        '
        Me.eKodKal.Caption = ""
        Me.eKodKal.DecimalPlaces = 0
        Me.eKodKal.EnableEdit = False
        Me.eKodKal.EnableNegativeValue = False
        Me.eKodKal.IntPlaces = 0
        Me.eKodKal.KeepEnabledSelectBox = False
        Me.eKodKal.KodDouble = 0.0R
        Me.eKodKal.KodInt1 = 0
        Me.eKodKal.KodInt2 = 0
        Me.eKodKal.KodString1 = Nothing
        Me.eKodKal.KodString2 = Nothing
        Me.eKodKal.Location = New System.Drawing.Point(120, 16)
        Me.eKodKal.MultiLine = False
        Me.eKodKal.Name = "eKodKal"
        Me.eKodKal.NumericValue = False
        Me.eKodKal.Size = New System.Drawing.Size(121, 20)
        Me.eKodKal.TabIndex = 1
        Me.eKodKal.TabStop = False
        Me.eKodKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodKal.tbText = ""
        Me.eKodKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodKal.TextBoxMaxLength = 10
        Me.eKodKal.TextBoxWidth = 0
        Me.eKodKal.TypeCombo = False
        Me.eKodKal.Upper1Char = False
        Me.eKodKal.UpperChars = False
        Me.eKodKal.VisibleCaption = False
        Me.eKodKal.VisibleSelectBox = False
        '
        'eNazovKal
        '
        Me.eNazovKal.AutoScroll = True
        Me.eNazovKal.Caption = ""
        Me.eNazovKal.DecimalPlaces = 0
        Me.eNazovKal.EnableEdit = False
        Me.eNazovKal.EnableNegativeValue = False
        Me.eNazovKal.IntPlaces = 0
        Me.eNazovKal.KeepEnabledSelectBox = False
        Me.eNazovKal.KodDouble = 0.0R
        Me.eNazovKal.KodInt1 = 0
        Me.eNazovKal.KodInt2 = 0
        Me.eNazovKal.KodString1 = Nothing
        Me.eNazovKal.KodString2 = Nothing
        Me.eNazovKal.Location = New System.Drawing.Point(344, 16)
        Me.eNazovKal.MultiLine = False
        Me.eNazovKal.Name = "eNazovKal"
        Me.eNazovKal.NumericValue = False
        Me.eNazovKal.Size = New System.Drawing.Size(296, 20)
        Me.eNazovKal.TabIndex = 2
        Me.eNazovKal.TabStop = False
        Me.eNazovKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovKal.tbText = ""
        Me.eNazovKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovKal.TextBoxMaxLength = 100
        Me.eNazovKal.TextBoxWidth = 0
        Me.eNazovKal.TypeCombo = False
        Me.eNazovKal.Upper1Char = False
        Me.eNazovKal.UpperChars = False
        Me.eNazovKal.VisibleCaption = False
        Me.eNazovKal.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuExpExcel, Me.MenuItem2, Me.mnuImportPlan, Me.mnuImportFond})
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
        Me.mnuExpExcel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpExcelPrehlad, Me.mnuExpExcelRozpis})
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuExpExcelPrehlad
        '
        Me.mnuExpExcelPrehlad.Index = 0
        Me.mnuExpExcelPrehlad.Text = "Prehľad pracovných kalendárov"
        '
        'mnuExpExcelRozpis
        '
        Me.mnuExpExcelRozpis.Index = 1
        Me.mnuExpExcelRozpis.Text = "Priradené pracovné doby v aktuálnom roku"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuImportPlan
        '
        Me.mnuImportPlan.Enabled = False
        Me.mnuImportPlan.Index = 4
        Me.mnuImportPlan.Text = "Import plánu mesačných fondov"
        '
        'mnuImportFond
        '
        Me.mnuImportFond.Enabled = False
        Me.mnuImportFond.Index = 5
        Me.mnuImportFond.Text = "Import mesačných fondov"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem1, Me.mnuZmenaKodu, Me.mnuOpravaPlanu})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Enabled = False
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlIns
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Enabled = False
        Me.mnuZmenaKodu.Index = 2
        Me.mnuZmenaKodu.Text = "Zmena kódu pracovného kalendára"
        '
        'mnuOpravaPlanu
        '
        Me.mnuOpravaPlanu.Enabled = False
        Me.mnuOpravaPlanu.Index = 3
        Me.mnuOpravaPlanu.Text = "Evidovanie plánu mesačných fondov"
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
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(756, 504)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaKal
        '
        Me.ePoznamkaKal.AcceptableChars = Nothing
        Me.ePoznamkaKal.AutoScroll = True
        Me.ePoznamkaKal.Caption = ""
        Me.ePoznamkaKal.DecimalPlaces = 0
        Me.ePoznamkaKal.EnableEdit = False
        Me.ePoznamkaKal.EnableNegativeValue = False
        Me.ePoznamkaKal.IntPlaces = 0
        Me.ePoznamkaKal.KeepEnabledSelectBox = False
        Me.ePoznamkaKal.KodDouble = 0.0R
        Me.ePoznamkaKal.KodInt1 = 0
        Me.ePoznamkaKal.KodInt2 = 0
        Me.ePoznamkaKal.KodString1 = Nothing
        Me.ePoznamkaKal.KodString2 = Nothing
        Me.ePoznamkaKal.Location = New System.Drawing.Point(120, 40)
        Me.ePoznamkaKal.MultiLine = False
        Me.ePoznamkaKal.Name = "ePoznamkaKal"
        Me.ePoznamkaKal.NumericValue = False
        Me.ePoznamkaKal.Size = New System.Drawing.Size(520, 28)
        Me.ePoznamkaKal.TabIndex = 3
        Me.ePoznamkaKal.TabStop = False
        Me.ePoznamkaKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaKal.tbText = ""
        Me.ePoznamkaKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaKal.TextBoxMaxLength = 100
        Me.ePoznamkaKal.TextBoxWidth = 0
        Me.ePoznamkaKal.TypeCombo = False
        Me.ePoznamkaKal.Upper1Char = False
        Me.ePoznamkaKal.UpperChars = False
        Me.ePoznamkaKal.VisibleCaption = False
        Me.ePoznamkaKal.VisibleSelectBox = False
        '
        'lblPoznamkaKal
        '
        Me.lblPoznamkaKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamkaKal.Location = New System.Drawing.Point(16, 40)
        Me.lblPoznamkaKal.Name = "lblPoznamkaKal"
        Me.lblPoznamkaKal.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamkaKal.TabIndex = 6
        Me.lblPoznamkaKal.Text = "Poznámka"
        Me.lblPoznamkaKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatPlatKalOd
        '
        Me.eDatPlatKalOd.DateValue = New Date(CType(0, Long))
        Me.eDatPlatKalOd.EnableEdit = False
        Me.eDatPlatKalOd.Location = New System.Drawing.Point(120, 64)
        Me.eDatPlatKalOd.Name = "eDatPlatKalOd"
        Me.eDatPlatKalOd.ShowNavig = True
        Me.eDatPlatKalOd.Size = New System.Drawing.Size(120, 20)
        Me.eDatPlatKalOd.TabIndex = 4
        Me.eDatPlatKalOd.TabStop = False
        '
        'eDatPlatKalDo
        '
        Me.eDatPlatKalDo.DateValue = New Date(CType(0, Long))
        Me.eDatPlatKalDo.EnableEdit = False
        Me.eDatPlatKalDo.Location = New System.Drawing.Point(272, 64)
        Me.eDatPlatKalDo.Name = "eDatPlatKalDo"
        Me.eDatPlatKalDo.ShowNavig = True
        Me.eDatPlatKalDo.Size = New System.Drawing.Size(120, 20)
        Me.eDatPlatKalDo.TabIndex = 5
        Me.eDatPlatKalDo.TabStop = False
        '
        'lblPlatny
        '
        Me.lblPlatny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPlatny.Location = New System.Drawing.Point(16, 64)
        Me.lblPlatny.Name = "lblPlatny"
        Me.lblPlatny.Size = New System.Drawing.Size(132, 20)
        Me.lblPlatny.TabIndex = 13
        Me.lblPlatny.Text = "Platnosť"
        Me.lblPlatny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(248, 64)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(36, 20)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(88, 64)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(36, 20)
        Me.lblOd.TabIndex = 211
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDlzkaCelodenne
        '
        Me.eDlzkaCelodenne.ButtonDeleteVisible = False
        Me.eDlzkaCelodenne.ButtonFullVisible = False
        Me.eDlzkaCelodenne.Enable2400 = False
        Me.eDlzkaCelodenne.EnableEdit = False
        Me.eDlzkaCelodenne.FillTime = New Date(CType(0, Long))
        Me.eDlzkaCelodenne.KodInt1 = 0
        Me.eDlzkaCelodenne.KodInt2 = 0
        Me.eDlzkaCelodenne.KodString1 = Nothing
        Me.eDlzkaCelodenne.Location = New System.Drawing.Point(272, 88)
        Me.eDlzkaCelodenne.Name = "eDlzkaCelodenne"
        Me.eDlzkaCelodenne.PomTime = New Date(CType(0, Long))
        Me.eDlzkaCelodenne.Size = New System.Drawing.Size(88, 20)
        Me.eDlzkaCelodenne.TabIndex = 6
        Me.eDlzkaCelodenne.TabStop = False
        Me.eDlzkaCelodenne.TimeValue = New Date(CType(0, Long))
        '
        'lblDlzkaCelodenne
        '
        Me.lblDlzkaCelodenne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDlzkaCelodenne.Location = New System.Drawing.Point(16, 88)
        Me.lblDlzkaCelodenne.Name = "lblDlzkaCelodenne"
        Me.lblDlzkaCelodenne.Size = New System.Drawing.Size(240, 20)
        Me.lblDlzkaCelodenne.TabIndex = 210
        Me.lblDlzkaCelodenne.Text = "Dĺžka trvania celodenného prerušenia"
        Me.lblDlzkaCelodenne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grZaoDoch
        '
        Me.grZaoDoch.Controls.Add(Me.opZaok60)
        Me.grZaoDoch.Controls.Add(Me.opZaok30)
        Me.grZaoDoch.Controls.Add(Me.opZaok15)
        Me.grZaoDoch.Controls.Add(Me.opZaok10)
        Me.grZaoDoch.Controls.Add(Me.opZaok05)
        Me.grZaoDoch.Controls.Add(Me.opZaokNie)
        Me.grZaoDoch.Location = New System.Drawing.Point(8, 12)
        Me.grZaoDoch.Name = "grZaoDoch"
        Me.grZaoDoch.Size = New System.Drawing.Size(632, 44)
        Me.grZaoDoch.TabIndex = 7
        Me.grZaoDoch.TabStop = False
        Me.grZaoDoch.Text = "Zaokrúhľovanie odpracovanej doby, nadčasov a príplatkov"
        '
        'opZaok60
        '
        Me.opZaok60.EnableEdit = False
        Me.opZaok60.Location = New System.Drawing.Point(507, 20)
        Me.opZaok60.Name = "opZaok60"
        Me.opZaok60.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok60.rbChecked = False
        Me.opZaok60.rbText = "60 min."
        Me.opZaok60.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok60.Size = New System.Drawing.Size(61, 16)
        Me.opZaok60.TabIndex = 5
        Me.opZaok60.Text = "60 min."
        '
        'opZaok30
        '
        Me.opZaok30.EnableEdit = False
        Me.opZaok30.Location = New System.Drawing.Point(423, 20)
        Me.opZaok30.Name = "opZaok30"
        Me.opZaok30.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok30.rbChecked = False
        Me.opZaok30.rbText = "30 min."
        Me.opZaok30.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok30.Size = New System.Drawing.Size(61, 16)
        Me.opZaok30.TabIndex = 4
        Me.opZaok30.Text = "30 min."
        '
        'opZaok15
        '
        Me.opZaok15.EnableEdit = False
        Me.opZaok15.Location = New System.Drawing.Point(339, 20)
        Me.opZaok15.Name = "opZaok15"
        Me.opZaok15.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok15.rbChecked = False
        Me.opZaok15.rbText = "15 min."
        Me.opZaok15.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok15.Size = New System.Drawing.Size(61, 16)
        Me.opZaok15.TabIndex = 3
        Me.opZaok15.Text = "15 min."
        '
        'opZaok10
        '
        Me.opZaok10.EnableEdit = False
        Me.opZaok10.Location = New System.Drawing.Point(255, 20)
        Me.opZaok10.Name = "opZaok10"
        Me.opZaok10.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok10.rbChecked = False
        Me.opZaok10.rbText = "10 min."
        Me.opZaok10.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok10.Size = New System.Drawing.Size(61, 16)
        Me.opZaok10.TabIndex = 2
        Me.opZaok10.Text = "10 min."
        '
        'opZaok05
        '
        Me.opZaok05.EnableEdit = False
        Me.opZaok05.Location = New System.Drawing.Point(171, 20)
        Me.opZaok05.Name = "opZaok05"
        Me.opZaok05.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok05.rbChecked = False
        Me.opZaok05.rbText = "5 min."
        Me.opZaok05.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaok05.Size = New System.Drawing.Size(61, 16)
        Me.opZaok05.TabIndex = 1
        Me.opZaok05.Text = "5 min."
        '
        'opZaokNie
        '
        Me.opZaokNie.Checked = True
        Me.opZaokNie.EnableEdit = False
        Me.opZaokNie.Location = New System.Drawing.Point(37, 20)
        Me.opZaokNie.Name = "opZaokNie"
        Me.opZaokNie.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokNie.rbChecked = True
        Me.opZaokNie.rbText = "Nezaokrúhľovať"
        Me.opZaokNie.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokNie.Size = New System.Drawing.Size(104, 16)
        Me.opZaokNie.TabIndex = 0
        Me.opZaokNie.TabStop = True
        Me.opZaokNie.Text = "Nezaokrúhľovať"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblZaokPrerus)
        Me.GroupBox2.Controls.Add(Me.cboZaokPrerus)
        Me.GroupBox2.Controls.Add(Me.lblZaokOT)
        Me.GroupBox2.Controls.Add(Me.lblZaokIN)
        Me.GroupBox2.Controls.Add(Me.NetShadowLine1)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 148)
        Me.GroupBox2.TabIndex = 212
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Zaokrúhľovanie prvého príchodu a posledného odchodu pevnej a pružnej pracovnej do" &
    "by "
        '
        'lblZaokPrerus
        '
        Me.lblZaokPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZaokPrerus.Location = New System.Drawing.Point(16, 120)
        Me.lblZaokPrerus.Name = "lblZaokPrerus"
        Me.lblZaokPrerus.Size = New System.Drawing.Size(72, 20)
        Me.lblZaokPrerus.TabIndex = 220
        Me.lblZaokPrerus.Text = "Prerušenia"
        Me.lblZaokPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboZaokPrerus
        '
        Me.cboZaokPrerus.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboZaokPrerus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZaokPrerus.Enabled = False
        Me.cboZaokPrerus.Location = New System.Drawing.Point(88, 120)
        Me.cboZaokPrerus.Name = "cboZaokPrerus"
        Me.cboZaokPrerus.Size = New System.Drawing.Size(520, 21)
        Me.cboZaokPrerus.TabIndex = 219
        '
        'lblZaokOT
        '
        Me.lblZaokOT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZaokOT.Location = New System.Drawing.Point(13, 82)
        Me.lblZaokOT.Name = "lblZaokOT"
        Me.lblZaokOT.Size = New System.Drawing.Size(72, 20)
        Me.lblZaokOT.TabIndex = 218
        Me.lblZaokOT.Text = "Odchod"
        Me.lblZaokOT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZaokIN
        '
        Me.lblZaokIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZaokIN.Location = New System.Drawing.Point(13, 54)
        Me.lblZaokIN.Name = "lblZaokIN"
        Me.lblZaokIN.Size = New System.Drawing.Size(72, 20)
        Me.lblZaokIN.TabIndex = 217
        Me.lblZaokIN.Text = "Príchod"
        Me.lblZaokIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(8, 41)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(608, 8)
        Me.NetShadowLine1.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opZaoRel)
        Me.Panel1.Controls.Add(Me.opZaoAbs)
        Me.Panel1.Location = New System.Drawing.Point(20, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 30)
        Me.Panel1.TabIndex = 7
        '
        'opZaoRel
        '
        Me.opZaoRel.EnableEdit = False
        Me.opZaoRel.Location = New System.Drawing.Point(256, 7)
        Me.opZaoRel.Name = "opZaoRel"
        Me.opZaoRel.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaoRel.rbChecked = False
        Me.opZaoRel.rbText = "Relatívne podľa začiatku a konca pracovnej doby"
        Me.opZaoRel.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaoRel.Size = New System.Drawing.Size(304, 16)
        Me.opZaoRel.TabIndex = 3
        Me.opZaoRel.Text = "Relatívne podľa začiatku a konca pracovnej doby"
        '
        'opZaoAbs
        '
        Me.opZaoAbs.Checked = True
        Me.opZaoAbs.EnableEdit = False
        Me.opZaoAbs.Location = New System.Drawing.Point(24, 7)
        Me.opZaoAbs.Name = "opZaoAbs"
        Me.opZaoAbs.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaoAbs.rbChecked = True
        Me.opZaoAbs.rbText = "Absolútne podľa hodín"
        Me.opZaoAbs.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaoAbs.Size = New System.Drawing.Size(184, 16)
        Me.opZaoAbs.TabIndex = 2
        Me.opZaoAbs.TabStop = True
        Me.opZaoAbs.Text = "Absolútne podľa hodín"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opZaokI15)
        Me.Panel2.Controls.Add(Me.opZaokI30)
        Me.Panel2.Controls.Add(Me.opZaokInie)
        Me.Panel2.Controls.Add(Me.opZaokI05)
        Me.Panel2.Controls.Add(Me.opZaokI60)
        Me.Panel2.Controls.Add(Me.opZaokI10)
        Me.Panel2.Location = New System.Drawing.Point(88, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(520, 32)
        Me.Panel2.TabIndex = 215
        '
        'opZaokI15
        '
        Me.opZaokI15.EnableEdit = False
        Me.opZaokI15.Location = New System.Drawing.Point(288, 8)
        Me.opZaokI15.Name = "opZaokI15"
        Me.opZaokI15.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI15.rbChecked = False
        Me.opZaokI15.rbText = "15 min."
        Me.opZaokI15.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI15.Size = New System.Drawing.Size(64, 16)
        Me.opZaokI15.TabIndex = 3
        Me.opZaokI15.Text = "15 min."
        '
        'opZaokI30
        '
        Me.opZaokI30.EnableEdit = False
        Me.opZaokI30.Location = New System.Drawing.Point(368, 8)
        Me.opZaokI30.Name = "opZaokI30"
        Me.opZaokI30.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI30.rbChecked = False
        Me.opZaokI30.rbText = "30 min."
        Me.opZaokI30.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI30.Size = New System.Drawing.Size(64, 16)
        Me.opZaokI30.TabIndex = 4
        Me.opZaokI30.Text = "30 min."
        '
        'opZaokInie
        '
        Me.opZaokInie.Checked = True
        Me.opZaokInie.EnableEdit = False
        Me.opZaokInie.Location = New System.Drawing.Point(8, 8)
        Me.opZaokInie.Name = "opZaokInie"
        Me.opZaokInie.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokInie.rbChecked = True
        Me.opZaokInie.rbText = "Nezaokrúhľovať"
        Me.opZaokInie.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokInie.Size = New System.Drawing.Size(104, 16)
        Me.opZaokInie.TabIndex = 0
        Me.opZaokInie.TabStop = True
        Me.opZaokInie.Text = "Nezaokrúhľovať"
        '
        'opZaokI05
        '
        Me.opZaokI05.EnableEdit = False
        Me.opZaokI05.Location = New System.Drawing.Point(136, 8)
        Me.opZaokI05.Name = "opZaokI05"
        Me.opZaokI05.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI05.rbChecked = False
        Me.opZaokI05.rbText = "5 min."
        Me.opZaokI05.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI05.Size = New System.Drawing.Size(64, 16)
        Me.opZaokI05.TabIndex = 1
        Me.opZaokI05.Text = "5 min."
        '
        'opZaokI60
        '
        Me.opZaokI60.EnableEdit = False
        Me.opZaokI60.Location = New System.Drawing.Point(440, 8)
        Me.opZaokI60.Name = "opZaokI60"
        Me.opZaokI60.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI60.rbChecked = False
        Me.opZaokI60.rbText = "60 min."
        Me.opZaokI60.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI60.Size = New System.Drawing.Size(64, 16)
        Me.opZaokI60.TabIndex = 5
        Me.opZaokI60.Text = "60 min."
        '
        'opZaokI10
        '
        Me.opZaokI10.EnableEdit = False
        Me.opZaokI10.Location = New System.Drawing.Point(208, 8)
        Me.opZaokI10.Name = "opZaokI10"
        Me.opZaokI10.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI10.rbChecked = False
        Me.opZaokI10.rbText = "10 min."
        Me.opZaokI10.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokI10.Size = New System.Drawing.Size(64, 16)
        Me.opZaokI10.TabIndex = 2
        Me.opZaokI10.Text = "10 min."
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opZaokOnie)
        Me.Panel3.Controls.Add(Me.opZaokO05)
        Me.Panel3.Controls.Add(Me.opZaokO10)
        Me.Panel3.Controls.Add(Me.opZaokO15)
        Me.Panel3.Controls.Add(Me.opZaokO30)
        Me.Panel3.Controls.Add(Me.opZaokO60)
        Me.Panel3.Location = New System.Drawing.Point(88, 76)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(520, 32)
        Me.Panel3.TabIndex = 216
        '
        'opZaokOnie
        '
        Me.opZaokOnie.Checked = True
        Me.opZaokOnie.EnableEdit = False
        Me.opZaokOnie.Location = New System.Drawing.Point(8, 8)
        Me.opZaokOnie.Name = "opZaokOnie"
        Me.opZaokOnie.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokOnie.rbChecked = True
        Me.opZaokOnie.rbText = "Nezaokrúhľovať"
        Me.opZaokOnie.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokOnie.Size = New System.Drawing.Size(104, 16)
        Me.opZaokOnie.TabIndex = 8
        Me.opZaokOnie.TabStop = True
        Me.opZaokOnie.Text = "Nezaokrúhľovať"
        '
        'opZaokO05
        '
        Me.opZaokO05.EnableEdit = False
        Me.opZaokO05.Location = New System.Drawing.Point(136, 8)
        Me.opZaokO05.Name = "opZaokO05"
        Me.opZaokO05.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO05.rbChecked = False
        Me.opZaokO05.rbText = "5 min."
        Me.opZaokO05.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO05.Size = New System.Drawing.Size(64, 16)
        Me.opZaokO05.TabIndex = 9
        Me.opZaokO05.Text = "5 min."
        '
        'opZaokO10
        '
        Me.opZaokO10.EnableEdit = False
        Me.opZaokO10.Location = New System.Drawing.Point(208, 8)
        Me.opZaokO10.Name = "opZaokO10"
        Me.opZaokO10.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO10.rbChecked = False
        Me.opZaokO10.rbText = "10 min."
        Me.opZaokO10.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO10.Size = New System.Drawing.Size(64, 16)
        Me.opZaokO10.TabIndex = 10
        Me.opZaokO10.Text = "10 min."
        '
        'opZaokO15
        '
        Me.opZaokO15.EnableEdit = False
        Me.opZaokO15.Location = New System.Drawing.Point(288, 8)
        Me.opZaokO15.Name = "opZaokO15"
        Me.opZaokO15.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO15.rbChecked = False
        Me.opZaokO15.rbText = "15 min."
        Me.opZaokO15.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO15.Size = New System.Drawing.Size(64, 16)
        Me.opZaokO15.TabIndex = 11
        Me.opZaokO15.Text = "15 min."
        '
        'opZaokO30
        '
        Me.opZaokO30.EnableEdit = False
        Me.opZaokO30.Location = New System.Drawing.Point(368, 8)
        Me.opZaokO30.Name = "opZaokO30"
        Me.opZaokO30.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO30.rbChecked = False
        Me.opZaokO30.rbText = "30 min."
        Me.opZaokO30.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO30.Size = New System.Drawing.Size(64, 16)
        Me.opZaokO30.TabIndex = 12
        Me.opZaokO30.Text = "30 min."
        '
        'opZaokO60
        '
        Me.opZaokO60.EnableEdit = False
        Me.opZaokO60.Location = New System.Drawing.Point(440, 8)
        Me.opZaokO60.Name = "opZaokO60"
        Me.opZaokO60.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO60.rbChecked = False
        Me.opZaokO60.rbText = "60 min."
        Me.opZaokO60.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZaokO60.Size = New System.Drawing.Size(64, 16)
        Me.opZaokO60.TabIndex = 13
        Me.opZaokO60.Text = "60 min."
        '
        'lblInfoCD
        '
        Me.lblInfoCD.Location = New System.Drawing.Point(232, 88)
        Me.lblInfoCD.Name = "lblInfoCD"
        Me.lblInfoCD.Size = New System.Drawing.Size(408, 20)
        Me.lblInfoCD.TabIndex = 213
        Me.lblInfoCD.Text = "(Trvanie celodenného prerušenia je totožné s denným fondom pracovnej doby)"
        Me.lblInfoCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfoCD.Visible = False
        '
        'chkPrioritaKal
        '
        Me.chkPrioritaKal.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrioritaKal.cbChecked = False
        Me.chkPrioritaKal.cbText = "Automatické priraďovanie inej pracovnej doby z pracovného kalendára"
        Me.chkPrioritaKal.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrioritaKal.EnableEdit = False
        Me.chkPrioritaKal.Location = New System.Drawing.Point(16, 152)
        Me.chkPrioritaKal.Name = "chkPrioritaKal"
        Me.chkPrioritaKal.Size = New System.Drawing.Size(392, 20)
        Me.chkPrioritaKal.TabIndex = 214
        '
        'chkXNepretrzitaPrev
        '
        Me.chkXNepretrzitaPrev.BackColor = System.Drawing.SystemColors.Control
        Me.chkXNepretrzitaPrev.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXNepretrzitaPrev.cbChecked = False
        Me.chkXNepretrzitaPrev.cbText = "Nepretržitá prevádzka"
        Me.chkXNepretrzitaPrev.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXNepretrzitaPrev.EnableEdit = False
        Me.chkXNepretrzitaPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXNepretrzitaPrev.Location = New System.Drawing.Point(416, 64)
        Me.chkXNepretrzitaPrev.Name = "chkXNepretrzitaPrev"
        Me.chkXNepretrzitaPrev.Size = New System.Drawing.Size(200, 16)
        Me.chkXNepretrzitaPrev.TabIndex = 215
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabZU)
        Me.TabControl1.Controls.Add(Me.TabRozs)
        Me.TabControl1.Controls.Add(Me.TabZaok)
        Me.TabControl1.Controls.Add(Me.TabTol)
        Me.TabControl1.Controls.Add(Me.TabDoby)
        Me.TabControl1.Controls.Add(Me.TabPlan)
        Me.TabControl1.Controls.Add(Me.TabFond)
        Me.TabControl1.Location = New System.Drawing.Point(4, 203)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 304)
        Me.TabControl1.TabIndex = 216
        '
        'TabZU
        '
        Me.TabZU.Controls.Add(Me.chkXPauzaOdprac)
        Me.TabZU.Controls.Add(Me.chkXDoplnOdpr)
        Me.TabZU.Controls.Add(Me.chkXNepretrzitaPrev)
        Me.TabZU.Controls.Add(Me.chkXNahrSv)
        Me.TabZU.Controls.Add(Me.grDenBezDoby)
        Me.TabZU.Controls.Add(Me.lblInfoCD)
        Me.TabZU.Controls.Add(Me.eDatPlatKalDo)
        Me.TabZU.Controls.Add(Me.eDatPlatKalOd)
        Me.TabZU.Controls.Add(Me.lblPlatny)
        Me.TabZU.Controls.Add(Me.lblDo)
        Me.TabZU.Controls.Add(Me.lblOd)
        Me.TabZU.Controls.Add(Me.chkPrioritaKal)
        Me.TabZU.Controls.Add(Me.ePoznamkaKal)
        Me.TabZU.Controls.Add(Me.eKodKal)
        Me.TabZU.Controls.Add(Me.lblPoznamkaKal)
        Me.TabZU.Controls.Add(Me.eDlzkaCelodenne)
        Me.TabZU.Controls.Add(Me.lblDlzkaCelodenne)
        Me.TabZU.Controls.Add(Me.lblNazovKal)
        Me.TabZU.Controls.Add(Me.eNazovKal)
        Me.TabZU.Controls.Add(Me.lblKodKal)
        Me.TabZU.Location = New System.Drawing.Point(4, 22)
        Me.TabZU.Name = "TabZU"
        Me.TabZU.Size = New System.Drawing.Size(648, 278)
        Me.TabZU.TabIndex = 0
        Me.TabZU.Text = "Základné údaje"
        '
        'chkXPauzaOdprac
        '
        Me.chkXPauzaOdprac.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXPauzaOdprac.cbChecked = False
        Me.chkXPauzaOdprac.cbText = "Povinná prestávka je započítaná do odpracovaného času"
        Me.chkXPauzaOdprac.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXPauzaOdprac.EnableEdit = False
        Me.chkXPauzaOdprac.Location = New System.Drawing.Point(16, 172)
        Me.chkXPauzaOdprac.Name = "chkXPauzaOdprac"
        Me.chkXPauzaOdprac.Size = New System.Drawing.Size(392, 20)
        Me.chkXPauzaOdprac.TabIndex = 219
        '
        'chkXDoplnOdpr
        '
        Me.chkXDoplnOdpr.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXDoplnOdpr.cbChecked = False
        Me.chkXDoplnOdpr.cbText = "Počas sviatkov doplniť odpracovaný čas v trvaní denného fondu"
        Me.chkXDoplnOdpr.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXDoplnOdpr.EnableEdit = False
        Me.chkXDoplnOdpr.Location = New System.Drawing.Point(16, 132)
        Me.chkXDoplnOdpr.Name = "chkXDoplnOdpr"
        Me.chkXDoplnOdpr.Size = New System.Drawing.Size(456, 20)
        Me.chkXDoplnOdpr.TabIndex = 218
        '
        'chkXNahrSv
        '
        Me.chkXNahrSv.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXNahrSv.cbChecked = False
        Me.chkXNahrSv.cbText = "Náhrada mzdy za neodpracovaný sviatok  (ak je vyhodnocovanie povolené v okne Nasta" &
    "venia)"
        Me.chkXNahrSv.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXNahrSv.EnableEdit = False
        Me.chkXNahrSv.Location = New System.Drawing.Point(16, 112)
        Me.chkXNahrSv.Name = "chkXNahrSv"
        Me.chkXNahrSv.Size = New System.Drawing.Size(616, 20)
        Me.chkXNahrSv.TabIndex = 217
        '
        'grDenBezDoby
        '
        Me.grDenBezDoby.Controls.Add(Me.eDefDoba)
        Me.grDenBezDoby.Controls.Add(Me.Label1)
        Me.grDenBezDoby.Controls.Add(Me.opXDenBezDobyNadcas)
        Me.grDenBezDoby.Controls.Add(Me.opXDenBezDobyOdprac)
        Me.grDenBezDoby.Controls.Add(Me.opXDenBezDobyNeodprac)
        Me.grDenBezDoby.Controls.Add(Me.lblTypDoba)
        Me.grDenBezDoby.Location = New System.Drawing.Point(15, 199)
        Me.grDenBezDoby.Name = "grDenBezDoby"
        Me.grDenBezDoby.Size = New System.Drawing.Size(616, 67)
        Me.grDenBezDoby.TabIndex = 216
        Me.grDenBezDoby.TabStop = False
        '
        'eDefDoba
        '
        Me.eDefDoba.AcceptableChars = Nothing
        Me.eDefDoba.AutoScroll = True
        Me.eDefDoba.Caption = ""
        Me.eDefDoba.DecimalPlaces = 0
        Me.eDefDoba.EnableEdit = False
        Me.eDefDoba.EnableNegativeValue = False
        Me.eDefDoba.IntPlaces = 0
        Me.eDefDoba.KeepEnabledSelectBox = False
        Me.eDefDoba.KodDouble = 0.0R
        Me.eDefDoba.KodInt1 = 0
        Me.eDefDoba.KodInt2 = 0
        Me.eDefDoba.KodString1 = Nothing
        Me.eDefDoba.KodString2 = Nothing
        Me.eDefDoba.Location = New System.Drawing.Point(232, 40)
        Me.eDefDoba.MultiLine = False
        Me.eDefDoba.Name = "eDefDoba"
        Me.eDefDoba.NumericValue = False
        Me.eDefDoba.Size = New System.Drawing.Size(368, 20)
        Me.eDefDoba.TabIndex = 219
        Me.eDefDoba.TabStop = False
        Me.eDefDoba.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDefDoba.tbText = ""
        Me.eDefDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDefDoba.TextBoxMaxLength = 100
        Me.eDefDoba.TextBoxWidth = 0
        Me.eDefDoba.TypeCombo = False
        Me.eDefDoba.Upper1Char = False
        Me.eDefDoba.UpperChars = False
        Me.eDefDoba.VisibleCaption = True
        Me.eDefDoba.VisibleSelectBox = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 20)
        Me.Label1.TabIndex = 218
        Me.Label1.Text = "Podľa parametrov pracovnej doby"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opXDenBezDobyNadcas
        '
        Me.opXDenBezDobyNadcas.EnableEdit = False
        Me.opXDenBezDobyNadcas.Location = New System.Drawing.Point(520, 13)
        Me.opXDenBezDobyNadcas.Name = "opXDenBezDobyNadcas"
        Me.opXDenBezDobyNadcas.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyNadcas.rbChecked = False
        Me.opXDenBezDobyNadcas.rbText = "Nadčas"
        Me.opXDenBezDobyNadcas.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyNadcas.Size = New System.Drawing.Size(86, 20)
        Me.opXDenBezDobyNadcas.TabIndex = 2
        Me.opXDenBezDobyNadcas.Text = "Nadčas"
        '
        'opXDenBezDobyOdprac
        '
        Me.opXDenBezDobyOdprac.EnableEdit = False
        Me.opXDenBezDobyOdprac.Location = New System.Drawing.Point(384, 13)
        Me.opXDenBezDobyOdprac.Name = "opXDenBezDobyOdprac"
        Me.opXDenBezDobyOdprac.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyOdprac.rbChecked = False
        Me.opXDenBezDobyOdprac.rbText = "Odpracované"
        Me.opXDenBezDobyOdprac.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyOdprac.Size = New System.Drawing.Size(112, 20)
        Me.opXDenBezDobyOdprac.TabIndex = 1
        Me.opXDenBezDobyOdprac.Text = "Odpracované"
        '
        'opXDenBezDobyNeodprac
        '
        Me.opXDenBezDobyNeodprac.Checked = True
        Me.opXDenBezDobyNeodprac.EnableEdit = False
        Me.opXDenBezDobyNeodprac.Location = New System.Drawing.Point(250, 13)
        Me.opXDenBezDobyNeodprac.Name = "opXDenBezDobyNeodprac"
        Me.opXDenBezDobyNeodprac.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyNeodprac.rbChecked = True
        Me.opXDenBezDobyNeodprac.rbText = "Neodpracované"
        Me.opXDenBezDobyNeodprac.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opXDenBezDobyNeodprac.Size = New System.Drawing.Size(118, 20)
        Me.opXDenBezDobyNeodprac.TabIndex = 0
        Me.opXDenBezDobyNeodprac.TabStop = True
        Me.opXDenBezDobyNeodprac.Text = "Neodpracované"
        '
        'lblTypDoba
        '
        Me.lblTypDoba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTypDoba.Location = New System.Drawing.Point(16, 13)
        Me.lblTypDoba.Name = "lblTypDoba"
        Me.lblTypDoba.Size = New System.Drawing.Size(216, 20)
        Me.lblTypDoba.TabIndex = 217
        Me.lblTypDoba.Text = "Deň bez pracovnej doby vyhodnotiť ako"
        Me.lblTypDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabRozs
        '
        Me.TabRozs.Controls.Add(Me.eOdpracAjMimoInt)
        Me.TabRozs.Controls.Add(Me.Label15)
        Me.TabRozs.Location = New System.Drawing.Point(4, 22)
        Me.TabRozs.Name = "TabRozs"
        Me.TabRozs.Size = New System.Drawing.Size(648, 278)
        Me.TabRozs.TabIndex = 6
        Me.TabRozs.Text = "Rozšírené"
        '
        'eOdpracAjMimoInt
        '
        Me.eOdpracAjMimoInt.ButtonDeleteVisible = False
        Me.eOdpracAjMimoInt.ButtonFullVisible = False
        Me.eOdpracAjMimoInt.Enable2400 = False
        Me.eOdpracAjMimoInt.EnableEdit = False
        Me.eOdpracAjMimoInt.FillTime = New Date(CType(0, Long))
        Me.eOdpracAjMimoInt.KodInt1 = 0
        Me.eOdpracAjMimoInt.KodInt2 = 0
        Me.eOdpracAjMimoInt.KodString1 = Nothing
        Me.eOdpracAjMimoInt.Location = New System.Drawing.Point(545, 20)
        Me.eOdpracAjMimoInt.Name = "eOdpracAjMimoInt"
        Me.eOdpracAjMimoInt.PomTime = New Date(CType(0, Long))
        Me.eOdpracAjMimoInt.Size = New System.Drawing.Size(84, 20)
        Me.eOdpracAjMimoInt.TabIndex = 1
        Me.eOdpracAjMimoInt.TabStop = False
        Me.eOdpracAjMimoInt.TimeValue = New Date(CType(0, Long))
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(528, 32)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Pri pevnej a kĺzavej pracovnej dobe a nespracovaní nadčasu vyhodnotiť celú odpracov" &
    "nú doby bez ohľadu na začiatok a koniec pracovnej doby, ak presiahne voči dennému" &
    " fondu:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabZaok
        '
        Me.TabZaok.Controls.Add(Me.grZaoDoch)
        Me.TabZaok.Controls.Add(Me.GroupBox2)
        Me.TabZaok.Location = New System.Drawing.Point(4, 22)
        Me.TabZaok.Name = "TabZaok"
        Me.TabZaok.Size = New System.Drawing.Size(648, 278)
        Me.TabZaok.TabIndex = 1
        Me.TabZaok.Text = "Zaokrúhľovanie"
        '
        'TabTol
        '
        Me.TabTol.Controls.Add(Me.chkXAkceptNeodpracTlac)
        Me.TabTol.Controls.Add(Me.eXAkceptNeodprac)
        Me.TabTol.Controls.Add(Me.Label13)
        Me.TabTol.Controls.Add(Me.Label14)
        Me.TabTol.Controls.Add(Me.GroupBox3)
        Me.TabTol.Controls.Add(Me.GroupBox1)
        Me.TabTol.Location = New System.Drawing.Point(4, 22)
        Me.TabTol.Name = "TabTol"
        Me.TabTol.Size = New System.Drawing.Size(648, 278)
        Me.TabTol.TabIndex = 5
        Me.TabTol.Text = "Tolerancia"
        '
        'chkXAkceptNeodpracTlac
        '
        Me.chkXAkceptNeodpracTlac.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXAkceptNeodpracTlac.cbChecked = False
        Me.chkXAkceptNeodpracTlac.cbText = "Len pre tlač"
        Me.chkXAkceptNeodpracTlac.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkXAkceptNeodpracTlac.EnableEdit = False
        Me.chkXAkceptNeodpracTlac.Location = New System.Drawing.Point(560, 224)
        Me.chkXAkceptNeodpracTlac.Name = "chkXAkceptNeodpracTlac"
        Me.chkXAkceptNeodpracTlac.Size = New System.Drawing.Size(96, 20)
        Me.chkXAkceptNeodpracTlac.TabIndex = 227
        Me.chkXAkceptNeodpracTlac.Visible = False
        '
        'eXAkceptNeodprac
        '
        Me.eXAkceptNeodprac.AcceptableChars = Nothing
        Me.eXAkceptNeodprac.AutoScroll = True
        Me.eXAkceptNeodprac.Caption = ""
        Me.eXAkceptNeodprac.DecimalPlaces = 0
        Me.eXAkceptNeodprac.EnableEdit = False
        Me.eXAkceptNeodprac.EnableNegativeValue = False
        Me.eXAkceptNeodprac.IntPlaces = 2
        Me.eXAkceptNeodprac.KeepEnabledSelectBox = False
        Me.eXAkceptNeodprac.KodDouble = 0.0R
        Me.eXAkceptNeodprac.KodInt1 = 0
        Me.eXAkceptNeodprac.KodInt2 = 0
        Me.eXAkceptNeodprac.KodString1 = Nothing
        Me.eXAkceptNeodprac.KodString2 = Nothing
        Me.eXAkceptNeodprac.Location = New System.Drawing.Point(472, 224)
        Me.eXAkceptNeodprac.MultiLine = False
        Me.eXAkceptNeodprac.Name = "eXAkceptNeodprac"
        Me.eXAkceptNeodprac.NumericValue = True
        Me.eXAkceptNeodprac.Size = New System.Drawing.Size(40, 28)
        Me.eXAkceptNeodprac.TabIndex = 218
        Me.eXAkceptNeodprac.TabStop = False
        Me.eXAkceptNeodprac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eXAkceptNeodprac.tbText = ""
        Me.eXAkceptNeodprac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eXAkceptNeodprac.TextBoxMaxLength = 2
        Me.eXAkceptNeodprac.TextBoxWidth = 0
        Me.eXAkceptNeodprac.TypeCombo = False
        Me.eXAkceptNeodprac.Upper1Char = False
        Me.eXAkceptNeodprac.UpperChars = False
        Me.eXAkceptNeodprac.VisibleCaption = False
        Me.eXAkceptNeodprac.VisibleSelectBox = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 224)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(488, 20)
        Me.Label13.TabIndex = 219
        Me.Label13.Text = "Akceptovaný neodpracovaný čas okrem povinnej prestávky vyhodnotený ako odpracovan" &
    "ý"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.Location = New System.Drawing.Point(520, 224)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 20)
        Me.Label14.TabIndex = 220
        Me.Label14.Text = "min."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.eTolKon)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.eTolZac)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(632, 72)
        Me.GroupBox3.TabIndex = 217
        Me.GroupBox3.TabStop = False
        '
        'eTolKon
        '
        Me.eTolKon.AutoScroll = True
        Me.eTolKon.Caption = ""
        Me.eTolKon.DecimalPlaces = 0
        Me.eTolKon.EnableEdit = False
        Me.eTolKon.EnableNegativeValue = False
        Me.eTolKon.IntPlaces = 2
        Me.eTolKon.KeepEnabledSelectBox = False
        Me.eTolKon.KodDouble = 0.0R
        Me.eTolKon.KodInt1 = 0
        Me.eTolKon.KodInt2 = 0
        Me.eTolKon.KodString1 = Nothing
        Me.eTolKon.KodString2 = Nothing
        Me.eTolKon.Location = New System.Drawing.Point(248, 40)
        Me.eTolKon.MultiLine = False
        Me.eTolKon.Name = "eTolKon"
        Me.eTolKon.NumericValue = True
        Me.eTolKon.Size = New System.Drawing.Size(40, 28)
        Me.eTolKon.TabIndex = 216
        Me.eTolKon.TabStop = False
        Me.eTolKon.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTolKon.tbText = ""
        Me.eTolKon.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTolKon.TextBoxMaxLength = 2
        Me.eTolKon.TextBoxWidth = 0
        Me.eTolKon.TypeCombo = False
        Me.eTolKon.Upper1Char = False
        Me.eTolKon.UpperChars = False
        Me.eTolKon.VisibleCaption = False
        Me.eTolKon.VisibleSelectBox = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 20)
        Me.Label5.TabIndex = 217
        Me.Label5.Text = "Tolerancia odchodu pevnej pracovnej doby"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(296, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 20)
        Me.Label6.TabIndex = 218
        Me.Label6.Text = "min."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTolZac
        '
        Me.eTolZac.AcceptableChars = Nothing
        Me.eTolZac.AutoScroll = True
        Me.eTolZac.Caption = ""
        Me.eTolZac.DecimalPlaces = 0
        Me.eTolZac.EnableEdit = False
        Me.eTolZac.EnableNegativeValue = False
        Me.eTolZac.IntPlaces = 2
        Me.eTolZac.KeepEnabledSelectBox = False
        Me.eTolZac.KodDouble = 0.0R
        Me.eTolZac.KodInt1 = 0
        Me.eTolZac.KodInt2 = 0
        Me.eTolZac.KodString1 = Nothing
        Me.eTolZac.KodString2 = Nothing
        Me.eTolZac.Location = New System.Drawing.Point(248, 16)
        Me.eTolZac.MultiLine = False
        Me.eTolZac.Name = "eTolZac"
        Me.eTolZac.NumericValue = True
        Me.eTolZac.Size = New System.Drawing.Size(40, 28)
        Me.eTolZac.TabIndex = 213
        Me.eTolZac.TabStop = False
        Me.eTolZac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTolZac.tbText = ""
        Me.eTolZac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTolZac.TextBoxMaxLength = 2
        Me.eTolZac.TextBoxWidth = 0
        Me.eTolZac.TypeCombo = False
        Me.eTolZac.Upper1Char = False
        Me.eTolZac.UpperChars = False
        Me.eTolZac.VisibleCaption = False
        Me.eTolZac.VisibleSelectBox = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 20)
        Me.Label7.TabIndex = 214
        Me.Label7.Text = "Tolerancia príchodu pevnej pracovnej doby"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(296, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 20)
        Me.Label8.TabIndex = 215
        Me.Label8.Text = "min."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIntZaPosunOdKonDoby)
        Me.GroupBox1.Controls.Add(Me.chkIntPredPosunOdZacDoby)
        Me.GroupBox1.Controls.Add(Me.eIntZaPosun)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.eIntZa)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.eIntPredPosun)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.eIntPred)
        Me.GroupBox1.Controls.Add(Me.lblIntPred)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 128)
        Me.GroupBox1.TabIndex = 216
        Me.GroupBox1.TabStop = False
        '
        'chkIntZaPosunOdKonDoby
        '
        Me.chkIntZaPosunOdKonDoby.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkIntZaPosunOdKonDoby.cbChecked = False
        Me.chkIntZaPosunOdKonDoby.cbText = "od konca doby"
        Me.chkIntZaPosunOdKonDoby.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkIntZaPosunOdKonDoby.EnableEdit = False
        Me.chkIntZaPosunOdKonDoby.Location = New System.Drawing.Point(408, 96)
        Me.chkIntZaPosunOdKonDoby.Name = "chkIntZaPosunOdKonDoby"
        Me.chkIntZaPosunOdKonDoby.Size = New System.Drawing.Size(136, 20)
        Me.chkIntZaPosunOdKonDoby.TabIndex = 226
        '
        'chkIntPredPosunOdZacDoby
        '
        Me.chkIntPredPosunOdZacDoby.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkIntPredPosunOdZacDoby.cbChecked = False
        Me.chkIntPredPosunOdZacDoby.cbText = "od začiatku doby"
        Me.chkIntPredPosunOdZacDoby.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkIntPredPosunOdZacDoby.EnableEdit = False
        Me.chkIntPredPosunOdZacDoby.Location = New System.Drawing.Point(408, 40)
        Me.chkIntPredPosunOdZacDoby.Name = "chkIntPredPosunOdZacDoby"
        Me.chkIntPredPosunOdZacDoby.Size = New System.Drawing.Size(136, 20)
        Me.chkIntPredPosunOdZacDoby.TabIndex = 225
        '
        'eIntZaPosun
        '
        Me.eIntZaPosun.AutoScroll = True
        Me.eIntZaPosun.Caption = ""
        Me.eIntZaPosun.DecimalPlaces = 0
        Me.eIntZaPosun.EnableEdit = False
        Me.eIntZaPosun.EnableNegativeValue = False
        Me.eIntZaPosun.IntPlaces = 2
        Me.eIntZaPosun.KeepEnabledSelectBox = False
        Me.eIntZaPosun.KodDouble = 0.0R
        Me.eIntZaPosun.KodInt1 = 0
        Me.eIntZaPosun.KodInt2 = 0
        Me.eIntZaPosun.KodString1 = Nothing
        Me.eIntZaPosun.KodString2 = Nothing
        Me.eIntZaPosun.Location = New System.Drawing.Point(304, 96)
        Me.eIntZaPosun.MultiLine = False
        Me.eIntZaPosun.Name = "eIntZaPosun"
        Me.eIntZaPosun.NumericValue = True
        Me.eIntZaPosun.Size = New System.Drawing.Size(40, 28)
        Me.eIntZaPosun.TabIndex = 222
        Me.eIntZaPosun.TabStop = False
        Me.eIntZaPosun.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIntZaPosun.tbText = ""
        Me.eIntZaPosun.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIntZaPosun.TextBoxMaxLength = 2
        Me.eIntZaPosun.TextBoxWidth = 0
        Me.eIntZaPosun.TypeCombo = False
        Me.eIntZaPosun.Upper1Char = False
        Me.eIntZaPosun.UpperChars = False
        Me.eIntZaPosun.VisibleCaption = False
        Me.eIntZaPosun.VisibleSelectBox = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(280, 20)
        Me.Label9.TabIndex = 223
        Me.Label9.Text = "Pri skoršom odchode posun času odchodu o"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(352, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 20)
        Me.Label10.TabIndex = 224
        Me.Label10.Text = "min."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIntZa
        '
        Me.eIntZa.AcceptableChars = Nothing
        Me.eIntZa.AutoScroll = True
        Me.eIntZa.Caption = ""
        Me.eIntZa.DecimalPlaces = 0
        Me.eIntZa.EnableEdit = False
        Me.eIntZa.EnableNegativeValue = False
        Me.eIntZa.IntPlaces = 2
        Me.eIntZa.KeepEnabledSelectBox = False
        Me.eIntZa.KodDouble = 0.0R
        Me.eIntZa.KodInt1 = 0
        Me.eIntZa.KodInt2 = 0
        Me.eIntZa.KodString1 = Nothing
        Me.eIntZa.KodString2 = Nothing
        Me.eIntZa.Location = New System.Drawing.Point(304, 72)
        Me.eIntZa.MultiLine = False
        Me.eIntZa.Name = "eIntZa"
        Me.eIntZa.NumericValue = True
        Me.eIntZa.Size = New System.Drawing.Size(40, 28)
        Me.eIntZa.TabIndex = 219
        Me.eIntZa.TabStop = False
        Me.eIntZa.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIntZa.tbText = ""
        Me.eIntZa.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIntZa.TextBoxMaxLength = 2
        Me.eIntZa.TextBoxWidth = 0
        Me.eIntZa.TypeCombo = False
        Me.eIntZa.Upper1Char = False
        Me.eIntZa.UpperChars = False
        Me.eIntZa.VisibleCaption = False
        Me.eIntZa.VisibleSelectBox = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(304, 20)
        Me.Label11.TabIndex = 220
        Me.Label11.Text = "Povinná prítomnosť na pracovisku po konci doby"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(352, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 20)
        Me.Label12.TabIndex = 221
        Me.Label12.Text = "min."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIntPredPosun
        '
        Me.eIntPredPosun.AcceptableChars = Nothing
        Me.eIntPredPosun.AutoScroll = True
        Me.eIntPredPosun.Caption = ""
        Me.eIntPredPosun.DecimalPlaces = 0
        Me.eIntPredPosun.EnableEdit = False
        Me.eIntPredPosun.EnableNegativeValue = False
        Me.eIntPredPosun.IntPlaces = 2
        Me.eIntPredPosun.KeepEnabledSelectBox = False
        Me.eIntPredPosun.KodDouble = 0.0R
        Me.eIntPredPosun.KodInt1 = 0
        Me.eIntPredPosun.KodInt2 = 0
        Me.eIntPredPosun.KodString1 = Nothing
        Me.eIntPredPosun.KodString2 = Nothing
        Me.eIntPredPosun.Location = New System.Drawing.Point(304, 40)
        Me.eIntPredPosun.MultiLine = False
        Me.eIntPredPosun.Name = "eIntPredPosun"
        Me.eIntPredPosun.NumericValue = True
        Me.eIntPredPosun.Size = New System.Drawing.Size(40, 28)
        Me.eIntPredPosun.TabIndex = 216
        Me.eIntPredPosun.TabStop = False
        Me.eIntPredPosun.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIntPredPosun.tbText = ""
        Me.eIntPredPosun.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIntPredPosun.TextBoxMaxLength = 2
        Me.eIntPredPosun.TextBoxWidth = 0
        Me.eIntPredPosun.TypeCombo = False
        Me.eIntPredPosun.Upper1Char = False
        Me.eIntPredPosun.UpperChars = False
        Me.eIntPredPosun.VisibleCaption = False
        Me.eIntPredPosun.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(280, 20)
        Me.Label3.TabIndex = 217
        Me.Label3.Text = "Pri neskoršom príchode posun času príchodu o"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(352, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 20)
        Me.Label4.TabIndex = 218
        Me.Label4.Text = "min."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIntPred
        '
        Me.eIntPred.AutoScroll = True
        Me.eIntPred.Caption = ""
        Me.eIntPred.DecimalPlaces = 0
        Me.eIntPred.EnableEdit = False
        Me.eIntPred.EnableNegativeValue = False
        Me.eIntPred.IntPlaces = 2
        Me.eIntPred.KeepEnabledSelectBox = False
        Me.eIntPred.KodDouble = 0.0R
        Me.eIntPred.KodInt1 = 0
        Me.eIntPred.KodInt2 = 0
        Me.eIntPred.KodString1 = Nothing
        Me.eIntPred.KodString2 = Nothing
        Me.eIntPred.Location = New System.Drawing.Point(304, 16)
        Me.eIntPred.MultiLine = False
        Me.eIntPred.Name = "eIntPred"
        Me.eIntPred.NumericValue = True
        Me.eIntPred.Size = New System.Drawing.Size(40, 28)
        Me.eIntPred.TabIndex = 213
        Me.eIntPred.TabStop = False
        Me.eIntPred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIntPred.tbText = ""
        Me.eIntPred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIntPred.TextBoxMaxLength = 2
        Me.eIntPred.TextBoxWidth = 0
        Me.eIntPred.TypeCombo = False
        Me.eIntPred.Upper1Char = False
        Me.eIntPred.UpperChars = False
        Me.eIntPred.VisibleCaption = False
        Me.eIntPred.VisibleSelectBox = False
        '
        'lblIntPred
        '
        Me.lblIntPred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIntPred.Location = New System.Drawing.Point(16, 16)
        Me.lblIntPred.Name = "lblIntPred"
        Me.lblIntPred.Size = New System.Drawing.Size(304, 20)
        Me.lblIntPred.TabIndex = 214
        Me.lblIntPred.Text = "Povinná prítomnosť na pracovisku pred začiatkom doby"
        Me.lblIntPred.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(352, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "min."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabDoby
        '
        Me.TabDoby.Controls.Add(Me.gridDobyKal)
        Me.TabDoby.Location = New System.Drawing.Point(4, 22)
        Me.TabDoby.Name = "TabDoby"
        Me.TabDoby.Size = New System.Drawing.Size(648, 278)
        Me.TabDoby.TabIndex = 2
        Me.TabDoby.Text = "Pracovné doby"
        '
        'gridDobyKal
        '
        Me.gridDobyKal.AllowGridSorting = True
        Me.gridDobyKal.EnableMultiSelection = False
        Me.gridDobyKal.GridHeight = 193
        Me.gridDobyKal.GridOnly = True
        Me.gridDobyKal.Location = New System.Drawing.Point(8, 8)
        Me.gridDobyKal.MasterOnly = False
        Me.gridDobyKal.Name = "gridDobyKal"
        Me.gridDobyKal.Size = New System.Drawing.Size(632, 264)
        Me.gridDobyKal.TabIndex = 207
        Me.gridDobyKal.Tag = Nothing
        Me.gridDobyKal.Tag2 = Nothing
        Me.gridDobyKal.ZapnutyFilter = False
        '
        'TabPlan
        '
        Me.TabPlan.Controls.Add(Me.gridKalPlan)
        Me.TabPlan.Location = New System.Drawing.Point(4, 22)
        Me.TabPlan.Name = "TabPlan"
        Me.TabPlan.Size = New System.Drawing.Size(648, 278)
        Me.TabPlan.TabIndex = 3
        Me.TabPlan.Text = "Plánované mesačné fondy"
        '
        'gridKalPlan
        '
        Me.gridKalPlan.AllowGridSorting = True
        Me.gridKalPlan.EnableMultiSelection = False
        Me.gridKalPlan.GridHeight = 193
        Me.gridKalPlan.GridOnly = True
        Me.gridKalPlan.Location = New System.Drawing.Point(8, 8)
        Me.gridKalPlan.MasterOnly = False
        Me.gridKalPlan.Name = "gridKalPlan"
        Me.gridKalPlan.Size = New System.Drawing.Size(408, 264)
        Me.gridKalPlan.TabIndex = 208
        Me.gridKalPlan.Tag = Nothing
        Me.gridKalPlan.Tag2 = Nothing
        Me.gridKalPlan.ZapnutyFilter = False
        '
        'TabFond
        '
        Me.TabFond.Controls.Add(Me.gridKalFond)
        Me.TabFond.Location = New System.Drawing.Point(4, 22)
        Me.TabFond.Name = "TabFond"
        Me.TabFond.Size = New System.Drawing.Size(648, 278)
        Me.TabFond.TabIndex = 4
        Me.TabFond.Text = "Fondy kalendára"
        '
        'gridKalFond
        '
        Me.gridKalFond.AllowGridSorting = True
        Me.gridKalFond.EnableMultiSelection = False
        Me.gridKalFond.GridHeight = 193
        Me.gridKalFond.GridOnly = True
        Me.gridKalFond.Location = New System.Drawing.Point(8, 8)
        Me.gridKalFond.MasterOnly = False
        Me.gridKalFond.Name = "gridKalFond"
        Me.gridKalFond.Size = New System.Drawing.Size(376, 264)
        Me.gridKalFond.TabIndex = 209
        Me.gridKalFond.Tag = Nothing
        Me.gridKalFond.Tag2 = Nothing
        Me.gridKalFond.ZapnutyFilter = False
        '
        'imgDennaNocna
        '
        Me.imgDennaNocna.ImageStream = CType(resources.GetObject("imgDennaNocna.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDennaNocna.TransparentColor = System.Drawing.Color.Transparent
        Me.imgDennaNocna.Images.SetKeyName(0, "")
        Me.imgDennaNocna.Images.SetKeyName(1, "")
        Me.imgDennaNocna.Images.SetKeyName(2, "")
        '
        'frmKalendare
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(758, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmKalendare"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracovné kalendáre"
        Me.grZaoDoch.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabZU.ResumeLayout(False)
        Me.grDenBezDoby.ResumeLayout(False)
        Me.TabRozs.ResumeLayout(False)
        Me.TabZaok.ResumeLayout(False)
        Me.TabTol.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabDoby.ResumeLayout(False)
        Me.TabPlan.ResumeLayout(False)
        Me.TabFond.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
