<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermT2HZPEP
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

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents ePep As System.Windows.Forms.TextBox
    Friend WithEvents lblPep As System.Windows.Forms.Label
    Friend WithEvents cmdPep As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParamTermT2HZPEP))
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.ePep = New System.Windows.Forms.TextBox()
        Me.lblPep = New System.Windows.Forms.Label()
        Me.cmdPep = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(407, 68)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 13
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(407, 36)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 12
        Me.cmdPotvrdit.Text = "O&K"
        '
        'ePep
        '
        Me.ePep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePep.Location = New System.Drawing.Point(96, 40)
        Me.ePep.MaxLength = 13
        Me.ePep.Name = "ePep"
        Me.ePep.Size = New System.Drawing.Size(208, 21)
        Me.ePep.TabIndex = 1
        Me.ePep.Text = ""
        '
        'lblPep
        '
        Me.lblPep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPep.Location = New System.Drawing.Point(16, 40)
        Me.lblPep.Name = "lblPep"
        Me.lblPep.Size = New System.Drawing.Size(112, 20)
        Me.lblPep.TabIndex = 38
        Me.lblPep.Text = "PEP"
        Me.lblPep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPep
        '
        Me.cmdPep.Image = CType(resources.GetObject("cmdPep.Image"), System.Drawing.Image)
        Me.cmdPep.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPep.Location = New System.Drawing.Point(312, 40)
        Me.cmdPep.Name = "cmdPep"
        Me.cmdPep.Size = New System.Drawing.Size(24, 20)
        Me.cmdPep.TabIndex = 2
        '
        'frmParamTermT2HZPEP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 104)
        Me.Controls.Add(Me.cmdPep)
        Me.Controls.Add(Me.ePep)
        Me.Controls.Add(Me.lblPep)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamTermT2HZPEP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hromadné zadanie aplikácie pre snímací terminál"
        Me.ResumeLayout(False)

    End Sub

End Class
