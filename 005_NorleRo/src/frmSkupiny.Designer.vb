Partial Class frmSkupiny
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents eNazovSkup As ControlLib.netEditBox
    Friend WithEvents eKodSkup As ControlLib.netEditBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tabUdaje As System.Windows.Forms.TabControl
    Friend WithEvents GridZamSkupiny As ControlLib.netBrowseDet
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents ePoznamkaSkup As ControlLib.netEditBox
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuExpSkup As CAMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZmenaKodu As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdFarbaPoz As System.Windows.Forms.Button
    Friend WithEvents lblFarbaPoz As System.Windows.Forms.Label
    Friend WithEvents mnuExpZamSkup As CAMenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSkupiny))
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.eKodSkup = New ControlLib.netEditBox()
        Me.eNazovSkup = New ControlLib.netEditBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New CAMenuItem()
        Me.mnuObnovit = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuExpSkup = New CAMenuItem()
        Me.mnuExpZamSkup = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuNovyKopiou = New CAMenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuZmenaKodu = New System.Windows.Forms.MenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.tabUdaje = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdFarbaPoz = New System.Windows.Forms.Button()
        Me.lblFarbaPoz = New System.Windows.Forms.Label()
        Me.ePoznamkaSkup = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GridZamSkupiny = New ControlLib.netBrowseDet()
        Me.tabUdaje.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 48)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(132, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 24)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(132, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Kód skupiny"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodSkup
        '
        Me.eKodSkup.AcceptableChars = Nothing
        Me.eKodSkup.Caption = ""
        Me.eKodSkup.DecimalPlaces = 0
        Me.eKodSkup.EnableEdit = False
        Me.eKodSkup.EnableNegativeValue = False
        Me.eKodSkup.IntPlaces = 0
        Me.eKodSkup.KeepEnabledSelectBox = False
        Me.eKodSkup.KodDouble = 0.0R
        Me.eKodSkup.KodInt1 = 0
        Me.eKodSkup.KodInt2 = 0
        Me.eKodSkup.KodString1 = Nothing
        Me.eKodSkup.KodString2 = Nothing
        Me.eKodSkup.Location = New System.Drawing.Point(160, 24)
        Me.eKodSkup.MultiLine = False
        Me.eKodSkup.Name = "eKodSkup"
        Me.eKodSkup.NumericValue = False
        Me.eKodSkup.Size = New System.Drawing.Size(80, 20)
        Me.eKodSkup.TabIndex = 1
        Me.eKodSkup.TabStop = False
        Me.eKodSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodSkup.tbText = ""
        Me.eKodSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodSkup.TextBoxMaxLength = 5
        Me.eKodSkup.TextBoxWidth = 0
        Me.eKodSkup.TypeCombo = False
        Me.eKodSkup.Upper1Char = False
        Me.eKodSkup.UpperChars = False
        Me.eKodSkup.VisibleCaption = False
        Me.eKodSkup.VisibleSelectBox = False
        '
        'eNazovSkup
        '
        Me.eNazovSkup.AcceptableChars = Nothing
        Me.eNazovSkup.AutoScroll = True
        Me.eNazovSkup.Caption = ""
        Me.eNazovSkup.DecimalPlaces = 0
        Me.eNazovSkup.EnableEdit = False
        Me.eNazovSkup.EnableNegativeValue = False
        Me.eNazovSkup.IntPlaces = 0
        Me.eNazovSkup.KeepEnabledSelectBox = False
        Me.eNazovSkup.KodDouble = 0.0R
        Me.eNazovSkup.KodInt1 = 0
        Me.eNazovSkup.KodInt2 = 0
        Me.eNazovSkup.KodString1 = Nothing
        Me.eNazovSkup.KodString2 = Nothing
        Me.eNazovSkup.Location = New System.Drawing.Point(160, 48)
        Me.eNazovSkup.MultiLine = False
        Me.eNazovSkup.Name = "eNazovSkup"
        Me.eNazovSkup.NumericValue = False
        Me.eNazovSkup.Size = New System.Drawing.Size(392, 20)
        Me.eNazovSkup.TabIndex = 2
        Me.eNazovSkup.TabStop = False
        Me.eNazovSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovSkup.tbText = ""
        Me.eNazovSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovSkup.TextBoxMaxLength = 50
        Me.eNazovSkup.TextBoxWidth = 0
        Me.eNazovSkup.TypeCombo = False
        Me.eNazovSkup.Upper1Char = False
        Me.eNazovSkup.UpperChars = False
        Me.eNazovSkup.VisibleCaption = False
        Me.eNazovSkup.VisibleSelectBox = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObnovit, Me.MenuItem1, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
        '
        'mnuObnovit
        '
        Me.mnuObnovit.Index = 0
        Me.mnuObnovit.NameM = "mnuObnovit"
        Me.mnuObnovit.Text = "Obnoviť"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.NameM = "MenuItem1"
        Me.MenuItem1.Text = "-"
        '
        'mnuExpExcel
        '
        Me.mnuExpExcel.Index = 2
        Me.mnuExpExcel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExpSkup, Me.mnuExpZamSkup})
        Me.mnuExpExcel.NameM = "mnuExpExcel"
        Me.mnuExpExcel.Text = "Export do MS Excel"
        '
        'mnuExpSkup
        '
        Me.mnuExpSkup.Index = 0
        Me.mnuExpSkup.NameM = "mnuExpSkup"
        Me.mnuExpSkup.Text = "Skupín"
        '
        'mnuExpZamSkup
        '
        Me.mnuExpZamSkup.Index = 1
        Me.mnuExpZamSkup.NameM = "mnuExpZamSkup"
        Me.mnuExpZamSkup.Text = "Zamestnacov zo skupiny"
        '
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem2, Me.mnuZmenaKodu})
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
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuZmenaKodu
        '
        Me.mnuZmenaKodu.Enabled = False
        Me.mnuZmenaKodu.Index = 2
        Me.mnuZmenaKodu.Text = "Zmena kódu skupiny"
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
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(682, 449)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'tabUdaje
        '
        Me.tabUdaje.Controls.Add(Me.TabPage1)
        Me.tabUdaje.Controls.Add(Me.TabPage2)
        Me.tabUdaje.Location = New System.Drawing.Point(4, 202)
        Me.tabUdaje.Name = "tabUdaje"
        Me.tabUdaje.SelectedIndex = 0
        Me.tabUdaje.Size = New System.Drawing.Size(585, 250)
        Me.tabUdaje.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmdFarbaPoz)
        Me.TabPage1.Controls.Add(Me.lblFarbaPoz)
        Me.TabPage1.Controls.Add(Me.ePoznamkaSkup)
        Me.TabPage1.Controls.Add(Me.lblPoznamka)
        Me.TabPage1.Controls.Add(Me.eNazovSkup)
        Me.TabPage1.Controls.Add(Me.eKodSkup)
        Me.TabPage1.Controls.Add(Me.lblKod)
        Me.TabPage1.Controls.Add(Me.lblNazov)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(577, 224)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Skupina zamestnancov"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 20)
        Me.Label1.TabIndex = 204
        Me.Label1.Text = "Farba pozadia "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFarbaPoz
        '
        Me.cmdFarbaPoz.Enabled = False
        Me.cmdFarbaPoz.Image = CType(resources.GetObject("cmdFarbaPoz.Image"), System.Drawing.Image)
        Me.cmdFarbaPoz.Location = New System.Drawing.Point(183, 162)
        Me.cmdFarbaPoz.Name = "cmdFarbaPoz"
        Me.cmdFarbaPoz.Size = New System.Drawing.Size(24, 20)
        Me.cmdFarbaPoz.TabIndex = 202
        '
        'lblFarbaPoz
        '
        Me.lblFarbaPoz.BackColor = System.Drawing.Color.White
        Me.lblFarbaPoz.Location = New System.Drawing.Point(159, 162)
        Me.lblFarbaPoz.Name = "lblFarbaPoz"
        Me.lblFarbaPoz.Size = New System.Drawing.Size(20, 20)
        Me.lblFarbaPoz.TabIndex = 203
        Me.lblFarbaPoz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamkaSkup
        '
        Me.ePoznamkaSkup.AcceptableChars = Nothing
        Me.ePoznamkaSkup.AutoScroll = True
        Me.ePoznamkaSkup.Caption = ""
        Me.ePoznamkaSkup.DecimalPlaces = 0
        Me.ePoznamkaSkup.EnableEdit = False
        Me.ePoznamkaSkup.EnableNegativeValue = False
        Me.ePoznamkaSkup.IntPlaces = 0
        Me.ePoznamkaSkup.KeepEnabledSelectBox = False
        Me.ePoznamkaSkup.KodDouble = 0.0R
        Me.ePoznamkaSkup.KodInt1 = 0
        Me.ePoznamkaSkup.KodInt2 = 0
        Me.ePoznamkaSkup.KodString1 = Nothing
        Me.ePoznamkaSkup.KodString2 = Nothing
        Me.ePoznamkaSkup.Location = New System.Drawing.Point(160, 72)
        Me.ePoznamkaSkup.MultiLine = True
        Me.ePoznamkaSkup.Name = "ePoznamkaSkup"
        Me.ePoznamkaSkup.NumericValue = False
        Me.ePoznamkaSkup.Size = New System.Drawing.Size(392, 84)
        Me.ePoznamkaSkup.TabIndex = 200
        Me.ePoznamkaSkup.TabStop = False
        Me.ePoznamkaSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaSkup.tbText = ""
        Me.ePoznamkaSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaSkup.TextBoxMaxLength = 100
        Me.ePoznamkaSkup.TextBoxWidth = 0
        Me.ePoznamkaSkup.TypeCombo = False
        Me.ePoznamkaSkup.Upper1Char = False
        Me.ePoznamkaSkup.UpperChars = False
        Me.ePoznamkaSkup.VisibleCaption = False
        Me.ePoznamkaSkup.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(20, 72)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(132, 20)
        Me.lblPoznamka.TabIndex = 201
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GridZamSkupiny)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(577, 224)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Zamestnanci zaradení v skupine"
        '
        'GridZamSkupiny
        '
        Me.GridZamSkupiny.AllowGridSorting = True
        Me.GridZamSkupiny.EnableMultiSelection = CType(False, Object)
        Me.GridZamSkupiny.GridHeight = 193
        Me.GridZamSkupiny.GridOnly = True
        Me.GridZamSkupiny.Location = New System.Drawing.Point(4, 4)
        Me.GridZamSkupiny.MasterOnly = False
        Me.GridZamSkupiny.Name = "GridZamSkupiny"
        Me.GridZamSkupiny.Size = New System.Drawing.Size(570, 217)
        Me.GridZamSkupiny.TabIndex = 0
        Me.GridZamSkupiny.ZapnutyFilter = False
        '
        'frmSkupiny
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(684, 455)
        Me.Controls.Add(Me.tabUdaje)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmSkupiny"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Skupiny zamestnancov"
        Me.tabUdaje.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
