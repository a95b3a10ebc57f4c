<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSVyberDruh
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdZatvorit = New ControlLib.CABlikButton2()
        Me.pnlArea = New System.Windows.Forms.Panel()
        Me.cmdPrehladObj = New ControlLib.CABlikButton2()
        Me.SuspendLayout()
        '
        'cmdZatvorit
        '
        Me.cmdZatvorit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZatvorit.BackColor = System.Drawing.Color.Red
        Me.cmdZatvorit.farba = 1
        Me.cmdZatvorit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZatvorit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZatvorit.Location = New System.Drawing.Point(544, 12)
        Me.cmdZatvorit.Name = "cmdZatvorit"
        Me.cmdZatvorit.Size = New System.Drawing.Size(119, 50)
        Me.cmdZatvorit.TabIndex = 0
        Me.cmdZatvorit.Text = "Zatvoriť"
        Me.cmdZatvorit.UseVisualStyleBackColor = False
        '
        'pnlArea
        '
        Me.pnlArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlArea.Location = New System.Drawing.Point(5, 80)
        Me.pnlArea.Name = "pnlArea"
        Me.pnlArea.Size = New System.Drawing.Size(668, 305)
        Me.pnlArea.TabIndex = 1
        '
        'cmdPrehladObj
        '
        Me.cmdPrehladObj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrehladObj.BackColor = System.Drawing.Color.Gray
        Me.cmdPrehladObj.farba = 1
        Me.cmdPrehladObj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrehladObj.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPrehladObj.Location = New System.Drawing.Point(214, 12)
        Me.cmdPrehladObj.Name = "cmdPrehladObj"
        Me.cmdPrehladObj.Size = New System.Drawing.Size(324, 50)
        Me.cmdPrehladObj.TabIndex = 6
        Me.cmdPrehladObj.TabStop = False
        Me.cmdPrehladObj.Text = "Prehľad objednávok"
        Me.cmdPrehladObj.UseVisualStyleBackColor = False
        '
        'frmOSVyberDruh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 386)
        Me.Controls.Add(Me.cmdPrehladObj)
        Me.Controls.Add(Me.pnlArea)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSVyberDruh"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSVyberDruh"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZatvorit As CABlikButton2
    Friend WithEvents pnlArea As System.Windows.Forms.Panel
    Friend WithEvents cmdPrehladObj As CABlikButton2
End Class
