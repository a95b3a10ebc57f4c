<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutCDZoznam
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eZoznam As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutCDZoznam))
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eZoznam = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(522, 421)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(80, 28)
        Me.cmdPotvrd.TabIndex = 18
        Me.cmdPotvrd.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(384, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Celodenné prerušenia boli doplnené pre zamestnancov:"
        '
        'eZoznam
        '
        Me.eZoznam.Location = New System.Drawing.Point(8, 24)
        Me.eZoznam.Multiline = True
        Me.eZoznam.Name = "eZoznam"
        Me.eZoznam.ReadOnly = True
        Me.eZoznam.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.eZoznam.Size = New System.Drawing.Size(504, 424)
        Me.eZoznam.TabIndex = 20
        Me.eZoznam.Text = ""
        '
        'frmAutCDZoznam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(610, 458)
        Me.Controls.Add(Me.eZoznam)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutCDZoznam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
