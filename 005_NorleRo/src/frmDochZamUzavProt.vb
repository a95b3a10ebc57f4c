' Shows a closure-creation protocol text supplied by the caller and lets the user save it as a
' text file. The caller sets Protokol, Rok, Mesiac and Upozornenie first, then calls Init, which
' fills the text box and warns if Upozornenie is set. The save button names the file from Rok and
' Mesiac and writes the box's lines.
Option Compare Text
Option Explicit On
Option Strict On

Public Class frmDochZamUzavProt
    Inherits System.Windows.Forms.Form

    Public Protokol As String
    Public Rok As Integer
    Public Mesiac As Integer
    Public Upozornenie As Boolean

    Function Init() As Boolean

        ' ##############################GLOBAL###############################
        Global.NorleRo.Main.Global.JazykovaVerzia(Me)
        ' ##############################VSEOBECNE###############################
        eProtokol.Text = Protokol
        If Upozornenie = True Then MsgBox("Niektoré uzávierky neboli vytvorené.", MsgBoxStyle.Exclamation)

    End Function

    Private Sub cmdUlozitKV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozitKV.Click
        Dim dlgSave As New SaveFileDialog
        ' For example, Rok 7 and Mesiac 3 give ProtokolVytvorUzav_0007_03.txt.
        Dim SubProt As String = "ProtokolVytvorUzav_" & Format(Rok, "0000") & "_" & Format(Mesiac, "00") & ".txt"

        dlgSave.DefaultExt = "txt"
        dlgSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        ' Falls back to the dialog's default folder when the export folder is empty or does not
        ' exist.
        If Global.NorleRo.Main.GlobalLib.Nastavenia.DirExport <> "" AndAlso System.IO.Directory.Exists(Global.NorleRo.Main.GlobalLib.Nastavenia.DirExport) = True Then
            dlgSave.InitialDirectory = Global.NorleRo.Main.GlobalLib.Nastavenia.DirExport
        End If
        dlgSave.FileName = SubProt
        ' The dialog does not ask about overwriting because the code below asks with message 185
        ' and deletes the existing file itself.
        dlgSave.OverwritePrompt = False

        If dlgSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            SubProt = dlgSave.FileName
            If System.IO.File.Exists(SubProt) = True Then
                If CMsgText.MessageWDS("185", "", "", "") = MsgBoxResult.No Then
                    Exit Sub
                Else
                    Try
                        Kill(SubProt)
                    Catch ex As Exception
                        CMsgText.MessageWDS("262", ex.Message, "", "")
                        Exit Sub
                    End Try
                End If
            End If
            Try
                ' The old file was deleted above, so AppendText starts a new file holding only the
                ' current lines.
                Using writer As System.IO.TextWriter = System.IO.File.AppendText(SubProt)

                Dim line As String
                For Each line In eProtokol.Lines
                    writer.WriteLine(line)
                Next
                writer.Close()
                End Using
            Catch ex As System.Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

End Class
