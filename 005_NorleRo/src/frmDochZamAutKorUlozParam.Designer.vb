<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDochZamAutKorUlozParam
    Inherits NorleRo.AfrmOkZrusit

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents opVsetky As System.Windows.Forms.RadioButton
    Friend WithEvents opNocne As System.Windows.Forms.RadioButton
    Friend WithEvents opPoslDen As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.opVsetky = New System.Windows.Forms.RadioButton()
        Me.opNocne = New System.Windows.Forms.RadioButton()
        Me.opPoslDen = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'opVsetky
        '
        Me.opVsetky.Checked = True
        Me.opVsetky.Location = New System.Drawing.Point(16, 16)
        Me.opVsetky.Name = "opVsetky"
        Me.opVsetky.Size = New System.Drawing.Size(336, 20)
        Me.opVsetky.TabIndex = 52
        Me.opVsetky.TabStop = True
        Me.opVsetky.Text = "Všetky automaticky priradené pracovné doby"
        '
        'opNocne
        '
        Me.opNocne.Location = New System.Drawing.Point(16, 40)
        Me.opNocne.Name = "opNocne"
        Me.opNocne.Size = New System.Drawing.Size(336, 20)
        Me.opNocne.TabIndex = 54
        Me.opNocne.Text = "Len automaticky doplnené nočné pracovné doby"
        '
        'opPoslDen
        '
        Me.opPoslDen.Location = New System.Drawing.Point(16, 64)
        Me.opPoslDen.Name = "opPoslDen"
        Me.opPoslDen.Size = New System.Drawing.Size(560, 20)
        Me.opPoslDen.TabIndex = 55
        Me.opPoslDen.Text = "Len automaticky priradené pracovné doby v poslednom dni spracovavaného obdobia"
        '
        'frmDochZamAutKorUlozParam
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(674, 96)
        Me.Controls.Add(Me.opPoslDen)
        Me.Controls.Add(Me.opNocne)
        Me.Controls.Add(Me.opVsetky)
        Me.Name = "frmDochZamAutKorUlozParam"
        Me.Text = "Uloženie automatických korekcií pracovnej doby"
        Me.Controls.SetChildIndex(Me.opVsetky, 0)
        Me.Controls.SetChildIndex(Me.opNocne, 0)
        Me.Controls.SetChildIndex(Me.opPoslDen, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
