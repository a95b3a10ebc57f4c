''' <summary>
''' Maps osPristup rows to OSPristup objects and inserts, updates and deletes them by OsCislo.
''' CreateCisCollection converts the loaded cisDataTable row by row through CreateCisObj. Insert and
''' update share DoplnenieParametrov to bind the same four parameters. Every command uses mDbConn's
''' connection and enlists in its transaction when one exists. Errors are rewrapped as CDSException
''' tagged with the method name. SQLBrowse supplies a listing query that adds each employee's name.
''' </summary>
Public Class OSPristupOp
    Inherits CBaseClass

    Private Const CN As String = "OSPristupOp"

    ''' <summary>
    ''' Concatenating "" turns a DBNull in the three PPJed columns into an empty string. OsCislo
    ''' gets no such guard, so a null key fails the assignment.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim Pristup As OSPristup
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        Try
            Pristup = New OSPristup
            Pristup.OsCislo = r("OsCislo")
            Pristup.PPJedCis = r("PPJedCis") & ""
            Pristup.PPJedListok = r("PPJedListok") & ""
            Pristup.PPJedObjed = r("PPJedObjed") & ""
        Catch ex As SqlClient.SqlException
            CB = "OSPristupOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSPristupOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        Return Pristup
    End Function

    ''' <summary>
    ''' Removes every osPristup row whose OsCislo equals o.OsCislo, which is read late-bound. It
    ''' returns True even when no row matched.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean = False
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        _Command = New SqlClient.SqlCommand

        _Command.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If

            ' The table name is fixed here, while DeleteRecordPodlaOSCisla uses mTableName. Both
            ' come out as osPristup with the constructor's value.
            SQLString = "DELETE FROM osPristup WHERE OsCislo = @OsCislo"

            _Command.CommandText = SQLString
            ' A Nothing key is sent as "", so only rows with an empty OsCislo are matched.
            _Command.Parameters.AddWithValue("@OsCislo", If(o.OsCislo, ""))

            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSPristupOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSPristupOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing

        Return uspech
    End Function

    ''' <summary>
    ''' Does the same delete as DeleteRecord, but takes the key as a string instead of an object.
    ''' </summary>
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean = False
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        _Command = New SqlClient.SqlCommand

        _Command.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If

            SQLString = "DELETE FROM " & Me.mTableName & "  WHERE OsCislo =@OsCislo"

            _Command.CommandText = SQLString
            _Command.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))

            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSPristupOp-DeleteRecordPodlaOSCisla"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSPristupOp-DeleteRecordPodlaOSCisla"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing

        Return uspech
    End Function


    ''' <summary>
    ''' Returns True when the insert runs. A duplicate key or other database error surfaces as
    ''' CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        SQLString = "INSERT INTO osPristup (OsCislo, PPJedCis, PPJedListok, PPJedObjed)" & _
                " VALUES (@OsCislo, @PPJedCis, @PPJedListok, @PPJedObjed)"
        uspech = False
        _Command = New SqlClient.SqlCommand
        _Command.Connection = mDbConn.DBConnMSS
        _Command.CommandText = SQLString
        ' Parameters are bound before the transaction is attached. The command runs only inside
        ' the Try.
        Me.DoplnenieParametrov(_Command, o, True)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSPristupOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSPristupOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

        _Command = Nothing
        Return uspech
    End Function

    ''' <summary>
    ''' Rewrites the three PPJed columns for the row with o.OsCislo. It returns True even if no row
    ''' matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SQLString As String
        Dim _Command As SqlClient.SqlCommand
        Dim uspech As Boolean
        'Dim ex As SqlClient.SqlException
        Dim CB As String

        SQLString = "UPDATE osPristup SET PPJedCis=@PPJedCis," & _
                    "PPJedListok=@PPJedListok,PPJedObjed=@PPJedObjed " & _
                    " WHERE OsCislo = @OsCislo"
        uspech = False
        _Command = New SqlClient.SqlCommand(SQLString, mDbConn.DBConnMSS)
        ' Also binds @OsCislo, which the WHERE clause uses to pick the row.
        Me.DoplnenieParametrov(_Command, o, False)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                _Command.Transaction = mDbConn.DBTransMSS
            End If
            _Command.ExecuteNonQuery()
            uspech = True
        Catch ex As SqlClient.SqlException
            CB = "OSPristupOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        Catch ex As Exception
            CB = "OSPristupOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, CB)
        End Try

       _Command = Nothing
        Return uspech
    End Function

    ''' <summary>
    ''' Binds all four parameters whatever Insert holds, since both the insert and the update text
    ''' use all four names.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As OSPristup, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@PPJedCis", o.PPJedCis)
        cmd.Parameters.Add("@PPJedListok", o.PPJedListok)
        cmd.Parameters.Add("@PPJedObjed", o.PPJedObjed)
    End Sub

    ''' <summary>
    ''' Produces one OSPristup per loaded row. An empty table gives an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cisCollection As Collection
        Dim rData As DataRow
        Dim CisObject As OSPristup

        cisCollection = New Collection

        For Each rData In Me.cisDataTable.Rows
            CisObject = Me.CreateCisObj(rData)
            cisCollection.Add(CisObject)
        Next

        Return cisCollection
    End Function

    ''' <summary>
    ''' The left join keeps access rows with no matching dsZamestnanec. For those rows X_MenoPriez
    ''' is NULL under SQL Server's default null concatenation.
    ''' </summary>
    Public Function SQLBrowse() As String
        '19.10.2008 pridan stlpec X_MenoPriez
        Return "Select osPristup.*, " & _
            "dsZamestnanec.Priezvisko + ' ' + dsZamestnanec.Meno as X_MenoPriez " & _
            "from osPristup left join dsZamestnanec on (osPristup.OsCislo = dsZamestnanec.OsCislo)"
    End Function

    ''' <summary>
    ''' mTableName is what DeleteRecordPodlaOSCisla targets.
    ''' </summary>
    Public Sub New()

        mTableName = "osPristup"
        mWhereString = ""
    End Sub

End Class
