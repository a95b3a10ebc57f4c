<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavExportFilter1
    Inherits AfrmOkZrusit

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRokOd = New ControlLib.CAComboBox()
        Me.cboMesiacOd = New ControlLib.CAComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboRokDo = New ControlLib.CAComboBox()
        Me.cboMesiacDo = New ControlLib.CAComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.lblPrerus = New System.Windows.Forms.Label()
        Me.eKodSkup = New ControlLib.netEditBox()
        Me.chkOrgPod = New ControlLib.netCheckBox()
        Me.eZam = New ControlLib.netEditBox()
        Me.eKodOrg = New ControlLib.netEditBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.opZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.opSkup = New ControlLib.CARadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Interval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokOd
        '
        Me.cboRokOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokOd.Location = New System.Drawing.Point(112, 16)
        Me.cboRokOd.Name = "cboRokOd"
        Me.cboRokOd.Size = New System.Drawing.Size(66, 21)
        Me.cboRokOd.TabIndex = 95
        '
        'cboMesiacOd
        '
        Me.cboMesiacOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacOd.DropDownHeight = 240
        Me.cboMesiacOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacOd.IntegralHeight = False
        Me.cboMesiacOd.Location = New System.Drawing.Point(192, 16)
        Me.cboMesiacOd.Name = "cboMesiacOd"
        Me.cboMesiacOd.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacOd.TabIndex = 96
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(178, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 99
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(246, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 20)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "-"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRokDo
        '
        Me.cboRokDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokDo.Location = New System.Drawing.Point(264, 16)
        Me.cboRokDo.Name = "cboRokDo"
        Me.cboRokDo.Size = New System.Drawing.Size(66, 21)
        Me.cboRokDo.TabIndex = 97
        '
        'cboMesiacDo
        '
        Me.cboMesiacDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacDo.DropDownHeight = 240
        Me.cboMesiacDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacDo.IntegralHeight = False
        Me.cboMesiacDo.Location = New System.Drawing.Point(344, 16)
        Me.cboMesiacDo.Name = "cboMesiacDo"
        Me.cboMesiacDo.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacDo.TabIndex = 98
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(330, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 100
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePrerus
        '
        Me.ePrerus.Caption = ""
        Me.ePrerus.DecimalPlaces = 0
        Me.ePrerus.EnableEdit = True
        Me.ePrerus.EnableNegativeValue = False
        Me.ePrerus.IntPlaces = 0
        Me.ePrerus.KeepEnabledSelectBox = False
        Me.ePrerus.KodDouble = 0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(112, 40)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(320, 24)
        Me.ePrerus.TabIndex = 104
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
        'lblPrerus
        '
        Me.lblPrerus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrerus.Location = New System.Drawing.Point(24, 40)
        Me.lblPrerus.Name = "lblPrerus"
        Me.lblPrerus.Size = New System.Drawing.Size(96, 20)
        Me.lblPrerus.TabIndex = 103
        Me.lblPrerus.Text = "Prerušenie"
        Me.lblPrerus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKodSkup
        '
        Me.eKodSkup.Caption = ""
        Me.eKodSkup.DecimalPlaces = 0
        Me.eKodSkup.EnableEdit = False
        Me.eKodSkup.EnableNegativeValue = False
        Me.eKodSkup.IntPlaces = 0
        Me.eKodSkup.KeepEnabledSelectBox = False
        Me.eKodSkup.KodDouble = 0R
        Me.eKodSkup.KodInt1 = 0
        Me.eKodSkup.KodInt2 = 0
        Me.eKodSkup.KodString1 = Nothing
        Me.eKodSkup.KodString2 = Nothing
        Me.eKodSkup.Location = New System.Drawing.Point(217, 169)
        Me.eKodSkup.MultiLine = False
        Me.eKodSkup.Name = "eKodSkup"
        Me.eKodSkup.NumericValue = False
        Me.eKodSkup.Size = New System.Drawing.Size(390, 24)
        Me.eKodSkup.TabIndex = 109
        Me.eKodSkup.TabStop = False
        Me.eKodSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodSkup.tbText = ""
        Me.eKodSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodSkup.TextBoxMaxLength = 15
        Me.eKodSkup.TextBoxWidth = 100
        Me.eKodSkup.TypeCombo = False
        Me.eKodSkup.Upper1Char = False
        Me.eKodSkup.UpperChars = False
        Me.eKodSkup.VisibleCaption = True
        Me.eKodSkup.VisibleSelectBox = True
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(217, 145)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
        Me.chkOrgPod.TabIndex = 107
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0R
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(217, 97)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(390, 24)
        Me.eZam.TabIndex = 105
        Me.eZam.TabStop = False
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
        'eKodOrg
        '
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = False
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = False
        Me.eKodOrg.KodDouble = 0R
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(217, 121)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(390, 24)
        Me.eKodOrg.TabIndex = 106
        Me.eKodOrg.TabStop = False
        Me.eKodOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eKodOrg.tbText = ""
        Me.eKodOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eKodOrg.TextBoxMaxLength = 20
        Me.eKodOrg.TextBoxWidth = 150
        Me.eKodOrg.TypeCombo = False
        Me.eKodOrg.Upper1Char = False
        Me.eKodOrg.UpperChars = False
        Me.eKodOrg.VisibleCaption = True
        Me.eKodOrg.VisibleSelectBox = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opZam)
        Me.Panel1.Controls.Add(Me.opOrg)
        Me.Panel1.Controls.Add(Me.opSkup)
        Me.Panel1.Location = New System.Drawing.Point(27, 97)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(182, 152)
        Me.Panel1.TabIndex = 108
        '
        'opZam
        '
        Me.opZam.EnableEdit = True
        Me.opZam.Location = New System.Drawing.Point(8, 3)
        Me.opZam.Name = "opZam"
        Me.opZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.rbChecked = False
        Me.opZam.rbText = "Zamestnanca"
        Me.opZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opZam.Size = New System.Drawing.Size(145, 20)
        Me.opZam.TabIndex = 0
        Me.opZam.Text = "Zamestnanca"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(8, 27)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačného útvaru"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(139, 20)
        Me.opOrg.TabIndex = 1
        Me.opOrg.Text = "Organizačného útvaru"
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(8, 72)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupiny zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(139, 20)
        Me.opSkup.TabIndex = 2
        Me.opSkup.Text = "Skupiny zamestnancov"
        '
        'frmUzavExportFilter1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 216)
        Me.Controls.Add(Me.eKodSkup)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.lblPrerus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboRokOd)
        Me.Controls.Add(Me.cboMesiacOd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboRokDo)
        Me.Controls.Add(Me.cboMesiacDo)
        Me.Controls.Add(Me.Label12)
        Me.Name = "frmUzavExportFilter1"
        Me.Text = "Export prerušení z uzávierok"
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacDo, 0)
        Me.Controls.SetChildIndex(Me.cboRokDo, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacOd, 0)
        Me.Controls.SetChildIndex(Me.cboRokOd, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblPrerus, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.eKodSkup, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRokOd As ControlLib.CAComboBox
    Friend WithEvents cboMesiacOd As ControlLib.CAComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboRokDo As ControlLib.CAComboBox
    Friend WithEvents cboMesiacDo As ControlLib.CAComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents eKodSkup As ControlLib.netEditBox
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents eZam As ControlLib.netEditBox
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents opSkup As ControlLib.CARadioButton
End Class
