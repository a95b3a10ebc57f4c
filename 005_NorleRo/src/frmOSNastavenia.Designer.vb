<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSNastavenia
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOSNastavenia))
        Me.chkVedZmenaObj = New System.Windows.Forms.CheckBox
        Me.chkObjPondVPiatok = New System.Windows.Forms.CheckBox
        Me.chkVydajSoNe = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.eMaxPocetJedal = New ControlLib.netEditBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboObjedFontVelk = New System.Windows.Forms.ComboBox
        Me.cboObjedFontNazov = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdJL = New System.Windows.Forms.Button
        Me.chkPoUlozObjZatv = New System.Windows.Forms.CheckBox
        Me.gridPristup = New ControlLib.netBrowseDet
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.eMaxPocetObj1Den = New ControlLib.netEditBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkZobrPocetObjVPrit = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkNarokOdpOdprDni04 = New System.Windows.Forms.CheckBox
        Me.chkNarokAjSviatok = New System.Windows.Forms.CheckBox
        Me.chkNarokPodlaPracDni = New System.Windows.Forms.CheckBox
        Me.chkNarokZobrazit = New System.Windows.Forms.CheckBox
        Me.eKontr1a = New ControlLib.netEditBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.eKontr1b = New ControlLib.netEditBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.eCislaJedal1b = New ControlLib.netEditBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.eCislaJedal1a = New ControlLib.netEditBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.eCislaJLFarba1 = New ControlLib.netEditBox
        Me.lblFarba1 = New System.Windows.Forms.Label
        Me.cmdCislaJLFarba1 = New System.Windows.Forms.Button
        Me.lblCislaJLFarba1 = New System.Windows.Forms.Label
        Me.chkNezobrazitCisloJL = New System.Windows.Forms.CheckBox
        Me.eKontr1Oznam = New ControlLib.netEditBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TakPage3 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.chkSprZmenaObj = New System.Windows.Forms.CheckBox
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.chkPocetVydajPolovica = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TakPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkVedZmenaObj
        '
        Me.chkVedZmenaObj.Location = New System.Drawing.Point(16, 261)
        Me.chkVedZmenaObj.Name = "chkVedZmenaObj"
        Me.chkVedZmenaObj.Size = New System.Drawing.Size(512, 24)
        Me.chkVedZmenaObj.TabIndex = 0
        Me.chkVedZmenaObj.Text = "Zamestnanci s prístupom 'Vedúci...' môžu upravovať objednávky podriadených zamest" & _
            "nancov"
        '
        'chkObjPondVPiatok
        '
        Me.chkObjPondVPiatok.Location = New System.Drawing.Point(16, 41)
        Me.chkObjPondVPiatok.Name = "chkObjPondVPiatok"
        Me.chkObjPondVPiatok.Size = New System.Drawing.Size(512, 24)
        Me.chkObjPondVPiatok.TabIndex = 1
        Me.chkObjPondVPiatok.Text = "Objednávanie deň vopred pre pondelok sa vykonáva v piatok"
        '
        'chkVydajSoNe
        '
        Me.chkVydajSoNe.Location = New System.Drawing.Point(16, 65)
        Me.chkVydajSoNe.Name = "chkVydajSoNe"
        Me.chkVydajSoNe.Size = New System.Drawing.Size(512, 24)
        Me.chkVydajSoNe.TabIndex = 19
        Me.chkVydajSoNe.Text = "Výdaj stravy v sobotu a nedeľu"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(368, 24)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Maximálny počet objednaných porcií v rámci jedného jedla"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMaxPocetJedal
        '
        Me.eMaxPocetJedal.AcceptableChars = "0123456789"
        Me.eMaxPocetJedal.Caption = ""
        Me.eMaxPocetJedal.DecimalPlaces = 0
        Me.eMaxPocetJedal.EnableEdit = True
        Me.eMaxPocetJedal.EnableNegativeValue = False
        Me.eMaxPocetJedal.IntPlaces = 2
        Me.eMaxPocetJedal.KeepEnabledSelectBox = False
        Me.eMaxPocetJedal.KodDouble = 0
        Me.eMaxPocetJedal.KodInt1 = 0
        Me.eMaxPocetJedal.KodInt2 = 0
        Me.eMaxPocetJedal.KodString1 = Nothing
        Me.eMaxPocetJedal.KodString2 = Nothing
        Me.eMaxPocetJedal.Location = New System.Drawing.Point(392, 89)
        Me.eMaxPocetJedal.MultiLine = False
        Me.eMaxPocetJedal.Name = "eMaxPocetJedal"
        Me.eMaxPocetJedal.NumericValue = True
        Me.eMaxPocetJedal.Size = New System.Drawing.Size(40, 24)
        Me.eMaxPocetJedal.TabIndex = 21
        Me.eMaxPocetJedal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMaxPocetJedal.tbText = ""
        Me.eMaxPocetJedal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMaxPocetJedal.TextBoxMaxLength = 2
        Me.eMaxPocetJedal.TextBoxWidth = 0
        Me.eMaxPocetJedal.TypeCombo = False
        Me.eMaxPocetJedal.Upper1Char = False
        Me.eMaxPocetJedal.UpperChars = False
        Me.eMaxPocetJedal.VisibleCaption = False
        Me.eMaxPocetJedal.VisibleSelectBox = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 24)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Veľkosť fontu v objednávacích dlaždiciach popisu jedla"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboObjedFontVelk
        '
        Me.cboObjedFontVelk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjedFontVelk.Location = New System.Drawing.Point(392, 149)
        Me.cboObjedFontVelk.Name = "cboObjedFontVelk"
        Me.cboObjedFontVelk.Size = New System.Drawing.Size(48, 21)
        Me.cboObjedFontVelk.TabIndex = 23
        '
        'cboObjedFontNazov
        '
        Me.cboObjedFontNazov.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjedFontNazov.Location = New System.Drawing.Point(192, 173)
        Me.cboObjedFontNazov.Name = "cboObjedFontNazov"
        Me.cboObjedFontNazov.Size = New System.Drawing.Size(248, 21)
        Me.cboObjedFontNazov.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Font objednávacích okien"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdJL
        '
        Me.cmdJL.Location = New System.Drawing.Point(448, 159)
        Me.cmdJL.Name = "cmdJL"
        Me.cmdJL.Size = New System.Drawing.Size(72, 24)
        Me.cmdJL.TabIndex = 26
        Me.cmdJL.Text = "Náhľad"
        '
        'chkPoUlozObjZatv
        '
        Me.chkPoUlozObjZatv.Location = New System.Drawing.Point(16, 197)
        Me.chkPoUlozObjZatv.Name = "chkPoUlozObjZatv"
        Me.chkPoUlozObjZatv.Size = New System.Drawing.Size(512, 24)
        Me.chkPoUlozObjZatv.TabIndex = 27
        Me.chkPoUlozObjZatv.Text = "Po uložení objednávky zatvoriť okno"
        '
        'gridPristup
        '
        Me.gridPristup.AllowGridSorting = True
        Me.gridPristup.EnableMultiSelection = CType(False, Object)
        Me.gridPristup.GridHeight = 193
        Me.gridPristup.GridOnly = False
        Me.gridPristup.Location = New System.Drawing.Point(6, 6)
        Me.gridPristup.MasterOnly = True
        Me.gridPristup.Name = "gridPristup"
        Me.gridPristup.Size = New System.Drawing.Size(685, 229)
        Me.gridPristup.TabIndex = 28
        Me.gridPristup.Tag = Nothing
        Me.gridPristup.Tag2 = Nothing
        Me.gridPristup.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'eMaxPocetObj1Den
        '
        Me.eMaxPocetObj1Den.AcceptableChars = "0123456789"
        Me.eMaxPocetObj1Den.Caption = ""
        Me.eMaxPocetObj1Den.DecimalPlaces = 0
        Me.eMaxPocetObj1Den.EnableEdit = True
        Me.eMaxPocetObj1Den.EnableNegativeValue = False
        Me.eMaxPocetObj1Den.IntPlaces = 2
        Me.eMaxPocetObj1Den.KeepEnabledSelectBox = False
        Me.eMaxPocetObj1Den.KodDouble = 0
        Me.eMaxPocetObj1Den.KodInt1 = 0
        Me.eMaxPocetObj1Den.KodInt2 = 0
        Me.eMaxPocetObj1Den.KodString1 = Nothing
        Me.eMaxPocetObj1Den.KodString2 = Nothing
        Me.eMaxPocetObj1Den.Location = New System.Drawing.Point(392, 113)
        Me.eMaxPocetObj1Den.MultiLine = False
        Me.eMaxPocetObj1Den.Name = "eMaxPocetObj1Den"
        Me.eMaxPocetObj1Den.NumericValue = True
        Me.eMaxPocetObj1Den.Size = New System.Drawing.Size(40, 24)
        Me.eMaxPocetObj1Den.TabIndex = 30
        Me.eMaxPocetObj1Den.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMaxPocetObj1Den.tbText = ""
        Me.eMaxPocetObj1Den.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMaxPocetObj1Den.TextBoxMaxLength = 2
        Me.eMaxPocetObj1Den.TextBoxWidth = 0
        Me.eMaxPocetObj1Den.TypeCombo = False
        Me.eMaxPocetObj1Den.Upper1Char = False
        Me.eMaxPocetObj1Den.UpperChars = False
        Me.eMaxPocetObj1Den.VisibleCaption = False
        Me.eMaxPocetObj1Den.VisibleSelectBox = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(368, 24)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Maximálny počet objednaných porcií zamestnanca za deň"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkZobrPocetObjVPrit
        '
        Me.chkZobrPocetObjVPrit.Location = New System.Drawing.Point(16, 221)
        Me.chkZobrPocetObjVPrit.Name = "chkZobrPocetObjVPrit"
        Me.chkZobrPocetObjVPrit.Size = New System.Drawing.Size(512, 24)
        Me.chkZobrPocetObjVPrit.TabIndex = 31
        Me.chkZobrPocetObjVPrit.Text = "Zobraziť počet objednaných jedál v prehľade prítomnosti"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.chkNarokAjSviatok)
        Me.GroupBox1.Controls.Add(Me.chkNarokPodlaPracDni)
        Me.GroupBox1.Controls.Add(Me.chkNarokZobrazit)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 192)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkNarokOdpOdprDni04)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 93)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(534, 86)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Odpočítať z nároku za predchádzajúci mesiac"
        '
        'chkNarokOdpOdprDni04
        '
        Me.chkNarokOdpOdprDni04.Location = New System.Drawing.Point(16, 15)
        Me.chkNarokOdpOdprDni04.Name = "chkNarokOdpOdprDni04"
        Me.chkNarokOdpOdprDni04.Size = New System.Drawing.Size(512, 24)
        Me.chkNarokOdpOdprDni04.TabIndex = 33
        Me.chkNarokOdpOdprDni04.Text = "Dni s odpracovaným časom kratším ako 04:00"
        '
        'chkNarokAjSviatok
        '
        Me.chkNarokAjSviatok.Location = New System.Drawing.Point(67, 63)
        Me.chkNarokAjSviatok.Name = "chkNarokAjSviatok"
        Me.chkNarokAjSviatok.Size = New System.Drawing.Size(440, 24)
        Me.chkNarokAjSviatok.TabIndex = 35
        Me.chkNarokAjSviatok.Text = "Nárok vzniká aj vo sviatok počas pracovných dní"
        '
        'chkNarokPodlaPracDni
        '
        Me.chkNarokPodlaPracDni.Location = New System.Drawing.Point(38, 39)
        Me.chkNarokPodlaPracDni.Name = "chkNarokPodlaPracDni"
        Me.chkNarokPodlaPracDni.Size = New System.Drawing.Size(512, 24)
        Me.chkNarokPodlaPracDni.TabIndex = 34
        Me.chkNarokPodlaPracDni.Text = "Nárok na stravné lístky podľa počtu pracovných dní v aktuálnom mesiaci"
        '
        'chkNarokZobrazit
        '
        Me.chkNarokZobrazit.Location = New System.Drawing.Point(16, 15)
        Me.chkNarokZobrazit.Name = "chkNarokZobrazit"
        Me.chkNarokZobrazit.Size = New System.Drawing.Size(512, 24)
        Me.chkNarokZobrazit.TabIndex = 33
        Me.chkNarokZobrazit.Text = "Zobraziť nárok na stravné lístky a počet vydaných jedál v mesiaci"
        '
        'eKontr1a
        '
        Me.eKontr1a.Caption = ""
        Me.eKontr1a.DecimalPlaces = 0
        Me.eKontr1a.EnableEdit = True
        Me.eKontr1a.EnableNegativeValue = False
        Me.eKontr1a.IntPlaces = 2
        Me.eKontr1a.KeepEnabledSelectBox = False
        Me.eKontr1a.KodDouble = 0
        Me.eKontr1a.KodInt1 = 0
        Me.eKontr1a.KodInt2 = 0
        Me.eKontr1a.KodString1 = Nothing
        Me.eKontr1a.KodString2 = Nothing
        Me.eKontr1a.Location = New System.Drawing.Point(288, 248)
        Me.eKontr1a.MultiLine = False
        Me.eKontr1a.Name = "eKontr1a"
        Me.eKontr1a.NumericValue = False
        Me.eKontr1a.Size = New System.Drawing.Size(128, 24)
        Me.eKontr1a.TabIndex = 34
        Me.eKontr1a.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKontr1a.tbText = ""
        Me.eKontr1a.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKontr1a.TextBoxMaxLength = 100
        Me.eKontr1a.TextBoxWidth = 0
        Me.eKontr1a.TypeCombo = False
        Me.eKontr1a.Upper1Char = False
        Me.eKontr1a.UpperChars = False
        Me.eKontr1a.VisibleCaption = False
        Me.eKontr1a.VisibleSelectBox = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 248)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(368, 20)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Kontrola počtu objednaných porcií v rámci dňa"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKontr1b
        '
        Me.eKontr1b.Caption = ""
        Me.eKontr1b.DecimalPlaces = 0
        Me.eKontr1b.EnableEdit = True
        Me.eKontr1b.EnableNegativeValue = False
        Me.eKontr1b.IntPlaces = 2
        Me.eKontr1b.KeepEnabledSelectBox = False
        Me.eKontr1b.KodDouble = 0
        Me.eKontr1b.KodInt1 = 0
        Me.eKontr1b.KodInt2 = 0
        Me.eKontr1b.KodString1 = Nothing
        Me.eKontr1b.KodString2 = Nothing
        Me.eKontr1b.Location = New System.Drawing.Point(444, 248)
        Me.eKontr1b.MultiLine = False
        Me.eKontr1b.Name = "eKontr1b"
        Me.eKontr1b.NumericValue = False
        Me.eKontr1b.Size = New System.Drawing.Size(138, 24)
        Me.eKontr1b.TabIndex = 35
        Me.eKontr1b.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKontr1b.tbText = ""
        Me.eKontr1b.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKontr1b.TextBoxMaxLength = 100
        Me.eKontr1b.TextBoxWidth = 0
        Me.eKontr1b.TypeCombo = False
        Me.eKontr1b.Upper1Char = False
        Me.eKontr1b.UpperChars = False
        Me.eKontr1b.VisibleCaption = False
        Me.eKontr1b.VisibleSelectBox = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(420, 246)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 24)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "="
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TakPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(705, 552)
        Me.TabControl1.TabIndex = 37
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkPocetVydajPolovica)
        Me.TabPage1.Controls.Add(Me.eCislaJedal1b)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.eCislaJedal1a)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.eCislaJLFarba1)
        Me.TabPage1.Controls.Add(Me.lblFarba1)
        Me.TabPage1.Controls.Add(Me.cmdCislaJLFarba1)
        Me.TabPage1.Controls.Add(Me.lblCislaJLFarba1)
        Me.TabPage1.Controls.Add(Me.chkNezobrazitCisloJL)
        Me.TabPage1.Controls.Add(Me.eKontr1Oznam)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.eKontr1b)
        Me.TabPage1.Controls.Add(Me.chkObjPondVPiatok)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.chkVydajSoNe)
        Me.TabPage1.Controls.Add(Me.eKontr1a)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.eMaxPocetJedal)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.chkZobrPocetObjVPrit)
        Me.TabPage1.Controls.Add(Me.cboObjedFontVelk)
        Me.TabPage1.Controls.Add(Me.eMaxPocetObj1Den)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboObjedFontNazov)
        Me.TabPage1.Controls.Add(Me.chkPoUlozObjZatv)
        Me.TabPage1.Controls.Add(Me.cmdJL)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(697, 526)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nastavenia 1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'eCislaJedal1b
        '
        Me.eCislaJedal1b.Caption = ""
        Me.eCislaJedal1b.DecimalPlaces = 0
        Me.eCislaJedal1b.EnableEdit = True
        Me.eCislaJedal1b.EnableNegativeValue = False
        Me.eCislaJedal1b.IntPlaces = 2
        Me.eCislaJedal1b.KeepEnabledSelectBox = False
        Me.eCislaJedal1b.KodDouble = 0
        Me.eCislaJedal1b.KodInt1 = 0
        Me.eCislaJedal1b.KodInt2 = 0
        Me.eCislaJedal1b.KodString1 = Nothing
        Me.eCislaJedal1b.KodString2 = Nothing
        Me.eCislaJedal1b.Location = New System.Drawing.Point(444, 330)
        Me.eCislaJedal1b.MultiLine = False
        Me.eCislaJedal1b.Name = "eCislaJedal1b"
        Me.eCislaJedal1b.NumericValue = False
        Me.eCislaJedal1b.Size = New System.Drawing.Size(138, 24)
        Me.eCislaJedal1b.TabIndex = 46
        Me.eCislaJedal1b.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCislaJedal1b.tbText = ""
        Me.eCislaJedal1b.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCislaJedal1b.TextBoxMaxLength = 100
        Me.eCislaJedal1b.TextBoxWidth = 0
        Me.eCislaJedal1b.TypeCombo = False
        Me.eCislaJedal1b.Upper1Char = False
        Me.eCislaJedal1b.UpperChars = False
        Me.eCislaJedal1b.VisibleCaption = False
        Me.eCislaJedal1b.VisibleSelectBox = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(420, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 24)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "="
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCislaJedal1a
        '
        Me.eCislaJedal1a.Caption = ""
        Me.eCislaJedal1a.DecimalPlaces = 0
        Me.eCislaJedal1a.EnableEdit = True
        Me.eCislaJedal1a.EnableNegativeValue = False
        Me.eCislaJedal1a.IntPlaces = 2
        Me.eCislaJedal1a.KeepEnabledSelectBox = False
        Me.eCislaJedal1a.KodDouble = 0
        Me.eCislaJedal1a.KodInt1 = 0
        Me.eCislaJedal1a.KodInt2 = 0
        Me.eCislaJedal1a.KodString1 = Nothing
        Me.eCislaJedal1a.KodString2 = Nothing
        Me.eCislaJedal1a.Location = New System.Drawing.Point(288, 330)
        Me.eCislaJedal1a.MultiLine = False
        Me.eCislaJedal1a.Name = "eCislaJedal1a"
        Me.eCislaJedal1a.NumericValue = False
        Me.eCislaJedal1a.Size = New System.Drawing.Size(128, 24)
        Me.eCislaJedal1a.TabIndex = 45
        Me.eCislaJedal1a.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCislaJedal1a.tbText = ""
        Me.eCislaJedal1a.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCislaJedal1a.TextBoxMaxLength = 100
        Me.eCislaJedal1a.TextBoxWidth = 0
        Me.eCislaJedal1a.TypeCombo = False
        Me.eCislaJedal1a.Upper1Char = False
        Me.eCislaJedal1a.UpperChars = False
        Me.eCislaJedal1a.VisibleCaption = False
        Me.eCislaJedal1a.VisibleSelectBox = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(368, 20)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Nahradenie čísiel jedál na monitore"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCislaJLFarba1
        '
        Me.eCislaJLFarba1.Caption = ""
        Me.eCislaJLFarba1.DecimalPlaces = 0
        Me.eCislaJLFarba1.EnableEdit = True
        Me.eCislaJLFarba1.EnableNegativeValue = False
        Me.eCislaJLFarba1.IntPlaces = 2
        Me.eCislaJLFarba1.KeepEnabledSelectBox = False
        Me.eCislaJLFarba1.KodDouble = 0
        Me.eCislaJLFarba1.KodInt1 = 0
        Me.eCislaJLFarba1.KodInt2 = 0
        Me.eCislaJLFarba1.KodString1 = Nothing
        Me.eCislaJLFarba1.KodString2 = Nothing
        Me.eCislaJLFarba1.Location = New System.Drawing.Point(204, 457)
        Me.eCislaJLFarba1.MultiLine = False
        Me.eCislaJLFarba1.Name = "eCislaJLFarba1"
        Me.eCislaJLFarba1.NumericValue = False
        Me.eCislaJLFarba1.Size = New System.Drawing.Size(128, 24)
        Me.eCislaJLFarba1.TabIndex = 43
        Me.eCislaJLFarba1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCislaJLFarba1.tbText = ""
        Me.eCislaJLFarba1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCislaJLFarba1.TextBoxMaxLength = 100
        Me.eCislaJLFarba1.TextBoxWidth = 0
        Me.eCislaJLFarba1.TypeCombo = False
        Me.eCislaJLFarba1.Upper1Char = False
        Me.eCislaJLFarba1.UpperChars = False
        Me.eCislaJLFarba1.VisibleCaption = False
        Me.eCislaJLFarba1.VisibleSelectBox = False
        '
        'lblFarba1
        '
        Me.lblFarba1.BackColor = System.Drawing.Color.Transparent
        Me.lblFarba1.Location = New System.Drawing.Point(15, 461)
        Me.lblFarba1.Name = "lblFarba1"
        Me.lblFarba1.Size = New System.Drawing.Size(168, 20)
        Me.lblFarba1.TabIndex = 41
        Me.lblFarba1.Text = "Farba pozadia jedál s číslami"
        Me.lblFarba1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCislaJLFarba1
        '
        Me.cmdCislaJLFarba1.Image = CType(resources.GetObject("cmdCislaJLFarba1.Image"), System.Drawing.Image)
        Me.cmdCislaJLFarba1.Location = New System.Drawing.Point(416, 457)
        Me.cmdCislaJLFarba1.Name = "cmdCislaJLFarba1"
        Me.cmdCislaJLFarba1.Size = New System.Drawing.Size(24, 20)
        Me.cmdCislaJLFarba1.TabIndex = 40
        '
        'lblCislaJLFarba1
        '
        Me.lblCislaJLFarba1.BackColor = System.Drawing.Color.Black
        Me.lblCislaJLFarba1.Location = New System.Drawing.Point(338, 457)
        Me.lblCislaJLFarba1.Name = "lblCislaJLFarba1"
        Me.lblCislaJLFarba1.Size = New System.Drawing.Size(74, 20)
        Me.lblCislaJLFarba1.TabIndex = 42
        Me.lblCislaJLFarba1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNezobrazitCisloJL
        '
        Me.chkNezobrazitCisloJL.Location = New System.Drawing.Point(16, 378)
        Me.chkNezobrazitCisloJL.Name = "chkNezobrazitCisloJL"
        Me.chkNezobrazitCisloJL.Size = New System.Drawing.Size(512, 24)
        Me.chkNezobrazitCisloJL.TabIndex = 39
        Me.chkNezobrazitCisloJL.Text = "Nezobrazovať čísla jedál na objednávacej obrazovke"
        '
        'eKontr1Oznam
        '
        Me.eKontr1Oznam.AcceptableChars = Nothing
        Me.eKontr1Oznam.Caption = ""
        Me.eKontr1Oznam.DecimalPlaces = 0
        Me.eKontr1Oznam.EnableEdit = True
        Me.eKontr1Oznam.EnableNegativeValue = False
        Me.eKontr1Oznam.IntPlaces = 2
        Me.eKontr1Oznam.KeepEnabledSelectBox = False
        Me.eKontr1Oznam.KodDouble = 0
        Me.eKontr1Oznam.KodInt1 = 0
        Me.eKontr1Oznam.KodInt2 = 0
        Me.eKontr1Oznam.KodString1 = Nothing
        Me.eKontr1Oznam.KodString2 = Nothing
        Me.eKontr1Oznam.Location = New System.Drawing.Point(288, 270)
        Me.eKontr1Oznam.MultiLine = True
        Me.eKontr1Oznam.Name = "eKontr1Oznam"
        Me.eKontr1Oznam.NumericValue = False
        Me.eKontr1Oznam.Size = New System.Drawing.Size(375, 44)
        Me.eKontr1Oznam.TabIndex = 38
        Me.eKontr1Oznam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKontr1Oznam.tbText = ""
        Me.eKontr1Oznam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKontr1Oznam.TextBoxMaxLength = 200
        Me.eKontr1Oznam.TextBoxWidth = 0
        Me.eKontr1Oznam.TypeCombo = False
        Me.eKontr1Oznam.Upper1Char = False
        Me.eKontr1Oznam.UpperChars = False
        Me.eKontr1Oznam.VisibleCaption = False
        Me.eKontr1Oznam.VisibleSelectBox = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(158, 270)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(368, 24)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Chybový oznam"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TakPage3
        '
        Me.TakPage3.Controls.Add(Me.GroupBox1)
        Me.TakPage3.Location = New System.Drawing.Point(4, 22)
        Me.TakPage3.Name = "TakPage3"
        Me.TakPage3.Size = New System.Drawing.Size(697, 526)
        Me.TakPage3.TabIndex = 2
        Me.TakPage3.Text = "Nárok"
        Me.TakPage3.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkSprZmenaObj)
        Me.TabPage2.Controls.Add(Me.gridPristup)
        Me.TabPage2.Controls.Add(Me.chkVedZmenaObj)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(697, 526)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Prístupové práva"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkSprZmenaObj
        '
        Me.chkSprZmenaObj.Location = New System.Drawing.Point(16, 291)
        Me.chkSprZmenaObj.Name = "chkSprZmenaObj"
        Me.chkSprZmenaObj.Size = New System.Drawing.Size(512, 24)
        Me.chkSprZmenaObj.TabIndex = 29
        Me.chkSprZmenaObj.Text = "Zamestnanci s prístupom 'Správca' môžu upravovať objednávky zamestnancov bez obme" & _
            "dzenia"
        '
        'chkPocetVydajPolovica
        '
        Me.chkPocetVydajPolovica.Location = New System.Drawing.Point(16, 399)
        Me.chkPocetVydajPolovica.Name = "chkPocetVydajPolovica"
        Me.chkPocetVydajPolovica.Size = New System.Drawing.Size(512, 24)
        Me.chkPocetVydajPolovica.TabIndex = 48
        Me.chkPocetVydajPolovica.Text = "V prehľade ..."
        '
        'frmOSNastavenia
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(818, 571)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmOSNastavenia"
        Me.Text = "Nastavenia stravovacieho systému"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TakPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkObjPondVPiatok As System.Windows.Forms.CheckBox
    Friend WithEvents chkVedZmenaObj As System.Windows.Forms.CheckBox
    Friend WithEvents chkVydajSoNe As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eMaxPocetJedal As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboObjedFontVelk As System.Windows.Forms.ComboBox
    Friend WithEvents cboObjedFontNazov As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdJL As System.Windows.Forms.Button
    Friend WithEvents chkPoUlozObjZatv As System.Windows.Forms.CheckBox
    Friend WithEvents gridPristup As ControlLib.netBrowseDet
    Friend WithEvents eMaxPocetObj1Den As ControlLib.netEditBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkZobrPocetObjVPrit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNarokOdpOdprDni04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNarokAjSviatok As System.Windows.Forms.CheckBox
    Friend WithEvents chkNarokPodlaPracDni As System.Windows.Forms.CheckBox
    Friend WithEvents chkNarokZobrazit As System.Windows.Forms.CheckBox
    Friend WithEvents eKontr1a As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eKontr1b As ControlLib.netEditBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents eKontr1Oznam As ControlLib.netEditBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkNezobrazitCisloJL As System.Windows.Forms.CheckBox
    Friend WithEvents TakPage3 As System.Windows.Forms.TabPage
    Friend WithEvents eCislaJLFarba1 As ControlLib.netEditBox
    Friend WithEvents lblFarba1 As System.Windows.Forms.Label
    Friend WithEvents cmdCislaJLFarba1 As System.Windows.Forms.Button
    Friend WithEvents lblCislaJLFarba1 As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents eCislaJedal1b As ControlLib.netEditBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eCislaJedal1a As ControlLib.netEditBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkSprZmenaObj As System.Windows.Forms.CheckBox
    Friend WithEvents chkPocetVydajPolovica As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
