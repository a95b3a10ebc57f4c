<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPingCheck
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdStart As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents eIP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eProtokol As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPingCheck))
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.eIP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.eProtokol = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdStart
        '
        Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
        Me.cmdStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStart.Location = New System.Drawing.Point(16, 200)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(184, 40)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "Test"
        '
        'eIP
        '
        Me.eIP.Location = New System.Drawing.Point(16, 32)
        Me.eIP.Multiline = True
        Me.eIP.Name = "eIP"
        Me.eIP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eIP.Size = New System.Drawing.Size(184, 160)
        Me.eIP.TabIndex = 1
        Me.eIP.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "IP adresy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(216, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Výsledok testu"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eProtokol
        '
        Me.eProtokol.Location = New System.Drawing.Point(216, 32)
        Me.eProtokol.Multiline = True
        Me.eProtokol.Name = "eProtokol"
        Me.eProtokol.ReadOnly = True
        Me.eProtokol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eProtokol.Size = New System.Drawing.Size(520, 208)
        Me.eProtokol.TabIndex = 7
        Me.eProtokol.TabStop = False
        Me.eProtokol.Text = ""
        '
        'frmPingCheck
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(746, 255)
        Me.Controls.Add(Me.eProtokol)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eIP)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPingCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   Test komunikácie (ping)"
        Me.ResumeLayout(False)

    End Sub

End Class
