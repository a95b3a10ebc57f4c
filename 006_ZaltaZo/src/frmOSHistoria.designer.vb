<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSHistoria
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
        Me.gridHistoria = New netBrowseDet()
        Me.cmdZatvorit = New CABlikButton2()
        Me.SuspendLayout()
        '
        'gridHistoria
        '
        Me.gridHistoria.AllowGridSorting = True
        Me.gridHistoria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.gridHistoria.EnableMultiSelection = False
        Me.gridHistoria.GridHeight = 193
        Me.gridHistoria.GridOnly = True
        Me.gridHistoria.Location = New System.Drawing.Point(190, 12)
        Me.gridHistoria.MasterOnly = False
        Me.gridHistoria.Name = "gridHistoria"
        Me.gridHistoria.Size = New System.Drawing.Size(717, 426)
        Me.gridHistoria.TabIndex = 45
        Me.gridHistoria.ZapnutyFilter = False
        '
        'cmdZatvorit
        '
        Me.cmdZatvorit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZatvorit.BackColor = System.Drawing.Color.Red
        Me.cmdZatvorit.farba = 1
        Me.cmdZatvorit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZatvorit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZatvorit.Location = New System.Drawing.Point(965, 12)
        Me.cmdZatvorit.Name = "cmdZatvorit"
        Me.cmdZatvorit.Size = New System.Drawing.Size(119, 50)
        Me.cmdZatvorit.TabIndex = 2
        Me.cmdZatvorit.Text = "Zatvoriť"
        Me.cmdZatvorit.UseVisualStyleBackColor = False
        '
        'frmOSHistoria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1096, 450)
        Me.Controls.Add(Me.gridHistoria)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSHistoria"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSHistoria"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZatvorit As CABlikButton2
    Friend WithEvents gridHistoria As netBrowseDet
End Class
