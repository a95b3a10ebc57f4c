' Stand-in for SQL Server (stubs/README.md): the administration that 002_DBBR and the schema script
' send - databases, logins and users, system procedures, BACKUP and RESTORE (pg_dump / pg_restore files).
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Public Module Admin
    Private Function Lit(s As String) As String
        Return Preklad.Literal(s)
    End Function

    Private Function Rola(meno As String) As String
        Return """" & meno.ToLowerInvariant().Replace("""", """""") & """"
    End Function

    Private Function Db(meno As String) As String
        Return """" & meno.Replace("""", """""") & """"
    End Function

    Private Sub Pg(r As Relacia, sql As String)
        Using cmd As New NpgsqlCommand(sql, r.Pg)
            r.Chranene(Function() cmd.ExecuteNonQuery())
        End Using
    End Sub

    Private Function Hodnota(r As Relacia, sql As String) As Object
        Using cmd As New NpgsqlCommand(sql, r.Pg)
            Return r.Chranene(Function() cmd.ExecuteScalar())
        End Using
    End Function

    Private Function JeRola(r As Relacia, meno As String) As Boolean
        Return Hodnota(r, "SELECT count(*) FROM pg_roles WHERE rolname = " & Lit(meno.ToLowerInvariant())) > 0
    End Function

    ' prava db_owner v aktualnej databaze
    Private Sub Vlastnik(r As Relacia, meno As String)
        Dim ro = Rola(meno)
        Pg(r, "GRANT CONNECT, CREATE, TEMPORARY ON DATABASE " & Db(r.Pg.Database) & " TO " & ro & "; GRANT ALL ON SCHEMA public TO " & ro &
           "; GRANT ALL ON ALL TABLES IN SCHEMA public TO " & ro & "; GRANT ALL ON ALL SEQUENCES IN SCHEMA public TO " & ro)
    End Sub

    ''' <summary>EXEC of a system procedure (also an RPC by procedure name).</summary>
    Public Sub Procedura(r As Relacia, v As List(Of Token), o As TdsOdpoved, done As Integer)
        Dim k = 1
        Dim meno = v(k).Meno()
        While k + 2 < v.Count AndAlso v(k + 1).JeSym(".")
            k += 2
            If Not v(k).JeSym(".") Then meno = v(k).Meno() Else k -= 1
        End While
        Dim arg As New List(Of String)
        Dim akt As String = Nothing
        For j = k + 1 To v.Count - 1
            Dim t = v(j)
            If t.JeSym(",") Then arg.Add(akt) : akt = Nothing : Continue For
            If t.Typ = TypTokenu.Premenna AndAlso j + 1 < v.Count AndAlso v(j + 1).JeSym("=") Then j += 1 : Continue For
            If t.Typ = TypTokenu.Retazec Then akt = t.Hodnota
            If t.Typ = TypTokenu.Cislo Then akt = t.Text
            If t.Typ = TypTokenu.Slovo AndAlso Not t.Je("NULL") Then akt = t.Text
        Next
        If k + 1 < v.Count Then arg.Add(akt)
        Dim a = Function(i As Integer) If(i < arg.Count, arg(i), Nothing)
        Select Case meno.ToLowerInvariant()
            Case "sp_databases"
                r.Vysledok("SELECT tds.sqlname(datname)::text AS DATABASE_NAME, (pg_database_size(datname) / 1024)::int AS DATABASE_SIZE, NULL::text AS REMARKS FROM pg_database WHERE NOT datistemplate ORDER BY 1",
                           o, done, New List(Of String) From {"DATABASE_NAME", "DATABASE_SIZE", "REMARKS"}, Nothing)
                Exit Sub
            Case "sp_addlogin"
                If JeRola(r, a(0)) Then Throw New SqlChyba(15025, "The server principal '" & a(0) & "' already exists.")
                Pg(r, "CREATE ROLE " & Rola(a(0)) & " LOGIN PASSWORD " & Lit(If(a(1), "")))
            Case "sp_droplogin"
                Pg(r, "DROP ROLE IF EXISTS " & Rola(a(0)))
            Case "sp_adduser", "sp_grantdbaccess"
                Pg(r, "GRANT CONNECT ON DATABASE " & Db(r.Pg.Database) & " TO " & Rola(a(0)))
                If a(2) IsNot Nothing AndAlso a(2).ToLowerInvariant() = "db_owner" Then Vlastnik(r, a(0))
            Case "sp_addrolemember"
                Select Case If(a(0), "").ToLowerInvariant()
                    ' In this stub, db_datawriter and db_ddladmin get the same full rights as
                    ' db_owner, while in SQL Server db_datawriter only lets a user insert, update
                    ' and delete rows.
                    Case "db_owner", "db_datawriter", "db_ddladmin" : Vlastnik(r, a(1))
                    Case "db_datareader" : Pg(r, "GRANT SELECT ON ALL TABLES IN SCHEMA public TO " & Rola(a(1)))
                End Select
            Case "sp_revokedbaccess", "sp_dropuser"
                ' Here these procedures only revoke table and sequence rights and leave the role
                ' and its connect right in place, unlike SQL Server, which removes the database
                ' user.
                If JeRola(r, a(0)) Then Pg(r, "REVOKE ALL ON ALL TABLES IN SCHEMA public FROM " & Rola(a(0)) & "; REVOKE ALL ON ALL SEQUENCES IN SCHEMA public FROM " & Rola(a(0)))
            Case "sp_password"
                Pg(r, "ALTER ROLE " & Rola(a(2)) & " PASSWORD " & Lit(If(a(1), "")))
            Case "sp_executesql"
                Dim ok = r.Vykonaj(a(0), Nothing, o, True)
                If Not ok Then Throw New SqlChyba(50000, String.Join("; ", r.Chyby))
                Exit Sub
            ' Any system procedure not listed here raises error 2812, although SQL Server provides
            ' many more.
            Case Else
                Throw New SqlChyba(2812, "Could not find stored procedure '" & meno & "'.")
        End Select
        o.Done(done, 1, 0, 0)
    End Sub

    ''' <summary>CREATE/DROP DATABASE, LOGIN and USER, ALTER AUTHORIZATION/LOGIN; other DDL goes on translated.</summary>
    Public Sub Sprava(r As Relacia, l As List(Of Token), o As TdsOdpoved, done As Integer)
        Dim v = Preklad.Vyznamne(l)
        Dim p1 = v(0).U(), p2 = v(1).Meno().ToUpperInvariant()
        Dim meno = If(v.Count > 2, v(2).Meno(), "")
        Select Case p1 & " " & p2
            Case "CREATE DATABASE"
                If r.PgMeno(meno) IsNot Nothing Then Throw New SqlChyba(1801, "Database '" & meno & "' already exists. Choose a different database name.")
                Pg(r, "CREATE DATABASE " & Db(meno) & " TEMPLATE template1")
            Case "DROP DATABASE"
                Dim pgm = r.PgMeno(meno)
                If pgm Is Nothing Then Throw New SqlChyba(3701, "Cannot drop the database '" & meno & "', because it does not exist or you do not have permission.")
                NpgsqlConnection.ClearAllPools()
                Pg(r, "DROP DATABASE " & Db(pgm) & " WITH (FORCE)")
            Case "CREATE LOGIN"
                If JeRola(r, meno) Then Throw New SqlChyba(15025, "The server principal '" & meno & "' already exists.")
                Dim heslo = v.SkipWhile(Function(t) Not t.Je("PASSWORD")).FirstOrDefault(Function(t) t.Typ = TypTokenu.Retazec)
                Pg(r, "CREATE ROLE " & Rola(meno) & " LOGIN PASSWORD " & Lit(If(heslo?.Hodnota, "")))
            Case "ALTER LOGIN"
                Dim heslo = v.SkipWhile(Function(t) Not t.Je("PASSWORD")).FirstOrDefault(Function(t) t.Typ = TypTokenu.Retazec)
                If heslo IsNot Nothing Then Pg(r, "ALTER ROLE " & Rola(meno) & " PASSWORD " & Lit(heslo.Hodnota))
            Case "DROP LOGIN"
                Pg(r, "DROP ROLE IF EXISTS " & Rola(meno))
            Case "CREATE USER"
                Dim login = v.SkipWhile(Function(t) Not t.Je("LOGIN")).Skip(1).FirstOrDefault()
                Pg(r, "GRANT CONNECT ON DATABASE " & Db(r.Pg.Database) & " TO " & Rola(If(login?.Meno(), meno)))
            Case "DROP USER"
                If JeRola(r, meno) Then Pg(r, "REVOKE ALL ON ALL TABLES IN SCHEMA public FROM " & Rola(meno))
            ' These statements do nothing in this stub and only report completion, while SQL
            ' Server changes owners, database options or schemas.
            Case "ALTER AUTHORIZATION", "ALTER DATABASE", "ALTER SCHEMA", "CREATE SCHEMA"
                ' schemy dbo a vlastnici: PostgreSQL ich tu nepotrebuje
            Case Else
                r.Vysledok(Preklad.Dml(l, New List(Of String)), o, done, Nothing, Nothing)
                Exit Sub
        End Select
        o.Done(done, 1, 0, 0)
    End Sub

    ' ---------------------------------------------------------------- BACKUP / RESTORE
    Private Function Nastroj(meno As String) As String
        Dim p = "/usr/lib/postgresql/15/bin/" & meno
        Return If(File.Exists(p), p, meno)
    End Function

    ''' <summary>A path of the parts (C:\x\y.bak or /x/y.bak) on this machine.</summary>
    Public Function Cesta(s As String) As String
        s = s.Replace("\"c, "/"c)
        If Regex.IsMatch(s, "^[A-Za-z]:") Then s = s.Substring(2)
        Return s
    End Function

    Private Function Spusti(r As Relacia, prog As String, argumenty As String(), ByRef vystup As String) As Boolean
        Dim psi As New ProcessStartInfo(Nastroj(prog)) With {.RedirectStandardOutput = True, .RedirectStandardError = True, .UseShellExecute = False}
        For Each a In {"-h", Program.PgHost, "-p", Program.PgPort.ToString(), "-U", r.PgUzivatel}.Concat(argumenty)
            psi.ArgumentList.Add(a)
        Next
        psi.Environment("PGPASSWORD") = r.PgHeslo
        Using p = Process.Start(psi)
            Dim chyba = p.StandardError.ReadToEndAsync()
            vystup = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then vystup = chyba.Result : Return False
        End Using
        Return True
    End Function

    Private Function Subor(v As List(Of Token)) As String
        Dim i = v.FindIndex(Function(t) t.Je("DISK"))
        Dim t2 = v.Skip(i + 1).FirstOrDefault(Function(t) t.Typ = TypTokenu.Retazec)
        If i < 0 OrElse t2 Is Nothing Then Throw New SqlChyba(3013, "BACKUP/RESTORE needs TO/FROM DISK = 'file' in the stand-in.")
        Return Cesta(t2.Hodnota)
    End Function

    Public Sub Zaloha(r As Relacia, v As List(Of Token), o As TdsOdpoved, done As Integer)
        ' Anything other than BACKUP DATABASE, such as BACKUP LOG, only reports completion here
        ' and writes no file, unlike SQL Server.
        If Not v(1).Je("DATABASE") Then o.Done(done, 1, 0, 0) : Exit Sub
        Dim meno = v(2).Meno()
        Dim pgm = r.PgMeno(meno)
        If pgm Is Nothing Then Throw New SqlChyba(911, "Database '" & meno & "' does not exist. Make sure that the name is entered correctly.")
        Dim f = Subor(v)
        If Path.GetDirectoryName(f) <> "" Then Directory.CreateDirectory(Path.GetDirectoryName(f))
        Dim vystup As String = Nothing
        If Not Spusti(r, "pg_dump", {"-Fc", "-n", "public", "--no-owner", "-f", f, pgm}, vystup) Then
            Throw New SqlChyba(3013, "BACKUP DATABASE is terminating abnormally. " & vystup)
        End If
        o.Sprava(&HAB, 3014, 0, "BACKUP DATABASE successfully processed (" & New FileInfo(f).Length & " bytes).")
        o.Done(done, 1, 0, 0)
    End Sub

    Public Sub Obnova(r As Relacia, v As List(Of Token), o As TdsOdpoved, done As Integer)
        Dim f = Subor(v)
        Dim zoznam As String = Nothing
        If Not File.Exists(f) OrElse Not Spusti(r, "pg_restore", {"-l", f}, zoznam) Then
            Throw New SqlChyba(3013, "RESTORE is terminating abnormally. Cannot open backup device '" & f & "'. " & zoznam)
        End If
        Dim dbZalohy = Regex.Match(zoznam, "dbname:\s*(\S+)").Groups(1).Value
        Dim kedy = Regex.Match(zoznam, "Archive created at (\S+ \S+)").Groups(1).Value
        Select Case v(1).U()
            Case "VERIFYONLY"
                ' The set is reported as valid once pg_restore can list the file, without the
                ' fuller check SQL Server makes of the backup set.
                o.Sprava(&HAB, 3262, 0, "The backup set on file 1 is valid.")
            Case "FILELISTONLY"
                ' Two fixed rows with Size 0 are returned, whereas SQL Server lists the files and
                ' sizes recorded in the backup.
                r.Vysledok("SELECT * FROM (VALUES (" & Lit(dbZalohy) & ", " & Lit(f & ".mdf") & ", 'D', 'PRIMARY', 0::numeric(20,0), 1::bigint), (" &
                           Lit(dbZalohy & "_log") & ", " & Lit(f & "_log.ldf") & ", 'L', NULL, 0::numeric(20,0), 2::bigint)) AS t(LogicalName, PhysicalName, Type, FileGroupName, Size, FileId)",
                           o, done, New List(Of String) From {"LogicalName", "PhysicalName", "Type", "FileGroupName", "Size", "FileId"}, Nothing)
                Exit Sub
            Case "HEADERONLY"
                ' Only seven header columns are returned, far fewer than SQL Server's RESTORE
                ' HEADERONLY gives.
                r.Vysledok("SELECT " & Lit(dbZalohy) & "::text AS BackupName, 1 AS BackupType, 1 AS Position, 'localhost'::text AS ServerName, " & Lit(dbZalohy) &
                           "::text AS DatabaseName, " & If(kedy = "", "NULL::timestamp", Lit(kedy) & "::timestamp") & " AS BackupStartDate, " &
                           If(kedy = "", "NULL::timestamp", Lit(kedy) & "::timestamp") & " AS BackupFinishDate",
                           o, done, New List(Of String) From {"BackupName", "BackupType", "Position", "ServerName", "DatabaseName", "BackupStartDate", "BackupFinishDate"}, Nothing)
                Exit Sub
            Case "DATABASE"
                Dim ciel = v(2).Meno()
                Dim pgm = If(r.PgMeno(ciel), ciel)
                If pgm = r.Pg.Database Then Throw New SqlChyba(3101, "Exclusive access could not be obtained because the database is in use.")
                NpgsqlConnection.ClearAllPools()
                Pg(r, "DROP DATABASE IF EXISTS " & Db(pgm) & " WITH (FORCE)")
                Pg(r, "CREATE DATABASE " & Db(pgm) & " TEMPLATE template1")
                ' schema public uz v novej databaze je
                Dim zoznamSubor = Path.GetTempFileName()
                File.WriteAllLines(zoznamSubor, zoznam.Split(vbLf(0)).Where(Function(x) Not x.Contains(" SCHEMA - public ")))
                Dim vystup As String = Nothing
                Dim ok = Spusti(r, "pg_restore", {"--no-owner", "-L", zoznamSubor, "-d", pgm, f}, vystup)
                File.Delete(zoznamSubor)
                If Not ok Then
                    Throw New SqlChyba(3013, "RESTORE DATABASE is terminating abnormally. " & vystup)
                End If
                o.Sprava(&HAB, 3014, 0, "RESTORE DATABASE successfully processed.")
            Case Else
                Throw New SqlChyba(3013, "RESTORE " & v(1).Text & " is not supported by the stand-in.")
        End Select
        o.Done(done, 1, 0, 0)
    End Sub
End Module
