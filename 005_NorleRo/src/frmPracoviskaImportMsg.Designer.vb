<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPracoviskaImportMsg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblOznam As System.Windows.Forms.Label
    Friend WithEvents cmdPrepisat As System.Windows.Forms.Button
    Friend WithEvents cmdPreskocit As System.Windows.Forms.Button
    Friend WithEvents cmdPrepisatVsetky As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPracoviskaImportMsg))
        Me.lblOznam = New System.Windows.Forms.Label()
        Me.cmdPrepisat = New System.Windows.Forms.Button()
        Me.cmdPreskocit = New System.Windows.Forms.Button()
        Me.cmdPrepisatVsetky = New System.Windows.Forms.Button()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'lblOznam
        '
        Me.lblOznam.Location = New System.Drawing.Point(112, 24)
        Me.lblOznam.Name = "lblOznam"
        Me.lblOznam.Size = New System.Drawing.Size(456, 64)
        Me.lblOznam.TabIndex = 0
        Me.lblOznam.Text = "lblOznam"
        '
        'cmdPrepisat
        '
        Me.cmdPrepisat.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrepisat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrepisat.Location = New System.Drawing.Point(45, 93)
        Me.cmdPrepisat.Name = "cmdPrepisat"
        Me.cmdPrepisat.Size = New System.Drawing.Size(112, 28)
        Me.cmdPrepisat.TabIndex = 1
        Me.cmdPrepisat.Text = "Prepísať údaje"
        '
        'cmdPreskocit
        '
        Me.cmdPreskocit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPreskocit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreskocit.Location = New System.Drawing.Point(305, 93)
        Me.cmdPreskocit.Name = "cmdPreskocit"
        Me.cmdPreskocit.Size = New System.Drawing.Size(112, 28)
        Me.cmdPreskocit.TabIndex = 3
        Me.cmdPreskocit.Text = "Preskočiť"
        '
        'cmdPrepisatVsetky
        '
        Me.cmdPrepisatVsetky.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrepisatVsetky.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrepisatVsetky.Location = New System.Drawing.Point(175, 93)
        Me.cmdPrepisatVsetky.Name = "cmdPrepisatVsetky"
        Me.cmdPrepisatVsetky.Size = New System.Drawing.Size(112, 28)
        Me.cmdPrepisatVsetky.TabIndex = 2
        Me.cmdPrepisatVsetky.Text = "Prepísať všetky"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(438, 93)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(112, 28)
        Me.cmdZrus.TabIndex = 4
        Me.cmdZrus.Text = "Zrušiť import"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'frmPracoviskaImportMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 143)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPrepisatVsetky)
        Me.Controls.Add(Me.cmdPreskocit)
        Me.Controls.Add(Me.cmdPrepisat)
        Me.Controls.Add(Me.lblOznam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPracoviskaImportMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPracoviskaImportMsg"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
