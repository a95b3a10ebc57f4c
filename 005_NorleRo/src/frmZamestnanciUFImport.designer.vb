Partial Class frmZamestnanciUFImport
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eChyba As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZamestnanciUFImport))
        Me.cmdFileOpen = New System.Windows.Forms.Button()
        Me.eSubor = New System.Windows.Forms.TextBox()
        Me.lblSubor = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.eChyba = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(480, 88)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 1
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(64, 88)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(408, 20)
        Me.eSubor.TabIndex = 0
        Me.eSubor.Text = ""
        '
        'lblSubor
        '
        Me.lblSubor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubor.Location = New System.Drawing.Point(16, 88)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(129, 20)
        Me.lblSubor.TabIndex = 25
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgOpen
        '
        Me.dlgOpen.CheckPathExists = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "UPOZORNENIE:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(140, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 34)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Importom budú prepísané pôvodné údaje jednotlivých zamestnancov: titul pred menom" & _
            ", meno, priezvisko a číslo otlačku prsta (číslo karty)"
        '
        'eChyba
        '
        Me.eChyba.Location = New System.Drawing.Point(64, 144)
        Me.eChyba.Multiline = True
        Me.eChyba.Name = "eChyba"
        Me.eChyba.ReadOnly = True
        Me.eChyba.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eChyba.Size = New System.Drawing.Size(408, 160)
        Me.eChyba.TabIndex = 28
        Me.eChyba.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 20)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Chyby"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZamestnanciUFImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 328)
        Me.Controls.Add(Me.eChyba)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Name = "frmZamestnanciUFImport"
        Me.Text = "Import zoznamu zamestnancov z aplikácie UniFinger"
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.eChyba, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
