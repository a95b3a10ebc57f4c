<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavExportFilter7
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblObdobie As System.Windows.Forms.Label
    Friend WithEvents opSkup As ControlLib.CARadioButton
    Friend WithEvents eSkup As ControlLib.netEditBox
    Friend WithEvents opVsZam As ControlLib.CARadioButton
    Friend WithEvents opOrg As ControlLib.CARadioButton
    Friend WithEvents eObdobieOd As ControlLib.netDateBox
    Friend WithEvents eObdobieDo As ControlLib.netDateBox
    Friend WithEvents lblObdobieDo As System.Windows.Forms.Label
    Friend WithEvents cboPracCinn As ControlLib.CAComboBox
    Friend WithEvents lblPracCinn As System.Windows.Forms.Label
    Friend WithEvents eOrg As ControlLib.netEditBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUzavExportFilter7))
        Me.lblObdobie = New System.Windows.Forms.Label()
        Me.opSkup = New ControlLib.CARadioButton()
        Me.eSkup = New ControlLib.netEditBox()
        Me.opVsZam = New ControlLib.CARadioButton()
        Me.opOrg = New ControlLib.CARadioButton()
        Me.eOrg = New ControlLib.netEditBox()
        Me.eObdobieOd = New ControlLib.netDateBox()
        Me.eObdobieDo = New ControlLib.netDateBox()
        Me.lblObdobieDo = New System.Windows.Forms.Label()
        Me.cboPracCinn = New ControlLib.CAComboBox()
        Me.lblPracCinn = New System.Windows.Forms.Label()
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
        'eObdobieOd
        '
        Me.eObdobieOd.DateValue = New Date(CType(0, Long))
        Me.eObdobieOd.EnableEdit = True
        Me.eObdobieOd.Location = New System.Drawing.Point(217, 26)
        Me.eObdobieOd.Name = "eObdobieOd"
        Me.eObdobieOd.ShowNavig = True
        Me.eObdobieOd.Size = New System.Drawing.Size(119, 24)
        Me.eObdobieOd.TabIndex = 72
        '
        'eObdobieDo
        '
        Me.eObdobieDo.DateValue = New Date(CType(0, Long))
        Me.eObdobieDo.EnableEdit = True
        Me.eObdobieDo.Location = New System.Drawing.Point(342, 26)
        Me.eObdobieDo.Name = "eObdobieDo"
        Me.eObdobieDo.ShowNavig = True
        Me.eObdobieDo.Size = New System.Drawing.Size(126, 24)
        Me.eObdobieDo.TabIndex = 73
        '
        'lblObdobieDo
        '
        Me.lblObdobieDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObdobieDo.Location = New System.Drawing.Point(330, 26)
        Me.lblObdobieDo.Name = "lblObdobieDo"
        Me.lblObdobieDo.Size = New System.Drawing.Size(32, 20)
        Me.lblObdobieDo.TabIndex = 81
        Me.lblObdobieDo.Text = "-"
        Me.lblObdobieDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPracCinn
        '
        Me.cboPracCinn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPracCinn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPracCinn.Enabled = False
        Me.cboPracCinn.Location = New System.Drawing.Point(217, 168)
        Me.cboPracCinn.Name = "cboPracCinn"
        Me.cboPracCinn.Size = New System.Drawing.Size(237, 21)
        Me.cboPracCinn.TabIndex = 218
        Me.cboPracCinn.Visible = False
        '
        'lblPracCinn
        '
        Me.lblPracCinn.Location = New System.Drawing.Point(52, 167)
        Me.lblPracCinn.Name = "lblPracCinn"
        Me.lblPracCinn.Size = New System.Drawing.Size(104, 20)
        Me.lblPracCinn.TabIndex = 219
        Me.lblPracCinn.Text = "Pracovná činnosť"
        Me.lblPracCinn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPracCinn.Visible = False
        '
        'frmUzavExportFilter7
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(614, 217)
        Me.Controls.Add(Me.eObdobieDo)
        Me.Controls.Add(Me.lblObdobieDo)
        Me.Controls.Add(Me.cboPracCinn)
        Me.Controls.Add(Me.lblPracCinn)
        Me.Controls.Add(Me.eObdobieOd)
        Me.Controls.Add(Me.opSkup)
        Me.Controls.Add(Me.eSkup)
        Me.Controls.Add(Me.opVsZam)
        Me.Controls.Add(Me.opOrg)
        Me.Controls.Add(Me.eOrg)
        Me.Controls.Add(Me.lblObdobie)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUzavExportFilter7"
        Me.Text = "Export"
        Me.Controls.SetChildIndex(Me.lblObdobie, 0)
        Me.Controls.SetChildIndex(Me.eOrg, 0)
        Me.Controls.SetChildIndex(Me.opOrg, 0)
        Me.Controls.SetChildIndex(Me.opVsZam, 0)
        Me.Controls.SetChildIndex(Me.eSkup, 0)
        Me.Controls.SetChildIndex(Me.opSkup, 0)
        Me.Controls.SetChildIndex(Me.eObdobieOd, 0)
        Me.Controls.SetChildIndex(Me.lblPracCinn, 0)
        Me.Controls.SetChildIndex(Me.cboPracCinn, 0)
        Me.Controls.SetChildIndex(Me.lblObdobieDo, 0)
        Me.Controls.SetChildIndex(Me.eObdobieDo, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
