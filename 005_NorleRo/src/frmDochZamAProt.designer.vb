Partial Class frmDochZamAProt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdUlozitKV As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents eProtokol As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdUlozitKV = New System.Windows.Forms.Button
        Me.eProtokol = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdUlozitKV
        '
        Me.cmdUlozitKV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUlozitKV.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUlozitKV.Location = New System.Drawing.Point(680, 414)
        Me.cmdUlozitKV.Name = "cmdUlozitKV"
        Me.cmdUlozitKV.Size = New System.Drawing.Size(75, 50)
        Me.cmdUlozitKV.TabIndex = 22
        Me.cmdUlozitKV.Text = "Uložiť protokol"
        '
        'eProtokol
        '
        Me.eProtokol.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.eProtokol.Location = New System.Drawing.Point(8, 32)
        Me.eProtokol.Name = "eProtokol"
        Me.eProtokol.ReadOnly = True
        Me.eProtokol.Size = New System.Drawing.Size(664, 432)
        Me.eProtokol.TabIndex = 0
        Me.eProtokol.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 24)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Zoznam zamestnancov s vykonaním potvrdenia uzávierky"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDochZamAProt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 471)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.eProtokol)
        Me.Controls.Add(Me.cmdUlozitKV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDochZamAProt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protokol potvrdenia uzávierok"
        Me.ResumeLayout(False)

    End Sub

End Class
