Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZam))
        Me.gridDennyPrehlad = New ControlLib.netBrowseDet()
        Me.imlVyhodnotenie = New System.Windows.Forms.ImageList(Me.components)
        Me.tabDoch = New System.Windows.Forms.TabControl()
        Me.tabVyhodnot = New System.Windows.Forms.TabPage()
        Me.lblNadcasNoPriplL = New System.Windows.Forms.Label()
        Me.pnlUpozNevygKal = New System.Windows.Forms.Panel()
        Me.cmdSkrytUpozNevygKal = New System.Windows.Forms.Button()
        Me.lblUpozNevygKal2 = New System.Windows.Forms.Label()
        Me.lblUpozNevygKal1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStravListky = New System.Windows.Forms.Label()
        Me.lblStravListkyL = New System.Windows.Forms.Label()
        Me.lblNadcasAktMesiac = New System.Windows.Forms.Label()
        Me.lblNadcasAktMesiacL = New System.Windows.Forms.Label()
        Me.NetShadowLine6 = New ControlLib.netShadowLine()
        Me.lblFondPlanKal = New System.Windows.Forms.Label()
        Me.lblOdprCezSv = New System.Windows.Forms.Label()
        Me.lblOdprCezSvL = New System.Windows.Forms.Label()
        Me.gridSumarPrerUzav = New ControlLib.netBrowseDet()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.lblOdpracBezNadcas = New System.Windows.Forms.Label()
        Me.lblOdpracBezNadcasL = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcCelk = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcCelkL = New System.Windows.Forms.Label()
        Me.NetShadowLine4 = New ControlLib.netShadowLine()
        Me.lblOdprNadcasPAM = New System.Windows.Forms.Label()
        Me.lblPopolPripL = New System.Windows.Forms.Label()
        Me.lblNadcasNoPripl = New System.Windows.Forms.Label()
        Me.lblOdprNadcasPAML = New System.Windows.Forms.Label()
        Me.lblNocnyPripL = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcPreplat = New System.Windows.Forms.Label()
        Me.lblNocnyPrip = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcPreplatL = New System.Windows.Forms.Label()
        Me.lblNadcasPpPripl = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcPrenos = New System.Windows.Forms.Label()
        Me.lblPopolPrip = New System.Windows.Forms.Label()
        Me.lblUzavAktNadcPrenosL = New System.Windows.Forms.Label()
        Me.lblNeodpracSv = New System.Windows.Forms.Label()
        Me.lblNahrada = New System.Windows.Forms.Label()
        Me.lblNeodpracSoZapoc = New System.Windows.Forms.Label()
        Me.lblNeodpracSvL = New System.Windows.Forms.Label()
        Me.lblNadcasSumUzav = New System.Windows.Forms.Label()
        Me.lblNadcasSumUzavL = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNeodpracSoZapocL = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNadcasSo = New System.Windows.Forms.Label()
        Me.lblPpNePrip = New System.Windows.Forms.Label()
        Me.lblPpSoPrip = New System.Windows.Forms.Label()
        Me.lblNadcasNe = New System.Windows.Forms.Label()
        Me.lblSvPpPripAleboL = New System.Windows.Forms.Label()
        Me.lblNadcasSvPp2 = New System.Windows.Forms.Label()
        Me.lblNedelaL = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNadcasCelkomNV = New System.Windows.Forms.Label()
        Me.lblPpNePripL = New System.Windows.Forms.Label()
        Me.lblPpSoPripL = New System.Windows.Forms.Label()
        Me.lblNadcasSvPp = New System.Windows.Forms.Label()
        Me.lblSvPripL = New System.Windows.Forms.Label()
        Me.lblSvPrip = New System.Windows.Forms.Label()
        Me.lblPpPripL = New System.Windows.Forms.Label()
        Me.lblSvPpPrip = New System.Windows.Forms.Label()
        Me.lblSvPpPripL = New System.Windows.Forms.Label()
        Me.lblNadcasPracDni = New System.Windows.Forms.Label()
        Me.lblPracDni = New System.Windows.Forms.Label()
        Me.lblPpPrip = New System.Windows.Forms.Label()
        Me.lblPracDniL = New System.Windows.Forms.Label()
        Me.lblNadcasPp = New System.Windows.Forms.Label()
        Me.lblNadcasSv = New System.Windows.Forms.Label()
        Me.lblROdpracovaneL = New System.Windows.Forms.Label()
        Me.lblRNadcasL = New System.Windows.Forms.Label()
        Me.lblNadcasCelkomNVL = New System.Windows.Forms.Label()
        Me.lblHodinyCelkomNV = New System.Windows.Forms.Label()
        Me.lblNahradaL = New System.Windows.Forms.Label()
        Me.NetShadowLine2 = New ControlLib.netShadowLine()
        Me.lblNadcas = New System.Windows.Forms.Label()
        Me.lblNadcasL = New System.Windows.Forms.Label()
        Me.gridSumarPrer = New ControlLib.netBrowseDet()
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblDo = New System.Windows.Forms.Label()
        Me.lblOd = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblAbsen = New System.Windows.Forms.Label()
        Me.lblAbsenL = New System.Windows.Forms.Label()
        Me.lblRozdiel = New System.Windows.Forms.Label()
        Me.lblOdpracovane = New System.Windows.Forms.Label()
        Me.lblNadcasMinMesiac = New System.Windows.Forms.Label()
        Me.lblFond = New System.Windows.Forms.Label()
        Me.lblRozdielL = New System.Windows.Forms.Label()
        Me.lblOdpracovaneL = New System.Windows.Forms.Label()
        Me.lblNadcasMinMesiacL = New System.Windows.Forms.Label()
        Me.lblFondL = New System.Windows.Forms.Label()
        Me.lblFarbaRozdielFondNadcas = New System.Windows.Forms.Label()
        Me.lblNadcasKladny = New System.Windows.Forms.Label()
        Me.lblNadcasZaporny = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblMzNe = New System.Windows.Forms.Label()
        Me.lblMZNeL = New System.Windows.Forms.Label()
        Me.lblMzSo = New System.Windows.Forms.Label()
        Me.lblMZSoL = New System.Windows.Forms.Label()
        Me.lblMZPpL = New System.Windows.Forms.Label()
        Me.lblMZPp = New System.Windows.Forms.Label()
        Me.lblMZSvL = New System.Windows.Forms.Label()
        Me.lblMZSv = New System.Windows.Forms.Label()
        Me.tabDennyPrehlad = New System.Windows.Forms.TabPage()
        Me.tabDoplnUdaje = New System.Windows.Forms.TabPage()
        Me.NetShadowLine7 = New ControlLib.netShadowLine()
        Me.lblNadcasNV = New System.Windows.Forms.Label()
        Me.gridNadcasNV = New ControlLib.netBrowseDet()
        Me.lblTyzdDoch = New System.Windows.Forms.Label()
        Me.gridTyzdDoch = New ControlLib.netBrowseDet()
        Me.lblDovZost = New System.Windows.Forms.Label()
        Me.lblDovZostL = New System.Windows.Forms.Label()
        Me.lblDovNarokMinRok = New System.Windows.Forms.Label()
        Me.lblDovNarok = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblDovNarokMinRokL = New System.Windows.Forms.Label()
        Me.lblDovNarokL = New System.Windows.Forms.Label()
        Me.lblDovCerp = New System.Windows.Forms.Label()
        Me.lblDovCerpL = New System.Windows.Forms.Label()
        Me.tabSumPriplatky = New System.Windows.Forms.TabPage()
        Me.gridSumarnePriplatky = New ControlLib.netBrowseDet()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.eHodnCas = New ControlLib.netTimeBoxWC()
        Me.lblSkr = New System.Windows.Forms.Label()
        Me.eHodnText = New ControlLib.netEditBox()
        Me.ePozn = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.tabZak2 = New System.Windows.Forms.TabPage()
        Me.gridZak2 = New ControlLib.netBrowseDet()
        Me.tabNadcasPripl = New System.Windows.Forms.TabPage()
        Me.gridNadcas = New ControlLib.netBrowseDet()
        Me.tabSumar = New System.Windows.Forms.TabPage()
        Me.gridSumarPrehlad = New ControlLib.netBrowseDet()
        Me.tabSumarCD = New System.Windows.Forms.TabPage()
        Me.cmdExcelCdPd = New System.Windows.Forms.Button()
        Me.lblZoznamPoldenne = New System.Windows.Forms.Label()
        Me.lblZoznamP = New System.Windows.Forms.Label()
        Me.gridSumarCD = New ControlLib.netBrowseDet()
        Me.tabTelepraca = New System.Windows.Forms.TabPage()
        Me.gridTelepraca = New ControlLib.netBrowseDet()
        Me.TabPauza = New System.Windows.Forms.TabPage()
        Me.gridPauzy = New ControlLib.netBrowseDet()
        Me.tabProtokol = New System.Windows.Forms.TabPage()
        Me.gridProtokol = New ControlLib.netBrowseDet()
        Me.chkNadcas = New System.Windows.Forms.CheckBox()
        Me.cmdPoznamky = New System.Windows.Forms.Button()
        Me.cmdZam = New System.Windows.Forms.Button()
        Me.cmdChyby = New ControlLib.CABlikButton()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdUzavDoch = New System.Windows.Forms.Button()
        Me.cboZam = New ControlLib.CAComboBox()
        Me.cmdPrerus = New System.Windows.Forms.Button()
        Me.imlIne = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuUzav = New System.Windows.Forms.ContextMenu()
        Me.mnuUzavAkt = New System.Windows.Forms.MenuItem()
        Me.mnuUzavVsetci = New System.Windows.Forms.MenuItem()
        Me.mnuTlac = New System.Windows.Forms.ContextMenu()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCdPd = New System.Windows.Forms.Button()
        Me.cmdIne = New System.Windows.Forms.Button()
        Me.cmdKorekcie = New System.Windows.Forms.Button()
        Me.cmdNadcasy = New System.Windows.Forms.Button()
        Me.cmdHodnotenie = New System.Windows.Forms.Button()
        Me.cmdPriplatky = New System.Windows.Forms.Button()
        Me.mnuKPD = New System.Windows.Forms.ContextMenu()
        Me.mnuExpXLS = New System.Windows.Forms.ContextMenu()
        Me.NetShadowLine3 = New ControlLib.netShadowLine()
        Me.mnuIne = New System.Windows.Forms.ContextMenu()
        Me.mnuIneRefresh = New System.Windows.Forms.MenuItem()
        Me.mnuIneAutKorUloz = New System.Windows.Forms.MenuItem()
        Me.mnuHromKorOdprDoby = New System.Windows.Forms.MenuItem()
        Me.mnuHromKorOdprDobyAkt = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnuHromKorOdprDobyVsetkym = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.mnuExportKorExcel = New System.Windows.Forms.MenuItem()
        Me.mnuIneExporZostDov = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuPrikazNadcas = New System.Windows.Forms.MenuItem()
        Me.mnuPrikazNadcasNovy = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.mnuPrikazNadcasPrehlad = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.mnuPrikazNadcasTlac = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuKontrolaOdpracPAM = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAM = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAMAktZam = New System.Windows.Forms.MenuItem()
        Me.mnuIneExportPAMVsetkychZam = New System.Windows.Forms.MenuItem()
        Me.lblChkNadcas = New System.Windows.Forms.Label()
        Me.ToolTipVD = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.mnuKorekcie = New System.Windows.Forms.ContextMenu()
        Me.mnuKorDna = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuKorOdprDoby = New System.Windows.Forms.MenuItem()
        Me.mnuKorPrerus = New System.Windows.Forms.MenuItem()
        Me.mnuKorPracDob = New System.Windows.Forms.MenuItem()
        Me.lblMenoZam2 = New System.Windows.Forms.Label()
        Me.cmdOfflineRefresh = New System.Windows.Forms.Button()
        Me.MenuItem3 = New NorleRo.CAMenuItem()
        Me.mnuTlacAkt = New NorleRo.CAMenuItem()
        Me.MenuItem2 = New NorleRo.CAMenuItem()
        Me.mnuTlacVsetci = New NorleRo.CAMenuItem()
        Me.MenuItem5 = New NorleRo.CAMenuItem()
        Me.mnuTlacVyber = New NorleRo.CAMenuItem()
        Me.mnuKPDpridaj = New NorleRo.CAMenuItem()
        Me.mnuKPDodstranPD = New NorleRo.CAMenuItem()
        Me.mnuKPDodstranK = New NorleRo.CAMenuItem()
        Me.MenuItem6 = New NorleRo.CAMenuItem()
        Me.mnuKPDparam = New NorleRo.CAMenuItem()
        Me.mnuKPKparam = New NorleRo.CAMenuItem()
        Me.MenuItem7 = New NorleRo.CAMenuItem()
        Me.mnuEsc = New NorleRo.CAMenuItem()
        Me.mnuExpAkt = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuExpVsetci = New NorleRo.CAMenuItem()
        Me.tabDoch.SuspendLayout()
        Me.tabVyhodnot.SuspendLayout()
        Me.pnlUpozNevygKal.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDennyPrehlad.SuspendLayout()
        Me.tabDoplnUdaje.SuspendLayout()
        Me.tabSumPriplatky.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tabZak2.SuspendLayout()
        Me.tabNadcasPripl.SuspendLayout()
        Me.tabSumar.SuspendLayout()
        Me.tabSumarCD.SuspendLayout()
        Me.tabTelepraca.SuspendLayout()
        Me.TabPauza.SuspendLayout()
        Me.tabProtokol.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridDennyPrehlad
        '
        Me.gridDennyPrehlad.AllowGridSorting = True
        Me.gridDennyPrehlad.EnableMultiSelection = False
        Me.gridDennyPrehlad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridDennyPrehlad.GridHeight = 193
        Me.gridDennyPrehlad.GridOnly = True
        Me.gridDennyPrehlad.Location = New System.Drawing.Point(4, 4)
        Me.gridDennyPrehlad.MasterOnly = False
        Me.gridDennyPrehlad.Name = "gridDennyPrehlad"
        Me.gridDennyPrehlad.Size = New System.Drawing.Size(766, 476)
        Me.gridDennyPrehlad.TabIndex = 0
        Me.gridDennyPrehlad.Tag = Nothing
        Me.gridDennyPrehlad.Tag2 = Nothing
        Me.gridDennyPrehlad.ZapnutyFilter = False
        '
        'imlVyhodnotenie
        '
        Me.imlVyhodnotenie.ImageStream = CType(resources.GetObject("imlVyhodnotenie.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlVyhodnotenie.TransparentColor = System.Drawing.Color.Transparent
        Me.imlVyhodnotenie.Images.SetKeyName(0, "")
        Me.imlVyhodnotenie.Images.SetKeyName(1, "")
        Me.imlVyhodnotenie.Images.SetKeyName(2, "")
        Me.imlVyhodnotenie.Images.SetKeyName(3, "")
        Me.imlVyhodnotenie.Images.SetKeyName(4, "")
        Me.imlVyhodnotenie.Images.SetKeyName(5, "")
        Me.imlVyhodnotenie.Images.SetKeyName(6, "")
        Me.imlVyhodnotenie.Images.SetKeyName(7, "")
        '
        'tabDoch
        '
        Me.tabDoch.Controls.Add(Me.tabVyhodnot)
        Me.tabDoch.Controls.Add(Me.tabDennyPrehlad)
        Me.tabDoch.Controls.Add(Me.tabDoplnUdaje)
        Me.tabDoch.Controls.Add(Me.tabSumPriplatky)
        Me.tabDoch.Controls.Add(Me.tabZak2)
        Me.tabDoch.Controls.Add(Me.tabNadcasPripl)
        Me.tabDoch.Controls.Add(Me.tabSumar)
        Me.tabDoch.Controls.Add(Me.tabSumarCD)
        Me.tabDoch.Controls.Add(Me.tabTelepraca)
        Me.tabDoch.Controls.Add(Me.TabPauza)
        Me.tabDoch.Controls.Add(Me.tabProtokol)
        Me.tabDoch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tabDoch.HotTrack = True
        Me.tabDoch.Location = New System.Drawing.Point(4, cIndColStrListky)
        Me.tabDoch.Name = "tabDoch"
        Me.tabDoch.SelectedIndex = 0
        Me.tabDoch.Size = New System.Drawing.Size(780, 512)
        Me.tabDoch.TabIndex = 0
        '
        'tabVyhodnot
        '
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasNoPriplL)
        Me.tabVyhodnot.Controls.Add(Me.pnlUpozNevygKal)
        Me.tabVyhodnot.Controls.Add(Me.Label4)
        Me.tabVyhodnot.Controls.Add(Me.lblStravListky)
        Me.tabVyhodnot.Controls.Add(Me.lblStravListkyL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasAktMesiac)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasAktMesiacL)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine6)
        Me.tabVyhodnot.Controls.Add(Me.lblFondPlanKal)
        Me.tabVyhodnot.Controls.Add(Me.lblOdprCezSv)
        Me.tabVyhodnot.Controls.Add(Me.lblOdprCezSvL)
        Me.tabVyhodnot.Controls.Add(Me.gridSumarPrerUzav)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine1)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracBezNadcas)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracBezNadcasL)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcCelk)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcCelkL)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine4)
        Me.tabVyhodnot.Controls.Add(Me.lblOdprNadcasPAM)
        Me.tabVyhodnot.Controls.Add(Me.lblPopolPripL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasNoPripl)
        Me.tabVyhodnot.Controls.Add(Me.lblOdprNadcasPAML)
        Me.tabVyhodnot.Controls.Add(Me.lblNocnyPripL)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPreplat)
        Me.tabVyhodnot.Controls.Add(Me.lblNocnyPrip)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPreplatL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasPpPripl)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPrenos)
        Me.tabVyhodnot.Controls.Add(Me.lblPopolPrip)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPrenosL)
        Me.tabVyhodnot.Controls.Add(Me.lblNeodpracSv)
        Me.tabVyhodnot.Controls.Add(Me.lblNahrada)
        Me.tabVyhodnot.Controls.Add(Me.lblNeodpracSoZapoc)
        Me.tabVyhodnot.Controls.Add(Me.lblNeodpracSvL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasSumUzav)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasSumUzavL)
        Me.tabVyhodnot.Controls.Add(Me.Label1)
        Me.tabVyhodnot.Controls.Add(Me.lblNeodpracSoZapocL)
        Me.tabVyhodnot.Controls.Add(Me.Panel1)
        Me.tabVyhodnot.Controls.Add(Me.lblNahradaL)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine2)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcas)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasL)
        Me.tabVyhodnot.Controls.Add(Me.gridSumarPrer)
        Me.tabVyhodnot.Controls.Add(Me.lblKodOrg)
        Me.tabVyhodnot.Controls.Add(Me.Label12)
        Me.tabVyhodnot.Controls.Add(Me.Label15)
        Me.tabVyhodnot.Controls.Add(Me.lblOsCislo)
        Me.tabVyhodnot.Controls.Add(Me.Label13)
        Me.tabVyhodnot.Controls.Add(Me.Label16)
        Me.tabVyhodnot.Controls.Add(Me.lblDo)
        Me.tabVyhodnot.Controls.Add(Me.lblOd)
        Me.tabVyhodnot.Controls.Add(Me.Label14)
        Me.tabVyhodnot.Controls.Add(Me.lblAbsen)
        Me.tabVyhodnot.Controls.Add(Me.lblAbsenL)
        Me.tabVyhodnot.Controls.Add(Me.lblRozdiel)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracovane)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasMinMesiac)
        Me.tabVyhodnot.Controls.Add(Me.lblFond)
        Me.tabVyhodnot.Controls.Add(Me.lblRozdielL)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracovaneL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasMinMesiacL)
        Me.tabVyhodnot.Controls.Add(Me.lblFondL)
        Me.tabVyhodnot.Controls.Add(Me.lblFarbaRozdielFondNadcas)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasKladny)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasZaporny)
        Me.tabVyhodnot.Controls.Add(Me.GroupBox1)
        Me.tabVyhodnot.Location = New System.Drawing.Point(4, 22)
        Me.tabVyhodnot.Name = "tabVyhodnot"
        Me.tabVyhodnot.Size = New System.Drawing.Size(772, 486)
        Me.tabVyhodnot.TabIndex = 2
        Me.tabVyhodnot.Text = "Vyhodnotenie dochádzky"
        '
        'lblNadcasNoPriplL
        '
        Me.lblNadcasNoPriplL.Location = New System.Drawing.Point(530, 228)
        Me.lblNadcasNoPriplL.Name = "lblNadcasNoPriplL"
        Me.lblNadcasNoPriplL.Size = New System.Drawing.Size(168, cIndColPpPrip)
        Me.lblNadcasNoPriplL.TabIndex = 117
        Me.lblNadcasNoPriplL.Text = "Nadčas v noci"
        Me.lblNadcasNoPriplL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlUpozNevygKal
        '
        Me.pnlUpozNevygKal.BackColor = System.Drawing.Color.Red
        Me.pnlUpozNevygKal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpozNevygKal.Controls.Add(Me.cmdSkrytUpozNevygKal)
        Me.pnlUpozNevygKal.Controls.Add(Me.lblUpozNevygKal2)
        Me.pnlUpozNevygKal.Controls.Add(Me.lblUpozNevygKal1)
        Me.pnlUpozNevygKal.Location = New System.Drawing.Point(720, 368)
        Me.pnlUpozNevygKal.Name = "pnlUpozNevygKal"
        Me.pnlUpozNevygKal.Size = New System.Drawing.Size(504, 104)
        Me.pnlUpozNevygKal.TabIndex = 85
        '
        'cmdSkrytUpozNevygKal
        '
        Me.cmdSkrytUpozNevygKal.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSkrytUpozNevygKal.Location = New System.Drawing.Point(417, 8)
        Me.cmdSkrytUpozNevygKal.Name = "cmdSkrytUpozNevygKal"
        Me.cmdSkrytUpozNevygKal.Size = New System.Drawing.Size(72, cIndColPpPrip)
        Me.cmdSkrytUpozNevygKal.TabIndex = 5
        Me.cmdSkrytUpozNevygKal.Text = "Skryť"
        Me.cmdSkrytUpozNevygKal.UseVisualStyleBackColor = False
        '
        'lblUpozNevygKal2
        '
        Me.lblUpozNevygKal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUpozNevygKal2.ForeColor = System.Drawing.Color.White
        Me.lblUpozNevygKal2.Location = New System.Drawing.Point(8, 40)
        Me.lblUpozNevygKal2.Name = "lblUpozNevygKal2"
        Me.lblUpozNevygKal2.Size = New System.Drawing.Size(480, 56)
        Me.lblUpozNevygKal2.TabIndex = 4
        Me.lblUpozNevygKal2.Text = "Pracovný kalendár nemá ..."
        '
        'lblUpozNevygKal1
        '
        Me.lblUpozNevygKal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUpozNevygKal1.ForeColor = System.Drawing.Color.White
        Me.lblUpozNevygKal1.Location = New System.Drawing.Point(8, 10)
        Me.lblUpozNevygKal1.Name = "lblUpozNevygKal1"
        Me.lblUpozNevygKal1.Size = New System.Drawing.Size(160, 40)
        Me.lblUpozNevygKal1.TabIndex = 3
        Me.lblUpozNevygKal1.Text = "UPOZORNENIE"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 277)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, cIndColPpPrip)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = "Kladný a záporný nadčas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStravListky
        '
        Me.lblStravListky.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStravListky.Location = New System.Drawing.Point(448, 352)
        Me.lblStravListky.Name = "lblStravListky"
        Me.lblStravListky.Size = New System.Drawing.Size(cIndColMzZvSv, cInterval)
        Me.lblStravListky.TabIndex = 114
        Me.lblStravListky.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStravListky.Visible = False
        '
        'lblStravListkyL
        '
        Me.lblStravListkyL.Location = New System.Drawing.Point(304, 352)
        Me.lblStravListkyL.Name = "lblStravListkyL"
        Me.lblStravListkyL.Size = New System.Drawing.Size(168, cIndColPpPrip)
        Me.lblStravListkyL.TabIndex = 113
        Me.lblStravListkyL.Text = "Stravné lístky"
        Me.lblStravListkyL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStravListkyL.Visible = False
        '
        'lblNadcasAktMesiac
        '
        Me.lblNadcasAktMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasAktMesiac.Location = New System.Drawing.Point(240, 213)
        Me.lblNadcasAktMesiac.Name = "lblNadcasAktMesiac"
        Me.lblNadcasAktMesiac.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasAktMesiac.TabIndex = 112
        Me.lblNadcasAktMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasAktMesiacL
        '
        Me.lblNadcasAktMesiacL.Location = New System.Drawing.Point(8, 213)
        Me.lblNadcasAktMesiacL.Name = "lblNadcasAktMesiacL"
        Me.lblNadcasAktMesiacL.Size = New System.Drawing.Size(216, cInterval)
        Me.lblNadcasAktMesiacL.TabIndex = 111
        Me.lblNadcasAktMesiacL.Text = "Nadčas za aktuálny mesiac"
        Me.lblNadcasAktMesiacL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine6
        '
        Me.NetShadowLine6.Location = New System.Drawing.Point(304, 372)
        Me.NetShadowLine6.Name = "NetShadowLine6"
        Me.NetShadowLine6.Size = New System.Drawing.Size(456, 8)
        Me.NetShadowLine6.TabIndex = 108
        '
        'lblFondPlanKal
        '
        Me.lblFondPlanKal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblFondPlanKal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFondPlanKal.Location = New System.Drawing.Point(192, 33)
        Me.lblFondPlanKal.Name = "lblFondPlanKal"
        Me.lblFondPlanKal.Size = New System.Drawing.Size(46, cInterval)
        Me.lblFondPlanKal.TabIndex = 107
        Me.lblFondPlanKal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOdprCezSv
        '
        Me.lblOdprCezSv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdprCezSv.Location = New System.Drawing.Point(448, 328)
        Me.lblOdprCezSv.Name = "lblOdprCezSv"
        Me.lblOdprCezSv.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblOdprCezSv.TabIndex = 106
        Me.lblOdprCezSv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOdprCezSv.Visible = False
        '
        'lblOdprCezSvL
        '
        Me.lblOdprCezSvL.Location = New System.Drawing.Point(304, 328)
        Me.lblOdprCezSvL.Name = "lblOdprCezSvL"
        Me.lblOdprCezSvL.Size = New System.Drawing.Size(168, cIndColPpPrip)
        Me.lblOdprCezSvL.TabIndex = 105
        Me.lblOdprCezSvL.Text = "Práca vo sviatok"
        Me.lblOdprCezSvL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOdprCezSvL.Visible = False
        '
        'gridSumarPrerUzav
        '
        Me.gridSumarPrerUzav.AllowGridSorting = True
        Me.gridSumarPrerUzav.EnableMultiSelection = False
        Me.gridSumarPrerUzav.GridHeight = 193
        Me.gridSumarPrerUzav.GridOnly = True
        Me.gridSumarPrerUzav.Location = New System.Drawing.Point(8, 424)
        Me.gridSumarPrerUzav.MasterOnly = False
        Me.gridSumarPrerUzav.Name = "gridSumarPrerUzav"
        Me.gridSumarPrerUzav.Size = New System.Drawing.Size(280, 56)
        Me.gridSumarPrerUzav.TabIndex = 82
        Me.gridSumarPrerUzav.Tag = Nothing
        Me.gridSumarPrerUzav.Tag2 = Nothing
        Me.gridSumarPrerUzav.ZapnutyFilter = False
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(8, 399)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine1.TabIndex = 100
        '
        'lblOdpracBezNadcas
        '
        Me.lblOdpracBezNadcas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdpracBezNadcas.Location = New System.Drawing.Point(240, 235)
        Me.lblOdpracBezNadcas.Name = "lblOdpracBezNadcas"
        Me.lblOdpracBezNadcas.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblOdpracBezNadcas.TabIndex = 99
        Me.lblOdpracBezNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOdpracBezNadcas.Visible = False
        '
        'lblOdpracBezNadcasL
        '
        Me.lblOdpracBezNadcasL.Location = New System.Drawing.Point(8, 233)
        Me.lblOdpracBezNadcasL.Name = "lblOdpracBezNadcasL"
        Me.lblOdpracBezNadcasL.Size = New System.Drawing.Size(224, cIndColPpPrip)
        Me.lblOdpracBezNadcasL.TabIndex = 98
        Me.lblOdpracBezNadcasL.Text = "Odpracované bez nadčasu"
        Me.lblOdpracBezNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOdpracBezNadcasL.Visible = False
        '
        'lblUzavAktNadcCelk
        '
        Me.lblUzavAktNadcCelk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUzavAktNadcCelk.Location = New System.Drawing.Point(240, 311)
        Me.lblUzavAktNadcCelk.Name = "lblUzavAktNadcCelk"
        Me.lblUzavAktNadcCelk.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblUzavAktNadcCelk.TabIndex = 97
        Me.lblUzavAktNadcCelk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUzavAktNadcCelk.Visible = False
        '
        'lblUzavAktNadcCelkL
        '
        Me.lblUzavAktNadcCelkL.Location = New System.Drawing.Point(8, 309)
        Me.lblUzavAktNadcCelkL.Name = "lblUzavAktNadcCelkL"
        Me.lblUzavAktNadcCelkL.Size = New System.Drawing.Size(224, cIndColPpPrip)
        Me.lblUzavAktNadcCelkL.TabIndex = 96
        Me.lblUzavAktNadcCelkL.Text = "Celkový nadčas v uzávierke"
        Me.lblUzavAktNadcCelkL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUzavAktNadcCelkL.Visible = False
        '
        'NetShadowLine4
        '
        Me.NetShadowLine4.Location = New System.Drawing.Point(8, 299)
        Me.NetShadowLine4.Name = "NetShadowLine4"
        Me.NetShadowLine4.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine4.TabIndex = 95
        '
        'lblOdprNadcasPAM
        '
        Me.lblOdprNadcasPAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdprNadcasPAM.Location = New System.Drawing.Point(240, 374)
        Me.lblOdprNadcasPAM.Name = "lblOdprNadcasPAM"
        Me.lblOdprNadcasPAM.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblOdprNadcasPAM.TabIndex = 94
        Me.lblOdprNadcasPAM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOdprNadcasPAM.Visible = False
        '
        'lblPopolPripL
        '
        Me.lblPopolPripL.Location = New System.Drawing.Point(306, 207)
        Me.lblPopolPripL.Name = "lblPopolPripL"
        Me.lblPopolPripL.Size = New System.Drawing.Size(136, cIndColPpPrip)
        Me.lblPopolPripL.TabIndex = 46
        Me.lblPopolPripL.Text = "Popoludňajší priplatok"
        Me.lblPopolPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasNoPripl
        '
        Me.lblNadcasNoPripl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasNoPripl.Location = New System.Drawing.Point(704, 230)
        Me.lblNadcasNoPripl.Name = "lblNadcasNoPripl"
        Me.lblNadcasNoPripl.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasNoPripl.TabIndex = 83
        Me.lblNadcasNoPripl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNadcasNoPripl.Visible = False
        '
        'lblOdprNadcasPAML
        '
        Me.lblOdprNadcasPAML.Location = New System.Drawing.Point(8, 372)
        Me.lblOdprNadcasPAML.Name = "lblOdprNadcasPAML"
        Me.lblOdprNadcasPAML.Size = New System.Drawing.Size(240, cIndColPpPrip)
        Me.lblOdprNadcasPAML.TabIndex = 93
        Me.lblOdprNadcasPAML.Text = "Odpracované s nadčasom pre export do PAM"
        Me.lblOdprNadcasPAML.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOdprNadcasPAML.Visible = False
        '
        'lblNocnyPripL
        '
        Me.lblNocnyPripL.Location = New System.Drawing.Point(306, 228)
        Me.lblNocnyPripL.Name = "lblNocnyPripL"
        Me.lblNocnyPripL.Size = New System.Drawing.Size(136, cIndColPpPrip)
        Me.lblNocnyPripL.TabIndex = cIndColNeod
        Me.lblNocnyPripL.Text = "Nočná práca"
        Me.lblNocnyPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUzavAktNadcPreplat
        '
        Me.lblUzavAktNadcPreplat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUzavAktNadcPreplat.Location = New System.Drawing.Point(240, 332)
        Me.lblUzavAktNadcPreplat.Name = "lblUzavAktNadcPreplat"
        Me.lblUzavAktNadcPreplat.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblUzavAktNadcPreplat.TabIndex = 92
        Me.lblUzavAktNadcPreplat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUzavAktNadcPreplat.Visible = False
        '
        'lblNocnyPrip
        '
        Me.lblNocnyPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNocnyPrip.Location = New System.Drawing.Point(450, 230)
        Me.lblNocnyPrip.Name = "lblNocnyPrip"
        Me.lblNocnyPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNocnyPrip.TabIndex = cIndColChybaText
        Me.lblNocnyPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUzavAktNadcPreplatL
        '
        Me.lblUzavAktNadcPreplatL.Location = New System.Drawing.Point(8, 330)
        Me.lblUzavAktNadcPreplatL.Name = "lblUzavAktNadcPreplatL"
        Me.lblUzavAktNadcPreplatL.Size = New System.Drawing.Size(224, cIndColPpPrip)
        Me.lblUzavAktNadcPreplatL.TabIndex = 91
        Me.lblUzavAktNadcPreplatL.Text = "Preplatený nadčas za aktuálne obdobie"
        Me.lblUzavAktNadcPreplatL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUzavAktNadcPreplatL.Visible = False
        '
        'lblNadcasPpPripl
        '
        Me.lblNadcasPpPripl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPpPripl.Location = New System.Drawing.Point(704, 209)
        Me.lblNadcasPpPripl.Name = "lblNadcasPpPripl"
        Me.lblNadcasPpPripl.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasPpPripl.TabIndex = 85
        Me.lblNadcasPpPripl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNadcasPpPripl.Visible = False
        '
        'lblUzavAktNadcPrenos
        '
        Me.lblUzavAktNadcPrenos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUzavAktNadcPrenos.Location = New System.Drawing.Point(240, 353)
        Me.lblUzavAktNadcPrenos.Name = "lblUzavAktNadcPrenos"
        Me.lblUzavAktNadcPrenos.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblUzavAktNadcPrenos.TabIndex = 90
        Me.lblUzavAktNadcPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUzavAktNadcPrenos.Visible = False
        '
        'lblPopolPrip
        '
        Me.lblPopolPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPopolPrip.Location = New System.Drawing.Point(450, 209)
        Me.lblPopolPrip.Name = "lblPopolPrip"
        Me.lblPopolPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblPopolPrip.TabIndex = 47
        Me.lblPopolPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUzavAktNadcPrenosL
        '
        Me.lblUzavAktNadcPrenosL.Location = New System.Drawing.Point(8, 351)
        Me.lblUzavAktNadcPrenosL.Name = "lblUzavAktNadcPrenosL"
        Me.lblUzavAktNadcPrenosL.Size = New System.Drawing.Size(224, cIndColPpPrip)
        Me.lblUzavAktNadcPrenosL.TabIndex = 89
        Me.lblUzavAktNadcPrenosL.Text = "Prenos nadčasu do ďalšieho mesiaca"
        Me.lblUzavAktNadcPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUzavAktNadcPrenosL.Visible = False
        '
        'lblNeodpracSv
        '
        Me.lblNeodpracSv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNeodpracSv.Location = New System.Drawing.Point(239, 138)
        Me.lblNeodpracSv.Name = "lblNeodpracSv"
        Me.lblNeodpracSv.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNeodpracSv.TabIndex = 81
        Me.lblNeodpracSv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNeodpracSv.Visible = False
        '
        'lblNahrada
        '
        Me.lblNahrada.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNahrada.Location = New System.Drawing.Point(239, 96)
        Me.lblNahrada.Name = "lblNahrada"
        Me.lblNahrada.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNahrada.TabIndex = 69
        Me.lblNahrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNeodpracSoZapoc
        '
        Me.lblNeodpracSoZapoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNeodpracSoZapoc.Location = New System.Drawing.Point(239, 117)
        Me.lblNeodpracSoZapoc.Name = "lblNeodpracSoZapoc"
        Me.lblNeodpracSoZapoc.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNeodpracSoZapoc.TabIndex = 87
        Me.lblNeodpracSoZapoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNeodpracSvL
        '
        Me.lblNeodpracSvL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNeodpracSvL.Location = New System.Drawing.Point(8, 138)
        Me.lblNeodpracSvL.Name = "lblNeodpracSvL"
        Me.lblNeodpracSvL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblNeodpracSvL.TabIndex = 86
        Me.lblNeodpracSvL.Text = "Náhrada mzdy za sviatok"
        Me.lblNeodpracSvL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNeodpracSvL.Visible = False
        '
        'lblNadcasSumUzav
        '
        Me.lblNadcasSumUzav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSumUzav.Location = New System.Drawing.Point(240, 257)
        Me.lblNadcasSumUzav.Name = "lblNadcasSumUzav"
        Me.lblNadcasSumUzav.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasSumUzav.TabIndex = 85
        Me.lblNadcasSumUzav.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasSumUzavL
        '
        Me.lblNadcasSumUzavL.Location = New System.Drawing.Point(8, 255)
        Me.lblNadcasSumUzavL.Name = "lblNadcasSumUzavL"
        Me.lblNadcasSumUzavL.Size = New System.Drawing.Size(224, cIndColPpPrip)
        Me.lblNadcasSumUzavL.TabIndex = 84
        Me.lblNadcasSumUzavL.Text = "Preplatené nadčasy za aktuálny rok"
        Me.lblNadcasSumUzavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 405)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, cInterval)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Sumarizácia vybraných prerušení vrátane uzávierok"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNeodpracSoZapocL
        '
        Me.lblNeodpracSoZapocL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNeodpracSoZapocL.Location = New System.Drawing.Point(8, 117)
        Me.lblNeodpracSoZapocL.Name = "lblNeodpracSoZapocL"
        Me.lblNeodpracSoZapocL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblNeodpracSoZapocL.TabIndex = 80
        Me.lblNeodpracSoZapocL.Text = "Neodpracované so započítaním do fondu"
        Me.lblNeodpracSoZapocL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblNadcasSo)
        Me.Panel1.Controls.Add(Me.lblPpNePrip)
        Me.Panel1.Controls.Add(Me.lblPpSoPrip)
        Me.Panel1.Controls.Add(Me.lblNadcasNe)
        Me.Panel1.Controls.Add(Me.lblSvPpPripAleboL)
        Me.Panel1.Controls.Add(Me.lblNadcasSvPp2)
        Me.Panel1.Controls.Add(Me.lblNedelaL)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblNadcasCelkomNV)
        Me.Panel1.Controls.Add(Me.lblPpNePripL)
        Me.Panel1.Controls.Add(Me.lblPpSoPripL)
        Me.Panel1.Controls.Add(Me.lblNadcasSvPp)
        Me.Panel1.Controls.Add(Me.lblSvPripL)
        Me.Panel1.Controls.Add(Me.lblSvPrip)
        Me.Panel1.Controls.Add(Me.lblPpPripL)
        Me.Panel1.Controls.Add(Me.lblSvPpPrip)
        Me.Panel1.Controls.Add(Me.lblSvPpPripL)
        Me.Panel1.Controls.Add(Me.lblNadcasPracDni)
        Me.Panel1.Controls.Add(Me.lblPracDni)
        Me.Panel1.Controls.Add(Me.lblPpPrip)
        Me.Panel1.Controls.Add(Me.lblPracDniL)
        Me.Panel1.Controls.Add(Me.lblNadcasPp)
        Me.Panel1.Controls.Add(Me.lblNadcasSv)
        Me.Panel1.Controls.Add(Me.lblROdpracovaneL)
        Me.Panel1.Controls.Add(Me.lblRNadcasL)
        Me.Panel1.Controls.Add(Me.lblNadcasCelkomNVL)
        Me.Panel1.Controls.Add(Me.lblHodinyCelkomNV)
        Me.Panel1.Location = New System.Drawing.Point(295, cIndColMzZvNe)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(473, 171)
        Me.Panel1.TabIndex = 79
        '
        'lblNadcasSo
        '
        Me.lblNadcasSo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSo.Location = New System.Drawing.Point(359, 81)
        Me.lblNadcasSo.Name = "lblNadcasSo"
        Me.lblNadcasSo.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasSo.TabIndex = 110
        Me.lblNadcasSo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPpNePrip
        '
        Me.lblPpNePrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPpNePrip.Location = New System.Drawing.Point(244, 81)
        Me.lblPpNePrip.Name = "lblPpNePrip"
        Me.lblPpNePrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblPpNePrip.TabIndex = 89
        Me.lblPpNePrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPpSoPrip
        '
        Me.lblPpSoPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPpSoPrip.Location = New System.Drawing.Point(190, 81)
        Me.lblPpSoPrip.Name = "lblPpSoPrip"
        Me.lblPpSoPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblPpSoPrip.TabIndex = 88
        Me.lblPpSoPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasNe
        '
        Me.lblNadcasNe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasNe.Location = New System.Drawing.Point(412, 81)
        Me.lblNadcasNe.Name = "lblNadcasNe"
        Me.lblNadcasNe.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasNe.TabIndex = 87
        Me.lblNadcasNe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSvPpPripAleboL
        '
        Me.lblSvPpPripAleboL.Location = New System.Drawing.Point(8, 112)
        Me.lblSvPpPripAleboL.Name = "lblSvPpPripAleboL"
        Me.lblSvPpPripAleboL.Size = New System.Drawing.Size(160, cInterval)
        Me.lblSvPpPripAleboL.TabIndex = 113
        Me.lblSvPpPripAleboL.Text = "Sviatky alebo dni pr. pokoja"
        Me.lblSvPpPripAleboL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasSvPp2
        '
        Me.lblNadcasSvPp2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSvPp2.Location = New System.Drawing.Point(307, 112)
        Me.lblNadcasSvPp2.Name = "lblNadcasSvPp2"
        Me.lblNadcasSvPp2.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasSvPp2.TabIndex = 112
        Me.lblNadcasSvPp2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNedelaL
        '
        Me.lblNedelaL.Location = New System.Drawing.Point(412, 60)
        Me.lblNedelaL.Name = "lblNedelaL"
        Me.lblNedelaL.Size = New System.Drawing.Size(51, cInterval)
        Me.lblNedelaL.TabIndex = 86
        Me.lblNedelaL.Text = "Nedele"
        Me.lblNedelaL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(359, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, cInterval)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Soboty"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasCelkomNV
        '
        Me.lblNadcasCelkomNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasCelkomNV.Location = New System.Drawing.Point(307, 137)
        Me.lblNadcasCelkomNV.Name = "lblNadcasCelkomNV"
        Me.lblNadcasCelkomNV.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasCelkomNV.TabIndex = 109
        Me.lblNadcasCelkomNV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNadcasCelkomNV.Visible = False
        '
        'lblPpNePripL
        '
        Me.lblPpNePripL.Location = New System.Drawing.Point(244, 60)
        Me.lblPpNePripL.Name = "lblPpNePripL"
        Me.lblPpNePripL.Size = New System.Drawing.Size(cIndColPripocitaneKOdpr, cInterval)
        Me.lblPpNePripL.TabIndex = 91
        Me.lblPpNePripL.Text = "Nedele"
        Me.lblPpNePripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPpSoPripL
        '
        Me.lblPpSoPripL.Location = New System.Drawing.Point(191, 60)
        Me.lblPpSoPripL.Name = "lblPpSoPripL"
        Me.lblPpSoPripL.Size = New System.Drawing.Size(57, cInterval)
        Me.lblPpSoPripL.TabIndex = 90
        Me.lblPpSoPripL.Text = "Soboty"
        Me.lblPpSoPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasSvPp
        '
        Me.lblNadcasSvPp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSvPp.Location = New System.Drawing.Point(307, 91)
        Me.lblNadcasSvPp.Name = "lblNadcasSvPp"
        Me.lblNadcasSvPp.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasSvPp.TabIndex = 75
        Me.lblNadcasSvPp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSvPripL
        '
        Me.lblSvPripL.Location = New System.Drawing.Point(8, cIndColChybaText)
        Me.lblSvPripL.Name = "lblSvPripL"
        Me.lblSvPripL.Size = New System.Drawing.Size(128, cInterval)
        Me.lblSvPripL.TabIndex = cSirkaStlPrer
        Me.lblSvPripL.Text = "Sviatky"
        Me.lblSvPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSvPrip
        '
        Me.lblSvPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSvPrip.Location = New System.Drawing.Point(137, cIndColChybaText)
        Me.lblSvPrip.Name = "lblSvPrip"
        Me.lblSvPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblSvPrip.TabIndex = 51
        Me.lblSvPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPpPripL
        '
        Me.lblPpPripL.Location = New System.Drawing.Point(8, 70)
        Me.lblPpPripL.Name = "lblPpPripL"
        Me.lblPpPripL.Size = New System.Drawing.Size(128, cInterval)
        Me.lblPpPripL.TabIndex = 57
        Me.lblPpPripL.Text = "Dni prac. pokoja"
        Me.lblPpPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSvPpPrip
        '
        Me.lblSvPpPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSvPpPrip.Location = New System.Drawing.Point(137, 91)
        Me.lblSvPpPrip.Name = "lblSvPpPrip"
        Me.lblSvPpPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblSvPpPrip.TabIndex = 60
        Me.lblSvPpPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSvPpPripL
        '
        Me.lblSvPpPripL.Location = New System.Drawing.Point(8, 91)
        Me.lblSvPpPripL.Name = "lblSvPpPripL"
        Me.lblSvPpPripL.Size = New System.Drawing.Size(128, cInterval)
        Me.lblSvPpPripL.TabIndex = 59
        Me.lblSvPpPripL.Text = "Sviatky a dni pr. pokoja"
        Me.lblSvPpPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasPracDni
        '
        Me.lblNadcasPracDni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPracDni.Location = New System.Drawing.Point(307, cIndColOdprSvPp)
        Me.lblNadcasPracDni.Name = "lblNadcasPracDni"
        Me.lblNadcasPracDni.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasPracDni.TabIndex = 78
        Me.lblNadcasPracDni.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPracDni
        '
        Me.lblPracDni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPracDni.Location = New System.Drawing.Point(137, cIndColOdprSvPp)
        Me.lblPracDni.Name = "lblPracDni"
        Me.lblPracDni.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblPracDni.TabIndex = 77
        Me.lblPracDni.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPpPrip
        '
        Me.lblPpPrip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPpPrip.Location = New System.Drawing.Point(137, 70)
        Me.lblPpPrip.Name = "lblPpPrip"
        Me.lblPpPrip.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblPpPrip.TabIndex = 58
        Me.lblPpPrip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPracDniL
        '
        Me.lblPracDniL.Location = New System.Drawing.Point(8, cIndColOdprSvPp)
        Me.lblPracDniL.Name = "lblPracDniL"
        Me.lblPracDniL.Size = New System.Drawing.Size(128, cInterval)
        Me.lblPracDniL.TabIndex = 76
        Me.lblPracDniL.Text = "Pracovné dni"
        Me.lblPracDniL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasPp
        '
        Me.lblNadcasPp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasPp.Location = New System.Drawing.Point(307, 70)
        Me.lblNadcasPp.Name = "lblNadcasPp"
        Me.lblNadcasPp.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasPp.TabIndex = 73
        Me.lblNadcasPp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasSv
        '
        Me.lblNadcasSv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSv.Location = New System.Drawing.Point(307, cIndColChybaText)
        Me.lblNadcasSv.Name = "lblNadcasSv"
        Me.lblNadcasSv.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasSv.TabIndex = 71
        Me.lblNadcasSv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblROdpracovaneL
        '
        Me.lblROdpracovaneL.Location = New System.Drawing.Point(128, 4)
        Me.lblROdpracovaneL.Name = "lblROdpracovaneL"
        Me.lblROdpracovaneL.Size = New System.Drawing.Size(160, cIndColPpPrip)
        Me.lblROdpracovaneL.TabIndex = 80
        Me.lblROdpracovaneL.Text = "Odpracované"
        Me.lblROdpracovaneL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRNadcasL
        '
        Me.lblRNadcasL.Location = New System.Drawing.Point(307, 4)
        Me.lblRNadcasL.Name = "lblRNadcasL"
        Me.lblRNadcasL.Size = New System.Drawing.Size(120, cIndColPpPrip)
        Me.lblRNadcasL.TabIndex = 80
        Me.lblRNadcasL.Text = "Nadčas"
        Me.lblRNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasCelkomNVL
        '
        Me.lblNadcasCelkomNVL.Location = New System.Drawing.Point(8, 137)
        Me.lblNadcasCelkomNVL.Name = "lblNadcasCelkomNVL"
        Me.lblNadcasCelkomNVL.Size = New System.Drawing.Size(128, cInterval)
        Me.lblNadcasCelkomNVL.TabIndex = 108
        Me.lblNadcasCelkomNVL.Text = "Celkom vrátane NV"
        Me.lblNadcasCelkomNVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasCelkomNVL.Visible = False
        '
        'lblHodinyCelkomNV
        '
        Me.lblHodinyCelkomNV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHodinyCelkomNV.Location = New System.Drawing.Point(136, 137)
        Me.lblHodinyCelkomNV.Name = "lblHodinyCelkomNV"
        Me.lblHodinyCelkomNV.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblHodinyCelkomNV.TabIndex = 110
        Me.lblHodinyCelkomNV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHodinyCelkomNV.Visible = False
        '
        'lblNahradaL
        '
        Me.lblNahradaL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNahradaL.Location = New System.Drawing.Point(8, 96)
        Me.lblNahradaL.Name = "lblNahradaL"
        Me.lblNahradaL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblNahradaL.TabIndex = 68
        Me.lblNahradaL.Text = "Náhrada"
        Me.lblNahradaL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(8, 202)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine2.TabIndex = 63
        '
        'lblNadcas
        '
        Me.lblNadcas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcas.Location = New System.Drawing.Point(239, 181)
        Me.lblNadcas.Name = "lblNadcas"
        Me.lblNadcas.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcas.TabIndex = 62
        Me.lblNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasL
        '
        Me.lblNadcasL.Location = New System.Drawing.Point(8, 181)
        Me.lblNadcasL.Name = "lblNadcasL"
        Me.lblNadcasL.Size = New System.Drawing.Size(216, cInterval)
        Me.lblNadcasL.TabIndex = 61
        Me.lblNadcasL.Text = "Vyhodnotené ako nadčas"
        Me.lblNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridSumarPrer
        '
        Me.gridSumarPrer.AllowGridSorting = True
        Me.gridSumarPrer.EnableMultiSelection = False
        Me.gridSumarPrer.GridHeight = 193
        Me.gridSumarPrer.GridOnly = True
        Me.gridSumarPrer.Location = New System.Drawing.Point(304, 400)
        Me.gridSumarPrer.MasterOnly = False
        Me.gridSumarPrer.Name = "gridSumarPrer"
        Me.gridSumarPrer.Size = New System.Drawing.Size(456, 80)
        Me.gridSumarPrer.TabIndex = 3
        Me.gridSumarPrer.Tag = Nothing
        Me.gridSumarPrer.Tag2 = Nothing
        Me.gridSumarPrer.ZapnutyFilter = False
        '
        'lblKodOrg
        '
        Me.lblKodOrg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKodOrg.Location = New System.Drawing.Point(616, 8)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(144, cInterval)
        Me.lblKodOrg.TabIndex = 56
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(496, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, cIndColPpPrip)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Org. útvar"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(304, 372)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(456, cIndColPpPrip)
        Me.Label15.TabIndex = cIndColPozn
        Me.Label15.Text = "Sumarizácia prerušení za spracované obdobie"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblOsCislo
        '
        Me.lblOsCislo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOsCislo.Location = New System.Drawing.Point(389, 6)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(95, cInterval)
        Me.lblOsCislo.TabIndex = cIndColOdprCezSv
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(256, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, cIndColPpPrip)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Osobné číslo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(133, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(cIndColOdpr, cInterval)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "-"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDo
        '
        Me.lblDo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDo.ForeColor = System.Drawing.Color.Red
        Me.lblDo.Location = New System.Drawing.Point(153, 6)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(70, cInterval)
        Me.lblDo.TabIndex = 35
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOd
        '
        Me.lblOd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOd.ForeColor = System.Drawing.Color.Red
        Me.lblOd.Location = New System.Drawing.Point(60, 6)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(70, cInterval)
        Me.lblOd.TabIndex = 34
        Me.lblOd.Text = "01.05.2013"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, cIndColPpPrip)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Obdobie"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAbsen
        '
        Me.lblAbsen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbsen.Location = New System.Drawing.Point(705, 328)
        Me.lblAbsen.Name = "lblAbsen"
        Me.lblAbsen.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblAbsen.TabIndex = 9
        Me.lblAbsen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAbsenL
        '
        Me.lblAbsenL.Location = New System.Drawing.Point(553, 328)
        Me.lblAbsenL.Name = "lblAbsenL"
        Me.lblAbsenL.Size = New System.Drawing.Size(144, cIndColPpPrip)
        Me.lblAbsenL.TabIndex = 8
        Me.lblAbsenL.Text = "Absencie"
        Me.lblAbsenL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRozdiel
        '
        Me.lblRozdiel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRozdiel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRozdiel.Location = New System.Drawing.Point(239, 160)
        Me.lblRozdiel.Name = "lblRozdiel"
        Me.lblRozdiel.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblRozdiel.TabIndex = 7
        Me.lblRozdiel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOdpracovane
        '
        Me.lblOdpracovane.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOdpracovane.Location = New System.Drawing.Point(239, 75)
        Me.lblOdpracovane.Name = "lblOdpracovane"
        Me.lblOdpracovane.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblOdpracovane.TabIndex = 6
        Me.lblOdpracovane.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasMinMesiac
        '
        Me.lblNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasMinMesiac.Location = New System.Drawing.Point(239, cIndColStrListky)
        Me.lblNadcasMinMesiac.Name = "lblNadcasMinMesiac"
        Me.lblNadcasMinMesiac.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasMinMesiac.TabIndex = 5
        Me.lblNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFond
        '
        Me.lblFond.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFond.Location = New System.Drawing.Point(239, 33)
        Me.lblFond.Name = "lblFond"
        Me.lblFond.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblFond.TabIndex = 4
        Me.lblFond.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRozdielL
        '
        Me.lblRozdielL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozdielL.Location = New System.Drawing.Point(8, 160)
        Me.lblRozdielL.Name = "lblRozdielL"
        Me.lblRozdielL.Size = New System.Drawing.Size(216, cInterval)
        Me.lblRozdielL.TabIndex = 3
        Me.lblRozdielL.Text = "Rozdiel"
        Me.lblRozdielL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOdpracovaneL
        '
        Me.lblOdpracovaneL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOdpracovaneL.Location = New System.Drawing.Point(8, 75)
        Me.lblOdpracovaneL.Name = "lblOdpracovaneL"
        Me.lblOdpracovaneL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblOdpracovaneL.TabIndex = 2
        Me.lblOdpracovaneL.Text = "Odpracované"
        Me.lblOdpracovaneL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasMinMesiacL
        '
        Me.lblNadcasMinMesiacL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNadcasMinMesiacL.Location = New System.Drawing.Point(8, cIndColStrListky)
        Me.lblNadcasMinMesiacL.Name = "lblNadcasMinMesiacL"
        Me.lblNadcasMinMesiacL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblNadcasMinMesiacL.TabIndex = 1
        Me.lblNadcasMinMesiacL.Text = "Nadčas z minulého mesiaca"
        Me.lblNadcasMinMesiacL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFondL
        '
        Me.lblFondL.BackColor = System.Drawing.Color.Silver
        Me.lblFondL.Location = New System.Drawing.Point(8, 33)
        Me.lblFondL.Name = "lblFondL"
        Me.lblFondL.Size = New System.Drawing.Size(230, cInterval)
        Me.lblFondL.TabIndex = 0
        Me.lblFondL.Text = "Fond za obdobie"
        Me.lblFondL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFarbaRozdielFondNadcas
        '
        Me.lblFarbaRozdielFondNadcas.BackColor = System.Drawing.Color.Red
        Me.lblFarbaRozdielFondNadcas.Location = New System.Drawing.Point(238, 159)
        Me.lblFarbaRozdielFondNadcas.Name = "lblFarbaRozdielFondNadcas"
        Me.lblFarbaRozdielFondNadcas.Size = New System.Drawing.Size(cSirkaStlPrer, cIndColPozn)
        Me.lblFarbaRozdielFondNadcas.TabIndex = 88
        Me.lblFarbaRozdielFondNadcas.Visible = False
        '
        'lblNadcasKladny
        '
        Me.lblNadcasKladny.AccessibleDescription = ""
        Me.lblNadcasKladny.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasKladny.Location = New System.Drawing.Point(184, 280)
        Me.lblNadcasKladny.Name = "lblNadcasKladny"
        Me.lblNadcasKladny.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasKladny.TabIndex = 114
        Me.lblNadcasKladny.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNadcasZaporny
        '
        Me.lblNadcasZaporny.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasZaporny.Location = New System.Drawing.Point(240, 280)
        Me.lblNadcasZaporny.Name = "lblNadcasZaporny"
        Me.lblNadcasZaporny.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblNadcasZaporny.TabIndex = 115
        Me.lblNadcasZaporny.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMzNe)
        Me.GroupBox1.Controls.Add(Me.lblMZNeL)
        Me.GroupBox1.Controls.Add(Me.lblMzSo)
        Me.GroupBox1.Controls.Add(Me.lblMZSoL)
        Me.GroupBox1.Controls.Add(Me.lblMZPpL)
        Me.GroupBox1.Controls.Add(Me.lblMZPp)
        Me.GroupBox1.Controls.Add(Me.lblMZSvL)
        Me.GroupBox1.Controls.Add(Me.lblMZSv)
        Me.GroupBox1.Location = New System.Drawing.Point(296, 255)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 67)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mzdové zvýhodnenia"
        '
        'lblMzNe
        '
        Me.lblMzNe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMzNe.Location = New System.Drawing.Point(408, 16)
        Me.lblMzNe.Name = "lblMzNe"
        Me.lblMzNe.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblMzNe.TabIndex = 120
        Me.lblMzNe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMZNeL
        '
        Me.lblMZNeL.Location = New System.Drawing.Point(344, 16)
        Me.lblMZNeL.Name = "lblMZNeL"
        Me.lblMZNeL.Size = New System.Drawing.Size(80, cInterval)
        Me.lblMZNeL.TabIndex = 119
        Me.lblMZNeL.Text = "Nedele"
        Me.lblMZNeL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMzSo
        '
        Me.lblMzSo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMzSo.Location = New System.Drawing.Point(280, cIndColOdpr)
        Me.lblMzSo.Name = "lblMzSo"
        Me.lblMzSo.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblMzSo.TabIndex = 118
        Me.lblMzSo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMZSoL
        '
        Me.lblMZSoL.Location = New System.Drawing.Point(216, cIndColOdpr)
        Me.lblMZSoL.Name = "lblMZSoL"
        Me.lblMZSoL.Size = New System.Drawing.Size(80, cInterval)
        Me.lblMZSoL.TabIndex = 117
        Me.lblMZSoL.Text = "Soboty"
        Me.lblMZSoL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMZPpL
        '
        Me.lblMZPpL.Location = New System.Drawing.Point(16, cIndColOdpr)
        Me.lblMZPpL.Name = "lblMZPpL"
        Me.lblMZPpL.Size = New System.Drawing.Size(136, cInterval)
        Me.lblMZPpL.TabIndex = 101
        Me.lblMZPpL.Text = "Dni pracovného pokoja"
        Me.lblMZPpL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMZPp
        '
        Me.lblMZPp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMZPp.Location = New System.Drawing.Point(152, cIndColOdpr)
        Me.lblMZPp.Name = "lblMZPp"
        Me.lblMZPp.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblMZPp.TabIndex = 102
        Me.lblMZPp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMZSvL
        '
        Me.lblMZSvL.Location = New System.Drawing.Point(16, 37)
        Me.lblMZSvL.Name = "lblMZSvL"
        Me.lblMZSvL.Size = New System.Drawing.Size(136, cInterval)
        Me.lblMZSvL.TabIndex = 103
        Me.lblMZSvL.Text = "Sviatky"
        Me.lblMZSvL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMZSv
        '
        Me.lblMZSv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMZSv.Location = New System.Drawing.Point(152, 37)
        Me.lblMZSv.Name = "lblMZSv"
        Me.lblMZSv.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblMZSv.TabIndex = 104
        Me.lblMZSv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabDennyPrehlad
        '
        Me.tabDennyPrehlad.Controls.Add(Me.gridDennyPrehlad)
        Me.tabDennyPrehlad.Location = New System.Drawing.Point(4, 22)
        Me.tabDennyPrehlad.Name = "tabDennyPrehlad"
        Me.tabDennyPrehlad.Size = New System.Drawing.Size(772, 486)
        Me.tabDennyPrehlad.TabIndex = 0
        Me.tabDennyPrehlad.Text = "Denný prehľad"
        '
        'tabDoplnUdaje
        '
        Me.tabDoplnUdaje.Controls.Add(Me.NetShadowLine7)
        Me.tabDoplnUdaje.Controls.Add(Me.lblNadcasNV)
        Me.tabDoplnUdaje.Controls.Add(Me.gridNadcasNV)
        Me.tabDoplnUdaje.Controls.Add(Me.lblTyzdDoch)
        Me.tabDoplnUdaje.Controls.Add(Me.gridTyzdDoch)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovZost)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovZostL)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovNarokMinRok)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovNarok)
        Me.tabDoplnUdaje.Controls.Add(Me.Label27)
        Me.tabDoplnUdaje.Controls.Add(Me.Label20)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovNarokMinRokL)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovNarokL)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovCerp)
        Me.tabDoplnUdaje.Controls.Add(Me.lblDovCerpL)
        Me.tabDoplnUdaje.Location = New System.Drawing.Point(4, 22)
        Me.tabDoplnUdaje.Name = "tabDoplnUdaje"
        Me.tabDoplnUdaje.Size = New System.Drawing.Size(772, 486)
        Me.tabDoplnUdaje.TabIndex = 7
        Me.tabDoplnUdaje.Text = "Doplňujúce údaje"
        '
        'NetShadowLine7
        '
        Me.NetShadowLine7.Location = New System.Drawing.Point(8, 104)
        Me.NetShadowLine7.Name = "NetShadowLine7"
        Me.NetShadowLine7.Size = New System.Drawing.Size(400, 8)
        Me.NetShadowLine7.TabIndex = 224
        '
        'lblNadcasNV
        '
        Me.lblNadcasNV.Location = New System.Drawing.Point(8, 296)
        Me.lblNadcasNV.Name = "lblNadcasNV"
        Me.lblNadcasNV.Size = New System.Drawing.Size(352, cInterval)
        Me.lblNadcasNV.TabIndex = 223
        Me.lblNadcasNV.Text = "Nadčasy a čerpanie náhradného voľna za predchádzajúce obdobie"
        Me.lblNadcasNV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridNadcasNV
        '
        Me.gridNadcasNV.AllowGridSorting = True
        Me.gridNadcasNV.EnableMultiSelection = False
        Me.gridNadcasNV.GridHeight = 193
        Me.gridNadcasNV.GridOnly = True
        Me.gridNadcasNV.Location = New System.Drawing.Point(8, 320)
        Me.gridNadcasNV.MasterOnly = False
        Me.gridNadcasNV.Name = "gridNadcasNV"
        Me.gridNadcasNV.Size = New System.Drawing.Size(752, 160)
        Me.gridNadcasNV.TabIndex = 222
        Me.gridNadcasNV.Tag = Nothing
        Me.gridNadcasNV.Tag2 = Nothing
        Me.gridNadcasNV.ZapnutyFilter = False
        '
        'lblTyzdDoch
        '
        Me.lblTyzdDoch.Location = New System.Drawing.Point(9, 116)
        Me.lblTyzdDoch.Name = "lblTyzdDoch"
        Me.lblTyzdDoch.Size = New System.Drawing.Size(296, cInterval)
        Me.lblTyzdDoch.TabIndex = 221
        Me.lblTyzdDoch.Text = "Rozpis dochádzky za jednotlivé týždne"
        Me.lblTyzdDoch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTyzdDoch.Visible = False
        '
        'gridTyzdDoch
        '
        Me.gridTyzdDoch.AllowGridSorting = True
        Me.gridTyzdDoch.EnableMultiSelection = False
        Me.gridTyzdDoch.GridHeight = 193
        Me.gridTyzdDoch.GridOnly = True
        Me.gridTyzdDoch.Location = New System.Drawing.Point(8, 136)
        Me.gridTyzdDoch.MasterOnly = False
        Me.gridTyzdDoch.Name = "gridTyzdDoch"
        Me.gridTyzdDoch.Size = New System.Drawing.Size(752, 136)
        Me.gridTyzdDoch.TabIndex = 220
        Me.gridTyzdDoch.Tag = Nothing
        Me.gridTyzdDoch.Tag2 = Nothing
        Me.gridTyzdDoch.Visible = False
        Me.gridTyzdDoch.ZapnutyFilter = False
        '
        'lblDovZost
        '
        Me.lblDovZost.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDovZost.Location = New System.Drawing.Point(304, 82)
        Me.lblDovZost.Name = "lblDovZost"
        Me.lblDovZost.Size = New System.Drawing.Size(104, cInterval)
        Me.lblDovZost.TabIndex = 219
        Me.lblDovZost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDovZostL
        '
        Me.lblDovZostL.Location = New System.Drawing.Point(8, 82)
        Me.lblDovZostL.Name = "lblDovZostL"
        Me.lblDovZostL.Size = New System.Drawing.Size(296, cInterval)
        Me.lblDovZostL.TabIndex = 218
        Me.lblDovZostL.Text = "Zostatok dovolenky v dňoch a hodinách"
        Me.lblDovZostL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovNarokMinRok
        '
        Me.lblDovNarokMinRok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDovNarokMinRok.Location = New System.Drawing.Point(304, 38)
        Me.lblDovNarokMinRok.Name = "lblDovNarokMinRok"
        Me.lblDovNarokMinRok.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblDovNarokMinRok.TabIndex = 217
        Me.lblDovNarokMinRok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDovNarok
        '
        Me.lblDovNarok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDovNarok.Location = New System.Drawing.Point(304, 16)
        Me.lblDovNarok.Name = "lblDovNarok"
        Me.lblDovNarok.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.lblDovNarok.TabIndex = 216
        Me.lblDovNarok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(360, 38)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.Label27.TabIndex = 214
        Me.Label27.Text = "dní"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(360, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(cIndColNeod, cInterval)
        Me.Label20.TabIndex = 213
        Me.Label20.Text = "dní"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovNarokMinRokL
        '
        Me.lblDovNarokMinRokL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDovNarokMinRokL.Location = New System.Drawing.Point(8, 38)
        Me.lblDovNarokMinRokL.Name = "lblDovNarokMinRokL"
        Me.lblDovNarokMinRokL.Size = New System.Drawing.Size(216, cInterval)
        Me.lblDovNarokMinRokL.TabIndex = 215
        Me.lblDovNarokMinRokL.Text = "Zostatok dovolenky z minulého roku"
        Me.lblDovNarokMinRokL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovNarokL
        '
        Me.lblDovNarokL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDovNarokL.Location = New System.Drawing.Point(8, 16)
        Me.lblDovNarokL.Name = "lblDovNarokL"
        Me.lblDovNarokL.Size = New System.Drawing.Size(140, cInterval)
        Me.lblDovNarokL.TabIndex = 212
        Me.lblDovNarokL.Text = "Nárok na dovolenku"
        Me.lblDovNarokL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDovCerp
        '
        Me.lblDovCerp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDovCerp.Location = New System.Drawing.Point(304, 60)
        Me.lblDovCerp.Name = "lblDovCerp"
        Me.lblDovCerp.Size = New System.Drawing.Size(104, cInterval)
        Me.lblDovCerp.TabIndex = 6
        Me.lblDovCerp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDovCerpL
        '
        Me.lblDovCerpL.Location = New System.Drawing.Point(8, 60)
        Me.lblDovCerpL.Name = "lblDovCerpL"
        Me.lblDovCerpL.Size = New System.Drawing.Size(296, cInterval)
        Me.lblDovCerpL.TabIndex = 5
        Me.lblDovCerpL.Text = "Čerpanie dovolenky od začiatku roku v dňoch a hodinách"
        Me.lblDovCerpL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSumPriplatky
        '
        Me.tabSumPriplatky.Controls.Add(Me.gridSumarnePriplatky)
        Me.tabSumPriplatky.Controls.Add(Me.cmdAdd)
        Me.tabSumPriplatky.Controls.Add(Me.Panel2)
        Me.tabSumPriplatky.Controls.Add(Me.cmdDel)
        Me.tabSumPriplatky.Location = New System.Drawing.Point(4, 22)
        Me.tabSumPriplatky.Name = "tabSumPriplatky"
        Me.tabSumPriplatky.Size = New System.Drawing.Size(772, 486)
        Me.tabSumPriplatky.TabIndex = 9
        Me.tabSumPriplatky.Text = "Sumárne príplatky "
        Me.tabSumPriplatky.UseVisualStyleBackColor = True
        '
        'gridSumarnePriplatky
        '
        Me.gridSumarnePriplatky.AllowGridSorting = True
        Me.gridSumarnePriplatky.EnableMultiSelection = False
        Me.gridSumarnePriplatky.GridHeight = 193
        Me.gridSumarnePriplatky.GridOnly = True
        Me.gridSumarnePriplatky.Location = New System.Drawing.Point(4, 4)
        Me.gridSumarnePriplatky.MasterOnly = False
        Me.gridSumarnePriplatky.Name = "gridSumarnePriplatky"
        Me.gridSumarnePriplatky.Size = New System.Drawing.Size(457, 277)
        Me.gridSumarnePriplatky.TabIndex = 249
        Me.gridSumarnePriplatky.Tag = Nothing
        Me.gridSumarnePriplatky.Tag2 = Nothing
        Me.gridSumarnePriplatky.ZapnutyFilter = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdd.Location = New System.Drawing.Point(467, 44)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdAdd.TabIndex = 247
        Me.cmdAdd.Text = "<"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.eHodnCas)
        Me.Panel2.Controls.Add(Me.lblSkr)
        Me.Panel2.Controls.Add(Me.eHodnText)
        Me.Panel2.Controls.Add(Me.ePozn)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(515, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(254, 137)
        Me.Panel2.TabIndex = 250
        '
        'eHodnCas
        '
        Me.eHodnCas.EnableEdit = True
        Me.eHodnCas.KodString1 = Nothing
        Me.eHodnCas.Location = New System.Drawing.Point(13, 12)
        Me.eHodnCas.Name = "eHodnCas"
        Me.eHodnCas.Size = New System.Drawing.Size(90, cInterval)
        Me.eHodnCas.TabIndex = 237
        Me.eHodnCas.TimeValue = ""
        Me.eHodnCas.Visible = False
        '
        'lblSkr
        '
        Me.lblSkr.Location = New System.Drawing.Point(176, 12)
        Me.lblSkr.Name = "lblSkr"
        Me.lblSkr.Size = New System.Drawing.Size(63, cInterval)
        Me.lblSkr.TabIndex = 245
        Me.lblSkr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eHodnText
        '
        Me.eHodnText.Caption = ""
        Me.eHodnText.DecimalPlaces = 0
        Me.eHodnText.EnableEdit = True
        Me.eHodnText.EnableNegativeValue = False
        Me.eHodnText.IntPlaces = 0
        Me.eHodnText.KeepEnabledSelectBox = False
        Me.eHodnText.KodDouble = CType(0, Double)
        Me.eHodnText.KodInt1 = 0
        Me.eHodnText.KodInt2 = 0
        Me.eHodnText.KodString1 = Nothing
        Me.eHodnText.KodString2 = Nothing
        Me.eHodnText.Location = New System.Drawing.Point(13, 12)
        Me.eHodnText.MultiLine = False
        Me.eHodnText.Name = "eHodnText"
        Me.eHodnText.NumericValue = False
        Me.eHodnText.Size = New System.Drawing.Size(160, cIndColPpPrip)
        Me.eHodnText.TabIndex = 238
        Me.eHodnText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnText.tbText = ""
        Me.eHodnText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnText.TextBoxMaxLength = 32767
        Me.eHodnText.TextBoxWidth = 0
        Me.eHodnText.TypeCombo = False
        Me.eHodnText.Upper1Char = False
        Me.eHodnText.UpperChars = False
        Me.eHodnText.VisibleCaption = False
        Me.eHodnText.VisibleSelectBox = False
        '
        'ePozn
        '
        Me.ePozn.Location = New System.Drawing.Point(13, 56)
        Me.ePozn.MaxLength = 500
        Me.ePozn.Multiline = True
        Me.ePozn.Name = "ePozn"
        Me.ePozn.Size = New System.Drawing.Size(226, 63)
        Me.ePozn.TabIndex = 244
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 243
        Me.Label3.Text = "Poznámka"
        '
        'cmdDel
        '
        Me.cmdDel.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDel.Location = New System.Drawing.Point(467, 187)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdDel.TabIndex = 248
        Me.cmdDel.Text = ">"
        '
        'tabZak2
        '
        Me.tabZak2.Controls.Add(Me.gridZak2)
        Me.tabZak2.Location = New System.Drawing.Point(4, 22)
        Me.tabZak2.Name = "tabZak2"
        Me.tabZak2.Size = New System.Drawing.Size(772, 486)
        Me.tabZak2.TabIndex = 10
        Me.tabZak2.Text = "Zákazky"
        Me.tabZak2.UseVisualStyleBackColor = True
        '
        'gridZak2
        '
        Me.gridZak2.AllowGridSorting = True
        Me.gridZak2.EnableMultiSelection = False
        Me.gridZak2.GridHeight = 193
        Me.gridZak2.GridOnly = True
        Me.gridZak2.Location = New System.Drawing.Point(4, 4)
        Me.gridZak2.MasterOnly = False
        Me.gridZak2.Name = "gridZak2"
        Me.gridZak2.Size = New System.Drawing.Size(766, 418)
        Me.gridZak2.TabIndex = 5
        Me.gridZak2.Tag = Nothing
        Me.gridZak2.Tag2 = Nothing
        Me.gridZak2.ZapnutyFilter = False
        '
        'tabNadcasPripl
        '
        Me.tabNadcasPripl.Controls.Add(Me.gridNadcas)
        Me.tabNadcasPripl.Location = New System.Drawing.Point(4, 22)
        Me.tabNadcasPripl.Name = "tabNadcasPripl"
        Me.tabNadcasPripl.Size = New System.Drawing.Size(772, 486)
        Me.tabNadcasPripl.TabIndex = 5
        Me.tabNadcasPripl.Text = "Vytváranie nadčasov a príplatkov"
        '
        'gridNadcas
        '
        Me.gridNadcas.AllowGridSorting = True
        Me.gridNadcas.EnableMultiSelection = False
        Me.gridNadcas.GridHeight = 193
        Me.gridNadcas.GridOnly = True
        Me.gridNadcas.Location = New System.Drawing.Point(4, 4)
        Me.gridNadcas.MasterOnly = False
        Me.gridNadcas.Name = "gridNadcas"
        Me.gridNadcas.Size = New System.Drawing.Size(766, 418)
        Me.gridNadcas.TabIndex = 4
        Me.gridNadcas.Tag = Nothing
        Me.gridNadcas.Tag2 = Nothing
        Me.gridNadcas.ZapnutyFilter = False
        '
        'tabSumar
        '
        Me.tabSumar.Controls.Add(Me.gridSumarPrehlad)
        Me.tabSumar.Location = New System.Drawing.Point(4, 22)
        Me.tabSumar.Name = "tabSumar"
        Me.tabSumar.Size = New System.Drawing.Size(772, 486)
        Me.tabSumar.TabIndex = 8
        Me.tabSumar.Text = "Sumárny prehľad"
        '
        'gridSumarPrehlad
        '
        Me.gridSumarPrehlad.AllowGridSorting = True
        Me.gridSumarPrehlad.EnableMultiSelection = False
        Me.gridSumarPrehlad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridSumarPrehlad.GridHeight = 193
        Me.gridSumarPrehlad.GridOnly = True
        Me.gridSumarPrehlad.Location = New System.Drawing.Point(4, 4)
        Me.gridSumarPrehlad.MasterOnly = False
        Me.gridSumarPrehlad.Name = "gridSumarPrehlad"
        Me.gridSumarPrehlad.Size = New System.Drawing.Size(766, 376)
        Me.gridSumarPrehlad.TabIndex = 2
        Me.gridSumarPrehlad.Tag = Nothing
        Me.gridSumarPrehlad.Tag2 = Nothing
        Me.gridSumarPrehlad.ZapnutyFilter = False
        '
        'tabSumarCD
        '
        Me.tabSumarCD.Controls.Add(Me.cmdExcelCdPd)
        Me.tabSumarCD.Controls.Add(Me.lblZoznamPoldenne)
        Me.tabSumarCD.Controls.Add(Me.lblZoznamP)
        Me.tabSumarCD.Controls.Add(Me.gridSumarCD)
        Me.tabSumarCD.Location = New System.Drawing.Point(4, 22)
        Me.tabSumarCD.Name = "tabSumarCD"
        Me.tabSumarCD.Size = New System.Drawing.Size(772, 486)
        Me.tabSumarCD.TabIndex = 3
        Me.tabSumarCD.Text = "Celodenné a poldenné prerušenia"
        '
        'cmdExcelCdPd
        '
        Me.cmdExcelCdPd.Image = CType(resources.GetObject("cmdExcelCdPd.Image"), System.Drawing.Image)
        Me.cmdExcelCdPd.Location = New System.Drawing.Point(736, 392)
        Me.cmdExcelCdPd.Name = "cmdExcelCdPd"
        Me.cmdExcelCdPd.Size = New System.Drawing.Size(cIndColPpPrip, cIndColPpPrip)
        Me.cmdExcelCdPd.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.cmdExcelCdPd, "Export do MS Excel")
        '
        'lblZoznamPoldenne
        '
        Me.lblZoznamPoldenne.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZoznamPoldenne.Location = New System.Drawing.Point(424, 392)
        Me.lblZoznamPoldenne.Name = "lblZoznamPoldenne"
        Me.lblZoznamPoldenne.Size = New System.Drawing.Size(288, cInterval)
        Me.lblZoznamPoldenne.TabIndex = cIndColHS
        Me.lblZoznamPoldenne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblZoznamPoldenne, "Prerušenia zadané v nastaveniach aplikácie ")
        '
        'lblZoznamP
        '
        Me.lblZoznamP.Location = New System.Drawing.Point(8, 392)
        Me.lblZoznamP.Name = "lblZoznamP"
        Me.lblZoznamP.Size = New System.Drawing.Size(400, cInterval)
        Me.lblZoznamP.TabIndex = 44
        Me.lblZoznamP.Text = "Zoznam prerušení vyhodnocovaných aj ako poldenné prerušenia"
        Me.lblZoznamP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridSumarCD
        '
        Me.gridSumarCD.AllowGridSorting = True
        Me.gridSumarCD.EnableMultiSelection = False
        Me.gridSumarCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridSumarCD.GridHeight = 193
        Me.gridSumarCD.GridOnly = True
        Me.gridSumarCD.Location = New System.Drawing.Point(4, 4)
        Me.gridSumarCD.MasterOnly = False
        Me.gridSumarCD.Name = "gridSumarCD"
        Me.gridSumarCD.Size = New System.Drawing.Size(766, 376)
        Me.gridSumarCD.TabIndex = 1
        Me.gridSumarCD.Tag = Nothing
        Me.gridSumarCD.Tag2 = Nothing
        Me.gridSumarCD.ZapnutyFilter = False
        '
        'tabTelepraca
        '
        Me.tabTelepraca.Controls.Add(Me.gridTelepraca)
        Me.tabTelepraca.Location = New System.Drawing.Point(4, 22)
        Me.tabTelepraca.Name = "tabTelepraca"
        Me.tabTelepraca.Size = New System.Drawing.Size(772, 486)
        Me.tabTelepraca.TabIndex = 12
        Me.tabTelepraca.Text = "Telepráca"
        Me.tabTelepraca.UseVisualStyleBackColor = True
        '
        'gridTelepraca
        '
        Me.gridTelepraca.AllowGridSorting = True
        Me.gridTelepraca.EnableMultiSelection = False
        Me.gridTelepraca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridTelepraca.GridHeight = 193
        Me.gridTelepraca.GridOnly = True
        Me.gridTelepraca.Location = New System.Drawing.Point(4, 4)
        Me.gridTelepraca.MasterOnly = False
        Me.gridTelepraca.Name = "gridTelepraca"
        Me.gridTelepraca.Size = New System.Drawing.Size(766, 376)
        Me.gridTelepraca.TabIndex = 2
        Me.gridTelepraca.Tag = Nothing
        Me.gridTelepraca.Tag2 = Nothing
        Me.gridTelepraca.ZapnutyFilter = False
        '
        'TabPauza
        '
        Me.TabPauza.Controls.Add(Me.gridPauzy)
        Me.TabPauza.Location = New System.Drawing.Point(4, 22)
        Me.TabPauza.Name = "TabPauza"
        Me.TabPauza.Size = New System.Drawing.Size(772, 486)
        Me.TabPauza.TabIndex = 6
        Me.TabPauza.Text = "Prestávky"
        '
        'gridPauzy
        '
        Me.gridPauzy.AllowGridSorting = True
        Me.gridPauzy.EnableMultiSelection = False
        Me.gridPauzy.GridHeight = 193
        Me.gridPauzy.GridOnly = True
        Me.gridPauzy.Location = New System.Drawing.Point(8, 16)
        Me.gridPauzy.MasterOnly = False
        Me.gridPauzy.Name = "gridPauzy"
        Me.gridPauzy.Size = New System.Drawing.Size(672, 248)
        Me.gridPauzy.TabIndex = 4
        Me.gridPauzy.Tag = Nothing
        Me.gridPauzy.Tag2 = Nothing
        Me.gridPauzy.ZapnutyFilter = False
        '
        'tabProtokol
        '
        Me.tabProtokol.Controls.Add(Me.gridProtokol)
        Me.tabProtokol.Location = New System.Drawing.Point(4, 22)
        Me.tabProtokol.Name = "tabProtokol"
        Me.tabProtokol.Size = New System.Drawing.Size(772, 486)
        Me.tabProtokol.TabIndex = 4
        Me.tabProtokol.Text = "Protokol spracovania"
        '
        'gridProtokol
        '
        Me.gridProtokol.AllowGridSorting = True
        Me.gridProtokol.EnableMultiSelection = False
        Me.gridProtokol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridProtokol.GridHeight = 193
        Me.gridProtokol.GridOnly = True
        Me.gridProtokol.Location = New System.Drawing.Point(4, 4)
        Me.gridProtokol.MasterOnly = False
        Me.gridProtokol.Name = "gridProtokol"
        Me.gridProtokol.Size = New System.Drawing.Size(766, 418)
        Me.gridProtokol.TabIndex = 2
        Me.gridProtokol.Tag = Nothing
        Me.gridProtokol.Tag2 = Nothing
        Me.gridProtokol.ZapnutyFilter = False
        '
        'chkNadcas
        '
        Me.chkNadcas.BackColor = System.Drawing.Color.LightGreen
        Me.chkNadcas.Location = New System.Drawing.Point(8, cIndColPpPrip)
        Me.chkNadcas.Name = "chkNadcas"
        Me.chkNadcas.Size = New System.Drawing.Size(cIndColPpPrip, cIndColPpPrip)
        Me.chkNadcas.TabIndex = 67
        Me.chkNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNadcas.UseVisualStyleBackColor = False
        '
        'cmdPoznamky
        '
        Me.cmdPoznamky.Image = CType(resources.GetObject("cmdPoznamky.Image"), System.Drawing.Image)
        Me.cmdPoznamky.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPoznamky.Location = New System.Drawing.Point(408, 4)
        Me.cmdPoznamky.Name = "cmdPoznamky"
        Me.cmdPoznamky.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdPoznamky.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.cmdPoznamky, "Poznámky")
        Me.cmdPoznamky.Visible = False
        '
        'cmdZam
        '
        Me.cmdZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZam.Image = CType(resources.GetObject("cmdZam.Image"), System.Drawing.Image)
        Me.cmdZam.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdZam.Location = New System.Drawing.Point(200, 4)
        Me.cmdZam.Name = "cmdZam"
        Me.cmdZam.Size = New System.Drawing.Size(cIndColPpPrip, cInterval)
        Me.cmdZam.TabIndex = 1
        '
        'cmdChyby
        '
        Me.cmdChyby.Image = CType(resources.GetObject("cmdChyby.Image"), System.Drawing.Image)
        Me.cmdChyby.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdChyby.Location = New System.Drawing.Point(362, 4)
        Me.cmdChyby.Name = "cmdChyby"
        Me.cmdChyby.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdChyby.TabIndex = 6
        Me.cmdChyby.Tag = Nothing
        Me.cmdChyby.Tag2 = Nothing
        Me.ToolTip1.SetToolTip(Me.cmdChyby, "Zoznam chybne spracovaných dní")
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(274, 4)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdExport.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Export do MS Excel")
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint.Location = New System.Drawing.Point(232, 4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdPrint.TabIndex = 4
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdUzavDoch
        '
        Me.cmdUzavDoch.Image = CType(resources.GetObject("cmdUzavDoch.Image"), System.Drawing.Image)
        Me.cmdUzavDoch.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUzavDoch.Location = New System.Drawing.Point(316, 4)
        Me.cmdUzavDoch.Name = "cmdUzavDoch"
        Me.cmdUzavDoch.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdUzavDoch.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmdUzavDoch, "Vytvorenie mesačnej uzávierky dochádzky")
        '
        'cboZam
        '
        Me.cboZam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboZam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZam.Location = New System.Drawing.Point(8, 4)
        Me.cboZam.Name = "cboZam"
        Me.cboZam.Size = New System.Drawing.Size(192, cIndColNadcas)
        Me.cboZam.TabIndex = 0
        '
        'cmdPrerus
        '
        Me.cmdPrerus.Image = CType(resources.GetObject("cmdPrerus.Image"), System.Drawing.Image)
        Me.cmdPrerus.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrerus.Location = New System.Drawing.Point(680, 4)
        Me.cmdPrerus.Name = "cmdPrerus"
        Me.cmdPrerus.Size = New System.Drawing.Size(104, 40)
        Me.cmdPrerus.TabIndex = 1
        Me.cmdPrerus.Text = "          Prerušenia"
        '
        'imlIne
        '
        Me.imlIne.ImageStream = CType(resources.GetObject("imlIne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIne.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIne.Images.SetKeyName(0, "")
        Me.imlIne.Images.SetKeyName(1, "")
        '
        'mnuUzav
        '
        Me.mnuUzav.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUzavAkt, Me.MenuItem3, Me.mnuUzavVsetci})
        '
        'mnuUzavAkt
        '
        Me.mnuUzavAkt.Index = 0
        Me.mnuUzavAkt.Text = "Zobrazeného zamestnanca"
        '
        'mnuUzavVsetci
        '
        Me.mnuUzavVsetci.Index = 2
        Me.mnuUzavVsetci.Text = "Všetkých spracovaných zamestnancov"
        '
        'mnuTlac
        '
        Me.mnuTlac.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTlacAkt, Me.MenuItem2, Me.mnuTlacVsetci, Me.MenuItem5, Me.mnuTlacVyber})
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 5
        Me.ToolTip1.ReshowDelay = cInterval
        Me.ToolTip1.ShowAlways = True
        '
        'cmdCdPd
        '
        Me.cmdCdPd.Image = CType(resources.GetObject("cmdCdPd.Image"), System.Drawing.Image)
        Me.cmdCdPd.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCdPd.Location = New System.Drawing.Point(638, 4)
        Me.cmdCdPd.Name = "cmdCdPd"
        Me.cmdCdPd.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdCdPd.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.cmdCdPd, "Zaevidovanie celodenných a poldenných prerušení")
        '
        'cmdIne
        '
        Me.cmdIne.Image = CType(resources.GetObject("cmdIne.Image"), System.Drawing.Image)
        Me.cmdIne.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdIne.Location = New System.Drawing.Point(592, 4)
        Me.cmdIne.Name = "cmdIne"
        Me.cmdIne.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdIne.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.cmdIne, "Rozšírené možnosti")
        '
        'cmdKorekcie
        '
        Me.cmdKorekcie.Image = CType(resources.GetObject("cmdKorekcie.Image"), System.Drawing.Image)
        Me.cmdKorekcie.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdKorekcie.Location = New System.Drawing.Point(454, 4)
        Me.cmdKorekcie.Name = "cmdKorekcie"
        Me.cmdKorekcie.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdKorekcie.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.cmdKorekcie, "Korekcie")
        '
        'cmdNadcasy
        '
        Me.cmdNadcasy.Image = CType(resources.GetObject("cmdNadcasy.Image"), System.Drawing.Image)
        Me.cmdNadcasy.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNadcasy.Location = New System.Drawing.Point(550, 4)
        Me.cmdNadcasy.Name = "cmdNadcasy"
        Me.cmdNadcasy.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdNadcasy.TabIndex = 87
        Me.ToolTip1.SetToolTip(Me.cmdNadcasy, "Spracovanie nadčasov")
        '
        'cmdHodnotenie
        '
        Me.cmdHodnotenie.Image = CType(resources.GetObject("cmdHodnotenie.Image"), System.Drawing.Image)
        Me.cmdHodnotenie.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdHodnotenie.Location = New System.Drawing.Point(500, 4)
        Me.cmdHodnotenie.Name = "cmdHodnotenie"
        Me.cmdHodnotenie.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdHodnotenie.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.cmdHodnotenie, "Hodnotenie zamestnanca")
        Me.cmdHodnotenie.Visible = False
        '
        'cmdPriplatky
        '
        Me.cmdPriplatky.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPriplatky.Enabled = False
        Me.cmdPriplatky.Image = CType(resources.GetObject("cmdPriplatky.Image"), System.Drawing.Image)
        Me.cmdPriplatky.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPriplatky.Location = New System.Drawing.Point(860, 4)
        Me.cmdPriplatky.Name = "cmdPriplatky"
        Me.cmdPriplatky.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdPriplatky.TabIndex = 91
        Me.ToolTip1.SetToolTip(Me.cmdPriplatky, "Korekcie príplatkov")
        Me.cmdPriplatky.Visible = False
        '
        'mnuKPD
        '
        Me.mnuKPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuKPDpridaj, Me.mnuKPDodstranPD, Me.mnuKPDodstranK, Me.MenuItem6, Me.mnuKPDparam, Me.mnuKPKparam, Me.MenuItem7, Me.mnuEsc})
        '
        'mnuExpXLS
        '
        Me.mnuExpXLS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpAkt, Me.MenuItem4, Me.mnuExpVsetci})
        '
        'NetShadowLine3
        '
        Me.NetShadowLine3.Location = New System.Drawing.Point(-40, cIndColHS)
        Me.NetShadowLine3.Name = "NetShadowLine3"
        Me.NetShadowLine3.Size = New System.Drawing.Size(990, 8)
        Me.NetShadowLine3.TabIndex = 81
        '
        'mnuIne
        '
        Me.mnuIne.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIneRefresh, Me.mnuIneAutKorUloz, Me.mnuHromKorOdprDoby, Me.MenuItem10, Me.mnuExportKorExcel, Me.mnuIneExporZostDov, Me.MenuItem8, Me.mnuPrikazNadcas, Me.MenuItem1, Me.mnuKontrolaOdpracPAM, Me.mnuIneExportPAM})
        '
        'mnuIneRefresh
        '
        Me.mnuIneRefresh.Index = 0
        Me.mnuIneRefresh.Text = "Opätovné spracovanie dochádzky zobrazeného zamestnanca s vytvorením protokolu"
        '
        'mnuIneAutKorUloz
        '
        Me.mnuIneAutKorUloz.Index = 1
        Me.mnuIneAutKorUloz.Text = "Uloženie automatických korekcií pracovnej doby"
        '
        'mnuHromKorOdprDoby
        '
        Me.mnuHromKorOdprDoby.Index = 2
        Me.mnuHromKorOdprDoby.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHromKorOdprDobyAkt, Me.MenuItem11, Me.mnuHromKorOdprDobyVsetkym})
        Me.mnuHromKorOdprDoby.Text = "Hromadná korekcia odpracovanej doby"
        '
        'mnuHromKorOdprDobyAkt
        '
        Me.mnuHromKorOdprDobyAkt.Index = 0
        Me.mnuHromKorOdprDobyAkt.Text = "Zobrazenému zamestnancovi"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'mnuHromKorOdprDobyVsetkym
        '
        Me.mnuHromKorOdprDobyVsetkym.Index = 2
        Me.mnuHromKorOdprDobyVsetkym.Text = "Všetkým spracovaným zamestnancom"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'mnuExportKorExcel
        '
        Me.mnuExportKorExcel.Index = 4
        Me.mnuExportKorExcel.Text = "Export zoznamu korekcií do MS Excel"
        '
        'mnuIneExporZostDov
        '
        Me.mnuIneExporZostDov.Index = 5
        Me.mnuIneExporZostDov.Text = "Export zostatkov dovolenky"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "-"
        '
        'mnuPrikazNadcas
        '
        Me.mnuPrikazNadcas.Enabled = False
        Me.mnuPrikazNadcas.Index = 7
        Me.mnuPrikazNadcas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrikazNadcasNovy, Me.MenuItem12, Me.mnuPrikazNadcasPrehlad, Me.MenuItem13, Me.mnuPrikazNadcasTlac})
        Me.mnuPrikazNadcas.Text = "Príkazy na prácu nadčas"
        '
        'mnuPrikazNadcasNovy
        '
        Me.mnuPrikazNadcasNovy.Index = 0
        Me.mnuPrikazNadcasNovy.Text = "Nový príkaz"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 1
        Me.MenuItem12.Text = "-"
        '
        'mnuPrikazNadcasPrehlad
        '
        Me.mnuPrikazNadcasPrehlad.Index = 2
        Me.mnuPrikazNadcasPrehlad.Text = "Prehľad zaevidovaných príkazov"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'mnuPrikazNadcasTlac
        '
        Me.mnuPrikazNadcasTlac.Index = 4
        Me.mnuPrikazNadcasTlac.Text = "Tlač príkazu"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "-"
        '
        'mnuKontrolaOdpracPAM
        '
        Me.mnuKontrolaOdpracPAM.Index = 9
        Me.mnuKontrolaOdpracPAM.Text = "Kontrola odpracovanej doby pre PAM"
        '
        'mnuIneExportPAM
        '
        Me.mnuIneExportPAM.Index = 10
        Me.mnuIneExportPAM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIneExportPAMAktZam, Me.mnuIneExportPAMVsetkychZam})
        Me.mnuIneExportPAM.Text = "Export do PAM"
        '
        'mnuIneExportPAMAktZam
        '
        Me.mnuIneExportPAMAktZam.Index = 0
        Me.mnuIneExportPAMAktZam.Text = "Zobrazeného zamestnanca"
        '
        'mnuIneExportPAMVsetkychZam
        '
        Me.mnuIneExportPAMVsetkychZam.Index = 1
        Me.mnuIneExportPAMVsetkychZam.Text = "Všetkých spracovaných zamestnancov"
        '
        'lblChkNadcas
        '
        Me.lblChkNadcas.BackColor = System.Drawing.Color.LightGreen
        Me.lblChkNadcas.Location = New System.Drawing.Point(cIndColOdprPp, cIndColNoPrip)
        Me.lblChkNadcas.Name = "lblChkNadcas"
        Me.lblChkNadcas.Size = New System.Drawing.Size(174, cIndColNadcas)
        Me.lblChkNadcas.TabIndex = 84
        Me.lblChkNadcas.Text = "Spracovanie nadčasov"
        Me.lblChkNadcas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTipVD
        '
        Me.ToolTipVD.AutoPopDelay = 50000
        Me.ToolTipVD.InitialDelay = 1
        Me.ToolTipVD.ReshowDelay = 100
        Me.ToolTipVD.ShowAlways = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'mnuKorekcie
        '
        Me.mnuKorekcie.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuKorDna, Me.MenuItem9, Me.mnuKorOdprDoby, Me.mnuKorPrerus, Me.mnuKorPracDob})
        '
        'mnuKorDna
        '
        Me.mnuKorDna.Index = 0
        Me.mnuKorDna.Text = "Korekcie dňa"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'mnuKorOdprDoby
        '
        Me.mnuKorOdprDoby.Index = 2
        Me.mnuKorOdprDoby.Text = "Korekcie odpracovanej doby"
        '
        'mnuKorPrerus
        '
        Me.mnuKorPrerus.Index = 3
        Me.mnuKorPrerus.Text = "Korekcie prerušení"
        '
        'mnuKorPracDob
        '
        Me.mnuKorPracDob.Index = 4
        Me.mnuKorPracDob.Text = "Korekcie pracovných dôb"
        '
        'lblMenoZam2
        '
        Me.lblMenoZam2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMenoZam2.Location = New System.Drawing.Point(392, 10)
        Me.lblMenoZam2.Name = "lblMenoZam2"
        Me.lblMenoZam2.Size = New System.Drawing.Size(152, cIndColPpPrip)
        Me.lblMenoZam2.TabIndex = 88
        Me.lblMenoZam2.Text = "..."
        Me.lblMenoZam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMenoZam2.Visible = False
        '
        'cmdOfflineRefresh
        '
        Me.cmdOfflineRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOfflineRefresh.Image = CType(resources.GetObject("cmdOfflineRefresh.Image"), System.Drawing.Image)
        Me.cmdOfflineRefresh.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOfflineRefresh.Location = New System.Drawing.Point(902, 4)
        Me.cmdOfflineRefresh.Name = "cmdOfflineRefresh"
        Me.cmdOfflineRefresh.Size = New System.Drawing.Size(cIndColOdprCezSv, 40)
        Me.cmdOfflineRefresh.TabIndex = 89
        Me.cmdOfflineRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOfflineRefresh.Visible = False
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.NameM = Nothing
        Me.MenuItem3.Text = "-"
        '
        'mnuTlacAkt
        '
        Me.mnuTlacAkt.Index = 0
        Me.mnuTlacAkt.NameM = Nothing
        Me.mnuTlacAkt.Text = "Zobrazeného zamestnanca"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.NameM = Nothing
        Me.MenuItem2.Text = "-"
        '
        'mnuTlacVsetci
        '
        Me.mnuTlacVsetci.Index = 2
        Me.mnuTlacVsetci.NameM = Nothing
        Me.mnuTlacVsetci.Text = "Všetkých spracovaných zamestnancov"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.NameM = Nothing
        Me.MenuItem5.Text = "-"
        '
        'mnuTlacVyber
        '
        Me.mnuTlacVyber.Index = 4
        Me.mnuTlacVyber.NameM = Nothing
        Me.mnuTlacVyber.Text = "Vybraných zamestnancov"
        '
        'mnuKPDpridaj
        '
        Me.mnuKPDpridaj.Index = 0
        Me.mnuKPDpridaj.NameM = Nothing
        Me.mnuKPDpridaj.Text = "Pridanie korekcie pracovnej doby"
        '
        'mnuKPDodstranPD
        '
        Me.mnuKPDodstranPD.Index = 1
        Me.mnuKPDodstranPD.NameM = Nothing
        Me.mnuKPDodstranPD.Text = "Odstránenie pracovnej doby"
        Me.mnuKPDodstranPD.Visible = False
        '
        'mnuKPDodstranK
        '
        Me.mnuKPDodstranK.Index = 2
        Me.mnuKPDodstranK.NameM = Nothing
        Me.mnuKPDodstranK.Text = "Odstránenie korekcie pracovnej doby"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.NameM = Nothing
        Me.MenuItem6.Text = "-"
        '
        'mnuKPDparam
        '
        Me.mnuKPDparam.Index = 4
        Me.mnuKPDparam.NameM = Nothing
        Me.mnuKPDparam.Text = "Parametre pracovnej doby"
        '
        'mnuKPKparam
        '
        Me.mnuKPKparam.Index = 5
        Me.mnuKPKparam.NameM = Nothing
        Me.mnuKPKparam.Text = "Parametre pracovného kalendára"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.NameM = Nothing
        Me.MenuItem7.Text = "-"
        '
        'mnuEsc
        '
        Me.mnuEsc.Index = 7
        Me.mnuEsc.NameM = Nothing
        Me.mnuEsc.Text = "Zrušiť menu (Esc)"
        '
        'mnuExpAkt
        '
        Me.mnuExpAkt.Index = 0
        Me.mnuExpAkt.NameM = Nothing
        Me.mnuExpAkt.Text = "Zobrazeného zamestnanca"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuExpVsetci
        '
        Me.mnuExpVsetci.Index = 2
        Me.mnuExpVsetci.NameM = Nothing
        Me.mnuExpVsetci.Text = "Všetkých spracovaných zamestnancov"
        '
        'frmDochZam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(948, 568)
        Me.Controls.Add(Me.cmdPriplatky)
        Me.Controls.Add(Me.cmdHodnotenie)
        Me.Controls.Add(Me.cmdOfflineRefresh)
        Me.Controls.Add(Me.lblMenoZam2)
        Me.Controls.Add(Me.lblChkNadcas)
        Me.Controls.Add(Me.cmdIne)
        Me.Controls.Add(Me.NetShadowLine3)
        Me.Controls.Add(Me.cboZam)
        Me.Controls.Add(Me.tabDoch)
        Me.Controls.Add(Me.cmdZam)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdChyby)
        Me.Controls.Add(Me.cmdUzavDoch)
        Me.Controls.Add(Me.cmdPoznamky)
        Me.Controls.Add(Me.cmdPrerus)
        Me.Controls.Add(Me.chkNadcas)
        Me.Controls.Add(Me.cmdCdPd)
        Me.Controls.Add(Me.cmdKorekcie)
        Me.Controls.Add(Me.cmdNadcasy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.tabDoch.ResumeLayout(False)
        Me.tabVyhodnot.ResumeLayout(False)
        Me.pnlUpozNevygKal.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabDennyPrehlad.ResumeLayout(False)
        Me.tabDoplnUdaje.ResumeLayout(False)
        Me.tabSumPriplatky.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tabZak2.ResumeLayout(False)
        Me.tabNadcasPripl.ResumeLayout(False)
        Me.tabSumar.ResumeLayout(False)
        Me.tabSumarCD.ResumeLayout(False)
        Me.tabTelepraca.ResumeLayout(False)
        Me.TabPauza.ResumeLayout(False)
        Me.tabProtokol.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
