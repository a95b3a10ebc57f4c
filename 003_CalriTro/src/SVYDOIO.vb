Imports System.Data.SqlClient

Public Class SVYDOIO

    ''' <summary>
    ''' Returns the PNP value of the first presence row for OsCislo at the current time, or an error
    ''' code. The codes are -1 when the settings from PathXML can't be read, -2 when there is no
    ''' database connection, -3 when there is no row and -4 on any exception.
    ''' </summary>
    Public Function PritZam(OsCislo As String, PathXML As String) As Integer

        Dim GLib As New CGlobalLibrary
        GLib.Nastavenia = New CNastavenia
        Dim P1 As String
        Dim DBServer, DBName, DBPassword As String
        Dim JazPodFiltr1, JazStupFiltr1 As DataTable
        Dim DocCond, TabCond, WS2Cond, WS2Del As DataTable
        Try

            If Not GLib.NacitajXMLNastavenia(False, PathXML, DBServer, DBName, DBPassword) Then
                Return -1
            End If


            If Not GLib.OpenDBConnection(DBServer, "20060511", False) Then
                P1 = "Chyba pri pripojení k databáze (" & DBServer & ")"
                Return -2
            End If
            Dim TAB_UDPritShow As New DataTable
            Dim Prit1 As New PritomnostOp
            Dim Prer1 As New PrerusenieOp
            Dim DatumPr As Date
            Dim dPrev As Date

            ' The interruption list is loaded first because its table is passed into
            ' SpracujPritomnost.
            Prer1.Init(GLib.DBConnection, False, "", "", False)
            Prer1.LoadData()
            Dim SpecialList As DataTable = Prer1.cisDataTable

            Prit1.Init(GLib.DBConnection, False, "", "", False)
            Prit1.GlobalLibX = GLib
            Prit1.Nastavenia = GLib.Nastavenia

            ' The table needs its columns before SpracujPritomnost can fill it.
            Prit1.VytvorTablePritShow(TAB_UDPritShow)

            DatumPr = Date.Now
            dPrev = Date.Today
            Prit1.SpracujPritomnost(DatumPr, dPrev, OsCislo, "", False, "", "", "", "", JazPodFiltr1, JazStupFiltr1, True, True, True, "",
                                   DocCond, TabCond, WS2Cond, WS2Del, TAB_UDPritShow, SpecialList, "", "", "", Nothing, "-", False, "")
            If TAB_UDPritShow.Rows.Count > 0 Then
                ' The value is converted to Integer inside the Try, so a NULL or non-numeric PNP
                ' ends as -4.
                Return TAB_UDPritShow.Rows(0)("PNP") & ""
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
