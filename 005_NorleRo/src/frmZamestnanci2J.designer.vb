<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanci2J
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZamestnanci2J))
        Me.imgList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.img3216 = New System.Windows.Forms.ImageList(Me.components)
        Me.img2216 = New System.Windows.Forms.ImageList(Me.components)
        Me.eHladaj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkVsetci = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ePocet = New System.Windows.Forms.TextBox()
        Me.ToolTipEmulator = New System.Windows.Forms.ToolTip(Me.components)
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.chkPlatneKal = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'imgList1
        '
        Me.imgList1.ImageStream = CType(resources.GetObject("imgList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList1.Images.SetKeyName(0, "")
        Me.imgList1.Images.SetKeyName(1, "")
        Me.imgList1.Images.SetKeyName(2, "")
        Me.imgList1.Images.SetKeyName(3, "")
        '
        'img3216
        '
        Me.img3216.ImageStream = CType(resources.GetObject("img3216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img3216.TransparentColor = System.Drawing.Color.Transparent
        Me.img3216.Images.SetKeyName(0, "")
        '
        'img2216
        '
        Me.img2216.ImageStream = CType(resources.GetObject("img2216.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img2216.TransparentColor = System.Drawing.Color.Transparent
        Me.img2216.Images.SetKeyName(0, "")
        Me.img2216.Images.SetKeyName(1, "")
        Me.img2216.Images.SetKeyName(2, "")
        Me.img2216.Images.SetKeyName(3, "")
        '
        'eHladaj
        '
        Me.eHladaj.Location = New System.Drawing.Point(110, 4)
        Me.eHladaj.MaxLength = 20
        Me.eHladaj.Name = "eHladaj"
        Me.eHladaj.Size = New System.Drawing.Size(112, 20)
        Me.eHladaj.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Vyhľadávanie"
        '
        'chkVsetci
        '
        Me.chkVsetci.Location = New System.Drawing.Point(291, 4)
        Me.chkVsetci.Name = "chkVsetci"
        Me.chkVsetci.Size = New System.Drawing.Size(149, 20)
        Me.chkVsetci.TabIndex = 5
        Me.chkVsetci.Text = "Zobraziť všetkých"
        Me.chkVsetci.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(643, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(228, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Počet zobrazených zamestnancov"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ePocet
        '
        Me.ePocet.Location = New System.Drawing.Point(880, 3)
        Me.ePocet.MaxLength = 20
        Me.ePocet.Name = "ePocet"
        Me.ePocet.ReadOnly = True
        Me.ePocet.Size = New System.Drawing.Size(88, 20)
        Me.ePocet.TabIndex = 7
        Me.ePocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolTipEmulator
        '
        Me.ToolTipEmulator.AutoPopDelay = 5000
        Me.ToolTipEmulator.InitialDelay = 10
        Me.ToolTipEmulator.ReshowDelay = 100
        Me.ToolTipEmulator.ShowAlways = True
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(-8, -3)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1160, 12)
        Me.NetShadowLine1.TabIndex = 4
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 195
        Me.netBrowseDetail1.GridOnly = False
        Me.netBrowseDetail1.Location = New System.Drawing.Point(4, 24)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(975, 566)
        Me.netBrowseDetail1.TabIndex = 0
        Me.netBrowseDetail1.Tag = Nothing
        Me.netBrowseDetail1.Tag2 = Nothing
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'chkPlatneKal
        '
        Me.chkPlatneKal.Location = New System.Drawing.Point(478, 4)
        Me.chkPlatneKal.Name = "chkPlatneKal"
        Me.chkPlatneKal.Size = New System.Drawing.Size(149, 20)
        Me.chkPlatneKal.TabIndex = 8
        Me.chkPlatneKal.Text = "Zobraziť platné kalenáre"
        '
        'frmZamestnanci2J
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(975, 591)
        Me.Controls.Add(Me.chkPlatneKal)
        Me.Controls.Add(Me.ePocet)
        Me.Controls.Add(Me.eHladaj)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkVsetci)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZamestnanci2J"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zamestnanci"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgList1 As System.Windows.Forms.ImageList
    Friend WithEvents img3216 As System.Windows.Forms.ImageList
    Friend WithEvents img2216 As System.Windows.Forms.ImageList
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents chkVsetci As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ePocet As System.Windows.Forms.TextBox
    Friend WithEvents chkPlatneKal As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipEmulator As System.Windows.Forms.ToolTip
End Class
