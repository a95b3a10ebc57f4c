' Reads, compares, inserts, updates and deletes rows of the dsNeplatnaKarta table, and builds
' NeplatnaKarta objects from them, using the connection and optional transaction held by the
' inherited mDbConn. CreateCisCollection turns each row of the inherited cisDataTable into an
' object through CreateCisObj. ChangedObject re-reads a row by its key so the caller can detect a
' missing or altered note before writing. Each SQL or other failure is rethrown as CDSException
' tagged with the class and method name.
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System

Public Class NeplatnaKartaOp
    Inherits CBaseClass
    Private Const CN As String = "NeplatnaKartaOp"
    Public Overrides Function CreateCisObj(r As Object) As Object
        Dim f As NeplatnaKarta
        Try
            f = New NeplatnaKarta
            ' Late-bound read from the row; a DBNull note becomes "" through the concatenation,
            ' while the number is assigned as is.
            f.CisloNeplatKart = r.Item("CisloNeplatKart")
            f.PoznamkaNeplatKart = r.Item("PoznamkaNeplatKart") & ""
        Catch Exc As SqlException
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-CreateCisObj")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-CreateCisObj")
        End Try
        Return f
    End Function
    ''' <summary>
    ''' Returns 0 when the stored note equals obj's note, -1 when the note differs, and -2 when no
    ''' row has that number.
    ''' </summary>
    Public Overrides Function ChangedObject(obj) As Integer
        Dim ch As Integer = 0
        Dim sSQL As String = "SELECT * FROM dsNeplatnaKarta WHERE CisloNeplatKart=@CisloNeplatKart"
        Dim comm As New SqlCommand(sSQL, mDbConn.DBConnMSS)
        comm.Parameters.Add("@CisloNeplatKart", obj.CisloNeplatKart & "")
        If mDbConn.DBTransMSS IsNot Nothing Then comm.Transaction = mDbConn.DBTransMSS
        Dim dr As SqlDataReader
        Try
            dr = comm.ExecuteReader
            If Not dr.Read Then
                ch = -2
            ElseIf (dr("PoznamkaNeplatKart") & "") <> obj.PoznamkaNeplatKart Then
                ch = -1
            End If
            dr.Close()
            comm = Nothing
        Catch Exc As SqlException
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-ChangedValues")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-ChangedValues")
        End Try
        Return ch
    End Function
    ''' <summary>
    ''' Returns True once the DELETE runs, even when no row had that number.
    ''' </summary>
    Public Overrides Function DeleteRecord(o As Object) As Boolean
        DeleteRecord = False
        Dim DC As New SqlCommand
        DC.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then DC.Transaction = mDbConn.DBTransMSS
            Dim sSQL As String = "DELETE FROM dsNeplatnaKarta WHERE CisloNeplatKart = @CisloNeplatKart"
            DC.Parameters.Add("@CisloNeplatKart", o.CisloNeplatKart & "")
            DC.CommandText = sSQL
            DC.ExecuteNonQuery()
            DeleteRecord = True
        Catch Exc As SqlException
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-DeleteRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-DeleteRecord")
        End Try
        DC = Nothing
    End Function
    ''' <summary>
    ''' Unlike the delete and the check, builds its SQL from mTableName, which the constructor sets.
    ''' </summary>
    Public Overrides Function InsertRecord(o As Object) As Boolean
        Dim sSQL As String = "INSERT INTO " _
            & mTableName & " (CisloNeplatKart, PoznamkaNeplatKart) " _
            & "VALUES(@CisloNeplatKart, @PoznamkaNeplatKart)"
        Dim IC As SqlCommand
        InsertRecord = False
        IC = New SqlCommand()
        IC.Connection = mDbConn.DBConnMSS
        IC.CommandText = sSQL
        IC.Parameters.Add("@CisloNeplatKart", o.CisloNeplatKart)
        ' An empty note is written as NULL, not as an empty string.
        If o.PoznamkaNeplatKart = "" Then
            IC.Parameters.Add("@PoznamkaNeplatKart", DBNull.Value)
        Else
            IC.Parameters.Add("@PoznamkaNeplatKart", o.PoznamkaNeplatKart)
        End If
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then IC.Transaction = mDbConn.DBTransMSS
            IC.ExecuteNonQuery()
            InsertRecord = True
        Catch Exc As SqlException
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-InsertRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-InsertRecord")
        End Try
        IC = Nothing
    End Function
    ''' <summary>
    ''' The key itself may change: the WHERE uses Povodne's number, so renaming card A to B passes
    ''' an object holding B and a Povodne holding A.
    ''' </summary>
    Public Overrides Function UpdateRecord(o As Object, Povodne As Object) As Boolean
        Dim sSQL As String = "UPDATE " & mTableName & " SET CisloNeplatKart = @CisloNeplatKart, PoznamkaNeplatKart=@PoznamkaNeplatKart  " _
            & " WHERE CisloNeplatKart = @PovodneCisloNeplatKart"
        UpdateRecord = False
        Dim UC As New SqlCommand(sSQL, mDbConn.DBConnMSS)
        UC.Parameters.Add("@CisloNeplatKart", o.CisloNeplatKart)
        if o.PoznamkaNeplatKart = ""  then
            UC.Parameters.Add("@PoznamkaNeplatKart", DBNull.Value)
        Else 
        UC.Parameters.Add("@PoznamkaNeplatKart", o.PoznamkaNeplatKart)
        End If
        UC.Parameters.Add("@PovodneCisloNeplatKart", Povodne.CisloNeplatKart & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then UC.Transaction = mDbConn.DBTransMSS
            UC.ExecuteNonQuery()
            UpdateRecord = True
        Catch Exc As SqlException
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-UpdateRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, "NeplatnaKartaOp-UpdateRecord")
        End Try
        UC = Nothing
    End Function
    ''' <summary>
    ''' Gives an empty collection when cisDataTable has no rows; row order is kept.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection()
        Dim r As DataRow
        For Each r In cisDataTable.Rows
            Dim f As NeplatnaKarta = CType(CreateCisObj(r), NeplatnaKarta)
            col.Add(f)
        Next
        Return col
    End Function

    ''' <summary>
    ''' Sets the inherited table name, the sort column and an empty filter string.
    ''' </summary>
    Public Sub New ()
        mTableName = "dsNeplatnaKarta"
        mOrderString = "CisloNeplatKart"
        mWhereString = ""
    End Sub
End Class
