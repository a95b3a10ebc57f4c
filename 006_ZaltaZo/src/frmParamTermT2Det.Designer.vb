<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermT2Det
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamTermT2Det))
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.eClock = New System.Windows.Forms.TextBox()
        Me.lblClock = New System.Windows.Forms.Label()
        Me.ePep = New System.Windows.Forms.TextBox()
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
        Me.ePocetKariet = New System.Windows.Forms.TextBox()
        Me.lblPocetKariet = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkFormatSaldoMZRB = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkFormatSaldoBI = New System.Windows.Forms.CheckBox()
        Me.chkFormatSaldoMZ = New System.Windows.Forms.CheckBox()
        Me.chkFormatSaldoCK = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPathSablony = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdTestPing = New System.Windows.Forms.Button()
        Me.eIntClock = New System.Windows.Forms.TextBox()
        Me.lblIntClock = New System.Windows.Forms.Label()
        Me.chkCardDown = New System.Windows.Forms.CheckBox()
        Me.chkPrerusDown = New System.Windows.Forms.CheckBox()
        Me.eParam1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eParam2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(615, 459)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 15
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(615, 427)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 14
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
        'ePep
        '
        Me.ePep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePep.Location = New System.Drawing.Point(152, 40)
        Me.ePep.MaxLength = 13
        Me.ePep.Name = "ePep"
        Me.ePep.Size = New System.Drawing.Size(152, 21)
        Me.ePep.TabIndex = 2
        '
        'lblPep
        '
        Me.lblPep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPep.Location = New System.Drawing.Point(16, 40)
        Me.lblPep.Name = "lblPep"
        Me.lblPep.Size = New System.Drawing.Size(112, 20)
        Me.lblPep.TabIndex = 38
        Me.lblPep.Text = "PEP"
        Me.lblPep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPep
        '
        Me.cmdPep.Image = CType(resources.GetObject("cmdPep.Image"), System.Drawing.Image)
        Me.cmdPep.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPep.Location = New System.Drawing.Point(312, 40)
        Me.cmdPep.Name = "cmdPep"
        Me.cmdPep.Size = New System.Drawing.Size(24, 20)
        Me.cmdPep.TabIndex = 3
        '
        'eRychlost
        '
        Me.eRychlost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eRychlost.Location = New System.Drawing.Point(152, 88)
        Me.eRychlost.MaxLength = 5
        Me.eRychlost.Name = "eRychlost"
        Me.eRychlost.Size = New System.Drawing.Size(48, 21)
        Me.eRychlost.TabIndex = 6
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
        Me.opSP.TabIndex = 4
        Me.opSP.TabStop = True
        Me.opSP.Text = "Sériový port"
        '
        'opIP
        '
        Me.opIP.Location = New System.Drawing.Point(256, 64)
        Me.opIP.Name = "opIP"
        Me.opIP.Size = New System.Drawing.Size(128, 24)
        Me.opIP.TabIndex = 5
        Me.opIP.Text = "TCP/IP prevodník"
        '
        'ePort
        '
        Me.ePort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePort.Location = New System.Drawing.Point(152, 112)
        Me.ePort.MaxLength = 4
        Me.ePort.Name = "ePort"
        Me.ePort.Size = New System.Drawing.Size(48, 21)
        Me.ePort.TabIndex = 7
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
        Me.eIPadresa.TabIndex = 8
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
        Me.ChkAktivny.Location = New System.Drawing.Point(16, 267)
        Me.ChkAktivny.Name = "ChkAktivny"
        Me.ChkAktivny.Size = New System.Drawing.Size(152, 20)
        Me.ChkAktivny.TabIndex = 11
        Me.ChkAktivny.Text = "Aktívny"
        '
        'ePopis
        '
        Me.ePopis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePopis.Location = New System.Drawing.Point(152, 380)
        Me.ePopis.MaxLength = 200
        Me.ePopis.Name = "ePopis"
        Me.ePopis.Size = New System.Drawing.Size(432, 21)
        Me.ePopis.TabIndex = 13
        '
        'lblPopis
        '
        Me.lblPopis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPopis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPopis.Location = New System.Drawing.Point(16, 380)
        Me.lblPopis.Name = "lblPopis"
        Me.lblPopis.Size = New System.Drawing.Size(112, 20)
        Me.lblPopis.TabIndex = 12
        Me.lblPopis.Text = "Popis terminálu"
        Me.lblPopis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePocetKariet
        '
        Me.ePocetKariet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePocetKariet.Location = New System.Drawing.Point(152, 163)
        Me.ePocetKariet.MaxLength = 4
        Me.ePocetKariet.Name = "ePocetKariet"
        Me.ePocetKariet.Size = New System.Drawing.Size(48, 21)
        Me.ePocetKariet.TabIndex = 9
        '
        'lblPocetKariet
        '
        Me.lblPocetKariet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPocetKariet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPocetKariet.Location = New System.Drawing.Point(16, 163)
        Me.lblPocetKariet.Name = "lblPocetKariet"
        Me.lblPocetKariet.Size = New System.Drawing.Size(128, 20)
        Me.lblPocetKariet.TabIndex = 54
        Me.lblPocetKariet.Text = "Počet kariet v pamati"
        Me.lblPocetKariet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkFormatSaldoMZRB)
        Me.GroupBox10.Controls.Add(Me.Panel2)
        Me.GroupBox10.Controls.Add(Me.Panel1)
        Me.GroupBox10.Controls.Add(Me.chkFormatSaldoBI)
        Me.GroupBox10.Controls.Add(Me.chkFormatSaldoMZ)
        Me.GroupBox10.Controls.Add(Me.chkFormatSaldoCK)
        Me.GroupBox10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(152, 187)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Formát súboru so zoznamom kariet (saldoX.dat)"
        '
        'chkFormatSaldoMZRB
        '
        Me.chkFormatSaldoMZRB.Location = New System.Drawing.Point(112, 44)
        Me.chkFormatSaldoMZRB.Name = "chkFormatSaldoMZRB"
        Me.chkFormatSaldoMZRB.Size = New System.Drawing.Size(160, 20)
        Me.chkFormatSaldoMZRB.TabIndex = 2
        Me.chkFormatSaldoMZRB.Text = "Priezvisko a rozdiel bilancie"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Panel2.Location = New System.Drawing.Point(278, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 48)
        Me.Panel2.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Panel1.Location = New System.Drawing.Point(96, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(8, 48)
        Me.Panel1.TabIndex = 3
        '
        'chkFormatSaldoBI
        '
        Me.chkFormatSaldoBI.Location = New System.Drawing.Point(294, 32)
        Me.chkFormatSaldoBI.Name = "chkFormatSaldoBI"
        Me.chkFormatSaldoBI.Size = New System.Drawing.Size(128, 20)
        Me.chkFormatSaldoBI.TabIndex = 4
        Me.chkFormatSaldoBI.Text = "Bilancia dochádzky"
        '
        'chkFormatSaldoMZ
        '
        Me.chkFormatSaldoMZ.Location = New System.Drawing.Point(112, 19)
        Me.chkFormatSaldoMZ.Name = "chkFormatSaldoMZ"
        Me.chkFormatSaldoMZ.Size = New System.Drawing.Size(128, 20)
        Me.chkFormatSaldoMZ.TabIndex = 1
        Me.chkFormatSaldoMZ.Text = "Priezvisko a meno"
        '
        'chkFormatSaldoCK
        '
        Me.chkFormatSaldoCK.Checked = True
        Me.chkFormatSaldoCK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFormatSaldoCK.Enabled = False
        Me.chkFormatSaldoCK.Location = New System.Drawing.Point(16, 32)
        Me.chkFormatSaldoCK.Name = "chkFormatSaldoCK"
        Me.chkFormatSaldoCK.Size = New System.Drawing.Size(80, 20)
        Me.chkFormatSaldoCK.TabIndex = 0
        Me.chkFormatSaldoCK.Text = "Číslo karty"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPathSablony)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 403)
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
        Me.Label1.Text = "Šablóny súborov, z ktorých sa generujú príkazové .cmd súbory, sú uložené v adresári:"
        '
        'cmdTestPing
        '
        Me.cmdTestPing.Image = CType(resources.GetObject("cmdTestPing.Image"), System.Drawing.Image)
        Me.cmdTestPing.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTestPing.Location = New System.Drawing.Point(344, 136)
        Me.cmdTestPing.Name = "cmdTestPing"
        Me.cmdTestPing.Size = New System.Drawing.Size(184, 21)
        Me.cmdTestPing.TabIndex = 58
        Me.cmdTestPing.TabStop = False
        Me.cmdTestPing.Text = "Test komunikácie  (PING)"
        Me.cmdTestPing.Visible = False
        '
        'eIntClock
        '
        Me.eIntClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eIntClock.Location = New System.Drawing.Point(485, 15)
        Me.eIntClock.MaxLength = 4
        Me.eIntClock.Name = "eIntClock"
        Me.eIntClock.Size = New System.Drawing.Size(40, 21)
        Me.eIntClock.TabIndex = 1
        '
        'lblIntClock
        '
        Me.lblIntClock.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIntClock.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIntClock.Location = New System.Drawing.Point(341, 15)
        Me.lblIntClock.Name = "lblIntClock"
        Me.lblIntClock.Size = New System.Drawing.Size(152, 20)
        Me.lblIntClock.TabIndex = 61
        Me.lblIntClock.Text = "Interné čislo terminálu"
        Me.lblIntClock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCardDown
        '
        Me.chkCardDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCardDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkCardDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCardDown.Location = New System.Drawing.Point(264, 267)
        Me.chkCardDown.Name = "chkCardDown"
        Me.chkCardDown.Size = New System.Drawing.Size(320, 20)
        Me.chkCardDown.TabIndex = 62
        Me.chkCardDown.Text = "Prenos zoznamu čísiel kariet do terminálu "
        '
        'chkPrerusDown
        '
        Me.chkPrerusDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrerusDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPrerusDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrerusDown.Location = New System.Drawing.Point(264, 287)
        Me.chkPrerusDown.Name = "chkPrerusDown"
        Me.chkPrerusDown.Size = New System.Drawing.Size(320, 20)
        Me.chkPrerusDown.TabIndex = 63
        Me.chkPrerusDown.Text = "Prenos prerušení do terminálu "
        '
        'eParam1
        '
        Me.eParam1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eParam1.Location = New System.Drawing.Point(152, 317)
        Me.eParam1.MaxLength = 100
        Me.eParam1.Name = "eParam1"
        Me.eParam1.Size = New System.Drawing.Size(184, 21)
        Me.eParam1.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(16, 317)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 20)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Parameter 1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eParam2
        '
        Me.eParam2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eParam2.Location = New System.Drawing.Point(152, 344)
        Me.eParam2.MaxLength = 100
        Me.eParam2.Name = "eParam2"
        Me.eParam2.Size = New System.Drawing.Size(184, 21)
        Me.eParam2.TabIndex = 66
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(16, 344)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 20)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "Parameter 2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmParamTermT2Det
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(698, 495)
        Me.Controls.Add(Me.eParam2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.eParam1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkPrerusDown)
        Me.Controls.Add(Me.chkCardDown)
        Me.Controls.Add(Me.eIntClock)
        Me.Controls.Add(Me.lblIntClock)
        Me.Controls.Add(Me.cmdTestPing)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.ePocetKariet)
        Me.Controls.Add(Me.ePopis)
        Me.Controls.Add(Me.eIPadresa)
        Me.Controls.Add(Me.ePort)
        Me.Controls.Add(Me.opSP)
        Me.Controls.Add(Me.eRychlost)
        Me.Controls.Add(Me.ePep)
        Me.Controls.Add(Me.eClock)
        Me.Controls.Add(Me.lblPocetKariet)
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
        Me.Name = "frmParamTermT2Det"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametre terminálu TIMEPROX"
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
	Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
	Friend WithEvents eClock As System.Windows.Forms.TextBox
	Friend WithEvents ePep As System.Windows.Forms.TextBox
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
	Friend WithEvents ePocetKariet As System.Windows.Forms.TextBox
	Friend WithEvents lblPocetKariet As System.Windows.Forms.Label
	Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
	Friend WithEvents chkFormatSaldoBI As System.Windows.Forms.CheckBox
	Friend WithEvents chkFormatSaldoMZ As System.Windows.Forms.CheckBox
	Friend WithEvents chkFormatSaldoCK As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblPathSablony As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkFormatSaldoMZRB As System.Windows.Forms.CheckBox
    Friend WithEvents eIntClock As System.Windows.Forms.TextBox
    Friend WithEvents lblIntClock As System.Windows.Forms.Label
    Friend WithEvents chkCardDown As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrerusDown As System.Windows.Forms.CheckBox
	Friend WithEvents eParam1 As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents eParam2 As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdTestPing As System.Windows.Forms.Button
End Class
