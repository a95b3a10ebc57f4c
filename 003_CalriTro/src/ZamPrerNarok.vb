' ZamPrerNarok is a plain holder for the columns OsCislo, KodPrerus, PrerNarokRok and
' PrerNarokPrer, and ZamPrerNarokOp moves such holders to and from dsZamPrerNarok through
' CBaseClass. CreateCisObj and CreateCisCollection turn loaded rows into holders, and InsertRecord
' writes one using parameters filled by DoplnenieParametrov. PrerNarokPrer round-trips between ""
' in the object and NULL in the table. There is no update; rows are removed by full key, by
' OsCislo, or by code and year. Each of these commands joins the connection's open transaction and
' rethrows failures as CDSException.
Imports System.Data.SqlClient

Public Class ZamPrerNarok

    Private mOsCislo As String
    Private mPrerNarokRok As Integer
    Private mKodPrerus As String
    ''' <summary>
    ''' An empty string here stands for NULL in the table; DoplnenieParametrov writes it as NULL and
    ''' CreateCisObj reads NULL back as "".
    ''' </summary>
    Private mPrerNarokPrer As String

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property PrerNarokRok() As Integer
        Get
            Return mPrerNarokRok
        End Get
        Set(ByVal Value As Integer)
            mPrerNarokRok = Value
        End Set
    End Property


    Public Property KodPrerus() As String
        Get
            Return mKodPrerus
        End Get
        Set(ByVal Value As String)
            mKodPrerus = Value
        End Set
    End Property

    Public Property PrerNarokPrer() As String
        Get
            Return mPrerNarokPrer
        End Get
        Set(ByVal Value As String)
            mPrerNarokPrer = Value
        End Set
    End Property


End Class


Public Class ZamPrerNarokOp
    Inherits CBaseClass


    ''' <summary>
    ''' Prefix of the location tag passed to every CDSException raised by this class.
    ''' </summary>
    Const CN As String = "ZamPrerNarokOp"

#Region "Vytvorenie objektu na zaklade udajov z DB"
    ''' <summary>
    ''' KodPrerus, OsCislo and PrerNarokRok are assigned with no DBNull check, so a NULL in any of
    ''' them fails the conversion and comes out as CDSException; only PrerNarokPrer is checked.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

        Dim q As ZamPrerNarok

        Try
            q = New ZamPrerNarok
            q.KodPrerus = r("KodPrerus")
            q.OsCislo = r("OsCislo")
            q.PrerNarokRok = r("PrerNarokRok")
            If r("PrerNarokPrer") Is DBNull.Value Then
                q.PrerNarokPrer = ""
            Else
                q.PrerNarokPrer = r("PrerNarokPrer")
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "CreateCisObj")
        End Try

        Return q
    End Function

#End Region

