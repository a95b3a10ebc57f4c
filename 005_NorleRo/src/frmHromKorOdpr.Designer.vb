<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHromKorOdpr
    Inherits AfrmOkZrusit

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

    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents eDatum As ControlLib.netDateBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents opAkNieJeIne As System.Windows.Forms.RadioButton
    Friend WithEvents opVymazDoplnit As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eDatumDo As ControlLib.netDateBox
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents opZoznamSkup As ControlLib.CARadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDatum = New System.Windows.Forms.Label
        Me.eDatum = New ControlLib.netDateBox
        Me.opVsZam = New ControlLib.CARadioButton
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.opZam = New ControlLib.CARadioButton
        Me.opOrg = New ControlLib.CARadioButton
        Me.eZam = New ControlLib.netEditBox
        Me.eOrg = New ControlLib.netEditBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblOrg = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.eDatumDo = New ControlLib.netDateBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.opVymazDoplnit = New System.Windows.Forms.RadioButton
        Me.opAkNieJeIne = New System.Windows.Forms.RadioButton
        Me.opSkup = New ControlLib.CARadioButton
        Me.eSkup = New ControlLib.netEditBox
        Me.lblSkup = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.opZoznamSkup = New ControlLib.CARadioButton
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(36, 16)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(96, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Dátum"
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatum
        '
        Me.eDatum.DateValue = New Date(CType(0, Long))
        Me.eDatum.EnableEdit = True
        Me.eDatum.Location = New System.Drawing.Point(136, 16)
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ShowNavig = True
        Me.eDatum.Size = New System.Drawing.Size(124, 24)
        Me.eDatum.TabIndex = 0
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
        Me.chkOrgPod.Location = New System.Drawing.Point(196, 84)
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
        Me.opOrg.Location = New System.Drawing.Point(13, 60)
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
        Me.eZam.KodDouble = 0.0R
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
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = False
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(188, 60)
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eDatumDo)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.opVymazDoplnit)
        Me.GroupBox2.Controls.Add(Me.opAkNieJeIne)
        Me.GroupBox2.Controls.Add(Me.eDatum)
        Me.GroupBox2.Controls.Add(Me.lblDatum)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 344)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(564, 104)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'eDatumDo
        '
        Me.eDatumDo.DateValue = New Date(CType(0, Long))
        Me.eDatumDo.EnableEdit = True
        Me.eDatumDo.Location = New System.Drawing.Point(376, 16)
        Me.eDatumDo.Name = "eDatumDo"
        Me.eDatumDo.ShowNavig = True
        Me.eDatumDo.Size = New System.Drawing.Size(124, 24)
        Me.eDatumDo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(332, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Do"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opVymazDoplnit
        '
        Me.opVymazDoplnit.Location = New System.Drawing.Point(36, 68)
        Me.opVymazDoplnit.Name = "opVymazDoplnit"
        Me.opVymazDoplnit.Size = New System.Drawing.Size(480, 20)
        Me.opVymazDoplnit.TabIndex = 3
        Me.opVymazDoplnit.Text = "Vždy odstrániť pôvodné prerušenia a korekcie a zaevidovať odpracovanú dobu"
        '
        'opAkNieJeIne
        '
        Me.opAkNieJeIne.Checked = True
        Me.opAkNieJeIne.Location = New System.Drawing.Point(36, 44)
        Me.opAkNieJeIne.Name = "opAkNieJeIne"
        Me.opAkNieJeIne.Size = New System.Drawing.Size(480, 20)
        Me.opAkNieJeIne.TabIndex = 2
        Me.opAkNieJeIne.TabStop = True
        Me.opAkNieJeIne.Text = "Zaevidovať len ak nie je pre daný deň zaevidované prerušenie alebo korekcia"
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(13, 108)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupine zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 6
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
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(188, 108)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(392, 24)
        Me.eSkup.TabIndex = 7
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
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(608, 104)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 44)
        Me.Button1.TabIndex = 61
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(188, 132)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(404, 200)
        Me.netBrowseDetail1.TabIndex = 63
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'opZoznamSkup
        '
        Me.opZoznamSkup.EnableEdit = True
        Me.opZoznamSkup.Location = New System.Drawing.Point(12, 132)
        Me.opZoznamSkup.Name = "opZoznamSkup"
        Me.opZoznamSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznamSkup.rbChecked = False
        Me.opZoznamSkup.rbText = "Skupinám zamestnancov"
        Me.opZoznamSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZoznamSkup.Size = New System.Drawing.Size(192, 20)
        Me.opZoznamSkup.TabIndex = 62
        Me.opZoznamSkup.Text = "Skupinám zamestnancov"
        '
        'frmHromKorOdpr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(682, 456)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.opZoznamSkup)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.opZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eZam)
        Me.Name = "frmHromKorOdpr"
        Me.Text = "Hromadné zaevidovanie odpracovanej doby korekciou"
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.opZoznamSkup, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
