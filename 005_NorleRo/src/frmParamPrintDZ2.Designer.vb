Partial Class frmParamPrintDZ2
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opFontArial As System.Windows.Forms.RadioButton
    Friend WithEvents opFontArialNarrow As System.Windows.Forms.RadioButton
    Friend WithEvents opPismo8 As System.Windows.Forms.RadioButton
    Friend WithEvents opPismo7 As System.Windows.Forms.RadioButton
    Friend WithEvents opPismo6 As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.opFontArial = New System.Windows.Forms.RadioButton()
        Me.opFontArialNarrow = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opPismo7 = New System.Windows.Forms.RadioButton()
        Me.opPismo8 = New System.Windows.Forms.RadioButton()
        Me.opPismo6 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'opFontArial
        '
        Me.opFontArial.Checked = True
        Me.opFontArial.Location = New System.Drawing.Point(16, 20)
        Me.opFontArial.Name = "opFontArial"
        Me.opFontArial.Size = New System.Drawing.Size(80, 20)
        Me.opFontArial.TabIndex = 19
        Me.opFontArial.TabStop = True
        Me.opFontArial.Text = "Arial"
        '
        'opFontArialNarrow
        '
        Me.opFontArialNarrow.Location = New System.Drawing.Point(88, 20)
        Me.opFontArialNarrow.Name = "opFontArialNarrow"
        Me.opFontArialNarrow.Size = New System.Drawing.Size(160, 20)
        Me.opFontArialNarrow.TabIndex = 22
        Me.opFontArialNarrow.Text = "Arial Narrow (zúžený font)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opFontArialNarrow)
        Me.GroupBox1.Controls.Add(Me.opFontArial)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Font"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opPismo6)
        Me.GroupBox2.Controls.Add(Me.opPismo7)
        Me.GroupBox2.Controls.Add(Me.opPismo8)
        Me.GroupBox2.Location = New System.Drawing.Point(280, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 48)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Veľkosť písma"
        '
        'opPismo7
        '
        Me.opPismo7.Location = New System.Drawing.Point(54, 20)
        Me.opPismo7.Name = "opPismo7"
        Me.opPismo7.Size = New System.Drawing.Size(40, 20)
        Me.opPismo7.TabIndex = 22
        Me.opPismo7.Text = "7"
        '
        'opPismo8
        '
        Me.opPismo8.Checked = True
        Me.opPismo8.Location = New System.Drawing.Point(14, 20)
        Me.opPismo8.Name = "opPismo8"
        Me.opPismo8.Size = New System.Drawing.Size(40, 20)
        Me.opPismo8.TabIndex = 19
        Me.opPismo8.TabStop = True
        Me.opPismo8.Text = "8"
        '
        'opPismo6
        '
        Me.opPismo6.Location = New System.Drawing.Point(94, 20)
        Me.opPismo6.Name = "opPismo6"
        Me.opPismo6.Size = New System.Drawing.Size(40, 20)
        Me.opPismo6.TabIndex = 23
        Me.opPismo6.Text = "6"
        '
        'frmParamPrintDZ2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 87)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmParamPrintDZ2"
        Me.Text = "Parametre pre tlač"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
