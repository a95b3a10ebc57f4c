''' <summary>
''' Export prerusení TIMEPROX zo zalohy (FileBackup) za obdobie do zvoleneho suboru: riadky
''' zaznamov "CLOCK KARTA CAS DATUM SMER", ktorych datum je v obdobi, v povodnom tvare.
''' </summary>
Public Class frmExportPrerusBackup2
    Inherits Form

    Private dtOd As New DateTimePicker With {.Left = 110, .Top = 15, .Width = 150, .Format = DateTimePickerFormat.Short}
    Private dtDo As New DateTimePicker With {.Left = 110, .Top = 47, .Width = 150, .Format = DateTimePickerFormat.Short}
    Private WithEvents cmdExport As New Button With {.Text = "Exportovať", .Left = 170, .Top = 90, .Width = 100}
    Private cmdZrusit As New Button With {.Text = "Zrušiť", .Left = 280, .Top = 90, .Width = 90, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Export prerušení zo zálohy"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(385, 130)
        Controls.Add(New Label With {.Text = "Dátum od", .Left = 15, .Top = 18, .Width = 90})
        Controls.Add(New Label With {.Text = "Dátum do", .Left = 15, .Top = 50, .Width = 90})
        Controls.AddRange(New Control() {dtOd, dtDo, cmdExport, cmdZrusit})
        CancelButton = cmdZrusit
    End Sub

    ''' <summary>Pocet zapisanych riadkov zalohy s datumom od..do (vratane).</summary>
    Public Shared Function ExportujZalohu(ByVal Zaloha As String, ByVal Ciel As String, ByVal DatumOd As Date, ByVal DatumDo As Date) As Integer
        Dim pocet As Integer = 0
        ' False overwrites any existing target. The file is written in the system default code
        ' page, the same encoding the backup is read with below.
        Using sw As New IO.StreamWriter(Ciel, False, System.Text.Encoding.Default)
            For Each riadok As String In IO.File.ReadAllLines(Zaloha, System.Text.Encoding.Default)
                ' After trimming, the line is split on single spaces, so only a line with exactly
                ' five fields qualifies; a doubled space creates an extra empty field and the line
                ' is skipped.
                Dim p() As String = Split(Trim(riadok), " ")
                Dim d As Date
                ' Field 3 is the date, and .Date strips the time the pickers carry from both
                ' bounds; if DatumOd is later than DatumDo, nothing matches and 0 is returned.
                If p.Length = 5 AndAlso TransJeDatum(p(3), d) AndAlso d >= DatumOd.Date AndAlso d <= DatumDo.Date Then
                    ' The original untrimmed line is written, not the split fields.
                    sw.WriteLine(riadok)
                    pocet += 1
                End If
            Next
        End Using
        Return pocet
    End Function

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Dim zaloha As String = gParamXMLConfig.FileBackup
        ' An empty or missing backup path stops before the save dialog ever opens.
        If zaloha = "" OrElse Not IO.File.Exists(zaloha) Then
            MsgBox("Súbor so zálohou prerušení '" & zaloha & "' nebol nájdený.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim dlg As New SaveFileDialog With {.Filter = "Súbory prerušení (*.rep)|*.rep|Všetky súbory (*.*)|*.*", .FileName = "trans.rep"}
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Try
            ' The target is opened before the backup is read, so a read failure can still leave an
            ' empty target file behind.
            Dim n As Integer = ExportujZalohu(zaloha, dlg.FileName, dtOd.Value, dtDo.Value)
            ZapisDoProtokolSuboru("Export prerušení zo zálohy do " & dlg.FileName & ": " & n)
            MsgBox("Exportovaných záznamov: " & n, MsgBoxStyle.Information)
            ' The dialog closes only after a successful export; after an error it stays open so
            ' the user can try again.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox("Pri exporte došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
