<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSPrehladObj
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
        Me.cmdMinus = New ControlLib.CABlikButton2()
        Me.cmdPlus = New ControlLib.CABlikButton2()
        Me.gridHistoria = New ControlLib.netBrowseDet()
        Me.cmdAkt = New ControlLib.CABlikButton2()
        Me.lblObd = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        'cmdMinus
        '
        Me.cmdMinus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdMinus.BackColor = System.Drawing.Color.Gray
        Me.cmdMinus.farba = 1
        Me.cmdMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMinus.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdMinus.Location = New System.Drawing.Point(79, 331)
        Me.cmdMinus.Name = "cmdMinus"
        Me.cmdMinus.Size = New System.Drawing.Size(238, 78)
        Me.cmdMinus.TabIndex = 47
        Me.cmdMinus.TabStop = False
        Me.cmdMinus.Text = "<<"
        Me.cmdMinus.UseVisualStyleBackColor = False
        '
        'cmdPlus
        '
        Me.cmdPlus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPlus.BackColor = System.Drawing.Color.Gray
        Me.cmdPlus.farba = 1
        Me.cmdPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlus.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPlus.Location = New System.Drawing.Point(779, 331)
        Me.cmdPlus.Name = "cmdPlus"
        Me.cmdPlus.Size = New System.Drawing.Size(238, 78)
        Me.cmdPlus.TabIndex = 48
        Me.cmdPlus.TabStop = False
        Me.cmdPlus.Text = ">>"
        Me.cmdPlus.UseVisualStyleBackColor = False
        '
        'gridHistoria
        '
        Me.gridHistoria.AllowGridSorting = True
        Me.gridHistoria.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.gridHistoria.EnableMultiSelection = False
        Me.gridHistoria.GridHeight = 193
        Me.gridHistoria.GridOnly = True
        Me.gridHistoria.Location = New System.Drawing.Point(243, 66)
        Me.gridHistoria.MasterOnly = False
        Me.gridHistoria.Name = "gridHistoria"
        Me.gridHistoria.Size = New System.Drawing.Size(611, 248)
        Me.gridHistoria.TabIndex = 45
        Me.gridHistoria.ZapnutyFilter = False
        '
        'cmdAkt
        '
        Me.cmdAkt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAkt.BackColor = System.Drawing.Color.Gray
        Me.cmdAkt.farba = 1
        Me.cmdAkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAkt.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdAkt.Location = New System.Drawing.Point(429, 331)
        Me.cmdAkt.Name = "cmdAkt"
        Me.cmdAkt.Size = New System.Drawing.Size(238, 78)
        Me.cmdAkt.TabIndex = 49
        Me.cmdAkt.TabStop = False
        Me.cmdAkt.Text = "="
        Me.cmdAkt.UseVisualStyleBackColor = False
        '
        'lblObd
        '
        Me.lblObd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblObd.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblObd.Location = New System.Drawing.Point(243, 12)
        Me.lblObd.Name = "lblObd"
        Me.lblObd.Size = New System.Drawing.Size(611, 35)
        Me.lblObd.TabIndex = 50
        Me.lblObd.Text = "..."
        Me.lblObd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOSPrehladObj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1096, 450)
        Me.Controls.Add(Me.lblObd)
        Me.Controls.Add(Me.cmdAkt)
        Me.Controls.Add(Me.cmdPlus)
        Me.Controls.Add(Me.cmdMinus)
        Me.Controls.Add(Me.gridHistoria)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSPrehladObj"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSPrehladObj"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdZatvorit As ControlLib.CABlikButton2
    Friend WithEvents gridHistoria As netBrowseDet
    Friend WithEvents cmdMinus As ControlLib.CABlikButton2
    Friend WithEvents cmdPlus As ControlLib.CABlikButton2
    Friend WithEvents cmdAkt As ControlLib.CABlikButton2
    Friend WithEvents lblObd As System.Windows.Forms.Label
End Class
