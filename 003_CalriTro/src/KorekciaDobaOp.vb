' Reads and writes correction rows in dsKorekciaDoba, converting between DataRow values and
' KorekciaDoba objects. The constructor decides the read shape. The Boolean one stores ClassSQL in
' SQLOp and sets mNacitatDoplneneStlpce, so CreateCisObj also expects the joined PriezviskoMeno
' and KodOrg columns. Writes go through SqlCommand on mDbConn's connection and join its
' transaction when one is open. Single-row update and delete are targeted by WhereKorekcia's
' identity filter, while the other deletes remove every row for an OsCislo or a date range.
Imports System.Data
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary
Imports CalriTro.CConst
Imports CalriTro.CSystemLibrary
Imports System.Windows.Forms


Public Class KorekciaDobaOp
    Inherits CBaseClass
    Private Const CN As String = "KorekciaDobaOp"

    ''' <summary>
    ''' Must match the SQL that filled cisDataTable. When it is True, CreateCisObj reads
    ''' PriezviskoMeno and KodOrg, and only ClassSQL's join supplies those columns.
    ''' </summary>
    Dim mNacitatDoplneneStlpce As Boolean
    Public SQLOp As String

    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim obj As KorekciaDoba
        Try
            obj = New KorekciaDoba
            ' These four columns are assigned without appending "", so a NULL in any of them fails
            ' the conversion and is rethrown as CDSException. Only ZmenaKorekciaDoba and the
            ' joined columns map NULL to "".
            obj.IDKorekciaDoba = r("IDKorekciaDoba")
            obj.OsCislo = r("OsCislo")
            obj.DatKorekciaDoba = r("DatKorekciaDoba")
            obj.KodDoba = r("KodDoba")
            obj.ZmenaKorekciaDoba = r("ZmenaKorekciaDoba") & ""
            If mNacitatDoplneneStlpce Then
                obj.PriezviskoMeno = r("PriezviskoMeno") & ""
                obj.KodOrg = r("KodOrg") & ""
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
        Return obj
    End Function

    Public Function WhereKorekcia(ByVal KO As KorekciaDoba) As String
        ' Builds the filter from the identity alone. IDKorekciaDoba 42 yields "IDKorekciaDoba
        ' =42", and because the value is an Integer the text is always a number.
        WhereKorekcia = "IDKorekciaDoba =" & KO.IDKorekciaDoba
    End Function

    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        ' Always reports 0, whatever object is passed.
        Return 0
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim SQLDeleteCommand As String
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' The table is named here directly instead of through mTableName. Because o goes
            ' straight to WhereKorekcia, it must be a KorekciaDoba.
            SQLDeleteCommand = "DELETE FROM dsKorekciaDoba WHERE " & WhereKorekcia(o)
            cmd.CommandText = SQLDeleteCommand
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Removes every correction of one OsCislo, whatever its date. A Nothing OsCislo becomes "", so
    ''' it matches only rows with an empty OsCislo.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean
        Dim SQLDeleteCommand As String
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SQLDeleteCommand = "DELETE FROM dsKorekciaDoba WHERE OsCislo =@OsCislo"
            cmd.Parameters.Add("@OsCislo", OsCislo & "")
            cmd.CommandText = SQLDeleteCommand
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecordPodlaOsCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecordPodlaOsCisla")
        End Try
        cmd = Nothing
        Return result
    End Function

    Public Function DeleteInterval(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date) As Boolean
        Dim SQLDeleteCommand As String
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' Both bounds are inclusive and are placed as literal text built by MakeSQLDateFormat.
            ' If DatumOd equals DatumDo, only rows whose DatKorekciaDoba equals that value are
            ' removed.
            SQLDeleteCommand = "DELETE FROM dsKorekciaDoba WHERE OsCislo = @OsCislo AND DatKorekciaDoba >='" & MakeSQLDateFormat(DatumOd) & "' AND DatKorekciaDoba <='" & MakeSQLDateFormat(DatumDo) & "'"
            cmd.Parameters.Add("@OsCislo", OsCislo & "")

            cmd.CommandText = SQLDeleteCommand
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteInterval")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteInterval")
        End Try
        cmd = Nothing
        Return result
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim SQLInsertCommand As String
        ' The batch inserts one row, then selects SCOPE_IDENTITY() once per table row, all with
        ' the same value. ExecuteScalar takes the first of these.
        SQLInsertCommand = "INSERT INTO " & mTableName & " (OsCislo, KodDoba, DatKorekciaDoba, ZmenaKorekciaDoba" & _
               ")  VALUES(@OsCislo, @KodDoba, @DatKorekciaDoba, @ZmenaKorekciaDoba" & _
        ");SELECT SCOPE_IDENTITY() FROM " & mTableName
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLInsertCommand
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' The decimal from SCOPE_IDENTITY() is converted to Integer on assignment. The
            ' caller's ID is set only when the statement succeeds.
            ID = cmd.ExecuteScalar()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim SQLUpdateCommand As String
        ' Only KodDoba and ZmenaKorekciaDoba change, while OsCislo and DatKorekciaDoba keep their
        ' stored values. That is why DoplnenieParametrov is called with False here.
        SQLUpdateCommand = "UPDATE " & mTableName & " SET KodDoba=@KodDoba,ZmenaKorekciaDoba=@ZmenaKorekciaDoba " & _
               " WHERE " & WhereKorekcia(o)
        Dim result As Boolean = False
        Dim cmd As New SqlCommand(SQLUpdateCommand, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As KorekciaDoba, ByVal Insert As Boolean)
        ' OsCislo and DatKorekciaDoba are bound only for inserts, because the update statement has
        ' no placeholders for them.
        If Insert Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@DatKorekciaDoba", o.DatKorekciaDoba)
        End If
        cmd.Parameters.Add("@ZmenaKorekciaDoba", o.ZmenaKorekciaDoba)

        ' An empty KodDoba is stored as NULL. ZmenaKorekciaDoba above is bound as given, with no
        ' such conversion.
        If o.KodDoba = "" Then
            cmd.Parameters.Add("@KodDoba", System.DBNull.Value)
        Else
            cmd.Parameters.Add("@KodDoba", o.KodDoba)
        End If
    End Sub

    ''' <summary>
    ''' Builds one KorekciaDoba per row already loaded into cisDataTable, in row order. An empty
    ''' table gives an empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim c As New Collection
        Dim cis As KorekciaDoba
        Dim r As DataRow
        For Each r In cisDataTable.Rows
            cis = CType(CreateCisObj(r), KorekciaDoba)
            c.Add(cis)
        Next
        CreateCisCollection = c
    End Function

    ''' <summary>
    ''' Used when the joined columns are wanted. It stores ClassSQL in SQLOp and, unlike the
    ''' parameterless constructor, sets no sort column here.
    ''' </summary>
    Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        MyBase.New()
        Me.mTableName = "dsKorekciaDoba"
        Me.mWhereString = ""

        mNacitatDoplneneStlpce = NacitatDoplneneStlpce
        SQLOp = ClassSQL()
    End Sub

    ''' <summary>
    ''' Reads plain rows: the flag stays False, SQLOp is not set, and rows are ordered by
    ''' DatKorekciaDoba.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me.mTableName = "dsKorekciaDoba"
        Me.mOrderString = "DatKorekciaDoba"
        Me.mWhereString = ""
        mNacitatDoplneneStlpce = False
    End Sub

    Function ClassSQL() As String
        ' The LEFT JOIN keeps corrections that have no matching employee; their PriezviskoMeno and
        ' KodOrg come back NULL, and CreateCisObj turns them into "". PriezviskoMeno is Meno, a
        ' space, then Priezvisko. Under SQL Server's default null concatenation, a NULL in either
        ' part makes the whole value NULL.
        Return "SELECT dsKorekciaDoba.*, (z.Meno + ' ' + z.Priezvisko) as PriezviskoMeno, z.KodOrg as KodOrg " & _
                " FROM  dsKorekciaDoba " & _
                " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaDoba.OsCislo)"
    End Function

End Class
