Imports CalriTro
Imports ControlLib

Partial Class frmPracCinn
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents eNazovPracCinn As ControlLib.netEditBox
    Friend WithEvents eKodPracCinn As ControlLib.netEditBox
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
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuObnovit As CAMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPracCinn))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKodPracCinn = New ControlLib.netEditBox
        Me.eNazovPracCinn = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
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
        Me.lblKod.Text = "Kód pracovnej činnosti"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodPracCinn
        '
        Me.eKodPracCinn.AcceptableChars = Nothing
        Me.eKodPracCinn.Caption = ""
        Me.eKodPracCinn.DecimalPlaces = 0
        Me.eKodPracCinn.EnableEdit = False
        Me.eKodPracCinn.EnableNegativeValue = False
        Me.eKodPracCinn.IntPlaces = 0
        Me.eKodPracCinn.KeepEnabledSelectBox = False
        Me.eKodPracCinn.KodDouble = 0
        Me.eKodPracCinn.KodInt1 = 0
        Me.eKodPracCinn.KodInt2 = 0
        Me.eKodPracCinn.KodString1 = Nothing
        Me.eKodPracCinn.KodString2 = Nothing
        Me.eKodPracCinn.Location = New System.Drawing.Point(168, 216)
        Me.eKodPracCinn.MultiLine = False
        Me.eKodPracCinn.Name = "eKodPracCinn"
        Me.eKodPracCinn.NumericValue = False
        Me.eKodPracCinn.Size = New System.Drawing.Size(174, 20)
        Me.eKodPracCinn.TabIndex = 1
        Me.eKodPracCinn.TabStop = False
        Me.eKodPracCinn.tbPasswordChar = ChrW(0)
        Me.eKodPracCinn.tbText = ""
        Me.eKodPracCinn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodPracCinn.TextBoxMaxLength = 20
        Me.eKodPracCinn.TextBoxWidth = 0
        Me.eKodPracCinn.TypeCombo = False
        Me.eKodPracCinn.Upper1Char = False
        Me.eKodPracCinn.UpperChars = False
        Me.eKodPracCinn.VisibleCaption = False
        Me.eKodPracCinn.VisibleSelectBox = False
        '
        'eNazovPracCinn
        '
        Me.eNazovPracCinn.AcceptableChars = Nothing
        Me.eNazovPracCinn.AutoScroll = True
        Me.eNazovPracCinn.Caption = ""
        Me.eNazovPracCinn.DecimalPlaces = 0
        Me.eNazovPracCinn.EnableEdit = False
        Me.eNazovPracCinn.EnableNegativeValue = False
        Me.eNazovPracCinn.IntPlaces = 0
        Me.eNazovPracCinn.KeepEnabledSelectBox = False
        Me.eNazovPracCinn.KodDouble = 0
        Me.eNazovPracCinn.KodInt1 = 0
        Me.eNazovPracCinn.KodInt2 = 0
        Me.eNazovPracCinn.KodString1 = Nothing
        Me.eNazovPracCinn.KodString2 = Nothing
        Me.eNazovPracCinn.Location = New System.Drawing.Point(168, 238)
        Me.eNazovPracCinn.MultiLine = False
        Me.eNazovPracCinn.Name = "eNazovPracCinn"
        Me.eNazovPracCinn.NumericValue = False
        Me.eNazovPracCinn.Size = New System.Drawing.Size(416, 20)
        Me.eNazovPracCinn.TabIndex = 2
        Me.eNazovPracCinn.TabStop = False
        Me.eNazovPracCinn.tbPasswordChar = ChrW(0)
        Me.eNazovPracCinn.tbText = ""
        Me.eNazovPracCinn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovPracCinn.TextBoxMaxLength = 50
        Me.eNazovPracCinn.TextBoxWidth = 0
        Me.eNazovPracCinn.TypeCombo = False
        Me.eNazovPracCinn.Upper1Char = False
        Me.eNazovPracCinn.UpperChars = False
        Me.eNazovPracCinn.VisibleCaption = False
        Me.eNazovPracCinn.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem4, Me.mnuExpExcel})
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
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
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
        'frmPracCinn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 335)
        Me.Controls.Add(Me.eNazovPracCinn)
        Me.Controls.Add(Me.eKodPracCinn)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmPracCinn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracovné činnosti"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
