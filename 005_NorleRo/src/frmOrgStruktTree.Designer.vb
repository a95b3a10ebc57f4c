<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrgStruktTree
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NetTreeDetail1 As ControlLib.netTreeDetail
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOrgStruktTree))
        Me.NetTreeDetail1 = New ControlLib.netTreeDetail()
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.SuspendLayout()
        '
        'NetTreeDetail1
        '
        Me.NetTreeDetail1.EnableMultiSelection = False
        Me.NetTreeDetail1.LastSelTreeNodeBackColor = System.Drawing.Color.Empty
        Me.NetTreeDetail1.Location = New System.Drawing.Point(4, 4)
        Me.NetTreeDetail1.MasterOnly = False
        Me.NetTreeDetail1.Name = "NetTreeDetail1"
        Me.NetTreeDetail1.Size = New System.Drawing.Size(404, 460)
        Me.NetTreeDetail1.TabIndex = 0
        Me.NetTreeDetail1.TreeHeight = 224
        Me.NetTreeDetail1.TreeOnly = True
        Me.NetTreeDetail1.ZapnutyFind = False
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(416, 4)
        Me.netBrowseDetail1.MasterOnly = False
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(352, 460)
        Me.netBrowseDetail1.TabIndex = 1
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'frmOrgStruktTree
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(774, 468)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.NetTreeDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrgStruktTree"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organizačná štruktúra"
        Me.ResumeLayout(False)

    End Sub

End Class
