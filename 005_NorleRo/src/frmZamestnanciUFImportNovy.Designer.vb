<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciUFImportNovy
    Inherits AfrmOkZrusit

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.eTitul_P = New ControlLib.netEditBox()
        Me.ePoznamkaZam = New ControlLib.netEditBox()
        Me.eMeno = New ControlLib.netEditBox()
        Me.ePriezvisko = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.eFunkcia = New ControlLib.netEditBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.eDatNastup = New ControlLib.netDateBox()
        Me.lblDatNastup = New System.Windows.Forms.Label()
        Me.eOsCislo = New ControlLib.netEditBox()
        Me.lblOC = New System.Windows.Forms.Label()
        Me.lblPriezvisko = New System.Windows.Forms.Label()
        Me.eTitul_Z = New ControlLib.netEditBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblMeno = New System.Windows.Forms.Label()
        Me.eCisloKartyZam = New ControlLib.netEditBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'dlgOpen
        '
        Me.dlgOpen.CheckPathExists = False
        '
        'eTitul_P
        '
        Me.eTitul_P.AcceptableChars = Nothing
        Me.eTitul_P.Caption = ""
        Me.eTitul_P.DecimalPlaces = 0
        Me.eTitul_P.EnableEdit = True
        Me.eTitul_P.EnableNegativeValue = False
        Me.eTitul_P.IntPlaces = 0
        Me.eTitul_P.KeepEnabledSelectBox = False
        Me.eTitul_P.KodDouble = 0.0R
        Me.eTitul_P.KodInt1 = 0
        Me.eTitul_P.KodInt2 = 0
        Me.eTitul_P.KodString1 = Nothing
        Me.eTitul_P.KodString2 = Nothing
        Me.eTitul_P.Location = New System.Drawing.Point(128, 40)
        Me.eTitul_P.MultiLine = False
        Me.eTitul_P.Name = "eTitul_P"
        Me.eTitul_P.NumericValue = False
        Me.eTitul_P.Size = New System.Drawing.Size(64, 20)
        Me.eTitul_P.TabIndex = 205
        Me.eTitul_P.tbPasswordChar = ChrW(0)
        Me.eTitul_P.tbText = ""
        Me.eTitul_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTitul_P.TextBoxMaxLength = 20
        Me.eTitul_P.TextBoxWidth = 0
        Me.eTitul_P.TypeCombo = False
        Me.eTitul_P.Upper1Char = True
        Me.eTitul_P.UpperChars = False
        Me.eTitul_P.VisibleCaption = False
        Me.eTitul_P.VisibleSelectBox = False
        '
        'ePoznamkaZam
        '
        Me.ePoznamkaZam.Caption = ""
        Me.ePoznamkaZam.DecimalPlaces = 0
        Me.ePoznamkaZam.EnableEdit = True
        Me.ePoznamkaZam.EnableNegativeValue = False
        Me.ePoznamkaZam.IntPlaces = 0
        Me.ePoznamkaZam.KeepEnabledSelectBox = False
        Me.ePoznamkaZam.KodDouble = 0.0R
        Me.ePoznamkaZam.KodInt1 = 0
        Me.ePoznamkaZam.KodInt2 = 0
        Me.ePoznamkaZam.KodString1 = Nothing
        Me.ePoznamkaZam.KodString2 = Nothing
        Me.ePoznamkaZam.Location = New System.Drawing.Point(144, 144)
        Me.ePoznamkaZam.MultiLine = False
        Me.ePoznamkaZam.Name = "ePoznamkaZam"
        Me.ePoznamkaZam.NumericValue = False
        Me.ePoznamkaZam.Size = New System.Drawing.Size(512, 20)
        Me.ePoznamkaZam.TabIndex = 215
        Me.ePoznamkaZam.tbPasswordChar = ChrW(0)
        Me.ePoznamkaZam.tbText = ""
        Me.ePoznamkaZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaZam.TextBoxMaxLength = 100
        Me.ePoznamkaZam.TextBoxWidth = 0
        Me.ePoznamkaZam.TypeCombo = False
        Me.ePoznamkaZam.Upper1Char = False
        Me.ePoznamkaZam.UpperChars = False
        Me.ePoznamkaZam.VisibleCaption = False
        Me.ePoznamkaZam.VisibleSelectBox = False
        '
        'eMeno
        '
        Me.eMeno.Caption = ""
        Me.eMeno.DecimalPlaces = 0
        Me.eMeno.EnableEdit = True
        Me.eMeno.EnableNegativeValue = False
        Me.eMeno.IntPlaces = 0
        Me.eMeno.KeepEnabledSelectBox = False
        Me.eMeno.KodDouble = 0.0R
        Me.eMeno.KodInt1 = 0
        Me.eMeno.KodInt2 = 0
        Me.eMeno.KodString1 = Nothing
        Me.eMeno.KodString2 = Nothing
        Me.eMeno.Location = New System.Drawing.Point(440, 40)
        Me.eMeno.MultiLine = False
        Me.eMeno.Name = "eMeno"
        Me.eMeno.NumericValue = False
        Me.eMeno.Size = New System.Drawing.Size(117, 20)
        Me.eMeno.TabIndex = 207
        Me.eMeno.tbPasswordChar = ChrW(0)
        Me.eMeno.tbText = ""
        Me.eMeno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMeno.TextBoxMaxLength = 30
        Me.eMeno.TextBoxWidth = 0
        Me.eMeno.TypeCombo = False
        Me.eMeno.Upper1Char = True
        Me.eMeno.UpperChars = False
        Me.eMeno.VisibleCaption = False
        Me.eMeno.VisibleSelectBox = False
        '
        'ePriezvisko
        '
        Me.ePriezvisko.Caption = ""
        Me.ePriezvisko.DecimalPlaces = 0
        Me.ePriezvisko.EnableEdit = True
        Me.ePriezvisko.EnableNegativeValue = False
        Me.ePriezvisko.IntPlaces = 0
        Me.ePriezvisko.KeepEnabledSelectBox = False
        Me.ePriezvisko.KodDouble = 0.0R
        Me.ePriezvisko.KodInt1 = 0
        Me.ePriezvisko.KodInt2 = 0
        Me.ePriezvisko.KodString1 = Nothing
        Me.ePriezvisko.KodString2 = Nothing
        Me.ePriezvisko.Location = New System.Drawing.Point(272, 40)
        Me.ePriezvisko.MultiLine = False
        Me.ePriezvisko.Name = "ePriezvisko"
        Me.ePriezvisko.NumericValue = False
        Me.ePriezvisko.Size = New System.Drawing.Size(108, 20)
        Me.ePriezvisko.TabIndex = 206
        Me.ePriezvisko.tbPasswordChar = ChrW(0)
        Me.ePriezvisko.tbText = ""
        Me.ePriezvisko.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePriezvisko.TextBoxMaxLength = 60
        Me.ePriezvisko.TextBoxWidth = 0
        Me.ePriezvisko.TypeCombo = False
        Me.ePriezvisko.Upper1Char = True
        Me.ePriezvisko.UpperChars = False
        Me.ePriezvisko.VisibleCaption = False
        Me.ePriezvisko.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Location = New System.Drawing.Point(32, 144)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(96, 20)
        Me.lblPoznamka.TabIndex = 222
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eFunkcia
        '
        Me.eFunkcia.AcceptableChars = Nothing
        Me.eFunkcia.Caption = ""
        Me.eFunkcia.DecimalPlaces = 0
        Me.eFunkcia.EnableEdit = True
        Me.eFunkcia.EnableNegativeValue = False
        Me.eFunkcia.IntPlaces = 0
        Me.eFunkcia.KeepEnabledSelectBox = False
        Me.eFunkcia.KodDouble = 0.0R
        Me.eFunkcia.KodInt1 = 0
        Me.eFunkcia.KodInt2 = 0
        Me.eFunkcia.KodString1 = Nothing
        Me.eFunkcia.KodString2 = Nothing
        Me.eFunkcia.Location = New System.Drawing.Point(144, 120)
        Me.eFunkcia.MultiLine = False
        Me.eFunkcia.Name = "eFunkcia"
        Me.eFunkcia.NumericValue = False
        Me.eFunkcia.Size = New System.Drawing.Size(150, 20)
        Me.eFunkcia.TabIndex = 212
        Me.eFunkcia.tbPasswordChar = ChrW(0)
        Me.eFunkcia.tbText = ""
        Me.eFunkcia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eFunkcia.TextBoxMaxLength = 100
        Me.eFunkcia.TextBoxWidth = 0
        Me.eFunkcia.TypeCombo = False
        Me.eFunkcia.Upper1Char = False
        Me.eFunkcia.UpperChars = False
        Me.eFunkcia.VisibleCaption = False
        Me.eFunkcia.VisibleSelectBox = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(32, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 20)
        Me.Label16.TabIndex = 226
        Me.Label16.Text = "Funkcia"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(32, 96)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 228
        Me.lblKodOrg.Text = "Organizačný útvar"
        Me.lblKodOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.eKodOrg.Location = New System.Drawing.Point(144, 96)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(512, 24)
        Me.eKodOrg.TabIndex = 211
        Me.eKodOrg.tbPasswordChar = ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = True
        Me.eKodOrg.VisibleSelectBox = True
        '
        'eDatNastup
        '
        Me.eDatNastup.DateValue = New Date(CType(0, Long))
        Me.eDatNastup.EnableEdit = True
        Me.eDatNastup.Location = New System.Drawing.Point(128, 64)
        Me.eDatNastup.Name = "eDatNastup"
        Me.eDatNastup.ShowNavig = True
        Me.eDatNastup.Size = New System.Drawing.Size(128, 20)
        Me.eDatNastup.TabIndex = 209
        '
        'lblDatNastup
        '
        Me.lblDatNastup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatNastup.Location = New System.Drawing.Point(32, 64)
        Me.lblDatNastup.Name = "lblDatNastup"
        Me.lblDatNastup.Size = New System.Drawing.Size(96, 20)
        Me.lblDatNastup.TabIndex = 223
        Me.lblDatNastup.Text = "Dátum nástupu"
        Me.lblDatNastup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOsCislo
        '
        Me.eOsCislo.Caption = ""
        Me.eOsCislo.DecimalPlaces = 0
        Me.eOsCislo.EnableEdit = False
        Me.eOsCislo.EnableNegativeValue = False
        Me.eOsCislo.IntPlaces = 0
        Me.eOsCislo.KeepEnabledSelectBox = False
        Me.eOsCislo.KodDouble = 0.0R
        Me.eOsCislo.KodInt1 = 0
        Me.eOsCislo.KodInt2 = 0
        Me.eOsCislo.KodString1 = Nothing
        Me.eOsCislo.KodString2 = Nothing
        Me.eOsCislo.Location = New System.Drawing.Point(128, 16)
        Me.eOsCislo.MultiLine = False
        Me.eOsCislo.Name = "eOsCislo"
        Me.eOsCislo.NumericValue = False
        Me.eOsCislo.Size = New System.Drawing.Size(132, 20)
        Me.eOsCislo.TabIndex = 204
        Me.eOsCislo.TabStop = False
        Me.eOsCislo.tbPasswordChar = ChrW(0)
        Me.eOsCislo.tbText = ""
        Me.eOsCislo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOsCislo.TextBoxMaxLength = 15
        Me.eOsCislo.TextBoxWidth = 0
        Me.eOsCislo.TypeCombo = False
        Me.eOsCislo.Upper1Char = False
        Me.eOsCislo.UpperChars = False
        Me.eOsCislo.VisibleCaption = False
        Me.eOsCislo.VisibleSelectBox = False
        '
        'lblOC
        '
        Me.lblOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOC.Location = New System.Drawing.Point(32, 16)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.Size = New System.Drawing.Size(96, 20)
        Me.lblOC.TabIndex = 217
        Me.lblOC.Text = "Osobné číslo"
        Me.lblOC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriezvisko
        '
        Me.lblPriezvisko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPriezvisko.Location = New System.Drawing.Point(200, 40)
        Me.lblPriezvisko.Name = "lblPriezvisko"
        Me.lblPriezvisko.Size = New System.Drawing.Size(100, 20)
        Me.lblPriezvisko.TabIndex = 218
        Me.lblPriezvisko.Text = "Priezvisko"
        Me.lblPriezvisko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTitul_Z
        '
        Me.eTitul_Z.Caption = ""
        Me.eTitul_Z.DecimalPlaces = 0
        Me.eTitul_Z.EnableEdit = True
        Me.eTitul_Z.EnableNegativeValue = False
        Me.eTitul_Z.IntPlaces = 0
        Me.eTitul_Z.KeepEnabledSelectBox = False
        Me.eTitul_Z.KodDouble = 0.0R
        Me.eTitul_Z.KodInt1 = 0
        Me.eTitul_Z.KodInt2 = 0
        Me.eTitul_Z.KodString1 = Nothing
        Me.eTitul_Z.KodString2 = Nothing
        Me.eTitul_Z.Location = New System.Drawing.Point(600, 40)
        Me.eTitul_Z.MultiLine = False
        Me.eTitul_Z.Name = "eTitul_Z"
        Me.eTitul_Z.NumericValue = False
        Me.eTitul_Z.Size = New System.Drawing.Size(60, 20)
        Me.eTitul_Z.TabIndex = 208
        Me.eTitul_Z.tbPasswordChar = ChrW(0)
        Me.eTitul_Z.tbText = ""
        Me.eTitul_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTitul_Z.TextBoxMaxLength = 20
        Me.eTitul_Z.TextBoxWidth = 0
        Me.eTitul_Z.TypeCombo = False
        Me.eTitul_Z.Upper1Char = True
        Me.eTitul_Z.UpperChars = False
        Me.eTitul_Z.VisibleCaption = False
        Me.eTitul_Z.VisibleSelectBox = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(528, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.TabIndex = 221
        Me.Label13.Text = "Titul"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(32, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 20)
        Me.Label12.TabIndex = 220
        Me.Label12.Text = "Titul"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMeno
        '
        Me.lblMeno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(392, 40)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(48, 20)
        Me.lblMeno.TabIndex = 219
        Me.lblMeno.Text = "Meno"
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCisloKartyZam
        '
        Me.eCisloKartyZam.Caption = ""
        Me.eCisloKartyZam.DecimalPlaces = 0
        Me.eCisloKartyZam.EnableEdit = False
        Me.eCisloKartyZam.EnableNegativeValue = False
        Me.eCisloKartyZam.IntPlaces = 0
        Me.eCisloKartyZam.KeepEnabledSelectBox = False
        Me.eCisloKartyZam.KodDouble = 0.0R
        Me.eCisloKartyZam.KodInt1 = 0
        Me.eCisloKartyZam.KodInt2 = 0
        Me.eCisloKartyZam.KodString1 = Nothing
        Me.eCisloKartyZam.KodString2 = Nothing
        Me.eCisloKartyZam.Location = New System.Drawing.Point(532, 16)
        Me.eCisloKartyZam.MultiLine = False
        Me.eCisloKartyZam.Name = "eCisloKartyZam"
        Me.eCisloKartyZam.NumericValue = False
        Me.eCisloKartyZam.Size = New System.Drawing.Size(128, 20)
        Me.eCisloKartyZam.TabIndex = 229
        Me.eCisloKartyZam.TabStop = False
        Me.eCisloKartyZam.tbPasswordChar = ChrW(0)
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
        Me.Label25.Location = New System.Drawing.Point(404, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(124, 20)
        Me.Label25.TabIndex = 230
        Me.Label25.Text = "Číslo prístupovej karty"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciUFImportNovy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(778, 183)
        Me.Controls.Add(Me.eCisloKartyZam)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.eTitul_P)
        Me.Controls.Add(Me.ePoznamkaZam)
        Me.Controls.Add(Me.eMeno)
        Me.Controls.Add(Me.ePriezvisko)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eFunkcia)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblKodOrg)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.eDatNastup)
        Me.Controls.Add(Me.lblDatNastup)
        Me.Controls.Add(Me.eOsCislo)
        Me.Controls.Add(Me.lblOC)
        Me.Controls.Add(Me.lblPriezvisko)
        Me.Controls.Add(Me.eTitul_Z)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblMeno)
        Me.Name = "frmZamestnanciUFImportNovy"
        Me.Text = "Nový zamestnanec z aplikácie UniFinger"
        Me.Controls.SetChildIndex(Me.lblMeno, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.eTitul_Z, 0)
        Me.Controls.SetChildIndex(Me.lblPriezvisko, 0)
        Me.Controls.SetChildIndex(Me.lblOC, 0)
        Me.Controls.SetChildIndex(Me.eOsCislo, 0)
        Me.Controls.SetChildIndex(Me.lblDatNastup, 0)
        Me.Controls.SetChildIndex(Me.eDatNastup, 0)
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.lblKodOrg, 0)
        Me.Controls.SetChildIndex(Me.Label16, 0)
        Me.Controls.SetChildIndex(Me.eFunkcia, 0)
        Me.Controls.SetChildIndex(Me.lblPoznamka, 0)
        Me.Controls.SetChildIndex(Me.ePriezvisko, 0)
        Me.Controls.SetChildIndex(Me.eMeno, 0)
        Me.Controls.SetChildIndex(Me.ePoznamkaZam, 0)
        Me.Controls.SetChildIndex(Me.eTitul_P, 0)
        Me.Controls.SetChildIndex(Me.Label25, 0)
        Me.Controls.SetChildIndex(Me.eCisloKartyZam, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eTitul_P As ControlLib.netEditBox
    Friend WithEvents ePoznamkaZam As ControlLib.netEditBox
    Friend WithEvents eMeno As ControlLib.netEditBox
    Friend WithEvents ePriezvisko As ControlLib.netEditBox
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents eFunkcia As ControlLib.netEditBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents eDatNastup As ControlLib.netDateBox
    Friend WithEvents lblDatNastup As System.Windows.Forms.Label
    Friend WithEvents eOsCislo As ControlLib.netEditBox
    Friend WithEvents lblOC As System.Windows.Forms.Label
    Friend WithEvents lblPriezvisko As System.Windows.Forms.Label
    Friend WithEvents eTitul_Z As ControlLib.netEditBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblMeno As System.Windows.Forms.Label
    Friend WithEvents eCisloKartyZam As ControlLib.netEditBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
End Class
