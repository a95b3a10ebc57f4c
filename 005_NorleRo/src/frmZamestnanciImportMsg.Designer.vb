<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZamestnanciImportMsg
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents lblOznam As System.Windows.Forms.Label
    Friend WithEvents cmdPrepisat As System.Windows.Forms.Button
    Friend WithEvents cmdPreskocit As System.Windows.Forms.Button
    Friend WithEvents cmdPrepisatVsetky As System.Windows.Forms.Button
    Friend WithEvents cmdZrus As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOznam = New System.Windows.Forms.Label
        Me.cmdPrepisat = New System.Windows.Forms.Button
        Me.cmdPreskocit = New System.Windows.Forms.Button
        Me.cmdPrepisatVsetky = New System.Windows.Forms.Button
        Me.cmdZrus = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOznam
        '
        Me.lblOznam.Location = New System.Drawing.Point(25, 24)
        Me.lblOznam.Name = "lblOznam"
        Me.lblOznam.Size = New System.Drawing.Size(336, 64)
        Me.lblOznam.TabIndex = 0
        Me.lblOznam.Text = "lblOznam"
        '
        'cmdPrepisat
        '
        Me.cmdPrepisat.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrepisat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrepisat.Location = New System.Drawing.Point(45, 104)
        Me.cmdPrepisat.Name = "cmdPrepisat"
        Me.cmdPrepisat.Size = New System.Drawing.Size(144, 28)
        Me.cmdPrepisat.TabIndex = 21
        Me.cmdPrepisat.Text = "Prepísať údaje"
        '
        'cmdPreskocit
        '
        Me.cmdPreskocit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPreskocit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreskocit.Location = New System.Drawing.Point(197, 104)
        Me.cmdPreskocit.Name = "cmdPreskocit"
        Me.cmdPreskocit.Size = New System.Drawing.Size(144, 28)
        Me.cmdPreskocit.TabIndex = 22
        Me.cmdPreskocit.Text = "Preskočiť"
        '
        'cmdPrepisatVsetky
        '
        Me.cmdPrepisatVsetky.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrepisatVsetky.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrepisatVsetky.Location = New System.Drawing.Point(45, 144)
        Me.cmdPrepisatVsetky.Name = "cmdPrepisatVsetky"
        Me.cmdPrepisatVsetky.Size = New System.Drawing.Size(144, 28)
        Me.cmdPrepisatVsetky.TabIndex = 23
        Me.cmdPrepisatVsetky.Text = "Prepísať všetkých"
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(197, 144)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(144, 28)
        Me.cmdZrus.TabIndex = 24
        Me.cmdZrus.Text = "Zrušiť import"
        '
        'frmZamestnanciImportMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(386, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPrepisatVsetky)
        Me.Controls.Add(Me.cmdPreskocit)
        Me.Controls.Add(Me.cmdPrepisat)
        Me.Controls.Add(Me.lblOznam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmZamestnanciImportMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmZamestnanciImportMsg"
        Me.ResumeLayout(False)

    End Sub

End Class
