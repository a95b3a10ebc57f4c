<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPSMaster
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
    Friend WithEvents mnuZmenaKodu As CAMenuItem
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.mnuZmenaKodu = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eKod = New ControlLib.netEditBox()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eNazov = New ControlLib.netEditBox()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.ePoznamka = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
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
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.mnuZmenaKodu})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuNovyKopiou
        '
        Me.mnuNovyKopiou.Index = 0
        Me.mnuNovyKopiou.NameM = "mnuNovyKopiou"
        Me.mnuNovyKopiou.Text = "Nový kópiou"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Index = 1
        Me.mnuZmenaKodu.NameM = "mnuZmenaKodu"
        Me.mnuZmenaKodu.Text = "Zmena kódu MASTER jednotky"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.GridHeight = 200
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(567, 364)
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
        Me.eKod.Size = New System.Drawing.Size(370, 20)
        Me.eKod.TextBoxMaxLength = 20
        Me.eKod.UpperChars = True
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
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eNazov
        '
        Me.eNazov.Location = New System.Drawing.Point(176, 236)
        Me.eNazov.Size = New System.Drawing.Size(370, 20)
        Me.eNazov.TextBoxMaxLength = 100
        Me.eNazov.VisibleSelectBox = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.EnableEdit = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.TabIndex = 2
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 263)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(150, 20)
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(176, 260)
        Me.ePoznamka.Size = New System.Drawing.Size(370, 68)
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.VisibleSelectBox = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.TabIndex = 3
        '
        'frmPSMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(570, 372)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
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
        Me.Name = "frmPSMaster"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MASTER jednotky"
        Me.ResumeLayout(False)

    End Sub

End Class
