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
    Friend WithEvents cboZoznamServer As System.Windows.Forms.ComboBox
    Friend WithEvents lblServer As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.grSQLAut = New System.Windows.Forms.GroupBox
        Me.eHeslo = New System.Windows.Forms.TextBox
        Me.eMeno = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.opSQLAut = New System.Windows.Forms.RadioButton
        Me.opWinAut = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboZoznamServer = New System.Windows.Forms.ComboBox
        Me.lblServer = New System.Windows.Forms.Label
        Me.grSQLAut.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grSQLAut
        '
        Me.grSQLAut.Controls.Add(Me.eHeslo)
        Me.grSQLAut.Controls.Add(Me.eMeno)
        Me.grSQLAut.Controls.Add(Me.Label2)
        Me.grSQLAut.Controls.Add(Me.Label1)
        Me.grSQLAut.Location = New System.Drawing.Point(183, 94)
        Me.grSQLAut.Name = "grSQLAut"
        Me.grSQLAut.Size = New System.Drawing.Size(355, 88)
        Me.grSQLAut.TabIndex = 0
        Me.grSQLAut.TabStop = False
        Me.grSQLAut.Text = "Prihlasovacie údaje pre lokálny databázový server"
        '
        'eHeslo
        '
        Me.eHeslo.Location = New System.Drawing.Point(213, 48)
        Me.eHeslo.Name = "eHeslo"
        Me.eHeslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eHeslo.Size = New System.Drawing.Size(112, 20)
        Me.eHeslo.TabIndex = 1
        '
        'eMeno
        '
        Me.eMeno.Location = New System.Drawing.Point(213, 24)
        Me.eMeno.Name = "eMeno"
        Me.eMeno.Size = New System.Drawing.Size(112, 20)
        Me.eMeno.TabIndex = 0
        Me.eMeno.Text = "sa"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(88, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Heslo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(88, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Databázové prihlásenie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(612, 156)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 1
        Me.cmdPotvrd.Text = "&OK"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(612, 188)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 2
        Me.cmdZrus.Text = "   &Zrušiť"
        '
        'opSQLAut
        '
        Me.opSQLAut.Checked = True
        Me.opSQLAut.Location = New System.Drawing.Point(143, 62)
        Me.opSQLAut.Name = "opSQLAut"
        Me.opSQLAut.Size = New System.Drawing.Size(248, 24)
        Me.opSQLAut.TabIndex = 3
        Me.opSQLAut.TabStop = True
        Me.opSQLAut.Text = "SQL Server autentifikácia"
        '
        'opWinAut
        '
        Me.opWinAut.Location = New System.Drawing.Point(143, 190)
        Me.opWinAut.Name = "opWinAut"
        Me.opWinAut.Size = New System.Drawing.Size(248, 24)
        Me.opWinAut.TabIndex = 4
        Me.opWinAut.Text = "Windows NT autentifikácia"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboZoznamServer)
        Me.GroupBox1.Controls.Add(Me.lblServer)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 46)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'cboZoznamServer
        '
        Me.cboZoznamServer.FormattingEnabled = True
        Me.cboZoznamServer.Location = New System.Drawing.Point(172, 15)
        Me.cboZoznamServer.Name = "cboZoznamServer"
        Me.cboZoznamServer.Size = New System.Drawing.Size(324, 21)
        Me.cboZoznamServer.TabIndex = 22
        '
        'lblServer
        '
        Me.lblServer.Location = New System.Drawing.Point(26, 16)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(160, 20)
        Me.lblServer.TabIndex = 21
        Me.lblServer.Text = "Lokálny databázový server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdPotvrd
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(702, 232)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.opWinAut)
        Me.Controls.Add(Me.opSQLAut)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.grSQLAut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grSQLAut.ResumeLayout(False)
        Me.grSQLAut.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
