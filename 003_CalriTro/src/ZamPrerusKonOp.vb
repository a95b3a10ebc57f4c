' Converts per-employee interruption durations, stored as key/value rows in the dsParam table, to
' and from an in-memory DataTable. Each stored key is "XK_" + personal number + "|" + interruption
' code, and its value is a number of minutes. NacitajPrerusKon reads the matching rows through a
' second instance of this class, splits each key and looks up the interruption name in
' PrerusenieOp's data. UpdatePrerusKon deletes every stored row for an employee and inserts one
' row per table row, reading each row through CreateCisObj. Helper objects must have Init called
' with the shared mDbConn before LoadData.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class ZamPrerusKonOp
    Inherits CBaseClass
    Const CN As String = "ZamPrerusKonOp"

    '
    ' Zameranie:    Nacita data z tabuliek do datasetu a naplni tabulku
    '
    ' Parametre:    OsCislo....os. cislo zamestnanca
    '               t..data-table
    '
    ' Vystup:       Ak je t=nothing, vytvori sa nova tabulka t
    '
    Function NacitajPrerusKon(ByVal OsCislo As String, ByRef t As DataTable)
        '
        Dim q As PrerusenieOp

        Dim prerusKonOp As ZamPrerusKonOp
        Dim tRes As DataTable
        Dim rRes As DataRow
        Dim rRes1() As DataRow
        Dim rNew As DataRow
        Dim rc As Int16
        Dim hodn As String
        Dim KodPrerus As String
        Dim kluc As String
        Dim list() As String
        '
        If t Is Nothing Then
            ' When the caller passes Nothing, the ByRef argument receives a new table with the
            ' expected columns. An existing table is not cleared, so the loaded rows are appended
            ' to it.
            Call VytvorTablePrerusKon(t)
        End If

        q = New PrerusenieOp
        ' All interruption definitions are loaded once here, so each stored row can look up its
        ' name without another query.
        q.Init(mDbConn, False, "", "", False)
        q.LoadData()

        prerusKonOp = New ZamPrerusKonOp
        prerusKonOp.Init(mDbConn, False, "", "", False)
        '
        If OsCislo <> "" Then
            ' Single quotes are doubled so the number stays inside the literal; for example,
            ' OsCislo "123" gives KodParam like 'XK_123|%'. An empty OsCislo loads the rows of
            ' every employee.
            prerusKonOp.WhereString = "KodParam like 'XK_" & Replace(OsCislo, "'", "''") & "|%'"
        Else
            prerusKonOp.WhereString = "KodParam like 'XK_%'"
        End If

        prerusKonOp.LoadData()
        If prerusKonOp.cisDataTable.Rows.Count > 0 Then
            For Each rRes In prerusKonOp.cisDataTable.Rows
                kluc = rRes("KodParam")
                If Len(kluc) > 4 Then
                    ' Mid$ from position 4 drops the three-character "XK_" prefix. For example,
                    ' "XK_123|A1" becomes "123|A1", which splits into list(0)="123" and
                    ' list(1)="A1".
                    kluc = Mid$(kluc, 4)
                    list = Split(kluc, "|", -1)
                    hodn = rRes("HodnotaParam") & ""
                    '
                    rNew = t.NewRow
                    rNew("OsCislo") = list(0)
                    rNew("KodPrerus") = list(1)
                    ' The name is filled only when exactly one definition matches the code;
                    ' otherwise NazovPrerus stays DBNull.
                    rRes1 = q.cisDataTable.Select("KodPrerus='" & list(1) & "'")
                    If rRes1.Length = 1 Then
                        rNew("NazovPrerus") = rRes1(0)("NazovPrerus") & ""
                    End If
                    ' A stored value that is not numeric is loaded as 0 minutes.
                    If IsNumeric(hodn) Then
                        rNew("TrvanieMinuty") = CInt(hodn)
                    Else
                        rNew("TrvanieMinuty") = 0
                    End If
                    '
                    t.Rows.Add(rNew)
                End If
            Next
        End If
        prerusKonOp = Nothing
        q = Nothing
    End Function
    '/////////////////////////////////////
    '
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim MyZamPrerusKon As ZamPrerusKon
        'Dim ex As SqlException
        Const PROC_NAME As String = "ZamPrerusKonOp-CreateCisObj"
        ' Builds a ZamPrerusKon from a table row. Appending "" turns null text fields into empty
        ' strings, and DBNull minutes become 0. Any failure is rethrown as a CDSException tagged
        ' with the procedure name.
        Try
            MyZamPrerusKon = New ZamPrerusKon
            MyZamPrerusKon.OsCislo = r("OsCislo") & ""
            MyZamPrerusKon.KodPrerus = r("KodPrerus") & ""
            MyZamPrerusKon.NazovPrerus = r("NazovPrerus") & ""

            If r("TrvanieMinuty") IsNot DBNull.Value Then
                MyZamPrerusKon.TrvanieMinuty = r("TrvanieMinuty")

            Else
                MyZamPrerusKon.TrvanieMinuty = 0

            End If

        Catch ex As SqlException
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)
        Catch ex As Exception
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)
        End Try
        CreateCisObj = MyZamPrerusKon
    End Function


    ''' <summary>
    ''' Replaces all stored interruptions for OsCislo, deleting first and then inserting. The
    ''' table's own OsCislo column is ignored, because every key is built from the parameter. The
    ''' function either returns True or throws.
    ''' </summary>
    Function UpdatePrerusKon(ByVal OsCislo As String, ByVal TablePrerusKon As DataTable) As Boolean
        Dim MyCommand As SqlCommand
        Dim sUpdate As String
        Dim select_Renamed As String
        Dim UpdateAspon As Boolean
        Dim paramItem As ZamPrerusKon
        Dim paramValue As String
        Dim paramKey As String
        'Dim ex As SqlException
        Dim rRes As DataRow
        Const PROC_NAME As String = "ZamPrerusKonOp-UpdatePrerusKon"

        '
        MyCommand = New SqlCommand
        MyCommand.Connection = mDbConn.DBConnMSS
        UpdatePrerusKon = False
        UpdateAspon = False


        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                ' When the connection has an open transaction, the delete and every insert join
                ' it, so they are committed or rolled back together.
                MyCommand.Transaction = mDbConn.DBTransMSS
            End If
            '
            sUpdate = "DELETE FROM dsParam WHERE KodParam like @KodParamVzor"
            '
            '
            MyCommand.CommandText = sUpdate
            ' The pattern matches every key of this employee, for example "XK_123|%" for OsCislo
            ' "123".
            MyCommand.Parameters.AddWithValue("@KodParamVzor", "XK_" & OsCislo & "|%")
            '
            '
            MyCommand.ExecuteNonQuery()
            '
            If TablePrerusKon.Rows.Count > 0 Then
                sUpdate = "INSERT INTO dsParam (KodParam, HodnotaParam )" & " VALUES(@KodParam, @HodnotaParam)"
                '
                '
                For Each rRes In TablePrerusKon.Rows
                    '
                    paramItem = New ZamPrerusKon
                    paramItem = CreateCisObj(rRes)
                    '
                    paramKey = OsCislo & "|" & paramItem.KodPrerus
                    paramValue = paramItem.TrvanieMinuty
                    paramItem = Nothing
                    '
                    MyCommand = New SqlCommand
                    MyCommand.Connection = mDbConn.DBConnMSS
                    MyCommand.CommandText = sUpdate
                    '
                    If mDbConn.DBTransMSS IsNot Nothing Then
                        MyCommand.Transaction = mDbConn.DBTransMSS
                    End If
                    '
                    MyCommand.Parameters.Add("@KodParam", "XK_" & paramKey)

                    MyCommand.Parameters.Add("@HodnotaParam", paramValue)
                    '
                    'Execute the command
                    MyCommand.ExecuteNonQuery()
                    MyCommand = Nothing
                Next rRes
            End If

            UpdatePrerusKon = True

        Catch ex As SqlException
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)

        Catch ex As Exception
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)

        End Try
    End Function
    ''' <summary>
    ''' Defines the four-column shape that both loading and saving rely on. Minutes are held as
    ''' Int16.
    ''' </summary>
    Public Shared Sub VytvorTablePrerusKon(ByRef t As DataTable)
        t = New DataTable
        t.Columns.Add("OsCislo", GetType(String))
        t.Columns.Add("KodPrerus", GetType(String))
        t.Columns.Add("NazovPrerus", GetType(String))
        t.Columns.Add("TrvanieMinuty", GetType(Int16))
    End Sub

    '/////////////////////////////////////
    '
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        'Dim ex As SqlException
        Const PROC_NAME As String = "ZamPrerusKonOp-CreateTableRow"
        ' The object's members are read late-bound, which Option Strict Off permits. The row
        ' passed in is filled in place and also returned.
        Try
            r("OsCislo") = o.OsCislo
            r("KodPrerus") = o.KodPrerus
            r("NazovPrerus") = o.NazovPrerus
            r("TrvanieMinuty") = o.TrvanieMinuty

        Catch ex As SqlException
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)
        Catch ex As Exception
            Dim exceptMsg As String
            exceptMsg = ex.Message
            Throw New CDSException(exceptMsg, ex, PROC_NAME)
        End Try
        CreateTableRow = r
    End Function


    '/////////////////////////////////////
    '
    Public Sub New()
        MyBase.New()
        ' These base-class fields point the inherited loading at dsParam, ordered by KodParam,
        ' with no filter until WhereString is set.
        mTableName = "dsParam"
        mOrderString = "KodParam"

        mWhereString = ""
    End Sub

End Class
