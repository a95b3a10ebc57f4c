<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKorekciePrer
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZamF As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieOd As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrd As ControlLib.CABlikButton
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents eZmena As ControlLib.netEditBox
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents eKorOdpr As ControlLib.netTimeBox
    Friend WithEvents lblKorOdpr As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents mnuUdaje As CAMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKorekciePrer))
        Me.lblOsCislo = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuUdaje = New CAMenuItem
        Me.MenuItem1 = New CAMenuItem
        Me.MenuItem4 = New CAMenuItem
        Me.mnuExpExcel = New CAMenuItem
        Me.mnuPomoc = New CAMenuItem
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblKorOdpr = New System.Windows.Forms.Label
        Me.eDatum = New ControlLib.netDateBox
        Me.eKorOdpr = New ControlLib.netTimeBox
        Me.eZam = New ControlLib.netEditBox
        Me.opZam = New ControlLib.CARadioButton
        Me.opOrg = New ControlLib.CARadioButton
        Me.eZamF = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblObdobieDo = New System.Windows.Forms.Label
        Me.eObdobieDo = New ControlLib.netDateBox
        Me.lblObdobieOd = New System.Windows.Forms.Label
        Me.cmdPotvrd = New ControlLib.CABlikButton
        Me.eOrg = New ControlLib.netEditBox
        Me.lblOrg = New System.Windows.Forms.Label
        Me.lblObdobie = New System.Windows.Forms.Label
        Me.eObdobieOd = New ControlLib.netDateBox
        Me.Line1 = New ControlLib.netShadowLine
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.eZmena = New ControlLib.netEditBox
        Me.lblPoznamka = New System.Windows.Forms.Label
        Me.ePrerus = New ControlLib.netEditBox
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblOsCislo
        '
        Me.lblOsCislo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOsCislo.Location = New System.Drawing.Point(16, 323)
        Me.lblOsCislo.Name = "lblOsCislo"
        Me.lblOsCislo.Size = New System.Drawing.Size(117, 20)
        Me.lblOsCislo.TabIndex = 3
        Me.lblOsCislo.Text = "Zamestnanec"
        Me.lblOsCislo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUdaje, Me.mnuPomoc})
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
        'mnuPomoc
        '
        Me.mnuPomoc.Index = 1
        Me.mnuPomoc.NameM = "mnuPomoc"
        Me.mnuPomoc.Text = "Pomoc"
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(5, 117)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(789, 331)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(16, 347)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(117, 20)
        Me.lblDatum.TabIndex = 7
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKorOdpr
        '
        Me.lblKorOdpr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKorOdpr.Location = New System.Drawing.Point(16, 395)
        Me.lblKorOdpr.Name = "lblKorOdpr"
        Me.lblKorOdpr.Size = New System.Drawing.Size(184, 20)
        Me.lblKorOdpr.TabIndex = 8
        Me.lblKorOdpr.Text = "Trvanie prerušenia"
        Me.lblKorOdpr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = False
        Me.eDatum.Location = New System.Drawing.Point(152, 347)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(144, 20)
        Me.eDatum.TabIndex = 2
        Me.eDatum.TabStop = False
        '
        'eKorOdpr
        '
        Me.eKorOdpr.ButtonDeleteVisible = False
        Me.eKorOdpr.Enable2400 = True
        Me.eKorOdpr.EnableEdit = False
        Me.eKorOdpr.KodInt1 = 0
        Me.eKorOdpr.KodInt2 = 0
        Me.eKorOdpr.KodString1 = Nothing
        Me.eKorOdpr.Location = New System.Drawing.Point(152, 395)
        Me.eKorOdpr.Name = "eKorOdpr"
        Me.eKorOdpr.PomTime = New Date(CType(0, Long))
        Me.eKorOdpr.Size = New System.Drawing.Size(94, 20)
        Me.eKorOdpr.TabIndex = 4
        Me.eKorOdpr.TabStop = False
        Me.eKorOdpr.TimeValue = New Date(CType(0, Long))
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
        Me.eZam.Location = New System.Drawing.Point(152, 323)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(520, 24)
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
        Me.opZam.Location = New System.Drawing.Point(16, 32)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = False
        Me.opZam.rbText = "Zamestnanca"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(145, 20)
        Me.opZam.TabIndex = 2
        Me.opZam.Text = "Zamestnanca"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(16, 56)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačného útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(139, 20)
        Me.opOrg.TabIndex = 4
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
        Me.eZamF.Size = New System.Drawing.Size(496, 24)
        Me.eZamF.TabIndex = 3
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
        Me.eObdobieDo.TabIndex = 1
        '
        'lblObdobieOd
        '
        Me.lblObdobieOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieOd.Location = New System.Drawing.Point(127, 8)
        Me.lblObdobieOd.Name = "lblObdobieOd"
        Me.lblObdobieOd.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieOd.TabIndex = 36
        Me.lblObdobieOd.Text = "od"
        Me.lblObdobieOd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(707, 38)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 7
        Me.cmdPotvrd.Text = "OK"
        '
        'eOrg
        '
        Me.eOrg.AcceptableChars = Nothing
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = False
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(168, 56)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(496, 24)
        Me.eOrg.TabIndex = 5
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 150
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = True
        Me.eOrg.VisibleSelectBox = True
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
        Me.eObdobieOd.TabIndex = 0
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 104)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(820, 8)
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
        Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
        Me.chkOrgPod.TabIndex = 6
        '
        'eZmena
        '
        Me.eZmena.AutoScroll = True
        Me.eZmena.Caption = ""
        Me.eZmena.DecimalPlaces = 0
        Me.eZmena.EnableEdit = False
        Me.eZmena.EnableNegativeValue = False
        Me.eZmena.IntPlaces = 0
        Me.eZmena.KeepEnabledSelectBox = False
        Me.eZmena.KodDouble = 0
        Me.eZmena.KodInt1 = 0
        Me.eZmena.KodInt2 = 0
        Me.eZmena.KodString1 = Nothing
        Me.eZmena.KodString2 = Nothing
        Me.eZmena.Location = New System.Drawing.Point(152, 419)
        Me.eZmena.MultiLine = False
        Me.eZmena.Name = "eZmena"
        Me.eZmena.NumericValue = False
        Me.eZmena.Size = New System.Drawing.Size(120, 20)
        Me.eZmena.TabIndex = 5
        Me.eZmena.TabStop = False
        Me.eZmena.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eZmena.tbText = ""
        Me.eZmena.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZmena.TextBoxMaxLength = 100
        Me.eZmena.TextBoxWidth = 0
        Me.eZmena.TypeCombo = False
        Me.eZmena.Upper1Char = False
        Me.eZmena.UpperChars = False
        Me.eZmena.VisibleCaption = False
        Me.eZmena.VisibleSelectBox = False
        '
        'lblPoznamka
        '
        Me.lblPoznamka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPoznamka.Location = New System.Drawing.Point(16, 419)
        Me.lblPoznamka.Name = "lblPoznamka"
        Me.lblPoznamka.Size = New System.Drawing.Size(136, 20)
        Me.lblPoznamka.TabIndex = 6
        Me.lblPoznamka.Text = "Zaevidoval"
        Me.lblPoznamka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = False
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = True
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(152, 371)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(520, 24)
        Me.ePrerus.TabIndex = 3
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 100
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(16, 371)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(112, 20)
        Me.lblPrerus.TabIndex = 47
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmKorekciePrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 451)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eZamF)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblObdobieOd)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.lblObdobie)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eKorOdpr)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.lblKorOdpr)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.eZmena)
        Me.Controls.Add(Me.lblPoznamka)
        Me.Controls.Add(Me.lblOsCislo)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmKorekciePrer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Korekcie trvania prerušení"
        Me.ResumeLayout(False)

    End Sub

End Class
