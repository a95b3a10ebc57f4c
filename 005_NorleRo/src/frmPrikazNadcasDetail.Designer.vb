Imports System.ComponentModel
Imports ControlLib
Partial Class frmPrikazNadcasDetail
    Inherits AfrmOkZrusit

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'UPGRADE_WARNING: Event eZam.OnDataValidating may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    'UPGRADE_WARNING: Event eNariadil.OnDataValidating may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    'UPGRADE_WARNING: Event eSchvalil.OnDataValidating may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    'UPGRADE_REPORT: Component cmdObdDalsi creates event handler called Click Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B5B976F5-C3D8-42A1-AD3A-E994AC9CBFCF"'
    'UPGRADE_REPORT: Component cmdObdAkt creates event handler called Click Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B5B976F5-C3D8-42A1-AD3A-E994AC9CBFCF"'
    'UPGRADE_REPORT: Component cmdObdPred creates event handler called Click Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B5B976F5-C3D8-42A1-AD3A-E994AC9CBFCF"'
    Friend WithEvents cmdObdDalsi As System.Windows.Forms.Button
    Friend WithEvents cmdObdAkt As System.Windows.Forms.Button
    Friend WithEvents cmdObdPred As System.Windows.Forms.Button
    Friend WithEvents cboRokF As ControlLib.CAComboBox
    Friend WithEvents cboMesiacF As ControlLib.CAComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents eID As ControlLib.netEditBox
    Friend WithEvents chkUprava1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eDovod As System.Windows.Forms.TextBox
    Friend WithEvents eNariadil As ControlLib.netEditBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eSchvalil As ControlLib.netEditBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboPredNasMinut As ControlLib.CAComboBox
    Friend WithEvents cboPoNasMinut As ControlLib.CAComboBox
    Friend WithEvents eZaevid As ControlLib.netEditBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents eZaevidDatum As ControlLib.netEditBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrikazNadcasDetail))
        Me.cmdObdDalsi = New System.Windows.Forms.Button
        Me.cmdObdAkt = New System.Windows.Forms.Button
        Me.cmdObdPred = New System.Windows.Forms.Button
        Me.cboRokF = New ControlLib.CAComboBox
        Me.cboMesiacF = New ControlLib.CAComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.eID = New ControlLib.netEditBox
        Me.chkUprava1 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.eDovod = New System.Windows.Forms.TextBox
        Me.eNariadil = New ControlLib.netEditBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.eSchvalil = New ControlLib.netEditBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboPredNasMinut = New ControlLib.CAComboBox
        Me.cboPoNasMinut = New ControlLib.CAComboBox
        Me.eZaevid = New ControlLib.netEditBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.eZaevidDatum = New ControlLib.netEditBox
        Me.SuspendLayout()
        '
        'cmdObdDalsi
        '
        Me.cmdObdDalsi.Image = CType(resources.GetObject("cmdObdDalsi.Image"), System.Drawing.Image)
        Me.cmdObdDalsi.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdDalsi.Location = New System.Drawing.Point(312, 48)
        Me.cmdObdDalsi.Name = "cmdObdDalsi"
        Me.cmdObdDalsi.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdDalsi.TabIndex = 78
        Me.cmdObdDalsi.TabStop = False
        '
        'cmdObdAkt
        '
        Me.cmdObdAkt.Image = CType(resources.GetObject("cmdObdAkt.Image"), System.Drawing.Image)
        Me.cmdObdAkt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdAkt.Location = New System.Drawing.Point(288, 48)
        Me.cmdObdAkt.Name = "cmdObdAkt"
        Me.cmdObdAkt.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdAkt.TabIndex = 77
        Me.cmdObdAkt.TabStop = False
        '
        'cmdObdPred
        '
        Me.cmdObdPred.Image = CType(resources.GetObject("cmdObdPred.Image"), System.Drawing.Image)
        Me.cmdObdPred.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdObdPred.Location = New System.Drawing.Point(264, 48)
        Me.cmdObdPred.Name = "cmdObdPred"
        Me.cmdObdPred.Size = New System.Drawing.Size(24, 20)
        Me.cmdObdPred.TabIndex = 76
        Me.cmdObdPred.TabStop = False
        '
        'cboRokF
        '
        Me.cboRokF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokF.Location = New System.Drawing.Point(112, 48)
        Me.cboRokF.Name = "cboRokF"
        Me.cboRokF.Size = New System.Drawing.Size(66, 21)
        Me.cboRokF.TabIndex = 74
        '
        'cboMesiacF
        '
        Me.cboMesiacF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacF.ForeColor = System.Drawing.Color.Red
        Me.cboMesiacF.Location = New System.Drawing.Point(200, 48)
        Me.cboMesiacF.Name = "cboMesiacF"
        Me.cboMesiacF.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacF.TabIndex = 75
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(184, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "/"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(20, 48)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(80, 20)
        Me.lblObdobie.TabIndex = 79
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZam
        '
        Me.eZam.AcceptableChars = Nothing
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(112, 24)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(436, 24)
        Me.eZam.TabIndex = 82
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(20, 24)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(96, 20)
        Me.lblZam.TabIndex = 81
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eID
        '
        Me.eID.Caption = ""
        Me.eID.DecimalPlaces = 0
        Me.eID.EnableEdit = False
        Me.eID.EnableNegativeValue = False
        Me.eID.IntPlaces = 0
        Me.eID.KeepEnabledSelectBox = False
        Me.eID.KodDouble = 0
        Me.eID.KodInt1 = 0
        Me.eID.KodInt2 = 0
        Me.eID.KodString1 = Nothing
        Me.eID.KodString2 = Nothing
        Me.eID.Location = New System.Drawing.Point(484, 48)
        Me.eID.MultiLine = False
        Me.eID.Name = "eID"
        Me.eID.NumericValue = False
        Me.eID.Size = New System.Drawing.Size(64, 24)
        Me.eID.TabIndex = 83
        Me.eID.TabStop = False
        Me.eID.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eID.tbText = ""
        Me.eID.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eID.TextBoxMaxLength = 32767
        Me.eID.TextBoxWidth = 0
        Me.eID.TypeCombo = False
        Me.eID.Upper1Char = False
        Me.eID.UpperChars = False
        Me.eID.Visible = False
        Me.eID.VisibleCaption = False
        Me.eID.VisibleSelectBox = False
        '
        'chkUprava1
        '
        Me.chkUprava1.Location = New System.Drawing.Point(236, 80)
        Me.chkUprava1.Name = "chkUprava1"
        Me.chkUprava1.TabIndex = 84
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 20)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Korekcia zaporných denných nadčasov"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 20)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Nadčas pred začiatkom pracovnej doby - zaokrúhlenie na násobky"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(448, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 20)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "minút"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(448, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 20)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "minút"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(364, 20)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Nadčas po konci pracovnej doby - zaokrúhlenie na násobky"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 20)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "Dôvod"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDovod
        '
        Me.eDovod.Location = New System.Drawing.Point(108, 156)
        Me.eDovod.MaxLength = 3000
        Me.eDovod.Multiline = True
        Me.eDovod.Name = "eDovod"
        Me.eDovod.Size = New System.Drawing.Size(440, 104)
        Me.eDovod.TabIndex = 93
        Me.eDovod.Text = ""
        '
        'eNariadil
        '
        Me.eNariadil.Caption = ""
        Me.eNariadil.DecimalPlaces = 0
        Me.eNariadil.EnableEdit = True
        Me.eNariadil.EnableNegativeValue = False
        Me.eNariadil.IntPlaces = 0
        Me.eNariadil.KeepEnabledSelectBox = False
        Me.eNariadil.KodDouble = 0
        Me.eNariadil.KodInt1 = 0
        Me.eNariadil.KodInt2 = 0
        Me.eNariadil.KodString1 = Nothing
        Me.eNariadil.KodString2 = Nothing
        Me.eNariadil.Location = New System.Drawing.Point(108, 268)
        Me.eNariadil.MultiLine = False
        Me.eNariadil.Name = "eNariadil"
        Me.eNariadil.NumericValue = False
        Me.eNariadil.Size = New System.Drawing.Size(436, 24)
        Me.eNariadil.TabIndex = 95
        Me.eNariadil.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNariadil.tbText = ""
        Me.eNariadil.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNariadil.TextBoxMaxLength = 15
        Me.eNariadil.TextBoxWidth = 100
        Me.eNariadil.TypeCombo = False
        Me.eNariadil.Upper1Char = False
        Me.eNariadil.UpperChars = False
        Me.eNariadil.VisibleCaption = True
        Me.eNariadil.VisibleSelectBox = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 268)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 20)
        Me.Label8.TabIndex = 94
        Me.Label8.Text = "Nariadil"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSchvalil
        '
        Me.eSchvalil.AcceptableChars = Nothing
        Me.eSchvalil.Caption = ""
        Me.eSchvalil.DecimalPlaces = 0
        Me.eSchvalil.EnableEdit = True
        Me.eSchvalil.EnableNegativeValue = False
        Me.eSchvalil.IntPlaces = 0
        Me.eSchvalil.KeepEnabledSelectBox = False
        Me.eSchvalil.KodDouble = 0
        Me.eSchvalil.KodInt1 = 0
        Me.eSchvalil.KodInt2 = 0
        Me.eSchvalil.KodString1 = Nothing
        Me.eSchvalil.KodString2 = Nothing
        Me.eSchvalil.Location = New System.Drawing.Point(108, 292)
        Me.eSchvalil.MultiLine = False
        Me.eSchvalil.Name = "eSchvalil"
        Me.eSchvalil.NumericValue = False
        Me.eSchvalil.Size = New System.Drawing.Size(436, 24)
        Me.eSchvalil.TabIndex = 97
        Me.eSchvalil.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSchvalil.tbText = ""
        Me.eSchvalil.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSchvalil.TextBoxMaxLength = 15
        Me.eSchvalil.TextBoxWidth = 100
        Me.eSchvalil.TypeCombo = False
        Me.eSchvalil.Upper1Char = False
        Me.eSchvalil.UpperChars = False
        Me.eSchvalil.VisibleCaption = True
        Me.eSchvalil.VisibleSelectBox = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 20)
        Me.Label9.TabIndex = 96
        Me.Label9.Text = "Schválil"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPredNasMinut
        '
        Me.cboPredNasMinut.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPredNasMinut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPredNasMinut.Location = New System.Drawing.Point(392, 104)
        Me.cboPredNasMinut.Name = "cboPredNasMinut"
        Me.cboPredNasMinut.Size = New System.Drawing.Size(52, 21)
        Me.cboPredNasMinut.TabIndex = 98
        '
        'cboPoNasMinut
        '
        Me.cboPoNasMinut.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPoNasMinut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPoNasMinut.Location = New System.Drawing.Point(392, 128)
        Me.cboPoNasMinut.Name = "cboPoNasMinut"
        Me.cboPoNasMinut.Size = New System.Drawing.Size(52, 21)
        Me.cboPoNasMinut.TabIndex = 99
        '
        'eZaevid
        '
        Me.eZaevid.Caption = ""
        Me.eZaevid.DecimalPlaces = 0
        Me.eZaevid.EnableEdit = False
        Me.eZaevid.EnableNegativeValue = False
        Me.eZaevid.IntPlaces = 0
        Me.eZaevid.KeepEnabledSelectBox = False
        Me.eZaevid.KodDouble = 0
        Me.eZaevid.KodInt1 = 0
        Me.eZaevid.KodInt2 = 0
        Me.eZaevid.KodString1 = Nothing
        Me.eZaevid.KodString2 = Nothing
        Me.eZaevid.Location = New System.Drawing.Point(108, 340)
        Me.eZaevid.MultiLine = False
        Me.eZaevid.Name = "eZaevid"
        Me.eZaevid.NumericValue = False
        Me.eZaevid.Size = New System.Drawing.Size(436, 24)
        Me.eZaevid.TabIndex = 101
        Me.eZaevid.TabStop = False
        Me.eZaevid.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaevid.tbText = ""
        Me.eZaevid.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevid.TextBoxMaxLength = 15
        Me.eZaevid.TextBoxWidth = 100
        Me.eZaevid.TypeCombo = False
        Me.eZaevid.Upper1Char = False
        Me.eZaevid.UpperChars = False
        Me.eZaevid.VisibleCaption = True
        Me.eZaevid.VisibleSelectBox = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 340)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 20)
        Me.Label10.TabIndex = 100
        Me.Label10.Text = "Zaevidoval"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZaevidDatum
        '
        Me.eZaevidDatum.AcceptableChars = Nothing
        Me.eZaevidDatum.Caption = ""
        Me.eZaevidDatum.DecimalPlaces = 0
        Me.eZaevidDatum.EnableEdit = False
        Me.eZaevidDatum.EnableNegativeValue = False
        Me.eZaevidDatum.IntPlaces = 0
        Me.eZaevidDatum.KeepEnabledSelectBox = False
        Me.eZaevidDatum.KodDouble = 0
        Me.eZaevidDatum.KodInt1 = 0
        Me.eZaevidDatum.KodInt2 = 0
        Me.eZaevidDatum.KodString1 = Nothing
        Me.eZaevidDatum.KodString2 = Nothing
        Me.eZaevidDatum.Location = New System.Drawing.Point(108, 364)
        Me.eZaevidDatum.MultiLine = False
        Me.eZaevidDatum.Name = "eZaevidDatum"
        Me.eZaevidDatum.NumericValue = False
        Me.eZaevidDatum.Size = New System.Drawing.Size(64, 24)
        Me.eZaevidDatum.TabIndex = 102
        Me.eZaevidDatum.TabStop = False
        Me.eZaevidDatum.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaevidDatum.tbText = ""
        Me.eZaevidDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaevidDatum.TextBoxMaxLength = 32767
        Me.eZaevidDatum.TextBoxWidth = 0
        Me.eZaevidDatum.TypeCombo = False
        Me.eZaevidDatum.Upper1Char = False
        Me.eZaevidDatum.UpperChars = False
        Me.eZaevidDatum.VisibleCaption = False
        Me.eZaevidDatum.VisibleSelectBox = False
        '
        'frmPrikazNadcasDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 392)
        Me.Controls.Add(Me.eZaevidDatum)
        Me.Controls.Add(Me.eZaevid)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cboPoNasMinut)
        Me.Controls.Add(Me.cboPredNasMinut)
        Me.Controls.Add(Me.eSchvalil)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.eNariadil)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.eDovod)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkUprava1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eID)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.cmdObdDalsi)
        Me.Controls.Add(Me.cmdObdAkt)
        Me.Controls.Add(Me.cmdObdPred)
        Me.Controls.Add(Me.cboRokF)
        Me.Controls.Add(Me.cboMesiacF)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblObdobie)
        Me.Name = "frmPrikazNadcasDetail"
        Me.Text = "Príkaz na nadčas"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacF, 0)
        Me.Controls.SetChildIndex(Me.cboRokF, 0)
        Me.Controls.SetChildIndex(Me.cmdObdPred, 0)
        Me.Controls.SetChildIndex(Me.cmdObdAkt, 0)
        Me.Controls.SetChildIndex(Me.cmdObdDalsi, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.eID, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.chkUprava1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.eDovod, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.eNariadil, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.eSchvalil, 0)
        Me.Controls.SetChildIndex(Me.cboPredNasMinut, 0)
        Me.Controls.SetChildIndex(Me.cboPoNasMinut, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.eZaevid, 0)
        Me.Controls.SetChildIndex(Me.eZaevidDatum, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
