Partial Class frmDobyVKal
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents imlButtons As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resFrmMain As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDobyVKal))
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet
        Me.imlButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 60)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(545, 184)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'imlButtons
        '
        Me.imlButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlButtons.ImageStream = CType(resFrmMain.GetObject("imlButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(96, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resFrmMain.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'frmDobyVKal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 248)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDobyVKal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pracovná doba v kalendároch"
        Me.ResumeLayout(False)

    End Sub

End Class
