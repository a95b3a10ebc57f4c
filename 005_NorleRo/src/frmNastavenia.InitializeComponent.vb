Imports SvydoTools.ctlZapFormui

Imports SvydoBas.Rutiny
Imports SvydoBas.Rutiny2
Imports SvydoBas.XMLApp
Imports SvydoBas.XMLSys

Imports AplObj = CalriTro.AplObj

Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit


#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdDirExport = New System.Windows.Forms.Button
        Me.eDirExport = New System.Windows.Forms.TextBox
        Me.DirDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.eSuborXMLDB = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkEmulator = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.eSuborXMLApp = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkAutUpdate = New System.Windows.Forms.CheckBox
        Me.cmdDirUpdate = New System.Windows.Forms.Button
        Me.eDirUpdate = New System.Windows.Forms.TextBox
        Me.cmdSpracLog = New System.Windows.Forms.Button
        Me.eSpracLog = New System.Windows.Forms.TextBox
        Me.chkSpracLog = New System.Windows.Forms.CheckBox
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabApp = New System.Windows.Forms.TabPage
        Me.cmdDirPrikNadcas = New System.Windows.Forms.Button
        Me.eDirPrikNadcas = New System.Windows.Forms.TextBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.cmdSablPrikNadcas = New System.Windows.Forms.Button
        Me.eSablPrikNadcas = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.eDirExportPAM = New System.Windows.Forms.TextBox
        Me.cmdDirExportPAM = New System.Windows.Forms.Button
        Me.Label64 = New System.Windows.Forms.Label
        Me.eLogAutCD = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.cmdLogAutCD = New System.Windows.Forms.Button
        Me.chkProtSpr = New System.Windows.Forms.CheckBox
        Me.eDirBackup = New System.Windows.Forms.TextBox
        Me.cmdDirBackup = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkExcelEn = New System.Windows.Forms.CheckBox
        Me.TabRoz1 = New System.Windows.Forms.TabPage
        Me.chkVyhNadcasAkVypnKD0 = New System.Windows.Forms.CheckBox
        Me.chkNezZapDenNadcas = New System.Windows.Forms.CheckBox
        Me.chkFondPocetPdSv2 = New System.Windows.Forms.CheckBox
        Me.chkVyhLenInOt = New System.Windows.Forms.CheckBox
        Me.chkDenBezPrerChyba = New System.Windows.Forms.CheckBox
        Me.chkSledNadNeNoAkoNo = New System.Windows.Forms.CheckBox
        Me.chkNadcasSoAkoPracDen = New System.Windows.Forms.CheckBox
        Me.chkVyhSvPokAkoSv = New System.Windows.Forms.CheckBox
        Me.chkSledNadcasNedela = New System.Windows.Forms.CheckBox
        Me.chkSledNadcasNo = New System.Windows.Forms.CheckBox
        Me.chkFondPocetPdSv = New System.Windows.Forms.CheckBox
        Me.chkSledNadcasPripl = New System.Windows.Forms.CheckBox
        Me.chkVyhNadcasAkVypn = New System.Windows.Forms.CheckBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.opUplatTolPriplB = New System.Windows.Forms.RadioButton
        Me.opUplatTolPriplA = New System.Windows.Forms.RadioButton
        Me.opUplatTolPriplNie = New System.Windows.Forms.RadioButton
        Me.TabRoz2 = New System.Windows.Forms.TabPage
        Me.chkPrerusNVNieUzav = New System.Windows.Forms.CheckBox
        Me.chkTelepVypoc = New System.Windows.Forms.CheckBox
        Me.ePrerusTelep = New ControlLib.netEditBox
        Me.Label174 = New System.Windows.Forms.Label
        Me.ePrerusNevyhodnotit = New ControlLib.netEditBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.ePrerDochVsetTerm = New ControlLib.netEditBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.ePrerusSukr = New ControlLib.netEditBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.chkPauzaPrekrocUpoz = New System.Windows.Forms.CheckBox
        Me.ePrerusLEK = New ControlLib.netEditBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.ePrerusPrest = New ControlLib.netEditBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.ePrerusPruzDF2min = New ControlLib.netEditBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.ePrerusPruzDF2 = New ControlLib.netEditBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.ePrerBezObm = New ControlLib.netEditBox
        Me.ePrerusSC = New ControlLib.netEditBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.chkPrerusNVZnizNadcKor = New System.Windows.Forms.CheckBox
        Me.chkPrerusNVNevytZapN = New System.Windows.Forms.CheckBox
        Me.ePrerZPredchDnaZ = New ControlLib.netEditBox
        Me.ePrerusPNS = New ControlLib.netEditBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.ePrerusNV = New ControlLib.netEditBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.ePrerusPruzDF = New ControlLib.netEditBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.ePrerusDOV = New ControlLib.netEditBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.chkPrerZPredchDna = New System.Windows.Forms.CheckBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.TabRoz3 = New System.Windows.Forms.TabPage
        Me.chkNadcAktRozdiel = New System.Windows.Forms.CheckBox
        Me.ePruzNevyhPoPovPritZ = New ControlLib.netEditBox
        Me.Label159 = New System.Windows.Forms.Label
        Me.chkZapNadcAkoKlad = New System.Windows.Forms.CheckBox
        Me.chkVyhOtOtChyb = New System.Windows.Forms.CheckBox
        Me.chkVyhOtPreChyb = New System.Windows.Forms.CheckBox
        Me.chkNadcPlanKalFond = New System.Windows.Forms.CheckBox
        Me.chkKladnyRozdPrest = New System.Windows.Forms.CheckBox
        Me.chkRozdielPlanKalFond = New System.Windows.Forms.CheckBox
        Me.chkDoplnPruznaNaFond = New System.Windows.Forms.CheckBox
        Me.chkNekratNocnaPrPrest = New System.Windows.Forms.CheckBox
        Me.chkNekratPopolPrPrest = New System.Windows.Forms.CheckBox
        Me.chkPruzNevyhPoPovPrit = New System.Windows.Forms.CheckBox
        Me.chkVyhPrePreRovnChyb = New System.Windows.Forms.CheckBox
        Me.chkVyhInInChyb = New System.Windows.Forms.CheckBox
        Me.chkVyhAkChybKor = New System.Windows.Forms.CheckBox
        Me.chkVyhPreOtChyb = New System.Windows.Forms.CheckBox
        Me.chkVyhPruzBezKladnyRoz = New System.Windows.Forms.CheckBox
        Me.chkUprOdprBezNadc = New System.Windows.Forms.CheckBox
        Me.TabRoz4 = New System.Windows.Forms.TabPage
        Me.chkKombOtOtPar = New System.Windows.Forms.CheckBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.eKombOtInParPrer = New ControlLib.netEditBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.eKombOtInInt = New ControlLib.netTimeBox
        Me.chkKombOtInPar = New System.Windows.Forms.CheckBox
        Me.chkVyhZostCerpDov2 = New System.Windows.Forms.CheckBox
        Me.chkVyhHZM = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.chkNeodSvPodlaKal = New System.Windows.Forms.CheckBox
        Me.chkNeodSvZnizOdpr = New System.Windows.Forms.CheckBox
        Me.chkNeodSvZnizNahr = New System.Windows.Forms.CheckBox
        Me.chkNeodSvKladNadc = New System.Windows.Forms.CheckBox
        Me.chkNeodSvZnizNePr = New System.Windows.Forms.CheckBox
        Me.chkNeodSvVyh = New System.Windows.Forms.CheckBox
        Me.chkAbsenAkoPozn = New System.Windows.Forms.CheckBox
        Me.chkNeodSvZP = New System.Windows.Forms.CheckBox
        Me.chkVyhDenNE = New System.Windows.Forms.CheckBox
        Me.chkVyhDenNENocna = New System.Windows.Forms.CheckBox
        Me.TabRoz5 = New System.Windows.Forms.TabPage
        Me.Label161 = New System.Windows.Forms.Label
        Me.gridKorDobaPripl = New ControlLib.netBrowseDet
        Me.Label128 = New System.Windows.Forms.Label
        Me.gridIntDoPrerus = New ControlLib.netBrowseDet
        Me.chkVyhPrikazNadcasUpr1 = New System.Windows.Forms.CheckBox
        Me.GroupBox31 = New System.Windows.Forms.GroupBox
        Me.chkDennaDo2DnaNieRovnPr = New System.Windows.Forms.CheckBox
        Me.eDennaDo2DnaPoslCas = New ControlLib.netTimeBox
        Me.chkDennaDo2DnaPoslCPar = New System.Windows.Forms.CheckBox
        Me.eDennaDo2DnaZozPrer = New ControlLib.netEditBox
        Me.chkDennaDo2DnaInePrer = New System.Windows.Forms.CheckBox
        Me.chkDennaDo2Dna = New System.Windows.Forms.CheckBox
        Me.eDennaDo2DnaCas = New ControlLib.netTimeBox
        Me.Label111 = New System.Windows.Forms.Label
        Me.chkDennaDo2DnaC = New System.Windows.Forms.CheckBox
        Me.chkPoslInOt = New System.Windows.Forms.CheckBox
        Me.TabRoz6 = New System.Windows.Forms.TabPage
        Me.eDobyNicOdpr = New ControlLib.netEditBox
        Me.Label169 = New System.Windows.Forms.Label
        Me.eZapNadcKratPriplZoz = New ControlLib.netEditBox
        Me.chkZapNadcKratPriplAN = New System.Windows.Forms.CheckBox
        Me.chkNadcPracDniVik = New System.Windows.Forms.CheckBox
        Me.GroupBox33 = New System.Windows.Forms.GroupBox
        Me.eUpozOdprDobaCas = New System.Windows.Forms.TextBox
        Me.eUpozOdprDobaText = New System.Windows.Forms.TextBox
        Me.eUpozOdprDobaPredmet = New System.Windows.Forms.TextBox
        Me.Label127 = New System.Windows.Forms.Label
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label125 = New System.Windows.Forms.Label
        Me.chkTyzBilancNAM = New System.Windows.Forms.CheckBox
        Me.GroupBox32 = New System.Windows.Forms.GroupBox
        Me.eStrLPr1KodPrer2 = New ControlLib.netEditBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.eStrLPr1KodPrer = New ControlLib.netEditBox
        Me.Label117 = New System.Windows.Forms.Label
        Me.chkTyzBilanc2 = New System.Windows.Forms.CheckBox
        Me.TabRoz7 = New System.Windows.Forms.TabPage
        Me.ePriplNavysMzdZvyh = New ControlLib.netEditBox
        Me.Label160 = New System.Windows.Forms.Label
        Me.eMaxDenNadcasKor = New ControlLib.netTimeBox
        Me.Label154 = New System.Windows.Forms.Label
        Me.chkUprOdprRozdBezNadc = New System.Windows.Forms.CheckBox
        Me.chkNezapPlusRozdTol = New System.Windows.Forms.CheckBox
        Me.chkNahrUpravaNahr = New System.Windows.Forms.CheckBox
        Me.GroupBox39 = New System.Windows.Forms.GroupBox
        Me.gridSpecPripl = New ControlLib.netBrowseDet
        Me.GroupBox38 = New System.Windows.Forms.GroupBox
        Me.eSpecSv1CDPrer = New ControlLib.netEditBox
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.eSpecSv1Datumy = New ControlLib.netEditBox
        Me.Label146 = New System.Windows.Forms.Label
        Me.chkNahrUpravaPruOdpr = New System.Windows.Forms.CheckBox
        Me.chkRozsNadcasNV = New System.Windows.Forms.CheckBox
        Me.chkNadcasKladZap = New System.Windows.Forms.CheckBox
        Me.GroupBox37 = New System.Windows.Forms.GroupBox
        Me.eOfflineRozdNoc = New ControlLib.netTimeBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.eOfflinePredMes = New ControlLib.netEditBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.Label130 = New System.Windows.Forms.Label
        Me.chkNahrUpravaOdpr = New System.Windows.Forms.CheckBox
        Me.TabRoz8 = New System.Windows.Forms.TabPage
        Me.GroupBox44 = New System.Windows.Forms.GroupBox
        Me.eRozsPrerusSumar = New ControlLib.netEditBox
        Me.Label181 = New System.Windows.Forms.Label
        Me.eRozsPrerusZoznam = New ControlLib.netEditBox
        Me.Label180 = New System.Windows.Forms.Label
        Me.TabDoch = New System.Windows.Forms.TabPage
        Me.ePrestTolInt = New ControlLib.netTimeBox
        Me.chkPrestTolPar = New System.Windows.Forms.CheckBox
        Me.chkPrestVzdyCela = New System.Windows.Forms.CheckBox
        Me.ePrestPriCD = New ControlLib.netEditBox
        Me.Label124 = New System.Windows.Forms.Label
        Me.chkPrestAkoSukr = New System.Windows.Forms.CheckBox
        Me.ePrestKratsiInt = New ControlLib.netTimeBox
        Me.chkPrestKratsiPar = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.chkPauzaPoAjNahr = New System.Windows.Forms.CheckBox
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.ePauzaInd2O = New ControlLib.netTimeBox
        Me.ePauzaInd2T = New ControlLib.netTimeBox
        Me.chkPauzaInd2 = New System.Windows.Forms.CheckBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.ePauzaInd1O = New ControlLib.netTimeBox
        Me.ePauzaInd1T = New ControlLib.netTimeBox
        Me.chkPauzaInd1 = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ePauza2x = New ControlLib.netTimeBox
        Me.ePauzaPoOdpracovani = New ControlLib.netTimeBox
        Me.lblPauzaPoOdpr = New System.Windows.Forms.Label
        Me.chkPauzaAjIneNahr = New System.Windows.Forms.CheckBox
        Me.chkPauzaAjIneOdprac = New System.Windows.Forms.CheckBox
        Me.chkPauzaAjIneNeodprac = New System.Windows.Forms.CheckBox
        Me.chkSkutPauza = New System.Windows.Forms.CheckBox
        Me.TabParamPD = New System.Windows.Forms.TabPage
        Me.eDPevNekrat1Cas = New ControlLib.netTimeBox
        Me.chkDPevNekrat1 = New System.Windows.Forms.CheckBox
        Me.chkDMaxDlzkaNahr = New System.Windows.Forms.CheckBox
        Me.chkDMaxNadcasAjPreOdpr = New System.Windows.Forms.CheckBox
        Me.chkDMinNadcasAjPreOdpr = New System.Windows.Forms.CheckBox
        Me.chkPruzNadcMoznPrit = New System.Windows.Forms.CheckBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.opKlzPrvyPrichod = New System.Windows.Forms.RadioButton
        Me.opKlzFiktivne = New System.Windows.Forms.RadioButton
        Me.TabPrava = New System.Windows.Forms.TabPage
        Me.chkPrPVedeEvidZamBO = New System.Windows.Forms.CheckBox
        Me.chkPrPVedeEvidZam = New System.Windows.Forms.CheckBox
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.chkPPVLenZaklUdaje = New System.Windows.Forms.CheckBox
        Me.grVedCis = New System.Windows.Forms.GroupBox
        Me.chkPrPVedCisNastNadc = New System.Windows.Forms.CheckBox
        Me.chkPrPVedCisVytvUzav = New System.Windows.Forms.CheckBox
        Me.chkPrPVedCisExpPAM = New System.Windows.Forms.CheckBox
        Me.chkPrPVedCisVybOrg = New System.Windows.Forms.CheckBox
        Me.chkPrPVedCisEvZam = New System.Windows.Forms.CheckBox
        Me.chkPrPVedObmCis = New System.Windows.Forms.CheckBox
        Me.chkPrPZoznam = New System.Windows.Forms.CheckBox
        Me.opPrPVedOS = New System.Windows.Forms.RadioButton
        Me.opPrPVedSZ = New System.Windows.Forms.RadioButton
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.chkPPVBezVytvUzav = New System.Windows.Forms.CheckBox
        Me.chkPPVBezExpPAM = New System.Windows.Forms.CheckBox
        Me.chkPPVBezNastNadc = New System.Windows.Forms.CheckBox
        Me.chkPPVBezEviPrer = New System.Windows.Forms.CheckBox
        Me.chkPPVBezEviZam = New System.Windows.Forms.CheckBox
        Me.eZamEvidovanieCD = New ControlLib.netEditBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabParamPK = New System.Windows.Forms.TabPage
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.chkKalZaokNiePriFikt = New System.Windows.Forms.CheckBox
        Me.chkKalZaokPrerUprOdp = New System.Windows.Forms.CheckBox
        Me.chkKalZaokObd = New System.Windows.Forms.CheckBox
        Me.chkZobrZaokPrOd = New System.Windows.Forms.CheckBox
        Me.chkKalZaokLenKladny = New System.Windows.Forms.CheckBox
        Me.chkKalZaokNiePripl = New System.Windows.Forms.CheckBox
        Me.chkKalZaokNieNadcas = New System.Windows.Forms.CheckBox
        Me.chkKalZaokNieOdpr = New System.Windows.Forms.CheckBox
        Me.chkKalZaokOTStred = New System.Windows.Forms.CheckBox
        Me.TabParamPK2 = New System.Windows.Forms.TabPage
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.chkAutPriradO20 = New System.Windows.Forms.CheckBox
        Me.opAutDobaInPred = New System.Windows.Forms.RadioButton
        Me.eAutPriradNulFondKod = New ControlLib.netEditBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.opAutDobaAlg = New System.Windows.Forms.RadioButton
        Me.eAutPriradInterval = New ControlLib.netTimeBox
        Me.chkAutPriradPreCD = New System.Windows.Forms.CheckBox
        Me.chkAutPriradNocInOt = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.chkAutPriradNieFond0 = New System.Windows.Forms.CheckBox
        Me.chkAutPriradNulFondNSv = New System.Windows.Forms.CheckBox
        Me.chkAutPriradNulFond = New System.Windows.Forms.CheckBox
        Me.chkAutPriradLenPD = New System.Windows.Forms.CheckBox
        Me.opAutDobaOutIn = New System.Windows.Forms.RadioButton
        Me.opAutDobaInOut = New System.Windows.Forms.RadioButton
        Me.opAutDobaLenIn = New System.Windows.Forms.RadioButton
        Me.TabTrans = New System.Windows.Forms.TabPage
        Me.lblZaltaZodi = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.eZaltaZo = New System.Windows.Forms.TextBox
        Me.cmdZaltaZo = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabCDPD = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opFondKal = New System.Windows.Forms.RadioButton
        Me.opFondDoba = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ePDPoslVzdy = New ControlLib.netEditBox
        Me.Label170 = New System.Windows.Forms.Label
        Me.chkPDPruzLenJadro = New System.Windows.Forms.CheckBox
        Me.ePDPocasDna = New ControlLib.netEditBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.chkCDJadroPruzOdpPres = New System.Windows.Forms.CheckBox
        Me.ePDInOut = New ControlLib.netEditBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.eCDJadroPruz = New ControlLib.netEditBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.ePoldenPrer = New ControlLib.netEditBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkCD00 = New System.Windows.Forms.CheckBox
        Me.chkCDBezDobyPodlaKal = New System.Windows.Forms.CheckBox
        Me.chkPDOpravaOdpr = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.eZmenyCDDalsiDen = New ControlLib.netEditBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.chkAutCDPredch = New System.Windows.Forms.CheckBox
        Me.ePrerDoplnCDPdBezSv = New ControlLib.netEditBox
        Me.lblPrerDoplnCDPdBezSv = New System.Windows.Forms.Label
        Me.ePrerDoplnCDPoPiSv = New ControlLib.netEditBox
        Me.lblPrerDoplnCDPoPiSv = New System.Windows.Forms.Label
        Me.ePrerDoplnCDKazdyDen = New ControlLib.netEditBox
        Me.lblPrerDoplnCDKazdyDen = New System.Windows.Forms.Label
        Me.eZamCD = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPaM = New System.Windows.Forms.TabPage
        Me.TabSubPAM = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkPAMVsetkyPolNadc = New System.Windows.Forms.CheckBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.ePAMSAPInyDov = New ControlLib.netEditBox
        Me.chkPAMZapNahrSvSAP = New System.Windows.Forms.CheckBox
        Me.chkPAMBezPotvrd = New System.Windows.Forms.CheckBox
        Me.ePAMIdentFirma = New ControlLib.netEditBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.chkPAMRozOsCislo = New System.Windows.Forms.CheckBox
        Me.cmdPAMprerus = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.GridPAM = New ControlLib.netBrowseDet
        Me.ePAMKodOdb = New ControlLib.netEditBox
        Me.lblPAMKodOdb = New System.Windows.Forms.Label
        Me.chkPAMZnizOdprNadcUzav = New System.Windows.Forms.CheckBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.pnlPAMmain = New System.Windows.Forms.Panel
        Me.pnlPAM = New System.Windows.Forms.Panel
        Me.ePAMNadcPreplPrPok = New ControlLib.netEditBox
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label165 = New System.Windows.Forms.Label
        Me.ePAMNadcPreplPracDni = New ControlLib.netEditBox
        Me.ePAMFondDen = New ControlLib.netEditBox
        Me.Label156 = New System.Windows.Forms.Label
        Me.Label162 = New System.Windows.Forms.Label
        Me.Label163 = New System.Windows.Forms.Label
        Me.Label157 = New System.Windows.Forms.Label
        Me.ePAMNadcAktMes = New ControlLib.netEditBox
        Me.Label149 = New System.Windows.Forms.Label
        Me.Label150 = New System.Windows.Forms.Label
        Me.ePAMMzNe = New ControlLib.netEditBox
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.ePAMMzSo = New ControlLib.netEditBox
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.ePAMNadcSvPp2 = New ControlLib.netEditBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.ePAMNadcSo = New ControlLib.netEditBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.ePAMOdprCezSv = New ControlLib.netEditBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.ePAMOdpracNe = New ControlLib.netEditBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.ePAMOdpracSo = New ControlLib.netEditBox
        Me.ePAMNeodpSv = New ControlLib.netEditBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.ePAMNadcNoPrip = New ControlLib.netEditBox
        Me.ePAMNadcNe = New ControlLib.netEditBox
        Me.ePAMNadcPp = New ControlLib.netEditBox
        Me.ePAMNadcSv = New ControlLib.netEditBox
        Me.ePAMNadcPracDni = New ControlLib.netEditBox
        Me.ePAMNadcPrenos = New ControlLib.netEditBox
        Me.ePAMNadcPrepl = New ControlLib.netEditBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.ePAMNadcCel = New ControlLib.netEditBox
        Me.ePAMMzSv = New ControlLib.netEditBox
        Me.ePAMMzPp = New ControlLib.netEditBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.ePAMNoPripl = New ControlLib.netEditBox
        Me.ePAMPpPripl = New ControlLib.netEditBox
        Me.ePAMOdpracSvPp = New ControlLib.netEditBox
        Me.ePAMOdpracPp = New ControlLib.netEditBox
        Me.ePAMOdpracSv = New ControlLib.netEditBox
        Me.ePAMFond = New ControlLib.netEditBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ePAMNeexpSkup = New ControlLib.netEditBox
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.gridNeexportPAM = New ControlLib.netBrowseDet
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ePAM02PlusPrer = New ControlLib.netEditBox
        Me.Label166 = New System.Windows.Forms.Label
        Me.ePAM01PlusPrer = New ControlLib.netEditBox
        Me.Label167 = New System.Windows.Forms.Label
        Me.gridAthos = New ControlLib.netBrowseDet
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.gridPamNahrad = New ControlLib.netBrowseDet
        Me.TabExcel = New System.Windows.Forms.TabPage
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.opExcelImportJET = New System.Windows.Forms.RadioButton
        Me.opExcelImportACE = New System.Windows.Forms.RadioButton
        Me.eExcelJednCas = New ControlLib.netTimeBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.numExcFontV = New System.Windows.Forms.NumericUpDown
        Me.opExcFontVNas = New System.Windows.Forms.RadioButton
        Me.opExcFontVStd = New System.Windows.Forms.RadioButton
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.cboExcFontN = New System.Windows.Forms.ComboBox
        Me.opExcFontNAN = New System.Windows.Forms.RadioButton
        Me.opExcFontNStd = New System.Windows.Forms.RadioButton
        Me.numExcelPocDesM = New System.Windows.Forms.NumericUpDown
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabTlac = New System.Windows.Forms.TabPage
        Me.TabSubTZ = New System.Windows.Forms.TabControl
        Me.TabSubTZ0 = New System.Windows.Forms.TabPage
        Me.chkTlacPoradieOsCislo = New System.Windows.Forms.CheckBox
        Me.chkTlacDatumCas = New System.Windows.Forms.CheckBox
        Me.eTlacPata1 = New ControlLib.netEditBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.eTOkrajBottom = New ControlLib.netEditBox
        Me.eTOkrajRight = New ControlLib.netEditBox
        Me.eTOkrajLeft = New ControlLib.netEditBox
        Me.eTOkrajTop = New ControlLib.netEditBox
        Me.chkT2TlacOrgUtvar = New System.Windows.Forms.CheckBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TabSubTZ1 = New System.Windows.Forms.TabPage
        Me.chkFT1IntDoba = New System.Windows.Forms.CheckBox
        Me.chkT1ZoznPrerus = New System.Windows.Forms.CheckBox
        Me.chkFT1IntPovPrest = New System.Windows.Forms.CheckBox
        Me.chkT1DatumDD = New System.Windows.Forms.CheckBox
        Me.chkT1VacsiFontMO = New System.Windows.Forms.CheckBox
        Me.chkT1TlacFuncZam = New System.Windows.Forms.CheckBox
        Me.chkT1TlacPracDoba = New System.Windows.Forms.CheckBox
        Me.gridTlac1 = New ControlLib.netBrowseDet
        Me.chkT1TlacMzdZvyh = New System.Windows.Forms.CheckBox
        Me.chkT1TlacRozp = New System.Windows.Forms.CheckBox
        Me.chkT1TlacPriznKor = New System.Windows.Forms.CheckBox
        Me.chkT1TlacPriznOpr = New System.Windows.Forms.CheckBox
        Me.chkT1TlacNahr = New System.Windows.Forms.CheckBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.eT1TlacPozn400 = New System.Windows.Forms.TextBox
        Me.chkT1TlacPozn400 = New System.Windows.Forms.CheckBox
        Me.picNahlad = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.cboT1MedzeraDP = New System.Windows.Forms.ComboBox
        Me.opT1NaSirku = New System.Windows.Forms.RadioButton
        Me.opT1NaVysku = New System.Windows.Forms.RadioButton
        Me.grTlac1FP = New System.Windows.Forms.GroupBox
        Me.opT1FarbaPiPo1 = New System.Windows.Forms.RadioButton
        Me.opT1FarbaPiPo0 = New System.Windows.Forms.RadioButton
        Me.lblT1FSVPPu = New System.Windows.Forms.Label
        Me.lblT1FSVu = New System.Windows.Forms.Label
        Me.cmdT1FSVPP = New System.Windows.Forms.Button
        Me.cmdT1FSV = New System.Windows.Forms.Button
        Me.lblT1FSVPP = New System.Windows.Forms.Label
        Me.lblT1FSV = New System.Windows.Forms.Label
        Me.lblT1FPP = New System.Windows.Forms.Label
        Me.cmdT1FPP = New System.Windows.Forms.Button
        Me.lblT1FPPu = New System.Windows.Forms.Label
        Me.chkT1TlacPoznZam = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cboT1FontVelkost = New System.Windows.Forms.ComboBox
        Me.cboT1FontName = New System.Windows.Forms.ComboBox
        Me.TabSubTZ2 = New System.Windows.Forms.TabPage
        Me.chkT2TlacSvPp = New System.Windows.Forms.CheckBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.gridTlac2 = New ControlLib.netBrowseDet
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.opT2FontArialNarrow = New System.Windows.Forms.RadioButton
        Me.opT2FontArial = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.opT2Pismo6 = New System.Windows.Forms.RadioButton
        Me.opT2Pismo7 = New System.Windows.Forms.RadioButton
        Me.opT2Pismo8 = New System.Windows.Forms.RadioButton
        Me.chkT2TlacOsCislo = New System.Windows.Forms.CheckBox
        Me.TabEmail = New System.Windows.Forms.TabPage
        Me.TabSubEmail = New System.Windows.Forms.TabControl
        Me.tabSubEmailLoc = New System.Windows.Forms.TabPage
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.eMailPortTyp = New System.Windows.Forms.TextBox
        Me.chkMailUseSSL = New System.Windows.Forms.CheckBox
        Me.eMailPort = New System.Windows.Forms.TextBox
        Me.Label140 = New System.Windows.Forms.Label
        Me.chkMailOver = New System.Windows.Forms.CheckBox
        Me.eMailOdos = New System.Windows.Forms.TextBox
        Me.lblMailOdos = New System.Windows.Forms.Label
        Me.eMailSMTP = New System.Windows.Forms.TextBox
        Me.lblMailSMTP = New System.Windows.Forms.Label
        Me.cmdTestMail = New System.Windows.Forms.Button
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.eMailOverKonto = New System.Windows.Forms.TextBox
        Me.eMailOverPwd = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.eMailOSChyby = New System.Windows.Forms.TextBox
        Me.lblMailPrehPrit = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.eMailPrehPrit = New System.Windows.Forms.TextBox
        Me.eMailPrehNeskPrich = New System.Windows.Forms.TextBox
        Me.Label116 = New System.Windows.Forms.Label
        Me.tabSubEmailSys = New System.Windows.Forms.TabPage
        Me.GroupBox41 = New System.Windows.Forms.GroupBox
        Me.Label179 = New System.Windows.Forms.Label
        Me.opMailSysTypNetMail = New System.Windows.Forms.RadioButton
        Me.opMailSysTypWebMail = New System.Windows.Forms.RadioButton
        Me.chkMailSysUseSSL = New System.Windows.Forms.CheckBox
        Me.eMailSysPort = New System.Windows.Forms.TextBox
        Me.Label172 = New System.Windows.Forms.Label
        Me.chkMailSysOver = New System.Windows.Forms.CheckBox
        Me.eMailSysOdos = New System.Windows.Forms.TextBox
        Me.lblMailSysOdos = New System.Windows.Forms.Label
        Me.eMailSysSMTP = New System.Windows.Forms.TextBox
        Me.lblMailSysSMTP = New System.Windows.Forms.Label
        Me.cmdTestMailSys = New System.Windows.Forms.Button
        Me.GroupBox42 = New System.Windows.Forms.GroupBox
        Me.eMailSysOverKonto = New System.Windows.Forms.TextBox
        Me.eMailSysOverPwd = New System.Windows.Forms.TextBox
        Me.Label175 = New System.Windows.Forms.Label
        Me.Label176 = New System.Windows.Forms.Label
        Me.tabSubEmailNastav = New System.Windows.Forms.TabPage
        Me.GroupBox43 = New System.Windows.Forms.GroupBox
        Me.Label173 = New System.Windows.Forms.Label
        Me.eNotifPrerSchval = New ControlLib.netEditBox
        Me.eNotifPrerZiad = New ControlLib.netEditBox
        Me.Label178 = New System.Windows.Forms.Label
        Me.TabZobraz1 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.tabZobr1 = New System.Windows.Forms.TabPage
        Me.chkZobrazTyzd4M = New System.Windows.Forms.CheckBox
        Me.Label143 = New System.Windows.Forms.Label
        Me.cmdMDIbcolor = New System.Windows.Forms.Button
        Me.lblMDIbcolor = New System.Windows.Forms.Label
        Me.eNazovDB = New System.Windows.Forms.TextBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.chkZobrazPrerusSek = New System.Windows.Forms.CheckBox
        Me.chkZobrazZaZamOrg = New System.Windows.Forms.CheckBox
        Me.chkZobrazVymazPrerus = New System.Windows.Forms.CheckBox
        Me.chkTitulyZaMenom = New System.Windows.Forms.CheckBox
        Me.chkZobrazTyzdDoch = New System.Windows.Forms.CheckBox
        Me.chkVedCisPredchMesiac = New System.Windows.Forms.CheckBox
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.opCamTypCAM = New System.Windows.Forms.RadioButton
        Me.opCamTypFTP = New System.Windows.Forms.RadioButton
        Me.Label155 = New System.Windows.Forms.Label
        Me.eCamWebServer = New ControlLib.netEditBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.tabZobr7 = New System.Windows.Forms.TabPage
        Me.eNezobOrgDoch = New ControlLib.netEditBox
        Me.Label151 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.opSumarPrerUzavZoz = New System.Windows.Forms.RadioButton
        Me.opSumarPrerUzavInd = New System.Windows.Forms.RadioButton
        Me.gridSumarPrerUzav = New ControlLib.netBrowseDet
        Me.tabZobr2 = New System.Windows.Forms.TabPage
        Me.eNezobOrgPrit = New ControlLib.netEditBox
        Me.Label109 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkPritLenPritNepritVed = New System.Windows.Forms.CheckBox
        Me.chkPritZobrPrerus = New System.Windows.Forms.CheckBox
        Me.chkPritLenPritNeprit = New System.Windows.Forms.CheckBox
        Me.chkPritZobrSkup = New System.Windows.Forms.CheckBox
        Me.chkPritZobrOrg = New System.Windows.Forms.CheckBox
        Me.chkPritZobrVedInOt = New System.Windows.Forms.CheckBox
        Me.chkPritVedLenPodr = New System.Windows.Forms.CheckBox
        Me.chkPritZobrPrCinn = New System.Windows.Forms.CheckBox
        Me.chkPritZobrPodlaVyh = New System.Windows.Forms.CheckBox
        Me.chkPritZobrTel = New System.Windows.Forms.CheckBox
        Me.chkPritZobrOsCislo = New System.Windows.Forms.CheckBox
        Me.chkPritZobrSnimac = New System.Windows.Forms.CheckBox
        Me.chkPritZobrZamZak = New System.Windows.Forms.CheckBox
        Me.chkPritZobrNeakt = New System.Windows.Forms.CheckBox
        Me.chkPritZobrZamInOt = New System.Windows.Forms.CheckBox
        Me.chkPritZobrNepDoby = New System.Windows.Forms.CheckBox
        Me.tabZobr3 = New System.Windows.Forms.TabPage
        Me.chkOknoNadcasUzav = New System.Windows.Forms.CheckBox
        Me.chkZobrazSledNadcas = New System.Windows.Forms.CheckBox
        Me.GroupBox40 = New System.Windows.Forms.GroupBox
        Me.chkZobrazOknoKorPripl = New System.Windows.Forms.CheckBox
        Me.chkZobrazPocPrerVKor = New System.Windows.Forms.CheckBox
        Me.chkZobrazRozpisNeod = New System.Windows.Forms.CheckBox
        Me.chkZobrazUpozChyby = New System.Windows.Forms.CheckBox
        Me.chkOknoNadcasPlusMiMes = New System.Windows.Forms.CheckBox
        Me.GroupBox30 = New System.Windows.Forms.GroupBox
        Me.chkUzaZobrUzav = New System.Windows.Forms.CheckBox
        Me.chkUzaZobrProt = New System.Windows.Forms.CheckBox
        Me.chkZobrazSumPoPripl = New System.Windows.Forms.CheckBox
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.opFilterDoch1 = New System.Windows.Forms.RadioButton
        Me.opFilterDoch0 = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.chkZobrazNadcas2 = New System.Windows.Forms.CheckBox
        Me.chkZobrazNadcasNV = New System.Windows.Forms.CheckBox
        Me.chkZobrazOdprBezNadc = New System.Windows.Forms.CheckBox
        Me.chkZobrazUzav = New System.Windows.Forms.CheckBox
        Me.chkOknoNadcasNV = New System.Windows.Forms.CheckBox
        Me.tabZobr5 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkZobrazPovDoba = New System.Windows.Forms.CheckBox
        Me.eKorDobyMenuDoby = New ControlLib.netEditBox
        Me.Label168 = New System.Windows.Forms.Label
        Me.chkKorDobyMenuKal = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label134 = New System.Windows.Forms.Label
        Me.opZobrazMZvSoNe = New System.Windows.Forms.RadioButton
        Me.opZobrazMZvPp = New System.Windows.Forms.RadioButton
        Me.chkCasInLenOdprac = New System.Windows.Forms.CheckBox
        Me.chkZobrazNeod = New System.Windows.Forms.CheckBox
        Me.chkZobrTrvanieSv = New System.Windows.Forms.CheckBox
        Me.chkAutDochZobrInOt = New System.Windows.Forms.CheckBox
        Me.chkZobrazPMKD = New System.Windows.Forms.CheckBox
        Me.chkZobrazOdpr3 = New System.Windows.Forms.CheckBox
        Me.chkZobrazOdpr2 = New System.Windows.Forms.CheckBox
        Me.chkZobrazNahr = New System.Windows.Forms.CheckBox
        Me.chkZobrazOdpr1 = New System.Windows.Forms.CheckBox
        Me.chkZobrazMZ = New System.Windows.Forms.CheckBox
        Me.chkZobrazNoPripl = New System.Windows.Forms.CheckBox
        Me.chkManualEvid = New System.Windows.Forms.CheckBox
        Me.chkZobrazPoPripl = New System.Windows.Forms.CheckBox
        Me.chkZobrazOdpracPrac = New System.Windows.Forms.CheckBox
        Me.chkZobrazNadRozd = New System.Windows.Forms.CheckBox
        Me.chkUpozNevyhPoslPrer = New System.Windows.Forms.CheckBox
        Me.tabZobr4 = New System.Windows.Forms.TabPage
        Me.chkZamStrSys = New System.Windows.Forms.CheckBox
        Me.chkZamFilterSoSprac = New System.Windows.Forms.CheckBox
        Me.ePrerusZamEditNarok = New ControlLib.netEditBox
        Me.Label145 = New System.Windows.Forms.Label
        Me.eNezobOrg = New ControlLib.netEditBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.chkZZTol = New System.Windows.Forms.CheckBox
        Me.chkZZVyh = New System.Windows.Forms.CheckBox
        Me.chkZZObm = New System.Windows.Forms.CheckBox
        Me.chkZZVyst = New System.Windows.Forms.CheckBox
        Me.chkZZNast = New System.Windows.Forms.CheckBox
        Me.chkZZSkup = New System.Windows.Forms.CheckBox
        Me.chkZZOrg = New System.Windows.Forms.CheckBox
        Me.chkBezDatVyst = New System.Windows.Forms.CheckBox
        Me.tabZobr6 = New System.Windows.Forms.TabPage
        Me.GroupBox35 = New System.Windows.Forms.GroupBox
        Me.chkIP5PrepDni = New System.Windows.Forms.CheckBox
        Me.ePrerusIP6 = New ControlLib.netEditBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.cmdFarbaIPpoz = New System.Windows.Forms.Button
        Me.lblFarbaIPpozf = New System.Windows.Forms.Label
        Me.lblFarbaIPpoz = New System.Windows.Forms.Label
        Me.cmdFarbaIPpis = New System.Windows.Forms.Button
        Me.lblFarbaIPpisf = New System.Windows.Forms.Label
        Me.lblFarbaIPpis = New System.Windows.Forms.Label
        Me.tabZobr8 = New System.Windows.Forms.TabPage
        Me.eElZiadPrer = New ControlLib.netEditBox
        Me.Label177 = New System.Windows.Forms.Label
        Me.Label171 = New System.Windows.Forms.Label
        Me.gridElZiadPozn = New ControlLib.netBrowseDet
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.chkT240Rozdiel1 = New System.Windows.Forms.CheckBox
        Me.TabEmul = New System.Windows.Forms.TabPage
        Me.chkEmulatorAdres = New System.Windows.Forms.CheckBox
        Me.chkPovolEmulatorVed = New System.Windows.Forms.CheckBox
        Me.chkPovolEmulWebCam = New System.Windows.Forms.CheckBox
        Me.chkEmulatorEvid = New System.Windows.Forms.CheckBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.eEmulatorZoznam3 = New ControlLib.netEditBox
        Me.eEmulatorZoznam2 = New ControlLib.netEditBox
        Me.eEmulatorZoznam1 = New ControlLib.netEditBox
        Me.chkEmulatorZoznamOkr3 = New System.Windows.Forms.CheckBox
        Me.chkEmulatorZoznamOkr2 = New System.Windows.Forms.CheckBox
        Me.chkEmulatorZoznamOkr1 = New System.Windows.Forms.CheckBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.TabSpr = New System.Windows.Forms.TabPage
        Me.cmdLDAP = New System.Windows.Forms.Button
        Me.Label153 = New System.Windows.Forms.Label
        Me.eLDAP = New System.Windows.Forms.TextBox
        Me.ePlanCDzoz = New ControlLib.netEditBox
        Me.chkLDAP = New System.Windows.Forms.CheckBox
        Me.eCisloKartyReader = New ControlLib.netEditBox
        Me.Label152 = New System.Windows.Forms.Label
        Me.chkDomenaPovol = New System.Windows.Forms.CheckBox
        Me.chkSchvalPlanPrerus = New System.Windows.Forms.CheckBox
        Me.chkPlanCDDelPokrCD = New System.Windows.Forms.CheckBox
        Me.chkDelZamDeakt = New System.Windows.Forms.CheckBox
        Me.chkCheckVerAPV = New System.Windows.Forms.CheckBox
        Me.chkZmenyParUzav = New System.Windows.Forms.CheckBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.eCmdTimeout = New ControlLib.netEditBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.chkPlanCD = New System.Windows.Forms.CheckBox
        Me.chkDelVstDeakt = New System.Windows.Forms.CheckBox
        Me.chkWarnNoTrans = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkPrenosKarietVer = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.opKartAuto = New System.Windows.Forms.RadioButton
        Me.opKartUpoz = New System.Windows.Forms.RadioButton
        Me.cboZalDB = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.eCisloKarty = New ControlLib.netEditBox
        Me.chkPovolElZiadosti = New System.Windows.Forms.CheckBox
        Me.TabSpr2 = New System.Windows.Forms.TabPage
        Me.cmdSprDirSablonyExcel = New System.Windows.Forms.Button
        Me.eSprDirSablonyExcel = New System.Windows.Forms.TextBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.GroupBox36 = New System.Windows.Forms.GroupBox
        Me.eAutZakOprPredX1Cas = New ControlLib.netTimeBox
        Me.eAutZakOprPredX1Den = New ControlLib.netEditBox
        Me.opAutZakOprPredX1 = New System.Windows.Forms.RadioButton
        Me.opAutZakOprPredZiadne = New System.Windows.Forms.RadioButton
        Me.TabSZ = New System.Windows.Forms.TabPage
        Me.ePrerusUkoncSZ = New ControlLib.netEditBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.TabStrListky = New System.Windows.Forms.TabPage
        Me.chkStrListkyVzdyPrDen = New System.Windows.Forms.CheckBox
        Me.chkStrListkyAutCezSv = New System.Windows.Forms.CheckBox
        Me.chkStrListkyBezSoNe = New System.Windows.Forms.CheckBox
        Me.chkStrListkyBezSv = New System.Windows.Forms.CheckBox
        Me.eStrListkyOdprBezPrer = New ControlLib.netEditBox
        Me.eStrListkyOdprCas = New ControlLib.netTimeBox
        Me.Label141 = New System.Windows.Forms.Label
        Me.chkStravneListky = New System.Windows.Forms.CheckBox
        Me.ePrerusStrSys = New ControlLib.netEditBox
        Me.eStrListkyFondCas = New ControlLib.netTimeBox
        Me.chkStrListkyFondOp = New System.Windows.Forms.CheckBox
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.eStrListkyOdpr2Cas = New ControlLib.netTimeBox
        Me.chkStrListkyOdpr2Op = New System.Windows.Forms.CheckBox
        Me.chkStrListkyOdprOp = New System.Windows.Forms.CheckBox
        Me.ePrerusPrechod = New ControlLib.netEditBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.chkSledNadcasPp = New System.Windows.Forms.CheckBox
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgAnoNie = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabApp.SuspendLayout()
        Me.TabRoz1.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.TabRoz2.SuspendLayout()
        Me.TabRoz3.SuspendLayout()
        Me.TabRoz4.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabRoz5.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.TabRoz6.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.TabRoz7.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.TabRoz8.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.TabDoch.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabParamPD.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPrava.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.grVedCis.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.TabParamPK.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabParamPK2.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabTrans.SuspendLayout()
        Me.TabCDPD.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPaM.SuspendLayout()
        Me.TabSubPAM.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlPAMmain.SuspendLayout()
        Me.pnlPAM.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabExcel.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        CType(Me.numExcFontV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox20.SuspendLayout()
        CType(Me.numExcelPocDesM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTlac.SuspendLayout()
        Me.TabSubTZ.SuspendLayout()
        Me.TabSubTZ0.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabSubTZ1.SuspendLayout()
        CType(Me.picNahlad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.grTlac1FP.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabSubTZ2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabEmail.SuspendLayout()
        Me.TabSubEmail.SuspendLayout()
        Me.tabSubEmailLoc.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.tabSubEmailSys.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.tabSubEmailNastav.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.TabZobraz1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tabZobr1.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.tabZobr7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tabZobr2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabZobr3.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tabZobr5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabZobr4.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.tabZobr6.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.tabZobr8.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabEmul.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.TabSpr.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabSpr2.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.TabSZ.SuspendLayout()
        Me.TabStrListky.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Adresár pre export a výstupy"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDirExport
        '
        Me.cmdDirExport.Image = CType(resources.GetObject("cmdDirExport.Image"), System.Drawing.Image)
        Me.cmdDirExport.Location = New System.Drawing.Point(674, 16)
        Me.cmdDirExport.Name = "cmdDirExport"
        Me.cmdDirExport.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirExport.TabIndex = 1
        '
        'eDirExport
        '
        Me.eDirExport.Location = New System.Drawing.Point(380, 17)
        Me.eDirExport.MaxLength = 100
        Me.eDirExport.Name = "eDirExport"
        Me.eDirExport.ReadOnly = True
        Me.eDirExport.Size = New System.Drawing.Size(288, 20)
        Me.eDirExport.TabIndex = 0
        Me.eDirExport.TabStop = False
        '
        'DirDialog
        '
        Me.DirDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'eSuborXMLDB
        '
        Me.eSuborXMLDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eSuborXMLDB.Location = New System.Drawing.Point(216, 494)
        Me.eSuborXMLDB.MaxLength = 100
        Me.eSuborXMLDB.Name = "eSuborXMLDB"
        Me.eSuborXMLDB.ReadOnly = True
        Me.eSuborXMLDB.Size = New System.Drawing.Size(400, 20)
        Me.eSuborXMLDB.TabIndex = 27
        Me.eSuborXMLDB.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(24, 494)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Systémový konfiguračný XML súbor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEmulator
        '
        Me.chkEmulator.Location = New System.Drawing.Point(16, 16)
        Me.chkEmulator.Name = "chkEmulator"
        Me.chkEmulator.Size = New System.Drawing.Size(168, 20)
        Me.chkEmulator.TabIndex = 3
        Me.chkEmulator.Text = "Zakázaný emulátor"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(216, 20)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Počet znakov pre číslo prístupovej karty"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSuborXMLApp
        '
        Me.eSuborXMLApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eSuborXMLApp.Location = New System.Drawing.Point(216, 518)
        Me.eSuborXMLApp.MaxLength = 100
        Me.eSuborXMLApp.Name = "eSuborXMLApp"
        Me.eSuborXMLApp.ReadOnly = True
        Me.eSuborXMLApp.Size = New System.Drawing.Size(400, 20)
        Me.eSuborXMLApp.TabIndex = 32
        Me.eSuborXMLApp.TabStop = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(24, 518)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 20)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Aplikačný konfiguračný XML súbor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutUpdate
        '
        Me.chkAutUpdate.Location = New System.Drawing.Point(16, 88)
        Me.chkAutUpdate.Name = "chkAutUpdate"
        Me.chkAutUpdate.Size = New System.Drawing.Size(312, 20)
        Me.chkAutUpdate.TabIndex = 4
        Me.chkAutUpdate.Text = "Automatická inštalácia novej verzie aplikácie z adresára"
        '
        'cmdDirUpdate
        '
        Me.cmdDirUpdate.Image = CType(resources.GetObject("cmdDirUpdate.Image"), System.Drawing.Image)
        Me.cmdDirUpdate.Location = New System.Drawing.Point(674, 87)
        Me.cmdDirUpdate.Name = "cmdDirUpdate"
        Me.cmdDirUpdate.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirUpdate.TabIndex = 6
        '
        'eDirUpdate
        '
        Me.eDirUpdate.Location = New System.Drawing.Point(380, 88)
        Me.eDirUpdate.MaxLength = 100
        Me.eDirUpdate.Name = "eDirUpdate"
        Me.eDirUpdate.ReadOnly = True
        Me.eDirUpdate.Size = New System.Drawing.Size(288, 20)
        Me.eDirUpdate.TabIndex = 5
        Me.eDirUpdate.TabStop = False
        '
        'cmdSpracLog
        '
        Me.cmdSpracLog.Image = CType(resources.GetObject("cmdSpracLog.Image"), System.Drawing.Image)
        Me.cmdSpracLog.Location = New System.Drawing.Point(674, 111)
        Me.cmdSpracLog.Name = "cmdSpracLog"
        Me.cmdSpracLog.Size = New System.Drawing.Size(24, 20)
        Me.cmdSpracLog.TabIndex = 9
        '
        'eSpracLog
        '
        Me.eSpracLog.Location = New System.Drawing.Point(380, 112)
        Me.eSpracLog.MaxLength = 100
        Me.eSpracLog.Name = "eSpracLog"
        Me.eSpracLog.ReadOnly = True
        Me.eSpracLog.Size = New System.Drawing.Size(288, 20)
        Me.eSpracLog.TabIndex = 8
        Me.eSpracLog.TabStop = False
        '
        'chkSpracLog
        '
        Me.chkSpracLog.Location = New System.Drawing.Point(16, 112)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
    End Sub

#End Region

End Class