#Region "DELETE metody "
    ''' <summary>
    ''' Deletes the row matching all three key parts of o. o is late-bound, so any object with
    ''' OsCislo, KodPrerus and PrerNarokRok members works, and a missing member fails at run time
    ''' inside the Try. The year is concatenated as text, while the two strings are parameters in
    ''' which Nothing becomes "".
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

        Dim ret As Boolean = False
        Dim SQLdelete As String
        Dim cmd As New SqlCommand


        cmd.Connection = mDbConn.DBConnMSS        'set the connection

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLdelete = "DELETE FROM dsZamPrerNarok " & _
                        " WHERE OsCislo = @OsCislo AND " & _
                        "KodPrerus = @KodPrerus AND " & _
                        "PrerNarokRok=" & o.PrerNarokRok
            cmd.CommandText = SQLdelete              'set the SQL - used to select
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.Parameters.AddWithValue("@KodPrerus", o.KodPrerus & "")
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecord")
        End Try

        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Removes every row for one personal number, whatever its code and year.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean

        Dim ret As Boolean = False
        Dim SQLdelete As String
        Dim cmd As New SqlCommand


        cmd.Connection = mDbConn.DBConnMSS        'set the connection

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLdelete = "DELETE FROM dsZamPrerNarok" & _
                        " WHERE OsCislo = @OsCislo"
            cmd.CommandText = SQLdelete              'set the SQL - used to select
            cmd.Parameters.AddWithValue("@OsCislo", OsCislo & "")
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaOsCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaOsCisla")
        End Try

        cmd = Nothing
        Return ret
    End Function


    ''' <summary>
    ''' Removes the rows for one code and year across all personal numbers. rok arrives as a string
    ''' and is bound as text through AddWithValue, which leaves SQL Server to convert it when
    ''' comparing with PrerNarokRok.
    ''' </summary>
    Public Function DeleteRecordPodlaRokKod(ByVal rok As String, ByVal KodPrerus As String) As Boolean

        Dim ret As Boolean = False
        Dim SQLdelete As String
        Dim cmd As New SqlCommand


        cmd.Connection = mDbConn.DBConnMSS        'set the connection

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLdelete = "DELETE FROM dsZamPrerNarok" & _
                        " WHERE KodPrerus = @KodPrerus AND " & _
                        "PrerNarokRok=@PrerNarokRok"
            cmd.CommandText = SQLdelete              'set the SQL - used to select
            cmd.Parameters.AddWithValue("@KodPrerus", KodPrerus & "")
            cmd.Parameters.AddWithValue("@PrerNarokRok", rok & "")
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaRokKod")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "DeleteRecordPodlaRokKod")
        End Try

        cmd = Nothing
        Return ret
    End Function


#End Region

#Region "INSERT"
    ''' <summary>
    ''' Inserts one row and reads no key back. Parameters are filled before the Try, so an o that is
    ''' not a ZamPrerNarok raises an InvalidCastException that is not wrapped in CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean

        Dim SQLInsert = "INSERT INTO " & mTableName & _
                         " (OsCislo, KodPrerus, PrerNarokRok, PrerNarokPrer ) " & _
                     "VALUES(@OsCislo, @KodPrerus, @PrerNarokRok, @PrerNarokPrer)"
        Dim ret As Boolean = False

        Dim cmd As New SqlCommand    'set new command
        cmd.Connection = mDbConn.DBConnMSS        'set the connection
        cmd.CommandText = SQLInsert                   'set the SQL - used to select
        DoplnenieParametrov(cmd, o, True)
        Try
            ' The command must be enlisted in the connection's pending transaction, or SqlClient
            ' refuses to run it.
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-" & "InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-" & "InsertRecord")
        End Try

        cmd = Nothing
        Return ret
    End Function

#End Region

#Region "Doplnenie parametrov pre INSERT a UPDATE"

    ''' <summary>
    ''' The year and both key strings are bound unchanged; only PrerNarokPrer maps "" to NULL. The
    ''' Insert flag does not change which parameters are added.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamPrerNarok, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@PrerNarokRok", o.PrerNarokRok)
        cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
        If o.PrerNarokPrer = "" Then cmd.Parameters.Add("@PrerNarokPrer", DBNull.Value) Else cmd.Parameters.Add("@PrerNarokPrer", o.PrerNarokPrer)
    End Sub

#End Region

    ''' <summary>
    ''' Builds a 1-based VB Collection of ZamPrerNarok from cisDataTable, one item per row in table
    ''' order.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cis As Collection, cisRow As DataRow, ss As ZamPrerNarok
        cis = New Collection
        For Each cisRow In cisDataTable.Rows
            ss = CType(CreateCisObj(cisRow), ZamPrerNarok)
            cis.Add(ss)
        Next
        Return cis
    End Function

    ''' <summary>
    ''' Sets the table that InsertRecord and the base class use, KodPrerus as the order string and
    ''' an empty where string.
    ''' </summary>
    Public Sub New()
        mTableName = "dsZamPrerNarok"
        mOrderString = "KodPrerus"
        mWhereString = ""
    End Sub

End Class
