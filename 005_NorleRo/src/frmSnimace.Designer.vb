<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSnimace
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

    Friend WithEvents eNazovSnimac As ControlLib.netEditBox
    Friend WithEvents eIDSnimac As ControlLib.netEditBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents ePoznamkaSnimac As ControlLib.netEditBox
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHromZmenaKodov As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents opM As ControlLib.CARadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents opT As ControlLib.CARadioButton
    Friend WithEvents mnuPriradOrg As System.Windows.Forms.MenuItem
    Friend WithEvents eXVirtDir As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnimace))
        Me.lblNazov = New System.Windows.Forms.Label
        Me.lblKod = New System.Windows.Forms.Label
        Me.eIDSnimac = New ControlLib.netEditBox
        Me.eNazovSnimac = New ControlLib.netEditBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuUdaje = New CAMenuItem
        Me.mnuObnovit = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuMoznosti = New CAMenuItem
        Me.mnuNovyKopiou = New CAMenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuHromZmenaKodov = New System.Windows.Forms.MenuItem
        Me.mnuPriradOrg = New System.Windows.Forms.MenuItem
        Me.mnuPomoc = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.ePoznamkaSnimac = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.opM = New ControlLib.CARadioButton
        Me.opT = New ControlLib.CARadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.eXVirtDir = New ControlLib.netEditBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdTest = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNazov
        '
        Me.lblNazov.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.Location = New System.Drawing.Point(20, 232)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(124, 20)
        Me.lblNazov.TabIndex = 4
        Me.lblNazov.Text = "Názov"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(20, 208)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(132, 20)
        Me.lblKod.TabIndex = 3
        Me.lblKod.Text = "Číslo snímača"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIDSnimac
        '
        Me.eIDSnimac.AcceptableChars = Nothing
        Me.eIDSnimac.Caption = ""
        Me.eIDSnimac.DecimalPlaces = 0
        Me.eIDSnimac.EnableEdit = False
        Me.eIDSnimac.EnableNegativeValue = False
        Me.eIDSnimac.IntPlaces = 0
        Me.eIDSnimac.KeepEnabledSelectBox = False
        Me.eIDSnimac.KodDouble = 0.0R
        Me.eIDSnimac.KodInt1 = 0
        Me.eIDSnimac.KodInt2 = 0
        Me.eIDSnimac.KodString1 = Nothing
        Me.eIDSnimac.KodString2 = Nothing
        Me.eIDSnimac.Location = New System.Drawing.Point(152, 208)
        Me.eIDSnimac.MultiLine = False
        Me.eIDSnimac.Name = "eIDSnimac"
        Me.eIDSnimac.NumericValue = False
        Me.eIDSnimac.Size = New System.Drawing.Size(38, 20)
        Me.eIDSnimac.TabIndex = 1
        Me.eIDSnimac.TabStop = False
        Me.eIDSnimac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eIDSnimac.tbText = ""
        Me.eIDSnimac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eIDSnimac.TextBoxMaxLength = 3
        Me.eIDSnimac.TextBoxWidth = 0
        Me.eIDSnimac.TypeCombo = False
        Me.eIDSnimac.Upper1Char = False
        Me.eIDSnimac.UpperChars = False
        Me.eIDSnimac.VisibleCaption = False
        Me.eIDSnimac.VisibleSelectBox = False
        '
        'eNazovSnimac
        '
        Me.eNazovSnimac.AcceptableChars = Nothing
        Me.eNazovSnimac.AutoScroll = True
        Me.eNazovSnimac.Caption = ""
        Me.eNazovSnimac.DecimalPlaces = 0
        Me.eNazovSnimac.EnableEdit = False
        Me.eNazovSnimac.EnableNegativeValue = False
        Me.eNazovSnimac.IntPlaces = 0
        Me.eNazovSnimac.KeepEnabledSelectBox = False
        Me.eNazovSnimac.KodDouble = 0.0R
        Me.eNazovSnimac.KodInt1 = 0
        Me.eNazovSnimac.KodInt2 = 0
        Me.eNazovSnimac.KodString1 = Nothing
        Me.eNazovSnimac.KodString2 = Nothing
        Me.eNazovSnimac.Location = New System.Drawing.Point(152, 232)
        Me.eNazovSnimac.MultiLine = False
        Me.eNazovSnimac.Name = "eNazovSnimac"
        Me.eNazovSnimac.NumericValue = False
        Me.eNazovSnimac.Size = New System.Drawing.Size(310, 20)
        Me.eNazovSnimac.TabIndex = 2
        Me.eNazovSnimac.TabStop = False
        Me.eNazovSnimac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eNazovSnimac.tbText = ""
        Me.eNazovSnimac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eNazovSnimac.TextBoxMaxLength = 50
        Me.eNazovSnimac.TextBoxWidth = 0
        Me.eNazovSnimac.TypeCombo = False
        Me.eNazovSnimac.Upper1Char = False
        Me.eNazovSnimac.UpperChars = False
        Me.eNazovSnimac.VisibleCaption = False
        Me.eNazovSnimac.VisibleSelectBox = False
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
        Me.mnuImport.Enabled = False
        Me.mnuImport.Index = 2
        Me.mnuImport.Text = "Import z aplikácie ZaltaZo"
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
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovyKopiou, Me.MenuItem1, Me.mnuHromZmenaKodov, Me.mnuPriradOrg})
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
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuHromZmenaKodov
        '
        Me.mnuHromZmenaKodov.Enabled = False
        Me.mnuHromZmenaKodov.Index = 2
        Me.mnuHromZmenaKodov.Text = "Hromadná zmena kódov"
        '
        'mnuPriradOrg
        '
        Me.mnuPriradOrg.Enabled = False
        Me.mnuPriradOrg.Index = 3
        Me.mnuPriradOrg.Text = "Priradenie k org. útvarom"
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
        Me.netBrowseDetail1.Size = New System.Drawing.Size(567, 391)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaSnimac
        '
        Me.ePoznamkaSnimac.AutoScroll = True
        Me.ePoznamkaSnimac.Caption = ""
        Me.ePoznamkaSnimac.DecimalPlaces = 0
        Me.ePoznamkaSnimac.EnableEdit = False
        Me.ePoznamkaSnimac.EnableNegativeValue = False
        Me.ePoznamkaSnimac.IntPlaces = 0
        Me.ePoznamkaSnimac.KeepEnabledSelectBox = False
        Me.ePoznamkaSnimac.KodDouble = 0.0R
        Me.ePoznamkaSnimac.KodInt1 = 0
        Me.ePoznamkaSnimac.KodInt2 = 0
        Me.ePoznamkaSnimac.KodString1 = Nothing
        Me.ePoznamkaSnimac.KodString2 = Nothing
        Me.ePoznamkaSnimac.Location = New System.Drawing.Point(152, 288)
        Me.ePoznamkaSnimac.MultiLine = True
        Me.ePoznamkaSnimac.Name = "ePoznamkaSnimac"
        Me.ePoznamkaSnimac.NumericValue = False
        Me.ePoznamkaSnimac.Size = New System.Drawing.Size(310, 61)
        Me.ePoznamkaSnimac.TabIndex = 5
        Me.ePoznamkaSnimac.TabStop = False
        Me.ePoznamkaSnimac.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaSnimac.tbText = ""
        Me.ePoznamkaSnimac.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaSnimac.TextBoxMaxLength = 100
        Me.ePoznamkaSnimac.TextBoxWidth = 0
        Me.ePoznamkaSnimac.TypeCombo = False
        Me.ePoznamkaSnimac.Upper1Char = False
        Me.ePoznamkaSnimac.UpperChars = False
        Me.ePoznamkaSnimac.VisibleCaption = False
        Me.ePoznamkaSnimac.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(22, 288)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(124, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opM
        '
        Me.opM.EnableEdit = False
        Me.opM.Location = New System.Drawing.Point(288, 259)
        Me.opM.Name = "opM"
        Me.opM.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opM.rbChecked = False
        Me.opM.rbText = "Master"
        Me.opM.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opM.Size = New System.Drawing.Size(80, 20)
        Me.opM.TabIndex = 4
        Me.opM.Text = "Master"
        '
        'opT
        '
        Me.opT.Checked = True
        Me.opT.EnableEdit = False
        Me.opT.Location = New System.Drawing.Point(152, 259)
        Me.opT.Name = "opT"
        Me.opT.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opT.rbChecked = True
        Me.opT.rbText = "Timeprox"
        Me.opT.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opT.Size = New System.Drawing.Size(88, 20)
        Me.opT.TabIndex = 3
        Me.opT.TabStop = True
        Me.opT.Text = "Timeprox"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 259)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Typ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eXVirtDir
        '
        Me.eXVirtDir.AcceptableChars = Nothing
        Me.eXVirtDir.AutoScroll = True
        Me.eXVirtDir.Caption = ""
        Me.eXVirtDir.DecimalPlaces = 0
        Me.eXVirtDir.EnableEdit = False
        Me.eXVirtDir.EnableNegativeValue = False
        Me.eXVirtDir.IntPlaces = 0
        Me.eXVirtDir.KeepEnabledSelectBox = False
        Me.eXVirtDir.KodDouble = 0.0R
        Me.eXVirtDir.KodInt1 = 0
        Me.eXVirtDir.KodInt2 = 0
        Me.eXVirtDir.KodString1 = Nothing
        Me.eXVirtDir.KodString2 = Nothing
        Me.eXVirtDir.Location = New System.Drawing.Point(152, 366)
        Me.eXVirtDir.MultiLine = False
        Me.eXVirtDir.Name = "eXVirtDir"
        Me.eXVirtDir.NumericValue = False
        Me.eXVirtDir.Size = New System.Drawing.Size(248, 20)
        Me.eXVirtDir.TabIndex = 6
        Me.eXVirtDir.TabStop = False
        Me.eXVirtDir.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eXVirtDir.tbText = ""
        Me.eXVirtDir.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eXVirtDir.TextBoxMaxLength = 50
        Me.eXVirtDir.TextBoxWidth = 0
        Me.eXVirtDir.TypeCombo = False
        Me.eXVirtDir.Upper1Char = False
        Me.eXVirtDir.UpperChars = False
        Me.eXVirtDir.VisibleCaption = False
        Me.eXVirtDir.VisibleSelectBox = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 359)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 34)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Virtualný adresár pre videozáznam"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(407, 364)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(55, 23)
        Me.cmdTest.TabIndex = 7
        Me.cmdTest.Text = "Test"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'frmSnimace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(570, 398)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.eXVirtDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.opT)
        Me.Controls.Add(Me.opM)
        Me.Controls.Add(Me.ePoznamkaSnimac)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.eNazovSnimac)
        Me.Controls.Add(Me.eIDSnimac)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.lblKod)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmSnimace"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Terminálové snímače"
        Me.ResumeLayout(False)

    End Sub
End Class
