<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermM2ZozAdr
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParamTermM2ZozAdr))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gridADR = New ControlLib.netBrowseDet()
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.ReshowDelay = 100
        '
        'gridADR
        '
        Me.gridADR.AllowGridSorting = True
        Me.gridADR.EnableMultiSelection = False
        Me.gridADR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.gridADR.GridHeight = 193
        Me.gridADR.GridOnly = True
        Me.gridADR.Location = New System.Drawing.Point(8, 35)
        Me.gridADR.MasterOnly = False
        Me.gridADR.Name = "gridADR"
        Me.gridADR.Size = New System.Drawing.Size(488, 216)
        Me.gridADR.TabIndex = 62
        Me.gridADR.ZapnutyFilter = False
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(508, 220)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 64
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(508, 188)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 63
        Me.cmdPotvrdit.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 16)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Konfiguračné adresáre v adresári ZaltaZo\PhantomMaster"
        '
        'frmParamTermM2ZozAdr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 258)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.Controls.Add(Me.gridADR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamTermM2ZozAdr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aplikácia pre snímací terminál"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridADR As ControlLib.netBrowseDet
End Class
