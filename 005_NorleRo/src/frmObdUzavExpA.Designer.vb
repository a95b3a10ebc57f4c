Option Compare Text

Partial Class frmObdUzavExpA
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eOrg As ControlLib.netEditBox
    Friend WithEvents ePrerus As ControlLib.netEditBox
    Friend WithEvents cboRokOd As ControlLib.CAComboBox
    Friend WithEvents cboMesiacOd As ControlLib.CAComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboRokDo As ControlLib.CAComboBox
    Friend WithEvents cboMesiacDo As ControlLib.CAComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObdUzavExpA))
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.opSkup = New ControlLib.CARadioButton()
        Me.eSkup = New ControlLib.netEditBox()
        Me.opVsZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.eOrg = New ControlLib.netEditBox()
        Me.ePrerus = New ControlLib.netEditBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cboRokOd = New ControlLib.CAComboBox()
        Me.cboMesiacOd = New ControlLib.CAComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboRokDo = New ControlLib.CAComboBox()
        Me.cboMesiacDo = New ControlLib.CAComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblObdobie
        '
        Me.lblObdobie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobie.Location = New System.Drawing.Point(52, 26)
        Me.lblObdobie.Name = "lblObdobie"
        Me.lblObdobie.Size = New System.Drawing.Size(64, 20)
        Me.lblObdobie.TabIndex = 61
        Me.lblObdobie.Text = "Obdobie"
        Me.lblObdobie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opSkup
        '
        Me.opSkup.EnableEdit = True
        Me.opSkup.Location = New System.Drawing.Point(55, 125)
        Me.opSkup.Name = "opSkup"
        Me.opSkup.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.rbChecked = False
        Me.opSkup.rbText = "Skupín zamestnancov"
        Me.opSkup.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opSkup.Size = New System.Drawing.Size(160, 20)
        Me.opSkup.TabIndex = 70
        Me.opSkup.Text = "Skupín zamestnancov"
        '
        'eSkup
        '
        Me.eSkup.AcceptableChars = Nothing
        Me.eSkup.Caption = ""
        Me.eSkup.DecimalPlaces = 0
        Me.eSkup.EnableEdit = True
        Me.eSkup.EnableNegativeValue = False
        Me.eSkup.IntPlaces = 0
        Me.eSkup.KeepEnabledSelectBox = False
        Me.eSkup.KodDouble = 0.0R
        Me.eSkup.KodInt1 = 0
        Me.eSkup.KodInt2 = 0
        Me.eSkup.KodString1 = Nothing
        Me.eSkup.KodString2 = Nothing
        Me.eSkup.Location = New System.Drawing.Point(217, 125)
        Me.eSkup.MultiLine = False
        Me.eSkup.Name = "eSkup"
        Me.eSkup.NumericValue = False
        Me.eSkup.Size = New System.Drawing.Size(265, 24)
        Me.eSkup.TabIndex = 71
        Me.eSkup.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eSkup.tbText = ""
        Me.eSkup.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eSkup.TextBoxMaxLength = 15
        Me.eSkup.TextBoxWidth = 100
        Me.eSkup.TypeCombo = False
        Me.eSkup.Upper1Char = False
        Me.eSkup.UpperChars = False
        Me.eSkup.VisibleCaption = False
        Me.eSkup.VisibleSelectBox = True
        '
        'opVsZam
        '
        Me.opVsZam.Checked = True
        Me.opVsZam.EnableEdit = True
        Me.opVsZam.Location = New System.Drawing.Point(55, 75)
        Me.opVsZam.Name = "opVsZam"
        Me.opVsZam.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.rbChecked = True
        Me.opVsZam.rbText = "Všetkých zamestnancov"
        Me.opVsZam.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opVsZam.Size = New System.Drawing.Size(175, 20)
        Me.opVsZam.TabIndex = 66
        Me.opVsZam.TabStop = True
        Me.opVsZam.Text = "Všetkých zamestnancov"
        '
        'opOrg
        '
        Me.opOrg.EnableEdit = True
        Me.opOrg.Location = New System.Drawing.Point(55, 99)
        Me.opOrg.Name = "opOrg"
        Me.opOrg.rbCheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.rbChecked = False
        Me.opOrg.rbText = "Organizačných útvarov"
        Me.opOrg.rbTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.opOrg.Size = New System.Drawing.Size(160, 20)
        Me.opOrg.TabIndex = 67
        Me.opOrg.Text = "Organizačných útvarov"
        '
        'eOrg
        '
        Me.eOrg.AcceptableChars = Nothing
        Me.eOrg.Caption = ""
        Me.eOrg.DecimalPlaces = 0
        Me.eOrg.EnableEdit = True
        Me.eOrg.EnableNegativeValue = False
        Me.eOrg.IntPlaces = 0
        Me.eOrg.KeepEnabledSelectBox = False
        Me.eOrg.KodDouble = 0.0R
        Me.eOrg.KodInt1 = 0
        Me.eOrg.KodInt2 = 0
        Me.eOrg.KodString1 = Nothing
        Me.eOrg.KodString2 = Nothing
        Me.eOrg.Location = New System.Drawing.Point(217, 99)
        Me.eOrg.MultiLine = False
        Me.eOrg.Name = "eOrg"
        Me.eOrg.NumericValue = False
        Me.eOrg.Size = New System.Drawing.Size(265, 24)
        Me.eOrg.TabIndex = 68
        Me.eOrg.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.eOrg.tbText = ""
        Me.eOrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.eOrg.TextBoxMaxLength = 20
        Me.eOrg.TextBoxWidth = 150
        Me.eOrg.TypeCombo = False
        Me.eOrg.Upper1Char = False
        Me.eOrg.UpperChars = False
        Me.eOrg.VisibleCaption = False
        Me.eOrg.VisibleSelectBox = True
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
        Me.ePrerus.KodDouble = 0.0R
        Me.ePrerus.KodInt1 = 0
        Me.ePrerus.KodInt2 = 0
        Me.ePrerus.KodString1 = Nothing
        Me.ePrerus.KodString2 = Nothing
        Me.ePrerus.Location = New System.Drawing.Point(217, 194)
        Me.ePrerus.MultiLine = False
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.NumericValue = False
        Me.ePrerus.Size = New System.Drawing.Size(265, 24)
        Me.ePrerus.TabIndex = 73
        Me.ePrerus.tbPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ePrerus.tbText = ""
        Me.ePrerus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ePrerus.TextBoxMaxLength = 50
        Me.ePrerus.TextBoxWidth = 0
        Me.ePrerus.TypeCombo = False
        Me.ePrerus.Upper1Char = False
        Me.ePrerus.UpperChars = False
        Me.ePrerus.VisibleCaption = False
        Me.ePrerus.VisibleSelectBox = True
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(52, 194)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(113, 20)
        Me.Label99.TabIndex = 72
        Me.Label99.Text = "Len prerušenia"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokOd
        '
        Me.cboRokOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokOd.Location = New System.Drawing.Point(215, 27)
        Me.cboRokOd.Name = "cboRokOd"
        Me.cboRokOd.Size = New System.Drawing.Size(66, 21)
        Me.cboRokOd.TabIndex = 103
        '
        'cboMesiacOd
        '
        Me.cboMesiacOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacOd.DropDownHeight = 240
        Me.cboMesiacOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacOd.IntegralHeight = False
        Me.cboMesiacOd.Location = New System.Drawing.Point(295, 27)
        Me.cboMesiacOd.Name = "cboMesiacOd"
        Me.cboMesiacOd.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacOd.TabIndex = 104
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(281, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(349, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 20)
        Me.Label13.TabIndex = 109
        Me.Label13.Text = "-"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRokDo
        '
        Me.cboRokDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokDo.Location = New System.Drawing.Point(367, 27)
        Me.cboRokDo.Name = "cboRokDo"
        Me.cboRokDo.Size = New System.Drawing.Size(66, 21)
        Me.cboRokDo.TabIndex = 105
        '
        'cboMesiacDo
        '
        Me.cboMesiacDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacDo.DropDownHeight = 240
        Me.cboMesiacDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacDo.IntegralHeight = False
        Me.cboMesiacDo.Location = New System.Drawing.Point(447, 27)
        Me.cboMesiacDo.Name = "cboMesiacDo"
        Me.cboMesiacDo.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacDo.TabIndex = 106
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(433, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 108
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmObdUzavExpA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(660, 283)
        Me.Controls.Add(Me.cboRokOd)
        Me.Controls.Add(Me.cboMesiacOd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboRokDo)
        Me.Controls.Add(Me.cboMesiacDo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.Label99)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.lblObdobie)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmObdUzavExpA"
        Me.Text = "Export"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.Label99, 0)
        Me.Controls.SetChildIndex(Me.ePrerus, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacDo, 0)
        Me.Controls.SetChildIndex(Me.cboRokDo, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacOd, 0)
        Me.Controls.SetChildIndex(Me.cboRokOd, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
