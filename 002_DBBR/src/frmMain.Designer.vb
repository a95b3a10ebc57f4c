Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opBackup As System.Windows.Forms.RadioButton
    Friend WithEvents opRestore As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grNew As System.Windows.Forms.GroupBox
    Friend WithEvents grUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eFileRestore As System.Windows.Forms.TextBox
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents cmdFileRestore As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDatabazy As System.Windows.Forms.ComboBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuAutZal As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opZalSiet As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDirTempLocal As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eDirTempLocal As System.Windows.Forms.TextBox
    Friend WithEvents opZalLoc As System.Windows.Forms.RadioButton
    Friend WithEvents grZalLoc As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdFileBackupNET As System.Windows.Forms.Button
    Friend WithEvents eFileBackupNET As System.Windows.Forms.TextBox
    Friend WithEvents eFileBackupLOC As System.Windows.Forms.TextBox
    Friend WithEvents cmdFileBackupLOC As System.Windows.Forms.Button
    Friend WithEvents grZalNet As System.Windows.Forms.GroupBox
    Friend WithEvents OpZalObnovaX As System.Windows.Forms.RadioButton
    Friend WithEvents grZalObnX As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDirTempLocalX As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eDirTempLocalX As System.Windows.Forms.TextBox
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents cboDeleteDest As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMain = New System.Windows.Forms.Label()
        Me.opBackup = New System.Windows.Forms.RadioButton()
        Me.grNew = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkZip = New System.Windows.Forms.CheckBox()
        Me.OpZalObnovaX = New System.Windows.Forms.RadioButton()
        Me.opZalSiet = New System.Windows.Forms.RadioButton()
        Me.grZalNet = New System.Windows.Forms.GroupBox()
        Me.cmdFileBackupNET = New System.Windows.Forms.Button()
        Me.cmdDirTempLocal = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.eFileBackupNET = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.eDirTempLocal = New System.Windows.Forms.TextBox()
        Me.grZalObnX = New System.Windows.Forms.GroupBox()
        Me.cmdDirTempLocalX = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eDirTempLocalX = New System.Windows.Forms.TextBox()
        Me.cboDeleteDest = New System.Windows.Forms.ComboBox()
        Me.opZalLoc = New System.Windows.Forms.RadioButton()
        Me.grZalLoc = New System.Windows.Forms.GroupBox()
        Me.eFileBackupLOC = New System.Windows.Forms.TextBox()
        Me.cmdFileBackupLOC = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboDatabazy = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.opRestore = New System.Windows.Forms.RadioButton()
        Me.grUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdFileRestore = New System.Windows.Forms.Button()
        Me.eFileRestore = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuAutZal = New System.Windows.Forms.MenuItem()
        Me.Panel1.SuspendLayout()
        Me.grNew.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grZalNet.SuspendLayout()
        Me.grZalObnX.SuspendLayout()
        Me.grZalLoc.SuspendLayout()
        Me.grUpdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblMain)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(766, 47)
        Me.Panel1.TabIndex = 0
        '
        'lblMain
        '
        Me.lblMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMain.Location = New System.Drawing.Point(24, 8)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(718, 32)
        Me.lblMain.TabIndex = 0
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opBackup
        '
        Me.opBackup.Checked = True
        Me.opBackup.Location = New System.Drawing.Point(38, 61)
        Me.opBackup.Name = "opBackup"
        Me.opBackup.Size = New System.Drawing.Size(154, 24)
        Me.opBackup.TabIndex = 0
        Me.opBackup.TabStop = True
        Me.opBackup.Text = "Zálohovanie databázy"
        '
        'grNew
        '
        Me.grNew.Controls.Add(Me.Panel2)
        Me.grNew.Controls.Add(Me.cboDatabazy)
        Me.grNew.Controls.Add(Me.Label1)
        Me.grNew.Location = New System.Drawing.Point(16, 64)
        Me.grNew.Name = "grNew"
        Me.grNew.Size = New System.Drawing.Size(641, 481)
        Me.grNew.TabIndex = 1
        Me.grNew.TabStop = False
        Me.grNew.Text = "       x"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkZip)
        Me.Panel2.Controls.Add(Me.OpZalObnovaX)
        Me.Panel2.Controls.Add(Me.opZalSiet)
        Me.Panel2.Controls.Add(Me.grZalNet)
        Me.Panel2.Controls.Add(Me.grZalObnX)
        Me.Panel2.Controls.Add(Me.cboDeleteDest)
        Me.Panel2.Controls.Add(Me.opZalLoc)
        Me.Panel2.Controls.Add(Me.grZalLoc)
        Me.Panel2.Location = New System.Drawing.Point(11, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(619, 402)
        Me.Panel2.TabIndex = 1
        '
        'chkZip
        '
        Me.chkZip.AutoSize = True
        Me.chkZip.Location = New System.Drawing.Point(8, 246)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(336, 17)
        Me.chkZip.TabIndex = 35
        Me.chkZip.Text = "Komprimovať súbor so zálohou a odstrániť nekomprimovaný súbor"
        Me.chkZip.UseVisualStyleBackColor = True
        '
        'OpZalObnovaX
        '
        Me.OpZalObnovaX.Location = New System.Drawing.Point(31, 301)
        Me.OpZalObnovaX.Name = "OpZalObnovaX"
        Me.OpZalObnovaX.Size = New System.Drawing.Size(426, 24)
        Me.OpZalObnovaX.TabIndex = 33
        Me.OpZalObnovaX.Text = "Vytvorenie zálohy a obnova pod iným názvom s odstránením osobných údajov"
        '
        'opZalSiet
        '
        Me.opZalSiet.Location = New System.Drawing.Point(31, 90)
        Me.opZalSiet.Name = "opZalSiet"
        Me.opZalSiet.Size = New System.Drawing.Size(273, 24)
        Me.opZalSiet.TabIndex = 1
        Me.opZalSiet.Text = "Zálohovania do adresára na SIEŤOVOM disku"
        '
        'grZalNet
        '
        Me.grZalNet.Controls.Add(Me.cmdFileBackupNET)
        Me.grZalNet.Controls.Add(Me.cmdDirTempLocal)
        Me.grZalNet.Controls.Add(Me.Label5)
        Me.grZalNet.Controls.Add(Me.eFileBackupNET)
        Me.grZalNet.Controls.Add(Me.Label4)
        Me.grZalNet.Controls.Add(Me.eDirTempLocal)
        Me.grZalNet.Location = New System.Drawing.Point(8, 96)
        Me.grZalNet.Name = "grZalNet"
        Me.grZalNet.Size = New System.Drawing.Size(608, 120)
        Me.grZalNet.TabIndex = 3
        Me.grZalNet.TabStop = False
        Me.grZalNet.Text = "                                 x"
        '
        'cmdFileBackupNET
        '
        Me.cmdFileBackupNET.Image = CType(resources.GetObject("cmdFileBackupNET.Image"), System.Drawing.Image)
        Me.cmdFileBackupNET.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFileBackupNET.Location = New System.Drawing.Point(554, 40)
        Me.cmdFileBackupNET.Name = "cmdFileBackupNET"
        Me.cmdFileBackupNET.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileBackupNET.TabIndex = 0
        '
        'cmdDirTempLocal
        '
        Me.cmdDirTempLocal.Image = CType(resources.GetObject("cmdDirTempLocal.Image"), System.Drawing.Image)
        Me.cmdDirTempLocal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirTempLocal.Location = New System.Drawing.Point(554, 87)
        Me.cmdDirTempLocal.Name = "cmdDirTempLocal"
        Me.cmdDirTempLocal.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTempLocal.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(360, 20)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Adresár na lokálnom disku pre dočasné ukladanie záloh databázy"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eFileBackupNET
        '
        Me.eFileBackupNET.Location = New System.Drawing.Point(40, 40)
        Me.eFileBackupNET.Name = "eFileBackupNET"
        Me.eFileBackupNET.Size = New System.Drawing.Size(508, 20)
        Me.eFileBackupNET.TabIndex = 25
        Me.eFileBackupNET.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(360, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Súbor pre vytvorenie zálohy databázy"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDirTempLocal
        '
        Me.eDirTempLocal.Location = New System.Drawing.Point(40, 88)
        Me.eDirTempLocal.Name = "eDirTempLocal"
        Me.eDirTempLocal.ReadOnly = True
        Me.eDirTempLocal.Size = New System.Drawing.Size(508, 20)
        Me.eDirTempLocal.TabIndex = 28
        Me.eDirTempLocal.TabStop = False
        '
        'grZalObnX
        '
        Me.grZalObnX.Controls.Add(Me.cmdDirTempLocalX)
        Me.grZalObnX.Controls.Add(Me.Label2)
        Me.grZalObnX.Controls.Add(Me.eDirTempLocalX)
        Me.grZalObnX.Location = New System.Drawing.Point(8, 307)
        Me.grZalObnX.Name = "grZalObnX"
        Me.grZalObnX.Size = New System.Drawing.Size(608, 88)
        Me.grZalObnX.TabIndex = 34
        Me.grZalObnX.TabStop = False
        Me.grZalObnX.Text = "                                 x"
        '
        'cmdDirTempLocalX
        '
        Me.cmdDirTempLocalX.Image = CType(resources.GetObject("cmdDirTempLocalX.Image"), System.Drawing.Image)
        Me.cmdDirTempLocalX.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDirTempLocalX.Location = New System.Drawing.Point(554, 44)
        Me.cmdDirTempLocalX.Name = "cmdDirTempLocalX"
        Me.cmdDirTempLocalX.Size = New System.Drawing.Size(24, 20)
        Me.cmdDirTempLocalX.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Adresár na lokálnom disku pre dočasné uloženie zálohy databázy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDirTempLocalX
        '
        Me.eDirTempLocalX.Location = New System.Drawing.Point(40, 44)
        Me.eDirTempLocalX.Name = "eDirTempLocalX"
        Me.eDirTempLocalX.ReadOnly = True
        Me.eDirTempLocalX.Size = New System.Drawing.Size(508, 20)
        Me.eDirTempLocalX.TabIndex = 28
        Me.eDirTempLocalX.TabStop = False
        '
        'cboDeleteDest
        '
        Me.cboDeleteDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeleteDest.Location = New System.Drawing.Point(8, 219)
        Me.cboDeleteDest.Name = "cboDeleteDest"
        Me.cboDeleteDest.Size = New System.Drawing.Size(608, 21)
        Me.cboDeleteDest.TabIndex = 32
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
        Me.grZalLoc.Controls.Add(Me.eFileBackupLOC)
        Me.grZalLoc.Controls.Add(Me.cmdFileBackupLOC)
        Me.grZalLoc.Controls.Add(Me.Label6)
        Me.grZalLoc.Location = New System.Drawing.Point(8, 8)
        Me.grZalLoc.Name = "grZalLoc"
        Me.grZalLoc.Size = New System.Drawing.Size(608, 72)
        Me.grZalLoc.TabIndex = 2
        Me.grZalLoc.TabStop = False
        Me.grZalLoc.Text = "                             x"
        '
        'eFileBackupLOC
        '
        Me.eFileBackupLOC.Location = New System.Drawing.Point(40, 40)
        Me.eFileBackupLOC.Name = "eFileBackupLOC"
        Me.eFileBackupLOC.ReadOnly = True
        Me.eFileBackupLOC.Size = New System.Drawing.Size(508, 20)
        Me.eFileBackupLOC.TabIndex = 1
        Me.eFileBackupLOC.TabStop = False
        '
        'cmdFileBackupLOC
        '
        Me.cmdFileBackupLOC.Image = CType(resources.GetObject("cmdFileBackupLOC.Image"), System.Drawing.Image)
        Me.cmdFileBackupLOC.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFileBackupLOC.Location = New System.Drawing.Point(554, 39)
        Me.cmdFileBackupLOC.Name = "cmdFileBackupLOC"
        Me.cmdFileBackupLOC.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileBackupLOC.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(352, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Súbor pre vytvorenie zálohy databázy"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDatabazy
        '
        Me.cboDatabazy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatabazy.Location = New System.Drawing.Point(75, 24)
        Me.cboDatabazy.Name = "cboDatabazy"
        Me.cboDatabazy.Size = New System.Drawing.Size(240, 21)
        Me.cboDatabazy.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Databáza"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opRestore
        '
        Me.opRestore.Location = New System.Drawing.Point(40, 568)
        Me.opRestore.Name = "opRestore"
        Me.opRestore.Size = New System.Drawing.Size(136, 24)
        Me.opRestore.TabIndex = 2
        Me.opRestore.Text = "Obnova databázy"
        '
        'grUpdate
        '
        Me.grUpdate.Controls.Add(Me.cmdFileRestore)
        Me.grUpdate.Controls.Add(Me.eFileRestore)
        Me.grUpdate.Controls.Add(Me.Label3)
        Me.grUpdate.Enabled = False
        Me.grUpdate.Location = New System.Drawing.Point(16, 573)
        Me.grUpdate.Name = "grUpdate"
        Me.grUpdate.Size = New System.Drawing.Size(641, 64)
        Me.grUpdate.TabIndex = 3
        Me.grUpdate.TabStop = False
        Me.grUpdate.Text = "       x"
        '
        'cmdFileRestore
        '
        Me.cmdFileRestore.Image = CType(resources.GetObject("cmdFileRestore.Image"), System.Drawing.Image)
        Me.cmdFileRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFileRestore.Location = New System.Drawing.Point(603, 24)
        Me.cmdFileRestore.Name = "cmdFileRestore"
        Me.cmdFileRestore.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileRestore.TabIndex = 0
        '
        'eFileRestore
        '
        Me.eFileRestore.Location = New System.Drawing.Point(184, 24)
        Me.eFileRestore.Name = "eFileRestore"
        Me.eFileRestore.ReadOnly = True
        Me.eFileRestore.Size = New System.Drawing.Size(413, 20)
        Me.eFileRestore.TabIndex = 0
        Me.eFileRestore.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Súbor so zálohou databázy"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgOpen
        '
        Me.dlgOpen.Title = "Súbor skriptu pre aktualizáciu databázy"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(671, 578)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 4
        Me.cmdPotvrd.Text = "&OK"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(671, 610)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 5
        Me.cmdZrus.Text = "   &Zrušiť"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutZal})
        '
        'mnuAutZal
        '
        Me.mnuAutZal.Index = 0
        Me.mnuAutZal.Text = "Nastavenia pre automatické zálohovanie"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 653)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.opRestore)
        Me.Controls.Add(Me.grUpdate)
        Me.Controls.Add(Me.opBackup)
        Me.Controls.Add(Me.grNew)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   ---"
        Me.Panel1.ResumeLayout(False)
        Me.grNew.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grZalNet.ResumeLayout(False)
        Me.grZalNet.PerformLayout()
        Me.grZalObnX.ResumeLayout(False)
        Me.grZalObnX.PerformLayout()
        Me.grZalLoc.ResumeLayout(False)
        Me.grZalLoc.PerformLayout()
        Me.grUpdate.ResumeLayout(False)
        Me.grUpdate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
