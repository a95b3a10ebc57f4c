Partial Class frmZamInePolCisCis
    Inherits AfrmOkZrusit

    'Formular overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblKod As System.Windows.Forms.Label
    Friend WithEvents eKod As System.Windows.Forms.TextBox
    Friend WithEvents eHodnota As System.Windows.Forms.TextBox
    Friend WithEvents lblHodnota As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKod = New System.Windows.Forms.Label()
        Me.lblHodnota = New System.Windows.Forms.Label()
        Me.eKod = New System.Windows.Forms.TextBox()
        Me.eHodnota = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblKod
        '
        Me.lblKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblKod.Location = New System.Drawing.Point(23, 26)
        Me.lblKod.Name = "lblKod"
        Me.lblKod.Size = New System.Drawing.Size(112, 20)
        Me.lblKod.TabIndex = 19
        Me.lblKod.Text = "Kód"
        Me.lblKod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHodnota
        '
        Me.lblHodnota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHodnota.Location = New System.Drawing.Point(23, 50)
        Me.lblHodnota.Name = "lblHodnota"
        Me.lblHodnota.Size = New System.Drawing.Size(96, 20)
        Me.lblHodnota.TabIndex = 187
        Me.lblHodnota.Text = "Hodnota"
        Me.lblHodnota.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'eKod
        '
        Me.eKod.Location = New System.Drawing.Point(141, 26)
        Me.eKod.Name = "eKod"
        Me.eKod.Size = New System.Drawing.Size(100, 20)
        Me.eKod.TabIndex = 188
        '
        'eHodnota
        '
        Me.eHodnota.Location = New System.Drawing.Point(141, 52)
        Me.eHodnota.Name = "eHodnota"
        Me.eHodnota.Size = New System.Drawing.Size(354, 20)
        Me.eHodnota.TabIndex = 189
        '
        'frmZamInePolCisCis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(642, 102)
        Me.Controls.Add(Me.eHodnota)
        Me.Controls.Add(Me.eKod)
        Me.Controls.Add(Me.lblHodnota)
        Me.Controls.Add(Me.lblKod)
        Me.Name = "frmZamInePolCisCis"
        Me.Text = "Číselníková položka"
        Me.Controls.SetChildIndex(Me.lblKod, 0)
        Me.Controls.SetChildIndex(Me.lblHodnota, 0)
        Me.Controls.SetChildIndex(Me.eKod, 0)
        Me.Controls.SetChildIndex(Me.eHodnota, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
