' Stand-in for SQL Server (stubs/README.md): one client connection - login, batches, RPC,
' transactions and attention - run on a PostgreSQL connection of the same login.
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text.RegularExpressions

Public Class SqlChyba
    Inherits Exception
    Public Cislo As Integer, Trieda As Integer
    Public Sub New(cislo As Integer, text As String, Optional trieda As Integer = 16)
        MyBase.New(text)
        Me.Cislo = cislo : Me.Trieda = trieda
    End Sub
End Class

Public Class Relacia
    Private ReadOnly mKlient As TcpClient
    Private mSpoj As TdsSpojenie
    Public Pg As NpgsqlConnection
    Private mUzivatel As String, mHeslo As String
    Public DbSql As String = "master"
    Private mDbPrihlasenia As String = "master"
    Private mVTransakcii As Boolean
    Private mTranId As Long
    Private Shared sPocitadlo As Long
    Private mMena As Dictionary(Of String, String)
    Private mText As String = ""
    Private mDatumy As HashSet(Of String)
    Private mTdsVerzia As Byte() = {&H74, 0, 0, 4}
    ''' <summary>Error texts of the last batch (the loader mode prints them).</summary>
    Public ReadOnly Chyby As New List(Of String)

    Public ReadOnly Property PgUzivatel As String
        Get
            Return mUzivatel
        End Get
    End Property
    Public ReadOnly Property PgHeslo As String
        Get
            Return mHeslo
        End Get
    End Property

    Public Sub New(klient As TcpClient)
        mKlient = klient
    End Sub

    Public Sub Bez()
        Try
            mSpoj = New TdsSpojenie(mKlient.GetStream())
            Do
                Dim typ As Byte, status As Byte
                Dim msg = mSpoj.CitajSpravu(typ, status)
                If msg Is Nothing Then Exit Do
                If Program.Zaznam Then Console.Error.WriteLine("DbStandIn: packet " & typ & " status " & status & " length " & msg.Length)
                Dim o As New TdsOdpoved
                Select Case typ
                    Case &H12 : Prelogin(o)
                    Case &H10
                        If Not Login(msg, o) Then mSpoj.Posli(4, o.B.ToArray()) : Exit Do
                    Case 1, 3, 14
                        If (status And &H8) <> 0 Then Obnov()
                        If typ = 1 Then
                            Dim c As New TdsCitac(msg)
                            c.PreskocHlavicky()
                            Vykonaj(Encoding.Unicode.GetString(msg, c.Pos, msg.Length - c.Pos), Nothing, o, False)
                        ElseIf typ = 3 Then
                            Rpc(msg, o)
                        Else
                            Transakcia(msg, o)
                        End If
                    Case 6 : o.Done(&HFD, &H20, 0, 0)
                    Case Else : Exit Do
                End Select
                mSpoj.Posli(4, o.B.ToArray())
            Loop
        Catch ex As IOException When TypeOf ex.InnerException Is SocketException
        Catch ex As Exception
            Console.Error.WriteLine("DbStandIn: " & ex.ToString())
        Finally
            Try
                If mVTransakcii Then Prikaz("ROLLBACK")
                Pg?.Dispose()
            Catch
            End Try
            mKlient.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- prihlasenie
    Private Sub Prelogin(o As TdsOdpoved)
        Dim data = {New Byte() {11, 0, &H1B, &H59, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim pos = data.Length * 5 + 1
        For k = 0 To data.Length - 1
            o.U8(k) : o.U8(pos >> 8) : o.U8(pos And 255) : o.U8(0) : o.U8(data(k).Length)
            pos += data(k).Length
        Next
        o.U8(&HFF)
        For Each d In data
            o.Bytes(d)
        Next
    End Sub

    Private Function Login(msg As Byte(), o As TdsOdpoved) As Boolean
        Dim c As New TdsCitac(msg)
        mTdsVerzia = {msg(7), msg(6), msg(5), msg(4)}
        Dim paket = BitConverter.ToInt32(msg, 8)
        Dim pole = Function(k As Integer) As String
                       Dim ofs = BitConverter.ToUInt16(msg, 36 + k * 4), n = BitConverter.ToUInt16(msg, 38 + k * 4)
                       Return Encoding.Unicode.GetString(msg, ofs, n * 2)
                   End Function
        Dim heslo = msg.Skip(BitConverter.ToUInt16(msg, 44)).Take(BitConverter.ToUInt16(msg, 46) * 2).
            Select(Function(b) CByte((((b Xor &HA5) << 4) Or ((b Xor &HA5) >> 4)) And 255)).ToArray()
        Dim db = pole(8)
        If db = "" Then db = "master"
        Try
            Prihlas(pole(1), Encoding.Unicode.GetString(heslo), db)
        Catch ex As SqlChyba
            o.Sprava(&HAA, ex.Cislo, ex.Trieda, ex.Message)
            o.Done(&HFD, 2, 0, 0)
            Return False
        End Try
        If paket >= 512 AndAlso paket <= 32767 Then mSpoj.PacketSize = paket
        o.EnvChangeText(1, DbSql, "master")
        o.Sprava(&HAB, 5701, 0, "Changed database context to '" & DbSql & "'.")
        o.EnvChange(7, TdsOdpoved.Kolacia, {})
        o.EnvChangeText(2, "us_english", "")
        Dim meno = "Microsoft SQL Server"
        o.U8(&HAD) : o.U16(1 + 4 + 1 + meno.Length * 2 + 4)
        o.U8(1) : o.Bytes(mTdsVerzia) : o.BVarchar(meno) : o.Bytes({11, 0, &H1B, &H59})
        o.EnvChangeText(4, mSpoj.PacketSize.ToString(), mSpoj.PacketSize.ToString())
        o.Done(&HFD, 0, 0, 0)
        Return True
    End Function

    ''' <summary>Checks the login against the PostgreSQL roles and opens the database.</summary>
    Public Sub Prihlas(uzivatel As String, heslo As String, db As String)
        mUzivatel = uzivatel.ToLowerInvariant() : mHeslo = heslo
        Try
            Pg = Otvor("postgres")
        Catch ex As PostgresException When ex.SqlState.StartsWith("28")
            Throw New SqlChyba(18456, "Login failed for user '" & uzivatel & "'.", 14)
        Catch ex As NpgsqlException
            Throw New SqlChyba(18456, "Login failed for user '" & uzivatel & "'. " & ex.Message, 14)
        End Try
        ' login bez hesla (svydo; PostgreSQL mu veri na 127.0.0.1) ide len s prazdnym heslom, ako v SQL Serveri
        If heslo <> "" AndAlso True.Equals(New NpgsqlCommand("SELECT tds.bez_hesla()", Pg).ExecuteScalar()) Then
            Pg.Dispose() : Pg = Nothing
            Throw New SqlChyba(18456, "Login failed for user '" & uzivatel & "'.", 14)
        End If
        Try
            PrepniDb(db)
        Catch ex As SqlChyba
            Pg.Dispose() : Pg = Nothing
            Throw New SqlChyba(4060, "Cannot open database """ & db & """ requested by the login. The login failed.", 11)
        End Try
        mDbPrihlasenia = DbSql
    End Sub

    Private Function Otvor(pgDb As String) As NpgsqlConnection
        Dim csb As New NpgsqlConnectionStringBuilder With {
            .Host = Program.PgHost, .Port = Program.PgPort, .Username = mUzivatel, .Password = mHeslo,
            .Database = pgDb, .SearchPath = "public,tds,sys", .ApplicationName = "DbStandIn", .Timeout = 15, .IncludeErrorDetail = True, .Pooling = False}
        Dim c As New NpgsqlConnection(csb.ConnectionString)
        c.Open()
        Return c
    End Function

    ''' <summary>The PostgreSQL name of a SQL Server database (case-insensitive); Nothing when there is none.</summary>
    Public Function PgMeno(db As String) As String
        If db.ToLowerInvariant() = "master" Then Return "postgres"
        Using cmd As New NpgsqlCommand("SELECT datname FROM pg_database WHERE lower(datname) = lower(" & Preklad.Literal(db) & ") AND NOT datistemplate", Pg)
            Return TryCast(cmd.ExecuteScalar(), String)
        End Using
    End Function

    Private Sub PrepniDb(db As String)
        Dim pgDb = PgMeno(db)
        If pgDb Is Nothing Then Throw New SqlChyba(911, "Database '" & db & "' does not exist. Make sure that the name is entered correctly.")
        If pgDb <> Pg.Database Then
            Dim nove = Otvor(pgDb)
            Pg.Dispose()
            Pg = nove
        End If
        DbSql = If(pgDb = "postgres", "master", pgDb)
        mMena = Nothing
    End Sub

    ' sp_reset_connection: a pooled connection comes back as after the login
    Private Sub Obnov()
        If mVTransakcii Then Prikaz("ROLLBACK") : mVTransakcii = False
        If DbSql <> mDbPrihlasenia Then PrepniDb(mDbPrihlasenia)
    End Sub

    ' ---------------------------------------------------------------- poziadavky
    Private Sub Rpc(msg As Byte(), o As TdsOdpoved)
        Dim c As New TdsCitac(msg)
        c.PreskocHlavicky()
        Dim n = c.U16()
        Dim proc As String
        If n = &HFFFF Then
            Dim id = c.U16()
            ' Of the numbered system procedures only sp_executesql is recognized; any other
            ' number, such as sp_prepare's, is run as EXEC of a procedure named proc# plus the
            ' number, where SQL Server would run its own system procedure.
            proc = If(id = 10, "sp_executesql", "proc#" & id)
        Else
            proc = c.Ucs2(n)
        End If
        c.U16()
        Dim hodnoty As New List(Of Object)
        Dim mena As New List(Of String)
        Dim vystupne As New List(Of Integer)
        Try
            While Not c.Koniec()
                If c.D(c.Pos) = &H80 OrElse c.D(c.Pos) = &HFF Then Exit While
                mena.Add(c.BVarchar().ToLowerInvariant())
                If (c.U8() And 1) = 1 Then vystupne.Add(mena.Count - 1)
                hodnoty.Add(c.Hodnota())
            End While
        Catch ex As NotSupportedException
            o.Sprava(&HAA, 8016, 16, ex.Message) : o.Done(&HFE, 2, &HE0, 0) : Exit Sub
        End Try
        Dim uspech = True
        Dim meno = proc.ToLowerInvariant()
        If meno.StartsWith("dbo.") Then meno = meno.Substring(4)
        Dim p As New Dictionary(Of String, Object)
        If meno = "sp_executesql" AndAlso hodnoty.Count > 0 Then
            For k = 2 To hodnoty.Count - 1
                p(mena(k)) = hodnoty(k)
            Next
            uspech = Vykonaj(CStr(hodnoty(0)), p, o, True)
        Else
            uspech = Vykonaj("EXEC " & proc & " " & String.Join(", ", hodnoty.Select(Function(h) Preklad.HodnotaSql(h))), Nothing, o, True)
        End If
        o.U8(&H79) : o.U32(0)
        ' vystupne parametre (SqlClient sa nimi pyta na @@TRANCOUNT)
        For Each k In vystupne
            Dim h As Object = Nothing
            If Not p.TryGetValue(mena(k), h) Then h = hodnoty(k)
            o.U8(&HAC) : o.U16(k) : o.BVarchar(mena(k)) : o.U8(1) : o.U32(0) : o.U16(1)
            Select Case True
                Case TypeOf h Is String
                    Dim b = Encoding.Unicode.GetBytes(CStr(h))
                    o.U8(&HE7) : o.U16(8000) : o.Bytes(TdsOdpoved.Kolacia) : o.U16(b.Length) : o.Bytes(b)
                Case TypeOf h Is Long : o.U8(&H26) : o.U8(8) : o.U8(8) : o.U64(CLng(h))
                Case TypeOf h Is Decimal : o.U8(&H6C) : o.U8(17) : o.U8(38) : o.U8(4) : o.U8(17) : o.Bytes(Numeric(CDec(h), 4))
                Case TypeOf h Is Boolean : o.U8(&H68) : o.U8(1) : o.U8(1) : o.U8(If(CBool(h), 1, 0))
                Case h Is Nothing OrElse TypeOf h Is DBNull : o.U8(&H26) : o.U8(4) : o.U8(0)
                Case Else : o.U8(&H26) : o.U8(4) : o.U8(4) : o.U32(Convert.ToInt32(h))
            End Select
        Next
        o.Done(&HFE, If(uspech, 0, 2), &HE0, 0)
    End Sub

    Private Sub Transakcia(msg As Byte(), o As TdsOdpoved)
        Dim c As New TdsCitac(msg)
        c.PreskocHlavicky()
        Dim typ = c.U16()
        Try
            Select Case typ
                Case 5
                    c.U8()
                    Prikaz("BEGIN")
                    mVTransakcii = True
                    mTranId = Threading.Interlocked.Increment(sPocitadlo)
                    o.EnvChange(8, BitConverter.GetBytes(mTranId), {})
                Case 7
                    If mVTransakcii Then Prikaz("COMMIT")
                    mVTransakcii = False
                    o.EnvChange(9, {}, BitConverter.GetBytes(mTranId))
                Case 8
                    Dim meno = c.Ucs2(c.U8() \ 2)
                    If meno <> "" AndAlso mVTransakcii Then
                        Prikaz("ROLLBACK TO SAVEPOINT " & Preklad.MenoPg("sp_" & meno))
                    Else
                        If mVTransakcii Then Prikaz("ROLLBACK")
                        mVTransakcii = False
                        o.EnvChange(10, {}, BitConverter.GetBytes(mTranId))
                    End If
                Case 9
                    Prikaz("SAVEPOINT " & Preklad.MenoPg("sp_" & c.Ucs2(c.U8() \ 2)))
                Case Else
                    ' Only begin, commit, rollback and save requests are served; a request to
                    ' enlist in a distributed transaction, which SQL Server can handle, gets error
                    ' 8501 here.
                    Throw New SqlChyba(8501, "Distributed transactions are not supported by the stand-in.")
            End Select
            o.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Chyba(o, ex)
            o.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub Prikaz(sql As String)
        Using cmd As New NpgsqlCommand(sql, Pg)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs a batch; returns False when a statement failed (the rest of the batch is skipped, as a compile error does).</summary>
    Public Function Vykonaj(sql As String, p As Dictionary(Of String, Object), o As TdsOdpoved, vProc As Boolean) As Boolean
        Chyby.Clear()
        Dim done = If(vProc, &HFF, &HFD)
        Dim ok = True
        Try
            For Each pr In Preklad.Prikazy(sql)
                Preklad.DosadParametre(pr, p)
                VykonajPrikaz(pr, o, done, p)
            Next
        Catch ex As Exception
            Chyba(o, ex)
            o.Done(done, &H3, 0, 0)
            ok = False
        End Try
        If Not vProc Then o.Done(&HFD, If(ok, 0, 2), 0, 0)
        Return ok
    End Function

    Private Sub Chyba(o As TdsOdpoved, ex As Exception)
        ' A PostgreSQL error whose state is not listed below keeps number 50000 and the PostgreSQL
        ' text, so the client does not get the error number SQL Server would raise for the same
        ' fault.
        Dim cislo = 50000, trieda = 16, text = ex.Message
        Dim pe = TryCast(ex, PostgresException)
        If pe Is Nothing AndAlso TypeOf ex.InnerException Is PostgresException Then pe = CType(ex.InnerException, PostgresException)
        If TypeOf ex Is SqlChyba Then
            cislo = CType(ex, SqlChyba).Cislo : trieda = CType(ex, SqlChyba).Trieda
        ElseIf pe IsNot Nothing Then
            text = pe.MessageText
            Dim meno = Regex.Match(pe.MessageText, """([^""]+)""").Groups(1).Value
            If meno = "" Then meno = Regex.Match(pe.MessageText, "column (\S+) does not exist").Groups(1).Value.Split("."c).Last()
            ' meno tak, ako ho napisal prikaz
            Dim povodne = Regex.Match(mText, "(?<![\w@])" & Regex.Escape(meno) & "(?!\w)", RegexOptions.IgnoreCase)
            If meno <> "" AndAlso povodne.Success Then meno = povodne.Value
            Select Case pe.SqlState
                Case "42P01" : cislo = 208 : text = "Invalid object name '" & meno & "'."
                Case "42703"
                    cislo = 207 : text = "Invalid column name '" & meno & "'."
                Case "42883" : cislo = 402 : text = "The data types in the expression are incompatible: " & pe.MessageText
                Case "42601" : cislo = 102 : text = "Incorrect syntax: " & pe.MessageText
                Case "23505" : cislo = 2627 : text = "Violation of PRIMARY KEY or UNIQUE constraint '" & pe.ConstraintName & "'. Cannot insert duplicate key. " & pe.Detail
                Case "23502" : cislo = 515 : text = "Cannot insert the value NULL into column '" & pe.ColumnName & "', table '" & pe.TableName & "'; column does not allow nulls."
                Case "23503" : cislo = 547 : text = "The statement conflicted with the FOREIGN KEY constraint """ & pe.ConstraintName & """."
                Case "22007", "22008" : cislo = 241 : text = "Conversion failed when converting date and/or time from character string. " & pe.MessageText
                Case "22P02" : cislo = 245 : text = "Conversion failed: " & pe.MessageText
                Case "22003" : cislo = 8115 : text = "Arithmetic overflow error. " & pe.MessageText
                Case "22012" : cislo = 8134 : text = "Divide by zero error encountered."
                Case "22001" : cislo = 8152 : text = "String or binary data would be truncated."
                Case "40P01" : cislo = 1205 : trieda = 13 : text = "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction."
                Case "55P03" : cislo = 1222 : text = "Lock request time out period exceeded."
                Case "57014" : cislo = 3617 : trieda = 11 : text = "Operation cancelled by user."
                Case "42P04" : cislo = 1801 : text = "Database '" & meno & "' already exists. Choose a different database name."
                Case "42P07" : cislo = 2714 : text = "There is already an object named '" & meno & "' in the database."
                Case "42501" : cislo = 229 : text = "The permission was denied: " & pe.MessageText
            End Select
        End If
        Chyby.Add(cislo & ": " & text)
        If Program.Zaznam Then Console.Error.WriteLine("DbStandIn: error " & cislo & ": " & text & If(pe Is Nothing, " " & ex.ToString(), ""))
        o.Sprava(&HAA, cislo, trieda, text)
    End Sub

    Private Sub VykonajPrikaz(l As List(Of Token), o As TdsOdpoved, done As Integer, p As Dictionary(Of String, Object))
        Dim v = Preklad.Vyznamne(l)
        If v.Count = 0 Then Exit Sub
        Dim cely = String.Concat(l.Select(Function(t) t.Text))
        mText = cely
        If Program.Zaznam Then Console.Error.WriteLine("DbStandIn: " & cely.Trim())
        Dim p1 = v(0).U(), p2 = If(v.Count > 1, v(1).Meno().ToUpperInvariant(), "")
        For Each t In v
            ' @@TRANCOUNT becomes 1 inside a transaction and 0 outside, so nesting is not counted;
            ' in SQL Server each BEGIN TRANSACTION raises it by one.
            If t.Typ = TypTokenu.Premenna AndAlso t.Text.ToUpperInvariant() = "@@TRANCOUNT" Then t.Vystup = If(mVTransakcii, "1", "0")
        Next
        If p1 = "SET" AndAlso v.Count > 3 AndAlso v(1).Typ = TypTokenu.Premenna AndAlso v(2).JeSym("=") AndAlso p IsNot Nothing Then
            v(1).Vystup = "SELECT" : v(2).Vystup = ""
            v(0).Vystup = ""
            Using cmd As New NpgsqlCommand(Preklad.Dml(l, New List(Of String)), Pg)
                p(v(1).Text.ToLowerInvariant()) = Chranene(Function() cmd.ExecuteScalar())
            End Using
            o.Done(done, 1, 0, 0)
            Exit Sub
        End If
        Select Case p1
            ' These statements only get a DONE token and are not run. A SET option has no effect,
            ' PRINT sends no message and permissions stay unchanged, whereas SQL Server applies
            ' each of them.
            Case "SET", "PRINT", "GRANT", "DENY", "REVOKE"
                o.Done(done, 1, 0, 0)
            Case "USE"
                Dim stara = DbSql
                PrepniDb(v(1).Meno())
                o.EnvChangeText(1, DbSql, stara)
                o.Done(done, 1, 0, 0)
            Case "IF" : Ak(l, o, done)
            Case "EXEC", "EXECUTE" : Admin.Procedura(Me, v, o, done)
            Case "BACKUP" : Admin.Zaloha(Me, v, o, done)
            Case "RESTORE" : Admin.Obnova(Me, v, o, done)
            Case "CREATE", "ALTER", "DROP"
                If p2 = "TABLE" OrElse p2 = "INDEX" OrElse p2 = "UNIQUE" OrElse p2 = "CLUSTERED" OrElse p2 = "NONCLUSTERED" Then
                    If p1 = "DROP" Then
                        Vysledok(Preklad.Dml(l, New List(Of String)), o, done, Nothing, l)
                    Else
                        Dim stlpce As New List(Of String)
                        Dim sql = Preklad.Ddl(l, stlpce)
                        Vysledok(sql, o, done, Nothing, l)
                        If stlpce.Count > 0 Then
                            Prikaz("CREATE TABLE IF NOT EXISTS public.tds_names (lname text PRIMARY KEY, name text NOT NULL)")
                            Prikaz("INSERT INTO public.tds_names VALUES " & String.Join(", ", stlpce.Select(Function(s) "(" & Preklad.Literal(s.ToLowerInvariant()) & ", " & Preklad.Literal(s) & ")")) & " ON CONFLICT (lname) DO NOTHING")
                            mMena = Nothing
                        End If
                    End If
                Else
                    Admin.Sprava(Me, l, o, done)
                End If
            Case Else
                Dim m = Regex.Match(cely, "^\s*SELECT\s+SCOPE_IDENTITY\s*\(\s*\)\s*(AS\s+\S+\s*)?FROM\s+[\w\[\]\.]+(\s+WITH\s*\(\s*\w+\s*\))?\s*$", RegexOptions.IgnoreCase)
                If m.Success Then l = Preklad.Tokeny("SELECT SCOPE_IDENTITY() " & m.Groups(1).Value)
                Dim aliasy As New List(Of String)
                NacitajMena()
                Vysledok(Preklad.Dml(l, aliasy, Function(s) mDatumy.Contains(s.ToLowerInvariant())), o, done, aliasy, l)
        End Select
    End Sub

    ' IF [NOT] EXISTS (...) prikaz
    Private Sub Ak(l As List(Of Token), o As TdsOdpoved, done As Integer)
        Dim iIf = l.FindIndex(Function(t) t.Je("IF"))
        Dim zac = l.FindIndex(iIf, Function(t) t.JeSym("("))
        Dim zat = Preklad.Zatvorka(l, zac)
        Dim podm = l.GetRange(iIf + 1, zat - iIf)
        Dim sql = "SELECT CASE WHEN " & Preklad.Dml(podm, New List(Of String)) & " THEN 1 ELSE 0 END"
        Dim plati As Boolean
        Using cmd As New NpgsqlCommand(sql, Pg)
            plati = CInt(Chranene(Function() cmd.ExecuteScalar())) = 1
        End Using
        Dim telo = l.GetRange(zat + 1, l.Count - zat - 1)
        If plati AndAlso Preklad.Vyznamne(telo).Count > 0 Then
            VykonajPrikaz(telo, o, done, Nothing)
        Else
            o.Done(done, 1, 0, 0)
        End If
    End Sub

    ''' <summary>Runs f; inside a transaction a failed statement is rolled back alone (as SQL Server does), not the whole transaction.</summary>
    Public Function Chranene(f As Func(Of Object)) As Object
        If Not mVTransakcii Then Return f()
        Prikaz("SAVEPOINT tds_prikaz")
        Try
            Dim r = f()
            Prikaz("RELEASE SAVEPOINT tds_prikaz")
            Return r
        Catch
            Prikaz("ROLLBACK TO SAVEPOINT tds_prikaz")
            Throw
        End Try
    End Function

    ''' <summary>Runs PostgreSQL SQL and sends its result: metadata (also with no row), rows, DONE with the count.</summary>
    Public Sub Vysledok(sql As String, o As TdsOdpoved, done As Integer, aliasy As List(Of String), povodne As List(Of Token))
        NacitajMena()
        Using cmd As New NpgsqlCommand(sql, Pg)
            cmd.CommandTimeout = 0
            Dim strazca = Strazit(cmd)
            Try
                Chranene(Function()
                             Using r = cmd.ExecuteReader()
                                 Do
                                     If r.FieldCount > 0 Then
                                         Dim riadky As New List(Of Object())
                                         While r.Read()
                                             Dim a(r.FieldCount - 1) As Object
                                             For k = 0 To r.FieldCount - 1
                                                 Try
                                                     a(k) = r.GetValue(k)
                                                 Catch ex As InvalidCastException
                                                     a(k) = DBNull.Value
                                                 End Try
                                             Next
                                             riadky.Add(a)
                                         End While
                                         Dim b As New TdsOdpoved
                                         PosliRiadky(b, r, riadky, aliasy, povodne)
                                         o.Bytes(b.B.ToArray())
                                         o.Done(done, &H11, &HC1, riadky.Count)
                                     Else
                                         o.Done(done, If(r.RecordsAffected >= 0, &H11, 1), 0, Math.Max(0, r.RecordsAffected))
                                     End If
                                 Loop While r.NextResult()
                             End Using
                             Return Nothing
                         End Function)
            Finally
                strazca.Cancel()
            End Try
        End Using
    End Sub

    ' attention pocas behu prikazu: zrusit ho v PostgreSQL
    Private Function Strazit(cmd As NpgsqlCommand) As Threading.CancellationTokenSource
        Dim cts As New Threading.CancellationTokenSource
        If mKlient Is Nothing Then Return cts
        Dim t = cts.Token
        Threading.Tasks.Task.Run(Sub()
                                     While Not t.IsCancellationRequested
                                         Try
                                             If mKlient.Client.Poll(0, SelectMode.SelectRead) Then
                                                 If Program.Zaznam Then Console.Error.WriteLine("DbStandIn: attention, cancelling")
                                                 cmd.Cancel() : Exit While
                                             End If
                                         Catch ex As Exception
                                             If Program.Zaznam Then Console.Error.WriteLine("DbStandIn: cancel " & ex.Message)
                                             Exit While
                                         End Try
                                         Threading.Thread.Sleep(100)
                                     End While
                                 End Sub)
        Return cts
    End Function

    ' ---------------------------------------------------------------- vysledky
    Private Sub NacitajMena()
        If mMena IsNot Nothing Then Exit Sub
        mMena = New Dictionary(Of String, String)
        mDatumy = New HashSet(Of String)
        Using cmd As New NpgsqlCommand("SELECT lower(column_name) FROM information_schema.columns WHERE table_schema = 'public' GROUP BY 1 HAVING bool_and(data_type LIKE 'timestamp%')", Pg)
            Chranene(Function()
                         Using r = cmd.ExecuteReader()
                             While r.Read() : mDatumy.Add(r.GetString(0)) : End While
                         End Using
                         Return Nothing
                     End Function)
        End Using
        Try
            Using cmd As New NpgsqlCommand("SELECT lname, name FROM public.tds_names", Pg)
                Chranene(Function()
                             Using r = cmd.ExecuteReader()
                                 While r.Read() : mMena(r.GetString(0)) = r.GetString(1) : End While
                             End Using
                             Return Nothing
                         End Function)
            End Using
        Catch ex As PostgresException
        End Try
    End Sub

    Private Function MenoStlpca(pgMeno As String, aliasy As List(Of String), povodne As List(Of Token)) As String
        If aliasy IsNot Nothing Then
            Dim a = aliasy.FirstOrDefault(Function(x) String.Equals(x, pgMeno, StringComparison.OrdinalIgnoreCase))
            If a IsNot Nothing Then Return a
        End If
        Dim m As String = Nothing
        If mMena.TryGetValue(pgMeno, m) Then Return m
        If pgMeno = "?column?" Then Return ""
        If povodne IsNot Nothing Then
            Dim v = Preklad.Vyznamne(povodne)
            For k = 0 To v.Count - 1
                If (v(k).Typ = TypTokenu.Slovo OrElse v(k).Typ = TypTokenu.QSlovo) AndAlso String.Equals(v(k).Meno(), pgMeno, StringComparison.OrdinalIgnoreCase) Then
                    If k + 1 < v.Count AndAlso v(k + 1).JeSym("(") Then Return ""
                    Return v(k).Meno()
                End If
            Next
        End If
        Return pgMeno
    End Function

    Private Enum Druh
        Bit
        Cele
        Num
        Flt
        Datum
        Bin
        Text
    End Enum

    Private Sub PosliRiadky(o As TdsOdpoved, r As NpgsqlDataReader, riadky As List(Of Object()), aliasy As List(Of String), povodne As List(Of Token))
        Dim n = r.FieldCount
        Dim druhy(n - 1) As Druh, velkost(n - 1) As Integer, mierka(n - 1) As Integer, maxim(n - 1) As Boolean
        o.U8(&H81) : o.U16(n)
        For k = 0 To n - 1
            Dim ft = r.GetFieldType(k)
            Dim dn = r.GetDataTypeName(k)
            Select Case True
                Case ft Is GetType(Boolean) : druhy(k) = Druh.Bit
                Case ft Is GetType(Short) : druhy(k) = Druh.Cele : velkost(k) = 2
                Case ft Is GetType(Integer) : druhy(k) = Druh.Cele : velkost(k) = 4
                Case ft Is GetType(Long) : druhy(k) = Druh.Cele : velkost(k) = 8
                Case ft Is GetType(Byte) : druhy(k) = Druh.Cele : velkost(k) = 1
                Case ft Is GetType(Decimal)
                    druhy(k) = Druh.Num
                    Dim m = Regex.Match(dn, "\(\d+,\s*(\d+)\)")
                    If m.Success Then
                        mierka(k) = CInt(m.Groups(1).Value)
                    Else
                        For Each riadok In riadky
                            If TypeOf riadok(k) Is Decimal Then mierka(k) = Math.Max(mierka(k), (Decimal.GetBits(CDec(riadok(k)))(3) >> 16) And 255)
                        Next
                    End If
                Case ft Is GetType(Double) OrElse ft Is GetType(Single) : druhy(k) = Druh.Flt
                Case ft Is GetType(DateTime) OrElse ft Is GetType(DateTimeOffset) OrElse ft Is GetType(DateOnly) : druhy(k) = Druh.Datum
                Case ft Is GetType(Byte()) : druhy(k) = Druh.Bin
                Case Else : druhy(k) = Druh.Text
            End Select
            If druhy(k) = Druh.Text Then
                For Each riadok In riadky
                    If Not TypeOf riadok(k) Is DBNull Then
                        If Not TypeOf riadok(k) Is String Then riadok(k) = Convert.ToString(riadok(k), Globalization.CultureInfo.InvariantCulture)
                        If CStr(riadok(k)).Length > 4000 Then maxim(k) = True
                    End If
                Next
            ElseIf druhy(k) = Druh.Bin Then
                maxim(k) = riadky.Any(Function(x) TypeOf x(k) Is Byte() AndAlso CType(x(k), Byte()).Length > 8000)
            End If
            o.U32(0) : o.U16(1 Or 8)
            Select Case druhy(k)
                Case Druh.Bit : o.U8(&H68) : o.U8(1)
                Case Druh.Cele : o.U8(&H26) : o.U8(velkost(k))
                ' Every numeric column is described with precision 38, whatever the PostgreSQL
                ' column declares, while SQL Server reports the declared precision.
                Case Druh.Num : o.U8(&H6C) : o.U8(17) : o.U8(38) : o.U8(mierka(k))
                Case Druh.Flt : o.U8(&H6D) : o.U8(8)
                ' Timestamps and dates are all sent as datetime. A date column arrives with a
                ' midnight time, and finer times are rounded to datetime's steps, where SQL Server
                ' would send date and datetime2 with their own types.
                Case Druh.Datum : o.U8(&H6F) : o.U8(8)
                Case Druh.Bin : o.U8(&HA5) : o.U16(If(maxim(k), &HFFFF, 8000))
                ' Columns of any other PostgreSQL type go out as nvarchar(4000), or nvarchar(max)
                ' once a value is longer than 4000 characters, with one fixed collation, instead
                ' of the declared column type SQL Server would report.
                Case Druh.Text : o.U8(&HE7) : o.U16(If(maxim(k), &HFFFF, 8000)) : o.Bytes(TdsOdpoved.Kolacia)
            End Select
            o.BVarchar(MenoStlpca(r.GetName(k), aliasy, povodne))
        Next
        For Each riadok In riadky
            o.U8(&HD1)
            For k = 0 To n - 1
                Dim h = riadok(k)
                Dim nic = h Is Nothing OrElse TypeOf h Is DBNull
                Select Case druhy(k)
                    Case Druh.Bit
                        If nic Then o.U8(0) Else o.U8(1) : o.U8(If(CBool(h), 1, 0))
                    Case Druh.Cele
                        If nic Then
                            o.U8(0)
                        Else
                            o.U8(velkost(k))
                            o.Bytes(BitConverter.GetBytes(Convert.ToInt64(h)).Take(velkost(k)).ToArray())
                        End If
                    Case Druh.Num
                        If nic Then o.U8(0) Else o.U8(17) : o.Bytes(Numeric(CDec(h), mierka(k)))
                    Case Druh.Flt
                        If nic Then o.U8(0) Else o.U8(8) : o.Bytes(BitConverter.GetBytes(Convert.ToDouble(h)))
                    Case Druh.Datum
                        If nic Then
                            o.U8(0)
                        Else
                            Dim d As DateTime
                            If TypeOf h Is DateTimeOffset Then
                                d = CType(h, DateTimeOffset).LocalDateTime
                            ElseIf TypeOf h Is DateOnly Then
                                d = CType(h, DateOnly).ToDateTime(TimeOnly.MinValue)
                            Else
                                d = CDate(h)
                            End If
                            Dim dni = (d.Date - New DateTime(1900, 1, 1)).Days
                            Dim tiky = CLng(Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3))
                            If tiky >= 25920000 Then dni += 1 : tiky = 0
                            o.U8(8) : o.U32(dni) : o.U32(tiky)
                        End If
                    Case Else
                        Dim b As Byte() = Nothing
                        If Not nic Then b = If(druhy(k) = Druh.Bin, CType(h, Byte()), Encoding.Unicode.GetBytes(CStr(h)))
                        If maxim(k) Then
                            If b Is Nothing Then
                                o.U64(-1)
                            Else
                                o.U64(b.Length)
                                If b.Length > 0 Then o.U32(b.Length) : o.Bytes(b)
                                o.U32(0)
                            End If
                        ElseIf b Is Nothing Then
                            o.U16(&HFFFF)
                        Else
                            o.U16(b.Length) : o.Bytes(b)
                        End If
                End Select
            Next
        Next
    End Sub

    Private Shared Function Numeric(d As Decimal, mierka As Integer) As Byte()
        Dim bity = Decimal.GetBits(d)
        Dim s = (bity(3) >> 16) And 255
        Dim mant = New BigInteger(CUInt(bity(2))) << 64 Or New BigInteger(CUInt(bity(1))) << 32 Or New BigInteger(CUInt(bity(0)))
        If mierka >= s Then
            mant *= BigInteger.Pow(10, mierka - s)
        Else
            mant = BigInteger.Divide(mant + BigInteger.Pow(10, s - mierka) / 2, BigInteger.Pow(10, s - mierka))
        End If
        Dim b(16) As Byte
        b(0) = If(d < 0, CByte(0), CByte(1))
        Dim m = mant.ToByteArray()
        Array.Copy(m, 0, b, 1, Math.Min(16, m.Length))
        Return b
    End Function
End Class
