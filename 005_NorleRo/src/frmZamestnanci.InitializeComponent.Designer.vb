Imports ControlLib

Partial Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamestnanci))
        Me.tabUdaje = New System.Windows.Forms.TabControl
        Me.tabZU = New System.Windows.Forms.TabPage
        Me.eOsCislo2 = New ControlLib.netEditBox
        Me.lblOC2 = New System.Windows.Forms.Label
        Me.cboPracCinn = New ControlLib.CAComboBox
        Me.lblPracCinn = New System.Windows.Forms.Label
        Me.eDatVystup = New ControlLib.netDateBox
        Me.eTitul_P = New ControlLib.netEditBox
        Me.ePoznamkaZam = New ControlLib.netEditBox
        Me.eMeno = New ControlLib.netEditBox
        Me.ePriezvisko = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.eFunkcia = New ControlLib.netEditBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblKodOrg = New System.Windows.Forms.Label
        Me.eKodOrg = New ControlLib.netEditBox
        Me.eDatNastup = New ControlLib.netDateBox
        Me.lblDatNastup = New System.Windows.Forms.Label
        Me.eOsCislo = New ControlLib.netEditBox
        Me.lblOC = New System.Windows.Forms.Label
        Me.lblDatVystup = New System.Windows.Forms.Label
        Me.lblPriezvisko = New System.Windows.Forms.Label
        Me.eTitul_Z = New ControlLib.netEditBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblMeno = New System.Windows.Forms.Label
        Me.eKodSkup = New ControlLib.netEditBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tabPU = New System.Windows.Forms.TabPage
        Me.eCisloKarty2 = New ControlLib.netEditBox
        Me.lblCisloKarty2 = New System.Windows.Forms.Label
        Me.eHeslo2 = New ControlLib.netEditBox
        Me.eHeslo1 = New ControlLib.netEditBox
        Me.eLogin = New ControlLib.netEditBox
        Me.cmdTypPS = New System.Windows.Forms.Button
        Me.lblTypPS = New System.Windows.Forms.Label
        Me.grPristupPrava2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPP2EvidZamZakaz = New System.Windows.Forms.CheckBox
        Me.chkPP2EvidZamPP = New System.Windows.Forms.CheckBox
        Me.chkRozsirene = New ControlLib.netCheckBox
        Me.cboEmulator = New ControlLib.CAComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.grPristPrava = New System.Windows.Forms.GroupBox
        Me.chkPSLenPreddef = New ControlLib.netCheckBox
        Me.chkPSnastav = New ControlLib.netCheckBox
        Me.opZamEvid = New ControlLib.CARadioButton
        Me.opVedenieOpr = New ControlLib.CARadioButton
        Me.opVedenie = New ControlLib.CARadioButton
        Me.opSpravca = New ControlLib.CARadioButton
        Me.opVed = New ControlLib.CARadioButton
        Me.opZam = New ControlLib.CARadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkVedPristupCis = New ControlLib.netCheckBox
        Me.opVedSVlast = New ControlLib.CARadioButton
        Me.opVedSPodr = New ControlLib.CARadioButton
        Me.opVedSBezOpr = New ControlLib.CARadioButton
        Me.chkPSudaje = New ControlLib.netCheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.eTypPS = New ControlLib.netEditBox
        Me.eCisloKartyZam = New ControlLib.netEditBox
        Me.tabPristup = New System.Windows.Forms.TabPage
        Me.lblPristupVedUpoz = New System.Windows.Forms.Label
        Me.tab1Pristup = New System.Windows.Forms.TabControl
        Me.tabPrOrg = New System.Windows.Forms.TabPage
        Me.gridPrOrg = New ControlLib.netBrowseDet
        Me.tabPrSkup = New System.Windows.Forms.TabPage
        Me.gridPrSkup = New ControlLib.netBrowseDet
        Me.tabPrZam = New System.Windows.Forms.TabPage
        Me.gridPrZam = New ControlLib.netBrowseDet
        Me.tabKal = New System.Windows.Forms.TabPage
        Me.gridDobyKal = New ControlLib.netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.gridZamKal = New ControlLib.netBrowseDet
        Me.tabDoch = New System.Windows.Forms.TabPage
        Me.chkBezObjedStravy = New ControlLib.netCheckBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblLenGenerPrest = New System.Windows.Forms.Label
        Me.lblDoprFonf = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblTolerancia = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.eNadcasNevyh = New ControlLib.netTimeBoxWC
        Me.chkNeodpracPrerAkoOdpr = New ControlLib.netCheckBox
        Me.chkLenGenerPrest = New ControlLib.netCheckBox
        Me.chkDoprFonf = New ControlLib.netCheckBox
        Me.chkAutVyhOdprDoby = New ControlLib.netCheckBox
        Me.eTolerancia = New ControlLib.netEditBox
        Me.chkSledNadcas = New ControlLib.netCheckBox
        Me.chkAktivnyAN = New ControlLib.netCheckBox
        Me.eZaradenie = New ControlLib.netEditBox
        Me.eVyhodnotTerm = New ControlLib.netEditBox
        Me.tabIne = New System.Windows.Forms.TabPage
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.subTabInePripl = New System.Windows.Forms.TabPage
        Me.gridZamPripl = New ControlLib.netBrowseDet
        Me.subTabInePlanFond = New System.Windows.Forms.TabPage
        Me.chkPlanFondAktRok = New System.Windows.Forms.CheckBox
        Me.gridZamPlan = New ControlLib.netBrowseDet
        Me.subTabZamPrerusKon = New System.Windows.Forms.TabPage
        Me.gridZamPrerusKon = New ControlLib.netBrowseDet
        Me.subTabClen = New System.Windows.Forms.TabPage
        Me.eKodKategoria1 = New ControlLib.netEditBox
        Me.eKodZaradenie2 = New ControlLib.netEditBox
        Me.eKodZaradenie1 = New ControlLib.netEditBox
        Me.eMzdaPriemer = New ControlLib.netEditBox
        Me.eMzdaHod = New ControlLib.netEditBox
        Me.eKodZakazka = New ControlLib.netEditBox
        Me.eKodHospodStred = New ControlLib.netEditBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.subTabSumPripl = New System.Windows.Forms.TabPage
        Me.gridInePriplPreddef = New ControlLib.netBrowseDet
        Me.tabNarok = New System.Windows.Forms.TabPage
        Me.eDovolenkaNarokMinRok = New ControlLib.netEditBox
        Me.cmdEvidPrerusNarok = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblDovolenkaNarokMinRok = New System.Windows.Forms.Label
        Me.lblDovolenkaNarok = New System.Windows.Forms.Label
        Me.gridZamPrerNarok = New ControlLib.netBrowseDet
        Me.eDovolenkaNarok = New ControlLib.netEditBox
        Me.tabKont = New System.Windows.Forms.TabPage
        Me.eAdresa = New ControlLib.netEditBox
        Me.lblAdresa = New System.Windows.Forms.Label
        Me.eEmail = New ControlLib.netEditBox
        Me.eFax = New ControlLib.netEditBox
        Me.eTelefon = New ControlLib.netEditBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.tabPAM = New System.Windows.Forms.TabPage
        Me.eNahrSv = New ControlLib.netEditBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblExportPAM = New System.Windows.Forms.Label
        Me.lblMzForma = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboNadcasExportPAM = New ControlLib.CAComboBox
        Me.eMzForma = New ControlLib.netEditBox
        Me.eDruhNadcasu = New ControlLib.netEditBox
        Me.imgList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.img3216 = New System.Windows.Forms.ImageList(Me.components)
        Me.img2216 = New System.Windows.Forms.ImageList(Me.components)
        Me.eHladaj = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkVsetci = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ePocet = New System.Windows.Forms.TextBox
        Me.imgDennaNocna = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipEmulator = New System.Windows.Forms.ToolTip(Me.components)
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.mnuEvidKarta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEvidKartaHromadne = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEvidKartaExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEvidKartaExportAktZam = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEvidKartaExportVsetciOznZam = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem5 = New CAMenuItem
        Me.mnuImport = New CAMenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuExpZoznam = New System.Windows.Forms.MenuItem
        Me.mnuExpZoznamCSV = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuExpPreImport = New System.Windows.Forms.MenuItem
        Me.mnuExportPodriad = New System.Windows.Forms.MenuItem
        Me.mnuExportVedOrg = New System.Windows.Forms.MenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.MenuItem3 = New CAMenuItem
        Me.mnuVyradenie = New CAMenuItem
        Me.mnuPridajLogin = New CAMenuItem
        Me.mnuGenCisloKariet = New CAMenuItem
        Me.mnuKontrolaOsCislo = New System.Windows.Forms.MenuItem
        Me.mnuKontrolaDuplPristKariet = New System.Windows.Forms.MenuItem
        Me.mnuOdstranenieCisielKariet = New System.Windows.Forms.MenuItem
        Me.mnuZmenaOsCisla = New CAMenuItem
        Me.mnuHromZmenaOrg = New System.Windows.Forms.MenuItem
        Me.mnuHromZmenaOsCisiel = New System.Windows.Forms.MenuItem
        Me.mnuZlucZam = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuExportPrerNarok = New System.Windows.Forms.MenuItem
        Me.mnuImportPrerNarok = New System.Windows.Forms.MenuItem
        Me.mnuOdstrPrerNarok = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuImportDov = New System.Windows.Forms.MenuItem
        Me.mnuImportPlanFond = New System.Windows.Forms.MenuItem
        Me.mnuImportPlanFondExcel = New System.Windows.Forms.MenuItem
        Me.mnuImportPlanFondSOFTIP = New System.Windows.Forms.MenuItem
        Me.mnuImportLogin = New System.Windows.Forms.MenuItem
        Me.mnuImportSkupOsCislo2 = New System.Windows.Forms.MenuItem
        Me.mnuImportOrgOsCislo2 = New System.Windows.Forms.MenuItem
        Me.mnuImportEmul = New System.Windows.Forms.MenuItem
        Me.mnuExportPlatnych = New CAMenuItem
        Me.mnuExportKarty2 = New System.Windows.Forms.MenuItem
        Me.mnuMozSep2 = New CAMenuItem
        Me.mnuUnifinger = New CAMenuItem
        Me.mnuUFexport = New CAMenuItem
        Me.mnuUFimport = New CAMenuItem
        Me.mnuPriradTerm = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuTlacKarty = New System.Windows.Forms.MenuItem
        Me.mnuTlacKartyPrehlad = New System.Windows.Forms.MenuItem
        Me.mnuTlacZiadost = New System.Windows.Forms.MenuItem
        Me.mnuHrOpravy = New CAMenuItem
        Me.mnuHZsel = New CAMenuItem
        Me.mnuHZselAll = New CAMenuItem
        Me.mnuHZunselAll = New CAMenuItem
        Me.MenuItem1 = New CAMenuItem
        Me.mnuHIne = New CAMenuItem
        Me.mnuHOdstrMedzier = New CAMenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuHInePripl = New System.Windows.Forms.MenuItem
        Me.mnuHInePriplOprava = New System.Windows.Forms.MenuItem
        Me.mnuPomoc = New CAMenuItem
        Me.tabUdaje.SuspendLayout()
        Me.tabZU.SuspendLayout()
        Me.tabPU.SuspendLayout()
        Me.grPristupPrava2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grPristPrava.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabPristup.SuspendLayout()
        Me.tab1Pristup.SuspendLayout()
        Me.tabPrOrg.SuspendLayout()
        Me.tabPrSkup.SuspendLayout()
        Me.tabPrZam.SuspendLayout()
        Me.tabKal.SuspendLayout()
        Me.tabDoch.SuspendLayout()
        Me.tabIne.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.subTabInePripl.SuspendLayout()
        Me.subTabInePlanFond.SuspendLayout()
        Me.subTabZamPrerusKon.SuspendLayout()
        Me.subTabClen.SuspendLayout()
        Me.subTabSumPripl.SuspendLayout()
        Me.tabNarok.SuspendLayout()
        Me.tabKont.SuspendLayout()
        Me.tabPAM.SuspendLayout()
        Me.mnuEvidKarta.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabUdaje
        '
        Me.tabUdaje.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabUdaje.Controls.Add(Me.tabZU)
        Me.tabUdaje.Controls.Add(Me.tabPU)
        Me.tabUdaje.Controls.Add(Me.tabPristup)
        Me.tabUdaje.Controls.Add(Me.tabKal)
        Me.tabUdaje.Controls.Add(Me.tabDoch)
        Me.tabUdaje.Controls.Add(Me.tabIne)
        Me.tabUdaje.Controls.Add(Me.tabNarok)
        Me.tabUdaje.Controls.Add(Me.tabKont)
        Me.tabUdaje.Controls.Add(Me.tabPAM)
        Me.tabUdaje.Location = New System.Drawing.Point(4, 222)
        Me.tabUdaje.Name = "tabUdaje"
        Me.tabUdaje.SelectedIndex = 0
        Me.tabUdaje.ShowToolTips = True
        Me.tabUdaje.Size = New System.Drawing.Size(878, 355)
        Me.tabUdaje.TabIndex = 1
        '
        'tabZU
        '
        Me.tabZU.Controls.Add(Me.eOsCislo2)
        Me.tabZU.Controls.Add(Me.lblOC2)
        Me.tabZU.Controls.Add(Me.cboPracCinn)
        Me.tabZU.Controls.Add(Me.lblPracCinn)
        Me.tabZU.Controls.Add(Me.eDatVystup)
        Me.tabZU.Controls.Add(Me.eTitul_P)
        Me.tabZU.Controls.Add(Me.ePoznamkaZam)
        Me.tabZU.Controls.Add(Me.eMeno)
        Me.tabZU.Controls.Add(Me.ePriezvisko)
        Me.tabZU.Controls.Add(Me.lblPoznamka)
        Me.tabZU.Controls.Add(Me.eFunkcia)
        Me.tabZU.Controls.Add(Me.Label16)
        Me.tabZU.Controls.Add(Me.lblKodOrg)
        Me.tabZU.Controls.Add(Me.eKodOrg)
        Me.tabZU.Controls.Add(Me.eDatNastup)
        Me.tabZU.Controls.Add(Me.lblDatNastup)
        Me.tabZU.Controls.Add(Me.eOsCislo)
        Me.tabZU.Controls.Add(Me.lblOC)
        Me.tabZU.Controls.Add(Me.lblDatVystup)
        Me.tabZU.Controls.Add(Me.lblPriezvisko)
        Me.tabZU.Controls.Add(Me.eTitul_Z)
        Me.tabZU.Controls.Add(Me.Label13)
        Me.tabZU.Controls.Add(Me.Label12)
        Me.tabZU.Controls.Add(Me.lblMeno)
        Me.tabZU.Controls.Add(Me.eKodSkup)
        Me.tabZU.Controls.Add(Me.Label6)
        Me.tabZU.Location = New System.Drawing.Point(4, 22)
        Me.tabZU.Name = "tabZU"
        Me.tabZU.Size = New System.Drawing.Size(870, 329)
        Me.tabZU.TabIndex = 0
        Me.tabZU.Text = "Základné údaje"
        '
        'eOsCislo2
        '
        Me.eOsCislo2.Caption = ""
        Me.eOsCislo2.DecimalPlaces = 0
        Me.eOsCislo2.EnableEdit = False
        Me.eOsCislo2.EnableNegativeValue = False
        Me.eOsCislo2.IntPlaces = 0
        Me.eOsCislo2.KeepEnabledSelectBox = False
        Me.eOsCislo2.KodDouble = 0
        Me.eOsCislo2.KodInt1 = 0
        Me.eOsCislo2.KodInt2 = 0
        Me.eOsCislo2.KodString1 = Nothing
        Me.eOsCislo2.KodString2 = Nothing
        Me.eOsCislo2.Location = New System.Drawing.Point(363, 20)
        Me.eOsCislo2.MultiLine = False
        Me.eOsCislo2.Name = "eOsCislo2"
        Me.eOsCislo2.NumericValue = False
        Me.eOsCislo2.Size = New System.Drawing.Size(182, 20)
        Me.eOsCislo2.TabIndex = 212
        Me.eOsCislo2.TabStop = False
        Me.eOsCislo2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOsCislo2.tbText = ""
        Me.eOsCislo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOsCislo2.TextBoxMaxLength = 50
        Me.eOsCislo2.TextBoxWidth = 0
        Me.eOsCislo2.TypeCombo = False
        Me.eOsCislo2.Upper1Char = False
        Me.eOsCislo2.UpperChars = False
        Me.eOsCislo2.Visible = False
        Me.eOsCislo2.VisibleCaption = False
        Me.eOsCislo2.VisibleSelectBox = False
        '
        'lblOC2
        '
        Me.lblOC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOC2.Location = New System.Drawing.Point(261, 20)
        Me.lblOC2.Name = "lblOC2"
        Me.lblOC2.Size = New System.Drawing.Size(96, 20)
        Me.lblOC2.TabIndex = 213
        Me.lblOC2.Text = "Osobné číslo 2"
        Me.lblOC2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOC2.Visible = False
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(136, 148)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(324, 21)
        Me.cboPracCinn.TabIndex = 210
        Me.cboPracCinn.Visible = False
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(20, 148)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 211
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracCinn.Visible = False
        '
        'eDatVystup
        '
        Me.eDatVystup.DateValue = New Date(CType(0, Long))
        Me.eDatVystup.EnableEdit = False
        Me.eDatVystup.Location = New System.Drawing.Point(428, 68)
        Me.eDatVystup.Name = "eDatVystup"
        Me.eDatVystup.ShowNavig = True
        Me.eDatVystup.Size = New System.Drawing.Size(128, 20)
        Me.eDatVystup.TabIndex = 6
        Me.eDatVystup.TabStop = False
        '
        'eTitul_P
        '
        Me.eTitul_P.Caption = ""
        Me.eTitul_P.DecimalPlaces = 0
        Me.eTitul_P.EnableEdit = False
        Me.eTitul_P.EnableNegativeValue = False
        Me.eTitul_P.IntPlaces = 0
        Me.eTitul_P.KeepEnabledSelectBox = False
        Me.eTitul_P.KodDouble = 0
        Me.eTitul_P.KodInt1 = 0
        Me.eTitul_P.KodInt2 = 0
        Me.eTitul_P.KodString1 = Nothing
        Me.eTitul_P.KodString2 = Nothing
        Me.eTitul_P.Location = New System.Drawing.Point(116, 44)
        Me.eTitul_P.MultiLine = False
        Me.eTitul_P.Name = "eTitul_P"
        Me.eTitul_P.NumericValue = False
        Me.eTitul_P.Size = New System.Drawing.Size(64, 20)
        Me.eTitul_P.TabIndex = 1
        Me.eTitul_P.TabStop = False
        Me.eTitul_P.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTitul_P.tbText = ""
        Me.eTitul_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTitul_P.TextBoxMaxLength = 20
        Me.eTitul_P.TextBoxWidth = 0
        Me.eTitul_P.TypeCombo = False
        Me.eTitul_P.Upper1Char = True
        Me.eTitul_P.UpperChars = False
        Me.eTitul_P.VisibleCaption = False
        Me.eTitul_P.VisibleSelectBox = False
        '
        'ePoznamkaZam
        '
        Me.ePoznamkaZam.Caption = ""
        Me.ePoznamkaZam.DecimalPlaces = 0
        Me.ePoznamkaZam.EnableEdit = False
        Me.ePoznamkaZam.EnableNegativeValue = False
        Me.ePoznamkaZam.IntPlaces = 0
        Me.ePoznamkaZam.KeepEnabledSelectBox = False
        Me.ePoznamkaZam.KodDouble = 0
        Me.ePoznamkaZam.KodInt1 = 0
        Me.ePoznamkaZam.KodInt2 = 0
        Me.ePoznamkaZam.KodString1 = Nothing
        Me.ePoznamkaZam.KodString2 = Nothing
        Me.ePoznamkaZam.Location = New System.Drawing.Point(156, 192)
        Me.ePoznamkaZam.MultiLine = False
        Me.ePoznamkaZam.Name = "ePoznamkaZam"
        Me.ePoznamkaZam.NumericValue = False
        Me.ePoznamkaZam.Size = New System.Drawing.Size(488, 20)
        Me.ePoznamkaZam.TabIndex = 11
        Me.ePoznamkaZam.TabStop = False
        Me.ePoznamkaZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaZam.tbText = ""
        Me.ePoznamkaZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaZam.TextBoxMaxLength = 100
        Me.ePoznamkaZam.TextBoxWidth = 0
        Me.ePoznamkaZam.TypeCombo = False
        Me.ePoznamkaZam.Upper1Char = False
        Me.ePoznamkaZam.UpperChars = False
        Me.ePoznamkaZam.VisibleCaption = False
        Me.ePoznamkaZam.VisibleSelectBox = False
        '
        'eMeno
        '
        Me.eMeno.Caption = ""
        Me.eMeno.DecimalPlaces = 0
        Me.eMeno.EnableEdit = False
        Me.eMeno.EnableNegativeValue = False
        Me.eMeno.IntPlaces = 0
        Me.eMeno.KeepEnabledSelectBox = False
        Me.eMeno.KodDouble = 0
        Me.eMeno.KodInt1 = 0
        Me.eMeno.KodInt2 = 0
        Me.eMeno.KodString1 = Nothing
        Me.eMeno.KodString2 = Nothing
        Me.eMeno.Location = New System.Drawing.Point(428, 44)
        Me.eMeno.MultiLine = False
        Me.eMeno.Name = "eMeno"
        Me.eMeno.NumericValue = False
        Me.eMeno.Size = New System.Drawing.Size(117, 20)
        Me.eMeno.TabIndex = 3
        Me.eMeno.TabStop = False
        Me.eMeno.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMeno.tbText = ""
        Me.eMeno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMeno.TextBoxMaxLength = 30
        Me.eMeno.TextBoxWidth = 0
        Me.eMeno.TypeCombo = False
        Me.eMeno.Upper1Char = True
        Me.eMeno.UpperChars = False
        Me.eMeno.VisibleCaption = False
        Me.eMeno.VisibleSelectBox = False
        '
        'ePriezvisko
        '
        Me.ePriezvisko.Caption = ""
        Me.ePriezvisko.DecimalPlaces = 0
        Me.ePriezvisko.EnableEdit = False
        Me.ePriezvisko.EnableNegativeValue = False
        Me.ePriezvisko.IntPlaces = 0
        Me.ePriezvisko.KeepEnabledSelectBox = False
        Me.ePriezvisko.KodDouble = 0
        Me.ePriezvisko.KodInt1 = 0
        Me.ePriezvisko.KodInt2 = 0
        Me.ePriezvisko.KodString1 = Nothing
        Me.ePriezvisko.KodString2 = Nothing
        Me.ePriezvisko.Location = New System.Drawing.Point(264, 44)
        Me.ePriezvisko.MultiLine = False
        Me.ePriezvisko.Name = "ePriezvisko"
        Me.ePriezvisko.NumericValue = False
        Me.ePriezvisko.Size = New System.Drawing.Size(108, 20)
        Me.ePriezvisko.TabIndex = 2
        Me.ePriezvisko.TabStop = False
        Me.ePriezvisko.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePriezvisko.tbText = ""
        Me.ePriezvisko.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePriezvisko.TextBoxMaxLength = 60
        Me.ePriezvisko.TextBoxWidth = 0
        Me.ePriezvisko.TypeCombo = False
        Me.ePriezvisko.Upper1Char = True
        Me.ePriezvisko.UpperChars = False
        Me.ePriezvisko.VisibleCaption = False
        Me.ePriezvisko.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 192)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(96, 20)
        Me.lblPoznamka.TabIndex = 182
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eFunkcia
        '
        Me.eFunkcia.Caption = ""
        Me.eFunkcia.DecimalPlaces = 0
        Me.eFunkcia.EnableEdit = False
        Me.eFunkcia.EnableNegativeValue = False
        Me.eFunkcia.IntPlaces = 0
        Me.eFunkcia.KeepEnabledSelectBox = False
        Me.eFunkcia.KodDouble = 0
        Me.eFunkcia.KodInt1 = 0
        Me.eFunkcia.KodInt2 = 0
        Me.eFunkcia.KodString1 = Nothing
        Me.eFunkcia.KodString2 = Nothing
        Me.eFunkcia.Location = New System.Drawing.Point(136, 125)
        Me.eFunkcia.MultiLine = False
        Me.eFunkcia.Name = "eFunkcia"
        Me.eFunkcia.NumericValue = False
        Me.eFunkcia.Size = New System.Drawing.Size(512, 20)
        Me.eFunkcia.TabIndex = 8
        Me.eFunkcia.TabStop = False
        Me.eFunkcia.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eFunkcia.tbText = ""
        Me.eFunkcia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eFunkcia.TextBoxMaxLength = 100
        Me.eFunkcia.TextBoxWidth = 0
        Me.eFunkcia.TypeCombo = False
        Me.eFunkcia.Upper1Char = False
        Me.eFunkcia.UpperChars = False
        Me.eFunkcia.VisibleCaption = False
        Me.eFunkcia.VisibleSelectBox = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(20, 125)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 20)
        Me.Label16.TabIndex = 188
        Me.Label16.Text = "Funkcia"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(20, 101)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 201
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodOrg
        '
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = False
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = True
        Me.eKodOrg.KodDouble = 0
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(136, 101)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(512, 24)
        Me.eKodOrg.TabIndex = 7
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = True
        Me.eKodOrg.VisibleSelectBox = True
        '
        'eDatNastup
        '
        Me.eDatNastup.DateValue = New Date(CType(0, Long))
        Me.eDatNastup.EnableEdit = False
        Me.eDatNastup.Location = New System.Drawing.Point(116, 68)
        Me.eDatNastup.Name = "eDatNastup"
        Me.eDatNastup.ShowNavig = True
        Me.eDatNastup.Size = New System.Drawing.Size(128, 20)
        Me.eDatNastup.TabIndex = 5
        Me.eDatNastup.TabStop = False
        '
        'lblDatNastup
        '
        Me.lblDatNastup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatNastup.Location = New System.Drawing.Point(20, 68)
        Me.lblDatNastup.Name = "lblDatNastup"
        Me.lblDatNastup.Size = New System.Drawing.Size(96, 20)
        Me.lblDatNastup.TabIndex = 183
        Me.lblDatNastup.Text = "Dátum nástupu"
        Me.lblDatNastup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOsCislo
        '
        Me.eOsCislo.Caption = ""
        Me.eOsCislo.DecimalPlaces = 0
        Me.eOsCislo.EnableEdit = False
        Me.eOsCislo.EnableNegativeValue = False
        Me.eOsCislo.IntPlaces = 0
        Me.eOsCislo.KeepEnabledSelectBox = False
        Me.eOsCislo.KodDouble = 0
        Me.eOsCislo.KodInt1 = 0
        Me.eOsCislo.KodInt2 = 0
        Me.eOsCislo.KodString1 = Nothing
        Me.eOsCislo.KodString2 = Nothing
        Me.eOsCislo.Location = New System.Drawing.Point(116, 20)
        Me.eOsCislo.MultiLine = False
        Me.eOsCislo.Name = "eOsCislo"
        Me.eOsCislo.NumericValue = False
        Me.eOsCislo.Size = New System.Drawing.Size(132, 20)
        Me.eOsCislo.TabIndex = 0
        Me.eOsCislo.TabStop = False
        Me.eOsCislo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOsCislo.tbText = ""
        Me.eOsCislo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOsCislo.TextBoxMaxLength = 15
        Me.eOsCislo.TextBoxWidth = 0
        Me.eOsCislo.TypeCombo = False
        Me.eOsCislo.Upper1Char = False
        Me.eOsCislo.UpperChars = False
        Me.eOsCislo.VisibleCaption = False
        Me.eOsCislo.VisibleSelectBox = False
        '
        'lblOC
        '
        Me.lblOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOC.Location = New System.Drawing.Point(20, 20)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.Size = New System.Drawing.Size(96, 20)
        Me.lblOC.TabIndex = 166
        Me.lblOC.Text = "Osobné číslo"
        Me.lblOC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatVystup
        '
        Me.lblDatVystup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatVystup.Location = New System.Drawing.Point(345, 68)
        Me.lblDatVystup.Name = "lblDatVystup"
        Me.lblDatVystup.Size = New System.Drawing.Size(108, 20)
        Me.lblDatVystup.TabIndex = 184
        Me.lblDatVystup.Text = "Dátum výstupu"
        Me.lblDatVystup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriezvisko
        '
        Me.lblPriezvisko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPriezvisko.Location = New System.Drawing.Point(194, 44)
        Me.lblPriezvisko.Name = "lblPriezvisko"
        Me.lblPriezvisko.Size = New System.Drawing.Size(100, 20)
        Me.lblPriezvisko.TabIndex = 167
        Me.lblPriezvisko.Text = "Priezvisko"
        Me.lblPriezvisko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTitul_Z
        '
        Me.eTitul_Z.Caption = ""
        Me.eTitul_Z.DecimalPlaces = 0
        Me.eTitul_Z.EnableEdit = False
        Me.eTitul_Z.EnableNegativeValue = False
        Me.eTitul_Z.IntPlaces = 0
        Me.eTitul_Z.KeepEnabledSelectBox = False
        Me.eTitul_Z.KodDouble = 0
        Me.eTitul_Z.KodInt1 = 0
        Me.eTitul_Z.KodInt2 = 0
        Me.eTitul_Z.KodString1 = Nothing
        Me.eTitul_Z.KodString2 = Nothing
        Me.eTitul_Z.Location = New System.Drawing.Point(588, 44)
        Me.eTitul_Z.MultiLine = False
        Me.eTitul_Z.Name = "eTitul_Z"
        Me.eTitul_Z.NumericValue = False
        Me.eTitul_Z.Size = New System.Drawing.Size(60, 20)
        Me.eTitul_Z.TabIndex = 4
        Me.eTitul_Z.TabStop = False
        Me.eTitul_Z.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTitul_Z.tbText = ""
        Me.eTitul_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTitul_Z.TextBoxMaxLength = 20
        Me.eTitul_Z.TextBoxWidth = 0
        Me.eTitul_Z.TypeCombo = False
        Me.eTitul_Z.Upper1Char = True
        Me.eTitul_Z.UpperChars = False
        Me.eTitul_Z.VisibleCaption = False
        Me.eTitul_Z.VisibleSelectBox = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(520, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.TabIndex = 177
        Me.Label13.Text = "Titul"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 20)
        Me.Label12.TabIndex = 175
        Me.Label12.Text = "Titul"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMeno
        '
        Me.lblMeno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(386, 44)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(48, 20)
        Me.lblMeno.TabIndex = 169
        Me.lblMeno.Text = "Meno"
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodSkup
        '
        Me.eKodSkup.Caption = ""
        Me.eKodSkup.DecimalPlaces = 0
        Me.eKodSkup.EnableEdit = False
        Me.eKodSkup.EnableNegativeValue = False
        Me.eKodSkup.IntPlaces = 0
        Me.eKodSkup.KeepEnabledSelectBox = True
        Me.eKodSkup.KodDouble = 0
        Me.eKodSkup.KodInt1 = 0
        Me.eKodSkup.KodInt2 = 0
        Me.eKodSkup.KodString1 = Nothing
        Me.eKodSkup.KodString2 = Nothing
        Me.eKodSkup.Location = New System.Drawing.Point(156, 216)
        Me.eKodSkup.MultiLine = False
        Me.eKodSkup.Name = "eKodSkup"
        Me.eKodSkup.NumericValue = False
        Me.eKodSkup.Size = New System.Drawing.Size(488, 24)
        Me.eKodSkup.TabIndex = 12
        Me.eKodSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodSkup.tbText = ""
        Me.eKodSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodSkup.TextBoxMaxLength = 5
        Me.eKodSkup.TextBoxWidth = 80
        Me.eKodSkup.TypeCombo = False
        Me.eKodSkup.Upper1Char = False
        Me.eKodSkup.UpperChars = False
        Me.eKodSkup.VisibleCaption = True
        Me.eKodSkup.VisibleSelectBox = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 20)
        Me.Label6.TabIndex = 185
        Me.Label6.Text = "Skupina zamestnancov"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabPU
        '
        Me.tabPU.Controls.Add(Me.eCisloKarty2)
        Me.tabPU.Controls.Add(Me.lblCisloKarty2)
        Me.tabPU.Controls.Add(Me.eHeslo2)
        Me.tabPU.Controls.Add(Me.eHeslo1)
        Me.tabPU.Controls.Add(Me.eLogin)
        Me.tabPU.Controls.Add(Me.cmdTypPS)
        Me.tabPU.Controls.Add(Me.lblTypPS)
        Me.tabPU.Controls.Add(Me.grPristupPrava2)
        Me.tabPU.Controls.Add(Me.cboEmulator)
        Me.tabPU.Controls.Add(Me.Label10)
        Me.tabPU.Controls.Add(Me.grPristPrava)
        Me.tabPU.Controls.Add(Me.Label21)
        Me.tabPU.Controls.Add(Me.Label14)
        Me.tabPU.Controls.Add(Me.Label7)
        Me.tabPU.Controls.Add(Me.Label25)
        Me.tabPU.Controls.Add(Me.eTypPS)
        Me.tabPU.Controls.Add(Me.eCisloKartyZam)
        Me.tabPU.Location = New System.Drawing.Point(4, 22)
        Me.tabPU.Name = "tabPU"
        Me.tabPU.Size = New System.Drawing.Size(870, 329)
        Me.tabPU.TabIndex = 1
        Me.tabPU.Text = "Dochádzkový systém"
        '
        'eCisloKarty2
        '
        Me.eCisloKarty2.Caption = ""
        Me.eCisloKarty2.DecimalPlaces = 0
        Me.eCisloKarty2.EnableEdit = False
        Me.eCisloKarty2.EnableNegativeValue = False
        Me.eCisloKarty2.IntPlaces = 0
        Me.eCisloKarty2.KeepEnabledSelectBox = False
        Me.eCisloKarty2.KodDouble = 0
        Me.eCisloKarty2.KodInt1 = 0
        Me.eCisloKarty2.KodInt2 = 0
        Me.eCisloKarty2.KodString1 = Nothing
        Me.eCisloKarty2.KodString2 = Nothing
        Me.eCisloKarty2.Location = New System.Drawing.Point(90, 43)
        Me.eCisloKarty2.MultiLine = False
        Me.eCisloKarty2.Name = "eCisloKarty2"
        Me.eCisloKarty2.NumericValue = False
        Me.eCisloKarty2.Size = New System.Drawing.Size(134, 20)
        Me.eCisloKarty2.TabIndex = 216
        Me.eCisloKarty2.TabStop = False
        Me.eCisloKarty2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKarty2.tbText = ""
        Me.eCisloKarty2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKarty2.TextBoxMaxLength = 32
        Me.eCisloKarty2.TextBoxWidth = 0
        Me.eCisloKarty2.TypeCombo = False
        Me.eCisloKarty2.Upper1Char = False
        Me.eCisloKarty2.UpperChars = False
        Me.eCisloKarty2.Visible = False
        Me.eCisloKarty2.VisibleCaption = False
        Me.eCisloKarty2.VisibleSelectBox = False
        '
        'lblCisloKarty2
        '
        Me.lblCisloKarty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCisloKarty2.Location = New System.Drawing.Point(20, 43)
        Me.lblCisloKarty2.Name = "lblCisloKarty2"
        Me.lblCisloKarty2.Size = New System.Drawing.Size(132, 20)
        Me.lblCisloKarty2.TabIndex = 217
        Me.lblCisloKarty2.Text = "Číslo karty 2"
        Me.lblCisloKarty2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCisloKarty2.Visible = False
        '
        'eHeslo2
        '
        Me.eHeslo2.Caption = ""
        Me.eHeslo2.DecimalPlaces = 0
        Me.eHeslo2.EnableEdit = False
        Me.eHeslo2.EnableNegativeValue = False
        Me.eHeslo2.IntPlaces = 0
        Me.eHeslo2.KeepEnabledSelectBox = False
        Me.eHeslo2.KodDouble = 0
        Me.eHeslo2.KodInt1 = 0
        Me.eHeslo2.KodInt2 = 0
        Me.eHeslo2.KodString1 = Nothing
        Me.eHeslo2.KodString2 = Nothing
        Me.eHeslo2.Location = New System.Drawing.Point(140, 130)
        Me.eHeslo2.MultiLine = False
        Me.eHeslo2.Name = "eHeslo2"
        Me.eHeslo2.NumericValue = False
        Me.eHeslo2.Size = New System.Drawing.Size(84, 20)
        Me.eHeslo2.TabIndex = 3
        Me.eHeslo2.TabStop = False
        Me.eHeslo2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eHeslo2.tbText = ""
        Me.eHeslo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHeslo2.TextBoxMaxLength = 23
        Me.eHeslo2.TextBoxWidth = 0
        Me.eHeslo2.TypeCombo = False
        Me.eHeslo2.Upper1Char = False
        Me.eHeslo2.UpperChars = False
        Me.eHeslo2.VisibleCaption = False
        Me.eHeslo2.VisibleSelectBox = False
        '
        'eHeslo1
        '
        Me.eHeslo1.Caption = ""
        Me.eHeslo1.DecimalPlaces = 0
        Me.eHeslo1.EnableEdit = False
        Me.eHeslo1.EnableNegativeValue = False
        Me.eHeslo1.IntPlaces = 0
        Me.eHeslo1.KeepEnabledSelectBox = False
        Me.eHeslo1.KodDouble = 0
        Me.eHeslo1.KodInt1 = 0
        Me.eHeslo1.KodInt2 = 0
        Me.eHeslo1.KodString1 = Nothing
        Me.eHeslo1.KodString2 = Nothing
        Me.eHeslo1.Location = New System.Drawing.Point(140, 106)
        Me.eHeslo1.MultiLine = False
        Me.eHeslo1.Name = "eHeslo1"
        Me.eHeslo1.NumericValue = False
        Me.eHeslo1.Size = New System.Drawing.Size(84, 20)
        Me.eHeslo1.TabIndex = 2
        Me.eHeslo1.TabStop = False
        Me.eHeslo1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eHeslo1.tbText = ""
        Me.eHeslo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHeslo1.TextBoxMaxLength = 23
        Me.eHeslo1.TextBoxWidth = 0
        Me.eHeslo1.TypeCombo = False
        Me.eHeslo1.Upper1Char = False
        Me.eHeslo1.UpperChars = False
        Me.eHeslo1.VisibleCaption = False
        Me.eHeslo1.VisibleSelectBox = False
        '
        'eLogin
        '
        Me.eLogin.Caption = ""
        Me.eLogin.DecimalPlaces = 0
        Me.eLogin.EnableEdit = False
        Me.eLogin.EnableNegativeValue = False
        Me.eLogin.IntPlaces = 0
        Me.eLogin.KeepEnabledSelectBox = False
        Me.eLogin.KodDouble = 0
        Me.eLogin.KodInt1 = 0
        Me.eLogin.KodInt2 = 0
        Me.eLogin.KodString1 = Nothing
        Me.eLogin.KodString2 = Nothing
        Me.eLogin.Location = New System.Drawing.Point(140, 82)
        Me.eLogin.MultiLine = False
        Me.eLogin.Name = "eLogin"
        Me.eLogin.NumericValue = False
        Me.eLogin.Size = New System.Drawing.Size(84, 20)
        Me.eLogin.TabIndex = 1
        Me.eLogin.TabStop = False
        Me.eLogin.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eLogin.tbText = ""
        Me.eLogin.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eLogin.TextBoxMaxLength = 40
        Me.eLogin.TextBoxWidth = 0
        Me.eLogin.TypeCombo = False
        Me.eLogin.Upper1Char = False
        Me.eLogin.UpperChars = False
        Me.eLogin.VisibleCaption = False
        Me.eLogin.VisibleSelectBox = False
        '
        'cmdTypPS
        '
        Me.cmdTypPS.BackgroundImage = CType(resources.GetObject("cmdTypPS.BackgroundImage"), System.Drawing.Image)
        Me.cmdTypPS.Enabled = False
        Me.cmdTypPS.Location = New System.Drawing.Point(220, 272)
        Me.cmdTypPS.Name = "cmdTypPS"
        Me.cmdTypPS.Size = New System.Drawing.Size(20, 20)
        Me.cmdTypPS.TabIndex = 215
        Me.cmdTypPS.Visible = False
        '
        'lblTypPS
        '
        Me.lblTypPS.Location = New System.Drawing.Point(20, 248)
        Me.lblTypPS.Name = "lblTypPS"
        Me.lblTypPS.Size = New System.Drawing.Size(224, 20)
        Me.lblTypPS.TabIndex = 214
        Me.lblTypPS.Text = "Typ prístupu v rámci prístupového systému"
        Me.lblTypPS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTypPS.Visible = False
        '
        'grPristupPrava2
        '
        Me.grPristupPrava2.Controls.Add(Me.GroupBox1)
        Me.grPristupPrava2.Controls.Add(Me.chkRozsirene)
        Me.grPristupPrava2.Location = New System.Drawing.Point(680, 8)
        Me.grPristupPrava2.Name = "grPristupPrava2"
        Me.grPristupPrava2.Size = New System.Drawing.Size(180, 304)
        Me.grPristupPrava2.TabIndex = 212
        Me.grPristupPrava2.TabStop = False
        Me.grPristupPrava2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPP2EvidZamZakaz)
        Me.GroupBox1.Controls.Add(Me.chkPP2EvidZamPP)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 84)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Zamestnanci"
        '
        'chkPP2EvidZamZakaz
        '
        Me.chkPP2EvidZamZakaz.Enabled = False
        Me.chkPP2EvidZamZakaz.Location = New System.Drawing.Point(16, 20)
        Me.chkPP2EvidZamZakaz.Name = "chkPP2EvidZamZakaz"
        Me.chkPP2EvidZamZakaz.Size = New System.Drawing.Size(132, 20)
        Me.chkPP2EvidZamZakaz.TabIndex = 2
        Me.chkPP2EvidZamZakaz.Text = "Zákaz evidencie"
        '
        'chkPP2EvidZamPP
        '
        Me.chkPP2EvidZamPP.Enabled = False
        Me.chkPP2EvidZamPP.Location = New System.Drawing.Point(16, 40)
        Me.chkPP2EvidZamPP.Name = "chkPP2EvidZamPP"
        Me.chkPP2EvidZamPP.Size = New System.Drawing.Size(132, 32)
        Me.chkPP2EvidZamPP.TabIndex = 1
        Me.chkPP2EvidZamPP.Text = "Zákaz nastavenia prístupových údajov"
        '
        'chkRozsirene
        '
        Me.chkRozsirene.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkRozsirene.cbChecked = False
        Me.chkRozsirene.cbText = "Rozšírené"
        Me.chkRozsirene.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkRozsirene.EnableEdit = False
        Me.chkRozsirene.Location = New System.Drawing.Point(8, 16)
        Me.chkRozsirene.Name = "chkRozsirene"
        Me.chkRozsirene.Size = New System.Drawing.Size(164, 20)
        Me.chkRozsirene.TabIndex = 4
        '
        'cboEmulator
        '
        Me.cboEmulator.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEmulator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmulator.Enabled = False
        Me.cboEmulator.ItemHeight = 15
        Me.cboEmulator.Location = New System.Drawing.Point(74, 178)
        Me.cboEmulator.MaxDropDownItems = 10
        Me.cboEmulator.Name = "cboEmulator"
        Me.cboEmulator.Size = New System.Drawing.Size(164, 21)
        Me.cboEmulator.TabIndex = 210
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(18, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 20)
        Me.Label10.TabIndex = 211
        Me.Label10.Text = "Emulátor"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grPristPrava
        '
        Me.grPristPrava.Controls.Add(Me.chkPSLenPreddef)
        Me.grPristPrava.Controls.Add(Me.chkPSnastav)
        Me.grPristPrava.Controls.Add(Me.opZamEvid)
        Me.grPristPrava.Controls.Add(Me.opVedenieOpr)
        Me.grPristPrava.Controls.Add(Me.opVedenie)
        Me.grPristPrava.Controls.Add(Me.opSpravca)
        Me.grPristPrava.Controls.Add(Me.opVed)
        Me.grPristPrava.Controls.Add(Me.opZam)
        Me.grPristPrava.Controls.Add(Me.Panel1)
        Me.grPristPrava.Controls.Add(Me.chkPSudaje)
        Me.grPristPrava.Location = New System.Drawing.Point(244, 8)
        Me.grPristPrava.Name = "grPristPrava"
        Me.grPristPrava.Size = New System.Drawing.Size(428, 304)
        Me.grPristPrava.TabIndex = 188
        Me.grPristPrava.TabStop = False
        Me.grPristPrava.Text = "Prístupové práva"
        '
        'chkPSLenPreddef
        '
        Me.chkPSLenPreddef.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSLenPreddef.cbChecked = False
        Me.chkPSLenPreddef.cbText = "Len zmeny preddefinovaných prístupov zamestnancov"
        Me.chkPSLenPreddef.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSLenPreddef.EnableEdit = False
        Me.chkPSLenPreddef.Location = New System.Drawing.Point(68, 276)
        Me.chkPSLenPreddef.Name = "chkPSLenPreddef"
        Me.chkPSLenPreddef.Size = New System.Drawing.Size(352, 20)
        Me.chkPSLenPreddef.TabIndex = 214
        Me.chkPSLenPreddef.Visible = False
        '
        'chkPSnastav
        '
        Me.chkPSnastav.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSnastav.cbChecked = False
        Me.chkPSnastav.cbText = "Povolené nastavovanie Prístupového systému"
        Me.chkPSnastav.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSnastav.EnableEdit = False
        Me.chkPSnastav.Location = New System.Drawing.Point(12, 256)
        Me.chkPSnastav.Name = "chkPSnastav"
        Me.chkPSnastav.Size = New System.Drawing.Size(408, 20)
        Me.chkPSnastav.TabIndex = 213
        Me.chkPSnastav.Visible = False
        '
        'opZamEvid
        '
        Me.opZamEvid.EnableEdit = False
        Me.opZamEvid.Location = New System.Drawing.Point(12, 40)
        Me.opZamEvid.Name = "opZamEvid"
        Me.opZamEvid.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZamEvid.rbChecked = False
        Me.opZamEvid.rbText = "Zamestnanec s možnosťou opravy vlastnej dochádzky"
        Me.opZamEvid.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZamEvid.Size = New System.Drawing.Size(368, 20)
        Me.opZamEvid.TabIndex = 196
        Me.opZamEvid.Text = "Zamestnanec s možnosťou opravy vlastnej dochádzky"
        '
        'opVedenieOpr
        '
        Me.opVedenieOpr.EnableEdit = False
        Me.opVedenieOpr.Location = New System.Drawing.Point(12, 191)
        Me.opVedenieOpr.Name = "opVedenieOpr"
        Me.opVedenieOpr.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedenieOpr.rbChecked = False
        Me.opVedenieOpr.rbText = "Prístup k dochádzke všetkých zamestnancov (s možnosťou opravy)"
        Me.opVedenieOpr.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedenieOpr.Size = New System.Drawing.Size(396, 20)
        Me.opVedenieOpr.TabIndex = 6
        Me.opVedenieOpr.Text = "Prístup k dochádzke všetkých zamestnancov (s možnosťou opravy)"
        '
        'opVedenie
        '
        Me.opVedenie.EnableEdit = False
        Me.opVedenie.Location = New System.Drawing.Point(12, 171)
        Me.opVedenie.Name = "opVedenie"
        Me.opVedenie.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedenie.rbChecked = False
        Me.opVedenie.rbText = "Prístup k dochádzke všetkých zamestnancov (bez možnosti opravy)"
        Me.opVedenie.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedenie.Size = New System.Drawing.Size(396, 20)
        Me.opVedenie.TabIndex = 4
        Me.opVedenie.Text = "Prístup k dochádzke všetkých zamestnancov (bez možnosti opravy)"
        '
        'opSpravca
        '
        Me.opSpravca.EnableEdit = False
        Me.opSpravca.Location = New System.Drawing.Point(12, 211)
        Me.opSpravca.Name = "opSpravca"
        Me.opSpravca.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSpravca.rbChecked = False
        Me.opSpravca.rbText = "Správca"
        Me.opSpravca.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSpravca.Size = New System.Drawing.Size(161, 20)
        Me.opSpravca.TabIndex = 5
        Me.opSpravca.Text = "Správca"
        '
        'opVed
        '
        Me.opVed.EnableEdit = False
        Me.opVed.Location = New System.Drawing.Point(11, 60)
        Me.opVed.Name = "opVed"
        Me.opVed.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVed.rbChecked = False
        Me.opVed.rbText = "Vedúci organizačného útvaru"
        Me.opVed.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVed.Size = New System.Drawing.Size(369, 20)
        Me.opVed.TabIndex = 1
        Me.opVed.Text = "Vedúci organizačného útvaru"
        '
        'opZam
        '
        Me.opZam.Checked = True
        Me.opZam.EnableEdit = False
        Me.opZam.Location = New System.Drawing.Point(11, 20)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = True
        Me.opZam.rbText = "Zamestnanec bez možnosti opravy dochádzky"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(357, 20)
        Me.opZam.TabIndex = 0
        Me.opZam.TabStop = True
        Me.opZam.Text = "Zamestnanec bez možnosti opravy dochádzky"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkVedPristupCis)
        Me.Panel1.Controls.Add(Me.opVedSVlast)
        Me.Panel1.Controls.Add(Me.opVedSPodr)
        Me.Panel1.Controls.Add(Me.opVedSBezOpr)
        Me.Panel1.Location = New System.Drawing.Point(10, 74)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(410, 93)
        Me.Panel1.TabIndex = 195
        '
        'chkVedPristupCis
        '
        Me.chkVedPristupCis.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVedPristupCis.cbChecked = False
        Me.chkVedPristupCis.cbText = "Povolený prístup k číselníkom a nastaveniam"
        Me.chkVedPristupCis.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVedPristupCis.EnableEdit = False
        Me.chkVedPristupCis.Location = New System.Drawing.Point(19, 68)
        Me.chkVedPristupCis.Name = "chkVedPristupCis"
        Me.chkVedPristupCis.Size = New System.Drawing.Size(360, 20)
        Me.chkVedPristupCis.TabIndex = 211
        '
        'opVedSVlast
        '
        Me.opVedSVlast.EnableEdit = False
        Me.opVedSVlast.Location = New System.Drawing.Point(19, 48)
        Me.opVedSVlast.Name = "opVedSVlast"
        Me.opVedSVlast.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSVlast.rbChecked = False
        Me.opVedSVlast.rbText = "S možnosťou opravy vlastnej dochádzky a podriadených zamestnancov"
        Me.opVedSVlast.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSVlast.Size = New System.Drawing.Size(384, 20)
        Me.opVedSVlast.TabIndex = 5
        Me.opVedSVlast.Text = "S možnosťou opravy vlastnej dochádzky a podriadených zamestnancov"
        '
        'opVedSPodr
        '
        Me.opVedSPodr.EnableEdit = False
        Me.opVedSPodr.Location = New System.Drawing.Point(19, 28)
        Me.opVedSPodr.Name = "opVedSPodr"
        Me.opVedSPodr.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSPodr.rbChecked = False
        Me.opVedSPodr.rbText = "S možnosťou opravy dochádzky podriadených zamestnancov"
        Me.opVedSPodr.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSPodr.Size = New System.Drawing.Size(373, 20)
        Me.opVedSPodr.TabIndex = 4
        Me.opVedSPodr.Text = "S možnosťou opravy dochádzky podriadených zamestnancov"
        '
        'opVedSBezOpr
        '
        Me.opVedSBezOpr.EnableEdit = False
        Me.opVedSBezOpr.Location = New System.Drawing.Point(19, 8)
        Me.opVedSBezOpr.Name = "opVedSBezOpr"
        Me.opVedSBezOpr.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSBezOpr.rbChecked = False
        Me.opVedSBezOpr.rbText = "Bez možnosti opravy dochádzky podriadených zamestnancov"
        Me.opVedSBezOpr.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVedSBezOpr.Size = New System.Drawing.Size(373, 20)
        Me.opVedSBezOpr.TabIndex = 3
        Me.opVedSBezOpr.Text = "Bez možnosti opravy dochádzky podriadených zamestnancov"
        '
        'chkPSudaje
        '
        Me.chkPSudaje.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSudaje.cbChecked = False
        Me.chkPSudaje.cbText = "Povolený prístup k údajom Prístupového systému všetkých zamestnancov"
        Me.chkPSudaje.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPSudaje.EnableEdit = False
        Me.chkPSudaje.Location = New System.Drawing.Point(12, 236)
        Me.chkPSudaje.Name = "chkPSudaje"
        Me.chkPSudaje.Size = New System.Drawing.Size(408, 20)
        Me.chkPSudaje.TabIndex = 212
        Me.chkPSudaje.Visible = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(20, 130)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(124, 20)
        Me.Label21.TabIndex = 192
        Me.Label21.Text = "Potvrdenie hesla"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(20, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 20)
        Me.Label14.TabIndex = 187
        Me.Label14.Text = "Heslo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 20)
        Me.Label7.TabIndex = 186
        Me.Label7.Text = "Prihlasovacie meno"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label25.Location = New System.Drawing.Point(20, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(132, 20)
        Me.Label25.TabIndex = 194
        Me.Label25.Text = "Číslo prístupovej karty"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTypPS
        '
        Me.eTypPS.Caption = ""
        Me.eTypPS.DecimalPlaces = 0
        Me.eTypPS.EnableEdit = False
        Me.eTypPS.EnableNegativeValue = False
        Me.eTypPS.IntPlaces = 0
        Me.eTypPS.KeepEnabledSelectBox = False
        Me.eTypPS.KodDouble = 0
        Me.eTypPS.KodInt1 = 0
        Me.eTypPS.KodInt2 = 0
        Me.eTypPS.KodString1 = Nothing
        Me.eTypPS.KodString2 = Nothing
        Me.eTypPS.Location = New System.Drawing.Point(20, 272)
        Me.eTypPS.MultiLine = False
        Me.eTypPS.Name = "eTypPS"
        Me.eTypPS.NumericValue = False
        Me.eTypPS.Size = New System.Drawing.Size(196, 24)
        Me.eTypPS.TabIndex = 213
        Me.eTypPS.TabStop = False
        Me.eTypPS.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTypPS.tbText = ""
        Me.eTypPS.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTypPS.TextBoxMaxLength = 5
        Me.eTypPS.TextBoxWidth = 80
        Me.eTypPS.TypeCombo = False
        Me.eTypPS.Upper1Char = False
        Me.eTypPS.UpperChars = False
        Me.eTypPS.Visible = False
        Me.eTypPS.VisibleCaption = False
        Me.eTypPS.VisibleSelectBox = True
        '
        'eCisloKartyZam
        '
        Me.eCisloKartyZam.Caption = ""
        Me.eCisloKartyZam.DecimalPlaces = 0
        Me.eCisloKartyZam.EnableEdit = False
        Me.eCisloKartyZam.EnableNegativeValue = False
        Me.eCisloKartyZam.IntPlaces = 0
        Me.eCisloKartyZam.KeepEnabledSelectBox = False
        Me.eCisloKartyZam.KodDouble = 0
        Me.eCisloKartyZam.KodInt1 = 0
        Me.eCisloKartyZam.KodInt2 = 0
        Me.eCisloKartyZam.KodString1 = Nothing
        Me.eCisloKartyZam.KodString2 = Nothing
        Me.eCisloKartyZam.Location = New System.Drawing.Point(152, 20)
        Me.eCisloKartyZam.MultiLine = False
        Me.eCisloKartyZam.Name = "eCisloKartyZam"
        Me.eCisloKartyZam.NumericValue = False
        Me.eCisloKartyZam.Size = New System.Drawing.Size(72, 20)
        Me.eCisloKartyZam.TabIndex = 0
        Me.eCisloKartyZam.TabStop = False
        Me.eCisloKartyZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKartyZam.tbText = ""
        Me.eCisloKartyZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKartyZam.TextBoxMaxLength = 16
        Me.eCisloKartyZam.TextBoxWidth = 0
        Me.eCisloKartyZam.TypeCombo = False
        Me.eCisloKartyZam.Upper1Char = False
        Me.eCisloKartyZam.UpperChars = False
        Me.eCisloKartyZam.VisibleCaption = False
        Me.eCisloKartyZam.VisibleSelectBox = False
        '
        'tabPristup
        '
        Me.tabPristup.Controls.Add(Me.lblPristupVedUpoz)
        Me.tabPristup.Controls.Add(Me.tab1Pristup)
        Me.tabPristup.Location = New System.Drawing.Point(4, 22)
        Me.tabPristup.Name = "tabPristup"
        Me.tabPristup.Size = New System.Drawing.Size(870, 329)
        Me.tabPristup.TabIndex = 6
        Me.tabPristup.Text = "Prístup"
        '
        'lblPristupVedUpoz
        '
        Me.lblPristupVedUpoz.ForeColor = System.Drawing.Color.Red
        Me.lblPristupVedUpoz.Location = New System.Drawing.Point(12, 10)
        Me.lblPristupVedUpoz.Name = "lblPristupVedUpoz"
        Me.lblPristupVedUpoz.Size = New System.Drawing.Size(344, 20)
        Me.lblPristupVedUpoz.TabIndex = 1
        Me.lblPristupVedUpoz.Text = "Nastavenie prístupu pre typ 'Vedúci...'"
        Me.lblPristupVedUpoz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tab1Pristup
        '
        Me.tab1Pristup.Controls.Add(Me.tabPrOrg)
        Me.tab1Pristup.Controls.Add(Me.tabPrSkup)
        Me.tab1Pristup.Controls.Add(Me.tabPrZam)
        Me.tab1Pristup.ItemSize = New System.Drawing.Size(68, 18)
        Me.tab1Pristup.Location = New System.Drawing.Point(8, 32)
        Me.tab1Pristup.Multiline = True
        Me.tab1Pristup.Name = "tab1Pristup"
        Me.tab1Pristup.SelectedIndex = 0
        Me.tab1Pristup.Size = New System.Drawing.Size(666, 280)
        Me.tab1Pristup.TabIndex = 0
        '
        'tabPrOrg
        '
        Me.tabPrOrg.Controls.Add(Me.gridPrOrg)
        Me.tabPrOrg.Location = New System.Drawing.Point(4, 22)
        Me.tabPrOrg.Name = "tabPrOrg"
        Me.tabPrOrg.Size = New System.Drawing.Size(658, 254)
        Me.tabPrOrg.TabIndex = 0
        Me.tabPrOrg.Text = "Prístupné org. útvary"
        '
        'gridPrOrg
        '
        Me.gridPrOrg.AllowGridSorting = True
        Me.gridPrOrg.EnableMultiSelection = CType(False, Object)
        Me.gridPrOrg.GridHeight = 193
        Me.gridPrOrg.GridOnly = False
        Me.gridPrOrg.Location = New System.Drawing.Point(8, 8)
        Me.gridPrOrg.MasterOnly = True
        Me.gridPrOrg.Name = "gridPrOrg"
        Me.gridPrOrg.Size = New System.Drawing.Size(654, 240)
        Me.gridPrOrg.TabIndex = 1
        Me.gridPrOrg.Tag = Nothing
        Me.gridPrOrg.Tag2 = Nothing
        Me.gridPrOrg.ZapnutyFilter = False
        '
        'tabPrSkup
        '
        Me.tabPrSkup.Controls.Add(Me.gridPrSkup)
        Me.tabPrSkup.Location = New System.Drawing.Point(4, 22)
        Me.tabPrSkup.Name = "tabPrSkup"
        Me.tabPrSkup.Size = New System.Drawing.Size(658, 254)
        Me.tabPrSkup.TabIndex = 1
        Me.tabPrSkup.Text = "Prístupné skupiny zamestnancov"
        '
        'gridPrSkup
        '
        Me.gridPrSkup.AllowGridSorting = True
        Me.gridPrSkup.EnableMultiSelection = CType(False, Object)
        Me.gridPrSkup.GridHeight = 193
        Me.gridPrSkup.GridOnly = False
        Me.gridPrSkup.Location = New System.Drawing.Point(8, 8)
        Me.gridPrSkup.MasterOnly = True
        Me.gridPrSkup.Name = "gridPrSkup"
        Me.gridPrSkup.Size = New System.Drawing.Size(654, 240)
        Me.gridPrSkup.TabIndex = 2
        Me.gridPrSkup.Tag = Nothing
        Me.gridPrSkup.Tag2 = Nothing
        Me.gridPrSkup.ZapnutyFilter = False
        '
        'tabPrZam
        '
        Me.tabPrZam.Controls.Add(Me.gridPrZam)
        Me.tabPrZam.Location = New System.Drawing.Point(4, 22)
        Me.tabPrZam.Name = "tabPrZam"
        Me.tabPrZam.Size = New System.Drawing.Size(658, 254)
        Me.tabPrZam.TabIndex = 2
        Me.tabPrZam.Text = "Zamestnanci"
        '
        'gridPrZam
        '
        Me.gridPrZam.AllowGridSorting = True
        Me.gridPrZam.EnableMultiSelection = CType(False, Object)
        Me.gridPrZam.GridHeight = 193
        Me.gridPrZam.GridOnly = False
        Me.gridPrZam.Location = New System.Drawing.Point(8, 8)
        Me.gridPrZam.MasterOnly = True
        Me.gridPrZam.Name = "gridPrZam"
        Me.gridPrZam.Size = New System.Drawing.Size(654, 240)
        Me.gridPrZam.TabIndex = 3
        Me.gridPrZam.Tag = Nothing
        Me.gridPrZam.Tag2 = Nothing
        Me.gridPrZam.ZapnutyFilter = False
        '
        'tabKal
        '
        Me.tabKal.Controls.Add(Me.gridDobyKal)
        Me.tabKal.Controls.Add(Me.Label3)
        Me.tabKal.Controls.Add(Me.gridZamKal)
        Me.tabKal.Location = New System.Drawing.Point(4, 22)
        Me.tabKal.Name = "tabKal"
        Me.tabKal.Size = New System.Drawing.Size(870, 329)
        Me.tabKal.TabIndex = 4
        Me.tabKal.Text = "Pracovné kalendáre"
        '
        'gridDobyKal
        '
        Me.gridDobyKal.AllowGridSorting = True
        Me.gridDobyKal.EnableMultiSelection = CType(False, Object)
        Me.gridDobyKal.GridHeight = 193
        Me.gridDobyKal.GridOnly = True
        Me.gridDobyKal.Location = New System.Drawing.Point(509, 94)
        Me.gridDobyKal.MasterOnly = False
        Me.gridDobyKal.Name = "gridDobyKal"
        Me.gridDobyKal.Size = New System.Drawing.Size(144, 132)
        Me.gridDobyKal.TabIndex = 206
        Me.gridDobyKal.Tag = Nothing
        Me.gridDobyKal.Tag2 = Nothing
        Me.gridDobyKal.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(509, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 20)
        Me.Label3.TabIndex = 205
        Me.Label3.Text = "Pracovné doby kalendára"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridZamKal
        '
        Me.gridZamKal.AllowGridSorting = True
        Me.gridZamKal.EnableMultiSelection = CType(False, Object)
        Me.gridZamKal.GridHeight = 193
        Me.gridZamKal.GridOnly = False
        Me.gridZamKal.Location = New System.Drawing.Point(4, 4)
        Me.gridZamKal.MasterOnly = True
        Me.gridZamKal.Name = "gridZamKal"
        Me.gridZamKal.Size = New System.Drawing.Size(452, 308)
        Me.gridZamKal.TabIndex = 0
        Me.gridZamKal.Tag = Nothing
        Me.gridZamKal.Tag2 = Nothing
        Me.gridZamKal.ZapnutyFilter = False
        '
        'tabDoch
        '
        Me.tabDoch.Controls.Add(Me.chkBezObjedStravy)
        Me.tabDoch.Controls.Add(Me.Label31)
        Me.tabDoch.Controls.Add(Me.Label32)
        Me.tabDoch.Controls.Add(Me.Label30)
        Me.tabDoch.Controls.Add(Me.lblLenGenerPrest)
        Me.tabDoch.Controls.Add(Me.lblDoprFonf)
        Me.tabDoch.Controls.Add(Me.Label9)
        Me.tabDoch.Controls.Add(Me.Label4)
        Me.tabDoch.Controls.Add(Me.Label1)
        Me.tabDoch.Controls.Add(Me.Label23)
        Me.tabDoch.Controls.Add(Me.lblTolerancia)
        Me.tabDoch.Controls.Add(Me.Label2)
        Me.tabDoch.Controls.Add(Me.Label19)
        Me.tabDoch.Controls.Add(Me.eNadcasNevyh)
        Me.tabDoch.Controls.Add(Me.chkNeodpracPrerAkoOdpr)
        Me.tabDoch.Controls.Add(Me.chkLenGenerPrest)
        Me.tabDoch.Controls.Add(Me.chkDoprFonf)
        Me.tabDoch.Controls.Add(Me.chkAutVyhOdprDoby)
        Me.tabDoch.Controls.Add(Me.eTolerancia)
        Me.tabDoch.Controls.Add(Me.chkSledNadcas)
        Me.tabDoch.Controls.Add(Me.chkAktivnyAN)
        Me.tabDoch.Controls.Add(Me.eZaradenie)
        Me.tabDoch.Controls.Add(Me.eVyhodnotTerm)
        Me.tabDoch.Location = New System.Drawing.Point(4, 22)
        Me.tabDoch.Name = "tabDoch"
        Me.tabDoch.Size = New System.Drawing.Size(870, 329)
        Me.tabDoch.TabIndex = 2
        Me.tabDoch.Text = "Spracovanie dochádzky"
        '
        'chkBezObjedStravy
        '
        Me.chkBezObjedStravy.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBezObjedStravy.cbChecked = False
        Me.chkBezObjedStravy.cbText = ""
        Me.chkBezObjedStravy.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBezObjedStravy.EnableEdit = False
        Me.chkBezObjedStravy.Location = New System.Drawing.Point(400, 260)
        Me.chkBezObjedStravy.Name = "chkBezObjedStravy"
        Me.chkBezObjedStravy.Size = New System.Drawing.Size(28, 20)
        Me.chkBezObjedStravy.TabIndex = 222
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(22, 260)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(378, 20)
        Me.Label31.TabIndex = 221
        Me.Label31.Text = "Bez možnosti objednávania  stravy "
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label32.Location = New System.Drawing.Point(68, 44)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(260, 20)
        Me.Label32.TabIndex = 219
        Me.Label32.Text = "Nevyhodnotená časť nadčasu"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(22, 236)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(378, 20)
        Me.Label30.TabIndex = 216
        Me.Label30.Text = "Vyhodnotiť prerušenia bez započítania do fondu ako odpracované"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLenGenerPrest
        '
        Me.lblLenGenerPrest.Location = New System.Drawing.Point(24, 212)
        Me.lblLenGenerPrest.Name = "lblLenGenerPrest"
        Me.lblLenGenerPrest.Size = New System.Drawing.Size(320, 20)
        Me.lblLenGenerPrest.TabIndex = 215
        Me.lblLenGenerPrest.Text = "Nevyhodnotiť intervaly zaevidovanej povinnej prestávky"
        Me.lblLenGenerPrest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDoprFonf
        '
        Me.lblDoprFonf.Location = New System.Drawing.Point(24, 116)
        Me.lblDoprFonf.Name = "lblDoprFonf"
        Me.lblDoprFonf.Size = New System.Drawing.Size(320, 20)
        Me.lblDoprFonf.TabIndex = 213
        Me.lblDoprFonf.Text = "Povolené dopracovanie mesačného fondu nadčasom"
        Me.lblDoprFonf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(300, 20)
        Me.Label9.TabIndex = 211
        Me.Label9.Text = "Automatické vyhodnocovanie odpracovanej doby"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 20)
        Me.Label4.TabIndex = 205
        Me.Label4.Text = "Zobrazovať pri spracovaní"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 204
        Me.Label1.Text = "Sledovanie nadčasov"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(396, 92)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 20)
        Me.Label23.TabIndex = 193
        Me.Label23.Text = "min."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTolerancia
        '
        Me.lblTolerancia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTolerancia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTolerancia.Location = New System.Drawing.Point(24, 92)
        Me.lblTolerancia.Name = "lblTolerancia"
        Me.lblTolerancia.Size = New System.Drawing.Size(320, 20)
        Me.lblTolerancia.TabIndex = 191
        Me.lblTolerancia.Text = "Tolerancia dennej dochádzky pri pevnej a kĺzavej prac. dobe"
        Me.lblTolerancia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 20)
        Me.Label2.TabIndex = 203
        Me.Label2.Text = "Vyhodnotenie dochádzky len z terminálov"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(24, 140)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(264, 20)
        Me.Label19.TabIndex = 194
        Me.Label19.Text = "Obmedzenie prístupu len cez terminály"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNadcasNevyh
        '
        Me.eNadcasNevyh.EnableEdit = False
        Me.eNadcasNevyh.KodString1 = Nothing
        Me.eNadcasNevyh.Location = New System.Drawing.Point(344, 44)
        Me.eNadcasNevyh.Name = "eNadcasNevyh"
        Me.eNadcasNevyh.Size = New System.Drawing.Size(90, 20)
        Me.eNadcasNevyh.TabIndex = 220
        Me.eNadcasNevyh.TabStop = False
        Me.eNadcasNevyh.TimeValue = ""
        '
        'chkNeodpracPrerAkoOdpr
        '
        Me.chkNeodpracPrerAkoOdpr.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNeodpracPrerAkoOdpr.cbChecked = False
        Me.chkNeodpracPrerAkoOdpr.cbText = ""
        Me.chkNeodpracPrerAkoOdpr.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNeodpracPrerAkoOdpr.EnableEdit = False
        Me.chkNeodpracPrerAkoOdpr.Location = New System.Drawing.Point(400, 236)
        Me.chkNeodpracPrerAkoOdpr.Name = "chkNeodpracPrerAkoOdpr"
        Me.chkNeodpracPrerAkoOdpr.Size = New System.Drawing.Size(28, 20)
        Me.chkNeodpracPrerAkoOdpr.TabIndex = 217
        '
        'chkLenGenerPrest
        '
        Me.chkLenGenerPrest.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkLenGenerPrest.cbChecked = False
        Me.chkLenGenerPrest.cbText = ""
        Me.chkLenGenerPrest.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkLenGenerPrest.EnableEdit = False
        Me.chkLenGenerPrest.Location = New System.Drawing.Point(344, 212)
        Me.chkLenGenerPrest.Name = "chkLenGenerPrest"
        Me.chkLenGenerPrest.Size = New System.Drawing.Size(28, 20)
        Me.chkLenGenerPrest.TabIndex = 214
        '
        'chkDoprFonf
        '
        Me.chkDoprFonf.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDoprFonf.cbChecked = False
        Me.chkDoprFonf.cbText = ""
        Me.chkDoprFonf.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDoprFonf.EnableEdit = False
        Me.chkDoprFonf.Location = New System.Drawing.Point(344, 116)
        Me.chkDoprFonf.Name = "chkDoprFonf"
        Me.chkDoprFonf.Size = New System.Drawing.Size(28, 20)
        Me.chkDoprFonf.TabIndex = 212
        '
        'chkAutVyhOdprDoby
        '
        Me.chkAutVyhOdprDoby.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAutVyhOdprDoby.cbChecked = False
        Me.chkAutVyhOdprDoby.cbText = ""
        Me.chkAutVyhOdprDoby.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAutVyhOdprDoby.EnableEdit = False
        Me.chkAutVyhOdprDoby.Location = New System.Drawing.Point(344, 188)
        Me.chkAutVyhOdprDoby.Name = "chkAutVyhOdprDoby"
        Me.chkAutVyhOdprDoby.Size = New System.Drawing.Size(28, 20)
        Me.chkAutVyhOdprDoby.TabIndex = 210
        '
        'eTolerancia
        '
        Me.eTolerancia.Caption = ""
        Me.eTolerancia.DecimalPlaces = 0
        Me.eTolerancia.EnableEdit = False
        Me.eTolerancia.EnableNegativeValue = False
        Me.eTolerancia.IntPlaces = 3
        Me.eTolerancia.KeepEnabledSelectBox = False
        Me.eTolerancia.KodDouble = 0
        Me.eTolerancia.KodInt1 = 0
        Me.eTolerancia.KodInt2 = 0
        Me.eTolerancia.KodString1 = Nothing
        Me.eTolerancia.KodString2 = Nothing
        Me.eTolerancia.Location = New System.Drawing.Point(344, 92)
        Me.eTolerancia.MultiLine = False
        Me.eTolerancia.Name = "eTolerancia"
        Me.eTolerancia.NumericValue = True
        Me.eTolerancia.Size = New System.Drawing.Size(48, 20)
        Me.eTolerancia.TabIndex = 2
        Me.eTolerancia.TabStop = False
        Me.eTolerancia.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        'chkSledNadcas
        '
        Me.chkSledNadcas.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSledNadcas.cbChecked = False
        Me.chkSledNadcas.cbText = ""
        Me.chkSledNadcas.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSledNadcas.EnableEdit = False
        Me.chkSledNadcas.Location = New System.Drawing.Point(344, 20)
        Me.chkSledNadcas.Name = "chkSledNadcas"
        Me.chkSledNadcas.Size = New System.Drawing.Size(28, 20)
        Me.chkSledNadcas.TabIndex = 0
        '
        'chkAktivnyAN
        '
        Me.chkAktivnyAN.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAktivnyAN.cbChecked = False
        Me.chkAktivnyAN.cbText = ""
        Me.chkAktivnyAN.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAktivnyAN.EnableEdit = False
        Me.chkAktivnyAN.Location = New System.Drawing.Point(344, 68)
        Me.chkAktivnyAN.Name = "chkAktivnyAN"
        Me.chkAktivnyAN.Size = New System.Drawing.Size(28, 20)
        Me.chkAktivnyAN.TabIndex = 1
        '
        'eZaradenie
        '
        Me.eZaradenie.Caption = ""
        Me.eZaradenie.DecimalPlaces = 0
        Me.eZaradenie.EnableEdit = False
        Me.eZaradenie.EnableNegativeValue = False
        Me.eZaradenie.IntPlaces = 0
        Me.eZaradenie.KeepEnabledSelectBox = True
        Me.eZaradenie.KodDouble = 0
        Me.eZaradenie.KodInt1 = 0
        Me.eZaradenie.KodInt2 = 0
        Me.eZaradenie.KodString1 = Nothing
        Me.eZaradenie.KodString2 = Nothing
        Me.eZaradenie.Location = New System.Drawing.Point(344, 140)
        Me.eZaradenie.MultiLine = False
        Me.eZaradenie.Name = "eZaradenie"
        Me.eZaradenie.NumericValue = False
        Me.eZaradenie.Size = New System.Drawing.Size(288, 20)
        Me.eZaradenie.TabIndex = 3
        Me.eZaradenie.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaradenie.tbText = ""
        Me.eZaradenie.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaradenie.TextBoxMaxLength = 50
        Me.eZaradenie.TextBoxWidth = 0
        Me.eZaradenie.TypeCombo = False
        Me.eZaradenie.Upper1Char = False
        Me.eZaradenie.UpperChars = False
        Me.eZaradenie.VisibleCaption = False
        Me.eZaradenie.VisibleSelectBox = True
        '
        'eVyhodnotTerm
        '
        Me.eVyhodnotTerm.Caption = ""
        Me.eVyhodnotTerm.DecimalPlaces = 0
        Me.eVyhodnotTerm.EnableEdit = False
        Me.eVyhodnotTerm.EnableNegativeValue = False
        Me.eVyhodnotTerm.IntPlaces = 0
        Me.eVyhodnotTerm.KeepEnabledSelectBox = True
        Me.eVyhodnotTerm.KodDouble = 0
        Me.eVyhodnotTerm.KodInt1 = 0
        Me.eVyhodnotTerm.KodInt2 = 0
        Me.eVyhodnotTerm.KodString1 = Nothing
        Me.eVyhodnotTerm.KodString2 = Nothing
        Me.eVyhodnotTerm.Location = New System.Drawing.Point(344, 164)
        Me.eVyhodnotTerm.MultiLine = False
        Me.eVyhodnotTerm.Name = "eVyhodnotTerm"
        Me.eVyhodnotTerm.NumericValue = False
        Me.eVyhodnotTerm.Size = New System.Drawing.Size(288, 20)
        Me.eVyhodnotTerm.TabIndex = 4
        Me.eVyhodnotTerm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVyhodnotTerm.tbText = ""
        Me.eVyhodnotTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVyhodnotTerm.TextBoxMaxLength = 50
        Me.eVyhodnotTerm.TextBoxWidth = 0
        Me.eVyhodnotTerm.TypeCombo = False
        Me.eVyhodnotTerm.Upper1Char = False
        Me.eVyhodnotTerm.UpperChars = False
        Me.eVyhodnotTerm.VisibleCaption = False
        Me.eVyhodnotTerm.VisibleSelectBox = True
        '
        'tabIne
        '
        Me.tabIne.Controls.Add(Me.TabControl1)
        Me.tabIne.Location = New System.Drawing.Point(4, 22)
        Me.tabIne.Name = "tabIne"
        Me.tabIne.Size = New System.Drawing.Size(870, 329)
        Me.tabIne.TabIndex = 8
        Me.tabIne.Text = "Iné"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.subTabInePripl)
        Me.TabControl1.Controls.Add(Me.subTabInePlanFond)
        Me.TabControl1.Controls.Add(Me.subTabZamPrerusKon)
        Me.TabControl1.Controls.Add(Me.subTabClen)
        Me.TabControl1.Controls.Add(Me.subTabSumPripl)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(666, 304)
        Me.TabControl1.TabIndex = 0
        '
        'subTabInePripl
        '
        Me.subTabInePripl.Controls.Add(Me.gridZamPripl)
        Me.subTabInePripl.Location = New System.Drawing.Point(4, 22)
        Me.subTabInePripl.Name = "subTabInePripl"
        Me.subTabInePripl.Size = New System.Drawing.Size(658, 278)
        Me.subTabInePripl.TabIndex = 0
        Me.subTabInePripl.Text = "Príplatky"
        '
        'gridZamPripl
        '
        Me.gridZamPripl.AllowGridSorting = True
        Me.gridZamPripl.EnableMultiSelection = CType(False, Object)
        Me.gridZamPripl.GridHeight = 193
        Me.gridZamPripl.GridOnly = False
        Me.gridZamPripl.Location = New System.Drawing.Point(8, 8)
        Me.gridZamPripl.MasterOnly = True
        Me.gridZamPripl.Name = "gridZamPripl"
        Me.gridZamPripl.Size = New System.Drawing.Size(654, 264)
        Me.gridZamPripl.TabIndex = 212
        Me.gridZamPripl.Tag = Nothing
        Me.gridZamPripl.Tag2 = Nothing
        Me.gridZamPripl.ZapnutyFilter = False
        '
        'subTabInePlanFond
        '
        Me.subTabInePlanFond.Controls.Add(Me.chkPlanFondAktRok)
        Me.subTabInePlanFond.Controls.Add(Me.gridZamPlan)
        Me.subTabInePlanFond.Location = New System.Drawing.Point(4, 22)
        Me.subTabInePlanFond.Name = "subTabInePlanFond"
        Me.subTabInePlanFond.Size = New System.Drawing.Size(658, 278)
        Me.subTabInePlanFond.TabIndex = 1
        Me.subTabInePlanFond.Text = "Plánovaný mesačný fond"
        '
        'chkPlanFondAktRok
        '
        Me.chkPlanFondAktRok.Checked = True
        Me.chkPlanFondAktRok.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlanFondAktRok.Location = New System.Drawing.Point(8, 6)
        Me.chkPlanFondAktRok.Name = "chkPlanFondAktRok"
        Me.chkPlanFondAktRok.Size = New System.Drawing.Size(104, 24)
        Me.chkPlanFondAktRok.TabIndex = 210
        Me.chkPlanFondAktRok.Text = "Aktuálny rok"
        '
        'gridZamPlan
        '
        Me.gridZamPlan.AllowGridSorting = True
        Me.gridZamPlan.EnableMultiSelection = CType(False, Object)
        Me.gridZamPlan.GridHeight = 193
        Me.gridZamPlan.GridOnly = True
        Me.gridZamPlan.Location = New System.Drawing.Point(8, 32)
        Me.gridZamPlan.MasterOnly = True
        Me.gridZamPlan.Name = "gridZamPlan"
        Me.gridZamPlan.Size = New System.Drawing.Size(654, 240)
        Me.gridZamPlan.TabIndex = 209
        Me.gridZamPlan.Tag = Nothing
        Me.gridZamPlan.Tag2 = Nothing
        Me.gridZamPlan.ZapnutyFilter = False
        '
        'subTabZamPrerusKon
        '
        Me.subTabZamPrerusKon.Controls.Add(Me.gridZamPrerusKon)
        Me.subTabZamPrerusKon.Location = New System.Drawing.Point(4, 22)
        Me.subTabZamPrerusKon.Name = "subTabZamPrerusKon"
        Me.subTabZamPrerusKon.Size = New System.Drawing.Size(658, 278)
        Me.subTabZamPrerusKon.TabIndex = 2
        Me.subTabZamPrerusKon.Text = "Ukončenie pracovnej doby prerušením"
        '
        'gridZamPrerusKon
        '
        Me.gridZamPrerusKon.AllowGridSorting = True
        Me.gridZamPrerusKon.EnableMultiSelection = CType(False, Object)
        Me.gridZamPrerusKon.GridHeight = 193
        Me.gridZamPrerusKon.GridOnly = False
        Me.gridZamPrerusKon.Location = New System.Drawing.Point(8, 8)
        Me.gridZamPrerusKon.MasterOnly = True
        Me.gridZamPrerusKon.Name = "gridZamPrerusKon"
        Me.gridZamPrerusKon.Size = New System.Drawing.Size(654, 264)
        Me.gridZamPrerusKon.TabIndex = 213
        Me.gridZamPrerusKon.Tag = Nothing
        Me.gridZamPrerusKon.Tag2 = Nothing
        Me.gridZamPrerusKon.ZapnutyFilter = False
        '
        'subTabClen
        '
        Me.subTabClen.Controls.Add(Me.eKodKategoria1)
        Me.subTabClen.Controls.Add(Me.eKodZaradenie2)
        Me.subTabClen.Controls.Add(Me.eKodZaradenie1)
        Me.subTabClen.Controls.Add(Me.eMzdaPriemer)
        Me.subTabClen.Controls.Add(Me.eMzdaHod)
        Me.subTabClen.Controls.Add(Me.eKodZakazka)
        Me.subTabClen.Controls.Add(Me.eKodHospodStred)
        Me.subTabClen.Controls.Add(Me.Label35)
        Me.subTabClen.Controls.Add(Me.Label34)
        Me.subTabClen.Controls.Add(Me.Label33)
        Me.subTabClen.Controls.Add(Me.Label29)
        Me.subTabClen.Controls.Add(Me.Label28)
        Me.subTabClen.Controls.Add(Me.Label26)
        Me.subTabClen.Controls.Add(Me.Label24)
        Me.subTabClen.Location = New System.Drawing.Point(4, 22)
        Me.subTabClen.Name = "subTabClen"
        Me.subTabClen.Size = New System.Drawing.Size(658, 278)
        Me.subTabClen.TabIndex = 3
        Me.subTabClen.Text = "Členenie"
        '
        'eKodKategoria1
        '
        Me.eKodKategoria1.Caption = ""
        Me.eKodKategoria1.DecimalPlaces = 0
        Me.eKodKategoria1.EnableEdit = False
        Me.eKodKategoria1.EnableNegativeValue = False
        Me.eKodKategoria1.IntPlaces = 0
        Me.eKodKategoria1.KeepEnabledSelectBox = True
        Me.eKodKategoria1.KodDouble = 0
        Me.eKodKategoria1.KodInt1 = 0
        Me.eKodKategoria1.KodInt2 = 0
        Me.eKodKategoria1.KodString1 = Nothing
        Me.eKodKategoria1.KodString2 = Nothing
        Me.eKodKategoria1.Location = New System.Drawing.Point(160, 192)
        Me.eKodKategoria1.MultiLine = False
        Me.eKodKategoria1.Name = "eKodKategoria1"
        Me.eKodKategoria1.NumericValue = False
        Me.eKodKategoria1.Size = New System.Drawing.Size(480, 24)
        Me.eKodKategoria1.TabIndex = 214
        Me.eKodKategoria1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodKategoria1.tbText = ""
        Me.eKodKategoria1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodKategoria1.TextBoxMaxLength = 20
        Me.eKodKategoria1.TextBoxWidth = 150
        Me.eKodKategoria1.TypeCombo = False
        Me.eKodKategoria1.Upper1Char = False
        Me.eKodKategoria1.UpperChars = False
        Me.eKodKategoria1.VisibleCaption = True
        Me.eKodKategoria1.VisibleSelectBox = True
        '
        'eKodZaradenie2
        '
        Me.eKodZaradenie2.Caption = ""
        Me.eKodZaradenie2.DecimalPlaces = 0
        Me.eKodZaradenie2.EnableEdit = False
        Me.eKodZaradenie2.EnableNegativeValue = False
        Me.eKodZaradenie2.IntPlaces = 0
        Me.eKodZaradenie2.KeepEnabledSelectBox = True
        Me.eKodZaradenie2.KodDouble = 0
        Me.eKodZaradenie2.KodInt1 = 0
        Me.eKodZaradenie2.KodInt2 = 0
        Me.eKodZaradenie2.KodString1 = Nothing
        Me.eKodZaradenie2.KodString2 = Nothing
        Me.eKodZaradenie2.Location = New System.Drawing.Point(160, 168)
        Me.eKodZaradenie2.MultiLine = False
        Me.eKodZaradenie2.Name = "eKodZaradenie2"
        Me.eKodZaradenie2.NumericValue = False
        Me.eKodZaradenie2.Size = New System.Drawing.Size(480, 24)
        Me.eKodZaradenie2.TabIndex = 212
        Me.eKodZaradenie2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodZaradenie2.tbText = ""
        Me.eKodZaradenie2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZaradenie2.TextBoxMaxLength = 20
        Me.eKodZaradenie2.TextBoxWidth = 150
        Me.eKodZaradenie2.TypeCombo = False
        Me.eKodZaradenie2.Upper1Char = False
        Me.eKodZaradenie2.UpperChars = False
        Me.eKodZaradenie2.VisibleCaption = True
        Me.eKodZaradenie2.VisibleSelectBox = True
        '
        'eKodZaradenie1
        '
        Me.eKodZaradenie1.Caption = ""
        Me.eKodZaradenie1.DecimalPlaces = 0
        Me.eKodZaradenie1.EnableEdit = False
        Me.eKodZaradenie1.EnableNegativeValue = False
        Me.eKodZaradenie1.IntPlaces = 0
        Me.eKodZaradenie1.KeepEnabledSelectBox = True
        Me.eKodZaradenie1.KodDouble = 0
        Me.eKodZaradenie1.KodInt1 = 0
        Me.eKodZaradenie1.KodInt2 = 0
        Me.eKodZaradenie1.KodString1 = Nothing
        Me.eKodZaradenie1.KodString2 = Nothing
        Me.eKodZaradenie1.Location = New System.Drawing.Point(160, 144)
        Me.eKodZaradenie1.MultiLine = False
        Me.eKodZaradenie1.Name = "eKodZaradenie1"
        Me.eKodZaradenie1.NumericValue = False
        Me.eKodZaradenie1.Size = New System.Drawing.Size(480, 24)
        Me.eKodZaradenie1.TabIndex = 210
        Me.eKodZaradenie1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodZaradenie1.tbText = ""
        Me.eKodZaradenie1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZaradenie1.TextBoxMaxLength = 20
        Me.eKodZaradenie1.TextBoxWidth = 150
        Me.eKodZaradenie1.TypeCombo = False
        Me.eKodZaradenie1.Upper1Char = False
        Me.eKodZaradenie1.UpperChars = False
        Me.eKodZaradenie1.VisibleCaption = True
        Me.eKodZaradenie1.VisibleSelectBox = True
        '
        'eMzdaPriemer
        '
        Me.eMzdaPriemer.Caption = ""
        Me.eMzdaPriemer.DecimalPlaces = 3
        Me.eMzdaPriemer.EnableEdit = False
        Me.eMzdaPriemer.EnableNegativeValue = False
        Me.eMzdaPriemer.IntPlaces = 3
        Me.eMzdaPriemer.KeepEnabledSelectBox = True
        Me.eMzdaPriemer.KodDouble = 0
        Me.eMzdaPriemer.KodInt1 = 0
        Me.eMzdaPriemer.KodInt2 = 0
        Me.eMzdaPriemer.KodString1 = Nothing
        Me.eMzdaPriemer.KodString2 = Nothing
        Me.eMzdaPriemer.Location = New System.Drawing.Point(160, 104)
        Me.eMzdaPriemer.MultiLine = False
        Me.eMzdaPriemer.Name = "eMzdaPriemer"
        Me.eMzdaPriemer.NumericValue = True
        Me.eMzdaPriemer.Size = New System.Drawing.Size(84, 24)
        Me.eMzdaPriemer.TabIndex = 208
        Me.eMzdaPriemer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzdaPriemer.tbText = ""
        Me.eMzdaPriemer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzdaPriemer.TextBoxMaxLength = 7
        Me.eMzdaPriemer.TextBoxWidth = 80
        Me.eMzdaPriemer.TypeCombo = False
        Me.eMzdaPriemer.Upper1Char = False
        Me.eMzdaPriemer.UpperChars = False
        Me.eMzdaPriemer.VisibleCaption = False
        Me.eMzdaPriemer.VisibleSelectBox = False
        '
        'eMzdaHod
        '
        Me.eMzdaHod.Caption = ""
        Me.eMzdaHod.DecimalPlaces = 3
        Me.eMzdaHod.EnableEdit = False
        Me.eMzdaHod.EnableNegativeValue = False
        Me.eMzdaHod.IntPlaces = 3
        Me.eMzdaHod.KeepEnabledSelectBox = True
        Me.eMzdaHod.KodDouble = 0
        Me.eMzdaHod.KodInt1 = 0
        Me.eMzdaHod.KodInt2 = 0
        Me.eMzdaHod.KodString1 = Nothing
        Me.eMzdaHod.KodString2 = Nothing
        Me.eMzdaHod.Location = New System.Drawing.Point(160, 80)
        Me.eMzdaHod.MultiLine = False
        Me.eMzdaHod.Name = "eMzdaHod"
        Me.eMzdaHod.NumericValue = True
        Me.eMzdaHod.Size = New System.Drawing.Size(112, 24)
        Me.eMzdaHod.TabIndex = 206
        Me.eMzdaHod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzdaHod.tbText = ""
        Me.eMzdaHod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzdaHod.TextBoxMaxLength = 7
        Me.eMzdaHod.TextBoxWidth = 80
        Me.eMzdaHod.TypeCombo = False
        Me.eMzdaHod.Upper1Char = False
        Me.eMzdaHod.UpperChars = False
        Me.eMzdaHod.VisibleCaption = False
        Me.eMzdaHod.VisibleSelectBox = True
        '
        'eKodZakazka
        '
        Me.eKodZakazka.Caption = ""
        Me.eKodZakazka.DecimalPlaces = 0
        Me.eKodZakazka.EnableEdit = False
        Me.eKodZakazka.EnableNegativeValue = False
        Me.eKodZakazka.IntPlaces = 0
        Me.eKodZakazka.KeepEnabledSelectBox = True
        Me.eKodZakazka.KodDouble = 0
        Me.eKodZakazka.KodInt1 = 0
        Me.eKodZakazka.KodInt2 = 0
        Me.eKodZakazka.KodString1 = Nothing
        Me.eKodZakazka.KodString2 = Nothing
        Me.eKodZakazka.Location = New System.Drawing.Point(160, 40)
        Me.eKodZakazka.MultiLine = False
        Me.eKodZakazka.Name = "eKodZakazka"
        Me.eKodZakazka.NumericValue = False
        Me.eKodZakazka.Size = New System.Drawing.Size(480, 24)
        Me.eKodZakazka.TabIndex = 204
        Me.eKodZakazka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodZakazka.tbText = ""
        Me.eKodZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZakazka.TextBoxMaxLength = 100
        Me.eKodZakazka.TextBoxWidth = 150
        Me.eKodZakazka.TypeCombo = False
        Me.eKodZakazka.Upper1Char = False
        Me.eKodZakazka.UpperChars = False
        Me.eKodZakazka.VisibleCaption = True
        Me.eKodZakazka.VisibleSelectBox = True
        '
        'eKodHospodStred
        '
        Me.eKodHospodStred.Caption = ""
        Me.eKodHospodStred.DecimalPlaces = 0
        Me.eKodHospodStred.EnableEdit = False
        Me.eKodHospodStred.EnableNegativeValue = False
        Me.eKodHospodStred.IntPlaces = 0
        Me.eKodHospodStred.KeepEnabledSelectBox = True
        Me.eKodHospodStred.KodDouble = 0
        Me.eKodHospodStred.KodInt1 = 0
        Me.eKodHospodStred.KodInt2 = 0
        Me.eKodHospodStred.KodString1 = Nothing
        Me.eKodHospodStred.KodString2 = Nothing
        Me.eKodHospodStred.Location = New System.Drawing.Point(160, 16)
        Me.eKodHospodStred.MultiLine = False
        Me.eKodHospodStred.Name = "eKodHospodStred"
        Me.eKodHospodStred.NumericValue = False
        Me.eKodHospodStred.Size = New System.Drawing.Size(480, 24)
        Me.eKodHospodStred.TabIndex = 202
        Me.eKodHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodHospodStred.tbText = ""
        Me.eKodHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodHospodStred.TextBoxMaxLength = 100
        Me.eKodHospodStred.TextBoxWidth = 150
        Me.eKodHospodStred.TypeCombo = False
        Me.eKodHospodStred.Upper1Char = False
        Me.eKodHospodStred.UpperChars = False
        Me.eKodHospodStred.VisibleCaption = True
        Me.eKodHospodStred.VisibleSelectBox = True
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label35.Location = New System.Drawing.Point(8, 192)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(216, 20)
        Me.Label35.TabIndex = 215
        Me.Label35.Text = "Kategória"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label34.Location = New System.Drawing.Point(8, 168)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(216, 20)
        Me.Label34.TabIndex = 213
        Me.Label34.Text = "Zaradenie 2"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 144)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(216, 20)
        Me.Label33.TabIndex = 211
        Me.Label33.Text = "Zaradenie 1"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label29.Location = New System.Drawing.Point(8, 104)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(216, 20)
        Me.Label29.TabIndex = 209
        Me.Label29.Text = "Priemerná mzda"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(216, 20)
        Me.Label28.TabIndex = 207
        Me.Label28.Text = "Hodinová mzda"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(216, 20)
        Me.Label26.TabIndex = 205
        Me.Label26.Text = "Zákazka"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(216, 20)
        Me.Label24.TabIndex = 203
        Me.Label24.Text = "Hospodárske stredisko"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'subTabSumPripl
        '
        Me.subTabSumPripl.Controls.Add(Me.gridInePriplPreddef)
        Me.subTabSumPripl.Location = New System.Drawing.Point(4, 22)
        Me.subTabSumPripl.Name = "subTabSumPripl"
        Me.subTabSumPripl.Size = New System.Drawing.Size(658, 278)
        Me.subTabSumPripl.TabIndex = 4
        Me.subTabSumPripl.Text = "Sumárne príplatky"
        Me.subTabSumPripl.UseVisualStyleBackColor = True
        '
        'gridInePriplPreddef
        '
        Me.gridInePriplPreddef.AllowGridSorting = True
        Me.gridInePriplPreddef.EnableMultiSelection = CType(False, Object)
        Me.gridInePriplPreddef.GridHeight = 193
        Me.gridInePriplPreddef.GridOnly = False
        Me.gridInePriplPreddef.Location = New System.Drawing.Point(8, 8)
        Me.gridInePriplPreddef.MasterOnly = True
        Me.gridInePriplPreddef.Name = "gridInePriplPreddef"
        Me.gridInePriplPreddef.Size = New System.Drawing.Size(654, 264)
        Me.gridInePriplPreddef.TabIndex = 213
        Me.gridInePriplPreddef.Tag = Nothing
        Me.gridInePriplPreddef.Tag2 = Nothing
        Me.gridInePriplPreddef.ZapnutyFilter = False
        '
        'tabNarok
        '
        Me.tabNarok.Controls.Add(Me.eDovolenkaNarokMinRok)
        Me.tabNarok.Controls.Add(Me.cmdEvidPrerusNarok)
        Me.tabNarok.Controls.Add(Me.Label20)
        Me.tabNarok.Controls.Add(Me.Label27)
        Me.tabNarok.Controls.Add(Me.lblDovolenkaNarokMinRok)
        Me.tabNarok.Controls.Add(Me.lblDovolenkaNarok)
        Me.tabNarok.Controls.Add(Me.gridZamPrerNarok)
        Me.tabNarok.Controls.Add(Me.eDovolenkaNarok)
        Me.tabNarok.Location = New System.Drawing.Point(4, 22)
        Me.tabNarok.Name = "tabNarok"
        Me.tabNarok.Size = New System.Drawing.Size(870, 329)
        Me.tabNarok.TabIndex = 7
        Me.tabNarok.Text = "Nároky"
        '
        'eDovolenkaNarokMinRok
        '
        Me.eDovolenkaNarokMinRok.Caption = ""
        Me.eDovolenkaNarokMinRok.DecimalPlaces = 2
        Me.eDovolenkaNarokMinRok.EnableEdit = False
        Me.eDovolenkaNarokMinRok.EnableNegativeValue = False
        Me.eDovolenkaNarokMinRok.IntPlaces = 2
        Me.eDovolenkaNarokMinRok.KeepEnabledSelectBox = False
        Me.eDovolenkaNarokMinRok.KodDouble = 0
        Me.eDovolenkaNarokMinRok.KodInt1 = 0
        Me.eDovolenkaNarokMinRok.KodInt2 = 0
        Me.eDovolenkaNarokMinRok.KodString1 = Nothing
        Me.eDovolenkaNarokMinRok.KodString2 = Nothing
        Me.eDovolenkaNarokMinRok.Location = New System.Drawing.Point(208, 40)
        Me.eDovolenkaNarokMinRok.MultiLine = False
        Me.eDovolenkaNarokMinRok.Name = "eDovolenkaNarokMinRok"
        Me.eDovolenkaNarokMinRok.NumericValue = True
        Me.eDovolenkaNarokMinRok.Size = New System.Drawing.Size(48, 20)
        Me.eDovolenkaNarokMinRok.TabIndex = 205
        Me.eDovolenkaNarokMinRok.TabStop = False
        Me.eDovolenkaNarokMinRok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDovolenkaNarokMinRok.tbText = ""
        Me.eDovolenkaNarokMinRok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDovolenkaNarokMinRok.TextBoxMaxLength = 5
        Me.eDovolenkaNarokMinRok.TextBoxWidth = 0
        Me.eDovolenkaNarokMinRok.TypeCombo = False
        Me.eDovolenkaNarokMinRok.Upper1Char = False
        Me.eDovolenkaNarokMinRok.UpperChars = False
        Me.eDovolenkaNarokMinRok.VisibleCaption = False
        Me.eDovolenkaNarokMinRok.VisibleSelectBox = False
        '
        'cmdEvidPrerusNarok
        '
        Me.cmdEvidPrerusNarok.Location = New System.Drawing.Point(582, 90)
        Me.cmdEvidPrerusNarok.Name = "cmdEvidPrerusNarok"
        Me.cmdEvidPrerusNarok.Size = New System.Drawing.Size(91, 73)
        Me.cmdEvidPrerusNarok.TabIndex = 211
        Me.cmdEvidPrerusNarok.Text = "Evidovanie nárokov vybraných prerušení"
        Me.cmdEvidPrerusNarok.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(256, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 20)
        Me.Label20.TabIndex = 207
        Me.Label20.Text = "dní"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(256, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 20)
        Me.Label27.TabIndex = 208
        Me.Label27.Text = "dní"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovolenkaNarokMinRok
        '
        Me.lblDovolenkaNarokMinRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDovolenkaNarokMinRok.Location = New System.Drawing.Point(8, 40)
        Me.lblDovolenkaNarokMinRok.Name = "lblDovolenkaNarokMinRok"
        Me.lblDovolenkaNarokMinRok.Size = New System.Drawing.Size(216, 20)
        Me.lblDovolenkaNarokMinRok.TabIndex = 209
        Me.lblDovolenkaNarokMinRok.Text = "Zostatok dovolenky z minulého roku"
        Me.lblDovolenkaNarokMinRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovolenkaNarok
        '
        Me.lblDovolenkaNarok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDovolenkaNarok.Location = New System.Drawing.Point(8, 16)
        Me.lblDovolenkaNarok.Name = "lblDovolenkaNarok"
        Me.lblDovolenkaNarok.Size = New System.Drawing.Size(140, 20)
        Me.lblDovolenkaNarok.TabIndex = 206
        Me.lblDovolenkaNarok.Text = "Nárok na dovolenku"
        Me.lblDovolenkaNarok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridZamPrerNarok
        '
        Me.gridZamPrerNarok.AllowGridSorting = True
        Me.gridZamPrerNarok.EnableMultiSelection = CType(False, Object)
        Me.gridZamPrerNarok.GridHeight = 193
        Me.gridZamPrerNarok.GridOnly = True
        Me.gridZamPrerNarok.Location = New System.Drawing.Point(4, 90)
        Me.gridZamPrerNarok.MasterOnly = False
        Me.gridZamPrerNarok.Name = "gridZamPrerNarok"
        Me.gridZamPrerNarok.Size = New System.Drawing.Size(572, 222)
        Me.gridZamPrerNarok.TabIndex = 210
        Me.gridZamPrerNarok.Tag = Nothing
        Me.gridZamPrerNarok.Tag2 = Nothing
        Me.gridZamPrerNarok.ZapnutyFilter = False
        '
        'eDovolenkaNarok
        '
        Me.eDovolenkaNarok.Caption = ""
        Me.eDovolenkaNarok.DecimalPlaces = 2
        Me.eDovolenkaNarok.EnableEdit = False
        Me.eDovolenkaNarok.EnableNegativeValue = False
        Me.eDovolenkaNarok.IntPlaces = 2
        Me.eDovolenkaNarok.KeepEnabledSelectBox = False
        Me.eDovolenkaNarok.KodDouble = 0
        Me.eDovolenkaNarok.KodInt1 = 0
        Me.eDovolenkaNarok.KodInt2 = 0
        Me.eDovolenkaNarok.KodString1 = Nothing
        Me.eDovolenkaNarok.KodString2 = Nothing
        Me.eDovolenkaNarok.Location = New System.Drawing.Point(208, 16)
        Me.eDovolenkaNarok.MultiLine = False
        Me.eDovolenkaNarok.Name = "eDovolenkaNarok"
        Me.eDovolenkaNarok.NumericValue = True
        Me.eDovolenkaNarok.Size = New System.Drawing.Size(48, 20)
        Me.eDovolenkaNarok.TabIndex = 204
        Me.eDovolenkaNarok.TabStop = False
        Me.eDovolenkaNarok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDovolenkaNarok.tbText = ""
        Me.eDovolenkaNarok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDovolenkaNarok.TextBoxMaxLength = 5
        Me.eDovolenkaNarok.TextBoxWidth = 0
        Me.eDovolenkaNarok.TypeCombo = False
        Me.eDovolenkaNarok.Upper1Char = False
        Me.eDovolenkaNarok.UpperChars = False
        Me.eDovolenkaNarok.VisibleCaption = False
        Me.eDovolenkaNarok.VisibleSelectBox = False
        '
        'tabKont
        '
        Me.tabKont.Controls.Add(Me.eAdresa)
        Me.tabKont.Controls.Add(Me.lblAdresa)
        Me.tabKont.Controls.Add(Me.eEmail)
        Me.tabKont.Controls.Add(Me.eFax)
        Me.tabKont.Controls.Add(Me.eTelefon)
        Me.tabKont.Controls.Add(Me.Label17)
        Me.tabKont.Controls.Add(Me.Label15)
        Me.tabKont.Controls.Add(Me.Label18)
        Me.tabKont.Location = New System.Drawing.Point(4, 22)
        Me.tabKont.Name = "tabKont"
        Me.tabKont.Size = New System.Drawing.Size(870, 329)
        Me.tabKont.TabIndex = 3
        Me.tabKont.Text = "Kontakt"
        '
        'eAdresa
        '
        Me.eAdresa.Caption = ""
        Me.eAdresa.DecimalPlaces = 0
        Me.eAdresa.EnableEdit = False
        Me.eAdresa.EnableNegativeValue = False
        Me.eAdresa.IntPlaces = 0
        Me.eAdresa.KeepEnabledSelectBox = False
        Me.eAdresa.KodDouble = 0
        Me.eAdresa.KodInt1 = 0
        Me.eAdresa.KodInt2 = 0
        Me.eAdresa.KodString1 = Nothing
        Me.eAdresa.KodString2 = Nothing
        Me.eAdresa.Location = New System.Drawing.Point(102, 107)
        Me.eAdresa.MultiLine = False
        Me.eAdresa.Name = "eAdresa"
        Me.eAdresa.NumericValue = False
        Me.eAdresa.Size = New System.Drawing.Size(538, 20)
        Me.eAdresa.TabIndex = 193
        Me.eAdresa.TabStop = False
        Me.eAdresa.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eAdresa.tbText = ""
        Me.eAdresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eAdresa.TextBoxMaxLength = 200
        Me.eAdresa.TextBoxWidth = 0
        Me.eAdresa.TypeCombo = False
        Me.eAdresa.Upper1Char = False
        Me.eAdresa.UpperChars = False
        Me.eAdresa.Visible = False
        Me.eAdresa.VisibleCaption = False
        Me.eAdresa.VisibleSelectBox = False
        '
        'lblAdresa
        '
        Me.lblAdresa.Location = New System.Drawing.Point(21, 107)
        Me.lblAdresa.Name = "lblAdresa"
        Me.lblAdresa.Size = New System.Drawing.Size(96, 20)
        Me.lblAdresa.TabIndex = 194
        Me.lblAdresa.Text = "Adresa"
        Me.lblAdresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAdresa.Visible = False
        '
        'eEmail
        '
        Me.eEmail.Caption = ""
        Me.eEmail.DecimalPlaces = 0
        Me.eEmail.EnableEdit = False
        Me.eEmail.EnableNegativeValue = False
        Me.eEmail.IntPlaces = 0
        Me.eEmail.KeepEnabledSelectBox = False
        Me.eEmail.KodDouble = 0
        Me.eEmail.KodInt1 = 0
        Me.eEmail.KodInt2 = 0
        Me.eEmail.KodString1 = Nothing
        Me.eEmail.KodString2 = Nothing
        Me.eEmail.Location = New System.Drawing.Point(101, 44)
        Me.eEmail.MultiLine = False
        Me.eEmail.Name = "eEmail"
        Me.eEmail.NumericValue = False
        Me.eEmail.Size = New System.Drawing.Size(539, 20)
        Me.eEmail.TabIndex = 1
        Me.eEmail.TabStop = False
        Me.eEmail.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eEmail.tbText = ""
        Me.eEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eEmail.TextBoxMaxLength = 50
        Me.eEmail.TextBoxWidth = 0
        Me.eEmail.TypeCombo = False
        Me.eEmail.Upper1Char = False
        Me.eEmail.UpperChars = False
        Me.eEmail.VisibleCaption = False
        Me.eEmail.VisibleSelectBox = False
        '
        'eFax
        '
        Me.eFax.Caption = ""
        Me.eFax.DecimalPlaces = 0
        Me.eFax.EnableEdit = False
        Me.eFax.EnableNegativeValue = False
        Me.eFax.IntPlaces = 0
        Me.eFax.KeepEnabledSelectBox = False
        Me.eFax.KodDouble = 0
        Me.eFax.KodInt1 = 0
        Me.eFax.KodInt2 = 0
        Me.eFax.KodString1 = Nothing
        Me.eFax.KodString2 = Nothing
        Me.eFax.Location = New System.Drawing.Point(101, 68)
        Me.eFax.MultiLine = False
        Me.eFax.Name = "eFax"
        Me.eFax.NumericValue = False
        Me.eFax.Size = New System.Drawing.Size(287, 20)
        Me.eFax.TabIndex = 2
        Me.eFax.TabStop = False
        Me.eFax.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eFax.tbText = ""
        Me.eFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eFax.TextBoxMaxLength = 20
        Me.eFax.TextBoxWidth = 0
        Me.eFax.TypeCombo = False
        Me.eFax.Upper1Char = False
        Me.eFax.UpperChars = False
        Me.eFax.VisibleCaption = False
        Me.eFax.VisibleSelectBox = False
        '
        'eTelefon
        '
        Me.eTelefon.Caption = ""
        Me.eTelefon.DecimalPlaces = 0
        Me.eTelefon.EnableEdit = False
        Me.eTelefon.EnableNegativeValue = False
        Me.eTelefon.IntPlaces = 0
        Me.eTelefon.KeepEnabledSelectBox = False
        Me.eTelefon.KodDouble = 0
        Me.eTelefon.KodInt1 = 0
        Me.eTelefon.KodInt2 = 0
        Me.eTelefon.KodString1 = Nothing
        Me.eTelefon.KodString2 = Nothing
        Me.eTelefon.Location = New System.Drawing.Point(101, 20)
        Me.eTelefon.MultiLine = False
        Me.eTelefon.Name = "eTelefon"
        Me.eTelefon.NumericValue = False
        Me.eTelefon.Size = New System.Drawing.Size(539, 20)
        Me.eTelefon.TabIndex = 0
        Me.eTelefon.TabStop = False
        Me.eTelefon.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTelefon.tbText = ""
        Me.eTelefon.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTelefon.TextBoxMaxLength = 50
        Me.eTelefon.TextBoxWidth = 0
        Me.eTelefon.TypeCombo = False
        Me.eTelefon.Upper1Char = False
        Me.eTelefon.UpperChars = False
        Me.eTelefon.VisibleCaption = False
        Me.eTelefon.VisibleSelectBox = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(20, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 20)
        Me.Label17.TabIndex = 190
        Me.Label17.Text = "Telefón"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(20, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 20)
        Me.Label15.TabIndex = 181
        Me.Label15.Text = "E-mail"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(20, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 20)
        Me.Label18.TabIndex = 192
        Me.Label18.Text = "Fax"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabPAM
        '
        Me.tabPAM.Controls.Add(Me.eNahrSv)
        Me.tabPAM.Controls.Add(Me.Label22)
        Me.tabPAM.Controls.Add(Me.lblExportPAM)
        Me.tabPAM.Controls.Add(Me.lblMzForma)
        Me.tabPAM.Controls.Add(Me.Label11)
        Me.tabPAM.Controls.Add(Me.cboNadcasExportPAM)
        Me.tabPAM.Controls.Add(Me.eMzForma)
        Me.tabPAM.Controls.Add(Me.eDruhNadcasu)
        Me.tabPAM.Location = New System.Drawing.Point(4, 22)
        Me.tabPAM.Name = "tabPAM"
        Me.tabPAM.Size = New System.Drawing.Size(870, 329)
        Me.tabPAM.TabIndex = 9
        Me.tabPAM.Text = "PAM"
        '
        'eNahrSv
        '
        Me.eNahrSv.Caption = ""
        Me.eNahrSv.DecimalPlaces = 0
        Me.eNahrSv.EnableEdit = False
        Me.eNahrSv.EnableNegativeValue = False
        Me.eNahrSv.IntPlaces = 0
        Me.eNahrSv.KeepEnabledSelectBox = False
        Me.eNahrSv.KodDouble = 0
        Me.eNahrSv.KodInt1 = 0
        Me.eNahrSv.KodInt2 = 0
        Me.eNahrSv.KodString1 = Nothing
        Me.eNahrSv.KodString2 = Nothing
        Me.eNahrSv.Location = New System.Drawing.Point(264, 88)
        Me.eNahrSv.MultiLine = False
        Me.eNahrSv.Name = "eNahrSv"
        Me.eNahrSv.NumericValue = False
        Me.eNahrSv.Size = New System.Drawing.Size(64, 20)
        Me.eNahrSv.TabIndex = 216
        Me.eNahrSv.TabStop = False
        Me.eNahrSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNahrSv.tbText = ""
        Me.eNahrSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNahrSv.TextBoxMaxLength = 20
        Me.eNahrSv.TextBoxWidth = 0
        Me.eNahrSv.TypeCombo = False
        Me.eNahrSv.Upper1Char = True
        Me.eNahrSv.UpperChars = False
        Me.eNahrSv.VisibleCaption = False
        Me.eNahrSv.VisibleSelectBox = False
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label22.Location = New System.Drawing.Point(16, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(208, 20)
        Me.Label22.TabIndex = 217
        Me.Label22.Text = "Náhrada za neodpracovaný sviatok"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExportPAM
        '
        Me.lblExportPAM.Location = New System.Drawing.Point(16, 16)
        Me.lblExportPAM.Name = "lblExportPAM"
        Me.lblExportPAM.Size = New System.Drawing.Size(84, 20)
        Me.lblExportPAM.TabIndex = 209
        Me.lblExportPAM.Text = "Export PAM"
        Me.lblExportPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMzForma
        '
        Me.lblMzForma.Location = New System.Drawing.Point(16, 40)
        Me.lblMzForma.Name = "lblMzForma"
        Me.lblMzForma.Size = New System.Drawing.Size(152, 20)
        Me.lblMzForma.TabIndex = 207
        Me.lblMzForma.Text = "Mzdová forma pre PAM"
        Me.lblMzForma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 20)
        Me.Label11.TabIndex = 215
        Me.Label11.Text = "Druh nadčasu pre PAM"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboNadcasExportPAM
        '
        Me.cboNadcasExportPAM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNadcasExportPAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNadcasExportPAM.Enabled = False
        Me.cboNadcasExportPAM.Location = New System.Drawing.Point(264, 16)
        Me.cboNadcasExportPAM.Name = "cboNadcasExportPAM"
        Me.cboNadcasExportPAM.Size = New System.Drawing.Size(188, 21)
        Me.cboNadcasExportPAM.TabIndex = 208
        '
        'eMzForma
        '
        Me.eMzForma.Caption = ""
        Me.eMzForma.DecimalPlaces = 0
        Me.eMzForma.EnableEdit = False
        Me.eMzForma.EnableNegativeValue = False
        Me.eMzForma.IntPlaces = 0
        Me.eMzForma.KeepEnabledSelectBox = True
        Me.eMzForma.KodDouble = 0
        Me.eMzForma.KodInt1 = 0
        Me.eMzForma.KodInt2 = 0
        Me.eMzForma.KodString1 = Nothing
        Me.eMzForma.KodString2 = Nothing
        Me.eMzForma.Location = New System.Drawing.Point(264, 40)
        Me.eMzForma.MultiLine = False
        Me.eMzForma.Name = "eMzForma"
        Me.eMzForma.NumericValue = False
        Me.eMzForma.Size = New System.Drawing.Size(288, 20)
        Me.eMzForma.TabIndex = 206
        Me.eMzForma.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzForma.tbText = ""
        Me.eMzForma.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzForma.TextBoxMaxLength = 3
        Me.eMzForma.TextBoxWidth = 50
        Me.eMzForma.TypeCombo = False
        Me.eMzForma.Upper1Char = False
        Me.eMzForma.UpperChars = False
        Me.eMzForma.VisibleCaption = True
        Me.eMzForma.VisibleSelectBox = True
        '
        'eDruhNadcasu
        '
        Me.eDruhNadcasu.Caption = ""
        Me.eDruhNadcasu.DecimalPlaces = 0
        Me.eDruhNadcasu.EnableEdit = False
        Me.eDruhNadcasu.EnableNegativeValue = False
        Me.eDruhNadcasu.IntPlaces = 0
        Me.eDruhNadcasu.KeepEnabledSelectBox = True
        Me.eDruhNadcasu.KodDouble = 0
        Me.eDruhNadcasu.KodInt1 = 0
        Me.eDruhNadcasu.KodInt2 = 0
        Me.eDruhNadcasu.KodString1 = Nothing
        Me.eDruhNadcasu.KodString2 = Nothing
        Me.eDruhNadcasu.Location = New System.Drawing.Point(264, 64)
        Me.eDruhNadcasu.MultiLine = False
        Me.eDruhNadcasu.Name = "eDruhNadcasu"
        Me.eDruhNadcasu.NumericValue = False
        Me.eDruhNadcasu.Size = New System.Drawing.Size(288, 20)
        Me.eDruhNadcasu.TabIndex = 214
        Me.eDruhNadcasu.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDruhNadcasu.tbText = ""
        Me.eDruhNadcasu.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDruhNadcasu.TextBoxMaxLength = 3
        Me.eDruhNadcasu.TextBoxWidth = 50
        Me.eDruhNadcasu.TypeCombo = False
        Me.eDruhNadcasu.Upper1Char = False
        Me.eDruhNadcasu.UpperChars = False
        Me.eDruhNadcasu.VisibleCaption = True
        Me.eDruhNadcasu.VisibleSelectBox = True
        '
        'imgList1
        '
        Me.imgList1.ImageStream = CType(resources.GetObject("imgList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList1.Images.SetKeyName(0, "")
        Me.imgList1.Images.SetKeyName(1, "")
        Me.imgList1.Images.SetKeyName(2, "")
        Me.imgList1.Images.SetKeyName(3, "")
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuHrOpravy, Me.mnuPomoc})
        '
        'img3216
        '
        Me.img3216.ImageStream = CType(resources.GetObject("img3216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img3216.TransparentColor = System.Drawing.Color.Transparent
        Me.img3216.Images.SetKeyName(0, "")
        '
        'img2216
        '
        Me.img2216.ImageStream = CType(resources.GetObject("img2216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img2216.TransparentColor = System.Drawing.Color.Transparent
        Me.img2216.Images.SetKeyName(0, "")
        Me.img2216.Images.SetKeyName(1, "")
        Me.img2216.Images.SetKeyName(2, "")
        Me.img2216.Images.SetKeyName(3, "")
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(110, 4)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Vyhľadávanie"
        '
        'chkVsetci
        '
        Me.chkVsetci.Location = New System.Drawing.Point(328, 4)
        Me.chkVsetci.Name = "chkVsetci"
        Me.chkVsetci.Size = New System.Drawing.Size(149, 20)
        Me.chkVsetci.TabIndex = 5
        Me.chkVsetci.Text = "Zobraziť všetkých"
        Me.chkVsetci.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(652, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(228, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Počet zobrazených zamestnancov"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ePocet
        '
        Me.ePocet.Location = New System.Drawing.Point(886, 3)
        Me.ePocet.MaxLength = 20
        Me.ePocet.Name = "ePocet"
        Me.ePocet.ReadOnly = True
        Me.ePocet.Size = New System.Drawing.Size(88, 20)
        Me.ePocet.TabIndex = 7
        Me.ePocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'imgDennaNocna
        '
        Me.imgDennaNocna.ImageStream = CType(resources.GetObject("imgDennaNocna.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDennaNocna.TransparentColor = System.Drawing.Color.Transparent
        Me.imgDennaNocna.Images.SetKeyName(0, "")
        Me.imgDennaNocna.Images.SetKeyName(1, "")
        '
        'ToolTipEmulator
        '
        Me.ToolTipEmulator.AutoPopDelay = 5000
        Me.ToolTipEmulator.InitialDelay = 10
        Me.ToolTipEmulator.ReshowDelay = 100
        Me.ToolTipEmulator.ShowAlways = True
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-8, -3)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1160, 12)
        Me.NetShadowLine1.TabIndex = 4
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
        Me.netBrowseDetail1.GridHeight = 195
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 24)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(975, 556)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'mnuEvidKarta
        '
        Me.mnuEvidKarta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEvidKartaHromadne, Me.ToolStripMenuItem1, Me.mnuEvidKartaExport})
        Me.mnuEvidKarta.Name = "mnuEvidKarta"
        Me.mnuEvidKarta.Size = New System.Drawing.Size(203, 54)
        '
        'mnuEvidKartaHromadne
        '
        Me.mnuEvidKartaHromadne.Name = "mnuEvidKartaHromadne"
        Me.mnuEvidKartaHromadne.Size = New System.Drawing.Size(202, 22)
        Me.mnuEvidKartaHromadne.Text = "Hromadné zaevidovanie"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 6)
        '
        'mnuEvidKartaExport
        '
        Me.mnuEvidKartaExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEvidKartaExportAktZam, Me.ToolStripMenuItem2, Me.mnuEvidKartaExportVsetciOznZam})
        Me.mnuEvidKartaExport.Name = "mnuEvidKartaExport"
        Me.mnuEvidKartaExport.Size = New System.Drawing.Size(202, 22)
        Me.mnuEvidKartaExport.Text = "Export"
        '
        'mnuEvidKartaExportAktZam
        '
        Me.mnuEvidKartaExportAktZam.Name = "mnuEvidKartaExportAktZam"
        Me.mnuEvidKartaExportAktZam.Size = New System.Drawing.Size(274, 22)
        Me.mnuEvidKartaExportAktZam.Text = "Aktuálneho zamestnanca"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(271, 6)
        '
        'mnuEvidKartaExportVsetciOznZam
        '
        Me.mnuEvidKartaExportVsetciOznZam.Name = "mnuEvidKartaExportVsetciOznZam"
        Me.mnuEvidKartaExportVsetciOznZam.Size = New System.Drawing.Size(274, 22)
        Me.mnuEvidKartaExportVsetciOznZam.Text = "Všetkých (označených) zamestnancov"
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem5, Me.mnuImport, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.NameM = Nothing
        Me.MenuItem5.Text = "-"
        '
        'mnuImport
        '
        Me.mnuImport.Enabled = False
        Me.mnuImport.Index = 2
        Me.mnuImport.NameM = "mnuImport"
        Me.mnuImport.Text = "Import zo súboru MS Excel"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 3
        Me.mnuExpExcel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpZoznam, Me.mnuExpZoznamCSV, Me.MenuItem7, Me.mnuExpPreImport, Me.mnuExportPodriad, Me.mnuExportVedOrg})
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do súboru MS Excel"
        '
        'mnuExpZoznam
        '
        Me.mnuExpZoznam.Index = 0
        Me.mnuExpZoznam.Text = "Prehľad zamestnancov"
        '
        'mnuExpZoznamCSV
        '
        Me.mnuExpZoznamCSV.Index = 1
        Me.mnuExpZoznamCSV.Text = "Prehľad zamestnancov - CSV súbor"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "-"
        '
        'mnuExpPreImport
        '
        Me.mnuExpPreImport.Enabled = False
        Me.mnuExpPreImport.Index = 3
        Me.mnuExpPreImport.Text = "Zoznam pre import"
        '
        'mnuExportPodriad
        '
        Me.mnuExportPodriad.Enabled = False
        Me.mnuExportPodriad.Index = 4
        Me.mnuExportPodriad.Text = "Prehľad podriadených zamestnancov"
        '
        'mnuExportVedOrg
        '
        Me.mnuExportVedOrg.Enabled = False
        Me.mnuExportVedOrg.Index = 5
        Me.mnuExportVedOrg.Text = "Prehľad útvarov a ich vedúcich"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem3, Me.mnuVyradenie, Me.mnuPridajLogin, Me.mnuGenCisloKariet, Me.mnuKontrolaOsCislo, Me.mnuKontrolaDuplPristKariet, Me.mnuOdstranenieCisielKariet, Me.mnuZmenaOsCisla, Me.mnuHromZmenaOrg, Me.mnuHromZmenaOsCisiel, Me.mnuZlucZam, Me.MenuItem4, Me.mnuExportPrerNarok, Me.mnuImportPrerNarok, Me.mnuOdstrPrerNarok, Me.MenuItem8, Me.mnuImportDov, Me.mnuImportPlanFond, Me.mnuImportLogin, Me.mnuImportSkupOsCislo2, Me.mnuImportOrgOsCislo2, Me.mnuImportEmul, Me.mnuExportPlatnych, Me.mnuExportKarty2, Me.mnuMozSep2, Me.mnuUnifinger, Me.mnuPriradTerm, Me.MenuItem6, Me.mnuTlacKarty, Me.mnuTlacKartyPrehlad, Me.mnuTlacZiadost})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlIns
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.NameM = Nothing
        Me.MenuItem3.Text = "-"
        '
        'mnuVyradenie
        '
        Me.mnuVyradenie.Index = 2
        Me.mnuVyradenie.NameM = Nothing
        Me.mnuVyradenie.Text = "Vyradenie a presun čísla prístupovej karty"
        '
        'mnuPridajLogin
        '
        Me.mnuPridajLogin.Enabled = False
        Me.mnuPridajLogin.Index = 3
        Me.mnuPridajLogin.NameM = "mnuPridajLogin"
        Me.mnuPridajLogin.Text = "Priradenie prihlasovacích mien"
        '
        'mnuGenCisloKariet
        '
        Me.mnuGenCisloKariet.Enabled = False
        Me.mnuGenCisloKariet.Index = 4
        Me.mnuGenCisloKariet.NameM = "mnuGenCisloKariet"
        Me.mnuGenCisloKariet.Text = "Generovanie čísiel prístupových kariet "
        '
        'mnuKontrolaOsCislo
        '
        Me.mnuKontrolaOsCislo.Enabled = False
        Me.mnuKontrolaOsCislo.Index = 5
        Me.mnuKontrolaOsCislo.Text = "Kontrola osobných čísiel zamestnancov"
        '
        'mnuKontrolaDuplPristKariet
        '
        Me.mnuKontrolaDuplPristKariet.Enabled = False
        Me.mnuKontrolaDuplPristKariet.Index = 6
        Me.mnuKontrolaDuplPristKariet.Text = "Kontrola duplicitného priradenia prístupových kariet"
        '
        'mnuOdstranenieCisielKariet
        '
        Me.mnuOdstranenieCisielKariet.Enabled = False
        Me.mnuOdstranenieCisielKariet.Index = 7
        Me.mnuOdstranenieCisielKariet.Text = "Odstránenie čísiel prístupových kariet a prihlasovacích údajov"
        '
        'mnuZmenaOsCisla
        '
        Me.mnuZmenaOsCisla.Enabled = False
        Me.mnuZmenaOsCisla.Index = 8
        Me.mnuZmenaOsCisla.NameM = "mnuZmenaOsCisla"
        Me.mnuZmenaOsCisla.Text = "Zmena osobného čísla aktuálneho zamestnanca"
        '
        'mnuHromZmenaOrg
        '
        Me.mnuHromZmenaOrg.Enabled = False
        Me.mnuHromZmenaOrg.Index = 9
        Me.mnuHromZmenaOrg.Text = "Hromadné zaradenie zamestnancov na org. útvar importom"
        '
        'mnuHromZmenaOsCisiel
        '
        Me.mnuHromZmenaOsCisiel.Enabled = False
        Me.mnuHromZmenaOsCisiel.Index = 10
        Me.mnuHromZmenaOsCisiel.Text = "Hromadná zmena osobných čísiel"
        '
        'mnuZlucZam
        '
        Me.mnuZlucZam.Enabled = False
        Me.mnuZlucZam.Index = 11
        Me.mnuZlucZam.Text = "Presun údajov zamestnanca pre NORVEX"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 12
        Me.MenuItem4.Text = "-"
        '
        'mnuExportPrerNarok
        '
        Me.mnuExportPrerNarok.Enabled = False
        Me.mnuExportPrerNarok.Index = 13
        Me.mnuExportPrerNarok.Text = "Export nárokov vybraných prerušení"
        '
        'mnuImportPrerNarok
        '
        Me.mnuImportPrerNarok.Enabled = False
        Me.mnuImportPrerNarok.Index = 14
        Me.mnuImportPrerNarok.Text = "Import nárokov vybraných prerušení"
        '
        'mnuOdstrPrerNarok
        '
        Me.mnuOdstrPrerNarok.Enabled = False
        Me.mnuOdstrPrerNarok.Index = 15
        Me.mnuOdstrPrerNarok.Text = "Odstránenie nárokov vybraných prerušení"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 16
        Me.MenuItem8.Text = "-"
        '
        'mnuImportDov
        '
        Me.mnuImportDov.Enabled = False
        Me.mnuImportDov.Index = 17
        Me.mnuImportDov.Text = "Import nároku na dovolenku"
        '
        'mnuImportPlanFond
        '
        Me.mnuImportPlanFond.Enabled = False
        Me.mnuImportPlanFond.Index = 18
        Me.mnuImportPlanFond.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportPlanFondExcel, Me.mnuImportPlanFondSOFTIP})
        Me.mnuImportPlanFond.Text = "Import plánovaných mesačných fondov"
        '
        'mnuImportPlanFondExcel
        '
        Me.mnuImportPlanFondExcel.Index = 0
        Me.mnuImportPlanFondExcel.Text = "Súbor MS Excel"
        '
        'mnuImportPlanFondSOFTIP
        '
        Me.mnuImportPlanFondSOFTIP.Index = 1
        Me.mnuImportPlanFondSOFTIP.Text = "Formát SOFTIP"
        '
        'mnuImportLogin
        '
        Me.mnuImportLogin.Enabled = False
        Me.mnuImportLogin.Index = 19
        Me.mnuImportLogin.Text = "Import prihlasovacích mien"
        '
        'mnuImportSkupOsCislo2
        '
        Me.mnuImportSkupOsCislo2.Enabled = False
        Me.mnuImportSkupOsCislo2.Index = 20
        Me.mnuImportSkupOsCislo2.Text = "Import skupín a 2. osobného čísla"
        Me.mnuImportSkupOsCislo2.Visible = False
        '
        'mnuImportOrgOsCislo2
        '
        Me.mnuImportOrgOsCislo2.Enabled = False
        Me.mnuImportOrgOsCislo2.Index = 21
        Me.mnuImportOrgOsCislo2.Text = "Import org. útvarov a 2. osobného čísla"
        Me.mnuImportOrgOsCislo2.Visible = False
        '
        'mnuImportEmul
        '
        Me.mnuImportEmul.Enabled = False
        Me.mnuImportEmul.Index = 22
        Me.mnuImportEmul.Text = "Import nastavenia typu emulátora"
        '
        'mnuExportPlatnych
        '
        Me.mnuExportPlatnych.Index = 23
        Me.mnuExportPlatnych.NameM = "mnuExportPlatnych"
        Me.mnuExportPlatnych.Text = "Export platných kariet"
        Me.mnuExportPlatnych.Visible = False
        '
        'mnuExportKarty2
        '
        Me.mnuExportKarty2.Index = 24
        Me.mnuExportKarty2.Text = "Export čísla karty 2"
        Me.mnuExportKarty2.Visible = False
        '
        'mnuMozSep2
        '
        Me.mnuMozSep2.Index = 25
        Me.mnuMozSep2.NameM = Nothing
        Me.mnuMozSep2.Text = "-"
        Me.mnuMozSep2.Visible = False
        '
        'mnuUnifinger
        '
        Me.mnuUnifinger.Enabled = False
        Me.mnuUnifinger.Index = 26
        Me.mnuUnifinger.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUFexport, Me.mnuUFimport})
        Me.mnuUnifinger.NameM = "mnuUnifinger"
        Me.mnuUnifinger.Text = "UniFinger"
        Me.mnuUnifinger.Visible = False
        '
        'mnuUFexport
        '
        Me.mnuUFexport.Index = 0
        Me.mnuUFexport.NameM = "mnuUFexport"
        Me.mnuUFexport.Text = "Export"
        '
        'mnuUFimport
        '
        Me.mnuUFimport.Index = 1
        Me.mnuUFimport.NameM = "mnuUFimport"
        Me.mnuUFimport.Text = "Import"
        '
        'mnuPriradTerm
        '
        Me.mnuPriradTerm.Enabled = False
        Me.mnuPriradTerm.Index = 27
        Me.mnuPriradTerm.Text = "Priradenie prístupu do terminálov"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 28
        Me.MenuItem6.Text = "-"
        '
        'mnuTlacKarty
        '
        Me.mnuTlacKarty.Enabled = False
        Me.mnuTlacKarty.Index = 29
        Me.mnuTlacKarty.Text = "Tlač karty"
        '
        'mnuTlacKartyPrehlad
        '
        Me.mnuTlacKartyPrehlad.Enabled = False
        Me.mnuTlacKartyPrehlad.Index = 30
        Me.mnuTlacKartyPrehlad.Text = "Prehľad vydávania kariet"
        '
        'mnuTlacZiadost
        '
        Me.mnuTlacZiadost.Enabled = False
        Me.mnuTlacZiadost.Index = 31
        Me.mnuTlacZiadost.Text = "Tlač žiadosti o prístupovú kartu"
        '
        'mnuHrOpravy
        '
        Me.mnuHrOpravy.Index = 2
        Me.mnuHrOpravy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHZsel, Me.mnuHZselAll, Me.mnuHZunselAll, Me.MenuItem1, Me.mnuHIne})
        Me.mnuHrOpravy.NameM = "mnuHrOpravy"
        Me.mnuHrOpravy.Text = "Hromadné opravy"
        '
        'mnuHZsel
        '
        Me.mnuHZsel.Index = 0
        Me.mnuHZsel.NameM = "mnuHZsel"
        Me.mnuHZsel.Text = "Označiť - odznačiť zamestnanca"
        Me.mnuHZsel.Visible = False
        '
        'mnuHZselAll
        '
        Me.mnuHZselAll.Index = 1
        Me.mnuHZselAll.NameM = "mnuHZselAll"
        Me.mnuHZselAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuHZselAll.Text = "Označiť všetkých"
        '
        'mnuHZunselAll
        '
        Me.mnuHZunselAll.Index = 2
        Me.mnuHZunselAll.NameM = "mnuHZunselAll"
        Me.mnuHZunselAll.Text = "Odznačiť všetkých"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "-"
        '
        'mnuHIne
        '
        Me.mnuHIne.Enabled = False
        Me.mnuHIne.Index = 4
        Me.mnuHIne.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHOdstrMedzier, Me.MenuItem2, Me.mnuHInePripl, Me.mnuHInePriplOprava})
        Me.mnuHIne.NameM = "mnuHIne"
        Me.mnuHIne.Text = "Iné"
        '
        'mnuHOdstrMedzier
        '
        Me.mnuHOdstrMedzier.Index = 0
        Me.mnuHOdstrMedzier.NameM = "mnuHOdstrMedzier"
        Me.mnuHOdstrMedzier.Text = "Odstránenie medzier v titule, mene a priezvisku"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuHInePripl
        '
        Me.mnuHInePripl.Enabled = False
        Me.mnuHInePripl.Index = 2
        Me.mnuHInePripl.Text = "Priradenie individuálnych príplatkov"
        '
        'mnuHInePriplOprava
        '
        Me.mnuHInePriplOprava.Enabled = False
        Me.mnuHInePriplOprava.Index = 3
        Me.mnuHInePriplOprava.Text = "Oprava individuálnych príplatkov"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 3
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'frmZamestnanci
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(975, 580)
        Me.Controls.Add(Me.ePocet)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkVsetci)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.tabUdaje)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZamestnanci"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zamestnanci"
        Me.tabUdaje.ResumeLayout(False)
        Me.tabZU.ResumeLayout(False)
        Me.tabPU.ResumeLayout(False)
        Me.grPristupPrava2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grPristPrava.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabPristup.ResumeLayout(False)
        Me.tab1Pristup.ResumeLayout(False)
        Me.tabPrOrg.ResumeLayout(False)
        Me.tabPrSkup.ResumeLayout(False)
        Me.tabPrZam.ResumeLayout(False)
        Me.tabKal.ResumeLayout(False)
        Me.tabDoch.ResumeLayout(False)
        Me.tabIne.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.subTabInePripl.ResumeLayout(False)
        Me.subTabInePlanFond.ResumeLayout(False)
        Me.subTabZamPrerusKon.ResumeLayout(False)
        Me.subTabClen.ResumeLayout(False)
        Me.subTabSumPripl.ResumeLayout(False)
        Me.tabNarok.ResumeLayout(False)
        Me.tabKont.ResumeLayout(False)
        Me.tabPAM.ResumeLayout(False)
        Me.mnuEvidKarta.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
