<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class netShadowLine
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblWhite As System.Windows.Forms.Label
    Friend WithEvents lblBlack As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWhite = New System.Windows.Forms.Label
        Me.lblBlack = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblWhite
        '
        Me.lblWhite.BackColor = System.Drawing.Color.White
        Me.lblWhite.Location = New System.Drawing.Point(-1, 5)
        Me.lblWhite.Name = "lblWhite"
        Me.lblWhite.Size = New System.Drawing.Size(800, 1)
        Me.lblWhite.TabIndex = 46
        '
        'lblBlack
        '
        Me.lblBlack.BackColor = System.Drawing.Color.Gray
        Me.lblBlack.Location = New System.Drawing.Point(-1, 4)
        Me.lblBlack.Name = "lblBlack"
        Me.lblBlack.Size = New System.Drawing.Size(800, 1)
        Me.lblBlack.TabIndex = 45
        '
        'netShadowLine
        '
        Me.Controls.Add(Me.lblWhite)
        Me.Controls.Add(Me.lblBlack)
        Me.Name = "netShadowLine"
        Me.Size = New System.Drawing.Size(584, 10)
        Me.ResumeLayout(False)

    End Sub

End Class
