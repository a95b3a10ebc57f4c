<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUzavVolby
    Inherits NorleRo.AfrmOkZrusit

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
    Friend WithEvents chkAjKladRozdielAkoNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpracNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents opPreplatit As System.Windows.Forms.RadioButton
    Friend WithEvents opPreniest As System.Windows.Forms.RadioButton
    Friend WithEvents grSpracNadcas As System.Windows.Forms.GroupBox
    Friend WithEvents chkRozdielAkoNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreniestZapNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents cmdUlozit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUzavVolby))
        Me.chkAjKladRozdielAkoNadcas = New System.Windows.Forms.CheckBox
        Me.grSpracNadcas = New System.Windows.Forms.GroupBox
        Me.chkPreniestZapNadcas = New System.Windows.Forms.CheckBox
        Me.opPreniest = New System.Windows.Forms.RadioButton
        Me.opPreplatit = New System.Windows.Forms.RadioButton
        Me.chkSpracNadcas = New System.Windows.Forms.CheckBox
        Me.chkRozdielAkoNadcas = New System.Windows.Forms.CheckBox
        Me.cmdUlozit = New System.Windows.Forms.Button
        Me.grSpracNadcas.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAjKladRozdielAkoNadcas
        '
        Me.chkAjKladRozdielAkoNadcas.Location = New System.Drawing.Point(16, 16)
        Me.chkAjKladRozdielAkoNadcas.Name = "chkAjKladRozdielAkoNadcas"
        Me.chkAjKladRozdielAkoNadcas.Size = New System.Drawing.Size(496, 32)
        Me.chkAjKladRozdielAkoNadcas.TabIndex = 19
        Me.chkAjKladRozdielAkoNadcas.Text = "Vyhodnotiť ako nadčas aj kladný rozdiel medzi sučtom odpracovanej doby a náhrad " & _
            "za dané obdobie a fondu za dané obdobie  u zamestnancov bez spracovania nadčaso" & _
            "v"
        '
        'grSpracNadcas
        '
        Me.grSpracNadcas.Controls.Add(Me.chkPreniestZapNadcas)
        Me.grSpracNadcas.Controls.Add(Me.opPreniest)
        Me.grSpracNadcas.Controls.Add(Me.opPreplatit)
        Me.grSpracNadcas.Enabled = False
        Me.grSpracNadcas.Location = New System.Drawing.Point(16, 103)
        Me.grSpracNadcas.Name = "grSpracNadcas"
        Me.grSpracNadcas.Size = New System.Drawing.Size(496, 97)
        Me.grSpracNadcas.TabIndex = 20
        Me.grSpracNadcas.TabStop = False
        Me.grSpracNadcas.Text = "              .                   "
        '
        'chkPreniestZapNadcas
        '
        Me.chkPreniestZapNadcas.Enabled = False
        Me.chkPreniestZapNadcas.Location = New System.Drawing.Point(23, 67)
        Me.chkPreniestZapNadcas.Name = "chkPreniestZapNadcas"
        Me.chkPreniestZapNadcas.Size = New System.Drawing.Size(456, 20)
        Me.chkPreniestZapNadcas.TabIndex = 23
        Me.chkPreniestZapNadcas.Text = "Vyhodnotiť záporný rozdiel ako záporný nadčas"
        '
        'opPreniest
        '
        Me.opPreniest.Location = New System.Drawing.Point(104, 45)
        Me.opPreniest.Name = "opPreniest"
        Me.opPreniest.Size = New System.Drawing.Size(296, 20)
        Me.opPreniest.TabIndex = 1
        Me.opPreniest.Text = "Nadčas preniesť do ďalšieho mesiaca"
        '
        'opPreplatit
        '
        Me.opPreplatit.Location = New System.Drawing.Point(104, 21)
        Me.opPreplatit.Name = "opPreplatit"
        Me.opPreplatit.Size = New System.Drawing.Size(208, 20)
        Me.opPreplatit.TabIndex = 0
        Me.opPreplatit.Text = "Nadčas preplatiť"
        '
        'chkSpracNadcas
        '
        Me.chkSpracNadcas.Location = New System.Drawing.Point(38, 98)
        Me.chkSpracNadcas.Name = "chkSpracNadcas"
        Me.chkSpracNadcas.Size = New System.Drawing.Size(122, 24)
        Me.chkSpracNadcas.TabIndex = 21
        Me.chkSpracNadcas.Text = "Spracovať nadčas"
        '
        'chkRozdielAkoNadcas
        '
        Me.chkRozdielAkoNadcas.Location = New System.Drawing.Point(16, 48)
        Me.chkRozdielAkoNadcas.Name = "chkRozdielAkoNadcas"
        Me.chkRozdielAkoNadcas.Size = New System.Drawing.Size(496, 48)
        Me.chkRozdielAkoNadcas.TabIndex = 22
        Me.chkRozdielAkoNadcas.Text = "Vyhodnotiť ako nadčas kladný alebo záporný rozdiel medzi sučtom odpracovanej dob" & _
            "y a náhrad za dané obdobie a fondu za dané obdobie  u zamestnancov bez spracova" & _
            "nia nadčasov"
        '
        'cmdUlozit
        '
        Me.cmdUlozit.Image = CType(resources.GetObject("cmdUlozit.Image"), System.Drawing.Image)
        Me.cmdUlozit.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozit.Location = New System.Drawing.Point(552, 10)
        Me.cmdUlozit.Name = "cmdUlozit"
        Me.cmdUlozit.Size = New System.Drawing.Size(75, 28)
        Me.cmdUlozit.TabIndex = 28
        Me.cmdUlozit.Text = "Uložiť"
        Me.cmdUlozit.Visible = False
        '
        'frmUzavVolby
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 216)
        Me.Controls.Add(Me.cmdUlozit)
        Me.Controls.Add(Me.chkRozdielAkoNadcas)
        Me.Controls.Add(Me.chkSpracNadcas)
        Me.Controls.Add(Me.grSpracNadcas)
        Me.Controls.Add(Me.chkAjKladRozdielAkoNadcas)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUzavVolby"
        Me.Text = "Vytvorenie uzávierky dochádzky"
        Me.Controls.SetChildIndex(Me.chkAjKladRozdielAkoNadcas, 0)
        Me.Controls.SetChildIndex(Me.grSpracNadcas, 0)
        Me.Controls.SetChildIndex(Me.chkSpracNadcas, 0)
        Me.Controls.SetChildIndex(Me.chkRozdielAkoNadcas, 0)
        Me.Controls.SetChildIndex(Me.cmdUlozit, 0)
        Me.grSpracNadcas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
