Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.chkNekratPopolPrPrest.Size = New System.Drawing.Size(304, 24)
        Me.chkNekratPopolPrPrest.TabIndex = 48
        Me.chkNekratPopolPrPrest.Text = "Nekrátiť popoludňajší príplatok povinnou prestávkou"
        '
        'chkPruzNevyhPoPovPrit
        '
        Me.chkPruzNevyhPoPovPrit.Location = New System.Drawing.Point(16, 432)
        Me.chkPruzNevyhPoPovPrit.Name = "chkPruzNevyhPoPovPrit"
        Me.chkPruzNevyhPoPovPrit.Size = New System.Drawing.Size(724, 32)
        Me.chkPruzNevyhPoPovPrit.TabIndex = 59
        Me.chkPruzNevyhPoPovPrit.Text = "Pri pružnej pracovnej dobe nevyhocovať posledné prerušenia začínajúce po konci in" &
            "tervalu povinnej prítomnosti (podľa parametra pracovnej doby Fiktívne trvanie do" &
            ")"
        '
        'chkVyhPrePreRovnChyb
        '
        Me.chkVyhPrePreRovnChyb.Location = New System.Drawing.Point(16, 8)
        Me.chkVyhPrePreRovnChyb.Name = "chkVyhPrePreRovnChyb"
        Me.chkVyhPrePreRovnChyb.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhPrePreRovnChyb.TabIndex = 46
        Me.chkVyhPrePreRovnChyb.Text = "Vyhodnotiť dve po sebe následujúce prerušenia typu odchod ako chybné striedanie p" &
            "rerušení"
        '
        'chkVyhInInChyb
        '
        Me.chkVyhInInChyb.Location = New System.Drawing.Point(16, 80)
        Me.chkVyhInInChyb.Name = "chkVyhInInChyb"
        Me.chkVyhInInChyb.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhInInChyb.TabIndex = 66
        Me.chkVyhInInChyb.Text = "Vyhodnotiť po sebe následujúce prerušenia príchod ako chybné striedanie preruš" &
            "ení"
        '
        'chkVyhAkChybKor
        '
        Me.chkVyhAkChybKor.Location = New System.Drawing.Point(16, 128)
        Me.chkVyhAkChybKor.Name = "chkVyhAkChybKor"
        Me.chkVyhAkChybKor.Size = New System.Drawing.Size(640, 20)
        Me.chkVyhAkChybKor.TabIndex = 52
        Me.chkVyhAkChybKor.Text = "Vyhodnotiť aj deň s chybou, ak je v danom dni aspoň jedna korekcia časového úda" &
            "ja"
        '
        'chkVyhPreOtChyb
        '
        Me.chkVyhPreOtChyb.Location = New System.Drawing.Point(16, 32)
        Me.chkVyhPreOtChyb.Name = "chkVyhPreOtChyb"
        Me.chkVyhPreOtChyb.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhPreOtChyb.TabIndex = 49
        Me.chkVyhPreOtChyb.Text = "Vyhodnotiť po sebe následujúce prerušenia typu odchod a samotný odchod ako chybn" &
            "é striedanie prerušení"
        '
        'chkVyhPruzBezKladnyRoz
        '
        Me.chkVyhPruzBezKladnyRoz.Location = New System.Drawing.Point(16, 152)
        Me.chkVyhPruzBezKladnyRoz.Name = "chkVyhPruzBezKladnyRoz"
        Me.chkVyhPruzBezKladnyRoz.Size = New System.Drawing.Size(724, 32)
        Me.chkVyhPruzBezKladnyRoz.TabIndex = 54
        Me.chkVyhPruzBezKladnyRoz.Text = "Zamestnancom s pružnou pracovnou dobou bez spracovania nadčasov nevyhodnocovať k" &
            "ladný rozdiel a upraviť celkovú odpracovanú dobu za dané obdobie"
        '
        'chkUprOdprBezNadc
        '
        Me.chkUprOdprBezNadc.Location = New System.Drawing.Point(16, 184)
        Me.chkUprOdprBezNadc.Name = "chkUprOdprBezNadc"
        Me.chkUprOdprBezNadc.Size = New System.Drawing.Size(620, 24)
        Me.chkUprOdprBezNadc.TabIndex = 67
        Me.chkUprOdprBezNadc.Text = "Vyhodnotiť skutočný rozdiel a upraviť odpracovanú dobu (Fond - Náhrady - Náhrady" &
            " za neodpr. sviatok)"
        '
        'TabRoz4
        '
        Me.TabRoz4.Controls.Add(Me.chkKombOtOtPar)
        Me.TabRoz4.Controls.Add(Me.Label107)
        Me.TabRoz4.Controls.Add(Me.eKombOtInParPrer)
        Me.TabRoz4.Controls.Add(Me.Label106)
        Me.TabRoz4.Controls.Add(Me.Label105)
        Me.TabRoz4.Controls.Add(Me.eKombOtInInt)
        Me.TabRoz4.Controls.Add(Me.chkKombOtInPar)
        Me.TabRoz4.Controls.Add(Me.chkVyhZostCerpDov2)
        Me.TabRoz4.Controls.Add(Me.chkVyhHZM)
        Me.TabRoz4.Controls.Add(Me.GroupBox15)
        Me.TabRoz4.Controls.Add(Me.chkAbsenAkoPozn)
        Me.TabRoz4.Controls.Add(Me.chkNeodSvZP)
        Me.TabRoz4.Controls.Add(Me.chkVyhDenNE)
        Me.TabRoz4.Controls.Add(Me.chkVyhDenNENocna)
        Me.TabRoz4.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz4.Name = "TabRoz4"
        Me.TabRoz4.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz4.TabIndex = 19
        Me.TabRoz4.Text = "Nastavenia 4"
        '
        'chkKombOtOtPar
        '
        Me.chkKombOtOtPar.Location = New System.Drawing.Point(24, 291)
        Me.chkKombOtOtPar.Name = "chkKombOtOtPar"
        Me.chkKombOtOtPar.Size = New System.Drawing.Size(640, 20)
        Me.chkKombOtOtPar.TabIndex = 53
        Me.chkKombOtOtPar.Text = "Rovnako vyhodnotiť kombináciu ODCHOD - ODCHOD"
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(436, 269)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(104, 20)
        Me.Label107.TabIndex = 52
        Me.Label107.Text = "- PRÍCHOD"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKombOtInParPrer
        '
        Me.eKombOtInParPrer.Caption = ""
        Me.eKombOtInParPrer.DecimalPlaces = 0
        Me.eKombOtInParPrer.EnableEdit = True
        Me.eKombOtInParPrer.EnableNegativeValue = False
        Me.eKombOtInParPrer.IntPlaces = 0
        Me.eKombOtInParPrer.KeepEnabledSelectBox = False
        Me.eKombOtInParPrer.KodDouble = 0.0R
        Me.eKombOtInParPrer.KodInt1 = 0
        Me.eKombOtInParPrer.KodInt2 = 0
        Me.eKombOtInParPrer.KodString1 = Nothing
        Me.eKombOtInParPrer.KodString2 = Nothing
        Me.eKombOtInParPrer.Location = New System.Drawing.Point(260, 269)
        Me.eKombOtInParPrer.MultiLine = False
        Me.eKombOtInParPrer.Name = "eKombOtInParPrer"
        Me.eKombOtInParPrer.NumericValue = False
        Me.eKombOtInParPrer.Size = New System.Drawing.Size(168, 24)
        Me.eKombOtInParPrer.TabIndex = 51
        Me.eKombOtInParPrer.tbPasswordChar = ChrW(0)
        Me.eKombOtInParPrer.tbText = ""
        Me.eKombOtInParPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKombOtInParPrer.TextBoxMaxLength = 50
        Me.eKombOtInParPrer.TextBoxWidth = 0
        Me.eKombOtInParPrer.TypeCombo = False
        Me.eKombOtInParPrer.Upper1Char = False
        Me.eKombOtInParPrer.UpperChars = False
        Me.eKombOtInParPrer.VisibleCaption = False
        Me.eKombOtInParPrer.VisibleSelectBox = True
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(24, 313)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(416, 20)
        Me.Label106.TabIndex = 38
        Me.Label106.Text = "Pri dlhšom trvaní sa vyhodnocuje ako povinná prestávka"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(24, 269)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(304, 20)
        Me.Label105.TabIndex = 37
        Me.Label105.Text = "Rovnako vyhodnotiť aj kombináciu prerušení"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKombOtInInt
        '
        Me.eKombOtInInt.ButtonDeleteVisible = False
        Me.eKombOtInInt.ButtonFullVisible = False
        Me.eKombOtInInt.Enable2400 = False
        Me.eKombOtInInt.EnableEdit = True
        Me.eKombOtInInt.FillTime = New Date(CType(0, Long))
        Me.eKombOtInInt.KodInt1 = 0
        Me.eKombOtInInt.KodInt2 = 0
        Me.eKombOtInInt.KodString1 = Nothing
        Me.eKombOtInInt.Location = New System.Drawing.Point(560, 247)
        Me.eKombOtInInt.Name = "eKombOtInInt"
        Me.eKombOtInInt.PomTime = New Date(CType(0, Long))
        Me.eKombOtInInt.Size = New System.Drawing.Size(84, 20)
        Me.eKombOtInInt.TabIndex = 36
        Me.eKombOtInInt.TimeValue = New Date(CType(0, Long))
        '
        'chkKombOtInPar
        '
        Me.chkKombOtInPar.Location = New System.Drawing.Point(8, 247)
        Me.chkKombOtInPar.Name = "chkKombOtInPar"
        Me.chkKombOtInPar.Size = New System.Drawing.Size(560, 20)
        Me.chkKombOtInPar.TabIndex = 35
        Me.chkKombOtInPar.Text = "Kombináciu ODCHOD - PRÍCHOD vyhodnotiť ako odpracovaný čas pri trvaní kratšom ale" &
            "bo rovnom"
        '
        'chkVyhZostCerpDov2
        '
        Me.chkVyhZostCerpDov2.Location = New System.Drawing.Point(8, 223)
        Me.chkVyhZostCerpDov2.Name = "chkVyhZostCerpDov2"
        Me.chkVyhZostCerpDov2.Size = New System.Drawing.Size(640, 20)
        Me.chkVyhZostCerpDov2.TabIndex = 34
        Me.chkVyhZostCerpDov2.Text = "Vyhodnotenie čerpania a zostatku dovolenky z uzávierok podľa pomeru trvania a den" &
            "ného fondu"
        '
        'chkVyhHZM
        '
        Me.chkVyhHZM.Location = New System.Drawing.Point(8, 199)
        Me.chkVyhHZM.Name = "chkVyhHZM"
        Me.chkVyhHZM.Size = New System.Drawing.Size(640, 20)
        Me.chkVyhHZM.TabIndex = 33
        Me.chkVyhHZM.Text = "Vyhodnotenie podľa hospodárskych stredísk a zákaziek"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.chkNeodSvPodlaKal)
        Me.GroupBox15.Controls.Add(Me.chkNeodSvZnizOdpr)
        Me.GroupBox15.Controls.Add(Me.chkNeodSvZnizNahr)
        Me.GroupBox15.Controls.Add(Me.chkNeodSvKladNadc)
        Me.GroupBox15.Controls.Add(Me.chkNeodSvZnizNePr)
        Me.GroupBox15.Controls.Add(Me.chkNeodSvVyh)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(752, 184)
        Me.GroupBox15.TabIndex = 32
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Vyhodnotenie náhrady mzdy za neodpracovaný sviatok"
        '
        'chkNeodSvPodlaKal
        '
        Me.chkNeodSvPodlaKal.Enabled = False
        Me.chkNeodSvPodlaKal.Location = New System.Drawing.Point(16, 146)
        Me.chkNeodSvPodlaKal.Name = "chkNeodSvPodlaKal"
        Me.chkNeodSvPodlaKal.Size = New System.Drawing.Size(600, 32)
        Me.chkNeodSvPodlaKal.TabIndex = 6
        Me.chkNeodSvPodlaKal.Text = "Počas sviatkov v dňoch s priradenou pracovnou dobou s nulovým denným fondom vyho" &
            "dnotiť podľa trvania celodenného prerušenia "
        '
        'chkNeodSvZnizOdpr
        '
        Me.chkNeodSvZnizOdpr.Enabled = False
        Me.chkNeodSvZnizOdpr.Location = New System.Drawing.Point(16, 50)
        Me.chkNeodSvZnizOdpr.Name = "chkNeodSvZnizOdpr"
        Me.chkNeodSvZnizOdpr.Size = New System.Drawing.Size(600, 20)
        Me.chkNeodSvZnizOdpr.TabIndex = 5
        Me.chkNeodSvZnizOdpr.Text = "Náhradu mzdy za neodpracovaný sviatok v rámci dňa znížiť o odpracovanú dobu"
        '
        'chkNeodSvZnizNahr
        '
        Me.chkNeodSvZnizNahr.Enabled = False
        Me.chkNeodSvZnizNahr.Location = New System.Drawing.Point(16, 94)
        Me.chkNeodSvZnizNahr.Name = "chkNeodSvZnizNahr"
        Me.chkNeodSvZnizNahr.Size = New System.Drawing.Size(600, 20)
        Me.chkNeodSvZnizNahr.TabIndex = 4
        Me.chkNeodSvZnizNahr.Text = "Náhradu mzdy za neodpracovaný sviatok v rámci dňa znížiť o sumár prerušení typu n" &
            "áhrada"
        '
        'chkNeodSvKladNadc
        '
        Me.chkNeodSvKladNadc.Enabled = False
        Me.chkNeodSvKladNadc.Location = New System.Drawing.Point(16, 116)
        Me.chkNeodSvKladNadc.Name = "chkNeodSvKladNadc"
        Me.chkNeodSvKladNadc.Size = New System.Drawing.Size(600, 32)
        Me.chkNeodSvKladNadc.TabIndex = 3
        Me.chkNeodSvKladNadc.Text = "Počas sviatkov v dňoch s priradenou pracovnou dobou nevyhodnotiť záporný denný n" &
            "adčas (neodpracovaný denný fond)"
        '
        'chkNeodSvZnizNePr
        '
        Me.chkNeodSvZnizNePr.Enabled = False
        Me.chkNeodSvZnizNePr.Location = New System.Drawing.Point(16, 72)
        Me.chkNeodSvZnizNePr.Name = "chkNeodSvZnizNePr"
        Me.chkNeodSvZnizNePr.Size = New System.Drawing.Size(600, 20)
        Me.chkNeodSvZnizNePr.TabIndex = 2
        Me.chkNeodSvZnizNePr.Text = "Náhradu mzdy za neodpracovaný sviatok v rámci dňa znížiť o sumár neodpracovaných " &
            "prerušení"
        '
        'chkNeodSvVyh
        '
        Me.chkNeodSvVyh.Location = New System.Drawing.Point(16, 18)
        Me.chkNeodSvVyh.Name = "chkNeodSvVyh"
        Me.chkNeodSvVyh.Size = New System.Drawing.Size(600, 32)
        Me.chkNeodSvVyh.TabIndex = 1
        Me.chkNeodSvVyh.Text = "Vyhodnocovať náhradu mzdy za neodpracovaný sviatok počas dní s priradenou pracovn" &
            "ou dobou (podľa nastavenia kalendára)"
        '
        'chkAbsenAkoPozn
        '
        Me.chkAbsenAkoPozn.Location = New System.Drawing.Point(8, 344)
        Me.chkAbsenAkoPozn.Name = "chkAbsenAkoPozn"
        Me.chkAbsenAkoPozn.Size = New System.Drawing.Size(568, 20)
        Me.chkAbsenAkoPozn.TabIndex = 4
        Me.chkAbsenAkoPozn.Text = "Okno pre evidenciu absencií používať pre evidenciu poznámok"
        '
        'chkNeodSvZP
        '
        Me.chkNeodSvZP.Location = New System.Drawing.Point(8, 368)
        Me.chkNeodSvZP.Name = "chkNeodSvZP"
        Me.chkNeodSvZP.Size = New System.Drawing.Size(624, 20)
        Me.chkNeodSvZP.TabIndex = 48
        Me.chkNeodSvZP.Text = "Vyhodnocovanie práce vo sviatok pre nezmenových zamestnancov"
        '
        'chkVyhDenNE
        '
        Me.chkVyhDenNE.Location = New System.Drawing.Point(8, 392)
        Me.chkVyhDenNE.Name = "chkVyhDenNE"
        Me.chkVyhDenNE.Size = New System.Drawing.Size(416, 20)
        Me.chkVyhDenNE.TabIndex = 33
        Me.chkVyhDenNE.Text = "Vyhodnotiť nedeľu ako pracovný deň"
        '
        'chkVyhDenNENocna
        '
        Me.chkVyhDenNENocna.Location = New System.Drawing.Point(8, 416)
        Me.chkVyhDenNENocna.Name = "chkVyhDenNENocna"
        Me.chkVyhDenNENocna.Size = New System.Drawing.Size(632, 20)
        Me.chkVyhDenNENocna.TabIndex = 41
        Me.chkVyhDenNENocna.Text = "Vyhodnotiť nedeľu ako pracovný deň len ak v nedeľu začína nočná pracovná doba s d" &
            "enným fondom väčším ako 00:00"
        '
        'TabRoz5
        '
        Me.TabRoz5.Controls.Add(Me.Label161)
        Me.TabRoz5.Controls.Add(Me.gridKorDobaPripl)
        Me.TabRoz5.Controls.Add(Me.Label128)
        Me.TabRoz5.Controls.Add(Me.gridIntDoPrerus)
        Me.TabRoz5.Controls.Add(Me.chkVyhPrikazNadcasUpr1)
        Me.TabRoz5.Controls.Add(Me.GroupBox31)
        Me.TabRoz5.Controls.Add(Me.chkPoslInOt)
        Me.TabRoz5.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz5.Name = "TabRoz5"
        Me.TabRoz5.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz5.TabIndex = 20
        Me.TabRoz5.Text = "Nastavenia 5"
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(10, 402)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(384, 24)
        Me.Label161.TabIndex = 68
        Me.Label161.Text = "Vyhodnocovanie príplatkov korekciou pracovnej doby"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridKorDobaPripl
        '
        Me.gridKorDobaPripl.AllowGridSorting = True
        Me.gridKorDobaPripl.EnableMultiSelection = False
        Me.gridKorDobaPripl.GridHeight = 193
        Me.gridKorDobaPripl.GridOnly = False
        Me.gridKorDobaPripl.Location = New System.Drawing.Point(10, 426)
        Me.gridKorDobaPripl.MasterOnly = True
        Me.gridKorDobaPripl.Name = "gridKorDobaPripl"
        Me.gridKorDobaPripl.Size = New System.Drawing.Size(488, 96)
        Me.gridKorDobaPripl.TabIndex = 67
        Me.gridKorDobaPripl.Tag = Nothing
        Me.gridKorDobaPripl.Tag2 = Nothing
        Me.gridKorDobaPripl.ZapnutyFilter = False
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(10, 273)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(384, 24)
        Me.Label128.TabIndex = 66
        Me.Label128.Text = "Vyhodnocovanie intervalov do iného prerušenia"
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridIntDoPrerus
        '
        Me.gridIntDoPrerus.AllowGridSorting = True
        Me.gridIntDoPrerus.EnableMultiSelection = False
        Me.gridIntDoPrerus.GridHeight = 193
        Me.gridIntDoPrerus.GridOnly = False
        Me.gridIntDoPrerus.Location = New System.Drawing.Point(10, 297)
        Me.gridIntDoPrerus.MasterOnly = True
        Me.gridIntDoPrerus.Name = "gridIntDoPrerus"
        Me.gridIntDoPrerus.Size = New System.Drawing.Size(488, 96)
        Me.gridIntDoPrerus.TabIndex = 65
        Me.gridIntDoPrerus.Tag = Nothing
        Me.gridIntDoPrerus.Tag2 = Nothing
        Me.gridIntDoPrerus.ZapnutyFilter = False
        '
        'chkVyhPrikazNadcasUpr1
        '
        Me.chkVyhPrikazNadcasUpr1.Location = New System.Drawing.Point(10, 242)
        Me.chkVyhPrikazNadcasUpr1.Name = "chkVyhPrikazNadcasUpr1"
        Me.chkVyhPrikazNadcasUpr1.Size = New System.Drawing.Size(640, 24)
        Me.chkVyhPrikazNadcasUpr1.TabIndex = 63
        Me.chkVyhPrikazNadcasUpr1.Text = "Pri príkaze na prácu nadčas upraviť celkové vyhodnotenie dochádzky podľa sumáru " &
            "denných nadčasov"
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.chkDennaDo2DnaNieRovnPr)
        Me.GroupBox31.Controls.Add(Me.eDennaDo2DnaPoslCas)
        Me.GroupBox31.Controls.Add(Me.chkDennaDo2DnaPoslCPar)
        Me.GroupBox31.Controls.Add(Me.eDennaDo2DnaZozPrer)
        Me.GroupBox31.Controls.Add(Me.chkDennaDo2DnaInePrer)
        Me.GroupBox31.Controls.Add(Me.chkDennaDo2Dna)
        Me.GroupBox31.Controls.Add(Me.eDennaDo2DnaCas)
        Me.GroupBox31.Controls.Add(Me.Label111)
        Me.GroupBox31.Controls.Add(Me.chkDennaDo2DnaC)
        Me.GroupBox31.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(755, 202)
        Me.GroupBox31.TabIndex = 0
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Práca cez polnoc"
        '
        'chkDennaDo2DnaNieRovnPr
        '
        Me.chkDennaDo2DnaNieRovnPr.Location = New System.Drawing.Point(32, 136)
        Me.chkDennaDo2DnaNieRovnPr.Name = "chkDennaDo2DnaNieRovnPr"
        Me.chkDennaDo2DnaNieRovnPr.Size = New System.Drawing.Size(544, 20)
        Me.chkDennaDo2DnaNieRovnPr.TabIndex = 59
        Me.chkDennaDo2DnaNieRovnPr.Text = "Prerušenie pred a po polnoci nesmie byť totožné"
        '
        'eDennaDo2DnaPoslCas
        '
        Me.eDennaDo2DnaPoslCas.ButtonDeleteVisible = False
        Me.eDennaDo2DnaPoslCas.ButtonFullVisible = False
        Me.eDennaDo2DnaPoslCas.Enable2400 = False
        Me.eDennaDo2DnaPoslCas.EnableEdit = True
        Me.eDennaDo2DnaPoslCas.FillTime = New Date(CType(0, Long))
        Me.eDennaDo2DnaPoslCas.KodInt1 = 0
        Me.eDennaDo2DnaPoslCas.KodInt2 = 0
        Me.eDennaDo2DnaPoslCas.KodString1 = Nothing
        Me.eDennaDo2DnaPoslCas.Location = New System.Drawing.Point(552, 88)
        Me.eDennaDo2DnaPoslCas.Name = "eDennaDo2DnaPoslCas"
        Me.eDennaDo2DnaPoslCas.PomTime = New Date(CType(0, Long))
        Me.eDennaDo2DnaPoslCas.Size = New System.Drawing.Size(84, 20)
        Me.eDennaDo2DnaPoslCas.TabIndex = 58
        Me.eDennaDo2DnaPoslCas.TimeValue = New Date(CType(0, Long))
        '
        'chkDennaDo2DnaPoslCPar
        '
        Me.chkDennaDo2DnaPoslCPar.Location = New System.Drawing.Point(32, 88)
        Me.chkDennaDo2DnaPoslCPar.Name = "chkDennaDo2DnaPoslCPar"
        Me.chkDennaDo2DnaPoslCPar.Size = New System.Drawing.Size(528, 24)
        Me.chkDennaDo2DnaPoslCPar.TabIndex = 57
        Me.chkDennaDo2DnaPoslCPar.Text = "Vyhodnotiť len ak dané posledné prerušenie je po čase"
        '
        'eDennaDo2DnaZozPrer
        '
        Me.eDennaDo2DnaZozPrer.Caption = ""
        Me.eDennaDo2DnaZozPrer.DecimalPlaces = 0
        Me.eDennaDo2DnaZozPrer.EnableEdit = True
        Me.eDennaDo2DnaZozPrer.EnableNegativeValue = False
        Me.eDennaDo2DnaZozPrer.IntPlaces = 0
        Me.eDennaDo2DnaZozPrer.KeepEnabledSelectBox = False
        Me.eDennaDo2DnaZozPrer.KodDouble = 0.0R
        Me.eDennaDo2DnaZozPrer.KodInt1 = 0
        Me.eDennaDo2DnaZozPrer.KodInt2 = 0
        Me.eDennaDo2DnaZozPrer.KodString1 = Nothing
        Me.eDennaDo2DnaZozPrer.KodString2 = Nothing
        Me.eDennaDo2DnaZozPrer.Location = New System.Drawing.Point(200, 60)
        Me.eDennaDo2DnaZozPrer.MultiLine = False
        Me.eDennaDo2DnaZozPrer.Name = "eDennaDo2DnaZozPrer"
        Me.eDennaDo2DnaZozPrer.NumericValue = False
        Me.eDennaDo2DnaZozPrer.Size = New System.Drawing.Size(272, 24)
        Me.eDennaDo2DnaZozPrer.TabIndex = 53
        Me.eDennaDo2DnaZozPrer.tbPasswordChar = ChrW(0)
        Me.eDennaDo2DnaZozPrer.tbText = ""
        Me.eDennaDo2DnaZozPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDennaDo2DnaZozPrer.TextBoxMaxLength = 50
        Me.eDennaDo2DnaZozPrer.TextBoxWidth = 0
        Me.eDennaDo2DnaZozPrer.TypeCombo = False
        Me.eDennaDo2DnaZozPrer.Upper1Char = False
        Me.eDennaDo2DnaZozPrer.UpperChars = False
        Me.eDennaDo2DnaZozPrer.VisibleCaption = False
        Me.eDennaDo2DnaZozPrer.VisibleSelectBox = True
        '
        'chkDennaDo2DnaInePrer
        '
        Me.chkDennaDo2DnaInePrer.Location = New System.Drawing.Point(32, 112)
        Me.chkDennaDo2DnaInePrer.Name = "chkDennaDo2DnaInePrer"
        Me.chkDennaDo2DnaInePrer.Size = New System.Drawing.Size(544, 20)
        Me.chkDennaDo2DnaInePrer.TabIndex = 54
        Me.chkDennaDo2DnaInePrer.Text = "Medzi polnocou a prerušením Odchod môžu byť aj iné prerušenia"
        '
        'chkDennaDo2Dna
        '
        Me.chkDennaDo2Dna.Location = New System.Drawing.Point(16, 24)
        Me.chkDennaDo2Dna.Name = "chkDennaDo2Dna"
        Me.chkDennaDo2Dna.Size = New System.Drawing.Size(624, 32)
        Me.chkDennaDo2Dna.TabIndex = 35
        Me.chkDennaDo2Dna.Text = "Vyhodnotiť dennú pracovnú dobu po prvé prerušenie Odchod v rámci druhého dňa, ak " &
            "posledné prerušenie v rámci spracovavaného dňa je Príchod"
        '
        'eDennaDo2DnaCas
        '
        Me.eDennaDo2DnaCas.ButtonDeleteVisible = False
        Me.eDennaDo2DnaCas.ButtonFullVisible = False
        Me.eDennaDo2DnaCas.Enable2400 = False
        Me.eDennaDo2DnaCas.EnableEdit = True
        Me.eDennaDo2DnaCas.FillTime = New Date(CType(0, Long))
        Me.eDennaDo2DnaCas.KodInt1 = 0
        Me.eDennaDo2DnaCas.KodInt2 = 0
        Me.eDennaDo2DnaCas.KodString1 = Nothing
        Me.eDennaDo2DnaCas.Location = New System.Drawing.Point(552, 168)
        Me.eDennaDo2DnaCas.Name = "eDennaDo2DnaCas"
        Me.eDennaDo2DnaCas.PomTime = New Date(CType(0, Long))
        Me.eDennaDo2DnaCas.Size = New System.Drawing.Size(84, 20)
        Me.eDennaDo2DnaCas.TabIndex = 56
        Me.eDennaDo2DnaCas.TimeValue = New Date(CType(0, Long))
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(36, 60)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(304, 20)
        Me.Label111.TabIndex = 52
        Me.Label111.Text = "alebo prerušenie"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDennaDo2DnaC
        '
        Me.chkDennaDo2DnaC.Location = New System.Drawing.Point(16, 160)
        Me.chkDennaDo2DnaC.Name = "chkDennaDo2DnaC"
        Me.chkDennaDo2DnaC.Size = New System.Drawing.Size(528, 40)
        Me.chkDennaDo2DnaC.TabIndex = 55
        Me.chkDennaDo2DnaC.Text = "Vyhodnotiť dennú pracovnú dobu po prerušenie Odchod do zadaného času v rámci dru" &
            "hého dňa, ak posledné prerušenie v rámci spracovavaného dňa je Príchod"
        '
        'chkPoslInOt
        '
        Me.chkPoslInOt.Location = New System.Drawing.Point(10, 218)
        Me.chkPoslInOt.Name = "chkPoslInOt"
        Me.chkPoslInOt.Size = New System.Drawing.Size(640, 24)
        Me.chkPoslInOt.TabIndex = 62
        Me.chkPoslInOt.Text = "Vyhodnotiť posledný príchod počas dňa s dennou pracovnou dobou ako odchod"
        '
        'TabRoz6
        '
        Me.TabRoz6.Controls.Add(Me.eDobyNicOdpr)
        Me.TabRoz6.Controls.Add(Me.Label169)
        Me.TabRoz6.Controls.Add(Me.eZapNadcKratPriplZoz)
        Me.TabRoz6.Controls.Add(Me.chkZapNadcKratPriplAN)
        Me.TabRoz6.Controls.Add(Me.chkNadcPracDniVik)
        Me.TabRoz6.Controls.Add(Me.GroupBox33)
        Me.TabRoz6.Controls.Add(Me.chkTyzBilancNAM)
        Me.TabRoz6.Controls.Add(Me.GroupBox32)
        Me.TabRoz6.Controls.Add(Me.chkTyzBilanc2)
        Me.TabRoz6.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz6.Name = "TabRoz6"
        Me.TabRoz6.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz6.TabIndex = 22
        Me.TabRoz6.Text = "Nastavenia 6"
        '
        'eDobyNicOdpr
        '
        Me.eDobyNicOdpr.Caption = ""
        Me.eDobyNicOdpr.DecimalPlaces = 0
        Me.eDobyNicOdpr.EnableEdit = True
        Me.eDobyNicOdpr.EnableNegativeValue = False
        Me.eDobyNicOdpr.IntPlaces = 0
        Me.eDobyNicOdpr.KeepEnabledSelectBox = True
        Me.eDobyNicOdpr.KodDouble = 0.0R
        Me.eDobyNicOdpr.KodInt1 = 0
        Me.eDobyNicOdpr.KodInt2 = 0
        Me.eDobyNicOdpr.KodString1 = Nothing
        Me.eDobyNicOdpr.KodString2 = Nothing
        Me.eDobyNicOdpr.Location = New System.Drawing.Point(451, 157)
        Me.eDobyNicOdpr.MultiLine = False
        Me.eDobyNicOdpr.Name = "eDobyNicOdpr"
        Me.eDobyNicOdpr.NumericValue = False
        Me.eDobyNicOdpr.Size = New System.Drawing.Size(296, 24)
        Me.eDobyNicOdpr.TabIndex = 216
        Me.eDobyNicOdpr.tbPasswordChar = ChrW(0)
        Me.eDobyNicOdpr.tbText = ""
        Me.eDobyNicOdpr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDobyNicOdpr.TextBoxMaxLength = 10
        Me.eDobyNicOdpr.TextBoxWidth = 0
        Me.eDobyNicOdpr.TypeCombo = False
        Me.eDobyNicOdpr.Upper1Char = False
        Me.eDobyNicOdpr.UpperChars = False
        Me.eDobyNicOdpr.Visible = False
        Me.eDobyNicOdpr.VisibleCaption = False
        Me.eDobyNicOdpr.VisibleSelectBox = True
        '
        'Label169
        '
        Me.Label169.ForeColor = System.Drawing.Color.Red
        Me.Label169.Location = New System.Drawing.Point(13, 157)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(410, 20)
        Me.Label169.TabIndex = 215
        Me.Label169.Text = "Pracovné doby s nevyhodnoteným odpracovaným časom a rozdielom voči fondu"
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label169.Visible = False
        '
        'eZapNadcKratPriplZoz
        '
        Me.eZapNadcKratPriplZoz.Caption = ""
        Me.eZapNadcKratPriplZoz.DecimalPlaces = 0
        Me.eZapNadcKratPriplZoz.EnableEdit = True
        Me.eZapNadcKratPriplZoz.EnableNegativeValue = False
        Me.eZapNadcKratPriplZoz.IntPlaces = 0
        Me.eZapNadcKratPriplZoz.KeepEnabledSelectBox = False
        Me.eZapNadcKratPriplZoz.KodDouble = 0.0R
        Me.eZapNadcKratPriplZoz.KodInt1 = 0
        Me.eZapNadcKratPriplZoz.KodInt2 = 0
        Me.eZapNadcKratPriplZoz.KodString1 = Nothing
        Me.eZapNadcKratPriplZoz.KodString2 = Nothing
        Me.eZapNadcKratPriplZoz.Location = New System.Drawing.Point(480, 130)
        Me.eZapNadcKratPriplZoz.MultiLine = False
        Me.eZapNadcKratPriplZoz.Name = "eZapNadcKratPriplZoz"
        Me.eZapNadcKratPriplZoz.NumericValue = False
        Me.eZapNadcKratPriplZoz.Size = New System.Drawing.Size(267, 24)
        Me.eZapNadcKratPriplZoz.TabIndex = 67
        Me.eZapNadcKratPriplZoz.tbPasswordChar = ChrW(0)
        Me.eZapNadcKratPriplZoz.tbText = ""
        Me.eZapNadcKratPriplZoz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZapNadcKratPriplZoz.TextBoxMaxLength = 50
        Me.eZapNadcKratPriplZoz.TextBoxWidth = 0
        Me.eZapNadcKratPriplZoz.TypeCombo = False
        Me.eZapNadcKratPriplZoz.Upper1Char = False
        Me.eZapNadcKratPriplZoz.UpperChars = False
        Me.eZapNadcKratPriplZoz.Visible = False
        Me.eZapNadcKratPriplZoz.VisibleCaption = False
        Me.eZapNadcKratPriplZoz.VisibleSelectBox = True
        '
        'chkZapNadcKratPriplAN
        '
        Me.chkZapNadcKratPriplAN.ForeColor = System.Drawing.Color.Red
        Me.chkZapNadcKratPriplAN.Location = New System.Drawing.Point(16, 130)
        Me.chkZapNadcKratPriplAN.Name = "chkZapNadcKratPriplAN"
        Me.chkZapNadcKratPriplAN.Size = New System.Drawing.Size(640, 24)
        Me.chkZapNadcKratPriplAN.TabIndex = 66
        Me.chkZapNadcKratPriplAN.Text = "V prípade záporného nadčasu krátiť príplatky v tomto poradí a upraviť nadčas o kr" &
            "átenie"
        Me.chkZapNadcKratPriplAN.Visible = False
        '
        'chkNadcPracDniVik
        '
        Me.chkNadcPracDniVik.ForeColor = System.Drawing.Color.Red
        Me.chkNadcPracDniVik.Location = New System.Drawing.Point(16, 106)
        Me.chkNadcPracDniVik.Name = "chkNadcPracDniVik"
        Me.chkNadcPracDniVik.Size = New System.Drawing.Size(640, 24)
        Me.chkNadcPracDniVik.TabIndex = 65
        Me.chkNadcPracDniVik.Text = "Výpočet nadčasu na preplatenie zvlášť počas pracovných dní a dní pracovného pokoj" &
            "a pri vytváraní uzávierky"
        Me.chkNadcPracDniVik.Visible = False
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.eUpozOdprDobaCas)
        Me.GroupBox33.Controls.Add(Me.eUpozOdprDobaText)
        Me.GroupBox33.Controls.Add(Me.eUpozOdprDobaPredmet)
        Me.GroupBox33.Controls.Add(Me.Label127)
        Me.GroupBox33.Controls.Add(Me.Label126)
        Me.GroupBox33.Controls.Add(Me.Label125)
        Me.GroupBox33.Location = New System.Drawing.Point(16, 298)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(624, 142)
        Me.GroupBox33.TabIndex = 64
        Me.GroupBox33.TabStop = False
        '
        'eUpozOdprDobaCas
        '
        Me.eUpozOdprDobaCas.Location = New System.Drawing.Point(232, 16)
        Me.eUpozOdprDobaCas.MaxLength = 100
        Me.eUpozOdprDobaCas.Name = "eUpozOdprDobaCas"
        Me.eUpozOdprDobaCas.Size = New System.Drawing.Size(256, 20)
        Me.eUpozOdprDobaCas.TabIndex = 6
        '
        'eUpozOdprDobaText
        '
        Me.eUpozOdprDobaText.Location = New System.Drawing.Point(136, 64)
        Me.eUpozOdprDobaText.MaxLength = 900
        Me.eUpozOdprDobaText.Multiline = True
        Me.eUpozOdprDobaText.Name = "eUpozOdprDobaText"
        Me.eUpozOdprDobaText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eUpozOdprDobaText.Size = New System.Drawing.Size(472, 64)
        Me.eUpozOdprDobaText.TabIndex = 5
        '
        'eUpozOdprDobaPredmet
        '
        Me.eUpozOdprDobaPredmet.Location = New System.Drawing.Point(136, 40)
        Me.eUpozOdprDobaPredmet.MaxLength = 100
        Me.eUpozOdprDobaPredmet.Name = "eUpozOdprDobaPredmet"
        Me.eUpozOdprDobaPredmet.Size = New System.Drawing.Size(352, 20)
        Me.eUpozOdprDobaPredmet.TabIndex = 4
        '
        'Label127
        '
        Me.Label127.Location = New System.Drawing.Point(8, 64)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(112, 20)
        Me.Label127.TabIndex = 2
        Me.Label127.Text = "Text e-mailu"
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label126
        '
        Me.Label126.Location = New System.Drawing.Point(8, 40)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(88, 20)
        Me.Label126.TabIndex = 1
        Me.Label126.Text = "Predmet"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label125
        '
        Me.Label125.Location = New System.Drawing.Point(8, 16)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(232, 20)
        Me.Label125.TabIndex = 0
        Me.Label125.Text = "Upozorniť e-mailom  na odpracované časy"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTyzBilancNAM
        '
        Me.chkTyzBilancNAM.Location = New System.Drawing.Point(16, 270)
        Me.chkTyzBilancNAM.Name = "chkTyzBilancNAM"
        Me.chkTyzBilancNAM.Size = New System.Drawing.Size(640, 24)
        Me.chkTyzBilancNAM.TabIndex = 61
        Me.chkTyzBilancNAM.Text = "Pri výpočte bilancie dochádzky prenášať položku Nadčas za mesiac"
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.eStrLPr1KodPrer2)
        Me.GroupBox32.Controls.Add(Me.Label119)
        Me.GroupBox32.Controls.Add(Me.eStrLPr1KodPrer)
        Me.GroupBox32.Controls.Add(Me.Label117)
        Me.GroupBox32.Location = New System.Drawing.Point(16, 20)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(624, 80)
        Me.GroupBox32.TabIndex = 2
        Me.GroupBox32.TabStop = False
        '
        'eStrLPr1KodPrer2
        '
        Me.eStrLPr1KodPrer2.Caption = ""
        Me.eStrLPr1KodPrer2.DecimalPlaces = 0
        Me.eStrLPr1KodPrer2.EnableEdit = True
        Me.eStrLPr1KodPrer2.EnableNegativeValue = False
        Me.eStrLPr1KodPrer2.IntPlaces = 0
        Me.eStrLPr1KodPrer2.KeepEnabledSelectBox = False
        Me.eStrLPr1KodPrer2.KodDouble = 0.0R
        Me.eStrLPr1KodPrer2.KodInt1 = 0
        Me.eStrLPr1KodPrer2.KodInt2 = 0
        Me.eStrLPr1KodPrer2.KodString1 = Nothing
        Me.eStrLPr1KodPrer2.KodString2 = Nothing
        Me.eStrLPr1KodPrer2.Location = New System.Drawing.Point(261, 48)
        Me.eStrLPr1KodPrer2.MultiLine = False
        Me.eStrLPr1KodPrer2.Name = "eStrLPr1KodPrer2"
        Me.eStrLPr1KodPrer2.NumericValue = False
        Me.eStrLPr1KodPrer2.Size = New System.Drawing.Size(96, 24)
        Me.eStrLPr1KodPrer2.TabIndex = 1
        Me.eStrLPr1KodPrer2.tbPasswordChar = ChrW(0)
        Me.eStrLPr1KodPrer2.tbText = ""
        Me.eStrLPr1KodPrer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eStrLPr1KodPrer2.TextBoxMaxLength = 32767
        Me.eStrLPr1KodPrer2.TextBoxWidth = 0
        Me.eStrLPr1KodPrer2.TypeCombo = False
        Me.eStrLPr1KodPrer2.Upper1Char = False
        Me.eStrLPr1KodPrer2.UpperChars = False
        Me.eStrLPr1KodPrer2.VisibleCaption = False
        Me.eStrLPr1KodPrer2.VisibleSelectBox = True
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(8, 48)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(248, 24)
        Me.Label119.TabIndex = 3
        Me.Label119.Text = "Rozdiel vyhodnotiť v uzávierke ako prerušenie"
        '
        'eStrLPr1KodPrer
        '
        Me.eStrLPr1KodPrer.Caption = ""
        Me.eStrLPr1KodPrer.DecimalPlaces = 0
        Me.eStrLPr1KodPrer.EnableEdit = True
        Me.eStrLPr1KodPrer.EnableNegativeValue = False
        Me.eStrLPr1KodPrer.IntPlaces = 0
        Me.eStrLPr1KodPrer.KeepEnabledSelectBox = False
        Me.eStrLPr1KodPrer.KodDouble = 0.0R
        Me.eStrLPr1KodPrer.KodInt1 = 0
        Me.eStrLPr1KodPrer.KodInt2 = 0
        Me.eStrLPr1KodPrer.KodString1 = Nothing
        Me.eStrLPr1KodPrer.KodString2 = Nothing
        Me.eStrLPr1KodPrer.Location = New System.Drawing.Point(464, 17)
        Me.eStrLPr1KodPrer.MultiLine = False
        Me.eStrLPr1KodPrer.Name = "eStrLPr1KodPrer"
        Me.eStrLPr1KodPrer.NumericValue = False
        Me.eStrLPr1KodPrer.Size = New System.Drawing.Size(96, 24)
        Me.eStrLPr1KodPrer.TabIndex = 2
        Me.eStrLPr1KodPrer.tbPasswordChar = ChrW(0)
        Me.eStrLPr1KodPrer.tbText = ""
        Me.eStrLPr1KodPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eStrLPr1KodPrer.TextBoxMaxLength = 10
        Me.eStrLPr1KodPrer.TextBoxWidth = 0
        Me.eStrLPr1KodPrer.TypeCombo = False
        Me.eStrLPr1KodPrer.Upper1Char = False
        Me.eStrLPr1KodPrer.UpperChars = False
        Me.eStrLPr1KodPrer.VisibleCaption = False
        Me.eStrLPr1KodPrer.VisibleSelectBox = True
        '
        'Label117
        '
        Me.Label117.Location = New System.Drawing.Point(8, 16)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(456, 40)
        Me.Label117.TabIndex = 0
        Me.Label117.Text = "V uzávierke vyhodnotiť počet prerušení pri odpracovaní viac ako 04:00 bez nočnej " &
            "práce, pri dennom fonde viac ako 06:00, od pondelka do piatku "
        '
        'chkTyzBilanc2
        '
        Me.chkTyzBilanc2.Location = New System.Drawing.Point(16, 246)
        Me.chkTyzBilanc2.Name = "chkTyzBilanc2"
        Me.chkTyzBilanc2.Size = New System.Drawing.Size(640, 24)
        Me.chkTyzBilanc2.TabIndex = 60
        Me.chkTyzBilanc2.Text = "Výpočet týždennej bilancie dochádzky pre prenos do terminálu vždy od pondelka do " &
            "piatku bez ohľadu na koniec mesiaca"
        '
        'TabRoz7
        '
        Me.TabRoz7.Controls.Add(Me.ePriplNavysMzdZvyh)
        Me.TabRoz7.Controls.Add(Me.Label160)
        Me.TabRoz7.Controls.Add(Me.eMaxDenNadcasKor)
        Me.TabRoz7.Controls.Add(Me.Label154)
        Me.TabRoz7.Controls.Add(Me.chkUprOdprRozdBezNadc)
        Me.TabRoz7.Controls.Add(Me.chkNezapPlusRozdTol)
        Me.TabRoz7.Controls.Add(Me.chkNahrUpravaNahr)
        Me.TabRoz7.Controls.Add(Me.GroupBox39)
        Me.TabRoz7.Controls.Add(Me.GroupBox38)
        Me.TabRoz7.Controls.Add(Me.chkNahrUpravaPruOdpr)
        Me.TabRoz7.Controls.Add(Me.chkRozsNadcasNV)
        Me.TabRoz7.Controls.Add(Me.chkNadcasKladZap)
        Me.TabRoz7.Controls.Add(Me.GroupBox37)
        Me.TabRoz7.Controls.Add(Me.chkNahrUpravaOdpr)
        Me.TabRoz7.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz7.Name = "TabRoz7"
        Me.TabRoz7.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz7.TabIndex = 23
        Me.TabRoz7.Text = "Nastavenia 7"
        '
        'ePriplNavysMzdZvyh
        '
        Me.ePriplNavysMzdZvyh.AcceptableChars = Nothing
        Me.ePriplNavysMzdZvyh.Caption = ""
        Me.ePriplNavysMzdZvyh.DecimalPlaces = 0
        Me.ePriplNavysMzdZvyh.EnableEdit = True
        Me.ePriplNavysMzdZvyh.EnableNegativeValue = False
        Me.ePriplNavysMzdZvyh.IntPlaces = 0
        Me.ePriplNavysMzdZvyh.KeepEnabledSelectBox = False
        Me.ePriplNavysMzdZvyh.KodDouble = 0.0R
        Me.ePriplNavysMzdZvyh.KodInt1 = 0
        Me.ePriplNavysMzdZvyh.KodInt2 = 0
        Me.ePriplNavysMzdZvyh.KodString1 = Nothing
        Me.ePriplNavysMzdZvyh.KodString2 = Nothing
        Me.ePriplNavysMzdZvyh.Location = New System.Drawing.Point(397, 473)
        Me.ePriplNavysMzdZvyh.MultiLine = False
        Me.ePriplNavysMzdZvyh.Name = "ePriplNavysMzdZvyh"
        Me.ePriplNavysMzdZvyh.NumericValue = False
        Me.ePriplNavysMzdZvyh.Size = New System.Drawing.Size(248, 24)
        Me.ePriplNavysMzdZvyh.TabIndex = 78
        Me.ePriplNavysMzdZvyh.tbPasswordChar = ChrW(0)
        Me.ePriplNavysMzdZvyh.tbText = ""
        Me.ePriplNavysMzdZvyh.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePriplNavysMzdZvyh.TextBoxMaxLength = 50
        Me.ePriplNavysMzdZvyh.TextBoxWidth = 0
        Me.ePriplNavysMzdZvyh.TypeCombo = False
        Me.ePriplNavysMzdZvyh.Upper1Char = False
        Me.ePriplNavysMzdZvyh.UpperChars = False
        Me.ePriplNavysMzdZvyh.VisibleCaption = False
        Me.ePriplNavysMzdZvyh.VisibleSelectBox = True
        '
        'Label160
        '
        Me.Label160.Location = New System.Drawing.Point(13, 473)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(456, 20)
        Me.Label160.TabIndex = 77
        Me.Label160.Text = "Príplatky zaevidované korekciou navyšujúce mzdové zvýhodnenia"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMaxDenNadcasKor
        '
        Me.eMaxDenNadcasKor.ButtonDeleteVisible = False
        Me.eMaxDenNadcasKor.ButtonFullVisible = False
        Me.eMaxDenNadcasKor.Enable2400 = False
        Me.eMaxDenNadcasKor.EnableEdit = True
        Me.eMaxDenNadcasKor.FillTime = New Date(CType(0, Long))
        Me.eMaxDenNadcasKor.KodInt1 = 0
        Me.eMaxDenNadcasKor.KodInt2 = 0
        Me.eMaxDenNadcasKor.KodString1 = Nothing
        Me.eMaxDenNadcasKor.Location = New System.Drawing.Point(311, 450)
        Me.eMaxDenNadcasKor.Name = "eMaxDenNadcasKor"
        Me.eMaxDenNadcasKor.PomTime = New Date(CType(0, Long))
        Me.eMaxDenNadcasKor.Size = New System.Drawing.Size(84, 20)
        Me.eMaxDenNadcasKor.TabIndex = 76
        Me.eMaxDenNadcasKor.TimeValue = New Date(CType(0, Long))
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(13, 450)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(333, 20)
        Me.Label154.TabIndex = 75
        Me.Label154.Text = "Maximálny možný denný nadčas zadaný korekciou"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUprOdprRozdBezNadc
        '
        Me.chkUprOdprRozdBezNadc.Location = New System.Drawing.Point(14, 496)
        Me.chkUprOdprRozdBezNadc.Name = "chkUprOdprRozdBezNadc"
        Me.chkUprOdprRozdBezNadc.Size = New System.Drawing.Size(640, 24)
        Me.chkUprOdprRozdBezNadc.TabIndex = 64
        Me.chkUprOdprRozdBezNadc.Text = "Pri nevyhodnotení nadčasu pevnej a kĺzavej doby upraviť rozdiel voči fondu a odp" &
            "racovanú dobu"
        '
        'chkNezapPlusRozdTol
        '
        Me.chkNezapPlusRozdTol.Location = New System.Drawing.Point(14, 518)
        Me.chkNezapPlusRozdTol.Name = "chkNezapPlusRozdTol"
        Me.chkNezapPlusRozdTol.Size = New System.Drawing.Size(689, 32)
        Me.chkNezapPlusRozdTol.TabIndex = 47
        Me.chkNezapPlusRozdTol.Text = "Pri povolenom dopracovaní mesačného fondu nadčasom vypočítať odpracovanú dobu pod" &
            "ľa náhrad a čerpaní náhradného voľna"
        '
        'chkNahrUpravaNahr
        '
        Me.chkNahrUpravaNahr.Location = New System.Drawing.Point(16, 304)
        Me.chkNahrUpravaNahr.Name = "chkNahrUpravaNahr"
        Me.chkNahrUpravaNahr.Size = New System.Drawing.Size(708, 36)
        Me.chkNahrUpravaNahr.TabIndex = 74
        Me.chkNahrUpravaNahr.Text = "Úprava náhrady za deň pevnej a kĺzavej doby - pri nevyhodnocovanom nadčase a náh" &
            "rade v daný deň upraví odpracovanú dobu tak, aby nevznikol kladný rozdiel "
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.gridSpecPripl)
        Me.GroupBox39.Location = New System.Drawing.Point(11, 184)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(748, 117)
        Me.GroupBox39.TabIndex = 73
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "Špeciálne príplatky"
        '
        'gridSpecPripl
        '
        Me.gridSpecPripl.AllowGridSorting = True
        Me.gridSpecPripl.EnableMultiSelection = False
        Me.gridSpecPripl.GridHeight = 193
        Me.gridSpecPripl.GridOnly = False
        Me.gridSpecPripl.Location = New System.Drawing.Point(131, 13)
        Me.gridSpecPripl.MasterOnly = True
        Me.gridSpecPripl.Name = "gridSpecPripl"
        Me.gridSpecPripl.Size = New System.Drawing.Size(540, 96)
        Me.gridSpecPripl.TabIndex = 43
        Me.gridSpecPripl.Tag = Nothing
        Me.gridSpecPripl.Tag2 = Nothing
        Me.gridSpecPripl.ZapnutyFilter = False
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.Add(Me.eSpecSv1CDPrer)
        Me.GroupBox38.Controls.Add(Me.Label148)
        Me.GroupBox38.Controls.Add(Me.Label147)
        Me.GroupBox38.Controls.Add(Me.eSpecSv1Datumy)
        Me.GroupBox38.Controls.Add(Me.Label146)
        Me.GroupBox38.Location = New System.Drawing.Point(11, 86)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(748, 92)
        Me.GroupBox38.TabIndex = 72
        Me.GroupBox38.TabStop = False
        '
        'eSpecSv1CDPrer
        '
        Me.eSpecSv1CDPrer.AcceptableChars = Nothing
        Me.eSpecSv1CDPrer.Caption = ""
        Me.eSpecSv1CDPrer.DecimalPlaces = 0
        Me.eSpecSv1CDPrer.EnableEdit = True
        Me.eSpecSv1CDPrer.EnableNegativeValue = False
        Me.eSpecSv1CDPrer.IntPlaces = 0
        Me.eSpecSv1CDPrer.KeepEnabledSelectBox = False
        Me.eSpecSv1CDPrer.KodDouble = 0.0R
        Me.eSpecSv1CDPrer.KodInt1 = 0
        Me.eSpecSv1CDPrer.KodInt2 = 0
        Me.eSpecSv1CDPrer.KodString1 = Nothing
        Me.eSpecSv1CDPrer.KodString2 = Nothing
        Me.eSpecSv1CDPrer.Location = New System.Drawing.Point(377, 62)
        Me.eSpecSv1CDPrer.MultiLine = False
        Me.eSpecSv1CDPrer.Name = "eSpecSv1CDPrer"
        Me.eSpecSv1CDPrer.NumericValue = False
        Me.eSpecSv1CDPrer.Size = New System.Drawing.Size(104, 24)
        Me.eSpecSv1CDPrer.TabIndex = 42
        Me.eSpecSv1CDPrer.tbPasswordChar = ChrW(0)
        Me.eSpecSv1CDPrer.tbText = ""
        Me.eSpecSv1CDPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSpecSv1CDPrer.TextBoxMaxLength = 50
        Me.eSpecSv1CDPrer.TextBoxWidth = 0
        Me.eSpecSv1CDPrer.TypeCombo = False
        Me.eSpecSv1CDPrer.Upper1Char = False
        Me.eSpecSv1CDPrer.UpperChars = False
        Me.eSpecSv1CDPrer.VisibleCaption = False
        Me.eSpecSv1CDPrer.VisibleSelectBox = True
        '
        'Label148
        '
        Me.Label148.Location = New System.Drawing.Point(100, 63)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(304, 20)
        Me.Label148.TabIndex = 27
        Me.Label148.Text = "- Pre ostatných vyhodnotiť ako celodenné prerušenie"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label147
        '
        Me.Label147.Location = New System.Drawing.Point(100, 43)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(500, 20)
        Me.Label147.TabIndex = 26
        Me.Label147.Text = "- Pri nepretržitej prevádzke vyhodnotiť ako sviatok"
        Me.Label147.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSpecSv1Datumy
        '
        Me.eSpecSv1Datumy.AcceptableChars = "0123456789.,"
        Me.eSpecSv1Datumy.Caption = ""
        Me.eSpecSv1Datumy.DecimalPlaces = 0
        Me.eSpecSv1Datumy.EnableEdit = True
        Me.eSpecSv1Datumy.EnableNegativeValue = False
        Me.eSpecSv1Datumy.IntPlaces = 2
        Me.eSpecSv1Datumy.KeepEnabledSelectBox = False
        Me.eSpecSv1Datumy.KodDouble = 0.0R
        Me.eSpecSv1Datumy.KodInt1 = 0
        Me.eSpecSv1Datumy.KodInt2 = 0
        Me.eSpecSv1Datumy.KodString1 = Nothing
        Me.eSpecSv1Datumy.KodString2 = Nothing
        Me.eSpecSv1Datumy.Location = New System.Drawing.Point(103, 16)
        Me.eSpecSv1Datumy.MultiLine = False
        Me.eSpecSv1Datumy.Name = "eSpecSv1Datumy"
        Me.eSpecSv1Datumy.NumericValue = False
        Me.eSpecSv1Datumy.Size = New System.Drawing.Size(216, 24)
        Me.eSpecSv1Datumy.TabIndex = 24
        Me.eSpecSv1Datumy.tbPasswordChar = ChrW(0)
        Me.eSpecSv1Datumy.tbText = ""
        Me.eSpecSv1Datumy.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSpecSv1Datumy.TextBoxMaxLength = 100
        Me.eSpecSv1Datumy.TextBoxWidth = 0
        Me.eSpecSv1Datumy.TypeCombo = False
        Me.eSpecSv1Datumy.Upper1Char = False
        Me.eSpecSv1Datumy.UpperChars = False
        Me.eSpecSv1Datumy.VisibleCaption = False
        Me.eSpecSv1Datumy.VisibleSelectBox = False
        '
        'Label146
        '
        Me.Label146.Location = New System.Drawing.Point(8, 16)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(114, 20)
        Me.Label146.TabIndex = 25
        Me.Label146.Text = "Špeciálne sviatky"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNahrUpravaPruOdpr
        '
        Me.chkNahrUpravaPruOdpr.Location = New System.Drawing.Point(16, 373)
        Me.chkNahrUpravaPruOdpr.Name = "chkNahrUpravaPruOdpr"
        Me.chkNahrUpravaPruOdpr.Size = New System.Drawing.Size(638, 24)
        Me.chkNahrUpravaPruOdpr.TabIndex = 27
        Me.chkNahrUpravaPruOdpr.Text = "Úprava odpracovanej doby pri náhrade za deň pružnej doby a nevyhodnotení celej po" &
            "vinnej prestávky"
        '
        'chkRozsNadcasNV
        '
        Me.chkRozsNadcasNV.Location = New System.Drawing.Point(16, 403)
        Me.chkRozsNadcasNV.Name = "chkRozsNadcasNV"
        Me.chkRozsNadcasNV.Size = New System.Drawing.Size(584, 20)
        Me.chkRozsNadcasNV.TabIndex = 71
        Me.chkRozsNadcasNV.Text = "Rozšírené sledovanie nadčasov a čerpania náhradného voľna"
        '
        'chkNadcasKladZap
        '
        Me.chkNadcasKladZap.Enabled = False
        Me.chkNadcasKladZap.Location = New System.Drawing.Point(48, 423)
        Me.chkNadcasKladZap.Name = "chkNadcasKladZap"
        Me.chkNadcasKladZap.Size = New System.Drawing.Size(504, 24)
        Me.chkNadcasKladZap.TabIndex = 4
        Me.chkNadcasKladZap.Text = "Vyhodnocovanie kladného a záporného nadčasu pri rozšírenom sledovaní"
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.eOfflineRozdNoc)
        Me.GroupBox37.Controls.Add(Me.Label135)
        Me.GroupBox37.Controls.Add(Me.eOfflinePredMes)
        Me.GroupBox37.Controls.Add(Me.Label129)
        Me.GroupBox37.Controls.Add(Me.Label130)
        Me.GroupBox37.Location = New System.Drawing.Point(11, 8)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(748, 72)
        Me.GroupBox37.TabIndex = 26
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Offline spracovanie"
        '
        'eOfflineRozdNoc
        '
        Me.eOfflineRozdNoc.ButtonDeleteVisible = False
        Me.eOfflineRozdNoc.ButtonFullVisible = False
        Me.eOfflineRozdNoc.Enable2400 = False
        Me.eOfflineRozdNoc.EnableEdit = True
        Me.eOfflineRozdNoc.FillTime = New Date(CType(0, Long))
        Me.eOfflineRozdNoc.KodInt1 = 0
        Me.eOfflineRozdNoc.KodInt2 = 0
        Me.eOfflineRozdNoc.KodString1 = Nothing
        Me.eOfflineRozdNoc.Location = New System.Drawing.Point(548, 40)
        Me.eOfflineRozdNoc.Name = "eOfflineRozdNoc"
        Me.eOfflineRozdNoc.PomTime = New Date(CType(0, Long))
        Me.eOfflineRozdNoc.Size = New System.Drawing.Size(84, 20)
        Me.eOfflineRozdNoc.TabIndex = 26
        Me.eOfflineRozdNoc.TimeValue = New Date(CType(0, Long))
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(8, 40)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(592, 20)
        Me.Label135.TabIndex = 25
        Me.Label135.Text = "Pri nočnej dobe a odpracovaní viac ako .... preniesť zvyšok odpracovaných hodín d" &
            "o nasledujúceho dňa"
        Me.Label135.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOfflinePredMes
        '
        Me.eOfflinePredMes.Caption = ""
        Me.eOfflinePredMes.DecimalPlaces = 0
        Me.eOfflinePredMes.EnableEdit = True
        Me.eOfflinePredMes.EnableNegativeValue = False
        Me.eOfflinePredMes.IntPlaces = 2
        Me.eOfflinePredMes.KeepEnabledSelectBox = False
        Me.eOfflinePredMes.KodDouble = 0.0R
        Me.eOfflinePredMes.KodInt1 = 0
        Me.eOfflinePredMes.KodInt2 = 0
        Me.eOfflinePredMes.KodString1 = Nothing
        Me.eOfflinePredMes.KodString2 = Nothing
        Me.eOfflinePredMes.Location = New System.Drawing.Point(400, 16)
        Me.eOfflinePredMes.MultiLine = False
        Me.eOfflinePredMes.Name = "eOfflinePredMes"
        Me.eOfflinePredMes.NumericValue = True
        Me.eOfflinePredMes.Size = New System.Drawing.Size(32, 24)
        Me.eOfflinePredMes.TabIndex = 22
        Me.eOfflinePredMes.tbPasswordChar = ChrW(0)
        Me.eOfflinePredMes.tbText = "0"
        Me.eOfflinePredMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOfflinePredMes.TextBoxMaxLength = 2
        Me.eOfflinePredMes.TextBoxWidth = 0
        Me.eOfflinePredMes.TypeCombo = False
        Me.eOfflinePredMes.Upper1Char = False
        Me.eOfflinePredMes.UpperChars = False
        Me.eOfflinePredMes.VisibleCaption = False
        Me.eOfflinePredMes.VisibleSelectBox = False
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(8, 16)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(376, 20)
        Me.Label129.TabIndex = 23
        Me.Label129.Text = "Pri offline spracovaní prepočítavať predchádzajúci mesiac do"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(440, 16)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(176, 20)
        Me.Label130.TabIndex = 24
        Me.Label130.Text = "dňa v aktuálnom mesiaci"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNahrUpravaOdpr
        '
        Me.chkNahrUpravaOdpr.Location = New System.Drawing.Point(16, 336)
        Me.chkNahrUpravaOdpr.Name = "chkNahrUpravaOdpr"
        Me.chkNahrUpravaOdpr.Size = New System.Drawing.Size(731, 36)
        Me.chkNahrUpravaOdpr.TabIndex = 25
        Me.chkNahrUpravaOdpr.Text = "Úprava odpracovanej doby pri náhrade za deň pevnej a kĺzavej doby - pri nevyhodno" &
            "covanom nadčase a náhrade v daný deň upraví odpracovanú dobu tak, aby nevznikol" &
            " kladný rozdiel "
        '
        'TabRoz8
        '
        Me.TabRoz8.Controls.Add(Me.GroupBox44)
        Me.TabRoz8.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz8.Name = "TabRoz8"
        Me.TabRoz8.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz8.TabIndex = 27
        Me.TabRoz8.Text = "Nastavenia 8"
        Me.TabRoz8.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.eRozsPrerusSumar)
        Me.GroupBox44.Controls.Add(Me.Label181)
        Me.GroupBox44.Controls.Add(Me.eRozsPrerusZoznam)
        Me.GroupBox44.Controls.Add(Me.Label180)
        Me.GroupBox44.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(753, 89)
        Me.GroupBox44.TabIndex = 0
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "Rozšírené spracovanie vybraných prerušení"
        '
        'eRozsPrerusSumar
        '
        Me.eRozsPrerusSumar.AcceptableChars = Nothing
        Me.eRozsPrerusSumar.Caption = ""
        Me.eRozsPrerusSumar.DecimalPlaces = 0
        Me.eRozsPrerusSumar.EnableEdit = True
        Me.eRozsPrerusSumar.EnableNegativeValue = False
        Me.eRozsPrerusSumar.IntPlaces = 0
        Me.eRozsPrerusSumar.KeepEnabledSelectBox = False
        Me.eRozsPrerusSumar.KodDouble = 0.0R
        Me.eRozsPrerusSumar.KodInt1 = 0
        Me.eRozsPrerusSumar.KodInt2 = 0
        Me.eRozsPrerusSumar.KodString1 = Nothing
        Me.eRozsPrerusSumar.KodString2 = Nothing
        Me.eRozsPrerusSumar.Location = New System.Drawing.Point(251, 50)
        Me.eRozsPrerusSumar.MultiLine = False
        Me.eRozsPrerusSumar.Name = "eRozsPrerusSumar"
        Me.eRozsPrerusSumar.NumericValue = False
        Me.eRozsPrerusSumar.Size = New System.Drawing.Size(104, 24)
        Me.eRozsPrerusSumar.TabIndex = 67
        Me.eRozsPrerusSumar.tbPasswordChar = ChrW(0)
        Me.eRozsPrerusSumar.tbText = ""
        Me.eRozsPrerusSumar.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eRozsPrerusSumar.TextBoxMaxLength = 10
        Me.eRozsPrerusSumar.TextBoxWidth = 0
        Me.eRozsPrerusSumar.TypeCombo = False
        Me.eRozsPrerusSumar.Upper1Char = False
        Me.eRozsPrerusSumar.UpperChars = False
        Me.eRozsPrerusSumar.VisibleCaption = False
        Me.eRozsPrerusSumar.VisibleSelectBox = True
        '
        'Label181
        '
        Me.Label181.Location = New System.Drawing.Point(14, 50)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(231, 20)
        Me.Label181.TabIndex = 68
        Me.Label181.Text = "Prerušenie pre sumárne  vyhodnotenie"
        Me.Label181.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eRozsPrerusZoznam
        '
        Me.eRozsPrerusZoznam.AcceptableChars = Nothing
        Me.eRozsPrerusZoznam.Caption = ""
        Me.eRozsPrerusZoznam.DecimalPlaces = 0
        Me.eRozsPrerusZoznam.EnableEdit = True
        Me.eRozsPrerusZoznam.EnableNegativeValue = False
        Me.eRozsPrerusZoznam.IntPlaces = 0
    End Sub

End Class
