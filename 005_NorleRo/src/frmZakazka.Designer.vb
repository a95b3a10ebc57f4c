<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZakazka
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
    Friend WithEvents eKodZakazka As ControlLib.netEditBox
    Friend WithEvents eNazovZakazka As ControlLib.netEditBox
    Friend WithEvents ePoznamkaZakazka As ControlLib.netEditBox
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents eKodFilter As ControlLib.netEditBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents cmdPotvrdFilter As ControlLib.CABlikButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZakazka))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKodZakazka = New ControlLib.netEditBox
        Me.eNazovZakazka = New ControlLib.netEditBox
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
        Me.ePoznamkaZakazka = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.eKodFilter = New ControlLib.netEditBox
        Me.Line1 = New ControlLib.netShadowLine
        Me.cmdPotvrdFilter = New ControlLib.CABlikButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(13, 304)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(71, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(13, 280)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(117, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodZakazka
        '
        Me.eKodZakazka.AcceptableChars = Nothing
        Me.eKodZakazka.Caption = ""
        Me.eKodZakazka.DecimalPlaces = 0
        Me.eKodZakazka.EnableEdit = False
        Me.eKodZakazka.EnableNegativeValue = False
        Me.eKodZakazka.IntPlaces = 0
        Me.eKodZakazka.KeepEnabledSelectBox = False
        Me.eKodZakazka.KodDouble = 0
        Me.eKodZakazka.KodInt1 = 0
        Me.eKodZakazka.KodInt2 = 0
        Me.eKodZakazka.KodString1 = Nothing
        Me.eKodZakazka.KodString2 = Nothing
        Me.eKodZakazka.Location = New System.Drawing.Point(133, 280)
        Me.eKodZakazka.MultiLine = False
        Me.eKodZakazka.Name = "eKodZakazka"
        Me.eKodZakazka.NumericValue = False
        Me.eKodZakazka.Size = New System.Drawing.Size(240, 20)
        Me.eKodZakazka.TabIndex = 1
        Me.eKodZakazka.TabStop = False
        Me.eKodZakazka.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eKodZakazka.tbText = ""
        Me.eKodZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodZakazka.TextBoxMaxLength = 100
        Me.eKodZakazka.TextBoxWidth = 0
        Me.eKodZakazka.TypeCombo = False
        Me.eKodZakazka.Upper1Char = False
        Me.eKodZakazka.UpperChars = False
        Me.eKodZakazka.VisibleCaption = False
        Me.eKodZakazka.VisibleSelectBox = False
        '
        'eNazovZakazka
        '
        Me.eNazovZakazka.AcceptableChars = Nothing
        Me.eNazovZakazka.AutoScroll = True
        Me.eNazovZakazka.Caption = ""
        Me.eNazovZakazka.DecimalPlaces = 0
        Me.eNazovZakazka.EnableEdit = False
        Me.eNazovZakazka.EnableNegativeValue = False
        Me.eNazovZakazka.IntPlaces = 0
        Me.eNazovZakazka.KeepEnabledSelectBox = False
        Me.eNazovZakazka.KodDouble = 0
        Me.eNazovZakazka.KodInt1 = 0
        Me.eNazovZakazka.KodInt2 = 0
        Me.eNazovZakazka.KodString1 = Nothing
        Me.eNazovZakazka.KodString2 = Nothing
        Me.eNazovZakazka.Location = New System.Drawing.Point(133, 304)
        Me.eNazovZakazka.MultiLine = False
        Me.eNazovZakazka.Name = "eNazovZakazka"
        Me.eNazovZakazka.NumericValue = False
        Me.eNazovZakazka.Size = New System.Drawing.Size(428, 20)
        Me.eNazovZakazka.TabIndex = 2
        Me.eNazovZakazka.TabStop = False
        Me.eNazovZakazka.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eNazovZakazka.tbText = ""
        Me.eNazovZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovZakazka.TextBoxMaxLength = 400
        Me.eNazovZakazka.TextBoxWidth = 0
        Me.eNazovZakazka.TypeCombo = False
        Me.eNazovZakazka.Upper1Char = False
        Me.eNazovZakazka.UpperChars = False
        Me.eNazovZakazka.VisibleCaption = False
        Me.eNazovZakazka.VisibleSelectBox = False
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
        Me.mnuImport.Visible = False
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
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 80)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(667, 339)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaZakazka
        '
        Me.ePoznamkaZakazka.AutoScroll = True
        Me.ePoznamkaZakazka.Caption = ""
        Me.ePoznamkaZakazka.DecimalPlaces = 0
        Me.ePoznamkaZakazka.EnableEdit = False
        Me.ePoznamkaZakazka.EnableNegativeValue = False
        Me.ePoznamkaZakazka.IntPlaces = 0
        Me.ePoznamkaZakazka.KeepEnabledSelectBox = False
        Me.ePoznamkaZakazka.KodDouble = 0
        Me.ePoznamkaZakazka.KodInt1 = 0
        Me.ePoznamkaZakazka.KodInt2 = 0
        Me.ePoznamkaZakazka.KodString1 = Nothing
        Me.ePoznamkaZakazka.KodString2 = Nothing
        Me.ePoznamkaZakazka.Location = New System.Drawing.Point(133, 328)
        Me.ePoznamkaZakazka.MultiLine = True
        Me.ePoznamkaZakazka.Name = "ePoznamkaZakazka"
        Me.ePoznamkaZakazka.NumericValue = False
        Me.ePoznamkaZakazka.Size = New System.Drawing.Size(428, 61)
        Me.ePoznamkaZakazka.TabIndex = 5
        Me.ePoznamkaZakazka.TabStop = False
        Me.ePoznamkaZakazka.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaZakazka.tbText = ""
        Me.ePoznamkaZakazka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaZakazka.TextBoxMaxLength = 1000
        Me.ePoznamkaZakazka.TextBoxWidth = 0
        Me.ePoznamkaZakazka.TypeCombo = False
        Me.ePoznamkaZakazka.Upper1Char = False
        Me.ePoznamkaZakazka.UpperChars = False
        Me.ePoznamkaZakazka.VisibleCaption = False
        Me.ePoznamkaZakazka.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(13, 328)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodFilter
        '
        Me.eKodFilter.AcceptableChars = Nothing
        Me.eKodFilter.Caption = ""
        Me.eKodFilter.DecimalPlaces = 0
        Me.eKodFilter.EnableEdit = True
        Me.eKodFilter.EnableNegativeValue = False
        Me.eKodFilter.IntPlaces = 0
        Me.eKodFilter.KeepEnabledSelectBox = False
        Me.eKodFilter.KodDouble = 0
        Me.eKodFilter.KodInt1 = 0
        Me.eKodFilter.KodInt2 = 0
        Me.eKodFilter.KodString1 = Nothing
        Me.eKodFilter.KodString2 = Nothing
        Me.eKodFilter.Location = New System.Drawing.Point(200, 16)
        Me.eKodFilter.MultiLine = False
        Me.eKodFilter.Name = "eKodFilter"
        Me.eKodFilter.NumericValue = False
        Me.eKodFilter.Size = New System.Drawing.Size(136, 24)
        Me.eKodFilter.TabIndex = 67
        Me.eKodFilter.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eKodFilter.tbText = ""
        Me.eKodFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodFilter.TextBoxMaxLength = 20
        Me.eKodFilter.TextBoxWidth = 150
        Me.eKodFilter.TypeCombo = False
        Me.eKodFilter.Upper1Char = False
        Me.eKodFilter.UpperChars = False
        Me.eKodFilter.VisibleCaption = False
        Me.eKodFilter.VisibleSelectBox = False
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-64, 64)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(800, 8)
        Me.Line1.TabIndex = 66
        '
        'cmdPotvrdFilter
        '
        Me.cmdPotvrdFilter.Image = CType(resources.GetObject("cmdPotvrdFilter.Image"), System.Drawing.Image)
        Me.cmdPotvrdFilter.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrdFilter.Location = New System.Drawing.Point(584, 16)
        Me.cmdPotvrdFilter.Name = "cmdPotvrdFilter"
        Me.cmdPotvrdFilter.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdFilter.TabIndex = 65
        Me.cmdPotvrdFilter.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 20)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Vyhľadať podľa kódu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZakazka
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(670, 425)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eKodFilter)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.cmdPotvrdFilter)
        Me.Controls.Add(Me.ePoznamkaZakazka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eNazovZakazka)
        Me.Controls.Add(Me.eKodZakazka)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZakazka"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zákazky"
        Me.ResumeLayout(False)

    End Sub
End Class
