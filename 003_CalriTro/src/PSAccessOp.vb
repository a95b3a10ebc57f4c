' Converts rows of the psAccess table into PSAccess objects and writes such objects back, through
' overrides of the CBaseClass members plus one extra key-rename method. CreateCisCollection walks
' cisDataTable and hands each row to CreateCisObj. The check, delete, insert, update and rename
' methods each build a parameterized SqlCommand on mDbConn.DBConnMSS, enlist it in
' mDbConn.DBTransMSS when a transaction is open, and run it. Any failure is rethrown as a
' CDSException tagged with the class and method name. Optional text fields go to the database as
' NULL when empty and come back as empty strings when read, so a value survives the round trip.
Imports System.Data
Imports System.Data.SqlClient

Public Class PSAccessOp
    Inherits CBaseClass

    Private Const CN As String = "PSAccessOp"

    ''' <summary>
    ''' Reads columns by name through the late-bound default indexer of r, which is a DataRow when
    ''' called from CreateCisCollection. IDAccess is assigned as read. Every other column is
    ''' concatenated with an empty string, so a DBNull comes back as "", matching the empty-to-NULL
    ''' rule used by InsertRecord and UpdateRecord.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim PSAccess As PSAccess
        Dim Ex As SqlException
        Dim MName As String

        Try
            PSAccess = New PSAccess
            PSAccess.IDAccess = r("IDAccess")
            PSAccess.NazovAccess = r("NazovAccess") & ""
            PSAccess.IDMaster = r("IDMaster") & ""
            PSAccess.Access = r("Access") & ""
            PSAccess.AccessPar1 = r("AccessPar1") & ""
            PSAccess.AccessPar2 = r("AccessPar2") & ""
            PSAccess.AccessPar3 = r("AccessPar3") & ""
            PSAccess.ExtHlava = r("ExtHlava") & ""
            PSAccess.PoznamkaAccess = r("PoznamkaAccess") & ""
            PSAccess.CodeRequest = r("CodeRequest") & ""
            PSAccess.DoorMonitor = r("DoorMonitor") & ""
            PSAccess.DoorMonitorType = r("DoorMonitorType") & ""
            PSAccess.GlobalCode = r("GlobalCode") & ""
            PSAccess.DoorOpeningTime = r("DoorOpeningTime") & ""
            PSAccess.DoorMonitorTime = r("DoorMonitorTime") & ""

        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-CreateCisObj")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-CreateCisObj")
        End Try

        CreateCisObj = PSAccess

    End Function

    ''' <summary>
    ''' Returns 0 when the stored row matches, -1 when NazovAccess or PoznamkaAccess differs, and -2
    ''' when no row has this IDAccess. For example, stored NazovAccess "Door A" against
    ''' obj.NazovAccess "Door B" gives -1. The other columns are not compared, so edits to them
    ''' alone still return 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim SQLstr As String
        Dim r As SqlDataReader
        Dim cmd As SqlCommand
        Dim Ex As SqlException
        Dim MName As String

        ChangedObject = 0

        SQLstr = "SELECT * FROM psAccess WHERE IDAccess=@IDAccess"
        cmd = New SqlCommand(SQLstr, mDbConn.DBConnMSS)
        ' Appending an empty string turns a Nothing IDAccess into "", so the parameter always
        ' carries a string value.
        cmd.Parameters.Add("@IDAccess", obj.IDAccess & "")
        ' The command must join the open transaction, or SqlClient refuses to execute it on a
        ' connection that has one pending.
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

        Try
            r = cmd.ExecuteReader()

            ' A missing row gives -2 and skips the field comparisons entirely.
            If Not r.Read() Then
                ChangedObject = -2
            Else

                If (r("NazovAccess") & "") <> obj.NazovAccess Then
                    ChangedObject = -1
                End If

                If (r("PoznamkaAccess") & "") <> obj.PoznamkaAccess Then
                    ChangedObject = -1
                End If

            End If

            r.Close()
            cmd = Nothing

        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-ChangedValues")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-ChangedValues")
        Finally
            ' r stays Nothing if ExecuteReader threw, so the check is needed. Closing an already
            ' closed SqlDataReader again is harmless, so the normal path can close it twice.
            If Not r Is Nothing Then r.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the DELETE has executed, even when no row matched the key. Failures
    ''' surface as a CDSException rather than as a False result.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim SQLstr As String
        Dim cmd As SqlCommand
        Dim Ex As SqlException
        Dim MName As String

        DeleteRecord = False

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLstr = "DELETE FROM psAccess WHERE IDAccess = @IDAccess"
            cmd.CommandText = SQLstr
            cmd.Parameters.Add("@IDAccess", o.IDAccess & "")
            ' Only this method applies the configured command timeout; the other commands keep the
            ' SqlCommand default.
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout

            cmd.ExecuteNonQuery()

            DeleteRecord = True

        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-DeleteRecord")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-DeleteRecord")
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' Inserts every column into the table named by mTableName. IDAccess, NazovAccess, IDMaster,
    ''' Access and ExtHlava are passed as given. Each remaining field is sent as NULL when empty, so
    ''' AccessPar2 = "" stores NULL, and CreateCisObj later reads that back as "".
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean

        Dim cmd As SqlCommand
        Dim SQLstr As String
        Dim Ex As SqlException
        Dim MName As String

        SQLstr = "INSERT INTO " & mTableName &
                 " (IDAccess, NazovAccess,IDMaster, Access, AccessPar1, AccessPar2, AccessPar3, ExtHlava, PoznamkaAccess, CodeRequest, DoorMonitor, DoorMonitorType, GlobalCode, DoorOpeningTime, DoorMonitorTime) " &
                 "VALUES(@IDAccess, @NazovAccess,@IDMaster, @Access, @AccessPar1, @AccessPar2, @AccessPar3, @ExtHlava, @PoznamkaAccess,  @CodeRequest, @DoorMonitor, @DoorMonitorType, @GlobalCode, @DoorOpeningTime, @DoorMonitorTime)"

        InsertRecord = False

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLstr


        cmd.Parameters.Add("@IDAccess", o.IDAccess)
        cmd.Parameters.Add("@NazovAccess", o.NazovAccess)
        cmd.Parameters.Add("@IDMaster", o.IDMaster)
        cmd.Parameters.Add("@Access", o.Access)
        cmd.Parameters.Add("@ExtHlava", o.ExtHlava)

        ' In Visual Basic, comparing a Nothing string with "" yields True, so a Nothing field is
        ' also stored as NULL.
        If o.PoznamkaAccess = "" Then
            cmd.Parameters.Add("@PoznamkaAccess", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaAccess", o.PoznamkaAccess)
        End If
        If o.AccessPar1 = "" Then
            cmd.Parameters.Add("@AccessPar1", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar1", o.AccessPar1)
        End If
        If o.AccessPar2 = "" Then
            cmd.Parameters.Add("@AccessPar2", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar2", o.AccessPar2)
        End If
        If o.AccessPar3 = "" Then
            cmd.Parameters.Add("@AccessPar3", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar3", o.AccessPar3)
        End If
        If o.CodeRequest = "" Then
            cmd.Parameters.Add("@CodeRequest", DBNull.Value)
        Else
            cmd.Parameters.Add("@CodeRequest", o.CodeRequest)
        End If
        If o.DoorMonitor = "" Then
            cmd.Parameters.Add("@DoorMonitor", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitor", o.DoorMonitor)
        End If
        If o.DoorMonitorType = "" Then
            cmd.Parameters.Add("@DoorMonitorType", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitorType", o.DoorMonitorType)
        End If
        If o.GlobalCode = "" Then
            cmd.Parameters.Add("@GlobalCode", DBNull.Value)
        Else
            cmd.Parameters.Add("@GlobalCode", o.GlobalCode)
        End If
        If o.DoorOpeningTime = "" Then
            cmd.Parameters.Add("@DoorOpeningTime", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorOpeningTime", o.DoorOpeningTime)
        End If
        If o.DoorMonitorTime = "" Then
            cmd.Parameters.Add("@DoorMonitorTime", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitorTime", o.DoorMonitorTime)
        End If

        Try

            ' The transaction is attached just before execution. All parameters are already bound
            ' by name, so their order need not follow the column list.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            InsertRecord = True


        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-InsertRecord")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-InsertRecord")
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' Overwrites every column except IDAccess, which serves only as the key in the WHERE clause,
    ''' so this method cannot change a record's key. Empty optional fields become NULL, following
    ''' the same rule as InsertRecord. Returns True even when no row matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim SQLstr As String
        Dim Ex As SqlException
        Dim MName As String

        SQLstr = "UPDATE " & mTableName & " SET " &
                 "NazovAccess=@NazovAccess," &
                 "IDMaster=@IDMaster," &
                 "Access=@Access," &
                 "AccessPar1=@AccessPar1," &
                 "AccessPar2=@AccessPar2," &
                 "AccessPar3=@AccessPar3," &
                 "ExtHlava=@ExtHlava," &
                 "PoznamkaAccess=@PoznamkaAccess," &
                 " CodeRequest = @CodeRequest," &
                 "DoorMonitor = @DoorMonitor," &
                 "DoorMonitorType = @DoorMonitorType," &
                 "GlobalCode = @GlobalCode," &
                 "DoorOpeningTime = @DoorOpeningTime," &
                 "DoorMonitorTime = @DoorMonitorTime " &
                 " WHERE IDAccess = @IDAccess"
        'SQL string

        UpdateRecord = False

        cmd = New SqlCommand(SQLstr, mDbConn.DBConnMSS)

        ' SqlClient binds parameters by name, so adding them in a different order from the SET
        ' list is fine.
        cmd.Parameters.Add("@IDAccess", o.IDAccess & "")
        cmd.Parameters.Add("@IDMaster", o.IDMaster)
        cmd.Parameters.Add("@Access", o.Access)
        cmd.Parameters.Add("@ExtHlava", o.ExtHlava)
        cmd.Parameters.Add("@NazovAccess", o.NazovAccess)

        If o.PoznamkaAccess = "" Then
            cmd.Parameters.Add("@PoznamkaAccess", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaAccess", o.PoznamkaAccess)
        End If
        If o.AccessPar1 = "" Then
            cmd.Parameters.Add("@AccessPar1", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar1", o.AccessPar1)
        End If
        If o.AccessPar2 = "" Then
            cmd.Parameters.Add("@AccessPar2", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar2", o.AccessPar2)
        End If
        If o.AccessPar3 = "" Then
            cmd.Parameters.Add("@AccessPar3", DBNull.Value)
        Else
            cmd.Parameters.Add("@AccessPar3", o.AccessPar3)
        End If
        If o.CodeRequest = "" Then
            cmd.Parameters.Add("@CodeRequest", DBNull.Value)
        Else
            cmd.Parameters.Add("@CodeRequest", o.CodeRequest)
        End If
        If o.DoorMonitor = "" Then
            cmd.Parameters.Add("@DoorMonitor", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitor", o.DoorMonitor)
        End If
        If o.DoorMonitorType = "" Then
            cmd.Parameters.Add("@DoorMonitorType", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitorType", o.DoorMonitorType)
        End If
        If o.GlobalCode = "" Then
            cmd.Parameters.Add("@GlobalCode", DBNull.Value)
        Else
            cmd.Parameters.Add("@GlobalCode", o.GlobalCode)
        End If
        If o.DoorOpeningTime = "" Then
            cmd.Parameters.Add("@DoorOpeningTime", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorOpeningTime", o.DoorOpeningTime)
        End If
        If o.DoorMonitorTime = "" Then
            cmd.Parameters.Add("@DoorMonitorTime", DBNull.Value)
        Else
            cmd.Parameters.Add("@DoorMonitorTime", o.DoorMonitorTime)
        End If
        Try

            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            UpdateRecord = True

        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-UpdateRecord")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-UpdateRecord")
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Renames a record's key from povID to newID, leaving the other columns untouched. Returns
    ''' True even when no row had povID. Errors carry the "PSAccessOp-UpdateRecord" label.
    ''' </summary>
    Public Function UpdateIDAccess(ByVal povID As String, ByVal newID As String) As Boolean
        Dim cmd As SqlCommand
        Dim SQLstr As String
        Dim Ex As SqlException
        Dim MName As String

        SQLstr = "UPDATE " & mTableName & " SET " &
                 "IDAccess=@IDAccess " &
                 " WHERE IDAccess = @PovID"
        'SQL string

        UpdateIDAccess = False

        cmd = New SqlCommand(SQLstr, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@IDAccess", newID)
        cmd.Parameters.Add("@PovID", povID & "")

        Try

            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            UpdateIDAccess = True

        Catch Ex1 As SqlException
            Ex = Ex1
            Throw New CDSException(Ex.Message, Ex, "PSAccessOp-UpdateRecord")
        Catch Ex2 As Exception
            Throw New CDSException(Ex2.Message, Ex2, "PSAccessOp-UpdateRecord")
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Builds one PSAccess per row of cisDataTable, in row order, into a one-based VB Collection.
    ''' An empty table yields an empty collection, and a failing row stops the loop with the
    ''' CDSException from CreateCisObj.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As Collection
        Dim r As DataRow
        Dim PSAccess As PSAccess

        col = New Collection
        For Each r In cisDataTable.Rows
            PSAccess = CreateCisObj(r)
            col.Add(PSAccess)
        Next

        CreateCisCollection = col
    End Function
    ''' <summary>
    ''' mTableName is spliced into the INSERT and both UPDATE statements, so it must name the same
    ''' table that ChangedObject and DeleteRecord query directly. mOrderString names IDAccess as the
    ''' ordering column.
    ''' </summary>
    Public Sub New()
        mTableName = "psAccess"
        mOrderString = "IDAccess"
        mWhereString = ""
    End Sub
End Class
