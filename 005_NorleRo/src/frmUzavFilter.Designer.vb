<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavFilter
    Inherits AfrmOkZrusit

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'Je vyžadovaná metóda pre Windows Form Designer
    '  Môže sa upravovať pomocou Windows Form Designer.  
    'Neupravujte pomocou editora kódu.
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboRokDo = New ControlLib.CAComboBox
        Me.cboMesiacDo = New ControlLib.CAComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboRokOd = New ControlLib.CAComboBox
        Me.cboMesiacOd = New ControlLib.CAComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.NetShadowLine1 = New ControlLib.netShadowLine
        Me.chkOrgPod = New ControlLib.netCheckBox
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblOrg = New System.Windows.Forms.Label
        Me.eZam = New ControlLib.netEditBox
        Me.eKodOrg = New ControlLib.netEditBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opSkup = New ControlLib.CARadioButton
        Me.opZam = New ControlLib.CARadioButton
        Me.opOrg = New ControlLib.CARadioButton
        Me.lblSkup = New System.Windows.Forms.Label
        Me.eKodSkup = New ControlLib.netEditBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(328, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 20)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "-"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokDo
        '
        Me.cboRokDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokDo.Location = New System.Drawing.Point(352, 16)
        Me.cboRokDo.Name = "cboRokDo"
        Me.cboRokDo.Size = New System.Drawing.Size(66, 21)
        Me.cboRokDo.TabIndex = 77
        '
        'cboMesiacDo
        '
        Me.cboMesiacDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacDo.Location = New System.Drawing.Point(432, 16)
        Me.cboMesiacDo.Name = "cboMesiacDo"
        Me.cboMesiacDo.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacDo.TabIndex = 78
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(416, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 89
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokOd
        '
        Me.cboRokOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokOd.Location = New System.Drawing.Point(200, 16)
        Me.cboRokOd.Name = "cboRokOd"
        Me.cboRokOd.Size = New System.Drawing.Size(66, 21)
        Me.cboRokOd.TabIndex = 75
        '
        'cboMesiacOd
        '
        Me.cboMesiacOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacOd.Location = New System.Drawing.Point(280, 16)
        Me.cboMesiacOd.Name = "cboMesiacOd"
        Me.cboMesiacOd.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacOd.TabIndex = 76
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(264, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(8, 48)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(611, 8)
        Me.NetShadowLine1.TabIndex = 85
        '
        'chkOrgPod
        '
        Me.chkOrgPod.cbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.cbChecked = False
        Me.chkOrgPod.cbText = "A podriadených útvarov"
        Me.chkOrgPod.cbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOrgPod.EnableEdit = False
        Me.chkOrgPod.Location = New System.Drawing.Point(200, 116)
        Me.chkOrgPod.Name = "chkOrgPod"
        Me.chkOrgPod.Size = New System.Drawing.Size(192, 20)
        Me.chkOrgPod.TabIndex = 81
        '
        'lblZam
        '
        Me.lblZam.Location = New System.Drawing.Point(304, 176)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(81, 20)
        Me.lblZam.TabIndex = 83
        Me.lblZam.Text = "Zamestnanec"
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZam.Visible = False
        '
        'lblOrg
        '
        Me.lblOrg.Location = New System.Drawing.Point(200, 176)
        Me.lblOrg.Name = "lblOrg"
        Me.lblOrg.Size = New System.Drawing.Size(112, 20)
        Me.lblOrg.TabIndex = 82
        Me.lblOrg.Text = "Organizačný útvar"
        Me.lblOrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrg.Visible = False
        '
        'eZam
        '
        Me.eZam.Caption = ""
        Me.eZam.DecimalPlaces = 0
        Me.eZam.EnableEdit = False
        Me.eZam.EnableNegativeValue = False
        Me.eZam.IntPlaces = 0
        Me.eZam.KeepEnabledSelectBox = False
        Me.eZam.KodDouble = 0
        Me.eZam.KodInt1 = 0
        Me.eZam.KodInt2 = 0
        Me.eZam.KodString1 = Nothing
        Me.eZam.KodString2 = Nothing
        Me.eZam.Location = New System.Drawing.Point(200, 68)
        Me.eZam.MultiLine = False
        Me.eZam.Name = "eZam"
        Me.eZam.NumericValue = False
        Me.eZam.Size = New System.Drawing.Size(390, 24)
        Me.eZam.TabIndex = 79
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
        Me.eKodOrg.AcceptableChars = Nothing
        Me.eKodOrg.Caption = ""
        Me.eKodOrg.DecimalPlaces = 0
        Me.eKodOrg.EnableEdit = False
        Me.eKodOrg.EnableNegativeValue = False
        Me.eKodOrg.IntPlaces = 0
        Me.eKodOrg.KeepEnabledSelectBox = False
        Me.eKodOrg.KodDouble = 0
        Me.eKodOrg.KodInt1 = 0
        Me.eKodOrg.KodInt2 = 0
        Me.eKodOrg.KodString1 = Nothing
        Me.eKodOrg.KodString2 = Nothing
        Me.eKodOrg.Location = New System.Drawing.Point(200, 92)
        Me.eKodOrg.MultiLine = False
        Me.eKodOrg.Name = "eKodOrg"
        Me.eKodOrg.NumericValue = False
        Me.eKodOrg.Size = New System.Drawing.Size(390, 24)
        Me.eKodOrg.TabIndex = 80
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
        Me.Panel1.Location = New System.Drawing.Point(10, 68)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(182, 152)
        Me.Panel1.TabIndex = 91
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
        'lblSkup
        '
        Me.lblSkup.Location = New System.Drawing.Point(392, 176)
        Me.lblSkup.Name = "lblSkup"
        Me.lblSkup.Size = New System.Drawing.Size(168, 20)
        Me.lblSkup.TabIndex = 92
        Me.lblSkup.Text = "Skupina zamestnancov"
        Me.lblSkup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSkup.Visible = False
        '
        'eKodSkup
        '
        Me.eKodSkup.Caption = ""
        Me.eKodSkup.DecimalPlaces = 0
        Me.eKodSkup.EnableEdit = False
        Me.eKodSkup.EnableNegativeValue = False
        Me.eKodSkup.IntPlaces = 0
        Me.eKodSkup.KeepEnabledSelectBox = False
        Me.eKodSkup.KodDouble = 0
        Me.eKodSkup.KodInt1 = 0
        Me.eKodSkup.KodInt2 = 0
        Me.eKodSkup.KodString1 = Nothing
        Me.eKodSkup.KodString2 = Nothing
        Me.eKodSkup.Location = New System.Drawing.Point(200, 140)
        Me.eKodSkup.MultiLine = False
        Me.eKodSkup.Name = "eKodSkup"
        Me.eKodSkup.NumericValue = False
        Me.eKodSkup.Size = New System.Drawing.Size(390, 24)
        Me.eKodSkup.TabIndex = 93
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 20)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Interval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUzavFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(730, 175)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.eKodSkup)
        Me.Controls.Add(Me.lblSkup)
        Me.Controls.Add(Me.chkOrgPod)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.lblOrg)
        Me.Controls.Add(Me.eZam)
        Me.Controls.Add(Me.eKodOrg)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cboRokOd)
        Me.Controls.Add(Me.cboMesiacOd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboRokDo)
        Me.Controls.Add(Me.cboMesiacDo)
        Me.Controls.Add(Me.Label12)
        Me.Name = "frmUzavFilter"
        Me.Text = "Vyhľadávanie uzávierok"
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacDo, 0)
        Me.Controls.SetChildIndex(Me.cboRokDo, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacOd, 0)
        Me.Controls.SetChildIndex(Me.cboRokOd, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.eKodOrg, 0)
        Me.Controls.SetChildIndex(Me.eZam, 0)
        Me.Controls.SetChildIndex(Me.lblOrg, 0)
        Me.Controls.SetChildIndex(Me.lblZam, 0)
        Me.Controls.SetChildIndex(Me.chkOrgPod, 0)
        Me.Controls.SetChildIndex(Me.lblSkup, 0)
        Me.Controls.SetChildIndex(Me.eKodSkup, 0)
        Me.Controls.SetChildIndex(Me.NetShadowLine1, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboRokDo As ControlLib.CAComboBox
    Friend WithEvents cboMesiacDo As ControlLib.CAComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboRokOd As ControlLib.CAComboBox
    Friend WithEvents cboMesiacOd As ControlLib.CAComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents chkOrgPod As ControlLib.netCheckBox
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents lblOrg As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents lblSkup As System.Windows.Forms.Label
    Friend WithEvents eKodSkup As ControlLib.netEditBox
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eZam As ControlLib.netEditBox
End Class
