<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasmanDet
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
    Friend WithEvents lblCasPrenos As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblcasOd As System.Windows.Forms.Label
    Friend WithEvents lblCasDo As System.Windows.Forms.Label
    Friend WithEvents opOdP As System.Windows.Forms.RadioButton
    Friend WithEvents opOdA As System.Windows.Forms.RadioButton
    Friend WithEvents opDoA As System.Windows.Forms.RadioButton
    Friend WithEvents opDoP As System.Windows.Forms.RadioButton
    Friend WithEvents eCasOdA As System.Windows.Forms.DateTimePicker
    Friend WithEvents eCasPrenosA As System.Windows.Forms.DateTimePicker
    Friend WithEvents eCasDoA As System.Windows.Forms.DateTimePicker
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMasmanDet))
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.cmdPotvrdit = New System.Windows.Forms.Button()
        Me.lblCasPrenos = New System.Windows.Forms.Label()
        Me.lblcasOd = New System.Windows.Forms.Label()
        Me.lblCasDo = New System.Windows.Forms.Label()
        Me.opOdP = New System.Windows.Forms.RadioButton()
        Me.opOdA = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.opDoA = New System.Windows.Forms.RadioButton()
        Me.opDoP = New System.Windows.Forms.RadioButton()
        Me.eCasOdA = New System.Windows.Forms.DateTimePicker()
        Me.eCasPrenosA = New System.Windows.Forms.DateTimePicker()
        Me.eCasDoA = New System.Windows.Forms.DateTimePicker()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(487, 84)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 6
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(487, 52)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 5
        Me.cmdPotvrdit.Text = "O&K"
        '
        'lblCasPrenos
        '
        Me.lblCasPrenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasPrenos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCasPrenos.Location = New System.Drawing.Point(16, 16)
        Me.lblCasPrenos.Name = "lblCasPrenos"
        Me.lblCasPrenos.Size = New System.Drawing.Size(112, 20)
        Me.lblCasPrenos.TabIndex = 36
        Me.lblCasPrenos.Text = "Čas prenosu"
        Me.lblCasPrenos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblcasOd
        '
        Me.lblcasOd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblcasOd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblcasOd.Location = New System.Drawing.Point(16, 56)
        Me.lblcasOd.Name = "lblcasOd"
        Me.lblcasOd.Size = New System.Drawing.Size(112, 20)
        Me.lblcasOd.TabIndex = 38
        Me.lblcasOd.Text = "Interval od"
        Me.lblcasOd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCasDo
        '
        Me.lblCasDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCasDo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCasDo.Location = New System.Drawing.Point(16, 80)
        Me.lblCasDo.Name = "lblCasDo"
        Me.lblCasDo.Size = New System.Drawing.Size(112, 20)
        Me.lblCasDo.TabIndex = 40
        Me.lblCasDo.Text = "Interval do"
        Me.lblCasDo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'opOdP
        '
        Me.opOdP.Checked = True
        Me.opOdP.Location = New System.Drawing.Point(8, 8)
        Me.opOdP.Name = "opOdP"
        Me.opOdP.Size = New System.Drawing.Size(144, 20)
        Me.opOdP.TabIndex = 0
        Me.opOdP.TabStop = True
        Me.opOdP.Text = "Predchádzajúci deň"
        '
        'opOdA
        '
        Me.opOdA.Location = New System.Drawing.Point(136, 8)
        Me.opOdA.Name = "opOdA"
        Me.opOdA.Size = New System.Drawing.Size(96, 20)
        Me.opOdA.TabIndex = 1
        Me.opOdA.Text = "Aktuálny deň"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opOdA)
        Me.Panel1.Controls.Add(Me.opOdP)
        Me.Panel1.Location = New System.Drawing.Point(200, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 32)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opDoA)
        Me.Panel2.Controls.Add(Me.opDoP)
        Me.Panel2.Location = New System.Drawing.Point(200, 81)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 32)
        Me.Panel2.TabIndex = 4
        '
        'opDoA
        '
        Me.opDoA.Location = New System.Drawing.Point(136, -1)
        Me.opDoA.Name = "opDoA"
        Me.opDoA.Size = New System.Drawing.Size(96, 20)
        Me.opDoA.TabIndex = 1
        Me.opDoA.Text = "Aktuálny deň"
        '
        'opDoP
        '
        Me.opDoP.Checked = True
        Me.opDoP.Location = New System.Drawing.Point(8, -1)
        Me.opDoP.Name = "opDoP"
        Me.opDoP.Size = New System.Drawing.Size(144, 20)
        Me.opDoP.TabIndex = 0
        Me.opDoP.TabStop = True
        Me.opDoP.Text = "Predchádzajúci deň"
        '
        'eCasOdA
        '
        Me.eCasOdA.CustomFormat = ""
        Me.eCasOdA.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.eCasOdA.Location = New System.Drawing.Point(96, 56)
        Me.eCasOdA.Name = "eCasOdA"
        Me.eCasOdA.ShowUpDown = True
        Me.eCasOdA.Size = New System.Drawing.Size(80, 20)
        Me.eCasOdA.TabIndex = 41
        Me.eCasOdA.Value = New Date(2009, 2, 26, 0, 0, 0, 0)
        '
        'eCasPrenosA
        '
        Me.eCasPrenosA.CustomFormat = ""
        Me.eCasPrenosA.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.eCasPrenosA.Location = New System.Drawing.Point(96, 16)
        Me.eCasPrenosA.Name = "eCasPrenosA"
        Me.eCasPrenosA.ShowUpDown = True
        Me.eCasPrenosA.Size = New System.Drawing.Size(80, 20)
        Me.eCasPrenosA.TabIndex = 42
        Me.eCasPrenosA.Value = New Date(2009, 2, 26, 0, 0, 0, 0)
        '
        'eCasDoA
        '
        Me.eCasDoA.Checked = False
        Me.eCasDoA.CustomFormat = ""
        Me.eCasDoA.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.eCasDoA.Location = New System.Drawing.Point(96, 80)
        Me.eCasDoA.Name = "eCasDoA"
        Me.eCasDoA.ShowUpDown = True
        Me.eCasDoA.Size = New System.Drawing.Size(80, 20)
        Me.eCasDoA.TabIndex = 43
        Me.eCasDoA.Value = New Date(2009, 2, 26, 0, 0, 0, 0)
        '
        'frmMasmanDet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(570, 120)
        Me.Controls.Add(Me.eCasDoA)
        Me.Controls.Add(Me.eCasPrenosA)
        Me.Controls.Add(Me.eCasOdA)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCasDo)
        Me.Controls.Add(Me.lblcasOd)
        Me.Controls.Add(Me.lblCasPrenos)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMasmanDet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametre zhrávania údajov"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
