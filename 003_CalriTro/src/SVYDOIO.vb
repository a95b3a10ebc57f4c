' Computes a presence value for one personal number at the current moment and returns it as an
' integer, with negative codes for failures. PritZam first loads settings from the given XML path
' and opens the database connection. It then loads the interruption table and passes the settings
' to a PritomnostOp, which fills a display table for now and today. The result is read from the
' PNP column of the first row, and the Finally block closes the connection on every exit path.
Imports System.Data.SqlClient

Public Class SVYDOIO

    Public Function PritZam(OsCislo As String, PathXML As String) As Integer

        Dim GLib As New CGlobalLibrary
        GLib.Nastavenia = New CNastavenia
        Dim sprava As String
        Dim chyba, ErrP1, ErrP2 As String
        Dim tTableM, tTableMLast As DataTable
        Dim tTableZamKal, tTableKorekciaDoba, tTableDobyKal, tTableDoby As DataTable
        Try

            ' On failure this returns -1 before any connection is opened, so the null check in
            ' Finally skips the close.
            If Not GLib.NacitajXMLNastavenia(False, PathXML, chyba, ErrP1, ErrP2) Then
                Return -1
            End If


            If Not GLib.OpenDBConnection(chyba, "20060511", False) Then
                sprava = "Chyba pri pripojení k databáze (" & chyba & ")"
                Return -2
            End If
            Dim TableShow As New DataTable
            Dim PritOp As New PritomnostOp
            Dim PrerusOp As New PrerusenieOp
            Dim Cas As Date
            Dim Datum As Date

            PrerusOp.Init(GLib.DBConnection, False, "", "", False)
            PrerusOp.LoadData()
            Dim TablePrerusenie As DataTable = PrerusOp.cisDataTable

            PritOp.Init(GLib.DBConnection, False, "", "", False)
            PritOp.GlobalLibX = GLib
            PritOp.Nastavenia = GLib.Nastavenia

            PritOp.VytvorTablePritShow(TableShow)

            Cas = Date.Now
            Datum = Date.Today
            PritOp.SpracujPritomnost(Cas, Datum, OsCislo, "", False, "", "", "", "", tTableM, tTableMLast, True, True, True, "",
                                   tTableZamKal, tTableKorekciaDoba, tTableDobyKal, tTableDoby, TableShow, TablePrerusenie, "", "", "", Nothing, "-", False, "")
            ' Concatenating with "" turns a DBNull PNP into an empty string. Converting that, or
            ' any non-numeric text, to Integer throws, and the Catch turns the error into -4.
            If TableShow.Rows.Count > 0 Then
                Return TableShow.Rows(0)("PNP") & ""
            End If

            Return -3
        Catch ex As Exception
            Return -4
        Finally
            If GLib.DBConnection IsNot Nothing Then
                GLib.DBConnection.CloseConnection()
            End If
        End Try
    End Function

End Class
