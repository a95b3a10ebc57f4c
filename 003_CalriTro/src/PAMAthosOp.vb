' Keeps a list of PC rows, each a KodPrerus code with a decimal Koef, as dsParam entries named
' XAthosPAM_n whose value is KodPrerus|Koef. NacitajAthosPAM reads those entries through ParamOp
' into a table shaped by VytvorTableAthosPAM. DeleteInsert replaces all such entries with the rows
' of a given table. Both work on the inherited connection, and when a transaction is open
' DeleteInsert's delete and inserts run inside it together.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class PAMAthosOp
    Inherits CBaseClass

    Private Const CN As String = "PAMAthosOp"

    ''' <summary>
    ''' Creates the table when the caller passes Nothing and otherwise appends to the given one.
    ''' Example: XAthosPAM_2 with value MB|0,67 yields PC 2, KodPrerus MB, and a Koef parsed by CDec
    ''' under the current culture.
    ''' </summary>
    Public Sub NacitajAthosPAM(ByRef t As DataTable)
        Dim riadokPC As DataRow
        If t Is Nothing Then
            VytvorTableAthosPAM(t)
        End If
        Dim popr As New ParamOp
        popr.Init(Me.mDbConn)

        popr.WhereString = "KodParam like 'XAthosPAM_%'"

        popr.LoadData()

        Dim tRiadok As DataRow
        Dim KodPrer As String
        Dim koef As String
        Dim meno As String()
        If popr.cisDataTable.Rows.Count > 0 Then
            For Each tRiadok In popr.cisDataTable.Rows
                meno = Split(CStr(tRiadok("KodParam")), "_")

                ' Text before the first | becomes the code and everything after it becomes Koef.
                KodPrer = Mid(tRiadok("HodnotaParam") & "", 1, InStr(tRiadok("HodnotaParam") & "", "|") - 1)
                koef = Mid(tRiadok("HodnotaParam") & "", InStr(tRiadok("HodnotaParam") & "", "|") + 1)


                riadokPC = t.NewRow
                riadokPC("PC") = meno(1)
                riadokPC("KodPrerus") = KodPrer
                riadokPC("Koef") = CDec(koef)
                t.Rows.Add(riadokPC)
            Next

        End If

        popr = Nothing

    End Sub

    ''' <summary>
    ''' Entries are numbered by row order starting at 1, so the stored number comes from position,
    ''' not from the row's PC column. When read back, the rows get PC 1, 2, 3 in that order.
    ''' </summary>
    Public Function DeleteInsert(ByRef t As DataTable)
        Dim riadokPC As DataRow

        Dim command As New SqlCommand
        Dim sqlInsCmd As SqlCommand
        Dim result As Boolean = False
        Dim sql As String

        command.Connection = Me.mDbConn.DBConnMSS

        Dim kodPam As String    ' XAthosPAM_2 (2 oznacuje PC)
        Dim paramSmena As String    ' MB|0,67

        Try

            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = Me.mDbConn.DBTransMSS
            End If

            sql = "DELETE FROM dsParam WHERE KodParam like 'XAthosPAM_%'"

            command.CommandText = sql
            command.ExecuteNonQuery()

            If t.Rows.Count > 0 Then
                Dim iCount As Integer = 0
                iCount = 0
                For Each riadokPC In t.Rows

                    iCount += 1

                    kodPam = "XAthosPAM_" & iCount
                    ' Koef is turned into text with the current culture's formatting, which is
                    ' also the form CDec parses on reading.
                    paramSmena = riadokPC("KodPrerus") & "|" & riadokPC("Koef")
                    sql = "INSERT INTO dsParam (KodParam, HodnotaParam ) VALUES(@KodParam, @HodnotaParam)"
                    sqlInsCmd = New SqlCommand
                    sqlInsCmd.Connection = Me.mDbConn.DBConnMSS
                    sqlInsCmd.CommandText = sql
                    If Me.mDbConn.DBTransMSS IsNot Nothing Then
                        sqlInsCmd.Transaction = Me.mDbConn.DBTransMSS
                    End If
                    sqlInsCmd.Parameters.Add("@KodParam", kodPam)
                    sqlInsCmd.Parameters.Add("@HodnotaParam", paramSmena)
                    sqlInsCmd.ExecuteNonQuery()
                    sqlInsCmd = Nothing
                Next
            End If

            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteInsert")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-DeleteInsert")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Shared so callers can build an empty table of the expected shape. It assigns through ByRef,
    ''' so the caller's variable receives the new table.
    ''' </summary>
    Public Shared Sub VytvorTableAthosPAM(ByRef t As DataTable)

        t = New DataTable
        t.Columns.Add("PC", GetType(Short))
        t.Columns.Add("KodPrerus", GetType(String))
        t.Columns.Add("Koef", GetType(Decimal))

    End Sub

    ''' <summary>
    ''' Entries live in the general dsParam table; the default order by KodParam applies to the base
    ''' no-argument LoadData.
    ''' </summary>
    Public Sub New()
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub

End Class
