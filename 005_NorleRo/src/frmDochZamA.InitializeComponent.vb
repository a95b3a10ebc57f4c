Imports CalriTro.Funkcie, CalriTro.Funkcie.DatumCas, CalriTro.Funkcie.Priplatky, CalriTro.Funkcie.KontrolaDat
Imports CalriTro.Funkcie.IO, CalriTro.CEZlav, ControlLib, SelvelioCalc.PracovnaDoba, CalriTro.Enumy

Imports CalriTro.Form, CalriTro.Maticovy



Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamA))
        Me.gridDennyPrehlad = New ControlLib.netBrowseDet
        Me.imlVyhodnotenie = New System.Windows.Forms.ImageList(Me.components)
        Me.tabDoch = New System.Windows.Forms.TabControl
        Me.tabVyhodnot = New System.Windows.Forms.TabPage
        Me.eNadcasPreplat5 = New ControlLib.netTimeBoxWC
        Me.eNadcasPreplat3 = New ControlLib.netTimeBoxWC
        Me.lblNadcasPreplat5 = New System.Windows.Forms.Label
        Me.lblNadcasPreplat3 = New System.Windows.Forms.Label
        Me.eNadcasPreplat4 = New ControlLib.netTimeBoxWC
        Me.eNadcasPreplat2 = New ControlLib.netTimeBoxWC
        Me.lblNadcasPreplat4 = New System.Windows.Forms.Label
        Me.pnlUpozNemaUzav = New System.Windows.Forms.Panel
        Me.lblUpozNevygKal2 = New System.Windows.Forms.Label
        Me.lblUpozNevygKal1 = New System.Windows.Forms.Label
        Me.lblNadcasPreplat2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.eMzNeUzav = New ControlLib.netTimeBoxWC
        Me.lblMZNeL = New System.Windows.Forms.Label
        Me.eMzSoUzav = New ControlLib.netTimeBoxWC
        Me.eMzPpUzav = New ControlLib.netTimeBoxWC
        Me.lblMZSoL = New System.Windows.Forms.Label
        Me.lblMZPpL = New System.Windows.Forms.Label
        Me.lblMZSvL = New System.Windows.Forms.Label
        Me.eMzSvUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasZapornyPrenos = New ControlLib.netTimeBoxWC
        Me.lblNadcasZapornyPrenos = New System.Windows.Forms.Label
        Me.eNadcasKladnyPrenos = New ControlLib.netTimeBoxWC
        Me.lblNadcasKladnyPrenos = New System.Windows.Forms.Label
        Me.eNadcasZaporny = New ControlLib.netTimeBoxWC
        Me.lblNadcasZaporny = New System.Windows.Forms.Label
        Me.eNadcasKladny = New ControlLib.netTimeBoxWC
        Me.lblNadcasKladny = New System.Windows.Forms.Label
        Me.PMZostatokNadcasPreNV = New ControlLib.netPMButton
        Me.PMNadcasAktMesiac = New ControlLib.netPMButton
        Me.PMOdpracBezNadcasUzav = New ControlLib.netPMButton
        Me.eNadcasAktMesiac = New ControlLib.netTimeBoxWC
        Me.lblNadcasAktMesiac = New System.Windows.Forms.Label
        Me.eZostatokNadcasPreNV = New ControlLib.netTimeBoxWC
        Me.lblZostatokNadcasPreNV = New System.Windows.Forms.Label
        Me.ePol1Uzav = New ControlLib.netTimeBoxWC
        Me.lblPol1Uzav = New System.Windows.Forms.Label
        Me.lblExportPAM = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ePrNocUzav = New ControlLib.netTimeBoxWC
        Me.ePrPopUzav = New ControlLib.netTimeBoxWC
        Me.PMRozdiel = New ControlLib.netPMButton
        Me.NetShadowLine5 = New ControlLib.netShadowLine
        Me.NetShadowLine4 = New ControlLib.netShadowLine
        Me.PMNadcasPrenos = New ControlLib.netPMButton
        Me.PMNadcas = New ControlLib.netPMButton
        Me.lblUzatvoril = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblVytvoril = New System.Windows.Forms.Label
        Me.lblVytvorilL = New System.Windows.Forms.Label
        Me.lblStavPopis = New System.Windows.Forms.Label
        Me.lblStavKod = New System.Windows.Forms.Label
        Me.lblStavL = New System.Windows.Forms.Label
        Me.gridUzavPrer = New ControlLib.netBrowseDet
        Me.NetShadowLine2 = New ControlLib.netShadowLine
        Me.lblNadcasSumUzav = New System.Windows.Forms.Label
        Me.eNadcasMinMesiac = New System.Windows.Forms.Label
        Me.eOdpracBezNadcasUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasPrenosUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasPreplatUzav = New ControlLib.netTimeBoxWC
        Me.eAbsenUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasUzav = New ControlLib.netTimeBoxWC
        Me.eRozdielUzav = New ControlLib.netTimeBoxWC
        Me.eNahrSvSumUzav = New ControlLib.netTimeBoxWC
        Me.eNeodSoZapFondSumUzav = New ControlLib.netTimeBoxWC
        Me.lblFarbaRozdielFondNadcas = New System.Windows.Forms.Label
        Me.eNahradaSumUzav = New ControlLib.netTimeBoxWC
        Me.eFondUzav = New ControlLib.netTimeBoxWC
        Me.eOdpracUzav = New ControlLib.netTimeBoxWC
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.lblOdpracBezNadcasL = New System.Windows.Forms.Label
        Me.lblUzavAktNadcPreplatL = New System.Windows.Forms.Label
        Me.lblUzavAktNadcPrenosL = New System.Windows.Forms.Label
        Me.lblNeSvL = New System.Windows.Forms.Label
        Me.lblNadcasSumUzavL = New System.Windows.Forms.Label
        Me.lblNeodpracSoZapocL = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PMPol5Uzav = New ControlLib.netPMButton
        Me.PMNadcasSvPpUzav = New ControlLib.netPMButton
        Me.PMNadcasNeUzav = New ControlLib.netPMButton
        Me.PMPol4Uzav = New ControlLib.netPMButton
        Me.PMNadcasPpUzav = New ControlLib.netPMButton
        Me.PMNadcasSvUzav = New ControlLib.netPMButton
        Me.PMPol3Uzav = New ControlLib.netPMButton
        Me.ePol5Uzav = New ControlLib.netTimeBoxWC
        Me.eNadcasNeUzav = New ControlLib.netTimeBoxWC
        Me.ePol4Uzav = New ControlLib.netTimeBoxWC
        Me.eNadcasSvPpUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasPpUzav = New ControlLib.netTimeBoxWC
        Me.eNadcasSvUzav = New ControlLib.netTimeBoxWC
        Me.ePol3Uzav = New ControlLib.netTimeBoxWC
        Me.lblRNadcasL = New System.Windows.Forms.Label
        Me.ePol2Uzav = New ControlLib.netTimeBoxWC
        Me.lblSvPpPripAleboL = New System.Windows.Forms.Label
        Me.eOdpracNeUzav = New ControlLib.netTimeBoxWC
        Me.lblOdpracNeUzavL = New System.Windows.Forms.Label
        Me.eOdpracSoUzav = New ControlLib.netTimeBoxWC
        Me.lblOdpracSoUzavL = New System.Windows.Forms.Label
        Me.eSvPpUzav = New ControlLib.netTimeBoxWC
        Me.ePpUzav = New ControlLib.netTimeBoxWC
        Me.eSvUzav = New ControlLib.netTimeBoxWC
        Me.ePracDniUzav = New ControlLib.netTimeBoxWC
        Me.lblSvPripL = New System.Windows.Forms.Label
        Me.lblPpPripL = New System.Windows.Forms.Label
        Me.lblSvPpPripL = New System.Windows.Forms.Label
        Me.lblPracDniL = New System.Windows.Forms.Label
        Me.lblROdpracovaneL = New System.Windows.Forms.Label
        Me.lblNahradaL = New System.Windows.Forms.Label
        Me.lblNadcasL = New System.Windows.Forms.Label
        Me.lblKodOrg = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblOsCislo = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblDo = New System.Windows.Forms.Label
        Me.lblOd = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblAbsenL = New System.Windows.Forms.Label
        Me.lblRozdielL = New System.Windows.Forms.Label
        Me.lblOdpracovaneL = New System.Windows.Forms.Label
        Me.lblNadcasMinMesiacL = New System.Windows.Forms.Label
        Me.lblFondL = New System.Windows.Forms.Label
        Me.lblNocnyPripL = New System.Windows.Forms.Label
        Me.lblPopolPripL = New System.Windows.Forms.Label
        Me.tabDennyPrehlad = New System.Windows.Forms.TabPage
        Me.tabNadcasyNV = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.gridNadcasCerp = New ControlLib.netBrowseDet
        Me.Label3 = New System.Windows.Forms.Label
        Me.gridNadcasNV = New ControlLib.netBrowseDet
        Me.tabSumPripl = New System.Windows.Forms.TabPage
        Me.gridSumPripl = New ControlLib.netBrowseDet
        Me.cmdZam = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cboZam = New ControlLib.CAComboBox
        Me.imlIne = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuTlac = New System.Windows.Forms.ContextMenu
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdIne = New System.Windows.Forms.Button
        Me.cmdObdobie = New System.Windows.Forms.Button
        Me.mnuKPD = New System.Windows.Forms.ContextMenu
        Me.mnuExpXLS = New System.Windows.Forms.ContextMenu
        Me.NetShadowLine3 = New ControlLib.netShadowLine
        Me.mnuIne = New System.Windows.Forms.ContextMenu
        Me.mnuPotvrdenieUzav = New System.Windows.Forms.MenuItem
        Me.mnuZnizZostNadc = New System.Windows.Forms.MenuItem
        Me.mnuKontrolaUzav = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuKontrolaOdpracPAM = New System.Windows.Forms.MenuItem
        Me.mnuIneExportPAM = New System.Windows.Forms.MenuItem
        Me.mnuIneExportPAMAktZam = New System.Windows.Forms.MenuItem
        Me.mnuIneExportPAMVsetkychZam = New System.Windows.Forms.MenuItem
        Me.ToolTipVD = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.mnuKorekcie = New System.Windows.Forms.ContextMenu
        Me.mnuKorDna = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuKorOdprDoby = New System.Windows.Forms.MenuItem
        Me.mnuKorPrerus = New System.Windows.Forms.MenuItem
        Me.mnuKorPracDob = New System.Windows.Forms.MenuItem
        Me.lblSpracNadcas = New System.Windows.Forms.Label
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.cmdOdstranit = New System.Windows.Forms.Button
        Me.cmdOpravit = New System.Windows.Forms.Button
        Me.cmdUpravitZostatok = New System.Windows.Forms.Button
        Me.mnuTlacAkt = New CAMenuItem
        Me.MenuItem2 = New CAMenuItem
        Me.mnuTlacVsetci = New CAMenuItem
        Me.MenuItem5 = New CAMenuItem
        Me.mnuTlacVyber = New CAMenuItem
        Me.mnuKPDparam = New CAMenuItem
        Me.mnuKPKparam = New CAMenuItem
        Me.MenuItem7 = New CAMenuItem
        Me.mnuEsc = New CAMenuItem
        Me.mnuExpAkt = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuExpVsetci = New CAMenuItem
        Me.tabDoch.SuspendLayout()
        Me.tabVyhodnot.SuspendLayout()
        Me.pnlUpozNemaUzav.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabDennyPrehlad.SuspendLayout()
        Me.tabNadcasyNV.SuspendLayout()
        Me.tabSumPripl.SuspendLayout()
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
        Me.gridDennyPrehlad.Size = New System.Drawing.Size(766, 584)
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
        '
        'tabDoch
        '
        Me.tabDoch.Controls.Add(Me.tabVyhodnot)
        Me.tabDoch.Controls.Add(Me.tabDennyPrehlad)
        Me.tabDoch.Controls.Add(Me.tabNadcasyNV)
        Me.tabDoch.Controls.Add(Me.tabSumPripl)
        Me.tabDoch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.tabDoch.HotTrack = True
        Me.tabDoch.Location = New System.Drawing.Point(4, 53)
        Me.tabDoch.Name = "tabDoch"
        Me.tabDoch.SelectedIndex = 0
        Me.tabDoch.Size = New System.Drawing.Size(880, 657)
        Me.tabDoch.TabIndex = 10
        '
        'tabVyhodnot
        '
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPreplat5)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPreplat3)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasPreplat5)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasPreplat3)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPreplat4)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPreplat2)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasPreplat4)
        Me.tabVyhodnot.Controls.Add(Me.pnlUpozNemaUzav)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasPreplat2)
        Me.tabVyhodnot.Controls.Add(Me.GroupBox1)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasZapornyPrenos)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasZapornyPrenos)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasKladnyPrenos)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasKladnyPrenos)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasZaporny)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasZaporny)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasKladny)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasKladny)
        Me.tabVyhodnot.Controls.Add(Me.PMZostatokNadcasPreNV)
        Me.tabVyhodnot.Controls.Add(Me.PMNadcasAktMesiac)
        Me.tabVyhodnot.Controls.Add(Me.PMOdpracBezNadcasUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasAktMesiac)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasAktMesiac)
        Me.tabVyhodnot.Controls.Add(Me.eZostatokNadcasPreNV)
        Me.tabVyhodnot.Controls.Add(Me.lblZostatokNadcasPreNV)
        Me.tabVyhodnot.Controls.Add(Me.ePol1Uzav)
        Me.tabVyhodnot.Controls.Add(Me.lblPol1Uzav)
        Me.tabVyhodnot.Controls.Add(Me.lblExportPAM)
        Me.tabVyhodnot.Controls.Add(Me.Label2)
        Me.tabVyhodnot.Controls.Add(Me.ePrNocUzav)
        Me.tabVyhodnot.Controls.Add(Me.ePrPopUzav)
        Me.tabVyhodnot.Controls.Add(Me.PMRozdiel)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine5)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine4)
        Me.tabVyhodnot.Controls.Add(Me.PMNadcasPrenos)
        Me.tabVyhodnot.Controls.Add(Me.PMNadcas)
        Me.tabVyhodnot.Controls.Add(Me.lblUzatvoril)
        Me.tabVyhodnot.Controls.Add(Me.Label5)
        Me.tabVyhodnot.Controls.Add(Me.lblVytvoril)
        Me.tabVyhodnot.Controls.Add(Me.lblVytvorilL)
        Me.tabVyhodnot.Controls.Add(Me.lblStavPopis)
        Me.tabVyhodnot.Controls.Add(Me.lblStavKod)
        Me.tabVyhodnot.Controls.Add(Me.lblStavL)
        Me.tabVyhodnot.Controls.Add(Me.gridUzavPrer)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine2)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasSumUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasMinMesiac)
        Me.tabVyhodnot.Controls.Add(Me.eOdpracBezNadcasUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPrenosUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasPreplatUzav)
        Me.tabVyhodnot.Controls.Add(Me.eAbsenUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNadcasUzav)
        Me.tabVyhodnot.Controls.Add(Me.eRozdielUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNahrSvSumUzav)
        Me.tabVyhodnot.Controls.Add(Me.eNeodSoZapFondSumUzav)
        Me.tabVyhodnot.Controls.Add(Me.lblFarbaRozdielFondNadcas)
        Me.tabVyhodnot.Controls.Add(Me.eNahradaSumUzav)
        Me.tabVyhodnot.Controls.Add(Me.eFondUzav)
        Me.tabVyhodnot.Controls.Add(Me.eOdpracUzav)
        Me.tabVyhodnot.Controls.Add(Me.NetShadowLine1)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracBezNadcasL)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPreplatL)
        Me.tabVyhodnot.Controls.Add(Me.lblUzavAktNadcPrenosL)
        Me.tabVyhodnot.Controls.Add(Me.lblNeSvL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasSumUzavL)
        Me.tabVyhodnot.Controls.Add(Me.lblNeodpracSoZapocL)
        Me.tabVyhodnot.Controls.Add(Me.Panel1)
        Me.tabVyhodnot.Controls.Add(Me.lblNahradaL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasL)
        Me.tabVyhodnot.Controls.Add(Me.lblKodOrg)
        Me.tabVyhodnot.Controls.Add(Me.Label12)
        Me.tabVyhodnot.Controls.Add(Me.Label15)
        Me.tabVyhodnot.Controls.Add(Me.lblOsCislo)
        Me.tabVyhodnot.Controls.Add(Me.Label13)
        Me.tabVyhodnot.Controls.Add(Me.Label16)
        Me.tabVyhodnot.Controls.Add(Me.lblDo)
        Me.tabVyhodnot.Controls.Add(Me.lblOd)
        Me.tabVyhodnot.Controls.Add(Me.Label14)
        Me.tabVyhodnot.Controls.Add(Me.lblAbsenL)
        Me.tabVyhodnot.Controls.Add(Me.lblRozdielL)
        Me.tabVyhodnot.Controls.Add(Me.lblOdpracovaneL)
        Me.tabVyhodnot.Controls.Add(Me.lblNadcasMinMesiacL)
        Me.tabVyhodnot.Controls.Add(Me.lblFondL)
        Me.tabVyhodnot.Controls.Add(Me.lblNocnyPripL)
        Me.tabVyhodnot.Controls.Add(Me.lblPopolPripL)
        Me.tabVyhodnot.Location = New System.Drawing.Point(4, 22)
        Me.tabVyhodnot.Name = "tabVyhodnot"
        Me.tabVyhodnot.Size = New System.Drawing.Size(872, 631)
        Me.tabVyhodnot.TabIndex = 2
        Me.tabVyhodnot.Text = "Vyhodnotenie dochádzky"
        '
        'eNadcasPreplat5
        '
        Me.eNadcasPreplat5.EnableEdit = False
        Me.eNadcasPreplat5.KodString1 = Nothing
        Me.eNadcasPreplat5.Location = New System.Drawing.Point(85, 511)
        Me.eNadcasPreplat5.Name = "eNadcasPreplat5"
        Me.eNadcasPreplat5.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPreplat5.TabIndex = 98
        Me.eNadcasPreplat5.TabStop = False
        Me.eNadcasPreplat5.TimeValue = ""
        Me.eNadcasPreplat5.Visible = False
        '
        'eNadcasPreplat3
        '
        Me.eNadcasPreplat3.EnableEdit = False
        Me.eNadcasPreplat3.KodString1 = Nothing
        Me.eNadcasPreplat3.Location = New System.Drawing.Point(200, 486)
        Me.eNadcasPreplat3.Name = "eNadcasPreplat3"
        Me.eNadcasPreplat3.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPreplat3.TabIndex = 94
        Me.eNadcasPreplat3.TabStop = False
        Me.eNadcasPreplat3.TimeValue = ""
        Me.eNadcasPreplat3.Visible = False
        '
        'lblNadcasPreplat5
        '
        Me.lblNadcasPreplat5.Location = New System.Drawing.Point(69, 505)
        Me.lblNadcasPreplat5.Name = "lblNadcasPreplat5"
        Me.lblNadcasPreplat5.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasPreplat5.TabIndex = 99
        Me.lblNadcasPreplat5.Text = "Preplatené navyše odprac. hod."
        Me.lblNadcasPreplat5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasPreplat5.Visible = False
        '
        'lblNadcasPreplat3
        '
        Me.lblNadcasPreplat3.Location = New System.Drawing.Point(8, 484)
        Me.lblNadcasPreplat3.Name = "lblNadcasPreplat3"
        Me.lblNadcasPreplat3.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasPreplat3.TabIndex = 95
        Me.lblNadcasPreplat3.Text = "Preplatený nadčas - dni prac. pokoja"
        Me.lblNadcasPreplat3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasPreplat3.Visible = False
        '
        'eNadcasPreplat4
        '
        Me.eNadcasPreplat4.EnableEdit = False
        Me.eNadcasPreplat4.KodString1 = Nothing
        Me.eNadcasPreplat4.Location = New System.Drawing.Point(61, 509)
        Me.eNadcasPreplat4.Name = "eNadcasPreplat4"
        Me.eNadcasPreplat4.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPreplat4.TabIndex = 96
        Me.eNadcasPreplat4.TabStop = False
        Me.eNadcasPreplat4.TimeValue = ""
        Me.eNadcasPreplat4.Visible = False
        '
        'eNadcasPreplat2
        '
        Me.eNadcasPreplat2.EnableEdit = False
        Me.eNadcasPreplat2.KodString1 = Nothing
        Me.eNadcasPreplat2.Location = New System.Drawing.Point(200, 464)
        Me.eNadcasPreplat2.Name = "eNadcasPreplat2"
        Me.eNadcasPreplat2.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPreplat2.TabIndex = 92
        Me.eNadcasPreplat2.TabStop = False
        Me.eNadcasPreplat2.TimeValue = ""
        Me.eNadcasPreplat2.Visible = False
        '
        'lblNadcasPreplat4
        '
        Me.lblNadcasPreplat4.Location = New System.Drawing.Point(40, 505)
        Me.lblNadcasPreplat4.Name = "lblNadcasPreplat4"
        Me.lblNadcasPreplat4.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasPreplat4.TabIndex = 97
        Me.lblNadcasPreplat4.Text = "Preplatený nadčas z predch. mes."
        Me.lblNadcasPreplat4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasPreplat4.Visible = False
        '
        'pnlUpozNemaUzav
        '
        Me.pnlUpozNemaUzav.BackColor = System.Drawing.Color.Red
        Me.pnlUpozNemaUzav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlUpozNemaUzav.Controls.Add(Me.lblUpozNevygKal2)
        Me.pnlUpozNemaUzav.Controls.Add(Me.lblUpozNevygKal1)
        Me.pnlUpozNemaUzav.Location = New System.Drawing.Point(400, 408)
        Me.pnlUpozNemaUzav.Name = "pnlUpozNemaUzav"
        Me.pnlUpozNemaUzav.Size = New System.Drawing.Size(504, 104)
        Me.pnlUpozNemaUzav.TabIndex = 85
        Me.pnlUpozNemaUzav.Visible = False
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
        Me.lblUpozNevygKal2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'lblNadcasPreplat2
        '
        Me.lblNadcasPreplat2.Location = New System.Drawing.Point(8, 462)
        Me.lblNadcasPreplat2.Name = "lblNadcasPreplat2"
        Me.lblNadcasPreplat2.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasPreplat2.TabIndex = 93
        Me.lblNadcasPreplat2.Text = "Preplatený nadčas - prac. dni"
        Me.lblNadcasPreplat2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasPreplat2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eMzNeUzav)
        Me.GroupBox1.Controls.Add(Me.lblMZNeL)
        Me.GroupBox1.Controls.Add(Me.eMzSoUzav)
        Me.GroupBox1.Controls.Add(Me.eMzPpUzav)
        Me.GroupBox1.Controls.Add(Me.lblMZSoL)
        Me.GroupBox1.Controls.Add(Me.lblMZPpL)
        Me.GroupBox1.Controls.Add(Me.lblMZSvL)
        Me.GroupBox1.Controls.Add(Me.eMzSvUzav)
        Me.GroupBox1.Location = New System.Drawing.Point(296, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 88)
        Me.GroupBox1.TabIndex = 153
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mzdové zvýhodnenia"
        '
        'eMzNeUzav
        '
        Me.eMzNeUzav.EnableEdit = False
        Me.eMzNeUzav.KodString1 = Nothing
        Me.eMzNeUzav.Location = New System.Drawing.Point(368, 40)
        Me.eMzNeUzav.Name = "eMzNeUzav"
        Me.eMzNeUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eMzNeUzav.TabIndex = 154
        Me.eMzNeUzav.TabStop = False
        Me.eMzNeUzav.TimeValue = ""
        '
        'lblMZNeL
        '
        Me.lblMZNeL.Location = New System.Drawing.Point(288, 40)
        Me.lblMZNeL.Name = "lblMZNeL"
        Me.lblMZNeL.Size = New System.Drawing.Size(72, cIndColNadcas)
        Me.lblMZNeL.TabIndex = 155
        Me.lblMZNeL.Text = "Nedele"
        Me.lblMZNeL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eMzSoUzav
        '
        Me.eMzSoUzav.EnableEdit = False
        Me.eMzSoUzav.KodString1 = Nothing
        Me.eMzSoUzav.Location = New System.Drawing.Point(368, 16)
        Me.eMzSoUzav.Name = "eMzSoUzav"
        Me.eMzSoUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eMzSoUzav.TabIndex = 153
        Me.eMzSoUzav.TabStop = False
        Me.eMzSoUzav.TimeValue = ""
        '
        'eMzPpUzav
        '
        Me.eMzPpUzav.EnableEdit = False
        Me.eMzPpUzav.KodString1 = Nothing
        Me.eMzPpUzav.Location = New System.Drawing.Point(152, 17)
        Me.eMzPpUzav.Name = "eMzPpUzav"
        Me.eMzPpUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eMzPpUzav.TabIndex = 11
        Me.eMzPpUzav.TabStop = False
        Me.eMzPpUzav.TimeValue = ""
        '
        'lblMZSoL
        '
        Me.lblMZSoL.Location = New System.Drawing.Point(288, 16)
        Me.lblMZSoL.Name = "lblMZSoL"
        Me.lblMZSoL.Size = New System.Drawing.Size(72, cIndColNadcas)
        Me.lblMZSoL.TabIndex = 102
        Me.lblMZSoL.Text = "Soboty"
        Me.lblMZSoL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMZPpL
        '
        Me.lblMZPpL.Location = New System.Drawing.Point(16, 17)
        Me.lblMZPpL.Name = "lblMZPpL"
        Me.lblMZPpL.Size = New System.Drawing.Size(152, cIndColNadcas)
        Me.lblMZPpL.TabIndex = 101
        Me.lblMZPpL.Text = "Dni pracovného pokoja"
        Me.lblMZPpL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMZSvL
        '
        Me.lblMZSvL.Location = New System.Drawing.Point(16, 60)
        Me.lblMZSvL.Name = "lblMZSvL"
        Me.lblMZSvL.Size = New System.Drawing.Size(96, cIndColNadcas)
        Me.lblMZSvL.TabIndex = 103
        Me.lblMZSvL.Text = "Sviatky"
        Me.lblMZSvL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMzSvUzav
        '
        Me.eMzSvUzav.EnableEdit = False
        Me.eMzSvUzav.KodString1 = Nothing
        Me.eMzSvUzav.Location = New System.Drawing.Point(152, 60)
        Me.eMzSvUzav.Name = "eMzSvUzav"
        Me.eMzSvUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eMzSvUzav.TabIndex = 12
        Me.eMzSvUzav.TabStop = False
        Me.eMzSvUzav.TimeValue = ""
        '
        'eNadcasZapornyPrenos
        '
        Me.eNadcasZapornyPrenos.EnableEdit = False
        Me.eNadcasZapornyPrenos.KodString1 = Nothing
        Me.eNadcasZapornyPrenos.Location = New System.Drawing.Point(200, 426)
        Me.eNadcasZapornyPrenos.Name = "eNadcasZapornyPrenos"
        Me.eNadcasZapornyPrenos.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasZapornyPrenos.TabIndex = 151
        Me.eNadcasZapornyPrenos.TabStop = False
        Me.eNadcasZapornyPrenos.TimeValue = ""
        Me.eNadcasZapornyPrenos.Visible = False
        '
        'lblNadcasZapornyPrenos
        '
        Me.lblNadcasZapornyPrenos.Location = New System.Drawing.Point(8, 426)
        Me.lblNadcasZapornyPrenos.Name = "lblNadcasZapornyPrenos"
        Me.lblNadcasZapornyPrenos.Size = New System.Drawing.Size(152, cIndColNoPrip)
        Me.lblNadcasZapornyPrenos.TabIndex = 152
        Me.lblNadcasZapornyPrenos.Text = "Záporný nadčas - prenos"
        Me.lblNadcasZapornyPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasZapornyPrenos.Visible = False
        '
        'eNadcasKladnyPrenos
        '
        Me.eNadcasKladnyPrenos.EnableEdit = False
        Me.eNadcasKladnyPrenos.KodString1 = Nothing
        Me.eNadcasKladnyPrenos.Location = New System.Drawing.Point(200, 382)
        Me.eNadcasKladnyPrenos.Name = "eNadcasKladnyPrenos"
        Me.eNadcasKladnyPrenos.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasKladnyPrenos.TabIndex = 149
        Me.eNadcasKladnyPrenos.TabStop = False
        Me.eNadcasKladnyPrenos.TimeValue = ""
        Me.eNadcasKladnyPrenos.Visible = False
        '
        'lblNadcasKladnyPrenos
        '
        Me.lblNadcasKladnyPrenos.Location = New System.Drawing.Point(8, 382)
        Me.lblNadcasKladnyPrenos.Name = "lblNadcasKladnyPrenos"
        Me.lblNadcasKladnyPrenos.Size = New System.Drawing.Size(144, cIndColNoPrip)
        Me.lblNadcasKladnyPrenos.TabIndex = 150
        Me.lblNadcasKladnyPrenos.Text = "Kladný nadčas - prenos"
        Me.lblNadcasKladnyPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasKladnyPrenos.Visible = False
        '
        'eNadcasZaporny
        '
        Me.eNadcasZaporny.EnableEdit = False
        Me.eNadcasZaporny.KodString1 = Nothing
        Me.eNadcasZaporny.Location = New System.Drawing.Point(200, 404)
        Me.eNadcasZaporny.Name = "eNadcasZaporny"
        Me.eNadcasZaporny.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasZaporny.TabIndex = 147
        Me.eNadcasZaporny.TabStop = False
        Me.eNadcasZaporny.TimeValue = ""
        Me.eNadcasZaporny.Visible = False
        '
        'lblNadcasZaporny
        '
        Me.lblNadcasZaporny.Location = New System.Drawing.Point(8, 404)
        Me.lblNadcasZaporny.Name = "lblNadcasZaporny"
        Me.lblNadcasZaporny.Size = New System.Drawing.Size(104, cIndColNoPrip)
        Me.lblNadcasZaporny.TabIndex = 148
        Me.lblNadcasZaporny.Text = "Záporný nadčas"
        Me.lblNadcasZaporny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasZaporny.Visible = False
        '
        'eNadcasKladny
        '
        Me.eNadcasKladny.EnableEdit = False
        Me.eNadcasKladny.KodString1 = Nothing
        Me.eNadcasKladny.Location = New System.Drawing.Point(200, 360)
        Me.eNadcasKladny.Name = "eNadcasKladny"
        Me.eNadcasKladny.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasKladny.TabIndex = 145
        Me.eNadcasKladny.TabStop = False
        Me.eNadcasKladny.TimeValue = ""
        Me.eNadcasKladny.Visible = False
        '
        'lblNadcasKladny
        '
        Me.lblNadcasKladny.Location = New System.Drawing.Point(8, 360)
        Me.lblNadcasKladny.Name = "lblNadcasKladny"
        Me.lblNadcasKladny.Size = New System.Drawing.Size(104, cIndColNoPrip)
        Me.lblNadcasKladny.TabIndex = 146
        Me.lblNadcasKladny.Text = "Kladný nadčas"
        Me.lblNadcasKladny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasKladny.Visible = False
        '
        'PMZostatokNadcasPreNV
        '
        Me.PMZostatokNadcasPreNV.EnableEdit = False
        Me.PMZostatokNadcasPreNV.KladnaHodnota = True
        Me.PMZostatokNadcasPreNV.Location = New System.Drawing.Point(176, 261)
        Me.PMZostatokNadcasPreNV.Name = "PMZostatokNadcasPreNV"
        Me.PMZostatokNadcasPreNV.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMZostatokNadcasPreNV.TabIndex = 144
        Me.PMZostatokNadcasPreNV.TabStop = False
        Me.PMZostatokNadcasPreNV.Visible = False
        '
        'PMNadcasAktMesiac
        '
        Me.PMNadcasAktMesiac.EnableEdit = False
        Me.PMNadcasAktMesiac.KladnaHodnota = True
        Me.PMNadcasAktMesiac.Location = New System.Drawing.Point(176, 284)
        Me.PMNadcasAktMesiac.Name = "PMNadcasAktMesiac"
        Me.PMNadcasAktMesiac.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasAktMesiac.TabIndex = 143
        Me.PMNadcasAktMesiac.TabStop = False
        Me.PMNadcasAktMesiac.Visible = False
        '
        'PMOdpracBezNadcasUzav
        '
        Me.PMOdpracBezNadcasUzav.EnableEdit = False
        Me.PMOdpracBezNadcasUzav.KladnaHodnota = True
        Me.PMOdpracBezNadcasUzav.Location = New System.Drawing.Point(176, 338)
        Me.PMOdpracBezNadcasUzav.Name = "PMOdpracBezNadcasUzav"
        Me.PMOdpracBezNadcasUzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMOdpracBezNadcasUzav.TabIndex = 142
        Me.PMOdpracBezNadcasUzav.TabStop = False
        Me.PMOdpracBezNadcasUzav.Visible = False
        '
        'eNadcasAktMesiac
        '
        Me.eNadcasAktMesiac.EnableEdit = False
        Me.eNadcasAktMesiac.KodString1 = Nothing
        Me.eNadcasAktMesiac.Location = New System.Drawing.Point(200, 284)
        Me.eNadcasAktMesiac.Name = "eNadcasAktMesiac"
        Me.eNadcasAktMesiac.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasAktMesiac.TabIndex = 141
        Me.eNadcasAktMesiac.TabStop = False
        Me.eNadcasAktMesiac.TimeValue = ""
        Me.eNadcasAktMesiac.Visible = False
        '
        'lblNadcasAktMesiac
        '
        Me.lblNadcasAktMesiac.Location = New System.Drawing.Point(8, 282)
        Me.lblNadcasAktMesiac.Name = "lblNadcasAktMesiac"
        Me.lblNadcasAktMesiac.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasAktMesiac.TabIndex = 140
        Me.lblNadcasAktMesiac.Text = "Nadčas za aktuálny mesiac"
        Me.lblNadcasAktMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasAktMesiac.Visible = False
        '
        'eZostatokNadcasPreNV
        '
        Me.eZostatokNadcasPreNV.EnableEdit = False
        Me.eZostatokNadcasPreNV.KodString1 = Nothing
        Me.eZostatokNadcasPreNV.Location = New System.Drawing.Point(200, 262)
        Me.eZostatokNadcasPreNV.Name = "eZostatokNadcasPreNV"
        Me.eZostatokNadcasPreNV.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eZostatokNadcasPreNV.TabIndex = 139
        Me.eZostatokNadcasPreNV.TabStop = False
        Me.eZostatokNadcasPreNV.TimeValue = ""
        Me.eZostatokNadcasPreNV.Visible = False
        '
        'lblZostatokNadcasPreNV
        '
        Me.lblZostatokNadcasPreNV.Location = New System.Drawing.Point(8, 260)
        Me.lblZostatokNadcasPreNV.Name = "lblZostatokNadcasPreNV"
        Me.lblZostatokNadcasPreNV.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblZostatokNadcasPreNV.TabIndex = 138
        Me.lblZostatokNadcasPreNV.Text = "Zostatok nadčasu"
        Me.lblZostatokNadcasPreNV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZostatokNadcasPreNV.Visible = False
        '
        'ePol1Uzav
        '
        Me.ePol1Uzav.EnableEdit = False
        Me.ePol1Uzav.KodString1 = Nothing
        Me.ePol1Uzav.Location = New System.Drawing.Point(448, 344)
        Me.ePol1Uzav.Name = "ePol1Uzav"
        Me.ePol1Uzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePol1Uzav.TabIndex = 136
        Me.ePol1Uzav.TabStop = False
        Me.ePol1Uzav.TimeValue = ""
        Me.ePol1Uzav.Visible = False
        '
        'lblPol1Uzav
        '
        Me.lblPol1Uzav.Location = New System.Drawing.Point(304, 344)
        Me.lblPol1Uzav.Name = "lblPol1Uzav"
        Me.lblPol1Uzav.Size = New System.Drawing.Size(128, cIndColNadcas)
        Me.lblPol1Uzav.TabIndex = 137
        Me.lblPol1Uzav.Text = "Práca vo sviatok"
        Me.lblPol1Uzav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPol1Uzav.Visible = False
        '
        'lblExportPAM
        '
        Me.lblExportPAM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportPAM.Location = New System.Drawing.Point(80, 601)
        Me.lblExportPAM.Name = "lblExportPAM"
        Me.lblExportPAM.Size = New System.Drawing.Size(208, cIndColNadcas)
        Me.lblExportPAM.TabIndex = 135
        Me.lblExportPAM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 601)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, cIndColNoPrip)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "Export PAM"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrNocUzav
        '
        Me.ePrNocUzav.EnableEdit = False
        Me.ePrNocUzav.KodString1 = Nothing
        Me.ePrNocUzav.Location = New System.Drawing.Point(664, 224)
        Me.ePrNocUzav.Name = "ePrNocUzav"
        Me.ePrNocUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePrNocUzav.TabIndex = 7
        Me.ePrNocUzav.TabStop = False
        Me.ePrNocUzav.TimeValue = ""
        '
        'ePrPopUzav
        '
        Me.ePrPopUzav.EnableEdit = False
        Me.ePrPopUzav.KodString1 = Nothing
        Me.ePrPopUzav.Location = New System.Drawing.Point(448, 224)
        Me.ePrPopUzav.Name = "ePrPopUzav"
        Me.ePrPopUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePrPopUzav.TabIndex = 6
        Me.ePrPopUzav.TabStop = False
        Me.ePrPopUzav.TimeValue = ""
        '
        'PMRozdiel
        '
        Me.PMRozdiel.EnableEdit = False
        Me.PMRozdiel.KladnaHodnota = True
        Me.PMRozdiel.Location = New System.Drawing.Point(178, 164)
        Me.PMRozdiel.Name = "PMRozdiel"
        Me.PMRozdiel.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMRozdiel.TabIndex = 133
        Me.PMRozdiel.TabStop = False
        '
        'NetShadowLine5
        '
        Me.NetShadowLine5.Location = New System.Drawing.Point(8, 328)
        Me.NetShadowLine5.Name = "NetShadowLine5"
        Me.NetShadowLine5.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine5.TabIndex = 132
        '
        'NetShadowLine4
        '
        Me.NetShadowLine4.Location = New System.Drawing.Point(8, 186)
        Me.NetShadowLine4.Name = "NetShadowLine4"
        Me.NetShadowLine4.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine4.TabIndex = 131
        '
        'PMNadcasPrenos
        '
        Me.PMNadcasPrenos.EnableEdit = False
        Me.PMNadcasPrenos.KladnaHodnota = True
        Me.PMNadcasPrenos.Location = New System.Drawing.Point(176, 240)
        Me.PMNadcasPrenos.Name = "PMNadcasPrenos"
        Me.PMNadcasPrenos.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasPrenos.TabIndex = 130
        Me.PMNadcasPrenos.TabStop = False
        '
        'PMNadcas
        '
        Me.PMNadcas.EnableEdit = False
        Me.PMNadcas.KladnaHodnota = True
        Me.PMNadcas.Location = New System.Drawing.Point(178, 196)
        Me.PMNadcas.Name = "PMNadcas"
        Me.PMNadcas.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcas.TabIndex = 129
        Me.PMNadcas.TabStop = False
        '
        'lblUzatvoril
        '
        Me.lblUzatvoril.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUzatvoril.Location = New System.Drawing.Point(80, 577)
        Me.lblUzatvoril.Name = "lblUzatvoril"
        Me.lblUzatvoril.Size = New System.Drawing.Size(208, cIndColNadcas)
        Me.lblUzatvoril.TabIndex = 128
        Me.lblUzatvoril.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 577)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, cIndColNoPrip)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "Potvrdil"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVytvoril
        '
        Me.lblVytvoril.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVytvoril.Location = New System.Drawing.Point(80, 553)
        Me.lblVytvoril.Name = "lblVytvoril"
        Me.lblVytvoril.Size = New System.Drawing.Size(208, cIndColNadcas)
        Me.lblVytvoril.TabIndex = 126
        Me.lblVytvoril.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVytvorilL
        '
        Me.lblVytvorilL.Location = New System.Drawing.Point(8, 553)
        Me.lblVytvorilL.Name = "lblVytvorilL"
        Me.lblVytvorilL.Size = New System.Drawing.Size(56, cIndColNoPrip)
        Me.lblVytvorilL.TabIndex = 125
        Me.lblVytvorilL.Text = "Vytvoril"
        Me.lblVytvorilL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStavPopis
        '
        Me.lblStavPopis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavPopis.Location = New System.Drawing.Point(120, 529)
        Me.lblStavPopis.Name = "lblStavPopis"
        Me.lblStavPopis.Size = New System.Drawing.Size(168, cIndColNadcas)
        Me.lblStavPopis.TabIndex = 124
        Me.lblStavPopis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStavKod
        '
        Me.lblStavKod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStavKod.Location = New System.Drawing.Point(80, 529)
        Me.lblStavKod.Name = "lblStavKod"
        Me.lblStavKod.Size = New System.Drawing.Size(32, cIndColNadcas)
        Me.lblStavKod.TabIndex = 123
        Me.lblStavKod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStavL
        '
        Me.lblStavL.Location = New System.Drawing.Point(8, 529)
        Me.lblStavL.Name = "lblStavL"
        Me.lblStavL.Size = New System.Drawing.Size(56, cIndColNoPrip)
        Me.lblStavL.TabIndex = 122
        Me.lblStavL.Text = "Stav"
        Me.lblStavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridUzavPrer
        '
        Me.gridUzavPrer.AllowGridSorting = True
        Me.gridUzavPrer.EnableMultiSelection = False
        Me.gridUzavPrer.GridHeight = 193
        Me.gridUzavPrer.GridOnly = False
        Me.gridUzavPrer.Location = New System.Drawing.Point(296, 400)
        Me.gridUzavPrer.MasterOnly = True
        Me.gridUzavPrer.Name = "gridUzavPrer"
        Me.gridUzavPrer.Size = New System.Drawing.Size(480, 224)
        Me.gridUzavPrer.TabIndex = 13
        Me.gridUzavPrer.Tag = Nothing
        Me.gridUzavPrer.Tag2 = Nothing
        Me.gridUzavPrer.ZapnutyFilter = False
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(295, 370)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(464, 8)
        Me.NetShadowLine2.TabIndex = 120
        '
        'lblNadcasSumUzav
        '
        Me.lblNadcasSumUzav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNadcasSumUzav.Location = New System.Drawing.Point(221, 306)
        Me.lblNadcasSumUzav.Name = "lblNadcasSumUzav"
        Me.lblNadcasSumUzav.Size = New System.Drawing.Size(43, cIndColNadcas)
        Me.lblNadcasSumUzav.TabIndex = 85
        Me.lblNadcasSumUzav.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNadcasSumUzav.Visible = False
        '
        'eNadcasMinMesiac
        '
        Me.eNadcasMinMesiac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.eNadcasMinMesiac.Location = New System.Drawing.Point(200, 54)
        Me.eNadcasMinMesiac.Name = "eNadcasMinMesiac"
        Me.eNadcasMinMesiac.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasMinMesiac.TabIndex = 119
        Me.eNadcasMinMesiac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eOdpracBezNadcasUzav
        '
        Me.eOdpracBezNadcasUzav.EnableEdit = False
        Me.eOdpracBezNadcasUzav.KodString1 = Nothing
        Me.eOdpracBezNadcasUzav.Location = New System.Drawing.Point(200, 338)
        Me.eOdpracBezNadcasUzav.Name = "eOdpracBezNadcasUzav"
        Me.eOdpracBezNadcasUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eOdpracBezNadcasUzav.TabIndex = 9
        Me.eOdpracBezNadcasUzav.TabStop = False
        Me.eOdpracBezNadcasUzav.TimeValue = ""
        Me.eOdpracBezNadcasUzav.Visible = False
        '
        'eNadcasPrenosUzav
        '
        Me.eNadcasPrenosUzav.EnableEdit = False
        Me.eNadcasPrenosUzav.KodString1 = Nothing
        Me.eNadcasPrenosUzav.Location = New System.Drawing.Point(200, 240)
        Me.eNadcasPrenosUzav.Name = "eNadcasPrenosUzav"
        Me.eNadcasPrenosUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPrenosUzav.TabIndex = 8
        Me.eNadcasPrenosUzav.TabStop = False
        Me.eNadcasPrenosUzav.TimeValue = ""
        '
        'eNadcasPreplatUzav
        '
        Me.eNadcasPreplatUzav.EnableEdit = False
        Me.eNadcasPreplatUzav.KodString1 = Nothing
        Me.eNadcasPreplatUzav.Location = New System.Drawing.Point(200, 218)
        Me.eNadcasPreplatUzav.Name = "eNadcasPreplatUzav"
        Me.eNadcasPreplatUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPreplatUzav.TabIndex = 7
        Me.eNadcasPreplatUzav.TabStop = False
        Me.eNadcasPreplatUzav.TimeValue = ""
        '
        'eAbsenUzav
        '
        Me.eAbsenUzav.EnableEdit = False
        Me.eAbsenUzav.KodString1 = Nothing
        Me.eAbsenUzav.Location = New System.Drawing.Point(664, 344)
        Me.eAbsenUzav.Name = "eAbsenUzav"
        Me.eAbsenUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eAbsenUzav.TabIndex = 10
        Me.eAbsenUzav.TabStop = False
        Me.eAbsenUzav.TimeValue = ""
        '
        'eNadcasUzav
        '
        Me.eNadcasUzav.EnableEdit = False
        Me.eNadcasUzav.KodString1 = Nothing
        Me.eNadcasUzav.Location = New System.Drawing.Point(200, 196)
        Me.eNadcasUzav.Name = "eNadcasUzav"
        Me.eNadcasUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasUzav.TabIndex = 6
        Me.eNadcasUzav.TabStop = False
        Me.eNadcasUzav.TimeValue = ""
        '
        'eRozdielUzav
        '
        Me.eRozdielUzav.EnableEdit = False
        Me.eRozdielUzav.KodString1 = Nothing
        Me.eRozdielUzav.Location = New System.Drawing.Point(200, 164)
        Me.eRozdielUzav.Name = "eRozdielUzav"
        Me.eRozdielUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eRozdielUzav.TabIndex = 5
        Me.eRozdielUzav.TabStop = False
        Me.eRozdielUzav.TimeValue = ""
        '
        'eNahrSvSumUzav
        '
        Me.eNahrSvSumUzav.EnableEdit = False
        Me.eNahrSvSumUzav.KodString1 = Nothing
        Me.eNahrSvSumUzav.Location = New System.Drawing.Point(200, 142)
        Me.eNahrSvSumUzav.Name = "eNahrSvSumUzav"
        Me.eNahrSvSumUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNahrSvSumUzav.TabIndex = 4
        Me.eNahrSvSumUzav.TabStop = False
        Me.eNahrSvSumUzav.TimeValue = ""
        '
        'eNeodSoZapFondSumUzav
        '
        Me.eNeodSoZapFondSumUzav.EnableEdit = False
        Me.eNeodSoZapFondSumUzav.KodString1 = Nothing
        Me.eNeodSoZapFondSumUzav.Location = New System.Drawing.Point(200, 120)
        Me.eNeodSoZapFondSumUzav.Name = "eNeodSoZapFondSumUzav"
        Me.eNeodSoZapFondSumUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNeodSoZapFondSumUzav.TabIndex = 3
        Me.eNeodSoZapFondSumUzav.TabStop = False
        Me.eNeodSoZapFondSumUzav.TimeValue = ""
        '
        'lblFarbaRozdielFondNadcas
        '
        Me.lblFarbaRozdielFondNadcas.BackColor = System.Drawing.Color.Red
        Me.lblFarbaRozdielFondNadcas.Location = New System.Drawing.Point(209, 168)
        Me.lblFarbaRozdielFondNadcas.Name = "lblFarbaRozdielFondNadcas"
        Me.lblFarbaRozdielFondNadcas.Size = New System.Drawing.Size(79, 44)
        Me.lblFarbaRozdielFondNadcas.TabIndex = 88
        Me.lblFarbaRozdielFondNadcas.Visible = False
        '
        'eNahradaSumUzav
        '
        Me.eNahradaSumUzav.EnableEdit = False
        Me.eNahradaSumUzav.KodString1 = Nothing
        Me.eNahradaSumUzav.Location = New System.Drawing.Point(200, 98)
        Me.eNahradaSumUzav.Name = "eNahradaSumUzav"
        Me.eNahradaSumUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNahradaSumUzav.TabIndex = 2
        Me.eNahradaSumUzav.TabStop = False
        Me.eNahradaSumUzav.TimeValue = ""
        '
        'eFondUzav
        '
        Me.eFondUzav.EnableEdit = False
        Me.eFondUzav.KodString1 = Nothing
        Me.eFondUzav.Location = New System.Drawing.Point(200, 32)
        Me.eFondUzav.Name = "eFondUzav"
        Me.eFondUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eFondUzav.TabIndex = 0
        Me.eFondUzav.TabStop = False
        Me.eFondUzav.TimeValue = ""
        '
        'eOdpracUzav
        '
        Me.eOdpracUzav.EnableEdit = False
        Me.eOdpracUzav.KodString1 = Nothing
        Me.eOdpracUzav.Location = New System.Drawing.Point(200, 76)
        Me.eOdpracUzav.Name = "eOdpracUzav"
        Me.eOdpracUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eOdpracUzav.TabIndex = 1
        Me.eOdpracUzav.TabStop = False
        Me.eOdpracUzav.TimeValue = ""
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(6, 518)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(280, 8)
        Me.NetShadowLine1.TabIndex = 100
        '
        'lblOdpracBezNadcasL
        '
        Me.lblOdpracBezNadcasL.Location = New System.Drawing.Point(8, 338)
        Me.lblOdpracBezNadcasL.Name = "lblOdpracBezNadcasL"
        Me.lblOdpracBezNadcasL.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblOdpracBezNadcasL.TabIndex = 98
        Me.lblOdpracBezNadcasL.Text = "Odpracované bez nadčasu"
        Me.lblOdpracBezNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOdpracBezNadcasL.Visible = False
        '
        'lblUzavAktNadcPreplatL
        '
        Me.lblUzavAktNadcPreplatL.Location = New System.Drawing.Point(8, 216)
        Me.lblUzavAktNadcPreplatL.Name = "lblUzavAktNadcPreplatL"
        Me.lblUzavAktNadcPreplatL.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblUzavAktNadcPreplatL.TabIndex = 91
        Me.lblUzavAktNadcPreplatL.Text = "Preplatený nadčas "
        Me.lblUzavAktNadcPreplatL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUzavAktNadcPrenosL
        '
        Me.lblUzavAktNadcPrenosL.Location = New System.Drawing.Point(8, 238)
        Me.lblUzavAktNadcPrenosL.Name = "lblUzavAktNadcPrenosL"
        Me.lblUzavAktNadcPrenosL.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblUzavAktNadcPrenosL.TabIndex = 89
        Me.lblUzavAktNadcPrenosL.Text = "Prenos nadčasu do ďalšieho mes."
        Me.lblUzavAktNadcPrenosL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNeSvL
        '
        Me.lblNeSvL.Location = New System.Drawing.Point(8, 140)
        Me.lblNeSvL.Name = "lblNeSvL"
        Me.lblNeSvL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblNeSvL.TabIndex = 86
        Me.lblNeSvL.Text = "Náhrada mzdy za sviatok"
        Me.lblNeSvL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNeSvL.Visible = False
        '
        'lblNadcasSumUzavL
        '
        Me.lblNadcasSumUzavL.Location = New System.Drawing.Point(8, 304)
        Me.lblNadcasSumUzavL.Name = "lblNadcasSumUzavL"
        Me.lblNadcasSumUzavL.Size = New System.Drawing.Size(224, cIndColNoPrip)
        Me.lblNadcasSumUzavL.TabIndex = 84
        Me.lblNadcasSumUzavL.Text = "Preplatené nadčasy za aktuálny rok"
        Me.lblNadcasSumUzavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNadcasSumUzavL.Visible = False
        '
        'lblNeodpracSoZapocL
        '
        Me.lblNeodpracSoZapocL.Location = New System.Drawing.Point(8, 118)
        Me.lblNeodpracSoZapocL.Name = "lblNeodpracSoZapocL"
        Me.lblNeodpracSoZapocL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblNeodpracSoZapocL.TabIndex = 80
        Me.lblNeodpracSoZapocL.Text = "Neodprac. so započítaním do fondu"
        Me.lblNeodpracSoZapocL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PMPol5Uzav)
        Me.Panel1.Controls.Add(Me.PMNadcasSvPpUzav)
        Me.Panel1.Controls.Add(Me.PMNadcasNeUzav)
        Me.Panel1.Controls.Add(Me.PMPol4Uzav)
        Me.Panel1.Controls.Add(Me.PMNadcasPpUzav)
        Me.Panel1.Controls.Add(Me.PMNadcasSvUzav)
        Me.Panel1.Controls.Add(Me.PMPol3Uzav)
        Me.Panel1.Controls.Add(Me.ePol5Uzav)
        Me.Panel1.Controls.Add(Me.eNadcasNeUzav)
        Me.Panel1.Controls.Add(Me.ePol4Uzav)
        Me.Panel1.Controls.Add(Me.eNadcasSvPpUzav)
        Me.Panel1.Controls.Add(Me.eNadcasPpUzav)
        Me.Panel1.Controls.Add(Me.eNadcasSvUzav)
        Me.Panel1.Controls.Add(Me.ePol3Uzav)
        Me.Panel1.Controls.Add(Me.lblRNadcasL)
        Me.Panel1.Controls.Add(Me.ePol2Uzav)
        Me.Panel1.Controls.Add(Me.lblSvPpPripAleboL)
        Me.Panel1.Controls.Add(Me.eOdpracNeUzav)
        Me.Panel1.Controls.Add(Me.lblOdpracNeUzavL)
        Me.Panel1.Controls.Add(Me.eOdpracSoUzav)
        Me.Panel1.Controls.Add(Me.lblOdpracSoUzavL)
        Me.Panel1.Controls.Add(Me.eSvPpUzav)
        Me.Panel1.Controls.Add(Me.ePpUzav)
        Me.Panel1.Controls.Add(Me.eSvUzav)
        Me.Panel1.Controls.Add(Me.ePracDniUzav)
        Me.Panel1.Controls.Add(Me.lblSvPripL)
        Me.Panel1.Controls.Add(Me.lblPpPripL)
        Me.Panel1.Controls.Add(Me.lblSvPpPripL)
        Me.Panel1.Controls.Add(Me.lblPracDniL)
        Me.Panel1.Controls.Add(Me.lblROdpracovaneL)
        Me.Panel1.Location = New System.Drawing.Point(295, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(465, 185)
        Me.Panel1.TabIndex = 79
        '
        'PMPol5Uzav
        '
        Me.PMPol5Uzav.EnableEdit = False
        Me.PMPol5Uzav.KladnaHodnota = True
        Me.PMPol5Uzav.Location = New System.Drawing.Point(324, 155)
        Me.PMPol5Uzav.Name = "PMPol5Uzav"
        Me.PMPol5Uzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMPol5Uzav.TabIndex = 136
        Me.PMPol5Uzav.TabStop = False
        '
        'PMNadcasSvPpUzav
        '
        Me.PMNadcasSvPpUzav.EnableEdit = False
        Me.PMNadcasSvPpUzav.KladnaHodnota = True
        Me.PMNadcasSvPpUzav.Location = New System.Drawing.Point(324, 133)
        Me.PMNadcasSvPpUzav.Name = "PMNadcasSvPpUzav"
        Me.PMNadcasSvPpUzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasSvPpUzav.TabIndex = 135
        Me.PMNadcasSvPpUzav.TabStop = False
        '
        'PMNadcasNeUzav
        '
        Me.PMNadcasNeUzav.EnableEdit = False
        Me.PMNadcasNeUzav.KladnaHodnota = True
        Me.PMNadcasNeUzav.Location = New System.Drawing.Point(324, 111)
        Me.PMNadcasNeUzav.Name = "PMNadcasNeUzav"
        Me.PMNadcasNeUzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasNeUzav.TabIndex = 134
        Me.PMNadcasNeUzav.TabStop = False
        '
        'PMPol4Uzav
        '
        Me.PMPol4Uzav.EnableEdit = False
        Me.PMPol4Uzav.KladnaHodnota = True
        Me.PMPol4Uzav.Location = New System.Drawing.Point(324, 89)
        Me.PMPol4Uzav.Name = "PMPol4Uzav"
        Me.PMPol4Uzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMPol4Uzav.TabIndex = 133
        Me.PMPol4Uzav.TabStop = False
        '
        'PMNadcasPpUzav
        '
        Me.PMNadcasPpUzav.EnableEdit = False
        Me.PMNadcasPpUzav.KladnaHodnota = True
        Me.PMNadcasPpUzav.Location = New System.Drawing.Point(324, 67)
        Me.PMNadcasPpUzav.Name = "PMNadcasPpUzav"
        Me.PMNadcasPpUzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasPpUzav.TabIndex = 132
        Me.PMNadcasPpUzav.TabStop = False
        '
        'PMNadcasSvUzav
        '
        Me.PMNadcasSvUzav.EnableEdit = False
        Me.PMNadcasSvUzav.KladnaHodnota = True
        Me.PMNadcasSvUzav.Location = New System.Drawing.Point(324, 45)
        Me.PMNadcasSvUzav.Name = "PMNadcasSvUzav"
        Me.PMNadcasSvUzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMNadcasSvUzav.TabIndex = 131
        Me.PMNadcasSvUzav.TabStop = False
        '
        'PMPol3Uzav
        '
        Me.PMPol3Uzav.EnableEdit = False
        Me.PMPol3Uzav.KladnaHodnota = True
        Me.PMPol3Uzav.Location = New System.Drawing.Point(324, cIndColPpPrip)
        Me.PMPol3Uzav.Name = "PMPol3Uzav"
        Me.PMPol3Uzav.Size = New System.Drawing.Size(cIndColNadcas, cIndColNadcas)
        Me.PMPol3Uzav.TabIndex = 130
        Me.PMPol3Uzav.TabStop = False
        '
        'ePol5Uzav
        '
        Me.ePol5Uzav.EnableEdit = False
        Me.ePol5Uzav.KodString1 = Nothing
        Me.ePol5Uzav.Location = New System.Drawing.Point(348, 155)
        Me.ePol5Uzav.Name = "ePol5Uzav"
        Me.ePol5Uzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePol5Uzav.TabIndex = 128
        Me.ePol5Uzav.TabStop = False
        Me.ePol5Uzav.TimeValue = ""
        '
        'eNadcasNeUzav
        '
        Me.eNadcasNeUzav.EnableEdit = False
        Me.eNadcasNeUzav.KodString1 = Nothing
        Me.eNadcasNeUzav.Location = New System.Drawing.Point(348, 111)
        Me.eNadcasNeUzav.Name = "eNadcasNeUzav"
        Me.eNadcasNeUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasNeUzav.TabIndex = 125
        Me.eNadcasNeUzav.TabStop = False
        Me.eNadcasNeUzav.TimeValue = ""
        '
        'ePol4Uzav
        '
        Me.ePol4Uzav.EnableEdit = False
        Me.ePol4Uzav.KodString1 = Nothing
        Me.ePol4Uzav.Location = New System.Drawing.Point(348, 89)
        Me.ePol4Uzav.Name = "ePol4Uzav"
        Me.ePol4Uzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePol4Uzav.TabIndex = 124
        Me.ePol4Uzav.TabStop = False
        Me.ePol4Uzav.TimeValue = ""
        Me.ToolTip1.SetToolTip(Me.ePol4Uzav, "toto je tooltipik")
        '
        'eNadcasSvPpUzav
        '
        Me.eNadcasSvPpUzav.EnableEdit = False
        Me.eNadcasSvPpUzav.KodString1 = Nothing
        Me.eNadcasSvPpUzav.Location = New System.Drawing.Point(348, 133)
        Me.eNadcasSvPpUzav.Name = "eNadcasSvPpUzav"
        Me.eNadcasSvPpUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasSvPpUzav.TabIndex = 126
        Me.eNadcasSvPpUzav.TabStop = False
        Me.eNadcasSvPpUzav.TimeValue = ""
        '
        'eNadcasPpUzav
        '
        Me.eNadcasPpUzav.EnableEdit = False
        Me.eNadcasPpUzav.KodString1 = Nothing
        Me.eNadcasPpUzav.Location = New System.Drawing.Point(348, 67)
        Me.eNadcasPpUzav.Name = "eNadcasPpUzav"
        Me.eNadcasPpUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasPpUzav.TabIndex = 123
        Me.eNadcasPpUzav.TabStop = False
        Me.eNadcasPpUzav.TimeValue = ""
        '
        'eNadcasSvUzav
        '
        Me.eNadcasSvUzav.EnableEdit = False
        Me.eNadcasSvUzav.KodString1 = Nothing
        Me.eNadcasSvUzav.Location = New System.Drawing.Point(348, 45)
        Me.eNadcasSvUzav.Name = "eNadcasSvUzav"
        Me.eNadcasSvUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eNadcasSvUzav.TabIndex = 122
        Me.eNadcasSvUzav.TabStop = False
        Me.eNadcasSvUzav.TimeValue = ""
        '
        'ePol3Uzav
        '
        Me.ePol3Uzav.EnableEdit = False
        Me.ePol3Uzav.KodString1 = Nothing
        Me.ePol3Uzav.Location = New System.Drawing.Point(348, cIndColPpPrip)
        Me.ePol3Uzav.Name = "ePol3Uzav"
        Me.ePol3Uzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePol3Uzav.TabIndex = 121
        Me.ePol3Uzav.TabStop = False
        Me.ePol3Uzav.TimeValue = ""
        '
        'lblRNadcasL
        '
        Me.lblRNadcasL.Location = New System.Drawing.Point(349, 0)
        Me.lblRNadcasL.Name = "lblRNadcasL"
        Me.lblRNadcasL.Size = New System.Drawing.Size(80, cIndColNadcas)
        Me.lblRNadcasL.TabIndex = 127
        Me.lblRNadcasL.Text = "Nadčas"
        Me.lblRNadcasL.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ePol2Uzav
        '
        Me.ePol2Uzav.EnableEdit = False
        Me.ePol2Uzav.KodString1 = Nothing
        Me.ePol2Uzav.Location = New System.Drawing.Point(175, 155)
        Me.ePol2Uzav.Name = "ePol2Uzav"
        Me.ePol2Uzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePol2Uzav.TabIndex = 119
        Me.ePol2Uzav.TabStop = False
        Me.ePol2Uzav.TimeValue = ""
        Me.ePol2Uzav.Visible = False
        '
        'lblSvPpPripAleboL
        '
        Me.lblSvPpPripAleboL.Location = New System.Drawing.Point(8, 155)
        Me.lblSvPpPripAleboL.Name = "lblSvPpPripAleboL"
        Me.lblSvPpPripAleboL.Size = New System.Drawing.Size(160, cIndColNadcas)
        Me.lblSvPpPripAleboL.TabIndex = 120
        Me.lblSvPpPripAleboL.Text = "Sviatky alebo dni prac. pokoja"
        Me.lblSvPpPripAleboL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOdpracNeUzav
        '
        Me.eOdpracNeUzav.EnableEdit = False
        Me.eOdpracNeUzav.KodString1 = Nothing
        Me.eOdpracNeUzav.Location = New System.Drawing.Point(175, 111)
        Me.eOdpracNeUzav.Name = "eOdpracNeUzav"
        Me.eOdpracNeUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eOdpracNeUzav.TabIndex = 4
        Me.eOdpracNeUzav.TabStop = False
        Me.eOdpracNeUzav.TimeValue = ""
        '
        'lblOdpracNeUzavL
        '
        Me.lblOdpracNeUzavL.Location = New System.Drawing.Point(40, 111)
        Me.lblOdpracNeUzavL.Name = "lblOdpracNeUzavL"
        Me.lblOdpracNeUzavL.Size = New System.Drawing.Size(92, cIndColNadcas)
        Me.lblOdpracNeUzavL.TabIndex = 118
        Me.lblOdpracNeUzavL.Text = "Nedele"
        Me.lblOdpracNeUzavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOdpracSoUzav
        '
        Me.eOdpracSoUzav.EnableEdit = False
        Me.eOdpracSoUzav.KodString1 = Nothing
        Me.eOdpracSoUzav.Location = New System.Drawing.Point(175, 89)
        Me.eOdpracSoUzav.Name = "eOdpracSoUzav"
        Me.eOdpracSoUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eOdpracSoUzav.TabIndex = 3
        Me.eOdpracSoUzav.TabStop = False
        Me.eOdpracSoUzav.TimeValue = ""
        Me.ToolTip1.SetToolTip(Me.eOdpracSoUzav, "toto je tooltipik")
        '
        'lblOdpracSoUzavL
        '
        Me.lblOdpracSoUzavL.Location = New System.Drawing.Point(40, 89)
        Me.lblOdpracSoUzavL.Name = "lblOdpracSoUzavL"
        Me.lblOdpracSoUzavL.Size = New System.Drawing.Size(92, cIndColNadcas)
        Me.lblOdpracSoUzavL.TabIndex = 117
        Me.lblOdpracSoUzavL.Text = "Soboty"
        Me.lblOdpracSoUzavL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSvPpUzav
        '
        Me.eSvPpUzav.EnableEdit = False
        Me.eSvPpUzav.KodString1 = Nothing
        Me.eSvPpUzav.Location = New System.Drawing.Point(175, 133)
        Me.eSvPpUzav.Name = "eSvPpUzav"
        Me.eSvPpUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eSvPpUzav.TabIndex = 5
        Me.eSvPpUzav.TabStop = False
        Me.eSvPpUzav.TimeValue = ""
        '
        'ePpUzav
        '
        Me.ePpUzav.EnableEdit = False
        Me.ePpUzav.KodString1 = Nothing
        Me.ePpUzav.Location = New System.Drawing.Point(175, 67)
        Me.ePpUzav.Name = "ePpUzav"
        Me.ePpUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePpUzav.TabIndex = 2
        Me.ePpUzav.TabStop = False
        Me.ePpUzav.TimeValue = ""
        '
        'eSvUzav
        '
        Me.eSvUzav.EnableEdit = False
        Me.eSvUzav.KodString1 = Nothing
        Me.eSvUzav.Location = New System.Drawing.Point(175, 45)
        Me.eSvUzav.Name = "eSvUzav"
        Me.eSvUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.eSvUzav.TabIndex = 1
        Me.eSvUzav.TabStop = False
        Me.eSvUzav.TimeValue = ""
        '
        'ePracDniUzav
        '
        Me.ePracDniUzav.EnableEdit = False
        Me.ePracDniUzav.KodString1 = Nothing
        Me.ePracDniUzav.Location = New System.Drawing.Point(175, cIndColPpPrip)
        Me.ePracDniUzav.Name = "ePracDniUzav"
        Me.ePracDniUzav.Size = New System.Drawing.Size(83, cIndColNadcas)
        Me.ePracDniUzav.TabIndex = 0
        Me.ePracDniUzav.TabStop = False
        Me.ePracDniUzav.TimeValue = ""
        '
        'lblSvPripL
        '
        Me.lblSvPripL.Location = New System.Drawing.Point(8, 45)
        Me.lblSvPripL.Name = "lblSvPripL"
        Me.lblSvPripL.Size = New System.Drawing.Size(136, cIndColNadcas)
        Me.lblSvPripL.TabIndex = cSirkaStlPrer
        Me.lblSvPripL.Text = "Sviatky"
        Me.lblSvPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPpPripL
        '
        Me.lblPpPripL.Location = New System.Drawing.Point(8, 67)
        Me.lblPpPripL.Name = "lblPpPripL"
        Me.lblPpPripL.Size = New System.Drawing.Size(136, cIndColNadcas)
        Me.lblPpPripL.TabIndex = 57
        Me.lblPpPripL.Text = "Dni prac. pokoja"
        Me.lblPpPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSvPpPripL
        '
        Me.lblSvPpPripL.Location = New System.Drawing.Point(8, 133)
        Me.lblSvPpPripL.Name = "lblSvPpPripL"
        Me.lblSvPpPripL.Size = New System.Drawing.Size(136, cIndColNadcas)
        Me.lblSvPpPripL.TabIndex = 59
        Me.lblSvPpPripL.Text = "Sviatky a dni prac. pokoja"
        Me.lblSvPpPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPracDniL
        '
        Me.lblPracDniL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracDniL.Location = New System.Drawing.Point(8, cIndColPpPrip)
        Me.lblPracDniL.Name = "lblPracDniL"
        Me.lblPracDniL.Size = New System.Drawing.Size(136, cIndColNadcas)
        Me.lblPracDniL.TabIndex = 76
        Me.lblPracDniL.Text = "Pracovné dni"
        Me.lblPracDniL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblROdpracovaneL
        '
        Me.lblROdpracovaneL.Location = New System.Drawing.Point(175, 0)
        Me.lblROdpracovaneL.Name = "lblROdpracovaneL"
        Me.lblROdpracovaneL.Size = New System.Drawing.Size(160, cIndColNadcas)
        Me.lblROdpracovaneL.TabIndex = 80
        Me.lblROdpracovaneL.Text = "Odpracované"
        Me.lblROdpracovaneL.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblNahradaL
        '
        Me.lblNahradaL.Location = New System.Drawing.Point(8, 96)
        Me.lblNahradaL.Name = "lblNahradaL"
        Me.lblNahradaL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblNahradaL.TabIndex = 68
        Me.lblNahradaL.Text = "Náhrada"
        Me.lblNahradaL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasL
        '
        Me.lblNadcasL.Location = New System.Drawing.Point(8, 194)
        Me.lblNadcasL.Name = "lblNadcasL"
        Me.lblNadcasL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblNadcasL.TabIndex = 61
        Me.lblNadcasL.Text = "Vyhodnotené ako nadčas"
        Me.lblNadcasL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodOrg
        '
        Me.lblKodOrg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKodOrg.Location = New System.Drawing.Point(620, 6)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(139, cIndColNadcas)
        Me.lblKodOrg.TabIndex = 56
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(504, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, cIndColNoPrip)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Org. útvar"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(303, 370)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(456, cIndColNoPrip)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Sumarizácia prerušení"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblOsCislo
        '
        Me.lblOsCislo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOsCislo.Location = New System.Drawing.Point(405, 6)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(95, cIndColNadcas)
        Me.lblOsCislo.TabIndex = 42
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(272, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, cIndColNoPrip)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Osobné číslo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label16.Location = New System.Drawing.Point(144, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(cIndColNoPrip, cIndColNadcas)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "-"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDo
        '
        Me.lblDo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDo.ForeColor = System.Drawing.Color.Red
        Me.lblDo.Location = New System.Drawing.Point(176, 6)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(72, cIndColNadcas)
        Me.lblDo.TabIndex = 35
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOd
        '
        Me.lblOd.BackColor = System.Drawing.SystemColors.Control
        Me.lblOd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOd.ForeColor = System.Drawing.Color.Red
        Me.lblOd.Location = New System.Drawing.Point(72, 6)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(72, cIndColNadcas)
        Me.lblOd.TabIndex = 34
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, cIndColNoPrip)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Obdobie"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAbsenL
        '
        Me.lblAbsenL.Location = New System.Drawing.Point(544, 344)
        Me.lblAbsenL.Name = "lblAbsenL"
        Me.lblAbsenL.Size = New System.Drawing.Size(112, cIndColNoPrip)
        Me.lblAbsenL.TabIndex = 8
        Me.lblAbsenL.Text = "Absencie"
        Me.lblAbsenL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRozdielL
        '
        Me.lblRozdielL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRozdielL.Location = New System.Drawing.Point(8, 162)
        Me.lblRozdielL.Name = "lblRozdielL"
        Me.lblRozdielL.Size = New System.Drawing.Size(152, cIndColNoPrip)
        Me.lblRozdielL.TabIndex = 3
        Me.lblRozdielL.Text = "Rozdiel"
        Me.lblRozdielL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOdpracovaneL
        '
        Me.lblOdpracovaneL.Location = New System.Drawing.Point(8, 74)
        Me.lblOdpracovaneL.Name = "lblOdpracovaneL"
        Me.lblOdpracovaneL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblOdpracovaneL.TabIndex = 2
        Me.lblOdpracovaneL.Text = "Odpracované"
        Me.lblOdpracovaneL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNadcasMinMesiacL
        '
        Me.lblNadcasMinMesiacL.Location = New System.Drawing.Point(8, 52)
        Me.lblNadcasMinMesiacL.Name = "lblNadcasMinMesiacL"
        Me.lblNadcasMinMesiacL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblNadcasMinMesiacL.TabIndex = 1
        Me.lblNadcasMinMesiacL.Text = "Nadčas z minulého mesiaca"
        Me.lblNadcasMinMesiacL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFondL
        '
        Me.lblFondL.Location = New System.Drawing.Point(8, 30)
        Me.lblFondL.Name = "lblFondL"
        Me.lblFondL.Size = New System.Drawing.Size(192, cIndColNoPrip)
        Me.lblFondL.TabIndex = 0
        Me.lblFondL.Text = "Fond za obdobie"
        Me.lblFondL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNocnyPripL
        '
        Me.lblNocnyPripL.Location = New System.Drawing.Point(536, 224)
        Me.lblNocnyPripL.Name = "lblNocnyPripL"
        Me.lblNocnyPripL.Size = New System.Drawing.Size(120, cIndColNadcas)
        Me.lblNocnyPripL.TabIndex = 48
        Me.lblNocnyPripL.Text = "Nočná práca"
        Me.lblNocnyPripL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPopolPripL
        '
        Me.lblPopolPripL.Location = New System.Drawing.Point(304, 224)
        Me.lblPopolPripL.Name = "lblPopolPripL"
        Me.lblPopolPripL.Size = New System.Drawing.Size(136, cIndColNadcas)
        Me.lblPopolPripL.TabIndex = 46
        Me.lblPopolPripL.Text = "Popoludňajší priplatok"
        Me.lblPopolPripL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDennyPrehlad
        '
        Me.tabDennyPrehlad.Controls.Add(Me.gridDennyPrehlad)
        Me.tabDennyPrehlad.Location = New System.Drawing.Point(4, 22)
        Me.tabDennyPrehlad.Name = "tabDennyPrehlad"
        Me.tabDennyPrehlad.Size = New System.Drawing.Size(872, 631)
        Me.tabDennyPrehlad.TabIndex = 0
        Me.tabDennyPrehlad.Text = "Denný prehľad"
        '
        'tabNadcasyNV
        '
        Me.tabNadcasyNV.Controls.Add(Me.cmdUpravitZostatok)
        Me.tabNadcasyNV.Controls.Add(Me.Label4)
        Me.tabNadcasyNV.Controls.Add(Me.gridNadcasCerp)
        Me.tabNadcasyNV.Controls.Add(Me.Label3)
        Me.tabNadcasyNV.Controls.Add(Me.gridNadcasNV)
        Me.tabNadcasyNV.Location = New System.Drawing.Point(4, 22)
        Me.tabNadcasyNV.Name = "tabNadcasyNV"
        Me.tabNadcasyNV.Size = New System.Drawing.Size(872, 631)
        Me.tabNadcasyNV.TabIndex = 3
        Me.tabNadcasyNV.Text = "Nadčasy a náhradné voľná"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 312)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(350, cIndColNadcas)
        Me.Label4.TabIndex = 231
        Me.Label4.Text = "Prehľad čerpania nadčasov"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridNadcasCerp
        '
        Me.gridNadcasCerp.AllowGridSorting = True
        Me.gridNadcasCerp.EnableMultiSelection = False
        Me.gridNadcasCerp.GridHeight = 193
        Me.gridNadcasCerp.GridOnly = True
        Me.gridNadcasCerp.Location = New System.Drawing.Point(10, 336)
        Me.gridNadcasCerp.MasterOnly = False
        Me.gridNadcasCerp.Name = "gridNadcasCerp"
        Me.gridNadcasCerp.Size = New System.Drawing.Size(478, 152)
        Me.gridNadcasCerp.TabIndex = 230
        Me.gridNadcasCerp.Tag = Nothing
        Me.gridNadcasCerp.Tag2 = Nothing
        Me.gridNadcasCerp.ZapnutyFilter = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, cIndColNoPrip)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(352, cIndColNadcas)
        Me.Label3.TabIndex = 229
        Me.Label3.Text = "Nadčasy a čerpanie náhradného voľna za predchádzajúce obdobie"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridNadcasNV
        '
        Me.gridNadcasNV.AllowGridSorting = True
        Me.gridNadcasNV.EnableMultiSelection = False
        Me.gridNadcasNV.GridHeight = 193
        Me.gridNadcasNV.GridOnly = True
        Me.gridNadcasNV.Location = New System.Drawing.Point(10, 48)
        Me.gridNadcasNV.MasterOnly = False
        Me.gridNadcasNV.Name = "gridNadcasNV"
        Me.gridNadcasNV.Size = New System.Drawing.Size(752, 232)
        Me.gridNadcasNV.TabIndex = 228
        Me.gridNadcasNV.Tag = Nothing
        Me.gridNadcasNV.Tag2 = Nothing
        Me.gridNadcasNV.ZapnutyFilter = False
        '
        'tabSumPripl
        '
        Me.tabSumPripl.Controls.Add(Me.gridSumPripl)
        Me.tabSumPripl.Location = New System.Drawing.Point(4, 22)
        Me.tabSumPripl.Name = "tabSumPripl"
        Me.tabSumPripl.Size = New System.Drawing.Size(872, 631)
        Me.tabSumPripl.TabIndex = 4
        Me.tabSumPripl.Text = "Sumárne príplatky"
        Me.tabSumPripl.UseVisualStyleBackColor = True
        '
        'gridSumPripl
        '
        Me.gridSumPripl.AllowGridSorting = True
        Me.gridSumPripl.EnableMultiSelection = False
        Me.gridSumPripl.GridHeight = 193
        Me.gridSumPripl.GridOnly = True
        Me.gridSumPripl.Location = New System.Drawing.Point(4, 4)
        Me.gridSumPripl.MasterOnly = False
        Me.gridSumPripl.Name = "gridSumPripl"
        Me.gridSumPripl.Size = New System.Drawing.Size(538, 580)
        Me.gridSumPripl.TabIndex = 229
        Me.gridSumPripl.Tag = Nothing
        Me.gridSumPripl.Tag2 = Nothing
        Me.gridSumPripl.ZapnutyFilter = False
        '
        'cmdZam
        '
        Me.cmdZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZam.Image = CType(resources.GetObject("cmdZam.Image"), System.Drawing.Image)
        Me.cmdZam.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdZam.Location = New System.Drawing.Point(198, 5)
        Me.cmdZam.Name = "cmdZam"
        Me.cmdZam.Size = New System.Drawing.Size(cIndColNoPrip, cIndColNadcas)
        Me.cmdZam.TabIndex = 1
        '
        'cmdExport
        '
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExport.Location = New System.Drawing.Point(367, 4)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(42, 40)
        Me.cmdExport.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Export do MS Excel")
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint.Location = New System.Drawing.Point(325, 4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(42, 40)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Tlač")
        '
        'cboZam
        '
        Me.cboZam.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboZam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZam.Location = New System.Drawing.Point(6, 5)
        Me.cboZam.Name = "cboZam"
        Me.cboZam.Size = New System.Drawing.Size(192, 21)
        Me.cboZam.TabIndex = 0
        '
        'imlIne
        '
        Me.imlIne.ImageStream = CType(resources.GetObject("imlIne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIne.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIne.Images.SetKeyName(0, "")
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
        Me.ToolTip1.ReshowDelay = cIndColNadcas
        Me.ToolTip1.ShowAlways = True
        '
        'cmdIne
        '
        Me.cmdIne.Image = CType(resources.GetObject("cmdIne.Image"), System.Drawing.Image)
        Me.cmdIne.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdIne.Location = New System.Drawing.Point(414, 4)
        Me.cmdIne.Name = "cmdIne"
        Me.cmdIne.Size = New System.Drawing.Size(42, 40)
        Me.cmdIne.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdIne, "Rozšírené možnosti")
        '
        'cmdObdobie
        '
        Me.cmdObdobie.Image = CType(resources.GetObject("cmdObdobie.Image"), System.Drawing.Image)
        Me.cmdObdobie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdObdobie.Location = New System.Drawing.Point(225, 4)
        Me.cmdObdobie.Name = "cmdObdobie"
        Me.cmdObdobie.Size = New System.Drawing.Size(95, 40)
        Me.cmdObdobie.TabIndex = 2
        Me.cmdObdobie.Text = "Obdobie   "
        Me.cmdObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdObdobie, "Zmena obdobia")
        '
        'mnuKPD
        '
        Me.mnuKPD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuKPDparam, Me.mnuKPKparam, Me.MenuItem7, Me.mnuEsc})
        '
        'mnuExpXLS
        '
        Me.mnuExpXLS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpAkt, Me.MenuItem4, Me.mnuExpVsetci})
        '
        'NetShadowLine3
        '
        Me.NetShadowLine3.Location = New System.Drawing.Point(-40, 45)
        Me.NetShadowLine3.Name = "NetShadowLine3"
        Me.NetShadowLine3.Size = New System.Drawing.Size(944, 8)
        Me.NetShadowLine3.TabIndex = 81
        '
        'mnuIne
        '
        Me.mnuIne.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPotvrdenieUzav, Me.mnuZnizZostNadc, Me.mnuKontrolaUzav, Me.MenuItem8, Me.mnuKontrolaOdpracPAM, Me.mnuIneExportPAM})
        '
        'mnuPotvrdenieUzav
        '
        Me.mnuPotvrdenieUzav.Index = 0
        Me.mnuPotvrdenieUzav.Text = "Potvrdenie uzávierky"
        '
        'mnuZnizZostNadc
        '
        Me.mnuZnizZostNadc.Enabled = False
        Me.mnuZnizZostNadc.Index = 1
        Me.mnuZnizZostNadc.Text = "Zníženie zostatkov nadčasu"
        '
        'mnuKontrolaUzav
        '
        Me.mnuKontrolaUzav.Index = 2
        Me.mnuKontrolaUzav.Text = "Kontrola uzávierok"
        Me.mnuKontrolaUzav.Visible = False
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'mnuKontrolaOdpracPAM
        '
        Me.mnuKontrolaOdpracPAM.Index = 4
        Me.mnuKontrolaOdpracPAM.Text = "Kontrola odpracovanej doby pre PAM"
        '
        'mnuIneExportPAM
        '
        Me.mnuIneExportPAM.Index = 5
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
        Me.mnuIneExportPAMVsetkychZam.Text = "Všetkých zamestnancov"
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
        'lblSpracNadcas
        '
        Me.lblSpracNadcas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpracNadcas.Location = New System.Drawing.Point(6, cIndColMzZvSv)
        Me.lblSpracNadcas.Name = "lblSpracNadcas"
        Me.lblSpracNadcas.Size = New System.Drawing.Size(190, 16)
        Me.lblSpracNadcas.TabIndex = 89
        '
        'cmdZrus
        '
        Me.cmdZrus.Enabled = False
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(709, 4)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 40)
        Me.cmdZrus.TabIndex = 9
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Enabled = False
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(634, 4)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 40)
        Me.cmdPotvrd.TabIndex = 8
        Me.cmdPotvrd.Text = "O&K"
        '
        'cmdOdstranit
        '
        Me.cmdOdstranit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOdstranit.Location = New System.Drawing.Point(550, 4)
        Me.cmdOdstranit.Name = "cmdOdstranit"
        Me.cmdOdstranit.Size = New System.Drawing.Size(75, 40)
        Me.cmdOdstranit.TabIndex = 7
        Me.cmdOdstranit.Text = "Odstránenie"
        Me.cmdOdstranit.UseVisualStyleBackColor = False
        '
        'cmdOpravit
        '
        Me.cmdOpravit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpravit.Location = New System.Drawing.Point(475, 4)
        Me.cmdOpravit.Name = "cmdOpravit"
        Me.cmdOpravit.Size = New System.Drawing.Size(75, 40)
        Me.cmdOpravit.TabIndex = 6
        Me.cmdOpravit.Text = "Oprava"
        Me.cmdOpravit.UseVisualStyleBackColor = False
        '
        'cmdUpravitZostatok
        '
        Me.cmdUpravitZostatok.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUpravitZostatok.Location = New System.Drawing.Point(768, 48)
        Me.cmdUpravitZostatok.Name = "cmdUpravitZostatok"
        Me.cmdUpravitZostatok.Size = New System.Drawing.Size(75, 66)
        Me.cmdUpravitZostatok.TabIndex = 232
        Me.cmdUpravitZostatok.Text = "Upraviť zostatok pre čerpanie"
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
        Me.mnuTlacVsetci.Text = "Všetkých zamestnancov"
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
        'mnuKPDparam
        '
        Me.mnuKPDparam.Index = 0
        Me.mnuKPDparam.NameM = Nothing
        Me.mnuKPDparam.Text = "Parametre pracovnej doby"
        '
        'mnuKPKparam
        '
        Me.mnuKPKparam.Index = 1
        Me.mnuKPKparam.NameM = Nothing
        Me.mnuKPKparam.Text = "Parametre pracovného kalendára"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.NameM = Nothing
        Me.MenuItem7.Text = "-"
        '
        'mnuEsc
        '
        Me.mnuEsc.Index = 3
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
        Me.mnuExpVsetci.Text = "Všetkých zamestnancov"
        '
        'frmDochZamA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(896, 711)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.lblSpracNadcas)
        Me.Controls.Add(Me.cmdObdobie)
        Me.Controls.Add(Me.cmdIne)
        Me.Controls.Add(Me.NetShadowLine3)
        Me.Controls.Add(Me.cboZam)
        Me.Controls.Add(Me.tabDoch)
        Me.Controls.Add(Me.cmdZam)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdOdstranit)
        Me.Controls.Add(Me.cmdOpravit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.tabDoch.ResumeLayout(False)
        Me.tabVyhodnot.ResumeLayout(False)
        Me.pnlUpozNemaUzav.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabDennyPrehlad.ResumeLayout(False)
        Me.tabNadcasyNV.ResumeLayout(False)
        Me.tabSumPripl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
