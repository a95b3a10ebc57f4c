<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamEvidKarta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamEvidKarta))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabOsobne = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.eSkupPol = New ControlLib.netEditBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlInePol = New System.Windows.Forms.Panel()
        Me.pnlInePol2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.eEmail = New ControlLib.netEditBox()
        Me.eTelefon = New ControlLib.netEditBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.eDatVystup = New ControlLib.netDateBox()
        Me.eTitul_P = New ControlLib.netEditBox()
        Me.eMeno = New ControlLib.netEditBox()
        Me.ePriezvisko = New ControlLib.netEditBox()
        Me.lblKodOrg = New System.Windows.Forms.Label()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.eDatNastup = New ControlLib.netDateBox()
        Me.lblDatNastup = New System.Windows.Forms.Label()
        Me.eOsCislo = New ControlLib.netEditBox()
        Me.lblOC = New System.Windows.Forms.Label()
        Me.lblDatVystup = New System.Windows.Forms.Label()
        Me.lblPriezvisko = New System.Windows.Forms.Label()
        Me.eTitul_Z = New ControlLib.netEditBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblMeno = New System.Windows.Forms.Label()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkZobrazitVsetky = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.tabOsobne.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlInePol.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabOsobne)
        Me.TabControl1.Location = New System.Drawing.Point(2, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1004, 649)
        Me.TabControl1.TabIndex = 0
        '
        'tabOsobne
        '
        Me.tabOsobne.Controls.Add(Me.GroupBox2)
        Me.tabOsobne.Controls.Add(Me.pnlInePol)
        Me.tabOsobne.Controls.Add(Me.GroupBox1)
        Me.tabOsobne.Location = New System.Drawing.Point(4, 22)
        Me.tabOsobne.Name = "tabOsobne"
        Me.tabOsobne.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOsobne.Size = New System.Drawing.Size(996, 623)
        Me.tabOsobne.TabIndex = 0
        Me.tabOsobne.Text = "Osobné údaje"
        Me.tabOsobne.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eSkupPol)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 44)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'eSkupPol
        '
        Me.eSkupPol.Caption = ""
        Me.eSkupPol.DecimalPlaces = 0
        Me.eSkupPol.EnableEdit = True
        Me.eSkupPol.EnableNegativeValue = False
        Me.eSkupPol.IntPlaces = 0
        Me.eSkupPol.KeepEnabledSelectBox = True
        Me.eSkupPol.KodDouble = 0.0R
        Me.eSkupPol.KodInt1 = 0
        Me.eSkupPol.KodInt2 = 0
        Me.eSkupPol.KodString1 = Nothing
        Me.eSkupPol.KodString2 = Nothing
        Me.eSkupPol.Location = New System.Drawing.Point(122, 14)
        Me.eSkupPol.MultiLine = False
        Me.eSkupPol.Name = "eSkupPol"
        Me.eSkupPol.NumericValue = False
        Me.eSkupPol.Size = New System.Drawing.Size(432, 24)
        Me.eSkupPol.TabIndex = 226
        Me.eSkupPol.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkupPol.tbText = ""
        Me.eSkupPol.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkupPol.TextBoxMaxLength = 15
        Me.eSkupPol.TextBoxWidth = 80
        Me.eSkupPol.TypeCombo = False
        Me.eSkupPol.Upper1Char = False
        Me.eSkupPol.UpperChars = False
        Me.eSkupPol.VisibleCaption = False
        Me.eSkupPol.VisibleSelectBox = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 20)
        Me.Label6.TabIndex = 227
        Me.Label6.Text = "Skupiny prístupov"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInePol
        '
        Me.pnlInePol.AutoScroll = True
        Me.pnlInePol.Controls.Add(Me.pnlInePol2)
        Me.pnlInePol.Location = New System.Drawing.Point(4, 188)
        Me.pnlInePol.Name = "pnlInePol"
        Me.pnlInePol.Size = New System.Drawing.Size(988, 432)
        Me.pnlInePol.TabIndex = 1
        '
        'pnlInePol2
        '
        Me.pnlInePol2.Location = New System.Drawing.Point(4, 4)
        Me.pnlInePol2.Name = "pnlInePol2"
        Me.pnlInePol2.Size = New System.Drawing.Size(951, 423)
        Me.pnlInePol2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eEmail)
        Me.GroupBox1.Controls.Add(Me.eTelefon)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.eDatVystup)
        Me.GroupBox1.Controls.Add(Me.eTitul_P)
        Me.GroupBox1.Controls.Add(Me.eMeno)
        Me.GroupBox1.Controls.Add(Me.ePriezvisko)
        Me.GroupBox1.Controls.Add(Me.lblKodOrg)
        Me.GroupBox1.Controls.Add(Me.eKodOrg)
        Me.GroupBox1.Controls.Add(Me.eDatNastup)
        Me.GroupBox1.Controls.Add(Me.lblDatNastup)
        Me.GroupBox1.Controls.Add(Me.eOsCislo)
        Me.GroupBox1.Controls.Add(Me.lblOC)
        Me.GroupBox1.Controls.Add(Me.lblDatVystup)
        Me.GroupBox1.Controls.Add(Me.lblPriezvisko)
        Me.GroupBox1.Controls.Add(Me.eTitul_Z)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblMeno)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 128)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'eEmail
        '
        Me.eEmail.AcceptableChars = Nothing
        Me.eEmail.Caption = ""
        Me.eEmail.DecimalPlaces = 0
        Me.eEmail.EnableEdit = True
        Me.eEmail.EnableNegativeValue = False
        Me.eEmail.IntPlaces = 0
        Me.eEmail.KeepEnabledSelectBox = False
        Me.eEmail.KodDouble = 0.0R
        Me.eEmail.KodInt1 = 0
        Me.eEmail.KodInt2 = 0
        Me.eEmail.KodString1 = Nothing
        Me.eEmail.KodString2 = Nothing
        Me.eEmail.Location = New System.Drawing.Point(579, 94)
        Me.eEmail.MultiLine = False
        Me.eEmail.Name = "eEmail"
        Me.eEmail.NumericValue = False
        Me.eEmail.Size = New System.Drawing.Size(287, 20)
        Me.eEmail.TabIndex = 221
        Me.eEmail.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eEmail.tbText = ""
        Me.eEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eEmail.TextBoxMaxLength = 50
        Me.eEmail.TextBoxWidth = 0
        Me.eEmail.TypeCombo = False
        Me.eEmail.Upper1Char = False
        Me.eEmail.UpperChars = False
        Me.eEmail.VisibleCaption = False
        Me.eEmail.VisibleSelectBox = False
        '
        'eTelefon
        '
        Me.eTelefon.AcceptableChars = Nothing
        Me.eTelefon.Caption = ""
        Me.eTelefon.DecimalPlaces = 0
        Me.eTelefon.EnableEdit = True
        Me.eTelefon.EnableNegativeValue = False
        Me.eTelefon.IntPlaces = 0
        Me.eTelefon.KeepEnabledSelectBox = False
        Me.eTelefon.KodDouble = 0.0R
        Me.eTelefon.KodInt1 = 0
        Me.eTelefon.KodInt2 = 0
        Me.eTelefon.KodString1 = Nothing
        Me.eTelefon.KodString2 = Nothing
        Me.eTelefon.Location = New System.Drawing.Point(122, 94)
        Me.eTelefon.MultiLine = False
        Me.eTelefon.Name = "eTelefon"
        Me.eTelefon.NumericValue = False
        Me.eTelefon.Size = New System.Drawing.Size(287, 20)
        Me.eTelefon.TabIndex = 220
        Me.eTelefon.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eTelefon.tbText = ""
        Me.eTelefon.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eTelefon.TextBoxMaxLength = 50
        Me.eTelefon.TextBoxWidth = 0
        Me.eTelefon.TypeCombo = False
        Me.eTelefon.Upper1Char = False
        Me.eTelefon.UpperChars = False
        Me.eTelefon.VisibleCaption = False
        Me.eTelefon.VisibleSelectBox = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 94)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 20)
        Me.Label17.TabIndex = 224
        Me.Label17.Text = "Telefón"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(463, 94)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 20)
        Me.Label15.TabIndex = 223
        Me.Label15.Text = "E-mail"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatVystup
        '
        Me.eDatVystup.DateValue = New Date(CType(0, Long))
        Me.eDatVystup.EnableEdit = True
        Me.eDatVystup.Location = New System.Drawing.Point(341, 42)
        Me.eDatVystup.Name = "eDatVystup"
        Me.eDatVystup.ShowNavig = True
        Me.eDatVystup.Size = New System.Drawing.Size(128, 20)
        Me.eDatVystup.TabIndex = 208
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
        Me.eTitul_P.Location = New System.Drawing.Point(422, 16)
        Me.eTitul_P.MultiLine = False
        Me.eTitul_P.Name = "eTitul_P"
        Me.eTitul_P.NumericValue = False
        Me.eTitul_P.Size = New System.Drawing.Size(64, 20)
        Me.eTitul_P.TabIndex = 203
        Me.eTitul_P.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        'eMeno
        '
        Me.eMeno.AcceptableChars = Nothing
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
        Me.eMeno.Location = New System.Drawing.Point(734, 16)
        Me.eMeno.MultiLine = False
        Me.eMeno.Name = "eMeno"
        Me.eMeno.NumericValue = False
        Me.eMeno.Size = New System.Drawing.Size(117, 20)
        Me.eMeno.TabIndex = 205
        Me.eMeno.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.ePriezvisko.AcceptableChars = Nothing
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
        Me.ePriezvisko.Location = New System.Drawing.Point(570, 16)
        Me.ePriezvisko.MultiLine = False
        Me.ePriezvisko.Name = "ePriezvisko"
        Me.ePriezvisko.NumericValue = False
        Me.ePriezvisko.Size = New System.Drawing.Size(108, 20)
        Me.ePriezvisko.TabIndex = 204
        Me.ePriezvisko.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        'lblKodOrg
        '
        Me.lblKodOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodOrg.Location = New System.Drawing.Point(6, 68)
        Me.lblKodOrg.Name = "lblKodOrg"
        Me.lblKodOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblKodOrg.TabIndex = 217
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
        Me.eKodOrg.Location = New System.Drawing.Point(122, 68)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(512, 24)
        Me.eKodOrg.TabIndex = 209
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.eDatNastup.Location = New System.Drawing.Point(122, 42)
        Me.eDatNastup.Name = "eDatNastup"
        Me.eDatNastup.ShowNavig = True
        Me.eDatNastup.Size = New System.Drawing.Size(128, 20)
        Me.eDatNastup.TabIndex = 207
        '
        'lblDatNastup
        '
        Me.lblDatNastup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatNastup.Location = New System.Drawing.Point(6, 42)
        Me.lblDatNastup.Name = "lblDatNastup"
        Me.lblDatNastup.Size = New System.Drawing.Size(96, 20)
        Me.lblDatNastup.TabIndex = 215
        Me.lblDatNastup.Text = "Dátum nástupu"
        Me.lblDatNastup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eOsCislo
        '
        Me.eOsCislo.AcceptableChars = Nothing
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
        Me.eOsCislo.Location = New System.Drawing.Point(122, 16)
        Me.eOsCislo.MultiLine = False
        Me.eOsCislo.Name = "eOsCislo"
        Me.eOsCislo.NumericValue = False
        Me.eOsCislo.Size = New System.Drawing.Size(132, 20)
        Me.eOsCislo.TabIndex = 202
        Me.eOsCislo.TabStop = False
        Me.eOsCislo.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.lblOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOC.Location = New System.Drawing.Point(6, 16)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.Size = New System.Drawing.Size(96, 20)
        Me.lblOC.TabIndex = 210
        Me.lblOC.Text = "Osobné číslo"
        Me.lblOC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatVystup
        '
        Me.lblDatVystup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatVystup.Location = New System.Drawing.Point(258, 42)
        Me.lblDatVystup.Name = "lblDatVystup"
        Me.lblDatVystup.Size = New System.Drawing.Size(108, 20)
        Me.lblDatVystup.TabIndex = 216
        Me.lblDatVystup.Text = "Dátum výstupu"
        Me.lblDatVystup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriezvisko
        '
        Me.lblPriezvisko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPriezvisko.Location = New System.Drawing.Point(500, 16)
        Me.lblPriezvisko.Name = "lblPriezvisko"
        Me.lblPriezvisko.Size = New System.Drawing.Size(100, 20)
        Me.lblPriezvisko.TabIndex = 211
        Me.lblPriezvisko.Text = "Priezvisko"
        Me.lblPriezvisko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTitul_Z
        '
        Me.eTitul_Z.AcceptableChars = Nothing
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
        Me.eTitul_Z.Location = New System.Drawing.Point(894, 16)
        Me.eTitul_Z.MultiLine = False
        Me.eTitul_Z.Name = "eTitul_Z"
        Me.eTitul_Z.NumericValue = False
        Me.eTitul_Z.Size = New System.Drawing.Size(60, 20)
        Me.eTitul_Z.TabIndex = 206
        Me.eTitul_Z.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.Label13.Location = New System.Drawing.Point(826, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 20)
        Me.Label13.TabIndex = 214
        Me.Label13.Text = "Titul"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(306, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.TabIndex = 213
        Me.Label12.Text = "Titul"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMeno
        '
        Me.lblMeno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMeno.Location = New System.Drawing.Point(692, 16)
        Me.lblMeno.Name = "lblMeno"
        Me.lblMeno.Size = New System.Drawing.Size(48, 20)
        Me.lblMeno.TabIndex = 212
        Me.lblMeno.Text = "Meno"
        Me.lblMeno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(1012, 629)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 22
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(1012, 597)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 21
        Me.cmdPotvrd.Text = "O&K"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 1000
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "nova.png")
        Me.ImageList1.Images.SetKeyName(1, "oprava.png")
        Me.ImageList1.Images.SetKeyName(2, "del.png")
        '
        'chkZobrazitVsetky
        '
        Me.chkZobrazitVsetky.Location = New System.Drawing.Point(1012, 12)
        Me.chkZobrazitVsetky.Name = "chkZobrazitVsetky"
        Me.chkZobrazitVsetky.Size = New System.Drawing.Size(75, 62)
        Me.chkZobrazitVsetky.TabIndex = 23
        Me.chkZobrazitVsetky.Text = "Zobraziť všetky záložky"
        Me.chkZobrazitVsetky.UseVisualStyleBackColor = True
        Me.chkZobrazitVsetky.Visible = False
        '
        'frmZamEvidKarta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1093, 661)
        Me.Controls.Add(Me.chkZobrazitVsetky)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZamEvidKarta"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evidenčná karta zamestnanca"
        Me.TabControl1.ResumeLayout(False)
        Me.tabOsobne.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlInePol.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabOsobne As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlInePol As System.Windows.Forms.Panel
    Friend WithEvents pnlInePol2 As System.Windows.Forms.Panel
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents eDatVystup As ControlLib.netDateBox
    Friend WithEvents eTitul_P As ControlLib.netEditBox
    Friend WithEvents eMeno As ControlLib.netEditBox
    Friend WithEvents ePriezvisko As ControlLib.netEditBox
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents eDatNastup As ControlLib.netDateBox
    Friend WithEvents lblDatNastup As System.Windows.Forms.Label
    Friend WithEvents eOsCislo As ControlLib.netEditBox
    Friend WithEvents lblOC As System.Windows.Forms.Label
    Friend WithEvents lblDatVystup As System.Windows.Forms.Label
    Friend WithEvents lblPriezvisko As System.Windows.Forms.Label
    Friend WithEvents eTitul_Z As ControlLib.netEditBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblMeno As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents eSkupPol As ControlLib.netEditBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents eEmail As ControlLib.netEditBox
    Friend WithEvents eTelefon As ControlLib.netEditBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkZobrazitVsetky As System.Windows.Forms.CheckBox
End Class
