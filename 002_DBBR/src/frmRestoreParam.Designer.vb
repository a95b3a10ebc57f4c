<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRestoreParam
    Inherits System.Windows.Forms.Form

    'Form je prepisujúci dispose na vyčistenie zoznamu komponentov.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Nevyhnutné pre Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Poznámka: nasledujúca procedúra je nevyhnutná pre Windows Form Designer
    'Môže sa upravovať pomocou Windows Form Designer.  
    'Neupravovajte ju v editore zdrojového kódu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestoreParam))
        Me.cmdDataDir = New System.Windows.Forms.Button()
        Me.eDataDir = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.eDBname = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkVytvoritConn = New System.Windows.Forms.CheckBox()
        Me.eLoginUser = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eLoginPWD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdDataDir
        '
        Me.cmdDataDir.Image = CType(resources.GetObject("cmdDataDir.Image"), System.Drawing.Image)
        Me.cmdDataDir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDataDir.Location = New System.Drawing.Point(534, 62)
        Me.cmdDataDir.Name = "cmdDataDir"
        Me.cmdDataDir.Size = New System.Drawing.Size(24, 20)
        Me.cmdDataDir.TabIndex = 5
        '
        'eDataDir
        '
        Me.eDataDir.Location = New System.Drawing.Point(190, 62)
        Me.eDataDir.Name = "eDataDir"
        Me.eDataDir.ReadOnly = True
        Me.eDataDir.Size = New System.Drawing.Size(336, 20)
        Me.eDataDir.TabIndex = 4
        Me.eDataDir.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(22, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Adresár súborov databázy"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(584, 133)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 7
        Me.cmdPotvrd.Text = "&OK"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(584, 165)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 8
        Me.cmdZrus.Text = "   &Zrušiť"
        '
        'eDBname
        '
        Me.eDBname.Location = New System.Drawing.Point(190, 36)
        Me.eDBname.MaxLength = 20
        Me.eDBname.Name = "eDBname"
        Me.eDBname.Size = New System.Drawing.Size(175, 20)
        Me.eDBname.TabIndex = 9
        Me.eDBname.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(22, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Obnova pod názvom"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVytvoritConn
        '
        Me.chkVytvoritConn.AutoSize = True
        Me.chkVytvoritConn.Checked = True
        Me.chkVytvoritConn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVytvoritConn.Location = New System.Drawing.Point(25, 106)
        Me.chkVytvoritConn.Name = "chkVytvoritConn"
        Me.chkVytvoritConn.Size = New System.Drawing.Size(223, 17)
        Me.chkVytvoritConn.TabIndex = 11
        Me.chkVytvoritConn.Text = "Vytvoriť prihlásenie pre SQL autentifikáciu"
        Me.chkVytvoritConn.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkVytvoritConn.UseVisualStyleBackColor = True
        '
        'eLoginUser
        '
        Me.eLoginUser.Location = New System.Drawing.Point(190, 127)
        Me.eLoginUser.MaxLength = 30
        Me.eLoginUser.Name = "eLoginUser"
        Me.eLoginUser.Size = New System.Drawing.Size(118, 20)
        Me.eLoginUser.TabIndex = 12
        Me.eLoginUser.TabStop = False
        Me.eLoginUser.Text = "dbuser"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(102, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Login a User"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eLoginPWD
        '
        Me.eLoginPWD.Location = New System.Drawing.Point(190, 152)
        Me.eLoginPWD.MaxLength = 30
        Me.eLoginPWD.Name = "eLoginPWD"
        Me.eLoginPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.eLoginPWD.Size = New System.Drawing.Size(118, 20)
        Me.eLoginPWD.TabIndex = 14
        Me.eLoginPWD.TabStop = False
        Me.eLoginPWD.Text = "PASSWORD"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(102, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Heslo"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmRestoreParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 209)
        Me.Controls.Add(Me.eLoginPWD)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.eLoginUser)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkVytvoritConn)
        Me.Controls.Add(Me.eDBname)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdDataDir)
        Me.Controls.Add(Me.eDataDir)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRestoreParam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Obnova databázy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDataDir As System.Windows.Forms.Button
    Friend WithEvents eDataDir As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents eDBname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkVytvoritConn As System.Windows.Forms.CheckBox
    Friend WithEvents eLoginUser As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eLoginPWD As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
