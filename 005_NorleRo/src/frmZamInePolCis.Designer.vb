Partial Class frmZamInePolCis
	Inherits System.Windows.Forms.Form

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

	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents mnuPomoc As CAMenuItem
	Friend WithEvents lblNazov As System.Windows.Forms.Label
	Friend WithEvents lblKod1 As System.Windows.Forms.Label
	Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
	Friend WithEvents mnuNovyKopiou As CAMenuItem
	Friend WithEvents mnuExpExcel As CAMenuItem
	Friend WithEvents lblPoznamka As System.Windows.Forms.Label
	Friend WithEvents MenuItem4 As CAMenuItem
	Friend WithEvents mnuObnovit As CAMenuItem
	Friend WithEvents mnuUdaje As CAMenuItem
	Friend WithEvents mnuMoznosti As CAMenuItem
	Friend WithEvents eZamInePolKod As ControlLib.netEditBox
	Friend WithEvents eZamInePolText As ControlLib.netEditBox
	Friend WithEvents eZamInePolPozn As ControlLib.netEditBox
	Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
	Friend WithEvents eZamInePolTextHodn As ControlLib.netEditBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents eZamInePolRiadok As ControlLib.netEditBox
	Friend WithEvents eZamInePolStlpec As ControlLib.netEditBox
	Friend WithEvents lblStlpec As System.Windows.Forms.Label
	Friend WithEvents eZamInePolSirka As ControlLib.netEditBox
	Friend WithEvents lblSirka As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lblKod As System.Windows.Forms.Label
	Friend WithEvents eZamInePolVyska As ControlLib.netEditBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents eZamIneSkupKodZoznam As ControlLib.netEditBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents chkUtaj As ControlLib.netCheckBox
	Friend WithEvents imgLock As System.Windows.Forms.ImageList
	Friend WithEvents chkCiselnik As ControlLib.netCheckBox
	Friend WithEvents gridCis As ControlLib.netBrowseDet
	Friend WithEvents lblRiadok As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamInePolCis))
		Me.lblNazov = New System.Windows.Forms.Label()
		Me.lblKod1 = New System.Windows.Forms.Label()
		Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
		Me.lblPoznamka = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.lblRiadok = New System.Windows.Forms.Label()
		Me.lblStlpec = New System.Windows.Forms.Label()
		Me.lblSirka = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.lblKod = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.eZamInePolVyska = New ControlLib.netEditBox()
		Me.eZamInePolSirka = New ControlLib.netEditBox()
		Me.eZamInePolStlpec = New ControlLib.netEditBox()
		Me.eZamInePolRiadok = New ControlLib.netEditBox()
		Me.eZamInePolTextHodn = New ControlLib.netEditBox()
		Me.eZamInePolPozn = New ControlLib.netEditBox()
		Me.eZamInePolText = New ControlLib.netEditBox()
		Me.eZamInePolKod = New ControlLib.netEditBox()
		Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
		Me.mnuImport = New System.Windows.Forms.MenuItem()
		Me.eZamIneSkupKodZoznam = New ControlLib.netEditBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.chkUtaj = New ControlLib.netCheckBox()
		Me.imgLock = New System.Windows.Forms.ImageList(Me.components)
		Me.chkCiselnik = New ControlLib.netCheckBox()
		Me.gridCis = New ControlLib.netBrowseDet()
		Me.mnuUdaje = New NorleRo.CAMenuItem()
		Me.mnuMoznosti = New NorleRo.CAMenuItem()
		Me.mnuPomoc = New NorleRo.CAMenuItem()
		Me.mnuObnovit = New NorleRo.CAMenuItem()
		Me.MenuItem4 = New NorleRo.CAMenuItem()
		Me.mnuExpExcel = New NorleRo.CAMenuItem()
		Me.mnuNovyKopiou = New NorleRo.CAMenuItem()
		Me.SuspendLayout()
		'
		'lblNazov
		'
		Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblNazov.Location = New System.Drawing.Point(20, 244)
		Me.lblNazov.Name = "lblNazov"
		Me.lblNazov.Size = New System.Drawing.Size(71, 20)
		Me.lblNazov.TabIndex = 4
		Me.lblNazov.Text = "Názov"
		Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblKod1
		'
		Me.lblKod1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblKod1.Location = New System.Drawing.Point(20, 220)
		Me.lblKod1.Name = "lblKod1"
		Me.lblKod1.Size = New System.Drawing.Size(117, 20)
		Me.lblKod1.TabIndex = 3
		Me.lblKod1.Text = "Kód"
		Me.lblKod1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
		'
		'lblPoznamka
		'
		Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblPoznamka.Location = New System.Drawing.Point(20, 294)
		Me.lblPoznamka.Name = "lblPoznamka"
		Me.lblPoznamka.Size = New System.Drawing.Size(132, 20)
		Me.lblPoznamka.TabIndex = 6
		Me.lblPoznamka.Text = "Bublinová nápoveda"
		Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label3
		'
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label3.Location = New System.Drawing.Point(519, 244)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(117, 20)
		Me.Label3.TabIndex = 218
		Me.Label3.Text = "Text za hodnotou"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblRiadok
		'
		Me.lblRiadok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblRiadok.Location = New System.Drawing.Point(20, 268)
		Me.lblRiadok.Name = "lblRiadok"
		Me.lblRiadok.Size = New System.Drawing.Size(132, 20)
		Me.lblRiadok.TabIndex = 220
		Me.lblRiadok.Text = "Riadok"
		Me.lblRiadok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblStlpec
		'
		Me.lblStlpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblStlpec.Location = New System.Drawing.Point(218, 268)
		Me.lblStlpec.Name = "lblStlpec"
		Me.lblStlpec.Size = New System.Drawing.Size(132, 20)
		Me.lblStlpec.TabIndex = 222
		Me.lblStlpec.Text = "Stĺpec"
		Me.lblStlpec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblSirka
		'
		Me.lblSirka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblSirka.Location = New System.Drawing.Point(345, 268)
		Me.lblSirka.Name = "lblSirka"
		Me.lblSirka.Size = New System.Drawing.Size(51, 20)
		Me.lblSirka.TabIndex = 224
		Me.lblSirka.Text = "Šírka"
		Me.lblSirka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label4.Location = New System.Drawing.Point(20, 261)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(132, 20)
		Me.Label4.TabIndex = 220
		Me.Label4.Text = "Riadok"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label1.Location = New System.Drawing.Point(20, 290)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(132, 20)
		Me.Label1.TabIndex = 222
		Me.Label1.Text = "Stĺpec"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label2.Location = New System.Drawing.Point(20, 320)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(132, 20)
		Me.Label2.TabIndex = 224
		Me.Label2.Text = "Šírka"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblKod
		'
		Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblKod.Location = New System.Drawing.Point(20, 211)
		Me.lblKod.Name = "lblKod"
		Me.lblKod.Size = New System.Drawing.Size(117, 20)
		Me.lblKod.TabIndex = 3
		Me.lblKod.Text = "Kód"
		Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label5
		'
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label5.Location = New System.Drawing.Point(481, 268)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(132, 20)
		Me.Label5.TabIndex = 226
		Me.Label5.Text = "Výška"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'eZamInePolVyska
		'
		Me.eZamInePolVyska.Caption = ""
		Me.eZamInePolVyska.DecimalPlaces = 0
		Me.eZamInePolVyska.EnableEdit = False
		Me.eZamInePolVyska.EnableNegativeValue = False
		Me.eZamInePolVyska.IntPlaces = 3
		Me.eZamInePolVyska.KeepEnabledSelectBox = False
		Me.eZamInePolVyska.KodDouble = 0.0R
		Me.eZamInePolVyska.KodInt1 = 0
		Me.eZamInePolVyska.KodInt2 = 0
		Me.eZamInePolVyska.KodString1 = Nothing
		Me.eZamInePolVyska.KodString2 = Nothing
		Me.eZamInePolVyska.Location = New System.Drawing.Point(523, 268)
		Me.eZamInePolVyska.MultiLine = False
		Me.eZamInePolVyska.Name = "eZamInePolVyska"
		Me.eZamInePolVyska.NumericValue = True
		Me.eZamInePolVyska.Size = New System.Drawing.Size(41, 20)
		Me.eZamInePolVyska.TabIndex = 5
		Me.eZamInePolVyska.TabStop = False
		Me.eZamInePolVyska.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolVyska.tbText = ""
		Me.eZamInePolVyska.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolVyska.TextBoxMaxLength = 8
		Me.eZamInePolVyska.TextBoxWidth = 0
		Me.eZamInePolVyska.TypeCombo = False
		Me.eZamInePolVyska.Upper1Char = False
		Me.eZamInePolVyska.UpperChars = False
		Me.eZamInePolVyska.VisibleCaption = False
		Me.eZamInePolVyska.VisibleSelectBox = False
		'
		'eZamInePolSirka
		'
		Me.eZamInePolSirka.Caption = ""
		Me.eZamInePolSirka.DecimalPlaces = 0
		Me.eZamInePolSirka.EnableEdit = False
		Me.eZamInePolSirka.EnableNegativeValue = False
		Me.eZamInePolSirka.IntPlaces = 3
		Me.eZamInePolSirka.KeepEnabledSelectBox = False
		Me.eZamInePolSirka.KodDouble = 0.0R
		Me.eZamInePolSirka.KodInt1 = 0
		Me.eZamInePolSirka.KodInt2 = 0
		Me.eZamInePolSirka.KodString1 = Nothing
		Me.eZamInePolSirka.KodString2 = Nothing
		Me.eZamInePolSirka.Location = New System.Drawing.Point(390, 268)
		Me.eZamInePolSirka.MultiLine = False
		Me.eZamInePolSirka.Name = "eZamInePolSirka"
		Me.eZamInePolSirka.NumericValue = True
		Me.eZamInePolSirka.Size = New System.Drawing.Size(41, 20)
		Me.eZamInePolSirka.TabIndex = 4
		Me.eZamInePolSirka.TabStop = False
		Me.eZamInePolSirka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolSirka.tbText = ""
		Me.eZamInePolSirka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolSirka.TextBoxMaxLength = 8
		Me.eZamInePolSirka.TextBoxWidth = 0
		Me.eZamInePolSirka.TypeCombo = False
		Me.eZamInePolSirka.Upper1Char = False
		Me.eZamInePolSirka.UpperChars = False
		Me.eZamInePolSirka.VisibleCaption = False
		Me.eZamInePolSirka.VisibleSelectBox = False
		'
		'eZamInePolStlpec
		'
		Me.eZamInePolStlpec.Caption = ""
		Me.eZamInePolStlpec.DecimalPlaces = 0
		Me.eZamInePolStlpec.EnableEdit = False
		Me.eZamInePolStlpec.EnableNegativeValue = False
		Me.eZamInePolStlpec.IntPlaces = 1
		Me.eZamInePolStlpec.KeepEnabledSelectBox = False
		Me.eZamInePolStlpec.KodDouble = 0.0R
		Me.eZamInePolStlpec.KodInt1 = 0
		Me.eZamInePolStlpec.KodInt2 = 0
		Me.eZamInePolStlpec.KodString1 = Nothing
		Me.eZamInePolStlpec.KodString2 = Nothing
		Me.eZamInePolStlpec.Location = New System.Drawing.Point(272, 268)
		Me.eZamInePolStlpec.MultiLine = False
		Me.eZamInePolStlpec.Name = "eZamInePolStlpec"
		Me.eZamInePolStlpec.NumericValue = True
		Me.eZamInePolStlpec.Size = New System.Drawing.Size(28, 20)
		Me.eZamInePolStlpec.TabIndex = 3
		Me.eZamInePolStlpec.TabStop = False
		Me.eZamInePolStlpec.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolStlpec.tbText = ""
		Me.eZamInePolStlpec.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolStlpec.TextBoxMaxLength = 8
		Me.eZamInePolStlpec.TextBoxWidth = 0
		Me.eZamInePolStlpec.TypeCombo = False
		Me.eZamInePolStlpec.Upper1Char = False
		Me.eZamInePolStlpec.UpperChars = False
		Me.eZamInePolStlpec.VisibleCaption = False
		Me.eZamInePolStlpec.VisibleSelectBox = False
		'
		'eZamInePolRiadok
		'
		Me.eZamInePolRiadok.Caption = ""
		Me.eZamInePolRiadok.DecimalPlaces = 0
		Me.eZamInePolRiadok.EnableEdit = False
		Me.eZamInePolRiadok.EnableNegativeValue = False
		Me.eZamInePolRiadok.IntPlaces = 2
		Me.eZamInePolRiadok.KeepEnabledSelectBox = False
		Me.eZamInePolRiadok.KodDouble = 0.0R
		Me.eZamInePolRiadok.KodInt1 = 0
		Me.eZamInePolRiadok.KodInt2 = 0
		Me.eZamInePolRiadok.KodString1 = Nothing
		Me.eZamInePolRiadok.KodString2 = Nothing
		Me.eZamInePolRiadok.Location = New System.Drawing.Point(158, 268)
		Me.eZamInePolRiadok.MultiLine = False
		Me.eZamInePolRiadok.Name = "eZamInePolRiadok"
		Me.eZamInePolRiadok.NumericValue = True
		Me.eZamInePolRiadok.Size = New System.Drawing.Size(28, 20)
		Me.eZamInePolRiadok.TabIndex = 2
		Me.eZamInePolRiadok.TabStop = False
		Me.eZamInePolRiadok.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolRiadok.tbText = ""
		Me.eZamInePolRiadok.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolRiadok.TextBoxMaxLength = 8
		Me.eZamInePolRiadok.TextBoxWidth = 0
		Me.eZamInePolRiadok.TypeCombo = False
		Me.eZamInePolRiadok.Upper1Char = False
		Me.eZamInePolRiadok.UpperChars = False
		Me.eZamInePolRiadok.VisibleCaption = False
		Me.eZamInePolRiadok.VisibleSelectBox = False
		'
		'eZamInePolTextHodn
		'
		Me.eZamInePolTextHodn.Caption = ""
		Me.eZamInePolTextHodn.DecimalPlaces = 0
		Me.eZamInePolTextHodn.EnableEdit = False
		Me.eZamInePolTextHodn.EnableNegativeValue = False
		Me.eZamInePolTextHodn.IntPlaces = 0
		Me.eZamInePolTextHodn.KeepEnabledSelectBox = False
		Me.eZamInePolTextHodn.KodDouble = 0.0R
		Me.eZamInePolTextHodn.KodInt1 = 0
		Me.eZamInePolTextHodn.KodInt2 = 0
		Me.eZamInePolTextHodn.KodString1 = Nothing
		Me.eZamInePolTextHodn.KodString2 = Nothing
		Me.eZamInePolTextHodn.Location = New System.Drawing.Point(657, 244)
		Me.eZamInePolTextHodn.MultiLine = False
		Me.eZamInePolTextHodn.Name = "eZamInePolTextHodn"
		Me.eZamInePolTextHodn.NumericValue = False
		Me.eZamInePolTextHodn.Size = New System.Drawing.Size(96, 20)
		Me.eZamInePolTextHodn.TabIndex = 6
		Me.eZamInePolTextHodn.TabStop = False
		Me.eZamInePolTextHodn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolTextHodn.tbText = ""
		Me.eZamInePolTextHodn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolTextHodn.TextBoxMaxLength = 15
		Me.eZamInePolTextHodn.TextBoxWidth = 0
		Me.eZamInePolTextHodn.TypeCombo = False
		Me.eZamInePolTextHodn.Upper1Char = False
		Me.eZamInePolTextHodn.UpperChars = False
		Me.eZamInePolTextHodn.VisibleCaption = False
		Me.eZamInePolTextHodn.VisibleSelectBox = False
		'
		'eZamInePolPozn
		'
		Me.eZamInePolPozn.AutoScroll = True
		Me.eZamInePolPozn.Caption = ""
		Me.eZamInePolPozn.DecimalPlaces = 0
		Me.eZamInePolPozn.EnableEdit = False
		Me.eZamInePolPozn.EnableNegativeValue = False
		Me.eZamInePolPozn.IntPlaces = 0
		Me.eZamInePolPozn.KeepEnabledSelectBox = False
		Me.eZamInePolPozn.KodDouble = 0.0R
		Me.eZamInePolPozn.KodInt1 = 0
		Me.eZamInePolPozn.KodInt2 = 0
		Me.eZamInePolPozn.KodString1 = Nothing
		Me.eZamInePolPozn.KodString2 = Nothing
		Me.eZamInePolPozn.Location = New System.Drawing.Point(158, 294)
		Me.eZamInePolPozn.MultiLine = True
		Me.eZamInePolPozn.Name = "eZamInePolPozn"
		Me.eZamInePolPozn.NumericValue = False
		Me.eZamInePolPozn.Size = New System.Drawing.Size(595, 38)
		Me.eZamInePolPozn.TabIndex = 7
		Me.eZamInePolPozn.TabStop = False
		Me.eZamInePolPozn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolPozn.tbText = ""
		Me.eZamInePolPozn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolPozn.TextBoxMaxLength = 500
		Me.eZamInePolPozn.TextBoxWidth = 0
		Me.eZamInePolPozn.TypeCombo = False
		Me.eZamInePolPozn.Upper1Char = False
		Me.eZamInePolPozn.UpperChars = False
		Me.eZamInePolPozn.VisibleCaption = False
		Me.eZamInePolPozn.VisibleSelectBox = False
		'
		'eZamInePolText
		'
		Me.eZamInePolText.AutoScroll = True
		Me.eZamInePolText.Caption = ""
		Me.eZamInePolText.DecimalPlaces = 0
		Me.eZamInePolText.EnableEdit = False
		Me.eZamInePolText.EnableNegativeValue = False
		Me.eZamInePolText.IntPlaces = 0
		Me.eZamInePolText.KeepEnabledSelectBox = False
		Me.eZamInePolText.KodDouble = 0.0R
		Me.eZamInePolText.KodInt1 = 0
		Me.eZamInePolText.KodInt2 = 0
		Me.eZamInePolText.KodString1 = Nothing
		Me.eZamInePolText.KodString2 = Nothing
		Me.eZamInePolText.Location = New System.Drawing.Point(158, 244)
		Me.eZamInePolText.MultiLine = False
		Me.eZamInePolText.Name = "eZamInePolText"
		Me.eZamInePolText.NumericValue = False
		Me.eZamInePolText.Size = New System.Drawing.Size(273, 20)
		Me.eZamInePolText.TabIndex = 1
		Me.eZamInePolText.TabStop = False
		Me.eZamInePolText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolText.tbText = " "
		Me.eZamInePolText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolText.TextBoxMaxLength = 200
		Me.eZamInePolText.TextBoxWidth = 0
		Me.eZamInePolText.TypeCombo = False
		Me.eZamInePolText.Upper1Char = False
		Me.eZamInePolText.UpperChars = False
		Me.eZamInePolText.VisibleCaption = False
		Me.eZamInePolText.VisibleSelectBox = False
		'
		'eZamInePolKod
		'
		Me.eZamInePolKod.Caption = ""
		Me.eZamInePolKod.DecimalPlaces = 0
		Me.eZamInePolKod.EnableEdit = False
		Me.eZamInePolKod.EnableNegativeValue = False
		Me.eZamInePolKod.IntPlaces = 0
		Me.eZamInePolKod.KeepEnabledSelectBox = False
		Me.eZamInePolKod.KodDouble = 0.0R
		Me.eZamInePolKod.KodInt1 = 0
		Me.eZamInePolKod.KodInt2 = 0
		Me.eZamInePolKod.KodString1 = Nothing
		Me.eZamInePolKod.KodString2 = Nothing
		Me.eZamInePolKod.Location = New System.Drawing.Point(158, 220)
		Me.eZamInePolKod.MultiLine = False
		Me.eZamInePolKod.Name = "eZamInePolKod"
		Me.eZamInePolKod.NumericValue = False
		Me.eZamInePolKod.Size = New System.Drawing.Size(96, 20)
		Me.eZamInePolKod.TabIndex = 0
		Me.eZamInePolKod.TabStop = False
		Me.eZamInePolKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamInePolKod.tbText = " "
		Me.eZamInePolKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamInePolKod.TextBoxMaxLength = 15
		Me.eZamInePolKod.TextBoxWidth = 0
		Me.eZamInePolKod.TypeCombo = False
		Me.eZamInePolKod.Upper1Char = False
		Me.eZamInePolKod.UpperChars = False
		Me.eZamInePolKod.VisibleCaption = False
		Me.eZamInePolKod.VisibleSelectBox = False
		'
		'netBrowseDetail1
		'
		Me.netBrowseDetail1.AllowGridSorting = True
		Me.netBrowseDetail1.EnableMultiSelection = False
		Me.netBrowseDetail1.GridHeight = 193
		Me.netBrowseDetail1.GridOnly = False
		Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
		Me.netBrowseDetail1.MasterOnly = False
		Me.netBrowseDetail1.Name = "netBrowseDetail1"
		Me.netBrowseDetail1.Size = New System.Drawing.Size(865, 542)
		Me.netBrowseDetail1.TabIndex = 0
		Me.netBrowseDetail1.Tag = Nothing
		Me.netBrowseDetail1.Tag2 = Nothing
		Me.netBrowseDetail1.ZapnutyFilter = False
		'
		'mnuImport
		'
		Me.mnuImport.Index = -1
		Me.mnuImport.Text = "Import zo súboru MS Excel"
		'
		'eZamIneSkupKodZoznam
		'
		Me.eZamIneSkupKodZoznam.Caption = ""
		Me.eZamIneSkupKodZoznam.DecimalPlaces = 0
		Me.eZamIneSkupKodZoznam.EnableEdit = False
		Me.eZamIneSkupKodZoznam.EnableNegativeValue = False
		Me.eZamIneSkupKodZoznam.IntPlaces = 0
		Me.eZamIneSkupKodZoznam.KeepEnabledSelectBox = False
		Me.eZamIneSkupKodZoznam.KodDouble = 0.0R
		Me.eZamIneSkupKodZoznam.KodInt1 = 0
		Me.eZamIneSkupKodZoznam.KodInt2 = 0
		Me.eZamIneSkupKodZoznam.KodString1 = Nothing
		Me.eZamIneSkupKodZoznam.KodString2 = Nothing
		Me.eZamIneSkupKodZoznam.Location = New System.Drawing.Point(356, 338)
		Me.eZamIneSkupKodZoznam.MultiLine = False
		Me.eZamIneSkupKodZoznam.Name = "eZamIneSkupKodZoznam"
		Me.eZamIneSkupKodZoznam.NumericValue = False
		Me.eZamIneSkupKodZoznam.Size = New System.Drawing.Size(208, 24)
		Me.eZamIneSkupKodZoznam.TabIndex = 8
		Me.eZamIneSkupKodZoznam.TabStop = False
		Me.eZamIneSkupKodZoznam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.eZamIneSkupKodZoznam.tbText = ""
		Me.eZamIneSkupKodZoznam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.eZamIneSkupKodZoznam.TextBoxMaxLength = 50
		Me.eZamIneSkupKodZoznam.TextBoxWidth = 0
		Me.eZamIneSkupKodZoznam.TypeCombo = False
		Me.eZamIneSkupKodZoznam.Upper1Char = False
		Me.eZamIneSkupKodZoznam.UpperChars = False
		Me.eZamIneSkupKodZoznam.VisibleCaption = False
		Me.eZamIneSkupKodZoznam.VisibleSelectBox = True
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(20, 338)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(330, 20)
		Me.Label6.TabIndex = 228
		Me.Label6.Text = "Obmedzenie len pre skupiny prístupov  (kódy oddelené čiarkami)"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkUtaj
		'
		Me.chkUtaj.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkUtaj.cbChecked = False
		Me.chkUtaj.cbText = "Obmedzený prístup"
		Me.chkUtaj.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkUtaj.EnableEdit = False
		Me.chkUtaj.Location = New System.Drawing.Point(375, 220)
		Me.chkUtaj.Name = "chkUtaj"
		Me.chkUtaj.Size = New System.Drawing.Size(124, 20)
		Me.chkUtaj.TabIndex = 229
		'
		'imgLock
		'
		Me.imgLock.ImageStream = CType(resources.GetObject("imgLock.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgLock.TransparentColor = System.Drawing.Color.Transparent
		Me.imgLock.Images.SetKeyName(0, "Lock-Unlock-icon.png")
		Me.imgLock.Images.SetKeyName(1, "list.png")
		'
		'chkCiselnik
		'
		Me.chkCiselnik.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkCiselnik.cbChecked = False
		Me.chkCiselnik.cbText = "Číselník"
		Me.chkCiselnik.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkCiselnik.EnableEdit = False
		Me.chkCiselnik.Location = New System.Drawing.Point(23, 377)
		Me.chkCiselnik.Name = "chkCiselnik"
		Me.chkCiselnik.Size = New System.Drawing.Size(124, 20)
		Me.chkCiselnik.TabIndex = 230
		'
		'gridCis
		'
		Me.gridCis.AllowGridSorting = True
		Me.gridCis.EnableMultiSelection = False
		Me.gridCis.GridHeight = 193
		Me.gridCis.GridOnly = False
		Me.gridCis.Location = New System.Drawing.Point(153, 377)
		Me.gridCis.MasterOnly = True
		Me.gridCis.Name = "gridCis"
		Me.gridCis.Size = New System.Drawing.Size(509, 161)
		Me.gridCis.TabIndex = 231
		Me.gridCis.Tag = Nothing
		Me.gridCis.Tag2 = Nothing
		Me.gridCis.ZapnutyFilter = False
		'
		'mnuUdaje
		'
		Me.mnuUdaje.Index = 0
		Me.mnuUdaje.NameM = "mnuUdaje"
		Me.mnuUdaje.Text = "Údaje"
		'
		'mnuMoznosti
		'
		Me.mnuMoznosti.Index = 1
		Me.mnuMoznosti.NameM = "MenuItem2"
		Me.mnuMoznosti.Text = "Možnosti"
		'
		'mnuPomoc
		'
		Me.mnuPomoc.Index = 2
		Me.mnuPomoc.NameM = "mnuPomoc"
		Me.mnuPomoc.Text = "Pomoc"
		'
		'mnuObnovit
		'
		Me.mnuObnovit.Index = -1
		Me.mnuObnovit.NameM = "mnuObnovit"
		Me.mnuObnovit.Text = "Obnoviť"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = -1
		Me.MenuItem4.NameM = Nothing
		Me.MenuItem4.Text = "-"
		'
		'mnuExpExcel
		'
		Me.mnuExpExcel.Index = -1
		Me.mnuExpExcel.NameM = "mnuExpExcel"
		Me.mnuExpExcel.Text = "Export do MS Excel"
		'
		'mnuNovyKopiou
		'
		Me.mnuNovyKopiou.Index = -1
		Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
		Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlDel
		Me.mnuNovyKopiou.Text = "Nový kópiou"
		'
		'frmZamInePolCis
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(867, 547)
		Me.Controls.Add(Me.gridCis)
		Me.Controls.Add(Me.chkCiselnik)
		Me.Controls.Add(Me.chkUtaj)
		Me.Controls.Add(Me.eZamIneSkupKodZoznam)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.eZamInePolVyska)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.eZamInePolSirka)
		Me.Controls.Add(Me.lblSirka)
		Me.Controls.Add(Me.eZamInePolStlpec)
		Me.Controls.Add(Me.lblStlpec)
		Me.Controls.Add(Me.eZamInePolRiadok)
		Me.Controls.Add(Me.lblRiadok)
		Me.Controls.Add(Me.eZamInePolTextHodn)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.eZamInePolPozn)
		Me.Controls.Add(Me.lblPoznamka)
		Me.Controls.Add(Me.eZamInePolText)
		Me.Controls.Add(Me.eZamInePolKod)
		Me.Controls.Add(Me.lblNazov)
		Me.Controls.Add(Me.lblKod1)
		Me.Controls.Add(Me.netBrowseDetail1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Menu = Me.MainMenu1
		Me.MinimizeBox = False
		Me.Name = "frmZamInePolCis"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Položky evidencie osobných údajov"
		Me.ResumeLayout(False)

	End Sub

End Class
