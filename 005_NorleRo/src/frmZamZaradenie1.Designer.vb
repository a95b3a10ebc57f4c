<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamZaradenie1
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eKod = New ControlLib.netEditBox
        Me.eNazov = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ePoznamka = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 235)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(124, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 211)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(132, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.AcceptableChars = Nothing
        Me.eKod.Caption = ""
        Me.eKod.DecimalPlaces = 0
        Me.eKod.EnableEdit = False
        Me.eKod.EnableNegativeValue = False
        Me.eKod.IntPlaces = 0
        Me.eKod.KeepEnabledSelectBox = False
        Me.eKod.KodDouble = 0.0R
        Me.eKod.KodInt1 = 0
        Me.eKod.KodInt2 = 0
        Me.eKod.KodString1 = Nothing
        Me.eKod.KodString2 = Nothing
        Me.eKod.Location = New System.Drawing.Point(152, 208)
        Me.eKod.MultiLine = False
        Me.eKod.Name = "eKod"
        Me.eKod.NumericValue = False
        Me.eKod.Size = New System.Drawing.Size(312, 20)
        Me.eKod.TabIndex = 1
        Me.eKod.TabStop = False
        Me.eKod.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKod.tbText = ""
        Me.eKod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKod.TextBoxMaxLength = 20
        Me.eKod.TextBoxWidth = 0
        Me.eKod.TypeCombo = False
        Me.eKod.Upper1Char = False
        Me.eKod.UpperChars = False
        Me.eKod.VisibleCaption = False
        Me.eKod.VisibleSelectBox = False
        '
        'eNazov
        '
        Me.eNazov.AcceptableChars = Nothing
        Me.eNazov.AutoScroll = True
        Me.eNazov.Caption = ""
        Me.eNazov.DecimalPlaces = 0
        Me.eNazov.EnableEdit = False
        Me.eNazov.EnableNegativeValue = False
        Me.eNazov.IntPlaces = 0
        Me.eNazov.KeepEnabledSelectBox = False
        Me.eNazov.KodDouble = 0.0R
        Me.eNazov.KodInt1 = 0
        Me.eNazov.KodInt2 = 0
        Me.eNazov.KodString1 = Nothing
        Me.eNazov.KodString2 = Nothing
        Me.eNazov.Location = New System.Drawing.Point(152, 232)
        Me.eNazov.MultiLine = False
        Me.eNazov.Name = "eNazov"
        Me.eNazov.NumericValue = False
        Me.eNazov.Size = New System.Drawing.Size(312, 20)
        Me.eNazov.TabIndex = 2
        Me.eNazov.TabStop = False
        Me.eNazov.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazov.tbText = ""
        Me.eNazov.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazov.TextBoxMaxLength = 300
        Me.eNazov.TextBoxWidth = 0
        Me.eNazov.TypeCombo = False
        Me.eNazov.Upper1Char = False
        Me.eNazov.UpperChars = False
        Me.eNazov.VisibleCaption = False
        Me.eNazov.VisibleSelectBox = False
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
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 5)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(567, 355)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamka
        '
        Me.ePoznamka.AutoScroll = True
        Me.ePoznamka.Caption = ""
        Me.ePoznamka.DecimalPlaces = 0
        Me.ePoznamka.EnableEdit = False
        Me.ePoznamka.EnableNegativeValue = False
        Me.ePoznamka.IntPlaces = 0
        Me.ePoznamka.KeepEnabledSelectBox = False
        Me.ePoznamka.KodDouble = 0.0R
        Me.ePoznamka.KodInt1 = 0
        Me.ePoznamka.KodInt2 = 0
        Me.ePoznamka.KodString1 = Nothing
        Me.ePoznamka.KodString2 = Nothing
        Me.ePoznamka.Location = New System.Drawing.Point(152, 288)
        Me.ePoznamka.MultiLine = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.NumericValue = False
        Me.ePoznamka.Size = New System.Drawing.Size(310, 61)
        Me.ePoznamka.TabIndex = 5
        Me.ePoznamka.TabStop = False
        Me.ePoznamka.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamka.tbText = ""
        Me.ePoznamka.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamka.TextBoxMaxLength = 1000
        Me.ePoznamka.TextBoxWidth = 0
        Me.ePoznamka.TypeCombo = False
        Me.ePoznamka.Upper1Char = False
        Me.ePoznamka.UpperChars = False
        Me.ePoznamka.VisibleCaption = False
        Me.ePoznamka.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 296)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(124, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamZaradenie1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(570, 363)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eNazov)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZamZaradenie1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zaradenie 1"
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents eKod As ControlLib.netEditBox
    Friend WithEvents eNazov As ControlLib.netEditBox
    Friend WithEvents ePoznamka As ControlLib.netEditBox
End Class
