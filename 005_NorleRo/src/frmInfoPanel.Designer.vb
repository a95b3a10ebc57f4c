<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoPanel
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents TimerCas As System.Windows.Forms.Timer
    Friend WithEvents lblCas As System.Windows.Forms.Label
    Friend WithEvents lblVyzva As System.Windows.Forms.Label
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerCas = New System.Windows.Forms.Timer(Me.components)
        Me.lblCas = New System.Windows.Forms.Label()
        Me.lblVyzva = New System.Windows.Forms.Label()
        Me.lblStav = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TimerCas
        '
        Me.TimerCas.Interval = 1000
        '
        'lblCas
        '
        Me.lblCas.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCas.Location = New System.Drawing.Point(0, 0)
        Me.lblCas.Name = "lblCas"
        Me.lblCas.Size = New System.Drawing.Size(800, 64)
        Me.lblCas.TabIndex = 0
        Me.lblCas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVyzva
        '
        Me.lblVyzva.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVyzva.Location = New System.Drawing.Point(0, 240)
        Me.lblVyzva.Name = "lblVyzva"
        Me.lblVyzva.Size = New System.Drawing.Size(800, 64)
        Me.lblVyzva.TabIndex = 1
        Me.lblVyzva.Text = "Pre zobrazenie dochádzky priložte kartu k snímaciemu zariadeniu"
        Me.lblVyzva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStav
        '
        Me.lblStav.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStav.Location = New System.Drawing.Point(0, 320)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(800, 40)
        Me.lblStav.TabIndex = 2
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(736, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 64)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "X"
        '
        'frmInfoPanel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblStav)
        Me.Controls.Add(Me.lblVyzva)
        Me.Controls.Add(Me.lblCas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmInfoPanel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Informačný panel"
        Me.ResumeLayout(False)

    End Sub

End Class
