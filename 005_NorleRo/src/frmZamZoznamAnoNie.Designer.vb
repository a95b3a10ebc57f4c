<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamZoznamAnoNie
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAno = New System.Windows.Forms.TextBox
        Me.txtNie = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Zamestnanci so zaevidovaním údajov"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(394, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Zamestnanci bez zaevidovania údajov"
        '
        'txtAno
        '
        Me.txtAno.Location = New System.Drawing.Point(13, 30)
        Me.txtAno.Multiline = True
        Me.txtAno.Name = "txtAno"
        Me.txtAno.ReadOnly = True
        Me.txtAno.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAno.Size = New System.Drawing.Size(335, 472)
        Me.txtAno.TabIndex = 2
        '
        'txtNie
        '
        Me.txtNie.ForeColor = System.Drawing.Color.Red
        Me.txtNie.Location = New System.Drawing.Point(397, 30)
        Me.txtNie.Multiline = True
        Me.txtNie.Name = "txtNie"
        Me.txtNie.ReadOnly = True
        Me.txtNie.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNie.Size = New System.Drawing.Size(335, 472)
        Me.txtNie.TabIndex = 3
        '
        'frmZamZoznamAnoNie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 514)
        Me.Controls.Add(Me.txtNie)
        Me.Controls.Add(Me.txtAno)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZamZoznamAnoNie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtAno As System.Windows.Forms.TextBox
	Friend WithEvents txtNie As System.Windows.Forms.TextBox
End Class
