<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBilan
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents opB As System.Windows.Forms.RadioButton
    Friend WithEvents opBT As System.Windows.Forms.RadioButton
    Friend WithEvents opBAD As System.Windows.Forms.RadioButton
    Friend WithEvents opBTAD As System.Windows.Forms.RadioButton
    Friend WithEvents lblSprac As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.opB = New System.Windows.Forms.RadioButton
        Me.opBT = New System.Windows.Forms.RadioButton
        Me.opBAD = New System.Windows.Forms.RadioButton
        Me.opBTAD = New System.Windows.Forms.RadioButton
        Me.lblSprac = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'opB
        '
        Me.opB.Location = New System.Drawing.Point(16, 16)
        Me.opB.Name = "opB"
        Me.opB.Size = New System.Drawing.Size(520, 24)
        Me.opB.TabIndex = 19
        Me.opB.Text = "RadioButton1"
        '
        'opBT
        '
        Me.opBT.Location = New System.Drawing.Point(16, 48)
        Me.opBT.Name = "opBT"
        Me.opBT.Size = New System.Drawing.Size(520, 24)
        Me.opBT.TabIndex = 20
        Me.opBT.Text = "RadioButton1"
        '
        'opBAD
        '
        Me.opBAD.Location = New System.Drawing.Point(16, 80)
        Me.opBAD.Name = "opBAD"
        Me.opBAD.Size = New System.Drawing.Size(520, 24)
        Me.opBAD.TabIndex = 21
        Me.opBAD.Text = "RadioButton1"
        '
        'opBTAD
        '
        Me.opBTAD.Location = New System.Drawing.Point(16, 112)
        Me.opBTAD.Name = "opBTAD"
        Me.opBTAD.Size = New System.Drawing.Size(520, 24)
        Me.opBTAD.TabIndex = 22
        Me.opBTAD.Text = "RadioButton1"
        '
        'lblSprac
        '
        Me.lblSprac.Location = New System.Drawing.Point(120, 160)
        Me.lblSprac.Name = "lblSprac"
        Me.lblSprac.Size = New System.Drawing.Size(320, 20)
        Me.lblSprac.TabIndex = 23
        Me.lblSprac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmBilan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 196)
        Me.Controls.Add(Me.lblSprac)
        Me.Controls.Add(Me.opBTAD)
        Me.Controls.Add(Me.opBAD)
        Me.Controls.Add(Me.opBT)
        Me.Controls.Add(Me.opB)
        Me.Name = "frmBilan"
        Me.Text = "Spracovanie bilancie dochádzky pre prenos do terminálu"
        Me.Controls.SetChildIndex(Me.opB, 0)
        Me.Controls.SetChildIndex(Me.opBT, 0)
        Me.Controls.SetChildIndex(Me.opBAD, 0)
        Me.Controls.SetChildIndex(Me.opBTAD, 0)
        Me.Controls.SetChildIndex(Me.lblSprac, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
