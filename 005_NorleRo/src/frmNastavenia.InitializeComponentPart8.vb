Partial Public Class frmNastavenia
	Inherits AfrmOkZrusit

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart8()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
		Me.eNotifPrerSchval.VisibleSelectBox = True
		Me.eNotifPrerZiad.AcceptableChars = Nothing
		Me.eNotifPrerZiad.Caption = ""
		Me.eNotifPrerZiad.DecimalPlaces = 0
		Me.eNotifPrerZiad.EnableEdit = True
		Me.eNotifPrerZiad.EnableNegativeValue = False
		Me.eNotifPrerZiad.IntPlaces = 0
		Me.eNotifPrerZiad.KeepEnabledSelectBox = False
		Me.eNotifPrerZiad.KodDouble = 0.0R
		Me.eNotifPrerZiad.KodInt1 = 0
		Me.eNotifPrerZiad.KodInt2 = 0
		Me.eNotifPrerZiad.KodString1 = Nothing
		Me.eNotifPrerZiad.KodString2 = Nothing
		Me.eNotifPrerZiad.Location = New System.Drawing.Point(358, 36)
		Me.eNotifPrerZiad.MultiLine = False
		Me.eNotifPrerZiad.Name = "eNotifPrerZiad"
		Me.eNotifPrerZiad.NumericValue = False
		Me.eNotifPrerZiad.Size = New System.Drawing.Size(304, 24)
		Me.eNotifPrerZiad.TabIndex = 26
		Me.eNotifPrerZiad.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eNotifPrerZiad.tbText = ""
		Me.eNotifPrerZiad.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eNotifPrerZiad.TextBoxMaxLength = 50
		Me.eNotifPrerZiad.TextBoxWidth = 0
		Me.eNotifPrerZiad.TypeCombo = False
		Me.eNotifPrerZiad.Upper1Char = False
		Me.eNotifPrerZiad.UpperChars = False
		Me.eNotifPrerZiad.VisibleCaption = False
		Me.eNotifPrerZiad.VisibleSelectBox = True
		Me.Label178.Location = New System.Drawing.Point(16, 30)
		Me.Label178.Name = "Label178"
		Me.Label178.Size = New System.Drawing.Size(336, 32)
		Me.Label178.TabIndex = 27
		Me.Label178.Text = "Notifikované prerušenia nadriadenému zamestnancovi pri evidencii žiadosti"
		Me.Label178.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.TabZobraz1.Controls.Add(Me.TabControl2)
		Me.TabZobraz1.Location = New System.Drawing.Point(4, 58)
		Me.TabZobraz1.Name = "TabZobraz1"
		Me.TabZobraz1.Size = New System.Drawing.Size(775, 550)
		Me.TabZobraz1.TabIndex = 7
		Me.TabZobraz1.Text = "Zobrazenie"
		Me.TabControl2.Controls.Add(Me.tabZobr1)
		Me.TabControl2.Controls.Add(Me.tabZobr7)
		Me.TabControl2.Controls.Add(Me.tabZobr2)
		Me.TabControl2.Controls.Add(Me.tabZobr3)
		Me.TabControl2.Controls.Add(Me.tabZobr5)
		Me.TabControl2.Controls.Add(Me.tabZobr4)
		Me.TabControl2.Controls.Add(Me.tabZobr6)
		Me.TabControl2.Controls.Add(Me.tabZobr8)
		Me.TabControl2.Controls.Add(Me.TabPage6)
		Me.TabControl2.Location = New System.Drawing.Point(8, 12)
		Me.TabControl2.Multiline = True
		Me.TabControl2.Name = "TabControl2"
		Me.TabControl2.SelectedIndex = 0
		Me.TabControl2.Size = New System.Drawing.Size(764, 535)
		Me.TabControl2.TabIndex = 39
		Me.tabZobr1.Controls.Add(Me.chkZobrazTyzd4M)
		Me.tabZobr1.Controls.Add(Me.Label143)
		Me.tabZobr1.Controls.Add(Me.cmdMDIbcolor)
		Me.tabZobr1.Controls.Add(Me.lblMDIbcolor)
		Me.tabZobr1.Controls.Add(Me.eNazovDB)
		Me.tabZobr1.Controls.Add(Me.Label133)
		Me.tabZobr1.Controls.Add(Me.chkZobrazPrerusSek)
		Me.tabZobr1.Controls.Add(Me.chkZobrazZaZamOrg)
		Me.tabZobr1.Controls.Add(Me.chkZobrazVymazPrerus)
		Me.tabZobr1.Controls.Add(Me.chkTitulyZaMenom)
		Me.tabZobr1.Controls.Add(Me.chkZobrazTyzdDoch)
		Me.tabZobr1.Controls.Add(Me.chkVedCisPredchMesiac)
		Me.tabZobr1.Controls.Add(Me.GroupBox27)
		Me.tabZobr1.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr1.Name = "tabZobr1"
		Me.tabZobr1.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr1.TabIndex = 0
		Me.tabZobr1.Text = "Všeobecné 1"
		Me.chkZobrazTyzd4M.Location = New System.Drawing.Point(35, 60)
		Me.chkZobrazTyzd4M.Name = "chkZobrazTyzd4M"
		Me.chkZobrazTyzd4M.Size = New System.Drawing.Size(608, 20)
		Me.chkZobrazTyzd4M.TabIndex = 49
		Me.chkZobrazTyzd4M.Text = "Zobrazovať vyhodnotenie fondu a preplateného nadčasu"
		Me.Label143.BackColor = System.Drawing.SystemColors.Control
		Me.Label143.Location = New System.Drawing.Point(15, 230)
		Me.Label143.Name = "Label143"
		Me.Label143.Size = New System.Drawing.Size(168, 20)
		Me.Label143.TabIndex = 47
		Me.Label143.Text = "Pozadie hlavného okna"
		Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdMDIbcolor.Image = CType(resources.GetObject("cmdMDIbcolor.Image"), System.Drawing.Image)
		Me.cmdMDIbcolor.Location = New System.Drawing.Point(207, 230)
		Me.cmdMDIbcolor.Name = "cmdMDIbcolor"
		Me.cmdMDIbcolor.Size = New System.Drawing.Size(24, 20)
		Me.cmdMDIbcolor.TabIndex = 46
		Me.lblMDIbcolor.BackColor = System.Drawing.Color.Black
		Me.lblMDIbcolor.Location = New System.Drawing.Point(183, 230)
		Me.lblMDIbcolor.Name = "lblMDIbcolor"
		Me.lblMDIbcolor.Size = New System.Drawing.Size(20, 20)
		Me.lblMDIbcolor.TabIndex = 48
		Me.lblMDIbcolor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.eNazovDB.Location = New System.Drawing.Point(111, 198)
		Me.eNazovDB.MaxLength = 100
		Me.eNazovDB.Name = "eNazovDB"
		Me.eNazovDB.Size = New System.Drawing.Size(200, 20)
		Me.eNazovDB.TabIndex = 45
		Me.Label133.Location = New System.Drawing.Point(15, 198)
		Me.Label133.Name = "Label133"
		Me.Label133.Size = New System.Drawing.Size(100, 20)
		Me.Label133.TabIndex = 44
		Me.Label133.Text = "Názov databázy"
		Me.Label133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkZobrazPrerusSek.Location = New System.Drawing.Point(14, 172)
		Me.chkZobrazPrerusSek.Name = "chkZobrazPrerusSek"
		Me.chkZobrazPrerusSek.Size = New System.Drawing.Size(608, 20)
		Me.chkZobrazPrerusSek.TabIndex = 43
		Me.chkZobrazPrerusSek.Text = "Zobraziť sekundy pri prehľade prerušení"
		Me.chkZobrazZaZamOrg.Location = New System.Drawing.Point(14, 148)
		Me.chkZobrazZaZamOrg.Name = "chkZobrazZaZamOrg"
		Me.chkZobrazZaZamOrg.Size = New System.Drawing.Size(608, 20)
		Me.chkZobrazZaZamOrg.TabIndex = 42
		Me.chkZobrazZaZamOrg.Text = "Pri výbere zamestnanca zobraziť za menom aj organizačný útvar"
		Me.chkZobrazVymazPrerus.Location = New System.Drawing.Point(14, 124)
		Me.chkZobrazVymazPrerus.Name = "chkZobrazVymazPrerus"
		Me.chkZobrazVymazPrerus.Size = New System.Drawing.Size(608, 20)
		Me.chkZobrazVymazPrerus.TabIndex = 41
		Me.chkZobrazVymazPrerus.Text = "Pri zobrazení okna prehľadu prerušení zobraziť aj odstránené prerušenia"
		Me.chkTitulyZaMenom.Location = New System.Drawing.Point(14, 12)
		Me.chkTitulyZaMenom.Name = "chkTitulyZaMenom"
		Me.chkTitulyZaMenom.Size = New System.Drawing.Size(600, 20)
		Me.chkTitulyZaMenom.TabIndex = 33
		Me.chkTitulyZaMenom.Text = "Zobrazovať tituly zamestnancov až za menom"
		Me.chkZobrazTyzdDoch.Location = New System.Drawing.Point(14, 36)
		Me.chkZobrazTyzdDoch.Name = "chkZobrazTyzdDoch"
		Me.chkZobrazTyzdDoch.Size = New System.Drawing.Size(608, 20)
		Me.chkZobrazTyzdDoch.TabIndex = 38
		Me.chkZobrazTyzdDoch.Text = "Zobrazovať vyhodnotenie dochádzky aj na úrovni týždňov"
		Me.chkVedCisPredchMesiac.Location = New System.Drawing.Point(14, 88)
		Me.chkVedCisPredchMesiac.Name = "chkVedCisPredchMesiac"
		Me.chkVedCisPredchMesiac.Size = New System.Drawing.Size(616, 32)
		Me.chkVedCisPredchMesiac.TabIndex = 8
		Me.chkVedCisPredchMesiac.Text = "Pre vedúcich zamestnancov s prístupom do číselníkov pri spracovaní dochádzky pon" &
	"úkať prvých 5 dní v mesiaci obdobie za predchádzajúci mesiac"
		Me.GroupBox27.Controls.Add(Me.opCamTypCAM)
		Me.GroupBox27.Controls.Add(Me.opCamTypFTP)
		Me.GroupBox27.Controls.Add(Me.Label155)
		Me.GroupBox27.Controls.Add(Me.eCamWebServer)
		Me.GroupBox27.Controls.Add(Me.Label47)
		Me.GroupBox27.Location = New System.Drawing.Point(16, 298)
		Me.GroupBox27.Name = "GroupBox27"
		Me.GroupBox27.Size = New System.Drawing.Size(625, 85)
		Me.GroupBox27.TabIndex = 40
		Me.GroupBox27.TabStop = False
		Me.GroupBox27.Text = "Kamerový systém"
		Me.opCamTypCAM.AutoSize = True
		Me.opCamTypCAM.Location = New System.Drawing.Point(403, 49)
		Me.opCamTypCAM.Name = "opCamTypCAM"
		Me.opCamTypCAM.Size = New System.Drawing.Size(151, 17)
		Me.opCamTypCAM.TabIndex = 33
		Me.opCamTypCAM.Text = "Ukladanie cez camera.exe"
		Me.opCamTypCAM.UseVisualStyleBackColor = True
		Me.opCamTypFTP.AutoSize = True
		Me.opCamTypFTP.Checked = True
		Me.opCamTypFTP.Location = New System.Drawing.Point(256, 49)
		Me.opCamTypFTP.Name = "opCamTypFTP"
		Me.opCamTypFTP.Size = New System.Drawing.Size(116, 17)
		Me.opCamTypFTP.TabIndex = 32
		Me.opCamTypFTP.TabStop = True
		Me.opCamTypFTP.Text = "Ukladanie cez FTP"
		Me.opCamTypFTP.UseVisualStyleBackColor = True
		Me.Label155.Location = New System.Drawing.Point(16, 47)
		Me.Label155.Name = "Label155"
		Me.Label155.Size = New System.Drawing.Size(216, 20)
		Me.Label155.TabIndex = 31
		Me.Label155.Text = "Typ kamerového systému"
		Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.eCamWebServer.AcceptableChars = Nothing
		Me.eCamWebServer.Caption = ""
		Me.eCamWebServer.DecimalPlaces = 0
		Me.eCamWebServer.EnableEdit = True
		Me.eCamWebServer.EnableNegativeValue = False
		Me.eCamWebServer.IntPlaces = 0
		Me.eCamWebServer.KeepEnabledSelectBox = False
		Me.eCamWebServer.KodDouble = 0.0R
		Me.eCamWebServer.KodInt1 = 0
		Me.eCamWebServer.KodInt2 = 0
		Me.eCamWebServer.KodString1 = Nothing
		Me.eCamWebServer.KodString2 = Nothing
		Me.eCamWebServer.Location = New System.Drawing.Point(256, 14)
		Me.eCamWebServer.MultiLine = False
		Me.eCamWebServer.Name = "eCamWebServer"
		Me.eCamWebServer.NumericValue = False
		Me.eCamWebServer.Size = New System.Drawing.Size(348, 24)
		Me.eCamWebServer.TabIndex = 29
		Me.eCamWebServer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eCamWebServer.tbText = ""
		Me.eCamWebServer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eCamWebServer.TextBoxMaxLength = 100
		Me.eCamWebServer.TextBoxWidth = 0
		Me.eCamWebServer.TypeCombo = False
		Me.eCamWebServer.Upper1Char = False
		Me.eCamWebServer.UpperChars = False
		Me.eCamWebServer.VisibleCaption = False
		Me.eCamWebServer.VisibleSelectBox = False
		Me.Label47.Location = New System.Drawing.Point(16, 14)
		Me.Label47.Name = "Label47"
		Me.Label47.Size = New System.Drawing.Size(216, 20)
		Me.Label47.TabIndex = 30
		Me.Label47.Text = "Prezeranie videozáznamu cez web server"
		Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.tabZobr7.Controls.Add(Me.eNezobOrgDoch)
		Me.tabZobr7.Controls.Add(Me.Label151)
		Me.tabZobr7.Controls.Add(Me.GroupBox6)
		Me.tabZobr7.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr7.Name = "tabZobr7"
		Me.tabZobr7.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr7.TabIndex = 6
		Me.tabZobr7.Text = "Všeobecné 2"
		Me.eNezobOrgDoch.Caption = ""
		Me.eNezobOrgDoch.DecimalPlaces = 0
		Me.eNezobOrgDoch.EnableEdit = True
		Me.eNezobOrgDoch.EnableNegativeValue = False
		Me.eNezobOrgDoch.IntPlaces = 0
		Me.eNezobOrgDoch.KeepEnabledSelectBox = False
		Me.eNezobOrgDoch.KodDouble = 0.0R
		Me.eNezobOrgDoch.KodInt1 = 0
		Me.eNezobOrgDoch.KodInt2 = 0
		Me.eNezobOrgDoch.KodString1 = Nothing
		Me.eNezobOrgDoch.KodString2 = Nothing
		Me.eNezobOrgDoch.Location = New System.Drawing.Point(409, 198)
		Me.eNezobOrgDoch.MultiLine = False
		Me.eNezobOrgDoch.Name = "eNezobOrgDoch"
		Me.eNezobOrgDoch.NumericValue = False
		Me.eNezobOrgDoch.Size = New System.Drawing.Size(224, 24)
		Me.eNezobOrgDoch.TabIndex = 48
		Me.eNezobOrgDoch.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eNezobOrgDoch.tbText = ""
		Me.eNezobOrgDoch.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eNezobOrgDoch.TextBoxMaxLength = 50
		Me.eNezobOrgDoch.TextBoxWidth = 0
		Me.eNezobOrgDoch.TypeCombo = False
		Me.eNezobOrgDoch.Upper1Char = False
		Me.eNezobOrgDoch.UpperChars = False
		Me.eNezobOrgDoch.VisibleCaption = False
		Me.eNezobOrgDoch.VisibleSelectBox = True
		Me.Label151.Location = New System.Drawing.Point(8, 198)
		Me.Label151.Name = "Label151"
		Me.Label151.Size = New System.Drawing.Size(384, 20)
		Me.Label151.TabIndex = 47
		Me.Label151.Text = "Pri hromadnom spracovaní dochádzky nespracovať org. útvary"
		Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.GroupBox6.Controls.Add(Me.opSumarPrerUzavZoz)
		Me.GroupBox6.Controls.Add(Me.opSumarPrerUzavInd)
		Me.GroupBox6.Controls.Add(Me.gridSumarPrerUzav)
		Me.GroupBox6.Location = New System.Drawing.Point(8, 16)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.Size = New System.Drawing.Size(625, 176)
		Me.GroupBox6.TabIndex = 39
		Me.GroupBox6.TabStop = False
		Me.GroupBox6.Text = "Sumarizácia a zobrazenie trvania prerušení z uzávierok za aktuálny rok"
		Me.opSumarPrerUzavZoz.Location = New System.Drawing.Point(16, 40)
		Me.opSumarPrerUzavZoz.Name = "opSumarPrerUzavZoz"
		Me.opSumarPrerUzavZoz.Size = New System.Drawing.Size(600, 20)
		Me.opSumarPrerUzavZoz.TabIndex = 38
		Me.opSumarPrerUzavZoz.Text = "Sledovanie trvania prerušení zo zoznamu"
		Me.opSumarPrerUzavInd.Location = New System.Drawing.Point(16, 18)
		Me.opSumarPrerUzavInd.Name = "opSumarPrerUzavInd"
		Me.opSumarPrerUzavInd.Size = New System.Drawing.Size(600, 20)
		Me.opSumarPrerUzavInd.TabIndex = 37
		Me.opSumarPrerUzavInd.Text = "Sledovanie trvania vybraných prerušení zadaných individuálne pre každého zamestna" &
	"nca"
		Me.gridSumarPrerUzav.AllowGridSorting = True
		Me.gridSumarPrerUzav.EnableMultiSelection = False
		Me.gridSumarPrerUzav.GridHeight = 193
		Me.gridSumarPrerUzav.GridOnly = False
		Me.gridSumarPrerUzav.Location = New System.Drawing.Point(72, 64)
		Me.gridSumarPrerUzav.MasterOnly = True
		Me.gridSumarPrerUzav.Name = "gridSumarPrerUzav"
		Me.gridSumarPrerUzav.Size = New System.Drawing.Size(384, 96)
		Me.gridSumarPrerUzav.TabIndex = 36
		Me.gridSumarPrerUzav.Tag = Nothing
		Me.gridSumarPrerUzav.Tag2 = Nothing
		Me.gridSumarPrerUzav.ZapnutyFilter = False
		Me.tabZobr2.Controls.Add(Me.eNezobOrgPrit)
		Me.tabZobr2.Controls.Add(Me.Label109)
		Me.tabZobr2.Controls.Add(Me.GroupBox3)
		Me.tabZobr2.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr2.Name = "tabZobr2"
		Me.tabZobr2.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr2.TabIndex = 1
		Me.tabZobr2.Text = "Prehľad prítomnosti"
		Me.eNezobOrgPrit.Caption = ""
		Me.eNezobOrgPrit.DecimalPlaces = 0
		Me.eNezobOrgPrit.EnableEdit = True
		Me.eNezobOrgPrit.EnableNegativeValue = False
		Me.eNezobOrgPrit.IntPlaces = 0
		Me.eNezobOrgPrit.KeepEnabledSelectBox = False
		Me.eNezobOrgPrit.KodDouble = 0.0R
		Me.eNezobOrgPrit.KodInt1 = 0
		Me.eNezobOrgPrit.KodInt2 = 0
		Me.eNezobOrgPrit.KodString1 = Nothing
		Me.eNezobOrgPrit.KodString2 = Nothing
		Me.eNezobOrgPrit.Location = New System.Drawing.Point(279, 373)
		Me.eNezobOrgPrit.MultiLine = False
		Me.eNezobOrgPrit.Name = "eNezobOrgPrit"
		Me.eNezobOrgPrit.NumericValue = False
		Me.eNezobOrgPrit.Size = New System.Drawing.Size(224, 24)
		Me.eNezobOrgPrit.TabIndex = 46
		Me.eNezobOrgPrit.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eNezobOrgPrit.tbText = ""
		Me.eNezobOrgPrit.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eNezobOrgPrit.TextBoxMaxLength = 50
		Me.eNezobOrgPrit.TextBoxWidth = 0
		Me.eNezobOrgPrit.TypeCombo = False
		Me.eNezobOrgPrit.Upper1Char = False
		Me.eNezobOrgPrit.UpperChars = False
		Me.eNezobOrgPrit.VisibleCaption = False
		Me.eNezobOrgPrit.VisibleSelectBox = True
		Me.Label109.Location = New System.Drawing.Point(15, 373)
		Me.Label109.Name = "Label109"
		Me.Label109.Size = New System.Drawing.Size(280, 20)
		Me.Label109.TabIndex = 45
		Me.Label109.Text = "Nezobrazované org. útvary"
		Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.GroupBox3.Controls.Add(Me.chkPritLenPritNepritVed)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrPrerus)
		Me.GroupBox3.Controls.Add(Me.chkPritLenPritNeprit)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrSkup)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrOrg)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrVedInOt)
		Me.GroupBox3.Controls.Add(Me.chkPritVedLenPodr)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrPrCinn)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrPodlaVyh)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrTel)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrOsCislo)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrSnimac)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrZamZak)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrNeakt)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrZamInOt)
		Me.GroupBox3.Controls.Add(Me.chkPritZobrNepDoby)
		Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(625, 359)
		Me.GroupBox3.TabIndex = 38
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Prehľad prítomnosti"
		Me.chkPritLenPritNepritVed.Location = New System.Drawing.Point(16, 296)
		Me.chkPritLenPritNepritVed.Name = "chkPritLenPritNepritVed"
		Me.chkPritLenPritNepritVed.Size = New System.Drawing.Size(592, 20)
		Me.chkPritLenPritNepritVed.TabIndex = 39
		Me.chkPritLenPritNepritVed.Text = "Pre prístup s právom 'Vedúci' nezobrazovať dôvod neprítomnosti na pracovisku"
		Me.chkPritZobrPrerus.Location = New System.Drawing.Point(16, 316)
		Me.chkPritZobrPrerus.Name = "chkPritZobrPrerus"
		Me.chkPritZobrPrerus.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrPrerus.TabIndex = 38
		Me.chkPritZobrPrerus.Text = "Zobraziť zaevidované prerušenia"
		Me.chkPritLenPritNeprit.Location = New System.Drawing.Point(16, 276)
		Me.chkPritLenPritNeprit.Name = "chkPritLenPritNeprit"
		Me.chkPritLenPritNeprit.Size = New System.Drawing.Size(592, 20)
		Me.chkPritLenPritNeprit.TabIndex = 37
		Me.chkPritLenPritNeprit.Text = "Pre prístup s právom 'Zamestnanec' nezobrazovať dôvod neprítomnosti na pracovisku"
		Me.chkPritZobrSkup.Location = New System.Drawing.Point(16, 136)
		Me.chkPritZobrSkup.Name = "chkPritZobrSkup"
		Me.chkPritZobrSkup.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrSkup.TabIndex = 36
		Me.chkPritZobrSkup.Text = "Zobraziť skupinu"
		Me.chkPritZobrOrg.Location = New System.Drawing.Point(16, 116)
		Me.chkPritZobrOrg.Name = "chkPritZobrOrg"
		Me.chkPritZobrOrg.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrOrg.TabIndex = 35
		Me.chkPritZobrOrg.Text = "Zobraziť organizačný útvar"
		Me.chkPritZobrVedInOt.Location = New System.Drawing.Point(16, 256)
		Me.chkPritZobrVedInOt.Name = "chkPritZobrVedInOt"
		Me.chkPritZobrVedInOt.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrVedInOt.TabIndex = 34
		Me.chkPritZobrVedInOt.Text = "Pre prístup s právom 'Vedúci' zobrazovať čas príchodu a odchodu"
		Me.chkPritVedLenPodr.Location = New System.Drawing.Point(16, 216)
		Me.chkPritVedLenPodr.Name = "chkPritVedLenPodr"
		Me.chkPritVedLenPodr.Size = New System.Drawing.Size(592, 20)
		Me.chkPritVedLenPodr.TabIndex = 33
		Me.chkPritVedLenPodr.Text = "Zobraziť pre vedúcich len podriadených zamestnancov"
		Me.chkPritZobrPrCinn.Enabled = False
		Me.chkPritZobrPrCinn.Location = New System.Drawing.Point(16, 196)
		Me.chkPritZobrPrCinn.Name = "chkPritZobrPrCinn"
		Me.chkPritZobrPrCinn.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrPrCinn.TabIndex = 32
		Me.chkPritZobrPrCinn.Text = "Zobraziť pracovnú činnosť"
		Me.chkPritZobrPodlaVyh.Location = New System.Drawing.Point(16, 76)
		Me.chkPritZobrPodlaVyh.Name = "chkPritZobrPodlaVyh"
		Me.chkPritZobrPodlaVyh.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrPodlaVyh.TabIndex = 31
		Me.chkPritZobrPodlaVyh.Text = "Zobraziť stav podľa parametra vyhodnotenia dochádzky z určených terminálov pre j" &
	"ednotlivých zamestnancov"
		Me.chkPritZobrTel.Location = New System.Drawing.Point(16, 176)
		Me.chkPritZobrTel.Name = "chkPritZobrTel"
		Me.chkPritZobrTel.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrTel.TabIndex = 30
		Me.chkPritZobrTel.Text = "Zobraziť telefón"
		Me.chkPritZobrOsCislo.Location = New System.Drawing.Point(16, 156)
		Me.chkPritZobrOsCislo.Name = "chkPritZobrOsCislo"
		Me.chkPritZobrOsCislo.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrOsCislo.TabIndex = 29
		Me.chkPritZobrOsCislo.Text = "Zobraziť osobné číslo"
		Me.chkPritZobrSnimac.Location = New System.Drawing.Point(16, 96)
		Me.chkPritZobrSnimac.Name = "chkPritZobrSnimac"
		Me.chkPritZobrSnimac.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrSnimac.TabIndex = 28
		Me.chkPritZobrSnimac.Text = "Zobraziť identifikátor snímacieho terminálu"
		Me.chkPritZobrZamZak.Location = New System.Drawing.Point(16, 16)
		Me.chkPritZobrZamZak.Name = "chkPritZobrZamZak"
		Me.chkPritZobrZamZak.Size = New System.Drawing.Size(488, 20)
		Me.chkPritZobrZamZak.TabIndex = 27
		Me.chkPritZobrZamZak.Text = "Zakázaný prístup k oknu prehľadu prítomnosti pre prístup s právom 'Zamestnanec'"
		Me.chkPritZobrNeakt.Location = New System.Drawing.Point(16, 36)
		Me.chkPritZobrNeakt.Name = "chkPritZobrNeakt"
		Me.chkPritZobrNeakt.Size = New System.Drawing.Size(432, 20)
		Me.chkPritZobrNeakt.TabIndex = 24
		Me.chkPritZobrNeakt.Text = "Zobrazovať aj zamestnancov, ktorým sa nespracuváva dochádzka"
		Me.chkPritZobrZamInOt.Location = New System.Drawing.Point(16, 236)
		Me.chkPritZobrZamInOt.Name = "chkPritZobrZamInOt"
		Me.chkPritZobrZamInOt.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrZamInOt.TabIndex = 26
		Me.chkPritZobrZamInOt.Text = "Pre prístup s právom 'Zamestnanec' zobrazovať čas príchodu a odchodu"
		Me.chkPritZobrNepDoby.Location = New System.Drawing.Point(16, 56)
		Me.chkPritZobrNepDoby.Name = "chkPritZobrNepDoby"
		Me.chkPritZobrNepDoby.Size = New System.Drawing.Size(592, 20)
		Me.chkPritZobrNepDoby.TabIndex = 25
		Me.chkPritZobrNepDoby.Text = "Pri neprítomných zamestnancoch rozlišovať neprítomnosť podľa priradenej pracovnej" &
	" doby"
		Me.tabZobr3.Controls.Add(Me.chkOknoNadcasUzav)
		Me.tabZobr3.Controls.Add(Me.chkZobrazSledNadcas)
		Me.tabZobr3.Controls.Add(Me.GroupBox40)
		Me.tabZobr3.Controls.Add(Me.chkZobrazPocPrerVKor)
		Me.tabZobr3.Controls.Add(Me.chkZobrazRozpisNeod)
		Me.tabZobr3.Controls.Add(Me.chkZobrazUpozChyby)
		Me.tabZobr3.Controls.Add(Me.chkOknoNadcasPlusMiMes)
		Me.tabZobr3.Controls.Add(Me.GroupBox30)
		Me.tabZobr3.Controls.Add(Me.chkZobrazSumPoPripl)
		Me.tabZobr3.Controls.Add(Me.GroupBox26)
		Me.tabZobr3.Controls.Add(Me.GroupBox9)
		Me.tabZobr3.Controls.Add(Me.chkOknoNadcasNV)
		Me.tabZobr3.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr3.Name = "tabZobr3"
		Me.tabZobr3.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr3.TabIndex = 2
		Me.tabZobr3.Text = "Spracovanie dochádzky 1"
		Me.chkOknoNadcasUzav.Location = New System.Drawing.Point(16, 216)
		Me.chkOknoNadcasUzav.Name = "chkOknoNadcasUzav"
		Me.chkOknoNadcasUzav.Size = New System.Drawing.Size(576, 20)
		Me.chkOknoNadcasUzav.TabIndex = 67
		Me.chkOknoNadcasUzav.Text = "Zobrazovať okno spracovania nadčasov pri vytvátraní úzávierky"
		Me.chkZobrazSledNadcas.Location = New System.Drawing.Point(16, 319)
		Me.chkZobrazSledNadcas.Name = "chkZobrazSledNadcas"
		Me.chkZobrazSledNadcas.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazSledNadcas.TabIndex = 66
		Me.chkZobrazSledNadcas.Text = "Zobrazovať možnosť sledovania nadčasov pre zamestnanca"
		Me.GroupBox40.Controls.Add(Me.chkZobrazOknoKorPripl)
		Me.GroupBox40.Location = New System.Drawing.Point(8, 439)
		Me.GroupBox40.Name = "GroupBox40"
		Me.GroupBox40.Size = New System.Drawing.Size(625, 49)
		Me.GroupBox40.TabIndex = 65
		Me.GroupBox40.TabStop = False
		Me.GroupBox40.Text = "Korekcie príplatkov"
		Me.chkZobrazOknoKorPripl.Location = New System.Drawing.Point(16, 19)
		Me.chkZobrazOknoKorPripl.Name = "chkZobrazOknoKorPripl"
		Me.chkZobrazOknoKorPripl.Size = New System.Drawing.Size(568, 20)
		Me.chkZobrazOknoKorPripl.TabIndex = 38
		Me.chkZobrazOknoKorPripl.Text = "Zobraziť samostatné okno pre korekcie príplatkov"
		Me.chkZobrazPocPrerVKor.Location = New System.Drawing.Point(16, 176)
		Me.chkZobrazPocPrerVKor.Name = "chkZobrazPocPrerVKor"
		Me.chkZobrazPocPrerVKor.Size = New System.Drawing.Size(576, 20)
		Me.chkZobrazPocPrerVKor.TabIndex = 64
		Me.chkZobrazPocPrerVKor.Text = "Zobrazovať počet prerušení v príznaku korekcie (ak viac ako dve prerušenia)"
		Me.chkZobrazRozpisNeod.Location = New System.Drawing.Point(16, 297)
		Me.chkZobrazRozpisNeod.Name = "chkZobrazRozpisNeod"
		Me.chkZobrazRozpisNeod.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazRozpisNeod.TabIndex = 63
		Me.chkZobrazRozpisNeod.Text = "Zobrazovať trvanie intervalov neodpracovaných prerušení"
		Me.chkZobrazUpozChyby.Location = New System.Drawing.Point(16, 277)
		Me.chkZobrazUpozChyby.Name = "chkZobrazUpozChyby"
		Me.chkZobrazUpozChyby.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazUpozChyby.TabIndex = 62
		Me.chkZobrazUpozChyby.Text = "Zobrazovať upozorňujúce tlačidlo na chybné vyhodnotenia"
		Me.chkOknoNadcasPlusMiMes.Location = New System.Drawing.Point(16, 237)
		Me.chkOknoNadcasPlusMiMes.Name = "chkOknoNadcasPlusMiMes"
		Me.chkOknoNadcasPlusMiMes.Size = New System.Drawing.Size(576, 20)
		Me.chkOknoNadcasPlusMiMes.TabIndex = 61
		Me.chkOknoNadcasPlusMiMes.Text = "V okne spracovania nadčasov zobraziť voľbu pre prípočítanie nadčasu z minulého me" &
	"siaca"
		Me.GroupBox30.Controls.Add(Me.chkUzaZobrUzav)
		Me.GroupBox30.Controls.Add(Me.chkUzaZobrProt)
		Me.GroupBox30.Location = New System.Drawing.Point(8, 369)
		Me.GroupBox30.Name = "GroupBox30"
		Me.GroupBox30.Size = New System.Drawing.Size(625, 64)
		Me.GroupBox30.TabIndex = 60
		Me.GroupBox30.TabStop = False
		Me.GroupBox30.Text = "Vytvorenie uzávierky"
		Me.chkUzaZobrUzav.Location = New System.Drawing.Point(16, 36)
		Me.chkUzaZobrUzav.Name = "chkUzaZobrUzav"
		Me.chkUzaZobrUzav.Size = New System.Drawing.Size(496, 20)
		Me.chkUzaZobrUzav.TabIndex = 38
		Me.chkUzaZobrUzav.Text = "Po vytvorení uzávierky zobraziť okno detailu uzávierky"
		Me.chkUzaZobrProt.Location = New System.Drawing.Point(16, 16)
		Me.chkUzaZobrProt.Name = "chkUzaZobrProt"
		Me.chkUzaZobrProt.Size = New System.Drawing.Size(496, 20)
		Me.chkUzaZobrProt.TabIndex = 37
		Me.chkUzaZobrProt.Text = "Po vytvorení uzávierky zobraziť okno protokolu"
		Me.chkZobrazSumPoPripl.Location = New System.Drawing.Point(16, 257)
		Me.chkZobrazSumPoPripl.Name = "chkZobrazSumPoPripl"
		Me.chkZobrazSumPoPripl.Size = New System.Drawing.Size(576, 20)
		Me.chkZobrazSumPoPripl.TabIndex = 59
		Me.chkZobrazSumPoPripl.Text = "Zobrazovať vyhodnotenie popoludňajšieho príplatku"
		Me.GroupBox26.Controls.Add(Me.opFilterDoch1)
		Me.GroupBox26.Controls.Add(Me.opFilterDoch0)
		Me.GroupBox26.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox26.Name = "GroupBox26"
		Me.GroupBox26.Size = New System.Drawing.Size(625, 48)
		Me.GroupBox26.TabIndex = 37
		Me.GroupBox26.TabStop = False
		Me.GroupBox26.Text = "Okno filtra spracovania dochádzky"
		Me.opFilterDoch1.Location = New System.Drawing.Point(224, 16)
		Me.opFilterDoch1.Name = "opFilterDoch1"
		Me.opFilterDoch1.Size = New System.Drawing.Size(384, 20)
		Me.opFilterDoch1.TabIndex = 1
		Me.opFilterDoch1.Text = "Okno zo zoznamom zamestnancov, org. útvarov, resp. skupín"
		Me.opFilterDoch0.Checked = True
		Me.opFilterDoch0.Location = New System.Drawing.Point(16, 16)
		Me.opFilterDoch0.Name = "opFilterDoch0"
		Me.opFilterDoch0.Size = New System.Drawing.Size(184, 20)
		Me.opFilterDoch0.TabIndex = 0
		Me.opFilterDoch0.TabStop = True
		Me.opFilterDoch0.Text = "Štandardné okno "
		Me.GroupBox9.Controls.Add(Me.chkZobrazNadcas2)
		Me.GroupBox9.Controls.Add(Me.chkZobrazNadcasNV)
		Me.GroupBox9.Controls.Add(Me.chkZobrazOdprBezNadc)
		Me.GroupBox9.Controls.Add(Me.chkZobrazUzav)
		Me.GroupBox9.Location = New System.Drawing.Point(8, 64)
		Me.GroupBox9.Name = "GroupBox9"
		Me.GroupBox9.Size = New System.Drawing.Size(625, 100)
		Me.GroupBox9.TabIndex = 40
		Me.GroupBox9.TabStop = False
		Me.GroupBox9.Text = "Spracovanie dochádzky - záložka Vyhodnotenie dochádzky"
		Me.chkZobrazNadcas2.Location = New System.Drawing.Point(16, 76)
		Me.chkZobrazNadcas2.Name = "chkZobrazNadcas2"
		Me.chkZobrazNadcas2.Size = New System.Drawing.Size(552, 20)
		Me.chkZobrazNadcas2.TabIndex = 40
		Me.chkZobrazNadcas2.Text = "Zobraziť celkový nadčas za mesiac a prenos nadčasu z predchádzajúceho obdobia"
		Me.chkZobrazNadcasNV.Location = New System.Drawing.Point(16, 56)
		Me.chkZobrazNadcasNV.Name = "chkZobrazNadcasNV"
		Me.chkZobrazNadcasNV.Size = New System.Drawing.Size(496, 20)
		Me.chkZobrazNadcasNV.TabIndex = 39
		Me.chkZobrazNadcasNV.Text = "Zobraziť odpracované hodiny a nadčas za mesiac vrátane náhradného voľna"
		Me.chkZobrazOdprBezNadc.Location = New System.Drawing.Point(16, 36)
		Me.chkZobrazOdprBezNadc.Name = "chkZobrazOdprBezNadc"
		Me.chkZobrazOdprBezNadc.Size = New System.Drawing.Size(496, 20)
		Me.chkZobrazOdprBezNadc.TabIndex = 38
		Me.chkZobrazOdprBezNadc.Text = "Zobraziť a tlačiť odpracovanú dobu bez nadčasu "
		Me.chkZobrazUzav.Location = New System.Drawing.Point(16, 16)
		Me.chkZobrazUzav.Name = "chkZobrazUzav"
		Me.chkZobrazUzav.Size = New System.Drawing.Size(496, 20)
		Me.chkZobrazUzav.TabIndex = 37
		Me.chkZobrazUzav.Text = "Zobraziť údaje z uzávierky pre aktuálne obdobie"
		Me.chkOknoNadcasNV.Location = New System.Drawing.Point(16, 196)
		Me.chkOknoNadcasNV.Name = "chkOknoNadcasNV"
		Me.chkOknoNadcasNV.Size = New System.Drawing.Size(576, 20)
		Me.chkOknoNadcasNV.TabIndex = 58
		Me.chkOknoNadcasNV.Text = "Zobrazovať okno spracovania nadčasov s údajmi o čerpaní náhradného voľna v danom m" &
	"esiaci"
		Me.tabZobr5.Controls.Add(Me.GroupBox4)
		Me.tabZobr5.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr5.Name = "tabZobr5"
		Me.tabZobr5.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr5.TabIndex = 4
		Me.tabZobr5.Text = "Spracovanie dochádzky 2"
		Me.GroupBox4.Controls.Add(Me.chkZobrazPovDoba)
		Me.GroupBox4.Controls.Add(Me.eKorDobyMenuDoby)
		Me.GroupBox4.Controls.Add(Me.Label168)
		Me.GroupBox4.Controls.Add(Me.chkKorDobyMenuKal)
		Me.GroupBox4.Controls.Add(Me.Panel1)
		Me.GroupBox4.Controls.Add(Me.chkCasInLenOdprac)
		Me.GroupBox4.Controls.Add(Me.chkZobrazNeod)
		Me.GroupBox4.Controls.Add(Me.chkZobrTrvanieSv)
		Me.GroupBox4.Controls.Add(Me.chkAutDochZobrInOt)
		Me.GroupBox4.Controls.Add(Me.chkZobrazPMKD)
		Me.GroupBox4.Controls.Add(Me.chkZobrazOdpr3)
		Me.GroupBox4.Controls.Add(Me.chkZobrazOdpr2)
		Me.GroupBox4.Controls.Add(Me.chkZobrazNahr)
		Me.GroupBox4.Controls.Add(Me.chkZobrazOdpr1)
		Me.GroupBox4.Controls.Add(Me.chkZobrazMZ)
		Me.GroupBox4.Controls.Add(Me.chkZobrazNoPripl)
		Me.GroupBox4.Controls.Add(Me.chkManualEvid)
		Me.GroupBox4.Controls.Add(Me.chkZobrazPoPripl)
		Me.GroupBox4.Controls.Add(Me.chkZobrazOdpracPrac)
		Me.GroupBox4.Controls.Add(Me.chkZobrazNadRozd)
		Me.GroupBox4.Controls.Add(Me.chkUpozNevyhPoslPrer)
		Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(736, 480)
		Me.GroupBox4.TabIndex = 39
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Spracovanie dochádzky - záložka Denný prehľad"
		Me.chkZobrazPovDoba.Location = New System.Drawing.Point(16, 411)
		Me.chkZobrazPovDoba.Name = "chkZobrazPovDoba"
		Me.chkZobrazPovDoba.Size = New System.Drawing.Size(672, 20)
		Me.chkZobrazPovDoba.TabIndex = 215
		Me.chkZobrazPovDoba.Text = "Zobraziť v dennom prehľade pri automatickom priraďovaní pracovných dôb aj pôvodnú" &
	" dobu podľa kalendára"
		Me.eKorDobyMenuDoby.Caption = ""
		Me.eKorDobyMenuDoby.DecimalPlaces = 0
		Me.eKorDobyMenuDoby.EnableEdit = True
		Me.eKorDobyMenuDoby.EnableNegativeValue = False
		Me.eKorDobyMenuDoby.IntPlaces = 0
		Me.eKorDobyMenuDoby.KeepEnabledSelectBox = True
		Me.eKorDobyMenuDoby.KodDouble = 0.0R
		Me.eKorDobyMenuDoby.KodInt1 = 0
		Me.eKorDobyMenuDoby.KodInt2 = 0
		Me.eKorDobyMenuDoby.KodString1 = Nothing
		Me.eKorDobyMenuDoby.KodString2 = Nothing
		Me.eKorDobyMenuDoby.Location = New System.Drawing.Point(332, 388)
		Me.eKorDobyMenuDoby.MultiLine = False
		Me.eKorDobyMenuDoby.Name = "eKorDobyMenuDoby"
		Me.eKorDobyMenuDoby.NumericValue = False
		Me.eKorDobyMenuDoby.Size = New System.Drawing.Size(341, 24)
		Me.eKorDobyMenuDoby.TabIndex = 214
		Me.eKorDobyMenuDoby.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eKorDobyMenuDoby.tbText = ""
		Me.eKorDobyMenuDoby.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eKorDobyMenuDoby.TextBoxMaxLength = 10
		Me.eKorDobyMenuDoby.TextBoxWidth = 0
		Me.eKorDobyMenuDoby.TypeCombo = False
		Me.eKorDobyMenuDoby.Upper1Char = False
		Me.eKorDobyMenuDoby.UpperChars = False
		Me.eKorDobyMenuDoby.VisibleCaption = False
		Me.eKorDobyMenuDoby.VisibleSelectBox = True
		Me.Label168.Location = New System.Drawing.Point(48, 388)
		Me.Label168.Name = "Label168"
		Me.Label168.Size = New System.Drawing.Size(262, 20)
		Me.Label168.TabIndex = 213
		Me.Label168.Text = "V hlavnej ponuke vždy zobraziť pracovné doby"
		Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkKorDobyMenuKal.Location = New System.Drawing.Point(16, 370)
		Me.chkKorDobyMenuKal.Name = "chkKorDobyMenuKal"
		Me.chkKorDobyMenuKal.Size = New System.Drawing.Size(592, 20)
		Me.chkKorDobyMenuKal.TabIndex = 58
		Me.chkKorDobyMenuKal.Text = "Pri korekcii pracovnej doby zobraziť zoznam pracovných dôb v menu podľa pracovnéh" &
	"o kalendára"
		Me.Panel1.Controls.Add(Me.Label134)
		Me.Panel1.Controls.Add(Me.opZobrazMZvSoNe)
		Me.Panel1.Controls.Add(Me.opZobrazMZvPp)
		Me.Panel1.Location = New System.Drawing.Point(32, 95)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(568, 30)
		Me.Panel1.TabIndex = 58
		Me.Label134.Location = New System.Drawing.Point(16, 8)
		Me.Label134.Name = "Label134"
		Me.Label134.Size = New System.Drawing.Size(136, 16)
		Me.Label134.TabIndex = 2
		Me.Label134.Text = "Sviatky a "
		Me.opZobrazMZvSoNe.Enabled = False
		Me.opZobrazMZvSoNe.Location = New System.Drawing.Point(352, 6)
		Me.opZobrazMZvSoNe.Name = "opZobrazMZvSoNe"
		Me.opZobrazMZvSoNe.Size = New System.Drawing.Size(176, 16)
		Me.opZobrazMZvSoNe.TabIndex = 1
		Me.opZobrazMZvSoNe.Text = "Zvlášť soboty a nedele"
		Me.opZobrazMZvPp.Checked = True
		Me.opZobrazMZvPp.Location = New System.Drawing.Point(152, 6)
		Me.opZobrazMZvPp.Name = "opZobrazMZvPp"
		Me.opZobrazMZvPp.Size = New System.Drawing.Size(176, 16)
		Me.opZobrazMZvPp.TabIndex = 0
		Me.opZobrazMZvPp.TabStop = True
		Me.opZobrazMZvPp.Text = "Dni pracovného pokoja"
		Me.chkCasInLenOdprac.Location = New System.Drawing.Point(16, 350)
		Me.chkCasInLenOdprac.Name = "chkCasInLenOdprac"
		Me.chkCasInLenOdprac.Size = New System.Drawing.Size(592, 20)
		Me.chkCasInLenOdprac.TabIndex = 57
		Me.chkCasInLenOdprac.Text = "Vyhodnotiť čas príchodu len z odpracovaných  prerušení"
		Me.chkZobrazNeod.Location = New System.Drawing.Point(16, 310)
		Me.chkZobrazNeod.Name = "chkZobrazNeod"
		Me.chkZobrazNeod.Size = New System.Drawing.Size(592, 20)
		Me.chkZobrazNeod.TabIndex = 56
		Me.chkZobrazNeod.Text = "Zobraziť sumarizáciu neodpracovaných prerušení"
		Me.chkZobrTrvanieSv.Location = New System.Drawing.Point(16, 330)
		Me.chkZobrTrvanieSv.Name = "chkZobrTrvanieSv"
		Me.chkZobrTrvanieSv.Size = New System.Drawing.Size(592, 20)
		Me.chkZobrTrvanieSv.TabIndex = 55
		Me.chkZobrTrvanieSv.Text = "Umožniť nastavenie trvania sviatku počas dňa"
		Me.chkAutDochZobrInOt.Location = New System.Drawing.Point(16, 290)
		Me.chkAutDochZobrInOt.Name = "chkAutDochZobrInOt"
		Me.chkAutDochZobrInOt.Size = New System.Drawing.Size(592, 20)
		Me.chkAutDochZobrInOt.TabIndex = 54
		Me.chkAutDochZobrInOt.Text = "Pri automaticky vyhodnocovanej dochádzke zobraziť čas príchodu a odchodu"
		Me.chkZobrazPMKD.Location = New System.Drawing.Point(16, 250)
		Me.chkZobrazPMKD.Name = "chkZobrazPMKD"
		Me.chkZobrazPMKD.Size = New System.Drawing.Size(568, 20)
		Me.chkZobrazPMKD.TabIndex = 37
		Me.chkZobrazPMKD.Text = "Zobraziť v dennom prehľade stĺpec sumárneho rozdielu ku dňu"
		Me.chkZobrazOdpr3.Location = New System.Drawing.Point(16, 170)
		Me.chkZobrazOdpr3.Name = "chkZobrazOdpr3"
		Me.chkZobrazOdpr3.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazOdpr3.TabIndex = 10
		Me.chkZobrazOdpr3.Text = "Zobraziť odpracovanú dobu počas dní pracovného pokoja a sviatkov"
		Me.chkZobrazOdpr2.Location = New System.Drawing.Point(16, 150)
		Me.chkZobrazOdpr2.Name = "chkZobrazOdpr2"
		Me.chkZobrazOdpr2.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazOdpr2.TabIndex = 9
		Me.chkZobrazOdpr2.Text = "Zobraziť odpracovanú dobu počas dní sviatkov"
		Me.chkZobrazNahr.Location = New System.Drawing.Point(16, 210)
		Me.chkZobrazNahr.Name = "chkZobrazNahr"
		Me.chkZobrazNahr.Size = New System.Drawing.Size(432, 20)
		Me.chkZobrazNahr.TabIndex = 8
		Me.chkZobrazNahr.Text = "Zobraziť sumár prerušení vyhodnocovaných ako náhrada"
		Me.chkZobrazOdpr1.Location = New System.Drawing.Point(16, 130)
		Me.chkZobrazOdpr1.Name = "chkZobrazOdpr1"
		Me.chkZobrazOdpr1.Size = New System.Drawing.Size(536, 20)
		Me.chkZobrazOdpr1.TabIndex = 7
		Me.chkZobrazOdpr1.Text = "Zobraziť odpracovanú dobu počas dní pracovného pokoja"
		Me.chkZobrazMZ.Location = New System.Drawing.Point(16, 76)
		Me.chkZobrazMZ.Name = "chkZobrazMZ"
		Me.chkZobrazMZ.Size = New System.Drawing.Size(256, 20)
		Me.chkZobrazMZ.TabIndex = 6
		Me.chkZobrazMZ.Text = "Zobraziť vyhodnotenie mzdových zvýhodnení"
		Me.chkZobrazNoPripl.Location = New System.Drawing.Point(16, 56)
		Me.chkZobrazNoPripl.Name = "chkZobrazNoPripl"
		Me.chkZobrazNoPripl.Size = New System.Drawing.Size(256, 20)
		Me.chkZobrazNoPripl.TabIndex = 3
		Me.chkZobrazNoPripl.Text = "Zobraziť vyhodnotenie nočnej práce"
		Me.chkManualEvid.Location = New System.Drawing.Point(16, 16)
		Me.chkManualEvid.Name = "chkManualEvid"
		Me.chkManualEvid.Size = New System.Drawing.Size(384, 20)
		Me.chkManualEvid.TabIndex = 0
		Me.chkManualEvid.Text = "Zobraziť stĺpec s príznakom pre manuálne zaevidované prerušenia"
		Me.chkZobrazPoPripl.Location = New System.Drawing.Point(16, 36)
		Me.chkZobrazPoPripl.Name = "chkZobrazPoPripl"
		Me.chkZobrazPoPripl.Size = New System.Drawing.Size(320, 20)
		Me.chkZobrazPoPripl.TabIndex = 2
		Me.chkZobrazPoPripl.Text = "Zobraziť vyhodnotenie popoludňajšieho príplatku"
		Me.chkZobrazOdpracPrac.Location = New System.Drawing.Point(16, 190)
		Me.chkZobrazOdpracPrac.Name = "chkZobrazOdpracPrac"
		Me.chkZobrazOdpracPrac.Size = New System.Drawing.Size(432, 20)
		Me.chkZobrazOdpracPrac.TabIndex = 5
		Me.chkZobrazOdpracPrac.Text = "Zobraziť čas odpracovaný na pracovisku"
		Me.chkZobrazNadRozd.Location = New System.Drawing.Point(16, 230)
		Me.chkZobrazNadRozd.Name = "chkZobrazNadRozd"
		Me.chkZobrazNadRozd.Size = New System.Drawing.Size(568, 20)
		Me.chkZobrazNadRozd.TabIndex = 36
		Me.chkZobrazNadRozd.Text = "Vždy zobraziť v dennom prehľade aj stĺpec Nadčas a stĺpec rozdielu voči dennému fo" &
	"ndu"
		Me.chkUpozNevyhPoslPrer.Location = New System.Drawing.Point(16, 270)
		Me.chkUpozNevyhPoslPrer.Name = "chkUpozNevyhPoslPrer"
		Me.chkUpozNevyhPoslPrer.Size = New System.Drawing.Size(592, 20)
		Me.chkUpozNevyhPoslPrer.TabIndex = 53
		Me.chkUpozNevyhPoslPrer.Text = "Upozorňovať na nevyhodnotenie posledného prerušenia po ukončení pracovnej doby"
		Me.tabZobr4.Controls.Add(Me.chkZamStrSys)
		Me.tabZobr4.Controls.Add(Me.chkZamFilterSoSprac)
		Me.tabZobr4.Controls.Add(Me.ePrerusZamEditNarok)
		Me.tabZobr4.Controls.Add(Me.Label145)
		Me.tabZobr4.Controls.Add(Me.eNezobOrg)
		Me.tabZobr4.Controls.Add(Me.Label84)
		Me.tabZobr4.Controls.Add(Me.GroupBox29)
		Me.tabZobr4.Controls.Add(Me.chkBezDatVyst)
		Me.tabZobr4.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr4.Name = "tabZobr4"
		Me.tabZobr4.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr4.TabIndex = 3
		Me.tabZobr4.Text = "Evidencia zamestnancov"
		Me.chkZamStrSys.Location = New System.Drawing.Point(16, 235)
		Me.chkZamStrSys.Name = "chkZamStrSys"
		Me.chkZamStrSys.Size = New System.Drawing.Size(608, 20)
		Me.chkZamStrSys.TabIndex = 68
		Me.chkZamStrSys.Text = "Vždy povoliť nastavenia pre stravovací systém"
		Me.chkZamFilterSoSprac.Location = New System.Drawing.Point(16, 209)
		Me.chkZamFilterSoSprac.Name = "chkZamFilterSoSprac"
		Me.chkZamFilterSoSprac.Size = New System.Drawing.Size(608, 20)
		Me.chkZamFilterSoSprac.TabIndex = 67
		Me.chkZamFilterSoSprac.Text = "V okne evidencie zamestnancov štandardne nezobrazovať zamestnancov bez spracovan" &
	"ia dochádzky"
		Me.ePrerusZamEditNarok.Caption = ""
		Me.ePrerusZamEditNarok.DecimalPlaces = 0
		Me.ePrerusZamEditNarok.EnableEdit = True
		Me.ePrerusZamEditNarok.EnableNegativeValue = False
		Me.ePrerusZamEditNarok.IntPlaces = 0
		Me.ePrerusZamEditNarok.KeepEnabledSelectBox = False
		Me.ePrerusZamEditNarok.KodDouble = 0.0R
		Me.ePrerusZamEditNarok.KodInt1 = 0
		Me.ePrerusZamEditNarok.KodInt2 = 0
		Me.ePrerusZamEditNarok.KodString1 = Nothing
		Me.ePrerusZamEditNarok.KodString2 = Nothing
		Me.ePrerusZamEditNarok.Location = New System.Drawing.Point(280, 159)
		Me.ePrerusZamEditNarok.MultiLine = False
		Me.ePrerusZamEditNarok.Name = "ePrerusZamEditNarok"
		Me.ePrerusZamEditNarok.NumericValue = False
		Me.ePrerusZamEditNarok.Size = New System.Drawing.Size(248, 24)
		Me.ePrerusZamEditNarok.TabIndex = 66
		Me.ePrerusZamEditNarok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePrerusZamEditNarok.tbText = ""
		Me.ePrerusZamEditNarok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePrerusZamEditNarok.TextBoxMaxLength = 50
		Me.ePrerusZamEditNarok.TextBoxWidth = 0
		Me.ePrerusZamEditNarok.TypeCombo = False
		Me.ePrerusZamEditNarok.Upper1Char = False
		Me.ePrerusZamEditNarok.UpperChars = False
		Me.ePrerusZamEditNarok.VisibleCaption = False
		Me.ePrerusZamEditNarok.VisibleSelectBox = True
		Me.Label145.Location = New System.Drawing.Point(13, 160)
		Me.Label145.Name = "Label145"
		Me.Label145.Size = New System.Drawing.Size(283, 20)
		Me.Label145.TabIndex = 65
		Me.Label145.Text = "Prerušenia pre evidenciu nárokov prerušení"
		Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.eNezobOrg.AcceptableChars = Nothing
		Me.eNezobOrg.Caption = ""
		Me.eNezobOrg.DecimalPlaces = 0
		Me.eNezobOrg.EnableEdit = True
		Me.eNezobOrg.EnableNegativeValue = False
		Me.eNezobOrg.IntPlaces = 0
		Me.eNezobOrg.KeepEnabledSelectBox = False
		Me.eNezobOrg.KodDouble = 0.0R
		Me.eNezobOrg.KodInt1 = 0
		Me.eNezobOrg.KodInt2 = 0
		Me.eNezobOrg.KodString1 = Nothing
		Me.eNezobOrg.KodString2 = Nothing
		Me.eNezobOrg.Location = New System.Drawing.Point(280, 136)
		Me.eNezobOrg.MultiLine = False
		Me.eNezobOrg.Name = "eNezobOrg"
		Me.eNezobOrg.NumericValue = False
		Me.eNezobOrg.Size = New System.Drawing.Size(224, 24)
		Me.eNezobOrg.TabIndex = 44
		Me.eNezobOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eNezobOrg.tbText = ""
		Me.eNezobOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eNezobOrg.TextBoxMaxLength = 50
		Me.eNezobOrg.TextBoxWidth = 0
		Me.eNezobOrg.TypeCombo = False
		Me.eNezobOrg.Upper1Char = False
		Me.eNezobOrg.UpperChars = False
		Me.eNezobOrg.VisibleCaption = False
		Me.eNezobOrg.VisibleSelectBox = True
		Me.Label84.Location = New System.Drawing.Point(13, 136)
		Me.Label84.Name = "Label84"
		Me.Label84.Size = New System.Drawing.Size(280, 20)
		Me.Label84.TabIndex = 43
		Me.Label84.Text = "Nezobrazované org. útvary v celej aplikácii"
		Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.GroupBox29.Controls.Add(Me.chkZZTol)
		Me.GroupBox29.Controls.Add(Me.chkZZVyh)
		Me.GroupBox29.Controls.Add(Me.chkZZObm)
		Me.GroupBox29.Controls.Add(Me.chkZZVyst)
		Me.GroupBox29.Controls.Add(Me.chkZZNast)
		Me.GroupBox29.Controls.Add(Me.chkZZSkup)
		Me.GroupBox29.Controls.Add(Me.chkZZOrg)
		Me.GroupBox29.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox29.Name = "GroupBox29"
		Me.GroupBox29.Size = New System.Drawing.Size(625, 120)
		Me.GroupBox29.TabIndex = 41
		Me.GroupBox29.TabStop = False
		Me.GroupBox29.Text = "Zobrazené stĺpce v tabuľke"
		Me.chkZZTol.Location = New System.Drawing.Point(40, 84)
		Me.chkZZTol.Name = "chkZZTol"
		Me.chkZZTol.Size = New System.Drawing.Size(184, 20)
		Me.chkZZTol.TabIndex = 37
		Me.chkZZTol.Text = "Tolerancia dochádzky"
		Me.chkZZVyh.Location = New System.Drawing.Point(272, 64)
		Me.chkZZVyh.Name = "chkZZVyh"
		Me.chkZZVyh.Size = New System.Drawing.Size(216, 20)
		Me.chkZZVyh.TabIndex = 36
		Me.chkZZVyh.Text = "Vyhodnotenie dochádzky z terminálov"
		Me.chkZZObm.Location = New System.Drawing.Point(40, 64)
		Me.chkZZObm.Name = "chkZZObm"
		Me.chkZZObm.Size = New System.Drawing.Size(216, 20)
		Me.chkZZObm.TabIndex = 35
		Me.chkZZObm.Text = "Obmedzenie prístupu cez terminály"
		Me.chkZZVyst.Location = New System.Drawing.Point(272, 44)
		Me.chkZZVyst.Name = "chkZZVyst"
		Me.chkZZVyst.Size = New System.Drawing.Size(216, 20)
		Me.chkZZVyst.TabIndex = 34
		Me.chkZZVyst.Text = "Dátum výstupu"
		Me.chkZZNast.Location = New System.Drawing.Point(40, 44)
		Me.chkZZNast.Name = "chkZZNast"
		Me.chkZZNast.Size = New System.Drawing.Size(216, 20)
		Me.chkZZNast.TabIndex = 33
		Me.chkZZNast.Text = "Dátum nástupu"
		Me.chkZZSkup.Location = New System.Drawing.Point(272, 24)
		Me.chkZZSkup.Name = "chkZZSkup"
		Me.chkZZSkup.Size = New System.Drawing.Size(216, 20)
		Me.chkZZSkup.TabIndex = 32
		Me.chkZZSkup.Text = "Skupina"
		Me.chkZZOrg.Location = New System.Drawing.Point(40, 24)
		Me.chkZZOrg.Name = "chkZZOrg"
		Me.chkZZOrg.Size = New System.Drawing.Size(216, 20)
		Me.chkZZOrg.TabIndex = 31
		Me.chkZZOrg.Text = "Organizačný útvar"
		Me.chkBezDatVyst.Location = New System.Drawing.Point(16, 183)
		Me.chkBezDatVyst.Name = "chkBezDatVyst"
		Me.chkBezDatVyst.Size = New System.Drawing.Size(608, 20)
		Me.chkBezDatVyst.TabIndex = 25
		Me.chkBezDatVyst.Text = "V okne evidencie zamestnancov štandardne nezobrazovať zamestnancov so zaevidovaný" &
	"m dátumom výstupu"
		Me.tabZobr6.Controls.Add(Me.GroupBox35)
		Me.tabZobr6.Location = New System.Drawing.Point(4, 40)
		Me.tabZobr6.Name = "tabZobr6"
		Me.tabZobr6.Size = New System.Drawing.Size(756, 491)
		Me.tabZobr6.TabIndex = 5
		Me.tabZobr6.Text = "Infopanel"
		Me.GroupBox35.Controls.Add(Me.chkIP5PrepDni)
		Me.GroupBox35.Controls.Add(Me.ePrerusIP6)
		Me.GroupBox35.Controls.Add(Me.Label131)
		Me.GroupBox35.Controls.Add(Me.cmdFarbaIPpoz)
		Me.GroupBox35.Controls.Add(Me.lblFarbaIPpozf)
		Me.GroupBox35.Controls.Add(Me.lblFarbaIPpoz)
		Me.GroupBox35.Controls.Add(Me.cmdFarbaIPpis)
		Me.GroupBox35.Controls.Add(Me.lblFarbaIPpisf)
		Me.GroupBox35.Controls.Add(Me.lblFarbaIPpis)
		Me.GroupBox35.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox35.Name = "GroupBox35"
		Me.GroupBox35.Size = New System.Drawing.Size(736, 162)
		Me.GroupBox35.TabIndex = 1
		Me.GroupBox35.TabStop = False
		Me.GroupBox35.Text = "Infopanel 5 a 6"
		Me.chkIP5PrepDni.AutoSize = True
		Me.chkIP5PrepDni.Location = New System.Drawing.Point(19, 92)
		Me.chkIP5PrepDni.Name = "chkIP5PrepDni"
		Me.chkIP5PrepDni.Size = New System.Drawing.Size(306, 17)
		Me.chkIP5PrepDni.TabIndex = 5
		Me.chkIP5PrepDni.Text = "Prepočet čerpania a nárokov prerušení na dni (Infopanel 5)"
		Me.chkIP5PrepDni.UseVisualStyleBackColor = True
		Me.ePrerusIP6.AcceptableChars = Nothing
		Me.ePrerusIP6.Caption = ""
		Me.ePrerusIP6.DecimalPlaces = 0
		Me.ePrerusIP6.EnableEdit = True
		Me.ePrerusIP6.EnableNegativeValue = False
		Me.ePrerusIP6.IntPlaces = 0
		Me.ePrerusIP6.KeepEnabledSelectBox = False
		Me.ePrerusIP6.KodDouble = 0.0R
		Me.ePrerusIP6.KodInt1 = 0
		Me.ePrerusIP6.KodInt2 = 0
		Me.ePrerusIP6.KodString1 = Nothing
		Me.ePrerusIP6.KodString2 = Nothing
		Me.ePrerusIP6.Location = New System.Drawing.Point(360, 56)
		Me.ePrerusIP6.MultiLine = False
		Me.ePrerusIP6.Name = "ePrerusIP6"
		Me.ePrerusIP6.NumericValue = False
		Me.ePrerusIP6.Size = New System.Drawing.Size(232, 24)
		Me.ePrerusIP6.TabIndex = 4
		Me.ePrerusIP6.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePrerusIP6.tbText = ""
		Me.ePrerusIP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePrerusIP6.TextBoxMaxLength = 32767
		Me.ePrerusIP6.TextBoxWidth = 0
		Me.ePrerusIP6.TypeCombo = False
		Me.ePrerusIP6.Upper1Char = False
		Me.ePrerusIP6.UpperChars = False
		Me.ePrerusIP6.VisibleCaption = False
		Me.ePrerusIP6.VisibleSelectBox = True
		Me.Label131.Location = New System.Drawing.Point(16, 56)
	End Sub
#End Region

End Class
