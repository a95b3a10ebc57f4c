<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupPrerusVolby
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

    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Line1 As ControlLib.netShadowLine
    Friend WithEvents opVymazat As System.Windows.Forms.RadioButton
    Friend WithEvents opPonechat As System.Windows.Forms.RadioButton
    Friend WithEvents lblOznam As System.Windows.Forms.Label
    Friend WithEvents opPrerusit As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupPrerusVolby))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblOznam = New System.Windows.Forms.Label
        Me.Line1 = New ControlLib.netShadowLine
        Me.opVymazat = New System.Windows.Forms.RadioButton
        Me.opPonechat = New System.Windows.Forms.RadioButton
        Me.opPrerusit = New System.Windows.Forms.RadioButton
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = False
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = True
        Me.NetBrowseDet1.Location = New System.Drawing.Point(8, 137)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(594, 104)
        Me.NetBrowseDet1.TabIndex = 3
        Me.NetBrowseDet1.TabStop = False
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resources.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'lblOznam
        '
        Me.lblOznam.Location = New System.Drawing.Point(104, 16)
        Me.lblOznam.Name = "lblOznam"
        Me.lblOznam.Size = New System.Drawing.Size(432, 32)
        Me.lblOznam.TabIndex = 26
        Me.lblOznam.Text = "Label1"
        '
        'Line1
        '
        Me.Line1.Location = New System.Drawing.Point(-8, 124)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(800, 8)
        Me.Line1.TabIndex = 24
        '
        'opVymazat
        '
        Me.opVymazat.Checked = True
        Me.opVymazat.Location = New System.Drawing.Point(120, 48)
        Me.opVymazat.Name = "opVymazat"
        Me.opVymazat.Size = New System.Drawing.Size(376, 24)
        Me.opVymazat.TabIndex = 0
        Me.opVymazat.TabStop = True
        Me.opVymazat.Text = "Odstrániť pôvodné prerušenia zamestnanca a doplniť celodenné"
        '
        'opPonechat
        '
        Me.opPonechat.Location = New System.Drawing.Point(120, 72)
        Me.opPonechat.Name = "opPonechat"
        Me.opPonechat.Size = New System.Drawing.Size(376, 24)
        Me.opPonechat.TabIndex = 1
        Me.opPonechat.Text = "Ponechať pôvodné prerušenia zamestnanca"
        '
        'opPrerusit
        '
        Me.opPrerusit.Location = New System.Drawing.Point(120, 96)
        Me.opPrerusit.Name = "opPrerusit"
        Me.opPrerusit.Size = New System.Drawing.Size(376, 24)
        Me.opPrerusit.TabIndex = 2
        Me.opPrerusit.Text = "Nezaevidovať celodenné prerušenie zamestnancovi"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(521, 91)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(80, 28)
        Me.cmdPotvrd.TabIndex = 3
        Me.cmdPotvrd.Text = "O&K"
        '
        'frmVstupPrerusVolby
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(610, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.opPrerusit)
        Me.Controls.Add(Me.opPonechat)
        Me.Controls.Add(Me.opVymazat)
        Me.Controls.Add(Me.lblOznam)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupPrerusVolby"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prerušenia zamestnanca"
        Me.ResumeLayout(False)

    End Sub

End Class
