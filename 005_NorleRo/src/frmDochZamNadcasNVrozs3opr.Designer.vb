<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamNadcasNVrozs3opr
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents eCas As ControlLib.netTimeBoxWC
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ePoznamka As System.Windows.Forms.TextBox
    Friend WithEvents PMCas As ControlLib.netPMButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCas = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PMCas = New ControlLib.netPMButton()
        Me.eCas = New ControlLib.netTimeBoxWC()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ePoznamka = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(55, 52)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(184, 20)
        Me.lblCas.TabIndex = 3
        Me.lblCas.Text = "Zostatok nadčasu pre čerpanie"
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 10
        Me.ToolTip1.ReshowDelay = 100
        '
        'PMCas
        '
        Me.PMCas.EnableEdit = True
        Me.PMCas.KladnaHodnota = True
        Me.PMCas.Location = New System.Drawing.Point(258, 52)
        Me.PMCas.Name = "PMCas"
        Me.PMCas.Size = New System.Drawing.Size(20, 20)
        Me.PMCas.TabIndex = 72
        Me.PMCas.TabStop = False
        '
        'eCas
        '
        Me.eCas.EnableEdit = True
        Me.eCas.KodString1 = Nothing
        Me.eCas.Location = New System.Drawing.Point(284, 52)
        Me.eCas.Name = "eCas"
        Me.eCas.Size = New System.Drawing.Size(107, 20)
        Me.eCas.TabIndex = 73
        Me.eCas.TimeValue = " 00:00"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(55, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 20)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "Poznámka"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ePoznamka
        '
        Me.ePoznamka.Location = New System.Drawing.Point(162, 87)
        Me.ePoznamka.MaxLength = 400
        Me.ePoznamka.Multiline = True
        Me.ePoznamka.Name = "ePoznamka"
        Me.ePoznamka.Size = New System.Drawing.Size(274, 63)
        Me.ePoznamka.TabIndex = 75
        '
        'frmDochZamNadcasNVrozs3opr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(565, 188)
        Me.Controls.Add(Me.ePoznamka)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eCas)
        Me.Controls.Add(Me.PMCas)
        Me.Controls.Add(Me.lblCas)
        Me.Name = "frmDochZamNadcasNVrozs3opr"
        Me.Text = "Oprava zostatku nadčasu pre čerpanie"
        Me.Controls.SetChildIndex(Me.lblCas, 0)
        Me.Controls.SetChildIndex(Me.PMCas, 0)
        Me.Controls.SetChildIndex(Me.eCas, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.ePoznamka, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
