<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoPanel6login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents TimerChybaDB As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfoPanel6login))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.TimerChybaDB = New System.Windows.Forms.Timer(Me.components)
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlChybaConn = New System.Windows.Forms.Panel
        Me.UcKlavesnica1 = New ControlLib.ucKlavesnica
        Me.eLogin = New System.Windows.Forms.TextBox
        Me.cmdLogin = New System.Windows.Forms.Button
        Me.pnlLogin = New System.Windows.Forms.Panel
        Me.eHeslo = New System.Windows.Forms.TextBox
        Me.pnlChybaConn.SuspendLayout()
        Me.pnlLogin.SuspendLayout()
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
        'TimerChybaDB
        '
        Me.TimerChybaDB.Interval = 1000
        '
        'picLogo
        '
        Me.picLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Location = New System.Drawing.Point(30, 20)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(240, 240)
        Me.picLogo.TabIndex = 69
        Me.picLogo.TabStop = False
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
        Me.pnlChybaConn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlChybaConn.Controls.Add(Me.Label8)
        Me.pnlChybaConn.Location = New System.Drawing.Point(184, 16)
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
        'eLogin
        '
        Me.eLogin.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eLogin.Location = New System.Drawing.Point(72, 20)
        Me.eLogin.Name = "eLogin"
        Me.eLogin.Size = New System.Drawing.Size(320, 50)
        Me.eLogin.TabIndex = 1
        Me.eLogin.Text = ""
        Me.eLogin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdLogin
        '
        Me.cmdLogin.Image = CType(resources.GetObject("cmdLogin.Image"), System.Drawing.Image)
        Me.cmdLogin.Location = New System.Drawing.Point(464, 20)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(144, 140)
        Me.cmdLogin.TabIndex = 0
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.Color.White
        Me.pnlLogin.Controls.Add(Me.eHeslo)
        Me.pnlLogin.Controls.Add(Me.eLogin)
        Me.pnlLogin.Controls.Add(Me.cmdLogin)
        Me.pnlLogin.Location = New System.Drawing.Point(72, 144)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(632, 176)
        Me.pnlLogin.TabIndex = 0
        '
        'eHeslo
        '
        Me.eHeslo.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eHeslo.Location = New System.Drawing.Point(72, 106)
        Me.eHeslo.Name = "eHeslo"
        Me.eHeslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eHeslo.Size = New System.Drawing.Size(320, 50)
        Me.eHeslo.TabIndex = 2
        Me.eHeslo.Text = ""
        Me.eHeslo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmInfoPanel6login
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(1128, 672)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.UcKlavesnica1)
        Me.Controls.Add(Me.pnlChybaConn)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.cmdClose)
        Me.KeyPreview = True
        Me.Name = "frmInfoPanel6login"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlChybaConn.ResumeLayout(False)
        Me.pnlLogin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlChybaConn As System.Windows.Forms.Panel
    Friend WithEvents UcKlavesnica1 As ControlLib.ucKlavesnica
    Friend WithEvents eLogin As System.Windows.Forms.TextBox
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents eHeslo As System.Windows.Forms.TextBox
End Class
