<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZakazka2Cis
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
    Friend WithEvents eKodZak As ControlLib.netEditBox
    Friend WithEvents lblKodZak As System.Windows.Forms.Label
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents eKodPrerus As ControlLib.netEditBox
    Friend WithEvents lblKodPrerus As System.Windows.Forms.Label
    Friend WithEvents eZakOd As ControlLib.netDateBox
    Friend WithEvents lblZakOd As System.Windows.Forms.Label
    Friend WithEvents eZakDo As ControlLib.netDateBox
    Friend WithEvents lblZakDo As System.Windows.Forms.Label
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
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eKodZak = New ControlLib.netEditBox()
        Me.lblKodZak = New System.Windows.Forms.Label()
        Me.eNazov = New ControlLib.netEditBox()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.eKodPrerus = New ControlLib.netEditBox()
        Me.lblKodPrerus = New System.Windows.Forms.Label()
        Me.eZakOd = New ControlLib.netDateBox()
        Me.lblZakOd = New System.Windows.Forms.Label()
        Me.eZakDo = New ControlLib.netDateBox()
        Me.lblZakDo = New System.Windows.Forms.Label()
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(597, 412)
        Me.netBrowseDetail1.TabIndex = 0
        '
        'lblKodZak
        '
        Me.lblKodZak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodZak.Location = New System.Drawing.Point(20, 215)
        Me.lblKodZak.Name = "lblKodZak"
        Me.lblKodZak.Size = New System.Drawing.Size(150, 20)
        Me.lblKodZak.Text = "Kód zákazky"
        Me.lblKodZak.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodZak
        '
        Me.eKodZak.Location = New System.Drawing.Point(176, 212)
        Me.eKodZak.Size = New System.Drawing.Size(400, 20)
        Me.eKodZak.TextBoxMaxLength = 50
        Me.eKodZak.VisibleSelectBox = False
        Me.eKodZak.VisibleCaption = False
        Me.eKodZak.EnableEdit = False
        Me.eKodZak.Name = "eKodZak"
        Me.eKodZak.TabIndex = 1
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
        Me.eNazov.Size = New System.Drawing.Size(400, 20)
        Me.eNazov.TextBoxMaxLength = 200
        Me.eNazov.VisibleSelectBox = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.EnableEdit = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.TabIndex = 2
        '
        'lblKodPrerus
        '
        Me.lblKodPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKodPrerus.Location = New System.Drawing.Point(20, 263)
        Me.lblKodPrerus.Name = "lblKodPrerus"
        Me.lblKodPrerus.Size = New System.Drawing.Size(150, 20)
        Me.lblKodPrerus.Text = "Prerušenie"
        Me.lblKodPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodPrerus
        '
        Me.eKodPrerus.Location = New System.Drawing.Point(176, 260)
        Me.eKodPrerus.Size = New System.Drawing.Size(400, 20)
        Me.eKodPrerus.TextBoxMaxLength = 10
        Me.eKodPrerus.VisibleSelectBox = True
        Me.eKodPrerus.VisibleCaption = True
        Me.eKodPrerus.EnableEdit = False
        Me.eKodPrerus.Name = "eKodPrerus"
        Me.eKodPrerus.TabIndex = 3
        '
        'lblZakOd
        '
        Me.lblZakOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZakOd.Location = New System.Drawing.Point(20, 287)
        Me.lblZakOd.Name = "lblZakOd"
        Me.lblZakOd.Size = New System.Drawing.Size(150, 20)
        Me.lblZakOd.Text = "Platná od"
        Me.lblZakOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZakOd
        '
        Me.eZakOd.Location = New System.Drawing.Point(176, 284)
        Me.eZakOd.Size = New System.Drawing.Size(120, 20)
        Me.eZakOd.EnableEdit = False
        Me.eZakOd.Name = "eZakOd"
        Me.eZakOd.TabIndex = 4
        '
        'lblZakDo
        '
        Me.lblZakDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZakDo.Location = New System.Drawing.Point(20, 311)
        Me.lblZakDo.Name = "lblZakDo"
        Me.lblZakDo.Size = New System.Drawing.Size(150, 20)
        Me.lblZakDo.Text = "Platná do"
        Me.lblZakDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZakDo
        '
        Me.eZakDo.Location = New System.Drawing.Point(176, 308)
        Me.eZakDo.Size = New System.Drawing.Size(120, 20)
        Me.eZakDo.EnableEdit = False
        Me.eZakDo.Name = "eZakDo"
        Me.eZakDo.TabIndex = 5
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 335)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(150, 20)
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(176, 332)
        Me.ePoznamka.Size = New System.Drawing.Size(400, 44)
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.VisibleSelectBox = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.TabIndex = 6
        '
        'frmZakazka2Cis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eZakDo)
        Me.Controls.Add(Me.lblZakDo)
        Me.Controls.Add(Me.eZakOd)
        Me.Controls.Add(Me.lblZakOd)
        Me.Controls.Add(Me.eKodPrerus)
        Me.Controls.Add(Me.lblKodPrerus)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.eKodZak)
        Me.Controls.Add(Me.lblKodZak)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZakazka2Cis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zákazky"
        Me.ResumeLayout(False)

    End Sub

End Class
