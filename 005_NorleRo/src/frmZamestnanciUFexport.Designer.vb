<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciUFexport
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmZamestnanciUFexport))
        Me.opVsetci = New System.Windows.Forms.RadioButton()
        Me.opBezDatVystup = New System.Windows.Forms.RadioButton()
        Me.cmdFileOpen = New System.Windows.Forms.Button()
        Me.eSubor = New System.Windows.Forms.TextBox()
        Me.lblSubor = New System.Windows.Forms.Label()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'opVsetci
        '
        Me.opVsetci.Checked = True
        Me.opVsetci.Location = New System.Drawing.Point(16, 18)
        Me.opVsetci.Name = "opVsetci"
        Me.opVsetci.Size = New System.Drawing.Size(472, 20)
        Me.opVsetci.TabIndex = 0
        Me.opVsetci.TabStop = True
        Me.opVsetci.Text = "Všetkých zamestnancov so zadaným číslom prístupovej karty (otlačku)"
        '
        'opBezDatVystup
        '
        Me.opBezDatVystup.Location = New System.Drawing.Point(16, 42)
        Me.opBezDatVystup.Name = "opBezDatVystup"
        Me.opBezDatVystup.Size = New System.Drawing.Size(552, 32)
        Me.opBezDatVystup.TabIndex = 1
        Me.opBezDatVystup.Text = "Len zamestnancov so zadaným číslom prístupovej karty (otlačku) s nevyplneným dátumom výstupu alebo s dátumom výstupu po aktuálnom dátume"
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.Location = New System.Drawing.Point(582, 88)
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(24, 20)
        Me.cmdFileOpen.TabIndex = 3
        '
        'eSubor
        '
        Me.eSubor.Location = New System.Drawing.Point(64, 88)
        Me.eSubor.MaxLength = 100
        Me.eSubor.Name = "eSubor"
        Me.eSubor.Size = New System.Drawing.Size(512, 20)
        Me.eSubor.TabIndex = 2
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
        'dlgSave
        '
        Me.dlgSave.CheckPathExists = False
        '
        'frmZamestnanciUFexport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(722, 128)
        Me.Controls.Add(Me.cmdFileOpen)
        Me.Controls.Add(Me.eSubor)
        Me.Controls.Add(Me.lblSubor)
        Me.Controls.Add(Me.opBezDatVystup)
        Me.Controls.Add(Me.opVsetci)
        Me.Name = "frmZamestnanciUFexport"
        Me.Text = "Export zamestnancov pre UniFinger"
        Me.Controls.SetChildIndex(Me.opVsetci, 0)
        Me.Controls.SetChildIndex(Me.opBezDatVystup, 0)
        Me.Controls.SetChildIndex(Me.lblSubor, 0)
        Me.Controls.SetChildIndex(Me.eSubor, 0)
        Me.Controls.SetChildIndex(Me.cmdFileOpen, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents opVsetci As System.Windows.Forms.RadioButton
    Friend WithEvents opBezDatVystup As System.Windows.Forms.RadioButton
    Friend WithEvents cmdFileOpen As System.Windows.Forms.Button
    Friend WithEvents eSubor As System.Windows.Forms.TextBox
    Friend WithEvents lblSubor As System.Windows.Forms.Label
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
End Class
