' Shows protocol text handed in by the caller and lets the user save it as a text file. The caller
' sets Protokol, Rok and Mesiac, then calls Init, which applies the language version and fills the
' text box. The save button later writes that box's lines to a file.
Option Compare Text

Partial Public Class frmDochZamAProt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by Init, so it must be set before Init is called.
    ''' </summary>
    Public Protokol$
    Public Rok%, Mesiac%


    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        eProtokol.Text = Protokol
    End Function


    Private Sub cmdUlozitKV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozitKV.Click
        Dim sfd As New SaveFileDialog
        Dim subor, riadok As String
        ' The default name is zero-padded; for example, Rok 7 and Mesiac 4 give
        ' ProtokolPotvrdUzav_0007_04.txt.
        subor = "ProtokolPotvrdUzav_" & Format(Rok, "0000") & "_" & Format(Mesiac, "00") & ".txt"
        sfd.DefaultExt = "txt"
        sfd.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        If GlobalLib.Nastavenia.DirExport <> "" AndAlso IO.Directory.Exists(GlobalLib.Nastavenia.DirExport) Then
            sfd.InitialDirectory = GlobalLib.Nastavenia.DirExport
        End If
        sfd.FileName = subor
        sfd.OverwritePrompt = False
        If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            subor = sfd.FileName
            ' The dialog's own overwrite prompt is off, so this confirmation replaces it. Deleting
            ' the file first matters because AppendText would otherwise add to its old contents.
            If IO.File.Exists(subor) Then
                If MessageWDS("185") = MsgBoxResult.No Then Exit Sub
                Try
                    Kill(subor)
                Catch exp As Exception
                    MessageWDS("262", exp.Message)
                    Exit Sub
                End Try
            End If
            Try
                Using oW As System.IO.TextWriter = IO.File.AppendText(subor)
                For Each riadok In eProtokol.Lines
                    oW.WriteLine(riadok)
                Next
                oW.Close()
                End Using
            Catch exp As Exception
                MsgBox(exp.Message)
            End Try

        End If
    End Sub
End Class
