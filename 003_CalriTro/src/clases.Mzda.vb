' Reads rows of dsMzda into Mzda objects and writes them back through overrides of the inherited
' CBaseClass hooks, with an extra check against the stored row before saving. ChangedObject
' rereads that row so a caller can tell whether it is gone or its amount has moved since loading.
' InsertRecord does not set IDMzda on the object; the new identity comes back only through its
' ByRef argument, while UpdateRecord and DeleteRecord find rows by IDMzda. Empty name and note
' strings are saved as NULL and read back as "", so Nothing, "" and NULL all end up as "".
Imports System.Data.SqlClient
Public Class Mzda
    Private mIDMzda As Integer
    Private mHodnMzda As Decimal
    Private mNazovMzda As String
    Private mPoznamkaMzda As String

    Public Property IDMzda() As Integer
        Get
            Return mIDMzda
        End Get
        Set(ByVal Value As Integer)
            mIDMzda = Value
        End Set
    End Property
    Public Property HodnMzda() As Decimal
        Get
            Return mHodnMzda
        End Get
        Set(ByVal Value As Decimal)
            mHodnMzda = Value
        End Set
    End Property
    Public Property PoznamkaMzda() As String
        Get
            Return mPoznamkaMzda
        End Get
        Set(ByVal Value As String)
            mPoznamkaMzda = Value
        End Set
    End Property
    Public Property NazovMzda() As String
        Get
            Return mNazovMzda
        End Get
        Set(ByVal Value As String)
            mNazovMzda = Value
        End Set
    End Property
