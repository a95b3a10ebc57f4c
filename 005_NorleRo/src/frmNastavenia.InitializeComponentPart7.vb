Imports Selvelio.App
Imports Selvelio.SvyCalc
Imports Selvelio.Sys
Imports Selvelio.SysX

Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

#Region "Window Init Controls"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNastavenia))
        Me.TabSubTZ.TabIndex = 24
        Me.TabSubTZ0.Controls.Add(Me.chkTlacPoradieOsCislo)
        Me.TabSubTZ0.Controls.Add(Me.chkTlacDatumCas)
        Me.TabSubTZ0.Controls.Add(Me.eTlacPata1)
        Me.TabSubTZ0.Controls.Add(Me.GroupBox8)
        Me.TabSubTZ0.Controls.Add(Me.chkT2TlacOrgUtvar)
        Me.TabSubTZ0.Controls.Add(Me.Label46)
        Me.TabSubTZ0.Location = New System.Drawing.Point(4, 22)
        Me.TabSubTZ0.Name = "TabSubTZ0"
        Me.TabSubTZ0.Size = New System.Drawing.Size(746, 505)
        Me.TabSubTZ0.TabIndex = 2
        Me.TabSubTZ0.Text = "Všeobecné nastavenia"
        '
        'chkTlacPoradieOsCislo
        '
        Me.chkTlacPoradieOsCislo.Location = New System.Drawing.Point(8, 216)
        Me.chkTlacPoradieOsCislo.Name = "chkTlacPoradieOsCislo"
        Me.chkTlacPoradieOsCislo.Size = New System.Drawing.Size(432, 20)
        Me.chkTlacPoradieOsCislo.TabIndex = 33
        Me.chkTlacPoradieOsCislo.Text = "Triedenie podľa osobného čísla zamestnanca"
        '
        'chkTlacDatumCas
        '
        Me.chkTlacDatumCas.Location = New System.Drawing.Point(8, 190)
        Me.chkTlacDatumCas.Name = "chkTlacDatumCas"
        Me.chkTlacDatumCas.Size = New System.Drawing.Size(568, 20)
        Me.chkTlacDatumCas.TabIndex = 33
        Me.chkTlacDatumCas.Text = "Vytlačiť dátum a čas tlače zostavy"
        '
        'eTlacPata1
        '
        Me.eTlacPata1.Caption = ""
        Me.eTlacPata1.DecimalPlaces = 0
        Me.eTlacPata1.EnableEdit = True
        Me.eTlacPata1.EnableNegativeValue = False
        Me.eTlacPata1.IntPlaces = 0
        Me.eTlacPata1.KeepEnabledSelectBox = False
        Me.eTlacPata1.KodDouble = 0.0R
        Me.eTlacPata1.KodInt1 = 0
        Me.eTlacPata1.KodInt2 = 0
        Me.eTlacPata1.KodString1 = Nothing
        Me.eTlacPata1.KodString2 = Nothing
        Me.eTlacPata1.Location = New System.Drawing.Point(104, 160)
        Me.eTlacPata1.MultiLine = False
        Me.eTlacPata1.Name = "eTlacPata1"
        Me.eTlacPata1.NumericValue = False
        Me.eTlacPata1.Size = New System.Drawing.Size(464, 24)
        Me.eTlacPata1.TabIndex = 22
        Me.eTlacPata1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTlacPata1.tbText = ""
        Me.eTlacPata1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTlacPata1.TextBoxMaxLength = 100
        Me.eTlacPata1.TextBoxWidth = 0
        Me.eTlacPata1.TypeCombo = False
        Me.eTlacPata1.Upper1Char = False
        Me.eTlacPata1.UpperChars = False
        Me.eTlacPata1.VisibleCaption = False
        Me.eTlacPata1.VisibleSelectBox = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label78)
        Me.GroupBox8.Controls.Add(Me.Label77)
        Me.GroupBox8.Controls.Add(Me.Label76)
        Me.GroupBox8.Controls.Add(Me.Label75)
        Me.GroupBox8.Controls.Add(Me.eTOkrajBottom)
        Me.GroupBox8.Controls.Add(Me.eTOkrajRight)
        Me.GroupBox8.Controls.Add(Me.eTOkrajLeft)
        Me.GroupBox8.Controls.Add(Me.eTOkrajTop)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(376, 120)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Okraje zostavy (mm)"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(136, 72)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(48, 20)
        Me.Label78.TabIndex = 7
        Me.Label78.Text = "Dolný"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(240, 48)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(48, 20)
        Me.Label77.TabIndex = 6
        Me.Label77.Text = "Pravý"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(32, 48)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(48, 20)
        Me.Label76.TabIndex = 5
        Me.Label76.Text = "Ľavý"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(136, 28)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(48, 20)
        Me.Label75.TabIndex = 4
        Me.Label75.Text = "Horný"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTOkrajBottom
        '
        Me.eTOkrajBottom.Caption = ""
        Me.eTOkrajBottom.DecimalPlaces = 0
        Me.eTOkrajBottom.EnableEdit = True
        Me.eTOkrajBottom.EnableNegativeValue = False
        Me.eTOkrajBottom.IntPlaces = 2
        Me.eTOkrajBottom.KeepEnabledSelectBox = False
        Me.eTOkrajBottom.KodDouble = 0.0R
        Me.eTOkrajBottom.KodInt1 = 0
        Me.eTOkrajBottom.KodInt2 = 0
        Me.eTOkrajBottom.KodString1 = Nothing
        Me.eTOkrajBottom.KodString2 = Nothing
        Me.eTOkrajBottom.Location = New System.Drawing.Point(184, 72)
        Me.eTOkrajBottom.MultiLine = False
        Me.eTOkrajBottom.Name = "eTOkrajBottom"
        Me.eTOkrajBottom.NumericValue = True
        Me.eTOkrajBottom.Size = New System.Drawing.Size(48, 24)
        Me.eTOkrajBottom.TabIndex = 3
        Me.eTOkrajBottom.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTOkrajBottom.tbText = ""
        Me.eTOkrajBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eTOkrajBottom.TextBoxMaxLength = 2
        Me.eTOkrajBottom.TextBoxWidth = 0
        Me.eTOkrajBottom.TypeCombo = False
        Me.eTOkrajBottom.Upper1Char = False
        Me.eTOkrajBottom.UpperChars = False
        Me.eTOkrajBottom.VisibleCaption = False
        Me.eTOkrajBottom.VisibleSelectBox = False
        '
        'eTOkrajRight
        '
        Me.eTOkrajRight.Caption = ""
        Me.eTOkrajRight.DecimalPlaces = 0
        Me.eTOkrajRight.EnableEdit = True
        Me.eTOkrajRight.EnableNegativeValue = False
        Me.eTOkrajRight.IntPlaces = 2
        Me.eTOkrajRight.KeepEnabledSelectBox = False
        Me.eTOkrajRight.KodDouble = 0.0R
        Me.eTOkrajRight.KodInt1 = 0
        Me.eTOkrajRight.KodInt2 = 0
        Me.eTOkrajRight.KodString1 = Nothing
        Me.eTOkrajRight.KodString2 = Nothing
        Me.eTOkrajRight.Location = New System.Drawing.Point(288, 48)
        Me.eTOkrajRight.MultiLine = False
        Me.eTOkrajRight.Name = "eTOkrajRight"
        Me.eTOkrajRight.NumericValue = True
        Me.eTOkrajRight.Size = New System.Drawing.Size(48, 24)
        Me.eTOkrajRight.TabIndex = 2
        Me.eTOkrajRight.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTOkrajRight.tbText = ""
        Me.eTOkrajRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eTOkrajRight.TextBoxMaxLength = 2
        Me.eTOkrajRight.TextBoxWidth = 0
        Me.eTOkrajRight.TypeCombo = False
        Me.eTOkrajRight.Upper1Char = False
        Me.eTOkrajRight.UpperChars = False
        Me.eTOkrajRight.VisibleCaption = False
        Me.eTOkrajRight.VisibleSelectBox = False
        '
        'eTOkrajLeft
        '
        Me.eTOkrajLeft.Caption = ""
        Me.eTOkrajLeft.DecimalPlaces = 0
        Me.eTOkrajLeft.EnableEdit = True
        Me.eTOkrajLeft.EnableNegativeValue = False
        Me.eTOkrajLeft.IntPlaces = 2
        Me.eTOkrajLeft.KeepEnabledSelectBox = False
        Me.eTOkrajLeft.KodDouble = 0.0R
        Me.eTOkrajLeft.KodInt1 = 0
        Me.eTOkrajLeft.KodInt2 = 0
        Me.eTOkrajLeft.KodString1 = Nothing
        Me.eTOkrajLeft.KodString2 = Nothing
        Me.eTOkrajLeft.Location = New System.Drawing.Point(80, 48)
        Me.eTOkrajLeft.MultiLine = False
        Me.eTOkrajLeft.Name = "eTOkrajLeft"
        Me.eTOkrajLeft.NumericValue = True
        Me.eTOkrajLeft.Size = New System.Drawing.Size(48, 24)
        Me.eTOkrajLeft.TabIndex = 1
        Me.eTOkrajLeft.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTOkrajLeft.tbText = ""
        Me.eTOkrajLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eTOkrajLeft.TextBoxMaxLength = 2
        Me.eTOkrajLeft.TextBoxWidth = 0
        Me.eTOkrajLeft.TypeCombo = False
        Me.eTOkrajLeft.Upper1Char = False
        Me.eTOkrajLeft.UpperChars = False
        Me.eTOkrajLeft.VisibleCaption = False
        Me.eTOkrajLeft.VisibleSelectBox = False
        '
        'eTOkrajTop
        '
        Me.eTOkrajTop.AcceptableChars = Nothing
        Me.eTOkrajTop.Caption = ""
        Me.eTOkrajTop.DecimalPlaces = 0
        Me.eTOkrajTop.EnableEdit = True
        Me.eTOkrajTop.EnableNegativeValue = False
        Me.eTOkrajTop.IntPlaces = 2
        Me.eTOkrajTop.KeepEnabledSelectBox = False
        Me.eTOkrajTop.KodDouble = 0.0R
        Me.eTOkrajTop.KodInt1 = 0
        Me.eTOkrajTop.KodInt2 = 0
        Me.eTOkrajTop.KodString1 = Nothing
        Me.eTOkrajTop.KodString2 = Nothing
        Me.eTOkrajTop.Location = New System.Drawing.Point(184, 28)
        Me.eTOkrajTop.MultiLine = False
        Me.eTOkrajTop.Name = "eTOkrajTop"
        Me.eTOkrajTop.NumericValue = True
        Me.eTOkrajTop.Size = New System.Drawing.Size(48, 24)
        Me.eTOkrajTop.TabIndex = 0
        Me.eTOkrajTop.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTOkrajTop.tbText = ""
        Me.eTOkrajTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.eTOkrajTop.TextBoxMaxLength = 2
        Me.eTOkrajTop.TextBoxWidth = 0
        Me.eTOkrajTop.TypeCombo = False
        Me.eTOkrajTop.Upper1Char = False
        Me.eTOkrajTop.UpperChars = False
        Me.eTOkrajTop.VisibleCaption = False
        Me.eTOkrajTop.VisibleSelectBox = False
        '
        'chkT2TlacOrgUtvar
        '
        Me.chkT2TlacOrgUtvar.Location = New System.Drawing.Point(8, 136)
        Me.chkT2TlacOrgUtvar.Name = "chkT2TlacOrgUtvar"
        Me.chkT2TlacOrgUtvar.Size = New System.Drawing.Size(568, 20)
        Me.chkT2TlacOrgUtvar.TabIndex = 32
        Me.chkT2TlacOrgUtvar.Text = "Pri spracovaní dochádzky podľa jedného org. útvaru vytlačiť jeho názov v záhlaví " &
    "zostavy"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(8, 160)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(104, 20)
        Me.Label46.TabIndex = 23
        Me.Label46.Text = "Päta zostavy "
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabSubTZ1
        '
        Me.TabSubTZ1.Controls.Add(Me.chkFT1IntDoba)
        Me.TabSubTZ1.Controls.Add(Me.chkT1ZoznPrerus)
        Me.TabSubTZ1.Controls.Add(Me.chkFT1IntPovPrest)
        Me.TabSubTZ1.Controls.Add(Me.chkT1DatumDD)
        Me.TabSubTZ1.Controls.Add(Me.chkT1VacsiFontMO)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacFuncZam)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacPracDoba)
        Me.TabSubTZ1.Controls.Add(Me.gridTlac1)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacMzdZvyh)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacRozp)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacPriznKor)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacPriznOpr)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacNahr)
        Me.TabSubTZ1.Controls.Add(Me.Label67)
        Me.TabSubTZ1.Controls.Add(Me.eT1TlacPozn400)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacPozn400)
        Me.TabSubTZ1.Controls.Add(Me.picNahlad)
        Me.TabSubTZ1.Controls.Add(Me.GroupBox5)
        Me.TabSubTZ1.Controls.Add(Me.grTlac1FP)
        Me.TabSubTZ1.Controls.Add(Me.chkT1TlacPoznZam)
        Me.TabSubTZ1.Controls.Add(Me.GroupBox7)
        Me.TabSubTZ1.Location = New System.Drawing.Point(4, 22)
        Me.TabSubTZ1.Name = "TabSubTZ1"
        Me.TabSubTZ1.Size = New System.Drawing.Size(746, 505)
        Me.TabSubTZ1.TabIndex = 0
        Me.TabSubTZ1.Text = "Podrobná zostava s denným prehľadom"
        '
        'chkFT1IntDoba
        '
        Me.chkFT1IntDoba.Location = New System.Drawing.Point(16, 421)
        Me.chkFT1IntDoba.Name = "chkFT1IntDoba"
        Me.chkFT1IntDoba.Size = New System.Drawing.Size(538, 20)
        Me.chkFT1IntDoba.TabIndex = 41
        Me.chkFT1IntDoba.Text = "Tlačiť interval pracovnej doby"
        '
        'chkT1ZoznPrerus
        '
        Me.chkT1ZoznPrerus.Location = New System.Drawing.Point(16, 444)
        Me.chkT1ZoznPrerus.Name = "chkT1ZoznPrerus"
        Me.chkT1ZoznPrerus.Size = New System.Drawing.Size(538, 20)
        Me.chkT1ZoznPrerus.TabIndex = 40
        Me.chkT1ZoznPrerus.Text = "Spracovanie zoznamu prerušení za deň pre tlač vo vybraných zostavách"
        '
        'chkFT1IntPovPrest
        '
        Me.chkFT1IntPovPrest.Location = New System.Drawing.Point(16, 398)
        Me.chkFT1IntPovPrest.Name = "chkFT1IntPovPrest"
        Me.chkFT1IntPovPrest.Size = New System.Drawing.Size(538, 20)
        Me.chkFT1IntPovPrest.TabIndex = 39
        Me.chkFT1IntPovPrest.Text = "Tlačiť interval povinnej prestávky v intervale definovanom príslušnou pracovnou d" &
    "obou"
        '
        'chkT1DatumDD
        '
        Me.chkT1DatumDD.Location = New System.Drawing.Point(16, 375)
        Me.chkT1DatumDD.Name = "chkT1DatumDD"
        Me.chkT1DatumDD.Size = New System.Drawing.Size(256, 20)
        Me.chkT1DatumDD.TabIndex = 38
        Me.chkT1DatumDD.Text = "Tlačiť len deň z dátumu"
        '
        'chkT1VacsiFontMO
        '
        Me.chkT1VacsiFontMO.Location = New System.Drawing.Point(16, 352)
        Me.chkT1VacsiFontMO.Name = "chkT1VacsiFontMO"
        Me.chkT1VacsiFontMO.Size = New System.Drawing.Size(256, 20)
        Me.chkT1VacsiFontMO.TabIndex = 37
        Me.chkT1VacsiFontMO.Text = "Zvačšený font mena a osobného čísla"
        '
        'chkT1TlacFuncZam
        '
        Me.chkT1TlacFuncZam.Location = New System.Drawing.Point(16, 184)
        Me.chkT1TlacFuncZam.Name = "chkT1TlacFuncZam"
        Me.chkT1TlacFuncZam.Size = New System.Drawing.Size(208, 20)
        Me.chkT1TlacFuncZam.TabIndex = 36
        Me.chkT1TlacFuncZam.Text = "Tlač funkcie zamestnanca"
        '
        'chkT1TlacPracDoba
        '
        Me.chkT1TlacPracDoba.Location = New System.Drawing.Point(16, 208)
        Me.chkT1TlacPracDoba.Name = "chkT1TlacPracDoba"
        Me.chkT1TlacPracDoba.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacPracDoba.TabIndex = 35
        Me.chkT1TlacPracDoba.Text = "Tlač pracovnej doby"
        '
        'gridTlac1
        '
        Me.gridTlac1.AllowGridSorting = True
        Me.gridTlac1.EnableMultiSelection = False
        Me.gridTlac1.GridHeight = 193
        Me.gridTlac1.GridOnly = True
        Me.gridTlac1.Location = New System.Drawing.Point(280, 216)
        Me.gridTlac1.MasterOnly = True
        Me.gridTlac1.Name = "gridTlac1"
        Me.gridTlac1.Size = New System.Drawing.Size(352, 128)
        Me.gridTlac1.TabIndex = 28
        Me.gridTlac1.Tag = Nothing
        Me.gridTlac1.Tag2 = Nothing
        Me.gridTlac1.ZapnutyFilter = False
        '
        'chkT1TlacMzdZvyh
        '
        Me.chkT1TlacMzdZvyh.Location = New System.Drawing.Point(16, 256)
        Me.chkT1TlacMzdZvyh.Name = "chkT1TlacMzdZvyh"
        Me.chkT1TlacMzdZvyh.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacMzdZvyh.TabIndex = 34
        Me.chkT1TlacMzdZvyh.Text = "Tlač mzdových zvýhodnení"
        '
        'chkT1TlacRozp
        '
        Me.chkT1TlacRozp.Location = New System.Drawing.Point(16, 328)
        Me.chkT1TlacRozp.Name = "chkT1TlacRozp"
        Me.chkT1TlacRozp.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacRozp.TabIndex = 33
        Me.chkT1TlacRozp.Text = "Tlač rozpisu podľa typu dňa "
        '
        'chkT1TlacPriznKor
        '
        Me.chkT1TlacPriznKor.Location = New System.Drawing.Point(16, 304)
        Me.chkT1TlacPriznKor.Name = "chkT1TlacPriznKor"
        Me.chkT1TlacPriznKor.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacPriznKor.TabIndex = 32
        Me.chkT1TlacPriznKor.Text = "Tlač príznaku korekcie v danom dni"
        '
        'chkT1TlacPriznOpr
        '
        Me.chkT1TlacPriznOpr.Location = New System.Drawing.Point(16, 232)
        Me.chkT1TlacPriznOpr.Name = "chkT1TlacPriznOpr"
        Me.chkT1TlacPriznOpr.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacPriznOpr.TabIndex = 31
        Me.chkT1TlacPriznOpr.Text = "Tlač príznaku opravy v danom dni"
        '
        'chkT1TlacNahr
        '
        Me.chkT1TlacNahr.Location = New System.Drawing.Point(16, 280)
        Me.chkT1TlacNahr.Name = "chkT1TlacNahr"
        Me.chkT1TlacNahr.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacNahr.TabIndex = 30
        Me.chkT1TlacNahr.Text = "Tlač stĺpca ""Náhrada"""
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(280, 195)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(344, 20)
        Me.Label67.TabIndex = 29
        Me.Label67.Text = "Obmedzený zoznam tlačených prerušení (podľa možnosti zostavy)"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eT1TlacPozn400
        '
        Me.eT1TlacPozn400.Location = New System.Drawing.Point(288, 136)
        Me.eT1TlacPozn400.MaxLength = 400
        Me.eT1TlacPozn400.Multiline = True
        Me.eT1TlacPozn400.Name = "eT1TlacPozn400"
        Me.eT1TlacPozn400.Size = New System.Drawing.Size(328, 40)
        Me.eT1TlacPozn400.TabIndex = 27
        '
        'chkT1TlacPozn400
        '
        Me.chkT1TlacPozn400.Location = New System.Drawing.Point(184, 136)
        Me.chkT1TlacPozn400.Name = "chkT1TlacPozn400"
        Me.chkT1TlacPozn400.Size = New System.Drawing.Size(120, 20)
        Me.chkT1TlacPozn400.TabIndex = 26
        Me.chkT1TlacPozn400.Text = "Tlač poznámky"
        '
        'picNahlad
        '
        Me.picNahlad.Image = CType(resources.GetObject("picNahlad.Image"), System.Drawing.Image)
        Me.picNahlad.Location = New System.Drawing.Point(8, 8)
        Me.picNahlad.Name = "picNahlad"
        Me.picNahlad.Size = New System.Drawing.Size(32, 48)
        Me.picNahlad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNahlad.TabIndex = 22
        Me.picNahlad.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label85)
        Me.GroupBox5.Controls.Add(Me.cboT1MedzeraDP)
        Me.GroupBox5.Controls.Add(Me.opT1NaSirku)
        Me.GroupBox5.Controls.Add(Me.opT1NaVysku)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 80)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Orietácia strany"
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(168, 16)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(152, 20)
        Me.Label85.TabIndex = 4
        Me.Label85.Text = "Medzera v dennom prehľade"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboT1MedzeraDP
        '
        Me.cboT1MedzeraDP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboT1MedzeraDP.Location = New System.Drawing.Point(328, 16)
        Me.cboT1MedzeraDP.Name = "cboT1MedzeraDP"
        Me.cboT1MedzeraDP.Size = New System.Drawing.Size(40, 21)
        Me.cboT1MedzeraDP.TabIndex = 3
        '
        'opT1NaSirku
        '
        Me.opT1NaSirku.Location = New System.Drawing.Point(95, 16)
        Me.opT1NaSirku.Name = "opT1NaSirku"
        Me.opT1NaSirku.Size = New System.Drawing.Size(80, 20)
        Me.opT1NaSirku.TabIndex = 1
        Me.opT1NaSirku.Text = "Na šírku"
        '
        'opT1NaVysku
        '
        Me.opT1NaVysku.Checked = True
        Me.opT1NaVysku.Location = New System.Drawing.Point(18, 16)
        Me.opT1NaVysku.Name = "opT1NaVysku"
        Me.opT1NaVysku.Size = New System.Drawing.Size(80, 20)
        Me.opT1NaVysku.TabIndex = 0
        Me.opT1NaVysku.TabStop = True
        Me.opT1NaVysku.Text = "Na výšku"
        '
        'grTlac1FP
        '
        Me.grTlac1FP.Controls.Add(Me.opT1FarbaPiPo1)
        Me.grTlac1FP.Controls.Add(Me.opT1FarbaPiPo0)
        Me.grTlac1FP.Controls.Add(Me.lblT1FSVPPu)
        Me.grTlac1FP.Controls.Add(Me.lblT1FSVu)
        Me.grTlac1FP.Controls.Add(Me.cmdT1FSVPP)
        Me.grTlac1FP.Controls.Add(Me.cmdT1FSV)
        Me.grTlac1FP.Controls.Add(Me.lblT1FSVPP)
        Me.grTlac1FP.Controls.Add(Me.lblT1FSV)
        Me.grTlac1FP.Controls.Add(Me.lblT1FPP)
        Me.grTlac1FP.Controls.Add(Me.cmdT1FPP)
        Me.grTlac1FP.Controls.Add(Me.lblT1FPPu)
        Me.grTlac1FP.Location = New System.Drawing.Point(397, 8)
        Me.grTlac1FP.Name = "grTlac1FP"
        Me.grTlac1FP.Size = New System.Drawing.Size(232, 120)
        Me.grTlac1FP.TabIndex = 24
        Me.grTlac1FP.TabStop = False
        Me.grTlac1FP.Text = "Farba stĺpcov deň a dátum"
        '
        'opT1FarbaPiPo1
        '
        Me.opT1FarbaPiPo1.Location = New System.Drawing.Point(96, 19)
        Me.opT1FarbaPiPo1.Name = "opT1FarbaPiPo1"
        Me.opT1FarbaPiPo1.Size = New System.Drawing.Size(104, 20)
        Me.opT1FarbaPiPo1.TabIndex = 27
        Me.opT1FarbaPiPo1.Text = "Pozadie"
        '
        'opT1FarbaPiPo0
        '
        Me.opT1FarbaPiPo0.Location = New System.Drawing.Point(16, 19)
        Me.opT1FarbaPiPo0.Name = "opT1FarbaPiPo0"
        Me.opT1FarbaPiPo0.Size = New System.Drawing.Size(80, 20)
        Me.opT1FarbaPiPo0.TabIndex = 26
        Me.opT1FarbaPiPo0.Text = "Písmo"
        '
        'lblT1FSVPPu
        '
        Me.lblT1FSVPPu.BackColor = System.Drawing.Color.Black
        Me.lblT1FSVPPu.Location = New System.Drawing.Point(177, 91)
        Me.lblT1FSVPPu.Name = "lblT1FSVPPu"
        Me.lblT1FSVPPu.Size = New System.Drawing.Size(20, 20)
        Me.lblT1FSVPPu.TabIndex = 2
        Me.lblT1FSVPPu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblT1FSVu
        '
        Me.lblT1FSVu.BackColor = System.Drawing.Color.Black
        Me.lblT1FSVu.Location = New System.Drawing.Point(177, 67)
        Me.lblT1FSVu.Name = "lblT1FSVu"
        Me.lblT1FSVu.Size = New System.Drawing.Size(20, 20)
        Me.lblT1FSVu.TabIndex = 1
        Me.lblT1FSVu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdT1FSVPP
        '
        Me.cmdT1FSVPP.Image = CType(resources.GetObject("cmdT1FSVPP.Image"), System.Drawing.Image)
        Me.cmdT1FSVPP.Location = New System.Drawing.Point(201, 91)
        Me.cmdT1FSVPP.Name = "cmdT1FSVPP"
        Me.cmdT1FSVPP.Size = New System.Drawing.Size(24, 20)
        Me.cmdT1FSVPP.TabIndex = 11
        '
        'cmdT1FSV
        '
        Me.cmdT1FSV.Image = CType(resources.GetObject("cmdT1FSV.Image"), System.Drawing.Image)
        Me.cmdT1FSV.Location = New System.Drawing.Point(201, 67)
        Me.cmdT1FSV.Name = "cmdT1FSV"
        Me.cmdT1FSV.Size = New System.Drawing.Size(24, 20)
        Me.cmdT1FSV.TabIndex = 10
        '
        'lblT1FSVPP
        '
        Me.lblT1FSVPP.BackColor = System.Drawing.Color.White
        Me.lblT1FSVPP.Location = New System.Drawing.Point(9, 91)
        Me.lblT1FSVPP.Name = "lblT1FSVPP"
        Me.lblT1FSVPP.Size = New System.Drawing.Size(168, 20)
        Me.lblT1FSVPP.TabIndex = 9
        Me.lblT1FSVPP.Text = "Sviatky počas dní prac. pokoja"
        Me.lblT1FSVPP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblT1FSV
        '
        Me.lblT1FSV.BackColor = System.Drawing.Color.White
        Me.lblT1FSV.Location = New System.Drawing.Point(9, 67)
        Me.lblT1FSV.Name = "lblT1FSV"
        Me.lblT1FSV.Size = New System.Drawing.Size(168, 20)
        Me.lblT1FSV.TabIndex = 8
        Me.lblT1FSV.Text = "Sviatky"
        Me.lblT1FSV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblT1FPP
        '
        Me.lblT1FPP.BackColor = System.Drawing.Color.White
        Me.lblT1FPP.Location = New System.Drawing.Point(9, 43)
        Me.lblT1FPP.Name = "lblT1FPP"
        Me.lblT1FPP.Size = New System.Drawing.Size(168, 20)
        Me.lblT1FPP.TabIndex = 7
        Me.lblT1FPP.Text = "Dni pracovného pokoja"
        Me.lblT1FPP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdT1FPP
        '
        Me.cmdT1FPP.Image = CType(resources.GetObject("cmdT1FPP.Image"), System.Drawing.Image)
        Me.cmdT1FPP.Location = New System.Drawing.Point(201, 43)
        Me.cmdT1FPP.Name = "cmdT1FPP"
        Me.cmdT1FPP.Size = New System.Drawing.Size(24, 20)
        Me.cmdT1FPP.TabIndex = 0
        '
        'lblT1FPPu
        '
        Me.lblT1FPPu.BackColor = System.Drawing.Color.Black
        Me.lblT1FPPu.Location = New System.Drawing.Point(177, 43)
        Me.lblT1FPPu.Name = "lblT1FPPu"
        Me.lblT1FPPu.Size = New System.Drawing.Size(20, 20)
        Me.lblT1FPPu.TabIndex = 25
        Me.lblT1FPPu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkT1TlacPoznZam
        '
        Me.chkT1TlacPoznZam.Location = New System.Drawing.Point(16, 136)
        Me.chkT1TlacPoznZam.Name = "chkT1TlacPoznZam"
        Me.chkT1TlacPoznZam.Size = New System.Drawing.Size(216, 20)
        Me.chkT1TlacPoznZam.TabIndex = 25
        Me.chkT1TlacPoznZam.Text = "Tlač poznámky zamestnanca"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cboT1FontVelkost)
        Me.GroupBox7.Controls.Add(Me.cboT1FontName)
        Me.GroupBox7.Location = New System.Drawing.Point(48, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(344, 48)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Font"
        '
        'cboT1FontVelkost
        '
        Me.cboT1FontVelkost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboT1FontVelkost.Location = New System.Drawing.Point(288, 16)
        Me.cboT1FontVelkost.Name = "cboT1FontVelkost"
        Me.cboT1FontVelkost.Size = New System.Drawing.Size(48, 21)
        Me.cboT1FontVelkost.TabIndex = 2
        '
        'cboT1FontName
        '
        Me.cboT1FontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboT1FontName.Location = New System.Drawing.Point(40, 16)
        Me.cboT1FontName.MaxDropDownItems = 20
        Me.cboT1FontName.Name = "cboT1FontName"
        Me.cboT1FontName.Size = New System.Drawing.Size(240, 21)
        Me.cboT1FontName.TabIndex = 3
        '
        'TabSubTZ2
        '
        Me.TabSubTZ2.Controls.Add(Me.chkT2TlacSvPp)
        Me.TabSubTZ2.Controls.Add(Me.Label80)
        Me.TabSubTZ2.Controls.Add(Me.gridTlac2)
        Me.TabSubTZ2.Controls.Add(Me.PictureBox1)
        Me.TabSubTZ2.Controls.Add(Me.GroupBox11)
        Me.TabSubTZ2.Controls.Add(Me.GroupBox10)
        Me.TabSubTZ2.Controls.Add(Me.chkT2TlacOsCislo)
        Me.TabSubTZ2.Location = New System.Drawing.Point(4, 22)
        Me.TabSubTZ2.Name = "TabSubTZ2"
        Me.TabSubTZ2.Size = New System.Drawing.Size(746, 505)
        Me.TabSubTZ2.TabIndex = 1
        Me.TabSubTZ2.Text = "Prehľadové zostavy"
        '
        'chkT2TlacSvPp
        '
        Me.chkT2TlacSvPp.Location = New System.Drawing.Point(16, 266)
        Me.chkT2TlacSvPp.Name = "chkT2TlacSvPp"
        Me.chkT2TlacSvPp.Size = New System.Drawing.Size(706, 20)
        Me.chkT2TlacSvPp.TabIndex = 32
        Me.chkT2TlacSvPp.Text = "Tlač odpracovaných hodín počas sviatkov a dní pracovného pokoja (podľa možnosti z" &
    "ostavy)"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(16, 72)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(456, 20)
        Me.Label80.TabIndex = 31
        Me.Label80.Text = "Obmedzený zoznam tlačených prerušení (podľa možnosti zostavy)"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridTlac2
        '
        Me.gridTlac2.AllowGridSorting = True
        Me.gridTlac2.EnableMultiSelection = False
        Me.gridTlac2.GridHeight = 193
        Me.gridTlac2.GridOnly = True
        Me.gridTlac2.Location = New System.Drawing.Point(16, 96)
        Me.gridTlac2.MasterOnly = True
        Me.gridTlac2.Name = "gridTlac2"
        Me.gridTlac2.Size = New System.Drawing.Size(448, 128)
        Me.gridTlac2.TabIndex = 30
        Me.gridTlac2.Tag = Nothing
        Me.gridTlac2.Tag2 = Nothing
        Me.gridTlac2.ZapnutyFilter = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.opT2FontArialNarrow)
        Me.GroupBox11.Controls.Add(Me.opT2FontArial)
        Me.GroupBox11.Location = New System.Drawing.Point(192, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox11.TabIndex = 25
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Font"
        '
        'opT2FontArialNarrow
        '
        Me.opT2FontArialNarrow.Location = New System.Drawing.Point(88, 20)
        Me.opT2FontArialNarrow.Name = "opT2FontArialNarrow"
        Me.opT2FontArialNarrow.Size = New System.Drawing.Size(160, 20)
        Me.opT2FontArialNarrow.TabIndex = 22
        Me.opT2FontArialNarrow.Text = "Arial Narrow (zúžený font)"
        '
        'opT2FontArial
        '
        Me.opT2FontArial.Checked = True
        Me.opT2FontArial.Location = New System.Drawing.Point(16, 20)
        Me.opT2FontArial.Name = "opT2FontArial"
        Me.opT2FontArial.Size = New System.Drawing.Size(80, 20)
        Me.opT2FontArial.TabIndex = 19
        Me.opT2FontArial.TabStop = True
        Me.opT2FontArial.Text = "Arial"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.opT2Pismo6)
        Me.GroupBox10.Controls.Add(Me.opT2Pismo7)
        Me.GroupBox10.Controls.Add(Me.opT2Pismo8)
        Me.GroupBox10.Location = New System.Drawing.Point(464, 16)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(153, 48)
        Me.GroupBox10.TabIndex = 26
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Veľkosť písma"
        '
        'opT2Pismo6
        '
        Me.opT2Pismo6.Location = New System.Drawing.Point(108, 20)
        Me.opT2Pismo6.Name = "opT2Pismo6"
        Me.opT2Pismo6.Size = New System.Drawing.Size(32, 20)
        Me.opT2Pismo6.TabIndex = 23
        Me.opT2Pismo6.Text = "6"
        '
        'opT2Pismo7
        '
        Me.opT2Pismo7.Location = New System.Drawing.Point(60, 20)
        Me.opT2Pismo7.Name = "opT2Pismo7"
        Me.opT2Pismo7.Size = New System.Drawing.Size(32, 20)
        Me.opT2Pismo7.TabIndex = 22
        Me.opT2Pismo7.Text = "7"
        '
        'opT2Pismo8
        '
        Me.opT2Pismo8.Checked = True
        Me.opT2Pismo8.Location = New System.Drawing.Point(12, 20)
        Me.opT2Pismo8.Name = "opT2Pismo8"
        Me.opT2Pismo8.Size = New System.Drawing.Size(32, 20)
        Me.opT2Pismo8.TabIndex = 19
        Me.opT2Pismo8.TabStop = True
        Me.opT2Pismo8.Text = "8"
        '
        'chkT2TlacOsCislo
        '
        Me.chkT2TlacOsCislo.Location = New System.Drawing.Point(16, 240)
        Me.chkT2TlacOsCislo.Name = "chkT2TlacOsCislo"
        Me.chkT2TlacOsCislo.Size = New System.Drawing.Size(432, 20)
        Me.chkT2TlacOsCislo.TabIndex = 27
        Me.chkT2TlacOsCislo.Text = "Tlač osobného čísla zamestnanca"
        '
        'TabEmail
        '
        Me.TabEmail.Controls.Add(Me.TabSubEmail)
        Me.TabEmail.Location = New System.Drawing.Point(4, 58)
        Me.TabEmail.Name = "TabEmail"
        Me.TabEmail.Size = New System.Drawing.Size(775, 550)
        Me.TabEmail.TabIndex = 14
        Me.TabEmail.Text = "E-mail"
        '
        'TabSubEmail
        '
        Me.TabSubEmail.Controls.Add(Me.tabSubEmailLoc)
        Me.TabSubEmail.Controls.Add(Me.tabSubEmailSys)
        Me.TabSubEmail.Controls.Add(Me.tabSubEmailNastav)
        Me.TabSubEmail.Location = New System.Drawing.Point(13, 14)
        Me.TabSubEmail.Name = "TabSubEmail"
        Me.TabSubEmail.SelectedIndex = 0
        Me.TabSubEmail.Size = New System.Drawing.Size(754, 531)
        Me.TabSubEmail.TabIndex = 48
        '
        'tabSubEmailLoc
        '
        Me.tabSubEmailLoc.Controls.Add(Me.GroupBox23)
        Me.tabSubEmailLoc.Controls.Add(Me.eMailOSChyby)
        Me.tabSubEmailLoc.Controls.Add(Me.lblMailPrehPrit)
        Me.tabSubEmailLoc.Controls.Add(Me.Label122)
        Me.tabSubEmailLoc.Controls.Add(Me.eMailPrehPrit)
        Me.tabSubEmailLoc.Controls.Add(Me.eMailPrehNeskPrich)
        Me.tabSubEmailLoc.Controls.Add(Me.Label116)
        Me.tabSubEmailLoc.Location = New System.Drawing.Point(4, 22)
        Me.tabSubEmailLoc.Name = "tabSubEmailLoc"
        Me.tabSubEmailLoc.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSubEmailLoc.Size = New System.Drawing.Size(746, 505)
        Me.tabSubEmailLoc.TabIndex = 0
        Me.tabSubEmailLoc.Text = "Lokálne nastavenie"
        Me.tabSubEmailLoc.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.eMailPortTyp)
        Me.GroupBox23.Controls.Add(Me.chkMailUseSSL)
        Me.GroupBox23.Controls.Add(Me.eMailPort)
        Me.GroupBox23.Controls.Add(Me.Label140)
        Me.GroupBox23.Controls.Add(Me.chkMailOver)
        Me.GroupBox23.Controls.Add(Me.eMailOdos)
        Me.GroupBox23.Controls.Add(Me.lblMailOdos)
        Me.GroupBox23.Controls.Add(Me.eMailSMTP)
        Me.GroupBox23.Controls.Add(Me.lblMailSMTP)
        Me.GroupBox23.Controls.Add(Me.cmdTestMail)
        Me.GroupBox23.Controls.Add(Me.GroupBox24)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(638, 214)
        Me.GroupBox23.TabIndex = 0
        Me.GroupBox23.TabStop = False
        '
        'eMailPortTyp
        '
        Me.eMailPortTyp.Location = New System.Drawing.Point(440, 176)
        Me.eMailPortTyp.Name = "eMailPortTyp"
        Me.eMailPortTyp.Size = New System.Drawing.Size(32, 20)
        Me.eMailPortTyp.TabIndex = 53
        Me.eMailPortTyp.Text = "2"
        '
        'chkMailUseSSL
        '
        Me.chkMailUseSSL.Location = New System.Drawing.Point(320, 176)
        Me.chkMailUseSSL.Name = "chkMailUseSSL"
        Me.chkMailUseSSL.Size = New System.Drawing.Size(96, 24)
        Me.chkMailUseSSL.TabIndex = 52
        Me.chkMailUseSSL.Text = "SSL"
        '
        'eMailPort
        '
        Me.eMailPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailPort.Location = New System.Drawing.Point(208, 176)
        Me.eMailPort.MaxLength = 5
        Me.eMailPort.Name = "eMailPort"
        Me.eMailPort.Size = New System.Drawing.Size(64, 20)
        Me.eMailPort.TabIndex = 50
        '
        'Label140
        '
        Me.Label140.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label140.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label140.Location = New System.Drawing.Point(16, 176)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(144, 20)
        Me.Label140.TabIndex = 51
        Me.Label140.Text = "Port"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMailOver
        '
        Me.chkMailOver.Location = New System.Drawing.Point(224, 75)
        Me.chkMailOver.Name = "chkMailOver"
        Me.chkMailOver.Size = New System.Drawing.Size(192, 24)
        Me.chkMailOver.TabIndex = 49
        Me.chkMailOver.Text = "Server vyžaduje overenie"
        '
        'eMailOdos
        '
        Me.eMailOdos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOdos.Location = New System.Drawing.Point(208, 48)
        Me.eMailOdos.MaxLength = 200
        Me.eMailOdos.Name = "eMailOdos"
        Me.eMailOdos.Size = New System.Drawing.Size(272, 20)
        Me.eMailOdos.TabIndex = 40
        '
        'lblMailOdos
        '
        Me.lblMailOdos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailOdos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailOdos.Location = New System.Drawing.Point(16, 48)
        Me.lblMailOdos.Name = "lblMailOdos"
        Me.lblMailOdos.Size = New System.Drawing.Size(144, 20)
        Me.lblMailOdos.TabIndex = 41
        Me.lblMailOdos.Text = "Adresa odosielanej pošty"
        Me.lblMailOdos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailSMTP
        '
        Me.eMailSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSMTP.Location = New System.Drawing.Point(208, 24)
        Me.eMailSMTP.MaxLength = 200
        Me.eMailSMTP.Name = "eMailSMTP"
        Me.eMailSMTP.Size = New System.Drawing.Size(272, 20)
        Me.eMailSMTP.TabIndex = 38
        '
        'lblMailSMTP
        '
        Me.lblMailSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailSMTP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailSMTP.Location = New System.Drawing.Point(16, 24)
        Me.lblMailSMTP.Name = "lblMailSMTP"
        Me.lblMailSMTP.Size = New System.Drawing.Size(144, 20)
        Me.lblMailSMTP.TabIndex = 39
        Me.lblMailSMTP.Text = "SMTP Server"
        Me.lblMailSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTestMail
        '
        Me.cmdTestMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestMail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTestMail.Location = New System.Drawing.Point(488, 24)
        Me.cmdTestMail.Name = "cmdTestMail"
        Me.cmdTestMail.Size = New System.Drawing.Size(112, 44)
        Me.cmdTestMail.TabIndex = 37
        Me.cmdTestMail.TabStop = False
        Me.cmdTestMail.Text = "Skúšobné odoslanie e-mailu"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.eMailOverKonto)
        Me.GroupBox24.Controls.Add(Me.eMailOverPwd)
        Me.GroupBox24.Controls.Add(Me.Label51)
        Me.GroupBox24.Controls.Add(Me.Label52)
        Me.GroupBox24.Location = New System.Drawing.Point(208, 80)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(296, 88)
        Me.GroupBox24.TabIndex = 48
        Me.GroupBox24.TabStop = False
        '
        'eMailOverKonto
        '
        Me.eMailOverKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOverKonto.Location = New System.Drawing.Point(96, 24)
        Me.eMailOverKonto.MaxLength = 200
        Me.eMailOverKonto.Name = "eMailOverKonto"
        Me.eMailOverKonto.Size = New System.Drawing.Size(160, 20)
        Me.eMailOverKonto.TabIndex = 44
        '
        'eMailOverPwd
        '
        Me.eMailOverPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOverPwd.Location = New System.Drawing.Point(96, 48)
        Me.eMailOverPwd.MaxLength = 200
        Me.eMailOverPwd.Name = "eMailOverPwd"
        Me.eMailOverPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eMailOverPwd.Size = New System.Drawing.Size(160, 20)
        Me.eMailOverPwd.TabIndex = 46
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(16, 24)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(144, 20)
        Me.Label51.TabIndex = 45
        Me.Label51.Text = "Názov konta"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(16, 48)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(144, 20)
        Me.Label52.TabIndex = 47
        Me.Label52.Text = "Heslo"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailOSChyby
        '
        Me.eMailOSChyby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailOSChyby.Location = New System.Drawing.Point(342, 276)
        Me.eMailOSChyby.MaxLength = 200
        Me.eMailOSChyby.Name = "eMailOSChyby"
        Me.eMailOSChyby.Size = New System.Drawing.Size(296, 20)
        Me.eMailOSChyby.TabIndex = 46
        '
        'lblMailPrehPrit
        '
        Me.lblMailPrehPrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailPrehPrit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailPrehPrit.Location = New System.Drawing.Point(6, 228)
        Me.lblMailPrehPrit.Name = "lblMailPrehPrit"
        Me.lblMailPrehPrit.Size = New System.Drawing.Size(248, 20)
        Me.lblMailPrehPrit.TabIndex = 43
        Me.lblMailPrehPrit.Text = "Adresa pre odosielanie prehľadu prítomnosti"
        Me.lblMailPrehPrit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label122
        '
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label122.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label122.Location = New System.Drawing.Point(6, 276)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(304, 20)
        Me.Label122.TabIndex = 47
        Me.Label122.Text = "Adresa pre odosielanie chýb stravovacieho systému"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailPrehPrit
        '
        Me.eMailPrehPrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailPrehPrit.Location = New System.Drawing.Point(342, 228)
        Me.eMailPrehPrit.MaxLength = 200
        Me.eMailPrehPrit.Name = "eMailPrehPrit"
        Me.eMailPrehPrit.Size = New System.Drawing.Size(296, 20)
        Me.eMailPrehPrit.TabIndex = 42
        '
        'eMailPrehNeskPrich
        '
        Me.eMailPrehNeskPrich.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailPrehNeskPrich.Location = New System.Drawing.Point(342, 252)
        Me.eMailPrehNeskPrich.MaxLength = 200
        Me.eMailPrehNeskPrich.Name = "eMailPrehNeskPrich"
        Me.eMailPrehNeskPrich.Size = New System.Drawing.Size(296, 20)
        Me.eMailPrehNeskPrich.TabIndex = 44
        '
        'Label116
        '
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label116.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label116.Location = New System.Drawing.Point(6, 252)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(304, 20)
        Me.Label116.TabIndex = 45
        Me.Label116.Text = "Adresa pre odosielanie prehľadu neskorých príchodov"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSubEmailSys
        '
        Me.tabSubEmailSys.Controls.Add(Me.GroupBox41)
        Me.tabSubEmailSys.Location = New System.Drawing.Point(4, 22)
        Me.tabSubEmailSys.Name = "tabSubEmailSys"
        Me.tabSubEmailSys.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSubEmailSys.Size = New System.Drawing.Size(746, 505)
        Me.tabSubEmailSys.TabIndex = 1
        Me.tabSubEmailSys.Text = "Globálne nastavenie"
        Me.tabSubEmailSys.UseVisualStyleBackColor = True
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.Label179)
        Me.GroupBox41.Controls.Add(Me.opMailSysTypNetMail)
        Me.GroupBox41.Controls.Add(Me.opMailSysTypWebMail)
        Me.GroupBox41.Controls.Add(Me.chkMailSysUseSSL)
        Me.GroupBox41.Controls.Add(Me.eMailSysPort)
        Me.GroupBox41.Controls.Add(Me.Label172)
        Me.GroupBox41.Controls.Add(Me.chkMailSysOver)
        Me.GroupBox41.Controls.Add(Me.eMailSysOdos)
        Me.GroupBox41.Controls.Add(Me.lblMailSysOdos)
        Me.GroupBox41.Controls.Add(Me.eMailSysSMTP)
        Me.GroupBox41.Controls.Add(Me.lblMailSysSMTP)
        Me.GroupBox41.Controls.Add(Me.cmdTestMailSys)
        Me.GroupBox41.Controls.Add(Me.GroupBox42)
        Me.GroupBox41.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(638, 249)
        Me.GroupBox41.TabIndex = 1
        Me.GroupBox41.TabStop = False
        '
        'Label179
        '
        Me.Label179.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label179.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label179.Location = New System.Drawing.Point(16, 213)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(144, 20)
        Me.Label179.TabIndex = 55
        Me.Label179.Text = "Spôsob odosielania"
        Me.Label179.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opMailSysTypNetMail
        '
        Me.opMailSysTypNetMail.AutoSize = True
        Me.opMailSysTypNetMail.Location = New System.Drawing.Point(281, 216)
        Me.opMailSysTypNetMail.Name = "opMailSysTypNetMail"
        Me.opMailSysTypNetMail.Size = New System.Drawing.Size(52, 17)
        Me.opMailSysTypNetMail.TabIndex = 54
        Me.opMailSysTypNetMail.Text = "NMail"
        Me.opMailSysTypNetMail.UseVisualStyleBackColor = True
        '
        'opMailSysTypWebMail
        '
        Me.opMailSysTypWebMail.AutoSize = True
        Me.opMailSysTypWebMail.Checked = True
        Me.opMailSysTypWebMail.Location = New System.Drawing.Point(208, 216)
        Me.opMailSysTypWebMail.Name = "opMailSysTypWebMail"
        Me.opMailSysTypWebMail.Size = New System.Drawing.Size(55, 17)
        Me.opMailSysTypWebMail.TabIndex = 53
        Me.opMailSysTypWebMail.TabStop = True
        Me.opMailSysTypWebMail.Text = "WMail"
        Me.opMailSysTypWebMail.UseVisualStyleBackColor = True
        '
        'chkMailSysUseSSL
        '
        Me.chkMailSysUseSSL.Location = New System.Drawing.Point(320, 176)
        Me.chkMailSysUseSSL.Name = "chkMailSysUseSSL"
        Me.chkMailSysUseSSL.Size = New System.Drawing.Size(96, 24)
        Me.chkMailSysUseSSL.TabIndex = 52
        Me.chkMailSysUseSSL.Text = "SSL"
        '
        'eMailSysPort
        '
        Me.eMailSysPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSysPort.Location = New System.Drawing.Point(208, 176)
        Me.eMailSysPort.MaxLength = 5
        Me.eMailSysPort.Name = "eMailSysPort"
        Me.eMailSysPort.Size = New System.Drawing.Size(64, 20)
        Me.eMailSysPort.TabIndex = 50
        '
        'Label172
        '
        Me.Label172.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label172.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label172.Location = New System.Drawing.Point(16, 176)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(144, 20)
        Me.Label172.TabIndex = 51
        Me.Label172.Text = "Port"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMailSysOver
        '
        Me.chkMailSysOver.Location = New System.Drawing.Point(224, 75)
        Me.chkMailSysOver.Name = "chkMailSysOver"
        Me.chkMailSysOver.Size = New System.Drawing.Size(192, 24)
        Me.chkMailSysOver.TabIndex = 49
        Me.chkMailSysOver.Text = "Server vyžaduje overenie"
        '
        'eMailSysOdos
        '
        Me.eMailSysOdos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSysOdos.Location = New System.Drawing.Point(208, 48)
        Me.eMailSysOdos.MaxLength = 200
        Me.eMailSysOdos.Name = "eMailSysOdos"
        Me.eMailSysOdos.Size = New System.Drawing.Size(272, 20)
        Me.eMailSysOdos.TabIndex = 40
        '
        'lblMailSysOdos
        '
        Me.lblMailSysOdos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailSysOdos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailSysOdos.Location = New System.Drawing.Point(16, 48)
        Me.lblMailSysOdos.Name = "lblMailSysOdos"
        Me.lblMailSysOdos.Size = New System.Drawing.Size(144, 20)
        Me.lblMailSysOdos.TabIndex = 41
        Me.lblMailSysOdos.Text = "Adresa odosielanej pošty"
        Me.lblMailSysOdos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eMailSysSMTP
        '
        Me.eMailSysSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSysSMTP.Location = New System.Drawing.Point(208, 24)
        Me.eMailSysSMTP.MaxLength = 200
        Me.eMailSysSMTP.Name = "eMailSysSMTP"
        Me.eMailSysSMTP.Size = New System.Drawing.Size(272, 20)
        Me.eMailSysSMTP.TabIndex = 38
        '
        'lblMailSysSMTP
        '
        Me.lblMailSysSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMailSysSMTP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMailSysSMTP.Location = New System.Drawing.Point(16, 24)
        Me.lblMailSysSMTP.Name = "lblMailSysSMTP"
        Me.lblMailSysSMTP.Size = New System.Drawing.Size(144, 20)
        Me.lblMailSysSMTP.TabIndex = 39
        Me.lblMailSysSMTP.Text = "SMTP Server"
        Me.lblMailSysSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTestMailSys
        '
        Me.cmdTestMailSys.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestMailSys.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTestMailSys.Location = New System.Drawing.Point(488, 24)
        Me.cmdTestMailSys.Name = "cmdTestMailSys"
        Me.cmdTestMailSys.Size = New System.Drawing.Size(112, 44)
        Me.cmdTestMailSys.TabIndex = 37
        Me.cmdTestMailSys.TabStop = False
        Me.cmdTestMailSys.Text = "Skúšobné odoslanie e-mailu"
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.eMailSysOverKonto)
        Me.GroupBox42.Controls.Add(Me.eMailSysOverPwd)
        Me.GroupBox42.Controls.Add(Me.Label175)
        Me.GroupBox42.Controls.Add(Me.Label176)
        Me.GroupBox42.Location = New System.Drawing.Point(208, 80)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(296, 88)
        Me.GroupBox42.TabIndex = 48
        Me.GroupBox42.TabStop = False
        '
        'eMailSysOverKonto
        '
        Me.eMailSysOverKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSysOverKonto.Location = New System.Drawing.Point(96, 24)
        Me.eMailSysOverKonto.MaxLength = 200
        Me.eMailSysOverKonto.Name = "eMailSysOverKonto"
        Me.eMailSysOverKonto.Size = New System.Drawing.Size(160, 20)
        Me.eMailSysOverKonto.TabIndex = 44
        '
        'eMailSysOverPwd
        '
        Me.eMailSysOverPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMailSysOverPwd.Location = New System.Drawing.Point(96, 48)
        Me.eMailSysOverPwd.MaxLength = 200
        Me.eMailSysOverPwd.Name = "eMailSysOverPwd"
        Me.eMailSysOverPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eMailSysOverPwd.Size = New System.Drawing.Size(160, 20)
        Me.eMailSysOverPwd.TabIndex = 46
        '
        'Label175
        '
        Me.Label175.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label175.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label175.Location = New System.Drawing.Point(16, 24)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(144, 20)
        Me.Label175.TabIndex = 45
        Me.Label175.Text = "Názov konta"
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label176
        '
        Me.Label176.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label176.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label176.Location = New System.Drawing.Point(16, 48)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(144, 20)
        Me.Label176.TabIndex = 47
        Me.Label176.Text = "Heslo"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSubEmailNastav
        '
        Me.tabSubEmailNastav.Controls.Add(Me.GroupBox43)
        Me.tabSubEmailNastav.Location = New System.Drawing.Point(4, 22)
        Me.tabSubEmailNastav.Name = "tabSubEmailNastav"
        Me.tabSubEmailNastav.Size = New System.Drawing.Size(746, 505)
        Me.tabSubEmailNastav.TabIndex = 2
        Me.tabSubEmailNastav.Text = "Nastavenia odosielania"
        Me.tabSubEmailNastav.UseVisualStyleBackColor = True
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.Label173)
        Me.GroupBox43.Controls.Add(Me.eNotifPrerSchval)
        Me.GroupBox43.Controls.Add(Me.eNotifPrerZiad)
        Me.GroupBox43.Controls.Add(Me.Label178)
        Me.GroupBox43.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(722, 146)
        Me.GroupBox43.TabIndex = 27
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "Elektronické schvaľovanie opráv dochádzky"
        '
        'Label173
        '
        Me.Label173.Location = New System.Drawing.Point(16, 80)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(336, 32)
        Me.Label173.TabIndex = 29
        Me.Label173.Text = "Notifikované prerušenia zamestnancovi pri schválení nadriadeným zamestnancom"
        Me.Label173.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNotifPrerSchval
        '
        Me.eNotifPrerSchval.AcceptableChars = Nothing
        Me.eNotifPrerSchval.Caption = ""
        Me.eNotifPrerSchval.DecimalPlaces = 0
        Me.eNotifPrerSchval.EnableEdit = True
        Me.eNotifPrerSchval.EnableNegativeValue = False
        Me.eNotifPrerSchval.IntPlaces = 0
        Me.eNotifPrerSchval.KeepEnabledSelectBox = False
        Me.eNotifPrerSchval.KodDouble = 0.0R
        Me.eNotifPrerSchval.KodInt1 = 0
        Me.eNotifPrerSchval.KodInt2 = 0
        Me.eNotifPrerSchval.KodString1 = Nothing
        Me.eNotifPrerSchval.KodString2 = Nothing
        Me.eNotifPrerSchval.Location = New System.Drawing.Point(358, 86)
        Me.eNotifPrerSchval.MultiLine = False
        Me.eNotifPrerSchval.Name = "eNotifPrerSchval"
        Me.eNotifPrerSchval.NumericValue = False
        Me.eNotifPrerSchval.Size = New System.Drawing.Size(304, 24)
        Me.eNotifPrerSchval.TabIndex = 28
        Me.eNotifPrerSchval.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNotifPrerSchval.tbText = ""
        Me.eNotifPrerSchval.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNotifPrerSchval.TextBoxMaxLength = 50
        Me.eNotifPrerSchval.TextBoxWidth = 0
        Me.eNotifPrerSchval.TypeCombo = False
        Me.eNotifPrerSchval.Upper1Char = False
        Me.eNotifPrerSchval.UpperChars = False
        Me.eNotifPrerSchval.VisibleCaption = False
    End Sub

#End Region

End Class
