' Stand-in for SQL Server (stubs/README.md): translation of the T-SQL that the parts send into
' PostgreSQL 15 SQL. It covers what the code sends (../shared/notes/sql-dialect.md), nothing more.
Imports System.Text.RegularExpressions

''' <summary>
''' Translates T-SQL text into PostgreSQL SQL. Tokeny cuts the text into typed tokens, and each
''' token's Vystup starts as its own source text. Prikazy splits a batch into statements at GO
''' lines, at top-level semicolons and at the words in Zaciatky that start a statement. Dml or Ddl
''' then takes the significant tokens, rewrites their Vystup and Za in place (mostly through
''' Spolocne), and joins the whole list, whitespace included, with Text. Some results are then
''' rewritten again with a regex. DosadParametre has to run before Dml, because the LIKE handling
''' reads the Hodnota it sets.
''' </summary>
Public Enum TypTokenu
    Medzera
    Komentar
    Retazec
    Slovo
    QSlovo
    Cislo
    Premenna
    Symbol
End Enum

Public Class Token
    Public Typ As TypTokenu
    Public Text As String       ' ako prisiel
    Public Hodnota As String    ' retazec bez apostrofov, meno bez zatvoriek
    Public Vystup As String     ' co ide do PostgreSQL
    Public Za As String = ""    ' pripojene za token
    Public Hlbka As Integer

    Public Function U() As String
        Return If(Typ = TypTokenu.Slovo, Text.ToUpperInvariant(), "")
    End Function
    Public Function Je(ParamArray slova As String()) As Boolean
        Return Typ = TypTokenu.Slovo AndAlso slova.Contains(Text.ToUpperInvariant())
    End Function
    Public Function JeSym(s As String) As Boolean
        Return Typ = TypTokenu.Symbol AndAlso Text = s
    End Function
    Public Function Meno() As String
        Return If(Typ = TypTokenu.QSlovo, Hodnota, Text)
    End Function
End Class

Public Class Preklad
    ' slova, pred ktorymi sa zacina novy prikaz davky (T-SQL nevyzaduje ;)
    Private Shared ReadOnly Zaciatky As String() = {"CREATE", "ALTER", "DROP", "INSERT", "DELETE", "UPDATE", "USE", "BACKUP",
        "RESTORE", "IF", "EXEC", "EXECUTE", "GRANT", "SET", "PRINT", "TRUNCATE"}
    Private Shared ReadOnly Hinty As String() = {"NOLOCK", "UPDLOCK", "READPAST", "ROWLOCK", "HOLDLOCK", "NOWAIT", "TABLOCK",
        "TABLOCKX", "PAGLOCK", "XLOCK", "READUNCOMMITTED", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE", "INDEX"}

    Public Shared Function Tokeny(sql As String) As List(Of Token)
        Dim l As New List(Of Token)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim t As New Token
            Dim z = i
            If Char.IsWhiteSpace(c) Then
                While i < n AndAlso Char.IsWhiteSpace(sql(i)) : i += 1 : End While
                t.Typ = TypTokenu.Medzera
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf(0) : i += 1 : End While
                t.Typ = TypTokenu.Komentar
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim k = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(k < 0, n, k + 2)
                t.Typ = TypTokenu.Komentar
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                        i += 1 : Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                t.Typ = TypTokenu.Retazec : t.Hodnota = sb.ToString()
            ElseIf c = "["c OrElse c = """"c Then
                Dim koniec = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = koniec Then
                        If i + 1 < n AndAlso sql(i + 1) = koniec Then sb.Append(koniec) : i += 2 : Continue While
                        i += 1 : Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                t.Typ = TypTokenu.QSlovo : t.Hodnota = sb.ToString()
            ElseIf c = "@"c Then
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c) : i += 1 : End While
                t.Typ = TypTokenu.Premenna
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "$"c OrElse sql(i) = "#"c) : i += 1 : End While
                t.Typ = TypTokenu.Slovo
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                t.Typ = TypTokenu.Cislo
            Else
                Dim dva = If(i + 1 < n, sql.Substring(i, 2), "")
                i += If(dva = "<>" OrElse dva = "<=" OrElse dva = ">=" OrElse dva = "!=" OrElse dva = "::" OrElse dva = "||", 2, 1)
                t.Typ = TypTokenu.Symbol
            End If
            t.Text = sql.Substring(z, i - z)
            t.Vystup = If(t.Typ = TypTokenu.Retazec, Literal(t.Hodnota), t.Text)
            l.Add(t)
        End While
        Return l
    End Function

    Public Shared Function Literal(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Public Shared Function Vyznamne(l As List(Of Token)) As List(Of Token)
        Return l.Where(Function(t) t.Typ <> TypTokenu.Medzera AndAlso t.Typ <> TypTokenu.Komentar).ToList()
    End Function

    Public Shared Function Text(l As IEnumerable(Of Token)) As String
        Dim sb As New StringBuilder
        For Each t In l
            sb.Append(t.Vystup).Append(t.Za)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Splits a batch into its statements: GO lines, ';' and the first word of a statement.</summary>
    Public Shared Function Prikazy(sql As String) As List(Of List(Of Token))
        Dim vysledok As New List(Of List(Of Token))
        For Each davka In Regex.Split(sql, "^\s*GO\s*;?\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            Dim akt As New List(Of Token)
            Dim hlbka = 0
            Dim prvy As Token = Nothing, pred As Token = Nothing
            Dim ifTelo = False    ' za podmienkou IF ide jeho prikaz
            Dim hodnoty = False   ' INSERT uz ma VALUES
            For Each t In Tokeny(davka)
                Dim vyz = t.Typ <> TypTokenu.Medzera AndAlso t.Typ <> TypTokenu.Komentar
                If vyz AndAlso hlbka = 0 Then
                    If t.JeSym(";") Then
                        If prvy IsNot Nothing Then vysledok.Add(akt)
                        akt = New List(Of Token) : prvy = Nothing : pred = Nothing : ifTelo = False : hodnoty = False
                        Continue For
                    End If
                    If prvy IsNot Nothing AndAlso t.Je("VALUES") Then hodnoty = True
                    ' INSERT ... VALUES (...) SELECT ..., UPDATE/DELETE ... SELECT: SELECT zacina novy prikaz
                    If prvy IsNot Nothing AndAlso t.Je("SELECT") AndAlso ((prvy.Je("INSERT") AndAlso hodnoty) OrElse prvy.Je("UPDATE", "DELETE")) Then
                        vysledok.Add(akt)
                        akt = New List(Of Token) : prvy = Nothing : hodnoty = False
                    End If
                    If prvy IsNot Nothing AndAlso t.Je(Zaciatky) AndAlso Not ifTelo Then
                        Dim pu = pred.U()
                        Dim deli = pu <> "ON" AndAlso pu <> "FOR" AndAlso pu <> "OR" AndAlso Not pred.JeSym(",")
                        If prvy.Je("GRANT", "REVOKE", "DENY") Then deli = False
                        If prvy.Je("UPDATE") AndAlso t.Je("SET") Then deli = False
                        If prvy.Je("ALTER") AndAlso t.Je("ALTER", "DROP") Then deli = False
                        If deli Then
                            vysledok.Add(akt)
                            akt = New List(Of Token) : prvy = Nothing : hodnoty = False
                        End If
                    End If
                    ifTelo = False
                    If prvy Is Nothing Then prvy = t
                End If
                If vyz Then
                    If t.JeSym("(") Then hlbka += 1
                    If t.JeSym(")") Then
                        hlbka = Math.Max(0, hlbka - 1)
                        If hlbka = 0 AndAlso prvy IsNot Nothing AndAlso prvy.Je("IF") AndAlso akt.Where(Function(x) x.JeSym("(")).Count() = akt.Where(Function(x) x.JeSym(")")).Count() + 1 Then ifTelo = True
                    End If
                    pred = t
                End If
                akt.Add(t)
            Next
            If prvy IsNot Nothing Then vysledok.Add(akt)
        Next
        Return vysledok
    End Function

    ''' <summary>Puts the parameter values in place of their @names (as literals PostgreSQL types from the context).</summary>
    Public Shared Sub DosadParametre(l As List(Of Token), p As Dictionary(Of String, Object))
        If p Is Nothing OrElse p.Count = 0 Then Exit Sub
        For Each t In l
            Dim v As Object = Nothing
            If t.Typ = TypTokenu.Premenna AndAlso p.TryGetValue(t.Text.ToLowerInvariant(), v) Then
                t.Vystup = HodnotaSql(v)
                If TypeOf v Is String Then t.Hodnota = CStr(v) ' vzor LIKE s [abc] (Spolocne)
            End If
        Next
    End Sub

    Public Shared Function HodnotaSql(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        Select Case True
            Case TypeOf v Is String : Return Literal(CStr(v))
            Case TypeOf v Is Boolean : Return If(CBool(v), "'1'", "'0'")
            Case TypeOf v Is DateTime : Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture) & "'"
            Case TypeOf v Is Byte() : Return "'\x" & Convert.ToHexString(CType(v, Byte())) & "'"
            Case TypeOf v Is Decimal : Return CDec(v).ToString(Globalization.CultureInfo.InvariantCulture)
            Case TypeOf v Is Double
                Dim d = CDbl(v)
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return "'" & d.ToString(Globalization.CultureInfo.InvariantCulture) & "'::float8"
                Return d.ToString("R", Globalization.CultureInfo.InvariantCulture) & "::float8"
            Case TypeOf v Is TimeSpan : Return "'" & CType(v, TimeSpan).ToString() & "'"
            Case Else : Return "'" & Convert.ToString(v, Globalization.CultureInfo.InvariantCulture) & "'"
        End Select
    End Function

    ''' <summary>T-SQL type name to a PostgreSQL one; forTable gives citext for strings (case-insensitive as SQL Server).</summary>
    Public Shared Function Typ(meno As String, forTable As Boolean) As String
        Select Case meno.ToLowerInvariant()
            Case "nvarchar", "varchar", "nchar", "char", "ntext", "text", "sysname", "xml"
                ' In SQL Server, char and nchar pad their values with spaces to the declared
                ' length. Here they become varchar or citext, which keep no padding.
                Return If(forTable, "tds.citext", If(meno.ToLowerInvariant().EndsWith("char"), "varchar", "text"))
            ' In SQL Server, datetime2 keeps up to seven fractional digits and datetime rounds to
            ' steps of about 3 ms. Here all three types become timestamp(3), which keeps any whole
            ' millisecond and drops finer digits.
            Case "datetime", "smalldatetime", "datetime2" : Return "timestamp(3)"
            Case "bit" : Return "boolean"
            ' SQL Server tinyint holds only 0 to 255. The smallint used here also accepts negative
            ' and larger values without an error.
            Case "tinyint" : Return "smallint"
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            Case "float" : Return "double precision"
            ' In SQL Server, a timestamp or rowversion column is filled automatically on every
            ' insert and update. A bytea column gets no value on its own.
            Case "varbinary", "binary", "image", "timestamp", "rowversion" : Return "bytea"
            Case "uniqueidentifier" : Return "uuid"
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>Index of the token closing the parenthesis opened at i (in a list of significant tokens).</summary>
    Public Shared Function Zatvorka(v As List(Of Token), i As Integer) As Integer
        Dim h = 0
        For k = i To v.Count - 1
            If v(k).JeSym("(") Then h += 1
            If v(k).JeSym(")") Then
                h -= 1
                If h = 0 Then Return k
            End If
        Next
        Return v.Count - 1
    End Function

    Private Shared Sub Vymaz(v As List(Of Token), od As Integer, po As Integer)
        For k = od To po
            v(k).Vystup = "" : v(k).Za = ""
        Next
    End Sub

    ''' <summary>The common rewriting of names, functions and literals; aliases gets the names the result must carry.</summary>
    Public Shared Sub Spolocne(v As List(Of Token), aliasy As List(Of String))
        For i = 0 To v.Count - 1
            Dim t = v(i)
            Dim nasl = If(i + 1 < v.Count, v(i + 1), Nothing)
            ' databaza.dbo.x, dbo.x, databaza..x -> x
            If (t.Typ = TypTokenu.Slovo OrElse t.Typ = TypTokenu.QSlovo) AndAlso nasl IsNot Nothing AndAlso nasl.JeSym(".") Then
                If t.Meno().ToUpperInvariant() = "DBO" Then
                    t.Vystup = "" : nasl.Vystup = ""
                    If i >= 2 AndAlso v(i - 1).JeSym(".") AndAlso (v(i - 2).Typ = TypTokenu.Slovo OrElse v(i - 2).Typ = TypTokenu.QSlovo) Then v(i - 1).Vystup = "" : v(i - 2).Vystup = ""
                    Continue For
                ElseIf i + 2 < v.Count AndAlso v(i + 2).JeSym(".") Then
                    t.Vystup = "" : nasl.Vystup = "" : v(i + 2).Vystup = ""
                    Continue For
                End If
            End If
            ' SQL Server porovnava retazce bez koncovych medzier: stlpec = 'abc  ' -> rtrim(stlpec) = 'abc'
            If (t.Typ = TypTokenu.Retazec OrElse t.Typ = TypTokenu.Premenna) AndAlso t.Vystup.EndsWith(" '") AndAlso i >= 3 AndAlso (v(i - 1).JeSym("=") OrElse v(i - 1).JeSym("<>")) Then
                Dim k = i - 2
                While k >= 3 AndAlso v(k - 1).JeSym(".") : k -= 2 : End While
                If (v(i - 2).Typ = TypTokenu.Slovo OrElse v(i - 2).Typ = TypTokenu.QSlovo) AndAlso (v(k - 1).Je("WHERE", "AND", "OR", "ON", "NOT", "WHEN", "HAVING") OrElse v(k - 1).JeSym("(")) Then
                    t.Vystup = t.Vystup.Substring(0, t.Vystup.Length - 1).TrimEnd(" "c) & "'"
                    v(k).Vystup = "rtrim(" & v(k).Vystup : v(i - 2).Vystup &= ")::tds.citext"
                End If
            End If
            Select Case t.Typ
                Case TypTokenu.QSlovo
                    t.Vystup = MenoPg(t.Hodnota)
                Case TypTokenu.Premenna
                    Select Case t.Text.ToUpperInvariant()
                        Case "@@VERSION" : t.Vystup = "tds.tds_version()"
                        Case "@@IDENTITY" : t.Vystup = "tds.scope_identity()"
                        Case "@@SPID" : t.Vystup = "pg_backend_pid()"
                        ' In SQL Server, @@ROWCOUNT is the number of rows the last statement
                        ' affected. Here it is always the constant 0.
                        Case "@@ROWCOUNT" : t.Vystup = "0"
                    End Select
                Case TypTokenu.Slovo
                    Dim u = t.U()
                    If nasl IsNot Nothing AndAlso nasl.JeSym("(") Then
                        Select Case u
                            Case "ISNULL" : t.Vystup = "coalesce"
                            Case "DATEPART", "DATEADD", "DATEDIFF"
                                If i + 2 < v.Count AndAlso v(i + 2).Typ = TypTokenu.Slovo Then v(i + 2).Vystup = Literal(v(i + 2).Text.ToLowerInvariant())
                            Case "COUNT"
                                Dim k = Zatvorka(v, i + 1)
                                v(k).Za &= "::int"
                            Case "CONVERT" : Konvertuj(v, i)
                        End Select
                    End If
                    If u = "AS" AndAlso nasl IsNot Nothing Then
                        If nasl.Typ = TypTokenu.Slovo OrElse nasl.Typ = TypTokenu.QSlovo OrElse nasl.Typ = TypTokenu.Retazec Then
                            Dim pg = If(nasl.Typ = TypTokenu.Slovo, Typ(nasl.Text, False), Nothing)
                            If pg IsNot Nothing AndAlso i >= 2 Then
                                nasl.Vystup = pg
                                If pg = "bytea" OrElse pg.Contains("(") OrElse pg = "text" Then
                                    If i + 2 < v.Count AndAlso v(i + 2).JeSym("(") Then Vymaz(v, i + 2, Zatvorka(v, i + 2))
                                End If
                            Else
                                aliasy.Add(If(nasl.Typ = TypTokenu.Slovo, nasl.Text, nasl.Hodnota))
                                If nasl.Typ = TypTokenu.Retazec Then nasl.Vystup = MenoPg(nasl.Hodnota)
                            End If
                        End If
                    End If
                    If u = "LIKE" Then
                        ' porovnanie bez ohladu na velkost pismen ako v SQL Serveri; [abc] ako SIMILAR TO
                        t.Vystup = "ILIKE"
                        If nasl IsNot Nothing AndAlso (nasl.Typ = TypTokenu.Retazec OrElse nasl.Typ = TypTokenu.Premenna) AndAlso If(nasl.Hodnota, "").Contains("[") Then
                            t.Vystup = "SIMILAR TO"
                            nasl.Vystup = Literal(Regex.Replace(nasl.Hodnota, "[|*+?{}()\\]", "\$0"))
                        End If
                    End If
                    If u = "SUM" AndAlso nasl IsNot Nothing AndAlso nasl.JeSym("(") Then t.Vystup = "tds.sum"
                    If u = "AVG" AndAlso nasl IsNot Nothing AndAlso nasl.JeSym("(") Then t.Vystup = "tds.avg"
            End Select
        Next
    End Sub

    ''' <summary>A T-SQL name in brackets or quotes: a plain name goes unquoted (case-insensitive as in SQL Server).</summary>
    Public Shared Function MenoPg(meno As String) As String
        If Regex.IsMatch(meno, "^[A-Za-z_][A-Za-z0-9_]*$") AndAlso Not {"user", "order", "group", "primary", "table", "column", "desc", "end", "default", "check", "do"}.Contains(meno.ToLowerInvariant()) Then Return meno
        Return """" & meno.ToLowerInvariant().Replace("""", """""") & """"
    End Function

    ' CONVERT(typ, vyraz[, styl]) -> to_char(vyraz, format) alebo CAST(vyraz AS typ)
    Private Shared Sub Konvertuj(v As List(Of Token), i As Integer)
        Dim otv = i + 1, zat = Zatvorka(v, otv)
        Dim ciarky As New List(Of Integer)
        Dim h = 0
        For k = otv + 1 To zat - 1
            If v(k).JeSym("(") Then h += 1
            If v(k).JeSym(")") Then h -= 1
            If h = 0 AndAlso v(k).JeSym(",") Then ciarky.Add(k)
        Next
        If ciarky.Count = 0 Then Exit Sub
        Dim typT = v(otv + 1).Text
        Dim pg = If(Typ(typT, False), typT)
        If v(otv + 2).JeSym("(") AndAlso Not pg.Contains("(") AndAlso pg <> "text" AndAlso pg <> "bytea" Then pg &= Text(v.GetRange(otv + 2, Zatvorka(v, otv + 2) - otv - 1))
        Vymaz(v, otv + 1, ciarky(0))
        Dim styl = If(ciarky.Count > 1, Text(v.GetRange(ciarky(1) + 1, zat - ciarky(1) - 1)).Trim(), "")
        Dim format As String = Nothing
        Select Case styl
            Case "112" : format = "YYYYMMDD"
            Case "104" : format = "DD.MM.YYYY"
            Case "103" : format = "DD/MM/YYYY"
            Case "108" : format = "HH24:MI:SS"
            Case "120" : format = "YYYY-MM-DD HH24:MI:SS"
        End Select
        If ciarky.Count > 1 Then Vymaz(v, ciarky(1), zat - 1)
        If format IsNot Nothing AndAlso (pg.StartsWith("varchar") OrElse pg = "text" OrElse pg.StartsWith("char")) Then
            v(i).Vystup = "to_char"
            v(zat).Vystup = ", " & Literal(format) & ")"
            If format = "YYYYMMDD" Then v(zat).Vystup &= "::text"
        Else
            v(i).Vystup = "CAST"
            v(zat).Vystup = " AS " & pg & ")"
        End If
    End Sub

    ''' <summary>Translates a SELECT/INSERT/UPDATE/DELETE statement.</summary>
    Public Shared Function Dml(l As List(Of Token), aliasy As List(Of String), Optional jeDatum As Func(Of String, Boolean) = Nothing) As String
        Dim v = Vyznamne(l)
        Dim hlbka = 0
        For Each t In v
            If t.JeSym(")") Then hlbka -= 1
            t.Hlbka = hlbka
            If t.JeSym("(") Then hlbka += 1
        Next
        Spolocne(v, aliasy)
        ' DELETE t WHERE ...: v T-SQL je FROM nepovinne
        If v.Count > 1 AndAlso v(0).Je("DELETE") AndAlso Not v.Any(Function(t) t.Hlbka = 0 AndAlso t.Je("FROM")) Then v(0).Vystup = "DELETE FROM"
        ' '' alebo samotny cas porovnane so stlpcom datetime alebo don zapisane je v SQL Serveri 1900-01-01
        If jeDatum IsNot Nothing Then
            Dim porovnanie = {"=", "<>", "<", ">", "<=", ">=", "!="}
            For i = 0 To v.Count - 1
                If Datum1900(v(i).Vystup) Is Nothing Then Continue For
                Dim st As Token = Nothing
                If i >= 2 AndAlso v(i - 1).Typ = TypTokenu.Symbol AndAlso porovnanie.Contains(v(i - 1).Text) Then
                    st = v(i - 2)
                ElseIf i + 2 < v.Count AndAlso v(i + 1).Typ = TypTokenu.Symbol AndAlso porovnanie.Contains(v(i + 1).Text) Then
                    st = v(i + 2)
                    If i + 4 < v.Count AndAlso v(i + 3).JeSym(".") Then st = v(i + 4)
                End If
                If st IsNot Nothing AndAlso (st.Typ = TypTokenu.Slovo OrElse st.Typ = TypTokenu.QSlovo) AndAlso jeDatum(st.Meno()) Then v(i).Vystup = Datum1900(v(i).Vystup)
            Next
            ' INSERT INTO t (stlpce) VALUES (hodnoty): podla poradia
            Dim iStl = v.FindIndex(Function(t) t.JeSym("("))
            Dim iVal = v.FindIndex(Function(t) t.Je("VALUES"))
            If v.Count > 0 AndAlso v(0).Je("INSERT") AndAlso iStl > 0 AndAlso iVal > iStl AndAlso iVal + 1 < v.Count AndAlso v(iVal + 1).JeSym("(") Then
                Dim stlpce = v.GetRange(iStl + 1, Zatvorka(v, iStl) - iStl - 1).Where(Function(t) Not t.JeSym(",")).ToList()
                Dim k = 0, h = 0, zac = iVal + 2
                For j = iVal + 2 To Zatvorka(v, iVal + 1)
                    If v(j).JeSym("(") Then h += 1
                    If v(j).JeSym(")") Then h -= 1
                    If h < 0 OrElse (h = 0 AndAlso v(j).JeSym(",")) Then
                        If j - zac = 1 AndAlso Datum1900(v(zac).Vystup) IsNot Nothing AndAlso k < stlpce.Count AndAlso jeDatum(stlpce(k).Meno()) Then v(zac).Vystup = Datum1900(v(zac).Vystup)
                        k += 1 : zac = j + 1
                    End If
                Next
            End If
        End If
        Dim zamokPocet = False
        For i = 0 To v.Count - 1
            If Not v(i).Je("SELECT") Then Continue For
            Dim d = v(i).Hlbka
            Dim koniec = v.Count - 1
            For k = i + 1 To v.Count - 1
                If v(k).Hlbka < d Then koniec = k - 1 : Exit For
            Next
            Dim z = i + 1
            If z <= koniec AndAlso v(z).Je("DISTINCT", "ALL") Then z += 1
            Dim limit As String = Nothing
            If z <= koniec AndAlso v(z).Je("TOP") Then
                If v(z + 1).JeSym("(") Then
                    Dim k = Zatvorka(v, z + 1)
                    limit = Text(v.GetRange(z + 2, k - z - 2))
                    Vymaz(v, z, k) : z = k + 1
                Else
                    limit = v(z + 1).Text
                    Vymaz(v, z, z + 1) : z += 2
                End If
            End If
            ' zoznam stlpcov: alias = vyraz
            Dim odKde = koniec + 1
            For k = z To koniec
                If v(k).Hlbka = d AndAlso v(k).Je("FROM") Then odKde = k : Exit For
            Next
            Dim zac = z
            For k = z To odKde
                If k = odKde OrElse (v(k).Hlbka = d AndAlso v(k).JeSym(",")) Then
                    If k - zac >= 3 AndAlso v(zac + 1).JeSym("=") AndAlso (v(zac).Typ = TypTokenu.Slovo OrElse v(zac).Typ = TypTokenu.QSlovo OrElse v(zac).Typ = TypTokenu.Retazec) Then
                        Dim meno = If(v(zac).Typ = TypTokenu.Slovo, v(zac).Text, v(zac).Hodnota)
                        aliasy.Add(meno)
                        v(zac).Vystup = "" : v(zac + 1).Vystup = ""
                        v(k - 1).Za &= " AS " & MenoPg(meno)
                    End If
                    zac = k + 1
                End If
            Next
            ' table hints: WITH (NOLOCK) vynechat, UPDLOCK -> FOR UPDATE, READPAST -> SKIP LOCKED
            Dim zamok = "", pocet = False
            For k = i + 1 To koniec
                If v(k).Hlbka = d AndAlso v(k).Je("COUNT") AndAlso k < odKde Then pocet = True
                If v(k).Je("WITH") AndAlso k + 2 <= koniec AndAlso v(k + 1).JeSym("(") AndAlso v(k + 2).Je(Hinty) Then
                    Dim kz = Zatvorka(v, k + 1)
                    Dim h = v.GetRange(k + 2, kz - k - 2).Select(Function(x) x.U()).ToList()
                    If h.Contains("UPDLOCK") OrElse h.Contains("XLOCK") Then zamok = " FOR UPDATE" & If(h.Contains("READPAST"), " SKIP LOCKED", "")
                    ' Dropping the hint list loses SQL Server's NOLOCK dirty reads, which
                    ' PostgreSQL never does. It also drops hints such as HOLDLOCK or TABLOCK. A
                    ' lock clause is added only for UPDLOCK or XLOCK.
                    Vymaz(v, k, kz)
                End If
            Next
            If zamok <> "" AndAlso pocet Then zamokPocet = True : zamok = ""
            ' NULL je v SQL Serveri najmensia hodnota
            For k = odKde To koniec - 1
                If v(k).Hlbka = d AndAlso v(k).Je("ORDER") AndAlso v(k + 1).Je("BY") Then
                    For j = k + 2 To koniec
                        If j = koniec OrElse (v(j + 1).Hlbka = d AndAlso v(j + 1).JeSym(",")) Then
                            v(j).Za &= If(v(j).Je("DESC"), " NULLS LAST", " NULLS FIRST")
                        End If
                    Next
                    Exit For
                End If
            Next
            If limit IsNot Nothing Then v(koniec).Za &= " LIMIT " & limit
            v(koniec).Za &= zamok
        Next
        Dim s = Text(l)
        If zamokPocet Then
            Dim m = Regex.Match(s, "^\s*SELECT\s+(count\s*\(\s*\*\s*\)(::int)?)\s+FROM\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' This rewrite always adds SKIP LOCKED, even when READPAST was not given. SQL Server
            ' would wait for the locked rows instead of skipping them.
            If m.Success Then s = "SELECT count(*)::int FROM (SELECT 1 FROM " & m.Groups(3).Value & " FOR UPDATE SKIP LOCKED) tds_s"
        End If
        ' DELETE d FROM t d LEFT JOIN ... -> DELETE FROM t d WHERE d.ctid IN (SELECT d.ctid FROM ...)
        Dim md = Regex.Match(s, "^\s*DELETE\s+(\w+)\s+FROM\s+(\w+)\s+(\w+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If md.Success AndAlso String.Equals(md.Groups(1).Value, md.Groups(3).Value, StringComparison.OrdinalIgnoreCase) Then
            Dim a = md.Groups(3).Value
            s = "DELETE FROM " & md.Groups(2).Value & " " & a & " WHERE " & a & ".ctid IN (SELECT " & a & ".ctid FROM " & md.Groups(2).Value & " " & a & " " & md.Groups(4).Value & ")"
        End If
        Return s
    End Function

    ''' <summary>A literal that SQL Server takes into datetime as a time on 1900-01-01 ('' or a time alone, '6:55', '06:55:00.000'); else Nothing.</summary>
    Public Shared Function Datum1900(literal As String) As String
        If literal = "''" Then Return "'19000101'"
        Dim m = Regex.Match(literal, "^'(\d{1,2}:\d{2}(:\d{2}(\.\d{1,3})?)?)'$")
        Return If(m.Success, "'1900-01-01 " & m.Groups(1).Value & "'", Nothing)
    End Function

    ''' <summary>Translates CREATE TABLE / ALTER TABLE / CREATE INDEX; stlpce gets the column names as written.</summary>
    Public Shared Function Ddl(l As List(Of Token), stlpce As List(Of String)) As String
        Dim v = Vyznamne(l)
        Dim aliasy As New List(Of String)
        Spolocne(v, aliasy)
        Dim hlbka = 0
        Dim jeTabulka = v.Count > 2 AndAlso v(0).Je("CREATE") AndAlso v(1).Je("TABLE")
        Dim jeAlter = v.Count > 3 AndAlso v(0).Je("ALTER") AndAlso v(1).Je("TABLE")
        Dim zacPrvku = True
        Dim kluc = False
        For i = 0 To v.Count - 1
            Dim t = v(i)
            If t.JeSym("(") Then hlbka += 1 : zacPrvku = (hlbka = 1 AndAlso jeTabulka) : Continue For
            If t.JeSym(")") Then hlbka -= 1 : If hlbka = 0 Then kluc = False
            If t.JeSym(",") AndAlso ((hlbka = 1 AndAlso jeTabulka) OrElse (hlbka = 0 AndAlso jeAlter)) Then
                zacPrvku = True
                If jeAlter Then t.Za = " ADD"
                Continue For
            End If
            If jeAlter AndAlso hlbka = 0 AndAlso t.Je("ADD") Then zacPrvku = True : Continue For
            Dim u = t.U()
            If zacPrvku AndAlso (t.Typ = TypTokenu.Slovo OrElse t.Typ = TypTokenu.QSlovo) Then
                zacPrvku = False
                If Not t.Je("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
                    stlpce.Add(t.Meno())
                    ' typ stlpca
                    If i + 1 < v.Count Then
                        Dim ty = v(i + 1)
                        Dim pg = Typ(ty.Meno(), True)
                        If pg IsNot Nothing Then
                            ty.Vystup = pg
                            If i + 2 < v.Count AndAlso v(i + 2).JeSym("(") Then
                                ' A length or precision after a mapped type is dropped, except
                                ' after money. So a varchar(10) column accepts longer strings,
                                ' which SQL Server rejects. A float(24), which SQL Server stores
                                ' as a four-byte real, becomes double precision here.
                                If pg <> "numeric(19,4)" Then Vymaz(v, i + 2, Zatvorka(v, i + 2))
                            End If
                        ElseIf ty.Typ = TypTokenu.QSlovo Then
                            ty.Vystup = ty.Hodnota
                        End If
                    End If
                End If
                Continue For
            End If
            Select Case u
                Case "IDENTITY"
                    Dim start = "1", krok = "1"
                    If i + 1 < v.Count AndAlso v(i + 1).JeSym("(") Then
                        Dim k = Zatvorka(v, i + 1)
                        Dim cisla = v.GetRange(i + 2, k - i - 2).Where(Function(x) x.Typ = TypTokenu.Cislo).ToList()
                        If cisla.Count = 2 Then start = cisla(0).Text : krok = cisla(1).Text
                        Vymaz(v, i + 1, k)
                    End If
                    ' BY DEFAULT accepts explicit values in the identity column. SQL Server
                    ' rejects them unless IDENTITY_INSERT is on.
                    t.Vystup = "GENERATED BY DEFAULT AS IDENTITY (START WITH " & start & " INCREMENT BY " & krok & ")"
                Case "CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "TEXTIMAGE_ON" : t.Vystup = ""
                Case "PRIMARY", "UNIQUE" : kluc = True
                Case "ASC", "DESC" : If kluc Then t.Vystup = ""
                ' Dropping COLLATE loses a case-sensitive collation that SQL Server would honour.
                ' String columns in tables become citext either way.
                Case "COLLATE" : t.Vystup = "" : If i + 1 < v.Count Then v(i + 1).Vystup = ""
                Case "ON"
                    If i + 1 < v.Count AndAlso v(i + 1).Meno().ToUpperInvariant() = "PRIMARY" Then t.Vystup = "" : v(i + 1).Vystup = ""
                Case "WITH"
                    If i + 1 < v.Count AndAlso v(i + 1).JeSym("(") Then Vymaz(v, i, Zatvorka(v, i + 1))
                    ' In SQL Server, WITH NOCHECK adds a constraint without checking existing
                    ' rows. Once the words are removed, PostgreSQL checks the existing rows when
                    ' the constraint is added.
                    If i + 1 < v.Count AndAlso v(i + 1).Je("CHECK", "NOCHECK") Then t.Vystup = "" : v(i + 1).Vystup = ""
                Case "NOT"
                    If i + 2 < v.Count AndAlso v(i + 1).Je("FOR") AndAlso v(i + 2).Je("REPLICATION") Then Vymaz(v, i, i + 2)
            End Select
            If t.Typ = TypTokenu.QSlovo AndAlso t.Hodnota.ToUpperInvariant() = "PRIMARY" AndAlso i > 0 AndAlso v(i - 1).Vystup = "" Then t.Vystup = ""
        Next
        Dim s = Text(l)
        ' ALTER TABLE t ADD CONSTRAINT x DEFAULT (v) FOR c
        Dim m = Regex.Match(s, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+CONSTRAINT\s+\S+\s+DEFAULT\s+(.*)\s+FOR\s+(\S+)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then
            stlpce.Clear()
            s = "ALTER TABLE " & m.Groups(1).Value & " ALTER COLUMN " & m.Groups(3).Value & " SET DEFAULT " & m.Groups(2).Value
        ElseIf jeAlter AndAlso Regex.IsMatch(s, "^\s*ALTER\s+TABLE\s+\S+\s+ADD\s+(CONSTRAINT|PRIMARY|FOREIGN|UNIQUE|CHECK)", RegexOptions.IgnoreCase) Then
            stlpce.Clear()
        End If
        ' CREATE INDEX meno ON t: mena indexov su v PostgreSQL spolocne pre schemu
        Dim mi = Regex.Match(s, "^(\s*CREATE\s+(?:UNIQUE\s+)?\s*INDEX\s+)(\w+)(\s+ON\s+)(\w+)", RegexOptions.IgnoreCase)
        If mi.Success Then
            stlpce.Clear()
            s = mi.Groups(1).Value & mi.Groups(4).Value & "_" & mi.Groups(2).Value & mi.Groups(3).Value & mi.Groups(4).Value & s.Substring(mi.Length)
        End If
        Return s
    End Function
End Class
