Partial Class frmZamPrCinnDetail
    Inherits AfrmOkZrusit

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents chbKalendar As ControlLib.CheckboxCalendar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabKal As System.Windows.Forms.TabPage
    Friend WithEvents TabInt As System.Windows.Forms.TabPage
    Friend WithEvents cboPracovisko As ControlLib.CAComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboPracCinn As ControlLib.CAComboBox
    Friend WithEvents lblPracCinn As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents lblPozn As System.Windows.Forms.Label
    Friend WithEvents txtPozn As System.Windows.Forms.TextBox
    Friend WithEvents chkZapisatDuplicity As System.Windows.Forms.CheckBox
    Friend WithEvents pnlUlozene As System.Windows.Forms.Panel
    Friend WithEvents lblZaznamUlozeny As System.Windows.Forms.Label
    Friend WithEvents pnlNeulozene As System.Windows.Forms.Panel
    Friend WithEvents lblZaznamNeulozeny As System.Windows.Forms.Label
    Friend WithEvents lblDenOd As System.Windows.Forms.Label
    Friend WithEvents lblDenDo As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdZoznamZam As System.Windows.Forms.Button
    Friend WithEvents opVybrZam As ControlLib.CARadioButton
    Friend WithEvents lblPocetZam As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblOd = New System.Windows.Forms.Label
        Me.eOd = New ControlLib.netDateBox
        Me.eDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.opVsZam = New ControlLib.CARadioButton
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.opZam = New ControlLib.CARadioButton
        Me.opOrg = New ControlLib.CARadioButton
        Me.eZam = New ControlLib.netEditBox
        Me.eOrg = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblOrg = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblDenDo = New System.Windows.Forms.Label
        Me.lblDenOd = New System.Windows.Forms.Label
        Me.opSkup = New ControlLib.CARadioButton
        Me.eSkup = New ControlLib.netEditBox
        Me.lblSkup = New System.Windows.Forms.Label
        Me.chbKalendar = New ControlLib.CheckboxCalendar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabInt = New System.Windows.Forms.TabPage
        Me.TabKal = New System.Windows.Forms.TabPage
        Me.cboPracovisko = New ControlLib.CAComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboPracCinn = New ControlLib.CAComboBox
        Me.lblPracCinn = New System.Windows.Forms.Label
        Me.eCas = New ControlLib.netTimeBox
        Me.lblCas = New System.Windows.Forms.Label
        Me.lblPozn = New System.Windows.Forms.Label
        Me.txtPozn = New System.Windows.Forms.TextBox
        Me.chkZapisatDuplicity = New System.Windows.Forms.CheckBox
        Me.pnlUlozene = New System.Windows.Forms.Panel
        Me.lblZaznamUlozeny = New System.Windows.Forms.Label
        Me.pnlNeulozene = New System.Windows.Forms.Panel
        Me.lblZaznamNeulozeny = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdZoznamZam = New System.Windows.Forms.Button
        Me.opVybrZam = New ControlLib.CARadioButton
        Me.lblPocetZam = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabInt.SuspendLayout()
        Me.TabKal.SuspendLayout()
        Me.pnlUlozene.SuspendLayout()
        Me.pnlNeulozene.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(40, 16)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(72, 20)
        Me.lblOd.TabIndex = 1
        Me.lblOd.Text = "Dátum"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOd
        '
        Me.eOd.DateValue = New Date(CType(0, Long))
        Me.eOd.EnableEdit = True
        Me.eOd.Location = New System.Drawing.Point(104, 16)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(124, 24)
        Me.eOd.TabIndex = 0
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = True
        Me.eDo.Location = New System.Drawing.Point(300, 16)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(124, 24)
        Me.eDo.TabIndex = 2
        Me.eDo.Visible = False
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(260, 16)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(72, 20)
        Me.lblDo.TabIndex = 26
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDo.Visible = False
        '
        'opVsZam
        '
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Location = New System.Drawing.Point(13, 12)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = False
        Me.opVsZam.rbText = "Všetkým zamestnancom"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(303, 20)
        Me.opVsZam.TabIndex = 0
        Me.opVsZam.Text = "Všetkým zamestnancom"
        Me.opVsZam.Visible = False
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(680, 224)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
        Me.chkOrgPod.TabIndex = 5
        Me.chkOrgPod.Visible = False
        '
        'opZam
        '
        Me.opZam.Checked = True
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(13, 36)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = True
        Me.opZam.rbText = "Zamestnancovi"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(163, 20)
        Me.opZam.TabIndex = 1
        Me.opZam.TabStop = True
        Me.opZam.Text = "Zamestnancovi"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(500, 200)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Zamestnancom org. útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(199, 20)
        Me.opOrg.TabIndex = 3
        Me.opOrg.Text = "Zamestnancom org. útvaru"
        Me.opOrg.Visible = False
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0.0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(188, 36)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(288, 24)
        Me.eZam.TabIndex = 2
        Me.eZam.tbPasswordChar = ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 70
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'eOrg
        '
        Me.eOrg.AcceptableChars = Nothing
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = False
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(672, 200)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(288, 24)
        Me.eOrg.TabIndex = 4
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 80
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.Visible = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(504, 16)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 40
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(504, 32)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 39
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDenDo)
        Me.GroupBox2.Controls.Add(Me.lblDenOd)
        Me.GroupBox2.Controls.Add(Me.eDo)
        Me.GroupBox2.Controls.Add(Me.eOd)
        Me.GroupBox2.Controls.Add(Me.lblDo)
        Me.GroupBox2.Controls.Add(Me.lblOd)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 68)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        '
        'lblDenDo
        '
        Me.lblDenDo.Location = New System.Drawing.Point(300, 40)
        Me.lblDenDo.Name = "lblDenDo"
        Me.lblDenDo.Size = New System.Drawing.Size(76, 20)
        Me.lblDenDo.TabIndex = 28
        Me.lblDenDo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDenOd
        '
        Me.lblDenOd.Location = New System.Drawing.Point(107, 40)
        Me.lblDenOd.Name = "lblDenOd"
        Me.lblDenOd.Size = New System.Drawing.Size(76, 20)
        Me.lblDenOd.TabIndex = 27
        Me.lblDenOd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(500, 248)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupine zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 59
        Me.opSkup.Text = "Skupine zamestnancov"
        Me.opSkup.Visible = False
        '
        'eSkup
        '
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = False
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(672, 248)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(288, 24)
        Me.eSkup.TabIndex = 58
        Me.eSkup.TabStop = False
        Me.eSkup.tbPasswordChar = ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 15
        Me.eSkup.TextBoxWidth = 80
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.Visible = False
        Me.eSkup.VisibleCaption = True
        Me.eSkup.VisibleSelectBox = True
        '
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(500, 52)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(112, 20)
        Me.lblSkup.TabIndex = 60
        Me.lblSkup.Text = "Skupina zamestnancov"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSkup.Visible = False
        '
        'chbKalendar
        '
        Me.chbKalendar.Location = New System.Drawing.Point(125, 8)
        Me.chbKalendar.Name = "chbKalendar"
        Me.chbKalendar.Size = New System.Drawing.Size(210, 176)
        Me.chbKalendar.TabIndex = 61
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabInt)
        Me.TabControl1.Controls.Add(Me.TabKal)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 136)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(468, 216)
        Me.TabControl1.TabIndex = 62
        '
        'TabInt
        '
        Me.TabInt.Controls.Add(Me.GroupBox2)
        Me.TabInt.Location = New System.Drawing.Point(4, 22)
        Me.TabInt.Name = "TabInt"
        Me.TabInt.Size = New System.Drawing.Size(460, 190)
        Me.TabInt.TabIndex = 1
        Me.TabInt.Text = "Zadaním intervalu"
        '
        'TabKal
        '
        Me.TabKal.Controls.Add(Me.chbKalendar)
        Me.TabKal.Location = New System.Drawing.Point(4, 22)
        Me.TabKal.Name = "TabKal"
        Me.TabKal.Size = New System.Drawing.Size(460, 190)
        Me.TabKal.TabIndex = 0
        Me.TabKal.Text = "Označením dní v kalendári"
        '
        'cboPracovisko
        '
        Me.cboPracovisko.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracovisko.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracovisko.DropDownWidth = 400
        Me.cboPracovisko.Location = New System.Drawing.Point(132, 366)
        Me.cboPracovisko.Name = "cboPracovisko"
        Me.cboPracovisko.Size = New System.Drawing.Size(344, 21)
        Me.cboPracovisko.TabIndex = 224
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 366)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 225
        Me.Label2.Text = "Pracovisko"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Location = New System.Drawing.Point(132, 392)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(344, 21)
        Me.cboPracCinn.TabIndex = 222
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(16, 392)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 223
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(132, 416)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 226
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(16, 416)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 227
        Me.lblCas.Text = "Trvanie"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPozn
        '
        Me.lblPozn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPozn.Location = New System.Drawing.Point(16, 440)
        Me.lblPozn.Name = "lblPozn"
        Me.lblPozn.Size = New System.Drawing.Size(96, 20)
        Me.lblPozn.TabIndex = 228
        Me.lblPozn.Text = "Poznámka"
        Me.lblPozn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPozn
        '
        Me.txtPozn.Location = New System.Drawing.Point(132, 440)
        Me.txtPozn.MaxLength = 500
        Me.txtPozn.Multiline = True
        Me.txtPozn.Name = "txtPozn"
        Me.txtPozn.Size = New System.Drawing.Size(340, 48)
        Me.txtPozn.TabIndex = 229
        Me.txtPozn.Text = ""
        '
        'chkZapisatDuplicity
        '
        Me.chkZapisatDuplicity.Location = New System.Drawing.Point(16, 496)
        Me.chkZapisatDuplicity.Name = "chkZapisatDuplicity"
        Me.chkZapisatDuplicity.Size = New System.Drawing.Size(408, 16)
        Me.chkZapisatDuplicity.TabIndex = 230
        Me.chkZapisatDuplicity.Text = "Zapísať duplicitné údaje"
        '
        'pnlUlozene
        '
        Me.pnlUlozene.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.pnlUlozene.Controls.Add(Me.lblZaznamUlozeny)
        Me.pnlUlozene.Location = New System.Drawing.Point(221, 238)
        Me.pnlUlozene.Name = "pnlUlozene"
        Me.pnlUlozene.Size = New System.Drawing.Size(140, 44)
        Me.pnlUlozene.TabIndex = 231
        Me.pnlUlozene.Visible = False
        '
        'lblZaznamUlozeny
        '
        Me.lblZaznamUlozeny.Location = New System.Drawing.Point(24, 13)
        Me.lblZaznamUlozeny.Name = "lblZaznamUlozeny"
        Me.lblZaznamUlozeny.Size = New System.Drawing.Size(96, 20)
        Me.lblZaznamUlozeny.TabIndex = 0
        Me.lblZaznamUlozeny.Text = "Záznam uložený"
        Me.lblZaznamUlozeny.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNeulozene
        '
        Me.pnlNeulozene.BackColor = System.Drawing.Color.Red
        Me.pnlNeulozene.Controls.Add(Me.lblZaznamNeulozeny)
        Me.pnlNeulozene.Location = New System.Drawing.Point(224, 241)
        Me.pnlNeulozene.Name = "pnlNeulozene"
        Me.pnlNeulozene.Size = New System.Drawing.Size(140, 44)
        Me.pnlNeulozene.TabIndex = 232
        Me.pnlNeulozene.Visible = False
        '
        'lblZaznamNeulozeny
        '
        Me.lblZaznamNeulozeny.Location = New System.Drawing.Point(6, 13)
        Me.lblZaznamNeulozeny.Name = "lblZaznamNeulozeny"
        Me.lblZaznamNeulozeny.Size = New System.Drawing.Size(128, 20)
        Me.lblZaznamNeulozeny.TabIndex = 0
        Me.lblZaznamNeulozeny.Text = "Záznam neuložený"
        Me.lblZaznamNeulozeny.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(500, 412)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 28)
        Me.Button1.TabIndex = 233
        Me.Button1.Text = "Preskočiť"
        '
        'cmdZoznamZam
        '
        Me.cmdZoznamZam.Enabled = False
        Me.cmdZoznamZam.Location = New System.Drawing.Point(188, 60)
        Me.cmdZoznamZam.Name = "cmdZoznamZam"
        Me.cmdZoznamZam.Size = New System.Drawing.Size(148, 20)
        Me.cmdZoznamZam.TabIndex = 235
        Me.cmdZoznamZam.Text = "Zoznam zamestnancov"
        '
        'opVybrZam
        '
        Me.opVybrZam.EnableEdit = True
        Me.opVybrZam.Location = New System.Drawing.Point(16, 60)
        Me.opVybrZam.Name = "opVybrZam"
        Me.opVybrZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVybrZam.rbChecked = False
        Me.opVybrZam.rbText = "Vybraným zamestnancom"
        Me.opVybrZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVybrZam.Size = New System.Drawing.Size(183, 20)
        Me.opVybrZam.TabIndex = 234
        Me.opVybrZam.Text = "Vybraným zamestnancom"
        '
        'lblPocetZam
        '
        Me.lblPocetZam.Location = New System.Drawing.Point(344, 60)
        Me.lblPocetZam.Name = "lblPocetZam"
        Me.lblPocetZam.Size = New System.Drawing.Size(132, 20)
        Me.lblPocetZam.TabIndex = 236
        Me.lblPocetZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPocetZam.Visible = False
        '
        'frmZamPrCinnDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(582, 520)
        Me.Controls.Add(Me.lblPocetZam)
        Me.Controls.Add(Me.cmdZoznamZam)
        Me.Controls.Add(Me.opVybrZam)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.pnlNeulozene)
        Me.Controls.Add(Me.pnlUlozene)
        Me.Controls.Add(Me.chkZapisatDuplicity)
        Me.Controls.Add(Me.txtPozn)
        Me.Controls.Add(Me.lblPozn)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.cboPracovisko)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboPracCinn)
        Me.Controls.Add(Me.lblPracCinn)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eZam)
        Me.Name = "frmZamPrCinnDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Vyhodnotenie podľa pracovísk a pracovných činností"
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.lblPracCinn, 0)
        Me.Controls.SetChildIndex(Me.cboPracCinn, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cboPracovisko, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.lblPozn, 0)
        Me.Controls.SetChildIndex(Me.txtPozn, 0)
        Me.Controls.SetChildIndex(Me.chkZapisatDuplicity, 0)
        Me.Controls.SetChildIndex(Me.pnlUlozene, 0)
        Me.Controls.SetChildIndex(Me.pnlNeulozene, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.opVybrZam, 0)
        Me.Controls.SetChildIndex(Me.cmdZoznamZam, 0)
        Me.Controls.SetChildIndex(Me.lblPocetZam, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabInt.ResumeLayout(False)
        Me.TabKal.ResumeLayout(False)
        Me.pnlUlozene.ResumeLayout(False)
        Me.pnlNeulozene.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
