<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavImport3
    Inherits NorleRo.AfrmOkZrusit

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavImport3))
        Me.cmdFileOpen = New System.Windows.Forms.Button
        Me.eSubor = New System.Windows.Forms.TextBox
        Me.lblSubor = New System.Windows.Forms.Label
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.prbPriebeh = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStav = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.opTrvanieDC = New System.Windows.Forms.RadioButton
        Me.opTrvanieCas = New System.Windows.Forms.RadioButton
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(520, 112)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 3
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(64, 112)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(448, 20)
        Me.eSubor.TabIndex = 2
        Me.eSubor.Text = ""
        '
        'lblSubor
        '
        Me.lblSubor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSubor.Location = New System.Drawing.Point(16, 112)
        Me.lblSubor.Name = "lblSubor"
        Me.lblSubor.Size = New System.Drawing.Size(129, 20)
        Me.lblSubor.TabIndex = 22
        Me.lblSubor.Text = "Súbor"
        Me.lblSubor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbPriebeh
        '
        Me.prbPriebeh.Location = New System.Drawing.Point(64, 248)
        Me.prbPriebeh.Name = "prbPriebeh"
        Me.prbPriebeh.Size = New System.Drawing.Size(480, 20)
        Me.prbPriebeh.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Priebeh"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(64, 224)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(272, 20)
        Me.lblStav.TabIndex = 25
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(576, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "UPOZORNENIE: Len pre import údajov zo súboru ImportUzavNadcasPrenos.xls z inštala" & _
        "čného CD "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(64, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(528, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Importom sa prepíšu pôvodné hodnoty nadčasu pre prenos do ďalšieho mesiaca."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opTrvanieDC)
        Me.GroupBox2.Controls.Add(Me.opTrvanieCas)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 72)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Formát údajov"
        '
        'opTrvanieDC
        '
        Me.opTrvanieDC.Location = New System.Drawing.Point(24, 40)
        Me.opTrvanieDC.Name = "opTrvanieDC"
        Me.opTrvanieDC.Size = New System.Drawing.Size(416, 24)
        Me.opTrvanieDC.TabIndex = 1
        Me.opTrvanieDC.Text = "Trvanie zadané ako desatinné číslo"
        '
        'opTrvanieCas
        '
        Me.opTrvanieCas.Location = New System.Drawing.Point(24, 16)
        Me.opTrvanieCas.Name = "opTrvanieCas"
        Me.opTrvanieCas.Size = New System.Drawing.Size(360, 24)
        Me.opTrvanieCas.TabIndex = 0
        Me.opTrvanieCas.Text = "Trvanie zadané ako čas"
        '
        'frmUzavImport3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(690, 296)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.prbPriebeh)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Name = "frmUzavImport3"
        Me.Text = "Import uzávierok dochádzky"
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblStav, 0)
        Me.Controls.SetChildIndex(Me.prbPriebeh, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents prbPriebeh As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opTrvanieDC As System.Windows.Forms.RadioButton
    Friend WithEvents opTrvanieCas As System.Windows.Forms.RadioButton
End Class
