<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeplatneKarty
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
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents eCisloNeplatKart As ControlLib.netEditBox
    Friend WithEvents ePoznamkaNeplatKart As ControlLib.netEditBox
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNeplatneKarty))
    Me.lblKod = New System.Windows.Forms.Label
    Me.eCisloNeplatKart = New ControlLib.netEditBox
    Me.MainMenu1 = New System.Windows.Forms.MainMenu
    Me.mnuUdaje = New CAMenuItem
    Me.mnuObnovit = New CAMenuItem
    Me.MenuItem4 = New CAMenuItem
    Me.mnuExpExcel = New CAMenuItem
    Me.MenuItem2 = New CAMenuItem
    Me.mnuNovyKopiou = New CAMenuItem
    Me.mnuPomoc = New CAMenuItem
    Me.netBrowseDetail1 = New ControlLib.netBrowseDet
    Me.ePoznamkaNeplatKart = New ControlLib.netEditBox
    Me.lblPoznamka = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'lblKod
    '
    Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.lblKod.Location = New System.Drawing.Point(20, 214)
    Me.lblKod.Name = "lblKod"
    Me.lblKod.Size = New System.Drawing.Size(117, 20)
    Me.lblKod.TabIndex = 3
    Me.lblKod.Text = "Číslo karty"
    Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'eCisloNeplatKart
    '
    Me.eCisloNeplatKart.Caption = ""
    Me.eCisloNeplatKart.DecimalPlaces = 0
    Me.eCisloNeplatKart.EnableEdit = False
    Me.eCisloNeplatKart.EnableNegativeValue = False
    Me.eCisloNeplatKart.IntPlaces = 0
    Me.eCisloNeplatKart.KeepEnabledSelectBox = False
    Me.eCisloNeplatKart.KodDouble = 0
    Me.eCisloNeplatKart.KodInt1 = 0
    Me.eCisloNeplatKart.KodInt2 = 0
    Me.eCisloNeplatKart.KodString1 = Nothing
    Me.eCisloNeplatKart.KodString2 = Nothing
    Me.eCisloNeplatKart.Location = New System.Drawing.Point(106, 214)
    Me.eCisloNeplatKart.MultiLine = False
    Me.eCisloNeplatKart.Name = "eCisloNeplatKart"
    Me.eCisloNeplatKart.NumericValue = False
    Me.eCisloNeplatKart.Size = New System.Drawing.Size(130, 20)
    Me.eCisloNeplatKart.TabIndex = 1
    Me.eCisloNeplatKart.TabStop = False
    Me.eCisloNeplatKart.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
    Me.eCisloNeplatKart.tbText = ""
    Me.eCisloNeplatKart.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.eCisloNeplatKart.TextBoxMaxLength = 16
    Me.eCisloNeplatKart.TextBoxWidth = 0
    Me.eCisloNeplatKart.TypeCombo = False
    Me.eCisloNeplatKart.Upper1Char = False
    Me.eCisloNeplatKart.UpperChars = False
    Me.eCisloNeplatKart.VisibleCaption = False
    Me.eCisloNeplatKart.VisibleSelectBox = False
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.MenuItem2, Me.mnuPomoc})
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
    'MenuItem2
    '
    Me.MenuItem2.Index = 1
    Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou})
    Me.MenuItem2.NameM = "MenuItem2"
    Me.MenuItem2.Text = "Možnosti"
    Me.MenuItem2.Visible = False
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
    Me.netBrowseDetail1.EnableMultiSelection = CType(False, Object)
    Me.netBrowseDetail1.GridHeight = 193
    Me.netBrowseDetail1.GridOnly = False
    Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
    Me.netBrowseDetail1.MasterOnly = False
    Me.netBrowseDetail1.Name = "netBrowseDetail1"
    Me.netBrowseDetail1.Size = New System.Drawing.Size(567, 268)
    Me.netBrowseDetail1.TabIndex = 0
    Me.netBrowseDetail1.ZapnutyFilter = False
    '
    'ePoznamkaNeplatKart
    '
    Me.ePoznamkaNeplatKart.AcceptableChars = Nothing
    Me.ePoznamkaNeplatKart.AutoScroll = True
    Me.ePoznamkaNeplatKart.Caption = ""
    Me.ePoznamkaNeplatKart.DecimalPlaces = 0
    Me.ePoznamkaNeplatKart.EnableEdit = False
    Me.ePoznamkaNeplatKart.EnableNegativeValue = False
    Me.ePoznamkaNeplatKart.IntPlaces = 0
    Me.ePoznamkaNeplatKart.KeepEnabledSelectBox = False
    Me.ePoznamkaNeplatKart.KodDouble = 0
    Me.ePoznamkaNeplatKart.KodInt1 = 0
    Me.ePoznamkaNeplatKart.KodInt2 = 0
    Me.ePoznamkaNeplatKart.KodString1 = Nothing
    Me.ePoznamkaNeplatKart.KodString2 = Nothing
    Me.ePoznamkaNeplatKart.Location = New System.Drawing.Point(106, 237)
    Me.ePoznamkaNeplatKart.MultiLine = False
    Me.ePoznamkaNeplatKart.Name = "ePoznamkaNeplatKart"
    Me.ePoznamkaNeplatKart.NumericValue = False
    Me.ePoznamkaNeplatKart.Size = New System.Drawing.Size(358, 22)
    Me.ePoznamkaNeplatKart.TabIndex = 5
    Me.ePoznamkaNeplatKart.TabStop = False
    Me.ePoznamkaNeplatKart.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
    Me.ePoznamkaNeplatKart.tbText = ""
    Me.ePoznamkaNeplatKart.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.ePoznamkaNeplatKart.TextBoxMaxLength = 50
    Me.ePoznamkaNeplatKart.TextBoxWidth = 0
    Me.ePoznamkaNeplatKart.TypeCombo = False
    Me.ePoznamkaNeplatKart.Upper1Char = False
    Me.ePoznamkaNeplatKart.UpperChars = False
    Me.ePoznamkaNeplatKart.VisibleCaption = False
    Me.ePoznamkaNeplatKart.VisibleSelectBox = False
    '
    'lblPoznamka
    '
    Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.lblPoznamka.Location = New System.Drawing.Point(20, 237)
    Me.lblPoznamka.Name = "lblPoznamka"
    Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
    Me.lblPoznamka.TabIndex = 6
    Me.lblPoznamka.Text = "Poznámka"
    Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'frmNeplatneKarty
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(570, 275)
    Me.Controls.Add(Me.ePoznamkaNeplatKart)
    Me.Controls.Add(Me.lblPoznamka)
    Me.Controls.Add(Me.eCisloNeplatKart)
    Me.Controls.Add(Me.lblKod)
    Me.Controls.Add(Me.netBrowseDetail1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.Menu = Me.MainMenu1
    Me.MinimizeBox = False
    Me.Name = "frmNeplatneKarty"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Neplatné karty"
    Me.ResumeLayout(False)

  End Sub
End Class
