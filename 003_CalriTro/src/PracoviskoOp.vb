' Maps rows of the dsPracovisko table to Pracovisko objects and writes them back, overriding the
' CBaseClass hooks for building, change checking, inserting, updating and deleting. Each command
' runs on the shared mDbConn connection and joins its open transaction when one exists, so a
' caller can group several operations. Lists load through the SQLop query, whose computed KodNazov
' column CreateCisObj reads. Errors raised inside each Try block are rewrapped as CDSException,
' tagged with the class name.
Option Explicit On 

Public Class PracoviskoOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix for the source tag passed to every CDSException thrown here.
    ''' </summary>
    Const CN = "PracoviskoOp"
    Dim mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' Copies one row into a new Pracovisko; r is late-bound, so any object with an Item indexer by
    ''' column name works.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim p As Pracovisko
        Try
            p = New Pracovisko
            p.IDPrac = r.Item("IDPrac")
            p.KodPrac = r.Item("KodPrac")
            ' Appending "" turns a DBNull name into an empty string instead of failing the
            ' assignment.
            p.NazovPrac = r.Item("NazovPrac") & ""
            ' KodNazov comes from the SQLop query, through which the workplace lists load.
            p.KodNazov = r.Item("KodNazov") & ""
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
        Return p
    End Function

    ''' <summary>
    ''' Returns -2 when the row no longer exists, -1 when its stored code or name differs from the
    ''' object, and 0 when both still match.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim vSQL As String
        Dim vComm As SqlClient.SqlCommand
        Dim vReturn As Integer = 0
        Dim precitane As SqlClient.SqlDataReader

        vSQL = "SELECT * FROM dsPracovisko WHERE IDPrac=@IDPrac"
        vComm = New SqlClient.SqlCommand(vSQL, mDbConn.DBConnMSS)
        vComm.Parameters.AddWithValue("@IDPrac", obj.IDPrac)
        If Not mDbConn.DBTransMSS Is Nothing Then
            vComm.Transaction = mDbConn.DBTransMSS
        End If

        Try
            precitane = vComm.ExecuteReader()
            If Not CBool(precitane.Read()) Then
                vReturn = -2
            Else
                If precitane.Item("KodPrac") <> obj.KodPrac Then
                    vReturn = -1
                End If
                ' The name is padded with "" so a NULL in the database compares equal to an empty
                ' NazovPrac.
                If precitane.Item("NazovPrac") & "" <> obj.NazovPrac Then
                    vReturn = -1
                End If
            End If
            precitane.Close()
            vComm = Nothing
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, CN & "-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-ChangedValues")
        Finally
            If Not precitane Is Nothing Then precitane.Close()
        End Try
        Return vReturn
    End Function

    ''' <summary>
    ''' Returns True once the command runs, even if no row matched, since the affected count is not
    ''' checked.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim vComm As SqlClient.SqlCommand
        Dim vCommand As String
        Dim vReturn As Boolean = False

        vCommand = "DELETE FROM dsPracovisko WHERE IDPrac = @IDPrac"
        vComm = New SqlClient.SqlCommand(vCommand, mDbConn.DBConnMSS)
        vComm.Parameters.AddWithValue("@IDPrac", o.IDPrac)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                vComm.Transaction = mDbConn.DBTransMSS
            End If
            ' Only delete applies the configured command timeout; the other commands keep the
            ' default.
            vComm.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            vComm.ExecuteNonQuery()
            vReturn = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        vComm = Nothing
        Return vReturn
    End Function

    ''' <summary>
    ''' The batch inserts and then selects SCOPE_IDENTITY, so ExecuteScalar yields the identity
    ''' generated by this insert, converted with CInt and handed back through the ByRef id.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef id As Integer) As Boolean
        Dim vCommand As String = "INSERT INTO dsPracovisko " _
                        & "(KodPrac, NazovPrac) " _
                        & "  VALUES (@KodPrac, @NazovPrac); SELECT SCOPE_IDENTITY();"
        Dim vReturn As Boolean = False
        Dim vCmd As New SqlClient.SqlCommand

        vCmd.Connection = mDbConn.DBConnMSS
        vCmd.CommandText = vCommand
        vCmd.Parameters.Add("@KodPrac", o.KodPrac)
        vCmd.Parameters.Add("@NazovPrac", o.NazovPrac)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                vCmd.Transaction = mDbConn.DBTransMSS
            End If
            id = CInt(vCmd.ExecuteScalar)
            vReturn = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        vCmd = Nothing
        Return vReturn
    End Function

    ''' <summary>
    ''' Rewrites both code and name of the row with the object's IDPrac; the function name serves as
    ''' the return value, False until the command succeeds.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim vCommand As String

        vCommand = "UPDATE dsPracovisko " _
                        & "SET  NazovPrac=@NazovPrac, " _
                        & "KodPrac=@KodPrac  "
        vCommand += "  WHERE IDPrac = @IDPrac"
        UpdateRecord = False

        Dim vCmd As New SqlClient.SqlCommand(vCommand, mDbConn.DBConnMSS)
        vCmd.Parameters.Add("@KodPrac", o.kodPrac)
        vCmd.Parameters.Add("@NazovPrac", o.NazovPrac)
        vCmd.Parameters.AddWithValue("@IDPrac", o.IDPrac)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                vCmd.Transaction = mDbConn.DBTransMSS
            End If
            vCmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        vCmd = Nothing
    End Function

    ''' <summary>
    ''' Sets the inherited table name, default ordering by code and an empty filter.
    ''' </summary>
    Public Sub New()
        mTableName = "dsPracovisko"
        mOrderString = "KodPrac ASC"
        mWhereString = ""
    End Sub

    ''' <summary>
    ''' KodNazov joins code, a run of spaces and the name in parentheses, e.g. code 01 and name
    ''' Sklad give 01, spaces, (Sklad); a NULL name yields NULL, which CreateCisObj turns into "".
    ''' </summary>
    Public Function SQLop() As String
        Return "Select dsPracovisko.*, KodPrac + '      (' + NazovPrac + ')' as KodNazov from dsPracovisko"

    End Function

End Class
