<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestDown
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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

    Friend WithEvents eSnimac As System.Windows.Forms.TextBox
    Friend WithEvents ePrerus As System.Windows.Forms.TextBox
    Friend WithEvents eCas As System.Windows.Forms.TextBox
    Friend WithEvents eDatum As System.Windows.Forms.TextBox
    Friend WithEvents eKarta As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eZaznam As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTestDown))
        Me.eSnimac = New System.Windows.Forms.TextBox
        Me.ePrerus = New System.Windows.Forms.TextBox
        Me.eCas = New System.Windows.Forms.TextBox
        Me.eDatum = New System.Windows.Forms.TextBox
        Me.eKarta = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdPotvrdit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.eZaznam = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'eSnimac
        '
        Me.eSnimac.Location = New System.Drawing.Point(152, 64)
        Me.eSnimac.MaxLength = 2
        Me.eSnimac.Name = "eSnimac"
        Me.eSnimac.ReadOnly = True
        Me.eSnimac.Size = New System.Drawing.Size(104, 20)
        Me.eSnimac.TabIndex = 46
        Me.eSnimac.TabStop = False
        Me.eSnimac.Text = ""
        Me.eSnimac.Visible = False
        '
        'ePrerus
        '
        Me.ePrerus.Location = New System.Drawing.Point(152, 160)
        Me.ePrerus.MaxLength = 2
        Me.ePrerus.Name = "ePrerus"
        Me.ePrerus.ReadOnly = True
        Me.ePrerus.Size = New System.Drawing.Size(104, 20)
        Me.ePrerus.TabIndex = 61
        Me.ePrerus.TabStop = False
        Me.ePrerus.Text = ""
        Me.ePrerus.Visible = False
        '
        'eCas
        '
        Me.eCas.Location = New System.Drawing.Point(152, 112)
        Me.eCas.MaxLength = 2
        Me.eCas.Name = "eCas"
        Me.eCas.ReadOnly = True
        Me.eCas.Size = New System.Drawing.Size(104, 20)
        Me.eCas.TabIndex = 55
        Me.eCas.TabStop = False
        Me.eCas.Text = ""
        Me.eCas.Visible = False
        '
        'eDatum
        '
        Me.eDatum.Location = New System.Drawing.Point(152, 136)
        Me.eDatum.MaxLength = 2
        Me.eDatum.Name = "eDatum"
        Me.eDatum.ReadOnly = True
        Me.eDatum.Size = New System.Drawing.Size(104, 20)
        Me.eDatum.TabIndex = 51
        Me.eDatum.TabStop = False
        Me.eDatum.Text = ""
        Me.eDatum.Visible = False
        '
        'eKarta
        '
        Me.eKarta.Location = New System.Drawing.Point(152, 88)
        Me.eKarta.MaxLength = 2
        Me.eKarta.Name = "eKarta"
        Me.eKarta.ReadOnly = True
        Me.eKarta.Size = New System.Drawing.Size(104, 20)
        Me.eKarta.TabIndex = 49
        Me.eKarta.TabStop = False
        Me.eKarta.Text = ""
        Me.eKarta.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 20)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "Kód prerušenia"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 20)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Čas"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 20)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Dátum"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 20)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Číslo karty"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'cmdPotvrdit
        '
        Me.cmdPotvrdit.Image = CType(resources.GetObject("cmdPotvrdit.Image"), System.Drawing.Image)
        Me.cmdPotvrdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPotvrdit.Location = New System.Drawing.Point(352, 53)
        Me.cmdPotvrdit.Name = "cmdPotvrdit"
        Me.cmdPotvrdit.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrdit.TabIndex = 63
        Me.cmdPotvrdit.Text = "O&K"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 20)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Číslo snímača"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'eZaznam
        '
        Me.eZaznam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eZaznam.Location = New System.Drawing.Point(152, 16)
        Me.eZaznam.MaxLength = 2
        Me.eZaznam.Name = "eZaznam"
        Me.eZaznam.ReadOnly = True
        Me.eZaznam.Size = New System.Drawing.Size(224, 20)
        Me.eZaznam.TabIndex = 74
        Me.eZaznam.TabStop = False
        Me.eZaznam.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 20)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "Posledný záznam"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmTestDown
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 88)
        Me.Controls.Add(Me.eZaznam)
        Me.Controls.Add(Me.eSnimac)
        Me.Controls.Add(Me.ePrerus)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.eDatum)
        Me.Controls.Add(Me.eKarta)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdPotvrdit)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestDown"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test prenosu zosnímaných prerušení z terminálu"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
