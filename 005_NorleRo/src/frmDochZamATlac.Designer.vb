Partial Class frmDochZamATlac
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lstSablony As System.Windows.Forms.ListBox
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents picNahlad As System.Windows.Forms.PictureBox
    Friend WithEvents imgNahladP As System.Windows.Forms.ImageList
    Friend WithEvents imgNahladL As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPopis As System.Windows.Forms.TextBox
    Friend WithEvents cmdZmenanazvu As System.Windows.Forms.Button
    Friend WithEvents txtNadpis As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamATlac))
        Me.lstSablony = New System.Windows.Forms.ListBox
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.cmdPotvrd = New System.Windows.Forms.Button
        Me.picNahlad = New System.Windows.Forms.PictureBox
        Me.imgNahladP = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNahladL = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPopis = New System.Windows.Forms.TextBox
        Me.cmdZmenanazvu = New System.Windows.Forms.Button
        Me.txtNadpis = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lstSablony
        '
        Me.lstSablony.Location = New System.Drawing.Point(8, 32)
        Me.lstSablony.Name = "lstSablony"
        Me.lstSablony.Size = New System.Drawing.Size(624, 199)
        Me.lstSablony.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(728, 350)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(728, 318)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'picNahlad
        '
        Me.picNahlad.Image = CType(resources.GetObject("picNahlad.Image"), System.Drawing.Image)
        Me.picNahlad.Location = New System.Drawing.Point(664, 32)
        Me.picNahlad.Name = "picNahlad"
        Me.picNahlad.Size = New System.Drawing.Size(135, 120)
        Me.picNahlad.TabIndex = 21
        Me.picNahlad.TabStop = False
        '
        'imgNahladP
        '
        Me.imgNahladP.ImageSize = New System.Drawing.Size(80, 120)
        Me.imgNahladP.ImageStream = CType(resources.GetObject("imgNahladP.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgNahladP.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgNahladL
        '
        Me.imgNahladL.ImageSize = New System.Drawing.Size(120, 80)
        Me.imgNahladL.ImageStream = CType(resources.GetObject("imgNahladL.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgNahladL.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(664, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Náhľad"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Tlačová zostava"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 269)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 288)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(624, 88)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        Me.txtPopis.Text = ""
        '
        'cmdZmenanazvu
        '
        Me.cmdZmenanazvu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZmenanazvu.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdZmenanazvu.Location = New System.Drawing.Point(646, 237)
        Me.cmdZmenanazvu.Name = "cmdZmenanazvu"
        Me.cmdZmenanazvu.Size = New System.Drawing.Size(120, 20)
        Me.cmdZmenanazvu.TabIndex = 31
        Me.cmdZmenanazvu.Text = "Zmena nadpisu"
        '
        'txtNadpis
        '
        Me.txtNadpis.Location = New System.Drawing.Point(168, 237)
        Me.txtNadpis.Name = "txtNadpis"
        Me.txtNadpis.ReadOnly = True
        Me.txtNadpis.Size = New System.Drawing.Size(464, 20)
        Me.txtNadpis.TabIndex = 30
        Me.txtNadpis.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 237)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 20)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Používateľský nadpis zostavy"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamATlac
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(810, 384)
        Me.Controls.Add(Me.cmdZmenanazvu)
        Me.Controls.Add(Me.txtNadpis)
        Me.Controls.Add(Me.txtPopis)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picNahlad)
        Me.Controls.Add(Me.lstSablony)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamATlac"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Výber tlačovej zostavy pre uzávierky"
        Me.ResumeLayout(False)

    End Sub

End Class
