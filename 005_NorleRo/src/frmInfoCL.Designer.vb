<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoCL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents pbPriebeh As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pbPriebeh = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblText.Location = New System.Drawing.Point(12, 12)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(376, 56)
        Me.lblText.TabIndex = 0
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPriebeh
        '
        Me.pbPriebeh.Location = New System.Drawing.Point(12, 76)
        Me.pbPriebeh.MarqueeAnimationSpeed = 50
        Me.pbPriebeh.Name = "pbPriebeh"
        Me.pbPriebeh.Size = New System.Drawing.Size(376, 16)
        Me.pbPriebeh.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbPriebeh.TabIndex = 1
        '
        'frmInfoCL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbPriebeh)
        Me.Controls.Add(Me.lblText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmInfoCL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informácia"
        Me.ResumeLayout(False)

    End Sub

End Class
