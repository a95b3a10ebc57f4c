''' <summary>
''' Holds records of the dsPlatnaKarta table, made of TCisloKart, TZam and TSaldo, all kept as
''' strings. PlatnaKarta carries one record, and PlatnaKartaOp maps data rows to it and writes
''' records back through parameterized SQL on mDbConn. Rows are addressed by TCisloKart for single
''' deletes and TSaldo updates, and each write enlists in mDbConn.DBTransMSS when a transaction is
''' open. Failures are rethrown as CDSException, tagged with the class and method name.
''' </summary>
Public Class PlatnaKarta
    ''' <summary>
    ''' Each field is a plain string with no validation; TSaldo is text as well, so arithmetic on it
    ''' needs a conversion by the caller.
    ''' </summary>
    Private mTCisloKart As String
    Private mTZam As String
    Private mTSaldo As String


    Public Sub New()
        MyBase.New()
    End Sub
    Public Property TCisloKart() As String
        Get
            Return mTCisloKart
        End Get
        Set(ByVal Value As String)
            mTCisloKart = Value
        End Set
    End Property
    Public Property TZam() As String
        Get
            Return mTZam
        End Get
        Set(ByVal Value As String)
            mTZam = Value
        End Set
    End Property
    Public Property TSaldo() As String
        Get
            Return mTSaldo
        End Get
        Set(ByVal Value As String)
            mTSaldo = Value
        End Set
    End Property

End Class

Public Class PlatnaKartaOp
    Inherits CBaseClass
    Private Const CN As String = "PlatnaKartaOp"

    ''' <summary>
    ''' r is indexed by column name; the &amp; "" on each value turns a NULL column into an empty
    ''' string instead of leaving the property unset.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim rec As PlatnaKarta
        Try  ''Read a record



            rec = New PlatnaKarta
            rec.TCisloKart = r("TCisloKart") & ""
            rec.TZam = r("TZam") & ""
            rec.TSaldo = r("TSaldo") & ""
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "CreateCisObj")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "CreateCisObj")
        End Try
        Return rec

    End Function

    ''' <summary>
    ''' o is late-bound and only needs a TCisloKart member. Deleting a number that has no row still
    ''' succeeds and returns True.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim bProb As Boolean = False ''assume things will work

        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            sSql = "DELETE FROM dsPlatnaKarta" & _
                " WHERE TCisloKart = @TCisloKart"
            cmd.CommandText = sSql
            cmd.Parameters.Add("@TCisloKart", o.TCisloKart & "")
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, _
                Exc, _
                CN & "-" & "DeleteRecord")

        Catch Exc As Exception
            Throw New CDSException(Exc.Message, _
                Exc, _
                CN & "-" & "DeleteRecord")
        End Try


        cmd = Nothing

        Return bProb

    End Function
    ''' <summary>
    ''' Empties the whole table; inside an open DBTransMSS, the removal can be rolled back along
    ''' with the caller's transaction.
    ''' </summary>
    Public Function DeleteAllRecord() As Boolean
        Dim sSql As String
        Dim bProb As Boolean = False ''assume things will work

        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            sSql = "DELETE FROM dsPlatnaKarta"
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, _
                Exc, _
                CN & "-" & "DeleteAllRecord")

        Catch Exc As Exception
            Throw New CDSException(Exc.Message, _
                Exc, _
                CN & "-" & "DeleteAllRecord")
        End Try


        cmd = Nothing

        Return bProb

    End Function

    ''' <summary>
    ''' Sets TSaldo on the row for CisloKarty, binding the balance as a string. A number with no row
    ''' changes nothing, yet the method still returns True.
    ''' </summary>
    Public Function UpdateSaldo(ByVal CisloKarty As String, ByVal Saldo As String) As Boolean


        Dim sSql As String
        sSql = "UPDATE " & mTableName & " SET TSaldo=@TSaldo " & _
         " WHERE TCisloKart = @TCisloKart"

        Dim bProb As Boolean = False
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@TSaldo", Saldo)
        cmd.Parameters.Add("@TCisloKart", CisloKarty & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "UpdateSaldo")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "UpdateSaldo")
        End Try

        cmd = Nothing
        Return bProb
    End Function

    ''' <summary>
    ''' o must expose TCisloKart, TZam and TSaldo. TZam and TSaldo get &amp; "" so that Nothing is
    ''' stored as an empty string, while TCisloKart is passed as it is.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        sSql = "INSERT INTO " & mTableName & " (TCisloKart, TZam, TSaldo) " & _
            "VALUES(@TCisloKart, @TZam, @TSaldo)"
        Dim bProb As Boolean = False
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sSql
        cmd.Parameters.Add("@TCisloKart", o.TCisloKart)
        cmd.Parameters.Add("@TZam", o.TZam & "")
        cmd.Parameters.Add("@TSaldo", o.TSaldo & "")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "InsertRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "InsertRecord")
        End Try

        cmd = Nothing
        Return bProb
    End Function
    ''' <summary>
    ''' Maps every row of cisDataTable to a PlatnaKarta, in the table's row order, into an unkeyed
    ''' Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim oCol As Collection = New Collection
        Dim rDRow As DataRow
        Dim ar As PlatnaKarta

        For Each rDRow In cisDataTable.Rows
            ar = CreateCisObj(rDRow)
            oCol.Add(ar, Nothing, Nothing, Nothing)
        Next

        Return oCol
    End Function

    Public Sub New()
        MyBase.New()
        ' mTableName feeds the SQL in UpdateSaldo and InsertRecord, whereas DeleteRecord and
        ' DeleteAllRecord name dsPlatnaKarta in their SQL directly.
        mTableName = "dsPlatnaKarta"
        mOrderString = "TZam"
        mWhereString = ""


    End Sub

End Class
