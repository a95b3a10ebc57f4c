''' <summary>O programe: nazov a verzia ZaltaZo.</summary>
Public Class frmAbout
    Inherits Form

    ''' <summary>
    ''' The dialog closes with OK when the button is clicked or Enter is pressed, because the button
    ''' carries DialogResult.OK and is the AcceptButton.
    ''' </summary>
    Public Sub New()
        Text = "O programe"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(320, 120)
        ' The version line reads Application.ProductVersion when the form is built.
        Controls.Add(New Label With {.Text = "ZaltaZo" & vbCrLf & "Komunikácia s dochádzkovými terminálmi" & vbCrLf & vbCrLf & "Verzia " & Application.ProductVersion, .Left = 15, .Top = 15, .Width = 290, .Height = 70})
        Dim ok As New Button With {.Text = "OK", .Left = 215, .Top = 85, .Width = 90, .DialogResult = DialogResult.OK}
        Controls.Add(ok)
        AcceptButton = ok
    End Sub
End Class
