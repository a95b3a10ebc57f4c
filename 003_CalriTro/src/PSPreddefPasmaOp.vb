' Builds SQL text for the psPreddefPasma table and runs parameterized reads and writes against it
' through the inherited mDbConn SQL Server connection. The SQLop, SQLop1 and SQLDefop methods only
' return query strings; their callers run them. ChangedObject, DeleteRecord, DeleteAllRecord,
' InsertRecord and GetMaxRiadok each build a SqlCommand on DBConnMSS and join DBTransMSS when it
' is set, so several calls made inside one transaction commit or roll back together. Every
' database failure is rethrown as CDSException, tagged with the class and method. The constructor
' sets mTableName, which InsertRecord and GetMaxRiadok read, while the other methods write the
' table name into their SQL.
Imports System.Data.SqlClient
Imports commonlib

Public Class PSPreddefPasmaOp
    Inherits CBaseClass
    Const CN As String = "PSPreddefPasmaOp"
    ''' <summary>
    ''' Adds where and order exactly as given after WHERE and ORDER BY, and leaves out either clause
    ''' when its argument is empty. For example, SQLop("IDDEF=3", "Access ASC") ends in "WHERE
    ''' IDDEF=3 ORDER BY Access ASC". The LEFT JOIN keeps rows whose IDTZ has no timezone, and those
    ''' rows get a null NazovTZ.
    ''' </summary>
    Public Function SQLop(Optional ByVal where As String = "", Optional ByVal order As String = "") As String
        Dim sel As String = "Select psPreddefPasma.*, psTimezone.NazovTZ from psPreddefPasma " _
        & " LEFT JOIN psTimezone on psPreddefPasma.IDTZ = psTimezone.IDTZ"
        If where <> "" Then sel = sel & " WHERE " & where
        If order <> "" Then sel = sel & " ORDER BY " & order
        Return sel

    End Function

    ''' <summary>
    ''' Adds where and order the same way as SQLop and also returns NazovAccess. An access row joins
    ''' only when both IDMaster and Access match, so a row that matches on IDMaster alone gets a
    ''' null NazovAccess.
    ''' </summary>
    Public Function SQLop1(Optional ByVal where As String = "", Optional ByVal order As String = "") As String
        Dim sel As String = "Select psPreddefPasma.*, psAccess.NazovAccess, " _
        & " psTimezone.NazovTZ from psPreddefPasma  " _
        & " LEFT JOIN psTimezone on (psPreddefPasma.IDTZ = psTimezone.IDTZ) " _
        & " LEFT JOIN psAccess on (psAccess.IDMaster = psPreddefPasma.IDMaster and psAccess.Access = psPreddefPasma.Access) "
        If where <> "" Then sel = sel & " WHERE " & where
        If order <> "" Then sel = sel & " ORDER BY " & order
        Return sel

    End Function

    ''' <summary>
    ''' The RIGHT JOIN starts from psAccess, so every access row comes back even when it has no
    ''' master. IDDEF is tested inside the ON clause, not in a WHERE clause, so access rows with no
    ''' assignment for this IDDEF still appear with null IDTZ, PCZona and NazovTZ. For example,
    ''' IDDEF=5 puts "and IDDEF=5)" into that join.
    ''' </summary>
    Public Function SQLDefop(ByVal IDDEF As Integer) As String
        Return "select psMaster.NazovMaster, psAccess.IDMaster, psAccess.Access, psAccess.NazovAccess," _
            & " psTimezone.IDTZ, psTimezone.PCZona, psTimezone.NazovTZ" _
            & " from psMaster" _
            & " RIGHT JOIN psAccess on (psMaster.IDMaster = psAccess.IDMaster)" _
            & " LEFT JOIN psPreddefPasma on (psAccess.IDMaster =psPreddefPasma.IDMaster and psAccess.Access =psPreddefPasma.Access and IDDEF=" & IDDEF & ")" _
            & " LEFT JOIN psTimezone on (psPreddefPasma.IDTZ = psTimezone.IDTZ)" _
            & " order by psAccess.IDMaster ASC, psAccess.Access ASC  "

    End Function

    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

    End Function

    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow

    End Function

    ''' <summary>
    ''' Returns 0 when unchanged, -1 when the zone IDTZ differs from obj, and -2 when no row
    ''' matches IDDEF, IDMaster and Access. Only the first matching row is read. obj is late-bound
    ''' and must expose IDDEF, IDMaster, Access and IDTZ.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim strsql As String
        Dim command As SqlCommand
        Dim reader As SqlDataReader = Nothing
        Dim changed As Integer = 0

        strsql = "SELECT * FROM psPreddefPasma WHERE IDDEF=@IDDEF AND IDMaster=@IDMaster AND Access=@Access"
        ' SqlClient rejects a command on a connection with a pending local transaction unless the
        ' command carries that transaction, which is why DBTransMSS is attached below before the
        ' command runs.
        command = New SqlCommand(strsql, Me.mDbConn.DBConnMSS)
        command.Parameters.Add("@IDDEF", obj.IDDEF)
        ' Appending "" sends a string even when IDMaster or Access is Nothing.
        command.Parameters.Add("@IDMaster", obj.IDMaster & "")
        command.Parameters.Add("@Access", obj.Access & "")

        If mDbConn.DBTransMSS IsNot Nothing Then
            command.Transaction = mDbConn.DBTransMSS
        End If

        Try
            reader = command.ExecuteReader
            If reader.Read = False Then
                changed = -2
            Else
                ' Appending "" turns a DBNull zone into "", which differs from any zone of obj.
                If (reader("IDTZ") & "") <> CStr(obj.IDTZ) Then
                    changed = -1
                End If
            End If
            reader.Close()

            command = Nothing

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-ChangedValues")
        Finally
            ' If an exception fires before the Close above, this still closes the reader. An open
            ' reader keeps the shared connection busy and can block the next command sent on it.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then
                reader.Close()
            End If
        End Try

        Return changed
    End Function

    ''' <summary>
    ''' Returns True whenever no exception occurs, even if no row matched IDDEF, IDMaster and Access. Any
    ''' failure is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

        Dim delstr As String
        Dim command As SqlCommand
        Dim deleted As Boolean = False

        command = New SqlCommand
        command.Connection = Me.mDbConn.DBConnMSS

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If
            ' Rows must match on all three key columns, so at most the assignment for one IDMaster
            ' and Access pair within IDDEF is removed. o.ACCESS and the Access parameter refer to
            ' the same member because VB names are case-insensitive.
            delstr = "DELETE FROM psPreddefPasma WHERE IDDEF = @IDDEF AND IDMaster=@IDMaster AND Access=@Access"
            command.Parameters.Add("@IDDEF", o.IDDEF)
            command.Parameters.Add("@IDMaster", o.IDMaster)
            command.Parameters.Add("@Access", o.ACCESS)
            command.CommandText = delstr
            ' The timeout comes from the connection settings, while ChangedObject, InsertRecord
            ' and GetMaxRiadok keep the command's default timeout.
            command.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            command.ExecuteNonQuery()
            deleted = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-DeleteRecord")
        End Try
        command = Nothing
        Return deleted
    End Function

    Public Function DeleteAllRecord(ByVal IDDEF As Integer) As Boolean

        Dim delstr As String
        Dim command As SqlCommand
        Dim deleted As Boolean = False

        command = New SqlCommand
        command.Connection = Me.mDbConn.DBConnMSS

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If
            ' IDDEF is an Integer, so the concatenation always gives a numeric literal. Every row
            ' for that IDDEF is removed, and the method returns True even when there were none.
            delstr = "DELETE FROM psPreddefPasma WHERE IDDEF = " & IDDEF
            command.CommandText = delstr
            command.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            command.ExecuteNonQuery()
            deleted = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-DeleteAllRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-DeleteAllRecord")
        End Try
        command = Nothing
        Return deleted
    End Function

    ''' <summary>
    ''' Writes one row with the IDTZ, IDDEF, IDMaster and ACCESS values read late-bound from o. The
    ''' method returns True after the command runs and otherwise throws, so it never returns False.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strsql As String
        Dim command As SqlCommand
        Dim inserted As Boolean


        strsql = "INSERT INTO " & Me.mTableName & " (IDDEF, IDTZ, IDMaster, ACCESS)" & _
          " VALUES(@IDDEF,@IDTZ, @IDMaster, @Access)"

        inserted = False
        command = New SqlCommand
        command.Connection = Me.mDbConn.DBConnMSS
        command.CommandText = strsql
        command.Parameters.Add("@IDTZ", o.IDTZ)
        command.Parameters.Add("@IDDEF", o.IDDEF)
        command.Parameters.Add("@IDMaster", o.IDMaster)
        command.Parameters.Add("@Access", o.ACCESS)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If
            command.ExecuteNonQuery()
            inserted = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-InsertRecord")
        End Try
        command = Nothing
        Return inserted

    End Function

    Public Function GetMaxRiadok(ByVal IDTZ As Integer) As Integer

        Dim sqlstr As String
        Dim command As SqlCommand
        Dim riadok As Object
        Dim result As Integer = 0


        ' MAX over no matching rows returns a single NULL. That NULL arrives as DBNull, so result
        ' stays 0, while a Nothing result is also treated as 0. For example, rows with Riadok 2
        ' and 7 for the given IDTZ return 7.
        sqlstr = "Select max(Riadok) FROM " & Me.mTableName & " WHERE IDTZ=@IDTZ"
        command = New SqlCommand(sqlstr, Me.mDbConn.DBConnMSS)
        command.Parameters.Add("@IDTZ", IDTZ)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If

            riadok = command.ExecuteScalar()
            If Not riadok Is Nothing Then
                If Not riadok Is DBNull.Value Then
                    result = CInt(riadok)
                End If
            End If

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-GetMaxRiadok")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSPreddefPasmaOp-GetMaxRiadok")
        End Try

        command = Nothing

        Return result

    End Function

    Public Overrides Function CreateCisCollection() As Collection
        Dim coll As Collection
        Dim row As DataRow
        Dim obj As PSPreddefPasma

        coll = New Collection
        ' Turns each row of the inherited cisDataTable into an object through CreateCisObj. The
        ' objects are added in row order to a one-based VB Collection.
        For Each row In cisDataTable.Rows
            obj = CreateCisObj(row)
            coll.Add(obj)
        Next
        Return coll
    End Function

    Public Sub New()
        ' Sets the table name read by InsertRecord and GetMaxRiadok, along with the default sort
        ' "Access ASC" and an empty default filter, both kept in base class fields.
        mTableName = "psPreddefPasma"
        mOrderString = "Access ASC"
        mWhereString = ""
    End Sub
End Class
