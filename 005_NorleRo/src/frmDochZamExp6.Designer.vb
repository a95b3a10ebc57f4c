<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamExp6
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRozdiel As System.Windows.Forms.CheckBox
    Friend WithEvents eRozdiel As ControlLib.netTimeBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDochZamExp6))
        Me.opZoznam = New System.Windows.Forms.RadioButton()
        Me.chkRozdiel = New System.Windows.Forms.CheckBox()
        Me.eRozdiel = New ControlLib.netTimeBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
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
        'chkRozdiel
        '
        Me.chkRozdiel.Location = New System.Drawing.Point(24, 21)
        Me.chkRozdiel.Name = "chkRozdiel"
        Me.chkRozdiel.Size = New System.Drawing.Size(296, 24)
        Me.chkRozdiel.TabIndex = 63
        Me.chkRozdiel.Text = "Aj rozdiel voči dennému fondu o menej ako"
        '
        'eRozdiel
        '
        Me.eRozdiel.ButtonDeleteVisible = False
        Me.eRozdiel.Enable2400 = False
        Me.eRozdiel.EnableEdit = True
        Me.eRozdiel.KodInt1 = 0
        Me.eRozdiel.KodInt2 = 0
        Me.eRozdiel.KodString1 = Nothing
        Me.eRozdiel.Location = New System.Drawing.Point(330, 24)
        Me.eRozdiel.Name = "eRozdiel"
        Me.eRozdiel.PomTime = New Date(CType(0, Long))
        Me.eRozdiel.Size = New System.Drawing.Size(84, 20)
        Me.eRozdiel.TabIndex = 66
        Me.eRozdiel.TimeValue = New Date(CType(0, Long))
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.eRozdiel)
        Me.GroupBox2.Controls.Add(Me.chkRozdiel)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 64)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        '
        'frmDochZamExp6
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(538, 136)
        Me.Controls.Add(Me.opZoznam)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDochZamExp6"
        Me.Text = "Nastavenie exportu"
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.opZoznam, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
