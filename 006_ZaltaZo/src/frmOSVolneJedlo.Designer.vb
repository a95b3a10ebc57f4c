<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOSVolneJedlo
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
        Me.eCisloJedla = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.eMaxPocet = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmd1 = New ControlLib.CABlikButton2()
        Me.cmd2 = New ControlLib.CABlikButton2()
        Me.cmdC = New ControlLib.CABlikButton2()
        Me.cmd3 = New ControlLib.CABlikButton2()
        Me.cmd0 = New ControlLib.CABlikButton2()
        Me.cmd4 = New ControlLib.CABlikButton2()
        Me.cmd9 = New ControlLib.CABlikButton2()
        Me.cmd5 = New ControlLib.CABlikButton2()
        Me.cmd8 = New ControlLib.CABlikButton2()
        Me.cmd6 = New ControlLib.CABlikButton2()
        Me.cmd7 = New ControlLib.CABlikButton2()
        Me.cmdOK = New ControlLib.CABlikButton2()
        Me.cmdZatvorit = New ControlLib.CABlikButton2()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'eCisloJedla
        '
        Me.eCisloJedla.Font = New System.Drawing.Font("Arial Narrow", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eCisloJedla.Location = New System.Drawing.Point(257, 41)
        Me.eCisloJedla.MaxLength = 3
        Me.eCisloJedla.Name = "eCisloJedla"
        Me.eCisloJedla.Size = New System.Drawing.Size(124, 81)
        Me.eCisloJedla.TabIndex = 1
        Me.eCisloJedla.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(206, 44)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Číslo jedla"
        '
        'eMaxPocet
        '
        Me.eMaxPocet.Font = New System.Drawing.Font("Arial Narrow", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eMaxPocet.Location = New System.Drawing.Point(257, 128)
        Me.eMaxPocet.MaxLength = 3
        Me.eMaxPocet.Name = "eMaxPocet"
        Me.eMaxPocet.Size = New System.Drawing.Size(124, 81)
        Me.eMaxPocet.TabIndex = 2
        Me.eMaxPocet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmd1)
        Me.Panel1.Controls.Add(Me.eMaxPocet)
        Me.Panel1.Controls.Add(Me.cmd2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdC)
        Me.Panel1.Controls.Add(Me.eCisloJedla)
        Me.Panel1.Controls.Add(Me.cmd3)
        Me.Panel1.Controls.Add(Me.cmd0)
        Me.Panel1.Controls.Add(Me.cmd4)
        Me.Panel1.Controls.Add(Me.cmd9)
        Me.Panel1.Controls.Add(Me.cmd5)
        Me.Panel1.Controls.Add(Me.cmd8)
        Me.Panel1.Controls.Add(Me.cmd6)
        Me.Panel1.Controls.Add(Me.cmd7)
        Me.Panel1.Location = New System.Drawing.Point(49, 98)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(771, 413)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(217, 44)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Počet jedál"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(50, 28)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 44)
        Me.lblInfo.TabIndex = 19
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd1.BackColor = System.Drawing.Color.DimGray
        Me.cmd1.farba = 1
        Me.cmd1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd1.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd1.ForeColor = System.Drawing.Color.White
        Me.cmd1.Location = New System.Drawing.Point(419, 23)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(90, 90)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "1"
        Me.cmd1.UseVisualStyleBackColor = False
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd2.BackColor = System.Drawing.Color.DimGray
        Me.cmd2.farba = 1
        Me.cmd2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd2.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd2.ForeColor = System.Drawing.Color.White
        Me.cmd2.Location = New System.Drawing.Point(515, 23)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(90, 90)
        Me.cmd2.TabIndex = 4
        Me.cmd2.Text = "2"
        Me.cmd2.UseVisualStyleBackColor = False
        '
        'cmdC
        '
        Me.cmdC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdC.farba = 1
        Me.cmdC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdC.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdC.ForeColor = System.Drawing.Color.White
        Me.cmdC.Location = New System.Drawing.Point(611, 311)
        Me.cmdC.Name = "cmdC"
        Me.cmdC.Size = New System.Drawing.Size(90, 90)
        Me.cmdC.TabIndex = 13
        Me.cmdC.Text = "<"
        Me.cmdC.UseVisualStyleBackColor = False
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd3.BackColor = System.Drawing.Color.DimGray
        Me.cmd3.farba = 1
        Me.cmd3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd3.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd3.ForeColor = System.Drawing.Color.White
        Me.cmd3.Location = New System.Drawing.Point(611, 23)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(90, 90)
        Me.cmd3.TabIndex = 5
        Me.cmd3.Text = "3"
        Me.cmd3.UseVisualStyleBackColor = False
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd0.BackColor = System.Drawing.Color.DimGray
        Me.cmd0.farba = 1
        Me.cmd0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd0.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd0.ForeColor = System.Drawing.Color.White
        Me.cmd0.Location = New System.Drawing.Point(515, 311)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(90, 90)
        Me.cmd0.TabIndex = 12
        Me.cmd0.Text = "0"
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd4.BackColor = System.Drawing.Color.DimGray
        Me.cmd4.farba = 1
        Me.cmd4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd4.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd4.ForeColor = System.Drawing.Color.White
        Me.cmd4.Location = New System.Drawing.Point(419, 119)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(90, 90)
        Me.cmd4.TabIndex = 6
        Me.cmd4.Text = "4"
        Me.cmd4.UseVisualStyleBackColor = False
        '
        'cmd9
        '
        Me.cmd9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd9.BackColor = System.Drawing.Color.DimGray
        Me.cmd9.farba = 1
        Me.cmd9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd9.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd9.ForeColor = System.Drawing.Color.White
        Me.cmd9.Location = New System.Drawing.Point(611, 215)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(90, 90)
        Me.cmd9.TabIndex = 11
        Me.cmd9.Text = "9"
        Me.cmd9.UseVisualStyleBackColor = False
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd5.BackColor = System.Drawing.Color.DimGray
        Me.cmd5.farba = 1
        Me.cmd5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd5.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd5.ForeColor = System.Drawing.Color.White
        Me.cmd5.Location = New System.Drawing.Point(515, 119)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(90, 90)
        Me.cmd5.TabIndex = 7
        Me.cmd5.Text = "5"
        Me.cmd5.UseVisualStyleBackColor = False
        '
        'cmd8
        '
        Me.cmd8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd8.BackColor = System.Drawing.Color.DimGray
        Me.cmd8.farba = 1
        Me.cmd8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd8.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd8.ForeColor = System.Drawing.Color.White
        Me.cmd8.Location = New System.Drawing.Point(515, 215)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(90, 90)
        Me.cmd8.TabIndex = 10
        Me.cmd8.Text = "8"
        Me.cmd8.UseVisualStyleBackColor = False
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd6.BackColor = System.Drawing.Color.DimGray
        Me.cmd6.farba = 1
        Me.cmd6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd6.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd6.ForeColor = System.Drawing.Color.White
        Me.cmd6.Location = New System.Drawing.Point(611, 119)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(90, 90)
        Me.cmd6.TabIndex = 8
        Me.cmd6.Text = "6"
        Me.cmd6.UseVisualStyleBackColor = False
        '
        'cmd7
        '
        Me.cmd7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd7.BackColor = System.Drawing.Color.DimGray
        Me.cmd7.farba = 1
        Me.cmd7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd7.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmd7.ForeColor = System.Drawing.Color.White
        Me.cmd7.Location = New System.Drawing.Point(419, 215)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(90, 90)
        Me.cmd7.TabIndex = 9
        Me.cmd7.Text = "7"
        Me.cmd7.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdOK.farba = 1
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(613, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(119, 50)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Uložiť"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdZatvorit
        '
        Me.cmdZatvorit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZatvorit.BackColor = System.Drawing.Color.Red
        Me.cmdZatvorit.farba = 1
        Me.cmdZatvorit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZatvorit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZatvorit.Location = New System.Drawing.Point(738, 12)
        Me.cmdZatvorit.Name = "cmdZatvorit"
        Me.cmdZatvorit.Size = New System.Drawing.Size(119, 50)
        Me.cmdZatvorit.TabIndex = 2
        Me.cmdZatvorit.Text = "Zrušiť"
        Me.cmdZatvorit.UseVisualStyleBackColor = False
        '
        'frmOSVolneJedlo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 523)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdZatvorit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOSVolneJedlo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOSVolneJedlo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdZatvorit As CABlikButton2
    Friend WithEvents cmdOK As CABlikButton2
    Friend WithEvents eCisloJedla As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As CABlikButton2
    Friend WithEvents cmd2 As CABlikButton2
    Friend WithEvents cmd3 As CABlikButton2
    Friend WithEvents cmd4 As CABlikButton2
    Friend WithEvents cmd5 As CABlikButton2
    Friend WithEvents cmd6 As CABlikButton2
    Friend WithEvents cmd7 As CABlikButton2
    Friend WithEvents cmd8 As CABlikButton2
    Friend WithEvents cmd9 As CABlikButton2
    Friend WithEvents cmd0 As CABlikButton2
    Friend WithEvents cmdC As CABlikButton2
    Friend WithEvents eMaxPocet As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo As Label
End Class
