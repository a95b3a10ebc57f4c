Partial Class frmInfoPanel6main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TimerCas As System.Windows.Forms.Timer
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pnlChybaConn As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TimerChybaDB As System.Windows.Forms.Timer
    Friend WithEvents TimerVstup As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblPocetStav As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlZam As System.Windows.Forms.Panel
    Friend WithEvents lblPosledne As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfoPanel6main))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblCas = New System.Windows.Forms.Label
        Me.TimerCas = New System.Windows.Forms.Timer(Me.components)
        Me.pnlChybaConn = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TimerChybaDB = New System.Windows.Forms.Timer(Me.components)
        Me.TimerVstup = New System.Windows.Forms.Timer(Me.components)
        Me.cmdLogin = New System.Windows.Forms.Button
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblPocetStav = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlZam = New System.Windows.Forms.Panel
        Me.lblPosledne = New System.Windows.Forms.Label
        Me.pnlChybaConn.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(936, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(24, 24)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "X"
        '
        'lblCas
        '
        Me.lblCas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCas.BackColor = System.Drawing.Color.Transparent
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.ForeColor = System.Drawing.Color.White
        Me.lblCas.Location = New System.Drawing.Point(16, 72)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(670, 150)
        Me.lblCas.TabIndex = 1
        Me.lblCas.Text = "..."
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerCas
        '
        Me.TimerCas.Interval = 1000
        '
        'pnlChybaConn
        '
        Me.pnlChybaConn.BackColor = System.Drawing.Color.Red
        Me.pnlChybaConn.Controls.Add(Me.Label2)
        Me.pnlChybaConn.Controls.Add(Me.Label8)
        Me.pnlChybaConn.Location = New System.Drawing.Point(168, 8)
        Me.pnlChybaConn.Name = "pnlChybaConn"
        Me.pnlChybaConn.Size = New System.Drawing.Size(632, 128)
        Me.pnlChybaConn.TabIndex = 68
        Me.pnlChybaConn.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(64, 0, 64)
        Me.Label2.Location = New System.Drawing.Point(12, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(608, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Zopakujte zosnímanie po chvíli alebo kontaktujte administrátora."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(64, 0, 64)
        Me.Label8.Location = New System.Drawing.Point(12, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(608, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Pri pripojení k databáze došlo k chybe."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerChybaDB
        '
        Me.TimerChybaDB.Interval = 1000
        '
        'TimerVstup
        '
        Me.TimerVstup.Interval = 2000
        '
        'cmdLogin
        '
        Me.cmdLogin.Image = CType(resources.GetObject("cmdLogin.Image"), System.Drawing.Image)
        Me.cmdLogin.Location = New System.Drawing.Point(10, 10)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(120, 120)
        Me.cmdLogin.TabIndex = 71
        '
        'lblDatum
        '
        Me.lblDatum.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDatum.BackColor = System.Drawing.Color.Transparent
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 60.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatum.ForeColor = System.Drawing.Color.White
        Me.lblDatum.Location = New System.Drawing.Point(52, 88)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(670, 150)
        Me.lblDatum.TabIndex = 72
        Me.lblDatum.Text = "..."
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDatum.Visible = False
        '
        'lblPocetStav
        '
        Me.lblPocetStav.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPocetStav.BackColor = System.Drawing.Color.Transparent
        Me.lblPocetStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 200.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPocetStav.ForeColor = System.Drawing.Color.White
        Me.lblPocetStav.Location = New System.Drawing.Point(130, 56)
        Me.lblPocetStav.Name = "lblPocetStav"
        Me.lblPocetStav.Size = New System.Drawing.Size(774, 250)
        Me.lblPocetStav.TabIndex = 73
        Me.lblPocetStav.Text = "..."
        Me.lblPocetStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlZam)
        Me.pnlMain.Location = New System.Drawing.Point(28, 76)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(904, 296)
        Me.pnlMain.TabIndex = 74
        '
        'pnlZam
        '
        Me.pnlZam.BackColor = System.Drawing.Color.Transparent
        Me.pnlZam.Location = New System.Drawing.Point(16, 16)
        Me.pnlZam.Name = "pnlZam"
        Me.pnlZam.Size = New System.Drawing.Size(864, 240)
        Me.pnlZam.TabIndex = 0
        '
        'lblPosledne
        '
        Me.lblPosledne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPosledne.Location = New System.Drawing.Point(816, 4)
        Me.lblPosledne.Name = "lblPosledne"
        Me.lblPosledne.Size = New System.Drawing.Size(112, 16)
        Me.lblPosledne.TabIndex = 75
        Me.lblPosledne.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmInfoPanel6main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(960, 448)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPosledne)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.lblPocetStav)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.lblCas)
        Me.Controls.Add(Me.pnlChybaConn)
        Me.Controls.Add(Me.cmdClose)
        Me.KeyPreview = True
        Me.Name = "frmInfoPanel6main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlChybaConn.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
