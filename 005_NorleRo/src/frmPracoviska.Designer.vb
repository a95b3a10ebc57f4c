<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPracoviska
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuImport As CAMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents eKodPrac As ControlLib.netEditBox
    Friend WithEvents eNazovPrac As ControlLib.netEditBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPracoviska))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKodPrac = New ControlLib.netEditBox
        Me.eNazovPrac = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuImport = New CAMenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.mnuPomoc = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 238)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(140, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 212)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(140, 24)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód pracoviska"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodPrac
        '
        Me.eKodPrac.AcceptableChars = Nothing
        Me.eKodPrac.Caption = ""
        Me.eKodPrac.DecimalPlaces = 0
        Me.eKodPrac.EnableEdit = False
        Me.eKodPrac.EnableNegativeValue = False
        Me.eKodPrac.IntPlaces = 0
        Me.eKodPrac.KeepEnabledSelectBox = False
        Me.eKodPrac.KodDouble = 0.0R
        Me.eKodPrac.KodInt1 = 0
        Me.eKodPrac.KodInt2 = 0
        Me.eKodPrac.KodString1 = Nothing
        Me.eKodPrac.KodString2 = Nothing
        Me.eKodPrac.Location = New System.Drawing.Point(168, 216)
        Me.eKodPrac.MultiLine = False
        Me.eKodPrac.Name = "eKodPrac"
        Me.eKodPrac.NumericValue = False
        Me.eKodPrac.Size = New System.Drawing.Size(174, 20)
        Me.eKodPrac.TabIndex = 1
        Me.eKodPrac.TabStop = False
        Me.eKodPrac.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eKodPrac.tbText = ""
        Me.eKodPrac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodPrac.TextBoxMaxLength = 50
        Me.eKodPrac.TextBoxWidth = 0
        Me.eKodPrac.TypeCombo = False
        Me.eKodPrac.Upper1Char = False
        Me.eKodPrac.UpperChars = False
        Me.eKodPrac.VisibleCaption = False
        Me.eKodPrac.VisibleSelectBox = False
        '
        'eNazovPrac
        '
        Me.eNazovPrac.AcceptableChars = Nothing
        Me.eNazovPrac.AutoScroll = True
        Me.eNazovPrac.Caption = ""
        Me.eNazovPrac.DecimalPlaces = 0
        Me.eNazovPrac.EnableEdit = False
        Me.eNazovPrac.EnableNegativeValue = False
        Me.eNazovPrac.IntPlaces = 0
        Me.eNazovPrac.KeepEnabledSelectBox = False
        Me.eNazovPrac.KodDouble = 0.0R
        Me.eNazovPrac.KodInt1 = 0
        Me.eNazovPrac.KodInt2 = 0
        Me.eNazovPrac.KodString1 = Nothing
        Me.eNazovPrac.KodString2 = Nothing
        Me.eNazovPrac.Location = New System.Drawing.Point(168, 238)
        Me.eNazovPrac.MultiLine = False
        Me.eNazovPrac.Name = "eNazovPrac"
        Me.eNazovPrac.NumericValue = False
        Me.eNazovPrac.Size = New System.Drawing.Size(416, 20)
        Me.eNazovPrac.TabIndex = 2
        Me.eNazovPrac.TabStop = False
        Me.eNazovPrac.tbPasswordChar = Microsoft.VisualBasic.ChrW(0)
        Me.eNazovPrac.tbText = ""
        Me.eNazovPrac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovPrac.TextBoxMaxLength = 300
        Me.eNazovPrac.TextBoxWidth = 0
        Me.eNazovPrac.TypeCombo = False
        Me.eNazovPrac.Upper1Char = False
        Me.eNazovPrac.UpperChars = False
        Me.eNazovPrac.VisibleCaption = False
        Me.eNazovPrac.VisibleSelectBox = False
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
        Me.mnuImport.NameM = "mnuImport"
        Me.mnuImport.Text = "Import z MS Excel"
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
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Shortcut = System.Windows.Forms.Shortcut.CtrlIns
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
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(692, 329)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(48, 48)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmPracoviska
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 335)
        Me.Controls.Add(Me.eNazovPrac)
        Me.Controls.Add(Me.eKodPrac)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPracoviska"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracoviská"
        Me.ResumeLayout(False)

    End Sub
End Class
