<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamExp28
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents opZoznam As System.Windows.Forms.RadioButton
    Friend WithEvents chkPevna As System.Windows.Forms.CheckBox
    Friend WithEvents chkPruzna As System.Windows.Forms.CheckBox
    Friend WithEvents ePevnaPred As ControlLib.netTimeBox
    Friend WithEvents ePevnaPo As ControlLib.netTimeBox
    Friend WithEvents ePruznaNad As ControlLib.netTimeBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamExp28))
        Me.opZoznam = New System.Windows.Forms.RadioButton()
        Me.chkPevna = New System.Windows.Forms.CheckBox()
        Me.chkPruzna = New System.Windows.Forms.CheckBox()
        Me.ePevnaPred = New ControlLib.netTimeBox()
        Me.ePevnaPo = New ControlLib.netTimeBox()
        Me.ePruznaNad = New ControlLib.netTimeBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'opZoznam
        '
        Me.opZoznam.Checked = True
        Me.opZoznam.Location = New System.Drawing.Point(672, 16)
        Me.opZoznam.Name = "opZoznam"
        Me.opZoznam.Size = New System.Drawing.Size(184, 20)
        Me.opZoznam.TabIndex = 61
        Me.opZoznam.TabStop = True
        Me.opZoznam.Text = "Vybrané prerušenia"
        Me.opZoznam.Visible = False
        '
        'chkPevna
        '
        Me.chkPevna.Location = New System.Drawing.Point(32, 11)
        Me.chkPevna.Name = "chkPevna"
        Me.chkPevna.Size = New System.Drawing.Size(152, 24)
        Me.chkPevna.TabIndex = 62
        Me.chkPevna.Text = "Pevná pracovná doba"
        '
        'chkPruzna
        '
        Me.chkPruzna.Location = New System.Drawing.Point(32, 122)
        Me.chkPruzna.Name = "chkPruzna"
        Me.chkPruzna.Size = New System.Drawing.Size(216, 24)
        Me.chkPruzna.TabIndex = 63
        Me.chkPruzna.Text = "Pružná a kĺzavá pracovná doba"
        '
        'ePevnaPred
        '
        Me.ePevnaPred.ButtonDeleteVisible = False
        Me.ePevnaPred.Enable2400 = False
        Me.ePevnaPred.EnableEdit = True
        Me.ePevnaPred.KodInt1 = 0
        Me.ePevnaPred.KodInt2 = 0
        Me.ePevnaPred.KodString1 = Nothing
        Me.ePevnaPred.Location = New System.Drawing.Point(296, 24)
        Me.ePevnaPred.Name = "ePevnaPred"
        Me.ePevnaPred.PomTime = New Date(CType(0, Long))
        Me.ePevnaPred.Size = New System.Drawing.Size(84, 20)
        Me.ePevnaPred.TabIndex = 64
        Me.ePevnaPred.TimeValue = New Date(CType(0, Long))
        '
        'ePevnaPo
        '
        Me.ePevnaPo.ButtonDeleteVisible = False
        Me.ePevnaPo.Enable2400 = False
        Me.ePevnaPo.EnableEdit = True
        Me.ePevnaPo.KodInt1 = 0
        Me.ePevnaPo.KodInt2 = 0
        Me.ePevnaPo.KodString1 = Nothing
        Me.ePevnaPo.Location = New System.Drawing.Point(296, 48)
        Me.ePevnaPo.Name = "ePevnaPo"
        Me.ePevnaPo.PomTime = New Date(CType(0, Long))
        Me.ePevnaPo.Size = New System.Drawing.Size(84, 20)
        Me.ePevnaPo.TabIndex = 65
        Me.ePevnaPo.TimeValue = New Date(CType(0, Long))
        '
        'ePruznaNad
        '
        Me.ePruznaNad.ButtonDeleteVisible = False
        Me.ePruznaNad.Enable2400 = False
        Me.ePruznaNad.EnableEdit = True
        Me.ePruznaNad.KodInt1 = 0
        Me.ePruznaNad.KodInt2 = 0
        Me.ePruznaNad.KodString1 = Nothing
        Me.ePruznaNad.Location = New System.Drawing.Point(296, 24)
        Me.ePruznaNad.Name = "ePruznaNad"
        Me.ePruznaNad.PomTime = New Date(CType(0, Long))
        Me.ePruznaNad.Size = New System.Drawing.Size(84, 20)
        Me.ePruznaNad.TabIndex = 66
        Me.ePruznaNad.TimeValue = New Date(CType(0, Long))
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ePevnaPred)
        Me.GroupBox1.Controls.Add(Me.ePevnaPo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 88)
        Me.GroupBox1.TabIndex = 67
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "                                     x"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 20)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Skorší príchod pred začiatkom pracovnej doby o"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 20)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Neskorší odchod po konci pracovnej doby o"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ePruznaNad)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 64)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "                                     x"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 20)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Rozdiel voči dennému fondu viac ako"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamExp28
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(538, 208)
        Me.Controls.Add(Me.chkPruzna)
        Me.Controls.Add(Me.opZoznam)
        Me.Controls.Add(Me.chkPevna)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamExp28"
        Me.Text = "Nastavenie exportu"
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.chkPevna, 0)
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.Controls.SetChildIndex(Me.chkPruzna, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
