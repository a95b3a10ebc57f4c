Option Strict Off
Option Explicit On

Partial Public Class frmNastavenia
	Inherits AfrmOkZrusit
	
	
	
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		
		Me.chkPDPruzLenJadro.Text = "Pri pružnej dobe zaevidované len v intervale povinnej prítomnosti"
		'
		'ePDPocasDna
		'
		Me.ePDPocasDna.AcceptableChars = Nothing
		Me.ePDPocasDna.Caption = ""
		Me.ePDPocasDna.DecimalPlaces = 0
		Me.ePDPocasDna.EnableEdit = True
		Me.ePDPocasDna.EnableNegativeValue = False
		Me.ePDPocasDna.IntPlaces = 0
		Me.ePDPocasDna.KeepEnabledSelectBox = False
		Me.ePDPocasDna.KodDouble = 0.0R
		Me.ePDPocasDna.KodInt1 = 0
		Me.ePDPocasDna.KodInt2 = 0
		Me.ePDPocasDna.KodString1 = Nothing
		Me.ePDPocasDna.KodString2 = Nothing
		Me.ePDPocasDna.Location = New System.Drawing.Point(424, 199)
		Me.ePDPocasDna.MultiLine = False
		Me.ePDPocasDna.Name = "ePDPocasDna"
		Me.ePDPocasDna.NumericValue = False
		Me.ePDPocasDna.Size = New System.Drawing.Size(192, 24)
		Me.ePDPocasDna.TabIndex = 31
		Me.ePDPocasDna.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePDPocasDna.tbText = ""
		Me.ePDPocasDna.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePDPocasDna.TextBoxMaxLength = 50
		Me.ePDPocasDna.TextBoxWidth = 0
		Me.ePDPocasDna.TypeCombo = False
		Me.ePDPocasDna.Upper1Char = False
		Me.ePDPocasDna.UpperChars = False
		Me.ePDPocasDna.VisibleCaption = False
		Me.ePDPocasDna.VisibleSelectBox = True
		'
		'Label90
		'
		Me.Label90.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label90.Location = New System.Drawing.Point(8, 199)
		Me.Label90.Name = "Label90"
		Me.Label90.Size = New System.Drawing.Size(424, 20)
		Me.Label90.TabIndex = 32
		Me.Label90.Text = "Vyhodotiť ako poldenné medzi prerušením a príchodom počas dňa"
		Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkCDJadroPruzOdpPres
		'
		Me.chkCDJadroPruzOdpPres.Location = New System.Drawing.Point(72, 129)
		Me.chkCDJadroPruzOdpPres.Name = "chkCDJadroPruzOdpPres"
		Me.chkCDJadroPruzOdpPres.Size = New System.Drawing.Size(512, 20)
		Me.chkCDJadroPruzOdpPres.TabIndex = 30
		Me.chkCDJadroPruzOdpPres.Text = "Odpočítať od dĺžky intervalu povinnej prítomnosti trvanie povinnej prestávky"
		'
		'ePDInOut
		'
		Me.ePDInOut.Caption = ""
		Me.ePDInOut.DecimalPlaces = 0
		Me.ePDInOut.EnableEdit = True
		Me.ePDInOut.EnableNegativeValue = False
		Me.ePDInOut.IntPlaces = 0
		Me.ePDInOut.KeepEnabledSelectBox = False
		Me.ePDInOut.KodDouble = 0.0R
		Me.ePDInOut.KodInt1 = 0
		Me.ePDInOut.KodInt2 = 0
		Me.ePDInOut.KodString1 = Nothing
		Me.ePDInOut.KodString2 = Nothing
		Me.ePDInOut.Location = New System.Drawing.Point(424, 152)
		Me.ePDInOut.MultiLine = False
		Me.ePDInOut.Name = "ePDInOut"
		Me.ePDInOut.NumericValue = False
		Me.ePDInOut.Size = New System.Drawing.Size(192, 24)
		Me.ePDInOut.TabIndex = 28
		Me.ePDInOut.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePDInOut.tbText = ""
		Me.ePDInOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePDInOut.TextBoxMaxLength = 50
		Me.ePDInOut.TextBoxWidth = 0
		Me.ePDInOut.TypeCombo = False
		Me.ePDInOut.Upper1Char = False
		Me.ePDInOut.UpperChars = False
		Me.ePDInOut.VisibleCaption = False
		Me.ePDInOut.VisibleSelectBox = True
		'
		'Label49
		'
		Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label49.Location = New System.Drawing.Point(8, 152)
		Me.Label49.Name = "Label49"
		Me.Label49.Size = New System.Drawing.Size(424, 20)
		Me.Label49.TabIndex = 29
		Me.Label49.Text = "Vyhodotiť ako poldenné pri zaevidovaní namiesto príchodu, resp. odchodu"
		Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'eCDJadroPruz
		'
		Me.eCDJadroPruz.AcceptableChars = Nothing
		Me.eCDJadroPruz.Caption = ""
		Me.eCDJadroPruz.DecimalPlaces = 0
		Me.eCDJadroPruz.EnableEdit = True
		Me.eCDJadroPruz.EnableNegativeValue = False
		Me.eCDJadroPruz.IntPlaces = 0
		Me.eCDJadroPruz.KeepEnabledSelectBox = False
		Me.eCDJadroPruz.KodDouble = 0.0R
		Me.eCDJadroPruz.KodInt1 = 0
		Me.eCDJadroPruz.KodInt2 = 0
		Me.eCDJadroPruz.KodString1 = Nothing
		Me.eCDJadroPruz.KodString2 = Nothing
		Me.eCDJadroPruz.Location = New System.Drawing.Point(424, 106)
		Me.eCDJadroPruz.MultiLine = False
		Me.eCDJadroPruz.Name = "eCDJadroPruz"
		Me.eCDJadroPruz.NumericValue = False
		Me.eCDJadroPruz.Size = New System.Drawing.Size(192, 24)
		Me.eCDJadroPruz.TabIndex = 26
		Me.eCDJadroPruz.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eCDJadroPruz.tbText = ""
		Me.eCDJadroPruz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eCDJadroPruz.TextBoxMaxLength = 50
		Me.eCDJadroPruz.TextBoxWidth = 0
		Me.eCDJadroPruz.TypeCombo = False
		Me.eCDJadroPruz.Upper1Char = False
		Me.eCDJadroPruz.UpperChars = False
		Me.eCDJadroPruz.VisibleCaption = False
		Me.eCDJadroPruz.VisibleSelectBox = True
		'
		'Label48
		'
		Me.Label48.Location = New System.Drawing.Point(8, 106)
		Me.Label48.Name = "Label48"
		Me.Label48.Size = New System.Drawing.Size(424, 20)
		Me.Label48.TabIndex = 27
		Me.Label48.Text = "Vyhodotiť pri pružnej dobe ako celodenné v trvaní jej intervalu povinnej prítomno" & _
		"sti"
		Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePoldenPrer
		'
		Me.ePoldenPrer.Caption = ""
		Me.ePoldenPrer.DecimalPlaces = 0
		Me.ePoldenPrer.EnableEdit = True
		Me.ePoldenPrer.EnableNegativeValue = False
		Me.ePoldenPrer.IntPlaces = 0
		Me.ePoldenPrer.KeepEnabledSelectBox = False
		Me.ePoldenPrer.KodDouble = 0.0R
		Me.ePoldenPrer.KodInt1 = 0
		Me.ePoldenPrer.KodInt2 = 0
		Me.ePoldenPrer.KodString1 = Nothing
		Me.ePoldenPrer.KodString2 = Nothing
		Me.ePoldenPrer.Location = New System.Drawing.Point(424, 16)
		Me.ePoldenPrer.MultiLine = False
		Me.ePoldenPrer.Name = "ePoldenPrer"
		Me.ePoldenPrer.NumericValue = False
		Me.ePoldenPrer.Size = New System.Drawing.Size(192, 24)
		Me.ePoldenPrer.TabIndex = 0
		Me.ePoldenPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePoldenPrer.tbText = ""
		Me.ePoldenPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePoldenPrer.TextBoxMaxLength = 50
		Me.ePoldenPrer.TextBoxWidth = 0
		Me.ePoldenPrer.TypeCombo = False
		Me.ePoldenPrer.Upper1Char = False
		Me.ePoldenPrer.UpperChars = False
		Me.ePoldenPrer.VisibleCaption = False
		Me.ePoldenPrer.VisibleSelectBox = True
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(16, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(376, 20)
		Me.Label5.TabIndex = 25
		Me.Label5.Text = "Vyhodotiť aj ako poldenné prerušenia  (kódy oddelené čiarkami)"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkCD00
		'
		Me.chkCD00.Location = New System.Drawing.Point(16, 38)
		Me.chkCD00.Name = "chkCD00"
		Me.chkCD00.Size = New System.Drawing.Size(674, 20)
		Me.chkCD00.TabIndex = 1
		Me.chkCD00.Text = "Vyhodnotiť trvanie prerušenia 00:00 ako celodenné prerušenie pri pracovnej dobe s " & _
		"denným fondom 00:00"
		'
		'chkCDBezDobyPodlaKal
		'
		Me.chkCDBezDobyPodlaKal.Location = New System.Drawing.Point(16, 75)
		Me.chkCDBezDobyPodlaKal.Name = "chkCDBezDobyPodlaKal"
		Me.chkCDBezDobyPodlaKal.Size = New System.Drawing.Size(683, 32)
		Me.chkCDBezDobyPodlaKal.TabIndex = 2
		Me.chkCDBezDobyPodlaKal.Text = "Pri dňoch bez priradenej pracovnej doby, alebo s dobou s denným fondom 00:00 vyho" & _
		"dnotiť podľa parametra pracovného kalendára"
		'
		'chkPDOpravaOdpr
		'
		Me.chkPDOpravaOdpr.Location = New System.Drawing.Point(16, 58)
		Me.chkPDOpravaOdpr.Name = "chkPDOpravaOdpr"
		Me.chkPDOpravaOdpr.Size = New System.Drawing.Size(674, 20)
		Me.chkPDOpravaOdpr.TabIndex = 19
		Me.chkPDOpravaOdpr.Text = "Úprava odpracovanej doby pri poldennom prerušení pevnej a kĺzavej doby"
		'
		'GroupBox14
		'
		Me.GroupBox14.Controls.Add(Me.eZmenyCDDalsiDen)
		Me.GroupBox14.Controls.Add(Me.Label79)
		Me.GroupBox14.Controls.Add(Me.chkAutCDPredch)
		Me.GroupBox14.Controls.Add(Me.ePrerDoplnCDPdBezSv)
		Me.GroupBox14.Controls.Add(Me.lblPrerDoplnCDPdBezSv)
		Me.GroupBox14.Controls.Add(Me.ePrerDoplnCDPoPiSv)
		Me.GroupBox14.Controls.Add(Me.lblPrerDoplnCDPoPiSv)
		Me.GroupBox14.Controls.Add(Me.ePrerDoplnCDKazdyDen)
		Me.GroupBox14.Controls.Add(Me.lblPrerDoplnCDKazdyDen)
		Me.GroupBox14.Controls.Add(Me.eZamCD)
		Me.GroupBox14.Controls.Add(Me.Label3)
		Me.GroupBox14.Location = New System.Drawing.Point(16, 340)
		Me.GroupBox14.Name = "GroupBox14"
		Me.GroupBox14.Size = New System.Drawing.Size(741, 177)
		Me.GroupBox14.TabIndex = 26
		Me.GroupBox14.TabStop = False
		Me.GroupBox14.Text = "Pokračovanie celodenných prerušení"
		'
		'eZmenyCDDalsiDen
		'
		Me.eZmenyCDDalsiDen.Caption = ""
		Me.eZmenyCDDalsiDen.DecimalPlaces = 0
		Me.eZmenyCDDalsiDen.EnableEdit = True
		Me.eZmenyCDDalsiDen.EnableNegativeValue = False
		Me.eZmenyCDDalsiDen.IntPlaces = 0
		Me.eZmenyCDDalsiDen.KeepEnabledSelectBox = False
		Me.eZmenyCDDalsiDen.KodDouble = 0.0R
		Me.eZmenyCDDalsiDen.KodInt1 = 0
		Me.eZmenyCDDalsiDen.KodInt2 = 0
		Me.eZmenyCDDalsiDen.KodString1 = Nothing
		Me.eZmenyCDDalsiDen.KodString2 = Nothing
		Me.eZmenyCDDalsiDen.Location = New System.Drawing.Point(406, 112)
		Me.eZmenyCDDalsiDen.MultiLine = False
		Me.eZmenyCDDalsiDen.Name = "eZmenyCDDalsiDen"
		Me.eZmenyCDDalsiDen.NumericValue = False
		Me.eZmenyCDDalsiDen.Size = New System.Drawing.Size(304, 24)
		Me.eZmenyCDDalsiDen.TabIndex = 33
		Me.eZmenyCDDalsiDen.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZmenyCDDalsiDen.tbText = ""
		Me.eZmenyCDDalsiDen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZmenyCDDalsiDen.TextBoxMaxLength = 100
		Me.eZmenyCDDalsiDen.TextBoxWidth = 0
		Me.eZmenyCDDalsiDen.TypeCombo = False
		Me.eZmenyCDDalsiDen.Upper1Char = False
		Me.eZmenyCDDalsiDen.UpperChars = False
		Me.eZmenyCDDalsiDen.VisibleCaption = False
		Me.eZmenyCDDalsiDen.VisibleSelectBox = True
		'
		'Label79
		'
		Me.Label79.Location = New System.Drawing.Point(16, 112)
		Me.Label79.Name = "Label79"
		Me.Label79.Size = New System.Drawing.Size(360, 24)
		Me.Label79.TabIndex = 34
		Me.Label79.Text = "Iné prerušenie evidované pre ďalšie dni (zadávať v tvare: kód prvý deň-kód ďalšie " & _
		"dni; kod prvý deň-kód ďalšie dni; "
		Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkAutCDPredch
		'
		Me.chkAutCDPredch.Location = New System.Drawing.Point(16, 141)
		Me.chkAutCDPredch.Name = "chkAutCDPredch"
		Me.chkAutCDPredch.Size = New System.Drawing.Size(600, 20)
		Me.chkAutCDPredch.TabIndex = 32
		Me.chkAutCDPredch.Text = "Automatické pokračovanie celodenných prerušení len ku včerajšiemu dňu (doplňané c" & _
		"ez ZaltaZo)"
		'
		'ePrerDoplnCDPdBezSv
		'
		Me.ePrerDoplnCDPdBezSv.AcceptableChars = Nothing
		Me.ePrerDoplnCDPdBezSv.Caption = ""
		Me.ePrerDoplnCDPdBezSv.DecimalPlaces = 0
		Me.ePrerDoplnCDPdBezSv.EnableEdit = True
		Me.ePrerDoplnCDPdBezSv.EnableNegativeValue = False
		Me.ePrerDoplnCDPdBezSv.IntPlaces = 0
		Me.ePrerDoplnCDPdBezSv.KeepEnabledSelectBox = False
		Me.ePrerDoplnCDPdBezSv.KodDouble = 0.0R
		Me.ePrerDoplnCDPdBezSv.KodInt1 = 0
		Me.ePrerDoplnCDPdBezSv.KodInt2 = 0
		Me.ePrerDoplnCDPdBezSv.KodString1 = Nothing
		Me.ePrerDoplnCDPdBezSv.KodString2 = Nothing
		Me.ePrerDoplnCDPdBezSv.Location = New System.Drawing.Point(406, 87)
		Me.ePrerDoplnCDPdBezSv.MultiLine = False
		Me.ePrerDoplnCDPdBezSv.Name = "ePrerDoplnCDPdBezSv"
		Me.ePrerDoplnCDPdBezSv.NumericValue = False
		Me.ePrerDoplnCDPdBezSv.Size = New System.Drawing.Size(304, 24)
		Me.ePrerDoplnCDPdBezSv.TabIndex = 30
		Me.ePrerDoplnCDPdBezSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePrerDoplnCDPdBezSv.tbText = ""
		Me.ePrerDoplnCDPdBezSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePrerDoplnCDPdBezSv.TextBoxMaxLength = 50
		Me.ePrerDoplnCDPdBezSv.TextBoxWidth = 0
		Me.ePrerDoplnCDPdBezSv.TypeCombo = False
		Me.ePrerDoplnCDPdBezSv.Upper1Char = False
		Me.ePrerDoplnCDPdBezSv.UpperChars = False
		Me.ePrerDoplnCDPdBezSv.VisibleCaption = False
		Me.ePrerDoplnCDPdBezSv.VisibleSelectBox = True
		'
		'lblPrerDoplnCDPdBezSv
		'
		Me.lblPrerDoplnCDPdBezSv.Location = New System.Drawing.Point(40, 87)
		Me.lblPrerDoplnCDPdBezSv.Name = "lblPrerDoplnCDPdBezSv"
		Me.lblPrerDoplnCDPdBezSv.Size = New System.Drawing.Size(344, 24)
		Me.lblPrerDoplnCDPdBezSv.TabIndex = 31
		Me.lblPrerDoplnCDPdBezSv.Text = "Prerušenia doplňané len v dňoch s priradenou pracovnou dobou s nenulovým fondom n" & _
		"epripadajúcich na dni sviatkov"
		Me.lblPrerDoplnCDPdBezSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePrerDoplnCDPoPiSv
		'
		Me.ePrerDoplnCDPoPiSv.Caption = ""
		Me.ePrerDoplnCDPoPiSv.DecimalPlaces = 0
		Me.ePrerDoplnCDPoPiSv.EnableEdit = True
		Me.ePrerDoplnCDPoPiSv.EnableNegativeValue = False
		Me.ePrerDoplnCDPoPiSv.IntPlaces = 0
		Me.ePrerDoplnCDPoPiSv.KeepEnabledSelectBox = False
		Me.ePrerDoplnCDPoPiSv.KodDouble = 0.0R
		Me.ePrerDoplnCDPoPiSv.KodInt1 = 0
		Me.ePrerDoplnCDPoPiSv.KodInt2 = 0
		Me.ePrerDoplnCDPoPiSv.KodString1 = Nothing
		Me.ePrerDoplnCDPoPiSv.KodString2 = Nothing
		Me.ePrerDoplnCDPoPiSv.Location = New System.Drawing.Point(406, 63)
		Me.ePrerDoplnCDPoPiSv.MultiLine = False
		Me.ePrerDoplnCDPoPiSv.Name = "ePrerDoplnCDPoPiSv"
		Me.ePrerDoplnCDPoPiSv.NumericValue = False
		Me.ePrerDoplnCDPoPiSv.Size = New System.Drawing.Size(304, 24)
		Me.ePrerDoplnCDPoPiSv.TabIndex = 28
		Me.ePrerDoplnCDPoPiSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePrerDoplnCDPoPiSv.tbText = ""
		Me.ePrerDoplnCDPoPiSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePrerDoplnCDPoPiSv.TextBoxMaxLength = 50
		Me.ePrerDoplnCDPoPiSv.TextBoxWidth = 0
		Me.ePrerDoplnCDPoPiSv.TypeCombo = False
		Me.ePrerDoplnCDPoPiSv.Upper1Char = False
		Me.ePrerDoplnCDPoPiSv.UpperChars = False
		Me.ePrerDoplnCDPoPiSv.VisibleCaption = False
		Me.ePrerDoplnCDPoPiSv.VisibleSelectBox = True
		'
		'lblPrerDoplnCDPoPiSv
		'
		Me.lblPrerDoplnCDPoPiSv.Location = New System.Drawing.Point(40, 63)
		Me.lblPrerDoplnCDPoPiSv.Name = "lblPrerDoplnCDPoPiSv"
		Me.lblPrerDoplnCDPoPiSv.Size = New System.Drawing.Size(336, 20)
		Me.lblPrerDoplnCDPoPiSv.TabIndex = 29
		Me.lblPrerDoplnCDPoPiSv.Text = "Prerušenia doplňané od pondelka do piatku vrátane dní sviatkov"
		Me.lblPrerDoplnCDPoPiSv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePrerDoplnCDKazdyDen
		'
		Me.ePrerDoplnCDKazdyDen.AcceptableChars = Nothing
		Me.ePrerDoplnCDKazdyDen.Caption = ""
		Me.ePrerDoplnCDKazdyDen.DecimalPlaces = 0
		Me.ePrerDoplnCDKazdyDen.EnableEdit = True
		Me.ePrerDoplnCDKazdyDen.EnableNegativeValue = False
		Me.ePrerDoplnCDKazdyDen.IntPlaces = 0
		Me.ePrerDoplnCDKazdyDen.KeepEnabledSelectBox = False
		Me.ePrerDoplnCDKazdyDen.KodDouble = 0.0R
		Me.ePrerDoplnCDKazdyDen.KodInt1 = 0
		Me.ePrerDoplnCDKazdyDen.KodInt2 = 0
		Me.ePrerDoplnCDKazdyDen.KodString1 = Nothing
		Me.ePrerDoplnCDKazdyDen.KodString2 = Nothing
		Me.ePrerDoplnCDKazdyDen.Location = New System.Drawing.Point(406, 39)
		Me.ePrerDoplnCDKazdyDen.MultiLine = False
		Me.ePrerDoplnCDKazdyDen.Name = "ePrerDoplnCDKazdyDen"
		Me.ePrerDoplnCDKazdyDen.NumericValue = False
		Me.ePrerDoplnCDKazdyDen.Size = New System.Drawing.Size(304, 24)
		Me.ePrerDoplnCDKazdyDen.TabIndex = 26
		Me.ePrerDoplnCDKazdyDen.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePrerDoplnCDKazdyDen.tbText = ""
		Me.ePrerDoplnCDKazdyDen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePrerDoplnCDKazdyDen.TextBoxMaxLength = 50
		Me.ePrerDoplnCDKazdyDen.TextBoxWidth = 0
		Me.ePrerDoplnCDKazdyDen.TypeCombo = False
		Me.ePrerDoplnCDKazdyDen.Upper1Char = False
		Me.ePrerDoplnCDKazdyDen.UpperChars = False
		Me.ePrerDoplnCDKazdyDen.VisibleCaption = False
		Me.ePrerDoplnCDKazdyDen.VisibleSelectBox = True
		'
		'lblPrerDoplnCDKazdyDen
		'
		Me.lblPrerDoplnCDKazdyDen.Location = New System.Drawing.Point(40, 39)
		Me.lblPrerDoplnCDKazdyDen.Name = "lblPrerDoplnCDKazdyDen"
		Me.lblPrerDoplnCDKazdyDen.Size = New System.Drawing.Size(336, 20)
		Me.lblPrerDoplnCDKazdyDen.TabIndex = 27
		Me.lblPrerDoplnCDKazdyDen.Text = "Prerušenia doplňané každý deň"
		Me.lblPrerDoplnCDKazdyDen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'eZamCD
		'
		Me.eZamCD.AcceptableChars = Nothing
		Me.eZamCD.Caption = ""
		Me.eZamCD.DecimalPlaces = 0
		Me.eZamCD.EnableEdit = True
		Me.eZamCD.EnableNegativeValue = False
		Me.eZamCD.IntPlaces = 0
		Me.eZamCD.KeepEnabledSelectBox = False
		Me.eZamCD.KodDouble = 0.0R
		Me.eZamCD.KodInt1 = 0
		Me.eZamCD.KodInt2 = 0
		Me.eZamCD.KodString1 = Nothing
		Me.eZamCD.KodString2 = Nothing
		Me.eZamCD.Location = New System.Drawing.Point(406, 16)
		Me.eZamCD.MultiLine = False
		Me.eZamCD.Name = "eZamCD"
		Me.eZamCD.NumericValue = False
		Me.eZamCD.Size = New System.Drawing.Size(304, 24)
		Me.eZamCD.TabIndex = 1
		Me.eZamCD.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamCD.tbText = ""
		Me.eZamCD.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamCD.TextBoxMaxLength = 100
		Me.eZamCD.TextBoxWidth = 0
		Me.eZamCD.TypeCombo = False
		Me.eZamCD.Upper1Char = False
		Me.eZamCD.UpperChars = False
		Me.eZamCD.VisibleCaption = False
		Me.eZamCD.VisibleSelectBox = True
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(16, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(368, 20)
		Me.Label3.TabIndex = 23
		Me.Label3.Text = "Povoliť zadávanie pokračovaní celodenných prerušení aj zamestnancom"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TabPaM
		'
		Me.TabPaM.Controls.Add(Me.TabSubPAM)
		Me.TabPaM.Location = New System.Drawing.Point(4, 58)
		Me.TabPaM.Name = "TabPaM"
		Me.TabPaM.Size = New System.Drawing.Size(775, 550)
		Me.TabPaM.TabIndex = 4
		Me.TabPaM.Text = "PAM"
		'
		'TabSubPAM
		'
		Me.TabSubPAM.Controls.Add(Me.TabPage2)
		Me.TabSubPAM.Controls.Add(Me.TabPage1)
		Me.TabSubPAM.Controls.Add(Me.TabPage3)
		Me.TabSubPAM.Controls.Add(Me.TabPage4)
		Me.TabSubPAM.Controls.Add(Me.TabPage5)
		Me.TabSubPAM.Location = New System.Drawing.Point(8, 8)
		Me.TabSubPAM.Name = "TabSubPAM"
		Me.TabSubPAM.SelectedIndex = 0
		Me.TabSubPAM.Size = New System.Drawing.Size(755, 529)
		Me.TabSubPAM.TabIndex = 56
		'
		'TabPage2
		'
		Me.TabPage2.Controls.Add(Me.chkPAMVsetkyPolNadc)
		Me.TabPage2.Controls.Add(Me.Label121)
		Me.TabPage2.Controls.Add(Me.ePAMSAPInyDov)
		Me.TabPage2.Controls.Add(Me.chkPAMZapNahrSvSAP)
		Me.TabPage2.Controls.Add(Me.chkPAMBezPotvrd)
		Me.TabPage2.Controls.Add(Me.ePAMIdentFirma)
		Me.TabPage2.Controls.Add(Me.Label65)
		Me.TabPage2.Controls.Add(Me.chkPAMRozOsCislo)
		Me.TabPage2.Controls.Add(Me.cmdPAMprerus)
		Me.TabPage2.Controls.Add(Me.Label27)
		Me.TabPage2.Controls.Add(Me.GridPAM)
		Me.TabPage2.Controls.Add(Me.ePAMKodOdb)
		Me.TabPage2.Controls.Add(Me.lblPAMKodOdb)
		Me.TabPage2.Controls.Add(Me.chkPAMZnizOdprNadcUzav)
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Size = New System.Drawing.Size(747, 503)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "Prerušenia a nastavenia"
		'
		'chkPAMVsetkyPolNadc
		'
		Me.chkPAMVsetkyPolNadc.Location = New System.Drawing.Point(16, 399)
		Me.chkPAMVsetkyPolNadc.Name = "chkPAMVsetkyPolNadc"
		Me.chkPAMVsetkyPolNadc.Size = New System.Drawing.Size(568, 20)
		Me.chkPAMVsetkyPolNadc.TabIndex = 79
		Me.chkPAMVsetkyPolNadc.Text = "Exportovať všetky položky nadčasu bez ohľadu na individuálne nastavenie exportu p" & _
		"ri zamestnancovi"
		'
		'Label121
		'
		Me.Label121.Location = New System.Drawing.Point(16, 376)
		Me.Label121.Name = "Label121"
		Me.Label121.Size = New System.Drawing.Size(520, 20)
		Me.Label121.TabIndex = 78
		Me.Label121.Text = "Pri exporte do SAP exportovať dovolenku pri  nepretržitej prevádzke pri dovolenke" & _
		" aj pred/po s kódom"
		Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMSAPInyDov
		'
		Me.ePAMSAPInyDov.Caption = ""
		Me.ePAMSAPInyDov.DecimalPlaces = 0
		Me.ePAMSAPInyDov.EnableEdit = True
		Me.ePAMSAPInyDov.EnableNegativeValue = False
		Me.ePAMSAPInyDov.IntPlaces = 2
		Me.ePAMSAPInyDov.KeepEnabledSelectBox = False
		Me.ePAMSAPInyDov.KodDouble = 0.0R
		Me.ePAMSAPInyDov.KodInt1 = 0
		Me.ePAMSAPInyDov.KodInt2 = 0
		Me.ePAMSAPInyDov.KodString1 = Nothing
		Me.ePAMSAPInyDov.KodString2 = Nothing
		Me.ePAMSAPInyDov.Location = New System.Drawing.Point(560, 376)
		Me.ePAMSAPInyDov.MultiLine = False
		Me.ePAMSAPInyDov.Name = "ePAMSAPInyDov"
		Me.ePAMSAPInyDov.NumericValue = False
		Me.ePAMSAPInyDov.Size = New System.Drawing.Size(48, 24)
		Me.ePAMSAPInyDov.TabIndex = 77
		Me.ePAMSAPInyDov.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMSAPInyDov.tbText = ""
		Me.ePAMSAPInyDov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMSAPInyDov.TextBoxMaxLength = 20
		Me.ePAMSAPInyDov.TextBoxWidth = 0
		Me.ePAMSAPInyDov.TypeCombo = False
		Me.ePAMSAPInyDov.Upper1Char = False
		Me.ePAMSAPInyDov.UpperChars = False
		Me.ePAMSAPInyDov.VisibleCaption = False
		Me.ePAMSAPInyDov.VisibleSelectBox = False
		'
		'chkPAMZapNahrSvSAP
		'
		Me.chkPAMZapNahrSvSAP.Location = New System.Drawing.Point(16, 352)
		Me.chkPAMZapNahrSvSAP.Name = "chkPAMZapNahrSvSAP"
		Me.chkPAMZapNahrSvSAP.Size = New System.Drawing.Size(568, 20)
		Me.chkPAMZapNahrSvSAP.TabIndex = 75
		Me.chkPAMZapNahrSvSAP.Text = "Pri exporte do SAP exportovať zníženie náhrady za neodpracovaný sviatok v závislos" & _
		"ti od nastavení"
		'
		'chkPAMBezPotvrd
		'
		Me.chkPAMBezPotvrd.Location = New System.Drawing.Point(16, 328)
		Me.chkPAMBezPotvrd.Name = "chkPAMBezPotvrd"
		Me.chkPAMBezPotvrd.Size = New System.Drawing.Size(424, 20)
		Me.chkPAMBezPotvrd.TabIndex = 74
		Me.chkPAMBezPotvrd.Text = "Export do PAM nevyžaduje potvrdenie uzávierky"
		'
		'ePAMIdentFirma
		'
		Me.ePAMIdentFirma.AcceptableChars = Nothing
		Me.ePAMIdentFirma.Caption = ""
		Me.ePAMIdentFirma.DecimalPlaces = 0
		Me.ePAMIdentFirma.EnableEdit = True
		Me.ePAMIdentFirma.EnableNegativeValue = False
		Me.ePAMIdentFirma.IntPlaces = 2
		Me.ePAMIdentFirma.KeepEnabledSelectBox = False
		Me.ePAMIdentFirma.KodDouble = 0.0R
		Me.ePAMIdentFirma.KodInt1 = 0
		Me.ePAMIdentFirma.KodInt2 = 0
		Me.ePAMIdentFirma.KodString1 = Nothing
		Me.ePAMIdentFirma.KodString2 = Nothing
		Me.ePAMIdentFirma.Location = New System.Drawing.Point(344, 248)
		Me.ePAMIdentFirma.MultiLine = False
		Me.ePAMIdentFirma.Name = "ePAMIdentFirma"
		Me.ePAMIdentFirma.NumericValue = False
		Me.ePAMIdentFirma.Size = New System.Drawing.Size(256, 24)
		Me.ePAMIdentFirma.TabIndex = 72
		Me.ePAMIdentFirma.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMIdentFirma.tbText = ""
		Me.ePAMIdentFirma.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMIdentFirma.TextBoxMaxLength = 20
		Me.ePAMIdentFirma.TextBoxWidth = 0
		Me.ePAMIdentFirma.TypeCombo = False
		Me.ePAMIdentFirma.Upper1Char = False
		Me.ePAMIdentFirma.UpperChars = False
		Me.ePAMIdentFirma.VisibleCaption = False
		Me.ePAMIdentFirma.VisibleSelectBox = False
		'
		'Label65
		'
		Me.Label65.Location = New System.Drawing.Point(16, 248)
		Me.Label65.Name = "Label65"
		Me.Label65.Size = New System.Drawing.Size(352, 20)
		Me.Label65.TabIndex = 73
		Me.Label65.Text = "Identifikátor subjektu (ak nie je zadaný pred osobným číslom)"
		Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkPAMRozOsCislo
		'
		Me.chkPAMRozOsCislo.Location = New System.Drawing.Point(16, 304)
		Me.chkPAMRozOsCislo.Name = "chkPAMRozOsCislo"
		Me.chkPAMRozOsCislo.Size = New System.Drawing.Size(608, 20)
		Me.chkPAMRozOsCislo.TabIndex = 71
		Me.chkPAMRozOsCislo.Text = "Pre export použiť časť pred pomlčkou ako identifikátor subjektu a časť za pomlčko" & _
		"u ako osobné číslo zamestnanca"
		'
		'cmdPAMprerus
		'
		Me.cmdPAMprerus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdPAMprerus.Location = New System.Drawing.Point(448, 40)
		Me.cmdPAMprerus.Name = "cmdPAMprerus"
		Me.cmdPAMprerus.Size = New System.Drawing.Size(144, 28)
		Me.cmdPAMprerus.TabIndex = 10
		Me.cmdPAMprerus.Text = "Prerušenia a príplatky"
		'
		'Label27
		'
		Me.Label27.Location = New System.Drawing.Point(16, 16)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(376, 20)
		Me.Label27.TabIndex = 42
		Me.Label27.Text = "Kódy pre PAM jednotlivých prerušeni a odpracovanej doby"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GridPAM
		'
		Me.GridPAM.AllowGridSorting = True
		Me.GridPAM.EnableMultiSelection = False
		Me.GridPAM.GridHeight = 193
		Me.GridPAM.GridOnly = True
		Me.GridPAM.Location = New System.Drawing.Point(16, 40)
		Me.GridPAM.MasterOnly = False
		Me.GridPAM.Name = "GridPAM"
		Me.GridPAM.Size = New System.Drawing.Size(424, 160)
		Me.GridPAM.TabIndex = 9
		Me.GridPAM.Tag = Nothing
		Me.GridPAM.Tag2 = Nothing
		Me.GridPAM.ZapnutyFilter = False
		'
		'ePAMKodOdb
		'
		Me.ePAMKodOdb.Caption = ""
		Me.ePAMKodOdb.DecimalPlaces = 0
		Me.ePAMKodOdb.EnableEdit = True
		Me.ePAMKodOdb.EnableNegativeValue = False
		Me.ePAMKodOdb.IntPlaces = 2
		Me.ePAMKodOdb.KeepEnabledSelectBox = False
		Me.ePAMKodOdb.KodDouble = 0.0R
		Me.ePAMKodOdb.KodInt1 = 0
		Me.ePAMKodOdb.KodInt2 = 0
		Me.ePAMKodOdb.KodString1 = Nothing
		Me.ePAMKodOdb.KodString2 = Nothing
		Me.ePAMKodOdb.Location = New System.Drawing.Point(576, 224)
		Me.ePAMKodOdb.MultiLine = False
		Me.ePAMKodOdb.Name = "ePAMKodOdb"
		Me.ePAMKodOdb.NumericValue = False
		Me.ePAMKodOdb.Size = New System.Drawing.Size(24, 24)
		Me.ePAMKodOdb.TabIndex = 54
		Me.ePAMKodOdb.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMKodOdb.tbText = "#"
		Me.ePAMKodOdb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ePAMKodOdb.TextBoxMaxLength = 1
		Me.ePAMKodOdb.TextBoxWidth = 0
		Me.ePAMKodOdb.TypeCombo = False
		Me.ePAMKodOdb.Upper1Char = False
		Me.ePAMKodOdb.UpperChars = False
		Me.ePAMKodOdb.VisibleCaption = False
		Me.ePAMKodOdb.VisibleSelectBox = False
		'
		'lblPAMKodOdb
		'
		Me.lblPAMKodOdb.Location = New System.Drawing.Point(16, 224)
		Me.lblPAMKodOdb.Name = "lblPAMKodOdb"
		Me.lblPAMKodOdb.Size = New System.Drawing.Size(536, 20)
		Me.lblPAMKodOdb.TabIndex = 55
		Me.lblPAMKodOdb.Text = "Znak pre nastavenie exportu v identických intervaloch (zadáva sa pred kód PAM)"
		Me.lblPAMKodOdb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkPAMZnizOdprNadcUzav
		'
		Me.chkPAMZnizOdprNadcUzav.Location = New System.Drawing.Point(16, 272)
		Me.chkPAMZnizOdprNadcUzav.Name = "chkPAMZnizOdprNadcUzav"
		Me.chkPAMZnizOdprNadcUzav.Size = New System.Drawing.Size(544, 32)
		Me.chkPAMZnizOdprNadcUzav.TabIndex = 70
		Me.chkPAMZnizOdprNadcUzav.Text = "Z okna spracovanej dochádzky exportovať celkovú odpracovanú dobu s nadčasom uprav" & _
		"enú podľa hodnoty preplateného nadčasu z uzávierok dochádzky "
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.pnlPAMmain)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(747, 503)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "Sumarizované údaje"
		'
		'pnlPAMmain
		'
		Me.pnlPAMmain.AutoScroll = True
		Me.pnlPAMmain.Controls.Add(Me.pnlPAM)
		Me.pnlPAMmain.Location = New System.Drawing.Point(8, 8)
		Me.pnlPAMmain.Name = "pnlPAMmain"
		Me.pnlPAMmain.Size = New System.Drawing.Size(624, 392)
		Me.pnlPAMmain.TabIndex = 54
		'
		'pnlPAM
		'
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPreplPrPok)
		Me.pnlPAM.Controls.Add(Me.Label164)
		Me.pnlPAM.Controls.Add(Me.Label165)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPreplPracDni)
		Me.pnlPAM.Controls.Add(Me.ePAMFondDen)
		Me.pnlPAM.Controls.Add(Me.Label156)
		Me.pnlPAM.Controls.Add(Me.Label162)
		Me.pnlPAM.Controls.Add(Me.Label163)
		Me.pnlPAM.Controls.Add(Me.Label157)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcAktMes)
		Me.pnlPAM.Controls.Add(Me.Label149)
		Me.pnlPAM.Controls.Add(Me.Label150)
		Me.pnlPAM.Controls.Add(Me.ePAMMzNe)
		Me.pnlPAM.Controls.Add(Me.Label138)
		Me.pnlPAM.Controls.Add(Me.Label139)
		Me.pnlPAM.Controls.Add(Me.ePAMMzSo)
		Me.pnlPAM.Controls.Add(Me.Label136)
		Me.pnlPAM.Controls.Add(Me.Label137)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcSvPp2)
		Me.pnlPAM.Controls.Add(Me.Label97)
		Me.pnlPAM.Controls.Add(Me.Label98)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcSo)
		Me.pnlPAM.Controls.Add(Me.Label95)
		Me.pnlPAM.Controls.Add(Me.Label96)
		Me.pnlPAM.Controls.Add(Me.ePAMOdprCezSv)
		Me.pnlPAM.Controls.Add(Me.Label81)
		Me.pnlPAM.Controls.Add(Me.Label82)
		Me.pnlPAM.Controls.Add(Me.ePAMOdpracNe)
		Me.pnlPAM.Controls.Add(Me.Label73)
		Me.pnlPAM.Controls.Add(Me.Label74)
		Me.pnlPAM.Controls.Add(Me.ePAMOdpracSo)
		Me.pnlPAM.Controls.Add(Me.ePAMNeodpSv)
		Me.pnlPAM.Controls.Add(Me.Label71)
		Me.pnlPAM.Controls.Add(Me.Label72)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcNoPrip)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcNe)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPp)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcSv)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPracDni)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPrenos)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcPrepl)
		Me.pnlPAM.Controls.Add(Me.Label62)
		Me.pnlPAM.Controls.Add(Me.Label63)
		Me.pnlPAM.Controls.Add(Me.ePAMNadcCel)
		Me.pnlPAM.Controls.Add(Me.ePAMMzSv)
		Me.pnlPAM.Controls.Add(Me.ePAMMzPp)
		Me.pnlPAM.Controls.Add(Me.Label58)
		Me.pnlPAM.Controls.Add(Me.Label59)
		Me.pnlPAM.Controls.Add(Me.Label60)
		Me.pnlPAM.Controls.Add(Me.Label61)
		Me.pnlPAM.Controls.Add(Me.ePAMNoPripl)
		Me.pnlPAM.Controls.Add(Me.ePAMPpPripl)
		Me.pnlPAM.Controls.Add(Me.ePAMOdpracSvPp)
		Me.pnlPAM.Controls.Add(Me.ePAMOdpracPp)
		Me.pnlPAM.Controls.Add(Me.ePAMOdpracSv)
		Me.pnlPAM.Controls.Add(Me.ePAMFond)
		Me.pnlPAM.Controls.Add(Me.Label56)
		Me.pnlPAM.Controls.Add(Me.Label57)
		Me.pnlPAM.Controls.Add(Me.Label50)
		Me.pnlPAM.Controls.Add(Me.Label44)
		Me.pnlPAM.Controls.Add(Me.Label45)
		Me.pnlPAM.Controls.Add(Me.Label30)
		Me.pnlPAM.Controls.Add(Me.Label39)
		Me.pnlPAM.Controls.Add(Me.Label42)
		Me.pnlPAM.Controls.Add(Me.Label43)
		Me.pnlPAM.Controls.Add(Me.Label40)
		Me.pnlPAM.Controls.Add(Me.Label41)
		Me.pnlPAM.Controls.Add(Me.Label32)
		Me.pnlPAM.Controls.Add(Me.Label35)
		Me.pnlPAM.Controls.Add(Me.Label34)
		Me.pnlPAM.Controls.Add(Me.Label25)
		Me.pnlPAM.Controls.Add(Me.Label26)
		Me.pnlPAM.Controls.Add(Me.Label23)
		Me.pnlPAM.Controls.Add(Me.Label24)
		Me.pnlPAM.Controls.Add(Me.Label21)
		Me.pnlPAM.Controls.Add(Me.Label22)
		Me.pnlPAM.Controls.Add(Me.Label19)
		Me.pnlPAM.Controls.Add(Me.Label20)
		Me.pnlPAM.Controls.Add(Me.Label18)
		Me.pnlPAM.Controls.Add(Me.Label17)
		Me.pnlPAM.Controls.Add(Me.Label16)
		Me.pnlPAM.Controls.Add(Me.Label15)
		Me.pnlPAM.Controls.Add(Me.Label36)
		Me.pnlPAM.Controls.Add(Me.Label33)
		Me.pnlPAM.Controls.Add(Me.Label31)
		Me.pnlPAM.Location = New System.Drawing.Point(0, 0)
		Me.pnlPAM.Name = "pnlPAM"
		Me.pnlPAM.Size = New System.Drawing.Size(584, 709)
		Me.pnlPAM.TabIndex = 53
		'
		'ePAMNadcPreplPrPok
		'
		Me.ePAMNadcPreplPrPok.AcceptableChars = Nothing
		Me.ePAMNadcPreplPrPok.Caption = ""
		Me.ePAMNadcPreplPrPok.DecimalPlaces = 0
		Me.ePAMNadcPreplPrPok.EnableEdit = True
		Me.ePAMNadcPreplPrPok.EnableNegativeValue = False
		Me.ePAMNadcPreplPrPok.IntPlaces = 2
		Me.ePAMNadcPreplPrPok.KeepEnabledSelectBox = False
		Me.ePAMNadcPreplPrPok.KodDouble = 0.0R
		Me.ePAMNadcPreplPrPok.KodInt1 = 0
		Me.ePAMNadcPreplPrPok.KodInt2 = 0
		Me.ePAMNadcPreplPrPok.KodString1 = Nothing
		Me.ePAMNadcPreplPrPok.KodString2 = Nothing
		Me.ePAMNadcPreplPrPok.Location = New System.Drawing.Point(312, 674)
		Me.ePAMNadcPreplPrPok.MultiLine = False
		Me.ePAMNadcPreplPrPok.Name = "ePAMNadcPreplPrPok"
		Me.ePAMNadcPreplPrPok.NumericValue = False
		Me.ePAMNadcPreplPrPok.Size = New System.Drawing.Size(56, 21)
		Me.ePAMNadcPreplPrPok.TabIndex = 114
		Me.ePAMNadcPreplPrPok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMNadcPreplPrPok.tbText = ""
		Me.ePAMNadcPreplPrPok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMNadcPreplPrPok.TextBoxMaxLength = 100
		Me.ePAMNadcPreplPrPok.TextBoxWidth = 0
		Me.ePAMNadcPreplPrPok.TypeCombo = False
		Me.ePAMNadcPreplPrPok.Upper1Char = False
		Me.ePAMNadcPreplPrPok.UpperChars = False
		Me.ePAMNadcPreplPrPok.VisibleCaption = False
		Me.ePAMNadcPreplPrPok.VisibleSelectBox = False
		'
		'Label164
		'
		Me.Label164.Location = New System.Drawing.Point(16, 674)
		Me.Label164.Name = "Label164"
		Me.Label164.Size = New System.Drawing.Size(280, 20)
		Me.Label164.TabIndex = 115
		Me.Label164.Text = "Nadčas preplatený počas dní prac. pokoja"
		Me.Label164.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label165
		'
		Me.Label165.Location = New System.Drawing.Point(376, 673)
		Me.Label165.Name = "Label165"
		Me.Label165.Size = New System.Drawing.Size(163, 20)
		Me.Label165.TabIndex = 116
		Me.Label165.Text = "PAMNadcPreplPrPok"
		Me.Label165.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label165.Visible = False
		'
		'ePAMNadcPreplPracDni
		'
		Me.ePAMNadcPreplPracDni.AcceptableChars = Nothing
		Me.ePAMNadcPreplPracDni.Caption = ""
		Me.ePAMNadcPreplPracDni.DecimalPlaces = 0
		Me.ePAMNadcPreplPracDni.EnableEdit = True
		Me.ePAMNadcPreplPracDni.EnableNegativeValue = False
		Me.ePAMNadcPreplPracDni.IntPlaces = 2
		Me.ePAMNadcPreplPracDni.KeepEnabledSelectBox = False
		Me.ePAMNadcPreplPracDni.KodDouble = 0.0R
		Me.ePAMNadcPreplPracDni.KodInt1 = 0
		Me.ePAMNadcPreplPracDni.KodInt2 = 0
		Me.ePAMNadcPreplPracDni.KodString1 = Nothing
		Me.ePAMNadcPreplPracDni.KodString2 = Nothing
		Me.ePAMNadcPreplPracDni.Location = New System.Drawing.Point(312, 649)
		Me.ePAMNadcPreplPracDni.MultiLine = False
		Me.ePAMNadcPreplPracDni.Name = "ePAMNadcPreplPracDni"
		Me.ePAMNadcPreplPracDni.NumericValue = False
		Me.ePAMNadcPreplPracDni.Size = New System.Drawing.Size(56, 21)
		Me.ePAMNadcPreplPracDni.TabIndex = 111
		Me.ePAMNadcPreplPracDni.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMNadcPreplPracDni.tbText = ""
		Me.ePAMNadcPreplPracDni.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMNadcPreplPracDni.TextBoxMaxLength = 100
		Me.ePAMNadcPreplPracDni.TextBoxWidth = 0
		Me.ePAMNadcPreplPracDni.TypeCombo = False
		Me.ePAMNadcPreplPracDni.Upper1Char = False
		Me.ePAMNadcPreplPracDni.UpperChars = False
		Me.ePAMNadcPreplPracDni.VisibleCaption = False
		Me.ePAMNadcPreplPracDni.VisibleSelectBox = False
		'
		'ePAMFondDen
		'
		Me.ePAMFondDen.Caption = ""
		Me.ePAMFondDen.DecimalPlaces = 0
		Me.ePAMFondDen.EnableEdit = True
		Me.ePAMFondDen.EnableNegativeValue = False
		Me.ePAMFondDen.IntPlaces = 2
		Me.ePAMFondDen.KeepEnabledSelectBox = False
		Me.ePAMFondDen.KodDouble = 0.0R
		Me.ePAMFondDen.KodInt1 = 0
		Me.ePAMFondDen.KodInt2 = 0
		Me.ePAMFondDen.KodString1 = Nothing
		Me.ePAMFondDen.KodString2 = Nothing
		Me.ePAMFondDen.Location = New System.Drawing.Point(312, 625)
		Me.ePAMFondDen.MultiLine = False
		Me.ePAMFondDen.Name = "ePAMFondDen"
		Me.ePAMFondDen.NumericValue = False
		Me.ePAMFondDen.Size = New System.Drawing.Size(56, 21)
		Me.ePAMFondDen.TabIndex = 108
		Me.ePAMFondDen.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMFondDen.tbText = ""
		Me.ePAMFondDen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMFondDen.TextBoxMaxLength = 100
		Me.ePAMFondDen.TextBoxWidth = 0
		Me.ePAMFondDen.TypeCombo = False
		Me.ePAMFondDen.Upper1Char = False
		Me.ePAMFondDen.UpperChars = False
		Me.ePAMFondDen.VisibleCaption = False
		Me.ePAMFondDen.VisibleSelectBox = False
		'
		'Label156
		'
		Me.Label156.Location = New System.Drawing.Point(16, 625)
		Me.Label156.Name = "Label156"
		Me.Label156.Size = New System.Drawing.Size(280, 20)
		Me.Label156.TabIndex = 109
		Me.Label156.Text = "Denný fond"
		Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label162
		'
		Me.Label162.Location = New System.Drawing.Point(16, 649)
		Me.Label162.Name = "Label162"
		Me.Label162.Size = New System.Drawing.Size(280, 20)
		Me.Label162.TabIndex = 112
		Me.Label162.Text = "Nadčas preplatený počas prac. dní"
		Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label163
		'
		Me.Label163.Location = New System.Drawing.Point(376, 648)
		Me.Label163.Name = "Label163"
		Me.Label163.Size = New System.Drawing.Size(120, 20)
		Me.Label163.TabIndex = 113
		Me.Label163.Text = "PAMNadcPreplPracDni"
		Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label163.Visible = False
		'
		'Label157
		'
		Me.Label157.Location = New System.Drawing.Point(376, 625)
		Me.Label157.Name = "Label157"
		Me.Label157.Size = New System.Drawing.Size(120, 20)
		Me.Label157.TabIndex = 110
		Me.Label157.Text = "PAMFondDen"
		Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label157.Visible = False
		'
		'ePAMNadcAktMes
		'
		Me.ePAMNadcAktMes.Caption = ""
		Me.ePAMNadcAktMes.DecimalPlaces = 0
		Me.ePAMNadcAktMes.EnableEdit = True
		Me.ePAMNadcAktMes.EnableNegativeValue = False
		Me.ePAMNadcAktMes.IntPlaces = 2
		Me.ePAMNadcAktMes.KeepEnabledSelectBox = False
		Me.ePAMNadcAktMes.KodDouble = 0.0R
		Me.ePAMNadcAktMes.KodInt1 = 0
		Me.ePAMNadcAktMes.KodInt2 = 0
		Me.ePAMNadcAktMes.KodString1 = Nothing
		Me.ePAMNadcAktMes.KodString2 = Nothing
		Me.ePAMNadcAktMes.Location = New System.Drawing.Point(312, 577)
		Me.ePAMNadcAktMes.MultiLine = False
		Me.ePAMNadcAktMes.Name = "ePAMNadcAktMes"
		Me.ePAMNadcAktMes.NumericValue = False
		Me.ePAMNadcAktMes.Size = New System.Drawing.Size(56, 21)
		Me.ePAMNadcAktMes.TabIndex = 105
		Me.ePAMNadcAktMes.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMNadcAktMes.tbText = ""
		Me.ePAMNadcAktMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMNadcAktMes.TextBoxMaxLength = 100
		Me.ePAMNadcAktMes.TextBoxWidth = 0
		Me.ePAMNadcAktMes.TypeCombo = False
		Me.ePAMNadcAktMes.Upper1Char = False
		Me.ePAMNadcAktMes.UpperChars = False
		Me.ePAMNadcAktMes.VisibleCaption = False
		Me.ePAMNadcAktMes.VisibleSelectBox = False
		'
		'Label149
		'
		Me.Label149.BackColor = System.Drawing.SystemColors.Control
		Me.Label149.Location = New System.Drawing.Point(376, 577)
		Me.Label149.Name = "Label149"
		Me.Label149.Size = New System.Drawing.Size(120, 20)
		Me.Label149.TabIndex = 107
		Me.Label149.Text = "PAMNadcasAktMes"
		Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label149.Visible = False
		'
		'Label150
		'
		Me.Label150.Location = New System.Drawing.Point(16, 577)
		Me.Label150.Name = "Label150"
		Me.Label150.Size = New System.Drawing.Size(280, 20)
		Me.Label150.TabIndex = 106
		Me.Label150.Text = "Nadčas za aktuálny mesiac"
		Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMMzNe
		'
		Me.ePAMMzNe.Caption = ""
		Me.ePAMMzNe.DecimalPlaces = 0
		Me.ePAMMzNe.EnableEdit = True
		Me.ePAMMzNe.EnableNegativeValue = False
		Me.ePAMMzNe.IntPlaces = 2
		Me.ePAMMzNe.KeepEnabledSelectBox = False
		Me.ePAMMzNe.KodDouble = 0.0R
		Me.ePAMMzNe.KodInt1 = 0
		Me.ePAMMzNe.KodInt2 = 0
		Me.ePAMMzNe.KodString1 = Nothing
		Me.ePAMMzNe.KodString2 = Nothing
		Me.ePAMMzNe.Location = New System.Drawing.Point(312, 288)
		Me.ePAMMzNe.MultiLine = False
		Me.ePAMMzNe.Name = "ePAMMzNe"
		Me.ePAMMzNe.NumericValue = False
		Me.ePAMMzNe.Size = New System.Drawing.Size(56, 21)
		Me.ePAMMzNe.TabIndex = 102
		Me.ePAMMzNe.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMMzNe.tbText = ""
		Me.ePAMMzNe.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMMzNe.TextBoxMaxLength = 100
		Me.ePAMMzNe.TextBoxWidth = 0
		Me.ePAMMzNe.TypeCombo = False
		Me.ePAMMzNe.Upper1Char = False
		Me.ePAMMzNe.UpperChars = False
		Me.ePAMMzNe.VisibleCaption = False
		Me.ePAMMzNe.VisibleSelectBox = False
		'
		'Label138
		'
		Me.Label138.Location = New System.Drawing.Point(376, 288)
		Me.Label138.Name = "Label138"
		Me.Label138.Size = New System.Drawing.Size(120, 20)
		Me.Label138.TabIndex = 104
		Me.Label138.Text = "PAMMzNe"
		Me.Label138.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label138.Visible = False
		'
		'Label139
		'
		Me.Label139.Location = New System.Drawing.Point(16, 288)
		Me.Label139.Name = "Label139"
		Me.Label139.Size = New System.Drawing.Size(280, 20)
		Me.Label139.TabIndex = 103
		Me.Label139.Text = "Mzd. zvýhodnenie za prácu počas nediel"
		Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMMzSo
		'
		Me.ePAMMzSo.Caption = ""
		Me.ePAMMzSo.DecimalPlaces = 0
		Me.ePAMMzSo.EnableEdit = True
		Me.ePAMMzSo.EnableNegativeValue = False
		Me.ePAMMzSo.IntPlaces = 2
		Me.ePAMMzSo.KeepEnabledSelectBox = False
		Me.ePAMMzSo.KodDouble = 0.0R
		Me.ePAMMzSo.KodInt1 = 0
		Me.ePAMMzSo.KodInt2 = 0
		Me.ePAMMzSo.KodString1 = Nothing
		Me.ePAMMzSo.KodString2 = Nothing
		Me.ePAMMzSo.Location = New System.Drawing.Point(312, 264)
		Me.ePAMMzSo.MultiLine = False
		Me.ePAMMzSo.Name = "ePAMMzSo"
		Me.ePAMMzSo.NumericValue = False
		Me.ePAMMzSo.Size = New System.Drawing.Size(56, 21)
		Me.ePAMMzSo.TabIndex = 99
		Me.ePAMMzSo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMMzSo.tbText = ""
		Me.ePAMMzSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMMzSo.TextBoxMaxLength = 100
		Me.ePAMMzSo.TextBoxWidth = 0
		Me.ePAMMzSo.TypeCombo = False
		Me.ePAMMzSo.Upper1Char = False
		Me.ePAMMzSo.UpperChars = False
		Me.ePAMMzSo.VisibleCaption = False
		Me.ePAMMzSo.VisibleSelectBox = False
		'
		'Label136
		'
		Me.Label136.Location = New System.Drawing.Point(376, 264)
		Me.Label136.Name = "Label136"
		Me.Label136.Size = New System.Drawing.Size(120, 20)
		Me.Label136.TabIndex = 101
		Me.Label136.Text = "PAMMzSo"
		Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label136.Visible = False
		'
		'Label137
		'
		Me.Label137.Location = New System.Drawing.Point(16, 264)
		Me.Label137.Name = "Label137"
		Me.Label137.Size = New System.Drawing.Size(280, 20)
		Me.Label137.TabIndex = 100
		Me.Label137.Text = "Mzd. zvýhodnenie za prácu počas sobôt"
		Me.Label137.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMNadcSvPp2
		'
		Me.ePAMNadcSvPp2.AcceptableChars = Nothing
		Me.ePAMNadcSvPp2.Caption = ""
		Me.ePAMNadcSvPp2.DecimalPlaces = 0
		Me.ePAMNadcSvPp2.EnableEdit = True
		Me.ePAMNadcSvPp2.EnableNegativeValue = False
		Me.ePAMNadcSvPp2.IntPlaces = 2
		Me.ePAMNadcSvPp2.KeepEnabledSelectBox = False
		Me.ePAMNadcSvPp2.KodDouble = 0.0R
		Me.ePAMNadcSvPp2.KodInt1 = 0
		Me.ePAMNadcSvPp2.KodInt2 = 0
		Me.ePAMNadcSvPp2.KodString1 = Nothing
		Me.ePAMNadcSvPp2.KodString2 = Nothing
		Me.ePAMNadcSvPp2.Location = New System.Drawing.Point(312, 480)
		Me.ePAMNadcSvPp2.MultiLine = False
		Me.ePAMNadcSvPp2.Name = "ePAMNadcSvPp2"
		Me.ePAMNadcSvPp2.NumericValue = False
		Me.ePAMNadcSvPp2.Size = New System.Drawing.Size(56, 21)
		Me.ePAMNadcSvPp2.TabIndex = 96
		Me.ePAMNadcSvPp2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMNadcSvPp2.tbText = ""
		Me.ePAMNadcSvPp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMNadcSvPp2.TextBoxMaxLength = 100
		Me.ePAMNadcSvPp2.TextBoxWidth = 0
		Me.ePAMNadcSvPp2.TypeCombo = False
		Me.ePAMNadcSvPp2.Upper1Char = False
		Me.ePAMNadcSvPp2.UpperChars = False
		Me.ePAMNadcSvPp2.VisibleCaption = False
		Me.ePAMNadcSvPp2.VisibleSelectBox = False
		'
		'Label97
		'
		Me.Label97.BackColor = System.Drawing.SystemColors.Control
		Me.Label97.Location = New System.Drawing.Point(376, 480)
		Me.Label97.Name = "Label97"
		Me.Label97.Size = New System.Drawing.Size(120, 20)
		Me.Label97.TabIndex = 98
		Me.Label97.Text = "PAMNadcSvPp2"
		Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label97.Visible = False
		'
		'Label98
		'
		Me.Label98.Location = New System.Drawing.Point(16, 480)
		Me.Label98.Name = "Label98"
		Me.Label98.Size = New System.Drawing.Size(280, 20)
		Me.Label98.TabIndex = 97
		Me.Label98.Text = "Nadčas počas sviatkov alebo  dní pracovného pokoja"
		Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMNadcSo
		'
		Me.ePAMNadcSo.AcceptableChars = Nothing
		Me.ePAMNadcSo.Caption = ""
		Me.ePAMNadcSo.DecimalPlaces = 0
		Me.ePAMNadcSo.EnableEdit = True
		Me.ePAMNadcSo.EnableNegativeValue = False
		Me.ePAMNadcSo.IntPlaces = 2
		Me.ePAMNadcSo.KeepEnabledSelectBox = False
		Me.ePAMNadcSo.KodDouble = 0.0R
		Me.ePAMNadcSo.KodInt1 = 0
		Me.ePAMNadcSo.KodInt2 = 0
		Me.ePAMNadcSo.KodString1 = Nothing
		Me.ePAMNadcSo.KodString2 = Nothing
		Me.ePAMNadcSo.Location = New System.Drawing.Point(312, 529)
		Me.ePAMNadcSo.MultiLine = False
		Me.ePAMNadcSo.Name = "ePAMNadcSo"
		Me.ePAMNadcSo.NumericValue = False
		Me.ePAMNadcSo.Size = New System.Drawing.Size(56, 21)
		Me.ePAMNadcSo.TabIndex = 93
		Me.ePAMNadcSo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMNadcSo.tbText = ""
		Me.ePAMNadcSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMNadcSo.TextBoxMaxLength = 100
		Me.ePAMNadcSo.TextBoxWidth = 0
		Me.ePAMNadcSo.TypeCombo = False
		Me.ePAMNadcSo.Upper1Char = False
		Me.ePAMNadcSo.UpperChars = False
		Me.ePAMNadcSo.VisibleCaption = False
		Me.ePAMNadcSo.VisibleSelectBox = False
		'
		'Label95
		'
		Me.Label95.BackColor = System.Drawing.SystemColors.Control
		Me.Label95.Location = New System.Drawing.Point(376, 529)
		Me.Label95.Name = "Label95"
		Me.Label95.Size = New System.Drawing.Size(120, 20)
		Me.Label95.TabIndex = 95
		Me.Label95.Text = "PAMNadcSo"
		Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label95.Visible = False
		'
		'Label96
		'
		Me.Label96.Location = New System.Drawing.Point(16, 529)
		Me.Label96.Name = "Label96"
		Me.Label96.Size = New System.Drawing.Size(280, 20)
		Me.Label96.TabIndex = 94
		Me.Label96.Text = "Nadčas v sobotu"
		Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMOdprCezSv
		'
		Me.ePAMOdprCezSv.AcceptableChars = Nothing
		Me.ePAMOdprCezSv.Caption = ""
		Me.ePAMOdprCezSv.DecimalPlaces = 0
		Me.ePAMOdprCezSv.EnableEdit = True
		Me.ePAMOdprCezSv.EnableNegativeValue = False
		Me.ePAMOdprCezSv.IntPlaces = 2
		Me.ePAMOdprCezSv.KeepEnabledSelectBox = False
		Me.ePAMOdprCezSv.KodDouble = 0.0R
		Me.ePAMOdprCezSv.KodInt1 = 0
		Me.ePAMOdprCezSv.KodInt2 = 0
		Me.ePAMOdprCezSv.KodString1 = Nothing
		Me.ePAMOdprCezSv.KodString2 = Nothing
		Me.ePAMOdprCezSv.Location = New System.Drawing.Point(312, 601)
		Me.ePAMOdprCezSv.MultiLine = False
		Me.ePAMOdprCezSv.Name = "ePAMOdprCezSv"
		Me.ePAMOdprCezSv.NumericValue = False
		Me.ePAMOdprCezSv.Size = New System.Drawing.Size(56, 21)
		Me.ePAMOdprCezSv.TabIndex = 90
		Me.ePAMOdprCezSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.ePAMOdprCezSv.tbText = ""
		Me.ePAMOdprCezSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.ePAMOdprCezSv.TextBoxMaxLength = 100
		Me.ePAMOdprCezSv.TextBoxWidth = 0
		Me.ePAMOdprCezSv.TypeCombo = False
		Me.ePAMOdprCezSv.Upper1Char = False
		Me.ePAMOdprCezSv.UpperChars = False
		Me.ePAMOdprCezSv.VisibleCaption = False
		Me.ePAMOdprCezSv.VisibleSelectBox = False
		'
		'Label81
		'
		Me.Label81.BackColor = System.Drawing.SystemColors.Control
		Me.Label81.Location = New System.Drawing.Point(376, 601)
		Me.Label81.Name = "Label81"
		Me.Label81.Size = New System.Drawing.Size(120, 20)
		Me.Label81.TabIndex = 92
		Me.Label81.Text = "PAMOdprCezSv"
		Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label81.Visible = False
		'
		'Label82
		'
		Me.Label82.Location = New System.Drawing.Point(16, 601)
		Me.Label82.Name = "Label82"
		Me.Label82.Size = New System.Drawing.Size(280, 20)
		Me.Label82.TabIndex = 91
		Me.Label82.Text = "Práca vo sviatok"
		Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ePAMOdpracNe
		'
		Me.ePAMOdpracNe.Caption = ""
		Me.ePAMOdpracNe.DecimalPlaces = 0
		Me.ePAMOdpracNe.EnableEdit = True
	End Sub
#End Region 
End Class
