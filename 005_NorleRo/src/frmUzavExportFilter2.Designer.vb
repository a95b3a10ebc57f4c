<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUzavExportFilter2
    Inherits AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRokOd As ControlLib.CAComboBox
    Friend WithEvents cboMesiacOd As ControlLib.CAComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboRokDo As ControlLib.CAComboBox
    Friend WithEvents cboMesiacDo As ControlLib.CAComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboRokOd = New ControlLib.CAComboBox
        Me.cboMesiacOd = New ControlLib.CAComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboRokDo = New ControlLib.CAComboBox
        Me.cboMesiacDo = New ControlLib.CAComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Interval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokOd
        '
        Me.cboRokOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokOd.Location = New System.Drawing.Point(120, 30)
        Me.cboRokOd.Name = "cboRokOd"
        Me.cboRokOd.Size = New System.Drawing.Size(66, 21)
        Me.cboRokOd.TabIndex = 95
        '
        'cboMesiacOd
        '
        Me.cboMesiacOd.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacOd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacOd.Location = New System.Drawing.Point(200, 30)
        Me.cboMesiacOd.Name = "cboMesiacOd"
        Me.cboMesiacOd.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacOd.TabIndex = 96
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(184, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 99
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(248, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 20)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "-"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokDo
        '
        Me.cboRokDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboRokDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokDo.Location = New System.Drawing.Point(272, 30)
        Me.cboRokDo.Name = "cboRokDo"
        Me.cboRokDo.Size = New System.Drawing.Size(66, 21)
        Me.cboRokDo.TabIndex = 97
        '
        'cboMesiacDo
        '
        Me.cboMesiacDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMesiacDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacDo.Location = New System.Drawing.Point(352, 30)
        Me.cboMesiacDo.Name = "cboMesiacDo"
        Me.cboMesiacDo.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacDo.TabIndex = 98
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(336, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 20)
        Me.Label12.TabIndex = 100
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUzavExportFilter2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 80)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboRokOd)
        Me.Controls.Add(Me.cboMesiacOd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboRokDo)
        Me.Controls.Add(Me.cboMesiacDo)
        Me.Controls.Add(Me.Label12)
        Me.Name = "frmUzavExportFilter2"
        Me.Text = "Export nadčasov z uzávierok"
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacDo, 0)
        Me.Controls.SetChildIndex(Me.cboRokDo, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.cboMesiacOd, 0)
        Me.Controls.SetChildIndex(Me.cboRokOd, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
