<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AfrmOkZrusit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AfrmOkZrusit))
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(434, 143)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 18
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(434, 113)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 17
        Me.cmdPotvrd.Text = "O&K"
        '
        'AfrmOkZrusit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(514, 176)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AfrmOkZrusit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
