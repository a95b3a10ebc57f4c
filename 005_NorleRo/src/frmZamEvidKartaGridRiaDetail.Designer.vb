<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamEvidKartaGridRiaDetail
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlInePol = New System.Windows.Forms.Panel()
        Me.pnlInePol2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.eObdobie = New ControlLib.netObdobie()
        Me.pnlInePol.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 216
        Me.Label2.Text = "Obdobie"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInePol
        '
        Me.pnlInePol.AutoScroll = True
        Me.pnlInePol.Controls.Add(Me.pnlInePol2)
        Me.pnlInePol.Location = New System.Drawing.Point(12, 38)
        Me.pnlInePol.Name = "pnlInePol"
        Me.pnlInePol.Size = New System.Drawing.Size(713, 347)
        Me.pnlInePol.TabIndex = 217
        '
        'pnlInePol2
        '
        Me.pnlInePol2.Location = New System.Drawing.Point(4, 4)
        Me.pnlInePol2.Name = "pnlInePol2"
        Me.pnlInePol2.Size = New System.Drawing.Size(706, 339)
        Me.pnlInePol2.TabIndex = 0
        '
        'eObdobie
        '
        Me.eObdobie.Location = New System.Drawing.Point(166, 10)
        Me.eObdobie.Name = "eObdobie"
        Me.eObdobie.Size = New System.Drawing.Size(252, 22)
        Me.eObdobie.TabIndex = 218
        '
        'frmZamEvidKartaGridRiaDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(829, 393)
        Me.Controls.Add(Me.eObdobie)
        Me.Controls.Add(Me.pnlInePol)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmZamEvidKartaGridRiaDetail"
        Me.Text = "Evidenčná položka"
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.pnlInePol, 0)
        Me.Controls.SetChildIndex(Me.eObdobie, 0)
        Me.pnlInePol.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInePol As System.Windows.Forms.Panel
    Friend WithEvents pnlInePol2 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents eObdobie As ControlLib.netObdobie
End Class
