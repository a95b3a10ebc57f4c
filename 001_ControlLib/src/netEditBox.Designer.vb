<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class netEditBox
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
    Friend WithEvents cmdSelectBox As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New ControlLib.CATextBox
        Me.cmdSelectBox = New System.Windows.Forms.Button
        Me.lblCaption = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.EnableEdit = True
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox1.TabIndex = 0
        '
        'cmdSelectBox
        '
        Me.cmdSelectBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.cmdSelectBox.Location = New System.Drawing.Point(81, 0)
        Me.cmdSelectBox.Name = "cmdSelectBox"
        Me.cmdSelectBox.Size = New System.Drawing.Size(22, 20)
        Me.cmdSelectBox.TabIndex = 1
        Me.cmdSelectBox.TabStop = False
        Me.cmdSelectBox.Text = "..."
        '
        'lblCaption
        '
        Me.lblCaption.AutoEllipsis = True
        Me.lblCaption.Location = New System.Drawing.Point(106, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblCaption.TabIndex = 2
        '
        'netEditBox
        '
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.cmdSelectBox)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "netEditBox"
        Me.Size = New System.Drawing.Size(256, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
