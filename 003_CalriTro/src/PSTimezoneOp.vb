' Maps psTimezone rows to PSTimezone objects and writes them back with parameterized insert,
' update and delete commands on the base-class connection. InsertRecord puts the new identity into
' the object, so later UpdateRecord, DeleteRecord or ChangedObject calls can key on IDTZ. An empty
' note is written as NULL and read back as an empty string, so objects round-trip unchanged. Every
' command joins the base's pending transaction when one is set, and errors surface as CDSException
' tagged with the method name.
Imports System.Data.SqlClient
Imports commonlib
Public Class PSTimezoneOp
    Inherits CBaseClass
    Const CN As String = "PSTimezoneOp"


    'vytvaranie objektu z riadku tabulky 
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

        ' IDTZ, IDMaster and PCZona go through CInt or CStr, which throw on a NULL column, so
        ' those columns must be filled. The two text columns get "" appended so that NULL becomes
        ' an empty string. Because r is late-bound, any object with an Item indexer by column name
        ' works.
        Dim obj As CalriTro.PSTimezone
        Try
            obj = New CalriTro.PSTimezone

            With obj


                .IDTZ = CInt(r.Item("IDTZ"))


                .IDMaster = CStr(r.Item("IDMaster"))


                .PCZona = CInt(r.Item("PCZona"))

                .NazovTZ = CStr(r.Item("NazovTZ") & "")

                .PoznamkaTZ = CStr(r.Item("PoznamkaTZ") & "")
            End With

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-CreateCisObj")
        End Try
        Return obj
    End Function


    ''' <summary>
    ''' Compares only NazovTZ and PoznamkaTZ with the stored row. It returns -2 if the IDTZ row is
    ''' gone, -1 if either value differs, and 0 otherwise, so changes to IDMaster or PCZona go
    ''' unnoticed. A stored NULL note matches an empty property because both become "".
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim strsql As String
        Dim command As SqlCommand
        Dim reader As SqlDataReader
        Dim changed As Integer = 0

        strsql = "SELECT * FROM psTimezone WHERE IDTZ=@IDTZ"
        command = New SqlCommand(strsql, Me.mDbConn.DBConnMSS)
        command.Parameters.Add("@IDTZ", obj.IDTZ)

        If mDbConn.DBTransMSS IsNot Nothing Then
            command.Transaction = mDbConn.DBTransMSS
        End If

        Try
            reader = command.ExecuteReader
            If reader.Read = False Then
                changed = -2
            Else
                If (reader("NazovTZ") & "") <> obj.NazovTZ Then
                    changed = -1
                End If

                If (reader("PoznamkaTZ") & "") <> obj.PoznamkaTZ Then
                    changed = -1
                End If
            End If
            reader.Close()

            command = Nothing

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-ChangedValues")
        End Try

        Return changed
    End Function

    ''' <summary>
    ''' Deletes by IDTZ alone and returns True whenever the statement runs, including when no row
    ''' matched.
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
            delstr = "DELETE FROM psTimezone WHERE IDTZ = @IDTZ"
            command.Parameters.Add("@IDTZ", o.IDTZ)

            command.CommandText = delstr
            command.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            command.ExecuteNonQuery()
            deleted = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-DeleteRecord")
        End Try
        command = Nothing
        Return deleted
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strsql As String
        Dim command As SqlCommand
        Dim inserted As Boolean


        ' SELECT SCOPE_IDENTITY() in the same batch returns the identity created by this INSERT,
        ' not one made by a trigger elsewhere, and ExecuteScalar hands it back.
        strsql = "INSERT INTO " & Me.mTableName & " (IDMaster, PCZona, NazovTZ, PoznamkaTZ)" & _
          " VALUES(@IDMaster, @PCZona, @NazovTZ, @PoznamkaTZ); SELECT SCOPE_IDENTITY();"

        inserted = False
        command = New SqlCommand
        command.Connection = Me.mDbConn.DBConnMSS
        command.CommandText = strsql
        command.Parameters.Add("@IDMaster", o.IDMaster)
        command.Parameters.Add("@PCZona", o.PCzona)
        command.Parameters.Add("@NazovTZ", o.NazovTZ)
        ' An empty note is stored as NULL, and CreateCisObj reads NULL back as "", so the object
        ' round-trips.
        If o.PoznamkaTZ = "" Then
            command.Parameters.Add("@PoznamkaTZ", DBNull.Value)
        Else
            command.Parameters.Add("@PoznamkaTZ", o.PoznamkaTZ)
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If
            Dim idtz As Integer
            ' SCOPE_IDENTITY arrives as a decimal and is narrowed to Integer here. The late-bound
            ' o.idtz reaches IDTZ because Visual Basic names ignore case.
            idtz = command.ExecuteScalar
            o.idtz = idtz
            inserted = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-InsertRecord")
        End Try
        command = Nothing
        Return inserted

    End Function


    ''' <summary>
    ''' Overwrites all four editable columns of the row matching the object's IDTZ. True means the
    ''' statement ran, not that a row matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sqlstr As String
        Dim command As SqlCommand
        Dim updated As Boolean = False


        sqlstr = "UPDATE " & Me.mTableName & " SET IDMaster=@IDMaster,PCZona=@PCZona,NazovTZ=@NazovTZ,PoznamkaTZ=@PoznamkaTZ " _
        & " WHERE IDTZ = @IDTZ"

        command = New SqlCommand(sqlstr, Me.mDbConn.DBConnMSS)

        command.Parameters.Add("@IDMaster", o.IDMaster)
        command.Parameters.Add("@PCZona", o.PCZona)
        command.Parameters.Add("@NazovTZ", o.NazovTZ)

        If o.PoznamkaTZ = "" Then
            command.Parameters.Add("@PoznamkaTZ", DBNull.Value)
        Else
            command.Parameters.Add("@PoznamkaTZ", o.PoznamkaTZ)
        End If
        command.Parameters.Add("@IDTZ", o.IDTZ)


        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If

            command.ExecuteNonQuery()
            updated = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-UpdateRecord")
        End Try

        command = Nothing
        Return updated
    End Function

    ''' <summary>
    ''' Returns the highest PCZona under one IDMaster, or 0 when that master has no zones because
    ''' MAX gives NULL. For example, zones 1 and 4 give 4.
    ''' </summary>
    Public Function GetMaxPC(ByVal IDMaster As String) As Integer

        Dim sqlstr As String
        Dim command As SqlCommand
        Dim idtz As Object
        Dim result As Integer = 0


        sqlstr = "Select max(PCZona) FROM " & Me.mTableName & " WHERE IDMaster=@IDMaster"
        command = New SqlCommand(sqlstr, Me.mDbConn.DBConnMSS)
        command.Parameters.Add("@IDMaster", IDMaster)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                command.Transaction = mDbConn.DBTransMSS
            End If

            idtz = command.ExecuteScalar()
            If Not idtz Is Nothing Then
                If Not idtz Is DBNull.Value Then
                    result = CInt(idtz)
                End If
            End If

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-GetMaxPC")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PSTimezoneOp-GetMaxPC")
        End Try

        command = Nothing

        Return result

    End Function


    ''' <summary>
    ''' Builds a PSTimezone for every row of cisDataTable, in table order.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim coll As Collection
        Dim row As DataRow
        Dim obj As PSTimezone

        coll = New Collection
        For Each row In cisDataTable.Rows
            obj = CreateCisObj(row)
            coll.Add(obj)
        Next
        Return coll
    End Function

    ''' <summary>
    ''' Adds text columns for a list. PCZona2 is the number as varchar, and NazovTZ2 joins number
    ''' and name, so 3 and "Night" give "3 - Night". Under SQL Server's default null handling, a
    ''' NULL NazovTZ makes NazovTZ2 NULL.
    ''' </summary>
    Public Function SQL2Combo() As String
        Dim sel As String = "SELECT psTimezone.*, " _
        & " CAST(PCZona AS varchar(20)) as PCZona2," _
        & " (CAST(PCZona AS varchar(20)) + ' - ' + NazovTZ) as NazovTZ2 " _
        & " FROM  psTimezone "
        Return sel

    End Function

    ''' <summary>
    ''' The default sort groups zones by master and then by number; mTableName feeds InsertRecord,
    ''' UpdateRecord and GetMaxPC.
    ''' </summary>
    Public Sub New()
        mTableName = "psTimezone"
        mOrderString = "IDMaster ASC, PCZona ASC"
        mWhereString = ""
    End Sub
End Class
