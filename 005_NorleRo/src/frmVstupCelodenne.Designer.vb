<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupCelodenne
    Inherits NorleRo.AfrmOkZrusit

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.chkSviatokCezDobu = New System.Windows.Forms.CheckBox
        Me.chkDni0000 = New System.Windows.Forms.CheckBox
        Me.cmdRovnyDatum = New System.Windows.Forms.Button
        Me.opPolDen = New System.Windows.Forms.RadioButton
        Me.opCD = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.eTrvaniePrerusKor = New ControlLib.netTimeBox
        Me.opTrvPrer = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opSkup = New ControlLib.CARadioButton
        Me.eSkup = New ControlLib.netEditBox
        Me.lblSkup = New System.Windows.Forms.Label
        Me.chbKalendar = New ControlLib.CheckboxCalendar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabInt = New System.Windows.Forms.TabPage
        Me.TabKal = New System.Windows.Forms.TabPage
        Me.cmdZoznamZam = New System.Windows.Forms.Button
        Me.opVybrZam = New ControlLib.CARadioButton
        Me.lblPocetZam = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabInt.SuspendLayout()
        Me.TabKal.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOd
        '
        Me.lblOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOd.Location = New System.Drawing.Point(76, 16)
        Me.lblOd.Name = "lblOd"
        Me.lblOd.Size = New System.Drawing.Size(72, 20)
        Me.lblOd.TabIndex = 1
        Me.lblOd.Text = "Od"
        Me.lblOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(12, 16)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(128, 20)
        Me.lblPrerus.TabIndex = 2
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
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
        Me.ePrerus.Location = New System.Drawing.Point(144, 16)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(300, 24)
        Me.ePrerus.TabIndex = 6
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.eOd.Location = New System.Drawing.Point(140, 16)
        Me.eOd.Name = "eOd"
        Me.eOd.ShowNavig = True
        Me.eOd.Size = New System.Drawing.Size(124, 24)
        Me.eOd.TabIndex = 0
        '
        'eDo
        '
        Me.eDo.DateValue = New Date(CType(0, Long))
        Me.eDo.EnableEdit = True
        Me.eDo.Location = New System.Drawing.Point(336, 16)
        Me.eDo.Name = "eDo"
        Me.eDo.ShowNavig = True
        Me.eDo.Size = New System.Drawing.Size(124, 24)
        Me.eDo.TabIndex = 2
        '
        'lblDo
        '
        Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDo.Location = New System.Drawing.Point(304, 16)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(64, 20)
        Me.lblDo.TabIndex = 26
        Me.lblDo.Text = "do"
        Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSoNe
        '
        Me.chkSoNe.Enabled = False
        Me.chkSoNe.Location = New System.Drawing.Point(96, 100)
        Me.chkSoNe.Name = "chkSoNe"
        Me.chkSoNe.Size = New System.Drawing.Size(432, 20)
        Me.chkSoNe.TabIndex = 5
        Me.chkSoNe.Text = "Doplniť aj počas soboty a nedele"
        '
        'chkSviatok
        '
        Me.chkSviatok.Enabled = False
        Me.chkSviatok.Location = New System.Drawing.Point(96, 120)
        Me.chkSviatok.Name = "chkSviatok"
        Me.chkSviatok.Size = New System.Drawing.Size(432, 20)
        Me.chkSviatok.TabIndex = 6
        Me.chkSviatok.Text = "Doplniť aj v dňoch sviatku počas pracovných dní "
        '
        'opSDobou
        '
        Me.opSDobou.Checked = True
        Me.opSDobou.Location = New System.Drawing.Point(48, 8)
        Me.opSDobou.Name = "opSDobou"
        Me.opSDobou.Size = New System.Drawing.Size(444, 20)
        Me.opSDobou.TabIndex = 3
        Me.opSDobou.TabStop = True
        Me.opSDobou.Text = "V dňoch s priradenou pracovnou dobou"
        '
        'opBezDoby
        '
        Me.opBezDoby.Location = New System.Drawing.Point(44, 78)
        Me.opBezDoby.Name = "opBezDoby"
        Me.opBezDoby.Size = New System.Drawing.Size(484, 20)
        Me.opBezDoby.TabIndex = 4
        Me.opBezDoby.Text = "Bez zohľadnenia pracovných kalendárov (pondelok až piatok bez dní sviatku) "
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
        Me.opVsZam.Size = New System.Drawing.Size(303, 20)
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
        Me.opZam.Size = New System.Drawing.Size(175, 20)
        Me.opZam.TabIndex = 1
        Me.opZam.TabStop = True
        Me.opZam.Text = "Zamestnancovi"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(13, 84)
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
        Me.eZam.AcceptableChars = Nothing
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
        Me.eZam.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        Me.Panel1.Controls.Add(Me.chkSviatokCezDobu)
        Me.Panel1.Controls.Add(Me.chkDni0000)
        Me.Panel1.Controls.Add(Me.opBezDoby)
        Me.Panel1.Controls.Add(Me.opSDobou)
        Me.Panel1.Controls.Add(Me.chkSviatok)
        Me.Panel1.Controls.Add(Me.chkSoNe)
        Me.Panel1.Location = New System.Drawing.Point(20, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(536, 150)
        Me.Panel1.TabIndex = 8
        '
        'chkSviatokCezDobu
        '
        Me.chkSviatokCezDobu.Location = New System.Drawing.Point(96, 52)
        Me.chkSviatokCezDobu.Name = "chkSviatokCezDobu"
        Me.chkSviatokCezDobu.Size = New System.Drawing.Size(412, 20)
        Me.chkSviatokCezDobu.TabIndex = 28
        Me.chkSviatokCezDobu.Text = "Doplniť aj dňoch sviatku"
        '
        'chkDni0000
        '
        Me.chkDni0000.Location = New System.Drawing.Point(96, 32)
        Me.chkDni0000.Name = "chkDni0000"
        Me.chkDni0000.Size = New System.Drawing.Size(412, 20)
        Me.chkDni0000.TabIndex = 27
        Me.chkDni0000.Text = "Doplniť aj v dňoch s denným fondom 00:00"
        '
        'cmdRovnyDatum
        '
        Me.cmdRovnyDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdRovnyDatum.Location = New System.Drawing.Point(268, 16)
        Me.cmdRovnyDatum.Name = "cmdRovnyDatum"
        Me.cmdRovnyDatum.Size = New System.Drawing.Size(22, 18)
        Me.cmdRovnyDatum.TabIndex = 1
        Me.cmdRovnyDatum.Text = ">"
        Me.cmdRovnyDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opPolDen
        '
        Me.opPolDen.ForeColor = System.Drawing.Color.Red
        Me.opPolDen.Location = New System.Drawing.Point(144, 68)
        Me.opPolDen.Name = "opPolDen"
        Me.opPolDen.Size = New System.Drawing.Size(408, 20)
        Me.opPolDen.TabIndex = 1
        Me.opPolDen.Text = "Poldenné zaevidovaním korekcie prerušenia"
        '
        'opCD
        '
        Me.opCD.Checked = True
        Me.opCD.ForeColor = System.Drawing.Color.Red
        Me.opCD.Location = New System.Drawing.Point(144, 44)
        Me.opCD.Name = "opCD"
        Me.opCD.Size = New System.Drawing.Size(408, 20)
        Me.opCD.TabIndex = 0
        Me.opCD.TabStop = True
        Me.opCD.Text = "Celodenné zaevidovaním prerušenia"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.eTrvaniePrerusKor)
        Me.GroupBox1.Controls.Add(Me.opTrvPrer)
        Me.GroupBox1.Controls.Add(Me.ePrerus)
        Me.GroupBox1.Controls.Add(Me.lblPrerus)
        Me.GroupBox1.Controls.Add(Me.opCD)
        Me.GroupBox1.Controls.Add(Me.opPolDen)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 173)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 127)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'eTrvaniePrerusKor
        '
        Me.eTrvaniePrerusKor.ButtonDeleteVisible = False
        Me.eTrvaniePrerusKor.ButtonFullVisible = False
        Me.eTrvaniePrerusKor.Enable2400 = False
        Me.eTrvaniePrerusKor.EnableEdit = False
        Me.eTrvaniePrerusKor.FillTime = New Date(CType(0, Long))
        Me.eTrvaniePrerusKor.KodInt1 = 0
        Me.eTrvaniePrerusKor.KodInt2 = 0
        Me.eTrvaniePrerusKor.KodString1 = Nothing
        Me.eTrvaniePrerusKor.Location = New System.Drawing.Point(400, 94)
        Me.eTrvaniePrerusKor.Name = "eTrvaniePrerusKor"
        Me.eTrvaniePrerusKor.PomTime = New Date(CType(0, Long))
        Me.eTrvaniePrerusKor.Size = New System.Drawing.Size(84, 20)
        Me.eTrvaniePrerusKor.TabIndex = 8
        Me.eTrvaniePrerusKor.TabStop = False
        Me.eTrvaniePrerusKor.TimeValue = New Date(CType(0, Long))
        '
        'opTrvPrer
        '
        Me.opTrvPrer.ForeColor = System.Drawing.Color.Red
        Me.opTrvPrer.Location = New System.Drawing.Point(144, 94)
        Me.opTrvPrer.Name = "opTrvPrer"
        Me.opTrvPrer.Size = New System.Drawing.Size(285, 20)
        Me.opTrvPrer.TabIndex = 7
        Me.opTrvPrer.Text = "Zaevidovaním korekcie prerušenia v trvaní"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eDo)
        Me.GroupBox2.Controls.Add(Me.cmdRovnyDatum)
        Me.GroupBox2.Controls.Add(Me.eOd)
        Me.GroupBox2.Controls.Add(Me.lblDo)
        Me.GroupBox2.Controls.Add(Me.lblOd)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 48)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(13, 132)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupine zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 59
        Me.opSkup.Text = "Skupine zamestnancov"
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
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
        Me.eSkup.Size = New System.Drawing.Size(388, 24)
        Me.eSkup.TabIndex = 58
        Me.eSkup.TabStop = False
        Me.eSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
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
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(604, 52)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(112, 20)
        Me.lblSkup.TabIndex = 60
        Me.lblSkup.Text = "Skupina zamestnancov"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSkup.Visible = False
        '
        'chbKalendar
        '
        Me.chbKalendar.Location = New System.Drawing.Point(183, 19)
        Me.chbKalendar.Name = "chbKalendar"
        Me.chbKalendar.Size = New System.Drawing.Size(210, 176)
        Me.chbKalendar.TabIndex = 61
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabInt)
        Me.TabControl1.Controls.Add(Me.TabKal)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(13, 319)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(568, 240)
        Me.TabControl1.TabIndex = 62
        '
        'TabInt
        '
        Me.TabInt.Controls.Add(Me.GroupBox2)
        Me.TabInt.Controls.Add(Me.Panel1)
        Me.TabInt.Location = New System.Drawing.Point(4, 22)
        Me.TabInt.Name = "TabInt"
        Me.TabInt.Size = New System.Drawing.Size(560, 214)
        Me.TabInt.TabIndex = 1
        Me.TabInt.Text = "Zadaním intervalu"
        '
        'TabKal
        '
        Me.TabKal.Controls.Add(Me.chbKalendar)
        Me.TabKal.Location = New System.Drawing.Point(4, 22)
        Me.TabKal.Name = "TabKal"
        Me.TabKal.Size = New System.Drawing.Size(560, 214)
        Me.TabKal.TabIndex = 0
        Me.TabKal.Text = "Označením dní v kalendári"
        '
        'cmdZoznamZam
        '
        Me.cmdZoznamZam.Enabled = False
        Me.cmdZoznamZam.Location = New System.Drawing.Point(188, 60)
        Me.cmdZoznamZam.Name = "cmdZoznamZam"
        Me.cmdZoznamZam.Size = New System.Drawing.Size(148, 20)
        Me.cmdZoznamZam.TabIndex = 64
        Me.cmdZoznamZam.Text = "Zoznam zamestnancov"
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
        Me.opVybrZam.TabIndex = 63
        Me.opVybrZam.Text = "Vybraným zamestnancom"
        '
        'lblPocetZam
        '
        Me.lblPocetZam.Location = New System.Drawing.Point(342, 60)
        Me.lblPocetZam.Name = "lblPocetZam"
        Me.lblPocetZam.Size = New System.Drawing.Size(144, 20)
        Me.lblPocetZam.TabIndex = 65
        Me.lblPocetZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPocetZam.Visible = False
        '
        'frmVstupCelodenne
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(682, 571)
        Me.Controls.Add(Me.lblPocetZam)
        Me.Controls.Add(Me.cmdZoznamZam)
        Me.Controls.Add(Me.opVybrZam)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eZam)
        Me.Name = "frmVstupCelodenne"
        Me.Text = "Zaevidovanie celodenných a poldenných prerušení"
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.opVybrZam, 0)
        Me.Controls.SetChildIndex(Me.cmdZoznamZam, 0)
        Me.Controls.SetChildIndex(Me.lblPocetZam, 0)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabInt.ResumeLayout(False)
        Me.TabKal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents eTrvaniePrerusKor As ControlLib.netTimeBox
    Friend WithEvents opTrvPrer As System.Windows.Forms.RadioButton
    Friend WithEvents cmdZoznamZam As System.Windows.Forms.Button
    Friend WithEvents opVybrZam As ControlLib.CARadioButton
    Friend WithEvents lblPocetZam As System.Windows.Forms.Label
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
    Friend WithEvents opCD As System.Windows.Forms.RadioButton
    Friend WithEvents opPolDen As System.Windows.Forms.RadioButton

    Friend WithEvents opBezDoby As System.Windows.Forms.RadioButton
    Friend WithEvents opSDobou As System.Windows.Forms.RadioButton
    Friend WithEvents cmdRovnyDatum As System.Windows.Forms.Button
    Friend WithEvents chkDni0000 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents chkSviatokCezDobu As System.Windows.Forms.CheckBox
    Friend WithEvents chbKalendar As ControlLib.CheckboxCalendar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabKal As System.Windows.Forms.TabPage
    Friend WithEvents TabInt As System.Windows.Forms.TabPage
End Class
