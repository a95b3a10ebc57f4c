' Turns on or off starting the program at user logon by writing or deleting the value ZaltaZo
' under the current user's Run key. Init reads the key to set the check box, and VratStav builds a
' status text from the same read. OK writes the choice and sets DialogResult OK only after the
' write succeeds, so a registry failure leaves the dialog open with a message.
Imports Microsoft.Win32

''' <summary>
''' Automaticke spustanie ZaltaZo po prihlaseni pouzivatela (hodnota ZaltaZo v kluci Run
''' pouzivatela).
''' </summary>
Public Class frmAutStart
    Inherits Form

    Private Const cKluc As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Private chkAutStart As New CheckBox With {.Text = "Spúšťať ZaltaZo po prihlásení používateľa", .Left = 15, .Top = 20, .Width = 330}
    Private WithEvents cmdOK As New Button With {.Text = "OK", .Left = 150, .Top = 60, .Width = 90}
    Private cmdZrusit As New Button With {.Text = "Zrušiť", .Left = 250, .Top = 60, .Width = 90, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Automatické spustenie"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(355, 100)
        Controls.AddRange(New Control() {chkAutStart, cmdOK, cmdZrusit})
        CancelButton = cmdZrusit
    End Sub

    Public Sub Init()
        chkAutStart.Checked = JeNastavene()
    End Sub

    Private Function JeNastavene() As Boolean
        Try
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(cKluc)
                ' A missing Run key or a missing value both count as off, and any registry
                ' exception also gives False.
                Return k IsNot Nothing AndAlso k.GetValue("ZaltaZo") IsNot Nothing
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function VratStav() As String
        Return If(JeNastavene(), "Automatické spustenie je zapnuté", "Automatické spustenie je vypnuté")
    End Function

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(cKluc)
                If chkAutStart.Checked Then
                    ' The path is quoted so that a space in the install directory still gives a
                    ' single command.
                    k.SetValue("ZaltaZo", """" & Application.ExecutablePath & """")
                ElseIf k.GetValue("ZaltaZo") IsNot Nothing Then
                    ' The value is deleted only when it exists, because DeleteValue throws for a
                    ' missing value.
                    k.DeleteValue("ZaltaZo")
                End If
            End Using
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox("Nastavenie sa nepodarilo uložiť." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
