<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelPismena
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlLink As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLink = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'pnlLink
        '
        Me.pnlLink.Location = New System.Drawing.Point(1, 1)
        Me.pnlLink.Name = "pnlLink"
        Me.pnlLink.Size = New System.Drawing.Size(727, 18)
        Me.pnlLink.TabIndex = 24
        Me.Controls.Add(Me.pnlLink)
        Me.Name = "PanelPismena"
        Me.Size = New System.Drawing.Size(728, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
