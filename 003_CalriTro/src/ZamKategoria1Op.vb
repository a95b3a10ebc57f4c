' Maps rows of dsZamKategoria1 to ZamKategoria1 objects and writes them back through SQL Server
' commands on the inherited connection mDbConn. CreateCisObj turns a row into an object.
' ChangedObject re-reads the stored row by KodKategoria1 to tell whether it still matches.
' InsertRecord, UpdateRecord and DeleteRecord run parameterized statements keyed on KodKategoria1.
' Each command joins mDbConn.DBTransMSS when one is open, and each failure is rethrown as a
' CDSException tagged with the method name.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Math

Public Class ZamKategoria1Op : Inherits CBaseClass
    Private Const CN As String = "ZamKategoria1Op"

    Private mNacitatDoplneneStlpce As Boolean
    ''' <summary>
    ''' Reads the row's columns by name through late binding. Appending an empty string turns a
    ''' DBNull in the three text columns into "", which reverses the NULL mapping done by
    ''' InsertRecord and UpdateRecord; KodKategoria1 is copied without that step.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

        Try
            Dim p As ZamKategoria1
            p = New ZamKategoria1
            p.KodKategoria1 = r("KodKategoria1")
            p.NazovKategoria1 = r("NazovKategoria1") & ""
            p.PoznamkaKategoria1 = r("PoznamkaKategoria1") & ""
            p.Param1 = r("Param1") & ""

            Return p

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-CreateCisObj")
        End Try

    End Function

 
    ''' <summary>
    ''' Returns 0 when the stored row matches, -2 when no row has obj.KodKategoria1, and -1 when
    ''' KodKategoria1 or NazovKategoria1 differs. Only those two columns are compared, so an object
    ''' differing only in PoznamkaKategoria1 or Param1 yields 0. A stored NULL NazovKategoria1 and
    ''' an empty obj.NazovKategoria1 compare equal, because &amp; "" turns NULL into "".
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

        Dim ChangeFlag As Integer = 0

        Dim SQLstring As String
        SQLstring = "SELECT * FROM dsZamKategoria1 WHERE KodKategoria1=@KodKategoria1"

        Dim Command As SqlCommand = New SqlCommand(SQLstring, mDbConn.DBConnMSS)
        Command.Parameters.Add("@KodKategoria1", obj.KodKategoria1 & "")
        ' When the connection has a pending local transaction, ADO.NET refuses to run a command
        ' that does not carry it, so the open transaction is attached.
        If Not (mDbConn.DBTransMSS Is Nothing) Then Command.Transaction = mDbConn.DBTransMSS
        Try
            Using results As SqlDataReader = Command.ExecuteReader
            Dim nenasiel As Boolean = False
            ' Read is called once; a missing row sets -2 and skips the comparisons, which would
            ' fail on a reader with no current row.
            If Not results.Read Then
                ChangeFlag = -2
                nenasiel = True
            End If
            If Not nenasiel Then
                If results("KodKategoria1") <> obj.KodKategoria1 Then
                    ChangeFlag = -1
                End If
                If results("NazovKategoria1") & "" <> obj.NazovKategoria1 Then
                    ChangeFlag = -1
                End If

            End If
            results.Close()
            End Using
            Command = Nothing
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-ChangedValues")
        End Try

        Return ChangeFlag

    End Function

    ''' <summary>
    ''' Returns True once the statement runs, even when no row matched; errors are rethrown, not
    ''' returned as False. Only this command applies the configured mDbConn.Nastavenia.CmdTimeout.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim vysl As Boolean = False
        cmd = New SqlCommand("DELETE FROM dsZamKategoria1 WHERE KodKategoria1 = @KodKategoria1", mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodKategoria1", o.KodKategoria1 & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-DeleteRecord")
        End Try
        cmd = Nothing
        Return vysl

    End Function


    ''' <summary>
    ''' An empty PoznamkaKategoria1 or Param1 is stored as NULL, so Param1 "" writes NULL and
    ''' CreateCisObj later reads it back as "".
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean

        Dim SQLstring As String = "INSERT INTO dsZamKategoria1 " & _
            "(KodKategoria1, NazovKategoria1, PoznamkaKategoria1, Param1) " & _
            "  VALUES (@KodKategoria1, @NazovKategoria1, @PoznamkaKategoria1, @Param1) "

        Dim vysl As Boolean = False
        Dim cmd As SqlCommand

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLstring

        cmd.Parameters.Add("@KodKategoria1", o.KodKategoria1)
        cmd.Parameters.Add("@NazovKategoria1", o.NazovKategoria1)
        If o.PoznamkaKategoria1 = "" Then
            cmd.Parameters.Add("@PoznamkaKategoria1", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaKategoria1", o.PoznamkaKategoria1)
        End If

        If o.Param1 = "" Then
            cmd.Parameters.Add("@Param1", DBNull.Value)
        Else
            cmd.Parameters.Add("@Param1", o.Param1)
        End If

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-InsertRecord")
        End Try
        cmd = Nothing
        Return vysl

    End Function


    ''' <summary>
    ''' Rewrites every column except the key; a KodKategoria1 with no row updates nothing but still
    ''' returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim SQLstring As String = "UPDATE dsZamKategoria1 " & _
        "SET " & _
        " NazovKategoria1=@NazovKategoria1," & _
        " PoznamkaKategoria1=@PoznamkaKategoria1," & _
        " Param1=@Param1 " & _
        " "
        SQLstring += "  WHERE KodKategoria1 = @KodKategoria1"

        Dim vysl As Boolean = False

        Dim cmd As SqlCommand
        cmd = New SqlCommand(SQLstring, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@KodKategoria1", o.KodKategoria1 & "")
        cmd.Parameters.Add("@NazovKategoria1", o.NazovKategoria1)
        If o.PoznamkaKategoria1 = "" Then
            cmd.Parameters.Add("@PoznamkaKategoria1", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaKategoria1", o.PoznamkaKategoria1)
        End If

        If o.Param1 = "" Then
            cmd.Parameters.Add("@Param1", DBNull.Value)
        Else
            cmd.Parameters.Add("@Param1", o.Param1)
        End If

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamKategoria1Op-UpdateRecord")
        End Try

        cmd = Nothing
        Return vysl
    End Function


    ''' <summary>
    ''' Sets the inherited table name, the default sort column and an empty filter.
    ''' </summary>
    Public Sub New()
        mTableName = "dsZamKategoria1"
        mOrderString = "NazovKategoria1"
        mWhereString = ""

    End Sub

End Class
