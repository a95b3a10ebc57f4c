' Holds holiday records and moves them between objects and the dsSviatok table. Sviatok keeps a
' date, a name and a duration that defaults to 100. SviatokOp reads rows into Sviatok objects,
' taking the duration from the text after a "|" in the name, and inserts, updates, deletes and
' compares records by date. Only the name and date are written, so a duration other than 100
' survives only as the "|" suffix inside the name. Every database method joins the connection's
' open transaction when there is one and rethrows errors as CDSException.
Option Strict Off

Imports System.Data.SqlClient

Public Class Sviatok
    Private mDatumSv As Date
    Private mNazovSv As String
    ''' <summary>
    ''' Declared as String but exposed through TrvanieSv as Integer, so every set and get goes
    ''' through implicit conversion.
    ''' </summary>
    Private mTrvanieSv As String

    Public Property DatumSv() As Date
        Get
            Return mDatumSv
        End Get
        Set(ByVal Value As Date)
            mDatumSv = Value
        End Set
    End Property

    Public Property NazovSv() As String
        Get
            Return mNazovSv
        End Get
        Set(ByVal Value As String)
            mNazovSv = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting 8 stores "8" in the field, and reading applies CInt to it and gives 8 back.
    ''' </summary>
    Public Property TrvanieSv() As Integer
        Get
            Return CInt(mTrvanieSv)
        End Get
        Set(ByVal Value As Integer)
            mTrvanieSv = Value
        End Set
    End Property

    Public Sub New()
        mTrvanieSv = 100
    End Sub

End Class

Public Class SviatokOp
    Inherits CBaseClass

    Const CN As String = "SviatokOp"

    ''' <summary>
    ''' r is late bound: ChangedObject passes a SqlDataReader and CreateCisCollection passes a
    ''' DataRow, and both are indexed by column name. A DBNull name becomes an empty string through
    ''' the concatenation.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim sviatokObj As Sviatok
        Try
            sviatokObj = New Sviatok
            sviatokObj.DatumSv = r("DatumSv")
            sviatokObj.NazovSv = r("NazovSv") & ""
            sviatokObj.TrvanieSv = 100

            ' Because InStrRev found a "|", Split returns at least two parts, so strArr(1) exists.
            ' "Name|8" gives a duration of 8, "Name|x" keeps 100, and "Name|8|9" uses only the
            ' second part. NazovSv keeps the full text, suffix included.
            If InStrRev(sviatokObj.NazovSv, "|") > 0 Then
                Dim strArr() As String

                strArr = Split(sviatokObj.NazovSv, "|")
                If strArr.Length > 0 Then
                    If IsNumeric(strArr(1)) Then
                        sviatokObj.TrvanieSv = strArr(1)
                    End If
                End If
            End If
            Return sviatokObj
        Catch ex As SqlException
            Dim err As New CDSException(ex.Message, ex, CN & "-CreateCisObj")
            Throw err
        Catch e As Exception
            Dim err As New CDSException(e.Message, e, CN & "-CreateCisObj")
            Throw err
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when the stored name equals obj.NazovSv, -1 when it differs, and -2 when no row
    ''' has that date. Only the first row read is compared.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim reader As SqlDataReader = Nothing
        Dim novy As Object
        Dim iRet As Integer = 0

        ' Rows are matched by date alone, so the date serves as the record's key here and in
        ' DeleteRecord and UpdateRecord.
        strSQL = "SELECT * FROM dsSviatok " & _
                 "WHERE DatumSv=" & _
                 "'" & CGlobalLibrary.MakeSQLDateFormat(obj.DatumSv) & "'"

        cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
        If Not (mDbConn.DBTransMSS Is Nothing) Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If

        Try
            reader = cmd.ExecuteReader
            If Not reader.Read() Then
                iRet = -2
            Else
                novy = Me.CreateCisObj(reader)
                If novy.NazovSv <> obj.NazovSv Then
                    iRet = -1
                End If
            End If
            reader.Close()
            cmd = Nothing
        Catch ex As SqlException
            Dim err As New CDSException(ex.Message, ex, CN & "-ChangedValues")
            Throw err
        Catch e As Exception
            Dim err As New CDSException(e.Message, e, CN & "-ChangedValues")
            Throw err
        Finally
            ' Closes the reader only when an exception skipped the Close inside the Try.
            If Not (reader Is Nothing) AndAlso Not reader.IsClosed Then
                reader.Close()
            End If
        End Try

        Return iRet

    End Function

    ''' <summary>
    ''' Returns True whenever the statement runs without error, including when no row had that date.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim bRet As Boolean = False
        Dim comString As String

        cmd = New SqlCommand

        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            comString = "DELETE FROM dsSviatok " & _
                        "WHERE DatumSv = '" & CGlobalLibrary.MakeSQLDateFormat(o.DatumSv) & "'"
            cmd.CommandText = comString
            cmd.ExecuteNonQuery()
            bRet = True
        Catch ex As SqlException
            Dim err As New CDSException(ex.Message, ex, CN & "-DeleteRecord")
            Throw err
        Catch e As Exception
            Dim err As New CDSException(e.Message, e, CN & "-DeleteRecord")
            Throw err
        End Try
        cmd = Nothing

        Return bRet
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim comString As String
        Dim bRet As Boolean = False

        comString = "INSERT INTO " & mTableName & " (NazovSv, DatumSv)" & _
                    " VALUES" & _
                    "(@NazovSv, @DatumSv)"

        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = comString
        cmd.Parameters.Add("@DatumSv", o.DatumSv)
        ' In VB, comparing a String to Nothing is also true for an empty string, so both a missing
        ' name and an empty name are stored as NULL.
        If o.NazovSv = Nothing Then
            cmd.Parameters.Add("@NazovSv", DBNull.Value)
        Else
            cmd.Parameters.Add("@NazovSv", o.NazovSv)
        End If

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            cmd.ExecuteNonQuery()
            bRet = True
        Catch ex As SqlException
            Dim err As New CDSException(ex.Message, ex, CN & "-InsertRecord")
            Throw err
        Catch e As Exception
            Dim err As New CDSException(e.Message, e, CN & "-InsertRecord")
            Throw err
        End Try

        cmd = Nothing
        InsertRecord = bRet
    End Function

    ''' <summary>
    ''' Povodne is the record before editing, and its date locates the row. The update can therefore
    ''' move a holiday to the new date carried in o.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object, ByVal Povodne As Object) As Boolean
        Dim comString As String
        Dim cmd As SqlCommand
        Dim bRet As Boolean = False

        comString = "UPDATE " & mTableName & _
                " SET DatumSv=@DatumSv, " & _
                " NazovSv=@NazovSv  " & _
                " WHERE DatumSv ='" & CGlobalLibrary.MakeSQLDateFormat(Povodne.DatumSv) & "'"

        cmd = New SqlCommand(comString, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@DatumSv", o.DatumSv)
        ' An empty or Nothing name is written as NULL, the same as in InsertRecord.
        If o.NazovSv = "" Then
            cmd.Parameters.Add("@NazovSv", DBNull.Value)
        Else
            cmd.Parameters.Add("@NazovSv", o.NazovSv)
        End If

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bRet = True
        Catch ex As SqlException
            Dim err As New CDSException(ex.Message, ex, CN & "-UpdateRecord")
            Throw err
        Catch e As Exception
            Dim err As New CDSException(e.Message, e, CN & "-UpdateRecord")
            Throw err
        End Try

        cmd = Nothing

        Return bRet
    End Function

    ''' <summary>
    ''' Builds one Sviatok per row of the already loaded cisDataTable, in row order. An empty table
    ''' yields an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection
        Dim riadok As DataRow
        Dim _ciselnik As Sviatok

        For Each riadok In cisDataTable.Rows
            _ciselnik = CreateCisObj(riadok)
            col.Add(_ciselnik)
        Next
        Return col
    End Function

    ''' <summary>
    ''' InsertRecord and UpdateRecord take their table name from the mTableName set here, while the
    ''' other queries name dsSviatok directly.
    ''' </summary>
    Public Sub New()
        mTableName = "dsSviatok"
        mOrderString = "DatumSv"
        mWhereString = ""
    End Sub
End Class
