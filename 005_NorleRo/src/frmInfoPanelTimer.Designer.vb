<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoPanelTimer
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
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents cmdZavriet As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.cmdZavriet = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblText.ForeColor = System.Drawing.Color.White
        Me.lblText.Location = New System.Drawing.Point(8, 8)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(224, 48)
        Me.lblText.TabIndex = 0
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.ForeColor = System.Drawing.Color.White
        Me.lblCas.Location = New System.Drawing.Point(232, 8)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(96, 48)
        Me.lblCas.TabIndex = 1
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdZavriet
        '
        Me.cmdZavriet.Location = New System.Drawing.Point(336, 16)
        Me.cmdZavriet.Name = "cmdZavriet"
        Me.cmdZavriet.Size = New System.Drawing.Size(32, 32)
        Me.cmdZavriet.TabIndex = 2
        Me.cmdZavriet.Text = "X"
        Me.cmdZavriet.Visible = False
        '
        'frmInfoPanelTimer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(376, 64)
        Me.Controls.Add(Me.cmdZavriet)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.lblText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInfoPanelTimer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
