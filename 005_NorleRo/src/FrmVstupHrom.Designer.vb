Partial Class frmVstupHrom
    Inherits AfrmOkZrusit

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
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents eOd As ControlLib.netDateBox
    Friend WithEvents eDo As ControlLib.netDateBox
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents chkSoNe As System.Windows.Forms.CheckBox
    Friend WithEvents chkSviatok As System.Windows.Forms.CheckBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opBezDoby As System.Windows.Forms.RadioButton
    Friend WithEvents opSDobou As System.Windows.Forms.RadioButton
    Friend WithEvents cmdRovnyDatum As System.Windows.Forms.Button
    Friend WithEvents eDoba As ControlLib.netEditBox
    Friend WithEvents lblDoba As System.Windows.Forms.Label
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents cmdZoznamZam As System.Windows.Forms.Button
    Friend WithEvents opVybrZam As ControlLib.CARadioButton
    Friend WithEvents lblPocetZam As System.Windows.Forms.Label
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblOd = New System.Windows.Forms.Label
        Me.lblPrerus = New System.Windows.Forms.Label
        Me.ePrerus = New ControlLib.netEditBox
        Me.eOd = New ControlLib.netDateBox
        Me.eDo = New ControlLib.netDateBox
        Me.lblDo = New System.Windows.Forms.Label
        Me.chkSoNe = New System.Windows.Forms.CheckBox
        Me.chkSviatok = New System.Windows.Forms.CheckBox
        Me.opSDobou = New System.Windows.Forms.RadioButton
        Me.opBezDoby = New System.Windows.Forms.RadioButton
        Me.opVsZam = New ControlLib.CARadioButton
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.opZam = New ControlLib.CARadioButton
        Me.opOrg = New ControlLib.CARadioButton
        Me.eZam = New ControlLib.netEditBox
        Me.eOrg = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblOrg = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.eDoba = New ControlLib.netEditBox
        Me.cmdRovnyDatum = New System.Windows.Forms.Button
        Me.lblDoba = New System.Windows.Forms.Label
        Me.lblCas = New System.Windows.Forms.Label
        Me.eCas = New ControlLib.netTimeBox
        Me.opVybrZam = New ControlLib.CARadioButton
        Me.cmdZoznamZam = New System.Windows.Forms.Button
        Me.lblPocetZam = New System.Windows.Forms.Label
        Me.lblSkup = New System.Windows.Forms.Label
        Me.opSkup = New ControlLib.CARadioButton
        Me.eSkup = New ControlLib.netEditBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(116, 12)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(56, 20)
        Me.lblOd.TabIndex = 1
        Me.lblOd.Text = "Od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(20, 174)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.AcceptableChars = Nothing
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(188, 174)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(388, 20)
        Me.ePrerus.TabIndex = 6
        Me.ePrerus.tbPasswordChar = ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 10
        Me.ePrerus.TextBoxWidth = 80
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = True
        Me.ePrerus.VisibleSelectBox = True
        '
        'eOd
        '
        Me.eOd.DateValue = New Date(CType(0, Long))
        Me.eOd.EnableEdit = True
        Me.eOd.Location = New System.Drawing.Point(172, 12)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(124, 24)
        Me.eOd.TabIndex = 0
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = True
        Me.eDo.Location = New System.Drawing.Point(376, 12)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(124, 24)
        Me.eDo.TabIndex = 1
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(344, 12)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(64, 20)
        Me.lblDo.TabIndex = 26
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSoNe
        '
        Me.chkSoNe.Enabled = False
        Me.chkSoNe.Location = New System.Drawing.Point(228, 88)
        Me.chkSoNe.Name = "chkSoNe"
        Me.chkSoNe.Size = New System.Drawing.Size(312, 20)
        Me.chkSoNe.TabIndex = 5
        Me.chkSoNe.Text = "Doplniť aj počas soboty a nedele"
        '
        'chkSviatok
        '
        Me.chkSviatok.Enabled = False
        Me.chkSviatok.Location = New System.Drawing.Point(228, 112)
        Me.chkSviatok.Name = "chkSviatok"
        Me.chkSviatok.Size = New System.Drawing.Size(312, 20)
        Me.chkSviatok.TabIndex = 6
        Me.chkSviatok.Text = "Doplniť aj dňoch sviatku počas pracovných dní "
        '
        'opSDobou
        '
        Me.opSDobou.Checked = True
        Me.opSDobou.Location = New System.Drawing.Point(176, 40)
        Me.opSDobou.Name = "opSDobou"
        Me.opSDobou.Size = New System.Drawing.Size(308, 20)
        Me.opSDobou.TabIndex = 2
        Me.opSDobou.TabStop = True
        Me.opSDobou.Text = "V dňoch s priradenou pracovnou dobou"
        '
        'opBezDoby
        '
        Me.opBezDoby.Location = New System.Drawing.Point(176, 64)
        Me.opBezDoby.Name = "opBezDoby"
        Me.opBezDoby.Size = New System.Drawing.Size(304, 20)
        Me.opBezDoby.TabIndex = 4
        Me.opBezDoby.Text = "Bez zohľadnenia pracovných kalendárov"
        '
        'opVsZam
        '
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Location = New System.Drawing.Point(13, 12)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = False
        Me.opVsZam.rbText = "Všetkým zamestnancom"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(187, 20)
        Me.opVsZam.TabIndex = 0
        Me.opVsZam.Text = "Všetkým zamestnancom"
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(196, 108)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
        Me.chkOrgPod.TabIndex = 5
        '
        'opZam
        '
        Me.opZam.Checked = True
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(13, 36)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = True
        Me.opZam.rbText = "Zamestnancovi"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(163, 20)
        Me.opZam.TabIndex = 1
        Me.opZam.TabStop = True
        Me.opZam.Text = "Zamestnancovi"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(12, 84)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Zamestnancom org. útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(199, 20)
        Me.opOrg.TabIndex = 3
        Me.opOrg.Text = "Zamestnancom org. útvaru"
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = True
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(188, 36)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(388, 24)
        Me.eZam.TabIndex = 2
        Me.eZam.tbPasswordChar = ChrW(0)
        Me.eZam.tbText = ""
        Me.eZam.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eZam.TextBoxMaxLength = 15
        Me.eZam.TextBoxWidth = 100
        Me.eZam.TypeCombo = False
        Me.eZam.Upper1Char = False
        Me.eZam.UpperChars = False
        Me.eZam.VisibleCaption = True
        Me.eZam.VisibleSelectBox = True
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
        Me.eOrg.Location = New System.Drawing.Point(188, 84)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(388, 24)
        Me.eOrg.TabIndex = 4
        Me.eOrg.TabStop = False
        Me.eOrg.tbPasswordChar = ChrW(0)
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
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(596, 12)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 40
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(604, 28)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 39
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.eDoba)
        Me.Panel1.Controls.Add(Me.cmdRovnyDatum)
        Me.Panel1.Controls.Add(Me.eOd)
        Me.Panel1.Controls.Add(Me.eDo)
        Me.Panel1.Controls.Add(Me.opBezDoby)
        Me.Panel1.Controls.Add(Me.opSDobou)
        Me.Panel1.Controls.Add(Me.chkSviatok)
        Me.Panel1.Controls.Add(Me.chkSoNe)
        Me.Panel1.Controls.Add(Me.lblDo)
        Me.Panel1.Controls.Add(Me.lblOd)
        Me.Panel1.Location = New System.Drawing.Point(16, 226)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(556, 144)
        Me.Panel1.TabIndex = 8
        '
        'eDoba
        '
        Me.eDoba.Caption = ""
        Me.eDoba.DecimalPlaces = 0
        Me.eDoba.EnableEdit = True
        Me.eDoba.EnableNegativeValue = False
        Me.eDoba.IntPlaces = 0
        Me.eDoba.KeepEnabledSelectBox = False
        Me.eDoba.KodDouble = 0
        Me.eDoba.KodInt1 = 0
        Me.eDoba.KodInt2 = 0
        Me.eDoba.KodString1 = Nothing
        Me.eDoba.KodString2 = Nothing
        Me.eDoba.Location = New System.Drawing.Point(392, 40)
        Me.eDoba.MultiLine = False
        Me.eDoba.Name = "eDoba"
        Me.eDoba.NumericValue = False
        Me.eDoba.Size = New System.Drawing.Size(124, 24)
        Me.eDoba.TabIndex = 3
        Me.eDoba.tbPasswordChar = ChrW(0)
        Me.eDoba.tbText = ""
        Me.eDoba.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eDoba.TextBoxMaxLength = 10
        Me.eDoba.TextBoxWidth = 80
        Me.eDoba.TypeCombo = False
        Me.eDoba.Upper1Char = False
        Me.eDoba.UpperChars = False
        Me.eDoba.VisibleCaption = False
        Me.eDoba.VisibleSelectBox = True
        '
        'cmdRovnyDatum
        '
        Me.cmdRovnyDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRovnyDatum.Location = New System.Drawing.Point(302, 12)
        Me.cmdRovnyDatum.Name = "cmdRovnyDatum"
        Me.cmdRovnyDatum.Size = New System.Drawing.Size(22, 18)
        Me.cmdRovnyDatum.TabIndex = 1
        Me.cmdRovnyDatum.Text = ">"
        Me.cmdRovnyDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDoba
        '
        Me.lblDoba.Location = New System.Drawing.Point(600, 84)
        Me.lblDoba.Name = "lblDoba"
        Me.lblDoba.Size = New System.Drawing.Size(48, 20)
        Me.lblDoba.TabIndex = 41
        Me.lblDoba.Text = "Doba"
        Me.lblDoba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDoba.Visible = False
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(20, 198)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 20)
        Me.lblCas.TabIndex = 42
        Me.lblCas.Text = "Čas"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCas
        '
        Me.eCas.ButtonDeleteVisible = False
        Me.eCas.Enable2400 = False
        Me.eCas.EnableEdit = True
        Me.eCas.KodInt1 = 0
        Me.eCas.KodInt2 = 0
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(188, 198)
        Me.eCas.Name = "eCas"
        Me.eCas.PomTime = New Date(CType(0, Long))
        Me.eCas.Size = New System.Drawing.Size(108, 20)
        Me.eCas.TabIndex = 7
        Me.eCas.TimeValue = New Date(CType(0, Long))
        '
        'opVybrZam
        '
        Me.opVybrZam.EnableEdit = True
        Me.opVybrZam.Location = New System.Drawing.Point(13, 60)
        Me.opVybrZam.Name = "opVybrZam"
        Me.opVybrZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVybrZam.rbChecked = False
        Me.opVybrZam.rbText = "Vybraným zamestnancom"
        Me.opVybrZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVybrZam.Size = New System.Drawing.Size(183, 20)
        Me.opVybrZam.TabIndex = 43
        Me.opVybrZam.Text = "Vybraným zamestnancom"
        '
        'cmdZoznamZam
        '
        Me.cmdZoznamZam.Enabled = False
        Me.cmdZoznamZam.Location = New System.Drawing.Point(188, 60)
        Me.cmdZoznamZam.Name = "cmdZoznamZam"
        Me.cmdZoznamZam.Size = New System.Drawing.Size(148, 20)
        Me.cmdZoznamZam.TabIndex = 44
        Me.cmdZoznamZam.Text = "Zoznam zamestnancov"
        '
        'lblPocetZam
        '
        Me.lblPocetZam.Location = New System.Drawing.Point(351, 60)
        Me.lblPocetZam.Name = "lblPocetZam"
        Me.lblPocetZam.Size = New System.Drawing.Size(144, 20)
        Me.lblPocetZam.TabIndex = 45
        Me.lblPocetZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPocetZam.Visible = False
        '
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(596, 52)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(112, 20)
        Me.lblSkup.TabIndex = 63
        Me.lblSkup.Text = "Skupina zamestnancov"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSkup.Visible = False
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(12, 136)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupine zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 62
        Me.opSkup.Text = "Skupine zamestnancov"
        '
        'eSkup
        '
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = False
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(188, 132)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(392, 24)
        Me.eSkup.TabIndex = 61
        Me.eSkup.TabStop = False
        Me.eSkup.tbPasswordChar = ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 15
        Me.eSkup.TextBoxWidth = 100
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.VisibleCaption = True
        Me.eSkup.VisibleSelectBox = True
        '
        'frmVstupHrom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(682, 372)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.lblPocetZam)
        Me.Controls.Add(Me.cmdZoznamZam)
        Me.Controls.Add(Me.opVybrZam)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblDoba)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Name = "frmVstupHrom"
        Me.Text = "Hromadné zaevidovanie prerušení"
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.lblDoba, 0)
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.opVybrZam, 0)
        Me.Controls.SetChildIndex(Me.cmdZoznamZam, 0)
        Me.Controls.SetChildIndex(Me.lblPocetZam, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
