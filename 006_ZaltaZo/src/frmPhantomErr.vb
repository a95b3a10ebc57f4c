' Shows an error message together with the text of a Phantom error log, chosen by terminal type.
' Init fills the labels, then reads the file line by line into the text box, or shows a not-found
' message if the file is absent.
Option Strict On
Option Explicit On 

Imports System.IO

Public Class frmPhantomErr
    Inherits System.Windows.Forms.Form

    Public Sub Init(ByVal TypTerminalu As eTypTerminalu, ByVal TextChyby As String)

        Dim MyDirFile As String
        Dim rw As StreamReader
        Dim row As String

        Label1.Text = TextChyby

        'Uprava cesty parametra log Phantom chyba
        MyDirFile = VratErrDirFile(TypTerminalu)
        ' The label shows the configured file name, while the not-found message shows the resolved
        ' path.
        Label2.Text = "Obsah súboru ' " & gParamXMLConfig.PhantomErrFile & " '"

        If File.Exists(MyDirFile) Then

            ' file exist  - nacitam ho do pamete
            Try
                rw = File.OpenText(MyDirFile)
                row = rw.ReadLine()
                ' Lines are joined with CRLF and no trailing break. A read error stops the loop
                ' silently and keeps the lines read so far.
                While Not row Is Nothing

                    If ePhantomErr.Text <> "" Then
                        ePhantomErr.Text &= vbCrLf & row
                    Else
                        ePhantomErr.Text = row
                    End If

                    row = rw.ReadLine()

                End While

            Catch ex As Exception

            Finally
                If Not rw Is Nothing Then rw.Close()
            End Try

        Else
            ePhantomErr.Text = "Súbor '" & MyDirFile & "' nebol nájdený."
        End If

    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
