<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSDetailJedlaPopis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdZrus As ControlLib.BorderlessButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents lblAlergenyZoznam As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlChyba As System.Windows.Forms.Panel
    Friend WithEvents BorderlessButton1 As ControlLib.BorderlessButton
    Friend WithEvents lblChyba As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdZrus = New ControlLib.BorderlessButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblAlergenyZoznam = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblPopis = New System.Windows.Forms.Label
        Me.pnlChyba = New System.Windows.Forms.Panel
        Me.BorderlessButton1 = New ControlLib.BorderlessButton
        Me.lblChyba = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlChyba.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.BackColor = System.Drawing.Color.Red
        Me.cmdZrus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZrus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrus.Location = New System.Drawing.Point(712, 8)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(152, 48)
        Me.cmdZrus.TabIndex = 7
        Me.cmdZrus.Text = "Zatvoriť"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.lblAlergenyZoznam)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(496, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(368, 408)
        Me.Panel1.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(0, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(368, 8)
        Me.Panel3.TabIndex = 2
        '
        'lblAlergenyZoznam
        '
        Me.lblAlergenyZoznam.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAlergenyZoznam.Location = New System.Drawing.Point(8, 64)
        Me.lblAlergenyZoznam.Name = "lblAlergenyZoznam"
        Me.lblAlergenyZoznam.Size = New System.Drawing.Size(352, 336)
        Me.lblAlergenyZoznam.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Zoznam alergénov"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblPopis)
        Me.Panel2.Location = New System.Drawing.Point(40, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(400, 408)
        Me.Panel2.TabIndex = 9
        '
        'lblPopis
        '
        Me.lblPopis.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.Location = New System.Drawing.Point(12, 16)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(376, 384)
        Me.lblPopis.TabIndex = 0
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlChyba
        '
        Me.pnlChyba.BackColor = System.Drawing.Color.Red
        Me.pnlChyba.Controls.Add(Me.lblChyba)
        Me.pnlChyba.Controls.Add(Me.BorderlessButton1)
        Me.pnlChyba.Location = New System.Drawing.Point(184, 144)
        Me.pnlChyba.Name = "pnlChyba"
        Me.pnlChyba.Size = New System.Drawing.Size(512, 216)
        Me.pnlChyba.TabIndex = 10
        Me.pnlChyba.Visible = False
        '
        'BorderlessButton1
        '
        Me.BorderlessButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorderlessButton1.BackColor = System.Drawing.Color.Red
        Me.BorderlessButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BorderlessButton1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BorderlessButton1.Location = New System.Drawing.Point(448, 8)
        Me.BorderlessButton1.Name = "BorderlessButton1"
        Me.BorderlessButton1.Size = New System.Drawing.Size(50, 50)
        Me.BorderlessButton1.TabIndex = 8
        Me.BorderlessButton1.Text = "X"
        '
        'lblChyba
        '
        Me.lblChyba.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblChyba.Location = New System.Drawing.Point(16, 56)
        Me.lblChyba.Name = "lblChyba"
        Me.lblChyba.Size = New System.Drawing.Size(480, 136)
        Me.lblChyba.TabIndex = 9
        Me.lblChyba.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOSDetailJedlaPopis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(880, 488)
        Me.Controls.Add(Me.pnlChyba)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdZrus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSDetailJedlaPopis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSDetailJedlaPopis"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlChyba.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
