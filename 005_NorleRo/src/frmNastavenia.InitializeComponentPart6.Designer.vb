Partial Public Class frmNastavenia
    Inherits NorleRo.AfrmOkZrusit

    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'ePAMOdpracNe
        '
        Me.ePAMOdpracNe.EnableNegativeValue = False
        Me.ePAMOdpracNe.IntPlaces = 2
        Me.ePAMOdpracNe.KeepEnabledSelectBox = False
        Me.ePAMOdpracNe.KodDouble = 0
        Me.ePAMOdpracNe.KodInt1 = 0
        Me.ePAMOdpracNe.KodInt2 = 0
        Me.ePAMOdpracNe.KodString1 = Nothing
        Me.ePAMOdpracNe.KodString2 = Nothing
        Me.ePAMOdpracNe.Location = New System.Drawing.Point(312, 144)
        Me.ePAMOdpracNe.MultiLine = False
        Me.ePAMOdpracNe.Name = "ePAMOdpracNe"
        Me.ePAMOdpracNe.NumericValue = False
        Me.ePAMOdpracNe.Size = New System.Drawing.Size(56, 21)
        Me.ePAMOdpracNe.TabIndex = 5
        Me.ePAMOdpracNe.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMOdpracNe.tbText = ""
        Me.ePAMOdpracNe.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMOdpracNe.TextBoxMaxLength = 100
        Me.ePAMOdpracNe.TextBoxWidth = 0
        Me.ePAMOdpracNe.TypeCombo = False
        Me.ePAMOdpracNe.Upper1Char = False
        Me.ePAMOdpracNe.UpperChars = False
        Me.ePAMOdpracNe.VisibleCaption = False
        Me.ePAMOdpracNe.VisibleSelectBox = False
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(376, 144)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(120, 20)
        Me.Label73.TabIndex = 89
        Me.Label73.Text = "PAMOdpracNe"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label73.Visible = False
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(16, 144)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(280, 20)
        Me.Label74.TabIndex = 88
        Me.Label74.Text = "Odprac. počas nedele"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePAMOdpracSo
        '
        Me.ePAMOdpracSo.AcceptableChars = Nothing
        Me.ePAMOdpracSo.Caption = ""
        Me.ePAMOdpracSo.DecimalPlaces = 0
        Me.ePAMOdpracSo.EnableEdit = True
        Me.ePAMOdpracSo.EnableNegativeValue = False
        Me.ePAMOdpracSo.IntPlaces = 2
        Me.ePAMOdpracSo.KeepEnabledSelectBox = False
        Me.ePAMOdpracSo.KodDouble = 0
        Me.ePAMOdpracSo.KodInt1 = 0
        Me.ePAMOdpracSo.KodInt2 = 0
        Me.ePAMOdpracSo.KodString1 = Nothing
        Me.ePAMOdpracSo.KodString2 = Nothing
        Me.ePAMOdpracSo.Location = New System.Drawing.Point(312, 120)
        Me.ePAMOdpracSo.MultiLine = False
        Me.ePAMOdpracSo.Name = "ePAMOdpracSo"
        Me.ePAMOdpracSo.NumericValue = False
        Me.ePAMOdpracSo.Size = New System.Drawing.Size(56, 21)
        Me.ePAMOdpracSo.TabIndex = 4
        Me.ePAMOdpracSo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMOdpracSo.tbText = ""
        Me.ePAMOdpracSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMOdpracSo.TextBoxMaxLength = 100
        Me.ePAMOdpracSo.TextBoxWidth = 0
        Me.ePAMOdpracSo.TypeCombo = False
        Me.ePAMOdpracSo.Upper1Char = False
        Me.ePAMOdpracSo.UpperChars = False
        Me.ePAMOdpracSo.VisibleCaption = False
        Me.ePAMOdpracSo.VisibleSelectBox = False
        '
        'ePAMNeodpSv
        '
        Me.ePAMNeodpSv.AcceptableChars = Nothing
        Me.ePAMNeodpSv.Caption = ""
        Me.ePAMNeodpSv.DecimalPlaces = 0
        Me.ePAMNeodpSv.EnableEdit = True
        Me.ePAMNeodpSv.EnableNegativeValue = False
        Me.ePAMNeodpSv.IntPlaces = 2
        Me.ePAMNeodpSv.KeepEnabledSelectBox = False
        Me.ePAMNeodpSv.KodDouble = 0
        Me.ePAMNeodpSv.KodInt1 = 0
        Me.ePAMNeodpSv.KodInt2 = 0
        Me.ePAMNeodpSv.KodString1 = Nothing
        Me.ePAMNeodpSv.KodString2 = Nothing
        Me.ePAMNeodpSv.Location = New System.Drawing.Point(312, 168)
        Me.ePAMNeodpSv.MultiLine = False
        Me.ePAMNeodpSv.Name = "ePAMNeodpSv"
        Me.ePAMNeodpSv.NumericValue = False
        Me.ePAMNeodpSv.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNeodpSv.TabIndex = 6
        Me.ePAMNeodpSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNeodpSv.tbText = ""
        Me.ePAMNeodpSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNeodpSv.TextBoxMaxLength = 100
        Me.ePAMNeodpSv.TextBoxWidth = 0
        Me.ePAMNeodpSv.TypeCombo = False
        Me.ePAMNeodpSv.Upper1Char = False
        Me.ePAMNeodpSv.UpperChars = False
        Me.ePAMNeodpSv.VisibleCaption = False
        Me.ePAMNeodpSv.VisibleSelectBox = False
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(376, 120)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(120, 20)
        Me.Label71.TabIndex = 86
        Me.Label71.Text = "PAMOdpracSo"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label71.Visible = False
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(16, 120)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(280, 20)
        Me.Label72.TabIndex = 85
        Me.Label72.Text = "Odprac. počas soboty"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePAMNadcNoPrip
        '
        Me.ePAMNadcNoPrip.Caption = ""
        Me.ePAMNadcNoPrip.DecimalPlaces = 0
        Me.ePAMNadcNoPrip.EnableEdit = True
        Me.ePAMNadcNoPrip.EnableNegativeValue = False
        Me.ePAMNadcNoPrip.IntPlaces = 2
        Me.ePAMNadcNoPrip.KeepEnabledSelectBox = False
        Me.ePAMNadcNoPrip.KodDouble = 0
        Me.ePAMNadcNoPrip.KodInt1 = 0
        Me.ePAMNadcNoPrip.KodInt2 = 0
        Me.ePAMNadcNoPrip.KodString1 = Nothing
        Me.ePAMNadcNoPrip.KodString2 = Nothing
        Me.ePAMNadcNoPrip.Location = New System.Drawing.Point(312, 553)
        Me.ePAMNadcNoPrip.MultiLine = False
        Me.ePAMNadcNoPrip.Name = "ePAMNadcNoPrip"
        Me.ePAMNadcNoPrip.NumericValue = False
        Me.ePAMNadcNoPrip.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcNoPrip.TabIndex = 18
        Me.ePAMNadcNoPrip.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcNoPrip.tbText = ""
        Me.ePAMNadcNoPrip.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcNoPrip.TextBoxMaxLength = 100
        Me.ePAMNadcNoPrip.TextBoxWidth = 0
        Me.ePAMNadcNoPrip.TypeCombo = False
        Me.ePAMNadcNoPrip.Upper1Char = False
        Me.ePAMNadcNoPrip.UpperChars = False
        Me.ePAMNadcNoPrip.VisibleCaption = False
        Me.ePAMNadcNoPrip.VisibleSelectBox = False
        '
        'ePAMNadcNe
        '
        Me.ePAMNadcNe.Caption = ""
        Me.ePAMNadcNe.DecimalPlaces = 0
        Me.ePAMNadcNe.EnableEdit = True
        Me.ePAMNadcNe.EnableNegativeValue = False
        Me.ePAMNadcNe.IntPlaces = 2
        Me.ePAMNadcNe.KeepEnabledSelectBox = False
        Me.ePAMNadcNe.KodDouble = 0
        Me.ePAMNadcNe.KodInt1 = 0
        Me.ePAMNadcNe.KodInt2 = 0
        Me.ePAMNadcNe.KodString1 = Nothing
        Me.ePAMNadcNe.KodString2 = Nothing
        Me.ePAMNadcNe.Location = New System.Drawing.Point(312, 505)
        Me.ePAMNadcNe.MultiLine = False
        Me.ePAMNadcNe.Name = "ePAMNadcNe"
        Me.ePAMNadcNe.NumericValue = False
        Me.ePAMNadcNe.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcNe.TabIndex = 17
        Me.ePAMNadcNe.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcNe.tbText = ""
        Me.ePAMNadcNe.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcNe.TextBoxMaxLength = 100
        Me.ePAMNadcNe.TextBoxWidth = 0
        Me.ePAMNadcNe.TypeCombo = False
        Me.ePAMNadcNe.Upper1Char = False
        Me.ePAMNadcNe.UpperChars = False
        Me.ePAMNadcNe.VisibleCaption = False
        Me.ePAMNadcNe.VisibleSelectBox = False
        '
        'ePAMNadcPp
        '
        Me.ePAMNadcPp.Caption = ""
        Me.ePAMNadcPp.DecimalPlaces = 0
        Me.ePAMNadcPp.EnableEdit = True
        Me.ePAMNadcPp.EnableNegativeValue = False
        Me.ePAMNadcPp.IntPlaces = 2
        Me.ePAMNadcPp.KeepEnabledSelectBox = False
        Me.ePAMNadcPp.KodDouble = 0
        Me.ePAMNadcPp.KodInt1 = 0
        Me.ePAMNadcPp.KodInt2 = 0
        Me.ePAMNadcPp.KodString1 = Nothing
        Me.ePAMNadcPp.KodString2 = Nothing
        Me.ePAMNadcPp.Location = New System.Drawing.Point(312, 456)
        Me.ePAMNadcPp.MultiLine = False
        Me.ePAMNadcPp.Name = "ePAMNadcPp"
        Me.ePAMNadcPp.NumericValue = False
        Me.ePAMNadcPp.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcPp.TabIndex = 16
        Me.ePAMNadcPp.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcPp.tbText = ""
        Me.ePAMNadcPp.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcPp.TextBoxMaxLength = 100
        Me.ePAMNadcPp.TextBoxWidth = 0
        Me.ePAMNadcPp.TypeCombo = False
        Me.ePAMNadcPp.Upper1Char = False
        Me.ePAMNadcPp.UpperChars = False
        Me.ePAMNadcPp.VisibleCaption = False
        Me.ePAMNadcPp.VisibleSelectBox = False
        '
        'ePAMNadcSv
        '
        Me.ePAMNadcSv.AcceptableChars = Nothing
        Me.ePAMNadcSv.Caption = ""
        Me.ePAMNadcSv.DecimalPlaces = 0
        Me.ePAMNadcSv.EnableEdit = True
        Me.ePAMNadcSv.EnableNegativeValue = False
        Me.ePAMNadcSv.IntPlaces = 2
        Me.ePAMNadcSv.KeepEnabledSelectBox = False
        Me.ePAMNadcSv.KodDouble = 0
        Me.ePAMNadcSv.KodInt1 = 0
        Me.ePAMNadcSv.KodInt2 = 0
        Me.ePAMNadcSv.KodString1 = Nothing
        Me.ePAMNadcSv.KodString2 = Nothing
        Me.ePAMNadcSv.Location = New System.Drawing.Point(312, 432)
        Me.ePAMNadcSv.MultiLine = False
        Me.ePAMNadcSv.Name = "ePAMNadcSv"
        Me.ePAMNadcSv.NumericValue = False
        Me.ePAMNadcSv.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcSv.TabIndex = 15
        Me.ePAMNadcSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcSv.tbText = ""
        Me.ePAMNadcSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcSv.TextBoxMaxLength = 100
        Me.ePAMNadcSv.TextBoxWidth = 0
        Me.ePAMNadcSv.TypeCombo = False
        Me.ePAMNadcSv.Upper1Char = False
        Me.ePAMNadcSv.UpperChars = False
        Me.ePAMNadcSv.VisibleCaption = False
        Me.ePAMNadcSv.VisibleSelectBox = False
        '
        'ePAMNadcPracDni
        '
        Me.ePAMNadcPracDni.Caption = ""
        Me.ePAMNadcPracDni.DecimalPlaces = 0
        Me.ePAMNadcPracDni.EnableEdit = True
        Me.ePAMNadcPracDni.EnableNegativeValue = False
        Me.ePAMNadcPracDni.IntPlaces = 2
        Me.ePAMNadcPracDni.KeepEnabledSelectBox = False
        Me.ePAMNadcPracDni.KodDouble = 0
        Me.ePAMNadcPracDni.KodInt1 = 0
        Me.ePAMNadcPracDni.KodInt2 = 0
        Me.ePAMNadcPracDni.KodString1 = Nothing
        Me.ePAMNadcPracDni.KodString2 = Nothing
        Me.ePAMNadcPracDni.Location = New System.Drawing.Point(312, 408)
        Me.ePAMNadcPracDni.MultiLine = False
        Me.ePAMNadcPracDni.Name = "ePAMNadcPracDni"
        Me.ePAMNadcPracDni.NumericValue = False
        Me.ePAMNadcPracDni.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcPracDni.TabIndex = 14
        Me.ePAMNadcPracDni.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcPracDni.tbText = ""
        Me.ePAMNadcPracDni.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcPracDni.TextBoxMaxLength = 100
        Me.ePAMNadcPracDni.TextBoxWidth = 0
        Me.ePAMNadcPracDni.TypeCombo = False
        Me.ePAMNadcPracDni.Upper1Char = False
        Me.ePAMNadcPracDni.UpperChars = False
        Me.ePAMNadcPracDni.VisibleCaption = False
        Me.ePAMNadcPracDni.VisibleSelectBox = False
        '
        'ePAMNadcPrenos
        '
        Me.ePAMNadcPrenos.AcceptableChars = Nothing
        Me.ePAMNadcPrenos.Caption = ""
        Me.ePAMNadcPrenos.DecimalPlaces = 0
        Me.ePAMNadcPrenos.EnableEdit = True
        Me.ePAMNadcPrenos.EnableNegativeValue = False
        Me.ePAMNadcPrenos.IntPlaces = 2
        Me.ePAMNadcPrenos.KeepEnabledSelectBox = False
        Me.ePAMNadcPrenos.KodDouble = 0
        Me.ePAMNadcPrenos.KodInt1 = 0
        Me.ePAMNadcPrenos.KodInt2 = 0
        Me.ePAMNadcPrenos.KodString1 = Nothing
        Me.ePAMNadcPrenos.KodString2 = Nothing
        Me.ePAMNadcPrenos.Location = New System.Drawing.Point(312, 384)
        Me.ePAMNadcPrenos.MultiLine = False
        Me.ePAMNadcPrenos.Name = "ePAMNadcPrenos"
        Me.ePAMNadcPrenos.NumericValue = False
        Me.ePAMNadcPrenos.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcPrenos.TabIndex = 13
        Me.ePAMNadcPrenos.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcPrenos.tbText = ""
        Me.ePAMNadcPrenos.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcPrenos.TextBoxMaxLength = 100
        Me.ePAMNadcPrenos.TextBoxWidth = 0
        Me.ePAMNadcPrenos.TypeCombo = False
        Me.ePAMNadcPrenos.Upper1Char = False
        Me.ePAMNadcPrenos.UpperChars = False
        Me.ePAMNadcPrenos.VisibleCaption = False
        Me.ePAMNadcPrenos.VisibleSelectBox = False
        '
        'ePAMNadcPrepl
        '
        Me.ePAMNadcPrepl.AcceptableChars = Nothing
        Me.ePAMNadcPrepl.Caption = ""
        Me.ePAMNadcPrepl.DecimalPlaces = 0
        Me.ePAMNadcPrepl.EnableEdit = True
        Me.ePAMNadcPrepl.EnableNegativeValue = False
        Me.ePAMNadcPrepl.IntPlaces = 2
        Me.ePAMNadcPrepl.KeepEnabledSelectBox = False
        Me.ePAMNadcPrepl.KodDouble = 0
        Me.ePAMNadcPrepl.KodInt1 = 0
        Me.ePAMNadcPrepl.KodInt2 = 0
        Me.ePAMNadcPrepl.KodString1 = Nothing
        Me.ePAMNadcPrepl.KodString2 = Nothing
        Me.ePAMNadcPrepl.Location = New System.Drawing.Point(312, 360)
        Me.ePAMNadcPrepl.MultiLine = False
        Me.ePAMNadcPrepl.Name = "ePAMNadcPrepl"
        Me.ePAMNadcPrepl.NumericValue = False
        Me.ePAMNadcPrepl.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcPrepl.TabIndex = 12
        Me.ePAMNadcPrepl.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcPrepl.tbText = ""
        Me.ePAMNadcPrepl.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcPrepl.TextBoxMaxLength = 100
        Me.ePAMNadcPrepl.TextBoxWidth = 0
        Me.ePAMNadcPrepl.TypeCombo = False
        Me.ePAMNadcPrepl.Upper1Char = False
        Me.ePAMNadcPrepl.UpperChars = False
        Me.ePAMNadcPrepl.VisibleCaption = False
        Me.ePAMNadcPrepl.VisibleSelectBox = False
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.SystemColors.Control
        Me.Label62.Location = New System.Drawing.Point(376, 456)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(120, 20)
        Me.Label62.TabIndex = 83
        Me.Label62.Text = "PAMNadcPp"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label62.Visible = False
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(16, 456)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(280, 20)
        Me.Label63.TabIndex = 82
        Me.Label63.Text = "Nadčas počas dní pracovného pokoja"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePAMNadcCel
        '
        Me.ePAMNadcCel.Caption = ""
        Me.ePAMNadcCel.DecimalPlaces = 0
        Me.ePAMNadcCel.EnableEdit = True
        Me.ePAMNadcCel.EnableNegativeValue = False
        Me.ePAMNadcCel.IntPlaces = 2
        Me.ePAMNadcCel.KeepEnabledSelectBox = False
        Me.ePAMNadcCel.KodDouble = 0
        Me.ePAMNadcCel.KodInt1 = 0
        Me.ePAMNadcCel.KodInt2 = 0
        Me.ePAMNadcCel.KodString1 = Nothing
        Me.ePAMNadcCel.KodString2 = Nothing
        Me.ePAMNadcCel.Location = New System.Drawing.Point(312, 336)
        Me.ePAMNadcCel.MultiLine = False
        Me.ePAMNadcCel.Name = "ePAMNadcCel"
        Me.ePAMNadcCel.NumericValue = False
        Me.ePAMNadcCel.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNadcCel.TabIndex = 11
        Me.ePAMNadcCel.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNadcCel.tbText = ""
        Me.ePAMNadcCel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNadcCel.TextBoxMaxLength = 100
        Me.ePAMNadcCel.TextBoxWidth = 0
        Me.ePAMNadcCel.TypeCombo = False
        Me.ePAMNadcCel.Upper1Char = False
        Me.ePAMNadcCel.UpperChars = False
        Me.ePAMNadcCel.VisibleCaption = False
        Me.ePAMNadcCel.VisibleSelectBox = False
        '
        'ePAMMzSv
        '
        Me.ePAMMzSv.Caption = ""
        Me.ePAMMzSv.DecimalPlaces = 0
        Me.ePAMMzSv.EnableEdit = True
        Me.ePAMMzSv.EnableNegativeValue = False
        Me.ePAMMzSv.IntPlaces = 2
        Me.ePAMMzSv.KeepEnabledSelectBox = False
        Me.ePAMMzSv.KodDouble = 0
        Me.ePAMMzSv.KodInt1 = 0
        Me.ePAMMzSv.KodInt2 = 0
        Me.ePAMMzSv.KodString1 = Nothing
        Me.ePAMMzSv.KodString2 = Nothing
        Me.ePAMMzSv.Location = New System.Drawing.Point(312, 312)
        Me.ePAMMzSv.MultiLine = False
        Me.ePAMMzSv.Name = "ePAMMzSv"
        Me.ePAMMzSv.NumericValue = False
        Me.ePAMMzSv.Size = New System.Drawing.Size(56, 21)
        Me.ePAMMzSv.TabIndex = 10
        Me.ePAMMzSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMMzSv.tbText = ""
        Me.ePAMMzSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMMzSv.TextBoxMaxLength = 100
        Me.ePAMMzSv.TextBoxWidth = 0
        Me.ePAMMzSv.TypeCombo = False
        Me.ePAMMzSv.Upper1Char = False
        Me.ePAMMzSv.UpperChars = False
        Me.ePAMMzSv.VisibleCaption = False
        Me.ePAMMzSv.VisibleSelectBox = False
        '
        'ePAMMzPp
        '
        Me.ePAMMzPp.AcceptableChars = Nothing
        Me.ePAMMzPp.Caption = ""
        Me.ePAMMzPp.DecimalPlaces = 0
        Me.ePAMMzPp.EnableEdit = True
        Me.ePAMMzPp.EnableNegativeValue = False
        Me.ePAMMzPp.IntPlaces = 2
        Me.ePAMMzPp.KeepEnabledSelectBox = False
        Me.ePAMMzPp.KodDouble = 0
        Me.ePAMMzPp.KodInt1 = 0
        Me.ePAMMzPp.KodInt2 = 0
        Me.ePAMMzPp.KodString1 = Nothing
        Me.ePAMMzPp.KodString2 = Nothing
        Me.ePAMMzPp.Location = New System.Drawing.Point(312, 240)
        Me.ePAMMzPp.MultiLine = False
        Me.ePAMMzPp.Name = "ePAMMzPp"
        Me.ePAMMzPp.NumericValue = False
        Me.ePAMMzPp.Size = New System.Drawing.Size(56, 21)
        Me.ePAMMzPp.TabIndex = 9
        Me.ePAMMzPp.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMMzPp.tbText = ""
        Me.ePAMMzPp.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMMzPp.TextBoxMaxLength = 100
        Me.ePAMMzPp.TextBoxWidth = 0
        Me.ePAMMzPp.TypeCombo = False
        Me.ePAMMzPp.Upper1Char = False
        Me.ePAMMzPp.UpperChars = False
        Me.ePAMMzPp.VisibleCaption = False
        Me.ePAMMzPp.VisibleSelectBox = False
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(376, 312)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(120, 20)
        Me.Label58.TabIndex = 80
        Me.Label58.Text = "PAMMzSv"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label58.Visible = False
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(376, 240)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(120, 20)
        Me.Label59.TabIndex = 79
        Me.Label59.Text = "PAMMzPp"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label59.Visible = False
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(16, 312)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(280, 20)
        Me.Label60.TabIndex = 78
        Me.Label60.Text = "Mzd. zvýhodnenie za prácu počas sviatku"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(16, 240)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(280, 20)
        Me.Label61.TabIndex = 77
        Me.Label61.Text = "Mzd. zvýhodnenie za prácu počas dní prac. pokoja"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePAMNoPripl
        '
        Me.ePAMNoPripl.AcceptableChars = Nothing
        Me.ePAMNoPripl.Caption = ""
        Me.ePAMNoPripl.DecimalPlaces = 0
        Me.ePAMNoPripl.EnableEdit = True
        Me.ePAMNoPripl.EnableNegativeValue = False
        Me.ePAMNoPripl.IntPlaces = 2
        Me.ePAMNoPripl.KeepEnabledSelectBox = False
        Me.ePAMNoPripl.KodDouble = 0
        Me.ePAMNoPripl.KodInt1 = 0
        Me.ePAMNoPripl.KodInt2 = 0
        Me.ePAMNoPripl.KodString1 = Nothing
        Me.ePAMNoPripl.KodString2 = Nothing
        Me.ePAMNoPripl.Location = New System.Drawing.Point(312, 216)
        Me.ePAMNoPripl.MultiLine = False
        Me.ePAMNoPripl.Name = "ePAMNoPripl"
        Me.ePAMNoPripl.NumericValue = False
        Me.ePAMNoPripl.Size = New System.Drawing.Size(56, 21)
        Me.ePAMNoPripl.TabIndex = 8
        Me.ePAMNoPripl.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNoPripl.tbText = ""
        Me.ePAMNoPripl.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNoPripl.TextBoxMaxLength = 100
        Me.ePAMNoPripl.TextBoxWidth = 0
        Me.ePAMNoPripl.TypeCombo = False
        Me.ePAMNoPripl.Upper1Char = False
        Me.ePAMNoPripl.UpperChars = False
        Me.ePAMNoPripl.VisibleCaption = False
        Me.ePAMNoPripl.VisibleSelectBox = False
        '
        'ePAMPpPripl
        '
        Me.ePAMPpPripl.Caption = ""
        Me.ePAMPpPripl.DecimalPlaces = 0
        Me.ePAMPpPripl.EnableEdit = True
        Me.ePAMPpPripl.EnableNegativeValue = False
        Me.ePAMPpPripl.IntPlaces = 2
        Me.ePAMPpPripl.KeepEnabledSelectBox = False
        Me.ePAMPpPripl.KodDouble = 0
        Me.ePAMPpPripl.KodInt1 = 0
        Me.ePAMPpPripl.KodInt2 = 0
        Me.ePAMPpPripl.KodString1 = Nothing
        Me.ePAMPpPripl.KodString2 = Nothing
        Me.ePAMPpPripl.Location = New System.Drawing.Point(312, 192)
        Me.ePAMPpPripl.MultiLine = False
        Me.ePAMPpPripl.Name = "ePAMPpPripl"
        Me.ePAMPpPripl.NumericValue = False
        Me.ePAMPpPripl.Size = New System.Drawing.Size(56, 21)
        Me.ePAMPpPripl.TabIndex = 7
        Me.ePAMPpPripl.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMPpPripl.tbText = ""
        Me.ePAMPpPripl.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMPpPripl.TextBoxMaxLength = 100
        Me.ePAMPpPripl.TextBoxWidth = 0
        Me.ePAMPpPripl.TypeCombo = False
        Me.ePAMPpPripl.Upper1Char = False
        Me.ePAMPpPripl.UpperChars = False
        Me.ePAMPpPripl.VisibleCaption = False
        Me.ePAMPpPripl.VisibleSelectBox = False
        '
        'ePAMOdpracSvPp
        '
        Me.ePAMOdpracSvPp.Caption = ""
        Me.ePAMOdpracSvPp.DecimalPlaces = 0
        Me.ePAMOdpracSvPp.EnableEdit = True
        Me.ePAMOdpracSvPp.EnableNegativeValue = False
        Me.ePAMOdpracSvPp.IntPlaces = 2
        Me.ePAMOdpracSvPp.KeepEnabledSelectBox = False
        Me.ePAMOdpracSvPp.KodDouble = 0
        Me.ePAMOdpracSvPp.KodInt1 = 0
        Me.ePAMOdpracSvPp.KodInt2 = 0
        Me.ePAMOdpracSvPp.KodString1 = Nothing
        Me.ePAMOdpracSvPp.KodString2 = Nothing
        Me.ePAMOdpracSvPp.Location = New System.Drawing.Point(312, 96)
        Me.ePAMOdpracSvPp.MultiLine = False
        Me.ePAMOdpracSvPp.Name = "ePAMOdpracSvPp"
        Me.ePAMOdpracSvPp.NumericValue = False
        Me.ePAMOdpracSvPp.Size = New System.Drawing.Size(56, 21)
        Me.ePAMOdpracSvPp.TabIndex = 3
        Me.ePAMOdpracSvPp.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMOdpracSvPp.tbText = ""
        Me.ePAMOdpracSvPp.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMOdpracSvPp.TextBoxMaxLength = 100
        Me.ePAMOdpracSvPp.TextBoxWidth = 0
        Me.ePAMOdpracSvPp.TypeCombo = False
        Me.ePAMOdpracSvPp.Upper1Char = False
        Me.ePAMOdpracSvPp.UpperChars = False
        Me.ePAMOdpracSvPp.VisibleCaption = False
        Me.ePAMOdpracSvPp.VisibleSelectBox = False
        '
        'ePAMOdpracPp
        '
        Me.ePAMOdpracPp.Caption = ""
        Me.ePAMOdpracPp.DecimalPlaces = 0
        Me.ePAMOdpracPp.EnableEdit = True
        Me.ePAMOdpracPp.EnableNegativeValue = False
        Me.ePAMOdpracPp.IntPlaces = 2
        Me.ePAMOdpracPp.KeepEnabledSelectBox = False
        Me.ePAMOdpracPp.KodDouble = 0
        Me.ePAMOdpracPp.KodInt1 = 0
        Me.ePAMOdpracPp.KodInt2 = 0
        Me.ePAMOdpracPp.KodString1 = Nothing
        Me.ePAMOdpracPp.KodString2 = Nothing
        Me.ePAMOdpracPp.Location = New System.Drawing.Point(312, 72)
        Me.ePAMOdpracPp.MultiLine = False
        Me.ePAMOdpracPp.Name = "ePAMOdpracPp"
        Me.ePAMOdpracPp.NumericValue = False
        Me.ePAMOdpracPp.Size = New System.Drawing.Size(56, 21)
        Me.ePAMOdpracPp.TabIndex = 2
        Me.ePAMOdpracPp.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMOdpracPp.tbText = ""
        Me.ePAMOdpracPp.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMOdpracPp.TextBoxMaxLength = 100
        Me.ePAMOdpracPp.TextBoxWidth = 0
        Me.ePAMOdpracPp.TypeCombo = False
        Me.ePAMOdpracPp.Upper1Char = False
        Me.ePAMOdpracPp.UpperChars = False
        Me.ePAMOdpracPp.VisibleCaption = False
        Me.ePAMOdpracPp.VisibleSelectBox = False
        '
        'ePAMOdpracSv
        '
        Me.ePAMOdpracSv.Caption = ""
        Me.ePAMOdpracSv.DecimalPlaces = 0
        Me.ePAMOdpracSv.EnableEdit = True
        Me.ePAMOdpracSv.EnableNegativeValue = False
        Me.ePAMOdpracSv.IntPlaces = 2
        Me.ePAMOdpracSv.KeepEnabledSelectBox = False
        Me.ePAMOdpracSv.KodDouble = 0
        Me.ePAMOdpracSv.KodInt1 = 0
        Me.ePAMOdpracSv.KodInt2 = 0
        Me.ePAMOdpracSv.KodString1 = Nothing
        Me.ePAMOdpracSv.KodString2 = Nothing
        Me.ePAMOdpracSv.Location = New System.Drawing.Point(312, 48)
        Me.ePAMOdpracSv.MultiLine = False
        Me.ePAMOdpracSv.Name = "ePAMOdpracSv"
        Me.ePAMOdpracSv.NumericValue = False
        Me.ePAMOdpracSv.Size = New System.Drawing.Size(56, 21)
        Me.ePAMOdpracSv.TabIndex = 1
        Me.ePAMOdpracSv.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMOdpracSv.tbText = ""
        Me.ePAMOdpracSv.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMOdpracSv.TextBoxMaxLength = 100
        Me.ePAMOdpracSv.TextBoxWidth = 0
        Me.ePAMOdpracSv.TypeCombo = False
        Me.ePAMOdpracSv.Upper1Char = False
        Me.ePAMOdpracSv.UpperChars = False
        Me.ePAMOdpracSv.VisibleCaption = False
        Me.ePAMOdpracSv.VisibleSelectBox = False
        '
        'ePAMFond
        '
        Me.ePAMFond.AcceptableChars = Nothing
        Me.ePAMFond.Caption = ""
        Me.ePAMFond.DecimalPlaces = 0
        Me.ePAMFond.EnableEdit = True
        Me.ePAMFond.EnableNegativeValue = False
        Me.ePAMFond.IntPlaces = 2
        Me.ePAMFond.KeepEnabledSelectBox = False
        Me.ePAMFond.KodDouble = 0
        Me.ePAMFond.KodInt1 = 0
        Me.ePAMFond.KodInt2 = 0
        Me.ePAMFond.KodString1 = Nothing
        Me.ePAMFond.KodString2 = Nothing
        Me.ePAMFond.Location = New System.Drawing.Point(312, 24)
        Me.ePAMFond.MultiLine = False
        Me.ePAMFond.Name = "ePAMFond"
        Me.ePAMFond.NumericValue = False
        Me.ePAMFond.Size = New System.Drawing.Size(56, 21)
        Me.ePAMFond.TabIndex = 0
        Me.ePAMFond.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMFond.tbText = ""
        Me.ePAMFond.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMFond.TextBoxMaxLength = 100
        Me.ePAMFond.TextBoxWidth = 0
        Me.ePAMFond.TypeCombo = False
        Me.ePAMFond.Upper1Char = False
        Me.ePAMFond.UpperChars = False
        Me.ePAMFond.VisibleCaption = False
        Me.ePAMFond.VisibleSelectBox = False
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(376, 384)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(120, 20)
        Me.Label56.TabIndex = 74
        Me.Label56.Text = "PAMNadcPrenos"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label56.Visible = False
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(16, 384)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(280, 20)
        Me.Label57.TabIndex = 73
        Me.Label57.Text = "Nadčas prenesený do ďalšieho mesiaca"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(312, 5)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(120, 20)
        Me.Label50.TabIndex = 71
        Me.Label50.Text = "Kód pre PAM"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.SystemColors.Control
        Me.Label44.Location = New System.Drawing.Point(376, 505)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(120, 20)
        Me.Label44.TabIndex = 69
        Me.Label44.Text = "PAMNadcNe"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label44.Visible = False
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(16, 505)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(280, 20)
        Me.Label45.TabIndex = 68
        Me.Label45.Text = "Nadčas v nedeľu"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Location = New System.Drawing.Point(376, 432)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 20)
        Me.Label30.TabIndex = 66
        Me.Label30.Text = "PAMNadcSv"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.Visible = False
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(16, 432)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(280, 20)
        Me.Label39.TabIndex = 65
        Me.Label39.Text = "Nadčas počas sviatkov"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Location = New System.Drawing.Point(376, 408)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(120, 20)
        Me.Label42.TabIndex = 63
        Me.Label42.Text = "PAMNadcPracDni"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.Visible = False
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(16, 408)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(280, 20)
        Me.Label43.TabIndex = 62
        Me.Label43.Text = "Nadčas počas pracovných dní"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Location = New System.Drawing.Point(376, 553)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 20)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "PAMNadcNoPrip"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label40.Visible = False
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(16, 553)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(280, 20)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "Nadčas s nočným príplatkom"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(280, 20)
        Me.Label32.TabIndex = 44
        Me.Label32.Text = "Mesačný fond"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(376, 360)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 20)
        Me.Label35.TabIndex = 51
        Me.Label35.Text = "PAMNadcPrepl"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label35.Visible = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(16, 168)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(280, 20)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "Náhrada mzdy za neodpracovaný sviatok"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(376, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 20)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "PAMOdpracSvPp"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Visible = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(16, 96)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(280, 20)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "Odprac. počas sviatkov a dní prac. pokoja"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(376, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 20)
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "PAMOdpracPp"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label23.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(16, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(280, 20)
        Me.Label24.TabIndex = 35
        Me.Label24.Text = "Odprac. počas dní prac. pokoja"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(376, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 20)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "PAMOdpracSv"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label21.Visible = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(280, 20)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Odprac. počas sviatkov"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(376, 336)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 20)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "PAMNadcCel"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Visible = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 336)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(280, 20)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "Nadčas celkom"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(376, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 20)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "PAMNoPripl"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(376, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 20)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "PAMPpPripl"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 216)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(184, 20)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Nočný príplatok"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 192)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(184, 20)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "Popoludňajší príplatok"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(16, 360)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(280, 20)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "Nadčas preplatený (údaj z uzávierky)"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(376, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 20)
        Me.Label33.TabIndex = 48
        Me.Label33.Text = "PAMNeodpSv"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label33.Visible = False
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(376, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 20)
        Me.Label31.TabIndex = 45
        Me.Label31.Text = "PAMFond"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ePAMNeexpSkup)
        Me.TabPage3.Controls.Add(Me.Label158)
        Me.TabPage3.Controls.Add(Me.Label91)
        Me.TabPage3.Controls.Add(Me.gridNeexportPAM)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(747, 503)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Obmedzenia exportu"
        '
        'ePAMNeexpSkup
        '
        Me.ePAMNeexpSkup.AcceptableChars = Nothing
        Me.ePAMNeexpSkup.Caption = ""
        Me.ePAMNeexpSkup.DecimalPlaces = 0
        Me.ePAMNeexpSkup.EnableEdit = True
        Me.ePAMNeexpSkup.EnableNegativeValue = False
        Me.ePAMNeexpSkup.IntPlaces = 0
        Me.ePAMNeexpSkup.KeepEnabledSelectBox = False
        Me.ePAMNeexpSkup.KodDouble = 0
        Me.ePAMNeexpSkup.KodInt1 = 0
        Me.ePAMNeexpSkup.KodInt2 = 0
        Me.ePAMNeexpSkup.KodString1 = Nothing
        Me.ePAMNeexpSkup.KodString2 = Nothing
        Me.ePAMNeexpSkup.Location = New System.Drawing.Point(159, 271)
        Me.ePAMNeexpSkup.MultiLine = False
        Me.ePAMNeexpSkup.Name = "ePAMNeexpSkup"
        Me.ePAMNeexpSkup.NumericValue = False
        Me.ePAMNeexpSkup.Size = New System.Drawing.Size(458, 24)
        Me.ePAMNeexpSkup.TabIndex = 44
        Me.ePAMNeexpSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAMNeexpSkup.tbText = ""
        Me.ePAMNeexpSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAMNeexpSkup.TextBoxMaxLength = 50
        Me.ePAMNeexpSkup.TextBoxWidth = 0
        Me.ePAMNeexpSkup.TypeCombo = False
        Me.ePAMNeexpSkup.Upper1Char = False
        Me.ePAMNeexpSkup.UpperChars = False
        Me.ePAMNeexpSkup.VisibleCaption = False
        Me.ePAMNeexpSkup.VisibleSelectBox = True
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(14, 271)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(376, 20)
        Me.Label158.TabIndex = 45
        Me.Label158.Text = "Neexportované skupiny"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(16, 16)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(376, 20)
        Me.Label91.TabIndex = 43
        Me.Label91.Text = "Neexportované prerušenia do PAM pre org. útvary"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridNeexportPAM
        '
        Me.gridNeexportPAM.AllowGridSorting = True
        Me.gridNeexportPAM.EnableMultiSelection = False
        Me.gridNeexportPAM.GridHeight = 193
        Me.gridNeexportPAM.GridOnly = True
        Me.gridNeexportPAM.Location = New System.Drawing.Point(16, 40)
        Me.gridNeexportPAM.MasterOnly = True
        Me.gridNeexportPAM.Name = "gridNeexportPAM"
        Me.gridNeexportPAM.Size = New System.Drawing.Size(616, 200)
        Me.gridNeexportPAM.TabIndex = 10
        Me.gridNeexportPAM.Tag = Nothing
        Me.gridNeexportPAM.Tag2 = Nothing
        Me.gridNeexportPAM.ZapnutyFilter = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ePAM02PlusPrer)
        Me.TabPage4.Controls.Add(Me.Label166)
        Me.TabPage4.Controls.Add(Me.ePAM01PlusPrer)
        Me.TabPage4.Controls.Add(Me.Label167)
        Me.TabPage4.Controls.Add(Me.gridAthos)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(747, 503)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Koeficienty prepočtu"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ePAM02PlusPrer
        '
        Me.ePAM02PlusPrer.Caption = ""
        Me.ePAM02PlusPrer.DecimalPlaces = 0
        Me.ePAM02PlusPrer.EnableEdit = True
        Me.ePAM02PlusPrer.EnableNegativeValue = False
        Me.ePAM02PlusPrer.IntPlaces = 2
        Me.ePAM02PlusPrer.KeepEnabledSelectBox = False
        Me.ePAM02PlusPrer.KodDouble = 0
        Me.ePAM02PlusPrer.KodInt1 = 0
        Me.ePAM02PlusPrer.KodInt2 = 0
        Me.ePAM02PlusPrer.KodString1 = Nothing
        Me.ePAM02PlusPrer.KodString2 = Nothing
        Me.ePAM02PlusPrer.Location = New System.Drawing.Point(387, 301)
        Me.ePAM02PlusPrer.MultiLine = False
        Me.ePAM02PlusPrer.Name = "ePAM02PlusPrer"
        Me.ePAM02PlusPrer.NumericValue = False
        Me.ePAM02PlusPrer.Size = New System.Drawing.Size(56, 21)
        Me.ePAM02PlusPrer.TabIndex = 118
        Me.ePAM02PlusPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAM02PlusPrer.tbText = ""
        Me.ePAM02PlusPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAM02PlusPrer.TextBoxMaxLength = 100
        Me.ePAM02PlusPrer.TextBoxWidth = 0
        Me.ePAM02PlusPrer.TypeCombo = False
        Me.ePAM02PlusPrer.Upper1Char = False
        Me.ePAM02PlusPrer.UpperChars = False
        Me.ePAM02PlusPrer.VisibleCaption = False
        Me.ePAM02PlusPrer.VisibleSelectBox = False
        '
        'Label166
        '
        Me.Label166.Location = New System.Drawing.Point(13, 301)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(391, 20)
        Me.Label166.TabIndex = 119
        Me.Label166.Text = "Nadčas preplatený počas dní prac. pokoja - pripočítať trvanie prerušenia"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePAM01PlusPrer
        '
        Me.ePAM01PlusPrer.Caption = ""
        Me.ePAM01PlusPrer.DecimalPlaces = 0
        Me.ePAM01PlusPrer.EnableEdit = True
        Me.ePAM01PlusPrer.EnableNegativeValue = False
        Me.ePAM01PlusPrer.IntPlaces = 2
        Me.ePAM01PlusPrer.KeepEnabledSelectBox = False
        Me.ePAM01PlusPrer.KodDouble = 0
        Me.ePAM01PlusPrer.KodInt1 = 0
        Me.ePAM01PlusPrer.KodInt2 = 0
        Me.ePAM01PlusPrer.KodString1 = Nothing
        Me.ePAM01PlusPrer.KodString2 = Nothing
        Me.ePAM01PlusPrer.Location = New System.Drawing.Point(387, 276)
        Me.ePAM01PlusPrer.MultiLine = False
        Me.ePAM01PlusPrer.Name = "ePAM01PlusPrer"
        Me.ePAM01PlusPrer.NumericValue = False
        Me.ePAM01PlusPrer.Size = New System.Drawing.Size(56, 21)
        Me.ePAM01PlusPrer.TabIndex = 116
        Me.ePAM01PlusPrer.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePAM01PlusPrer.tbText = ""
        Me.ePAM01PlusPrer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePAM01PlusPrer.TextBoxMaxLength = 100
        Me.ePAM01PlusPrer.TextBoxWidth = 0
        Me.ePAM01PlusPrer.TypeCombo = False
        Me.ePAM01PlusPrer.Upper1Char = False
        Me.ePAM01PlusPrer.UpperChars = False
        Me.ePAM01PlusPrer.VisibleCaption = False
        Me.ePAM01PlusPrer.VisibleSelectBox = False
        '
        'Label167
        '
        Me.Label167.Location = New System.Drawing.Point(13, 276)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(430, 20)
        Me.Label167.TabIndex = 117
        Me.Label167.Text = "Nadčas preplatený počas prac. dní - pripočítať trvanie prerušenia"
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridAthos
        '
        Me.gridAthos.AllowGridSorting = True
        Me.gridAthos.EnableMultiSelection = False
        Me.gridAthos.GridHeight = 193
        Me.gridAthos.GridOnly = True
        Me.gridAthos.Location = New System.Drawing.Point(16, 16)
        Me.gridAthos.MasterOnly = True
        Me.gridAthos.Name = "gridAthos"
        Me.gridAthos.Size = New System.Drawing.Size(616, 200)
        Me.gridAthos.TabIndex = 11
        Me.gridAthos.Tag = Nothing
        Me.gridAthos.Tag2 = Nothing
        Me.gridAthos.ZapnutyFilter = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.gridPamNahrad)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(747, 503)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Náhrady kódov"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'gridPamNahrad
        '
        Me.gridPamNahrad.AllowGridSorting = True
        Me.gridPamNahrad.EnableMultiSelection = False
        Me.gridPamNahrad.GridHeight = 193
        Me.gridPamNahrad.GridOnly = True
        Me.gridPamNahrad.Location = New System.Drawing.Point(16, 16)
        Me.gridPamNahrad.MasterOnly = True
        Me.gridPamNahrad.Name = "gridPamNahrad"
        Me.gridPamNahrad.Size = New System.Drawing.Size(717, 388)
        Me.gridPamNahrad.TabIndex = 12
        Me.gridPamNahrad.Tag = Nothing
        Me.gridPamNahrad.Tag2 = Nothing
        Me.gridPamNahrad.ZapnutyFilter = False
        '
        'TabExcel
        '
        Me.TabExcel.Controls.Add(Me.GroupBox34)
        Me.TabExcel.Controls.Add(Me.eExcelJednCas)
        Me.TabExcel.Controls.Add(Me.Label118)
        Me.TabExcel.Controls.Add(Me.GroupBox19)
        Me.TabExcel.Controls.Add(Me.GroupBox20)
        Me.TabExcel.Controls.Add(Me.numExcelPocDesM)
        Me.TabExcel.Controls.Add(Me.Label28)
        Me.TabExcel.Location = New System.Drawing.Point(4, 58)
        Me.TabExcel.Name = "TabExcel"
        Me.TabExcel.Size = New System.Drawing.Size(775, 550)
        Me.TabExcel.TabIndex = 9
        Me.TabExcel.Text = "MS Excel"
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.ComboBox1)
        Me.GroupBox34.Controls.Add(Me.opExcelImportJET)
        Me.GroupBox34.Controls.Add(Me.opExcelImportACE)
        Me.GroupBox34.Location = New System.Drawing.Point(16, 144)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox34.TabIndex = 31
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Ovládač pre import z MS Excel"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(24, 64)
        Me.ComboBox1.MaxDropDownItems = 20
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox1.TabIndex = 23
        Me.ComboBox1.Visible = False
        '
        'opExcelImportJET
        '
        Me.opExcelImportJET.Location = New System.Drawing.Point(336, 20)
        Me.opExcelImportJET.Name = "opExcelImportJET"
        Me.opExcelImportJET.Size = New System.Drawing.Size(288, 20)
        Me.opExcelImportJET.TabIndex = 22
        Me.opExcelImportJET.Text = "Microsoft.Jet.OLEDB.4.0"
        '
        'opExcelImportACE
        '
        Me.opExcelImportACE.Checked = True
        Me.opExcelImportACE.Location = New System.Drawing.Point(16, 20)
        Me.opExcelImportACE.Name = "opExcelImportACE"
        Me.opExcelImportACE.Size = New System.Drawing.Size(312, 20)
        Me.opExcelImportACE.TabIndex = 19
        Me.opExcelImportACE.TabStop = True
        Me.opExcelImportACE.Text = "Microsoft.ACE.OLEDB.12.0"
        '
        'eExcelJednCas
        '
        Me.eExcelJednCas.ButtonDeleteVisible = False
        Me.eExcelJednCas.ButtonFullVisible = False
        Me.eExcelJednCas.Enable2400 = False
        Me.eExcelJednCas.EnableEdit = True
        Me.eExcelJednCas.FillTime = New Date(CType(0, Long))
        Me.eExcelJednCas.KodInt1 = 0
        Me.eExcelJednCas.KodInt2 = 0
        Me.eExcelJednCas.KodString1 = Nothing
        Me.eExcelJednCas.Location = New System.Drawing.Point(344, 112)
        Me.eExcelJednCas.Name = "eExcelJednCas"
        Me.eExcelJednCas.PomTime = New Date(CType(0, Long))
        Me.eExcelJednCas.Size = New System.Drawing.Size(84, 20)
        Me.eExcelJednCas.TabIndex = 30
        Me.eExcelJednCas.TimeValue = New Date(CType(0, Long))
        '
        'Label118
        '
        Me.Label118.Location = New System.Drawing.Point(16, 112)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(336, 20)
        Me.Label118.TabIndex = 29
        Me.Label118.Text = "Prepočet času an jednotky pri spracovaní zákaziek    1 jedn.  ="
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.numExcFontV)
        Me.GroupBox19.Controls.Add(Me.opExcFontVNas)
        Me.GroupBox19.Controls.Add(Me.opExcFontVStd)
        Me.GroupBox19.Location = New System.Drawing.Point(336, 48)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(312, 48)
        Me.GroupBox19.TabIndex = 28
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Veľkosť písma"
        '
        'numExcFontV
        '
        Me.numExcFontV.Enabled = False
        Me.numExcFontV.Location = New System.Drawing.Point(224, 20)
        Me.numExcFontV.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numExcFontV.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numExcFontV.Name = "numExcFontV"
        Me.numExcFontV.Size = New System.Drawing.Size(40, 20)
        Me.numExcFontV.TabIndex = 23
        Me.numExcFontV.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'opExcFontVNas
        '
        Me.opExcFontVNas.Location = New System.Drawing.Point(120, 20)
        Me.opExcFontVNas.Name = "opExcFontVNas"
        Me.opExcFontVNas.Size = New System.Drawing.Size(112, 20)
        Me.opExcFontVNas.TabIndex = 22
        Me.opExcFontVNas.Text = "Nastavená"
        '
        'opExcFontVStd
        '
        Me.opExcFontVStd.Checked = True
        Me.opExcFontVStd.Location = New System.Drawing.Point(12, 20)
        Me.opExcFontVStd.Name = "opExcFontVStd"
        Me.opExcFontVStd.Size = New System.Drawing.Size(108, 20)
        Me.opExcFontVStd.TabIndex = 19
        Me.opExcFontVStd.TabStop = True
        Me.opExcFontVStd.Text = "Štandardná"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.cboExcFontN)
        Me.GroupBox20.Controls.Add(Me.opExcFontNAN)
        Me.GroupBox20.Controls.Add(Me.opExcFontNStd)
        Me.GroupBox20.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(312, 48)
        Me.GroupBox20.TabIndex = 27
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Font"
        '
        'cboExcFontN
        '
        Me.cboExcFontN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExcFontN.Location = New System.Drawing.Point(24, 64)
        Me.cboExcFontN.MaxDropDownItems = 20
        Me.cboExcFontN.Name = "cboExcFontN"
        Me.cboExcFontN.Size = New System.Drawing.Size(240, 21)
        Me.cboExcFontN.TabIndex = 23
        Me.cboExcFontN.Visible = False
        '
        'opExcFontNAN
        '
        Me.opExcFontNAN.Location = New System.Drawing.Point(136, 20)
        Me.opExcFontNAN.Name = "opExcFontNAN"
        Me.opExcFontNAN.Size = New System.Drawing.Size(160, 20)
        Me.opExcFontNAN.TabIndex = 22
        Me.opExcFontNAN.Text = "Arial Narrow (zúžený font)"
        '
        'opExcFontNStd
        '
        Me.opExcFontNStd.Checked = True
        Me.opExcFontNStd.Location = New System.Drawing.Point(16, 20)
        Me.opExcFontNStd.Name = "opExcFontNStd"
        Me.opExcFontNStd.Size = New System.Drawing.Size(120, 20)
        Me.opExcFontNStd.TabIndex = 19
        Me.opExcFontNStd.TabStop = True
        Me.opExcFontNStd.Text = "Štandardný"
        '
        'numExcelPocDesM
        '
        Me.numExcelPocDesM.Location = New System.Drawing.Point(408, 16)
        Me.numExcelPocDesM.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numExcelPocDesM.Name = "numExcelPocDesM"
        Me.numExcelPocDesM.Size = New System.Drawing.Size(40, 20)
        Me.numExcelPocDesM.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(16, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(400, 20)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Počet desatinných miest pri údajoch prepočítaných na desatinné čísla"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabTlac
        '
        Me.TabTlac.Controls.Add(Me.TabSubTZ)
        Me.TabTlac.Location = New System.Drawing.Point(4, 58)
        Me.TabTlac.Name = "TabTlac"
        Me.TabTlac.Size = New System.Drawing.Size(775, 550)
        Me.TabTlac.TabIndex = 6
        Me.TabTlac.Text = "Tlač"
        '
        'TabSubTZ
        '
        Me.TabSubTZ.Controls.Add(Me.TabSubTZ0)
        Me.TabSubTZ.Controls.Add(Me.TabSubTZ1)
        Me.TabSubTZ.Controls.Add(Me.TabSubTZ2)
        Me.TabSubTZ.Location = New System.Drawing.Point(8, 16)
        Me.TabSubTZ.Multiline = True
        Me.TabSubTZ.Name = "TabSubTZ"
        Me.TabSubTZ.SelectedIndex = 0
        Me.TabSubTZ.Size = New System.Drawing.Size(754, 531)
    End Sub
End Class
