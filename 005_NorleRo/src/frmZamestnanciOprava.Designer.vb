Partial Class frmZamestnanciOprava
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents eNoveHeslo As ControlLib.netEditBox
    Friend WithEvents chkNoveHeslo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents cboEmulator As ControlLib.CAComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents opBezObjStravyDeakt As ControlLib.CARadioButton
    Friend WithEvents opBezObjStravyAkt As ControlLib.CARadioButton
    Friend WithEvents chkBezObjStravy As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmulator As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents chkSkup As System.Windows.Forms.CheckBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents chkOrg As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents eKal As ControlLib.netEditBox
    Friend WithEvents chkKal As System.Windows.Forms.CheckBox
    Friend WithEvents lblKal As System.Windows.Forms.Label
    Friend WithEvents lblKalOd As System.Windows.Forms.Label
    Friend WithEvents eKalOd As ControlLib.netDateBox
    Friend WithEvents chkSledNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents chkAktivnyAN As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents opNadcasAkt As ControlLib.CARadioButton
    Friend WithEvents opNadcasDeakt As ControlLib.CARadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents opAktivnyDeakt As ControlLib.CARadioButton
    Friend WithEvents opAktivnyAkt As ControlLib.CARadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents eTolerancia As ControlLib.netEditBox
    Friend WithEvents chkTolerancia As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents eMzForma As ControlLib.netEditBox
    Friend WithEvents chkMzForma As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkExpNadcasPAM As System.Windows.Forms.CheckBox
    Friend WithEvents cboNadcasExportPAM As ControlLib.CAComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents opDopracFondNadcasDeakt As ControlLib.CARadioButton
    Friend WithEvents opDopracFondNadcasAkt As ControlLib.CARadioButton
    Friend WithEvents chkDopracFondNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkObmedzenieTerm As System.Windows.Forms.CheckBox
    Friend WithEvents eZaradenie As ControlLib.netEditBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents eVyhodnotTerm As ControlLib.netEditBox
    Friend WithEvents chkVyhodnotTerm As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents eDruhNadcasu As ControlLib.netEditBox
    Friend WithEvents chkDruhNadcasu As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPracCinn As ControlLib.CAComboBox
    Friend WithEvents chkPracCinn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDatVystup As System.Windows.Forms.CheckBox
    Friend WithEvents eDatVystup As ControlLib.netDateBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.eSkup = New ControlLib.netEditBox()
        Me.chkSkup = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.eOrg = New ControlLib.netEditBox()
        Me.chkOrg = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.eKalOd = New ControlLib.netDateBox()
        Me.lblKalOd = New System.Windows.Forms.Label()
        Me.eKal = New ControlLib.netEditBox()
        Me.lblKal = New System.Windows.Forms.Label()
        Me.chkKal = New System.Windows.Forms.CheckBox()
        Me.chkSledNadcas = New System.Windows.Forms.CheckBox()
        Me.chkAktivnyAN = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.opNadcasDeakt = New ControlLib.CARadioButton()
        Me.opNadcasAkt = New ControlLib.CARadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.opAktivnyDeakt = New ControlLib.CARadioButton()
        Me.opAktivnyAkt = New ControlLib.CARadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eTolerancia = New ControlLib.netEditBox()
        Me.chkTolerancia = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.eMzForma = New ControlLib.netEditBox()
        Me.chkMzForma = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboNadcasExportPAM = New ControlLib.CAComboBox()
        Me.chkExpNadcasPAM = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.cboEmulator = New ControlLib.CAComboBox()
        Me.chkEmulator = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.eNoveHeslo = New ControlLib.netEditBox()
        Me.chkNoveHeslo = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.eDatVystup = New ControlLib.netDateBox()
        Me.chkDatVystup = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.cboPracCinn = New ControlLib.CAComboBox()
        Me.chkPracCinn = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.eDruhNadcasu = New ControlLib.netEditBox()
        Me.chkDruhNadcasu = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.eVyhodnotTerm = New ControlLib.netEditBox()
        Me.chkVyhodnotTerm = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.eZaradenie = New ControlLib.netEditBox()
        Me.chkObmedzenieTerm = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.opDopracFondNadcasDeakt = New ControlLib.CARadioButton()
        Me.opDopracFondNadcasAkt = New ControlLib.CARadioButton()
        Me.chkDopracFondNadcas = New System.Windows.Forms.CheckBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.opBezObjStravyDeakt = New ControlLib.CARadioButton()
        Me.opBezObjStravyAkt = New ControlLib.CARadioButton()
        Me.chkBezObjStravy = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eSkup)
        Me.GroupBox2.Controls.Add(Me.chkSkup)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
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
        Me.eSkup.Location = New System.Drawing.Point(184, 10)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(400, 24)
        Me.eSkup.TabIndex = 1
        Me.eSkup.TabStop = False
        Me.eSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 5
        Me.eSkup.TextBoxWidth = 65
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.VisibleCaption = True
        Me.eSkup.VisibleSelectBox = True
        '
        'chkSkup
        '
        Me.chkSkup.Location = New System.Drawing.Point(16, 10)
        Me.chkSkup.Name = "chkSkup"
        Me.chkSkup.Size = New System.Drawing.Size(216, 20)
        Me.chkSkup.TabIndex = 0
        Me.chkSkup.Text = "Skupina zamestnancov"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eOrg)
        Me.GroupBox1.Controls.Add(Me.chkOrg)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'eOrg
        '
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
        Me.eOrg.Location = New System.Drawing.Point(184, 10)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(400, 24)
        Me.eOrg.TabIndex = 1
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 150
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
        '
        'chkOrg
        '
        Me.chkOrg.Location = New System.Drawing.Point(16, 10)
        Me.chkOrg.Name = "chkOrg"
        Me.chkOrg.Size = New System.Drawing.Size(152, 20)
        Me.chkOrg.TabIndex = 0
        Me.chkOrg.Text = "Organizačný útvar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.eKalOd)
        Me.GroupBox3.Controls.Add(Me.lblKalOd)
        Me.GroupBox3.Controls.Add(Me.eKal)
        Me.GroupBox3.Controls.Add(Me.lblKal)
        Me.GroupBox3.Controls.Add(Me.chkKal)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(600, 88)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'eKalOd
        '
        Me.eKalOd.DateValue = New Date(CType(0, Long))
        Me.eKalOd.EnableEdit = False
        Me.eKalOd.Location = New System.Drawing.Point(208, 58)
        Me.eKalOd.Name = "eKalOd"
        Me.eKalOd.ShowNavig = True
        Me.eKalOd.Size = New System.Drawing.Size(136, 24)
        Me.eKalOd.TabIndex = 2
        Me.eKalOd.TabStop = False
        '
        'lblKalOd
        '
        Me.lblKalOd.Location = New System.Drawing.Point(32, 58)
        Me.lblKalOd.Name = "lblKalOd"
        Me.lblKalOd.Size = New System.Drawing.Size(184, 20)
        Me.lblKalOd.TabIndex = 12
        Me.lblKalOd.Text = "Od dátumu"
        Me.lblKalOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKal
        '
        Me.eKal.Caption = ""
        Me.eKal.DecimalPlaces = 0
        Me.eKal.EnableEdit = False
        Me.eKal.EnableNegativeValue = False
        Me.eKal.IntPlaces = 0
        Me.eKal.KeepEnabledSelectBox = False
        Me.eKal.KodDouble = 0.0R
        Me.eKal.KodInt1 = 0
        Me.eKal.KodInt2 = 0
        Me.eKal.KodString1 = Nothing
        Me.eKal.KodString2 = Nothing
        Me.eKal.Location = New System.Drawing.Point(208, 34)
        Me.eKal.MultiLine = False
        Me.eKal.Name = "eKal"
        Me.eKal.NumericValue = False
        Me.eKal.Size = New System.Drawing.Size(376, 24)
        Me.eKal.TabIndex = 1
        Me.eKal.TabStop = False
        Me.eKal.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKal.tbText = ""
        Me.eKal.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKal.TextBoxMaxLength = 5
        Me.eKal.TextBoxWidth = 65
        Me.eKal.TypeCombo = False
        Me.eKal.Upper1Char = False
        Me.eKal.UpperChars = False
        Me.eKal.VisibleCaption = True
        Me.eKal.VisibleSelectBox = True
        '
        'lblKal
        '
        Me.lblKal.Location = New System.Drawing.Point(32, 34)
        Me.lblKal.Name = "lblKal"
        Me.lblKal.Size = New System.Drawing.Size(184, 20)
        Me.lblKal.TabIndex = 11
        Me.lblKal.Text = "Priradenie pracovného kalendára"
        Me.lblKal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKal
        '
        Me.chkKal.Location = New System.Drawing.Point(16, 10)
        Me.chkKal.Name = "chkKal"
        Me.chkKal.Size = New System.Drawing.Size(568, 24)
        Me.chkKal.TabIndex = 0
        Me.chkKal.Text = "Ukončenie platnosti aktuálnych pracovných kalendárov"
        '
        'chkSledNadcas
        '
        Me.chkSledNadcas.Location = New System.Drawing.Point(16, 10)
        Me.chkSledNadcas.Name = "chkSledNadcas"
        Me.chkSledNadcas.Size = New System.Drawing.Size(160, 20)
        Me.chkSledNadcas.TabIndex = 0
        Me.chkSledNadcas.Text = "Sledovanie nadčasov"
        '
        'chkAktivnyAN
        '
        Me.chkAktivnyAN.Location = New System.Drawing.Point(16, 10)
        Me.chkAktivnyAN.Name = "chkAktivnyAN"
        Me.chkAktivnyAN.Size = New System.Drawing.Size(184, 20)
        Me.chkAktivnyAN.TabIndex = 0
        Me.chkAktivnyAN.Text = "Zobrazovanie pri spracovaní"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.opNadcasDeakt)
        Me.GroupBox4.Controls.Add(Me.opNadcasAkt)
        Me.GroupBox4.Controls.Add(Me.chkSledNadcas)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 158)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'opNadcasDeakt
        '
        Me.opNadcasDeakt.EnableEdit = False
        Me.opNadcasDeakt.Location = New System.Drawing.Point(320, 10)
        Me.opNadcasDeakt.Name = "opNadcasDeakt"
        Me.opNadcasDeakt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNadcasDeakt.rbChecked = False
        Me.opNadcasDeakt.rbText = "Zrušiť sledovanie nadčasov"
        Me.opNadcasDeakt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNadcasDeakt.Size = New System.Drawing.Size(168, 20)
        Me.opNadcasDeakt.TabIndex = 2
        Me.opNadcasDeakt.Text = "Zrušiť sledovanie nadčasov"
        '
        'opNadcasAkt
        '
        Me.opNadcasAkt.EnableEdit = False
        Me.opNadcasAkt.Location = New System.Drawing.Point(216, 10)
        Me.opNadcasAkt.Name = "opNadcasAkt"
        Me.opNadcasAkt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNadcasAkt.rbChecked = False
        Me.opNadcasAkt.rbText = "Aktivovať"
        Me.opNadcasAkt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opNadcasAkt.Size = New System.Drawing.Size(120, 20)
        Me.opNadcasAkt.TabIndex = 1
        Me.opNadcasAkt.Text = "Aktivovať"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.opAktivnyDeakt)
        Me.GroupBox5.Controls.Add(Me.opAktivnyAkt)
        Me.GroupBox5.Controls.Add(Me.chkAktivnyAN)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        '
        'opAktivnyDeakt
        '
        Me.opAktivnyDeakt.EnableEdit = False
        Me.opAktivnyDeakt.Location = New System.Drawing.Point(320, 10)
        Me.opAktivnyDeakt.Name = "opAktivnyDeakt"
        Me.opAktivnyDeakt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opAktivnyDeakt.rbChecked = False
        Me.opAktivnyDeakt.rbText = "Zrušiť zobrazovanie zamestnanca pri spracovaní"
        Me.opAktivnyDeakt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opAktivnyDeakt.Size = New System.Drawing.Size(272, 20)
        Me.opAktivnyDeakt.TabIndex = 2
        Me.opAktivnyDeakt.Text = "Zrušiť zobrazovanie zamestnanca pri spracovaní"
        '
        'opAktivnyAkt
        '
        Me.opAktivnyAkt.EnableEdit = False
        Me.opAktivnyAkt.Location = New System.Drawing.Point(216, 10)
        Me.opAktivnyAkt.Name = "opAktivnyAkt"
        Me.opAktivnyAkt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opAktivnyAkt.rbChecked = False
        Me.opAktivnyAkt.rbText = "Aktivovať"
        Me.opAktivnyAkt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opAktivnyAkt.Size = New System.Drawing.Size(120, 20)
        Me.opAktivnyAkt.TabIndex = 1
        Me.opAktivnyAkt.Text = "Aktivovať"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.eTolerancia)
        Me.GroupBox6.Controls.Add(Me.chkTolerancia)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 260)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(424, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "min."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTolerancia
        '
        Me.eTolerancia.AcceptableChars = Nothing
        Me.eTolerancia.Caption = ""
        Me.eTolerancia.DecimalPlaces = 0
        Me.eTolerancia.EnableEdit = False
        Me.eTolerancia.EnableNegativeValue = False
        Me.eTolerancia.IntPlaces = 3
        Me.eTolerancia.KeepEnabledSelectBox = False
        Me.eTolerancia.KodDouble = 0.0R
        Me.eTolerancia.KodInt1 = 0
        Me.eTolerancia.KodInt2 = 0
        Me.eTolerancia.KodString1 = Nothing
        Me.eTolerancia.KodString2 = Nothing
        Me.eTolerancia.Location = New System.Drawing.Point(368, 10)
        Me.eTolerancia.MultiLine = False
        Me.eTolerancia.Name = "eTolerancia"
        Me.eTolerancia.NumericValue = True
        Me.eTolerancia.Size = New System.Drawing.Size(56, 20)
        Me.eTolerancia.TabIndex = 1
        Me.eTolerancia.TabStop = False
        Me.eTolerancia.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTolerancia.tbText = ""
        Me.eTolerancia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTolerancia.TextBoxMaxLength = 3
        Me.eTolerancia.TextBoxWidth = 150
        Me.eTolerancia.TypeCombo = False
        Me.eTolerancia.Upper1Char = False
        Me.eTolerancia.UpperChars = False
        Me.eTolerancia.VisibleCaption = False
        Me.eTolerancia.VisibleSelectBox = False
        '
        'chkTolerancia
        '
        Me.chkTolerancia.Location = New System.Drawing.Point(16, 10)
        Me.chkTolerancia.Name = "chkTolerancia"
        Me.chkTolerancia.Size = New System.Drawing.Size(336, 20)
        Me.chkTolerancia.TabIndex = 0
        Me.chkTolerancia.Text = "Tolerancia dochádzky pri pevnej prac. dobe"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.eMzForma)
        Me.GroupBox7.Controls.Add(Me.chkMzForma)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 294)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox7.TabIndex = 19
        Me.GroupBox7.TabStop = False
        '
        'eMzForma
        '
        Me.eMzForma.Caption = ""
        Me.eMzForma.DecimalPlaces = 0
        Me.eMzForma.EnableEdit = False
        Me.eMzForma.EnableNegativeValue = False
        Me.eMzForma.IntPlaces = 0
        Me.eMzForma.KeepEnabledSelectBox = False
        Me.eMzForma.KodDouble = 0.0R
        Me.eMzForma.KodInt1 = 0
        Me.eMzForma.KodInt2 = 0
        Me.eMzForma.KodString1 = Nothing
        Me.eMzForma.KodString2 = Nothing
        Me.eMzForma.Location = New System.Drawing.Point(208, 10)
        Me.eMzForma.MultiLine = False
        Me.eMzForma.Name = "eMzForma"
        Me.eMzForma.NumericValue = False
        Me.eMzForma.Size = New System.Drawing.Size(376, 20)
        Me.eMzForma.TabIndex = 1
        Me.eMzForma.TabStop = False
        Me.eMzForma.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzForma.tbText = ""
        Me.eMzForma.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzForma.TextBoxMaxLength = 3
        Me.eMzForma.TextBoxWidth = 65
        Me.eMzForma.TypeCombo = False
        Me.eMzForma.Upper1Char = False
        Me.eMzForma.UpperChars = False
        Me.eMzForma.VisibleCaption = True
        Me.eMzForma.VisibleSelectBox = True
        '
        'chkMzForma
        '
        Me.chkMzForma.Location = New System.Drawing.Point(16, 10)
        Me.chkMzForma.Name = "chkMzForma"
        Me.chkMzForma.Size = New System.Drawing.Size(216, 20)
        Me.chkMzForma.TabIndex = 0
        Me.chkMzForma.Text = "Mzdová forma"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cboNadcasExportPAM)
        Me.GroupBox8.Controls.Add(Me.chkExpNadcasPAM)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 363)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox8.TabIndex = 20
        Me.GroupBox8.TabStop = False
        '
        'cboNadcasExportPAM
        '
        Me.cboNadcasExportPAM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNadcasExportPAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNadcasExportPAM.Enabled = False
        Me.cboNadcasExportPAM.Location = New System.Drawing.Point(207, 10)
        Me.cboNadcasExportPAM.Name = "cboNadcasExportPAM"
        Me.cboNadcasExportPAM.Size = New System.Drawing.Size(188, 21)
        Me.cboNadcasExportPAM.TabIndex = 209
        '
        'chkExpNadcasPAM
        '
        Me.chkExpNadcasPAM.Location = New System.Drawing.Point(16, 10)
        Me.chkExpNadcasPAM.Name = "chkExpNadcasPAM"
        Me.chkExpNadcasPAM.Size = New System.Drawing.Size(216, 20)
        Me.chkExpNadcasPAM.TabIndex = 0
        Me.chkExpNadcasPAM.Text = "Export nadčasov do PAM"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GroupBox17)
        Me.Panel1.Controls.Add(Me.GroupBox16)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Controls.Add(Me.GroupBox14)
        Me.Panel1.Controls.Add(Me.GroupBox13)
        Me.Panel1.Controls.Add(Me.GroupBox12)
        Me.Panel1.Controls.Add(Me.GroupBox11)
        Me.Panel1.Controls.Add(Me.GroupBox10)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox9)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.GroupBox8)
        Me.Panel1.Location = New System.Drawing.Point(8, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(648, 658)
        Me.Panel1.TabIndex = 21
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.cboEmulator)
        Me.GroupBox16.Controls.Add(Me.chkEmulator)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 578)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox16.TabIndex = 28
        Me.GroupBox16.TabStop = False
        '
        'cboEmulator
        '
        Me.cboEmulator.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEmulator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmulator.Enabled = False
        Me.cboEmulator.Location = New System.Drawing.Point(203, 10)
        Me.cboEmulator.Name = "cboEmulator"
        Me.cboEmulator.Size = New System.Drawing.Size(239, 21)
        Me.cboEmulator.TabIndex = 209
        '
        'chkEmulator
        '
        Me.chkEmulator.Location = New System.Drawing.Point(16, 10)
        Me.chkEmulator.Name = "chkEmulator"
        Me.chkEmulator.Size = New System.Drawing.Size(216, 20)
        Me.chkEmulator.TabIndex = 0
        Me.chkEmulator.Text = "Emulátor"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.eNoveHeslo)
        Me.GroupBox15.Controls.Add(Me.chkNoveHeslo)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 542)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox15.TabIndex = 27
        Me.GroupBox15.TabStop = False
        '
        'eNoveHeslo
        '
        Me.eNoveHeslo.Caption = ""
        Me.eNoveHeslo.DecimalPlaces = 0
        Me.eNoveHeslo.EnableEdit = False
        Me.eNoveHeslo.EnableNegativeValue = False
        Me.eNoveHeslo.IntPlaces = 3
        Me.eNoveHeslo.KeepEnabledSelectBox = False
        Me.eNoveHeslo.KodDouble = 0.0R
        Me.eNoveHeslo.KodInt1 = 0
        Me.eNoveHeslo.KodInt2 = 0
        Me.eNoveHeslo.KodString1 = Nothing
        Me.eNoveHeslo.KodString2 = Nothing
        Me.eNoveHeslo.Location = New System.Drawing.Point(203, 10)
        Me.eNoveHeslo.MultiLine = False
        Me.eNoveHeslo.Name = "eNoveHeslo"
        Me.eNoveHeslo.NumericValue = False
        Me.eNoveHeslo.Size = New System.Drawing.Size(192, 20)
        Me.eNoveHeslo.TabIndex = 1
        Me.eNoveHeslo.TabStop = False
        Me.eNoveHeslo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNoveHeslo.tbText = ""
        Me.eNoveHeslo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNoveHeslo.TextBoxMaxLength = 10
        Me.eNoveHeslo.TextBoxWidth = 150
        Me.eNoveHeslo.TypeCombo = False
        Me.eNoveHeslo.Upper1Char = False
        Me.eNoveHeslo.UpperChars = False
        Me.eNoveHeslo.VisibleCaption = False
        Me.eNoveHeslo.VisibleSelectBox = False
        '
        'chkNoveHeslo
        '
        Me.chkNoveHeslo.Enabled = False
        Me.chkNoveHeslo.Location = New System.Drawing.Point(16, 10)
        Me.chkNoveHeslo.Name = "chkNoveHeslo"
        Me.chkNoveHeslo.Size = New System.Drawing.Size(160, 20)
        Me.chkNoveHeslo.TabIndex = 0
        Me.chkNoveHeslo.Text = "Nové heslo"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.eDatVystup)
        Me.GroupBox14.Controls.Add(Me.chkDatVystup)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 506)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox14.TabIndex = 26
        Me.GroupBox14.TabStop = False
        '
        'eDatVystup
        '
        Me.eDatVystup.DateValue = New Date(CType(0, Long))
        Me.eDatVystup.EnableEdit = False
        Me.eDatVystup.Location = New System.Drawing.Point(448, 10)
        Me.eDatVystup.Name = "eDatVystup"
        Me.eDatVystup.ShowNavig = True
        Me.eDatVystup.Size = New System.Drawing.Size(116, 20)
        Me.eDatVystup.TabIndex = 1
        Me.eDatVystup.TabStop = False
        '
        'chkDatVystup
        '
        Me.chkDatVystup.Location = New System.Drawing.Point(16, 10)
        Me.chkDatVystup.Name = "chkDatVystup"
        Me.chkDatVystup.Size = New System.Drawing.Size(416, 20)
        Me.chkDatVystup.TabIndex = 0
        Me.chkDatVystup.Text = "Vymazanie čísla karty a prístupových údajov, zaevidovanie dátumu výstupu"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cboPracCinn)
        Me.GroupBox13.Controls.Add(Me.chkPracCinn)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 470)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox13.TabIndex = 25
        Me.GroupBox13.TabStop = False
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(207, 10)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(353, 21)
        Me.cboPracCinn.TabIndex = 209
        '
        'chkPracCinn
        '
        Me.chkPracCinn.Enabled = False
        Me.chkPracCinn.Location = New System.Drawing.Point(16, 10)
        Me.chkPracCinn.Name = "chkPracCinn"
        Me.chkPracCinn.Size = New System.Drawing.Size(216, 20)
        Me.chkPracCinn.TabIndex = 0
        Me.chkPracCinn.Text = "Pracovná činnosť"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.eDruhNadcasu)
        Me.GroupBox12.Controls.Add(Me.chkDruhNadcasu)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 329)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox12.TabIndex = 24
        Me.GroupBox12.TabStop = False
        '
        'eDruhNadcasu
        '
        Me.eDruhNadcasu.AcceptableChars = Nothing
        Me.eDruhNadcasu.Caption = ""
        Me.eDruhNadcasu.DecimalPlaces = 0
        Me.eDruhNadcasu.EnableEdit = False
        Me.eDruhNadcasu.EnableNegativeValue = False
        Me.eDruhNadcasu.IntPlaces = 0
        Me.eDruhNadcasu.KeepEnabledSelectBox = False
        Me.eDruhNadcasu.KodDouble = 0.0R
        Me.eDruhNadcasu.KodInt1 = 0
        Me.eDruhNadcasu.KodInt2 = 0
        Me.eDruhNadcasu.KodString1 = Nothing
        Me.eDruhNadcasu.KodString2 = Nothing
        Me.eDruhNadcasu.Location = New System.Drawing.Point(208, 10)
        Me.eDruhNadcasu.MultiLine = False
        Me.eDruhNadcasu.Name = "eDruhNadcasu"
        Me.eDruhNadcasu.NumericValue = False
        Me.eDruhNadcasu.Size = New System.Drawing.Size(376, 20)
        Me.eDruhNadcasu.TabIndex = 1
        Me.eDruhNadcasu.TabStop = False
        Me.eDruhNadcasu.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eDruhNadcasu.tbText = ""
        Me.eDruhNadcasu.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDruhNadcasu.TextBoxMaxLength = 3
        Me.eDruhNadcasu.TextBoxWidth = 65
        Me.eDruhNadcasu.TypeCombo = False
        Me.eDruhNadcasu.Upper1Char = False
        Me.eDruhNadcasu.UpperChars = False
        Me.eDruhNadcasu.VisibleCaption = True
        Me.eDruhNadcasu.VisibleSelectBox = True
        '
        'chkDruhNadcasu
        '
        Me.chkDruhNadcasu.Location = New System.Drawing.Point(16, 10)
        Me.chkDruhNadcasu.Name = "chkDruhNadcasu"
        Me.chkDruhNadcasu.Size = New System.Drawing.Size(216, 20)
        Me.chkDruhNadcasu.TabIndex = 0
        Me.chkDruhNadcasu.Text = "Druh nadčasu"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.eVyhodnotTerm)
        Me.GroupBox11.Controls.Add(Me.chkVyhodnotTerm)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 434)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox11.TabIndex = 23
        Me.GroupBox11.TabStop = False
        '
        'eVyhodnotTerm
        '
        Me.eVyhodnotTerm.Caption = ""
        Me.eVyhodnotTerm.DecimalPlaces = 0
        Me.eVyhodnotTerm.EnableEdit = False
        Me.eVyhodnotTerm.EnableNegativeValue = False
        Me.eVyhodnotTerm.IntPlaces = 0
        Me.eVyhodnotTerm.KeepEnabledSelectBox = False
        Me.eVyhodnotTerm.KodDouble = 0.0R
        Me.eVyhodnotTerm.KodInt1 = 0
        Me.eVyhodnotTerm.KodInt2 = 0
        Me.eVyhodnotTerm.KodString1 = Nothing
        Me.eVyhodnotTerm.KodString2 = Nothing
        Me.eVyhodnotTerm.Location = New System.Drawing.Point(296, 10)
        Me.eVyhodnotTerm.MultiLine = False
        Me.eVyhodnotTerm.Name = "eVyhodnotTerm"
        Me.eVyhodnotTerm.NumericValue = False
        Me.eVyhodnotTerm.Size = New System.Drawing.Size(288, 20)
        Me.eVyhodnotTerm.TabIndex = 4
        Me.eVyhodnotTerm.TabStop = False
        Me.eVyhodnotTerm.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVyhodnotTerm.tbText = ""
        Me.eVyhodnotTerm.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eVyhodnotTerm.TextBoxMaxLength = 50
        Me.eVyhodnotTerm.TextBoxWidth = 0
        Me.eVyhodnotTerm.TypeCombo = False
        Me.eVyhodnotTerm.Upper1Char = False
        Me.eVyhodnotTerm.UpperChars = False
        Me.eVyhodnotTerm.VisibleCaption = False
        Me.eVyhodnotTerm.VisibleSelectBox = True
        '
        'chkVyhodnotTerm
        '
        Me.chkVyhodnotTerm.Location = New System.Drawing.Point(16, 10)
        Me.chkVyhodnotTerm.Name = "chkVyhodnotTerm"
        Me.chkVyhodnotTerm.Size = New System.Drawing.Size(272, 20)
        Me.chkVyhodnotTerm.TabIndex = 0
        Me.chkVyhodnotTerm.Text = "Vyhodnotenie dochádzky len z terminálov"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.eZaradenie)
        Me.GroupBox10.Controls.Add(Me.chkObmedzenieTerm)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 398)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox10.TabIndex = 22
        Me.GroupBox10.TabStop = False
        '
        'eZaradenie
        '
        Me.eZaradenie.AcceptableChars = Nothing
        Me.eZaradenie.Caption = ""
        Me.eZaradenie.DecimalPlaces = 0
        Me.eZaradenie.EnableEdit = False
        Me.eZaradenie.EnableNegativeValue = False
        Me.eZaradenie.IntPlaces = 0
        Me.eZaradenie.KeepEnabledSelectBox = False
        Me.eZaradenie.KodDouble = 0.0R
        Me.eZaradenie.KodInt1 = 0
        Me.eZaradenie.KodInt2 = 0
        Me.eZaradenie.KodString1 = Nothing
        Me.eZaradenie.KodString2 = Nothing
        Me.eZaradenie.Location = New System.Drawing.Point(296, 10)
        Me.eZaradenie.MultiLine = False
        Me.eZaradenie.Name = "eZaradenie"
        Me.eZaradenie.NumericValue = False
        Me.eZaradenie.Size = New System.Drawing.Size(288, 20)
        Me.eZaradenie.TabIndex = 4
        Me.eZaradenie.TabStop = False
        Me.eZaradenie.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaradenie.tbText = ""
        Me.eZaradenie.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaradenie.TextBoxMaxLength = 50
        Me.eZaradenie.TextBoxWidth = 0
        Me.eZaradenie.TypeCombo = False
        Me.eZaradenie.Upper1Char = False
        Me.eZaradenie.UpperChars = False
        Me.eZaradenie.VisibleCaption = False
        Me.eZaradenie.VisibleSelectBox = True
        '
        'chkObmedzenieTerm
        '
        Me.chkObmedzenieTerm.Location = New System.Drawing.Point(16, 10)
        Me.chkObmedzenieTerm.Name = "chkObmedzenieTerm"
        Me.chkObmedzenieTerm.Size = New System.Drawing.Size(280, 20)
        Me.chkObmedzenieTerm.TabIndex = 0
        Me.chkObmedzenieTerm.Text = "Obmedzenie prístupu len cez terminály"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.opDopracFondNadcasDeakt)
        Me.GroupBox9.Controls.Add(Me.opDopracFondNadcasAkt)
        Me.GroupBox9.Controls.Add(Me.chkDopracFondNadcas)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 226)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox9.TabIndex = 21
        Me.GroupBox9.TabStop = False
        '
        'opDopracFondNadcasDeakt
        '
        Me.opDopracFondNadcasDeakt.EnableEdit = False
        Me.opDopracFondNadcasDeakt.Location = New System.Drawing.Point(496, 10)
        Me.opDopracFondNadcasDeakt.Name = "opDopracFondNadcasDeakt"
        Me.opDopracFondNadcasDeakt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opDopracFondNadcasDeakt.rbChecked = False
        Me.opDopracFondNadcasDeakt.rbText = "Zrušiť"
        Me.opDopracFondNadcasDeakt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opDopracFondNadcasDeakt.Size = New System.Drawing.Size(80, 20)
        Me.opDopracFondNadcasDeakt.TabIndex = 2
        Me.opDopracFondNadcasDeakt.Text = "Zrušiť"
        '
        'opDopracFondNadcasAkt
        '
        Me.opDopracFondNadcasAkt.EnableEdit = False
        Me.opDopracFondNadcasAkt.Location = New System.Drawing.Point(384, 10)
        Me.opDopracFondNadcasAkt.Name = "opDopracFondNadcasAkt"
        Me.opDopracFondNadcasAkt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opDopracFondNadcasAkt.rbChecked = False
        Me.opDopracFondNadcasAkt.rbText = "Aktivovať"
        Me.opDopracFondNadcasAkt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opDopracFondNadcasAkt.Size = New System.Drawing.Size(104, 20)
        Me.opDopracFondNadcasAkt.TabIndex = 1
        Me.opDopracFondNadcasAkt.Text = "Aktivovať"
        '
        'chkDopracFondNadcas
        '
        Me.chkDopracFondNadcas.Location = New System.Drawing.Point(16, 10)
        Me.chkDopracFondNadcas.Name = "chkDopracFondNadcas"
        Me.chkDopracFondNadcas.Size = New System.Drawing.Size(360, 20)
        Me.chkDopracFondNadcas.TabIndex = 0
        Me.chkDopracFondNadcas.Text = "Povolené dopracovanie mesačného fondu nadčasom"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.opBezObjStravyDeakt)
        Me.GroupBox17.Controls.Add(Me.opBezObjStravyAkt)
        Me.GroupBox17.Controls.Add(Me.chkBezObjStravy)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 614)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(600, 36)
        Me.GroupBox17.TabIndex = 22
        Me.GroupBox17.TabStop = False
        '
        'opBezObjStravyDeakt
        '
        Me.opBezObjStravyDeakt.EnableEdit = False
        Me.opBezObjStravyDeakt.Location = New System.Drawing.Point(496, 10)
        Me.opBezObjStravyDeakt.Name = "opBezObjStravyDeakt"
        Me.opBezObjStravyDeakt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opBezObjStravyDeakt.rbChecked = False
        Me.opBezObjStravyDeakt.rbText = "Zrušiť"
        Me.opBezObjStravyDeakt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opBezObjStravyDeakt.Size = New System.Drawing.Size(80, 20)
        Me.opBezObjStravyDeakt.TabIndex = 2
        Me.opBezObjStravyDeakt.Text = "Zrušiť"
        '
        'opBezObjStravyAkt
        '
        Me.opBezObjStravyAkt.EnableEdit = False
        Me.opBezObjStravyAkt.Location = New System.Drawing.Point(384, 10)
        Me.opBezObjStravyAkt.Name = "opBezObjStravyAkt"
        Me.opBezObjStravyAkt.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opBezObjStravyAkt.rbChecked = False
        Me.opBezObjStravyAkt.rbText = "Aktivovať"
        Me.opBezObjStravyAkt.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opBezObjStravyAkt.Size = New System.Drawing.Size(104, 20)
        Me.opBezObjStravyAkt.TabIndex = 1
        Me.opBezObjStravyAkt.Text = "Aktivovať"
        '
        'chkBezObjStravy
        '
        Me.chkBezObjStravy.Location = New System.Drawing.Point(16, 10)
        Me.chkBezObjStravy.Name = "chkBezObjStravy"
        Me.chkBezObjStravy.Size = New System.Drawing.Size(303, 20)
        Me.chkBezObjStravy.TabIndex = 0
        Me.chkBezObjStravy.Text = "Bez objednávania stravy"
        '
        'frmZamestnanciOprava
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 660)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmZamestnanciOprava"
        Me.Text = "Hromadná oprava údajov zamestnancov"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
