Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuEvidencia = New CAMenuItem
        Me.mnuZamestnanci = New CAMenuItem
        Me.mnuOrgStrukt = New CAMenuItem
        Me.frmSkupiny = New CAMenuItem
        Me.mnuZamZarad1 = New System.Windows.Forms.MenuItem
        Me.mnuZamZarad2 = New System.Windows.Forms.MenuItem
        Me.mnuZamKateg1 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New CAMenuItem
        Me.mnuPlatneKarty = New CAMenuItem
        Me.mnuNeplatneKarty = New CAMenuItem
        Me.mnuNeopravnenyVstup = New CAMenuItem
        Me.mnuSnimace = New CAMenuItem
        Me.MenuItem3 = New CAMenuItem
        Me.mnuMzdoveFormy = New CAMenuItem
        Me.mnuDruhyNadcasov = New CAMenuItem
        Me.mnuSumPriplatky = New System.Windows.Forms.MenuItem
        Me.mnuEvidKarta = New System.Windows.Forms.MenuItem
        Me.mnuSkuEvidZam = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.mnuPolEvidZam = New System.Windows.Forms.MenuItem
        Me.mnuZalEvidZam = New System.Windows.Forms.MenuItem
        Me.mnuTabEvidZam = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.mnuEvidZamImport = New System.Windows.Forms.MenuItem
        Me.mnuEvidZamImport_POL = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.mnuEvidZamImport_TAB = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New CAMenuItem
        Me.mnuPracoviska = New CAMenuItem
        Me.mnuCinnosti = New CAMenuItem
        Me.mnuPR = New CAMenuItem
        Me.mnuHospodStred = New CAMenuItem
        Me.mnuZakazky = New CAMenuItem
        Me.mnuMzdy = New CAMenuItem
        Me.mnuHS = New CAMenuItem
        Me.mnuSviatky = New CAMenuItem
        Me.mnuPrerusenia = New CAMenuItem
        Me.mnuPreruseniaA = New CAMenuItem
        Me.mnuDoby = New CAMenuItem
        Me.mnuKalendare = New CAMenuItem
        Me.mnuKalGen = New CAMenuItem
        Me.mnuSamsSep = New CAMenuItem
        Me.mnuSams = New CAMenuItem
        Me.mnuSamsStav = New CAMenuItem
        Me.mnuSamsPrer = New CAMenuItem
        Me.mnuDochadzka = New CAMenuItem
        Me.mnuPritomnost = New CAMenuItem
        Me.mnuDochZam = New CAMenuItem
        Me.mnuUzavierka = New CAMenuItem
        Me.mnuUzavierkaPrehlad = New CAMenuItem
        Me.mnuUzavierkaDetail = New CAMenuItem
        Me.mnuUzavierkaKontr = New CAMenuItem
        Me.mnuSpracNadcas = New CAMenuItem
        Me.MenuItem10 = New CAMenuItem
        Me.mnuZadavaniePrerus = New CAMenuItem
        Me.mnuCelodenne = New CAMenuItem
        Me.mnuHromOdprac = New CAMenuItem
        Me.mnuAutCelodenne = New CAMenuItem
        Me.mnuImportTrvaniaPreruseni = New CAMenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.mnuPlanCD = New CAMenuItem
        Me.mnuPlanCDSchval = New CAMenuItem
        Me.mnuDochPrikazNadcas = New System.Windows.Forms.MenuItem
        Me.mnuElZiadosti = New CAMenuItem
        Me.mnuSchvalElZiadosti = New CAMenuItem
        Me.mnuEvidIndPripl = New System.Windows.Forms.MenuItem
        Me.mnuEvidIndPriplHromad = New System.Windows.Forms.MenuItem
        Me.mnuHodnotenieZam = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New CAMenuItem
        Me.mnuDochPracAprCinn = New CAMenuItem
        Me.mnuDochHZM = New CAMenuItem
        Me.MenuItem22 = New CAMenuItem
        Me.mnuKorekDoby = New CAMenuItem
        Me.mnuKorekcieOdpr = New CAMenuItem
        Me.mnuKorekciePrerus = New CAMenuItem
        Me.MenuItem1 = New CAMenuItem
        Me.mnuPoznamky = New CAMenuItem
        Me.mnuAbsencie = New CAMenuItem
        Me.MenuItem6 = New CAMenuItem
        Me.mnuEmulator = New CAMenuItem
        Me.MenuItem9 = New CAMenuItem
        Me.mnuChybneVstupy = New CAMenuItem
        Me.mnuSaldo = New CAMenuItem
        Me.MenuItem5 = New CAMenuItem
        Me.mnuKorZLcas = New CAMenuItem
        Me.mnuHSZ = New System.Windows.Forms.MenuItem
        Me.mnuHSZVyhodnotenie = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.mnuHSZVstupy = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.mnuHSZFormaty = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New CAMenuItem
        Me.mnuNastavenia = New CAMenuItem
        Me.MenuItem11 = New CAMenuItem
        Me.mnuDBUsers = New System.Windows.Forms.MenuItem
        Me.mnuWizStart = New CAMenuItem
        Me.mnuInfo = New CAMenuItem
        Me.mnuTranZobrazenie = New CAMenuItem
        Me.mnuZaloha = New CAMenuItem
        Me.mnuNastavVerziu = New CAMenuItem
        Me.mnuPrenosKariet = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New CAMenuItem
        Me.mnuServisPovolitArg = New CAMenuItem
        Me.mnuServisPovolitArgPovolene = New CAMenuItem
        Me.mnuServisPovolitArgZakazane = New CAMenuItem
        Me.mnuJazyk = New CAMenuItem
        Me.mnuJazykSK = New CAMenuItem
        Me.mnuJazykCZ = New CAMenuItem
        Me.mnuJazykNE = New CAMenuItem
        Me.mnuJazykAN = New CAMenuItem
        Me.MenuItem19 = New CAMenuItem
        Me.mnuImportUzavDni = New CAMenuItem
        Me.mnuImportUzavNadcasPrenos = New CAMenuItem
        Me.mnuZmenaHesla = New CAMenuItem
        Me.MenuItem16 = New CAMenuItem
        Me.mnuSC = New CAMenuItem
        Me.mnuZaltaZo = New CAMenuItem
        Me.mnuTransREP = New CAMenuItem
        Me.mnuTransEXT = New CAMenuItem
        Me.mnuTransSALDO = New CAMenuItem
        Me.mnuTransPRERUS = New CAMenuItem
        Me.mnuTransDT = New CAMenuItem
        Me.MenuItem13 = New CAMenuItem
        Me.mnuTransPrerusDat = New CAMenuItem
        Me.mnuTransSaldoDat = New CAMenuItem
        Me.mnuPS = New CAMenuItem
        Me.mnuPSMaster = New CAMenuItem
        Me.mnuPSAutomody = New CAMenuItem
        Me.mnuPSCasPasma = New CAMenuItem
        Me.mnuPSAccess = New CAMenuItem
        Me.MenuItem24 = New CAMenuItem
        Me.mnuPSPreddef = New CAMenuItem
        Me.MenuItem25 = New CAMenuItem
        Me.mnuPSZamPreddef = New CAMenuItem
        Me.MenuItem26 = New CAMenuItem
        Me.mnuPSTypyZaz = New CAMenuItem
        Me.mnuPSZaznamy = New CAMenuItem
        Me.mnuPSHIKc = New System.Windows.Forms.MenuItem
        Me.mnuPSHIK = New System.Windows.Forms.MenuItem
        Me.mnuHIKNastavenie = New System.Windows.Forms.MenuItem
        Me.mnuOS = New System.Windows.Forms.MenuItem
        Me.mnuOSNastavenia = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.mnuOSDruh = New System.Windows.Forms.MenuItem
        Me.mnuOSAlergeny = New System.Windows.Forms.MenuItem
        Me.mnuOSJedalnyListok = New System.Windows.Forms.MenuItem
        Me.mnuOSObjStravy = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.mnuOSPrehladObj = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuPomocObsah = New CAMenuItem
        Me.MenuItem7 = New CAMenuItem
        Me.mnuAbout = New CAMenuItem
        Me.MenuItem14 = New CAMenuItem
        Me.MenuItem15 = New CAMenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnDennaPritomnost = New System.Windows.Forms.ToolBarButton
        Me.btnDochZam = New System.Windows.Forms.ToolBarButton
        Me.btnUzavierka = New System.Windows.Forms.ToolBarButton
        Me.mnuUzav = New System.Windows.Forms.ContextMenu
        Me.mnuPopUzavDetail = New CAMenuItem
        Me.mnuPopUzavPrehlad = New CAMenuItem
        Me.MenuItem18 = New CAMenuItem
        Me.mnuPopUzavKontr = New CAMenuItem
        Me.mnuPopUzavExport = New CAMenuItem
        Me.mnuPopUzavExport1 = New CAMenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.mnuPopUzavExport2 = New System.Windows.Forms.MenuItem
        Me.btnSep1 = New System.Windows.Forms.ToolBarButton
        Me.btnPrerusZam = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.btnCdPd = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.btnEmulator = New System.Windows.Forms.ToolBarButton
        Me.btnPlanCD = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.btnZamest = New System.Windows.Forms.ToolBarButton
        Me.btnPracDoby = New System.Windows.Forms.ToolBarButton
        Me.btnKalendare = New System.Windows.Forms.ToolBarButton
        Me.btnHSZ2 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipTB = New System.Windows.Forms.ToolTip(Me.components)
        Me.stbMain = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.PanelVl = New System.Windows.Forms.StatusBarPanel
        Me.PanelUser = New System.Windows.Forms.StatusBarPanel
        Me.lblNazovDB = New System.Windows.Forms.Label
        Me.mnuElZiadostiPrehlad = New System.Windows.Forms.MenuItem
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelVl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEvidencia, Me.mnuDochadzka, Me.mnuHSZ, Me.MenuItem2, Me.mnuZaltaZo, Me.mnuPS, Me.mnuPSHIK, Me.mnuOS, Me.MenuItem4, Me.MenuItem15})
        '
        'mnuEvidencia
        '
        Me.mnuEvidencia.Enabled = False
        Me.mnuEvidencia.Index = 0
        Me.mnuEvidencia.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZamestnanci, Me.mnuOrgStrukt, Me.frmSkupiny, Me.mnuZamZarad1, Me.mnuZamZarad2, Me.mnuZamKateg1, Me.MenuItem8, Me.mnuPlatneKarty, Me.mnuNeplatneKarty, Me.mnuNeopravnenyVstup, Me.mnuSnimace, Me.MenuItem3, Me.mnuMzdoveFormy, Me.mnuDruhyNadcasov, Me.mnuSumPriplatky, Me.mnuEvidKarta, Me.MenuItem21, Me.mnuPracoviska, Me.mnuCinnosti, Me.mnuPR, Me.mnuHospodStred, Me.mnuZakazky, Me.mnuMzdy, Me.mnuHS, Me.mnuSviatky, Me.mnuPrerusenia, Me.mnuPreruseniaA, Me.mnuDoby, Me.mnuKalendare, Me.mnuKalGen, Me.mnuSamsSep, Me.mnuSams})
        Me.mnuEvidencia.NameM = "mnuEvidencia"
        Me.mnuEvidencia.Text = "Evidencia"
        '
        'mnuZamestnanci
        '
        Me.mnuZamestnanci.Index = 0
        Me.mnuZamestnanci.NameM = "mnuZamestnanci"
        Me.mnuZamestnanci.Text = "Zamestnanci"
        '
        'mnuOrgStrukt
        '
        Me.mnuOrgStrukt.Index = 1
        Me.mnuOrgStrukt.NameM = "mnuOrgStrukt"
        Me.mnuOrgStrukt.Text = "Organizačná štruktúra"
        '
        'frmSkupiny
        '
        Me.frmSkupiny.Index = 2
        Me.frmSkupiny.NameM = "frmSkupiny"
        Me.frmSkupiny.Text = "Skupiny zamestnancov"
        '
        'mnuZamZarad1
        '
        Me.mnuZamZarad1.Index = 3
        Me.mnuZamZarad1.Text = "Zaradenie 1"
        Me.mnuZamZarad1.Visible = False
        '
        'mnuZamZarad2
        '
        Me.mnuZamZarad2.Index = 4
        Me.mnuZamZarad2.Text = "Zaradenie 2"
        Me.mnuZamZarad2.Visible = False
        '
        'mnuZamKateg1
        '
        Me.mnuZamKateg1.Index = 5
        Me.mnuZamKateg1.Text = "Kategórie"
        Me.mnuZamKateg1.Visible = False
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.NameM = Nothing
        Me.MenuItem8.Text = "-"
        '
        'mnuPlatneKarty
        '
        Me.mnuPlatneKarty.Index = 7
        Me.mnuPlatneKarty.NameM = "mnuPlatneKarty"
        Me.mnuPlatneKarty.Text = "Platné karty pre prenos do terminálu"
        '
        'mnuNeplatneKarty
        '
        Me.mnuNeplatneKarty.Index = 8
        Me.mnuNeplatneKarty.NameM = "mnuNeplatneKarty"
        Me.mnuNeplatneKarty.Text = "Neplatné karty"
        '
        'mnuNeopravnenyVstup
        '
        Me.mnuNeopravnenyVstup.Index = 9
        Me.mnuNeopravnenyVstup.NameM = "mnuNeopravnenyVstup"
        Me.mnuNeopravnenyVstup.Text = "Neoprávnené vstupy"
        '
        'mnuSnimace
        '
        Me.mnuSnimace.Index = 10
        Me.mnuSnimace.NameM = "mnuSnimace"
        Me.mnuSnimace.Text = "Terminálové snímače"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 11
        Me.MenuItem3.NameM = Nothing
        Me.MenuItem3.Text = "-"
        '
        'mnuMzdoveFormy
        '
        Me.mnuMzdoveFormy.Enabled = False
        Me.mnuMzdoveFormy.Index = 12
        Me.mnuMzdoveFormy.NameM = Nothing
        Me.mnuMzdoveFormy.Text = "Mzdové formy"
        '
        'mnuDruhyNadcasov
        '
        Me.mnuDruhyNadcasov.Enabled = False
        Me.mnuDruhyNadcasov.Index = 13
        Me.mnuDruhyNadcasov.NameM = Nothing
        Me.mnuDruhyNadcasov.Text = "Druhy nadčasov"
        '
        'mnuSumPriplatky
        '
        Me.mnuSumPriplatky.Enabled = False
        Me.mnuSumPriplatky.Index = 14
        Me.mnuSumPriplatky.Text = "Sumárne príplatky"
        '
        'mnuEvidKarta
        '
        Me.mnuEvidKarta.Index = 15
        Me.mnuEvidKarta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSkuEvidZam, Me.MenuItem30, Me.mnuPolEvidZam, Me.mnuZalEvidZam, Me.mnuTabEvidZam, Me.MenuItem29, Me.mnuEvidZamImport})
        Me.mnuEvidKarta.Text = "Evidenčná karta"
        Me.mnuEvidKarta.Visible = False
        '
        'mnuSkuEvidZam
        '
        Me.mnuSkuEvidZam.Index = 0
        Me.mnuSkuEvidZam.Text = "Skupiny prístupov"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.Text = "-"
        '
        'mnuPolEvidZam
        '
        Me.mnuPolEvidZam.Index = 2
        Me.mnuPolEvidZam.Text = "Položky evidencie osobných údajov"
        '
        'mnuZalEvidZam
        '
        Me.mnuZalEvidZam.Index = 3
        Me.mnuZalEvidZam.Text = "Záložky evidenčnej karty"
        '
        'mnuTabEvidZam
        '
        Me.mnuTabEvidZam.Index = 4
        Me.mnuTabEvidZam.Text = "Položky tabuľkovej evidencie"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 5
        Me.MenuItem29.Text = "-"
        '
        'mnuEvidZamImport
        '
        Me.mnuEvidZamImport.Index = 6
        Me.mnuEvidZamImport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEvidZamImport_POL, Me.MenuItem32, Me.mnuEvidZamImport_TAB})
        Me.mnuEvidZamImport.Text = "Import položiek"
        '
        'mnuEvidZamImport_POL
        '
        Me.mnuEvidZamImport_POL.Index = 0
        Me.mnuEvidZamImport_POL.Text = "Položky evidencie osobných údajov"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 1
        Me.MenuItem32.Text = "-"
        '
        'mnuEvidZamImport_TAB
        '
        Me.mnuEvidZamImport_TAB.Index = 2
        Me.mnuEvidZamImport_TAB.Text = "Položky tabuľkovej evidencie"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 16
        Me.MenuItem21.NameM = Nothing
        Me.MenuItem21.Text = "-"
        '
        'mnuPracoviska
        '
        Me.mnuPracoviska.Index = 17
        Me.mnuPracoviska.NameM = Nothing
        Me.mnuPracoviska.Text = "Pracoviská"
        Me.mnuPracoviska.Visible = False
        '
        'mnuCinnosti
        '
        Me.mnuCinnosti.Index = 18
        Me.mnuCinnosti.NameM = Nothing
        Me.mnuCinnosti.Text = "Pracovné činnosti"
        Me.mnuCinnosti.Visible = False
        '
        'mnuPR
        '
        Me.mnuPR.Index = 19
        Me.mnuPR.NameM = Nothing
        Me.mnuPR.Text = "-"
        Me.mnuPR.Visible = False
        '
        'mnuHospodStred
        '
        Me.mnuHospodStred.Index = 20
        Me.mnuHospodStred.NameM = Nothing
        Me.mnuHospodStred.Text = "Hospodárske strediská"
        Me.mnuHospodStred.Visible = False
        '
        'mnuZakazky
        '
        Me.mnuZakazky.Index = 21
        Me.mnuZakazky.NameM = Nothing
        Me.mnuZakazky.Text = "Zákazky"
        Me.mnuZakazky.Visible = False
        '
        'mnuMzdy
        '
        Me.mnuMzdy.Index = 22
        Me.mnuMzdy.NameM = Nothing
        Me.mnuMzdy.Text = "Mzdy"
        Me.mnuMzdy.Visible = False
        '
        'mnuHS
        '
        Me.mnuHS.Index = 23
        Me.mnuHS.NameM = Nothing
        Me.mnuHS.Text = "-"
        Me.mnuHS.Visible = False
        '
        'mnuSviatky
        '
        Me.mnuSviatky.Index = 24
        Me.mnuSviatky.NameM = "mnuSviatky"
        Me.mnuSviatky.Text = "Sviatky"
        '
        'mnuPrerusenia
        '
        Me.mnuPrerusenia.Index = 25
        Me.mnuPrerusenia.NameM = "mnuPrerusenia"
        Me.mnuPrerusenia.Text = "Prerušenia a príplatky"
        '
        'mnuPreruseniaA
        '
        Me.mnuPreruseniaA.Enabled = False
        Me.mnuPreruseniaA.Index = 26
        Me.mnuPreruseniaA.NameM = Nothing
        Me.mnuPreruseniaA.Text = "Prerušenia a príplatky - archív"
        Me.mnuPreruseniaA.Visible = False
        '
        'mnuDoby
        '
        Me.mnuDoby.Index = 27
        Me.mnuDoby.NameM = "mnuDoby"
        Me.mnuDoby.Text = "Pracovné doby"
        '
        'mnuKalendare
        '
        Me.mnuKalendare.Index = 28
        Me.mnuKalendare.NameM = "mnuKalendare"
        Me.mnuKalendare.Text = "Pracovné kalendáre"
        '
        'mnuKalGen
        '
        Me.mnuKalGen.Index = 29
        Me.mnuKalGen.NameM = "mnuKalGen"
        Me.mnuKalGen.Text = "Generovanie pracovného kalendára"
        '
        'mnuSamsSep
        '
        Me.mnuSamsSep.Index = 30
        Me.mnuSamsSep.NameM = Nothing
        Me.mnuSamsSep.Text = "-"
        Me.mnuSamsSep.Visible = False
        '
        'mnuSams
        '
        Me.mnuSams.Enabled = False
        Me.mnuSams.Index = 31
        Me.mnuSams.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSamsStav, Me.mnuSamsPrer})
        Me.mnuSams.NameM = Nothing
        Me.mnuSams.Text = "Samsung HR"
        Me.mnuSams.Visible = False
        '
        'mnuSamsStav
        '
        Me.mnuSamsStav.Index = 0
        Me.mnuSamsStav.NameM = Nothing
        Me.mnuSamsStav.Text = "Stavy"
        '
        'mnuSamsPrer
        '
        Me.mnuSamsPrer.Index = 1
        Me.mnuSamsPrer.NameM = Nothing
        Me.mnuSamsPrer.Text = "Prerušenia"
        '
        'mnuDochadzka
        '
        Me.mnuDochadzka.Index = 1
        Me.mnuDochadzka.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPritomnost, Me.mnuDochZam, Me.mnuUzavierka, Me.mnuSpracNadcas, Me.MenuItem10, Me.mnuZadavaniePrerus, Me.mnuCelodenne, Me.mnuHromOdprac, Me.mnuAutCelodenne, Me.mnuImportTrvaniaPreruseni, Me.MenuItem23, Me.mnuPlanCD, Me.mnuPlanCDSchval, Me.mnuDochPrikazNadcas, Me.mnuElZiadosti, Me.mnuSchvalElZiadosti, Me.mnuEvidIndPripl, Me.mnuEvidIndPriplHromad, Me.mnuHodnotenieZam, Me.MenuItem17, Me.mnuDochPracAprCinn, Me.mnuDochHZM, Me.MenuItem22, Me.mnuKorekDoby, Me.mnuKorekcieOdpr, Me.mnuKorekciePrerus, Me.MenuItem1, Me.mnuPoznamky, Me.mnuAbsencie, Me.MenuItem6, Me.mnuEmulator, Me.MenuItem9, Me.mnuChybneVstupy, Me.mnuSaldo, Me.MenuItem5, Me.mnuKorZLcas})
        Me.mnuDochadzka.NameM = "mnuDochadzka"
        Me.mnuDochadzka.Text = "Dochádzka"
        '
        'mnuPritomnost
        '
        Me.mnuPritomnost.Index = 0
        Me.mnuPritomnost.NameM = "mnuPritomnost"
        Me.mnuPritomnost.Text = "Denná prítomnosť"
        '
        'mnuDochZam
        '
        Me.mnuDochZam.Index = 1
        Me.mnuDochZam.NameM = "mnuDochZam"
        Me.mnuDochZam.Text = "Dochádzka zamestnanca"
        '
        'mnuUzavierka
        '
        Me.mnuUzavierka.Index = 2
        Me.mnuUzavierka.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUzavierkaPrehlad, Me.mnuUzavierkaDetail, Me.mnuUzavierkaKontr})
        Me.mnuUzavierka.NameM = "mnuUzavierka"
        Me.mnuUzavierka.Text = "Mesačné uzávierky dochádzky"
        '
        'mnuUzavierkaPrehlad
        '
        Me.mnuUzavierkaPrehlad.Index = 0
        Me.mnuUzavierkaPrehlad.NameM = Nothing
        Me.mnuUzavierkaPrehlad.Text = "Prehľad uzávierok"
        '
        'mnuUzavierkaDetail
        '
        Me.mnuUzavierkaDetail.Index = 1
        Me.mnuUzavierkaDetail.NameM = Nothing
        Me.mnuUzavierkaDetail.Text = "Uzávierky s denným prehľadom"
        Me.mnuUzavierkaDetail.Visible = False
        '
        'mnuUzavierkaKontr
        '
        Me.mnuUzavierkaKontr.Index = 2
        Me.mnuUzavierkaKontr.NameM = Nothing
        Me.mnuUzavierkaKontr.Text = "Kontrola uzávierok"
        Me.mnuUzavierkaKontr.Visible = False
        '
        'mnuSpracNadcas
        '
        Me.mnuSpracNadcas.Index = 3
        Me.mnuSpracNadcas.NameM = "mnuSpracNadcas"
        Me.mnuSpracNadcas.Text = "Spracovanie nadčasov z mesačných uzávierok dochádzky"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.NameM = Nothing
        Me.MenuItem10.Text = "-"
        '
        'mnuZadavaniePrerus
        '
        Me.mnuZadavaniePrerus.Index = 5
        Me.mnuZadavaniePrerus.NameM = "mnuZadavaniePrerus"
        Me.mnuZadavaniePrerus.Text = "Prerušenia zamestnanca"
        '
        'mnuCelodenne
        '
        Me.mnuCelodenne.Enabled = False
        Me.mnuCelodenne.Index = 6
        Me.mnuCelodenne.NameM = "mnuCelodenne"
        Me.mnuCelodenne.Text = "Zaevidovanie celodenných a poldenných prerušení"
        '
        'mnuHromOdprac
        '
        Me.mnuHromOdprac.Enabled = False
        Me.mnuHromOdprac.Index = 7
        Me.mnuHromOdprac.NameM = Nothing
        Me.mnuHromOdprac.Text = "Hromadné zaevidovanie odpracovanej doby"
        '
        'mnuAutCelodenne
        '
        Me.mnuAutCelodenne.Enabled = False
        Me.mnuAutCelodenne.Index = 8
        Me.mnuAutCelodenne.NameM = "mnuAutCelodenne"
        Me.mnuAutCelodenne.Text = "Doplnenie pokračovania celodenných prerušení"
        '
        'mnuImportTrvaniaPreruseni
        '
        Me.mnuImportTrvaniaPreruseni.Enabled = False
        Me.mnuImportTrvaniaPreruseni.Index = 9
        Me.mnuImportTrvaniaPreruseni.NameM = "mnuImportTrvaniaPreruseni"
        Me.mnuImportTrvaniaPreruseni.Text = "Import trvania prerušení"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 10
        Me.MenuItem23.Text = "-"
        '
        'mnuPlanCD
        '
        Me.mnuPlanCD.Enabled = False
        Me.mnuPlanCD.Index = 11
        Me.mnuPlanCD.NameM = Nothing
        Me.mnuPlanCD.Text = "Plánovanie celodenných prerušení zamestnancami"
        '
        'mnuPlanCDSchval
        '
        Me.mnuPlanCDSchval.Enabled = False
        Me.mnuPlanCDSchval.Index = 12
        Me.mnuPlanCDSchval.NameM = Nothing
        Me.mnuPlanCDSchval.Text = "Schvaľovanie plánovaných prerušení"
        '
        'mnuDochPrikazNadcas
        '
        Me.mnuDochPrikazNadcas.Enabled = False
        Me.mnuDochPrikazNadcas.Index = 13
        Me.mnuDochPrikazNadcas.Text = "Príkazy pre prácu načas"
        '
        'mnuElZiadosti
        '
        Me.mnuElZiadosti.Enabled = False
        Me.mnuElZiadosti.Index = 14
        Me.mnuElZiadosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuElZiadostiPrehlad})
        Me.mnuElZiadosti.NameM = "mnuElZiadosti"
        Me.mnuElZiadosti.Text = "Elektronické žiadosti v evidencii dochádzky"
        Me.mnuElZiadosti.Visible = False
        '
        'mnuSchvalElZiadosti
        '
        Me.mnuSchvalElZiadosti.Enabled = False
        Me.mnuSchvalElZiadosti.Index = 15
        Me.mnuSchvalElZiadosti.NameM = "mnuSchvalElZiadosti"
        Me.mnuSchvalElZiadosti.Text = "Schvaľovanie elektronických žiadostí"
        Me.mnuSchvalElZiadosti.Visible = False
        '
        'mnuEvidIndPripl
        '
        Me.mnuEvidIndPripl.Enabled = False
        Me.mnuEvidIndPripl.Index = 16
        Me.mnuEvidIndPripl.Text = "Evidencia sumárnych príplatkov"
        '
        'mnuEvidIndPriplHromad
        '
        Me.mnuEvidIndPriplHromad.Enabled = False
        Me.mnuEvidIndPriplHromad.Index = 17
        Me.mnuEvidIndPriplHromad.Text = "Hromadná evidencia sumárnych príplatkov"
        '
        'mnuHodnotenieZam
        '
        Me.mnuHodnotenieZam.Enabled = False
        Me.mnuHodnotenieZam.Index = 18
        Me.mnuHodnotenieZam.Text = "Hodnotenie zamestnancov"
        Me.mnuHodnotenieZam.Visible = False
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 19
        Me.MenuItem17.NameM = Nothing
        Me.MenuItem17.Text = "-"
        '
        'mnuDochPracAprCinn
        '
        Me.mnuDochPracAprCinn.Enabled = False
        Me.mnuDochPracAprCinn.Index = 20
        Me.mnuDochPracAprCinn.NameM = Nothing
        Me.mnuDochPracAprCinn.Text = "Vyhodnotenie podľa pracovísk a pracovných činností"
        '
        'mnuDochHZM
        '
        Me.mnuDochHZM.Enabled = False
        Me.mnuDochHZM.Index = 21
        Me.mnuDochHZM.NameM = Nothing
        Me.mnuDochHZM.Text = "Vyhodnotenie podľa hospodárskych stredísk a zákaziek"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 22
        Me.MenuItem22.NameM = Nothing
        Me.MenuItem22.Text = "-"
        '
        'mnuKorekDoby
        '
        Me.mnuKorekDoby.Index = 23
        Me.mnuKorekDoby.NameM = "mnuKorekDoby"
        Me.mnuKorekDoby.Text = "Korekcie pracovných dôb zamestnanca"
        '
        'mnuKorekcieOdpr
        '
        Me.mnuKorekcieOdpr.Index = 24
        Me.mnuKorekcieOdpr.NameM = "mnuKorekcieOdpr"
        Me.mnuKorekcieOdpr.Text = "Korekcie odpracovanej doby"
        '
        'mnuKorekciePrerus
        '
        Me.mnuKorekciePrerus.Index = 25
        Me.mnuKorekciePrerus.NameM = "mnuKorekciePrerus"
        Me.mnuKorekciePrerus.Text = "Korekcie trvania prerušení"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 26
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "-"
        '
        'mnuPoznamky
        '
        Me.mnuPoznamky.Index = 27
        Me.mnuPoznamky.NameM = Nothing
        Me.mnuPoznamky.Text = "Poznámky"
        '
        'mnuAbsencie
        '
        Me.mnuAbsencie.Index = 28
        Me.mnuAbsencie.NameM = "mnuAbsencie"
        Me.mnuAbsencie.Text = "Absencie"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 29
        Me.MenuItem6.NameM = Nothing
        Me.MenuItem6.Text = "-"
        '
        'mnuEmulator
        '
        Me.mnuEmulator.Index = 30
        Me.mnuEmulator.NameM = "mnuEmulator"
        Me.mnuEmulator.Text = "Emulátor terminálu"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 31
        Me.MenuItem9.NameM = Nothing
        Me.MenuItem9.Text = "-"
        '
        'mnuChybneVstupy
        '
        Me.mnuChybneVstupy.Enabled = False
        Me.mnuChybneVstupy.Index = 32
        Me.mnuChybneVstupy.NameM = "mnuChybneVstupy"
        Me.mnuChybneVstupy.Text = "Chybné vstupy"
        '
        'mnuSaldo
        '
        Me.mnuSaldo.Enabled = False
        Me.mnuSaldo.Index = 33
        Me.mnuSaldo.NameM = "mnuSaldo"
        Me.mnuSaldo.Text = "Spracovanie bilancie dochádzky pre prenos do terminálu"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 34
        Me.MenuItem5.NameM = Nothing
        Me.MenuItem5.Text = "-"
        '
        'mnuKorZLcas
        '
        Me.mnuKorZLcas.Enabled = False
        Me.mnuKorZLcas.Index = 35
        Me.mnuKorZLcas.NameM = "mnuKorZLcas"
        Me.mnuKorZLcas.Text = "Korekcia nesprávneho nastavenia zimného a letného času"
        '
        'mnuHSZ
        '
        Me.mnuHSZ.Index = 2
        Me.mnuHSZ.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHSZVyhodnotenie, Me.MenuItem27, Me.mnuHSZVstupy, Me.MenuItem28, Me.mnuHSZFormaty})
        Me.mnuHSZ.Text = "Strediská a zákazky"
        Me.mnuHSZ.Visible = False
        '
        'mnuHSZVyhodnotenie
        '
        Me.mnuHSZVyhodnotenie.Index = 0
        Me.mnuHSZVyhodnotenie.Text = "Vyhodnotenie podľa zákaziek"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 1
        Me.MenuItem27.Text = "-"
        '
        'mnuHSZVstupy
        '
        Me.mnuHSZVstupy.Index = 2
        Me.mnuHSZVstupy.Text = "Vstupy zaevidované cez terminal"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 3
        Me.MenuItem28.Text = "-"
        '
        'mnuHSZFormaty
        '
        Me.mnuHSZFormaty.Index = 4
        Me.mnuHSZFormaty.Text = "Formáty vstupov z terminálu"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNastavenia, Me.MenuItem11, Me.mnuDBUsers, Me.mnuWizStart, Me.mnuInfo, Me.mnuTranZobrazenie, Me.mnuZaloha, Me.mnuNastavVerziu, Me.mnuPrenosKariet, Me.MenuItem12, Me.mnuServisPovolitArg, Me.mnuJazyk, Me.MenuItem19, Me.mnuZmenaHesla, Me.MenuItem16, Me.mnuSC})
        Me.MenuItem2.NameM = "MenuItem2"
        Me.MenuItem2.Text = "Servis"
        '
        'mnuNastavenia
        '
        Me.mnuNastavenia.Index = 0
        Me.mnuNastavenia.NameM = "mnuNastavenia"
        Me.mnuNastavenia.Text = "Nastavenia"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.NameM = Nothing
        Me.MenuItem11.Text = "-"
        '
        'mnuDBUsers
        '
        Me.mnuDBUsers.Enabled = False
        Me.mnuDBUsers.Index = 2
        Me.mnuDBUsers.Text = "Pripojení používatelia"
        '
        'mnuWizStart
        '
        Me.mnuWizStart.Enabled = False
        Me.mnuWizStart.Index = 3
        Me.mnuWizStart.NameM = "mnuWizStart"
        Me.mnuWizStart.Text = "Prvotné nastavenie dochádzkového systému"
        '
        'mnuInfo
        '
        Me.mnuInfo.Enabled = False
        Me.mnuInfo.Index = 4
        Me.mnuInfo.NameM = "mnuInfo"
        Me.mnuInfo.Text = "Informácie o dochádzkovom systéme"
        '
        'mnuTranZobrazenie
        '
        Me.mnuTranZobrazenie.Enabled = False
        Me.mnuTranZobrazenie.Index = 5
        Me.mnuTranZobrazenie.NameM = "mnuTranZobrazenie"
        Me.mnuTranZobrazenie.Text = "Zobrazenie a obnova údajov zo snímacieho terminálu"
        '
        'mnuZaloha
        '
        Me.mnuZaloha.Enabled = False
        Me.mnuZaloha.Index = 6
        Me.mnuZaloha.NameM = Nothing
        Me.mnuZaloha.Text = "Zálohovanie databázy dochádzkového systému"
        '
        'mnuNastavVerziu
        '
        Me.mnuNastavVerziu.Enabled = False
        Me.mnuNastavVerziu.Index = 7
        Me.mnuNastavVerziu.NameM = Nothing
        Me.mnuNastavVerziu.Text = "Nastavenie verzie"
        '
        'mnuPrenosKariet
        '
        Me.mnuPrenosKariet.Enabled = False
        Me.mnuPrenosKariet.Index = 8
        Me.mnuPrenosKariet.Text = "Prenos kariet do terminálov"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 9
        Me.MenuItem12.NameM = Nothing
        Me.MenuItem12.Text = "-"
        '
        'mnuServisPovolitArg
        '
        Me.mnuServisPovolitArg.Index = 10
        Me.mnuServisPovolitArg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuServisPovolitArgPovolene, Me.mnuServisPovolitArgZakazane})
        Me.mnuServisPovolitArg.NameM = "mnuServisPovolitArg"
        Me.mnuServisPovolitArg.Text = "Spúšťanie aplikácie s parametrami z príkazového riadku"
        Me.mnuServisPovolitArg.Visible = False
        '
        'mnuServisPovolitArgPovolene
        '
        Me.mnuServisPovolitArgPovolene.Index = 0
        Me.mnuServisPovolitArgPovolene.NameM = "mnuServisPovolitArgPovolene"
        Me.mnuServisPovolitArgPovolene.Text = "Povolené"
        '
        'mnuServisPovolitArgZakazane
        '
        Me.mnuServisPovolitArgZakazane.Checked = True
        Me.mnuServisPovolitArgZakazane.Index = 1
        Me.mnuServisPovolitArgZakazane.NameM = "mnuServisPovolitArgZakazane"
        Me.mnuServisPovolitArgZakazane.Text = "Zakázané"
        '
        'mnuJazyk
        '
        Me.mnuJazyk.Index = 11
        Me.mnuJazyk.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuJazykSK, Me.mnuJazykCZ, Me.mnuJazykNE, Me.mnuJazykAN})
        Me.mnuJazyk.NameM = "mnuJazyk"
        Me.mnuJazyk.Text = "Jazyk"
        '
        'mnuJazykSK
        '
        Me.mnuJazykSK.Checked = True
        Me.mnuJazykSK.Index = 0
        Me.mnuJazykSK.NameM = "mnuJazykSK"
        Me.mnuJazykSK.Text = "Slovenčína"
        '
        'mnuJazykCZ
        '
        Me.mnuJazykCZ.Index = 1
        Me.mnuJazykCZ.NameM = "mnuJazykCZ"
        Me.mnuJazykCZ.Text = "Čeština"
        '
        'mnuJazykNE
        '
        Me.mnuJazykNE.Index = 2
        Me.mnuJazykNE.NameM = "mnuJazykNE"
        Me.mnuJazykNE.Text = "Nemčina"
        '
        'mnuJazykAN
        '
        Me.mnuJazykAN.Index = 3
        Me.mnuJazykAN.NameM = Nothing
        Me.mnuJazykAN.Text = "Angličtina"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 12
        Me.MenuItem19.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportUzavDni, Me.mnuImportUzavNadcasPrenos})
        Me.MenuItem19.NameM = Nothing
        Me.MenuItem19.Text = "Iné"
        '
        'mnuImportUzavDni
        '
        Me.mnuImportUzavDni.Enabled = False
        Me.mnuImportUzavDni.Index = 0
        Me.mnuImportUzavDni.NameM = Nothing
        Me.mnuImportUzavDni.Text = "Import prerušení uzávierok"
        '
        'mnuImportUzavNadcasPrenos
        '
        Me.mnuImportUzavNadcasPrenos.Enabled = False
        Me.mnuImportUzavNadcasPrenos.Index = 1
        Me.mnuImportUzavNadcasPrenos.NameM = Nothing
        Me.mnuImportUzavNadcasPrenos.Text = "Import prenosu nadčasov "
        '
        'mnuZmenaHesla
        '
        Me.mnuZmenaHesla.Index = 13
        Me.mnuZmenaHesla.NameM = "mnuZmenaHesla"
        Me.mnuZmenaHesla.Text = "Zmena hesla"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 14
        Me.MenuItem16.NameM = Nothing
        Me.MenuItem16.Text = "-"
        '
        'mnuSC
        '
        Me.mnuSC.Enabled = False
        Me.mnuSC.Index = 15
        Me.mnuSC.NameM = "mnuSC"
        Me.mnuSC.Text = "Registrácia"
        '
        'mnuZaltaZo
        '
        Me.mnuZaltaZo.Enabled = False
        Me.mnuZaltaZo.Index = 4
        Me.mnuZaltaZo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTransREP, Me.mnuTransEXT, Me.mnuTransSALDO, Me.mnuTransPRERUS, Me.mnuTransDT, Me.MenuItem13, Me.mnuTransPrerusDat, Me.mnuTransSaldoDat})
        Me.mnuZaltaZo.NameM = "mnuZaltaZo"
        Me.mnuZaltaZo.Text = "ZaltaZo"
        '
        'mnuTransREP
        '
        Me.mnuTransREP.Index = 0
        Me.mnuTransREP.NameM = "mnuTransREP"
        Me.mnuTransREP.Text = "Prenos zaznamenaných prerušení z terminálu"
        '
        'mnuTransEXT
        '
        Me.mnuTransEXT.Index = 1
        Me.mnuTransEXT.NameM = Nothing
        Me.mnuTransEXT.Text = "Prenos zaznamenaných prerušení z externého súboru"
        '
        'mnuTransSALDO
        '
        Me.mnuTransSALDO.Index = 2
        Me.mnuTransSALDO.NameM = "mnuTransSALDO"
        Me.mnuTransSALDO.Text = "Prenos zoznamu platných kartičiek do terminálu"
        '
        'mnuTransPRERUS
        '
        Me.mnuTransPRERUS.Index = 3
        Me.mnuTransPRERUS.NameM = Nothing
        Me.mnuTransPRERUS.Text = "Prenos zoznamu prerušení z číselníka do terminálu TIMEPROX"
        '
        'mnuTransDT
        '
        Me.mnuTransDT.Index = 4
        Me.mnuTransDT.NameM = "mnuTransDT"
        Me.mnuTransDT.Text = "Nastavenie času a dátumu"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.NameM = Nothing
        Me.MenuItem13.Text = "-"
        '
        'mnuTransPrerusDat
        '
        Me.mnuTransPrerusDat.Index = 6
        Me.mnuTransPrerusDat.NameM = Nothing
        Me.mnuTransPrerusDat.Text = "Vygenerovanie súboru pre prenos prerušení do terminálu TIMEPROX"
        '
        'mnuTransSaldoDat
        '
        Me.mnuTransSaldoDat.Index = 7
        Me.mnuTransSaldoDat.NameM = Nothing
        Me.mnuTransSaldoDat.Text = "Vygenerovanie súboru pre prenos zoznamu zamestnancov do terminálu TIMEPROX"
        '
        'mnuPS
        '
        Me.mnuPS.Enabled = False
        Me.mnuPS.Index = 5
        Me.mnuPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPSMaster, Me.mnuPSAutomody, Me.mnuPSCasPasma, Me.mnuPSAccess, Me.MenuItem24, Me.mnuPSPreddef, Me.MenuItem25, Me.mnuPSZamPreddef, Me.MenuItem26, Me.mnuPSTypyZaz, Me.mnuPSZaznamy, Me.mnuPSHIKc})
        Me.mnuPS.NameM = Nothing
        Me.mnuPS.Text = "Prístupový systém"
        Me.mnuPS.Visible = False
        '
        'mnuPSMaster
        '
        Me.mnuPSMaster.Index = 0
        Me.mnuPSMaster.NameM = Nothing
        Me.mnuPSMaster.Text = "Riadiace jednotky MASTER"
        '
        'mnuPSAutomody
        '
        Me.mnuPSAutomody.Index = 1
        Me.mnuPSAutomody.NameM = Nothing
        Me.mnuPSAutomody.Text = "Automódy riadiacich jednotiek MASTER"
        '
        'mnuPSCasPasma
        '
        Me.mnuPSCasPasma.Index = 2
        Me.mnuPSCasPasma.NameM = Nothing
        Me.mnuPSCasPasma.Text = "Časové zóny riadiacich jednotiek MASTER"
        '
        'mnuPSAccess
        '
        Me.mnuPSAccess.Index = 3
        Me.mnuPSAccess.NameM = Nothing
        Me.mnuPSAccess.Text = "Vstupné terminály ACCESS (prístupové miesta)"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 4
        Me.MenuItem24.NameM = Nothing
        Me.MenuItem24.Text = "-"
        '
        'mnuPSPreddef
        '
        Me.mnuPSPreddef.Index = 5
        Me.mnuPSPreddef.NameM = Nothing
        Me.mnuPSPreddef.Text = "Preddefinované prístupy"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 6
        Me.MenuItem25.NameM = Nothing
        Me.MenuItem25.Text = "-"
        '
        'mnuPSZamPreddef
        '
        Me.mnuPSZamPreddef.Index = 7
        Me.mnuPSZamPreddef.NameM = Nothing
        Me.mnuPSZamPreddef.Text = "Prístupy zamestnancov"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 8
        Me.MenuItem26.NameM = Nothing
        Me.MenuItem26.Text = "-"
        '
        'mnuPSTypyZaz
        '
        Me.mnuPSTypyZaz.Index = 9
        Me.mnuPSTypyZaz.NameM = Nothing
        Me.mnuPSTypyZaz.Text = "Typy záznamov"
        '
        'mnuPSZaznamy
        '
        Me.mnuPSZaznamy.Index = 10
        Me.mnuPSZaznamy.NameM = Nothing
        Me.mnuPSZaznamy.Text = "Záznamy prístupového systému"
        '
        'mnuPSHIKc
        '
        Me.mnuPSHIKc.Index = 11
        Me.mnuPSHIKc.Text = "-"
        Me.mnuPSHIKc.Visible = False
        '
        'mnuPSHIK
        '
        Me.mnuPSHIK.Index = 6
        Me.mnuPSHIK.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHIKNastavenie})
        Me.mnuPSHIK.Text = "Prístupový systém HIK"
        Me.mnuPSHIK.Visible = False
        '
        'mnuHIKNastavenie
        '
        Me.mnuHIKNastavenie.Index = 0
        Me.mnuHIKNastavenie.Text = "Nastavenie"
        '
        'mnuOS
        '
        Me.mnuOS.Enabled = False
        Me.mnuOS.Index = 7
        Me.mnuOS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOSNastavenia, Me.MenuItem34, Me.mnuOSDruh, Me.mnuOSAlergeny, Me.mnuOSJedalnyListok, Me.mnuOSObjStravy, Me.MenuItem33, Me.mnuOSPrehladObj})
        Me.mnuOS.Text = "Stravovací systém"
        Me.mnuOS.Visible = False
        '
        'mnuOSNastavenia
        '
        Me.mnuOSNastavenia.Enabled = False
        Me.mnuOSNastavenia.Index = 0
        Me.mnuOSNastavenia.Text = "Nastavenia"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 1
        Me.MenuItem34.Text = "-"
        '
        'mnuOSDruh
        '
        Me.mnuOSDruh.Enabled = False
        Me.mnuOSDruh.Index = 2
        Me.mnuOSDruh.Text = "Druh stravy"
        '
        'mnuOSAlergeny
        '
        Me.mnuOSAlergeny.Enabled = False
        Me.mnuOSAlergeny.Index = 3
        Me.mnuOSAlergeny.Text = "Alergény"
        '
        'mnuOSJedalnyListok
        '
        Me.mnuOSJedalnyListok.Enabled = False
        Me.mnuOSJedalnyListok.Index = 4
        Me.mnuOSJedalnyListok.Text = "Jedálny lístok"
        '
        'mnuOSObjStravy
        '
        Me.mnuOSObjStravy.Index = 5
        Me.mnuOSObjStravy.Text = "Objednávanie stravy"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 6
        Me.MenuItem33.Text = "-"
        '
        'mnuOSPrehladObj
        '
        Me.mnuOSPrehladObj.Enabled = False
        Me.mnuOSPrehladObj.Index = 7
        Me.mnuOSPrehladObj.Text = "Prehľad objednávok"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPomocObsah, Me.MenuItem7, Me.mnuAbout, Me.MenuItem14})
        Me.MenuItem4.NameM = "MenuItem4"
        Me.MenuItem4.Text = "Pomoc"
        '
        'mnuPomocObsah
        '
        Me.mnuPomocObsah.Index = 0
        Me.mnuPomocObsah.NameM = "mnuPomocObsah"
        Me.mnuPomocObsah.Text = "Obsah"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.NameM = Nothing
        Me.MenuItem7.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        Me.mnuAbout.NameM = "mnuAbout"
        Me.mnuAbout.Text = "O aplikácii"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.NameM = Nothing
        Me.MenuItem14.Text = "zx"
        Me.MenuItem14.Visible = False
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 9
        Me.MenuItem15.NameM = Nothing
        Me.MenuItem15.Text = "ofline"
        Me.MenuItem15.Visible = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnDennaPritomnost, Me.btnDochZam, Me.btnUzavierka, Me.btnSep1, Me.btnPrerusZam, Me.ToolBarButton1, Me.btnCdPd, Me.ToolBarButton3, Me.btnEmulator, Me.btnPlanCD, Me.ToolBarButton2, Me.btnZamest, Me.btnPracDoby, Me.btnKalendare, Me.btnHSZ2})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(60, 40)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1315, 44)
        Me.ToolBar1.TabIndex = 1
        '
        'btnDennaPritomnost
        '
        Me.btnDennaPritomnost.ImageIndex = 0
        Me.btnDennaPritomnost.Name = "btnDennaPritomnost"
        Me.btnDennaPritomnost.ToolTipText = "Denná prítomnosť"
        '
        'btnDochZam
        '
        Me.btnDochZam.ImageIndex = 5
        Me.btnDochZam.Name = "btnDochZam"
        Me.btnDochZam.ToolTipText = "Dochádzka zamestnanca"
        '
        'btnUzavierka
        '
        Me.btnUzavierka.DropDownMenu = Me.mnuUzav
        Me.btnUzavierka.ImageIndex = 10
        Me.btnUzavierka.Name = "btnUzavierka"
        Me.btnUzavierka.ToolTipText = "Mesačné uzávierky dochádzky"
        '
        'mnuUzav
        '
        Me.mnuUzav.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPopUzavDetail, Me.mnuPopUzavPrehlad, Me.MenuItem18, Me.mnuPopUzavKontr, Me.mnuPopUzavExport, Me.mnuPopUzavExport2})
        '
        'mnuPopUzavDetail
        '
        Me.mnuPopUzavDetail.Index = 0
        Me.mnuPopUzavDetail.NameM = Nothing
        Me.mnuPopUzavDetail.Text = "Uzávierky s denným prehľadom"
        '
        'mnuPopUzavPrehlad
        '
        Me.mnuPopUzavPrehlad.Enabled = False
        Me.mnuPopUzavPrehlad.Index = 1
        Me.mnuPopUzavPrehlad.NameM = Nothing
        Me.mnuPopUzavPrehlad.Text = "Prehľad uzávierok"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.NameM = Nothing
        Me.MenuItem18.Text = "-"
        '
        'mnuPopUzavKontr
        '
        Me.mnuPopUzavKontr.Index = 3
        Me.mnuPopUzavKontr.NameM = Nothing
        Me.mnuPopUzavKontr.Text = "Kontrola uzávierok"
        '
        'mnuPopUzavExport
        '
        Me.mnuPopUzavExport.Index = 4
        Me.mnuPopUzavExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPopUzavExport1, Me.MenuItem20})
        Me.mnuPopUzavExport.NameM = Nothing
        Me.mnuPopUzavExport.Text = "Exporty"
        Me.mnuPopUzavExport.Visible = False
        '
        'mnuPopUzavExport1
        '
        Me.mnuPopUzavExport1.Index = 0
        Me.mnuPopUzavExport1.NameM = Nothing
        Me.mnuPopUzavExport1.Text = "Prehľad vybraných prerušení"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 1
        Me.MenuItem20.Text = "Prehľad nadčasov"
        '
        'mnuPopUzavExport2
        '
        Me.mnuPopUzavExport2.Index = 5
        Me.mnuPopUzavExport2.Text = "Exporty"
        '
        'btnSep1
        '
        Me.btnSep1.Name = "btnSep1"
        Me.btnSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPrerusZam
        '
        Me.btnPrerusZam.ImageIndex = 8
        Me.btnPrerusZam.Name = "btnPrerusZam"
        Me.btnPrerusZam.ToolTipText = "Prerušenia zamestnanca"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnCdPd
        '
        Me.btnCdPd.Enabled = False
        Me.btnCdPd.ImageIndex = 12
        Me.btnCdPd.Name = "btnCdPd"
        Me.btnCdPd.ToolTipText = "Zaevidovanie celodenných a poldenných prerušení"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnEmulator
        '
        Me.btnEmulator.ImageIndex = 1
        Me.btnEmulator.Name = "btnEmulator"
        Me.btnEmulator.ToolTipText = "Emulátor terminálu"
        '
        'btnPlanCD
        '
        Me.btnPlanCD.Enabled = False
        Me.btnPlanCD.ImageIndex = 13
        Me.btnPlanCD.Name = "btnPlanCD"
        Me.btnPlanCD.ToolTipText = "Plánovanie celodenných prerušení zamestnancami"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnZamest
        '
        Me.btnZamest.Enabled = False
        Me.btnZamest.ImageIndex = 3
        Me.btnZamest.Name = "btnZamest"
        Me.btnZamest.ToolTipText = "Zamestnanci"
        '
        'btnPracDoby
        '
        Me.btnPracDoby.Enabled = False
        Me.btnPracDoby.ImageIndex = 4
        Me.btnPracDoby.Name = "btnPracDoby"
        Me.btnPracDoby.ToolTipText = "Pracovné doby"
        '
        'btnKalendare
        '
        Me.btnKalendare.Enabled = False
        Me.btnKalendare.ImageIndex = 2
        Me.btnKalendare.Name = "btnKalendare"
        Me.btnKalendare.ToolTipText = "Pracovné kalendáre"
        '
        'btnHSZ2
        '
        Me.btnHSZ2.ImageIndex = 14
        Me.btnHSZ2.Name = "btnHSZ2"
        Me.btnHSZ2.ToolTipText = "Vyhodnotenie zákaziek"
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
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "")
        '
        'ToolTipTB
        '
        Me.ToolTipTB.AutoPopDelay = 10000
        Me.ToolTipTB.InitialDelay = 10
        Me.ToolTipTB.ReshowDelay = 100
        '
        'stbMain
        '
        Me.stbMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.stbMain.Dock = System.Windows.Forms.DockStyle.None
        Me.stbMain.Location = New System.Drawing.Point(0, 279)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.PanelVl, Me.PanelUser})
        Me.stbMain.ShowPanels = True
        Me.stbMain.Size = New System.Drawing.Size(1315, 20)
        Me.stbMain.TabIndex = 3
        Me.stbMain.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 20
        '
        'PanelVl
        '
        Me.PanelVl.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.PanelVl.Name = "PanelVl"
        Me.PanelVl.Width = 1078
        '
        'PanelUser
        '
        Me.PanelUser.Name = "PanelUser"
        Me.PanelUser.Width = 200
        '
        'lblNazovDB
        '
        Me.lblNazovDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNazovDB.BackColor = System.Drawing.Color.Transparent
        Me.lblNazovDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazovDB.Location = New System.Drawing.Point(6, 50)
        Me.lblNazovDB.Name = "lblNazovDB"
        Me.lblNazovDB.Size = New System.Drawing.Size(901, 40)
        Me.lblNazovDB.TabIndex = 5
        Me.lblNazovDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNazovDB.Visible = False
        '
        'mnuElZiadostiPrehlad
        '
        Me.mnuElZiadostiPrehlad.Index = 0
        Me.mnuElZiadostiPrehlad.Text = "Export prehľadu žiadostí"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1315, 300)
        Me.Controls.Add(Me.lblNazovDB)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelVl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
