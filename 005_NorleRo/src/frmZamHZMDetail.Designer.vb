<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamHZMDetail
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents lblPozn As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents ePozn As System.Windows.Forms.TextBox
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eMzda As ControlLib.netEditBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents eKodHospodStred As ControlLib.netEditBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eZamMzdaHod As ControlLib.netEditBox
    Friend WithEvents eZamMzdaPriem As ControlLib.netEditBox
    Friend WithEvents eZamHS As ControlLib.netEditBox
    Friend WithEvents eZamZ As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eKodZakazka As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblNormaHS As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eVykon As ControlLib.netEditBox
    Friend WithEvents lblNormaHSmc As System.Windows.Forms.Label
    Friend WithEvents lblVykonm As System.Windows.Forms.Label
    Friend WithEvents lblPlnenieNormy As System.Windows.Forms.Label
    Friend WithEvents lblPlnenieNormyL As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblHScj As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDatum = New System.Windows.Forms.Label
        Me.eDatum = New ControlLib.netDateBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.eCas = New ControlLib.netTimeBox
        Me.lblCas = New System.Windows.Forms.Label
        Me.lblPozn = New System.Windows.Forms.Label
        Me.ePozn = New System.Windows.Forms.TextBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eMzda = New ControlLib.netEditBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.eKodHospodStred = New ControlLib.netEditBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.eZamMzdaHod = New ControlLib.netEditBox
        Me.eZamMzdaPriem = New ControlLib.netEditBox
        Me.eZamHS = New ControlLib.netEditBox
        Me.eZamZ = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.eKodZakazka = New ControlLib.netEditBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblNormaHS = New System.Windows.Forms.Label
        Me.eVykon = New ControlLib.netEditBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblNormaHSmc = New System.Windows.Forms.Label
        Me.lblVykonm = New System.Windows.Forms.Label
        Me.lblPlnenieNormy = New System.Windows.Forms.Label
        Me.lblPlnenieNormyL = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblHScj = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(16, 160)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(164, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(216, 160)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(124, 24)
        Me.eDatum.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 20)
        Me.Label2.TabIndex = 225
        Me.Label2.Text = "Hospodárske stredisko "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(216, 284)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(92, 24)
        Me.eCas.TabIndex = 5
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(16, 286)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(156, 20)
        Me.lblCas.TabIndex = 227
        Me.lblCas.Text = "Trvanie"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPozn
        '
        Me.lblPozn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPozn.Location = New System.Drawing.Point(16, 334)
        Me.lblPozn.Name = "lblPozn"
        Me.lblPozn.Size = New System.Drawing.Size(156, 20)
        Me.lblPozn.TabIndex = 228
        Me.lblPozn.Text = "Poznámka"
        Me.lblPozn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePozn
        '
        Me.ePozn.Location = New System.Drawing.Point(216, 332)
        Me.ePozn.MaxLength = 500
        Me.ePozn.Multiline = True
        Me.ePozn.Name = "ePozn"
        Me.ePozn.Size = New System.Drawing.Size(420, 48)
        Me.ePozn.TabIndex = 7
        Me.ePozn.Text = ""
        '
        'lblZam
        '
        Me.lblZam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZam.Location = New System.Drawing.Point(16, 12)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(160, 20)
        Me.lblZam.TabIndex = 40
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.eZam.Location = New System.Drawing.Point(216, 12)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(420, 24)
        Me.eZam.TabIndex = 0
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
        'eMzda
        '
        Me.eMzda.Caption = ""
        Me.eMzda.DecimalPlaces = 3
        Me.eMzda.EnableEdit = True
        Me.eMzda.EnableNegativeValue = False
        Me.eMzda.IntPlaces = 3
        Me.eMzda.KeepEnabledSelectBox = True
        Me.eMzda.KodDouble = 0
        Me.eMzda.KodInt1 = 0
        Me.eMzda.KodInt2 = 0
        Me.eMzda.KodString1 = Nothing
        Me.eMzda.KodString2 = Nothing
        Me.eMzda.Location = New System.Drawing.Point(216, 260)
        Me.eMzda.MultiLine = False
        Me.eMzda.Name = "eMzda"
        Me.eMzda.NumericValue = True
        Me.eMzda.Size = New System.Drawing.Size(112, 24)
        Me.eMzda.TabIndex = 4
        Me.eMzda.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzda.tbText = ""
        Me.eMzda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzda.TextBoxMaxLength = 7
        Me.eMzda.TextBoxWidth = 80
        Me.eMzda.TypeCombo = False
        Me.eMzda.Upper1Char = False
        Me.eMzda.UpperChars = False
        Me.eMzda.VisibleCaption = False
        Me.eMzda.VisibleSelectBox = True
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 262)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(156, 20)
        Me.Label28.TabIndex = 231
        Me.Label28.Text = "Mzda"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodHospodStred
        '
        Me.eKodHospodStred.Caption = ""
        Me.eKodHospodStred.DecimalPlaces = 0
        Me.eKodHospodStred.EnableEdit = True
        Me.eKodHospodStred.EnableNegativeValue = False
        Me.eKodHospodStred.IntPlaces = 0
        Me.eKodHospodStred.KeepEnabledSelectBox = True
        Me.eKodHospodStred.KodDouble = 0
        Me.eKodHospodStred.KodInt1 = 0
        Me.eKodHospodStred.KodInt2 = 0
        Me.eKodHospodStred.KodString1 = Nothing
        Me.eKodHospodStred.KodString2 = Nothing
        Me.eKodHospodStred.Location = New System.Drawing.Point(216, 184)
        Me.eKodHospodStred.MultiLine = False
        Me.eKodHospodStred.Name = "eKodHospodStred"
        Me.eKodHospodStred.NumericValue = False
        Me.eKodHospodStred.Size = New System.Drawing.Size(420, 24)
        Me.eKodHospodStred.TabIndex = 2
        Me.eKodHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodHospodStred.tbText = ""
        Me.eKodHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodHospodStred.TextBoxMaxLength = 100
        Me.eKodHospodStred.TextBoxWidth = 150
        Me.eKodHospodStred.TypeCombo = False
        Me.eKodHospodStred.Upper1Char = False
        Me.eKodHospodStred.UpperChars = False
        Me.eKodHospodStred.VisibleCaption = True
        Me.eKodHospodStred.VisibleSelectBox = True
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label29.Location = New System.Drawing.Point(48, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(140, 20)
        Me.Label29.TabIndex = 236
        Me.Label29.Text = "Priemerná mzda"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 20)
        Me.Label4.TabIndex = 235
        Me.Label4.Text = "Hodinová mzda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 20)
        Me.Label1.TabIndex = 237
        Me.Label1.Text = "Hospodárske stredisko "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZamMzdaHod
        '
        Me.eZamMzdaHod.AcceptableChars = Nothing
        Me.eZamMzdaHod.Caption = ""
        Me.eZamMzdaHod.DecimalPlaces = 0
        Me.eZamMzdaHod.EnableEdit = False
        Me.eZamMzdaHod.EnableNegativeValue = False
        Me.eZamMzdaHod.IntPlaces = 0
        Me.eZamMzdaHod.KeepEnabledSelectBox = True
        Me.eZamMzdaHod.KodDouble = 0
        Me.eZamMzdaHod.KodInt1 = 0
        Me.eZamMzdaHod.KodInt2 = 0
        Me.eZamMzdaHod.KodString1 = Nothing
        Me.eZamMzdaHod.KodString2 = Nothing
        Me.eZamMzdaHod.Location = New System.Drawing.Point(216, 36)
        Me.eZamMzdaHod.MultiLine = False
        Me.eZamMzdaHod.Name = "eZamMzdaHod"
        Me.eZamMzdaHod.NumericValue = False
        Me.eZamMzdaHod.Size = New System.Drawing.Size(60, 24)
        Me.eZamMzdaHod.TabIndex = 238
        Me.eZamMzdaHod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamMzdaHod.tbText = ""
        Me.eZamMzdaHod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamMzdaHod.TextBoxMaxLength = 100
        Me.eZamMzdaHod.TextBoxWidth = 150
        Me.eZamMzdaHod.TypeCombo = False
        Me.eZamMzdaHod.Upper1Char = False
        Me.eZamMzdaHod.UpperChars = False
        Me.eZamMzdaHod.VisibleCaption = False
        Me.eZamMzdaHod.VisibleSelectBox = False
        '
        'eZamMzdaPriem
        '
        Me.eZamMzdaPriem.Caption = ""
        Me.eZamMzdaPriem.DecimalPlaces = 0
        Me.eZamMzdaPriem.EnableEdit = False
        Me.eZamMzdaPriem.EnableNegativeValue = False
        Me.eZamMzdaPriem.IntPlaces = 0
        Me.eZamMzdaPriem.KeepEnabledSelectBox = True
        Me.eZamMzdaPriem.KodDouble = 0
        Me.eZamMzdaPriem.KodInt1 = 0
        Me.eZamMzdaPriem.KodInt2 = 0
        Me.eZamMzdaPriem.KodString1 = Nothing
        Me.eZamMzdaPriem.KodString2 = Nothing
        Me.eZamMzdaPriem.Location = New System.Drawing.Point(216, 60)
        Me.eZamMzdaPriem.MultiLine = False
        Me.eZamMzdaPriem.Name = "eZamMzdaPriem"
        Me.eZamMzdaPriem.NumericValue = False
        Me.eZamMzdaPriem.Size = New System.Drawing.Size(60, 24)
        Me.eZamMzdaPriem.TabIndex = 239
        Me.eZamMzdaPriem.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamMzdaPriem.tbText = ""
        Me.eZamMzdaPriem.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamMzdaPriem.TextBoxMaxLength = 100
        Me.eZamMzdaPriem.TextBoxWidth = 150
        Me.eZamMzdaPriem.TypeCombo = False
        Me.eZamMzdaPriem.Upper1Char = False
        Me.eZamMzdaPriem.UpperChars = False
        Me.eZamMzdaPriem.VisibleCaption = False
        Me.eZamMzdaPriem.VisibleSelectBox = False
        '
        'eZamHS
        '
        Me.eZamHS.AcceptableChars = Nothing
        Me.eZamHS.Caption = ""
        Me.eZamHS.DecimalPlaces = 0
        Me.eZamHS.EnableEdit = False
        Me.eZamHS.EnableNegativeValue = False
        Me.eZamHS.IntPlaces = 0
        Me.eZamHS.KeepEnabledSelectBox = True
        Me.eZamHS.KodDouble = 0
        Me.eZamHS.KodInt1 = 0
        Me.eZamHS.KodInt2 = 0
        Me.eZamHS.KodString1 = Nothing
        Me.eZamHS.KodString2 = Nothing
        Me.eZamHS.Location = New System.Drawing.Point(216, 84)
        Me.eZamHS.MultiLine = False
        Me.eZamHS.Name = "eZamHS"
        Me.eZamHS.NumericValue = False
        Me.eZamHS.Size = New System.Drawing.Size(420, 24)
        Me.eZamHS.TabIndex = 240
        Me.eZamHS.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamHS.tbText = ""
        Me.eZamHS.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamHS.TextBoxMaxLength = 100
        Me.eZamHS.TextBoxWidth = 150
        Me.eZamHS.TypeCombo = False
        Me.eZamHS.Upper1Char = False
        Me.eZamHS.UpperChars = False
        Me.eZamHS.VisibleCaption = False
        Me.eZamHS.VisibleSelectBox = False
        '
        'eZamZ
        '
        Me.eZamZ.Caption = ""
        Me.eZamZ.DecimalPlaces = 0
        Me.eZamZ.EnableEdit = False
        Me.eZamZ.EnableNegativeValue = False
        Me.eZamZ.IntPlaces = 0
        Me.eZamZ.KeepEnabledSelectBox = True
        Me.eZamZ.KodDouble = 0
        Me.eZamZ.KodInt1 = 0
        Me.eZamZ.KodInt2 = 0
        Me.eZamZ.KodString1 = Nothing
        Me.eZamZ.KodString2 = Nothing
        Me.eZamZ.Location = New System.Drawing.Point(216, 108)
        Me.eZamZ.MultiLine = False
        Me.eZamZ.Name = "eZamZ"
        Me.eZamZ.NumericValue = False
        Me.eZamZ.Size = New System.Drawing.Size(420, 24)
        Me.eZamZ.TabIndex = 242
        Me.eZamZ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamZ.tbText = ""
        Me.eZamZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamZ.TextBoxMaxLength = 100
        Me.eZamZ.TextBoxWidth = 150
        Me.eZamZ.TypeCombo = False
        Me.eZamZ.Upper1Char = False
        Me.eZamZ.UpperChars = False
        Me.eZamZ.VisibleCaption = False
        Me.eZamZ.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 20)
        Me.Label3.TabIndex = 241
        Me.Label3.Text = "Zákazka"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodZakazka
        '
        Me.eKodZakazka.AcceptableChars = Nothing
        Me.eKodZakazka.Caption = ""
        Me.eKodZakazka.DecimalPlaces = 0
        Me.eKodZakazka.EnableEdit = True
        Me.eKodZakazka.EnableNegativeValue = False
        Me.eKodZakazka.IntPlaces = 0
        Me.eKodZakazka.KeepEnabledSelectBox = True
        Me.eKodZakazka.KodDouble = 0
        Me.eKodZakazka.KodInt1 = 0
        Me.eKodZakazka.KodInt2 = 0
        Me.eKodZakazka.KodString1 = Nothing
        Me.eKodZakazka.KodString2 = Nothing
        Me.eKodZakazka.Location = New System.Drawing.Point(216, 236)
        Me.eKodZakazka.MultiLine = False
        Me.eKodZakazka.Name = "eKodZakazka"
        Me.eKodZakazka.NumericValue = False
        Me.eKodZakazka.Size = New System.Drawing.Size(420, 24)
        Me.eKodZakazka.TabIndex = 3
        Me.eKodZakazka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodZakazka.tbText = ""
        Me.eKodZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZakazka.TextBoxMaxLength = 100
        Me.eKodZakazka.TextBoxWidth = 150
        Me.eKodZakazka.TypeCombo = False
        Me.eKodZakazka.Upper1Char = False
        Me.eKodZakazka.UpperChars = False
        Me.eKodZakazka.VisibleCaption = True
        Me.eKodZakazka.VisibleSelectBox = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 238)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(156, 20)
        Me.Label5.TabIndex = 243
        Me.Label5.Text = "Zákazka"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(252, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 20)
        Me.Label6.TabIndex = 244
        Me.Label6.Text = "Norma"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNormaHS
        '
        Me.lblNormaHS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNormaHS.Location = New System.Drawing.Point(400, 208)
        Me.lblNormaHS.Name = "lblNormaHS"
        Me.lblNormaHS.Size = New System.Drawing.Size(70, 20)
        Me.lblNormaHS.TabIndex = 245
        Me.lblNormaHS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eVykon
        '
        Me.eVykon.AcceptableChars = Nothing
        Me.eVykon.Caption = ""
        Me.eVykon.DecimalPlaces = 3
        Me.eVykon.EnableEdit = True
        Me.eVykon.EnableNegativeValue = False
        Me.eVykon.IntPlaces = 6
        Me.eVykon.KeepEnabledSelectBox = True
        Me.eVykon.KodDouble = 0
        Me.eVykon.KodInt1 = 0
        Me.eVykon.KodInt2 = 0
        Me.eVykon.KodString1 = Nothing
        Me.eVykon.KodString2 = Nothing
        Me.eVykon.Location = New System.Drawing.Point(216, 308)
        Me.eVykon.MultiLine = False
        Me.eVykon.Name = "eVykon"
        Me.eVykon.NumericValue = True
        Me.eVykon.Size = New System.Drawing.Size(84, 24)
        Me.eVykon.TabIndex = 6
        Me.eVykon.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eVykon.tbText = ""
        Me.eVykon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.eVykon.TextBoxMaxLength = 11
        Me.eVykon.TextBoxWidth = 80
        Me.eVykon.TypeCombo = False
        Me.eVykon.Upper1Char = False
        Me.eVykon.UpperChars = False
        Me.eVykon.VisibleCaption = False
        Me.eVykon.VisibleSelectBox = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 310)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(196, 20)
        Me.Label7.TabIndex = 247
        Me.Label7.Text = "Skutočný výkon podľa hosp. strediska"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNormaHSmc
        '
        Me.lblNormaHSmc.Location = New System.Drawing.Point(472, 208)
        Me.lblNormaHSmc.Name = "lblNormaHSmc"
        Me.lblNormaHSmc.Size = New System.Drawing.Size(132, 20)
        Me.lblNormaHSmc.TabIndex = 248
        Me.lblNormaHSmc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVykonm
        '
        Me.lblVykonm.Location = New System.Drawing.Point(304, 308)
        Me.lblVykonm.Name = "lblVykonm"
        Me.lblVykonm.Size = New System.Drawing.Size(48, 20)
        Me.lblVykonm.TabIndex = 249
        Me.lblVykonm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPlnenieNormy
        '
        Me.lblPlnenieNormy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlnenieNormy.Location = New System.Drawing.Point(566, 308)
        Me.lblPlnenieNormy.Name = "lblPlnenieNormy"
        Me.lblPlnenieNormy.Size = New System.Drawing.Size(46, 20)
        Me.lblPlnenieNormy.TabIndex = 251
        Me.lblPlnenieNormy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPlnenieNormyL
        '
        Me.lblPlnenieNormyL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPlnenieNormyL.Location = New System.Drawing.Point(420, 308)
        Me.lblPlnenieNormyL.Name = "lblPlnenieNormyL"
        Me.lblPlnenieNormyL.Size = New System.Drawing.Size(140, 20)
        Me.lblPlnenieNormyL.TabIndex = 250
        Me.lblPlnenieNormyL.Text = "Plnenie normy"
        Me.lblPlnenieNormyL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(616, 308)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 20)
        Me.Label10.TabIndex = 252
        Me.Label10.Text = "%"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHScj
        '
        Me.lblHScj.Location = New System.Drawing.Point(612, 208)
        Me.lblHScj.Name = "lblHScj"
        Me.lblHScj.Size = New System.Drawing.Size(27, 20)
        Me.lblHScj.TabIndex = 253
        Me.lblHScj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamHZMDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(750, 400)
        Me.Controls.Add(Me.lblHScj)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblPlnenieNormy)
        Me.Controls.Add(Me.lblPlnenieNormyL)
        Me.Controls.Add(Me.lblVykonm)
        Me.Controls.Add(Me.lblNormaHSmc)
        Me.Controls.Add(Me.eVykon)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblNormaHS)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.eKodZakazka)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eZamZ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eZamHS)
        Me.Controls.Add(Me.eZamMzdaPriem)
        Me.Controls.Add(Me.eZamMzdaHod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eKodHospodStred)
        Me.Controls.Add(Me.eMzda)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.ePozn)
        Me.Controls.Add(Me.lblPozn)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.eDatum)
        Me.Name = "frmZamHZMDetail"
        Me.Text = "Hospodárske stredisko"
        Me.Controls.SetChildIndex(Me.eDatum, 0)
        Me.Controls.SetChildIndex(Me.lblDatum, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.lblPozn, 0)
        Me.Controls.SetChildIndex(Me.ePozn, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.Label28, 0)
        Me.Controls.SetChildIndex(Me.eMzda, 0)
        Me.Controls.SetChildIndex(Me.eKodHospodStred, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label29, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.eZamMzdaHod, 0)
        Me.Controls.SetChildIndex(Me.eZamMzdaPriem, 0)
        Me.Controls.SetChildIndex(Me.eZamHS, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.eZamZ, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.eKodZakazka, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.lblNormaHS, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.eVykon, 0)
        Me.Controls.SetChildIndex(Me.lblNormaHSmc, 0)
        Me.Controls.SetChildIndex(Me.lblVykonm, 0)
        Me.Controls.SetChildIndex(Me.lblPlnenieNormyL, 0)
        Me.Controls.SetChildIndex(Me.lblPlnenieNormy, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.lblHScj, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
