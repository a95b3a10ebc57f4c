' Maps rows of the dsDobyKal table to DobyKal objects and writes them back through SQL commands on
' the connection held in mDbConn. Every command joins the pending transaction DBTransMSS when one
' exists, so a caller's series of changes commits or rolls back together. CreateCisObj is the
' single row-to-object mapping, used both by ChangedObject, which compares a stored row against an
' in-memory copy, and by CreateCisCollection. Inserts and updates take their values from
' DoplnenieParametrov, while deletes go by id, by KodKal, or by KodKal within a date range. Any
' failure is rethrown as CDSException tagged with a source string.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math

Public Class DobyKalOp
    Inherits CBaseClass
    Private Const CN As String = "DobyKalOp"

    ''' <summary>
    ''' r is late-bound, so this works both for the SqlDataReader from ChangedObject and for the
    ''' DataRow from CreateCisCollection, since both expose Item by column name. A missing column or
    ''' failed conversion surfaces as CDSException with source "DobyKalOp-CreateCisObj".
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim DobyKal As DobyKal
        Try
            DobyKal = New DobyKal
            DobyKal.IDDobyKal = r.Item("IDDobyKal")
            DobyKal.DatVRoku = r.Item("DatVRoku")
            DobyKal.KodKal = r.Item("KodKal")
            DobyKal.KodDoba = r.Item("KodDoba")
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        End Try
        Return DobyKal
    End Function

    ''' <summary>
    ''' Returns 0 when the stored row matches obj on DatVRoku, KodKal and KodDoba, -1 when any of
    ''' them differs, and -2 when no row has obj.IDDobyKal. For example, a stored KodDoba that
    ''' differs while the other two match gives -1.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sqlstring As String
        Dim cmd As SqlCommand
        Dim dbread As SqlDataReader

        ChangedObject = 0
        sqlstring = "SELECT * FROM dsDobyKal WHERE IDDobyKal=" & obj.IDDobyKal
        cmd = New SqlCommand(sqlstring, mDbConn.DBConnMSS)
        ' ADO.NET rejects a command on a connection with a pending local transaction unless the
        ' command's Transaction is set, so this assignment is required inside a transaction.
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
        Dim o As Object

        Try
            dbread = cmd.ExecuteReader()
            If Not dbread.Read() Then
                ChangedObject = -2
            Else
                o = CreateCisObj(dbread)
                ' Each check can only set -1 and never resets it, so one differing field is enough
                ' to report a change.
                If o.DatVRoku <> obj.DatVRoku Then ChangedObject = -1
                If o.KodKal <> obj.KodKal Then ChangedObject = -1
                If o.KodDoba <> obj.KodDoba Then ChangedObject = -1
            End If
            ' Closing the reader frees the connection for the next command run on it.
            dbread.Close()
            cmd = Nothing
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-ChangedValues"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-ChangedValues"
            Throw New CDSException(msg, ex, sSource)
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the statement runs, even if no row had that id, because the affected-row
    ''' count is ignored. A failure throws rather than returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        Dim sqlstring As String

        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            sqlstring = "DELETE FROM dsDobyKal WHERE IDDobyKal=" & o.IDDobyKal
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteRecord"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteRecord"
            Throw New CDSException(msg, ex, sSource)
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Removes the rows of one KodKal whose DatVRoku falls between DatumOd and DatumDo, with both
    ''' ends included. If DatumOd is later than DatumDo, nothing matches and the call still returns
    ''' True. KodKal is passed as a parameter, while the dates are embedded as text from
    ''' CGlobalLibrary.MakeSQLDateFormat.
    ''' </summary>
    Public Function DeleteInterval(ByVal KodKal As String, ByVal DatumOd As Date, ByVal DatumDo As Date) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        Dim sqlstring As String

        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            sqlstring = "DELETE FROM dsDobyKal WHERE KodKal = @KodKal AND DatVRoku >='" & _
                        CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND DatVRoku <='" & _
                        CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "'"
            cmd.Parameters.AddWithValue("@KodKal", KodKal)
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteInterval"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteInterval"
            Throw New CDSException(msg, ex, sSource)
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Removes every row for the given KodKal, whatever its date.
    ''' </summary>
    Public Function DeleteRecordPodlaKal(ByVal KodKal As String) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        Dim sqlstring As String

        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            sqlstring = "DELETE FROM dsDobyKal WHERE KodKal=@KodKal"
            cmd.Parameters.AddWithValue("@KodKal", KodKal)
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteRecordPodlaKal"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-DeleteRecordPodlaKal"
            Throw New CDSException(msg, ex, sSource)
        End Try
        cmd = Nothing
        Return ret
    End Function


    ''' <summary>
    ''' IDDobyKal is left out of the column list, so its value comes from the database and is not
    ''' read back into o.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim str_sql As String = "INSERT INTO " & _
                                mTableName & " (DatVRoku, KodKal, KodDoba) " & _
                                "VALUES(@DatVRoku, @KodKal, @KodDoba)"
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = str_sql

        ' This runs before the Try, so an error while converting o to DobyKal or building
        ' parameters is not wrapped in CDSException.
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-InsertRecord"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-InsertRecord"
            Throw New CDSException(msg, ex, sSource)
        End Try

        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Overwrites all three data columns of the row with o.IDDobyKal. An id that matches no row
    ''' changes nothing, yet the function still returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim str_sql As String = "UPDATE " & mTableName & _
                                " SET DatVRoku=@DatVRoku," & _
                                "KodKal=@KodKal," & _
                                "KodDoba=@KodDoba " & _
                                "WHERE IDDobyKal=" & o.IDDobyKal

        Dim ret As Boolean = False
        Dim cmd As New SqlCommand(str_sql, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-UpdateRecord"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobyKalOp-UpdateRecord"
            Throw New CDSException(msg, ex, sSource)
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' The parameter names here must match the placeholders in both the INSERT and UPDATE
    ''' statements, which share this helper.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As DobyKal, ByVal Insert As Boolean)

        cmd.Parameters.Add("@DatVRoku", o.DatVRoku)
        cmd.Parameters.Add("@KodKal", o.KodKal)
        cmd.Parameters.Add("@KodDoba", o.KodDoba)

    End Sub

    ''' <summary>
    ''' Builds one DobyKal per row of cisDataTable in row order. An empty table yields an empty
    ''' Collection, and items are indexed from 1 as in any VB Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim Col As New Collection
        Dim pRow As DataRow
        Dim dobyKalObj As DobyKal
        For Each pRow In cisDataTable.Rows
            dobyKalObj = CType(CreateCisObj(pRow), DobyKal)
            Col.Add(dobyKalObj)
        Next
        Return Col
    End Function

    ''' <summary>
    ''' Sets the table name used by InsertRecord and UpdateRecord, ordering by DatVRoku and an empty
    ''' filter.
    ''' </summary>
    Public Sub New()
        mTableName = "dsDobyKal"
        mOrderString = "DatVRoku"
        mWhereString = ""
    End Sub

    ''' <summary>
    ''' The left join keeps dsDobyKal rows that have no matching KodDoba in dsDoba, and NazovDoba is
    ''' null for those rows.
    ''' </summary>
    Public Function SQLop() As String
        Return "SELECT dsDobyKal.*, dsDoba.NazovDoba " & _
               " FROM dsDobyKal " & _
                " left join dsDoba on (dsDobyKal.KodDoba=dsDoba.KodDoba) "

    End Function


End Class
