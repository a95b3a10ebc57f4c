<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBUsers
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
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NetBrowseDetail1 As ControlLib.netBrowseDet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDBUsers))
        Me.NetBrowseDetail1 = New ControlLib.netBrowseDet
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'NetBrowseDetail1
        '
        Me.NetBrowseDetail1.AllowGridSorting = True
        Me.NetBrowseDetail1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NetBrowseDetail1.EnableMultiSelection = False
        Me.NetBrowseDetail1.GridHeight = 193
        Me.NetBrowseDetail1.GridOnly = True
        Me.NetBrowseDetail1.Location = New System.Drawing.Point(0, 0)
        Me.NetBrowseDetail1.MasterOnly = False
        Me.NetBrowseDetail1.Name = "NetBrowseDetail1"
        Me.NetBrowseDetail1.Size = New System.Drawing.Size(650, 400)
        Me.NetBrowseDetail1.TabIndex = 0
        Me.NetBrowseDetail1.ZapnutyFilter = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(658, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Obnova"
        '
        'frmDBUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(738, 402)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.NetBrowseDetail1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBUsers"
        Me.Text = "Pripojení používatelia"
        Me.ResumeLayout(False)

    End Sub

End Class
