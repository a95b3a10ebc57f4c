<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamExpFPrer
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents line2 As ControlLib.netShadowLine
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.line2 = New ControlLib.netShadowLine()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.netBrowseDetail1 = New ControlLib.netBrowseDet()
        Me.chkVsetkyDni = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'line2
        '
        Me.line2.Location = New System.Drawing.Point(8, 392)
        Me.line2.Name = "line2"
        Me.line2.Size = New System.Drawing.Size(624, 8)
        Me.line2.TabIndex = 49
        Me.line2.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ShowAlways = True
        '
        'netBrowseDetail1
        '
        Me.netBrowseDetail1.AllowGridSorting = True
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.GridHeight = 193
        Me.netBrowseDetail1.GridOnly = True
        Me.netBrowseDetail1.Location = New System.Drawing.Point(8, 8)
        Me.netBrowseDetail1.MasterOnly = True
        Me.netBrowseDetail1.Name = "netBrowseDetail1"
        Me.netBrowseDetail1.Size = New System.Drawing.Size(448, 128)
        Me.netBrowseDetail1.TabIndex = 9
        Me.netBrowseDetail1.ZapnutyFilter = False
        '
        'chkVsetkyDni
        '
        Me.chkVsetkyDni.Location = New System.Drawing.Point(8, 144)
        Me.chkVsetkyDni.Name = "chkVsetkyDni"
        Me.chkVsetkyDni.Size = New System.Drawing.Size(440, 24)
        Me.chkVsetkyDni.TabIndex = 64
        Me.chkVsetkyDni.Text = "Zobraziť v exporte všetky dni spracovaného obdobia"
        '
        'frmDochZamExpFPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(554, 176)
        Me.Controls.Add(Me.chkVsetkyDni)
        Me.Controls.Add(Me.netBrowseDetail1)
        Me.Controls.Add(Me.line2)
        Me.Name = "frmDochZamExpFPrer"
        Me.Text = "Zoznam prerušení pre export intervalov"
        Me.Controls.SetChildIndex(Me.line2, 0)
        Me.Controls.SetChildIndex(Me.netBrowseDetail1, 0)
        Me.Controls.SetChildIndex(Me.chkVsetkyDni, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents chkVsetkyDni As System.Windows.Forms.CheckBox
End Class
