Option Compare Text

''' <summary>
''' Splash window shown by lw while the program starts without a mode; Zobraz sets the text.
''' </summary>
Public Class frmInit
    Inherits System.Windows.Forms.Form

    Private lblText As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 12, FontStyle.Bold)}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(420, 120)
        Me.Text = "SVYDO"
        Me.Controls.Add(lblText)
    End Sub

    Public Sub Zobraz(ByVal text As String)
        lblText.Text = text
        lblText.Refresh()
    End Sub

End Class
