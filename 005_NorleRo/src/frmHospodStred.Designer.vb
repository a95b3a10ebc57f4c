<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHospodStred
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents eKodHospodStred As ControlLib.netEditBox
    Friend WithEvents eNazovHospodStred As ControlLib.netEditBox
    Friend WithEvents ePoznamkaHospodStred As ControlLib.netEditBox
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eNorma As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboNormaZa As ControlLib.CAComboBox
    Friend WithEvents eMJ As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eMzda As ControlLib.netEditBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmHospodStred))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKodHospodStred = New ControlLib.netEditBox
        Me.eNazovHospodStred = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.mnuPomoc = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ePoznamkaHospodStred = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.eNorma = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboNormaZa = New ControlLib.CAComboBox
        Me.eMJ = New ControlLib.netEditBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.eMzda = New ControlLib.netEditBox
        Me.Label4 = New System.Windows.Forms.Label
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
        'eKodHospodStred
        '
        Me.eKodHospodStred.AcceptableChars = Nothing
        Me.eKodHospodStred.Caption = ""
        Me.eKodHospodStred.DecimalPlaces = 0
        Me.eKodHospodStred.EnableEdit = False
        Me.eKodHospodStred.EnableNegativeValue = False
        Me.eKodHospodStred.IntPlaces = 0
        Me.eKodHospodStred.KeepEnabledSelectBox = False
        Me.eKodHospodStred.KodDouble = 0
        Me.eKodHospodStred.KodInt1 = 0
        Me.eKodHospodStred.KodInt2 = 0
        Me.eKodHospodStred.KodString1 = Nothing
        Me.eKodHospodStred.KodString2 = Nothing
        Me.eKodHospodStred.Location = New System.Drawing.Point(136, 211)
        Me.eKodHospodStred.MultiLine = False
        Me.eKodHospodStred.Name = "eKodHospodStred"
        Me.eKodHospodStred.NumericValue = False
        Me.eKodHospodStred.Size = New System.Drawing.Size(240, 20)
        Me.eKodHospodStred.TabIndex = 1
        Me.eKodHospodStred.TabStop = False
        Me.eKodHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodHospodStred.tbText = ""
        Me.eKodHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodHospodStred.TextBoxMaxLength = 100
        Me.eKodHospodStred.TextBoxWidth = 0
        Me.eKodHospodStred.TypeCombo = False
        Me.eKodHospodStred.Upper1Char = False
        Me.eKodHospodStred.UpperChars = False
        Me.eKodHospodStred.VisibleCaption = False
        Me.eKodHospodStred.VisibleSelectBox = False
        '
        'eNazovHospodStred
        '
        Me.eNazovHospodStred.AcceptableChars = Nothing
        Me.eNazovHospodStred.AutoScroll = True
        Me.eNazovHospodStred.Caption = ""
        Me.eNazovHospodStred.DecimalPlaces = 0
        Me.eNazovHospodStred.EnableEdit = False
        Me.eNazovHospodStred.EnableNegativeValue = False
        Me.eNazovHospodStred.IntPlaces = 0
        Me.eNazovHospodStred.KeepEnabledSelectBox = False
        Me.eNazovHospodStred.KodDouble = 0
        Me.eNazovHospodStred.KodInt1 = 0
        Me.eNazovHospodStred.KodInt2 = 0
        Me.eNazovHospodStred.KodString1 = Nothing
        Me.eNazovHospodStred.KodString2 = Nothing
        Me.eNazovHospodStred.Location = New System.Drawing.Point(136, 235)
        Me.eNazovHospodStred.MultiLine = False
        Me.eNazovHospodStred.Name = "eNazovHospodStred"
        Me.eNazovHospodStred.NumericValue = False
        Me.eNazovHospodStred.Size = New System.Drawing.Size(428, 20)
        Me.eNazovHospodStred.TabIndex = 2
        Me.eNazovHospodStred.TabStop = False
        Me.eNazovHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovHospodStred.tbText = ""
        Me.eNazovHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovHospodStred.TextBoxMaxLength = 400
        Me.eNazovHospodStred.TextBoxWidth = 0
        Me.eNazovHospodStred.TypeCombo = False
        Me.eNazovHospodStred.Upper1Char = False
        Me.eNazovHospodStred.UpperChars = False
        Me.eNazovHospodStred.VisibleCaption = False
        Me.eNazovHospodStred.VisibleSelectBox = False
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
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(667, 387)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaHospodStred
        '
        Me.ePoznamkaHospodStred.AutoScroll = True
        Me.ePoznamkaHospodStred.Caption = ""
        Me.ePoznamkaHospodStred.DecimalPlaces = 0
        Me.ePoznamkaHospodStred.EnableEdit = False
        Me.ePoznamkaHospodStred.EnableNegativeValue = False
        Me.ePoznamkaHospodStred.IntPlaces = 0
        Me.ePoznamkaHospodStred.KeepEnabledSelectBox = False
        Me.ePoznamkaHospodStred.KodDouble = 0
        Me.ePoznamkaHospodStred.KodInt1 = 0
        Me.ePoznamkaHospodStred.KodInt2 = 0
        Me.ePoznamkaHospodStred.KodString1 = Nothing
        Me.ePoznamkaHospodStred.KodString2 = Nothing
        Me.ePoznamkaHospodStred.Location = New System.Drawing.Point(136, 307)
        Me.ePoznamkaHospodStred.MultiLine = True
        Me.ePoznamkaHospodStred.Name = "ePoznamkaHospodStred"
        Me.ePoznamkaHospodStred.NumericValue = False
        Me.ePoznamkaHospodStred.Size = New System.Drawing.Size(428, 61)
        Me.ePoznamkaHospodStred.TabIndex = 7
        Me.ePoznamkaHospodStred.TabStop = False
        Me.ePoznamkaHospodStred.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaHospodStred.tbText = ""
        Me.ePoznamkaHospodStred.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaHospodStred.TextBoxMaxLength = 1000
        Me.ePoznamkaHospodStred.TextBoxWidth = 0
        Me.ePoznamkaHospodStred.TypeCombo = False
        Me.ePoznamkaHospodStred.Upper1Char = False
        Me.ePoznamkaHospodStred.UpperChars = False
        Me.ePoznamkaHospodStred.VisibleCaption = False
        Me.ePoznamkaHospodStred.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 307)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNorma
        '
        Me.eNorma.AutoScroll = True
        Me.eNorma.Caption = ""
        Me.eNorma.DecimalPlaces = 3
        Me.eNorma.EnableEdit = False
        Me.eNorma.EnableNegativeValue = False
        Me.eNorma.IntPlaces = 6
        Me.eNorma.KeepEnabledSelectBox = False
        Me.eNorma.KodDouble = 0
        Me.eNorma.KodInt1 = 0
        Me.eNorma.KodInt2 = 0
        Me.eNorma.KodString1 = Nothing
        Me.eNorma.KodString2 = Nothing
        Me.eNorma.Location = New System.Drawing.Point(136, 259)
        Me.eNorma.MultiLine = False
        Me.eNorma.Name = "eNorma"
        Me.eNorma.NumericValue = True
        Me.eNorma.Size = New System.Drawing.Size(96, 20)
        Me.eNorma.TabIndex = 3
        Me.eNorma.TabStop = False
        Me.eNorma.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNorma.tbText = ""
        Me.eNorma.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNorma.TextBoxMaxLength = 400
        Me.eNorma.TextBoxWidth = 0
        Me.eNorma.TypeCombo = False
        Me.eNorma.Upper1Char = False
        Me.eNorma.UpperChars = False
        Me.eNorma.VisibleCaption = False
        Me.eNorma.VisibleSelectBox = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 259)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Norma"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(422, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Za"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNormaZa
        '
        Me.cboNormaZa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNormaZa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNormaZa.Enabled = False
        Me.cboNormaZa.Location = New System.Drawing.Point(494, 259)
        Me.cboNormaZa.Name = "cboNormaZa"
        Me.cboNormaZa.Size = New System.Drawing.Size(72, 21)
        Me.cboNormaZa.TabIndex = 5
        '
        'eMJ
        '
        Me.eMJ.AcceptableChars = Nothing
        Me.eMJ.AutoScroll = True
        Me.eMJ.Caption = ""
        Me.eMJ.DecimalPlaces = 0
        Me.eMJ.EnableEdit = False
        Me.eMJ.EnableNegativeValue = False
        Me.eMJ.IntPlaces = 6
        Me.eMJ.KeepEnabledSelectBox = False
        Me.eMJ.KodDouble = 0
        Me.eMJ.KodInt1 = 0
        Me.eMJ.KodInt2 = 0
        Me.eMJ.KodString1 = Nothing
        Me.eMJ.KodString2 = Nothing
        Me.eMJ.Location = New System.Drawing.Point(352, 259)
        Me.eMJ.MultiLine = False
        Me.eMJ.Name = "eMJ"
        Me.eMJ.NumericValue = False
        Me.eMJ.Size = New System.Drawing.Size(48, 20)
        Me.eMJ.TabIndex = 4
        Me.eMJ.TabStop = False
        Me.eMJ.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMJ.tbText = ""
        Me.eMJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMJ.TextBoxMaxLength = 5
        Me.eMJ.TextBoxWidth = 0
        Me.eMJ.TypeCombo = False
        Me.eMJ.Upper1Char = False
        Me.eMJ.UpperChars = False
        Me.eMJ.VisibleCaption = False
        Me.eMJ.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(240, 259)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 211
        Me.Label3.Text = "Merná jednotka"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eMzda
        '
        Me.eMzda.AcceptableChars = Nothing
        Me.eMzda.AutoScroll = True
        Me.eMzda.Caption = ""
        Me.eMzda.DecimalPlaces = 3
        Me.eMzda.EnableEdit = False
        Me.eMzda.EnableNegativeValue = False
        Me.eMzda.IntPlaces = 3
        Me.eMzda.KeepEnabledSelectBox = False
        Me.eMzda.KodDouble = 0
        Me.eMzda.KodInt1 = 0
        Me.eMzda.KodInt2 = 0
        Me.eMzda.KodString1 = Nothing
        Me.eMzda.KodString2 = Nothing
        Me.eMzda.Location = New System.Drawing.Point(136, 283)
        Me.eMzda.MultiLine = False
        Me.eMzda.Name = "eMzda"
        Me.eMzda.NumericValue = True
        Me.eMzda.Size = New System.Drawing.Size(64, 20)
        Me.eMzda.TabIndex = 6
        Me.eMzda.TabStop = False
        Me.eMzda.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eMzda.tbText = ""
        Me.eMzda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eMzda.TextBoxMaxLength = 400
        Me.eMzda.TextBoxWidth = 0
        Me.eMzda.TypeCombo = False
        Me.eMzda.Upper1Char = False
        Me.eMzda.UpperChars = False
        Me.eMzda.VisibleCaption = False
        Me.eMzda.VisibleSelectBox = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 20)
        Me.Label4.TabIndex = 213
        Me.Label4.Text = "Mzda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmHospodStred
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(670, 395)
        Me.Controls.Add(Me.eMzda)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eMJ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboNormaZa)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.eNorma)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ePoznamkaHospodStred)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eNazovHospodStred)
        Me.Controls.Add(Me.eKodHospodStred)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmHospodStred"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hospodárske strediská"
        Me.ResumeLayout(False)

    End Sub

End Class
