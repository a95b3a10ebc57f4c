Partial Class frmDochZamNeod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gridNeod As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridSum As ControlLib.netBrowseDet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamNeod))
        Me.gridNeod = New ControlLib.netBrowseDet()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridSum = New ControlLib.netBrowseDet()
        Me.SuspendLayout()
        '
        'gridNeod
        '
        Me.gridNeod.AllowGridSorting = True
        Me.gridNeod.EnableMultiSelection = False
        Me.gridNeod.GridHeight = 193
        Me.gridNeod.GridOnly = True
        Me.gridNeod.Location = New System.Drawing.Point(8, 32)
        Me.gridNeod.MasterOnly = False
        Me.gridNeod.Name = "gridNeod"
        Me.gridNeod.Size = New System.Drawing.Size(270, 424)
        Me.gridNeod.TabIndex = 10
        Me.gridNeod.ZapnutyFilter = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Intervaly za deň"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(304, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Sumár skutočného trvania"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridSum
        '
        Me.gridSum.AllowGridSorting = True
        Me.gridSum.EnableMultiSelection = False
        Me.gridSum.GridHeight = 193
        Me.gridSum.GridOnly = True
        Me.gridSum.Location = New System.Drawing.Point(304, 32)
        Me.gridSum.MasterOnly = False
        Me.gridSum.Name = "gridSum"
        Me.gridSum.Size = New System.Drawing.Size(179, 149)
        Me.gridSum.TabIndex = 13
        Me.gridSum.ZapnutyFilter = False
        '
        'frmDochZamNeod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(488, 462)
        Me.Controls.Add(Me.gridSum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gridNeod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamNeod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rozpis intervalov neodpracovaných prerušení"
        Me.ResumeLayout(False)

    End Sub
End Class
