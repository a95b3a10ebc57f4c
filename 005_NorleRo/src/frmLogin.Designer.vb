<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtHeslo As System.Windows.Forms.TextBox
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblDatabaza As System.Windows.Forms.Label
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdNastavenie As System.Windows.Forms.Button
    Friend WithEvents txtDatabaza As System.Windows.Forms.TextBox
    Friend WithEvents opSQLaut As System.Windows.Forms.RadioButton
    Friend WithEvents opWINaut As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eSysXml As System.Windows.Forms.TextBox
    Friend WithEvents eLocXml As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents lblLDAP As System.Windows.Forms.Label
    Friend WithEvents lblNazov As System.Windows.Forms.Label
    Friend WithEvents lblVerzia As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkWinAutentZam As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.txtDatabaza = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHeslo = New System.Windows.Forms.TextBox()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.lblDatabaza = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdNastavenie = New System.Windows.Forms.Button()
        Me.opSQLaut = New System.Windows.Forms.RadioButton()
        Me.opWINaut = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eSysXml = New System.Windows.Forms.TextBox()
        Me.eLocXml = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.chkWinAutentZam = New System.Windows.Forms.CheckBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.lblLDAP = New System.Windows.Forms.Label()
        Me.lblNazov = New System.Windows.Forms.Label()
        Me.lblVerzia = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDatabaza
        '
        Me.txtDatabaza.Enabled = False
        Me.txtDatabaza.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!)
        Me.txtDatabaza.Location = New System.Drawing.Point(282, 435)
        Me.txtDatabaza.MaxLength = 100
        Me.txtDatabaza.Name = "txtDatabaza"
        Me.txtDatabaza.Size = New System.Drawing.Size(144, 22)
        Me.txtDatabaza.TabIndex = 7
        Me.txtDatabaza.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(621, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Heslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(621, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Prihlasovacie meno"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHeslo
        '
        Me.txtHeslo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHeslo.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtHeslo.Location = New System.Drawing.Point(625, 173)
        Me.txtHeslo.MaxLength = 100
        Me.txtHeslo.Name = "txtHeslo"
        Me.txtHeslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtHeslo.Size = New System.Drawing.Size(250, 22)
        Me.txtHeslo.TabIndex = 3
        '
        'txtLogin
        '
        Me.txtLogin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLogin.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtLogin.Location = New System.Drawing.Point(625, 120)
        Me.txtLogin.MaxLength = 100
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(250, 22)
        Me.txtLogin.TabIndex = 2
        '
        'lblDatabaza
        '
        Me.lblDatabaza.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDatabaza.Location = New System.Drawing.Point(150, 435)
        Me.lblDatabaza.Name = "lblDatabaza"
        Me.lblDatabaza.Size = New System.Drawing.Size(79, 20)
        Me.lblDatabaza.TabIndex = 2
        Me.lblDatabaza.Text = "Databáza"
        Me.lblDatabaza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblServer
        '
        Me.lblServer.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblServer.Location = New System.Drawing.Point(150, 411)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(127, 20)
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = "Databázový server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServer
        '
        Me.txtServer.Enabled = False
        Me.txtServer.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtServer.Location = New System.Drawing.Point(282, 411)
        Me.txtServer.MaxLength = 100
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(144, 22)
        Me.txtServer.TabIndex = 5
        Me.txtServer.TabStop = False
        '
        'cmdZrus
        '
        Me.cmdZrus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZrus.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(650, 329)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(98, 28)
        Me.cmdZrus.TabIndex = 18
        Me.cmdZrus.Text = "Ukončiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.BackColor = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.cmdPotvrd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPotvrd.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPotvrd.ForeColor = System.Drawing.Color.White
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(650, 246)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(200, 48)
        Me.cmdPotvrd.TabIndex = 17
        Me.cmdPotvrd.Text = "Prihlásiť"
        Me.cmdPotvrd.UseVisualStyleBackColor = False
        '
        'cmdNastavenie
        '
        Me.cmdNastavenie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNastavenie.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdNastavenie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNastavenie.Location = New System.Drawing.Point(750, 329)
        Me.cmdNastavenie.Name = "cmdNastavenie"
        Me.cmdNastavenie.Size = New System.Drawing.Size(98, 28)
        Me.cmdNastavenie.TabIndex = 20
        Me.cmdNastavenie.Text = "Možnosti"
        '
        'opSQLaut
        '
        Me.opSQLaut.Checked = True
        Me.opSQLaut.Enabled = False
        Me.opSQLaut.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.opSQLaut.Location = New System.Drawing.Point(282, 459)
        Me.opSQLaut.Name = "opSQLaut"
        Me.opSQLaut.Size = New System.Drawing.Size(185, 20)
        Me.opSQLaut.TabIndex = 8
        Me.opSQLaut.TabStop = True
        Me.opSQLaut.Text = "SQL Server autentifikácia"
        '
        'opWINaut
        '
        Me.opWINaut.Enabled = False
        Me.opWINaut.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.opWINaut.Location = New System.Drawing.Point(473, 459)
        Me.opWINaut.Name = "opWINaut"
        Me.opWINaut.Size = New System.Drawing.Size(202, 20)
        Me.opWINaut.TabIndex = 9
        Me.opWINaut.Text = "Windows NT autentifikácia"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(500, 380)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(0, 386)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(1012, 8)
        Me.NetShadowLine1.TabIndex = 23
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Location = New System.Drawing.Point(1350, 346)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(152, 24)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "prvky"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(1422, 154)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "frmPokus"
        Me.Button2.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1350, 322)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(152, 24)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "prvky frmNastavenia"
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(1278, 370)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(224, 24)
        Me.Button5.TabIndex = 29
        Me.Button5.Text = "z cestiny XLS a zapis do SLOVNIK.xml"
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Location = New System.Drawing.Point(1230, 138)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(176, 24)
        Me.Button6.TabIndex = 30
        Me.Button6.Text = "neprelozene NE len zo slovnika"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(1230, 394)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(272, 24)
        Me.Button7.TabIndex = 31
        Me.Button7.Text = "doplnenie slovnika o nove a existujuce z XLS"
        '
        'Button8
        '
        Me.Button8.Enabled = False
        Me.Button8.Location = New System.Drawing.Point(1422, 178)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 24)
        Me.Button8.TabIndex = 32
        Me.Button8.Text = "frmXXX"
        Me.Button8.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(150, 459)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Autentifikácia"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(150, 483)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 20)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Konfiguračné súbory"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eSysXml
        '
        Me.eSysXml.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!)
        Me.eSysXml.Location = New System.Drawing.Point(282, 483)
        Me.eSysXml.MaxLength = 100
        Me.eSysXml.Name = "eSysXml"
        Me.eSysXml.ReadOnly = True
        Me.eSysXml.Size = New System.Drawing.Size(542, 22)
        Me.eSysXml.TabIndex = 36
        Me.eSysXml.TabStop = False
        '
        'eLocXml
        '
        Me.eLocXml.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!)
        Me.eLocXml.Location = New System.Drawing.Point(282, 507)
        Me.eLocXml.MaxLength = 100
        Me.eLocXml.Name = "eLocXml"
        Me.eLocXml.ReadOnly = True
        Me.eLocXml.Size = New System.Drawing.Size(542, 22)
        Me.eLocXml.TabIndex = 37
        Me.eLocXml.TabStop = False
        '
        'Button9
        '
        Me.Button9.Enabled = False
        Me.Button9.Location = New System.Drawing.Point(1422, 130)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 24)
        Me.Button9.TabIndex = 38
        Me.Button9.Text = "IOlib"
        Me.Button9.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1350, 298)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 24)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "xls bez duplicit do xml"
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(1350, 84)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(176, 24)
        Me.Button10.TabIndex = 40
        Me.Button10.Text = "1-export neprelozenych  "
        '
        'Button11
        '
        Me.Button11.Enabled = False
        Me.Button11.Location = New System.Drawing.Point(1342, 54)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(176, 24)
        Me.Button11.TabIndex = 41
        Me.Button11.Text = "2-doplnenie jazyka do slovnika"
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(1230, 162)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(176, 24)
        Me.Button12.TabIndex = 42
        Me.Button12.Text = "Slovnik do xls"
        '
        'Button13
        '
        Me.Button13.Enabled = False
        Me.Button13.Location = New System.Drawing.Point(1230, 186)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(176, 24)
        Me.Button13.TabIndex = 43
        Me.Button13.Text = "SlovnikMsg do xls"
        '
        'Button14
        '
        Me.Button14.Enabled = False
        Me.Button14.Location = New System.Drawing.Point(1342, 424)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(176, 24)
        Me.Button14.TabIndex = 44
        Me.Button14.Text = "txt slovnik do excelu"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(1342, 256)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(192, 24)
        Me.Button15.TabIndex = 45
        Me.Button15.Text = "2-doplnenie jazyka do slovnika msg"
        '
        'Button16
        '
        Me.Button16.Enabled = False
        Me.Button16.Location = New System.Drawing.Point(1326, 24)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(176, 24)
        Me.Button16.TabIndex = 46
        Me.Button16.Text = "2-doplnenie jazyka do slovnika 2"
        '
        'chkWinAutentZam
        '
        Me.chkWinAutentZam.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkWinAutentZam.Location = New System.Drawing.Point(625, 197)
        Me.chkWinAutentZam.Name = "chkWinAutentZam"
        Me.chkWinAutentZam.Size = New System.Drawing.Size(250, 28)
        Me.chkWinAutentZam.TabIndex = 47
        Me.chkWinAutentZam.Text = "Windows autentifikácia"
        Me.chkWinAutentZam.Visible = False
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(1265, 226)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(272, 24)
        Me.Button17.TabIndex = 48
        Me.Button17.Text = "Norsazo ANG doplnenie slovnika o nove a existujuce z XLS"
        '
        'lblLDAP
        '
        Me.lblLDAP.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblLDAP.Location = New System.Drawing.Point(839, 97)
        Me.lblLDAP.Name = "lblLDAP"
        Me.lblLDAP.Size = New System.Drawing.Size(67, 20)
        Me.lblLDAP.TabIndex = 49
        Me.lblLDAP.Text = "(LDAP)"
        Me.lblLDAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLDAP.Visible = False
        '
        'lblNazov
        '
        Me.lblNazov.BackColor = System.Drawing.Color.Transparent
        Me.lblNazov.Font = New System.Drawing.Font("Segoe UI Variable Text", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNazov.ForeColor = System.Drawing.Color.Black
        Me.lblNazov.Location = New System.Drawing.Point(500, 9)
        Me.lblNazov.Name = "lblNazov"
        Me.lblNazov.Size = New System.Drawing.Size(500, 44)
        Me.lblNazov.TabIndex = 50
        Me.lblNazov.Text = "Dochádzkový systém SVYDO"
        Me.lblNazov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVerzia
        '
        Me.lblVerzia.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVerzia.Location = New System.Drawing.Point(500, 53)
        Me.lblVerzia.Name = "lblVerzia"
        Me.lblVerzia.Size = New System.Drawing.Size(500, 20)
        Me.lblVerzia.TabIndex = 51
        Me.lblVerzia.Text = "..."
        Me.lblVerzia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LinkLabel1.Location = New System.Drawing.Point(891, 414)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(77, 15)
        Me.LinkLabel1.TabIndex = 52
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "pritalor.sk"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdPotvrd
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 380)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblVerzia)
        Me.Controls.Add(Me.lblNazov)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.txtHeslo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLogin)
        Me.Controls.Add(Me.lblLDAP)
        Me.Controls.Add(Me.chkWinAutentZam)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.opWINaut)
        Me.Controls.Add(Me.eLocXml)
        Me.Controls.Add(Me.eSysXml)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.txtDatabaza)
        Me.Controls.Add(Me.opSQLaut)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.cmdNastavenie)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.lblDatabaza)
        Me.Controls.Add(Me.lblServer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dochádzkový systém SVYDO"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
