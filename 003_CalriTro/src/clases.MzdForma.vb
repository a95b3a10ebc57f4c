' Reads rows of dsParam into MzdForma objects and writes them back: MzdForma holds two strings,
' and MzdFormaOp overrides the inherited CBaseClass hooks to build one object per row and to
' insert, update or delete by key. Kod is written to KodParam and Nazov to HodnotaParam. Each
' command joins the connection's open transaction when there is one. Each failure is rethrown as a
' CDSException tagged with class and method, so these methods return True or throw, never False.
Imports System.Data.SqlClient
Public Class MzdForma
    Private mKod As String
    Private mNazov As String
    Public Property Kod() As String
        Get
            Return mKod
        End Get
        Set(ByVal Value As String)
            mKod = Value
        End Set
    End Property
    Public Property Nazov() As String
        Get
            Return mNazov
        End Get
        Set(ByVal Value As String)
            mNazov = Value
        End Set
    End Property
End Class
Public Class MzdFormaOp
    Inherits CBaseClass

    Const CN = "MzdFormaOp"
    ''' <summary>
    ''' Columns are read by name through late binding; Kod is assigned as is, so a NULL there raises
    ''' a cast error that is wrapped, while Nazov appends "" so a NULL becomes an empty string.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim instance As New MzdForma()
        Try
            instance.Kod = r.Item("Kod")
            instance.Nazov = r.Item("Nazov") & ""
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdFormaOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdFormaOp-CreateCisObj")
        End Try
        Return instance
    End Function

    ''' <summary>
    ''' The table name is written out here instead of read from mTableName, so the constructor's
    ''' setting does not reach this command; a Kod matching no row still returns True.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim DelCommand As New SqlCommand
        DeleteRecord = False
        DelCommand.Connection = mDbConn.DBConnMSS
        Dim SQLString As String
        Try
            ' A SqlCommand on a connection with a pending local transaction must carry that
            ' transaction or execution fails, hence this check in each command.
            If Not mDbConn.DBTransMSS Is Nothing Then
                DelCommand.Transaction = mDbConn.DBTransMSS
            End If
            SQLString = "DELETE FROM dsParam WHERE KodParam = @KodParam"
            DelCommand.CommandText = SQLString
            DelCommand.Parameters.Add("@KodParam", o.Kod & "")
            DelCommand.ExecuteNonQuery()
            DeleteRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdFormaOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdFormaOp-DeleteRecord")
        End Try
        DelCommand = Nothing
    End Function

    ''' <summary>
    ''' Stores one row, for example Kod "A1" and Nazov "x" become KodParam 'A1' and HodnotaParam
    ''' 'x'.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim InsSQLString As String = "INSERT INTO " & mTableName & " (KodParam, HodnotaParam ) VALUES(@KodParam, @HodnotaParam)"
        InsertRecord = False

        Dim InsCommand As New SqlCommand
        InsCommand.Connection = mDbConn.DBConnMSS
        InsCommand.CommandText = InsSQLString
        InsCommand.Parameters.Add("@KodParam", o.Kod)
        InsCommand.Parameters.Add("@HodnotaParam", o.Nazov)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                InsCommand.Transaction = mDbConn.DBTransMSS
            End If
            InsCommand.ExecuteNonQuery()
            InsertRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdFormaOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdFormaOp-InsertRecord")
        End Try
        InsCommand = Nothing
    End Function
    ''' <summary>
    ''' Only HodnotaParam is rewritten, so the key cannot change here, and a Kod that matches no row
    ''' leaves the table as it was yet still returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim UpdSQLString As String
        UpdSQLString = "UPDATE " & mTableName & " SET HodnotaParam=@HodnotaParam " & _
        " WHERE KodParam = @KodParam"
        UpdateRecord = False
        Dim UpdCommand As New SqlCommand(UpdSQLString, mDbConn.DBConnMSS)
        UpdCommand.Parameters.Add("@HodnotaParam", o.Nazov)
        UpdCommand.Parameters.Add("@KodParam", o.Kod & "")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                UpdCommand.Transaction = mDbConn.DBTransMSS
            End If
            UpdCommand.ExecuteNonQuery()
            UpdateRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdFormaOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdFormaOp-UpdateRecord")
        End Try
        UpdCommand = Nothing
    End Function

    ''' <summary>
    ''' Rows of the inherited cisDataTable are added in order with no key, so duplicate Kod values
    ''' are kept and an empty table yields an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim CisCol As New Collection
        Dim rsrm As DataRow
        Dim rCis As MzdForma
        For Each rsrm In cisDataTable.Rows
            rCis = CreateCisObj(rsrm)
            CisCol.Add(rCis, , , )
        Next
        CreateCisCollection = CisCol
    End Function
    ''' <summary>
    ''' Of the methods above, only InsertRecord and UpdateRecord read mTableName.
    ''' </summary>
    Public Sub New()
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub
End Class
