<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZakazkaTPRX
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboPol As System.Windows.Forms.ComboBox
    Friend WithEvents udPocet As System.Windows.Forms.NumericUpDown

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboPol = New System.Windows.Forms.ComboBox
        Me.udPocet = New System.Windows.Forms.NumericUpDown
        CType(Me.udPocet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Položka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Počet znakov"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPol
        '
        Me.cboPol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPol.Location = New System.Drawing.Point(152, 32)
        Me.cboPol.Name = "cboPol"
        Me.cboPol.Size = New System.Drawing.Size(288, 21)
        Me.cboPol.TabIndex = 21
        '
        'udPocet
        '
        Me.udPocet.Location = New System.Drawing.Point(152, 56)
        Me.udPocet.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.udPocet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udPocet.Name = "udPocet"
        Me.udPocet.Size = New System.Drawing.Size(48, 20)
        Me.udPocet.TabIndex = 22
        Me.udPocet.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmZakazkaTPRX
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(586, 111)
        Me.Controls.Add(Me.udPocet)
        Me.Controls.Add(Me.cboPol)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmZakazkaTPRX"
        Me.Text = "Položka čísla"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cboPol, 0)
        Me.Controls.SetChildIndex(Me.udPocet, 0)
        CType(Me.udPocet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
