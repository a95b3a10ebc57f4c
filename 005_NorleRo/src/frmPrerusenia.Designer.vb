Partial Class frmPrerusenia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNazovPrerus = New System.Windows.Forms.Label()
        Me.lblKodPrerus = New System.Windows.Forms.Label()
        Me.eKodPrerus = New ControlLib.netEditBox()
        Me.eNazovPrerus = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.MenuItem5 = New CAMenuItem()
        Me.mnuZmenaKodu = New CAMenuItem()
        Me.mnuPoradie = New CAMenuItem()
        Me.mnuImport = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eSkratkaPrerus = New ControlLib.netEditBox()
        Me.lblSkratkaPrerus = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.opTPrechod = New ControlLib.CARadioButton()
        Me.opTPriplatok = New ControlLib.CARadioButton()
        Me.opTPrer = New ControlLib.CARadioButton()
        Me.opTPrichOdch = New ControlLib.CARadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opOdchod = New ControlLib.CARadioButton()
        Me.opPrichod = New ControlLib.CARadioButton()
        Me.chkDalsiDen = New ControlLib.netCheckBox()
        Me.chkPriorita = New ControlLib.netCheckBox()
        Me.grVyhodnotit = New System.Windows.Forms.GroupBox()
        Me.opNeodpracSoZapoc = New ControlLib.CARadioButton()
        Me.opNahrada = New ControlLib.CARadioButton()
        Me.opOdpracovanePrip = New ControlLib.CARadioButton()
        Me.opNeodpracovane = New ControlLib.CARadioButton()
        Me.opOdpracovane = New ControlLib.CARadioButton()
        Me.eKodPam = New ControlLib.netEditBox()
        Me.lblKodPam = New System.Windows.Forms.Label()
        Me.lblKodPrerusOdchod = New System.Windows.Forms.Label()
        Me.chkCelodenne = New ControlLib.netCheckBox()
        Me.lblPC = New System.Windows.Forms.Label()
        Me.ePC = New ControlLib.netEditBox()
        Me.chkPrerusTerm = New ControlLib.netCheckBox()
        Me.eNazovPrerusTerm = New ControlLib.netEditBox()
        Me.lblNazovPrerusTerm = New System.Windows.Forms.Label()
        Me.lblVyhodnotit = New System.Windows.Forms.Label()
        Me.grDalsiDen = New System.Windows.Forms.GroupBox()
        Me.lblCD3 = New System.Windows.Forms.Label()
        Me.opCD3 = New ControlLib.CARadioButton()
        Me.lblCD2 = New System.Windows.Forms.Label()
        Me.lblCD0 = New System.Windows.Forms.Label()
        Me.lblCD1 = New System.Windows.Forms.Label()
        Me.opCD2 = New ControlLib.CARadioButton()
        Me.opCD1 = New ControlLib.CARadioButton()
        Me.opCD0 = New ControlLib.CARadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ePrerusVyh = New ControlLib.netEditBox()
        Me.lblPrerusVyh = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grVyhodnotit.SuspendLayout()
        Me.grDalsiDen.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNazovPrerus
        '
        Me.lblNazovPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazovPrerus.Location = New System.Drawing.Point(24, 184)
        Me.lblNazovPrerus.Name = "lblNazovPrerus"
        Me.lblNazovPrerus.Size = New System.Drawing.Size(200, 20)
        Me.lblNazovPrerus.TabIndex = 4
        Me.lblNazovPrerus.Text = "Názov pre aplikáciu"
        Me.lblNazovPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodPrerus
        '
        Me.lblKodPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodPrerus.Location = New System.Drawing.Point(24, 160)
        Me.lblKodPrerus.Name = "lblKodPrerus"
        Me.lblKodPrerus.Size = New System.Drawing.Size(136, 20)
        Me.lblKodPrerus.TabIndex = 3
        Me.lblKodPrerus.Text = "Kód prerušenia"
        Me.lblKodPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodPrerus
        '
        Me.eKodPrerus.AcceptableChars = Nothing
        Me.eKodPrerus.Caption = ""
        Me.eKodPrerus.DecimalPlaces = 0
        Me.eKodPrerus.EnableEdit = False
        Me.eKodPrerus.EnableNegativeValue = False
        Me.eKodPrerus.IntPlaces = 0
        Me.eKodPrerus.KeepEnabledSelectBox = False
        Me.eKodPrerus.KodDouble = 0R
        Me.eKodPrerus.KodInt1 = 0
        Me.eKodPrerus.KodInt2 = 0
        Me.eKodPrerus.KodString1 = Nothing
        Me.eKodPrerus.KodString2 = Nothing
        Me.eKodPrerus.Location = New System.Drawing.Point(240, 160)
        Me.eKodPrerus.MultiLine = False
        Me.eKodPrerus.Name = "eKodPrerus"
        Me.eKodPrerus.NumericValue = False
        Me.eKodPrerus.Size = New System.Drawing.Size(142, 20)
        Me.eKodPrerus.TabIndex = 1
        Me.eKodPrerus.TabStop = False
        Me.eKodPrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodPrerus.tbText = ""
        Me.eKodPrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodPrerus.TextBoxMaxLength = 10
        Me.eKodPrerus.TextBoxWidth = 0
        Me.eKodPrerus.TypeCombo = False
        Me.eKodPrerus.Upper1Char = False
        Me.eKodPrerus.UpperChars = False
        Me.eKodPrerus.VisibleCaption = False
        Me.eKodPrerus.VisibleSelectBox = False
        '
        'eNazovPrerus
        '
        Me.eNazovPrerus.AcceptableChars = Nothing
        Me.eNazovPrerus.AutoScroll = True
        Me.eNazovPrerus.Caption = ""
        Me.eNazovPrerus.DecimalPlaces = 0
        Me.eNazovPrerus.EnableEdit = False
        Me.eNazovPrerus.EnableNegativeValue = False
        Me.eNazovPrerus.IntPlaces = 0
        Me.eNazovPrerus.KeepEnabledSelectBox = False
        Me.eNazovPrerus.KodDouble = 0R
        Me.eNazovPrerus.KodInt1 = 0
        Me.eNazovPrerus.KodInt2 = 0
        Me.eNazovPrerus.KodString1 = Nothing
        Me.eNazovPrerus.KodString2 = Nothing
        Me.eNazovPrerus.Location = New System.Drawing.Point(240, 184)
        Me.eNazovPrerus.MultiLine = False
        Me.eNazovPrerus.Name = "eNazovPrerus"
        Me.eNazovPrerus.NumericValue = False
        Me.eNazovPrerus.Size = New System.Drawing.Size(384, 20)
        Me.eNazovPrerus.TabIndex = 3
        Me.eNazovPrerus.TabStop = False
        Me.eNazovPrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovPrerus.tbText = ""
        Me.eNazovPrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovPrerus.TextBoxMaxLength = 100
        Me.eNazovPrerus.TextBoxWidth = 0
        Me.eNazovPrerus.TypeCombo = False
        Me.eNazovPrerus.Upper1Char = False
        Me.eNazovPrerus.UpperChars = False
        Me.eNazovPrerus.VisibleCaption = False
        Me.eNazovPrerus.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem5, Me.mnuZmenaKodu, Me.mnuPoradie, Me.mnuImport})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.NameM = Nothing
        Me.MenuItem5.Text = "-"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Index = 2
        Me.mnuZmenaKodu.NameM = "mnuZmenaKodu"
        Me.mnuZmenaKodu.Text = "Zmena kódu prerušenia"
        '
        'mnuPoradie
        '
        Me.mnuPoradie.Index = 3
        Me.mnuPoradie.NameM = "mnuPoradie"
        Me.mnuPoradie.Text = "Poradie prerušení"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 4
        Me.mnuImport.NameM = "mnuImport"
        Me.mnuImport.Text = "Import zo súboru MS Excel"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 2
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 120
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(728, 517)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eSkratkaPrerus
        '
        Me.eSkratkaPrerus.AutoScroll = True
        Me.eSkratkaPrerus.Caption = ""
        Me.eSkratkaPrerus.DecimalPlaces = 0
        Me.eSkratkaPrerus.EnableEdit = False
        Me.eSkratkaPrerus.EnableNegativeValue = False
        Me.eSkratkaPrerus.IntPlaces = 0
        Me.eSkratkaPrerus.KeepEnabledSelectBox = False
        Me.eSkratkaPrerus.KodDouble = 0R
        Me.eSkratkaPrerus.KodInt1 = 0
        Me.eSkratkaPrerus.KodInt2 = 0
        Me.eSkratkaPrerus.KodString1 = Nothing
        Me.eSkratkaPrerus.KodString2 = Nothing
        Me.eSkratkaPrerus.Location = New System.Drawing.Point(240, 232)
        Me.eSkratkaPrerus.MultiLine = False
        Me.eSkratkaPrerus.Name = "eSkratkaPrerus"
        Me.eSkratkaPrerus.NumericValue = False
        Me.eSkratkaPrerus.Size = New System.Drawing.Size(70, 20)
        Me.eSkratkaPrerus.TabIndex = 7
        Me.eSkratkaPrerus.TabStop = False
        Me.eSkratkaPrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkratkaPrerus.tbText = ""
        Me.eSkratkaPrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkratkaPrerus.TextBoxMaxLength = 5
        Me.eSkratkaPrerus.TextBoxWidth = 0
        Me.eSkratkaPrerus.TypeCombo = False
        Me.eSkratkaPrerus.Upper1Char = False
        Me.eSkratkaPrerus.UpperChars = False
        Me.eSkratkaPrerus.VisibleCaption = False
        Me.eSkratkaPrerus.VisibleSelectBox = False
        '
        'lblSkratkaPrerus
        '
        Me.lblSkratkaPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSkratkaPrerus.Location = New System.Drawing.Point(24, 232)
        Me.lblSkratkaPrerus.Name = "lblSkratkaPrerus"
        Me.lblSkratkaPrerus.Size = New System.Drawing.Size(168, 20)
        Me.lblSkratkaPrerus.TabIndex = 6
        Me.lblSkratkaPrerus.Text = "Skratka pre tlačové zostavy"
        Me.lblSkratkaPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opTPrechod)
        Me.GroupBox1.Controls.Add(Me.opTPriplatok)
        Me.GroupBox1.Controls.Add(Me.opTPrer)
        Me.GroupBox1.Controls.Add(Me.opTPrichOdch)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 254)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 36)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'opTPrechod
        '
        Me.opTPrechod.EnableEdit = False
        Me.opTPrechod.Location = New System.Drawing.Point(320, 12)
        Me.opTPrechod.Name = "opTPrechod"
        Me.opTPrechod.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrechod.rbChecked = False
        Me.opTPrechod.rbText = "Prechod"
        Me.opTPrechod.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrechod.Size = New System.Drawing.Size(76, 20)
        Me.opTPrechod.TabIndex = 3
        Me.opTPrechod.TabStop = True
        Me.opTPrechod.Text = "Prechod"
        '
        'opTPriplatok
        '
        Me.opTPriplatok.EnableEdit = False
        Me.opTPriplatok.Location = New System.Drawing.Point(236, 12)
        Me.opTPriplatok.Name = "opTPriplatok"
        Me.opTPriplatok.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPriplatok.rbChecked = False
        Me.opTPriplatok.rbText = "Príplatok"
        Me.opTPriplatok.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPriplatok.Size = New System.Drawing.Size(76, 20)
        Me.opTPriplatok.TabIndex = 2
        Me.opTPriplatok.TabStop = True
        Me.opTPriplatok.Text = "Príplatok"
        '
        'opTPrer
        '
        Me.opTPrer.Checked = True
        Me.opTPrer.EnableEdit = False
        Me.opTPrer.Location = New System.Drawing.Point(143, 12)
        Me.opTPrer.Name = "opTPrer"
        Me.opTPrer.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrer.rbChecked = True
        Me.opTPrer.rbText = "Prerušenie"
        Me.opTPrer.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrer.Size = New System.Drawing.Size(91, 20)
        Me.opTPrer.TabIndex = 1
        Me.opTPrer.TabStop = True
        Me.opTPrer.Text = "Prerušenie"
        '
        'opTPrichOdch
        '
        Me.opTPrichOdch.EnableEdit = False
        Me.opTPrichOdch.Location = New System.Drawing.Point(15, 12)
        Me.opTPrichOdch.Name = "opTPrichOdch"
        Me.opTPrichOdch.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrichOdch.rbChecked = False
        Me.opTPrichOdch.rbText = "Príchod / Odchod"
        Me.opTPrichOdch.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opTPrichOdch.Size = New System.Drawing.Size(124, 20)
        Me.opTPrichOdch.TabIndex = 0
        Me.opTPrichOdch.TabStop = True
        Me.opTPrichOdch.Text = "Príchod / Odchod"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opOdchod)
        Me.GroupBox2.Controls.Add(Me.opPrichod)
        Me.GroupBox2.Location = New System.Drawing.Point(440, 254)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 36)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'opOdchod
        '
        Me.opOdchod.EnableEdit = False
        Me.opOdchod.Location = New System.Drawing.Point(98, 12)
        Me.opOdchod.Name = "opOdchod"
        Me.opOdchod.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdchod.rbChecked = False
        Me.opOdchod.rbText = "Odchod"
        Me.opOdchod.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdchod.Size = New System.Drawing.Size(76, 20)
        Me.opOdchod.TabIndex = 1
        Me.opOdchod.TabStop = True
        Me.opOdchod.Text = "Odchod"
        '
        'opPrichod
        '
        Me.opPrichod.Checked = True
        Me.opPrichod.EnableEdit = False
        Me.opPrichod.Location = New System.Drawing.Point(16, 12)
        Me.opPrichod.Name = "opPrichod"
        Me.opPrichod.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPrichod.rbChecked = True
        Me.opPrichod.rbText = "Príchod"
        Me.opPrichod.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opPrichod.Size = New System.Drawing.Size(76, 20)
        Me.opPrichod.TabIndex = 0
        Me.opPrichod.TabStop = True
        Me.opPrichod.Text = "Príchod"
        '
        'chkDalsiDen
        '
        Me.chkDalsiDen.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDalsiDen.cbChecked = False
        Me.chkDalsiDen.cbText = "Pri poslednom prerušení v rámci dňa doplniť do ďalšieho dňa"
        Me.chkDalsiDen.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDalsiDen.Enabled = False
        Me.chkDalsiDen.EnableEdit = False
        Me.chkDalsiDen.Location = New System.Drawing.Point(688, 272)
        Me.chkDalsiDen.Name = "chkDalsiDen"
        Me.chkDalsiDen.Size = New System.Drawing.Size(336, 20)
        Me.chkDalsiDen.TabIndex = 9
        Me.chkDalsiDen.TabStop = False
        Me.chkDalsiDen.Visible = False
        '
        'chkPriorita
        '
        Me.chkPriorita.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPriorita.cbChecked = False
        Me.chkPriorita.cbText = "Priorita pred kalendárom"
        Me.chkPriorita.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPriorita.EnableEdit = False
        Me.chkPriorita.Location = New System.Drawing.Point(704, 304)
        Me.chkPriorita.Name = "chkPriorita"
        Me.chkPriorita.Size = New System.Drawing.Size(160, 20)
        Me.chkPriorita.TabIndex = 9
        Me.chkPriorita.Visible = False
        '
        'grVyhodnotit
        '
        Me.grVyhodnotit.Controls.Add(Me.opNeodpracSoZapoc)
        Me.grVyhodnotit.Controls.Add(Me.opNahrada)
        Me.grVyhodnotit.Controls.Add(Me.opOdpracovanePrip)
        Me.grVyhodnotit.Controls.Add(Me.opNeodpracovane)
        Me.grVyhodnotit.Controls.Add(Me.opOdpracovane)
        Me.grVyhodnotit.Location = New System.Drawing.Point(112, 287)
        Me.grVyhodnotit.Name = "grVyhodnotit"
        Me.grVyhodnotit.Size = New System.Drawing.Size(512, 57)
        Me.grVyhodnotit.TabIndex = 11
        Me.grVyhodnotit.TabStop = False
        '
        'opNeodpracSoZapoc
        '
        Me.opNeodpracSoZapoc.EnableEdit = False
        Me.opNeodpracSoZapoc.Location = New System.Drawing.Point(16, 32)
        Me.opNeodpracSoZapoc.Name = "opNeodpracSoZapoc"
        Me.opNeodpracSoZapoc.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeodpracSoZapoc.rbChecked = False
        Me.opNeodpracSoZapoc.rbText = "Neodpracované so započítaním do fondu"
        Me.opNeodpracSoZapoc.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeodpracSoZapoc.Size = New System.Drawing.Size(256, 20)
        Me.opNeodpracSoZapoc.TabIndex = 4
        Me.opNeodpracSoZapoc.Text = "Neodpracované so započítaním do fondu"
        '
        'opNahrada
        '
        Me.opNahrada.EnableEdit = False
        Me.opNahrada.Location = New System.Drawing.Point(408, 12)
        Me.opNahrada.Name = "opNahrada"
        Me.opNahrada.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNahrada.rbChecked = False
        Me.opNahrada.rbText = "Náhrada"
        Me.opNahrada.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNahrada.Size = New System.Drawing.Size(88, 20)
        Me.opNahrada.TabIndex = 3
        Me.opNahrada.Text = "Náhrada"
        '
        'opOdpracovanePrip
        '
        Me.opOdpracovanePrip.EnableEdit = False
        Me.opOdpracovanePrip.Location = New System.Drawing.Point(192, 12)
        Me.opOdpracovanePrip.Name = "opOdpracovanePrip"
        Me.opOdpracovanePrip.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdpracovanePrip.rbChecked = False
        Me.opOdpracovanePrip.rbText = "Odpracované s príplatkom"
        Me.opOdpracovanePrip.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdpracovanePrip.Size = New System.Drawing.Size(163, 20)
        Me.opOdpracovanePrip.TabIndex = 1
        Me.opOdpracovanePrip.Text = "Odpracované s príplatkom"
        '
        'opNeodpracovane
        '
        Me.opNeodpracovane.EnableEdit = False
        Me.opNeodpracovane.Location = New System.Drawing.Point(272, 32)
        Me.opNeodpracovane.Name = "opNeodpracovane"
        Me.opNeodpracovane.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeodpracovane.rbChecked = False
        Me.opNeodpracovane.rbText = "Neodpracované bez započítania do fondu"
        Me.opNeodpracovane.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNeodpracovane.Size = New System.Drawing.Size(232, 20)
        Me.opNeodpracovane.TabIndex = 2
        Me.opNeodpracovane.Text = "Neodpracované bez započítania do fondu"
        '
        'opOdpracovane
        '
        Me.opOdpracovane.Checked = True
        Me.opOdpracovane.EnableEdit = False
        Me.opOdpracovane.Location = New System.Drawing.Point(16, 12)
        Me.opOdpracovane.Name = "opOdpracovane"
        Me.opOdpracovane.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdpracovane.rbChecked = True
        Me.opOdpracovane.rbText = "Odpracované"
        Me.opOdpracovane.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOdpracovane.Size = New System.Drawing.Size(104, 20)
        Me.opOdpracovane.TabIndex = 0
        Me.opOdpracovane.TabStop = True
        Me.opOdpracovane.Text = "Odpracované"
        '
        'eKodPam
        '
        Me.eKodPam.AcceptableChars = Nothing
        Me.eKodPam.AutoScroll = True
        Me.eKodPam.Caption = ""
        Me.eKodPam.DecimalPlaces = 0
        Me.eKodPam.EnableEdit = False
        Me.eKodPam.EnableNegativeValue = False
        Me.eKodPam.IntPlaces = 0
        Me.eKodPam.KeepEnabledSelectBox = False
        Me.eKodPam.KodDouble = 0R
        Me.eKodPam.KodInt1 = 0
        Me.eKodPam.KodInt2 = 0
        Me.eKodPam.KodString1 = Nothing
        Me.eKodPam.KodString2 = Nothing
        Me.eKodPam.Location = New System.Drawing.Point(512, 208)
        Me.eKodPam.MultiLine = False
        Me.eKodPam.Name = "eKodPam"
        Me.eKodPam.NumericValue = False
        Me.eKodPam.Size = New System.Drawing.Size(112, 20)
        Me.eKodPam.TabIndex = 12
        Me.eKodPam.TabStop = False
        Me.eKodPam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodPam.tbText = ""
        Me.eKodPam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodPam.TextBoxMaxLength = 20
        Me.eKodPam.TextBoxWidth = 0
        Me.eKodPam.TypeCombo = False
        Me.eKodPam.Upper1Char = False
        Me.eKodPam.UpperChars = False
        Me.eKodPam.VisibleCaption = False
        Me.eKodPam.VisibleSelectBox = False
        '
        'lblKodPam
        '
        Me.lblKodPam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodPam.Location = New System.Drawing.Point(438, 208)
        Me.lblKodPam.Name = "lblKodPam"
        Me.lblKodPam.Size = New System.Drawing.Size(80, 20)
        Me.lblKodPam.TabIndex = 11
        Me.lblKodPam.Text = "Kód pre PAM"
        Me.lblKodPam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodPrerusOdchod
        '
        Me.lblKodPrerusOdchod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodPrerusOdchod.Location = New System.Drawing.Point(688, 248)
        Me.lblKodPrerusOdchod.Name = "lblKodPrerusOdchod"
        Me.lblKodPrerusOdchod.Size = New System.Drawing.Size(208, 20)
        Me.lblKodPrerusOdchod.TabIndex = 10
        Me.lblKodPrerusOdchod.Text = "Kód toho istého prerušenia pre odchod"
        Me.lblKodPrerusOdchod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKodPrerusOdchod.Visible = False
        '
        'chkCelodenne
        '
        Me.chkCelodenne.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCelodenne.cbChecked = False
        Me.chkCelodenne.cbText = "Vyhodnotiť aj ako celodenné ..."
        Me.chkCelodenne.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCelodenne.EnableEdit = False
        Me.chkCelodenne.Location = New System.Drawing.Point(45, 349)
        Me.chkCelodenne.Name = "chkCelodenne"
        Me.chkCelodenne.Size = New System.Drawing.Size(211, 20)
        Me.chkCelodenne.TabIndex = 10
        '
        'lblPC
        '
        Me.lblPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPC.Location = New System.Drawing.Point(436, 232)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.Size = New System.Drawing.Size(160, 20)
        Me.lblPC.TabIndex = 13
        Me.lblPC.Text = "Poradové číslo"
        Me.lblPC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePC
        '
        Me.ePC.AcceptableChars = "0123456789"
        Me.ePC.AutoScroll = True
        Me.ePC.Caption = ""
        Me.ePC.DecimalPlaces = 0
        Me.ePC.EnableEdit = False
        Me.ePC.EnableNegativeValue = False
        Me.ePC.IntPlaces = 2
        Me.ePC.KeepEnabledSelectBox = False
        Me.ePC.KodDouble = 0R
        Me.ePC.KodInt1 = 0
        Me.ePC.KodInt2 = 0
        Me.ePC.KodString1 = Nothing
        Me.ePC.KodString2 = Nothing
        Me.ePC.Location = New System.Drawing.Point(592, 232)
        Me.ePC.MultiLine = False
        Me.ePC.Name = "ePC"
        Me.ePC.NumericValue = True
        Me.ePC.Size = New System.Drawing.Size(32, 20)
        Me.ePC.TabIndex = 8
        Me.ePC.TabStop = False
        Me.ePC.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePC.tbText = ""
        Me.ePC.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePC.TextBoxMaxLength = 2
        Me.ePC.TextBoxWidth = 0
        Me.ePC.TypeCombo = False
        Me.ePC.Upper1Char = False
        Me.ePC.UpperChars = False
        Me.ePC.VisibleCaption = False
        Me.ePC.VisibleSelectBox = False
        '
        'chkPrerusTerm
        '
        Me.chkPrerusTerm.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrerusTerm.cbChecked = False
        Me.chkPrerusTerm.cbText = "Prerušenie zo snímacieho terminálu"
        Me.chkPrerusTerm.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrerusTerm.EnableEdit = False
        Me.chkPrerusTerm.Location = New System.Drawing.Point(400, 160)
        Me.chkPrerusTerm.Name = "chkPrerusTerm"
        Me.chkPrerusTerm.Size = New System.Drawing.Size(232, 20)
        Me.chkPrerusTerm.TabIndex = 2
        '
        'eNazovPrerusTerm
        '
        Me.eNazovPrerusTerm.AutoScroll = True
        Me.eNazovPrerusTerm.Caption = ""
        Me.eNazovPrerusTerm.DecimalPlaces = 0
        Me.eNazovPrerusTerm.EnableEdit = False
        Me.eNazovPrerusTerm.EnableNegativeValue = False
        Me.eNazovPrerusTerm.IntPlaces = 0
        Me.eNazovPrerusTerm.KeepEnabledSelectBox = False
        Me.eNazovPrerusTerm.KodDouble = 0R
        Me.eNazovPrerusTerm.KodInt1 = 0
        Me.eNazovPrerusTerm.KodInt2 = 0
        Me.eNazovPrerusTerm.KodString1 = Nothing
        Me.eNazovPrerusTerm.KodString2 = Nothing
        Me.eNazovPrerusTerm.Location = New System.Drawing.Point(240, 208)
        Me.eNazovPrerusTerm.MultiLine = False
        Me.eNazovPrerusTerm.Name = "eNazovPrerusTerm"
        Me.eNazovPrerusTerm.NumericValue = False
        Me.eNazovPrerusTerm.Size = New System.Drawing.Size(168, 20)
        Me.eNazovPrerusTerm.TabIndex = 4
        Me.eNazovPrerusTerm.TabStop = False
        Me.eNazovPrerusTerm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovPrerusTerm.tbText = ""
        Me.eNazovPrerusTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovPrerusTerm.TextBoxMaxLength = 16
        Me.eNazovPrerusTerm.TextBoxWidth = 0
        Me.eNazovPrerusTerm.TypeCombo = False
        Me.eNazovPrerusTerm.Upper1Char = False
        Me.eNazovPrerusTerm.UpperChars = False
        Me.eNazovPrerusTerm.VisibleCaption = False
        Me.eNazovPrerusTerm.VisibleSelectBox = False
        '
        'lblNazovPrerusTerm
        '
        Me.lblNazovPrerusTerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazovPrerusTerm.Location = New System.Drawing.Point(24, 208)
        Me.lblNazovPrerusTerm.Name = "lblNazovPrerusTerm"
        Me.lblNazovPrerusTerm.Size = New System.Drawing.Size(231, 20)
        Me.lblNazovPrerusTerm.TabIndex = 13
        Me.lblNazovPrerusTerm.Text = "Názov pre terminál"
        Me.lblNazovPrerusTerm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVyhodnotit
        '
        Me.lblVyhodnotit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVyhodnotit.Location = New System.Drawing.Point(24, 300)
        Me.lblVyhodnotit.Name = "lblVyhodnotit"
        Me.lblVyhodnotit.Size = New System.Drawing.Size(148, 20)
        Me.lblVyhodnotit.TabIndex = 15
        Me.lblVyhodnotit.Text = "Vyhodnotiť ako"
        Me.lblVyhodnotit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grDalsiDen
        '
        Me.grDalsiDen.Controls.Add(Me.lblCD3)
        Me.grDalsiDen.Controls.Add(Me.opCD3)
        Me.grDalsiDen.Controls.Add(Me.lblCD2)
        Me.grDalsiDen.Controls.Add(Me.lblCD0)
        Me.grDalsiDen.Controls.Add(Me.lblCD1)
        Me.grDalsiDen.Controls.Add(Me.opCD2)
        Me.grDalsiDen.Controls.Add(Me.opCD1)
        Me.grDalsiDen.Controls.Add(Me.opCD0)
        Me.grDalsiDen.Location = New System.Drawing.Point(24, 353)
        Me.grDalsiDen.Name = "grDalsiDen"
        Me.grDalsiDen.Size = New System.Drawing.Size(600, 159)
        Me.grDalsiDen.TabIndex = 16
        Me.grDalsiDen.TabStop = False
        Me.grDalsiDen.Text = "                                         x"
        '
        'lblCD3
        '
        Me.lblCD3.Location = New System.Drawing.Point(48, 115)
        Me.lblCD3.Name = "lblCD3"
        Me.lblCD3.Size = New System.Drawing.Size(544, 40)
        Me.lblCD3.TabIndex = 8
        Me.lblCD3.Text = "CD3"
        '
        'opCD3
        '
        Me.opCD3.EnableEdit = False
        Me.opCD3.Location = New System.Drawing.Point(26, 115)
        Me.opCD3.Name = "opCD3"
        Me.opCD3.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD3.rbChecked = False
        Me.opCD3.rbText = ""
        Me.opCD3.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD3.Size = New System.Drawing.Size(26, 20)
        Me.opCD3.TabIndex = 7
        '
        'lblCD2
        '
        Me.lblCD2.Location = New System.Drawing.Point(48, 81)
        Me.lblCD2.Name = "lblCD2"
        Me.lblCD2.Size = New System.Drawing.Size(544, 28)
        Me.lblCD2.TabIndex = 6
        Me.lblCD2.Text = "CD2"
        '
        'lblCD0
        '
        Me.lblCD0.Location = New System.Drawing.Point(48, 16)
        Me.lblCD0.Name = "lblCD0"
        Me.lblCD0.Size = New System.Drawing.Size(544, 20)
        Me.lblCD0.TabIndex = 5
        Me.lblCD0.Text = "CD0"
        Me.lblCD0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCD1
        '
        Me.lblCD1.Location = New System.Drawing.Point(48, 38)
        Me.lblCD1.Name = "lblCD1"
        Me.lblCD1.Size = New System.Drawing.Size(544, 40)
        Me.lblCD1.TabIndex = 4
        Me.lblCD1.Text = "CD1"
        '
        'opCD2
        '
        Me.opCD2.EnableEdit = False
        Me.opCD2.Location = New System.Drawing.Point(26, 79)
        Me.opCD2.Name = "opCD2"
        Me.opCD2.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD2.rbChecked = False
        Me.opCD2.rbText = ""
        Me.opCD2.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD2.Size = New System.Drawing.Size(26, 20)
        Me.opCD2.TabIndex = 3
        '
        'opCD1
        '
        Me.opCD1.EnableEdit = False
        Me.opCD1.Location = New System.Drawing.Point(26, 36)
        Me.opCD1.Name = "opCD1"
        Me.opCD1.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD1.rbChecked = False
        Me.opCD1.rbText = ""
        Me.opCD1.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD1.Size = New System.Drawing.Size(26, 20)
        Me.opCD1.TabIndex = 2
        '
        'opCD0
        '
        Me.opCD0.Checked = True
        Me.opCD0.EnableEdit = False
        Me.opCD0.Location = New System.Drawing.Point(26, 16)
        Me.opCD0.Name = "opCD0"
        Me.opCD0.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD0.rbChecked = True
        Me.opCD0.rbText = ""
        Me.opCD0.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opCD0.Size = New System.Drawing.Size(26, 20)
        Me.opCD0.TabIndex = 1
        Me.opCD0.TabStop = True
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(168, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Pod sebou 2 lbl"
        Me.Label2.Visible = False
        '
        'ePrerusVyh
        '
        Me.ePrerusVyh.Caption = ""
        Me.ePrerusVyh.DecimalPlaces = 0
        Me.ePrerusVyh.EnableEdit = False
        Me.ePrerusVyh.EnableNegativeValue = False
        Me.ePrerusVyh.IntPlaces = 0
        Me.ePrerusVyh.KeepEnabledSelectBox = False
        Me.ePrerusVyh.KodDouble = 0R
        Me.ePrerusVyh.KodInt1 = 0
        Me.ePrerusVyh.KodInt2 = 0
        Me.ePrerusVyh.KodString1 = Nothing
        Me.ePrerusVyh.KodString2 = Nothing
        Me.ePrerusVyh.Location = New System.Drawing.Point(240, 232)
        Me.ePrerusVyh.MultiLine = False
        Me.ePrerusVyh.Name = "ePrerusVyh"
        Me.ePrerusVyh.NumericValue = False
        Me.ePrerusVyh.Size = New System.Drawing.Size(88, 24)
        Me.ePrerusVyh.TabIndex = 19
        Me.ePrerusVyh.TabStop = False
        Me.ePrerusVyh.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerusVyh.tbText = ""
        Me.ePrerusVyh.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerusVyh.TextBoxMaxLength = 10
        Me.ePrerusVyh.TextBoxWidth = 80
        Me.ePrerusVyh.TypeCombo = False
        Me.ePrerusVyh.Upper1Char = False
        Me.ePrerusVyh.UpperChars = False
        Me.ePrerusVyh.Visible = False
        Me.ePrerusVyh.VisibleCaption = False
        Me.ePrerusVyh.VisibleSelectBox = True
        '
        'lblPrerusVyh
        '
        Me.lblPrerusVyh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerusVyh.Location = New System.Drawing.Point(24, 232)
        Me.lblPrerusVyh.Name = "lblPrerusVyh"
        Me.lblPrerusVyh.Size = New System.Drawing.Size(160, 20)
        Me.lblPrerusVyh.TabIndex = 18
        Me.lblPrerusVyh.Text = "Vyhodnocované prerušenie"
        Me.lblPrerusVyh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPrerusVyh.Visible = False
        '
        '
        '
        '
        '
        'frmPrerusenia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(730, 523)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eSkratkaPrerus)
        Me.Controls.Add(Me.ePrerusVyh)
        Me.Controls.Add(Me.lblPrerusVyh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkCelodenne)
        Me.Controls.Add(Me.grDalsiDen)
        Me.Controls.Add(Me.grVyhodnotit)
        Me.Controls.Add(Me.eKodPam)
        Me.Controls.Add(Me.ePC)
        Me.Controls.Add(Me.lblVyhodnotit)
        Me.Controls.Add(Me.eNazovPrerusTerm)
        Me.Controls.Add(Me.eNazovPrerus)
        Me.Controls.Add(Me.eKodPrerus)
        Me.Controls.Add(Me.lblPC)
        Me.Controls.Add(Me.lblKodPrerus)
        Me.Controls.Add(Me.chkPriorita)
        Me.Controls.Add(Me.lblSkratkaPrerus)
        Me.Controls.Add(Me.lblNazovPrerus)
        Me.Controls.Add(Me.lblKodPam)
        Me.Controls.Add(Me.chkPrerusTerm)
        Me.Controls.Add(Me.chkDalsiDen)
        Me.Controls.Add(Me.lblNazovPrerusTerm)
        Me.Controls.Add(Me.lblKodPrerusOdchod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPrerusenia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prerušenia a príplatky"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grVyhodnotit.ResumeLayout(False)
        Me.grDalsiDen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents eNazovPrerus As ControlLib.netEditBox
    Friend WithEvents eKodPrerus As ControlLib.netEditBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents MenuItem5 As CAMenuItem
    Friend WithEvents mnuZmenaKodu As CAMenuItem
    Friend WithEvents mnuPoradie As CAMenuItem
    Friend WithEvents mnuImport As CAMenuItem
    Friend WithEvents lblNazovPrerus As System.Windows.Forms.Label
    Friend WithEvents lblKodPrerus As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eSkratkaPrerus As ControlLib.netEditBox
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblSkratkaPrerus As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opTPrichOdch As ControlLib.CARadioButton
    Friend WithEvents opTPrer As ControlLib.CARadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opOdchod As ControlLib.CARadioButton
    Friend WithEvents opPrichod As ControlLib.CARadioButton
    Friend WithEvents chkDalsiDen As ControlLib.netCheckBox
    Friend WithEvents chkPriorita As ControlLib.netCheckBox
    Friend WithEvents opOdpracovane As ControlLib.CARadioButton
    Friend WithEvents opNeodpracovane As ControlLib.CARadioButton
    Friend WithEvents eKodPam As ControlLib.netEditBox
    Friend WithEvents lblKodPrerusOdchod As System.Windows.Forms.Label
    Friend WithEvents lblKodPam As System.Windows.Forms.Label
    Friend WithEvents opTPriplatok As ControlLib.CARadioButton
    Friend WithEvents grVyhodnotit As System.Windows.Forms.GroupBox
    Friend WithEvents chkCelodenne As ControlLib.netCheckBox
    Friend WithEvents ePC As ControlLib.netEditBox
    Friend WithEvents lblPC As System.Windows.Forms.Label
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents eNazovPrerusTerm As ControlLib.netEditBox
    Friend WithEvents lblNazovPrerusTerm As System.Windows.Forms.Label
    Friend WithEvents chkPrerusTerm As ControlLib.netCheckBox
    Friend WithEvents lblVyhodnotit As System.Windows.Forms.Label
    Friend WithEvents opOdpracovanePrip As ControlLib.CARadioButton
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents grDalsiDen As System.Windows.Forms.GroupBox
    Friend WithEvents opCD2 As ControlLib.CARadioButton
    Friend WithEvents opCD1 As ControlLib.CARadioButton
    Friend WithEvents opCD0 As ControlLib.CARadioButton
    Friend WithEvents lblCD1 As System.Windows.Forms.Label
    Friend WithEvents lblCD0 As System.Windows.Forms.Label
    Friend WithEvents lblCD2 As System.Windows.Forms.Label
    Friend WithEvents opNahrada As ControlLib.CARadioButton
    Friend WithEvents lblCD3 As System.Windows.Forms.Label
    Friend WithEvents opCD3 As ControlLib.CARadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ePrerusVyh As ControlLib.netEditBox
    Friend WithEvents lblPrerusVyh As System.Windows.Forms.Label
    Friend WithEvents opNeodpracSoZapoc As ControlLib.CARadioButton
    Friend WithEvents opTPrechod As ControlLib.CARadioButton
End Class
