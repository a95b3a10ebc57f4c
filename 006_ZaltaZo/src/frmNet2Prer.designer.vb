<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNet2Prer
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNet2Prer))
		Me.NetBrowseDet1 = New ControlLib.netBrowseDet
		Me.gridPrer = New ControlLib.netBrowseDet
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdDel = New System.Windows.Forms.Button
		Me.cmdUlozit = New System.Windows.Forms.Button
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdPridat = New System.Windows.Forms.Button
		Me.cmdOdobrat = New System.Windows.Forms.Button
		Me.Label4 = New System.Windows.Forms.Label
		Me.cmdZrus = New System.Windows.Forms.Button
		Me.mnuDel = New System.Windows.Forms.ContextMenu
		Me.SuspendLayout()
		'
		'NetBrowseDet1
		'
		Me.NetBrowseDet1.AllowGridSorting = True
		Me.NetBrowseDet1.EnableMultiSelection = False
		Me.NetBrowseDet1.GridHeight = 193
		Me.NetBrowseDet1.GridOnly = True
		Me.NetBrowseDet1.Location = New System.Drawing.Point(6, 32)
		Me.NetBrowseDet1.MasterOnly = False
		Me.NetBrowseDet1.Name = "NetBrowseDet1"
		Me.NetBrowseDet1.Size = New System.Drawing.Size(410, 472)
		Me.NetBrowseDet1.TabIndex = 4
		Me.NetBrowseDet1.ZapnutyFilter = False
		'
		'gridPrer
		'
		Me.gridPrer.AllowGridSorting = True
		Me.gridPrer.EnableMultiSelection = False
		Me.gridPrer.GridHeight = 193
		Me.gridPrer.GridOnly = True
		Me.gridPrer.Location = New System.Drawing.Point(520, 32)
		Me.gridPrer.MasterOnly = False
		Me.gridPrer.Name = "gridPrer"
		Me.gridPrer.Size = New System.Drawing.Size(256, 322)
		Me.gridPrer.TabIndex = 9
		Me.gridPrer.ZapnutyFilter = False
		'
		'Label3
		'
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label3.Location = New System.Drawing.Point(520, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(159, 20)
		Me.Label3.TabIndex = 212
		Me.Label3.Text = "Prerušenia"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdAdd
		'
		Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdAdd.Location = New System.Drawing.Point(432, 144)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.Size = New System.Drawing.Size(75, 28)
		Me.cmdAdd.TabIndex = 5
		Me.cmdAdd.Text = "<-"
		Me.ToolTip1.SetToolTip(Me.cmdAdd, "Pridanie doby pre daný deň")
		'
		'cmdDel
		'
		Me.cmdDel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdDel.Location = New System.Drawing.Point(432, 176)
		Me.cmdDel.Name = "cmdDel"
		Me.cmdDel.Size = New System.Drawing.Size(75, 28)
		Me.cmdDel.TabIndex = 6
		Me.cmdDel.Text = "->"
		'
		'cmdUlozit
		'
		Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
		Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdUlozit.Location = New System.Drawing.Point(696, 440)
		Me.cmdUlozit.Name = "cmdUlozit"
		Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
		Me.cmdUlozit.TabIndex = 10
		Me.cmdUlozit.Text = "Uložiť"
		'
		'cmdPridat
		'
		Me.cmdPridat.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdPridat.Location = New System.Drawing.Point(432, 32)
		Me.cmdPridat.Name = "cmdPridat"
		Me.cmdPridat.Size = New System.Drawing.Size(75, 28)
		Me.cmdPridat.TabIndex = 222
		Me.cmdPridat.Text = "Pridať"
		Me.ToolTip1.SetToolTip(Me.cmdPridat, "Pridanie zariadenia do zoznamu")
		'
		'cmdOdobrat
		'
		Me.cmdOdobrat.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdOdobrat.Location = New System.Drawing.Point(432, 64)
		Me.cmdOdobrat.Name = "cmdOdobrat"
		Me.cmdOdobrat.Size = New System.Drawing.Size(75, 28)
		Me.cmdOdobrat.TabIndex = 223
		Me.cmdOdobrat.Text = "Odobrať"
		Me.ToolTip1.SetToolTip(Me.cmdOdobrat, "Odobranie zariadenia zo zoznamu")
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 8)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(304, 20)
		Me.Label4.TabIndex = 221
		Me.Label4.Text = "Zoznam zariadení Net2 Access Control"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdZrus
		'
		Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
		Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdZrus.Location = New System.Drawing.Point(696, 472)
		Me.cmdZrus.Name = "cmdZrus"
		Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
		Me.cmdZrus.TabIndex = 11
		Me.cmdZrus.Text = "   Zr&ušiť"
		'
		'frmNet2Prer
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(782, 512)
		Me.Controls.Add(Me.cmdOdobrat)
		Me.Controls.Add(Me.cmdPridat)
		Me.Controls.Add(Me.cmdZrus)
		Me.Controls.Add(Me.NetBrowseDet1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.cmdUlozit)
		Me.Controls.Add(Me.cmdDel)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.gridPrer)
		Me.Controls.Add(Me.Label3)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNet2Prer"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Nastavenie prerušení systému Net2 Access Control"
		Me.ResumeLayout(False)

	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmdAdd As System.Windows.Forms.Button
	Friend WithEvents cmdDel As System.Windows.Forms.Button
	Friend WithEvents cmdUlozit As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents cmdZrus As System.Windows.Forms.Button
	Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
	Friend WithEvents gridPrer As ControlLib.netBrowseDet
	Friend WithEvents cmdPridat As System.Windows.Forms.Button
	Friend WithEvents cmdOdobrat As System.Windows.Forms.Button
#End Region

End Class
