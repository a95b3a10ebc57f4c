' Shared state and helpers for the rest of the program: the DB connection, the settings object,
' the two dictionary datasets and the brushes, plus routines that pack version numbers, load
' dictionaries from embedded XML, look up dsZamestnanec rows, build employee-list filters from the
' logged-in user's access rights, work out a full-day duration and format dates for SQL. Each
' lookup follows one path through ZamestnanecOp or VstupOp: set TableName, call Init with
' DBConnection, set or pass the filter, call LoadData, then read cisDataTable or Data. The
' instance methods read DBConnection and Nastavenia, so both must be assigned before any of them
' is called.
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.DateTime
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO.Path
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Xml

Partial Public Class CGlobalLibrary
    Public DBConnection As CDBConnection
    Public Nastavenia As CNastavenia
    Public VerziaLibrary As String
    Public VerziaLibraryX As Integer
    Public dsSlovnik As DataSet
    Public dsSlovnikMsg As DataSet
    Public Const CommTimeOut As Integer = 20
    ''' <summary>
    ''' A date in yyyyMMdd form that OnlyTimeDB puts in front of a time value.
    ''' </summary>
    Public Const NullDatum As String = "18991230"
    Const cKY1b As String = "<KEY_PART_B>"
    Const cKY1a As String = "<KEY_PART_A>"
    Const cKY1c As String = "<KEY_PART_C>"
    ''' <summary>
    ''' Key handed to Crypto by CodeDecodePwdZam.
    ''' </summary>
    Const cKYP As String = "#akA*Ba-vbnS!1He"
    ''' <summary>
    ''' Key handed to Crypto by CodeDecodePwdMail.
    ''' </summary>
    Const cKYEM As String = "tjHFo5vP#s@Qt2q7"
    'Const cKYEL As String = "<EL_PASSWORD_KEY>"   'deklarovane v CGlobalLibrary.PrekladAPomocne.vb
    Public gBrushPritomny As Brush
    ''' <summary>
    ''' These fields are declared without As, so they are typed Object; only gBrushPritomny is typed
    ''' as Brush.
    ''' </summary>
    Public gBrushNepritomny
    Public gBrushSN
    Public gBrushSvi
    Public gBrushDochZleStriedanie
    Public gBrushUpozornenie
    Public gBrushDochNeznamePrer
    Public gBrushBezKalendara
    Public gBrushKorekciaDoby
    Public gBrushKorekciaDobyAut, gBrushKorekciaDobyAutNulFond, gBrushKorekciaDobyAutStdDobaKal
    Public gBrushNadcasBlack, gBrushNadcasGray 'sobota nedela
    Public gBrushNedela

    ''' <summary>
    ''' Builds a new vertical gradient over bounds on each call, running from the first colour at
    ''' the top to the second at the bottom. The caller owns the returned brush and its disposal.
    ''' </summary>
    Public Function gBrushSNSvi(ByVal bounds As Rectangle) As Brush
        Return New LinearGradientBrush(bounds, Color.FromArgb(255, 255, 120), Color.FromArgb(250, 170, 170), LinearGradientMode.Vertical)
    End Function

    ''' <summary>
    ''' Packs a "r.vv.pp" string into one number, weighting the parts by 10000, 100 and 1. For
    ''' example, "3.12.05" gives 5 + 1200 + 30000 = 31205. A string with fewer than three
    ''' dot-separated parts, or with a non-numeric part, throws.
    ''' </summary>
    Public Function VerziaAPVLong(ByVal verExe As String) As Long
        'v tvare r.vv.pp
        Dim d() As String
        Dim vl As Long

        d = Split(verExe, ".")
        vl = d(2)
        vl = vl + 100 * d(1)
        vl = vl + 10000 * d(0)

        VerziaAPVLong = vl
    End Function

    ''' <summary>
    ''' Reverses VerziaAPVLong for five- and six-digit values. A five-digit value gets a leading
    ''' space so that Mid always reads three two-character groups; Trim then drops that space. For
    ''' example, 31205 becomes " 31205", which gives " 3", "12" and "05", so the result is
    ''' "3.12.05". A value of any other length comes back as plain digits.
    ''' </summary>
    Public Function VerziaAPVLongToString(ByVal ver As Long) As String
        Dim vs As String
        Dim vstr As String

        vstr = CStr(ver)
        If Len(vstr) = 5 Or Len(vstr) = 6 Then

            If Len(vstr) = 5 Then
                vstr = " " + vstr
            End If
            vs = Trim(Mid(vstr, 1, 2) + "." + Mid(vstr, 3, 2) + "." + Mid(vstr, 5, 2))

        Else
            vs = CStr(ver)
        End If

        VerziaAPVLongToString = vs

    End Function

    Public Function NacitajVerziuAPVzDB() As Long
        Dim nc As Long
        Dim verStr As String

        nc = 0

        ' verStr starts as Nothing. If the parameter is missing or not numeric, IsNumeric fails
        ' and the function returns 0.
        ReadDBParam("VerziaAPV", verStr, False, False)

        If IsNumeric(verStr) Then
            nc = verStr
        End If

        NacitajVerziuAPVzDB = nc
    End Function
    ''' <summary>
    ''' Returns True whatever WriteDBParam does. The value is stored under the same parameter name
    ''' that NacitajVerziuAPVzDB reads.
    ''' </summary>
    Public Function ZapisVerziuAPVdoDB(ByVal verExeLong As String) As Boolean
        WriteDBParam("VerziaAPV", verExeLong)
        ZapisVerziuAPVdoDB = True
    End Function

    ''' <summary>
    ''' A setting of "0" selects the ACE 12.0 provider with the first row read as headers. Any other
    ''' value selects the Jet 4.0 / Excel 8.0 string. The file path is inserted as given.
    ''' </summary>
    Public Function GetExcelImportProviderConnString(ByVal subor As String) As String
        If Nastavenia.ExcelImportProvider = "0" Then
            GetExcelImportProviderConnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & subor & ";Extended Properties=""Excel 12.0;HDR=YES"""
        Else
            GetExcelImportProviderConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & subor & ";Extended Properties=Excel 8.0"
        End If
    End Function

    Public Sub NacitajSlovnik()

        ' Clearing the field first makes the check below pass every time, so each call reloads the
        ' dictionary from the embedded resource.
        dsSlovnik = Nothing
        If dsSlovnik Is Nothing Then
            dsSlovnik = New DataSet
            ' If the resource name is not found in the assembly, the stream is Nothing and ReadXml
            ' throws.
            dsSlovnik.ReadXml(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("CalriTro.Slovnik.xml"), XmlReadMode.ReadSchema)

        End If
    End Sub

    Public Sub NacitajSlovnikMsg()

        ' Works like NacitajSlovnik: the field is cleared, then reloaded from its own embedded
        ' resource on every call.
        dsSlovnikMsg = Nothing
        If dsSlovnikMsg Is Nothing Then
            dsSlovnikMsg = New DataSet
            dsSlovnikMsg.ReadXml(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("CalriTro.SlovnikMsg.xml"), XmlReadMode.ReadSchema)

        End If
    End Sub

    ''' <summary>
    ''' Looks up the first dsZamestnanec row whose OsCislo matches, with single quotes doubled for
    ''' the SQL literal. No match and any exception both leave Zamestnanec as Nothing, so a caller
    ''' cannot tell a failed query from a missing person.
    ''' </summary>
    Public Sub NacitajZam(ByVal OsCislo As String, ByRef Zamestnanec As Zamestnanec)
        Dim oZam As New Zamestnanec
        Dim zamOp As New ZamestnanecOp

        zamOp.TableName = "dsZamestnanec WITH (nolock)"

        Try
            zamOp.Init(DBConnection, False, "", "", False)

            zamOp.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"

            zamOp.LoadData()
            If zamOp.cisDataTable.Rows.Count > 0 Then
                Zamestnanec = CType(zamOp.CreateCisObj(zamOp.cisDataTable.Rows(0)), Zamestnanec)
            Else
                Zamestnanec = Nothing
            End If

        Catch Cex As CDSException
            Zamestnanec = Nothing

        Catch ex As Exception
            Zamestnanec = Nothing

        End Try


        zamOp = Nothing

        Exit Sub

    End Sub

    Public Sub NacitajZamKarta(ByVal CisloKartyZam As String, ByRef Zamestnanec As Zamestnanec, ByVal UseCisloKarty2 As String)
        Dim oZam As New Zamestnanec
        Dim zamOp As New ZamestnanecOp

        zamOp.TableName = "dsZamestnanec WITH (nolock)"

        Try
            zamOp.Init(DBConnection, False, "", "", False)

            ' A value of exactly "1" searches the CisloKarty2 column; any other value, including
            ' "", searches CisloKartyZam.
            If UseCisloKarty2 = "1" Then
                zamOp.WhereString = "CisloKarty2='" & Replace(CisloKartyZam, "'", "''") & "'"
            Else
                zamOp.WhereString = "CisloKartyZam='" & Replace(CisloKartyZam, "'", "''") & "'"
            End If

            zamOp.LoadData()
            If zamOp.cisDataTable.Rows.Count > 0 Then
                Zamestnanec = CType(zamOp.CreateCisObj(zamOp.cisDataTable.Rows(0)), Zamestnanec)
            Else
                Zamestnanec = Nothing
            End If

        Catch Cex As CDSException
            Zamestnanec = Nothing

        Catch ex As Exception
            Zamestnanec = Nothing

        End Try


        zamOp = Nothing

        Exit Sub

    End Sub

    ''' <summary>
    ''' Nothing and DBNull become 0. Any other value goes through implicit conversion to Decimal,
    ''' which throws for text that is not numeric.
    ''' </summary>
    Public Shared Function ConvertNothing2Dec(ByVal o) As Decimal
        If o Is Nothing Then
            ConvertNothing2Dec = 0
        ElseIf o Is DBNull.Value Then
            ConvertNothing2Dec = 0
        Else
            ConvertNothing2Dec = o
        End If
    End Function

    ''' <summary>
    ''' When Code is True the text is encrypted with cKYP; when it is False the text is decrypted
    ''' with the same key. Values must therefore be stored and read back through this same function.
    ''' </summary>
    Public Shared Function CodeDecodePwdZam(ByVal Code As Boolean, ByVal pawd As String) As String

        Dim se As Crypto
        se = New Crypto(cKYP)

        If Code Then
            Dim strToEncrypt As String = pawd
            Dim strEncrypted As String = se.StringEncrypt(strToEncrypt)
            CodeDecodePwdZam = strEncrypted
        Else
            ' Decrypt string
            Dim strToDecrypt As String = pawd
            Dim strDecrypted As String = se.StringDecrypt(strToDecrypt)
            CodeDecodePwdZam = strDecrypted
        End If
    End Function

    ''' <summary>
    ''' Works the same way as CodeDecodePwdZam but uses cKYEM. Values encrypted by one of the two
    ''' functions are not decrypted with the other's key.
    ''' </summary>
    Public Shared Function CodeDecodePwdMail(ByVal Code As Boolean, ByVal pawd As String) As String

        Dim se As Crypto
        se = New Crypto(cKYEM)

        If Code Then
            Dim strToEncrypt As String = pawd
            Dim strEncrypted As String = se.StringEncrypt(strToEncrypt)
            CodeDecodePwdMail = strEncrypted
        Else
            ' Decrypt string
            Dim strToDecrypt As String = pawd
            Dim strDecrypted As String = se.StringDecrypt(strToDecrypt)
            CodeDecodePwdMail = strDecrypted
        End If
    End Function
    ''' <summary>
    ''' Returns a yyyyMMdd string; for example, month 3 and day 5 produce "...0305". Years before
    ''' 1900, including the DateTime default of year 1, return "". Callers that put this into a
    ''' WHERE clause then get an empty literal.
    ''' </summary>
    Public Shared Function MakeSQLDateFormat(ByVal d As DateTime) As String
        If CDate(d).Year < 1900 Then
            Return ""
        Else
            Return CStr(Format(CDate(d).Year, "0000")) + CStr(Format(CDate(d).Month, "00")) + CStr(Format(CDate(d).Day, "00"))
        End If
    End Function

    ''' <summary>
    ''' Fills aZam through ZamestnanecOp.Data, ordered by surname and then first name. On failure it
    ''' returns False with Err set, and aZam stays the empty list created at the start.
    ''' </summary>
    Public Function NacitanieZamestnancov(ByRef aZam As ArrayList, ByRef Err As String, ByVal PrvePismenoPriez As String,
                                          ByVal oscislo As String, ByVal KodOrg As String, ByVal KodSku As String, ByVal KodPracCinn As String,
                                          ByVal ObdOd As DateTime, ByVal ObdDo As DateTime, Optional ByVal basesql As String = "") As Boolean
        Dim zOp As New ZamestnanecOp
        Dim WhereStr As String
        Dim OrderStr As String

        aZam = New ArrayList
        Err = ""
        WhereStr = ""

        ' Access right "4" adds no restriction, and so does any value not listed here. For "1" to
        ' "3", PrPZoznam "1" uses the access-list filter. Otherwise, PPVedOS "0" limits rows to
        ' the user's own KodSkup, and any other PPVedOS value limits them to KodOrg values
        ' starting with the user's OrgClen.
        Select Case Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "4" 'pristup vobec
            Case "1", "2", "3" 'citanie aj hlasky, citanie ale upraveva iba zamestnancov na vykon prav, admin
                If Nastavenia.PrPZoznam = "1" Then
                    WhereStr = WherePrePristupKZamestnancom("dsZamestnanec")
                ElseIf Nastavenia.PPVedOS = "0" Then
                    WhereStr = "KodSkup = '" & Nastavenia.NastaveniaPrihlasZam.KodSkup & "'"
                Else
                    WhereStr = "KodOrg like '" & Nastavenia.NastaveniaPrihlasZam.OrgClen & "%'"
                End If
        End Select

        ' An exact OsCislo takes the place of the period or active-only filter, so a single person
        ' is found even if inactive.
        If oscislo <> "" Then
            If WhereStr <> "" Then
                WhereStr = WhereStr & " AND dsZamestnanec.OsCislo = '" & Replace(oscislo, "'", "''") & "'"
            Else
                WhereStr = WhereStr & " dsZamestnanec.OsCislo = '" & Replace(oscislo, "'", "''") & "'"
            End If
        Else
            ' Comparing to Nothing compares to the DateTime default, so only an unset ObdOd falls
            ' through to the AktivnyAN = 1 filter.
            If ObdOd <> Nothing Then
                'platne od-do
                Dim whereAktZamStr As String

                whereAktZamStr = WhereAktivnyAZobrazovanyZam(ObdOd, ObdDo, "dsZamestnanec")

                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND "
                End If
                WhereStr = WhereStr & whereAktZamStr
            Else
                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND dsZamestnanec.AktivnyAN = 1"
                Else
                    WhereStr = " dsZamestnanec.AktivnyAN = 1"
                End If
            End If
        End If

        If PrvePismenoPriez <> "" Then
            ' The initial is normalised by VyhBezDiakritiky1Pismeno before it is used as a LIKE
            ' prefix.
            PrvePismenoPriez = VyhBezDiakritiky1Pismeno(PrvePismenoPriez)
            WhereStr = WhereStr & " AND dsZamestnanec.Priezvisko like '" & Replace(PrvePismenoPriez, "'", "''") & "%' "
        End If

        If KodOrg <> "" Then
            WhereStr = WhereStr & " AND dsZamestnanec.KodOrg = '" & Replace(KodOrg, "'", "''") & "' "
        End If

        If KodSku <> "" Then
            WhereStr = WhereStr & " AND dsZamestnanec.KodSkup = '" & Replace(KodSku, "'", "''") & "' "
        End If

        If KodPracCinn <> "" Then
            If WhereStr <> "" Then
                WhereStr = WhereStr & " AND dsZamestnanec.KodPracCinn = '" & Replace(KodPracCinn, "'", "''") & "'"
            Else
                WhereStr = WhereStr & " dsZamestnanec.KodPracCinn = '" & Replace(KodPracCinn, "'", "''") & "'"
            End If
        End If
        zOp = New ZamestnanecOp
        OrderStr = "Priezvisko ASC, Meno ASC"

        zOp.TableName = "dsZamestnanec WITH (nolock) "

        Try

            ' When the caller supplies its own SELECT, the WHERE and ORDER BY text is appended to
            ' it and Init gets empty filters. Otherwise Init receives the filter and ordering, and
            ' LoadData builds the query itself.
            If basesql <> "" Then
                If WhereStr <> "" Then
                    basesql = basesql & " WHERE " & WhereStr
                End If

                basesql = basesql & " ORDER BY " & OrderStr
                zOp.Nastavenia = Me.Nastavenia
                zOp.Init(DBConnection, True, "", "", False)
                zOp.LoadData(basesql)
                aZam = zOp.Data
            Else
                zOp.Nastavenia = Me.Nastavenia
                zOp.Init(DBConnection, True, WhereStr, OrderStr, False)
                zOp.LoadData()
                aZam = zOp.Data
            End If

        Catch Cex As CDSException
            Err = Cex.Message
            Return False
        Catch ex As Exception
            Err = New CDSException(ex.Message, ex, "NacZam").Message
            Return False
        End Try

        zOp = Nothing
        NacitanieZamestnancov = True
    End Function

    ''' <summary>
    ''' Works like NacitanieZamestnancov but returns a DataTable and has no KodSku or KodPracCinn
    ''' filters. The query selects every column plus a computed PriezviskoMeno column, and it does
    ''' not go through basesql.
    ''' </summary>
    Public Function NacitanieZamestnancovDT(ByRef dt As DataTable, ByRef Err As String, ByVal PrvePismenoPriez As String,
                                          ByVal oscislo As String, ByVal KodOrg As String, ByVal ObdOd As DateTime, ByVal ObdDo As DateTime) As Boolean
        Dim zOp As New ZamestnanecOp
        Dim WhereStr As String
        Dim OrderStr, sql As String
        dt = New DataTable
        Err = ""
        Select Case Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "4" 'pristup vobec
            Case "1", "2", "3" 'citanie ale nic neupraveva, citanie ale upraveva iba zamestnancov na vykon prav, admin
                If Nastavenia.PrPZoznam = "1" Then
                    WhereStr = WherePrePristupKZamestnancom("dsZamestnanec")
                ElseIf Nastavenia.PPVedOS = "0" Then
                    WhereStr = "KodSkup = '" & Nastavenia.NastaveniaPrihlasZam.KodSkup & "'"
                Else
                    WhereStr = "KodOrg like '" & Nastavenia.NastaveniaPrihlasZam.OrgClen & "%'"
                End If
        End Select

        If oscislo <> "" Then
            If WhereStr <> "" Then
                WhereStr = WhereStr & " AND dsZamestnanec.OsCislo = '" & Replace(oscislo, "'", "''") & "'"
            Else
                WhereStr = WhereStr & " dsZamestnanec.OsCislo = '" & Replace(oscislo, "'", "''") & "'"
            End If
        Else
            If ObdOd <> Nothing Then
                'platne od-do
                Dim whereAktZamStr As String

                ' The output of WhereAktivnyZam is appended directly after 1=1.
                whereAktZamStr = " 1=1 " & WhereAktivnyZam(ObdOd, ObdDo, "dsZamestnanec")

                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND "
                End If
                WhereStr = WhereStr & whereAktZamStr
            Else
                ' Without a period no validity filter is added. An empty condition becomes 1 = 1 so
                ' the filters below can start with AND.
                If WhereStr = "" Then WhereStr = " 1 = 1 "
            End If
        End If

        If PrvePismenoPriez <> "" Then
            PrvePismenoPriez = VyhBezDiakritiky1Pismeno(PrvePismenoPriez)
            WhereStr = WhereStr & " AND dsZamestnanec.Priezvisko like '" & Replace(PrvePismenoPriez, "'", "''") & "%' "
        End If

        If KodOrg <> "" Then
            WhereStr = WhereStr & " AND dsZamestnanec.KodOrg = '" & Replace(KodOrg, "'", "''") & "' "
        End If

        ' Each name part is wrapped in isnull, so a NULL part does not turn the whole
        ' concatenation into NULL, and the outer trims remove the spaces left by missing parts.
        ' For example, Priezvisko 'A', Meno 'B' and two NULL titles give 'A B  ', which becomes 'A
        ' B'.
        sql = "Select *,  rtrim(ltrim(isnull(Priezvisko,'') + ' ' + isnull(Meno,'') + ' ' + isnull(Titul_p,'')  + ' ' + isnull(Titul_z,''))) as PriezviskoMeno From dsZamestnanec"

        zOp = New ZamestnanecOp
        OrderStr = "Priezvisko ASC, Meno ASC"

        zOp.TableName = "dsZamestnanec WITH (nolock) "

        Try
            If WhereStr <> "" Then
                sql = sql & " WHERE " & WhereStr
            End If

            sql = sql & " ORDER BY " & OrderStr
            ' Init gets empty filters here because the complete SQL, including WHERE and ORDER BY,
            ' is passed to LoadData.
            zOp.Init(DBConnection, False, "", "", False)
            zOp.LoadData(sql)
            dt = zOp.cisDataTable
        Catch Cex As CDSException
            Err = Cex.Message
            Return False
        Catch ex As Exception
            Err = New CDSException(ex.Message, ex, "NacZamDT").Message
            Return False
        End Try

        NacitanieZamestnancovDT = True
    End Function

    Public Function KontrolaOpravyDochadzky(ByVal datumOd As DateTime, ByVal datumDo As DateTime,
                                            ByRef idoznam As String) As Boolean
        ' Returns True for every input and leaves idoznam unchanged.
        KontrolaOpravyDochadzky = True
    End Function

    ''' <summary>
    ''' Counts rows by loading them all. With Vsetci False, only rows with no DatVystup are counted.
    ''' OsCislo 'XXXXXX' is excluded in both cases. Returns -1 when the connection is not open or
    ''' loading fails.
    ''' </summary>
    Public Function KontrolaPoctuZamestnancov(Optional ByVal Vsetci As Boolean = False) As Integer
        Dim zOp As New ZamestnanecOp
        Dim WhereStr As String

        If Vsetci = False Then
            WhereStr = " DatVystup IS NULL "
            WhereStr = WhereStr + " AND OsCislo <>'XXXXXX'"
        Else
            WhereStr = " OsCislo <>'XXXXXX'"
        End If

        zOp.TableName = "dsZamestnanec WITH (nolock)"
        zOp.Init(DBConnection, False, WhereStr, "", False)
        If DBConnection.GetStateConn = ConnectionState.Open Then
            Try
                zOp.LoadData()
                KontrolaPoctuZamestnancov = zOp.cisDataTable.Rows.Count
            Catch Cex As CDSException
                KontrolaPoctuZamestnancov = -1
            Catch ex As Exception
                KontrolaPoctuZamestnancov = -1

            End Try
        Else
            KontrolaPoctuZamestnancov = -1
        End If
    End Function

    ''' <summary>
    ''' Works out a full-day duration, trying the rules in this order. First, for a doba of type "R"
    ''' whose KodPrerus appears in the comma-separated CDJadroPruz list, it returns
    ''' X_PruznaJadroBezPauzy. Next, when FondZPracDoby is "0", it returns the calendar's
    ''' DlzkaCelodenne. Otherwise the doba's daily fund is used, and when there is no doba the
    ''' calendar value is used only if CDBezDobyPodlaKal is "1".
    ''' </summary>
    Public Function VratDlzkuCelodenne(ByRef sKal As Kalendar, ByRef sDoba As Doba, ByVal KodPrerus As String, ByVal drDP As DataRow, ByVal TableSv As DataTable) As DateTime
        Dim ad() As String, idx As Integer
        If Me.Nastavenia.CDJadroPruz <> "" Then
            If Not sDoba Is Nothing Then
                If sDoba.TypDoba = "R" Then
                    ad = Split(Nastavenia.CDJadroPruz, ",")
                    For idx = 0 To ad.Length - 1
                        ' The match ignores case and surrounding spaces on both the code and each
                        ' list entry.
                        If Trim(KodPrerus).ToUpper = Trim(ad(idx)).ToUpper Then
                            VratDlzkuCelodenne = HMTime.StringToTime(sDoba.X_PruznaJadroBezPauzy)
                            Exit Function
                        End If
                    Next
                End If
            End If
        End If
        If Nastavenia.FondZPracDoby = "0" Then
            VratDlzkuCelodenne = sKal.DlzkaCelodenne
        Else
            If Not sDoba Is Nothing Then
                ' A daily fund of zero seconds returns Nothing, which is the DateTime default,
                ' rather than the calendar length.
                If HMTime.TimeToSek(sDoba.DennyFond, False) = 0 Then
                    VratDlzkuCelodenne = Nothing
                ElseIf sDoba.DennyFond > Nothing Then
                    Dim d As DateTime
                    d = sDoba.DennyFond
                    ' The fund is scaled only when ZobrTrvanieSv is "1", the day row has Sviatok
                    ' "2", and exactly one TableSv row matches that row's Datum.
                    If Nastavenia.ZobrTrvanieSv = "1" AndAlso Not drDP Is Nothing AndAlso (drDP("Sviatok") & "" = "2") AndAlso Not TableSv Is Nothing Then
                        Dim adSv() As DataRow
                        Dim sv As Sviatok
                        adSv = TableSv.Select("DatumSv='" & drDP("Datum") & "'")
                        If adSv.Length = 1 Then
                            sv = CType(New SviatokOp().CreateCisObj(adSv(0)), Sviatok)
                            ' TrvanieSv is a percentage. For example, an 8:00 fund is 28800 s, and
                            ' at 50 the result is 14400 s, which is 4:00. Values of 100 or more
                            ' keep the full fund.
                            If sv.TrvanieSv < 100 Then
                                d = HMTime.SekToDate(HMTime.TimeToSek(sDoba.DennyFond, False) * (sv.TrvanieSv / 100))
                            End If
                        End If
                    End If
                    VratDlzkuCelodenne = d
                Else
                    VratDlzkuCelodenne = sKal.DlzkaCelodenne
                End If
            Else
                If Nastavenia.CDBezDobyPodlaKal = "1" Then
                    VratDlzkuCelodenne = sKal.DlzkaCelodenne
                Else
                    VratDlzkuCelodenne = Nothing
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Returns False only when the query runs and finds no dsVstup row for today with KodSposobSnim
    ''' 'A'. A closed connection or any error returns True.
    ''' </summary>
    Public Function KontrolaNoZaltaZo() As Boolean
        Dim vOp As New VstupOp
        Dim WhereStr As String

        WhereStr = "VstupDat ='" & MakeSQLDateFormat(Today) & "' " & " AND KodSposobSnim ='A'"
        vOp.TableName = "dsVstup"
        vOp.Init(DBConnection, False, WhereStr, "", False)
        If DBConnection.GetStateConn = ConnectionState.Open Then
            Try
                Dim SQL As String
                ' TOP 1 is enough because only whether a row exists matters. The WhereStr given to
                ' Init is not used for this load, since LoadData receives the full SQL.
                SQL = "select top 1 IDVstup from dsVstup where " & WhereStr
                vOp.LoadData(SQL)
                If vOp.cisDataTable.Rows.Count = 0 Then

                    KontrolaNoZaltaZo = False
                Else
                    KontrolaNoZaltaZo = True
                End If
            Catch Cex As CDSException
                KontrolaNoZaltaZo = True
            Catch ex As Exception
                KontrolaNoZaltaZo = True

            End Try
        Else
            KontrolaNoZaltaZo = True
        End If
    End Function

    'Funkcia vrati datum v tvare 18991230 + cas
    Public Shared Function OnlyTimeDB(ByVal Cas As DateTime) As String
        ' Concatenation converts Cas with VB's default date-to-string conversion in the current
        ' culture, so the time text after the prefix follows local formatting.
        OnlyTimeDB = NullDatum & " " & Cas
    End Function

    Public Shared Function WherePlatneDatumSQL(ByVal Datum As DateTime, ByVal StlpecOd As String, ByVal StlpecDo As String) As String
        ' A row counts as valid on Datum when its start column is on or before the date and its
        ' end column is NULL or on or after the date. Both literals use yyyyMMdd.
        WherePlatneDatumSQL = "(" & StlpecOd & " <='" & MakeSQLDateFormat(Datum) & "' AND  (" & StlpecDo & " IS NULL OR " & StlpecDo & ">='" & MakeSQLDateFormat(Datum) & "'))"
    End Function

    Public Shared Function WherePlatneDatum(ByVal Datum As DateTime, ByVal StlpecOd As String, ByVal StlpecDo As String) As String
        ' Same test as WherePlatneDatumSQL, but the date literal is written in the current
        ' culture's default DateTime text instead of yyyyMMdd.
        WherePlatneDatum = "(" & StlpecOd & " <='" & Datum & "' AND  (" & StlpecDo & " IS NULL OR " & StlpecDo & ">='" & Datum & "'))"
    End Function

    ''' <summary>
    ''' Returns True only for text with exactly three colon-separated numeric parts, all equal to
    ''' zero. For example, "00:00:00" and "0:0:0" pass, while "00:00" and "" fail.
    ''' </summary>
    Public Shared Function JeCasPolnoc(ByVal StrCAs As String) As Boolean
        If StrCAs <> "" Then
            Dim d() As String

            d = Split(StrCAs, ":")
            If d.Length = 3 Then
                If IsNumeric(d(0)) And IsNumeric(d(1)) And IsNumeric(d(2)) Then
                    If Val(d(0)) = 0 And Val(d(1)) = 0 And Val(d(2)) = 0 Then
                        JeCasPolnoc = True
                    Else : JeCasPolnoc = False
                    End If
                Else
                    JeCasPolnoc = False
                End If
            Else
                JeCasPolnoc = False
            End If
        Else
            JeCasPolnoc = False
        End If
    End Function

    ''' <summary>
    ''' Unlike the instance NacitajZam, this version requires exactly one matching row; zero or
    ''' several give Nothing. If dbConn is not open, Zam keeps whatever value the caller passed in.
    ''' </summary>
    Public Shared Sub NacitajZam(ByVal dbConn As CDBConnection, ByVal OsCislo As String, ByRef Zam As Zamestnanec)
        Dim zamOp As New ZamestnanecOp
        Dim dt As DataTable
        Dim whereStr As String

        whereStr = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
        zamOp.TableName = "dsZamestnanec  WITH (nolock)"
        zamOp.Init(dbConn, False, whereStr, "", False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                zamOp.LoadData()
                dt = zamOp.cisDataTable
                If dt.Rows.Count = 1 Then
                    Zam = CType(zamOp.CreateCisObj(dt.Rows(0)), Zamestnanec)
                Else
                    Zam = Nothing
                End If
            Catch Cex As CDSException
                Zam = Nothing
            Catch ex As Exception
                Zam = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Passes the abbreviated or full day name to PrelozTextSlovnik and returns its result.
    ''' </summary>
    Public Function Den(ByVal datum As DateTime, Optional ByVal DlhyNazov As Boolean = False) As String
        If DlhyNazov = False Then
            Select Case datum.DayOfWeek
                Case System.DayOfWeek.Sunday
                    Den = PrelozTextSlovnik("Ne", "")
                Case System.DayOfWeek.Monday
                    Den = PrelozTextSlovnik("Po", "")
                Case System.DayOfWeek.Tuesday
                    Den = PrelozTextSlovnik("Ut", "")
                Case System.DayOfWeek.Wednesday
                    Den = PrelozTextSlovnik("St", "")
                Case System.DayOfWeek.Thursday
                    Den = PrelozTextSlovnik("Št", "")
                Case System.DayOfWeek.Friday
                    Den = PrelozTextSlovnik("Pi", "")
                Case System.DayOfWeek.Saturday
                    Den = PrelozTextSlovnik("So", "")
            End Select
        Else
            Select Case datum.DayOfWeek
                Case System.DayOfWeek.Sunday
                    Den = PrelozTextSlovnik("Nedeľa", "")
                Case System.DayOfWeek.Monday
                    Den = PrelozTextSlovnik("Pondelok", "")
                Case System.DayOfWeek.Tuesday
                    Den = PrelozTextSlovnik("Utorok", "")
                Case System.DayOfWeek.Wednesday
                    Den = PrelozTextSlovnik("Streda", "")
                Case System.DayOfWeek.Thursday
                    Den = PrelozTextSlovnik("Štvrtok", "")
                Case System.DayOfWeek.Friday
                    Den = PrelozTextSlovnik("Piatok", "")
                Case System.DayOfWeek.Saturday
                    Den = PrelozTextSlovnik("Sobota", "")
            End Select
        End If


    End Function

    ''' <summary>
    ''' Remaps DayOfWeek so that Monday to Saturday give "1" to "6" and Sunday gives "7" instead of
    ''' 0.
    ''' </summary>
    Public Shared Function DenIndex(ByVal datum As DateTime) As String
        Select Case CType(datum.DayOfWeek, Integer)
            Case 0
                DenIndex = "7"
            Case Else
                DenIndex = CType(datum.DayOfWeek, Integer)
        End Select
    End Function

End Class
