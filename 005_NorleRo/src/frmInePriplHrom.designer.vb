Partial Class frmInePriplHrom
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblPrerus = New System.Windows.Forms.Label
		Me.ePrerus = New ControlLib.netEditBox
		Me.opVsZam = New ControlLib.CARadioButton
		Me.chkOrgPod = New ControlLib.netCheckBox
		Me.opZam = New ControlLib.CARadioButton
		Me.opOrg = New ControlLib.CARadioButton
		Me.eZam = New ControlLib.netEditBox
		Me.eOrg = New ControlLib.netEditBox
		Me.lblZam = New System.Windows.Forms.Label
		Me.lblOrg = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.opSkup = New ControlLib.CARadioButton
		Me.eSkup = New ControlLib.netEditBox
		Me.lblSkup = New System.Windows.Forms.Label
		Me.cmdZoznamZam = New System.Windows.Forms.Button
		Me.opVybrZam = New ControlLib.CARadioButton
		Me.lblPocetZam = New System.Windows.Forms.Label
		Me.cboMesiacOd = New ControlLib.CAComboBox
		Me.cboRok = New ControlLib.CAComboBox
		Me.lblRok = New System.Windows.Forms.Label
		Me.cboMesiacDo = New ControlLib.CAComboBox
		Me.lblMesiacOd = New System.Windows.Forms.Label
		Me.lblDo = New System.Windows.Forms.Label
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblPrerus
		'
		Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblPrerus.Location = New System.Drawing.Point(12, 16)
		Me.lblPrerus.Name = "lblPrerus"
		Me.lblPrerus.Size = New System.Drawing.Size(128, 20)
		Me.lblPrerus.TabIndex = 2
		Me.lblPrerus.Text = "Sumárny príplatok"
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
		Me.ePrerus.Location = New System.Drawing.Point(169, 16)
		Me.ePrerus.MultiLine = False
		Me.ePrerus.Name = "ePrerus"
		Me.ePrerus.NumericValue = False
		Me.ePrerus.Size = New System.Drawing.Size(390, 24)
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
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.ePrerus)
		Me.GroupBox1.Controls.Add(Me.lblPrerus)
		Me.GroupBox1.Location = New System.Drawing.Point(17, 173)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(568, 50)
		Me.GroupBox1.TabIndex = 41
		Me.GroupBox1.TabStop = False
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
		'cboMesiacOd
		'
		Me.cboMesiacOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboMesiacOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMesiacOd.Location = New System.Drawing.Point(288, 254)
		Me.cboMesiacOd.Name = "cboMesiacOd"
		Me.cboMesiacOd.Size = New System.Drawing.Size(48, 21)
		Me.cboMesiacOd.TabIndex = 67
		'
		'cboRok
		'
		Me.cboRok.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboRok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboRok.Location = New System.Drawing.Point(88, 254)
		Me.cboRok.Name = "cboRok"
		Me.cboRok.Size = New System.Drawing.Size(66, 21)
		Me.cboRok.TabIndex = 66
		'
		'lblRok
		'
		Me.lblRok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblRok.Location = New System.Drawing.Point(29, 255)
		Me.lblRok.Name = "lblRok"
		Me.lblRok.Size = New System.Drawing.Size(64, 20)
		Me.lblRok.TabIndex = 68
		Me.lblRok.Text = "Rok"
		Me.lblRok.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboMesiacDo
		'
		Me.cboMesiacDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cboMesiacDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMesiacDo.Location = New System.Drawing.Point(388, 254)
		Me.cboMesiacDo.Name = "cboMesiacDo"
		Me.cboMesiacDo.Size = New System.Drawing.Size(48, 21)
		Me.cboMesiacDo.TabIndex = 67
		'
		'lblMesiacOd
		'
		Me.lblMesiacOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblMesiacOd.Location = New System.Drawing.Point(193, 255)
		Me.lblMesiacOd.Name = "lblMesiacOd"
		Me.lblMesiacOd.Size = New System.Drawing.Size(103, 20)
		Me.lblMesiacOd.TabIndex = 69
		Me.lblMesiacOd.Text = "Mesiac od"
		Me.lblMesiacOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblDo
		'
		Me.lblDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.lblDo.Location = New System.Drawing.Point(357, 254)
		Me.lblDo.Name = "lblDo"
		Me.lblDo.Size = New System.Drawing.Size(46, 20)
		Me.lblDo.TabIndex = 70
		Me.lblDo.Text = "do"
		Me.lblDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmInePriplHrom
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(682, 314)
		Me.Controls.Add(Me.cboMesiacDo)
		Me.Controls.Add(Me.lblDo)
		Me.Controls.Add(Me.cboMesiacOd)
		Me.Controls.Add(Me.lblMesiacOd)
		Me.Controls.Add(Me.cboRok)
		Me.Controls.Add(Me.lblRok)
		Me.Controls.Add(Me.lblPocetZam)
		Me.Controls.Add(Me.cmdZoznamZam)
		Me.Controls.Add(Me.opVybrZam)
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
		Me.Name = "frmInePriplHrom"
		Me.Text = "Hromadná evidencia sumárnych príplatkov"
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
		Me.Controls.SetChildIndex(Me.opVybrZam, 0)
		Me.Controls.SetChildIndex(Me.cmdZoznamZam, 0)
		Me.Controls.SetChildIndex(Me.lblPocetZam, 0)
		Me.Controls.SetChildIndex(Me.lblRok, 0)
		Me.Controls.SetChildIndex(Me.cboRok, 0)
		Me.Controls.SetChildIndex(Me.lblMesiacOd, 0)
		Me.Controls.SetChildIndex(Me.cboMesiacOd, 0)
		Me.Controls.SetChildIndex(Me.lblDo, 0)
		Me.Controls.SetChildIndex(Me.cboMesiacDo, 0)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cmdZoznamZam As System.Windows.Forms.Button
    Friend WithEvents opVybrZam As ControlLib.CARadioButton
    Friend WithEvents lblPocetZam As System.Windows.Forms.Label
    Friend WithEvents cboMesiacOd As ControlLib.CAComboBox
    Friend WithEvents cboRok As ControlLib.CAComboBox
    Friend WithEvents lblRok As System.Windows.Forms.Label
    Friend WithEvents cboMesiacDo As ControlLib.CAComboBox
    Friend WithEvents lblMesiacOd As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
#End Region

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents lblSkup As System.Windows.Forms.Label
End Class
