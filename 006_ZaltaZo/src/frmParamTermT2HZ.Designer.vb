<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamTermT2HZ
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

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents ePocetKariet As System.Windows.Forms.TextBox
    Friend WithEvents lblPocetKariet As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFormatSaldoMZRB As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkFormatSaldoBI As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormatSaldoMZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormatSaldoCK As System.Windows.Forms.CheckBox

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmParamTermT2HZ))
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.ePocetKariet = New System.Windows.Forms.TextBox()
        Me.lblPocetKariet = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkFormatSaldoMZRB = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkFormatSaldoBI = New System.Windows.Forms.CheckBox()
        Me.chkFormatSaldoMZ = New System.Windows.Forms.CheckBox()
        Me.chkFormatSaldoCK = New System.Windows.Forms.CheckBox()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(615, 108)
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
        Me.cmdPotvrdit.Location = New System.Drawing.Point(615, 76)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 12
        Me.cmdPotvrdit.Text = "O&K"
        '
        'ePocetKariet
        '
        Me.ePocetKariet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ePocetKariet.Location = New System.Drawing.Point(152, 16)
        Me.ePocetKariet.MaxLength = 4
        Me.ePocetKariet.Name = "ePocetKariet"
        Me.ePocetKariet.Size = New System.Drawing.Size(48, 21)
        Me.ePocetKariet.TabIndex = 9
        Me.ePocetKariet.Text = ""
        '
        'lblPocetKariet
        '
        Me.lblPocetKariet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPocetKariet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPocetKariet.Location = New System.Drawing.Point(16, 16)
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
        Me.GroupBox10.Location = New System.Drawing.Point(152, 48)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(432, 72)
        Me.GroupBox10.TabIndex = 55
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Formát súboru so zoznamom kariet (saldoX.dat)"
        '
        'chkFormatSaldoMZRB
        '
        Me.chkFormatSaldoMZRB.Location = New System.Drawing.Point(112, 44)
        Me.chkFormatSaldoMZRB.Name = "chkFormatSaldoMZRB"
        Me.chkFormatSaldoMZRB.Size = New System.Drawing.Size(160, 20)
        Me.chkFormatSaldoMZRB.TabIndex = 5
        Me.chkFormatSaldoMZRB.Text = "Priezvisko a rozdiel bilancie"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(278, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 48)
        Me.Panel2.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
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
        Me.chkFormatSaldoBI.TabIndex = 2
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
        'frmParamTermT2HZ
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(698, 144)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.ePocetKariet)
        Me.Controls.Add(Me.lblPocetKariet)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamTermT2HZ"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hromadná zmena parametrov"
        Me.GroupBox10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
