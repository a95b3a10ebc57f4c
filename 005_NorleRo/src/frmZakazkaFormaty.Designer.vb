Partial Class frmZakazkaFormaty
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
    Friend WithEvents mnuPomoc As NorleRo.CAMenuItem
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As NorleRo.CAMenuItem
    Friend WithEvents mnuExpExcel As NorleRo.CAMenuItem
    Friend WithEvents MenuItem4 As NorleRo.CAMenuItem
    Friend WithEvents mnuObnovit As NorleRo.CAMenuItem
    Friend WithEvents mnuUdaje As NorleRo.CAMenuItem
    Friend WithEvents mnuMoznosti As NorleRo.CAMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents eFormatCisloZakazky As ControlLib.netEditBox
    Friend WithEvents cmdAddPol1Cislo As System.Windows.Forms.Button
    Friend WithEvents eFormatCisloTPRX As ControlLib.netEditBox
    Friend WithEvents cmdAddPol1TPRX As System.Windows.Forms.Button
    Friend WithEvents ePocetZnakov As ControlLib.netEditBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFormatCisloZakazky As System.Windows.Forms.Label
    Friend WithEvents lblFormatCisloTPRX As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZakazkaFormaty))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New NorleRo.CAMenuItem()
        Me.mnuObnovit = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuItem()
        Me.mnuExpExcel = New NorleRo.CAMenuItem()
        Me.mnuMoznosti = New NorleRo.CAMenuItem()
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem()
        Me.mnuPomoc = New NorleRo.CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.eFormatCisloZakazky = New ControlLib.netEditBox()
        Me.lblFormatCisloZakazky = New System.Windows.Forms.Label()
        Me.cmdAddPol1Cislo = New System.Windows.Forms.Button()
        Me.ePocetZnakov = New ControlLib.netEditBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.eFormatCisloTPRX = New ControlLib.netEditBox()
        Me.lblFormatCisloTPRX = New System.Windows.Forms.Label()
        Me.cmdAddPol1TPRX = New System.Windows.Forms.Button()
        Me.SuspendLayout()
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
        Me.mnuMoznosti.Visible = False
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
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(767, 323)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'eFormatCisloZakazky
        '
        Me.eFormatCisloZakazky.AcceptableChars = Nothing
        Me.eFormatCisloZakazky.Caption = ""
        Me.eFormatCisloZakazky.DecimalPlaces = 0
        Me.eFormatCisloZakazky.EnableEdit = False
        Me.eFormatCisloZakazky.EnableNegativeValue = False
        Me.eFormatCisloZakazky.IntPlaces = 0
        Me.eFormatCisloZakazky.KeepEnabledSelectBox = False
        Me.eFormatCisloZakazky.KodDouble = 0
        Me.eFormatCisloZakazky.KodInt1 = 0
        Me.eFormatCisloZakazky.KodInt2 = 0
        Me.eFormatCisloZakazky.KodString1 = Nothing
        Me.eFormatCisloZakazky.KodString2 = Nothing
        Me.eFormatCisloZakazky.Location = New System.Drawing.Point(200, 216)
        Me.eFormatCisloZakazky.MultiLine = False
        Me.eFormatCisloZakazky.Name = "eFormatCisloZakazky"
        Me.eFormatCisloZakazky.NumericValue = False
        Me.eFormatCisloZakazky.Size = New System.Drawing.Size(320, 20)
        Me.eFormatCisloZakazky.TabIndex = 7
        Me.eFormatCisloZakazky.TabStop = False
        Me.eFormatCisloZakazky.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eFormatCisloZakazky.tbText = ""
        Me.eFormatCisloZakazky.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eFormatCisloZakazky.TextBoxMaxLength = 100
        Me.eFormatCisloZakazky.TextBoxWidth = 0
        Me.eFormatCisloZakazky.TypeCombo = False
        Me.eFormatCisloZakazky.Upper1Char = False
        Me.eFormatCisloZakazky.UpperChars = False
        Me.eFormatCisloZakazky.VisibleCaption = False
        Me.eFormatCisloZakazky.VisibleSelectBox = False
        '
        'lblFormatCisloZakazky
        '
        Me.lblFormatCisloZakazky.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFormatCisloZakazky.Location = New System.Drawing.Point(24, 216)
        Me.lblFormatCisloZakazky.Name = "lblFormatCisloZakazky"
        Me.lblFormatCisloZakazky.Size = New System.Drawing.Size(192, 20)
        Me.lblFormatCisloZakazky.TabIndex = 8
        Me.lblFormatCisloZakazky.Text = "Formát celého čísla zákazky"
        Me.lblFormatCisloZakazky.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAddPol1Cislo
        '
        Me.cmdAddPol1Cislo.Enabled = False
        Me.cmdAddPol1Cislo.Location = New System.Drawing.Point(528, 216)
        Me.cmdAddPol1Cislo.Name = "cmdAddPol1Cislo"
        Me.cmdAddPol1Cislo.Size = New System.Drawing.Size(20, 20)
        Me.cmdAddPol1Cislo.TabIndex = 9
        Me.cmdAddPol1Cislo.Text = "+"
        '
        'ePocetZnakov
        '
        Me.ePocetZnakov.AcceptableChars = Nothing
        Me.ePocetZnakov.Caption = ""
        Me.ePocetZnakov.DecimalPlaces = 0
        Me.ePocetZnakov.EnableEdit = False
        Me.ePocetZnakov.EnableNegativeValue = False
        Me.ePocetZnakov.IntPlaces = 0
        Me.ePocetZnakov.KeepEnabledSelectBox = False
        Me.ePocetZnakov.KodDouble = 0
        Me.ePocetZnakov.KodInt1 = 0
        Me.ePocetZnakov.KodInt2 = 0
        Me.ePocetZnakov.KodString1 = Nothing
        Me.ePocetZnakov.KodString2 = Nothing
        Me.ePocetZnakov.Location = New System.Drawing.Point(200, 264)
        Me.ePocetZnakov.MultiLine = False
        Me.ePocetZnakov.Name = "ePocetZnakov"
        Me.ePocetZnakov.NumericValue = False
        Me.ePocetZnakov.Size = New System.Drawing.Size(42, 20)
        Me.ePocetZnakov.TabIndex = 13
        Me.ePocetZnakov.TabStop = False
        Me.ePocetZnakov.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePocetZnakov.tbText = ""
        Me.ePocetZnakov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePocetZnakov.TextBoxMaxLength = 100
        Me.ePocetZnakov.TextBoxWidth = 0
        Me.ePocetZnakov.TypeCombo = False
        Me.ePocetZnakov.Upper1Char = False
        Me.ePocetZnakov.UpperChars = False
        Me.ePocetZnakov.VisibleCaption = False
        Me.ePocetZnakov.VisibleSelectBox = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 20)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Počet znakov z terminálu"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eFormatCisloTPRX
        '
        Me.eFormatCisloTPRX.Caption = ""
        Me.eFormatCisloTPRX.DecimalPlaces = 0
        Me.eFormatCisloTPRX.EnableEdit = False
        Me.eFormatCisloTPRX.EnableNegativeValue = False
        Me.eFormatCisloTPRX.IntPlaces = 0
        Me.eFormatCisloTPRX.KeepEnabledSelectBox = False
        Me.eFormatCisloTPRX.KodDouble = 0
        Me.eFormatCisloTPRX.KodInt1 = 0
        Me.eFormatCisloTPRX.KodInt2 = 0
        Me.eFormatCisloTPRX.KodString1 = Nothing
        Me.eFormatCisloTPRX.KodString2 = Nothing
        Me.eFormatCisloTPRX.Location = New System.Drawing.Point(200, 240)
        Me.eFormatCisloTPRX.MultiLine = False
        Me.eFormatCisloTPRX.Name = "eFormatCisloTPRX"
        Me.eFormatCisloTPRX.NumericValue = False
        Me.eFormatCisloTPRX.Size = New System.Drawing.Size(320, 20)
        Me.eFormatCisloTPRX.TabIndex = 10
        Me.eFormatCisloTPRX.TabStop = False
        Me.eFormatCisloTPRX.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eFormatCisloTPRX.tbText = ""
        Me.eFormatCisloTPRX.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eFormatCisloTPRX.TextBoxMaxLength = 100
        Me.eFormatCisloTPRX.TextBoxWidth = 0
        Me.eFormatCisloTPRX.TypeCombo = False
        Me.eFormatCisloTPRX.Upper1Char = False
        Me.eFormatCisloTPRX.UpperChars = False
        Me.eFormatCisloTPRX.VisibleCaption = False
        Me.eFormatCisloTPRX.VisibleSelectBox = False
        '
        'lblFormatCisloTPRX
        '
        Me.lblFormatCisloTPRX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFormatCisloTPRX.Location = New System.Drawing.Point(24, 240)
        Me.lblFormatCisloTPRX.Name = "lblFormatCisloTPRX"
        Me.lblFormatCisloTPRX.Size = New System.Drawing.Size(192, 20)
        Me.lblFormatCisloTPRX.TabIndex = 11
        Me.lblFormatCisloTPRX.Text = "Formát čísla z terminálu"
        Me.lblFormatCisloTPRX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAddPol1TPRX
        '
        Me.cmdAddPol1TPRX.Enabled = False
        Me.cmdAddPol1TPRX.Location = New System.Drawing.Point(528, 240)
        Me.cmdAddPol1TPRX.Name = "cmdAddPol1TPRX"
        Me.cmdAddPol1TPRX.Size = New System.Drawing.Size(20, 20)
        Me.cmdAddPol1TPRX.TabIndex = 12
        Me.cmdAddPol1TPRX.Text = "+"
        '
        'frmZakazkaFormaty
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(770, 331)
        Me.Controls.Add(Me.eFormatCisloTPRX)
        Me.Controls.Add(Me.cmdAddPol1TPRX)
        Me.Controls.Add(Me.cmdAddPol1Cislo)
        Me.Controls.Add(Me.eFormatCisloZakazky)
        Me.Controls.Add(Me.ePocetZnakov)
        Me.Controls.Add(Me.lblFormatCisloTPRX)
        Me.Controls.Add(Me.lblFormatCisloZakazky)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZakazkaFormaty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formáty čísiel zákaziek"
        Me.ResumeLayout(False)

    End Sub
End Class
