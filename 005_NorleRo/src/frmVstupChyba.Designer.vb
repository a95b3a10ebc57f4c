<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmVstupChyba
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents MenuItem3 As CAMenuItem
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents lblKarta As System.Windows.Forms.Label
    Friend WithEvents eZaznam As ControlLib.netEditBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupChyba))
        Me.lblKarta = New System.Windows.Forms.Label()
        Me.eZaznam = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem3 = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.MenuItem2 = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.SuspendLayout()
        '
        'lblKarta
        '
        Me.lblKarta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKarta.Location = New System.Drawing.Point(24, 216)
        Me.lblKarta.Name = "lblKarta"
        Me.lblKarta.Size = New System.Drawing.Size(88, 20)
        Me.lblKarta.TabIndex = 4
        Me.lblKarta.Text = "Vstupný záznam"
        Me.lblKarta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZaznam
        '
        Me.eZaznam.AcceptableChars = Nothing
        Me.eZaznam.AutoScroll = True
        Me.eZaznam.Caption = ""
        Me.eZaznam.DecimalPlaces = 0
        Me.eZaznam.EnableEdit = False
        Me.eZaznam.EnableNegativeValue = False
        Me.eZaznam.IntPlaces = 0
        Me.eZaznam.KeepEnabledSelectBox = False
        Me.eZaznam.KodDouble = 0.0R
        Me.eZaznam.KodInt1 = 0
        Me.eZaznam.KodInt2 = 0
        Me.eZaznam.KodString1 = Nothing
        Me.eZaznam.KodString2 = Nothing
        Me.eZaznam.Location = New System.Drawing.Point(113, 216)
        Me.eZaznam.MultiLine = False
        Me.eZaznam.Name = "eZaznam"
        Me.eZaznam.NumericValue = False
        Me.eZaznam.Size = New System.Drawing.Size(263, 20)
        Me.eZaznam.TabIndex = 2
        Me.eZaznam.TabStop = False
        Me.eZaznam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZaznam.tbText = ""
        Me.eZaznam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZaznam.TextBoxMaxLength = 50
        Me.eZaznam.TextBoxWidth = 0
        Me.eZaznam.TypeCombo = False
        Me.eZaznam.Upper1Char = False
        Me.eZaznam.UpperChars = False
        Me.eZaznam.VisibleCaption = False
        Me.eZaznam.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem2, Me.mnuPomoc})
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem4, Me.mnuExpExcel})
        Me.MenuItem3.NameM = "MenuItem3"
        Me.MenuItem3.Text = "Údaje"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "Obnoviť"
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
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(487, 251)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'frmVstupChyba
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 259)
        Me.Controls.Add(Me.eZaznam)
        Me.Controls.Add(Me.lblKarta)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmVstupChyba"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chybné vstupy"
        Me.ResumeLayout(False)

    End Sub

End Class
