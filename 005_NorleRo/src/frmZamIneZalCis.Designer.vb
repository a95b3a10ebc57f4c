<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamIneZalCis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents ePoradie As ControlLib.netEditBox
    Friend WithEvents lblPoradie As System.Windows.Forms.Label
    Friend WithEvents eTypObd As ControlLib.netEditBox
    Friend WithEvents lblTypObd As System.Windows.Forms.Label
    Friend WithEvents eSkupiny As ControlLib.netEditBox
    Friend WithEvents lblSkupiny As System.Windows.Forms.Label
    Friend WithEvents eUtaj As ControlLib.netEditBox
    Friend WithEvents lblUtaj As System.Windows.Forms.Label
    Friend WithEvents chkSubor As ControlLib.netCheckBox
    Friend WithEvents chkHodnotenie As ControlLib.netCheckBox
    Friend WithEvents chkRiadok As ControlLib.netCheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eKod = New ControlLib.netEditBox()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eNazov = New ControlLib.netEditBox()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.ePoradie = New ControlLib.netEditBox()
        Me.lblPoradie = New System.Windows.Forms.Label()
        Me.eTypObd = New ControlLib.netEditBox()
        Me.lblTypObd = New System.Windows.Forms.Label()
        Me.eSkupiny = New ControlLib.netEditBox()
        Me.lblSkupiny = New System.Windows.Forms.Label()
        Me.eUtaj = New ControlLib.netEditBox()
        Me.lblUtaj = New System.Windows.Forms.Label()
        Me.chkSubor = New ControlLib.netCheckBox()
        Me.chkHodnotenie = New ControlLib.netCheckBox()
        Me.chkRiadok = New ControlLib.netCheckBox()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti})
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
        Me.MenuItem4.NameM = "MenuItem4"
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
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.GridHeight = 200
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(617, 460)
        Me.netBrowseDetail1.TabIndex = 0
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 215)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(150, 20)
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.Location = New System.Drawing.Point(176, 212)
        Me.eKod.Size = New System.Drawing.Size(420, 20)
        Me.eKod.TextBoxMaxLength = 20
        Me.eKod.VisibleSelectBox = False
        Me.eKod.VisibleCaption = False
        Me.eKod.EnableEdit = False
        Me.eKod.Name = "eKod"
        Me.eKod.TabIndex = 1
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 239)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(150, 20)
        Me.lblNazov.Text = "Názov záložky"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNazov
        '
        Me.eNazov.Location = New System.Drawing.Point(176, 236)
        Me.eNazov.Size = New System.Drawing.Size(420, 20)
        Me.eNazov.TextBoxMaxLength = 100
        Me.eNazov.VisibleSelectBox = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.EnableEdit = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.TabIndex = 2
        '
        'lblPoradie
        '
        Me.lblPoradie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoradie.Location = New System.Drawing.Point(20, 263)
        Me.lblPoradie.Name = "lblPoradie"
        Me.lblPoradie.Size = New System.Drawing.Size(150, 20)
        Me.lblPoradie.Text = "Poradie"
        Me.lblPoradie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoradie
        '
        Me.ePoradie.Location = New System.Drawing.Point(176, 260)
        Me.ePoradie.Size = New System.Drawing.Size(80, 20)
        Me.ePoradie.TextBoxMaxLength = 5
        Me.ePoradie.NumericValue = True
        Me.ePoradie.VisibleSelectBox = False
        Me.ePoradie.VisibleCaption = False
        Me.ePoradie.EnableEdit = False
        Me.ePoradie.Name = "ePoradie"
        Me.ePoradie.TabIndex = 3
        '
        'lblTypObd
        '
        Me.lblTypObd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTypObd.Location = New System.Drawing.Point(20, 287)
        Me.lblTypObd.Name = "lblTypObd"
        Me.lblTypObd.Size = New System.Drawing.Size(150, 20)
        Me.lblTypObd.Text = "Typ obdobia"
        Me.lblTypObd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTypObd
        '
        Me.eTypObd.Location = New System.Drawing.Point(176, 284)
        Me.eTypObd.Size = New System.Drawing.Size(80, 20)
        Me.eTypObd.TextBoxMaxLength = 5
        Me.eTypObd.VisibleSelectBox = False
        Me.eTypObd.VisibleCaption = False
        Me.eTypObd.EnableEdit = False
        Me.eTypObd.Name = "eTypObd"
        Me.eTypObd.TabIndex = 4
        '
        'lblSkupiny
        '
        Me.lblSkupiny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSkupiny.Location = New System.Drawing.Point(20, 311)
        Me.lblSkupiny.Name = "lblSkupiny"
        Me.lblSkupiny.Size = New System.Drawing.Size(150, 20)
        Me.lblSkupiny.Text = "Skupiny prístupov (kódy oddelené čiarkou)"
        Me.lblSkupiny.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSkupiny
        '
        Me.eSkupiny.Location = New System.Drawing.Point(176, 308)
        Me.eSkupiny.Size = New System.Drawing.Size(420, 20)
        Me.eSkupiny.TextBoxMaxLength = 500
        Me.eSkupiny.VisibleSelectBox = False
        Me.eSkupiny.VisibleCaption = False
        Me.eSkupiny.EnableEdit = False
        Me.eSkupiny.Name = "eSkupiny"
        Me.eSkupiny.TabIndex = 5
        '
        'lblUtaj
        '
        Me.lblUtaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUtaj.Location = New System.Drawing.Point(20, 335)
        Me.lblUtaj.Name = "lblUtaj"
        Me.lblUtaj.Size = New System.Drawing.Size(150, 20)
        Me.lblUtaj.Text = "Utajená (A)"
        Me.lblUtaj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eUtaj
        '
        Me.eUtaj.Location = New System.Drawing.Point(176, 332)
        Me.eUtaj.Size = New System.Drawing.Size(40, 20)
        Me.eUtaj.TextBoxMaxLength = 1
        Me.eUtaj.UpperChars = True
        Me.eUtaj.VisibleSelectBox = False
        Me.eUtaj.VisibleCaption = False
        Me.eUtaj.EnableEdit = False
        Me.eUtaj.Name = "eUtaj"
        Me.eUtaj.TabIndex = 6
        '
        'chkSubor
        '
        Me.chkSubor.cbText = "Položky so súborom"
        Me.chkSubor.Location = New System.Drawing.Point(20, 356)
        Me.chkSubor.Size = New System.Drawing.Size(300, 20)
        Me.chkSubor.EnableEdit = False
        Me.chkSubor.Name = "chkSubor"
        Me.chkSubor.TabIndex = 7
        '
        'chkHodnotenie
        '
        Me.chkHodnotenie.cbText = "Hodnotenie zamestnancov"
        Me.chkHodnotenie.Location = New System.Drawing.Point(20, 380)
        Me.chkHodnotenie.Size = New System.Drawing.Size(300, 20)
        Me.chkHodnotenie.EnableEdit = False
        Me.chkHodnotenie.Name = "chkHodnotenie"
        Me.chkHodnotenie.TabIndex = 8
        '
        'chkRiadok
        '
        Me.chkRiadok.cbText = "Tabuľková evidencia po riadkoch"
        Me.chkRiadok.Location = New System.Drawing.Point(20, 404)
        Me.chkRiadok.Size = New System.Drawing.Size(300, 20)
        Me.chkRiadok.EnableEdit = False
        Me.chkRiadok.Name = "chkRiadok"
        Me.chkRiadok.TabIndex = 9
        '
        'frmZamIneZalCis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(620, 468)
        Me.Controls.Add(Me.chkRiadok)
        Me.Controls.Add(Me.chkHodnotenie)
        Me.Controls.Add(Me.chkSubor)
        Me.Controls.Add(Me.eUtaj)
        Me.Controls.Add(Me.lblUtaj)
        Me.Controls.Add(Me.eSkupiny)
        Me.Controls.Add(Me.lblSkupiny)
        Me.Controls.Add(Me.eTypObd)
        Me.Controls.Add(Me.lblTypObd)
        Me.Controls.Add(Me.ePoradie)
        Me.Controls.Add(Me.lblPoradie)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZamIneZalCis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Záložky evidenčnej karty"
        Me.ResumeLayout(False)

    End Sub

End Class
