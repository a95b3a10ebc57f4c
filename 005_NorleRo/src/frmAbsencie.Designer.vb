Partial Class frmAbsencie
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbsencie))
        Me.lblOsCislo = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUdaje = New CAMenuItem()
        Me.MenuItem1 = New CAMenuItem()
        Me.MenuItem4 = New CAMenuItem()
        Me.mnuExpExcel = New CAMenuItem()
        Me.mnuMoznosti = New CAMenuItem()
        Me.mnuVlozitKopiou = New CAMenuItem()
        Me.mnuPomoc = New CAMenuItem()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.ePoznamkaAbsen = New ControlLib.netEditBox()
        Me.lblPoznamka = New System.Windows.Forms.Label()
        Me.lblDatumAbsen = New System.Windows.Forms.Label()
        Me.lblCasAbsen = New System.Windows.Forms.Label()
        Me.eDatumAbsen = New ControlLib.netDateBox()
        Me.eCasAbsen = New ControlLib.netTimeBox()
        Me.eZam = New ControlLib.netEditBox()
        Me.opZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.eZamF = New ControlLib.netEditBox()
        Me.lblZam = New System.Windows.Forms.Label()
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieOd = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.eOrgF = New ControlLib.netEditBox()
        Me.lblOrg = New System.Windows.Forms.Label()
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.Line1 = New ControlLib.netShadowLine()
        Me.chkOrgPod = New ControlLib.netCheckBox()
        Me.SuspendLayout()
        '
        'lblOsCislo
        '
        Me.lblOsCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOsCislo.Location = New System.Drawing.Point(16, 321)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(117, 24)
        Me.lblOsCislo.TabIndex = 3
        Me.lblOsCislo.Text = "Zamestnanec"
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuMoznosti, Me.mnuPomoc})
        '
        'mnuUdaje
        '
        Me.mnuUdaje.Index = 0
        Me.mnuUdaje.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem4, Me.mnuExpExcel})
        Me.mnuUdaje.NameM = "mnuUdaje"
        Me.mnuUdaje.Text = "Údaje"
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
        'mnuMoznosti
        '
        Me.mnuMoznosti.Index = 1
        Me.mnuMoznosti.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVlozitKopiou})
        Me.mnuMoznosti.NameM = "mnuMoznosti"
        Me.mnuMoznosti.Text = "Možnosti"
        '
        'mnuVlozitKopiou
        '
        Me.mnuVlozitKopiou.Index = 0
        Me.mnuVlozitKopiou.NameM = "mnuVlozitKopiou"
        Me.mnuVlozitKopiou.Text = "Nová kópiou"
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
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 118)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(764, 328)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'ePoznamkaAbsen
        '
        Me.ePoznamkaAbsen.AcceptableChars = Nothing
        Me.ePoznamkaAbsen.AutoScroll = True
        Me.ePoznamkaAbsen.Caption = ""
        Me.ePoznamkaAbsen.DecimalPlaces = 0
        Me.ePoznamkaAbsen.EnableEdit = False
        Me.ePoznamkaAbsen.EnableNegativeValue = False
        Me.ePoznamkaAbsen.IntPlaces = 0
        Me.ePoznamkaAbsen.KeepEnabledSelectBox = False
        Me.ePoznamkaAbsen.KodDouble = 0
        Me.ePoznamkaAbsen.KodInt1 = 0
        Me.ePoznamkaAbsen.KodInt2 = 0
        Me.ePoznamkaAbsen.KodString1 = Nothing
        Me.ePoznamkaAbsen.KodString2 = Nothing
        Me.ePoznamkaAbsen.Location = New System.Drawing.Point(128, 395)
        Me.ePoznamkaAbsen.MultiLine = True
        Me.ePoznamkaAbsen.Name = "ePoznamkaAbsen"
        Me.ePoznamkaAbsen.NumericValue = False
        Me.ePoznamkaAbsen.Size = New System.Drawing.Size(464, 41)
        Me.ePoznamkaAbsen.TabIndex = 4
        Me.ePoznamkaAbsen.TabStop = False
        Me.ePoznamkaAbsen.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePoznamkaAbsen.tbText = ""
        Me.ePoznamkaAbsen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePoznamkaAbsen.TextBoxMaxLength = 100
        Me.ePoznamkaAbsen.TextBoxWidth = 0
        Me.ePoznamkaAbsen.TypeCombo = False
        Me.ePoznamkaAbsen.Upper1Char = False
        Me.ePoznamkaAbsen.UpperChars = False
        Me.ePoznamkaAbsen.VisibleCaption = False
        Me.ePoznamkaAbsen.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(16, 393)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(96, 24)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Poznámka"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatumAbsen
        '
        Me.lblDatumAbsen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatumAbsen.Location = New System.Drawing.Point(16, 345)
        Me.lblDatumAbsen.Name = "lblDatumAbsen"
        Me.lblDatumAbsen.Size = New System.Drawing.Size(117, 24)
        Me.lblDatumAbsen.TabIndex = 7
        Me.lblDatumAbsen.Text = "Dátum"
        Me.lblDatumAbsen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasAbsen
        '
        Me.lblCasAbsen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasAbsen.Location = New System.Drawing.Point(16, 369)
        Me.lblCasAbsen.Name = "lblCasAbsen"
        Me.lblCasAbsen.Size = New System.Drawing.Size(128, 24)
        Me.lblCasAbsen.TabIndex = 8
        Me.lblCasAbsen.Text = "Dĺžka absencie"
        Me.lblCasAbsen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatumAbsen
        '
        Me.eDatumAbsen.DateValue = New Date(CType(0, Long))
        Me.eDatumAbsen.EnableEdit = False
        Me.eDatumAbsen.Location = New System.Drawing.Point(128, 347)
        Me.eDatumAbsen.Name = "eDatumAbsen"
        Me.eDatumAbsen.ShowNavig = True
        Me.eDatumAbsen.Size = New System.Drawing.Size(144, 20)
        Me.eDatumAbsen.TabIndex = 2
        Me.eDatumAbsen.TabStop = False
        '
        'eCasAbsen
        '
        Me.eCasAbsen.ButtonDeleteVisible = False
        Me.eCasAbsen.Enable2400 = False
        Me.eCasAbsen.EnableEdit = False
        Me.eCasAbsen.KodInt1 = 0
        Me.eCasAbsen.KodInt2 = 0
        Me.eCasAbsen.KodString1 = Nothing
        Me.eCasAbsen.Location = New System.Drawing.Point(128, 371)
        Me.eCasAbsen.Name = "eCasAbsen"
        Me.eCasAbsen.PomTime = New Date(CType(0, Long))
        Me.eCasAbsen.Size = New System.Drawing.Size(94, 20)
        Me.eCasAbsen.TabIndex = 3
        Me.eCasAbsen.TabStop = False
        Me.eCasAbsen.TimeValue = New Date(CType(0, Long))
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = True
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(128, 323)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(464, 24)
        Me.eZam.TabIndex = 1
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 120
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
        '
        'opZam
        '
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(16, 30)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = False
        Me.opZam.rbText = "Zamestnanca"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(145, 24)
        Me.opZam.TabIndex = 42
        Me.opZam.Text = "Zamestnanca"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(16, 54)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačného útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(139, 24)
        Me.opOrg.TabIndex = 41
        Me.opOrg.Text = "Organizačného útvaru"
        '
        'eZamF
        '
        Me.eZamF.Caption = ""
        Me.eZamF.DecimalPlaces = 0
        Me.eZamF.EnableEdit = False
        Me.eZamF.EnableNegativeValue = False
        Me.eZamF.IntPlaces = 0
        Me.eZamF.KeepEnabledSelectBox = False
        Me.eZamF.KodDouble = 0
        Me.eZamF.KodInt1 = 0
        Me.eZamF.KodInt2 = 0
        Me.eZamF.KodString1 = Nothing
        Me.eZamF.KodString2 = Nothing
        Me.eZamF.Location = New System.Drawing.Point(168, 32)
        Me.eZamF.MultiLine = False
        Me.eZamF.Name = "eZamF"
        Me.eZamF.NumericValue = False
        Me.eZamF.Size = New System.Drawing.Size(432, 24)
        Me.eZamF.TabIndex = 40
        Me.eZamF.TabStop = False
        Me.eZamF.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZamF.tbText = ""
        Me.eZamF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZamF.TextBoxMaxLength = 15
        Me.eZamF.TextBoxWidth = 100
        Me.eZamF.TypeCombo = False
        Me.eZamF.Upper1Char = False
        Me.eZamF.UpperChars = False
        Me.eZamF.VisibleCaption = True
        Me.eZamF.VisibleSelectBox = True
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(552, 8)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 39
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblObdobieDo
        '
        Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieDo.Location = New System.Drawing.Point(287, 8)
        Me.lblObdobieDo.Name = "lblObdobieDo"
        Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieDo.TabIndex = 38
        Me.lblObdobieDo.Text = "do"
        Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(319, 8)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(148, 24)
        Me.eObdobieDo.TabIndex = 37
        '
        'lblObdobieOd
        '
        Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieOd.Location = New System.Drawing.Point(112, 8)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(40, 20)
        Me.lblObdobieOd.TabIndex = 36
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(682, 40)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 35
        Me.cmdPotvrd.Text = "OK"
        '
        'eOrgF
        '
        Me.eOrgF.AcceptableChars = Nothing
        Me.eOrgF.Caption = ""
        Me.eOrgF.DecimalPlaces = 0
        Me.eOrgF.EnableEdit = False
        Me.eOrgF.EnableNegativeValue = False
        Me.eOrgF.IntPlaces = 0
        Me.eOrgF.KeepEnabledSelectBox = False
        Me.eOrgF.KodDouble = 0
        Me.eOrgF.KodInt1 = 0
        Me.eOrgF.KodInt2 = 0
        Me.eOrgF.KodString1 = Nothing
        Me.eOrgF.KodString2 = Nothing
        Me.eOrgF.Location = New System.Drawing.Point(168, 56)
        Me.eOrgF.MultiLine = False
        Me.eOrgF.Name = "eOrgF"
        Me.eOrgF.NumericValue = False
        Me.eOrgF.Size = New System.Drawing.Size(432, 24)
        Me.eOrgF.TabIndex = 34
        Me.eOrgF.TabStop = False
        Me.eOrgF.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrgF.tbText = ""
        Me.eOrgF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrgF.TextBoxMaxLength = 20
        Me.eOrgF.TextBoxWidth = 150
        Me.eOrgF.TypeCombo = False
        Me.eOrgF.Upper1Char = False
        Me.eOrgF.UpperChars = False
        Me.eOrgF.VisibleCaption = True
        Me.eOrgF.VisibleSelectBox = True
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(448, 8)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 32
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(16, 8)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(120, 20)
        Me.lblObdobie.TabIndex = 31
        Me.lblObdobie.Text = "Za obdobie "
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(168, 8)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
        Me.eObdobieOd.TabIndex = 33
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 104)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(768, 8)
        Me.Line1.TabIndex = 43
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(168, 80)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(248, 20)
        Me.chkOrgPod.TabIndex = 45
        '
        'frmAbsencie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(767, 449)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eZamF)
        Me.Controls.Add(Me.eOrgF)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblObdobieOd)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eCasAbsen)
        Me.Controls.Add(Me.eDatumAbsen)
        Me.Controls.Add(Me.lblCasAbsen)
        Me.Controls.Add(Me.lblDatumAbsen)
        Me.Controls.Add(Me.ePoznamkaAbsen)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmAbsencie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Absencie"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents ePoznamkaAbsen As ControlLib.netEditBox
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents lblDatumAbsen As System.Windows.Forms.Label
    Friend WithEvents lblCasAbsen As System.Windows.Forms.Label
    Friend WithEvents eDatumAbsen As ControlLib.netDateBox
    Friend WithEvents eCasAbsen As ControlLib.netTimeBox
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZamF As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents eOrgF As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents mnuVlozitKopiou As CAMenuItem
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
End Class
