''' <summary>
''' Holds one row of the dsUzavPrer table as a plain object, and provides UzavPrerOp, which maps
''' such objects to and from DataRows and writes them to SQL Server through the connection and
''' optional transaction held in mDbConn. Rows that the inherited LoadData puts into cisDataTable
''' become objects through CreateCisObj, one per row in CreateCisCollection.
''' InsertUpdateDeleteRecord chooses the write. An empty DlzkaUzavPrer deletes the row; otherwise a
''' lookup on the four key columns picks insert or update. The constructor flag controls whether the
''' joined NazovPrerusX column is read and written, so it must match the SELECT used to load the
''' data.
''' </summary>
Public Class UzavPrer
    ''' <summary>
    ''' Together with mMesiacUzav, mRokUzav and mKodPrerus, this is the key that DeleteRecord and
    ''' UpdateRecord match on.
    ''' </summary>
    Private mOsCislo As String
    Private mMesiacUzav As Integer
    Private mRokUzav As Integer
    Private mKodPrerus As String
    ''' <summary>
    ''' Stored as text. An empty string makes InsertUpdateDeleteRecord delete the row and makes
    ''' DoplnenieParametrov write NULL; any other value is trimmed before it is written.
    ''' </summary>
    Private mDlzkaUzavPrer As String
    ''' <summary>
    ''' Filled only when UzavPrerOp was built with the flag set. It is read from the NazovPrerusX
    ''' column that SQLUzavPrer and SQLUzavPrerusA produce.
    ''' </summary>
    Private mNazovPrer As String

    Public Property NazovPrer() As String
        Get
            Return mNazovPrer
        End Get
        Set(ByVal Value As String)
            mNazovPrer = Value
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

    Public Property DlzkaUzavPrer() As String
        Get
            Return mDlzkaUzavPrer
        End Get
        Set(ByVal Value As String)
            mDlzkaUzavPrer = Value
        End Set
    End Property

    Public Property RokUzav() As Integer
        Get
            Return mRokUzav
        End Get
        Set(ByVal Value As Integer)
            mRokUzav = Value
        End Set
    End Property

    Public Property MesiacUzav() As Integer
        Get
            Return mMesiacUzav
        End Get
        Set(ByVal Value As Integer)
            mMesiacUzav = Value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property

End Class


