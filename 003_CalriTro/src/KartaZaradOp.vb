' Maps rows of the dsKartaZarad table to KartaZarad objects and back, and writes them to SQL
' Server with parameterized commands. InsertUpdateRecord is the upsert path. It reads one row with
' the same KodOrg through a fresh instance of this class, then either inserts the object or
' updates ZoznamTerm by KodOrg. Every SQL string is built from the table name set in the
' constructor. Every command joins the connection's transaction when one is open. Failures are
' rethrown as CDSException, tagged with CN and the method name.
Imports System
Imports CalriTro.CGlobalLibrary
Imports System.Data.SqlClient

Public Class KartaZaradOp
    Inherits CBaseClass
    ''' <summary>
    ''' Prefix for the location text passed to each CDSException thrown here.
    ''' </summary>
    Private Const CN As String = "KartaZaradOp"

    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim obj As KartaZarad
        Try
            obj = New KartaZarad()
            obj.IDSTerm = r("IDSTerm")
            ' Concatenating with "" turns a DBNull column into an empty string. IDSTerm on the
            ' line above is assigned without this step.
            obj.KodOrg = r("KodOrg") & ""
            obj.KodSkup = r("KodSkup") & ""
            obj.ZoznamTerm = r("ZoznamTerm") & ""
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' Writes the four fields onto the caller's row, and returns that same row for convenience.
    ''' </summary>
    Function CreateTableRow(ByVal o As KartaZarad, ByRef r As DataRow) As DataRow
        Try
            r("IDSTerm") = o.IDSTerm
            r("KodOrg") = o.KodOrg
            r("KodSkup") = o.KodSkup
            r("ZoznamTerm") = o.ZoznamTerm
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Upsert keyed by KodOrg. The result is True whenever no exception escapes; the insert or
    ''' update result is not checked.
    ''' </summary>
    Public Function InsertUpdateRecord(ByVal o As KartaZarad) As Boolean
        Dim KartaOp As New KartaZaradOp

        ' The lookup runs on a separate instance that shares this instance's connection.
        KartaOp.Init(mDbConn, False, "", "", False)
        ' Single quotes are doubled, so O'Neil becomes O''Neil inside the literal. Only the first
        ' matching row is read.
        KartaOp.LoadData("Select top 1 * from dsKartaZarad where KodOrg='" & Replace(o.KodOrg, "'", "''") & "'")

        If KartaOp.cisDataTable.Rows.Count = 0 Then
            KartaOp.InsertRecord(o)
        Else
            ' Copies the stored key back onto o so the caller sees it, although the update itself
            ' matches on KodOrg.
            o.IDSTerm = KartaOp.cisDataTable.Rows(0).Item("IDSTerm")
            KartaOp.UpdateRecordKodOrg(o)
        End If

        KartaOp = Nothing
        Return True
    End Function

    Public Function InsertRecord(ByVal o As KartaZarad) As Boolean
        Dim SQLInsertCommand As String
        ' IDSTerm is not in the column list, so its value comes from the table definition.
        SQLInsertCommand = "INSERT INTO " & mTableName & " (KodOrg, KodSkup, ZoznamTerm) VALUES(@KodOrg, @KodSkup, @ZoznamTerm)"
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLInsertCommand
        DoplnenieParametrov(cmd, o, True)
        Try
            ' When a transaction is open, the insert commits or rolls back with it.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ' Reached only if the command succeeds; a failure throws instead of returning False.
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    Public Function UpdateRecord(ByVal o As KartaZarad) As Boolean

    End Function

    ''' <summary>
    ''' Changes only ZoznamTerm, on every row with this KodOrg. KodSkup is left as stored.
    ''' </summary>
    Public Function UpdateRecordKodOrg(ByVal o As KartaZarad) As Boolean
        Dim SQLUpdateCommand As String
        SQLUpdateCommand = "UPDATE " & mTableName & " SET ZoznamTerm=@ZoznamTerm " & _
               "  WHERE KodOrg = @KodOrg"

        Dim result As Boolean = False
        Dim cmd As New SqlCommand(SQLUpdateCommand, mDbConn.DBConnMSS)

        ' An empty string is stored as NULL, matching DoplnenieParametrov.
        If o.ZoznamTerm = "" Then
            cmd.Parameters.Add("@ZoznamTerm", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZoznamTerm", o.ZoznamTerm)
        End If
        ' Appending "" turns Nothing into an empty string before it is bound.
        cmd.Parameters.Add("@KodOrg", o.KodOrg & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Each empty field is bound as DBNull. CreateCisObj reads NULL back as "", so a KodSkup of ""
    ''' is stored as NULL and comes back as "".
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As KartaZarad, ByVal Insert As Boolean)
        If o.KodSkup = "" Then
            cmd.Parameters.Add("@KodSkup", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodSkup", o.KodSkup)
        End If

        If o.KodOrg = "" Then
            cmd.Parameters.Add("@KodOrg", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodOrg", o.KodOrg)
        End If

        If o.ZoznamTerm = "" Then
            cmd.Parameters.Add("@ZoznamTerm", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZoznamTerm", o.ZoznamTerm)
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the rows that match both KodSkup and KodOrg. Because o is typed Object, its
    ''' members are resolved at run time.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim SQLDeleteCommand As String
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLDeleteCommand = "DELETE FROM " & mTableName & " WHERE KodSkup=@KodSkup AND KodOrg=@KodOrg "

            cmd.Parameters.Add("@KodSkup", o.KodSkup)
            cmd.Parameters.Add("@KodOrg", o.KodOrg)


            cmd.CommandText = SQLDeleteCommand
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Deletes by the IDSTerm key read from o. Its exceptions carry the same "-DeleteRecord" tag as
    ''' DeleteRecord.
    ''' </summary>
    Public Function DeleteRecordID(ByVal o As Object) As Boolean
        Dim SQLDeleteCommand As String
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLDeleteCommand = "DELETE FROM " & mTableName & " WHERE IDSTerm = " & o.IDSTerm
            cmd.CommandText = SQLDeleteCommand
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Sets the table name that every SQL string here is built from. Also sets the order string to
    ''' KodOrg and leaves the filter empty.
    ''' </summary>
    Sub New()
        Me.mTableName = "dsKartaZarad"
        Me.mOrderString = "KodOrg"
        Me.mWhereString = ""
    End Sub

End Class
