<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServisArchDB
    Inherits AfrmOkZrusit

    'Form prepisuje Dispose aby mohlo ciste odstranit zoznam komponent.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'nutne pre Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NetDateBox1 As ControlLib.netDateBox
    'POZNAMKA:Nasledujuca procedura je vyzadovana pre Windows Form Designer
    'Pri modifikovani pouzite Windows Form Designer.
    'Nemodifikujte editorom kodu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.NetDateBox1 = New ControlLib.netDateBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Odstrániť údaje pred dátumom"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetDateBox1
        '
        Me.NetDateBox1.DateValue = New Date(2013, 11, 30, 0, 0, 0, 0)
        Me.NetDateBox1.EnableEdit = True
        Me.NetDateBox1.Location = New System.Drawing.Point(208, 48)
        Me.NetDateBox1.Name = "NetDateBox1"
        Me.NetDateBox1.ShowNavig = False
        Me.NetDateBox1.Size = New System.Drawing.Size(116, 20)
        Me.NetDateBox1.TabIndex = 20
        '
        'frmServisArchDB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 120)
        Me.Controls.Add(Me.NetDateBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmServisArchDB"
        Me.Text = "Servis pre archív"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.NetDateBox1, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
