Partial Class frmDBZalMail
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eDirTempLocal As System.Windows.Forms.TextBox
    Friend WithEvents fbdDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents cmdMail As System.Windows.Forms.Button
    Friend WithEvents cmdDirTempLocal As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDBZalMail))
        Me.Label5 = New System.Windows.Forms.Label
        Me.eDirTempLocal = New System.Windows.Forms.TextBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.fbdDir = New System.Windows.Forms.FolderBrowserDialog
        Me.chkZip = New System.Windows.Forms.CheckBox
        Me.cmdMail = New System.Windows.Forms.Button
        Me.cmdDirTempLocal = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(360, 20)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Adresár na lokálnom disku pre uloženie zálohy databázy "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDirTempLocal
        '
        Me.eDirTempLocal.Location = New System.Drawing.Point(16, 40)
        Me.eDirTempLocal.Name = "eDirTempLocal"
        Me.eDirTempLocal.ReadOnly = True
        Me.eDirTempLocal.Size = New System.Drawing.Size(568, 20)
        Me.eDirTempLocal.TabIndex = 28
        Me.eDirTempLocal.TabStop = False
        Me.eDirTempLocal.Text = ""
        '
        'dlgOpen
        '
        Me.dlgOpen.DefaultExt = "sql"
        Me.dlgOpen.Title = "Súbor skriptu pre aktualizáciu databázy"
        '
        'fbdDir
        '
        Me.fbdDir.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'chkZip
        '
        Me.chkZip.Location = New System.Drawing.Point(16, 64)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(560, 20)
        Me.chkZip.TabIndex = 35
        Me.chkZip.Text = "Komprimácia zálohy databázy do formátu ZIP"
        '
        'cmdMail
        '
        Me.cmdMail.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdMail.Enabled = False
        Me.cmdMail.Image = CType(resources.GetObject("cmdMail.Image"), System.Drawing.Image)
        Me.cmdMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMail.Location = New System.Drawing.Point(168, 104)
        Me.cmdMail.Name = "cmdMail"
        Me.cmdMail.Size = New System.Drawing.Size(264, 28)
        Me.cmdMail.TabIndex = 38
        Me.cmdMail.Text = "Odoslať zálohu databázy e-mailom"
        '
        'cmdDirTempLocal
        '
        Me.cmdDirTempLocal.Image = CType(resources.GetObject("cmdDirTempLocal.Image"), System.Drawing.Image)
        Me.cmdDirTempLocal.Location = New System.Drawing.Point(592, 40)
        Me.cmdDirTempLocal.Name = "cmdDirTempLocal"
        Me.cmdDirTempLocal.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTempLocal.TabIndex = 39
        '
        'frmDBZalMail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(722, 143)
        Me.Controls.Add(Me.cmdDirTempLocal)
        Me.Controls.Add(Me.eDirTempLocal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdMail)
        Me.Controls.Add(Me.chkZip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDBZalMail"
        Me.Text = "Zálohovanie databázy aplikácie (MS SQL Server 2000)"
        Me.Controls.SetChildIndex(Me.chkZip, 0)
        Me.Controls.SetChildIndex(Me.cmdMail, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.eDirTempLocal, 0)
        Me.Controls.SetChildIndex(Me.cmdDirTempLocal, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
