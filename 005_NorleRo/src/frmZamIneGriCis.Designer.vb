<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamIneGriCis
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
    Friend WithEvents eZalKod As ControlLib.netEditBox
    Friend WithEvents lblZalKod As System.Windows.Forms.Label
    Friend WithEvents ePoradie As ControlLib.netEditBox
    Friend WithEvents lblPoradie As System.Windows.Forms.Label
    Friend WithEvents eTypObd As ControlLib.netEditBox
    Friend WithEvents lblTypObd As System.Windows.Forms.Label
    Friend WithEvents eVzorec As ControlLib.netEditBox
    Friend WithEvents lblVzorec As System.Windows.Forms.Label
    Friend WithEvents eTextHodn As ControlLib.netEditBox
    Friend WithEvents lblTextHodn As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As ControlLib.netEditBox
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents chkPlatny As ControlLib.netCheckBox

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
        Me.eZalKod = New ControlLib.netEditBox()
        Me.lblZalKod = New System.Windows.Forms.Label()
        Me.ePoradie = New ControlLib.netEditBox()
        Me.lblPoradie = New System.Windows.Forms.Label()
        Me.eTypObd = New ControlLib.netEditBox()
        Me.lblTypObd = New System.Windows.Forms.Label()
        Me.eVzorec = New ControlLib.netEditBox()
        Me.lblVzorec = New System.Windows.Forms.Label()
        Me.eTextHodn = New ControlLib.netEditBox()
        Me.lblTextHodn = New System.Windows.Forms.Label()
        Me.ePoznamka = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.chkPlatny = New ControlLib.netCheckBox()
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(617, 484)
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
        Me.lblNazov.Text = "Názov položky"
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
        'lblZalKod
        '
        Me.lblZalKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZalKod.Location = New System.Drawing.Point(20, 263)
        Me.lblZalKod.Name = "lblZalKod"
        Me.lblZalKod.Size = New System.Drawing.Size(150, 20)
        Me.lblZalKod.Text = "Záložka"
        Me.lblZalKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eZalKod
        '
        Me.eZalKod.Location = New System.Drawing.Point(176, 260)
        Me.eZalKod.Size = New System.Drawing.Size(420, 20)
        Me.eZalKod.TextBoxMaxLength = 20
        Me.eZalKod.VisibleSelectBox = True
        Me.eZalKod.VisibleCaption = True
        Me.eZalKod.EnableEdit = False
        Me.eZalKod.Name = "eZalKod"
        Me.eZalKod.TabIndex = 3
        '
        'lblPoradie
        '
        Me.lblPoradie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoradie.Location = New System.Drawing.Point(20, 287)
        Me.lblPoradie.Name = "lblPoradie"
        Me.lblPoradie.Size = New System.Drawing.Size(150, 20)
        Me.lblPoradie.Text = "Poradie"
        Me.lblPoradie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoradie
        '
        Me.ePoradie.Location = New System.Drawing.Point(176, 284)
        Me.ePoradie.Size = New System.Drawing.Size(80, 20)
        Me.ePoradie.TextBoxMaxLength = 5
        Me.ePoradie.NumericValue = True
        Me.ePoradie.VisibleSelectBox = False
        Me.ePoradie.VisibleCaption = False
        Me.ePoradie.EnableEdit = False
        Me.ePoradie.Name = "ePoradie"
        Me.ePoradie.TabIndex = 4
        '
        'lblTypObd
        '
        Me.lblTypObd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTypObd.Location = New System.Drawing.Point(20, 311)
        Me.lblTypObd.Name = "lblTypObd"
        Me.lblTypObd.Size = New System.Drawing.Size(150, 20)
        Me.lblTypObd.Text = "Typ obdobia"
        Me.lblTypObd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTypObd
        '
        Me.eTypObd.Location = New System.Drawing.Point(176, 308)
        Me.eTypObd.Size = New System.Drawing.Size(80, 20)
        Me.eTypObd.TextBoxMaxLength = 5
        Me.eTypObd.VisibleSelectBox = False
        Me.eTypObd.VisibleCaption = False
        Me.eTypObd.EnableEdit = False
        Me.eTypObd.Name = "eTypObd"
        Me.eTypObd.TabIndex = 5
        '
        'lblVzorec
        '
        Me.lblVzorec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVzorec.Location = New System.Drawing.Point(20, 335)
        Me.lblVzorec.Name = "lblVzorec"
        Me.lblVzorec.Size = New System.Drawing.Size(150, 20)
        Me.lblVzorec.Text = "Vzorec"
        Me.lblVzorec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eVzorec
        '
        Me.eVzorec.Location = New System.Drawing.Point(176, 332)
        Me.eVzorec.Size = New System.Drawing.Size(420, 20)
        Me.eVzorec.TextBoxMaxLength = 500
        Me.eVzorec.VisibleSelectBox = False
        Me.eVzorec.VisibleCaption = False
        Me.eVzorec.EnableEdit = False
        Me.eVzorec.Name = "eVzorec"
        Me.eVzorec.TabIndex = 6
        '
        'lblTextHodn
        '
        Me.lblTextHodn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTextHodn.Location = New System.Drawing.Point(20, 359)
        Me.lblTextHodn.Name = "lblTextHodn"
        Me.lblTextHodn.Size = New System.Drawing.Size(150, 20)
        Me.lblTextHodn.Text = "Text hodnotenia"
        Me.lblTextHodn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eTextHodn
        '
        Me.eTextHodn.Location = New System.Drawing.Point(176, 356)
        Me.eTextHodn.Size = New System.Drawing.Size(420, 20)
        Me.eTextHodn.TextBoxMaxLength = 200
        Me.eTextHodn.VisibleSelectBox = False
        Me.eTextHodn.VisibleCaption = False
        Me.eTextHodn.EnableEdit = False
        Me.eTextHodn.Name = "eTextHodn"
        Me.eTextHodn.TabIndex = 7
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 383)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(150, 20)
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(176, 380)
        Me.ePoznamka.Size = New System.Drawing.Size(420, 44)
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.VisibleSelectBox = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.TabIndex = 8
        '
        'chkPlatny
        '
        Me.chkPlatny.cbText = "Platná položka"
        Me.chkPlatny.Location = New System.Drawing.Point(20, 428)
        Me.chkPlatny.Size = New System.Drawing.Size(300, 20)
        Me.chkPlatny.EnableEdit = False
        Me.chkPlatny.Name = "chkPlatny"
        Me.chkPlatny.TabIndex = 9
        '
        'frmZamIneGriCis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(620, 492)
        Me.Controls.Add(Me.chkPlatny)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eTextHodn)
        Me.Controls.Add(Me.lblTextHodn)
        Me.Controls.Add(Me.eVzorec)
        Me.Controls.Add(Me.lblVzorec)
        Me.Controls.Add(Me.eTypObd)
        Me.Controls.Add(Me.lblTypObd)
        Me.Controls.Add(Me.ePoradie)
        Me.Controls.Add(Me.lblPoradie)
        Me.Controls.Add(Me.eZalKod)
        Me.Controls.Add(Me.lblZalKod)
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
        Me.Name = "frmZamIneGriCis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Položky tabuľkovej evidencie"
        Me.ResumeLayout(False)

    End Sub

End Class
