' Maps rows of the PSPredDef table to PSPreddef objects and writes them back with SQL Server
' commands. PSPreddefOp supplies the table-specific parts for CBaseClass: it builds an object from
' a row and a collection from cisDataTable, and it inserts, updates, deletes and checks for
' changes by IDDEF. Each command runs on mDbConn.DBConnMSS and joins mDbConn.DBTransMSS when a
' transaction is open, so several calls can share one unit of work. Database errors and other
' errors are rethrown as CDSException, tagged with the class name and the method.
Imports System.Data.SqlClient

''' <summary>
''' Holds one PSPredDef row. IDDEF is the key that every query in PSPreddefOp filters on, and
''' CreateCisObj does not fill IDConv.
''' </summary>
Public Class PSPreddef
    Private mIDDEF As Integer
    Private mNazovDef As String
    Private mPoznamkaDef As String
    Private mIDConv As String
    Private mXNazovMaster As String

    Public Property IDDEF() As Integer
        Get
            Return mIDDEF
        End Get
        Set(ByVal Value As Integer)
            mIDDEF = Value
        End Set
    End Property

    Public Property IDConv() As String
        Get
            Return mIDConv
        End Get
        Set(ByVal Value As String)
            mIDConv = Value
        End Set
    End Property

    Public Property NazovDef() As String
        Get
            Return mNazovDef
        End Get
        Set(ByVal Value As String)
            mNazovDef = Value
        End Set
    End Property

    Public Property PoznamkaDef() As String
        Get
            Return mPoznamkaDef
        End Get
        Set(ByVal Value As String)
            mPoznamkaDef = Value
        End Set
    End Property

End Class

