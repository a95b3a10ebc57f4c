<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermT2ZozPep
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents gridPep As ControlLib.netBrowseDet
    Friend WithEvents opNajdene As System.Windows.Forms.RadioButton
    Friend WithEvents opVyberPep As System.Windows.Forms.RadioButton
    Friend WithEvents ePEP As System.Windows.Forms.TextBox
    Friend WithEvents cmdVyberPEP As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParamTermT2ZozPep))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gridPep = New ControlLib.netBrowseDet()
    Me.cmdZrusit = New System.Windows.Forms.Button()
    Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.opNajdene = New System.Windows.Forms.RadioButton()
        Me.opVyberPep = New System.Windows.Forms.RadioButton()
        Me.ePEP = New System.Windows.Forms.TextBox()
        Me.cmdVyberPEP = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'ToolTip1
    '
    Me.ToolTip1.AutoPopDelay = 5000
    Me.ToolTip1.InitialDelay = 0
    Me.ToolTip1.ReshowDelay = 100
    '
    'gridPep
    '
    Me.gridPep.AllowGridSorting = true
    Me.gridPep.EnableMultiSelection = false
    Me.gridPep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.gridPep.GridHeight = 193
    Me.gridPep.GridOnly = true
    Me.gridPep.Location = New System.Drawing.Point(8, 40)
    Me.gridPep.MasterOnly = false
    Me.gridPep.Name = "gridPep"
    Me.gridPep.Size = New System.Drawing.Size(488, 216)
    Me.gridPep.TabIndex = 62
    Me.gridPep.ZapnutyFilter = false
    '
    'cmdZrusit
    '
    Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"),System.Drawing.Image)
    Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdZrusit.Location = New System.Drawing.Point(564, 330)
    Me.cmdZrusit.Name = "cmdZrusit"
    Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
    Me.cmdZrusit.TabIndex = 64
    Me.cmdZrusit.Text = "   Zr&ušiť"
    '
    'cmdPotvrdit
    '
    Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"),System.Drawing.Image)
    Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdPotvrdit.Location = New System.Drawing.Point(564, 298)
    Me.cmdPotvrdit.Name = "cmdPotvrdit"
    Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
    Me.cmdPotvrdit.TabIndex = 63
    Me.cmdPotvrdit.Text = "O&K"
    '
    'opNajdene
    '
    Me.opNajdene.Location = New System.Drawing.Point(8, 15)
    Me.opNajdene.Name = "opNajdene"
    Me.opNajdene.Size = New System.Drawing.Size(304, 24)
    Me.opNajdene.TabIndex = 65
    Me.opNajdene.Text = "Aplikácie v adresári ZaltaZo\Phantom"
    '
    'opVyberPep
    '
    Me.opVyberPep.Location = New System.Drawing.Point(8, 288)
    Me.opVyberPep.Name = "opVyberPep"
    Me.opVyberPep.Size = New System.Drawing.Size(304, 24)
    Me.opVyberPep.TabIndex = 66
    Me.opVyberPep.Text = "Výber aplikácie"
    '
    'ePEP
    '
    Me.ePEP.Enabled = false
    Me.ePEP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.ePEP.Location = New System.Drawing.Point(8, 312)
    Me.ePEP.Name = "ePEP"
    Me.ePEP.Size = New System.Drawing.Size(456, 20)
    Me.ePEP.TabIndex = 67
    Me.ePEP.Text = ""
    '
    'cmdVyberPEP
    '
    Me.cmdVyberPEP.Enabled = false
    Me.cmdVyberPEP.Image = CType(resources.GetObject("cmdVyberPEP.Image"),System.Drawing.Image)
    Me.cmdVyberPEP.Location = New System.Drawing.Point(472, 312)
    Me.cmdVyberPEP.Name = "cmdVyberPEP"
    Me.cmdVyberPEP.Size = New System.Drawing.Size(24, 20)
    Me.cmdVyberPEP.TabIndex = 68
    '
    'frmParamTermT2ZozPep
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(650, 368)
        Me.Controls.Add(Me.ePEP)
        Me.Controls.Add(Me.cmdVyberPEP)
        Me.Controls.Add(Me.opVyberPep)
        Me.Controls.Add(Me.opNajdene)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.Controls.Add(Me.gridPep)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "frmParamTermT2ZozPep"
    Me.ShowInTaskbar = false
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Aplikácia pre snímací terminál"
        Me.ResumeLayout(false)

End Sub

End Class
