<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents eInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParamTermInfo))
        Me.eInfo = New System.Windows.Forms.TextBox()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'eInfo
        '
        Me.eInfo.Location = New System.Drawing.Point(72, 48)
        Me.eInfo.Multiline = True
        Me.eInfo.Name = "eInfo"
        Me.eInfo.ReadOnly = True
        Me.eInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eInfo.Size = New System.Drawing.Size(352, 200)
        Me.eInfo.TabIndex = 0
        Me.eInfo.TabStop = False
        Me.eInfo.Text = ""
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(179, 258)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 0
        Me.cmdPotvrdit.Text = "O&K"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 32)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 32)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Zoznam terminálov a priradených aplikácií pre daný terminál (adresáre aplikácií)"
        '
        'frmParamTermInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 295)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.Controls.Add(Me.eInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamTermInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
