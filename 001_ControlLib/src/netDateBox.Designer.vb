<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class netDateBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox1 As ControlLib.CATextBox
    Friend WithEvents UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSelectBox As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(netDateBox))
        Me.TextBox1 = New ControlLib.CATextBox
        Me.UpDown = New System.Windows.Forms.NumericUpDown
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdSelectBox = New System.Windows.Forms.Button
        CType(Me.UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.EnableEdit = False
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(64, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = ".."
        '
        'UpDown
        '
        Me.UpDown.Enabled = False
        Me.UpDown.Location = New System.Drawing.Point(64, 0)
        Me.UpDown.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UpDown.Name = "UpDown"
        Me.UpDown.Size = New System.Drawing.Size(20, 20)
        Me.UpDown.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cmdSelectBox)
        Me.Panel1.Location = New System.Drawing.Point(83, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(26, 20)
        Me.Panel1.TabIndex = 5
        '
        'cmdSelectBox
        '
        Me.cmdSelectBox.Enabled = False
        Me.cmdSelectBox.Image = CType(resources.GetObject("cmdSelectBox.Image"), System.Drawing.Image)
        Me.cmdSelectBox.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdSelectBox.Location = New System.Drawing.Point(0, 0)
        Me.cmdSelectBox.Name = "cmdSelectBox"
        Me.cmdSelectBox.Size = New System.Drawing.Size(22, 16)
        Me.cmdSelectBox.TabIndex = 0
        '
        'netDateBox
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.UpDown)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "netDateBox"
        Me.Size = New System.Drawing.Size(116, 20)
        CType(Me.UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
