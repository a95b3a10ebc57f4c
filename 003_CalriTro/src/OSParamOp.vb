''' <summary>
''' Maintains named settings in the osParam table, each a text value stored under a code.
''' CreateCisObj turns one loaded row into a Param, and CreateCisCollection applies it to every row
''' in cisDataTable. DeleteInsertRecord and UpdateRecord write through the connection that Init
''' supplies, and they join its open transaction when there is one. Every failure is rethrown as a
''' CDSException tagged with the method that failed.
''' </summary>
Public Class OSParamOp
    Inherits CBaseClass

    Private Const CN As String = "OSParamOp"

    ''' <summary>
    ''' Copies KodParam and HodnotaParam from a row into a new Param. A missing column or a value
    ''' that cannot be converted is rethrown as CDSException, so a partly filled Param is never
    ''' returned.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim JL As Param
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        Try
            JL = New Param
            JL.KodParam = r("KodParam")
            JL.HodnotaParam = r("HodnotaParam")
        Catch ex As SqlClient.SqlException
            CB = "OSParamOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSParamOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        Return JL
    End Function

    ''' <summary>
    ''' Replaces a setting by deleting every row with the code and then inserting one row, so the
    ''' code ends up with exactly one row. With CasNaZac set, the stored value is the server time,
    ''' then two spaces, then hod. Returns True, because any failure throws instead of returning
    ''' False.
    ''' </summary>
    Public Function DeleteInsertRecord(ByVal kod As String, ByVal hod As String, Optional ByVal CasNaZac As Boolean = False) As Object
        Dim InsertCmd As SqlClient.SqlCommand, DeleteCmd As SqlClient.SqlCommand
        Dim uspech As Boolean = False
        Dim InsertSQL As String
        'Dim ex As SqlClient.SqlException
        Dim CB As String
        Dim DeleteSQL As String
        ' Local clock time is the fallback, kept if the server time query below fails.
        Dim CasNaz As Date = Date.Now
        Dim ParamOp As ParamOp


        DeleteCmd = New SqlClient.SqlCommand
        DeleteCmd.Connection = mDbConn.DBConnMSS
        Dim selectdatumCmd As New SqlClient.SqlCommand
        selectdatumCmd.Connection = mDbConn.DBConnMSS
        DeleteSQL = "SELECT GETDATE() as cas"
        ' Reads the time from the database server through a separate ParamOp on the same
        ' connection, so stamps from different clients share one clock. Errors are swallowed and
        ' the local time is used instead.
        Try
            ParamOp = New ParamOp
            ParamOp.Init(mDbConn)
            ParamOp.LoadData(DeleteSQL)
            CasNaz = ParamOp.cisDataTable.Rows(0).Item("cas")
        Catch ex As Exception
        End Try
        DeleteSQL = "DELETE FROM " & Me.mTableName & " WHERE KodParam=@KodParam"

        InsertSQL = "INSERT INTO " & Me.mTableName & " (KodParam, HodnotaParam) VALUES(@KodParam, @HodnotaParam)"
        uspech = False

        DeleteCmd.CommandText = DeleteSQL
        DeleteCmd.Parameters.AddWithValue("@KodParam", kod)

        InsertCmd = New SqlClient.SqlCommand
        InsertCmd.Connection = mDbConn.DBConnMSS
        InsertCmd.CommandText = InsertSQL
        InsertCmd.Parameters.Add("@KodParam", kod)
        If CasNaZac Then
            ' Date and time are formatted in the current culture's short formats, so the prefix
            ' differs between machines with different regional settings.
            InsertCmd.Parameters.Add("@HodnotaParam", CasNaz.ToShortDateString & " " & CasNaz.ToShortTimeString & "  " & hod)
        Else
            InsertCmd.Parameters.Add("@HodnotaParam", hod)
        End If

        Try
            ' With a transaction open, the delete and insert commit or roll back together. Without
            ' one, a failed insert leaves the code deleted.
            If mDbConn.DBTransMSS IsNot Nothing Then
                DeleteCmd.Transaction = mDbConn.DBTransMSS
                InsertCmd.Transaction = mDbConn.DBTransMSS
            End If
            DeleteCmd.ExecuteNonQuery()
            InsertCmd.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSParamOp-DeleteInsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSParamOp-DeleteInsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        DeleteCmd = Nothing
        InsertCmd = Nothing

        Return uspech
    End Function

    ''' <summary>
    ''' Takes o late-bound, so any object with HodnotaParam and KodParam properties works. It
    ''' changes every row with that code. A code with no rows matches nothing and still returns
    ''' True, because the affected-row count is not checked.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        SQLString = "UPDATE " & Me.mTableName & " SET HodnotaParam=@HodnotaParam" & _
                    " WHERE KodParam=@KodParam"
        uspech = False
        _Command = New SqlClient.SqlCommand(SQLString, mDbConn.DBConnMSS)
        _Command.Parameters.AddWithValue("@HodnotaParam", o.HodnotaParam)
        _Command.Parameters.AddWithValue("@KodParam", o.KodParam)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSParamOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSParamOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing
        Return uspech
    End Function

    ''' <summary>
    ''' Needs cisDataTable to be loaded first. An empty table gives an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cisCollection As Collection
        Dim rData As DataRow
        Dim CisObject As Param

        cisCollection = New Collection

        For Each rData In Me.cisDataTable.Rows
            CisObject = Me.CreateCisObj(rData)
            cisCollection.Add(CisObject)
        Next

        Return cisCollection
    End Function

    Public Sub New()
        ' No default filter, so a plain load reads every setting.
        mTableName = "osParam"
        mWhereString = ""
    End Sub

End Class
