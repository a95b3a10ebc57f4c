<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPritomnostAutPrint
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eCas As ControlLib.netTimeBox
    Friend WithEvents lblTlaciaren As System.Windows.Forms.Label
    Friend WithEvents lblPrinter As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.eCas = New ControlLib.netTimeBox
		Me.lblTlaciaren = New System.Windows.Forms.Label
		Me.lblPrinter = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(200, 20)
		Me.Label1.TabIndex = 20
		Me.Label1.Text = "Spracovať prítomnosť a vytlačiť o"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'eCas
		'
		Me.eCas.EnableEdit = True
		Me.eCas.Location = New System.Drawing.Point(200, 24)
		Me.eCas.Name = "eCas"
		Me.eCas.Size = New System.Drawing.Size(96, 20)
		Me.eCas.TabIndex = 21
		Me.eCas.TimeValue = New Date(CType(0, Long))
		'
		'lblTlaciaren
		'
		Me.lblTlaciaren.Location = New System.Drawing.Point(24, 48)
		Me.lblTlaciaren.Name = "lblTlaciaren"
		Me.lblTlaciaren.Size = New System.Drawing.Size(200, 20)
		Me.lblTlaciaren.TabIndex = 22
		Me.lblTlaciaren.Text = "Prednastavená tlačiareň"
		Me.lblTlaciaren.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblPrinter
		'
		Me.lblPrinter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPrinter.Location = New System.Drawing.Point(200, 48)
		Me.lblPrinter.Name = "lblPrinter"
		Me.lblPrinter.Size = New System.Drawing.Size(376, 20)
		Me.lblPrinter.TabIndex = 23
		Me.lblPrinter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmPritomnostAutPrint
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(690, 95)
		Me.Controls.Add(Me.lblPrinter)
		Me.Controls.Add(Me.lblTlaciaren)
		Me.Controls.Add(Me.eCas)
		Me.Controls.Add(Me.Label1)
		Me.Name = "frmPritomnostAutPrint"
		Me.Text = "Automatická tlač prehľadu prítomnosti zamestnancov"
		Me.Controls.SetChildIndex(Me.Label1, 0)
		Me.Controls.SetChildIndex(Me.eCas, 0)
		Me.Controls.SetChildIndex(Me.lblTlaciaren, 0)
		Me.Controls.SetChildIndex(Me.lblPrinter, 0)
		Me.ResumeLayout(False)

	End Sub

End Class
