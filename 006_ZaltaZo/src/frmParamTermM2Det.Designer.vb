<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermM2Det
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

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents eClock As System.Windows.Forms.TextBox
    Friend WithEvents lblClock As System.Windows.Forms.Label
    Friend WithEvents lblPep As System.Windows.Forms.Label
    Friend WithEvents cmdPep As System.Windows.Forms.Button
    Friend WithEvents eRychlost As System.Windows.Forms.TextBox
    Friend WithEvents lblRychlost As System.Windows.Forms.Label
    Friend WithEvents lblTypPrip As System.Windows.Forms.Label
    Friend WithEvents opSP As System.Windows.Forms.RadioButton
    Friend WithEvents ePort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents eIPadresa As System.Windows.Forms.TextBox
    Friend WithEvents lblIPadresa As System.Windows.Forms.Label
    Friend WithEvents ChkAktivny As System.Windows.Forms.CheckBox
    Friend WithEvents ePopis As System.Windows.Forms.TextBox
    Friend WithEvents lblPopis As System.Windows.Forms.Label
    Friend WithEvents opIP As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPathSablony As System.Windows.Forms.Label
    Friend WithEvents eACCESS As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdTestPing As System.Windows.Forms.Button
    Friend WithEvents eAdr As System.Windows.Forms.TextBox
    Friend WithEvents eIntClock As System.Windows.Forms.TextBox
    Friend WithEvents lblIntClock As System.Windows.Forms.Label
    Friend WithEvents lblDOTi As System.Windows.Forms.Label
    Friend WithEvents eDOT As System.Windows.Forms.TextBox
    Friend WithEvents lblDOT As System.Windows.Forms.Label
    Friend WithEvents lblAccess As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamTermM2Det))
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.eClock = New System.Windows.Forms.TextBox()
        Me.lblClock = New System.Windows.Forms.Label()
        Me.eAdr = New System.Windows.Forms.TextBox()
        Me.lblPep = New System.Windows.Forms.Label()
        Me.cmdPep = New System.Windows.Forms.Button()
        Me.eRychlost = New System.Windows.Forms.TextBox()
        Me.lblRychlost = New System.Windows.Forms.Label()
        Me.lblTypPrip = New System.Windows.Forms.Label()
        Me.opSP = New System.Windows.Forms.RadioButton()
        Me.opIP = New System.Windows.Forms.RadioButton()
        Me.ePort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.eIPadresa = New System.Windows.Forms.TextBox()
        Me.lblIPadresa = New System.Windows.Forms.Label()
        Me.ChkAktivny = New System.Windows.Forms.CheckBox()
        Me.ePopis = New System.Windows.Forms.TextBox()
        Me.lblPopis = New System.Windows.Forms.Label()
        Me.eACCESS = New System.Windows.Forms.TextBox()
        Me.lblAccess = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPathSablony = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdTestPing = New System.Windows.Forms.Button()
        Me.eIntClock = New System.Windows.Forms.TextBox()
        Me.lblIntClock = New System.Windows.Forms.Label()
        Me.lblDOTi = New System.Windows.Forms.Label()
        Me.eDOT = New System.Windows.Forms.TextBox()
        Me.lblDOT = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(615, 354)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 13
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(615, 322)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 12
        Me.cmdPotvrdit.Text = "O&K"
        '
        'eClock
        '
        Me.eClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eClock.Location = New System.Drawing.Point(152, 16)
        Me.eClock.MaxLength = 3
        Me.eClock.Name = "eClock"
        Me.eClock.Size = New System.Drawing.Size(32, 21)
        Me.eClock.TabIndex = 0
        '
        'lblClock
        '
        Me.lblClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblClock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblClock.Location = New System.Drawing.Point(16, 16)
        Me.lblClock.Name = "lblClock"
        Me.lblClock.Size = New System.Drawing.Size(112, 20)
        Me.lblClock.TabIndex = 36
        Me.lblClock.Text = "Clock"
        Me.lblClock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eAdr
        '
        Me.eAdr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eAdr.Location = New System.Drawing.Point(152, 40)
        Me.eAdr.MaxLength = 13
        Me.eAdr.Name = "eAdr"
        Me.eAdr.Size = New System.Drawing.Size(152, 21)
        Me.eAdr.TabIndex = 1
        '
        'lblPep
        '
        Me.lblPep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPep.Location = New System.Drawing.Point(16, 40)
        Me.lblPep.Name = "lblPep"
        Me.lblPep.Size = New System.Drawing.Size(144, 20)
        Me.lblPep.TabIndex = 38
        Me.lblPep.Text = "Konfiguračný adresár"
        Me.lblPep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPep
        '
        Me.cmdPep.Image = CType(resources.GetObject("cmdPep.Image"), System.Drawing.Image)
        Me.cmdPep.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPep.Location = New System.Drawing.Point(312, 40)
        Me.cmdPep.Name = "cmdPep"
        Me.cmdPep.Size = New System.Drawing.Size(24, 20)
        Me.cmdPep.TabIndex = 2
        '
        'eRychlost
        '
        Me.eRychlost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eRychlost.Location = New System.Drawing.Point(152, 88)
        Me.eRychlost.MaxLength = 5
        Me.eRychlost.Name = "eRychlost"
        Me.eRychlost.Size = New System.Drawing.Size(48, 21)
        Me.eRychlost.TabIndex = 5
        '
        'lblRychlost
        '
        Me.lblRychlost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRychlost.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRychlost.Location = New System.Drawing.Point(16, 88)
        Me.lblRychlost.Name = "lblRychlost"
        Me.lblRychlost.Size = New System.Drawing.Size(112, 20)
        Me.lblRychlost.TabIndex = 42
        Me.lblRychlost.Text = "Rýchlosť"
        Me.lblRychlost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTypPrip
        '
        Me.lblTypPrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTypPrip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTypPrip.Location = New System.Drawing.Point(16, 64)
        Me.lblTypPrip.Name = "lblTypPrip"
        Me.lblTypPrip.Size = New System.Drawing.Size(112, 20)
        Me.lblTypPrip.TabIndex = 43
        Me.lblTypPrip.Text = "Typ pripojenia"
        Me.lblTypPrip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opSP
        '
        Me.opSP.Checked = True
        Me.opSP.Location = New System.Drawing.Point(152, 64)
        Me.opSP.Name = "opSP"
        Me.opSP.Size = New System.Drawing.Size(104, 24)
        Me.opSP.TabIndex = 3
        Me.opSP.TabStop = True
        Me.opSP.Text = "Sériový port"
        '
        'opIP
        '
        Me.opIP.Location = New System.Drawing.Point(256, 64)
        Me.opIP.Name = "opIP"
        Me.opIP.Size = New System.Drawing.Size(128, 24)
        Me.opIP.TabIndex = 4
        Me.opIP.Text = "TCP/IP prevodník"
        '
        'ePort
        '
        Me.ePort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePort.Location = New System.Drawing.Point(152, 112)
        Me.ePort.MaxLength = 4
        Me.ePort.Name = "ePort"
        Me.ePort.Size = New System.Drawing.Size(48, 21)
        Me.ePort.TabIndex = 6
        '
        'lblPort
        '
        Me.lblPort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPort.Location = New System.Drawing.Point(16, 112)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(112, 20)
        Me.lblPort.TabIndex = 47
        Me.lblPort.Text = "Port"
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eIPadresa
        '
        Me.eIPadresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eIPadresa.Location = New System.Drawing.Point(152, 136)
        Me.eIPadresa.MaxLength = 20
        Me.eIPadresa.Name = "eIPadresa"
        Me.eIPadresa.Size = New System.Drawing.Size(184, 21)
        Me.eIPadresa.TabIndex = 7
        Me.eIPadresa.Visible = False
        '
        'lblIPadresa
        '
        Me.lblIPadresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIPadresa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIPadresa.Location = New System.Drawing.Point(16, 136)
        Me.lblIPadresa.Name = "lblIPadresa"
        Me.lblIPadresa.Size = New System.Drawing.Size(112, 20)
        Me.lblIPadresa.TabIndex = 49
        Me.lblIPadresa.Text = "IP adresa"
        Me.lblIPadresa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIPadresa.Visible = False
        '
        'ChkAktivny
        '
        Me.ChkAktivny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAktivny.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ChkAktivny.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAktivny.Location = New System.Drawing.Point(19, 226)
        Me.ChkAktivny.Name = "ChkAktivny"
        Me.ChkAktivny.Size = New System.Drawing.Size(152, 20)
        Me.ChkAktivny.TabIndex = 8
        Me.ChkAktivny.Text = "Aktívny"
        '
        'ePopis
        '
        Me.ePopis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePopis.Location = New System.Drawing.Point(155, 266)
        Me.ePopis.MaxLength = 200
        Me.ePopis.Name = "ePopis"
        Me.ePopis.Size = New System.Drawing.Size(432, 21)
        Me.ePopis.TabIndex = 11
        '
        'lblPopis
        '
        Me.lblPopis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPopis.Location = New System.Drawing.Point(19, 266)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(112, 20)
        Me.lblPopis.TabIndex = 52
        Me.lblPopis.Text = "Popis terminálu"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eACCESS
        '
        Me.eACCESS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eACCESS.Location = New System.Drawing.Point(152, 160)
        Me.eACCESS.MaxLength = 100
        Me.eACCESS.Name = "eACCESS"
        Me.eACCESS.Size = New System.Drawing.Size(312, 21)
        Me.eACCESS.TabIndex = 9
        '
        'lblAccess
        '
        Me.lblAccess.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccess.Location = New System.Drawing.Point(16, 160)
        Me.lblAccess.Name = "lblAccess"
        Me.lblAccess.Size = New System.Drawing.Size(128, 20)
        Me.lblAccess.TabIndex = 54
        Me.lblAccess.Text = "Terminály ACCESS"
        Me.lblAccess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPathSablony)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 302)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 80)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Upozornenie"
        '
        'lblPathSablony
        '
        Me.lblPathSablony.Location = New System.Drawing.Point(8, 48)
        Me.lblPathSablony.Name = "lblPathSablony"
        Me.lblPathSablony.Size = New System.Drawing.Size(544, 16)
        Me.lblPathSablony.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(544, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Šablóny súborov, z ktorých sa generujú príkazové .cmd súbory, sú uložené v adresá" & _
    "ri:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(472, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 20)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "(zoznam oddelený čiarkami)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdTestPing
        '
        Me.cmdTestPing.Image = CType(resources.GetObject("cmdTestPing.Image"), System.Drawing.Image)
        Me.cmdTestPing.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestPing.Location = New System.Drawing.Point(344, 136)
        Me.cmdTestPing.Name = "cmdTestPing"
        Me.cmdTestPing.Size = New System.Drawing.Size(184, 21)
        Me.cmdTestPing.TabIndex = 57
        Me.cmdTestPing.Text = "Test komunikácie  (PING)"
        Me.cmdTestPing.Visible = False
        '
        'eIntClock
        '
        Me.eIntClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eIntClock.Location = New System.Drawing.Point(488, 15)
        Me.eIntClock.MaxLength = 4
        Me.eIntClock.Name = "eIntClock"
        Me.eIntClock.Size = New System.Drawing.Size(40, 21)
        Me.eIntClock.TabIndex = 58
        '
        'lblIntClock
        '
        Me.lblIntClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIntClock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIntClock.Location = New System.Drawing.Point(344, 15)
        Me.lblIntClock.Name = "lblIntClock"
        Me.lblIntClock.Size = New System.Drawing.Size(152, 20)
        Me.lblIntClock.TabIndex = 59
        Me.lblIntClock.Text = "Interné čislo terminálu"
        Me.lblIntClock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDOTi
        '
        Me.lblDOTi.Location = New System.Drawing.Point(472, 187)
        Me.lblDOTi.Name = "lblDOTi"
        Me.lblDOTi.Size = New System.Drawing.Size(218, 20)
        Me.lblDOTi.TabIndex = 62
        Me.lblDOTi.Text = "(zoznam oddelený čiarkami, v sekundách)"
        Me.lblDOTi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDOTi.Visible = False
        '
        'eDOT
        '
        Me.eDOT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eDOT.Location = New System.Drawing.Point(152, 187)
        Me.eDOT.MaxLength = 100
        Me.eDOT.Name = "eDOT"
        Me.eDOT.Size = New System.Drawing.Size(312, 21)
        Me.eDOT.TabIndex = 60
        Me.eDOT.Visible = False
        '
        'lblDOT
        '
        Me.lblDOT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDOT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDOT.Location = New System.Drawing.Point(16, 187)
        Me.lblDOT.Name = "lblDOT"
        Me.lblDOT.Size = New System.Drawing.Size(128, 20)
        Me.lblDOT.TabIndex = 61
        Me.lblDOT.Text = "Časy otvárania dverí"
        Me.lblDOT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDOT.Visible = False
        '
        'frmParamTermM2Det
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(698, 390)
        Me.Controls.Add(Me.lblDOTi)
        Me.Controls.Add(Me.eDOT)
        Me.Controls.Add(Me.lblDOT)
        Me.Controls.Add(Me.eIntClock)
        Me.Controls.Add(Me.lblIntClock)
        Me.Controls.Add(Me.cmdTestPing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.eACCESS)
        Me.Controls.Add(Me.ePopis)
        Me.Controls.Add(Me.eIPadresa)
        Me.Controls.Add(Me.ePort)
        Me.Controls.Add(Me.opSP)
        Me.Controls.Add(Me.eRychlost)
        Me.Controls.Add(Me.eAdr)
        Me.Controls.Add(Me.eClock)
        Me.Controls.Add(Me.lblAccess)
        Me.Controls.Add(Me.lblPopis)
        Me.Controls.Add(Me.ChkAktivny)
        Me.Controls.Add(Me.lblIPadresa)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.opIP)
        Me.Controls.Add(Me.lblTypPrip)
        Me.Controls.Add(Me.lblRychlost)
        Me.Controls.Add(Me.cmdPep)
        Me.Controls.Add(Me.lblPep)
        Me.Controls.Add(Me.lblClock)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamTermM2Det"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametre terminálu MASTER"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
