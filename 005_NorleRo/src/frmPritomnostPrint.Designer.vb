<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPritomnostPrint
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkCiaraH As System.Windows.Forms.CheckBox
    Friend WithEvents chkCiaraV As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.chkCiaraH = New System.Windows.Forms.CheckBox
		Me.chkCiaraV = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'chkCiaraH
		'
		Me.chkCiaraH.Location = New System.Drawing.Point(24, 20)
		Me.chkCiaraH.Name = "chkCiaraH"
		Me.chkCiaraH.Size = New System.Drawing.Size(344, 20)
		Me.chkCiaraH.TabIndex = 19
		Me.chkCiaraH.Text = "Vytlačiť horizontálne oddeľovacie čiary "
		'
		'chkCiaraV
		'
		Me.chkCiaraV.Location = New System.Drawing.Point(24, 44)
		Me.chkCiaraV.Name = "chkCiaraV"
		Me.chkCiaraV.Size = New System.Drawing.Size(344, 20)
		Me.chkCiaraV.TabIndex = 20
		Me.chkCiaraV.Text = "Vytlačiť vertikálne oddeľovacie čiary "
		'
		'frmPritomnostPrint
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(482, 82)
		Me.Controls.Add(Me.chkCiaraV)
		Me.Controls.Add(Me.chkCiaraH)
		Me.Name = "frmPritomnostPrint"
		Me.Text = "Nastavenie tlače"
		Me.Controls.SetChildIndex(Me.chkCiaraH, 0)
		Me.Controls.SetChildIndex(Me.chkCiaraV, 0)
		Me.ResumeLayout(False)

	End Sub

End Class
