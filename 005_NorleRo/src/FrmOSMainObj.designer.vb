<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSMainObj
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblCK As System.Windows.Forms.Label
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents lblOznam As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblText1 = New System.Windows.Forms.Label
        Me.lblCK = New System.Windows.Forms.Label
        Me.lblOznam = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.TimerOznam = New System.Windows.Forms.Timer(Me.components)
        Me.lblVerzia = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblText1
        '
        Me.lblText1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblText1.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblText1.Location = New System.Drawing.Point(44, 104)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(888, 104)
        Me.lblText1.TabIndex = 0
        Me.lblText1.Text = "Stravovací systém"
        Me.lblText1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCK
        '
        Me.lblCK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCK.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCK.Location = New System.Drawing.Point(256, 381)
        Me.lblCK.Name = "lblCK"
        Me.lblCK.Size = New System.Drawing.Size(464, 40)
        Me.lblCK.TabIndex = 1
        Me.lblCK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOznam
        '
        Me.lblOznam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOznam.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOznam.ForeColor = System.Drawing.Color.Red
        Me.lblOznam.Location = New System.Drawing.Point(44, 317)
        Me.lblOznam.Name = "lblOznam"
        Me.lblOznam.Size = New System.Drawing.Size(888, 64)
        Me.lblOznam.TabIndex = 2
        Me.lblOznam.Text = "Nepovolená prístupová karta"
        Me.lblOznam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOznam.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 277)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(888, 40)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Priložte kartu"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerOznam
        '
        Me.TimerOznam.Interval = 6000
        '
        'lblVerzia
        '
        Me.lblVerzia.AutoSize = True
        Me.lblVerzia.Location = New System.Drawing.Point(12, 9)
        Me.lblVerzia.Name = "lblVerzia"
        Me.lblVerzia.Size = New System.Drawing.Size(39, 13)
        Me.lblVerzia.TabIndex = 4
        Me.lblVerzia.Text = "Label2"
        '
        'frmOSMainObj
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(976, 443)
        Me.Controls.Add(Me.lblVerzia)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblOznam)
        Me.Controls.Add(Me.lblCK)
        Me.Controls.Add(Me.lblText1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSMainObj"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSMainObj"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TimerOznam As System.Windows.Forms.Timer
    Friend WithEvents lblVerzia As System.Windows.Forms.Label
End Class
