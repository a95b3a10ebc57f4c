Imports System.ComponentModel


#Region " frmDochZamTlacNazov "
Partial Class frmDochZamTlacNazov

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


#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents imgNahladP As System.Windows.Forms.ImageList
    Friend WithEvents imgNahladL As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNadpis As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamTlacNazov))
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.imgNahladP = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNahladL = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNadpis = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(594, 38)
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
        Me.cmdPotvrd.Location = New System.Drawing.Point(594, 6)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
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
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 20)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Nadpis tlačovej zostavy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNadpis
        '
        Me.txtNadpis.Location = New System.Drawing.Point(152, 24)
        Me.txtNadpis.MaxLength = 100
        Me.txtNadpis.Name = "txtNadpis"
        Me.txtNadpis.Size = New System.Drawing.Size(416, 20)
        Me.txtNadpis.TabIndex = 24
        Me.txtNadpis.Text = ""
        '
        'frmDochZamTlacNazov
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(676, 72)
        Me.Controls.Add(Me.txtNadpis)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamTlacNazov"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tlačová zostava"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
#End Region
