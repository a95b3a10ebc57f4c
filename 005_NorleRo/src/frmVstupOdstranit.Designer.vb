<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVstupOdstranit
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

    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOtazka As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdAno As System.Windows.Forms.Button
    Friend WithEvents cmdNie As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVstupOdstranit))
        Me.ePoznamka = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdAno = New System.Windows.Forms.Button
        Me.cmdNie = New System.Windows.Forms.Button
        Me.lblOtazka = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(80, 72)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ePoznamka.Size = New System.Drawing.Size(288, 92)
        Me.ePoznamka.TabIndex = 2
        Me.ePoznamka.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Poznámka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAno
        '
        Me.cmdAno.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAno.Image = CType(resources.GetObject("cmdAno.Image"), System.Drawing.Image)
        Me.cmdAno.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAno.Location = New System.Drawing.Point(108, 180)
        Me.cmdAno.Name = "cmdAno"
        Me.cmdAno.Size = New System.Drawing.Size(75, 28)
        Me.cmdAno.TabIndex = 0
        Me.cmdAno.Text = "Áno"
        '
        'cmdNie
        '
        Me.cmdNie.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNie.Image = CType(resources.GetObject("cmdNie.Image"), System.Drawing.Image)
        Me.cmdNie.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNie.Location = New System.Drawing.Point(196, 180)
        Me.cmdNie.Name = "cmdNie"
        Me.cmdNie.Size = New System.Drawing.Size(75, 28)
        Me.cmdNie.TabIndex = 1
        Me.cmdNie.Text = "   Nie"
        '
        'lblOtazka
        '
        Me.lblOtazka.Location = New System.Drawing.Point(96, 24)
        Me.lblOtazka.Name = "lblOtazka"
        Me.lblOtazka.Size = New System.Drawing.Size(240, 16)
        Me.lblOtazka.TabIndex = 34
        Me.lblOtazka.Text = "Odstrániť prerušenie z evidencie?"
        Me.lblOtazka.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'frmVstupOdstranit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(378, 214)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblOtazka)
        Me.Controls.Add(Me.cmdAno)
        Me.Controls.Add(Me.cmdNie)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVstupOdstranit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
