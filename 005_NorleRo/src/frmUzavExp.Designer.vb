<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavExp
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavExp))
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
        Me.SuspendLayout()
        '
        'lstSablony
        '
        Me.lstSablony.Location = New System.Drawing.Point(8, 32)
        Me.lstSablony.Name = "lstSablony"
        Me.lstSablony.Size = New System.Drawing.Size(504, 121)
        Me.lstSablony.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(536, 269)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(536, 237)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'imgNahladP
        '
        Me.imgNahladP.ImageSize = New System.Drawing.Size(80, 120)
        Me.imgNahladP.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgNahladL
        '
        Me.imgNahladL.ImageSize = New System.Drawing.Size(120, 80)
        Me.imgNahladL.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Zostava"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 184)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(504, 64)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        Me.txtPopis.Text = ""
        '
        'opExcel
        '
        Me.opExcel.Checked = True
        Me.opExcel.Location = New System.Drawing.Point(56, 264)
        Me.opExcel.Name = "opExcel"
        Me.opExcel.Size = New System.Drawing.Size(120, 20)
        Me.opExcel.TabIndex = 26
        Me.opExcel.TabStop = True
        Me.opExcel.Text = "Súbor MS Excel"
        '
        'opCSV
        '
        Me.opCSV.Location = New System.Drawing.Point(320, 264)
        Me.opCSV.Name = "opCSV"
        Me.opCSV.Size = New System.Drawing.Size(120, 20)
        Me.opCSV.TabIndex = 27
        Me.opCSV.Text = "Súbor CSV"
        '
        'frmUzavExp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 303)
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
        Me.Name = "frmUzavExp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výber zostavy pre export do MS Excel"
        Me.ResumeLayout(False)

    End Sub

End Class
