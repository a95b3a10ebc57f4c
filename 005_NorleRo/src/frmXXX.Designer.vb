<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXXX
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents od1 As ControlLib.netTimeBox
    Friend WithEvents do1 As ControlLib.netTimeBox
    Friend WithEvents od2 As ControlLib.netTimeBox
    Friend WithEvents do2 As ControlLib.netTimeBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.od1 = New ControlLib.netTimeBox
        Me.do1 = New ControlLib.netTimeBox
        Me.od2 = New ControlLib.netTimeBox
        Me.do2 = New ControlLib.netTimeBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'od1
        '
        Me.od1.EnableEdit = True
        Me.od1.Location = New System.Drawing.Point(40, 32)
        Me.od1.Name = "od1"
        Me.od1.Size = New System.Drawing.Size(88, 24)
        Me.od1.TabIndex = 0
        Me.od1.TimeValue = New Date(CType(0, Long))
        '
        'do1
        '
        Me.do1.EnableEdit = True
        Me.do1.Location = New System.Drawing.Point(136, 32)
        Me.do1.Name = "do1"
        Me.do1.Size = New System.Drawing.Size(88, 24)
        Me.do1.TabIndex = 1
        Me.do1.TimeValue = New Date(CType(0, Long))
        '
        'od2
        '
        Me.od2.EnableEdit = True
        Me.od2.Location = New System.Drawing.Point(40, 64)
        Me.od2.Name = "od2"
        Me.od2.Size = New System.Drawing.Size(88, 24)
        Me.od2.TabIndex = 2
        Me.od2.TimeValue = New Date(CType(0, Long))
        '
        'do2
        '
        Me.do2.EnableEdit = True
        Me.do2.Location = New System.Drawing.Point(136, 64)
        Me.do2.Name = "do2"
        Me.do2.Size = New System.Drawing.Size(88, 24)
        Me.do2.TabIndex = 3
        Me.do2.TimeValue = New Date(CType(0, Long))
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(136, 128)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 80)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(240, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 56)
        Me.Button1.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(40, 128)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(72, 20)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = ""
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(16, 224)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(40, 20)
        Me.TextBox3.TabIndex = 7
        Me.TextBox3.Text = ""
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(72, 224)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(208, 20)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "TextBox4"
        '
        'frmXXX
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.do2)
        Me.Controls.Add(Me.od2)
        Me.Controls.Add(Me.do1)
        Me.Controls.Add(Me.od1)
        Me.Name = "frmXXX"
        Me.Text = "frmXXX"
        Me.ResumeLayout(False)

    End Sub

End Class
