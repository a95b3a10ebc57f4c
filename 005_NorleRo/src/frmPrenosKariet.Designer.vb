<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrenosKariet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblStav As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdNastav As System.Windows.Forms.Button
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer  
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrenosKariet))
        Me.lblStav = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdNastav = New System.Windows.Forms.Button()
        Me.cmdZrusit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStav
        '
        Me.lblStav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStav.Location = New System.Drawing.Point(200, 56)
        Me.lblStav.Name = "lblStav"
        Me.lblStav.Size = New System.Drawing.Size(248, 20)
        Me.lblStav.TabIndex = 24
        Me.lblStav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Aktuálny stav prenosu kariet"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdNastav
        '
        Me.cmdNastav.Location = New System.Drawing.Point(64, 136)
        Me.cmdNastav.Name = "cmdNastav"
        Me.cmdNastav.Size = New System.Drawing.Size(160, 32)
        Me.cmdNastav.TabIndex = 26
        Me.cmdNastav.Text = "Preniesť karty"
        '
        'cmdZrusit
        '
        Me.cmdZrusit.Location = New System.Drawing.Point(240, 136)
        Me.cmdZrusit.Name = "cmdZrusit"
        Me.cmdZrusit.Size = New System.Drawing.Size(160, 32)
        Me.cmdZrusit.TabIndex = 27
        Me.cmdZrusit.Text = "Zrušiť prenos"
        '
        'frmPrenosKariet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 182)
        Me.Controls.Add(Me.cmdZrusit)
        Me.Controls.Add(Me.cmdNastav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStav)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrenosKariet"
        Me.Text = "Prenos kariet do terminálov"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
