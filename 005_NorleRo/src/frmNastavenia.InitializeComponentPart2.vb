Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports CalriTro


Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        Me.chkSpracLog.Name = "chkSpracLog"
        Me.chkSpracLog.Size = New System.Drawing.Size(336, 20)
        Me.chkSpracLog.TabIndex = 7
        Me.chkSpracLog.Text = "Vytvoriť protokol zo spracovania dochádzky do súboru"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabApp)
        Me.TabControl1.Controls.Add(Me.TabRoz1)
        Me.TabControl1.Controls.Add(Me.TabRoz2)
        Me.TabControl1.Controls.Add(Me.TabRoz3)
        Me.TabControl1.Controls.Add(Me.TabRoz4)
        Me.TabControl1.Controls.Add(Me.TabRoz5)
        Me.TabControl1.Controls.Add(Me.TabRoz6)
        Me.TabControl1.Controls.Add(Me.TabRoz7)
        Me.TabControl1.Controls.Add(Me.TabRoz8)
        Me.TabControl1.Controls.Add(Me.TabDoch)
        Me.TabControl1.Controls.Add(Me.TabParamPD)
        Me.TabControl1.Controls.Add(Me.TabPrava)
        Me.TabControl1.Controls.Add(Me.TabParamPK)
        Me.TabControl1.Controls.Add(Me.TabParamPK2)
        Me.TabControl1.Controls.Add(Me.TabTrans)
        Me.TabControl1.Controls.Add(Me.TabCDPD)
        Me.TabControl1.Controls.Add(Me.TabPaM)
        Me.TabControl1.Controls.Add(Me.TabExcel)
        Me.TabControl1.Controls.Add(Me.TabTlac)
        Me.TabControl1.Controls.Add(Me.TabEmail)
        Me.TabControl1.Controls.Add(Me.TabZobraz1)
        Me.TabControl1.Controls.Add(Me.TabEmul)
        Me.TabControl1.Controls.Add(Me.TabSpr)
        Me.TabControl1.Controls.Add(Me.TabSpr2)
        Me.TabControl1.Controls.Add(Me.TabSZ)
        Me.TabControl1.Controls.Add(Me.TabStrListky)
        Me.TabControl1.Location = New System.Drawing.Point(12, 6)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(783, 612)
        Me.TabControl1.TabIndex = 1
        '
        'TabApp
        '
        Me.TabApp.Controls.Add(Me.cmdDirPrikNadcas)
        Me.TabApp.Controls.Add(Me.eDirPrikNadcas)
        Me.TabApp.Controls.Add(Me.Label94)
        Me.TabApp.Controls.Add(Me.cmdSablPrikNadcas)
        Me.TabApp.Controls.Add(Me.eSablPrikNadcas)
        Me.TabApp.Controls.Add(Me.Label93)
        Me.TabApp.Controls.Add(Me.eDirExportPAM)
        Me.TabApp.Controls.Add(Me.cmdDirExportPAM)
        Me.TabApp.Controls.Add(Me.Label64)
        Me.TabApp.Controls.Add(Me.eLogAutCD)
        Me.TabApp.Controls.Add(Me.Label53)
        Me.TabApp.Controls.Add(Me.cmdLogAutCD)
        Me.TabApp.Controls.Add(Me.chkProtSpr)
        Me.TabApp.Controls.Add(Me.eDirBackup)
        Me.TabApp.Controls.Add(Me.cmdDirBackup)
        Me.TabApp.Controls.Add(Me.Label38)
        Me.TabApp.Controls.Add(Me.chkExcelEn)
        Me.TabApp.Controls.Add(Me.eDirExport)
        Me.TabApp.Controls.Add(Me.eDirUpdate)
        Me.TabApp.Controls.Add(Me.eSpracLog)
        Me.TabApp.Controls.Add(Me.chkAutUpdate)
        Me.TabApp.Controls.Add(Me.cmdDirUpdate)
        Me.TabApp.Controls.Add(Me.cmdDirExport)
        Me.TabApp.Controls.Add(Me.Label1)
        Me.TabApp.Controls.Add(Me.chkSpracLog)
        Me.TabApp.Controls.Add(Me.cmdSpracLog)
        Me.TabApp.Controls.Add(Me.eSuborXMLDB)
        Me.TabApp.Controls.Add(Me.Label2)
        Me.TabApp.Controls.Add(Me.eSuborXMLApp)
        Me.TabApp.Controls.Add(Me.Label4)
        Me.TabApp.Location = New System.Drawing.Point(4, 58)
        Me.TabApp.Name = "TabApp"
        Me.TabApp.Size = New System.Drawing.Size(775, 550)
        Me.TabApp.TabIndex = 0
        Me.TabApp.Text = "Lokálne"
        '
        'cmdDirPrikNadcas
        '
        Me.cmdDirPrikNadcas.Image = CType(resources.GetObject("cmdDirPrikNadcas.Image"), System.Drawing.Image)
        Me.cmdDirPrikNadcas.Location = New System.Drawing.Point(674, 232)
        Me.cmdDirPrikNadcas.Name = "cmdDirPrikNadcas"
        Me.cmdDirPrikNadcas.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirPrikNadcas.TabIndex = 49
        '
        'eDirPrikNadcas
        '
        Me.eDirPrikNadcas.Location = New System.Drawing.Point(380, 232)
        Me.eDirPrikNadcas.MaxLength = 100
        Me.eDirPrikNadcas.Name = "eDirPrikNadcas"
        Me.eDirPrikNadcas.Size = New System.Drawing.Size(288, 20)
        Me.eDirPrikNadcas.TabIndex = 47
        Me.eDirPrikNadcas.TabStop = False
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(16, 232)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(280, 20)
        Me.Label94.TabIndex = 48
        Me.Label94.Text = "Adresár pre uloženie príkazu pre nadčas"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSablPrikNadcas
        '
        Me.cmdSablPrikNadcas.Image = CType(resources.GetObject("cmdSablPrikNadcas.Image"), System.Drawing.Image)
        Me.cmdSablPrikNadcas.Location = New System.Drawing.Point(674, 208)
        Me.cmdSablPrikNadcas.Name = "cmdSablPrikNadcas"
        Me.cmdSablPrikNadcas.Size = New System.Drawing.Size(24, 20)
        Me.cmdSablPrikNadcas.TabIndex = 46
        '
        'eSablPrikNadcas
        '
        Me.eSablPrikNadcas.Location = New System.Drawing.Point(380, 208)
        Me.eSablPrikNadcas.MaxLength = 100
        Me.eSablPrikNadcas.Name = "eSablPrikNadcas"
        Me.eSablPrikNadcas.Size = New System.Drawing.Size(288, 20)
        Me.eSablPrikNadcas.TabIndex = 44
        Me.eSablPrikNadcas.TabStop = False
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(16, 208)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(200, 20)
        Me.Label93.TabIndex = 45
        Me.Label93.Text = "Súbor šablóny príkazu pre nadčas"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDirExportPAM
        '
        Me.eDirExportPAM.Location = New System.Drawing.Point(380, 41)
        Me.eDirExportPAM.MaxLength = 100
        Me.eDirExportPAM.Name = "eDirExportPAM"
        Me.eDirExportPAM.ReadOnly = True
        Me.eDirExportPAM.Size = New System.Drawing.Size(288, 20)
        Me.eDirExportPAM.TabIndex = 41
        Me.eDirExportPAM.TabStop = False
        '
        'cmdDirExportPAM
        '
        Me.cmdDirExportPAM.Image = CType(resources.GetObject("cmdDirExportPAM.Image"), System.Drawing.Image)
        Me.cmdDirExportPAM.Location = New System.Drawing.Point(674, 40)
        Me.cmdDirExportPAM.Name = "cmdDirExportPAM"
        Me.cmdDirExportPAM.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirExportPAM.TabIndex = 42
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(16, 40)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(200, 20)
        Me.Label64.TabIndex = 43
        Me.Label64.Text = "Adresár pre export do PAM"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eLogAutCD
        '
        Me.eLogAutCD.Location = New System.Drawing.Point(380, 184)
        Me.eLogAutCD.MaxLength = 100
        Me.eLogAutCD.Name = "eLogAutCD"
        Me.eLogAutCD.Size = New System.Drawing.Size(288, 20)
        Me.eLogAutCD.TabIndex = 38
        Me.eLogAutCD.TabStop = False
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(16, 184)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(360, 20)
        Me.Label53.TabIndex = 40
        Me.Label53.Text = "Vytvoriť protokol pokračovania celodenných prerušení do adresára"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdLogAutCD
        '
        Me.cmdLogAutCD.Image = CType(resources.GetObject("cmdLogAutCD.Image"), System.Drawing.Image)
        Me.cmdLogAutCD.Location = New System.Drawing.Point(674, 184)
        Me.cmdLogAutCD.Name = "cmdLogAutCD"
        Me.cmdLogAutCD.Size = New System.Drawing.Size(24, 20)
        Me.cmdLogAutCD.TabIndex = 39
        '
        'chkProtSpr
        '
        Me.chkProtSpr.Location = New System.Drawing.Point(16, 136)
        Me.chkProtSpr.Name = "chkProtSpr"
        Me.chkProtSpr.Size = New System.Drawing.Size(584, 20)
        Me.chkProtSpr.TabIndex = 10
        Me.chkProtSpr.Text = "Vytvoriť protokol pre zobrazenie v okne spracovanej dochádzky"
        '
        'eDirBackup
        '
        Me.eDirBackup.Location = New System.Drawing.Point(380, 65)
        Me.eDirBackup.MaxLength = 100
        Me.eDirBackup.Name = "eDirBackup"
        Me.eDirBackup.ReadOnly = True
        Me.eDirBackup.Size = New System.Drawing.Size(288, 20)
        Me.eDirBackup.TabIndex = 2
        Me.eDirBackup.TabStop = False
        '
        'cmdDirBackup
        '
        Me.cmdDirBackup.Image = CType(resources.GetObject("cmdDirBackup.Image"), System.Drawing.Image)
        Me.cmdDirBackup.Location = New System.Drawing.Point(674, 64)
        Me.cmdDirBackup.Name = "cmdDirBackup"
        Me.cmdDirBackup.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirBackup.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(16, 64)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(200, 20)
        Me.Label38.TabIndex = 36
        Me.Label38.Text = "Adresár pre uloženie záloh databázy"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExcelEn
        '
        Me.chkExcelEn.Location = New System.Drawing.Point(16, 160)
        Me.chkExcelEn.Name = "chkExcelEn"
        Me.chkExcelEn.Size = New System.Drawing.Size(376, 20)
        Me.chkExcelEn.TabIndex = 11
        Me.chkExcelEn.Text = "Anglická jazyková verzia aplikácie Microsoft Excel"
        '
        'TabRoz1
        '
        Me.TabRoz1.Controls.Add(Me.chkVyhNadcasAkVypnKD0)
        Me.TabRoz1.Controls.Add(Me.chkNezZapDenNadcas)
        Me.TabRoz1.Controls.Add(Me.chkFondPocetPdSv2)
        Me.TabRoz1.Controls.Add(Me.chkVyhLenInOt)
        Me.TabRoz1.Controls.Add(Me.chkDenBezPrerChyba)
        Me.TabRoz1.Controls.Add(Me.chkSledNadNeNoAkoNo)
        Me.TabRoz1.Controls.Add(Me.chkNadcasSoAkoPracDen)
        Me.TabRoz1.Controls.Add(Me.chkVyhSvPokAkoSv)
        Me.TabRoz1.Controls.Add(Me.chkSledNadcasNedela)
        Me.TabRoz1.Controls.Add(Me.chkSledNadcasNo)
        Me.TabRoz1.Controls.Add(Me.chkFondPocetPdSv)
        Me.TabRoz1.Controls.Add(Me.chkSledNadcasPripl)
        Me.TabRoz1.Controls.Add(Me.chkVyhNadcasAkVypn)
        Me.TabRoz1.Controls.Add(Me.GroupBox25)
        Me.TabRoz1.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz1.Name = "TabRoz1"
        Me.TabRoz1.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz1.TabIndex = 10
        Me.TabRoz1.Text = "Nastavenia 1"
        '
        'chkVyhNadcasAkVypnKD0
        '
        Me.chkVyhNadcasAkVypnKD0.Location = New System.Drawing.Point(40, 208)
        Me.chkVyhNadcasAkVypnKD0.Name = "chkVyhNadcasAkVypnKD0"
        Me.chkVyhNadcasAkVypnKD0.Size = New System.Drawing.Size(647, 32)
        Me.chkVyhNadcasAkVypnKD0.TabIndex = 53
        Me.chkVyhNadcasAkVypnKD0.Text = "Automaticky vyhodnotiť nadčas na úrovni dňa ak je zadaná manuálnou korekciou praco" & _
                                        "vna doba s nulovým denným fondom"
        '
        'chkNezZapDenNadcas
        '
        Me.chkNezZapDenNadcas.Location = New System.Drawing.Point(16, 248)
        Me.chkNezZapDenNadcas.Name = "chkNezZapDenNadcas"
        Me.chkNezZapDenNadcas.Size = New System.Drawing.Size(640, 20)
        Me.chkNezZapDenNadcas.TabIndex = 52
        Me.chkNezZapDenNadcas.Text = "Nezapočítavať záporný denný nadčas do sumárneho nadčasu"
        '
        'chkFondPocetPdSv2
        '
        Me.chkFondPocetPdSv2.Enabled = False
        Me.chkFondPocetPdSv2.Location = New System.Drawing.Point(40, 160)
        Me.chkFondPocetPdSv2.Name = "chkFondPocetPdSv2"
        Me.chkFondPocetPdSv2.Size = New System.Drawing.Size(520, 20)
        Me.chkFondPocetPdSv2.TabIndex = 51
        Me.chkFondPocetPdSv2.Text = "Vrátane sviatkov pripadajúcich na pracovné dni"
        '
        'chkVyhLenInOt
        '
        Me.chkVyhLenInOt.Location = New System.Drawing.Point(16, 320)
        Me.chkVyhLenInOt.Name = "chkVyhLenInOt"
        Me.chkVyhLenInOt.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhLenInOt.TabIndex = 45
        Me.chkVyhLenInOt.Text = "Vyhodnotiť v rámci dňa len odpracovanú dobu medzi prvým príchodom a posledným odc" & _
                                "hodom"
        '
        'chkDenBezPrerChyba
        '
        Me.chkDenBezPrerChyba.Location = New System.Drawing.Point(16, 296)
        Me.chkDenBezPrerChyba.Name = "chkDenBezPrerChyba"
        Me.chkDenBezPrerChyba.Size = New System.Drawing.Size(624, 20)
        Me.chkDenBezPrerChyba.TabIndex = 44
        Me.chkDenBezPrerChyba.Text = "Vyhodnotiť deň bez prerušení s pracovnou dobou s nenulovým fondom ako chybný"
        '
        'chkSledNadNeNoAkoNo
        '
        Me.chkSledNadNeNoAkoNo.Enabled = False
        Me.chkSledNadNeNoAkoNo.Location = New System.Drawing.Point(64, 60)
        Me.chkSledNadNeNoAkoNo.Name = "chkSledNadNeNoAkoNo"
        Me.chkSledNadNeNoAkoNo.Size = New System.Drawing.Size(568, 20)
        Me.chkSledNadNeNoAkoNo.TabIndex = 43
        Me.chkSledNadNeNoAkoNo.Text = "Nadčas v nedeľu s nočným príplatkom vyhodnotiť len ako nadčas s nočným príplatkom" & _
                                      ""
        '
        'chkNadcasSoAkoPracDen
        '
        Me.chkNadcasSoAkoPracDen.Location = New System.Drawing.Point(16, 106)
        Me.chkNadcasSoAkoPracDen.Name = "chkNadcasSoAkoPracDen"
        Me.chkNadcasSoAkoPracDen.Size = New System.Drawing.Size(568, 20)
        Me.chkNadcasSoAkoPracDen.TabIndex = 42
        Me.chkNadcasSoAkoPracDen.Text = "Vyhodnotenie nadčasu v sobotu ako v pracovný deň"
        '
        'chkVyhSvPokAkoSv
        '
        Me.chkVyhSvPokAkoSv.Location = New System.Drawing.Point(16, 272)
        Me.chkVyhSvPokAkoSv.Name = "chkVyhSvPokAkoSv"
        Me.chkVyhSvPokAkoSv.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhSvPokAkoSv.TabIndex = 40
        Me.chkVyhSvPokAkoSv.Text = "Vyhodnotiť sumárne údaje v dňoch sviatkov pripadajúcich na dni pracovného pokoja " & _
                                   "len ako dni sviatku"
        '
        'chkSledNadcasNedela
        '
        Me.chkSledNadcasNedela.Enabled = False
        Me.chkSledNadcasNedela.Location = New System.Drawing.Point(40, 37)
        Me.chkSledNadcasNedela.Name = "chkSledNadcasNedela"
        Me.chkSledNadcasNedela.Size = New System.Drawing.Size(608, 20)
        Me.chkSledNadcasNedela.TabIndex = 38
        Me.chkSledNadcasNedela.Text = "Samostatné vyhodnotenie nadčasu v nedeľu ak nie je zároveň aj dňom sviatku"
        '
        'chkSledNadcasNo
        '
        Me.chkSledNadcasNo.Location = New System.Drawing.Point(16, 82)
        Me.chkSledNadcasNo.Name = "chkSledNadcasNo"
        Me.chkSledNadcasNo.Size = New System.Drawing.Size(568, 20)
        Me.chkSledNadcasNo.TabIndex = 37
        Me.chkSledNadcasNo.Text = "Vyhodnotenie nadčasu počas intervalu pre nočný príplatok pevnej pracovnej doby"
        '
        'chkFondPocetPdSv
        '
        Me.chkFondPocetPdSv.Location = New System.Drawing.Point(16, 128)
        Me.chkFondPocetPdSv.Name = "chkFondPocetPdSv"
        Me.chkFondPocetPdSv.Size = New System.Drawing.Size(723, 32)
        Me.chkFondPocetPdSv.TabIndex = 34
        Me.chkFondPocetPdSv.Text = "Vyhodnotiť nadčas len na úrovni spracovaného obdobia a fond za obdobie ako počet p" & _
                                   "racovných dní krát parameter 'Denný priemer' ('Trvanie celodenného prerušenia')" & _
                                   " pracovného kalendára"
        '
        'chkSledNadcasPripl
        '
        Me.chkSledNadcasPripl.Location = New System.Drawing.Point(16, 6)
        Me.chkSledNadcasPripl.Name = "chkSledNadcasPripl"
        Me.chkSledNadcasPripl.Size = New System.Drawing.Size(736, 32)
        Me.chkSledNadcasPripl.TabIndex = 31
        Me.chkSledNadcasPripl.Text = "Rozšírené sledovanie vytvárania nadčasov a príplatkov počas nadčasov s ich krátení" & _
                                     "m pri neodpracovaní denného fondu, resp. čerpania neplatených prerušení"
        '
        'chkVyhNadcasAkVypn
        '
        Me.chkVyhNadcasAkVypn.Location = New System.Drawing.Point(16, 189)
        Me.chkVyhNadcasAkVypn.Name = "chkVyhNadcasAkVypn"
        Me.chkVyhNadcasAkVypn.Size = New System.Drawing.Size(640, 20)
        Me.chkVyhNadcasAkVypn.TabIndex = 49
        Me.chkVyhNadcasAkVypn.Text = "Vyhodnotiť sumárny nadčas aj pri ich vypnutom vyhodnocovaní (pri korekciách nadča" & _
                                     "su a iných rozšírených možnostiach)"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.opUplatTolPriplB)
        Me.GroupBox25.Controls.Add(Me.opUplatTolPriplA)
        Me.GroupBox25.Controls.Add(Me.opUplatTolPriplNie)
        Me.GroupBox25.Location = New System.Drawing.Point(16, 349)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(736, 94)
        Me.GroupBox25.TabIndex = 40
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Uplatnenie tolerancie pre odpracovanú dobu "
        '
        'opUplatTolPriplB
        '
        Me.opUplatTolPriplB.Location = New System.Drawing.Point(16, 65)
        Me.opUplatTolPriplB.Name = "opUplatTolPriplB"
        Me.opUplatTolPriplB.Size = New System.Drawing.Size(592, 20)
        Me.opUplatTolPriplB.TabIndex = 2
        Me.opUplatTolPriplB.Text = "Uplatniť na popoludňajší a nočný príplatok v trvaní rozdielu voči dennému fondu"
        '
        'opUplatTolPriplA
        '
        Me.opUplatTolPriplA.Location = New System.Drawing.Point(16, 41)
        Me.opUplatTolPriplA.Name = "opUplatTolPriplA"
        Me.opUplatTolPriplA.Size = New System.Drawing.Size(592, 20)
        Me.opUplatTolPriplA.TabIndex = 1
        Me.opUplatTolPriplA.Text = "Uplatniť na popoludňajší a nočný príplatok len v takom trvaní, aké bolo doplnené p" & _
                                   "re odpracovanú dobu"
        '
        'opUplatTolPriplNie
        '
        Me.opUplatTolPriplNie.Location = New System.Drawing.Point(16, 17)
        Me.opUplatTolPriplNie.Name = "opUplatTolPriplNie"
        Me.opUplatTolPriplNie.Size = New System.Drawing.Size(592, 20)
        Me.opUplatTolPriplNie.TabIndex = 0
        Me.opUplatTolPriplNie.Text = "Neuplatniť na popoludňajší a nočný príplatok"
        '
        'TabRoz2
        '
        Me.TabRoz2.Controls.Add(Me.chkPrerusNVNieUzav)
        Me.TabRoz2.Controls.Add(Me.chkTelepVypoc)
        Me.TabRoz2.Controls.Add(Me.ePrerusTelep)
        Me.TabRoz2.Controls.Add(Me.Label174)
        Me.TabRoz2.Controls.Add(Me.ePrerusNevyhodnotit)
        Me.TabRoz2.Controls.Add(Me.Label144)
        Me.TabRoz2.Controls.Add(Me.ePrerDochVsetTerm)
        Me.TabRoz2.Controls.Add(Me.Label113)
        Me.TabRoz2.Controls.Add(Me.ePrerusSukr)
        Me.TabRoz2.Controls.Add(Me.Label112)
        Me.TabRoz2.Controls.Add(Me.chkPauzaPrekrocUpoz)
        Me.TabRoz2.Controls.Add(Me.ePrerusLEK)
        Me.TabRoz2.Controls.Add(Me.Label110)
        Me.TabRoz2.Controls.Add(Me.ePrerusPrest)
        Me.TabRoz2.Controls.Add(Me.Label108)
        Me.TabRoz2.Controls.Add(Me.Label101)
        Me.TabRoz2.Controls.Add(Me.ePrerusPruzDF2min)
        Me.TabRoz2.Controls.Add(Me.Label102)
        Me.TabRoz2.Controls.Add(Me.ePrerusPruzDF2)
        Me.TabRoz2.Controls.Add(Me.Label100)
        Me.TabRoz2.Controls.Add(Me.ePrerBezObm)
        Me.TabRoz2.Controls.Add(Me.ePrerusSC)
        Me.TabRoz2.Controls.Add(Me.Label92)
        Me.TabRoz2.Controls.Add(Me.chkPrerusNVZnizNadcKor)
        Me.TabRoz2.Controls.Add(Me.chkPrerusNVNevytZapN)
        Me.TabRoz2.Controls.Add(Me.ePrerZPredchDnaZ)
        Me.TabRoz2.Controls.Add(Me.ePrerusPNS)
        Me.TabRoz2.Controls.Add(Me.Label89)
        Me.TabRoz2.Controls.Add(Me.ePrerusNV)
        Me.TabRoz2.Controls.Add(Me.Label83)
        Me.TabRoz2.Controls.Add(Me.ePrerusPruzDF)
        Me.TabRoz2.Controls.Add(Me.Label70)
        Me.TabRoz2.Controls.Add(Me.ePrerusDOV)
        Me.TabRoz2.Controls.Add(Me.Label66)
        Me.TabRoz2.Controls.Add(Me.chkPrerZPredchDna)
        Me.TabRoz2.Controls.Add(Me.Label99)
        Me.TabRoz2.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz2.Name = "TabRoz2"
        Me.TabRoz2.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz2.TabIndex = 16
        Me.TabRoz2.Text = "Nastavenia 2"
        '
        'chkPrerusNVNieUzav
        '
        Me.chkPrerusNVNieUzav.Location = New System.Drawing.Point(56, 136)
        Me.chkPrerusNVNieUzav.Name = "chkPrerusNVNieUzav"
        Me.chkPrerusNVNieUzav.Size = New System.Drawing.Size(392, 20)
        Me.chkPrerusNVNieUzav.TabIndex = 86
        Me.chkPrerusNVNieUzav.Text = "Náhradné voľno nemá vplyv na vytváranie sledovania nadčasov"
        '
        'chkTelepVypoc
        '
        Me.chkTelepVypoc.Location = New System.Drawing.Point(337, 214)
        Me.chkTelepVypoc.Name = "chkTelepVypoc"
        Me.chkTelepVypoc.Size = New System.Drawing.Size(399, 20)
        Me.chkTelepVypoc.TabIndex = 85
        Me.chkTelepVypoc.Text = "Výpočet čerpania za jednotlivé mesiace"
        '
        'ePrerusTelep
        '
        Me.ePrerusTelep.AcceptableChars = Nothing
        Me.ePrerusTelep.Caption = ""
        Me.ePrerusTelep.DecimalPlaces = 0
        Me.ePrerusTelep.EnableEdit = True
        Me.ePrerusTelep.EnableNegativeValue = False
        Me.ePrerusTelep.IntPlaces = 0
        Me.ePrerusTelep.KeepEnabledSelectBox = False
        Me.ePrerusTelep.KodDouble = 0.0R
        Me.ePrerusTelep.KodInt1 = 0
        Me.ePrerusTelep.KodInt2 = 0
        Me.ePrerusTelep.KodString1 = Nothing
        Me.ePrerusTelep.KodString2 = Nothing
        Me.ePrerusTelep.Location = New System.Drawing.Point(209, 214)
        Me.ePrerusTelep.MultiLine = False
        Me.ePrerusTelep.Name = "ePrerusTelep"
        Me.ePrerusTelep.NumericValue = False
        Me.ePrerusTelep.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusTelep.TabIndex = 83
        Me.ePrerusTelep.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusTelep.tbText = ""
        Me.ePrerusTelep.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusTelep.TextBoxMaxLength = 50
        Me.ePrerusTelep.TextBoxWidth = 0
        Me.ePrerusTelep.TypeCombo = False
        Me.ePrerusTelep.Upper1Char = False
        Me.ePrerusTelep.UpperChars = False
        Me.ePrerusTelep.VisibleCaption = False
        Me.ePrerusTelep.VisibleSelectBox = True
        '
        'Label174
        '
        Me.Label174.Location = New System.Drawing.Point(16, 214)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(176, 20)
        Me.Label174.TabIndex = 84
        Me.Label174.Text = "Prerušenie pre teleprácu"
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusNevyhodnotit
        '
        Me.ePrerusNevyhodnotit.AcceptableChars = Nothing
        Me.ePrerusNevyhodnotit.Caption = ""
        Me.ePrerusNevyhodnotit.DecimalPlaces = 0
        Me.ePrerusNevyhodnotit.EnableEdit = True
        Me.ePrerusNevyhodnotit.EnableNegativeValue = False
        Me.ePrerusNevyhodnotit.IntPlaces = 0
        Me.ePrerusNevyhodnotit.KeepEnabledSelectBox = False
        Me.ePrerusNevyhodnotit.KodDouble = 0.0R
        Me.ePrerusNevyhodnotit.KodInt1 = 0
        Me.ePrerusNevyhodnotit.KodInt2 = 0
        Me.ePrerusNevyhodnotit.KodString1 = Nothing
        Me.ePrerusNevyhodnotit.KodString2 = Nothing
        Me.ePrerusNevyhodnotit.Location = New System.Drawing.Point(400, 480)
        Me.ePrerusNevyhodnotit.MultiLine = False
        Me.ePrerusNevyhodnotit.Name = "ePrerusNevyhodnotit"
        Me.ePrerusNevyhodnotit.NumericValue = False
        Me.ePrerusNevyhodnotit.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusNevyhodnotit.TabIndex = 81
        Me.ePrerusNevyhodnotit.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusNevyhodnotit.tbText = ""
        Me.ePrerusNevyhodnotit.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusNevyhodnotit.TextBoxMaxLength = 50
        Me.ePrerusNevyhodnotit.TextBoxWidth = 0
        Me.ePrerusNevyhodnotit.TypeCombo = False
        Me.ePrerusNevyhodnotit.Upper1Char = False
        Me.ePrerusNevyhodnotit.UpperChars = False
        Me.ePrerusNevyhodnotit.VisibleCaption = False
        Me.ePrerusNevyhodnotit.VisibleSelectBox = True
        '
        'Label144
        '
        Me.Label144.Location = New System.Drawing.Point(16, 482)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(362, 20)
        Me.Label144.TabIndex = 82
        Me.Label144.Text = "Pri ukončení prerušením nevyhodnotiť interval"
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerDochVsetTerm
        '
        Me.ePrerDochVsetTerm.Caption = ""
        Me.ePrerDochVsetTerm.DecimalPlaces = 0
        Me.ePrerDochVsetTerm.EnableEdit = True
        Me.ePrerDochVsetTerm.EnableNegativeValue = False
        Me.ePrerDochVsetTerm.IntPlaces = 0
        Me.ePrerDochVsetTerm.KeepEnabledSelectBox = False
        Me.ePrerDochVsetTerm.KodDouble = 0.0R
        Me.ePrerDochVsetTerm.KodInt1 = 0
        Me.ePrerDochVsetTerm.KodInt2 = 0
        Me.ePrerDochVsetTerm.KodString1 = Nothing
        Me.ePrerDochVsetTerm.KodString2 = Nothing
        Me.ePrerDochVsetTerm.Location = New System.Drawing.Point(480, 450)
        Me.ePrerDochVsetTerm.MultiLine = False
        Me.ePrerDochVsetTerm.Name = "ePrerDochVsetTerm"
        Me.ePrerDochVsetTerm.NumericValue = False
        Me.ePrerDochVsetTerm.Size = New System.Drawing.Size(168, 24)
        Me.ePrerDochVsetTerm.TabIndex = 80
        Me.ePrerDochVsetTerm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerDochVsetTerm.tbText = ""
        Me.ePrerDochVsetTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerDochVsetTerm.TextBoxMaxLength = 50
        Me.ePrerDochVsetTerm.TextBoxWidth = 0
        Me.ePrerDochVsetTerm.TypeCombo = False
        Me.ePrerDochVsetTerm.Upper1Char = False
        Me.ePrerDochVsetTerm.UpperChars = False
        Me.ePrerDochVsetTerm.VisibleCaption = False
        Me.ePrerDochVsetTerm.VisibleSelectBox = True
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(16, 447)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(456, 32)
        Me.Label113.TabIndex = 79
        Me.Label113.Text = "Prerušenia vyhodnocované pre spracovanie dochádzky zo vsetkých terminálov bez ohľ" & _
                           "adu na nastavené obmedzenia pre zamestnanca"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusSukr
        '
        Me.ePrerusSukr.Caption = ""
        Me.ePrerusSukr.DecimalPlaces = 0
        Me.ePrerusSukr.EnableEdit = True
        Me.ePrerusSukr.EnableNegativeValue = False
        Me.ePrerusSukr.IntPlaces = 0
        Me.ePrerusSukr.KeepEnabledSelectBox = False
        Me.ePrerusSukr.KodDouble = 0.0R
        Me.ePrerusSukr.KodInt1 = 0
        Me.ePrerusSukr.KodInt2 = 0
        Me.ePrerusSukr.KodString1 = Nothing
        Me.ePrerusSukr.KodString2 = Nothing
        Me.ePrerusSukr.Location = New System.Drawing.Point(209, 190)
        Me.ePrerusSukr.MultiLine = False
        Me.ePrerusSukr.Name = "ePrerusSukr"
        Me.ePrerusSukr.NumericValue = False
        Me.ePrerusSukr.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusSukr.TabIndex = 77
        Me.ePrerusSukr.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusSukr.tbText = ""
        Me.ePrerusSukr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusSukr.TextBoxMaxLength = 50
        Me.ePrerusSukr.TextBoxWidth = 0
        Me.ePrerusSukr.TypeCombo = False
        Me.ePrerusSukr.Upper1Char = False
        Me.ePrerusSukr.UpperChars = False
        Me.ePrerusSukr.VisibleCaption = False
        Me.ePrerusSukr.VisibleSelectBox = True
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(16, 190)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(176, 20)
        Me.Label112.TabIndex = 78
        Me.Label112.Text = "Prerušenie pre súkromné voľno"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPauzaPrekrocUpoz
        '
        Me.chkPauzaPrekrocUpoz.Location = New System.Drawing.Point(337, 166)
        Me.chkPauzaPrekrocUpoz.Name = "chkPauzaPrekrocUpoz"
        Me.chkPauzaPrekrocUpoz.Size = New System.Drawing.Size(280, 20)
        Me.chkPauzaPrekrocUpoz.TabIndex = 76
        Me.chkPauzaPrekrocUpoz.Text = "Upozorniť na prekročenie povinnej prestávky"
        '
        'ePrerusLEK
        '
        Me.ePrerusLEK.Caption = ""
        Me.ePrerusLEK.DecimalPlaces = 0
        Me.ePrerusLEK.EnableEdit = True
        Me.ePrerusLEK.EnableNegativeValue = False
        Me.ePrerusLEK.IntPlaces = 0
        Me.ePrerusLEK.KeepEnabledSelectBox = False
        Me.ePrerusLEK.KodDouble = 0.0R
        Me.ePrerusLEK.KodInt1 = 0
        Me.ePrerusLEK.KodInt2 = 0
        Me.ePrerusLEK.KodString1 = Nothing
        Me.ePrerusLEK.KodString2 = Nothing
        Me.ePrerusLEK.Location = New System.Drawing.Point(192, 40)
        Me.ePrerusLEK.MultiLine = False
        Me.ePrerusLEK.Name = "ePrerusLEK"
        Me.ePrerusLEK.NumericValue = False
        Me.ePrerusLEK.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusLEK.TabIndex = 74
        Me.ePrerusLEK.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusLEK.tbText = ""
        Me.ePrerusLEK.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusLEK.TextBoxMaxLength = 50
        Me.ePrerusLEK.TextBoxWidth = 0
        Me.ePrerusLEK.TypeCombo = False
        Me.ePrerusLEK.Upper1Char = False
        Me.ePrerusLEK.UpperChars = False
        Me.ePrerusLEK.VisibleCaption = False
        Me.ePrerusLEK.VisibleSelectBox = True
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(16, 40)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(176, 20)
        Me.Label110.TabIndex = 75
        Me.Label110.Text = "Prerušenie pre lekára"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusPrest
        '
        Me.ePrerusPrest.AcceptableChars = Nothing
        Me.ePrerusPrest.Caption = ""
        Me.ePrerusPrest.DecimalPlaces = 0
        Me.ePrerusPrest.EnableEdit = True
        Me.ePrerusPrest.EnableNegativeValue = False
        Me.ePrerusPrest.IntPlaces = 0
        Me.ePrerusPrest.KeepEnabledSelectBox = False
        Me.ePrerusPrest.KodDouble = 0.0R
        Me.ePrerusPrest.KodInt1 = 0
        Me.ePrerusPrest.KodInt2 = 0
        Me.ePrerusPrest.KodString1 = Nothing
        Me.ePrerusPrest.KodString2 = Nothing
        Me.ePrerusPrest.Location = New System.Drawing.Point(209, 166)
        Me.ePrerusPrest.MultiLine = False
        Me.ePrerusPrest.Name = "ePrerusPrest"
        Me.ePrerusPrest.NumericValue = False
        Me.ePrerusPrest.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusPrest.TabIndex = 72
        Me.ePrerusPrest.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPrest.tbText = ""
        Me.ePrerusPrest.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPrest.TextBoxMaxLength = 50
        Me.ePrerusPrest.TextBoxWidth = 0
        Me.ePrerusPrest.TypeCombo = False
        Me.ePrerusPrest.Upper1Char = False
        Me.ePrerusPrest.UpperChars = False
        Me.ePrerusPrest.VisibleCaption = False
        Me.ePrerusPrest.VisibleSelectBox = True
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(16, 166)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(176, 20)
        Me.Label108.TabIndex = 73
        Me.Label108.Text = "Prerušenie pre povinnú prestávku"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(520, 359)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(64, 20)
        Me.Label101.TabIndex = 70
        Me.Label101.Text = "minút"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusPruzDF2min
        '
        Me.ePrerusPruzDF2min.AcceptableChars = "0123456789"
        Me.ePrerusPruzDF2min.Caption = ""
        Me.ePrerusPruzDF2min.DecimalPlaces = 0
        Me.ePrerusPruzDF2min.EnableEdit = True
        Me.ePrerusPruzDF2min.EnableNegativeValue = False
        Me.ePrerusPruzDF2min.IntPlaces = 2
        Me.ePrerusPruzDF2min.KeepEnabledSelectBox = False
        Me.ePrerusPruzDF2min.KodDouble = 0.0R
        Me.ePrerusPruzDF2min.KodInt1 = 0
        Me.ePrerusPruzDF2min.KodInt2 = 0
        Me.ePrerusPruzDF2min.KodString1 = Nothing
        Me.ePrerusPruzDF2min.KodString2 = Nothing
        Me.ePrerusPruzDF2min.Location = New System.Drawing.Point(480, 359)
        Me.ePrerusPruzDF2min.MultiLine = False
        Me.ePrerusPruzDF2min.Name = "ePrerusPruzDF2min"
        Me.ePrerusPruzDF2min.NumericValue = True
        Me.ePrerusPruzDF2min.Size = New System.Drawing.Size(32, 24)
        Me.ePrerusPruzDF2min.TabIndex = 68
        Me.ePrerusPruzDF2min.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPruzDF2min.tbText = ""
        Me.ePrerusPruzDF2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPruzDF2min.TextBoxMaxLength = 2
        Me.ePrerusPruzDF2min.TextBoxWidth = 0
        Me.ePrerusPruzDF2min.TypeCombo = False
        Me.ePrerusPruzDF2min.Upper1Char = False
        Me.ePrerusPruzDF2min.UpperChars = False
        Me.ePrerusPruzDF2min.VisibleCaption = False
        Me.ePrerusPruzDF2min.VisibleSelectBox = False
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(96, 359)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(400, 20)
        Me.Label102.TabIndex = 69
        Me.Label102.Text = "Pri odchode na prerušenie po odpracovaní denného fondu vypočítať v trvaní"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusPruzDF2
        '
        Me.ePrerusPruzDF2.Caption = ""
        Me.ePrerusPruzDF2.DecimalPlaces = 0
        Me.ePrerusPruzDF2.EnableEdit = True
        Me.ePrerusPruzDF2.EnableNegativeValue = False
        Me.ePrerusPruzDF2.IntPlaces = 0
        Me.ePrerusPruzDF2.KeepEnabledSelectBox = False
        Me.ePrerusPruzDF2.KodDouble = 0.0R
        Me.ePrerusPruzDF2.KodInt1 = 0
        Me.ePrerusPruzDF2.KodInt2 = 0
        Me.ePrerusPruzDF2.KodString1 = Nothing
        Me.ePrerusPruzDF2.KodString2 = Nothing
        Me.ePrerusPruzDF2.Location = New System.Drawing.Point(567, 327)
        Me.ePrerusPruzDF2.MultiLine = False
        Me.ePrerusPruzDF2.Name = "ePrerusPruzDF2"
        Me.ePrerusPruzDF2.NumericValue = False
        Me.ePrerusPruzDF2.Size = New System.Drawing.Size(168, 24)
        Me.ePrerusPruzDF2.TabIndex = 66
        Me.ePrerusPruzDF2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPruzDF2.tbText = ""
        Me.ePrerusPruzDF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPruzDF2.TextBoxMaxLength = 50
        Me.ePrerusPruzDF2.TextBoxWidth = 0
        Me.ePrerusPruzDF2.TypeCombo = False
        Me.ePrerusPruzDF2.Upper1Char = False
        Me.ePrerusPruzDF2.UpperChars = False
        Me.ePrerusPruzDF2.VisibleCaption = False
        Me.ePrerusPruzDF2.VisibleSelectBox = True
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(16, 327)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(532, 32)
        Me.Label100.TabIndex = 67
        Me.Label100.Text = "Prerušenia ukončujúce pružnú dobu, ktorých trvanie bude vypočítané tak, aby zamest" & _
                           "nanec mal celkový odpracovaný čas totožný s denným fondom "
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerBezObm
        '
        Me.ePrerBezObm.AcceptableChars = Nothing
        Me.ePrerBezObm.Caption = ""
        Me.ePrerBezObm.DecimalPlaces = 0
        Me.ePrerBezObm.EnableEdit = True
        Me.ePrerBezObm.EnableNegativeValue = False
        Me.ePrerBezObm.IntPlaces = 0
        Me.ePrerBezObm.KeepEnabledSelectBox = False
        Me.ePrerBezObm.KodDouble = 0.0R
        Me.ePrerBezObm.KodInt1 = 0
        Me.ePrerBezObm.KodInt2 = 0
        Me.ePrerBezObm.KodString1 = Nothing
        Me.ePrerBezObm.KodString2 = Nothing
        Me.ePrerBezObm.Location = New System.Drawing.Point(400, 415)
        Me.ePrerBezObm.MultiLine = False
        Me.ePrerBezObm.Name = "ePrerBezObm"
        Me.ePrerBezObm.NumericValue = False
        Me.ePrerBezObm.Size = New System.Drawing.Size(248, 24)
        Me.ePrerBezObm.TabIndex = 64
        Me.ePrerBezObm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerBezObm.tbText = ""
        Me.ePrerBezObm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerBezObm.TextBoxMaxLength = 50
        Me.ePrerBezObm.TextBoxWidth = 0
        Me.ePrerBezObm.TypeCombo = False
        Me.ePrerBezObm.Upper1Char = False
        Me.ePrerBezObm.UpperChars = False
        Me.ePrerBezObm.VisibleCaption = False
        Me.ePrerBezObm.VisibleSelectBox = True
        '
        'ePrerusSC
        '
        Me.ePrerusSC.Caption = ""
        Me.ePrerusSC.DecimalPlaces = 0
        Me.ePrerusSC.EnableEdit = True
        Me.ePrerusSC.EnableNegativeValue = False
        Me.ePrerusSC.IntPlaces = 0
        Me.ePrerusSC.KeepEnabledSelectBox = False
        Me.ePrerusSC.KodDouble = 0.0R
        Me.ePrerusSC.KodInt1 = 0
        Me.ePrerusSC.KodInt2 = 0
        Me.ePrerusSC.KodString1 = Nothing
        Me.ePrerusSC.KodString2 = Nothing
        Me.ePrerusSC.Location = New System.Drawing.Point(544, 64)
        Me.ePrerusSC.MultiLine = False
        Me.ePrerusSC.Name = "ePrerusSC"
        Me.ePrerusSC.NumericValue = False
        Me.ePrerusSC.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusSC.TabIndex = 65
        Me.ePrerusSC.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusSC.tbText = ""
        Me.ePrerusSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusSC.TextBoxMaxLength = 50
        Me.ePrerusSC.TextBoxWidth = 0
        Me.ePrerusSC.TypeCombo = False
        Me.ePrerusSC.Upper1Char = False
        Me.ePrerusSC.UpperChars = False
        Me.ePrerusSC.VisibleCaption = False
        Me.ePrerusSC.VisibleSelectBox = True
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(360, 64)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(176, 20)
        Me.Label92.TabIndex = 64
        Me.Label92.Text = "Prerušenia pre služ. cestu"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrerusNVZnizNadcKor
        '
        Me.chkPrerusNVZnizNadcKor.Location = New System.Drawing.Point(56, 112)
        Me.chkPrerusNVZnizNadcKor.Name = "chkPrerusNVZnizNadcKor"
        Me.chkPrerusNVZnizNadcKor.Size = New System.Drawing.Size(392, 20)
        Me.chkPrerusNVZnizNadcKor.TabIndex = 63
        Me.chkPrerusNVZnizNadcKor.Text = "Náhradné voľno znižuje nadčasy zaevidované korekciou"
        '
        'chkPrerusNVNevytZapN
        '
        Me.chkPrerusNVNevytZapN.Location = New System.Drawing.Point(56, 88)
        Me.chkPrerusNVNevytZapN.Name = "chkPrerusNVNevytZapN"
        Me.chkPrerusNVNevytZapN.Size = New System.Drawing.Size(392, 20)
        Me.chkPrerusNVNevytZapN.TabIndex = 62
        Me.chkPrerusNVNevytZapN.Text = "Náhradné voľno nevytvára záporný nadčas pri sledovaní nadčasov"
        '
        'ePrerZPredchDnaZ
        '
        Me.ePrerZPredchDnaZ.Caption = ""
        Me.ePrerZPredchDnaZ.DecimalPlaces = 0
        Me.ePrerZPredchDnaZ.EnableEdit = True
        Me.ePrerZPredchDnaZ.EnableNegativeValue = False
        Me.ePrerZPredchDnaZ.IntPlaces = 0
        Me.ePrerZPredchDnaZ.KeepEnabledSelectBox = False
        Me.ePrerZPredchDnaZ.KodDouble = 0.0R
        Me.ePrerZPredchDnaZ.KodInt1 = 0
        Me.ePrerZPredchDnaZ.KodInt2 = 0
        Me.ePrerZPredchDnaZ.KodString1 = Nothing
        Me.ePrerZPredchDnaZ.KodString2 = Nothing
        Me.ePrerZPredchDnaZ.Location = New System.Drawing.Point(400, 383)
        Me.ePrerZPredchDnaZ.MultiLine = False
        Me.ePrerZPredchDnaZ.Name = "ePrerZPredchDnaZ"
        Me.ePrerZPredchDnaZ.NumericValue = False
        Me.ePrerZPredchDnaZ.Size = New System.Drawing.Size(248, 24)
        Me.ePrerZPredchDnaZ.TabIndex = 50
        Me.ePrerZPredchDnaZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerZPredchDnaZ.tbText = ""
        Me.ePrerZPredchDnaZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerZPredchDnaZ.TextBoxMaxLength = 50
        Me.ePrerZPredchDnaZ.TextBoxWidth = 0
        Me.ePrerZPredchDnaZ.TypeCombo = False
        Me.ePrerZPredchDnaZ.Upper1Char = False
        Me.ePrerZPredchDnaZ.UpperChars = False
        Me.ePrerZPredchDnaZ.VisibleCaption = False
        Me.ePrerZPredchDnaZ.VisibleSelectBox = True
        '
        'ePrerusPNS
        '
        Me.ePrerusPNS.Caption = ""
        Me.ePrerusPNS.DecimalPlaces = 0
        Me.ePrerusPNS.EnableEdit = True
        Me.ePrerusPNS.EnableNegativeValue = False
        Me.ePrerusPNS.IntPlaces = 0
        Me.ePrerusPNS.KeepEnabledSelectBox = False
        Me.ePrerusPNS.KodDouble = 0.0R
        Me.ePrerusPNS.KodInt1 = 0
        Me.ePrerusPNS.KodInt2 = 0
        Me.ePrerusPNS.KodString1 = Nothing
        Me.ePrerusPNS.KodString2 = Nothing
        Me.ePrerusPNS.Location = New System.Drawing.Point(544, 16)
        Me.ePrerusPNS.MultiLine = False
        Me.ePrerusPNS.Name = "ePrerusPNS"
        Me.ePrerusPNS.NumericValue = False
        Me.ePrerusPNS.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusPNS.TabIndex = 60
        Me.ePrerusPNS.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPNS.tbText = ""
        Me.ePrerusPNS.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPNS.TextBoxMaxLength = 50
        Me.ePrerusPNS.TextBoxWidth = 0
        Me.ePrerusPNS.TypeCombo = False
        Me.ePrerusPNS.Upper1Char = False
        Me.ePrerusPNS.UpperChars = False
        Me.ePrerusPNS.VisibleCaption = False
        Me.ePrerusPNS.VisibleSelectBox = True
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(360, 16)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(176, 20)
        Me.Label89.TabIndex = 61
        Me.Label89.Text = "Prerušenie pre práceneschopnosť"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusNV
        '
        Me.ePrerusNV.Caption = ""
        Me.ePrerusNV.DecimalPlaces = 0
        Me.ePrerusNV.EnableEdit = True
        Me.ePrerusNV.EnableNegativeValue = False
        Me.ePrerusNV.IntPlaces = 0
        Me.ePrerusNV.KeepEnabledSelectBox = False
        Me.ePrerusNV.KodDouble = 0.0R
        Me.ePrerusNV.KodInt1 = 0
        Me.ePrerusNV.KodInt2 = 0
        Me.ePrerusNV.KodString1 = Nothing
        Me.ePrerusNV.KodString2 = Nothing
        Me.ePrerusNV.Location = New System.Drawing.Point(192, 64)
        Me.ePrerusNV.MultiLine = False
        Me.ePrerusNV.Name = "ePrerusNV"
        Me.ePrerusNV.NumericValue = False
        Me.ePrerusNV.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusNV.TabIndex = 55
        Me.ePrerusNV.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusNV.tbText = ""
        Me.ePrerusNV.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusNV.TextBoxMaxLength = 50
        Me.ePrerusNV.TextBoxWidth = 0
        Me.ePrerusNV.TypeCombo = False
        Me.ePrerusNV.Upper1Char = False
        Me.ePrerusNV.UpperChars = False
        Me.ePrerusNV.VisibleCaption = False
        Me.ePrerusNV.VisibleSelectBox = True
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(16, 64)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(176, 20)
        Me.Label83.TabIndex = 56
        Me.Label83.Text = "Prerušenie pre náhradné voľno"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusPruzDF
        '
        Me.ePrerusPruzDF.Caption = ""
        Me.ePrerusPruzDF.DecimalPlaces = 0
        Me.ePrerusPruzDF.EnableEdit = True
        Me.ePrerusPruzDF.EnableNegativeValue = False
        Me.ePrerusPruzDF.IntPlaces = 0
        Me.ePrerusPruzDF.KeepEnabledSelectBox = False
        Me.ePrerusPruzDF.KodDouble = 0.0R
        Me.ePrerusPruzDF.KodInt1 = 0
        Me.ePrerusPruzDF.KodInt2 = 0
        Me.ePrerusPruzDF.KodString1 = Nothing
        Me.ePrerusPruzDF.KodString2 = Nothing
        Me.ePrerusPruzDF.Location = New System.Drawing.Point(567, 301)
        Me.ePrerusPruzDF.MultiLine = False
        Me.ePrerusPruzDF.Name = "ePrerusPruzDF"
        Me.ePrerusPruzDF.NumericValue = False
        Me.ePrerusPruzDF.Size = New System.Drawing.Size(168, 24)
        Me.ePrerusPruzDF.TabIndex = 50
        Me.ePrerusPruzDF.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusPruzDF.tbText = ""
        Me.ePrerusPruzDF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusPruzDF.TextBoxMaxLength = 50
        Me.ePrerusPruzDF.TextBoxWidth = 0
        Me.ePrerusPruzDF.TypeCombo = False
        Me.ePrerusPruzDF.Upper1Char = False
        Me.ePrerusPruzDF.UpperChars = False
        Me.ePrerusPruzDF.VisibleCaption = False
        Me.ePrerusPruzDF.VisibleSelectBox = True
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(16, 295)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(545, 32)
        Me.Label70.TabIndex = 51
        Me.Label70.Text = "Prerušenia ukončujúce pružnú dobu, ktorých trvanie bude vypočítané tak, aby zamest" & _
                           "nanec mal celkový odpracovaný čas totožný s denným fondom podľa času príchodu"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerusDOV
        '
        Me.ePrerusDOV.AcceptableChars = Nothing
        Me.ePrerusDOV.Caption = ""
        Me.ePrerusDOV.DecimalPlaces = 0
        Me.ePrerusDOV.EnableEdit = True
        Me.ePrerusDOV.EnableNegativeValue = False
        Me.ePrerusDOV.IntPlaces = 0
        Me.ePrerusDOV.KeepEnabledSelectBox = False
        Me.ePrerusDOV.KodDouble = 0.0R
        Me.ePrerusDOV.KodInt1 = 0
        Me.ePrerusDOV.KodInt2 = 0
        Me.ePrerusDOV.KodString1 = Nothing
        Me.ePrerusDOV.KodString2 = Nothing
        Me.ePrerusDOV.Location = New System.Drawing.Point(192, 16)
        Me.ePrerusDOV.MultiLine = False
        Me.ePrerusDOV.Name = "ePrerusDOV"
        Me.ePrerusDOV.NumericValue = False
        Me.ePrerusDOV.Size = New System.Drawing.Size(104, 24)
        Me.ePrerusDOV.TabIndex = 41
        Me.ePrerusDOV.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusDOV.tbText = ""
        Me.ePrerusDOV.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusDOV.TextBoxMaxLength = 50
        Me.ePrerusDOV.TextBoxWidth = 0
        Me.ePrerusDOV.TypeCombo = False
        Me.ePrerusDOV.Upper1Char = False
        Me.ePrerusDOV.UpperChars = False
        Me.ePrerusDOV.VisibleCaption = False
        Me.ePrerusDOV.VisibleSelectBox = True
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(16, 16)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(176, 20)
        Me.Label66.TabIndex = 42
        Me.Label66.Text = "Prerušenie pre dovolenku"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrerZPredchDna
        '
        Me.chkPrerZPredchDna.Location = New System.Drawing.Point(16, 383)
        Me.chkPrerZPredchDna.Name = "chkPrerZPredchDna"
        Me.chkPrerZPredchDna.Size = New System.Drawing.Size(378, 32)
        Me.chkPrerZPredchDna.TabIndex = 47
        Me.chkPrerZPredchDna.Text = "Pokračovať vo vyhodnotení prerušenia z predchádzajúceho dňa podľa fiktívneho začiat" & _
                                    "ku pracovnej doby"
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(16, 415)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(456, 20)
        Me.Label99.TabIndex = 63
        Me.Label99.Text = "Prerušenia vyhodnocované bez obmedzenie na čas začiatku a konca doby"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabRoz3
        '
        Me.TabRoz3.Controls.Add(Me.chkNadcAktRozdiel)
        Me.TabRoz3.Controls.Add(Me.ePruzNevyhPoPovPritZ)
        Me.TabRoz3.Controls.Add(Me.Label159)
        Me.TabRoz3.Controls.Add(Me.chkZapNadcAkoKlad)
        Me.TabRoz3.Controls.Add(Me.chkVyhOtOtChyb)
        Me.TabRoz3.Controls.Add(Me.chkVyhOtPreChyb)
        Me.TabRoz3.Controls.Add(Me.chkNadcPlanKalFond)
        Me.TabRoz3.Controls.Add(Me.chkKladnyRozdPrest)
        Me.TabRoz3.Controls.Add(Me.chkRozdielPlanKalFond)
        Me.TabRoz3.Controls.Add(Me.chkDoplnPruznaNaFond)
        Me.TabRoz3.Controls.Add(Me.chkNekratNocnaPrPrest)
        Me.TabRoz3.Controls.Add(Me.chkNekratPopolPrPrest)
        Me.TabRoz3.Controls.Add(Me.chkPruzNevyhPoPovPrit)
        Me.TabRoz3.Controls.Add(Me.chkVyhPrePreRovnChyb)
        Me.TabRoz3.Controls.Add(Me.chkVyhInInChyb)
        Me.TabRoz3.Controls.Add(Me.chkVyhAkChybKor)
        Me.TabRoz3.Controls.Add(Me.chkVyhPreOtChyb)
        Me.TabRoz3.Controls.Add(Me.chkVyhPruzBezKladnyRoz)
        Me.TabRoz3.Controls.Add(Me.chkUprOdprBezNadc)
        Me.TabRoz3.Location = New System.Drawing.Point(4, 58)
        Me.TabRoz3.Name = "TabRoz3"
        Me.TabRoz3.Size = New System.Drawing.Size(775, 550)
        Me.TabRoz3.TabIndex = 17
        Me.TabRoz3.Text = "Nastavenia 3"
        '
        'chkNadcAktRozdiel
        '
        Me.chkNadcAktRozdiel.Location = New System.Drawing.Point(16, 402)
        Me.chkNadcAktRozdiel.Name = "chkNadcAktRozdiel"
        Me.chkNadcAktRozdiel.Size = New System.Drawing.Size(584, 24)
        Me.chkNadcAktRozdiel.TabIndex = 72
        Me.chkNadcAktRozdiel.Text = "Do výpočtu rozdielu započítať nadčas za aktuálny mesiac"
        '
        'ePruzNevyhPoPovPritZ
        '
        Me.ePruzNevyhPoPovPritZ.Caption = ""
        Me.ePruzNevyhPoPovPritZ.DecimalPlaces = 0
        Me.ePruzNevyhPoPovPritZ.EnableEdit = True
        Me.ePruzNevyhPoPovPritZ.EnableNegativeValue = False
        Me.ePruzNevyhPoPovPritZ.IntPlaces = 0
        Me.ePruzNevyhPoPovPritZ.KeepEnabledSelectBox = False
        Me.ePruzNevyhPoPovPritZ.KodDouble = 0.0R
        Me.ePruzNevyhPoPovPritZ.KodInt1 = 0
        Me.ePruzNevyhPoPovPritZ.KodInt2 = 0
        Me.ePruzNevyhPoPovPritZ.KodString1 = Nothing
        Me.ePruzNevyhPoPovPritZ.KodString2 = Nothing
        Me.ePruzNevyhPoPovPritZ.Location = New System.Drawing.Point(163, 467)
        Me.ePruzNevyhPoPovPritZ.MultiLine = False
        Me.ePruzNevyhPoPovPritZ.Name = "ePruzNevyhPoPovPritZ"
        Me.ePruzNevyhPoPovPritZ.NumericValue = False
        Me.ePruzNevyhPoPovPritZ.Size = New System.Drawing.Size(192, 24)
        Me.ePruzNevyhPoPovPritZ.TabIndex = 70
        Me.ePruzNevyhPoPovPritZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePruzNevyhPoPovPritZ.tbText = ""
        Me.ePruzNevyhPoPovPritZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePruzNevyhPoPovPritZ.TextBoxMaxLength = 50
        Me.ePruzNevyhPoPovPritZ.TextBoxWidth = 0
        Me.ePruzNevyhPoPovPritZ.TypeCombo = False
        Me.ePruzNevyhPoPovPritZ.Upper1Char = False
        Me.ePruzNevyhPoPovPritZ.UpperChars = False
        Me.ePruzNevyhPoPovPritZ.VisibleCaption = False
        Me.ePruzNevyhPoPovPritZ.VisibleSelectBox = True
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(52, 467)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(123, 20)
        Me.Label159.TabIndex = 71
        Me.Label159.Text = "Len pre prerušenia"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkZapNadcAkoKlad
        '
        Me.chkZapNadcAkoKlad.Location = New System.Drawing.Point(16, 352)
        Me.chkZapNadcAkoKlad.Name = "chkZapNadcAkoKlad"
        Me.chkZapNadcAkoKlad.Size = New System.Drawing.Size(584, 24)
        Me.chkZapNadcAkoKlad.TabIndex = 69
        Me.chkZapNadcAkoKlad.Text = "Vyhodnocovať záporný nadčas rovnako ako kladný"
        '
        'chkVyhOtOtChyb
        '
        Me.chkVyhOtOtChyb.Location = New System.Drawing.Point(16, 104)
        Me.chkVyhOtOtChyb.Name = "chkVyhOtOtChyb"
        Me.chkVyhOtOtChyb.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhOtOtChyb.TabIndex = 68
        Me.chkVyhOtOtChyb.Text = "Vyhodnotiť po sebe následujúce prerušenia odchod ako chybné striedanie prerušení"
        '
        'chkVyhOtPreChyb
        '
        Me.chkVyhOtPreChyb.Location = New System.Drawing.Point(16, 56)
        Me.chkVyhOtPreChyb.Name = "chkVyhOtPreChyb"
        Me.chkVyhOtPreChyb.Size = New System.Drawing.Size(624, 20)
        Me.chkVyhOtPreChyb.TabIndex = 67
        Me.chkVyhOtPreChyb.Text = "Vyhodnotiť po sebe následujúci odchod a prerušenie typu odchod ako chybné striedan" & _
                                  "ie prerušení"
        '
        'chkNadcPlanKalFond
        '
        Me.chkNadcPlanKalFond.Enabled = False
        Me.chkNadcPlanKalFond.Location = New System.Drawing.Point(40, 328)
        Me.chkNadcPlanKalFond.Name = "chkNadcPlanKalFond"
        Me.chkNadcPlanKalFond.Size = New System.Drawing.Size(544, 24)
        Me.chkNadcPlanKalFond.TabIndex = 61
        Me.chkNadcPlanKalFond.Text = "Nadčas pri pracovnom kalendári so zadaným plánom je totožný s rozdielom dochádzky" & _
                                     ""
        '
        'chkKladnyRozdPrest
        '
        Me.chkKladnyRozdPrest.Location = New System.Drawing.Point(16, 376)
        Me.chkKladnyRozdPrest.Name = "chkKladnyRozdPrest"
        Me.chkKladnyRozdPrest.Size = New System.Drawing.Size(724, 26)
        Me.chkKladnyRozdPrest.TabIndex = 52
        Me.chkKladnyRozdPrest.Text = "Kladný rozdiel medzi skutočným trvaním povinnej prestávky a jej trvaním definovano" & _
                                     "m pri pracovnej dobe pripočítať k odpracovanej dobe"
        '
        'chkRozdielPlanKalFond
        '
        Me.chkRozdielPlanKalFond.Location = New System.Drawing.Point(16, 304)
        Me.chkRozdielPlanKalFond.Name = "chkRozdielPlanKalFond"
        Me.chkRozdielPlanKalFond.Size = New System.Drawing.Size(632, 24)
        Me.chkRozdielPlanKalFond.TabIndex = 51
        Me.chkRozdielPlanKalFond.Text = "Pre výpočet rozdielu dochádzky voči fondu brať hodnotu z plánovaného mesačného fon" & _
                                        "du"
        '
        'chkDoplnPruznaNaFond
        '
        Me.chkDoplnPruznaNaFond.Location = New System.Drawing.Point(16, 248)
        Me.chkDoplnPruznaNaFond.Name = "chkDoplnPruznaNaFond"
        Me.chkDoplnPruznaNaFond.Size = New System.Drawing.Size(632, 32)
        Me.chkDoplnPruznaNaFond.TabIndex = 50
        Me.chkDoplnPruznaNaFond.Text = "Pri odpracovaní doby zodpovedajúcej intervalu povinnej prítomnosti pružnej pracov" & _
                                       "nej doby ju doplniť na trvanie denného fondu"
        '
        'chkNekratNocnaPrPrest
        '
        Me.chkNekratNocnaPrPrest.Location = New System.Drawing.Point(16, 280)
        Me.chkNekratNocnaPrPrest.Name = "chkNekratNocnaPrPrest"
        Me.chkNekratNocnaPrPrest.Size = New System.Drawing.Size(304, 24)
        Me.chkNekratNocnaPrPrest.TabIndex = 49
        Me.chkNekratNocnaPrPrest.Text = "Nekrátiť nočnú prácu povinnou prestávkou"
        '
        'chkNekratPopolPrPrest
        '
        Me.chkNekratPopolPrPrest.Location = New System.Drawing.Point(16, 224)
        Me.chkNekratPopolPrPrest.Name = "chkNekratPopolPrPrest"
    End Sub

#End Region

End Class
