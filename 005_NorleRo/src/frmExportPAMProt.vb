' Shows two prepared text reports and lets the user save each one to a text file. The caller fills
' the public fields and then calls Init, which applies the language version and copies the two
' texts and the export path into the form's boxes. Each save button builds a default file name
' from Rok and Mesiac and opens a save dialog. The dialog starts in the configured export folder
' when that folder exists. After the dialog, the code asks its own overwrite question, deletes any
' existing file and writes the matching box line by line.
Option Compare Text
Option Strict On
Option Explicit On 

Public Class frmExportPAMProt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Init reads ExportFile, KontrolnyVypis and ProtokolZrazok once, so they must be set before it
    ''' runs. Rok and Mesiac are read again at every save.
    ''' </summary>
    Public ExportFile As String
    Public KontrolnyVypis As String
    Public ProtokolZrazok As String
    Public Rok As Integer
    Public Mesiac As Integer

    Public Function Init() As Boolean
        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        eKontrolnyVypis.Text = KontrolnyVypis
        eKontrolnyVypisZrazky.text = ProtokolZrazok
        eExportFile.Text = ExportFile
    End Function

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdUlozitKV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozitKV.Click
        Dim oSaveFileDialog As New System.Windows.Forms.SaveFileDialog()
        ' Rok is padded to four digits and Mesiac to two, so Rok 987 and Mesiac 3 give
        ' "KV_0987_03.txt".
        Dim sExportFile As String = "KV_" & Format(Rok, "0000") & "_" & Format(Mesiac, "00") & ".txt"
        Dim sSubor As String

        oSaveFileDialog.DefaultExt = "txt"
        oSaveFileDialog.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"

        ' If the folder setting is empty or points nowhere, InitialDirectory stays unset and the
        ' dialog opens in its own default location.
        If Not (Main.GlobalLib.Nastavenia.DirExportPAM = "") AndAlso System.IO.Directory.Exists(Main.GlobalLib.Nastavenia.DirExportPAM) Then
            oSaveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExportPAM
        End If
        oSaveFileDialog.FileName = sExportFile
        ' The dialog's own overwrite prompt is off because message 185 asks the question after the
        ' dialog closes.
        oSaveFileDialog.OverwritePrompt = False

        If oSaveFileDialog.showdialog(Me) = Windows.Forms.DialogResult.OK Then
            sSubor = oSaveFileDialog.FileName
            If IO.File.Exists(sSubor) Then
                If CMsgText.MessageWDS("185", "", "", "") = MsgBoxResult.No Then
                    Exit Sub
                End If
                Try
                    ' The old file is deleted first because AppendText would otherwise add the new
                    ' lines after its existing content. A failed delete shows message 262 and
                    ' aborts the save.
                    FileSystem.Kill(sSubor)
                Catch ex As Exception
                    CMsgText.MessageWDS("262", ex.Message, "", "")
                    Exit Sub
                End Try
            End If
            Try
                Dim w As System.IO.TextWriter
                'Create the file.
                w = System.IO.File.AppendText(sSubor)

                ' Each line of the box goes out through WriteLine, so the file ends with a line
                ' break. Close flushes the writer.
                For Each sRiadok As String In eKontrolnyVypis.Lines
                    w.WriteLine(sRiadok)
                Next
                w.Close()
            Catch ex As Exception
                ' Write errors are shown in a plain message box rather than through CMsgText.
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub cmdUlozitKVZrazky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozitKVZrazky.Click
        Dim oSaveFileDialog As New System.Windows.Forms.SaveFileDialog()
        ' This handler matches the KV one except for the KVzrazky_ prefix and the source box, so
        ' any change to the save flow has to be made in both.
        Dim sExportFile As String = "KVzrazky_" & Format(Rok, "0000") & "_" & Format(Mesiac, "00") & ".txt"
        Dim sSubor As String

        oSaveFileDialog.DefaultExt = "txt"
        oSaveFileDialog.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"

        If Not (Main.GlobalLib.Nastavenia.DirExportPAM = "") _
                AndAlso System.IO.Directory.Exists(Main.GlobalLib.Nastavenia.DirExportPAM) Then
            oSaveFileDialog.InitialDirectory = Main.GlobalLib.Nastavenia.DirExportPAM
        End If
        oSaveFileDialog.FileName = sExportFile
        oSaveFileDialog.OverwritePrompt = False

        If oSaveFileDialog.showdialog(Me) = Windows.Forms.DialogResult.OK Then
            sSubor = oSaveFileDialog.FileName
            If IO.File.Exists(sSubor) Then
                If CMsgText.MessageWDS("185", "", "", "") = MsgBoxResult.No Then
                    Exit Sub
                End If
                Try
                    FileSystem.Kill(sSubor)
                Catch ex As Exception
                    CMsgText.MessageWDS("262", ex.Message, "", "")
                    Exit Sub
                End Try
            End If
            Try
                Dim w As System.IO.TextWriter
                'Create the file.
                w = System.IO.File.AppendText(sSubor)

                For Each sRiadok As String In eKontrolnyVypisZrazky.Lines
                    w.WriteLine(sRiadok)
                Next
                w.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If
    End Sub

End Class
