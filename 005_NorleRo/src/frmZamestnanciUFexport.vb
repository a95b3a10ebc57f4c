' Exports every employee who has a card number to a pipe-delimited text file. The browse button
' fills the path box from a save dialog. The confirm handler checks that path, deletes any
' existing file, loads the employees sorted by surname (optionally only those not yet departed)
' and writes one line per employee. It reports the outcome through the ByRef flag pokracuj, which
' is left False on any failure or empty result.
Option Compare Text

Imports System.IO
Imports CalriTro
Imports System.Text

Public Class frmZamestnanciUFexport

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        dlgSave.OverwritePrompt = True
        dlgSave.Title = "Uložiť ako"
        dlgSave.DefaultExt = "txt"
        dlgSave.FileName = "zamest.txt"
        dlgSave.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"

        If dlgSave.ShowDialog(Me) = DialogResult.OK Then
            eSubor.Text = dlgSave.FileName
        End If

    End Sub

    Private Sub frmZamestnanciUFexport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If eSubor.Text = "" Then
            CMsgText.MessageWDS("100", lblSubor.Text, "", "")
            eSubor.Focus()
            pokracuj = False
            Exit Sub
        End If

        ' The writer below opens the file in append mode, so the old file is deleted first to make
        ' the export replace its contents rather than extend them.
        If System.IO.File.Exists(eSubor.Text) Then
            Try
                Kill(eSubor.Text)
            Catch ex As Exception
                CMsgText.MessageWDS("262", ex.Message, "", "")
                pokracuj = False
                Exit Sub
            End Try
        End If

        'vypln export
        Try

            Dim zamOp As New CalriTro.ZamestnanecOp
            zamOp.Init(GlobalLib.DBConnection, False, "", "", False)
            zamOp.TableName = "dsZamestnanec"
            zamOp.OrderString = "dsZamestnanec.Priezvisko ASC"


            ' Both conditions are needed to skip rows whose card number is either empty or NULL.
            Dim whereString As String = "(dsZamestnanec.CisloKartyZam <> '' AND  dsZamestnanec.CisloKartyZam IS NOT NULL)"
            If opBezDatVystup.Checked Then
                ' Keeps only employees with no exit date or with an exit date of today or later.
                whereString &= " AND (dsZamestnanec.DatVystup IS NULL OR dsZamestnanec.DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(Date.Today) & "')"
            End If

            zamOp.WhereString = whereString
            zamOp.LoadData()

            ' With no matching rows, no file is created and pokracuj is set False.
            If zamOp.cisDataTable.Rows.Count > 0 Then
                Using writer As New StreamWriter(eSubor.Text, True, Encoding.Default)

                Dim rowz As DataRow
                For Each rowz In zamOp.cisDataTable.Rows
                    Dim zam As New CalriTro.Zamestnanec
                    zam = zamOp.CreateCisObj(rowz)
                    ' Empty fields still keep their separators, so every line has five fields; a
                    ' missing title, for example, gives two adjacent pipes.
                    Dim cisloOsoby As String = zam.CisloKartyZam & "|" & zam.OsCislo & "|" & zam.Titul_p & "|" & zam.Meno & "|" & zam.Priezvisko
                    writer.WriteLine(cisloOsoby)
                Next
                writer.Close()
                End Using

                CMsgText.MessageWDS("264", "", "", "")


            Else
                CMsgText.MessageWDS("263", "", "", "")
                pokracuj = False
                Exit Sub

            End If

        Catch ex As Exception
            ' Any failure while loading or writing is shown with the exception text, and a file
            ' deleted above is not restored.
            CMsgText.MessageWDS("265", ex.Message, "", "")
            pokracuj = False
            Exit Sub
        End Try


        pokracuj = True

    End Sub
End Class
