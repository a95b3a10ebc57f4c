<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblVerExeCislo = New System.Windows.Forms.Label()
        Me.lblVerCL = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblVerLib = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblVerDB = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblVerExe = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblSC = New System.Windows.Forms.TextBox()
        Me.lblVL = New System.Windows.Forms.TextBox()
        Me.lblPC = New System.Windows.Forms.TextBox()
        Me.lblPZ = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtRozsDB = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkEmail = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName.Location = New System.Drawing.Point(80, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(424, 24)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Dochádzkový systém SVYDO"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.Panel1.Controls.Add(Me.lblVerExeCislo)
        Me.Panel1.Controls.Add(Me.lblVerCL)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.lblVerLib)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblVerDB)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblVerExe)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 96)
        Me.Panel1.TabIndex = 2
        '
        'lblVerExeCislo
        '
        Me.lblVerExeCislo.Location = New System.Drawing.Point(336, 28)
        Me.lblVerExeCislo.Name = "lblVerExeCislo"
        Me.lblVerExeCislo.Size = New System.Drawing.Size(72, 20)
        Me.lblVerExeCislo.TabIndex = 43
        Me.lblVerExeCislo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVerCL
        '
        Me.lblVerCL.Location = New System.Drawing.Point(240, 68)
        Me.lblVerCL.Name = "lblVerCL"
        Me.lblVerCL.Size = New System.Drawing.Size(72, 20)
        Me.lblVerCL.TabIndex = 42
        Me.lblVerCL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 20)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Verzia ControlLib.dll"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVerLib
        '
        Me.lblVerLib.Location = New System.Drawing.Point(240, 48)
        Me.lblVerLib.Name = "lblVerLib"
        Me.lblVerLib.Size = New System.Drawing.Size(72, 20)
        Me.lblVerLib.TabIndex = 40
        Me.lblVerLib.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 20)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Verzia CalriTro.dll"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVerDB
        '
        Me.lblVerDB.Location = New System.Drawing.Point(240, 8)
        Me.lblVerDB.Name = "lblVerDB"
        Me.lblVerDB.Size = New System.Drawing.Size(72, 20)
        Me.lblVerDB.TabIndex = 38
        Me.lblVerDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 20)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Verzia databázy"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVerExe
        '
        Me.lblVerExe.Location = New System.Drawing.Point(240, 28)
        Me.lblVerExe.Name = "lblVerExe"
        Me.lblVerExe.Size = New System.Drawing.Size(72, 20)
        Me.lblVerExe.TabIndex = 36
        Me.lblVerExe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 20)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Verzia aplikácie"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(440, 372)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 0
        Me.cmdPotvrd.Text = "OK"
        Me.cmdPotvrd.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(79, 315)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 20)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Example Soft s.r.o."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(80, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(432, 4)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Label7"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.lblSC)
        Me.Panel2.Controls.Add(Me.lblVL)
        Me.Panel2.Controls.Add(Me.lblPC)
        Me.Panel2.Controls.Add(Me.lblPZ)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Location = New System.Drawing.Point(2, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(422, 96)
        Me.Panel2.TabIndex = 24
        '
        'lblSC
        '
        Me.lblSC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSC.Location = New System.Drawing.Point(144, 31)
        Me.lblSC.Name = "lblSC"
        Me.lblSC.ReadOnly = True
        Me.lblSC.Size = New System.Drawing.Size(216, 13)
        Me.lblSC.TabIndex = 51
        Me.lblSC.TabStop = False
        Me.lblSC.Text = "A"
        '
        'lblVL
        '
        Me.lblVL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblVL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVL.Location = New System.Drawing.Point(144, 11)
        Me.lblVL.Name = "lblVL"
        Me.lblVL.ReadOnly = True
        Me.lblVL.Size = New System.Drawing.Size(264, 13)
        Me.lblVL.TabIndex = 50
        Me.lblVL.TabStop = False
        Me.lblVL.Text = "A"
        '
        'lblPC
        '
        Me.lblPC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPC.Location = New System.Drawing.Point(144, 51)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.ReadOnly = True
        Me.lblPC.Size = New System.Drawing.Size(64, 13)
        Me.lblPC.TabIndex = 49
        Me.lblPC.TabStop = False
        Me.lblPC.Text = "-"
        '
        'lblPZ
        '
        Me.lblPZ.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPZ.Location = New System.Drawing.Point(144, 71)
        Me.lblPZ.Name = "lblPZ"
        Me.lblPZ.ReadOnly = True
        Me.lblPZ.Size = New System.Drawing.Size(144, 13)
        Me.lblPZ.TabIndex = 48
        Me.lblPZ.TabStop = False
        Me.lblPZ.Text = "-"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Poradové číslo licencie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 20)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Počet zamestnancov"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 20)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Licenčné číslo"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 20)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Vlastník licencie"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(80, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 222)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(424, 196)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Základné informácie"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtRozsDB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(424, 196)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Rozšírenia databázy"
        '
        'txtRozsDB
        '
        Me.txtRozsDB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRozsDB.Location = New System.Drawing.Point(0, 0)
        Me.txtRozsDB.Multiline = True
        Me.txtRozsDB.Name = "txtRozsDB"
        Me.txtRozsDB.ReadOnly = True
        Me.txtRozsDB.Size = New System.Drawing.Size(424, 198)
        Me.txtRozsDB.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LinkLabel1.Location = New System.Drawing.Point(165, 346)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(116, 20)
        Me.LinkLabel1.TabIndex = 53
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "vendor.example"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkEmail
        '
        Me.LinkEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LinkEmail.Location = New System.Drawing.Point(164, 366)
        Me.LinkEmail.Name = "LinkEmail"
        Me.LinkEmail.Size = New System.Drawing.Size(184, 20)
        Me.LinkEmail.TabIndex = 54
        Me.LinkEmail.TabStop = True
        Me.LinkEmail.Text = "dochadzka@vendor.example"
        Me.LinkEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(165, 386)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 20)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "0900 000 000"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(83, 346)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Web:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(83, 366)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 20)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "E-mail:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(83, 386)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 20)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Tel.:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(192, Byte), CType(255, Byte))
        Me.ClientSize = New System.Drawing.Size(538, 420)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkEmail)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "O aplikácii"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblVerCL As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblVerLib As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblVerDB As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblVerExe As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblSC As System.Windows.Forms.TextBox
    Friend WithEvents lblVL As System.Windows.Forms.TextBox
    Friend WithEvents lblPC As System.Windows.Forms.TextBox
    Friend WithEvents lblPZ As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblVerExeCislo As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRozsDB As System.Windows.Forms.TextBox
End Class
