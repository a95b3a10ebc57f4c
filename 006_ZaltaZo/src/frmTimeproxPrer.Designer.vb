<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeproxPrer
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
    Friend WithEvents NetBrowseDet1 As ControlLib.netBrowseDet
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeproxPrer))
        Me.NetBrowseDet1 = New ControlLib.netBrowseDet()
        Me.cmdUlozit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.mnuDel = New System.Windows.Forms.ContextMenu()
        Me.SuspendLayout()
        '
        'NetBrowseDet1
        '
        Me.NetBrowseDet1.AllowGridSorting = True
        Me.NetBrowseDet1.EnableMultiSelection = CType(False, Object)
        Me.NetBrowseDet1.GridHeight = 193
        Me.NetBrowseDet1.GridOnly = False
        Me.NetBrowseDet1.Location = New System.Drawing.Point(6, 32)
        Me.NetBrowseDet1.MasterOnly = False
        Me.NetBrowseDet1.Name = "NetBrowseDet1"
        Me.NetBrowseDet1.Size = New System.Drawing.Size(537, 472)
        Me.NetBrowseDet1.TabIndex = 4
        Me.NetBrowseDet1.ZapnutyFilter = False
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(771, 443)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 10
        Me.cmdUlozit.Text = "Uložiť"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(304, 20)
        Me.Label4.TabIndex = 221
        Me.Label4.Text = "Zoznam terminálov MASTER, ACCESS a ext. čítacích hláv"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(771, 475)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 11
        Me.cmdZrus.Text = "   Zr&ušiť"
        '
        'frmTimeproxPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(858, 512)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.NetBrowseDet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdUlozit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeproxPrer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nastavenie prerušení terminálov MASTER"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents mnuDel As System.Windows.Forms.ContextMenu
End Class
