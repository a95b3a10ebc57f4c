Imports ControlLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMzda
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMzda))
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eHodnMzda = New ControlLib.netEditBox()
        Me.eNazovMzda = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New NorleRo.CAMenuItem()
        Me.mnuObnovit = New NorleRo.CAMenuItem()
        Me.MenuItem4 = New NorleRo.CAMenuItem()
        Me.mnuExpExcel = New NorleRo.CAMenuItem()
        Me.mnuMoznosti = New NorleRo.CAMenuItem()
        Me.mnuNovyKopiou = New NorleRo.CAMenuItem()
        Me.mnuPomoc = New NorleRo.CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamkaMzda = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 235)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(71, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Popis"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 211)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(117, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Mzda"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eHodnMzda
        '
        Me.eHodnMzda.Caption = ""
        Me.eHodnMzda.DecimalPlaces = 3
        Me.eHodnMzda.EnableEdit = False
        Me.eHodnMzda.EnableNegativeValue = False
        Me.eHodnMzda.IntPlaces = 3
        Me.eHodnMzda.KeepEnabledSelectBox = False
        Me.eHodnMzda.KodDouble = 0.0R
        Me.eHodnMzda.KodInt1 = 0
        Me.eHodnMzda.KodInt2 = 0
        Me.eHodnMzda.KodString1 = Nothing
        Me.eHodnMzda.KodString2 = Nothing
        Me.eHodnMzda.Location = New System.Drawing.Point(136, 211)
        Me.eHodnMzda.MultiLine = False
        Me.eHodnMzda.Name = "eHodnMzda"
        Me.eHodnMzda.NumericValue = True
        Me.eHodnMzda.Size = New System.Drawing.Size(88, 20)
        Me.eHodnMzda.TabIndex = 1
        Me.eHodnMzda.TabStop = False
        Me.eHodnMzda.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eHodnMzda.tbText = ""
        Me.eHodnMzda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eHodnMzda.TextBoxMaxLength = 7
        Me.eHodnMzda.TextBoxWidth = 0
        Me.eHodnMzda.TypeCombo = False
        Me.eHodnMzda.Upper1Char = False
        Me.eHodnMzda.UpperChars = False
        Me.eHodnMzda.VisibleCaption = False
        Me.eHodnMzda.VisibleSelectBox = False
        '
        'eNazovMzda
        '
        Me.eNazovMzda.AutoScroll = True
        Me.eNazovMzda.Caption = ""
        Me.eNazovMzda.DecimalPlaces = 0
        Me.eNazovMzda.EnableEdit = False
        Me.eNazovMzda.EnableNegativeValue = False
        Me.eNazovMzda.IntPlaces = 0
        Me.eNazovMzda.KeepEnabledSelectBox = False
        Me.eNazovMzda.KodDouble = 0.0R
        Me.eNazovMzda.KodInt1 = 0
        Me.eNazovMzda.KodInt2 = 0
        Me.eNazovMzda.KodString1 = Nothing
        Me.eNazovMzda.KodString2 = Nothing
        Me.eNazovMzda.Location = New System.Drawing.Point(136, 235)
        Me.eNazovMzda.MultiLine = False
        Me.eNazovMzda.Name = "eNazovMzda"
        Me.eNazovMzda.NumericValue = False
        Me.eNazovMzda.Size = New System.Drawing.Size(428, 20)
        Me.eNazovMzda.TabIndex = 2
        Me.eNazovMzda.TabStop = False
        Me.eNazovMzda.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovMzda.tbText = ""
        Me.eNazovMzda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovMzda.TextBoxMaxLength = 400
        Me.eNazovMzda.TextBoxWidth = 0
        Me.eNazovMzda.TypeCombo = False
        Me.eNazovMzda.Upper1Char = False
        Me.eNazovMzda.UpperChars = False
        Me.eNazovMzda.VisibleCaption = False
        Me.eNazovMzda.VisibleSelectBox = False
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
        Me.mnuMoznosti.NameM = "MenuItem2"
        Me.mnuMoznosti.Text = "Možnosti"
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(667, 327)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaMzda
        '
        Me.ePoznamkaMzda.AcceptableChars = Nothing
        Me.ePoznamkaMzda.AutoScroll = True
        Me.ePoznamkaMzda.Caption = ""
        Me.ePoznamkaMzda.DecimalPlaces = 0
        Me.ePoznamkaMzda.EnableEdit = False
        Me.ePoznamkaMzda.EnableNegativeValue = False
        Me.ePoznamkaMzda.IntPlaces = 0
        Me.ePoznamkaMzda.KeepEnabledSelectBox = False
        Me.ePoznamkaMzda.KodDouble = 0.0R
        Me.ePoznamkaMzda.KodInt1 = 0
        Me.ePoznamkaMzda.KodInt2 = 0
        Me.ePoznamkaMzda.KodString1 = Nothing
        Me.ePoznamkaMzda.KodString2 = Nothing
        Me.ePoznamkaMzda.Location = New System.Drawing.Point(136, 259)
        Me.ePoznamkaMzda.MultiLine = True
        Me.ePoznamkaMzda.Name = "ePoznamkaMzda"
        Me.ePoznamkaMzda.NumericValue = False
        Me.ePoznamkaMzda.Size = New System.Drawing.Size(428, 61)
        Me.ePoznamkaMzda.TabIndex = 5
        Me.ePoznamkaMzda.TabStop = False
        Me.ePoznamkaMzda.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaMzda.tbText = ""
        Me.ePoznamkaMzda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaMzda.TextBoxMaxLength = 1000
        Me.ePoznamkaMzda.TextBoxWidth = 0
        Me.ePoznamkaMzda.TypeCombo = False
        Me.ePoznamkaMzda.Upper1Char = False
        Me.ePoznamkaMzda.UpperChars = False
        Me.ePoznamkaMzda.VisibleCaption = False
        Me.ePoznamkaMzda.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 259)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(89, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMzda
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(670, 335)
        Me.Controls.Add(Me.ePoznamkaMzda)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eNazovMzda)
        Me.Controls.Add(Me.eHodnMzda)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmMzda"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mzdy"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents eHodnMzda As netEditBox
    Friend WithEvents eNazovMzda As netEditBox
    Friend WithEvents ePoznamkaMzda As netEditBox

End Class
