Partial Class frmDochZamAExp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lstSablony As System.Windows.Forms.ListBox
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents imgNahladP As System.Windows.Forms.ImageList
    Friend WithEvents imgNahladL As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPopis As System.Windows.Forms.TextBox
    Friend WithEvents opExcel As System.Windows.Forms.RadioButton
    Friend WithEvents opCSV As System.Windows.Forms.RadioButton
    Friend WithEvents opDBF As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDochZamAExp))
        Me.lstSablony = New System.Windows.Forms.ListBox
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.imgNahladP = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNahladL = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPopis = New System.Windows.Forms.TextBox
        Me.opExcel = New System.Windows.Forms.RadioButton
        Me.opCSV = New System.Windows.Forms.RadioButton
        Me.opDBF = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblStav = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstSablony
        '
        Me.lstSablony.Location = New System.Drawing.Point(8, 32)
        Me.lstSablony.Name = "lstSablony"
        Me.lstSablony.Size = New System.Drawing.Size(604, 238)
        Me.lstSablony.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(636, 436)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 20
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(636, 404)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'imgNahladP
        '
        Me.imgNahladP.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgNahladP.ImageSize = New System.Drawing.Size(80, 120)
        Me.imgNahladP.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgNahladL
        '
        Me.imgNahladL.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgNahladL.ImageSize = New System.Drawing.Size(120, 80)
        Me.imgNahladL.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Zostava"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 278)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 296)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(604, 64)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        '
        'opExcel
        '
        Me.opExcel.Checked = True
        Me.opExcel.Location = New System.Drawing.Point(184, 368)
        Me.opExcel.Name = "opExcel"
        Me.opExcel.Size = New System.Drawing.Size(120, 20)
        Me.opExcel.TabIndex = 26
        Me.opExcel.TabStop = True
        Me.opExcel.Text = "Súbor MS Excel"
        '
        'opCSV
        '
        Me.opCSV.Location = New System.Drawing.Point(360, 368)
        Me.opCSV.Name = "opCSV"
        Me.opCSV.Size = New System.Drawing.Size(120, 20)
        Me.opCSV.TabIndex = 27
        Me.opCSV.Text = "Súbor CSV"
        '
        'opDBF
        '
        Me.opDBF.Enabled = False
        Me.opDBF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.opDBF.Location = New System.Drawing.Point(8, 368)
        Me.opDBF.Name = "opDBF"
        Me.opDBF.Size = New System.Drawing.Size(120, 20)
        Me.opDBF.TabIndex = 28
        Me.opDBF.Text = "Súbor DBF"
        Me.opDBF.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblStav)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 404)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(604, 58)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Priebeh exportu"
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(169, 20)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(275, 23)
        Me.lblStav.TabIndex = 0
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDochZamAExp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(718, 470)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.opDBF)
        Me.Controls.Add(Me.opCSV)
        Me.Controls.Add(Me.opExcel)
        Me.Controls.Add(Me.txtPopis)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstSablony)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamAExp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výber zostavy pre export do MS Excel"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStav As System.Windows.Forms.Label
End Class
