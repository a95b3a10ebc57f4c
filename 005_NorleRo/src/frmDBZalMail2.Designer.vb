<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBZalMail2
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eDirTempLocal As System.Windows.Forms.TextBox
    Friend WithEvents fbdDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDirTempLocal As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBZalMail2))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eDirTempLocal = New System.Windows.Forms.TextBox()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.fbdDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.chkZip = New System.Windows.Forms.CheckBox()
        Me.cmdDirTempLocal = New System.Windows.Forms.Button()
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
        Me.chkZip.Text = "Komprimácia zálohy databázy do formátu ZIP a odstránenie pôvodného BAK súboru"
        '
        'cmdDirTempLocal
        '
        Me.cmdDirTempLocal.Image = CType(resources.GetObject("cmdDirTempLocal.Image"), System.Drawing.Image)
        Me.cmdDirTempLocal.Location = New System.Drawing.Point(592, 40)
        Me.cmdDirTempLocal.Name = "cmdDirTempLocal"
        Me.cmdDirTempLocal.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTempLocal.TabIndex = 39
        '
        'frmDBZalMail2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(722, 116)
        Me.Controls.Add(Me.cmdDirTempLocal)
        Me.Controls.Add(Me.eDirTempLocal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkZip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDBZalMail2"
        Me.Text = "Zálohovanie databázy aplikácie (MS SQL Server 2005 - 2014)"
        Me.Controls.SetChildIndex(Me.chkZip, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.eDirTempLocal, 0)
        Me.Controls.SetChildIndex(Me.cmdDirTempLocal, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
