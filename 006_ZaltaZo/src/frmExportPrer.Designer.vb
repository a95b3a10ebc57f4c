Partial Class frmExportPrer
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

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

    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents eDatOd As ControlLib.netDateBox
    Friend WithEvents eDatDo As ControlLib.netDateBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eCasHOd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents eCasMOd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eCasSOd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents eCasSDo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents eCasMDo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eCasHDo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opPRI As System.Windows.Forms.RadioButton
    Friend WithEvents opSEC As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExportPrer))
        Me.cmdZrusit = New System.Windows.Forms.Button
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.eCasSDo = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.eCasMDo = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.eCasHDo = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.eCasSOd = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.eCasMOd = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.eCasHOd = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.eDatDo = New ControlLib.netDateBox
        Me.eDatOd = New ControlLib.netDateBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opPRI = New System.Windows.Forms.RadioButton
        Me.opSEC = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        CType(Me.eCasSDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eCasMDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eCasHDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eCasSOd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eCasMOd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eCasHOd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrusit.Image = CType(resources.GetObject("cmdZrusit.Image"), System.Drawing.Image)
        Me.cmdZrusit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrusit.Location = New System.Drawing.Point(425, 138)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrusit.TabIndex = 4
        Me.cmdZrusit.Text = "   Zr&ušiť"
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(425, 106)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 3
        Me.cmdPotvrdit.Text = "O&K"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.eCasSDo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.eCasMDo)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.eCasHDo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.eCasSOd)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.eCasMOd)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.eCasHOd)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.eDatDo)
        Me.GroupBox1.Controls.Add(Me.eDatOd)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 72)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(352, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = ":"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasSDo
        '
        Me.eCasSDo.Location = New System.Drawing.Point(312, 40)
        Me.eCasSDo.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.eCasSDo.Name = "eCasSDo"
        Me.eCasSDo.Size = New System.Drawing.Size(38, 20)
        Me.eCasSDo.TabIndex = 14
        Me.eCasSDo.Value = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(304, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = ":"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasMDo
        '
        Me.eCasMDo.Location = New System.Drawing.Point(264, 40)
        Me.eCasMDo.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.eCasMDo.Name = "eCasMDo"
        Me.eCasMDo.Size = New System.Drawing.Size(38, 20)
        Me.eCasMDo.TabIndex = 12
        Me.eCasMDo.Value = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(256, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = ":"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasHDo
        '
        Me.eCasHDo.Location = New System.Drawing.Point(216, 40)
        Me.eCasHDo.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.eCasHDo.Name = "eCasHDo"
        Me.eCasHDo.Size = New System.Drawing.Size(38, 20)
        Me.eCasHDo.TabIndex = 10
        Me.eCasHDo.Value = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(352, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = ":"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasSOd
        '
        Me.eCasSOd.Location = New System.Drawing.Point(312, 16)
        Me.eCasSOd.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.eCasSOd.Name = "eCasSOd"
        Me.eCasSOd.Size = New System.Drawing.Size(38, 20)
        Me.eCasSOd.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(304, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = ":"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasMOd
        '
        Me.eCasMOd.Location = New System.Drawing.Point(264, 16)
        Me.eCasMOd.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.eCasMOd.Name = "eCasMOd"
        Me.eCasMOd.Size = New System.Drawing.Size(38, 20)
        Me.eCasMOd.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(256, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = ":"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eCasHOd
        '
        Me.eCasHOd.Location = New System.Drawing.Point(216, 16)
        Me.eCasHOd.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.eCasHOd.Name = "eCasHOd"
        Me.eCasHOd.Size = New System.Drawing.Size(38, 20)
        Me.eCasHOd.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Do"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Od"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eDatDo
        '
        Me.eDatDo.DateValue = New Date(CType(0, Long))
        Me.eDatDo.EnableEdit = True
        Me.eDatDo.Location = New System.Drawing.Point(80, 40)
        Me.eDatDo.Name = "eDatDo"
        Me.eDatDo.ShowNavig = True
        Me.eDatDo.Size = New System.Drawing.Size(116, 20)
        Me.eDatDo.TabIndex = 1
        '
        'eDatOd
        '
        Me.eDatOd.DateValue = New Date(CType(0, Long))
        Me.eDatOd.EnableEdit = True
        Me.eDatOd.Location = New System.Drawing.Point(80, 16)
        Me.eDatOd.Name = "eDatOd"
        Me.eDatOd.ShowNavig = True
        Me.eDatOd.Size = New System.Drawing.Size(116, 20)
        Me.eDatOd.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opSEC)
        Me.GroupBox2.Controls.Add(Me.opPRI)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 72)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'opPRI
        '
        Me.opPRI.Checked = True
        Me.opPRI.Location = New System.Drawing.Point(80, 16)
        Me.opPRI.Name = "opPRI"
        Me.opPRI.Size = New System.Drawing.Size(240, 20)
        Me.opPRI.TabIndex = 0
        Me.opPRI.TabStop = True
        Me.opPRI.Text = "Primárne databázové pripojenie"
        '
        'opSEC
        '
        Me.opSEC.Location = New System.Drawing.Point(80, 40)
        Me.opSEC.Name = "opSEC"
        Me.opSEC.Size = New System.Drawing.Size(240, 20)
        Me.opSEC.TabIndex = 1
        Me.opSEC.Text = "Sekundárne databázové pripojenie"
        '
        'frmExportPrer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 172)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPrer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export prerušení"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.eCasSDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eCasMDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eCasHDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eCasSOd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eCasMOd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eCasHOd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
