Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        '
        'Label131
        '
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(368, 20)
        Me.Label131.TabIndex = 3
        Me.Label131.Text = "Infopanel 6 - vyhodnocovať počet zamestnancov na prerušeniach"
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFarbaIPpoz
        '
        Me.cmdFarbaIPpoz.Image = CType(resources.GetObject("cmdFarbaIPpoz.Image"), System.Drawing.Image)
        Me.cmdFarbaIPpoz.Location = New System.Drawing.Point(144, 24)
        Me.cmdFarbaIPpoz.Name = "cmdFarbaIPpoz"
        Me.cmdFarbaIPpoz.Size = New System.Drawing.Size(20, 20)
        Me.cmdFarbaIPpoz.TabIndex = 2
        '
        'lblFarbaIPpozf
        '
        Me.lblFarbaIPpozf.BackColor = System.Drawing.Color.Blue
        Me.lblFarbaIPpozf.ForeColor = System.Drawing.Color.Blue
        Me.lblFarbaIPpozf.Location = New System.Drawing.Point(120, 24)
        Me.lblFarbaIPpozf.Name = "lblFarbaIPpozf"
        Me.lblFarbaIPpozf.Size = New System.Drawing.Size(20, 20)
        Me.lblFarbaIPpozf.TabIndex = 1
        '
        'lblFarbaIPpoz
        '
        Me.lblFarbaIPpoz.Location = New System.Drawing.Point(16, 24)
        Me.lblFarbaIPpoz.Name = "lblFarbaIPpoz"
        Me.lblFarbaIPpoz.Size = New System.Drawing.Size(104, 20)
        Me.lblFarbaIPpoz.TabIndex = 0
        Me.lblFarbaIPpoz.Text = "Farba pozadia"
        Me.lblFarbaIPpoz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFarbaIPpis
        '
        Me.cmdFarbaIPpis.Image = CType(resources.GetObject("cmdFarbaIPpis.Image"), System.Drawing.Image)
        Me.cmdFarbaIPpis.Location = New System.Drawing.Point(443, 24)
        Me.cmdFarbaIPpis.Name = "cmdFarbaIPpis"
        Me.cmdFarbaIPpis.Size = New System.Drawing.Size(20, 20)
        Me.cmdFarbaIPpis.TabIndex = 2
        '
        'lblFarbaIPpisf
        '
        Me.lblFarbaIPpisf.BackColor = System.Drawing.Color.White
        Me.lblFarbaIPpisf.ForeColor = System.Drawing.Color.Blue
        Me.lblFarbaIPpisf.Location = New System.Drawing.Point(420, 24)
        Me.lblFarbaIPpisf.Name = "lblFarbaIPpisf"
        Me.lblFarbaIPpisf.Size = New System.Drawing.Size(20, 20)
        Me.lblFarbaIPpisf.TabIndex = 1
        '
        'lblFarbaIPpis
        '
        Me.lblFarbaIPpis.Location = New System.Drawing.Point(316, 24)
        Me.lblFarbaIPpis.Name = "lblFarbaIPpis"
        Me.lblFarbaIPpis.Size = New System.Drawing.Size(104, 20)
        Me.lblFarbaIPpis.TabIndex = 0
        Me.lblFarbaIPpis.Text = "Farba textu"
        Me.lblFarbaIPpis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabZobr8
        '
        Me.tabZobr8.Controls.Add(Me.eElZiadPrer)
        Me.tabZobr8.Controls.Add(Me.Label177)
        Me.tabZobr8.Controls.Add(Me.Label171)
        Me.tabZobr8.Controls.Add(Me.gridElZiadPozn)
        Me.tabZobr8.Location = New System.Drawing.Point(4, 40)
        Me.tabZobr8.Name = "tabZobr8"
        Me.tabZobr8.Size = New System.Drawing.Size(756, 491)
        Me.tabZobr8.TabIndex = 7
        Me.tabZobr8.Text = "El. žiadosti "
        Me.tabZobr8.UseVisualStyleBackColor = True
        '
        'eElZiadPrer
        '
        Me.eElZiadPrer.AcceptableChars = Nothing
        Me.eElZiadPrer.Caption = ""
        Me.eElZiadPrer.DecimalPlaces = 0
        Me.eElZiadPrer.EnableEdit = True
        Me.eElZiadPrer.EnableNegativeValue = False
        Me.eElZiadPrer.IntPlaces = 0
        Me.eElZiadPrer.KeepEnabledSelectBox = False
        Me.eElZiadPrer.KodDouble = 0.0R
        Me.eElZiadPrer.KodInt1 = 0
        Me.eElZiadPrer.KodInt2 = 0
        Me.eElZiadPrer.KodString1 = Nothing
        Me.eElZiadPrer.KodString2 = Nothing
        Me.eElZiadPrer.Location = New System.Drawing.Point(240, 269)
        Me.eElZiadPrer.MultiLine = False
        Me.eElZiadPrer.Name = "eElZiadPrer"
        Me.eElZiadPrer.NumericValue = False
        Me.eElZiadPrer.Size = New System.Drawing.Size(488, 24)
        Me.eElZiadPrer.TabIndex = 66
        Me.eElZiadPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eElZiadPrer.tbText = ""
        Me.eElZiadPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eElZiadPrer.TextBoxMaxLength = 50
        Me.eElZiadPrer.TextBoxWidth = 0
        Me.eElZiadPrer.TypeCombo = False
        Me.eElZiadPrer.Upper1Char = False
        Me.eElZiadPrer.UpperChars = False
        Me.eElZiadPrer.VisibleCaption = False
        Me.eElZiadPrer.VisibleSelectBox = True
        '
        'Label177
        '
        Me.Label177.Location = New System.Drawing.Point(18, 269)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(285, 20)
        Me.Label177.TabIndex = 65
        Me.Label177.Text = "Zoznam možných prerušení pre el. žiadosti"
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(18, 18)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(355, 13)
        Me.Label171.TabIndex = 38
        Me.Label171.Text = "Texty ďalších poznámok pri  elektronických žiadostiach opráv dochádzky"
        '
        'gridElZiadPozn
        '
        Me.gridElZiadPozn.AllowGridSorting = True
        Me.gridElZiadPozn.EnableMultiSelection = False
        Me.gridElZiadPozn.GridHeight = 193
        Me.gridElZiadPozn.GridOnly = False
        Me.gridElZiadPozn.Location = New System.Drawing.Point(21, 34)
        Me.gridElZiadPozn.MasterOnly = True
        Me.gridElZiadPozn.Name = "gridElZiadPozn"
        Me.gridElZiadPozn.Size = New System.Drawing.Size(719, 211)
        Me.gridElZiadPozn.TabIndex = 37
        Me.gridElZiadPozn.Tag = Nothing
        Me.gridElZiadPozn.Tag2 = Nothing
        Me.gridElZiadPozn.ZapnutyFilter = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.chkT240Rozdiel1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(756, 491)
        Me.TabPage6.TabIndex = 8
        Me.TabPage6.Text = "Timeprox 240"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'chkT240Rozdiel1
        '
        Me.chkT240Rozdiel1.Location = New System.Drawing.Point(16, 14)
        Me.chkT240Rozdiel1.Name = "chkT240Rozdiel1"
        Me.chkT240Rozdiel1.Size = New System.Drawing.Size(716, 20)
        Me.chkT240Rozdiel1.TabIndex = 34
        Me.chkT240Rozdiel1.Text = "Zobrazovať v prehľade rozdiel dochádzky s odpočítaním odpracovaného času počas sv" &
    "iatkov a dní pracovného pokoja"
        '
        'TabEmul
        '
        Me.TabEmul.Controls.Add(Me.chkEmulatorAdres)
        Me.TabEmul.Controls.Add(Me.chkEmulator)
        Me.TabEmul.Controls.Add(Me.chkPovolEmulatorVed)
        Me.TabEmul.Controls.Add(Me.chkPovolEmulWebCam)
        Me.TabEmul.Controls.Add(Me.chkEmulatorEvid)
        Me.TabEmul.Controls.Add(Me.GroupBox28)
        Me.TabEmul.Location = New System.Drawing.Point(4, 58)
        Me.TabEmul.Name = "TabEmul"
        Me.TabEmul.Size = New System.Drawing.Size(775, 550)
        Me.TabEmul.TabIndex = 18
        Me.TabEmul.Text = "Emulátor"
        '
        'chkEmulatorAdres
        '
        Me.chkEmulatorAdres.Location = New System.Drawing.Point(16, 96)
        Me.chkEmulatorAdres.Name = "chkEmulatorAdres"
        Me.chkEmulatorAdres.Size = New System.Drawing.Size(432, 20)
        Me.chkEmulatorAdres.TabIndex = 41
        Me.chkEmulatorAdres.Text = "Vyplniť poznámku adresou zamestnanca"
        '
        'chkPovolEmulatorVed
        '
        Me.chkPovolEmulatorVed.Enabled = False
        Me.chkPovolEmulatorVed.Location = New System.Drawing.Point(64, 36)
        Me.chkPovolEmulatorVed.Name = "chkPovolEmulatorVed"
        Me.chkPovolEmulatorVed.Size = New System.Drawing.Size(280, 20)
        Me.chkPovolEmulatorVed.TabIndex = 33
        Me.chkPovolEmulatorVed.Text = "Povoliť emulátor len pre prístupové právo ""Vedúci"""
        '
        'chkPovolEmulWebCam
        '
        Me.chkPovolEmulWebCam.Enabled = False
        Me.chkPovolEmulWebCam.Location = New System.Drawing.Point(16, 56)
        Me.chkPovolEmulWebCam.Name = "chkPovolEmulWebCam"
        Me.chkPovolEmulWebCam.Size = New System.Drawing.Size(248, 20)
        Me.chkPovolEmulWebCam.TabIndex = 40
        Me.chkPovolEmulWebCam.Text = "Povoliť emulátor len s web kamerou"
        '
        'chkEmulatorEvid
        '
        Me.chkEmulatorEvid.Location = New System.Drawing.Point(16, 76)
        Me.chkEmulatorEvid.Name = "chkEmulatorEvid"
        Me.chkEmulatorEvid.Size = New System.Drawing.Size(432, 20)
        Me.chkEmulatorEvid.TabIndex = 30
        Me.chkEmulatorEvid.Text = "Povolené zadanie dátumu a času používateľom pri evidovaní cez emulátor"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.eEmulatorZoznam3)
        Me.GroupBox28.Controls.Add(Me.eEmulatorZoznam2)
        Me.GroupBox28.Controls.Add(Me.eEmulatorZoznam1)
        Me.GroupBox28.Controls.Add(Me.chkEmulatorZoznamOkr3)
        Me.GroupBox28.Controls.Add(Me.chkEmulatorZoznamOkr2)
        Me.GroupBox28.Controls.Add(Me.chkEmulatorZoznamOkr1)
        Me.GroupBox28.Controls.Add(Me.Label87)
        Me.GroupBox28.Controls.Add(Me.Label88)
        Me.GroupBox28.Controls.Add(Me.Label86)
        Me.GroupBox28.Location = New System.Drawing.Point(16, 141)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(632, 112)
        Me.GroupBox28.TabIndex = 0
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Individuálne nastavené zoznamy povolených prerušení pre emulátor"
        '
        'eEmulatorZoznam3
        '
        Me.eEmulatorZoznam3.AcceptableChars = Nothing
        Me.eEmulatorZoznam3.Caption = ""
        Me.eEmulatorZoznam3.DecimalPlaces = 0
        Me.eEmulatorZoznam3.EnableEdit = True
        Me.eEmulatorZoznam3.EnableNegativeValue = False
        Me.eEmulatorZoznam3.IntPlaces = 0
        Me.eEmulatorZoznam3.KeepEnabledSelectBox = False
        Me.eEmulatorZoznam3.KodDouble = 0.0R
        Me.eEmulatorZoznam3.KodInt1 = 0
        Me.eEmulatorZoznam3.KodInt2 = 0
        Me.eEmulatorZoznam3.KodString1 = Nothing
        Me.eEmulatorZoznam3.KodString2 = Nothing
        Me.eEmulatorZoznam3.Location = New System.Drawing.Point(88, 72)
        Me.eEmulatorZoznam3.MultiLine = False
        Me.eEmulatorZoznam3.Name = "eEmulatorZoznam3"
        Me.eEmulatorZoznam3.NumericValue = False
        Me.eEmulatorZoznam3.Size = New System.Drawing.Size(360, 24)
        Me.eEmulatorZoznam3.TabIndex = 53
        Me.eEmulatorZoznam3.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eEmulatorZoznam3.tbText = ""
        Me.eEmulatorZoznam3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eEmulatorZoznam3.TextBoxMaxLength = 50
        Me.eEmulatorZoznam3.TextBoxWidth = 0
        Me.eEmulatorZoznam3.TypeCombo = False
        Me.eEmulatorZoznam3.Upper1Char = False
        Me.eEmulatorZoznam3.UpperChars = False
        Me.eEmulatorZoznam3.VisibleCaption = False
        Me.eEmulatorZoznam3.VisibleSelectBox = True
        '
        'eEmulatorZoznam2
        '
        Me.eEmulatorZoznam2.AcceptableChars = Nothing
        Me.eEmulatorZoznam2.Caption = ""
        Me.eEmulatorZoznam2.DecimalPlaces = 0
        Me.eEmulatorZoznam2.EnableEdit = True
        Me.eEmulatorZoznam2.EnableNegativeValue = False
        Me.eEmulatorZoznam2.IntPlaces = 0
        Me.eEmulatorZoznam2.KeepEnabledSelectBox = False
        Me.eEmulatorZoznam2.KodDouble = 0.0R
        Me.eEmulatorZoznam2.KodInt1 = 0
        Me.eEmulatorZoznam2.KodInt2 = 0
        Me.eEmulatorZoznam2.KodString1 = Nothing
        Me.eEmulatorZoznam2.KodString2 = Nothing
        Me.eEmulatorZoznam2.Location = New System.Drawing.Point(88, 48)
        Me.eEmulatorZoznam2.MultiLine = False
        Me.eEmulatorZoznam2.Name = "eEmulatorZoznam2"
        Me.eEmulatorZoznam2.NumericValue = False
        Me.eEmulatorZoznam2.Size = New System.Drawing.Size(360, 24)
        Me.eEmulatorZoznam2.TabIndex = 52
        Me.eEmulatorZoznam2.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eEmulatorZoznam2.tbText = ""
        Me.eEmulatorZoznam2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eEmulatorZoznam2.TextBoxMaxLength = 50
        Me.eEmulatorZoznam2.TextBoxWidth = 0
        Me.eEmulatorZoznam2.TypeCombo = False
        Me.eEmulatorZoznam2.Upper1Char = False
        Me.eEmulatorZoznam2.UpperChars = False
        Me.eEmulatorZoznam2.VisibleCaption = False
        Me.eEmulatorZoznam2.VisibleSelectBox = True
        '
        'eEmulatorZoznam1
        '
        Me.eEmulatorZoznam1.Caption = ""
        Me.eEmulatorZoznam1.DecimalPlaces = 0
        Me.eEmulatorZoznam1.EnableEdit = True
        Me.eEmulatorZoznam1.EnableNegativeValue = False
        Me.eEmulatorZoznam1.IntPlaces = 0
        Me.eEmulatorZoznam1.KeepEnabledSelectBox = False
        Me.eEmulatorZoznam1.KodDouble = 0.0R
        Me.eEmulatorZoznam1.KodInt1 = 0
        Me.eEmulatorZoznam1.KodInt2 = 0
        Me.eEmulatorZoznam1.KodString1 = Nothing
        Me.eEmulatorZoznam1.KodString2 = Nothing
        Me.eEmulatorZoznam1.Location = New System.Drawing.Point(88, 24)
        Me.eEmulatorZoznam1.MultiLine = False
        Me.eEmulatorZoznam1.Name = "eEmulatorZoznam1"
        Me.eEmulatorZoznam1.NumericValue = False
        Me.eEmulatorZoznam1.Size = New System.Drawing.Size(360, 24)
        Me.eEmulatorZoznam1.TabIndex = 51
        Me.eEmulatorZoznam1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eEmulatorZoznam1.tbText = ""
        Me.eEmulatorZoznam1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eEmulatorZoznam1.TextBoxMaxLength = 50
        Me.eEmulatorZoznam1.TextBoxWidth = 0
        Me.eEmulatorZoznam1.TypeCombo = False
        Me.eEmulatorZoznam1.Upper1Char = False
        Me.eEmulatorZoznam1.UpperChars = False
        Me.eEmulatorZoznam1.VisibleCaption = False
        Me.eEmulatorZoznam1.VisibleSelectBox = True
        '
        'chkEmulatorZoznamOkr3
        '
        Me.chkEmulatorZoznamOkr3.Location = New System.Drawing.Point(464, 72)
        Me.chkEmulatorZoznamOkr3.Name = "chkEmulatorZoznamOkr3"
        Me.chkEmulatorZoznamOkr3.Size = New System.Drawing.Size(144, 24)
        Me.chkEmulatorZoznamOkr3.TabIndex = 39
        Me.chkEmulatorZoznamOkr3.Text = "Okrem vymenovaných"
        '
        'chkEmulatorZoznamOkr2
        '
        Me.chkEmulatorZoznamOkr2.Location = New System.Drawing.Point(464, 48)
        Me.chkEmulatorZoznamOkr2.Name = "chkEmulatorZoznamOkr2"
        Me.chkEmulatorZoznamOkr2.Size = New System.Drawing.Size(144, 24)
        Me.chkEmulatorZoznamOkr2.TabIndex = 38
        Me.chkEmulatorZoznamOkr2.Text = "Okrem vymenovaných"
        '
        'chkEmulatorZoznamOkr1
        '
        Me.chkEmulatorZoznamOkr1.Location = New System.Drawing.Point(464, 24)
        Me.chkEmulatorZoznamOkr1.Name = "chkEmulatorZoznamOkr1"
        Me.chkEmulatorZoznamOkr1.Size = New System.Drawing.Size(144, 24)
        Me.chkEmulatorZoznamOkr1.TabIndex = 37
        Me.chkEmulatorZoznamOkr1.Text = "Okrem vymenovaných"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(16, 72)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(136, 20)
        Me.Label87.TabIndex = 35
        Me.Label87.Text = "Zoznam 3"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(16, 48)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(136, 20)
        Me.Label88.TabIndex = 34
        Me.Label88.Text = "Zoznam 2"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(16, 24)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(136, 20)
        Me.Label86.TabIndex = 30
        Me.Label86.Text = "Zoznam 1"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabSpr
        '
        Me.TabSpr.Controls.Add(Me.cmdLDAP)
        Me.TabSpr.Controls.Add(Me.Label153)
        Me.TabSpr.Controls.Add(Me.eLDAP)
        Me.TabSpr.Controls.Add(Me.ePlanCDzoz)
        Me.TabSpr.Controls.Add(Me.chkLDAP)
        Me.TabSpr.Controls.Add(Me.eCisloKartyReader)
        Me.TabSpr.Controls.Add(Me.Label152)
        Me.TabSpr.Controls.Add(Me.chkDomenaPovol)
        Me.TabSpr.Controls.Add(Me.chkSchvalPlanPrerus)
        Me.TabSpr.Controls.Add(Me.chkPlanCDDelPokrCD)
        Me.TabSpr.Controls.Add(Me.chkDelZamDeakt)
        Me.TabSpr.Controls.Add(Me.chkCheckVerAPV)
        Me.TabSpr.Controls.Add(Me.chkZmenyParUzav)
        Me.TabSpr.Controls.Add(Me.Label69)
        Me.TabSpr.Controls.Add(Me.eCmdTimeout)
        Me.TabSpr.Controls.Add(Me.Label68)
        Me.TabSpr.Controls.Add(Me.chkPlanCD)
        Me.TabSpr.Controls.Add(Me.chkDelVstDeakt)
        Me.TabSpr.Controls.Add(Me.chkWarnNoTrans)
        Me.TabSpr.Controls.Add(Me.GroupBox13)
        Me.TabSpr.Controls.Add(Me.cboZalDB)
        Me.TabSpr.Controls.Add(Me.Label14)
        Me.TabSpr.Controls.Add(Me.eCisloKarty)
        Me.TabSpr.Controls.Add(Me.Label7)
        Me.TabSpr.Controls.Add(Me.chkPovolElZiadosti)
        Me.TabSpr.Location = New System.Drawing.Point(4, 58)
        Me.TabSpr.Name = "TabSpr"
        Me.TabSpr.Size = New System.Drawing.Size(775, 550)
        Me.TabSpr.TabIndex = 1
        Me.TabSpr.Text = "Správcovské 1"
        '
        'cmdLDAP
        '
        Me.cmdLDAP.Enabled = False
        Me.cmdLDAP.Location = New System.Drawing.Point(700, 150)
        Me.cmdLDAP.Name = "cmdLDAP"
        Me.cmdLDAP.Size = New System.Drawing.Size(60, 23)
        Me.cmdLDAP.TabIndex = 49
        Me.cmdLDAP.Text = "Test"
        Me.cmdLDAP.UseVisualStyleBackColor = True
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(359, 155)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(35, 13)
        Me.Label153.TabIndex = 48
        Me.Label153.Text = "LDAP"
        '
        'eLDAP
        '
        Me.eLDAP.Enabled = False
        Me.eLDAP.Location = New System.Drawing.Point(400, 152)
        Me.eLDAP.Name = "eLDAP"
        Me.eLDAP.Size = New System.Drawing.Size(294, 20)
        Me.eLDAP.TabIndex = 47
        '
        'ePlanCDzoz
        '
        Me.ePlanCDzoz.Caption = ""
        Me.ePlanCDzoz.DecimalPlaces = 0
        Me.ePlanCDzoz.EnableEdit = False
        Me.ePlanCDzoz.EnableNegativeValue = False
        Me.ePlanCDzoz.IntPlaces = 0
        Me.ePlanCDzoz.KeepEnabledSelectBox = False
        Me.ePlanCDzoz.KodDouble = 0.0R
        Me.ePlanCDzoz.KodInt1 = 0
        Me.ePlanCDzoz.KodInt2 = 0
        Me.ePlanCDzoz.KodString1 = Nothing
        Me.ePlanCDzoz.KodString2 = Nothing
        Me.ePlanCDzoz.Location = New System.Drawing.Point(400, 220)
        Me.ePlanCDzoz.MultiLine = False
        Me.ePlanCDzoz.Name = "ePlanCDzoz"
        Me.ePlanCDzoz.NumericValue = False
        Me.ePlanCDzoz.Size = New System.Drawing.Size(232, 24)
        Me.ePlanCDzoz.TabIndex = 32
        Me.ePlanCDzoz.TabStop = False
        Me.ePlanCDzoz.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePlanCDzoz.tbText = ""
        Me.ePlanCDzoz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePlanCDzoz.TextBoxMaxLength = 100
        Me.ePlanCDzoz.TextBoxWidth = 0
        Me.ePlanCDzoz.TypeCombo = False
        Me.ePlanCDzoz.Upper1Char = False
        Me.ePlanCDzoz.UpperChars = False
        Me.ePlanCDzoz.VisibleCaption = False
        Me.ePlanCDzoz.VisibleSelectBox = True
        '
        'chkLDAP
        '
        Me.chkLDAP.Location = New System.Drawing.Point(16, 152)
        Me.chkLDAP.Name = "chkLDAP"
        Me.chkLDAP.Size = New System.Drawing.Size(320, 20)
        Me.chkLDAP.TabIndex = 46
        Me.chkLDAP.Text = "Prihlásenie cez LDAP"
        '
        'eCisloKartyReader
        '
        Me.eCisloKartyReader.Caption = ""
        Me.eCisloKartyReader.DecimalPlaces = 0
        Me.eCisloKartyReader.EnableEdit = True
        Me.eCisloKartyReader.EnableNegativeValue = False
        Me.eCisloKartyReader.IntPlaces = 2
        Me.eCisloKartyReader.KeepEnabledSelectBox = False
        Me.eCisloKartyReader.KodDouble = 0.0R
        Me.eCisloKartyReader.KodInt1 = 0
        Me.eCisloKartyReader.KodInt2 = 0
        Me.eCisloKartyReader.KodString1 = Nothing
        Me.eCisloKartyReader.KodString2 = Nothing
        Me.eCisloKartyReader.Location = New System.Drawing.Point(708, 16)
        Me.eCisloKartyReader.MultiLine = False
        Me.eCisloKartyReader.Name = "eCisloKartyReader"
        Me.eCisloKartyReader.NumericValue = True
        Me.eCisloKartyReader.Size = New System.Drawing.Size(32, 24)
        Me.eCisloKartyReader.TabIndex = 44
        Me.eCisloKartyReader.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKartyReader.tbText = "6"
        Me.eCisloKartyReader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKartyReader.TextBoxMaxLength = 2
        Me.eCisloKartyReader.TextBoxWidth = 0
        Me.eCisloKartyReader.TypeCombo = False
        Me.eCisloKartyReader.Upper1Char = False
        Me.eCisloKartyReader.UpperChars = False
        Me.eCisloKartyReader.VisibleCaption = False
        Me.eCisloKartyReader.VisibleSelectBox = False
        '
        'Label152
        '
        Me.Label152.Location = New System.Drawing.Point(412, 16)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(296, 20)
        Me.Label152.TabIndex = 45
        Me.Label152.Text = "Počet znakov pre číslo prístupovej karty externej čítačky"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDomenaPovol
        '
        Me.chkDomenaPovol.Location = New System.Drawing.Point(16, 130)
        Me.chkDomenaPovol.Name = "chkDomenaPovol"
        Me.chkDomenaPovol.Size = New System.Drawing.Size(608, 20)
        Me.chkDomenaPovol.TabIndex = 42
        Me.chkDomenaPovol.Text = "Povolené prihlásenie pomocou Windows autentifikácie"
        '
        'chkSchvalPlanPrerus
        '
        Me.chkSchvalPlanPrerus.Location = New System.Drawing.Point(56, 264)
        Me.chkSchvalPlanPrerus.Name = "chkSchvalPlanPrerus"
        Me.chkSchvalPlanPrerus.Size = New System.Drawing.Size(496, 20)
        Me.chkSchvalPlanPrerus.TabIndex = 41
        Me.chkSchvalPlanPrerus.Text = "Plánované prerušenia platné až po schválení"
        '
        'chkPlanCDDelPokrCD
        '
        Me.chkPlanCDDelPokrCD.Location = New System.Drawing.Point(56, 244)
        Me.chkPlanCDDelPokrCD.Name = "chkPlanCDDelPokrCD"
        Me.chkPlanCDDelPokrCD.Size = New System.Drawing.Size(496, 20)
        Me.chkPlanCDDelPokrCD.TabIndex = 40
        Me.chkPlanCDDelPokrCD.Text = "Odstrániť plánované prerušenia pri dopĺňaní celodenných prerušení z predchádzajúce" &
    "ho dňa"
        '
        'chkDelZamDeakt
        '
        Me.chkDelZamDeakt.Location = New System.Drawing.Point(16, 330)
        Me.chkDelZamDeakt.Name = "chkDelZamDeakt"
        Me.chkDelZamDeakt.Size = New System.Drawing.Size(624, 20)
        Me.chkDelZamDeakt.TabIndex = 39
        Me.chkDelZamDeakt.Text = "Zakázané odstraňovanie zamestnancov z evidencie"
        '
        'chkCheckVerAPV
        '
        Me.chkCheckVerAPV.Location = New System.Drawing.Point(16, 286)
        Me.chkCheckVerAPV.Name = "chkCheckVerAPV"
        Me.chkCheckVerAPV.Size = New System.Drawing.Size(568, 20)
        Me.chkCheckVerAPV.TabIndex = 38
        Me.chkCheckVerAPV.Text = "Kontrola požadovanej verzie aplikácie pri sieťovom používaní"
        '
        'chkZmenyParUzav
        '
        Me.chkZmenyParUzav.Location = New System.Drawing.Point(16, 178)
        Me.chkZmenyParUzav.Name = "chkZmenyParUzav"
        Me.chkZmenyParUzav.Size = New System.Drawing.Size(608, 20)
        Me.chkZmenyParUzav.TabIndex = 37
        Me.chkZmenyParUzav.Text = "Zakázané zmeny v okne parametrov pri vytváraní uzávierky"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(272, 40)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(64, 20)
        Me.Label69.TabIndex = 36
        Me.Label69.Text = "sekúnd"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCmdTimeout
        '
        Me.eCmdTimeout.Caption = ""
        Me.eCmdTimeout.DecimalPlaces = 0
        Me.eCmdTimeout.EnableEdit = True
        Me.eCmdTimeout.EnableNegativeValue = False
        Me.eCmdTimeout.IntPlaces = 2
        Me.eCmdTimeout.KeepEnabledSelectBox = False
        Me.eCmdTimeout.KodDouble = 0.0R
        Me.eCmdTimeout.KodInt1 = 0
        Me.eCmdTimeout.KodInt2 = 0
        Me.eCmdTimeout.KodString1 = Nothing
        Me.eCmdTimeout.KodString2 = Nothing
        Me.eCmdTimeout.Location = New System.Drawing.Point(232, 40)
        Me.eCmdTimeout.MultiLine = False
        Me.eCmdTimeout.Name = "eCmdTimeout"
        Me.eCmdTimeout.NumericValue = True
        Me.eCmdTimeout.Size = New System.Drawing.Size(32, 24)
        Me.eCmdTimeout.TabIndex = 34
        Me.eCmdTimeout.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCmdTimeout.tbText = "10"
        Me.eCmdTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCmdTimeout.TextBoxMaxLength = 2
        Me.eCmdTimeout.TextBoxWidth = 0
        Me.eCmdTimeout.TypeCombo = False
        Me.eCmdTimeout.Upper1Char = False
        Me.eCmdTimeout.UpperChars = False
        Me.eCmdTimeout.VisibleCaption = False
        Me.eCmdTimeout.VisibleSelectBox = False
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(16, 40)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(136, 20)
        Me.Label68.TabIndex = 35
        Me.Label68.Text = "Časový limit príkazov"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPlanCD
        '
        Me.chkPlanCD.Location = New System.Drawing.Point(16, 224)
        Me.chkPlanCD.Name = "chkPlanCD"
        Me.chkPlanCD.Size = New System.Drawing.Size(496, 20)
        Me.chkPlanCD.TabIndex = 31
        Me.chkPlanCD.Text = "Povolené plánovanie celodenných prerušení zamestnancami"
        '
        'chkDelVstDeakt
        '
        Me.chkDelVstDeakt.Location = New System.Drawing.Point(16, 308)
        Me.chkDelVstDeakt.Name = "chkDelVstDeakt"
        Me.chkDelVstDeakt.Size = New System.Drawing.Size(624, 20)
        Me.chkDelVstDeakt.TabIndex = 29
        Me.chkDelVstDeakt.Text = "Neodstraňovať prerušenia zamestnancov z evidencie fyzicky"
        '
        'chkWarnNoTrans
        '
        Me.chkWarnNoTrans.Location = New System.Drawing.Point(16, 88)
        Me.chkWarnNoTrans.Name = "chkWarnNoTrans"
        Me.chkWarnNoTrans.Size = New System.Drawing.Size(568, 32)
        Me.chkWarnNoTrans.TabIndex = 5
        Me.chkWarnNoTrans.Text = "Upozorňovať pri spustení zamestnanca s právom správcu na nezaznamenané žiadne pre" &
    "rušenie z terminálu v daný deň (kontrola činnosti aplikácie ZaltaZo)"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkPrenosKarietVer)
        Me.GroupBox13.Controls.Add(Me.Label8)
        Me.GroupBox13.Controls.Add(Me.opKartAuto)
        Me.GroupBox13.Controls.Add(Me.opKartUpoz)
        Me.GroupBox13.Location = New System.Drawing.Point(16, 356)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(638, 110)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Prenos platných kariet do terminálu"
        '
        'chkPrenosKarietVer
        '
        Me.chkPrenosKarietVer.Enabled = False
        Me.chkPrenosKarietVer.Location = New System.Drawing.Point(88, 82)
        Me.chkPrenosKarietVer.Name = "chkPrenosKarietVer"
        Me.chkPrenosKarietVer.Size = New System.Drawing.Size(536, 20)
        Me.chkPrenosKarietVer.TabIndex = 30
        Me.chkPrenosKarietVer.Text = "Samostnantný príznak pre jednotlivé snímacie terminály"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(600, 20)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Po zaevidovaní nového čísla prístupovej karty alebo zmene osobných údajov v evide" &
    "ncii zamestnancov:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opKartAuto
        '
        Me.opKartAuto.Location = New System.Drawing.Point(56, 53)
        Me.opKartAuto.Name = "opKartAuto"
        Me.opKartAuto.Size = New System.Drawing.Size(512, 30)
        Me.opKartAuto.TabIndex = 1
        Me.opKartAuto.Text = "Automaticky preniesť zoznam platných kariet do snímacieho terminálu pri najbližšo" &
    "m prenose prerušení aplikáciou ZaltaZo"
        '
        'opKartUpoz
        '
        Me.opKartUpoz.Location = New System.Drawing.Point(56, 32)
        Me.opKartUpoz.Name = "opKartUpoz"
        Me.opKartUpoz.Size = New System.Drawing.Size(432, 24)
        Me.opKartUpoz.TabIndex = 0
        Me.opKartUpoz.Text = "Upozorniť na potrebu preniesť zoznam platných kariet cez aplikáciu ZaltaZo"
        '
        'cboZalDB
        '
        Me.cboZalDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZalDB.Location = New System.Drawing.Point(520, 64)
        Me.cboZalDB.Name = "cboZalDB"
        Me.cboZalDB.Size = New System.Drawing.Size(112, 21)
        Me.cboZalDB.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(520, 20)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Upozorňovať pri spustení zamestnanca s právom správcu na nevytvorenie zálohy datab" &
    "ázy"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCisloKarty
        '
        Me.eCisloKarty.AcceptableChars = Nothing
        Me.eCisloKarty.Caption = ""
        Me.eCisloKarty.DecimalPlaces = 0
        Me.eCisloKarty.EnableEdit = True
        Me.eCisloKarty.EnableNegativeValue = False
        Me.eCisloKarty.IntPlaces = 2
        Me.eCisloKarty.KeepEnabledSelectBox = False
        Me.eCisloKarty.KodDouble = 0.0R
        Me.eCisloKarty.KodInt1 = 0
        Me.eCisloKarty.KodInt2 = 0
        Me.eCisloKarty.KodString1 = Nothing
        Me.eCisloKarty.KodString2 = Nothing
        Me.eCisloKarty.Location = New System.Drawing.Point(232, 16)
        Me.eCisloKarty.MultiLine = False
        Me.eCisloKarty.Name = "eCisloKarty"
        Me.eCisloKarty.NumericValue = True
        Me.eCisloKarty.Size = New System.Drawing.Size(32, 24)
        Me.eCisloKarty.TabIndex = 0
        Me.eCisloKarty.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKarty.tbText = "6"
        Me.eCisloKarty.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKarty.TextBoxMaxLength = 2
        Me.eCisloKarty.TextBoxWidth = 0
        Me.eCisloKarty.TypeCombo = False
        Me.eCisloKarty.Upper1Char = False
        Me.eCisloKarty.UpperChars = False
        Me.eCisloKarty.VisibleCaption = False
        Me.eCisloKarty.VisibleSelectBox = False
        '
        'chkPovolElZiadosti
        '
        Me.chkPovolElZiadosti.Location = New System.Drawing.Point(16, 200)
        Me.chkPovolElZiadosti.Name = "chkPovolElZiadosti"
        Me.chkPovolElZiadosti.Size = New System.Drawing.Size(608, 20)
        Me.chkPovolElZiadosti.TabIndex = 43
        Me.chkPovolElZiadosti.Text = "Povoliť používanie elektronických žiadostí v evidencii dochádzky "
        Me.chkPovolElZiadosti.Visible = False
        '
        'TabSpr2
        '
        Me.TabSpr2.Controls.Add(Me.cmdSprDirSablonyExcel)
        Me.TabSpr2.Controls.Add(Me.eSprDirSablonyExcel)
        Me.TabSpr2.Controls.Add(Me.Label142)
        Me.TabSpr2.Controls.Add(Me.GroupBox36)
        Me.TabSpr2.Location = New System.Drawing.Point(4, 58)
        Me.TabSpr2.Name = "TabSpr2"
        Me.TabSpr2.Size = New System.Drawing.Size(775, 550)
        Me.TabSpr2.TabIndex = 24
        Me.TabSpr2.Text = "Správcovské 2"
        '
        'cmdSprDirSablonyExcel
        '
        Me.cmdSprDirSablonyExcel.Image = CType(resources.GetObject("cmdSprDirSablonyExcel.Image"), System.Drawing.Image)
        Me.cmdSprDirSablonyExcel.Location = New System.Drawing.Point(625, 110)
        Me.cmdSprDirSablonyExcel.Name = "cmdSprDirSablonyExcel"
        Me.cmdSprDirSablonyExcel.Size = New System.Drawing.Size(24, 20)
        Me.cmdSprDirSablonyExcel.TabIndex = 49
        '
        'eSprDirSablonyExcel
        '
        Me.eSprDirSablonyExcel.Location = New System.Drawing.Point(223, 110)
        Me.eSprDirSablonyExcel.MaxLength = 100
        Me.eSprDirSablonyExcel.Name = "eSprDirSablonyExcel"
        Me.eSprDirSablonyExcel.Size = New System.Drawing.Size(394, 20)
        Me.eSprDirSablonyExcel.TabIndex = 47
        Me.eSprDirSablonyExcel.TabStop = False
        '
        'Label142
        '
        Me.Label142.Location = New System.Drawing.Point(17, 110)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(200, 20)
        Me.Label142.TabIndex = 48
        Me.Label142.Text = "Adresár šablón pre exporty do MS Excel"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.eAutZakOprPredX1Cas)
        Me.GroupBox36.Controls.Add(Me.eAutZakOprPredX1Den)
        Me.GroupBox36.Controls.Add(Me.opAutZakOprPredX1)
        Me.GroupBox36.Controls.Add(Me.opAutZakOprPredZiadne)
        Me.GroupBox36.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(632, 88)
        Me.GroupBox36.TabIndex = 0
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Automatický zákaz opráv predchádzajúcich mesiacov"
        '
        'eAutZakOprPredX1Cas
        '
        Me.eAutZakOprPredX1Cas.ButtonDeleteVisible = False
        Me.eAutZakOprPredX1Cas.ButtonFullVisible = False
        Me.eAutZakOprPredX1Cas.Enable2400 = False
        Me.eAutZakOprPredX1Cas.EnableEdit = False
        Me.eAutZakOprPredX1Cas.FillTime = New Date(CType(0, Long))
        Me.eAutZakOprPredX1Cas.KodInt1 = 0
        Me.eAutZakOprPredX1Cas.KodInt2 = 0
        Me.eAutZakOprPredX1Cas.KodString1 = Nothing
        Me.eAutZakOprPredX1Cas.Location = New System.Drawing.Point(408, 48)
        Me.eAutZakOprPredX1Cas.Name = "eAutZakOprPredX1Cas"
        Me.eAutZakOprPredX1Cas.PomTime = New Date(CType(0, Long))
        Me.eAutZakOprPredX1Cas.Size = New System.Drawing.Size(84, 20)
        Me.eAutZakOprPredX1Cas.TabIndex = 4
        Me.eAutZakOprPredX1Cas.TabStop = False
        Me.eAutZakOprPredX1Cas.TimeValue = New Date(CType(0, Long))
        '
        'eAutZakOprPredX1Den
        '
        Me.eAutZakOprPredX1Den.Caption = ""
        Me.eAutZakOprPredX1Den.DecimalPlaces = 0
        Me.eAutZakOprPredX1Den.EnableEdit = False
        Me.eAutZakOprPredX1Den.EnableNegativeValue = False
        Me.eAutZakOprPredX1Den.IntPlaces = 2
        Me.eAutZakOprPredX1Den.KeepEnabledSelectBox = False
        Me.eAutZakOprPredX1Den.KodDouble = 0.0R
        Me.eAutZakOprPredX1Den.KodInt1 = 0
        Me.eAutZakOprPredX1Den.KodInt2 = 0
        Me.eAutZakOprPredX1Den.KodString1 = Nothing
        Me.eAutZakOprPredX1Den.KodString2 = Nothing
        Me.eAutZakOprPredX1Den.Location = New System.Drawing.Point(376, 48)
        Me.eAutZakOprPredX1Den.MultiLine = False
        Me.eAutZakOprPredX1Den.Name = "eAutZakOprPredX1Den"
        Me.eAutZakOprPredX1Den.NumericValue = True
        Me.eAutZakOprPredX1Den.Size = New System.Drawing.Size(24, 24)
        Me.eAutZakOprPredX1Den.TabIndex = 3
        Me.eAutZakOprPredX1Den.TabStop = False
        Me.eAutZakOprPredX1Den.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eAutZakOprPredX1Den.tbText = ""
        Me.eAutZakOprPredX1Den.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eAutZakOprPredX1Den.TextBoxMaxLength = 2
        Me.eAutZakOprPredX1Den.TextBoxWidth = 0
        Me.eAutZakOprPredX1Den.TypeCombo = False
        Me.eAutZakOprPredX1Den.Upper1Char = False
        Me.eAutZakOprPredX1Den.UpperChars = False
        Me.eAutZakOprPredX1Den.VisibleCaption = False
        Me.eAutZakOprPredX1Den.VisibleSelectBox = False
        '
        'opAutZakOprPredX1
        '
        Me.opAutZakOprPredX1.Location = New System.Drawing.Point(8, 48)
        Me.opAutZakOprPredX1.Name = "opAutZakOprPredX1"
        Me.opAutZakOprPredX1.Size = New System.Drawing.Size(384, 20)
        Me.opAutZakOprPredX1.TabIndex = 1
        Me.opAutZakOprPredX1.Text = "Po prekročení prvého nastaveného pracovného dňa a  času v mesiaci"
        '
        'opAutZakOprPredZiadne
        '
        Me.opAutZakOprPredZiadne.Checked = True
        Me.opAutZakOprPredZiadne.Location = New System.Drawing.Point(8, 24)
        Me.opAutZakOprPredZiadne.Name = "opAutZakOprPredZiadne"
        Me.opAutZakOprPredZiadne.Size = New System.Drawing.Size(176, 20)
        Me.opAutZakOprPredZiadne.TabIndex = 0
        Me.opAutZakOprPredZiadne.TabStop = True
        Me.opAutZakOprPredZiadne.Text = "Žiadne"
        '
        'TabSZ
        '
        Me.TabSZ.Controls.Add(Me.ePrerusUkoncSZ)
        Me.TabSZ.Controls.Add(Me.Label114)
        Me.TabSZ.Location = New System.Drawing.Point(4, 58)
        Me.TabSZ.Name = "TabSZ"
        Me.TabSZ.Size = New System.Drawing.Size(775, 550)
        Me.TabSZ.TabIndex = 21
        Me.TabSZ.Text = "Strediská a zákazky"
        '
        'ePrerusUkoncSZ
        '
        Me.ePrerusUkoncSZ.AcceptableChars = Nothing
        Me.ePrerusUkoncSZ.Caption = ""
        Me.ePrerusUkoncSZ.DecimalPlaces = 0
        Me.ePrerusUkoncSZ.EnableEdit = True
        Me.ePrerusUkoncSZ.EnableNegativeValue = False
        Me.ePrerusUkoncSZ.IntPlaces = 0
        Me.ePrerusUkoncSZ.KeepEnabledSelectBox = False
        Me.ePrerusUkoncSZ.KodDouble = 0.0R
        Me.ePrerusUkoncSZ.KodInt1 = 0
        Me.ePrerusUkoncSZ.KodInt2 = 0
        Me.ePrerusUkoncSZ.KodString1 = Nothing
        Me.ePrerusUkoncSZ.KodString2 = Nothing
        Me.ePrerusUkoncSZ.Location = New System.Drawing.Point(264, 16)
        Me.ePrerusUkoncSZ.MultiLine = False
        Me.ePrerusUkoncSZ.Name = "ePrerusUkoncSZ"
        Me.ePrerusUkoncSZ.NumericValue = False
        Me.ePrerusUkoncSZ.Size = New System.Drawing.Size(192, 24)
        Me.ePrerusUkoncSZ.TabIndex = 81
        Me.ePrerusUkoncSZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusUkoncSZ.tbText = ""
        Me.ePrerusUkoncSZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusUkoncSZ.TextBoxMaxLength = 50
        Me.ePrerusUkoncSZ.TextBoxWidth = 0
        Me.ePrerusUkoncSZ.TypeCombo = False
        Me.ePrerusUkoncSZ.Upper1Char = False
        Me.ePrerusUkoncSZ.UpperChars = False
        Me.ePrerusUkoncSZ.VisibleCaption = False
        Me.ePrerusUkoncSZ.VisibleSelectBox = True
        '
        'Label114
        '
        Me.Label114.Location = New System.Drawing.Point(16, 16)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(264, 20)
        Me.Label114.TabIndex = 80
        Me.Label114.Text = "Prerušenia pre ukončenie práce na zákazke"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabStrListky
        '
        Me.TabStrListky.Controls.Add(Me.chkStrListkyVzdyPrDen)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyAutCezSv)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyBezSoNe)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyBezSv)
        Me.TabStrListky.Controls.Add(Me.eStrListkyOdprBezPrer)
        Me.TabStrListky.Controls.Add(Me.eStrListkyOdprCas)
        Me.TabStrListky.Controls.Add(Me.Label141)
        Me.TabStrListky.Controls.Add(Me.chkStravneListky)
        Me.TabStrListky.Controls.Add(Me.ePrerusStrSys)
        Me.TabStrListky.Controls.Add(Me.eStrListkyFondCas)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyFondOp)
        Me.TabStrListky.Controls.Add(Me.Label123)
        Me.TabStrListky.Controls.Add(Me.Label120)
        Me.TabStrListky.Controls.Add(Me.eStrListkyOdpr2Cas)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyOdpr2Op)
        Me.TabStrListky.Controls.Add(Me.chkStrListkyOdprOp)
        Me.TabStrListky.Controls.Add(Me.ePrerusPrechod)
        Me.TabStrListky.Controls.Add(Me.Label115)
        Me.TabStrListky.Location = New System.Drawing.Point(4, 58)
        Me.TabStrListky.Name = "TabStrListky"
        Me.TabStrListky.Size = New System.Drawing.Size(775, 550)
        Me.TabStrListky.TabIndex = 26
        Me.TabStrListky.Text = "Stravné lístky"
        Me.TabStrListky.UseVisualStyleBackColor = True
        '
        'chkStrListkyVzdyPrDen
        '
        Me.chkStrListkyVzdyPrDen.Location = New System.Drawing.Point(43, 192)
        Me.chkStrListkyVzdyPrDen.Name = "chkStrListkyVzdyPrDen"
        Me.chkStrListkyVzdyPrDen.Size = New System.Drawing.Size(633, 26)
        Me.chkStrListkyVzdyPrDen.TabIndex = 71
        Me.chkStrListkyVzdyPrDen.Text = "Nárok na lístok  okrem sviatkov vždy v pracovných dňoch bez priradenej pracovnej " &
    "doby"
        '
        'chkStrListkyAutCezSv
        '
        Me.chkStrListkyAutCezSv.Location = New System.Drawing.Point(43, 166)
        Me.chkStrListkyAutCezSv.Name = "chkStrListkyAutCezSv"
        Me.chkStrListkyAutCezSv.Size = New System.Drawing.Size(480, 26)
        Me.chkStrListkyAutCezSv.TabIndex = 70
        Me.chkStrListkyAutCezSv.Text = "Nárok na lístok v dňoch sviatkov počas pracovných dní"
        '
        'chkStrListkyBezSoNe
        '
        Me.chkStrListkyBezSoNe.Location = New System.Drawing.Point(43, 140)
        Me.chkStrListkyBezSoNe.Name = "chkStrListkyBezSoNe"
        Me.chkStrListkyBezSoNe.Size = New System.Drawing.Size(480, 26)
        Me.chkStrListkyBezSoNe.TabIndex = 69
        Me.chkStrListkyBezSoNe.Text = "Nezapočítať v sobotu a nedeľu"
        '
        'chkStrListkyBezSv
        '
        Me.chkStrListkyBezSv.Location = New System.Drawing.Point(43, 114)
        Me.chkStrListkyBezSv.Name = "chkStrListkyBezSv"
        Me.chkStrListkyBezSv.Size = New System.Drawing.Size(480, 26)
        Me.chkStrListkyBezSv.TabIndex = 68
        Me.chkStrListkyBezSv.Text = "Nezapočítať v dňoch sviatkov"
        '
        'eStrListkyOdprBezPrer
        '
        Me.eStrListkyOdprBezPrer.AcceptableChars = Nothing
        Me.eStrListkyOdprBezPrer.Caption = ""
        Me.eStrListkyOdprBezPrer.DecimalPlaces = 0
        Me.eStrListkyOdprBezPrer.EnableEdit = True
        Me.eStrListkyOdprBezPrer.EnableNegativeValue = False
        Me.eStrListkyOdprBezPrer.IntPlaces = 0
        Me.eStrListkyOdprBezPrer.KeepEnabledSelectBox = False
        Me.eStrListkyOdprBezPrer.KodDouble = 0.0R
        Me.eStrListkyOdprBezPrer.KodInt1 = 0
        Me.eStrListkyOdprBezPrer.KodInt2 = 0
        Me.eStrListkyOdprBezPrer.KodString1 = Nothing
        Me.eStrListkyOdprBezPrer.KodString2 = Nothing
        Me.eStrListkyOdprBezPrer.Location = New System.Drawing.Point(499, 38)
        Me.eStrListkyOdprBezPrer.MultiLine = False
        Me.eStrListkyOdprBezPrer.Name = "eStrListkyOdprBezPrer"
        Me.eStrListkyOdprBezPrer.NumericValue = False
        Me.eStrListkyOdprBezPrer.Size = New System.Drawing.Size(152, 26)
        Me.eStrListkyOdprBezPrer.TabIndex = 8
        Me.eStrListkyOdprBezPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eStrListkyOdprBezPrer.tbText = ""
        Me.eStrListkyOdprBezPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eStrListkyOdprBezPrer.TextBoxMaxLength = 100
        Me.eStrListkyOdprBezPrer.TextBoxWidth = 0
        Me.eStrListkyOdprBezPrer.TypeCombo = False
        Me.eStrListkyOdprBezPrer.Upper1Char = False
        Me.eStrListkyOdprBezPrer.UpperChars = False
        Me.eStrListkyOdprBezPrer.VisibleCaption = False
        Me.eStrListkyOdprBezPrer.VisibleSelectBox = True
        '
        'eStrListkyOdprCas
        '
        Me.eStrListkyOdprCas.ButtonDeleteVisible = False
        Me.eStrListkyOdprCas.ButtonFullVisible = False
        Me.eStrListkyOdprCas.Enable2400 = False
        Me.eStrListkyOdprCas.EnableEdit = True
    End Sub

End Class
