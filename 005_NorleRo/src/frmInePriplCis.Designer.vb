Partial Class frmInePriplCis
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
    Friend WithEvents mnuPomoc As NorleRo.CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As NorleRo.CAMenuItem
    Friend WithEvents mnuExpExcel As NorleRo.CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As NorleRo.CAMenuItem
    Friend WithEvents mnuObnovit As NorleRo.CAMenuItem
    Friend WithEvents mnuUdaje As NorleRo.CAMenuItem
    Friend WithEvents mnuMoznosti As NorleRo.CAMenuItem
    Friend WithEvents eInePriplKod As ControlLib.netEditBox
    Friend WithEvents eInePriplText As ControlLib.netEditBox
    Friend WithEvents eInePriplPozn As ControlLib.netEditBox
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents lblTyp As System.Windows.Forms.Label
    Friend WithEvents eDatPlatDo As ControlLib.netDateBox
    Friend WithEvents eDatPlatOd As ControlLib.netDateBox
    Friend WithEvents lblPlatny As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents eInePriplKodPAM As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ePreOrg As ControlLib.netEditBox
    Friend WithEvents eInePriplSkr As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eInePriplParS1 As ControlLib.netEditBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eInePriplParD1 As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTyp As ControlLib.CAComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInePriplCis))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eInePriplKod = New ControlLib.netEditBox
        Me.eInePriplText = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New NorleRo.CAMenuItem
        Me.mnuObnovit = New NorleRo.CAMenuItem
        Me.MenuItem4 = New NorleRo.CAMenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuExpExcel = New NorleRo.CAMenuItem
        Me.mnuMoznosti = New NorleRo.CAMenuItem
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem
        Me.mnuPomoc = New NorleRo.CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.eInePriplPozn = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.lblTyp = New System.Windows.Forms.Label
        Me.cboTyp = New ControlLib.CAComboBox
        Me.eDatPlatDo = New ControlLib.netDateBox
        Me.eDatPlatOd = New ControlLib.netDateBox
        Me.lblPlatny = New System.Windows.Forms.Label
        Me.lblDo = New System.Windows.Forms.Label
        Me.lblOd = New System.Windows.Forms.Label
        Me.eInePriplKodPAM = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ePreOrg = New ControlLib.netEditBox
        Me.eInePriplSkr = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.eInePriplParS1 = New ControlLib.netEditBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.eInePriplParD1 = New ControlLib.netEditBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 235)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(71, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'eInePriplKod
        '
        Me.eInePriplKod.Caption = ""
        Me.eInePriplKod.DecimalPlaces = 0
        Me.eInePriplKod.EnableEdit = False
        Me.eInePriplKod.EnableNegativeValue = False
        Me.eInePriplKod.IntPlaces = 0
        Me.eInePriplKod.KeepEnabledSelectBox = False
        Me.eInePriplKod.KodDouble = 0
        Me.eInePriplKod.KodInt1 = 0
        Me.eInePriplKod.KodInt2 = 0
        Me.eInePriplKod.KodString1 = Nothing
        Me.eInePriplKod.KodString2 = Nothing
        Me.eInePriplKod.Location = New System.Drawing.Point(158, 211)
        Me.eInePriplKod.MultiLine = False
        Me.eInePriplKod.Name = "eInePriplKod"
        Me.eInePriplKod.NumericValue = False
        Me.eInePriplKod.Size = New System.Drawing.Size(96, 20)
        Me.eInePriplKod.TabIndex = 1
        Me.eInePriplKod.TabStop = False
        Me.eInePriplKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplKod.tbText = ""
        Me.eInePriplKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplKod.TextBoxMaxLength = 15
        Me.eInePriplKod.TextBoxWidth = 0
        Me.eInePriplKod.TypeCombo = False
        Me.eInePriplKod.Upper1Char = False
        Me.eInePriplKod.UpperChars = False
        Me.eInePriplKod.VisibleCaption = False
        Me.eInePriplKod.VisibleSelectBox = False
        '
        'eInePriplText
        '
        Me.eInePriplText.AutoScroll = True
        Me.eInePriplText.Caption = ""
        Me.eInePriplText.DecimalPlaces = 0
        Me.eInePriplText.EnableEdit = False
        Me.eInePriplText.EnableNegativeValue = False
        Me.eInePriplText.IntPlaces = 0
        Me.eInePriplText.KeepEnabledSelectBox = False
        Me.eInePriplText.KodDouble = 0
        Me.eInePriplText.KodInt1 = 0
        Me.eInePriplText.KodInt2 = 0
        Me.eInePriplText.KodString1 = Nothing
        Me.eInePriplText.KodString2 = Nothing
        Me.eInePriplText.Location = New System.Drawing.Point(158, 235)
        Me.eInePriplText.MultiLine = False
        Me.eInePriplText.Name = "eInePriplText"
        Me.eInePriplText.NumericValue = False
        Me.eInePriplText.Size = New System.Drawing.Size(406, 20)
        Me.eInePriplText.TabIndex = 2
        Me.eInePriplText.TabStop = False
        Me.eInePriplText.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplText.tbText = ""
        Me.eInePriplText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplText.TextBoxMaxLength = 200
        Me.eInePriplText.TextBoxWidth = 0
        Me.eInePriplText.TypeCombo = False
        Me.eInePriplText.Upper1Char = False
        Me.eInePriplText.UpperChars = False
        Me.eInePriplText.VisibleCaption = False
        Me.eInePriplText.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuImport, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.NameM = Nothing
        Me.MenuItem4.Text = "-"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 2
        Me.mnuImport.Text = "Import zo súboru MS Excel"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 3
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou})
        Me.mnuMoznosti.NameM = "MenuItem2"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlDel
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 2
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(667, 480)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eInePriplPozn
        '
        Me.eInePriplPozn.AcceptableChars = Nothing
        Me.eInePriplPozn.AutoScroll = True
        Me.eInePriplPozn.Caption = ""
        Me.eInePriplPozn.DecimalPlaces = 0
        Me.eInePriplPozn.EnableEdit = False
        Me.eInePriplPozn.EnableNegativeValue = False
        Me.eInePriplPozn.IntPlaces = 0
        Me.eInePriplPozn.KeepEnabledSelectBox = False
        Me.eInePriplPozn.KodDouble = 0
        Me.eInePriplPozn.KodInt1 = 0
        Me.eInePriplPozn.KodInt2 = 0
        Me.eInePriplPozn.KodString1 = Nothing
        Me.eInePriplPozn.KodString2 = Nothing
        Me.eInePriplPozn.Location = New System.Drawing.Point(158, 331)
        Me.eInePriplPozn.MultiLine = True
        Me.eInePriplPozn.Name = "eInePriplPozn"
        Me.eInePriplPozn.NumericValue = False
        Me.eInePriplPozn.Size = New System.Drawing.Size(406, 47)
        Me.eInePriplPozn.TabIndex = 7
        Me.eInePriplPozn.TabStop = False
        Me.eInePriplPozn.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplPozn.tbText = ""
        Me.eInePriplPozn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplPozn.TextBoxMaxLength = 500
        Me.eInePriplPozn.TextBoxWidth = 0
        Me.eInePriplPozn.TypeCombo = False
        Me.eInePriplPozn.Upper1Char = False
        Me.eInePriplPozn.UpperChars = False
        Me.eInePriplPozn.VisibleCaption = False
        Me.eInePriplPozn.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 331)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTyp
        '
        Me.lblTyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTyp.Location = New System.Drawing.Point(20, 259)
        Me.lblTyp.Name = "lblTyp"
        Me.lblTyp.Size = New System.Drawing.Size(132, 20)
        Me.lblTyp.TabIndex = 9
        Me.lblTyp.Text = "Typ hodnoty"
        Me.lblTyp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTyp
        '
        Me.cboTyp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTyp.Enabled = False
        Me.cboTyp.Location = New System.Drawing.Point(158, 259)
        Me.cboTyp.Name = "cboTyp"
        Me.cboTyp.Size = New System.Drawing.Size(222, 21)
        Me.cboTyp.TabIndex = 5
        '
        'eDatPlatDo
        '
        Me.eDatPlatDo.DateValue = New Date(CType(0, Long))
        Me.eDatPlatDo.EnableEdit = False
        Me.eDatPlatDo.Location = New System.Drawing.Point(310, 283)
        Me.eDatPlatDo.Name = "eDatPlatDo"
        Me.eDatPlatDo.ShowNavig = True
        Me.eDatPlatDo.Size = New System.Drawing.Size(120, 20)
        Me.eDatPlatDo.TabIndex = 17
        Me.eDatPlatDo.TabStop = False
        '
        'eDatPlatOd
        '
        Me.eDatPlatOd.DateValue = New Date(CType(0, Long))
        Me.eDatPlatOd.EnableEdit = False
        Me.eDatPlatOd.Location = New System.Drawing.Point(158, 283)
        Me.eDatPlatOd.Name = "eDatPlatOd"
        Me.eDatPlatOd.ShowNavig = True
        Me.eDatPlatOd.Size = New System.Drawing.Size(120, 20)
        Me.eDatPlatOd.TabIndex = 16
        Me.eDatPlatOd.TabStop = False
        '
        'lblPlatny
        '
        Me.lblPlatny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPlatny.Location = New System.Drawing.Point(20, 283)
        Me.lblPlatny.Name = "lblPlatny"
        Me.lblPlatny.Size = New System.Drawing.Size(132, 20)
        Me.lblPlatny.TabIndex = 18
        Me.lblPlatny.Text = "Platnosť"
        Me.lblPlatny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(286, 283)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(36, 20)
        Me.lblDo.TabIndex = 19
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(101, 283)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(36, 20)
        Me.lblOd.TabIndex = 212
        Me.lblOd.Text = "od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eInePriplKodPAM
        '
        Me.eInePriplKodPAM.Caption = ""
        Me.eInePriplKodPAM.DecimalPlaces = 0
        Me.eInePriplKodPAM.EnableEdit = False
        Me.eInePriplKodPAM.EnableNegativeValue = False
        Me.eInePriplKodPAM.IntPlaces = 0
        Me.eInePriplKodPAM.KeepEnabledSelectBox = False
        Me.eInePriplKodPAM.KodDouble = 0
        Me.eInePriplKodPAM.KodInt1 = 0
        Me.eInePriplKodPAM.KodInt2 = 0
        Me.eInePriplKodPAM.KodString1 = Nothing
        Me.eInePriplKodPAM.KodString2 = Nothing
        Me.eInePriplKodPAM.Location = New System.Drawing.Point(158, 389)
        Me.eInePriplKodPAM.MultiLine = False
        Me.eInePriplKodPAM.Name = "eInePriplKodPAM"
        Me.eInePriplKodPAM.NumericValue = False
        Me.eInePriplKodPAM.Size = New System.Drawing.Size(96, 20)
        Me.eInePriplKodPAM.TabIndex = 213
        Me.eInePriplKodPAM.TabStop = False
        Me.eInePriplKodPAM.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplKodPAM.tbText = ""
        Me.eInePriplKodPAM.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplKodPAM.TextBoxMaxLength = 50
        Me.eInePriplKodPAM.TextBoxWidth = 0
        Me.eInePriplKodPAM.TypeCombo = False
        Me.eInePriplKodPAM.Upper1Char = False
        Me.eInePriplKodPAM.UpperChars = False
        Me.eInePriplKodPAM.VisibleCaption = False
        Me.eInePriplKodPAM.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 389)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 20)
        Me.Label1.TabIndex = 214
        Me.Label1.Text = "Kód pre export do miezd"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 413)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 20)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Len pre org. útvary"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePreOrg
        '
        Me.ePreOrg.AcceptableChars = Nothing
        Me.ePreOrg.AutoScroll = True
        Me.ePreOrg.Caption = ""
        Me.ePreOrg.DecimalPlaces = 0
        Me.ePreOrg.EnableEdit = False
        Me.ePreOrg.EnableNegativeValue = False
        Me.ePreOrg.IntPlaces = 0
        Me.ePreOrg.KeepEnabledSelectBox = False
        Me.ePreOrg.KodDouble = 0
        Me.ePreOrg.KodInt1 = 0
        Me.ePreOrg.KodInt2 = 0
        Me.ePreOrg.KodString1 = Nothing
        Me.ePreOrg.KodString2 = Nothing
        Me.ePreOrg.Location = New System.Drawing.Point(158, 413)
        Me.ePreOrg.MultiLine = False
        Me.ePreOrg.Name = "ePreOrg"
        Me.ePreOrg.NumericValue = False
        Me.ePreOrg.Size = New System.Drawing.Size(406, 20)
        Me.ePreOrg.TabIndex = 216
        Me.ePreOrg.TabStop = False
        Me.ePreOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePreOrg.tbText = ""
        Me.ePreOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePreOrg.TextBoxMaxLength = 200
        Me.ePreOrg.TextBoxWidth = 0
        Me.ePreOrg.TypeCombo = False
        Me.ePreOrg.Upper1Char = False
        Me.ePreOrg.UpperChars = False
        Me.ePreOrg.VisibleCaption = False
        Me.ePreOrg.VisibleSelectBox = True
        '
        'eInePriplSkr
        '
        Me.eInePriplSkr.Caption = ""
        Me.eInePriplSkr.DecimalPlaces = 0
        Me.eInePriplSkr.EnableEdit = False
        Me.eInePriplSkr.EnableNegativeValue = False
        Me.eInePriplSkr.IntPlaces = 0
        Me.eInePriplSkr.KeepEnabledSelectBox = False
        Me.eInePriplSkr.KodDouble = 0
        Me.eInePriplSkr.KodInt1 = 0
        Me.eInePriplSkr.KodInt2 = 0
        Me.eInePriplSkr.KodString1 = Nothing
        Me.eInePriplSkr.KodString2 = Nothing
        Me.eInePriplSkr.Location = New System.Drawing.Point(158, 307)
        Me.eInePriplSkr.MultiLine = False
        Me.eInePriplSkr.Name = "eInePriplSkr"
        Me.eInePriplSkr.NumericValue = False
        Me.eInePriplSkr.Size = New System.Drawing.Size(96, 20)
        Me.eInePriplSkr.TabIndex = 217
        Me.eInePriplSkr.TabStop = False
        Me.eInePriplSkr.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplSkr.tbText = ""
        Me.eInePriplSkr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplSkr.TextBoxMaxLength = 15
        Me.eInePriplSkr.TextBoxWidth = 0
        Me.eInePriplSkr.TypeCombo = False
        Me.eInePriplSkr.Upper1Char = False
        Me.eInePriplSkr.UpperChars = False
        Me.eInePriplSkr.VisibleCaption = False
        Me.eInePriplSkr.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 307)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 20)
        Me.Label3.TabIndex = 218
        Me.Label3.Text = "Text pri hodnote"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eInePriplParS1
        '
        Me.eInePriplParS1.AcceptableChars = Nothing
        Me.eInePriplParS1.Caption = ""
        Me.eInePriplParS1.DecimalPlaces = 0
        Me.eInePriplParS1.EnableEdit = False
        Me.eInePriplParS1.EnableNegativeValue = False
        Me.eInePriplParS1.IntPlaces = 0
        Me.eInePriplParS1.KeepEnabledSelectBox = False
        Me.eInePriplParS1.KodDouble = 0
        Me.eInePriplParS1.KodInt1 = 0
        Me.eInePriplParS1.KodInt2 = 0
        Me.eInePriplParS1.KodString1 = Nothing
        Me.eInePriplParS1.KodString2 = Nothing
        Me.eInePriplParS1.Location = New System.Drawing.Point(467, 211)
        Me.eInePriplParS1.MultiLine = False
        Me.eInePriplParS1.Name = "eInePriplParS1"
        Me.eInePriplParS1.NumericValue = False
        Me.eInePriplParS1.Size = New System.Drawing.Size(96, 20)
        Me.eInePriplParS1.TabIndex = 219
        Me.eInePriplParS1.TabStop = False
        Me.eInePriplParS1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplParS1.tbText = ""
        Me.eInePriplParS1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplParS1.TextBoxMaxLength = 8
        Me.eInePriplParS1.TextBoxWidth = 0
        Me.eInePriplParS1.TypeCombo = False
        Me.eInePriplParS1.Upper1Char = False
        Me.eInePriplParS1.UpperChars = False
        Me.eInePriplParS1.VisibleCaption = False
        Me.eInePriplParS1.VisibleSelectBox = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(329, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 20)
        Me.Label4.TabIndex = 220
        Me.Label4.Text = "Skratka pre tlač"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eInePriplParD1
        '
        Me.eInePriplParD1.Caption = ""
        Me.eInePriplParD1.DecimalPlaces = 2
        Me.eInePriplParD1.EnableEdit = False
        Me.eInePriplParD1.EnableNegativeValue = False
        Me.eInePriplParD1.IntPlaces = 4
        Me.eInePriplParD1.KeepEnabledSelectBox = False
        Me.eInePriplParD1.KodDouble = 0
        Me.eInePriplParD1.KodInt1 = 0
        Me.eInePriplParD1.KodInt2 = 0
        Me.eInePriplParD1.KodString1 = Nothing
        Me.eInePriplParD1.KodString2 = Nothing
        Me.eInePriplParD1.Location = New System.Drawing.Point(158, 455)
        Me.eInePriplParD1.MultiLine = False
        Me.eInePriplParD1.Name = "eInePriplParD1"
        Me.eInePriplParD1.NumericValue = True
        Me.eInePriplParD1.Size = New System.Drawing.Size(60, 20)
        Me.eInePriplParD1.TabIndex = 221
        Me.eInePriplParD1.TabStop = False
        Me.eInePriplParD1.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eInePriplParD1.tbText = ""
        Me.eInePriplParD1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eInePriplParD1.TextBoxMaxLength = 50
        Me.eInePriplParD1.TextBoxWidth = 0
        Me.eInePriplParD1.TypeCombo = False
        Me.eInePriplParD1.Upper1Char = False
        Me.eInePriplParD1.UpperChars = False
        Me.eInePriplParD1.VisibleCaption = False
        Me.eInePriplParD1.VisibleSelectBox = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 455)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 20)
        Me.Label5.TabIndex = 222
        Me.Label5.Text = "Koeficient pre export"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInePriplCis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(670, 487)
        Me.Controls.Add(Me.eInePriplParD1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.eInePriplParS1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eInePriplSkr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ePreOrg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eInePriplKodPAM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblOd)
        Me.Controls.Add(Me.eDatPlatDo)
        Me.Controls.Add(Me.eDatPlatOd)
        Me.Controls.Add(Me.lblPlatny)
        Me.Controls.Add(Me.lblDo)
        Me.Controls.Add(Me.cboTyp)
        Me.Controls.Add(Me.lblTyp)
        Me.Controls.Add(Me.eInePriplPozn)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eInePriplText)
        Me.Controls.Add(Me.eInePriplKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmInePriplCis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sumárne príplatky"
        Me.ResumeLayout(False)

    End Sub

End Class
