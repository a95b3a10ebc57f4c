<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamPriebeh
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
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblZam As System.Windows.Forms.Label
    Friend WithEvents prgSprac As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCounter As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamPriebeh))
        Me.prgSprac = New System.Windows.Forms.ProgressBar
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblZam = New System.Windows.Forms.Label
        Me.lblCounter = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'prgSprac
        '
        Me.prgSprac.Location = New System.Drawing.Point(16, 46)
        Me.prgSprac.Name = "prgSprac"
        Me.prgSprac.Size = New System.Drawing.Size(416, 20)
        Me.prgSprac.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(144, 76)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(160, 28)
        Me.cmdZrus.TabIndex = 19
        Me.cmdZrus.Text = "   Zrušiť spracovanie"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Zamestnanec"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZam
        '
        Me.lblZam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZam.Location = New System.Drawing.Point(104, 13)
        Me.lblZam.Name = "lblZam"
        Me.lblZam.Size = New System.Drawing.Size(328, 20)
        Me.lblZam.TabIndex = 21
        Me.lblZam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCounter
        '
        Me.lblCounter.Location = New System.Drawing.Point(196, 50)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(56, 12)
        Me.lblCounter.TabIndex = 22
        Me.lblCounter.Text = "/"
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDochZamPriebeh
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 112)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.lblZam)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.prgSprac)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamPriebeh"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  Priebeh spracovania dochádzky"
        Me.ResumeLayout(False)

    End Sub

End Class
