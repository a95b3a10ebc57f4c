<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrgStrukt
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents eNazovOrg As ControlLib.netEditBox
    Friend WithEvents eKodOrg As ControlLib.netEditBox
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
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuZmenaKodu As CAMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuObnovit As CAMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrgStrukt))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKodOrg = New ControlLib.netEditBox
        Me.eNazovOrg = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuImport = New CAMenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.MenuItem2 = New CAMenuItem
        Me.mnuZmenaKodu = New CAMenuItem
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
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodOrg
        '
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = False
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = False
        Me.eKodOrg.KodDouble = 0
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(168, 216)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(174, 20)
        Me.eKodOrg.TabIndex = 1
        Me.eKodOrg.TabStop = False
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 0
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = False
        Me.eKodOrg.VisibleSelectBox = False
        '
        'eNazovOrg
        '
        Me.eNazovOrg.AcceptableChars = Nothing
        Me.eNazovOrg.AutoScroll = True
        Me.eNazovOrg.Caption = ""
        Me.eNazovOrg.DecimalPlaces = 0
        Me.eNazovOrg.EnableEdit = False
        Me.eNazovOrg.EnableNegativeValue = False
        Me.eNazovOrg.IntPlaces = 0
        Me.eNazovOrg.KeepEnabledSelectBox = False
        Me.eNazovOrg.KodDouble = 0
        Me.eNazovOrg.KodInt1 = 0
        Me.eNazovOrg.KodInt2 = 0
        Me.eNazovOrg.KodString1 = Nothing
        Me.eNazovOrg.KodString2 = Nothing
        Me.eNazovOrg.Location = New System.Drawing.Point(168, 238)
        Me.eNazovOrg.MultiLine = False
        Me.eNazovOrg.Name = "eNazovOrg"
        Me.eNazovOrg.NumericValue = False
        Me.eNazovOrg.Size = New System.Drawing.Size(416, 20)
        Me.eNazovOrg.TabIndex = 2
        Me.eNazovOrg.TabStop = False
        Me.eNazovOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovOrg.tbText = ""
        Me.eNazovOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovOrg.TextBoxMaxLength = 50
        Me.eNazovOrg.TextBoxWidth = 0
        Me.eNazovOrg.TypeCombo = False
        Me.eNazovOrg.Upper1Char = False
        Me.eNazovOrg.UpperChars = False
        Me.eNazovOrg.VisibleCaption = False
        Me.eNazovOrg.VisibleSelectBox = False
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
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem2, Me.mnuZmenaKodu})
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
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.NameM = Nothing
        Me.MenuItem2.Text = "-"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Enabled = False
        Me.mnuZmenaKodu.Index = 2
        Me.mnuZmenaKodu.NameM = "mnuZmenaKodu"
        Me.mnuZmenaKodu.Text = "Zmena kódu org. útvaru"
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
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'frmOrgStrukt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 335)
        Me.Controls.Add(Me.eNazovOrg)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmOrgStrukt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organizačná štruktúra"
        Me.ResumeLayout(False)

    End Sub
End Class