''' <summary>
''' Binds UzavPrer to the dsUzavPrer table through the CBaseClass overrides. mTableName,
''' mWhereString, mDbConn and cisDataTable are base class members used here.
''' </summary>
Public Class UzavPrerOp
    Inherits CBaseClass

    Const CN = "UzavPrerOp"
    ''' <summary>
    ''' When True, CreateCisObj reads and CreateTableRow writes the NazovPrerusX column. The row
    ''' must then contain that column, or the access throws.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean

    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim q As UzavPrer
        'Dim ex As SqlClient.SqlException
        Dim sMetoda As String

        Try
            q = New UzavPrer()
            q.OsCislo = r("OsCislo")
            q.MesiacUzav = r("MesiacUzav")
            q.RokUzav = r("RokUzav")
            q.KodPrerus = r("KodPrerus")
            q.DlzkaUzavPrer = r("DlzkaUzavPrer")
            If mNacitatDoplneneStlpce Then
                ' Appending an empty string turns a DBNull from the left join into an empty name.
                ' A DBNull comes back when no interruption entry matches.
                q.NazovPrer = r("NazovPrerusX") & ""
            End If

        Catch ex As SqlClient.SqlException
            ' Both kinds of failure are rethrown as CDSException tagged with the method name, so
            ' callers handle a single exception type.
            sMetoda = "UzavPrerOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            sMetoda = "UzavPrerOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        Return q
    End Function
    ''' <summary>
    ''' Copies the object's values into the caller's row and returns that same row. o is late-bound,
    ''' so the property names are only checked at run time.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        'Dim ex As SqlClient.SqlException
        Dim sMetoda As String

        Try
            r("OsCislo") = o.OsCislo
            r("MesiacUzav") = o.MesiacUzav
            r("RokUzav") = o.RokUzav
            r("KodPrerus") = o.KodPrerus
            r("DlzkaUzavPrer") = o.DlzkaUzavPrer
            If mNacitatDoplneneStlpce Then
                r("NazovPrerusX") = o.NazovPrer
            End If
        Catch ex As SqlClient.SqlException
            sMetoda = "UzavPrerOp-CreateTableRow"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            sMetoda = "UzavPrerOp-CreateTableRow"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        Return r
    End Function
    Public Overrides Function ChangedObject(ByVal obj) As Integer

    End Function
    ''' <summary>
    ''' Deletes the row whose four key columns match the object. When a transaction is open, the
    ''' command joins it, so the delete commits or rolls back with the other work. It returns True
    ''' once the command has run, even if no row matched; failures surface as CDSException, not as
    ''' False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim sSQL As String

        DeleteRecord = False
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            sSQL = "DELETE FROM " & mTableName & _
               " WHERE MesiacUzav=@MesiacUzav AND " & _
               "RokUzav=@RokUzav AND " & _
               "OsCislo=@OsCislo AND " & _
               "KodPrerus=@KodPrerus"

            cmd.CommandText = sSQL
            cmd.Parameters.AddWithValue("@MesiacUzav", o.MesiacUzav)
            cmd.Parameters.AddWithValue("@RokUzav", o.RokUzav)
            ' Appending an empty string turns a Nothing key into an empty string, so the
            ' comparison runs against empty text.
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.Parameters.AddWithValue("@KodPrerus", o.KodPrerus & "")
            cmd.ExecuteNonQuery()
            DeleteRecord = True

        Catch ex As SqlClient.SqlException
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Deletes every row matched by mWhereString, which is placed verbatim after WHERE. A condition
    ''' must be set there before this is called.
    ''' </summary>
    Public Function DeleteRecordUzavPrer() As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim sSQL As String

        DeleteRecordUzavPrer = False
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            sSQL = "DELETE FROM " & mTableName & " WHERE " & mWhereString
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()
            DeleteRecordUzavPrer = True

        Catch ex As SqlClient.SqlException
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-DeleteRecordUzavPrer"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-DeleteRecordUzavPrer"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Works through a fresh UzavPrerOp initialised on the same mDbConn. The lookup below therefore
    ''' fills that object's cisDataTable and leaves this instance's loaded data alone.
    ''' </summary>
    Public Function InsertUpdateDeleteRecord(ByVal o As UzavPrer) As Boolean
        Dim zP As UzavPrerOp

        zP = New UzavPrerOp
        zP.Init(mDbConn, False, "", "", False)

        ' An empty length means the value was cleared, so the row is deleted by key. With a length
        ' such as "8", the row is looked up and then inserted if absent or updated if present.
        If o.DlzkaUzavPrer = "" Then
            InsertUpdateDeleteRecord = zP.DeleteRecord(o)
        Else
            ' Single quotes in the text keys are doubled so that they stay inside the string
            ' literals. Year and month are integers and are concatenated as digits.
            zP.LoadData("Select top 1 * from dsUzavPrer where OsCislo='" & Replace(o.OsCislo & "", "'", "''") & "' AND KodPrerus='" & Replace(o.KodPrerus & "", "'", "''") & "' AND RokUzav=" & o.RokUzav & " AND MesiacUzav =" & o.MesiacUzav)
            ' No match leads to an insert. A match leads to an update, which changes only the
            ' length.
            If zP.cisDataTable.Rows.Count = 0 Then
                InsertUpdateDeleteRecord = zP.InsertRecord(o)
            Else
                InsertUpdateDeleteRecord = zP.UpdateRecord(o)
            End If
            zP = Nothing
        End If
    End Function

    ''' <summary>
    ''' Inserts the five stored columns. NazovPrer is not written because it comes from a join. It
    ''' returns True after execution; errors arrive as CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o) As Boolean
        Dim SQLstring As String
        Dim cmd As SqlClient.SqlCommand
        SQLstring = "INSERT INTO " & mTableName & " (OsCislo, MesiacUzav, RokUzav, KodPrerus, DlzkaUzavPrer) " & _
         "VALUES(" & _
        "@OsCislo, " & _
        "@MesiacUzav, " & _
        "@RokUzav, " & _
        "@KodPrerus, " & _
        "@DlzkaUzavPrer)"

        InsertRecord = False
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLstring
        ' Parameters are bound before the Try block, so a failure while binding them is not
        ' wrapped in CDSException.
        DoplnenieParametrov(cmd, o, True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            InsertRecord = True
        Catch ex As SqlClient.SqlException
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Only DlzkaUzavPrer changes. The four key columns locate the row and are not updated, so
    ''' changing a key takes a delete followed by an insert.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o) As Boolean
        Dim SQLstring As String
        Dim cmd As SqlClient.SqlCommand

        SQLstring = "UPDATE " & mTableName & " SET " & _
                "DlzkaUzavPrer=@DlzkaUzavPrer " & _
                "WHERE " & _
                 "MesiacUzav=@MesiacUzav AND " & _
                 "RokUzav=@RokUzav AND " & _
                 "OsCislo=@OsCislo AND " & _
                 "KodPrerus=@KodPrerus"
        UpdateRecord = False
        cmd = New SqlClient.SqlCommand(SQLstring, mDbConn.DBConnMSS)
        ' False makes DoplnenieParametrov skip the key parameters, because they are added just
        ' below for the WHERE clause and adding them twice would repeat parameter names.
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.AddWithValue("@MesiacUzav", o.MesiacUzav)
        cmd.Parameters.AddWithValue("@RokUzav", o.RokUzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
        cmd.Parameters.AddWithValue("@KodPrerus", o.KodPrerus & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            UpdateRecord = True

        Catch ex As SqlClient.SqlException
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        Catch ex As Exception
            Dim sMetoda As String
            sMetoda = "UzavPrerOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, sMetoda)
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Parameters are added by name, so their order does not have to follow the statement. The
    ''' Insert flag adds the key columns; the length is always added.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As UzavPrer, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@RokUzav", o.RokUzav)
            cmd.Parameters.Add("@MesiacUzav", o.MesiacUzav)
            cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
        End If
        ' An empty length is stored as NULL. Any other value is trimmed, so " 8 " is written as
        ' "8".
        If o.DlzkaUzavPrer = "" Then
            cmd.Parameters.Add("@DlzkaUzavPrer", DBNull.Value)
        Else
            cmd.Parameters.Add("@DlzkaUzavPrer", Trim(o.DlzkaUzavPrer))
        End If

    End Sub
    ''' <summary>
    ''' Builds one UzavPrer per row of the loaded cisDataTable, in row order. An empty table gives
    ''' an empty Collection, so load the data before calling this.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As Collection
        Dim r As DataRow
        Dim r1 As UzavPrer

        col = New Collection
        For Each r In cisDataTable.Rows
            r1 = CreateCisObj(r)
            col.Add(r1)
        Next
        Return col
    End Function

    ''' <summary>
    ''' Pass True only when the data will be loaded with a query that returns NazovPrerusX, such as
    ''' SQLUzavPrer or SQLUzavPrerusA.
    ''' </summary>
    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        MyBase.New()
        mTableName = "dsUzavPrer"
        mWhereString = ""
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
    End Sub

    ''' <summary>
    ''' Leaves the name column out, which fits a plain SELECT of dsUzavPrer columns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsUzavPrer"
        mWhereString = ""
        mNacitatDoplneneStlpce = False
    End Sub

    ''' <summary>
    ''' Joins each row to its name in dsPrerusenie; rows without a match get NULL names. The
    ''' constant novy and zmena columns start at 0 for every row.
    ''' </summary>
    Public Function SQLUzavPrer() As String
        SQLUzavPrer = "SELECT dsUzavPrer.*, pr.NazovPrerus as NazovPrerusX, pr.SkratkaPrerus, 0 as novy, 0 as zmena " & _
                      " FROM  dsUzavPrer " & _
                      " LEFT JOIN dsPrerusenie pr on (pr.KodPrerus = dsUzavPrer.KodPrerus)"
    End Function

    Public Function SQLUzavPrerusA(ByVal Rok As Integer, ByVal Mesiac As Integer) As String
        ' A month of zero or less takes the second branch. That branch takes the name from any
        ' month of Rok and returns only dsUzavPrer columns plus NazovPrerusX; SkratkaPrerus,
        ' PoradCislo, novy and zmena are absent there.
        If Mesiac > 0 Then
            ' The year and month filter is in the ON clause, so rows with no entry for that month
            ' still appear, with NULL names. Rok and Mesiac are integers, so only digits are
            ' concatenated.
            SQLUzavPrerusA = "SELECT dsUzavPrer.*, pr.NazovPrerus as NazovPrerusX, pr.SkratkaPrerus, pr.PoradCislo, 0 as novy, 0 as zmena " & _
                      " FROM  dsUzavPrer WITH (nolock) " & _
                      " LEFT JOIN dsPrerusenieA pr on (pr.KodPrerus = dsUzavPrer.KodPrerus and " & _
                                  "pr.PrerusRok=" & Rok & " AND PrerusMesiac=" & Mesiac & ")"
        Else
            SQLUzavPrerusA = " SELECT dsUzavPrer.*,  " & _
                           "" & _
                           "  (select top 1 NazovPrerus from dsPrerusenieA" & _
                           "     where dsPrerusenieA.KodPrerus = dsUzavPrer.KodPrerus AND     " & _
                           "dsPrerusenieA.PrerusRok=" & Rok & ") as NazovPrerusX " & _
                           " FROM  dsUzavPrer WITH (nolock) "
        End If
    End Function
    ''' <summary>
    ''' Replaces the caller's reference with a new empty table: OsCislo, PriezMeno and PracCinn as
    ''' text, then Mes1 to Mes12 as Int16, then PomerRok. No rows are added.
    ''' </summary>
    Public Sub VytvorTableTelepracaShow(ByRef TableShow As DataTable)
        Dim i As Integer

        TableShow = New DataTable
        TableShow.Columns.Add("OsCislo", GetType(String))
        TableShow.Columns.Add("PriezMeno", GetType(String))
        TableShow.Columns.Add("PracCinn", GetType(String))
        For i = 1 To 12
            TableShow.Columns.Add("Mes" & i, GetType(System.Int16))
        Next i
        TableShow.Columns.Add("PomerRok", GetType(String))
    End Sub
End Class
