<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciFilter
    Inherits AfrmOkZrusit

    Friend WithEvents gbHeslo As System.Windows.Forms.GroupBox
    Friend WithEvents opHesloOC As System.Windows.Forms.RadioButton
    Friend WithEvents opHesloBezHesla As System.Windows.Forms.RadioButton
    Friend WithEvents chkHeslo As System.Windows.Forms.CheckBox
    Friend WithEvents opHesloCK As System.Windows.Forms.RadioButton
    Friend WithEvents cboEmulator As ControlLib.CAComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTipEmulator As System.Windows.Forms.ToolTip

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents chkStavNie As System.Windows.Forms.CheckBox
    Friend WithEvents chkStavAno As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents eKodSkup As ControlLib.netEditBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eCisloKartyZam As ControlLib.netEditBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNadcasNie As System.Windows.Forms.CheckBox
    Friend WithEvents chkNadcasAno As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKartaNie As System.Windows.Forms.CheckBox
    Friend WithEvents chkKartaAno As System.Windows.Forms.CheckBox
    Friend WithEvents ePriezv As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkVeduci As System.Windows.Forms.CheckBox
    Friend WithEvents chkBezKalendara As System.Windows.Forms.CheckBox
    Friend WithEvents eOsCislo As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboPracCinn As ControlLib.CAComboBox
    Friend WithEvents lblPracCinn As System.Windows.Forms.Label
    Friend WithEvents eKal As ControlLib.netEditBox
    Friend WithEvents lblKal As System.Windows.Forms.Label
    Friend WithEvents chkDatumVystup As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkStavNie = New System.Windows.Forms.CheckBox()
        Me.chkStavAno = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.eKodSkup = New ControlLib.netEditBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.eCisloKartyZam = New ControlLib.netEditBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkNadcasNie = New System.Windows.Forms.CheckBox()
        Me.chkNadcasAno = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkKartaNie = New System.Windows.Forms.CheckBox()
        Me.chkKartaAno = New System.Windows.Forms.CheckBox()
        Me.ePriezv = New ControlLib.netEditBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkVeduci = New System.Windows.Forms.CheckBox()
        Me.chkBezKalendara = New System.Windows.Forms.CheckBox()
        Me.eOsCislo = New ControlLib.netEditBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboPracCinn = New ControlLib.CAComboBox()
        Me.lblPracCinn = New System.Windows.Forms.Label()
        Me.eKal = New ControlLib.netEditBox()
        Me.lblKal = New System.Windows.Forms.Label()
        Me.chkDatumVystup = New System.Windows.Forms.CheckBox()
        Me.gbHeslo = New System.Windows.Forms.GroupBox()
        Me.opHesloCK = New System.Windows.Forms.RadioButton()
        Me.opHesloOC = New System.Windows.Forms.RadioButton()
        Me.opHesloBezHesla = New System.Windows.Forms.RadioButton()
        Me.chkHeslo = New System.Windows.Forms.CheckBox()
        Me.cboEmulator = New ControlLib.CAComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTipEmulator = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbHeslo.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkStavNie
        '
        Me.chkStavNie.Checked = True
        Me.chkStavNie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStavNie.Location = New System.Drawing.Point(224, 15)
        Me.chkStavNie.Name = "chkStavNie"
        Me.chkStavNie.Size = New System.Drawing.Size(176, 20)
        Me.chkStavNie.TabIndex = 1
        Me.chkStavNie.Text = "Bez zobrazenia pri spracovaní"
        '
        'chkStavAno
        '
        Me.chkStavAno.Checked = True
        Me.chkStavAno.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStavAno.Location = New System.Drawing.Point(16, 15)
        Me.chkStavAno.Name = "chkStavAno"
        Me.chkStavAno.Size = New System.Drawing.Size(184, 20)
        Me.chkStavAno.TabIndex = 0
        Me.chkStavAno.Text = "So zobrazením pri spracovaní"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.Location = New System.Drawing.Point(16, 64)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 20)
        Me.Label24.TabIndex = 203
        Me.Label24.Text = "Organizačný útvar"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodOrg
        '
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = True
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = True
        Me.eKodOrg.KodDouble = 0.0R
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(200, 64)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(192, 24)
        Me.eKodOrg.TabIndex = 2
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = False
        Me.eKodOrg.VisibleSelectBox = True
        '
        'eKodSkup
        '
        Me.eKodSkup.Caption = ""
        Me.eKodSkup.DecimalPlaces = 0
        Me.eKodSkup.EnableEdit = True
        Me.eKodSkup.EnableNegativeValue = False
        Me.eKodSkup.IntPlaces = 0
        Me.eKodSkup.KeepEnabledSelectBox = True
        Me.eKodSkup.KodDouble = 0.0R
        Me.eKodSkup.KodInt1 = 0
        Me.eKodSkup.KodInt2 = 0
        Me.eKodSkup.KodString1 = Nothing
        Me.eKodSkup.KodString2 = Nothing
        Me.eKodSkup.Location = New System.Drawing.Point(200, 88)
        Me.eKodSkup.MultiLine = False
        Me.eKodSkup.Name = "eKodSkup"
        Me.eKodSkup.NumericValue = False
        Me.eKodSkup.Size = New System.Drawing.Size(120, 24)
        Me.eKodSkup.TabIndex = 3
        Me.eKodSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodSkup.tbText = ""
        Me.eKodSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodSkup.TextBoxMaxLength = 5
        Me.eKodSkup.TextBoxWidth = 80
        Me.eKodSkup.TypeCombo = False
        Me.eKodSkup.Upper1Char = False
        Me.eKodSkup.UpperChars = False
        Me.eKodSkup.VisibleCaption = False
        Me.eKodSkup.VisibleSelectBox = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 20)
        Me.Label6.TabIndex = 205
        Me.Label6.Text = "Skupina zamestnancov"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCisloKartyZam
        '
        Me.eCisloKartyZam.Caption = ""
        Me.eCisloKartyZam.DecimalPlaces = 0
        Me.eCisloKartyZam.EnableEdit = True
        Me.eCisloKartyZam.EnableNegativeValue = False
        Me.eCisloKartyZam.IntPlaces = 0
        Me.eCisloKartyZam.KeepEnabledSelectBox = False
        Me.eCisloKartyZam.KodDouble = 0.0R
        Me.eCisloKartyZam.KodInt1 = 0
        Me.eCisloKartyZam.KodInt2 = 0
        Me.eCisloKartyZam.KodString1 = Nothing
        Me.eCisloKartyZam.KodString2 = Nothing
        Me.eCisloKartyZam.Location = New System.Drawing.Point(200, 112)
        Me.eCisloKartyZam.MultiLine = False
        Me.eCisloKartyZam.Name = "eCisloKartyZam"
        Me.eCisloKartyZam.NumericValue = False
        Me.eCisloKartyZam.Size = New System.Drawing.Size(120, 20)
        Me.eCisloKartyZam.TabIndex = 4
        Me.eCisloKartyZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eCisloKartyZam.tbText = ""
        Me.eCisloKartyZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eCisloKartyZam.TextBoxMaxLength = 16
        Me.eCisloKartyZam.TextBoxWidth = 0
        Me.eCisloKartyZam.TypeCombo = False
        Me.eCisloKartyZam.Upper1Char = False
        Me.eCisloKartyZam.UpperChars = False
        Me.eCisloKartyZam.VisibleCaption = False
        Me.eCisloKartyZam.VisibleSelectBox = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label25.Location = New System.Drawing.Point(16, 112)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(124, 20)
        Me.Label25.TabIndex = 207
        Me.Label25.Text = "Číslo karty"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkStavNie)
        Me.GroupBox1.Controls.Add(Me.chkStavAno)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 44)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkNadcasNie)
        Me.GroupBox2.Controls.Add(Me.chkNadcasAno)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 218)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 44)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'chkNadcasNie
        '
        Me.chkNadcasNie.Checked = True
        Me.chkNadcasNie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNadcasNie.Location = New System.Drawing.Point(224, 15)
        Me.chkNadcasNie.Name = "chkNadcasNie"
        Me.chkNadcasNie.Size = New System.Drawing.Size(176, 20)
        Me.chkNadcasNie.TabIndex = 1
        Me.chkNadcasNie.Text = "Bez sledovania nadčasov"
        '
        'chkNadcasAno
        '
        Me.chkNadcasAno.Checked = True
        Me.chkNadcasAno.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNadcasAno.Location = New System.Drawing.Point(16, 15)
        Me.chkNadcasAno.Name = "chkNadcasAno"
        Me.chkNadcasAno.Size = New System.Drawing.Size(184, 20)
        Me.chkNadcasAno.TabIndex = 0
        Me.chkNadcasAno.Text = "So sledovaním nadčasov"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkKartaNie)
        Me.GroupBox3.Controls.Add(Me.chkKartaAno)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 266)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 44)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'chkKartaNie
        '
        Me.chkKartaNie.Checked = True
        Me.chkKartaNie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKartaNie.Location = New System.Drawing.Point(224, 15)
        Me.chkKartaNie.Name = "chkKartaNie"
        Me.chkKartaNie.Size = New System.Drawing.Size(176, 20)
        Me.chkKartaNie.TabIndex = 1
        Me.chkKartaNie.Text = "Bez zadanej prístupovej karty"
        '
        'chkKartaAno
        '
        Me.chkKartaAno.Checked = True
        Me.chkKartaAno.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKartaAno.Location = New System.Drawing.Point(16, 15)
        Me.chkKartaAno.Name = "chkKartaAno"
        Me.chkKartaAno.Size = New System.Drawing.Size(184, 20)
        Me.chkKartaAno.TabIndex = 0
        Me.chkKartaAno.Text = "So zadanou prístupovou kartou"
        '
        'ePriezv
        '
        Me.ePriezv.AcceptableChars = Nothing
        Me.ePriezv.Caption = ""
        Me.ePriezv.DecimalPlaces = 0
        Me.ePriezv.EnableEdit = True
        Me.ePriezv.EnableNegativeValue = False
        Me.ePriezv.IntPlaces = 0
        Me.ePriezv.KeepEnabledSelectBox = False
        Me.ePriezv.KodDouble = 0.0R
        Me.ePriezv.KodInt1 = 0
        Me.ePriezv.KodInt2 = 0
        Me.ePriezv.KodString1 = Nothing
        Me.ePriezv.KodString2 = Nothing
        Me.ePriezv.Location = New System.Drawing.Point(200, 40)
        Me.ePriezv.MultiLine = False
        Me.ePriezv.Name = "ePriezv"
        Me.ePriezv.NumericValue = False
        Me.ePriezv.Size = New System.Drawing.Size(144, 20)
        Me.ePriezv.TabIndex = 1
        Me.ePriezv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePriezv.tbText = ""
        Me.ePriezv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePriezv.TextBoxMaxLength = 60
        Me.ePriezv.TextBoxWidth = 0
        Me.ePriezv.TypeCombo = False
        Me.ePriezv.Upper1Char = False
        Me.ePriezv.UpperChars = False
        Me.ePriezv.VisibleCaption = False
        Me.ePriezv.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "Priezvisko"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVeduci
        '
        Me.chkVeduci.Location = New System.Drawing.Point(16, 328)
        Me.chkVeduci.Name = "chkVeduci"
        Me.chkVeduci.Size = New System.Drawing.Size(408, 20)
        Me.chkVeduci.TabIndex = 8
        Me.chkVeduci.Text = "Zamestnanci s prístupovým právom 'Vedúci...'"
        '
        'chkBezKalendara
        '
        Me.chkBezKalendara.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBezKalendara.Location = New System.Drawing.Point(16, 352)
        Me.chkBezKalendara.Name = "chkBezKalendara"
        Me.chkBezKalendara.Size = New System.Drawing.Size(368, 20)
        Me.chkBezKalendara.TabIndex = 9
        Me.chkBezKalendara.Text = "Bez priradeného pracovného kalendára"
        '
        'eOsCislo
        '
        Me.eOsCislo.Caption = ""
        Me.eOsCislo.DecimalPlaces = 0
        Me.eOsCislo.EnableEdit = True
        Me.eOsCislo.EnableNegativeValue = False
        Me.eOsCislo.IntPlaces = 0
        Me.eOsCislo.KeepEnabledSelectBox = False
        Me.eOsCislo.KodDouble = 0.0R
        Me.eOsCislo.KodInt1 = 0
        Me.eOsCislo.KodInt2 = 0
        Me.eOsCislo.KodString1 = Nothing
        Me.eOsCislo.KodString2 = Nothing
        Me.eOsCislo.Location = New System.Drawing.Point(200, 16)
        Me.eOsCislo.MultiLine = False
        Me.eOsCislo.Name = "eOsCislo"
        Me.eOsCislo.NumericValue = False
        Me.eOsCislo.Size = New System.Drawing.Size(88, 20)
        Me.eOsCislo.TabIndex = 0
        Me.eOsCislo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOsCislo.tbText = ""
        Me.eOsCislo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOsCislo.TextBoxMaxLength = 60
        Me.eOsCislo.TextBoxWidth = 0
        Me.eOsCislo.TypeCombo = False
        Me.eOsCislo.Upper1Char = False
        Me.eOsCislo.UpperChars = False
        Me.eOsCislo.VisibleCaption = False
        Me.eOsCislo.VisibleSelectBox = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 20)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Osobné číslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(200, 136)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(232, 21)
        Me.cboPracCinn.TabIndex = 216
        Me.cboPracCinn.Visible = False
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(16, 136)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 217
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracCinn.Visible = False
        '
        'eKal
        '
        Me.eKal.Caption = ""
        Me.eKal.DecimalPlaces = 0
        Me.eKal.EnableEdit = True
        Me.eKal.EnableNegativeValue = False
        Me.eKal.IntPlaces = 0
        Me.eKal.KeepEnabledSelectBox = True
        Me.eKal.KodDouble = 0.0R
        Me.eKal.KodInt1 = 0
        Me.eKal.KodInt2 = 0
        Me.eKal.KodString1 = Nothing
        Me.eKal.KodString2 = Nothing
        Me.eKal.Location = New System.Drawing.Point(200, 408)
        Me.eKal.MultiLine = False
        Me.eKal.Name = "eKal"
        Me.eKal.NumericValue = False
        Me.eKal.Size = New System.Drawing.Size(208, 24)
        Me.eKal.TabIndex = 218
        Me.eKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKal.tbText = ""
        Me.eKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKal.TextBoxMaxLength = 10
        Me.eKal.TextBoxWidth = 50
        Me.eKal.TypeCombo = False
        Me.eKal.Upper1Char = False
        Me.eKal.UpperChars = False
        Me.eKal.VisibleCaption = False
        Me.eKal.VisibleSelectBox = True
        '
        'lblKal
        '
        Me.lblKal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKal.Location = New System.Drawing.Point(16, 408)
        Me.lblKal.Name = "lblKal"
        Me.lblKal.Size = New System.Drawing.Size(152, 20)
        Me.lblKal.TabIndex = 219
        Me.lblKal.Text = "Platný pracovný kalendár"
        Me.lblKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDatumVystup
        '
        Me.chkDatumVystup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDatumVystup.Location = New System.Drawing.Point(16, 376)
        Me.chkDatumVystup.Name = "chkDatumVystup"
        Me.chkDatumVystup.Size = New System.Drawing.Size(368, 20)
        Me.chkDatumVystup.TabIndex = 220
        Me.chkDatumVystup.Text = "So zaevidovaným dátumom výstupu"
        '
        'gbHeslo
        '
        Me.gbHeslo.Controls.Add(Me.opHesloCK)
        Me.gbHeslo.Controls.Add(Me.opHesloOC)
        Me.gbHeslo.Controls.Add(Me.opHesloBezHesla)
        Me.gbHeslo.Controls.Add(Me.chkHeslo)
        Me.gbHeslo.Enabled = False
        Me.gbHeslo.Location = New System.Drawing.Point(16, 464)
        Me.gbHeslo.Name = "gbHeslo"
        Me.gbHeslo.Size = New System.Drawing.Size(408, 96)
        Me.gbHeslo.TabIndex = 221
        Me.gbHeslo.TabStop = False
        '
        'opHesloCK
        '
        Me.opHesloCK.AutoSize = True
        Me.opHesloCK.Location = New System.Drawing.Point(139, 61)
        Me.opHesloCK.Name = "opHesloCK"
        Me.opHesloCK.Size = New System.Drawing.Size(150, 17)
        Me.opHesloCK.TabIndex = 3
        Me.opHesloCK.Text = "Heslo obsahuje číslo karty"
        Me.opHesloCK.UseVisualStyleBackColor = True
        '
        'opHesloOC
        '
        Me.opHesloOC.AutoSize = True
        Me.opHesloOC.Location = New System.Drawing.Point(139, 38)
        Me.opHesloOC.Name = "opHesloOC"
        Me.opHesloOC.Size = New System.Drawing.Size(162, 17)
        Me.opHesloOC.TabIndex = 2
        Me.opHesloOC.Text = "Heslo obsahuje osobné číslo"
        Me.opHesloOC.UseVisualStyleBackColor = True
        '
        'opHesloBezHesla
        '
        Me.opHesloBezHesla.AutoSize = True
        Me.opHesloBezHesla.Checked = True
        Me.opHesloBezHesla.Location = New System.Drawing.Point(139, 15)
        Me.opHesloBezHesla.Name = "opHesloBezHesla"
        Me.opHesloBezHesla.Size = New System.Drawing.Size(71, 17)
        Me.opHesloBezHesla.TabIndex = 1
        Me.opHesloBezHesla.TabStop = True
        Me.opHesloBezHesla.Text = "Bez hesla"
        Me.opHesloBezHesla.UseVisualStyleBackColor = True
        '
        'chkHeslo
        '
        Me.chkHeslo.Location = New System.Drawing.Point(16, 15)
        Me.chkHeslo.Name = "chkHeslo"
        Me.chkHeslo.Size = New System.Drawing.Size(117, 20)
        Me.chkHeslo.TabIndex = 0
        Me.chkHeslo.Text = "Heslo:"
        '
        'cboEmulator
        '
        Me.cboEmulator.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEmulator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmulator.ItemHeight = 15
        Me.cboEmulator.Location = New System.Drawing.Point(200, 437)
        Me.cboEmulator.MaxDropDownItems = 10
        Me.cboEmulator.Name = "cboEmulator"
        Me.cboEmulator.Size = New System.Drawing.Size(208, 21)
        Me.cboEmulator.TabIndex = 222
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 437)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 20)
        Me.Label10.TabIndex = 223
        Me.Label10.Text = "Emulátor"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTipEmulator
        '
        Me.ToolTipEmulator.AutoPopDelay = 5000
        Me.ToolTipEmulator.InitialDelay = 10
        Me.ToolTipEmulator.ReshowDelay = 100
        Me.ToolTipEmulator.ShowAlways = True
        '
        'frmZamestnanciFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(538, 572)
        Me.Controls.Add(Me.cboEmulator)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.gbHeslo)
        Me.Controls.Add(Me.chkDatumVystup)
        Me.Controls.Add(Me.eKal)
        Me.Controls.Add(Me.lblKal)
        Me.Controls.Add(Me.cboPracCinn)
        Me.Controls.Add(Me.lblPracCinn)
        Me.Controls.Add(Me.eOsCislo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkBezKalendara)
        Me.Controls.Add(Me.chkVeduci)
        Me.Controls.Add(Me.ePriezv)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.eCisloKartyZam)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.eKodSkup)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.eKodOrg)
        Me.Name = "frmZamestnanciFilter"
        Me.Text = "Vyhľadávanie zamestnancov"
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.Label24, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.eKodSkup, 0)
        Me.Controls.SetChildIndex(Me.Label25, 0)
        Me.Controls.SetChildIndex(Me.eCisloKartyZam, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePriezv, 0)
        Me.Controls.SetChildIndex(Me.chkVeduci, 0)
        Me.Controls.SetChildIndex(Me.chkBezKalendara, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.eOsCislo, 0)
        Me.Controls.SetChildIndex(Me.lblPracCinn, 0)
        Me.Controls.SetChildIndex(Me.cboPracCinn, 0)
        Me.Controls.SetChildIndex(Me.lblKal, 0)
        Me.Controls.SetChildIndex(Me.eKal, 0)
        Me.Controls.SetChildIndex(Me.chkDatumVystup, 0)
        Me.Controls.SetChildIndex(Me.gbHeslo, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.cboEmulator, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.gbHeslo.ResumeLayout(False)
        Me.gbHeslo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
