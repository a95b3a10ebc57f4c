<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParam3Gmodem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParam3Gmodem))
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.txtWriteTimeOut = New System.Windows.Forms.TextBox
        Me.txtReadTimeOut = New System.Windows.Forms.TextBox
        Me.cboParityBits = New System.Windows.Forms.ComboBox
        Me.cboStopBits = New System.Windows.Forms.ComboBox
        Me.cboDataBits = New System.Windows.Forms.ComboBox
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.cboPortName = New System.Windows.Forms.ComboBox
        Me.label7 = New System.Windows.Forms.Label
        Me.label6 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.ChkAktivny = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtSMStext = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdSendSMS = New System.Windows.Forms.Button
        Me.txtTelCislo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.rbReadStoreUnSent = New System.Windows.Forms.RadioButton
        Me.rbReadStoreSent = New System.Windows.Forms.RadioButton
        Me.rbReadUnRead = New System.Windows.Forms.RadioButton
        Me.rbReadAll = New System.Windows.Forms.RadioButton
        Me.btnReadSMS = New System.Windows.Forms.Button
        Me.lvwMessages = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colSentTime = New System.Windows.Forms.ColumnHeader
        Me.colSender = New System.Windows.Forms.ColumnHeader
        Me.colMessage = New System.Windows.Forms.ColumnHeader
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cmdDelRead = New System.Windows.Forms.Button
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(607, 285)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 5
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(607, 253)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 4
        Me.cmdPotvrdit.Text = "O&K"
        '
        'txtWriteTimeOut
        '
        Me.txtWriteTimeOut.Location = New System.Drawing.Point(274, 194)
        Me.txtWriteTimeOut.MaxLength = 5
        Me.txtWriteTimeOut.Name = "txtWriteTimeOut"
        Me.txtWriteTimeOut.Size = New System.Drawing.Size(45, 20)
        Me.txtWriteTimeOut.TabIndex = 27
        Me.txtWriteTimeOut.Text = "300"
        '
        'txtReadTimeOut
        '
        Me.txtReadTimeOut.Location = New System.Drawing.Point(274, 168)
        Me.txtReadTimeOut.MaxLength = 5
        Me.txtReadTimeOut.Name = "txtReadTimeOut"
        Me.txtReadTimeOut.Size = New System.Drawing.Size(45, 20)
        Me.txtReadTimeOut.TabIndex = 26
        Me.txtReadTimeOut.Text = "300"
        '
        'cboParityBits
        '
        Me.cboParityBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParityBits.FormattingEnabled = True
        Me.cboParityBits.Items.AddRange(New Object() {"Even", "Odd", "None"})
        Me.cboParityBits.Location = New System.Drawing.Point(274, 141)
        Me.cboParityBits.Name = "cboParityBits"
        Me.cboParityBits.Size = New System.Drawing.Size(121, 21)
        Me.cboParityBits.TabIndex = 25
        '
        'cboStopBits
        '
        Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(274, 114)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(121, 21)
        Me.cboStopBits.TabIndex = 24
        '
        'cboDataBits
        '
        Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.cboDataBits.Location = New System.Drawing.Point(274, 87)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(121, 21)
        Me.cboDataBits.TabIndex = 23
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Items.AddRange(New Object() {"110", "300", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400", "460800", "921600"})
        Me.cboBaudRate.Location = New System.Drawing.Point(274, 59)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(121, 21)
        Me.cboBaudRate.TabIndex = 22
        '
        'cboPortName
        '
        Me.cboPortName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortName.FormattingEnabled = True
        Me.cboPortName.Location = New System.Drawing.Point(274, 32)
        Me.cboPortName.Name = "cboPortName"
        Me.cboPortName.Size = New System.Drawing.Size(121, 21)
        Me.cboPortName.TabIndex = 21
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(183, 197)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(73, 13)
        Me.label7.TabIndex = 20
        Me.label7.Text = "Write Timeout"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(183, 171)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(74, 13)
        Me.label6.TabIndex = 19
        Me.label6.Text = "Read Timeout"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(183, 144)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(53, 13)
        Me.label5.TabIndex = 18
        Me.label5.Text = "Parity Bits"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(183, 117)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(49, 13)
        Me.label4.TabIndex = 17
        Me.label4.Text = "Stop Bits"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(182, 90)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(50, 13)
        Me.label3.TabIndex = 16
        Me.label3.Text = "Data Bits"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(183, 62)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(58, 13)
        Me.label2.TabIndex = 15
        Me.label2.Text = "Baud Rate"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(183, 36)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(57, 13)
        Me.label1.TabIndex = 14
        Me.label1.Text = "Port Name"
        '
        'ChkAktivny
        '
        Me.ChkAktivny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAktivny.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ChkAktivny.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAktivny.Location = New System.Drawing.Point(185, 222)
        Me.ChkAktivny.Name = "ChkAktivny"
        Me.ChkAktivny.Size = New System.Drawing.Size(103, 20)
        Me.ChkAktivny.TabIndex = 28
        Me.ChkAktivny.Text = "Aktívny"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(584, 300)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cboBaudRate)
        Me.TabPage1.Controls.Add(Me.ChkAktivny)
        Me.TabPage1.Controls.Add(Me.label1)
        Me.TabPage1.Controls.Add(Me.txtWriteTimeOut)
        Me.TabPage1.Controls.Add(Me.label2)
        Me.TabPage1.Controls.Add(Me.txtReadTimeOut)
        Me.TabPage1.Controls.Add(Me.label3)
        Me.TabPage1.Controls.Add(Me.cboParityBits)
        Me.TabPage1.Controls.Add(Me.label4)
        Me.TabPage1.Controls.Add(Me.cboStopBits)
        Me.TabPage1.Controls.Add(Me.label5)
        Me.TabPage1.Controls.Add(Me.cboDataBits)
        Me.TabPage1.Controls.Add(Me.label6)
        Me.TabPage1.Controls.Add(Me.label7)
        Me.TabPage1.Controls.Add(Me.cboPortName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(576, 274)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nastavenie pripojenia"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSMStext)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.cmdSendSMS)
        Me.TabPage2.Controls.Add(Me.txtTelCislo)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(576, 274)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Odoslanie SMS"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtSMStext
        '
        Me.txtSMStext.Location = New System.Drawing.Point(138, 50)
        Me.txtSMStext.MaxLength = 160
        Me.txtSMStext.Multiline = True
        Me.txtSMStext.Name = "txtSMStext"
        Me.txtSMStext.Size = New System.Drawing.Size(365, 73)
        Me.txtSMStext.TabIndex = 36
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(47, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Text SMS"
        '
        'cmdSendSMS
        '
        Me.cmdSendSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSendSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSendSMS.Location = New System.Drawing.Point(269, 148)
        Me.cmdSendSMS.Name = "cmdSendSMS"
        Me.cmdSendSMS.Size = New System.Drawing.Size(123, 28)
        Me.cmdSendSMS.TabIndex = 34
        Me.cmdSendSMS.Text = "Odoslať SMS"
        '
        'txtTelCislo
        '
        Me.txtTelCislo.Location = New System.Drawing.Point(138, 24)
        Me.txtTelCislo.MaxLength = 25
        Me.txtTelCislo.Name = "txtTelCislo"
        Me.txtTelCislo.Size = New System.Drawing.Size(107, 20)
        Me.txtTelCislo.TabIndex = 33
        Me.txtTelCislo.Text = "+"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(47, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Telefónne číslo"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.rbReadStoreUnSent)
        Me.TabPage3.Controls.Add(Me.rbReadStoreSent)
        Me.TabPage3.Controls.Add(Me.rbReadUnRead)
        Me.TabPage3.Controls.Add(Me.rbReadAll)
        Me.TabPage3.Controls.Add(Me.btnReadSMS)
        Me.TabPage3.Controls.Add(Me.lvwMessages)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(576, 274)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Prijaté SMS"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'rbReadStoreUnSent
        '
        Me.rbReadStoreUnSent.AutoSize = True
        Me.rbReadStoreUnSent.Location = New System.Drawing.Point(292, 42)
        Me.rbReadStoreUnSent.Name = "rbReadStoreUnSent"
        Me.rbReadStoreUnSent.Size = New System.Drawing.Size(182, 17)
        Me.rbReadStoreUnSent.TabIndex = 54
        Me.rbReadStoreUnSent.Text = "Zobraziť uložené neposlané SMS"
        Me.rbReadStoreUnSent.UseVisualStyleBackColor = True
        '
        'rbReadStoreSent
        '
        Me.rbReadStoreSent.AutoSize = True
        Me.rbReadStoreSent.Location = New System.Drawing.Point(292, 19)
        Me.rbReadStoreSent.Name = "rbReadStoreSent"
        Me.rbReadStoreSent.Size = New System.Drawing.Size(170, 17)
        Me.rbReadStoreSent.TabIndex = 53
        Me.rbReadStoreSent.Text = "Zobraziť uložené poslané SMS"
        Me.rbReadStoreSent.UseVisualStyleBackColor = True
        '
        'rbReadUnRead
        '
        Me.rbReadUnRead.AutoSize = True
        Me.rbReadUnRead.Location = New System.Drawing.Point(35, 42)
        Me.rbReadUnRead.Name = "rbReadUnRead"
        Me.rbReadUnRead.Size = New System.Drawing.Size(151, 17)
        Me.rbReadUnRead.TabIndex = 52
        Me.rbReadUnRead.Text = "Zobraziť neprečítané SMS"
        Me.rbReadUnRead.UseVisualStyleBackColor = True
        '
        'rbReadAll
        '
        Me.rbReadAll.AutoSize = True
        Me.rbReadAll.Location = New System.Drawing.Point(35, 19)
        Me.rbReadAll.Name = "rbReadAll"
        Me.rbReadAll.Size = New System.Drawing.Size(124, 17)
        Me.rbReadAll.TabIndex = 51
        Me.rbReadAll.Text = "Zobraziť všetky SMS"
        Me.rbReadAll.UseVisualStyleBackColor = True
        '
        'btnReadSMS
        '
        Me.btnReadSMS.Location = New System.Drawing.Point(232, 235)
        Me.btnReadSMS.Name = "btnReadSMS"
        Me.btnReadSMS.Size = New System.Drawing.Size(113, 25)
        Me.btnReadSMS.TabIndex = 50
        Me.btnReadSMS.Text = "Zobraziť SMS"
        Me.btnReadSMS.UseVisualStyleBackColor = True
        '
        'lvwMessages
        '
        Me.lvwMessages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMessages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colSentTime, Me.colSender, Me.colMessage})
        Me.lvwMessages.FullRowSelect = True
        Me.lvwMessages.GridLines = True
        Me.lvwMessages.Location = New System.Drawing.Point(24, 65)
        Me.lvwMessages.MultiSelect = False
        Me.lvwMessages.Name = "lvwMessages"
        Me.lvwMessages.Size = New System.Drawing.Size(529, 164)
        Me.lvwMessages.TabIndex = 49
        Me.lvwMessages.UseCompatibleStateImageBehavior = False
        Me.lvwMessages.View = System.Windows.Forms.View.Details
        '
        'colIndex
        '
        Me.colIndex.Text = "Index"
        Me.colIndex.Width = 43
        '
        'colSentTime
        '
        Me.colSentTime.Text = "Čas"
        Me.colSentTime.Width = 69
        '
        'colSender
        '
        Me.colSender.Text = "Odosielateľ"
        Me.colSender.Width = 122
        '
        'colMessage
        '
        Me.colMessage.Text = "Text správy"
        Me.colMessage.Width = 348
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cmdDelRead)
        Me.TabPage4.Controls.Add(Me.cmdDelAll)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(576, 274)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Odstránenie SMS"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cmdDelRead
        '
        Me.cmdDelRead.Location = New System.Drawing.Point(295, 125)
        Me.cmdDelRead.Name = "cmdDelRead"
        Me.cmdDelRead.Size = New System.Drawing.Size(187, 25)
        Me.cmdDelRead.TabIndex = 56
        Me.cmdDelRead.Text = "Odstrániť prečítané SMS"
        Me.cmdDelRead.UseVisualStyleBackColor = True
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Location = New System.Drawing.Point(94, 125)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(187, 25)
        Me.cmdDelAll.TabIndex = 55
        Me.cmdDelAll.Text = "Odstrániť všetky SMS"
        Me.cmdDelAll.UseVisualStyleBackColor = True
        '
        'frmParam3Gmodem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 325)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParam3Gmodem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "USB 3G modem"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Private WithEvents txtWriteTimeOut As System.Windows.Forms.TextBox
    Private WithEvents txtReadTimeOut As System.Windows.Forms.TextBox
    Private WithEvents cboParityBits As System.Windows.Forms.ComboBox
    Private WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Private WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Private WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Private WithEvents cboPortName As System.Windows.Forms.ComboBox
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents ChkAktivny As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents txtSMStext As System.Windows.Forms.TextBox
    Private WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSendSMS As System.Windows.Forms.Button
    Private WithEvents txtTelCislo As System.Windows.Forms.TextBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents rbReadStoreUnSent As System.Windows.Forms.RadioButton
    Private WithEvents rbReadStoreSent As System.Windows.Forms.RadioButton
    Private WithEvents rbReadUnRead As System.Windows.Forms.RadioButton
    Private WithEvents rbReadAll As System.Windows.Forms.RadioButton
    Private WithEvents btnReadSMS As System.Windows.Forms.Button
    Private WithEvents lvwMessages As System.Windows.Forms.ListView
    Private WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Private WithEvents colSentTime As System.Windows.Forms.ColumnHeader
    Private WithEvents colSender As System.Windows.Forms.ColumnHeader
    Private WithEvents colMessage As System.Windows.Forms.ColumnHeader
    Private WithEvents cmdDelRead As System.Windows.Forms.Button
    Private WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
End Class
