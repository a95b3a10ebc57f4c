<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoPanel6vyberZam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimerChybaDB = New System.Windows.Forms.Timer(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlChybaConn = New System.Windows.Forms.Panel()
        Me.UcKlavesnica1 = New ControlLib.ucKlavesnica()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlZam = New System.Windows.Forms.Panel()
        Me.lblInput = New System.Windows.Forms.Label()
        Me.pnlChybaConn.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(1064, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 64)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "X"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 24)
        Me.Label1.TabIndex = 6
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerChybaDB
        '
        Me.TimerChybaDB.Interval = 1000
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(12, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(608, 24)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Pri pripojení k databáze došlo k chybe."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlChybaConn
        '
        Me.pnlChybaConn.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlChybaConn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlChybaConn.Controls.Add(Me.Label8)
        Me.pnlChybaConn.Location = New System.Drawing.Point(248, 16)
        Me.pnlChybaConn.Name = "pnlChybaConn"
        Me.pnlChybaConn.Size = New System.Drawing.Size(632, 48)
        Me.pnlChybaConn.TabIndex = 68
        Me.pnlChybaConn.Visible = False
        '
        'UcKlavesnica1
        '
        Me.UcKlavesnica1.Location = New System.Drawing.Point(16, 344)
        Me.UcKlavesnica1.Name = "UcKlavesnica1"
        Me.UcKlavesnica1.Size = New System.Drawing.Size(1210, 410)
        Me.UcKlavesnica1.TabIndex = 70
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlZam)
        Me.pnlMain.Location = New System.Drawing.Point(248, 72)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(616, 264)
        Me.pnlMain.TabIndex = 71
        '
        'pnlZam
        '
        Me.pnlZam.Location = New System.Drawing.Point(16, 16)
        Me.pnlZam.Name = "pnlZam"
        Me.pnlZam.Size = New System.Drawing.Size(568, 160)
        Me.pnlZam.TabIndex = 0
        '
        'lblInput
        '
        Me.lblInput.BackColor = System.Drawing.Color.White
        Me.lblInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInput.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInput.Location = New System.Drawing.Point(24, 304)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(192, 40)
        Me.lblInput.TabIndex = 72
        Me.lblInput.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmInfoPanel6vyberZam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(1128, 672)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInput)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.UcKlavesnica1)
        Me.Controls.Add(Me.pnlChybaConn)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "frmInfoPanel6vyberZam"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlChybaConn.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerChybaDB As System.Windows.Forms.Timer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlChybaConn As System.Windows.Forms.Panel
    Friend WithEvents UcKlavesnica1 As ControlLib.ucKlavesnica
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlZam As System.Windows.Forms.Panel
    Friend WithEvents lblInput As System.Windows.Forms.Label

End Class