End Class
Public Class MzdaOp
    Inherits CBaseClass

    Const CN = "MzdaOp"
    Private mNacitatDoplneneStlpce As Boolean
    ''' <summary>
    ''' IDMzda and HodnMzda are assigned directly, so NULL in either raises an error that is wrapped
    ''' in CDSException, while the two text columns append "" to turn NULL into an empty string.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim instance As New Mzda()
        Try
            instance.IDMzda = r.Item("IDMzda")
            instance.HodnMzda = r.Item("HodnMzda")
            instance.NazovMzda = r.Item("NazovMzda") & ""
            instance.PoznamkaMzda = r.Item("PoznamkaMzda") & ""
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdaOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdaOp-CreateCisObj")
        End Try
        Return instance
    End Function
    ''' <summary>
    ''' Returns 0 when the stored row still matches, -2 when no row with that IDMzda exists and -1
    ''' when IDMzda or HodnMzda differ; NazovMzda and PoznamkaMzda are not compared, so edits to
    ''' them alone report 0. For example a stored HodnMzda of 5.50 against an object holding 6.00
    ''' gives -1.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim ChangeSign As Integer = 0
        Dim SelString As String = "SELECT * FROM dsMzda WHERE IDMzda=@IDMzda"
        Dim SelCommand As New SqlCommand(SelString, mDbConn.DBConnMSS)
        SelCommand.Parameters.Add("@IDMzda", obj.IDMzda)
        If Not mDbConn.DBTransMSS Is Nothing Then
            SelCommand.Transaction = mDbConn.DBTransMSS
        End If

        Dim reader As SqlDataReader
        Try
            reader = SelCommand.ExecuteReader()
            If Not reader.Read() Then
                ChangeSign = -2
            Else
                ' Each mismatch only sets -1 and nothing clears it, so one differing column is
                ' enough.
                If reader("IDMzda") <> obj.IDMzda Then
                    ChangeSign = -1
                End If
                If reader("HodnMzda") <> obj.HodnMzda Then
                    ChangeSign = -1
                End If

            End If
            reader.Close()
            SelCommand = Nothing
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdaOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdaOp-ChangedValues")
        End Try
        Return ChangeSign
    End Function
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim DelSQLString As String = "DELETE FROM dsMzda WHERE IDMzda = @IDMzda"
        Dim DelCommand As New SqlCommand(DelSQLString, mDbConn.DBConnMSS)
        DelCommand.Parameters.Add("@IDMzda", o.IDMzda)
        DeleteRecord = False
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                DelCommand.Transaction = mDbConn.DBTransMSS
            End If
            ' Only this command takes its timeout from mDbConn.Nastavenia.CmdTimeout; the others
            ' here keep the SqlCommand default.
            DelCommand.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            DelCommand.ExecuteNonQuery()
            DeleteRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdaOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdaOp-DeleteRecord")
        End Try
        DelCommand = Nothing
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        ' The batch inserts the row, then selects SCOPE_IDENTITY(), the identity this insert
        ' created in this scope; because that SELECT reads FROM mTableName it returns the same
        ' value once per table row, and ExecuteScalar keeps the first.
        Dim InsSQLString As String = "INSERT INTO dsMzda (HodnMzda, NazovMzda, PoznamkaMzda) " & _
            "  VALUES ( @HodnMzda, @NazovMzda, @PoznamkaMzda);SELECT SCOPE_IDENTITY() FROM " & mTableName

        InsertRecord = False
        Dim InsCommand As New SqlCommand
        InsCommand.Connection = mDbConn.DBConnMSS
        InsCommand.CommandText = InsSQLString

        InsCommand.Parameters.Add("@HodnMzda", o.HodnMzda)
        ' VB string equality treats Nothing as equal to "", so an unset name and an empty one are
        ' both stored as NULL.
        If o.NazovMzda = "" Then
            InsCommand.Parameters.Add("@NazovMzda", DBNull.Value)
        Else
            InsCommand.Parameters.Add("@NazovMzda", o.NazovMzda)
        End If
        If o.PoznamkaMzda = "" Then
            InsCommand.Parameters.Add("@PoznamkaMzda", DBNull.Value)
        Else
            InsCommand.Parameters.Add("@PoznamkaMzda", o.PoznamkaMzda)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                InsCommand.Transaction = mDbConn.DBTransMSS
            End If
            ' SCOPE_IDENTITY() is numeric, so the result is narrowed to Integer on assignment.
            ID = InsCommand.ExecuteScalar()
            InsertRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdaOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdaOp-InsertRecord")
        End Try
        InsCommand = Nothing
    End Function

    ''' <summary>
    ''' Overwrites amount, name and note of the row keyed by IDMzda with the same empty-to-NULL rule
    ''' as InsertRecord; a key that matches no row changes nothing and still returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim UpdSQLString As String = "UPDATE dsMzda SET  HodnMzda=@HodnMzda, NazovMzda = @NazovMzda, PoznamkaMzda=@PoznamkaMzda  "
        UpdSQLString += "  WHERE IDMzda = @IDMzda"
        UpdateRecord = False
        Dim UpdCommand As New SqlCommand(UpdSQLString, mDbConn.DBConnMSS)
        UpdCommand.Parameters.Add("@HodnMzda", o.HodnMzda)
        If o.NazovMzda = "" Then
            UpdCommand.Parameters.Add("@NazovMzda", DBNull.Value)
        Else
            UpdCommand.Parameters.Add("@NazovMzda", o.NazovMzda)
        End If
        If o.PoznamkaMzda = "" Then
            UpdCommand.Parameters.Add("@PoznamkaMzda", DBNull.Value)
        Else
            UpdCommand.Parameters.Add("@PoznamkaMzda", o.PoznamkaMzda)
        End If
        UpdCommand.Parameters.Add("@IDMzda", o.IDMzda)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                UpdCommand.Transaction = mDbConn.DBTransMSS
            End If
            UpdCommand.ExecuteNonQuery()
            UpdateRecord = True
        Catch oExp As SqlException
            Throw New CDSException(oExp.Message, oExp, "MzdaOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "MzdaOp-UpdateRecord")
        End Try
        UpdCommand = Nothing
    End Function


    ''' <summary>
    ''' DeleteRecord, UpdateRecord and the INSERT name dsMzda literally, so mTableName set here
    ''' reaches only the SCOPE_IDENTITY query among these methods.
    ''' </summary>
    Public Sub New()
        mTableName = "dsMzda"
        mOrderString = "HodnMzda"
        mWhereString = ""
    End Sub
End Class
