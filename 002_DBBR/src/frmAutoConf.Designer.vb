<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoConf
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eMeno As System.Windows.Forms.TextBox
    Friend WithEvents eHeslo As System.Windows.Forms.TextBox
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents opSQLAut As System.Windows.Forms.RadioButton
    Friend WithEvents opWinAut As System.Windows.Forms.RadioButton
    Friend WithEvents grSQLAut As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eDir As System.Windows.Forms.TextBox
    Friend WithEvents cmdDir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opZalLoc As System.Windows.Forms.RadioButton
    Friend WithEvents opZalSiet As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eDirTempLocal As System.Windows.Forms.TextBox
    Friend WithEvents cmdDirTempLocal As System.Windows.Forms.Button
    Friend WithEvents eDirDest As System.Windows.Forms.TextBox
    Friend WithEvents cmdDirDest As System.Windows.Forms.Button
    Friend WithEvents grZalLoc As System.Windows.Forms.GroupBox
    Friend WithEvents grZalSiet As System.Windows.Forms.GroupBox
    Friend WithEvents cboDeleteDest As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents eServer As System.Windows.Forms.TextBox
    Friend WithEvents eDB As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents lblServer As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoConf))
        Me.grSQLAut = New System.Windows.Forms.GroupBox()
        Me.eHeslo = New System.Windows.Forms.TextBox()
        Me.eMeno = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.opSQLAut = New System.Windows.Forms.RadioButton()
        Me.opWinAut = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.eDir = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdDir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkZip = New System.Windows.Forms.CheckBox()
        Me.cboDeleteDest = New System.Windows.Forms.ComboBox()
        Me.opZalSiet = New System.Windows.Forms.RadioButton()
        Me.grZalSiet = New System.Windows.Forms.GroupBox()
        Me.eDirTempLocal = New System.Windows.Forms.TextBox()
        Me.cmdDirDest = New System.Windows.Forms.Button()
        Me.cmdDirTempLocal = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eDirDest = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.opZalLoc = New System.Windows.Forms.RadioButton()
        Me.grZalLoc = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.eDB = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.eServer = New System.Windows.Forms.TextBox()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.grSQLAut.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grZalSiet.SuspendLayout()
        Me.grZalLoc.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grSQLAut
        '
        Me.grSQLAut.Controls.Add(Me.eHeslo)
        Me.grSQLAut.Controls.Add(Me.eMeno)
        Me.grSQLAut.Controls.Add(Me.Label2)
        Me.grSQLAut.Controls.Add(Me.Label1)
        Me.grSQLAut.Location = New System.Drawing.Point(96, 40)
        Me.grSQLAut.Name = "grSQLAut"
        Me.grSQLAut.Size = New System.Drawing.Size(304, 88)
        Me.grSQLAut.TabIndex = 1
        Me.grSQLAut.TabStop = False
        Me.grSQLAut.Text = "Prihlasovacie údaje pre lokálny databázový server"
        '
        'eHeslo
        '
        Me.eHeslo.Location = New System.Drawing.Point(157, 48)
        Me.eHeslo.Name = "eHeslo"
        Me.eHeslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eHeslo.Size = New System.Drawing.Size(112, 20)
        Me.eHeslo.TabIndex = 1
        '
        'eMeno
        '
        Me.eMeno.Location = New System.Drawing.Point(157, 24)
        Me.eMeno.Name = "eMeno"
        Me.eMeno.Size = New System.Drawing.Size(112, 20)
        Me.eMeno.TabIndex = 0
        Me.eMeno.Text = "sa"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Heslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Databázové prihlásenie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(648, 465)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 27)
        Me.cmdPotvrd.TabIndex = 3
        Me.cmdPotvrd.Text = "&OK"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(648, 497)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 27)
        Me.cmdZrus.TabIndex = 4
        Me.cmdZrus.Text = "   &Zrušiť"
        '
        'opSQLAut
        '
        Me.opSQLAut.Checked = True
        Me.opSQLAut.Location = New System.Drawing.Point(24, 16)
        Me.opSQLAut.Name = "opSQLAut"
        Me.opSQLAut.Size = New System.Drawing.Size(248, 24)
        Me.opSQLAut.TabIndex = 0
        Me.opSQLAut.TabStop = True
        Me.opSQLAut.Text = "SQL Server autentifikácia"
        '
        'opWinAut
        '
        Me.opWinAut.Location = New System.Drawing.Point(24, 137)
        Me.opWinAut.Name = "opWinAut"
        Me.opWinAut.Size = New System.Drawing.Size(248, 24)
        Me.opWinAut.TabIndex = 2
        Me.opWinAut.Text = "Windows NT autentifikácia"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opWinAut)
        Me.GroupBox1.Controls.Add(Me.opSQLAut)
        Me.GroupBox1.Controls.Add(Me.grSQLAut)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(625, 173)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "   Parametre databázového pripojenia"
        '
        'eDir
        '
        Me.eDir.Location = New System.Drawing.Point(40, 40)
        Me.eDir.Name = "eDir"
        Me.eDir.ReadOnly = True
        Me.eDir.Size = New System.Drawing.Size(526, 20)
        Me.eDir.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(352, 20)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Adresár pre ukladanie záloh databázy"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDir
        '
        Me.cmdDir.Image = CType(resources.GetObject("cmdDir.Image"), System.Drawing.Image)
        Me.cmdDir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDir.Location = New System.Drawing.Point(572, 40)
        Me.cmdDir.Name = "cmdDir"
        Me.cmdDir.Size = New System.Drawing.Size(24, 20)
        Me.cmdDir.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkZip)
        Me.Panel1.Controls.Add(Me.cboDeleteDest)
        Me.Panel1.Controls.Add(Me.opZalSiet)
        Me.Panel1.Controls.Add(Me.grZalSiet)
        Me.Panel1.Controls.Add(Me.opZalLoc)
        Me.Panel1.Controls.Add(Me.grZalLoc)
        Me.Panel1.Location = New System.Drawing.Point(0, 245)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(642, 297)
        Me.Panel1.TabIndex = 2
        '
        'chkZip
        '
        Me.chkZip.AutoSize = True
        Me.chkZip.Location = New System.Drawing.Point(12, 256)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(336, 17)
        Me.chkZip.TabIndex = 34
        Me.chkZip.Text = "Komprimovať súbor so zálohou a odstrániť nekomprimovaný súbor"
        Me.chkZip.UseVisualStyleBackColor = True
        '
        'cboDeleteDest
        '
        Me.cboDeleteDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeleteDest.Location = New System.Drawing.Point(8, 224)
        Me.cboDeleteDest.Name = "cboDeleteDest"
        Me.cboDeleteDest.Size = New System.Drawing.Size(625, 21)
        Me.cboDeleteDest.TabIndex = 33
        '
        'opZalSiet
        '
        Me.opZalSiet.Location = New System.Drawing.Point(31, 90)
        Me.opZalSiet.Name = "opZalSiet"
        Me.opZalSiet.Size = New System.Drawing.Size(273, 24)
        Me.opZalSiet.TabIndex = 2
        Me.opZalSiet.Text = "Zálohovania do adresára na SIEŤOVOM disku"
        '
        'grZalSiet
        '
        Me.grZalSiet.Controls.Add(Me.eDirTempLocal)
        Me.grZalSiet.Controls.Add(Me.cmdDirDest)
        Me.grZalSiet.Controls.Add(Me.cmdDirTempLocal)
        Me.grZalSiet.Controls.Add(Me.Label5)
        Me.grZalSiet.Controls.Add(Me.eDirDest)
        Me.grZalSiet.Controls.Add(Me.Label4)
        Me.grZalSiet.Location = New System.Drawing.Point(8, 96)
        Me.grZalSiet.Name = "grZalSiet"
        Me.grZalSiet.Size = New System.Drawing.Size(625, 120)
        Me.grZalSiet.TabIndex = 3
        Me.grZalSiet.TabStop = False
        Me.grZalSiet.Text = "                                 x"
        '
        'eDirTempLocal
        '
        Me.eDirTempLocal.Location = New System.Drawing.Point(40, 88)
        Me.eDirTempLocal.Name = "eDirTempLocal"
        Me.eDirTempLocal.ReadOnly = True
        Me.eDirTempLocal.Size = New System.Drawing.Size(526, 20)
        Me.eDirTempLocal.TabIndex = 28
        '
        'cmdDirDest
        '
        Me.cmdDirDest.Enabled = False
        Me.cmdDirDest.Image = CType(resources.GetObject("cmdDirDest.Image"), System.Drawing.Image)
        Me.cmdDirDest.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirDest.Location = New System.Drawing.Point(572, 40)
        Me.cmdDirDest.Name = "cmdDirDest"
        Me.cmdDirDest.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirDest.TabIndex = 0
        '
        'cmdDirTempLocal
        '
        Me.cmdDirTempLocal.Enabled = False
        Me.cmdDirTempLocal.Image = CType(resources.GetObject("cmdDirTempLocal.Image"), System.Drawing.Image)
        Me.cmdDirTempLocal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirTempLocal.Location = New System.Drawing.Point(572, 88)
        Me.cmdDirTempLocal.Name = "cmdDirTempLocal"
        Me.cmdDirTempLocal.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTempLocal.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(360, 20)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Adresár na lokálnom disku pre dočasné ukladanie záloh databázy"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDirDest
        '
        Me.eDirDest.Location = New System.Drawing.Point(40, 40)
        Me.eDirDest.Name = "eDirDest"
        Me.eDirDest.Size = New System.Drawing.Size(526, 20)
        Me.eDirDest.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(360, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Cieľový adresár pre ukladanie záloh databázy"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opZalLoc
        '
        Me.opZalLoc.Checked = True
        Me.opZalLoc.Location = New System.Drawing.Point(31, 3)
        Me.opZalLoc.Name = "opZalLoc"
        Me.opZalLoc.Size = New System.Drawing.Size(313, 24)
        Me.opZalLoc.TabIndex = 0
        Me.opZalLoc.TabStop = True
        Me.opZalLoc.Text = "Zálohovania do adresára na LOKÁLNOM pevnom disku"
        '
        'grZalLoc
        '
        Me.grZalLoc.Controls.Add(Me.eDir)
        Me.grZalLoc.Controls.Add(Me.cmdDir)
        Me.grZalLoc.Controls.Add(Me.Label3)
        Me.grZalLoc.Location = New System.Drawing.Point(8, 8)
        Me.grZalLoc.Name = "grZalLoc"
        Me.grZalLoc.Size = New System.Drawing.Size(625, 72)
        Me.grZalLoc.TabIndex = 0
        Me.grZalLoc.TabStop = False
        Me.grZalLoc.Text = "                             x"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eDB)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.eServer)
        Me.GroupBox2.Controls.Add(Me.lblServer)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(625, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'eDB
        '
        Me.eDB.Location = New System.Drawing.Point(467, 17)
        Me.eDB.Name = "eDB"
        Me.eDB.Size = New System.Drawing.Size(129, 20)
        Me.eDB.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(410, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 20)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Databáza"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eServer
        '
        Me.eServer.Location = New System.Drawing.Point(151, 17)
        Me.eServer.Name = "eServer"
        Me.eServer.Size = New System.Drawing.Size(214, 20)
        Me.eServer.TabIndex = 0
        Me.eServer.Text = ".\sqlexpress"
        '
        'lblServer
        '
        Me.lblServer.Location = New System.Drawing.Point(11, 16)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(160, 20)
        Me.lblServer.TabIndex = 21
        Me.lblServer.Text = "Lokálny databázový server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAutoConf
        '
        Me.AcceptButton = Me.cmdPotvrd
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(738, 541)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdZrus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoConf"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   Nastavenia pre automatické zálohovanie"
        Me.grSQLAut.ResumeLayout(False)
        Me.grSQLAut.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grZalSiet.ResumeLayout(False)
        Me.grZalSiet.PerformLayout()
        Me.grZalLoc.ResumeLayout(False)
        Me.grZalLoc.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