Public Class PSPreddefOp
    Inherits CBaseClass
    Const CN As String = "PSPredDefOp"

    ''' <summary>
    ''' r is untyped and read by column name at run time. Appending "" turns a DBNull column into an
    ''' empty string, so the text properties are never DBNull.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim obj As PSPreddef
        Try
            obj = New PSPreddef
            obj.IDDEF = r("IDDEF")
            obj.NazovDef = r("NazovDef") & ""
            obj.PoznamkaDef = r("PoznamkaDef") & ""

        Catch SQLexc As SqlException
            Throw New CDSException(SQLexc.Message, SQLexc, CN & "-" & "CreateCisObj")
        Catch exc As Exception
            Throw New CDSException(exc.Message, exc, CN & "-" & "CreateCisObj")
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' Returns 0 when the stored row matches obj, -1 when NazovDef or PoznamkaDef differs, and -2
    ''' when no row has that IDDEF. Both sides treat NULL as "", so a NULL note and an empty
    ''' PoznamkaDef count as equal.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim selST As String
        Dim Comm As SqlCommand
        Dim DREader As SqlDataReader = Nothing

        ChangedObject = 0
        selST = "SELECT * FROM PSPredDef" & " WHERE IDDEF=@IDDEF"
        Comm = New SqlCommand(selST, mDbConn.DBConnMSS)
        Comm.Parameters.AddWithValue("@IDDEF", obj.IDDEF)
        ' SqlClient rejects a command on a connection that has a pending local transaction unless
        ' the command is enlisted in it, which is why each method repeats this check.
        If (Not mDbConn.DBTransMSS Is Nothing) Then Comm.Transaction = mDbConn.DBTransMSS
        Try
            DREader = Comm.ExecuteReader()
            If Not DREader.Read() Then
                ChangedObject = -2
            Else
                If DREader("NazovDef") & "" <> obj.NazovDef Then ChangedObject = -1
                If DREader("PoznamkaDef") & "" <> obj.PoznamkaDef Then ChangedObject = -1
            End If
            DREader.Close()
            Comm = Nothing
        Catch SQLexc As SqlException
            Throw New CDSException(SQLexc.Message, SQLexc, CN & "-" & "ChangedValues")
        Catch exc As Exception
            Throw New CDSException(exc.Message, exc, CN & "-" & "ChangedValues")
        Finally
            If Not DREader Is Nothing Then DREader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the DELETE runs, whether or not a row with that IDDEF existed. A failure
    ''' shows up as a CDSException, not as False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim stSql As String
        DeleteRecord = False
        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            stSql = "DELETE FROM PSPredDef WHERE IDDEF = @IDDEF"
            cmd.CommandText = stSql
            cmd.Parameters.AddWithValue("@IDDEF", o.IDDEF)
            cmd.CommandTimeout = Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            DeleteRecord = True

        Catch SQLexc As SqlException
            Throw New CDSException(SQLexc.Message, SQLexc, CN & "-" & "DeleteRecord")
        Catch exc As Exception
            Throw New CDSException(exc.Message, exc, CN & "-" & "DeleteRecord")
        End Try

        cmd = Nothing
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim stInsert As String
        Dim cmd As SqlCommand
        Dim insId As Integer
        ' SCOPE_IDENTITY in the same batch returns the identity value generated by this INSERT,
        ' not a value from triggers in other scopes.
        stInsert = "INSERT INTO " & Me.mTableName & " (NazovDef, PoznamkaDef) " & _
               "VALUES(@NazovDef, @PoznamkaDef); SELECT SCOPE_IDENTITY();"

        InsertRecord = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = stInsert
        cmd.Parameters.Add("@NazovDef", o.NazovDef)

        ' An empty note is stored as NULL, and CreateCisObj turns it back into "". For example, ""
        ' becomes NULL and then "" again, so ChangedObject does not report it as a change.
        If o.PoznamkaDef = "" Then
            cmd.Parameters.Add("@PoznamkaDef", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaDef", o.PoznamkaDef)
        End If

        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            ' ExecuteScalar returns the identity as a decimal, and this assignment converts it to
            ' Integer through implicit late-bound conversion.
            insId = cmd.ExecuteScalar()
            ' VB names are case-insensitive, so idDef resolves to IDDEF at run time and the
            ' caller's object receives the new key.
            o.idDef = insId
            InsertRecord = True
        Catch SQLexc As SqlException
            Throw New CDSException(SQLexc.Message, SQLexc, CN & "-" & "InsertRecord")
        Catch exc As Exception
            Throw New CDSException(exc.Message, exc, CN & "-" & "InsertRecord")
        End Try

        cmd = Nothing
    End Function

    ''' <summary>
    ''' Overwrites both text columns of the row with o.IDDEF. It returns True even when no row
    ''' matched, so only ChangedObject's -2 reveals a missing row.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim stUpdate As String
        Dim cmd As SqlCommand

        stUpdate = "UPDATE " & Me.mTableName & " SET NazovDef=@NazovDef" & _
                   ",PoznamkaDef=@PoznamkaDef " & _
                   " WHERE IDDEF = @IDDEF"

        UpdateRecord = False
        cmd = New SqlCommand(stUpdate, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@NazovDef", o.NazovDef)
        If o.PoznamkaDef = "" Then
            cmd.Parameters.Add("@PoznamkaDef", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaDef", o.PoznamkaDef)
        End If
        cmd.Parameters.AddWithValue("@IDDEF", o.IDDEF)

        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch SQLexc As SqlException
            Throw New CDSException(SQLexc.Message, SQLexc, CN & "-" & "UpdateRecord")
        Catch exc As Exception
            Throw New CDSException(exc.Message, exc, CN & "-" & "UpdateRecord")
        End Try

        cmd = Nothing
    End Function

    ''' <summary>
    ''' Builds one PSPreddef for each row currently in cisDataTable, in that table's row order. It
    ''' returns an empty Collection when there are no rows.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection, rw As DataRow, pr As PSPreddef

        For Each rw In cisDataTable.Rows
            pr = CType(CreateCisObj(rw), PSPreddef)
            col.Add(pr)
        Next

        Return col
    End Function

    ''' <summary>
    ''' Sets the base-class table name, the NazovDef ascending sort and an empty filter.
    ''' InsertRecord and UpdateRecord build their SQL from mTableName.
    ''' </summary>
    Sub New()
        mTableName = "PSPredDef"
        mOrderString = " NazovDef ASC"
        mWhereString = ""
    End Sub
End Class
