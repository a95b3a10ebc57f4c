' Shared globals, enums and helpers for both the service and the ZaltaZo application:
' configuration and terminal tables, log writing, database connections, terminal list files, date
' and time parsing, and the transfer of TIMEPROX records into dsVstup. NacitanieRepTimeprox reads
' a record file line by line, parses each line into a CZaznam and passes it to
' gZapisVstupov.ZapisDoDB, which each program supplies through IZapisVstupov. ZapisDBPlatnyVstup
' writes one reading to one connection: it first deletes nearby repeated readings according to the
' DeleteLast settings and then inserts the row. gParamXMLConfig, gDirZaltaZo and gZapisVstupov
' must be set before these transfers run, and gTableConfigT must be loaded when UseInternalClock
' is "1".
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' Globalne premenne, vyctove typy a pomocne funkcie sluzby. ZaltaZo (006) pouziva tento modul
''' tiez: typy a funkcie su tu raz, jeho modul Main drzi len to, co potrebuje iba ZaltaZo.
''' </summary>
Public Module Module1

    ''' <summary>
    ''' Created when the module starts, so its fields can be read before any configuration is
    ''' loaded; ZaltaZo's Main.gParamXMLConfig property reads and replaces this same instance.
    ''' </summary>
    Public gParamXMLConfig As New CParam
    ''' <summary>
    ''' Stays Nothing until ReadKonfTIMEPROX runs, which creates it with the cStlpceT columns;
    ''' NacitanieRepTimeprox looks up CLOCK and INTCLOCK here when UseInternalClock is "1".
    ''' </summary>
    Public gTableConfigT As DataTable
    Public gTableConfigM As DataTable
    ''' <summary>
    ''' Filled by NacitajZoznamPrerMaster, which replaces the table object; rows carry EI, Master,
    ''' Access, Head, KodPrerus, KodPrerus2 and IntCisloMaster as strings.
    ''' </summary>
    Public gTablePrerusMaster As DataTable
    Public gSuborXML As String = ""
    ''' <summary>Adresar aplikacie ZaltaZo (ZaltaZo.xml, ZoznamTerm*.dat, master.dat, Phantom\).</summary>
    Public gDirZaltaZo As String = ""
    ''' <summary>Protokol sluzby; prazdny znamena ZaltazoService.log vedla programu.</summary>
    Public gLogFile As String = ""
    ''' <summary>Program, ktoreho zapisy volaju spolocne funkcie (sluzba alebo frmMain ZaltaZo).</summary>
    Public gZapisVstupov As IZapisVstupov

    ''' <summary>
    ''' Zapisy vstupov, ktore ma sluzba aj ZaltaZo (frmMain) kazdy po svojom; NacitanieRepTimeprox a
    ''' ZapisDBPlatnyVstup ich volaju cez gZapisVstupov.
    ''' </summary>
    Public Interface IZapisVstupov
        ''' <summary>
        ''' NacitanieRepTimeprox treats a result of -2 as a record to write to the error output and
        ''' -3 as a reason to stop reading the file; PriezMeno is filled for the caller.
        ''' </summary>
        Function ZapisDoDB(ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String, ByVal zaznam As CZaznam, ByRef PriezMeno As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection,
                           ByVal PlanCDpovolPRI As Boolean, ByVal PlanCDpovolSEC As Boolean, ByVal ZoznamPlanPrichodPrerusPRI As String, ByVal ZoznamPlanPrichodPrerusSEC As String,
                           ByVal CezSMS As Boolean, ByVal ZoznamKoniecZakPRI As String, ByVal ZoznamKoniecZakSEC As String) As Integer
        Function ZapisChybnyFormatVstupu(ByVal TypTerm As eTypTerminalu, ByVal text As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Boolean
        Function ZapisChybnyVstupZapisuDoDB(ByVal TypTerm As eTypTerminalu, ByVal text As String) As Boolean
        ''' <summary>
        ''' Fills the plan flags and arrival code lists for both databases once per file;
        ''' ZapisDBPlatnyVstup looks for a code in such a list written as "|*|code|*|".
        ''' </summary>
        Sub ZistiPovolPlanCD(ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, ByRef PlanCDpovolPRI As Boolean, ByRef PlanCDpovolSEC As Boolean, ByRef ZoznamPrichodPrerusPRI As String, ByRef ZoznamPrichodPrerusSEC As String)
        Sub PrenosObrazZaznamovIPkamera(ByRef DBConnPRI As SqlConnection, ByRef zaznam As CZaznam, ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String)
    End Interface

    ''' <summary>
    ''' Typ terminalu. VratDirFile hlada subory terminalov TIMEPROX a MASTER v Phantom\ a PhantomMaster\,
    ''' kde ich citaju prikazove subory saldo*.cmd a card*.cmd.
    ''' </summary>
    Public Enum eTypTerminalu
        eTimeprox = 0
        eMaster = 1
        eInterny = 2
        ''' <summary>
        ''' VratWorkingDir sends only eMaster to PhantomMaster\, while VratDirFile sends every type
        ''' except eTimeprox there, so eTimeproxMaster ends up in a different folder depending on
        ''' which of the two is called.
        ''' </summary>
        eTimeproxMaster = 5
        eSamosluzba = 6
        eZmes = 7
    End Enum

    Public Enum eTypTerminaluTM
        eTimeprox = 0
        eMaster = 1
    End Enum

    ''' <summary>
    ''' Typ zaznamu pre ZapisDoDB. Zaznamy terminalu TIMEPROX (eTimeprox) su bezne zaznamy
    ''' snimaca: pre ne hladaju fotografiu IP kamery sluzba aj ZaltaZo.
    ''' </summary>
    Public Enum eTypTerminaluTMN
        eTimeprox = 0
        eMaster = 1
        T_SMS = 3
        ePF = 4
    End Enum

    Public Enum eVysledok
        vPoriadku = 0
        chybaIna
        chybaInitTCom
        chybaJePhantErr
        chybaPriDb
        chybaSpusteniaExe
        chybaSuborExeDll
        PrerusenePouzivatelom
    End Enum

    ''' <summary>
    ''' Primarna ([conn]) a sekundarna ([connSEC]) databaza.
    ''' </summary>
    Public Enum eTypConn
        PRIMARY = 0
        SECONDARY = 1
    End Enum

#Region "protokol"
    ''' <summary>
    ''' Zapise riadok s casom do protokolu sluzby; s EventLog aj do protokolu udalosti. Ak je zadany
    ''' subor chyby komunikacneho programu, pripise sa jeho obsah (subor ostava; komunikacny program
    ''' ho pri dalsom spusteni nahradi).
    ''' </summary>
    Public Sub ZapisLogFile(ByVal Text As String, ByVal EventLog As Boolean, ByVal Typ As EventLogEntryType, ByVal SuborChyby As String)
        ' An empty gLogFile falls back to ZaltazoService.log in the program's base directory;
        ' ZaltaZo sets gLogFile to its own ZaltaZo.log at start.
        Dim subor As String = gLogFile
        If Trim(subor) = "" Then subor = VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ZaltazoService.log"
        Try
            ' Opened in append mode and closed by Using for each call, so every log line is
            ' written immediately; any write error is swallowed and the caller never sees it.
            Using sw As New StreamWriter(subor, True)
                sw.WriteLine(Format(Now, "dd.MM.yyyy HH:mm:ss") & " " & Text)
                ' The whole error file of the communication program is copied below the log line,
                ' read with the system ANSI code page; a missing or empty name adds nothing.
                If SuborChyby <> "" AndAlso File.Exists(SuborChyby) Then
                    sw.WriteLine(File.ReadAllText(SuborChyby, System.Text.Encoding.Default))
                End If
            End Using
        Catch ex As Exception
        End Try
        ' The event log entry is attempted even when the file write failed.
        If EventLog Then ZapisLogEvent(Text, Typ)
    End Sub

    Public Sub ZapisLogEvent(ByVal Text As String, ByVal Typ As EventLogEntryType)
        Try
            ' The entry is written under the source name "ZaltazoService"; failures are ignored,
            ' so logging never raises to the caller.
            System.Diagnostics.EventLog.WriteEntry("ZaltazoService", Text, Typ)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Protokol IP kamier (CamIPlog); bez nastaveneho suboru sa nezapisuje.</summary>
    Public Sub ZapisDoCamIPProtokolSuboru(ByVal Text As String, ByVal SDatumom As Boolean)
        ' Nothing is written when no configuration exists or CamIPlog is blank.
        If gParamXMLConfig Is Nothing OrElse Trim(gParamXMLConfig.CamIPlog & "") = "" Then Exit Sub
        Try
            ' SDatumom prefixes the line with the current date and time in the same format as the
            ' main log.
            File.AppendAllText(gParamXMLConfig.CamIPlog, If(SDatumom, Format(Now, "dd.MM.yyyy HH:mm:ss") & " ", "") & Text & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Zaloha riadku s neplatnou kartou (FileBackupNepl); bez suboru sa nezapisuje.</summary>
    Public Sub ZapisDoBackupNeplKarta(ByVal Riadok As String)
        If gParamXMLConfig Is Nothing OrElse Trim(gParamXMLConfig.FileBackupNepl & "") = "" Then Exit Sub
        Try
            File.AppendAllText(gParamXMLConfig.FileBackupNepl, Riadok & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "databaza"
    ''' <summary>
    ''' Otvori spojenie na databazu z [conn] (PRIMARY) alebo [connSEC] (SECONDARY). Sekundarna
    ''' databaza je volitelna: bez servera vrati True a spojenie ostane Nothing.
    ''' </summary>
    Public Function DBConnectionOPEN(ByRef DBConn As SqlConnection, ByVal TypConn As eTypConn, ByRef Chyba As String) As Boolean
        ' Reads the server, database, user, password and Windows authentication flag either from
        ' the SEC settings or from the primary ones.
        Dim server, db, user, pwd As String
        Dim winAut As Boolean
        If TypConn = eTypConn.SECONDARY Then
            server = gParamXMLConfig.ServerSEC : db = gParamXMLConfig.DatabaseSEC
            user = gParamXMLConfig.UserSEC : pwd = gParamXMLConfig.PwdSEC : winAut = gParamXMLConfig.WinAutSEC
            ' A blank secondary server counts as success with DBConn set to Nothing, so every user
            ' of a secondary connection has to check it for Nothing before use.
            If Trim(server & "") = "" Then
                DBConn = Nothing
                Return True
            End If
        Else
            server = gParamXMLConfig.Server : db = gParamXMLConfig.Database
            user = gParamXMLConfig.User : pwd = gParamXMLConfig.Pwd : winAut = gParamXMLConfig.WinAut
        End If
        ' SqlConnectionStringBuilder quotes each value, so characters such as ";" inside a
        ' password do not break the connection string.
        Dim csb As New SqlConnectionStringBuilder
        csb.DataSource = server
        csb.InitialCatalog = db
        ' With Windows authentication the user and password from the configuration are ignored.
        If winAut Then
            csb.IntegratedSecurity = True
        Else
            csb.UserID = user
            csb.Password = pwd
        End If
        Try
            DBConn = New SqlConnection(csb.ConnectionString)
            ' The connection is opened here, so callers receive it in the Open state on success.
            DBConn.Open()
            Return True
        Catch ex As Exception
            Chyba = ex.Message
            ZapisLogFile("#err(dbo)# " & server & "/" & db & ": " & ex.Message, False, EventLogEntryType.Error, "")
            ' On failure the message goes into Chyba and to the log, and DBConn is reset so that
            ' no half-made connection is left behind.
            DBConn = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DBConn is passed ByRef and set to Nothing at the end, so a second call with the same
    ''' variable simply returns.
    ''' </summary>
    Public Sub DBConnectionCLOSE(ByRef DBConn As SqlConnection)
        If DBConn Is Nothing Then Exit Sub
        Try
            ' Close is called only when the connection is not already closed; errors from Close or
            ' Dispose are ignored.
            If DBConn.State <> ConnectionState.Closed Then DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception
        End Try
        DBConn = Nothing
    End Sub
#End Region

#Region "konfiguracia terminalov"
    ''' <summary>
    ''' The array order is the field order of the "|" separated lines in ZoznamTermT.dat and
    ''' ZoznamTermM.dat; changing it changes how existing files are read.
    ''' </summary>
    Private ReadOnly cStlpceT() As String = {"CLOCK", "PEP", "TYPPRIPOJ", "RYCHLOST", "PORT", "IPADRESA", "KARTY", "SALDODAT", "AKTIVNY", "POPIS", "INTCLOCK", "CARDDOWN", "PRERUSDOWN", "PARAM1", "PARAM2"}
    Private ReadOnly cStlpceM() As String = {"CLOCK", "ADR", "TYPPRIPOJ", "RYCHLOST", "PORT", "IPADRESA", "ACCESS", "AKTIVNY", "POPIS", "INTCLOCK", "DOT"}

    ''' <summary>Nacita terminaly TIMEPROX zo ZoznamTermT.dat v adresari ZaltaZo.</summary>
    Public Sub ReadKonfTIMEPROX(ByVal Owner As Object, ByRef Tabulka As DataTable)
        NacitajZoznamTerm(VratAdresarLomitko(gDirZaltaZo) & "ZoznamTermT.dat", cStlpceT, Tabulka)
    End Sub

    ''' <summary>Nacita terminaly MASTER zo ZoznamTermM.dat v adresari ZaltaZo.</summary>
    Public Sub ReadKonfMASTER(ByVal Owner As Object, ByRef Tabulka As DataTable)
        NacitajZoznamTerm(VratAdresarLomitko(gDirZaltaZo) & "ZoznamTermM.dat", cStlpceM, Tabulka)
    End Sub

    ''' <summary>
    ''' Riadky su polozky oddelene "|" v poradi stlpcov; riadky s "#" su hlavicka. Chybajuce
    ''' polozky su prazdne.
    ''' </summary>
    Private Sub NacitajZoznamTerm(ByVal Subor As String, ByVal Stlpce() As String, ByRef Tabulka As DataTable)
        ' An existing table is reused and only the missing columns are added, so a table filled by
        ' ZistiAktKonfT1 or ZistiAktKonfM1 keeps its column set.
        If Tabulka Is Nothing Then Tabulka = New DataTable
        For Each s As String In Stlpce
            If Not Tabulka.Columns.Contains(s) Then Tabulka.Columns.Add(s, GetType(String))
        Next
        ' Old rows are cleared before reading, so a missing file leaves an empty table that still
        ' has all its columns.
        Tabulka.Rows.Clear()
        If Not File.Exists(Subor) Then Exit Sub
        For Each riadok As String In File.ReadAllLines(Subor, System.Text.Encoding.Default)
            ' Blank lines and lines starting with "#" are skipped.
            If Trim(riadok) = "" OrElse riadok.StartsWith("#") Then Continue For
            Dim pole() As String = Split(riadok, "|")
            Dim dr As DataRow = Tabulka.NewRow
            For i As Integer = 0 To Stlpce.Length - 1
                ' Fields beyond the column count are ignored and missing fields become "", so
                ' "01|pep.cmd" in ZoznamTermT.dat gives CLOCK "01", PEP "pep.cmd" and "" in every
                ' other column.
                dr(Stlpce(i)) = If(i < pole.Length, pole(i), "")
            Next
            Tabulka.Rows.Add(dr)
        Next
    End Sub
#End Region

#Region "komunikacny program"
    ''' <summary>
    ''' Podla ComApp nastavi subory komunikacneho programu: "P" Phant32.exe, "F" Fantom.exe, inak
    ''' kniznica Fantom.dll (CommDll). Chybu hlasi subor Phantom.err (ten hlada aj SVYDO), protokol
    ''' je fantom.log.
    ''' </summary>
    Public Sub NastavComApp()
        ' "P" selects Phant32.exe and "F" selects Fantom.exe; any other value, including an empty
        ' one, selects Fantom.dll.
        Select Case gParamXMLConfig.ComApp
            Case "P"
                gParamXMLConfig.PhantomFile = "Phant32.exe"
            Case "F"
                gParamXMLConfig.PhantomFile = "Fantom.exe"
            Case Else
                gParamXMLConfig.PhantomFile = "Fantom.dll"
        End Select
        gParamXMLConfig.PhantomErrFile = "Phantom.err"
        gParamXMLConfig.PhantomLogFile = "fantom.log"
    End Sub

    ''' <summary>Adresar Phantom (TIMEPROX) alebo PhantomMaster vedla programu, s lomitkom.</summary>
    Public Function VratWorkingDir(ByVal TypTerminalu As eTypTerminalu) As String
        ' The path is built from the program's base directory, not from gDirZaltaZo, and always
        ' ends with a backslash.
        If TypTerminalu = eTypTerminalu.eMaster Then
            Return VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster\"
        End If
        Return VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\"
    End Function

    Public Function VratCommAppDirFile(ByVal TypTerminalu As eTypTerminalu) As String
        Return VratWorkingDir(TypTerminalu) & gParamXMLConfig.PhantomFile
    End Function

    Public Function VratErrDirFile(ByVal TypTerminalu As eTypTerminalu) As String
        Return VratWorkingDir(TypTerminalu) & gParamXMLConfig.PhantomErrFile
    End Function
#End Region

#Region "subory"
    ''' <summary>Nazov suboru bez adresara: "C:\a\b.cmd" aj "/a/b.cmd" (cesty z Directory.GetFiles pod Mono) da "b.cmd".</summary>
    Public Function VratSuborCesty(ByVal Cesta As String) As String
        ' The last "\" or "/" wins; a name with neither separator gives position 0, so Mid returns
        ' the whole string unchanged.
        Return Mid(Cesta, Math.Max(InStrRev(Cesta, "\"), InStrRev(Cesta, "/")) + 1)
    End Function

    ''' <summary>Skopiruje adresar so vsetkymi podadresarmi; False pri chybe alebo bez zdroja.</summary>
    Public Function CopyDirectory(ByVal Zdroj As String, ByVal Ciel As String, ByVal Prepisat As Boolean) As Boolean
        ' A missing source returns False before anything is created.
        Try
            If Not Directory.Exists(Zdroj) Then Return False
            Directory.CreateDirectory(Ciel)
            For Each f As String In Directory.GetFiles(Zdroj)
                ' When Prepisat is False an existing target file makes File.Copy throw, which
                ' lands in the Catch below and returns False; files already copied stay in place.
                File.Copy(f, Path.Combine(Ciel, Path.GetFileName(f)), Prepisat)
            Next
            For Each d As String In Directory.GetDirectories(Zdroj)
                ' Subdirectories are copied recursively, and the first failing subdirectory stops
                ' the copy and returns False.
                If Not CopyDirectory(d, Path.Combine(Ciel, Path.GetFileName(d)), Prepisat) Then Return False
            Next
            Return True
        Catch ex As Exception
            ZapisLogFile("#err(cpd)# " & ex.Message, False, EventLogEntryType.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks the directory tree recursively with no error handling, so an access error propagates
    ''' to the caller.
    ''' </summary>
    Public Sub NastavAtribut(ByVal Adresar As String)
        For Each mFile As String In Directory.GetFiles(Adresar)
            ' Setting only Archive replaces all other attributes, which also clears ReadOnly and
            ' Hidden on every file.
            File.SetAttributes(mFile, FileAttributes.Archive)
        Next
        For Each mdir As String In Directory.GetDirectories(Adresar)
            NastavAtribut(mdir)
        Next
    End Sub
#End Region

#Region "datum a cas"
    ''' <summary>
    ''' Two-digit day and month only, as terminals write them; both two- and four-digit years are
    ''' accepted.
    ''' </summary>
    Private ReadOnly cFormatyDatumPresne() As String = {"dd/MM/yy", "dd.MM.yy", "dd-MM-yy", "dd/MM/yyyy", "dd.MM.yyyy", "dd-MM-yyyy"}
    ''' <summary>
    ''' Single-digit day and month forms plus the ISO form "yyyy-MM-dd"; records rewritten from
    ''' Net2Comm.rep carry that ISO date, and NacitanieRepTimeprox parses dates with Presne False,
    ''' so they pass.
    ''' </summary>
    Private ReadOnly cFormatyDatum() As String = {"d/M/yy", "d.M.yy", "d-M-yy", "d/M/yyyy", "d.M.yyyy", "d-M-yyyy", "yyyy-MM-dd"}
    Private ReadOnly cFormatyCasPresne() As String = {"HH:mm", "HH:mm:ss"}
    Private ReadOnly cFormatyCas() As String = {"H:m", "H:m:s", "H.m", "H.m.s"}

    ''' <summary>
    ''' Datum zo zaznamu terminalu alebo SMS, napr. "24/05/03" alebo "03.05.2024" (den, mesiac,
    ''' rok). Presne pripusti len dvojmiestny den a mesiac, ako ich pise terminal.
    ''' </summary>
    Public Function TransJeDatum(ByVal Text As String, ByRef Datum As Date, Optional ByVal Presne As Boolean = False) As Boolean
        ' Without Presne the exact list is tried first and the loose list is appended after it.
        Dim formaty() As String = If(Presne, cFormatyDatumPresne, cFormatyDatumPresne.Concat(cFormatyDatum).ToArray)
        Dim d As Date
        ' InvariantCulture fixes the separators and the two-digit year rule, so "03.05.24" gives 3
        ' May 2024 regardless of the machine's regional settings.
        If Date.TryParseExact(Trim(Text), formaty, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
            Datum = d.Date
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Cas zo zaznamu terminalu alebo SMS, "HH:mm" alebo "HH:mm:ss". Datum vysledku je 30.12.1899
    ''' ako pri casoch z databazy. Presne pripusti len dvojmiestne polozky.
    ''' </summary>
    Public Function TransJeCas(ByVal Text As String, ByRef Cas As Date, Optional ByVal Presne As Boolean = False) As Boolean
        Dim formaty() As String = If(Presne, cFormatyCasPresne, cFormatyCasPresne.Concat(cFormatyCas).ToArray)
        Dim d As Date
        If Date.TryParseExact(Trim(Text), formaty, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
            ' The parsed time is moved onto 30.12.1899, the same base date that MakeSQLTimeFormat
            ' writes into SQL, so "8:05" becomes 30.12.1899 08:05:00.
            Cas = New Date(1899, 12, 30) + d.TimeOfDay
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Seconds since midnight with the date ignored: 08:30:15 gives 8*3600 + 30*60 + 15 = 30615.
    ''' </summary>
    Public Function TimeToSec(ByVal Cas As Date) As Integer
        Return Cas.Hour * 3600 + Cas.Minute * 60 + Cas.Second
    End Function

    ''' <summary>Hodiny bez nuly, minuty dvojmiestne: 8 a 5 da "8:05".</summary>
    Public Function FormatHMM(ByVal Hodiny As Integer, ByVal Minuty As Integer) As String
        ' Hours are written without padding and minutes with two digits, as in the summary line
        ' built for e-mail.
        Return Hodiny & ":" & Format(Minuty, "00")
    End Function

    Public Function FormatRRRRMMDD(ByVal Datum As Date) As String
        Return Format(Datum, "yyyyMMdd")
    End Function

    ''' <summary>
    ''' For example 8:05 gives "18991230 08:05:00", which the callers put directly inside a quoted
    ''' SQL literal for VstupCas.
    ''' </summary>
    Public Function MakeSQLTimeFormat(ByVal cas As DateTime) As String
        'pre SQL sa datum zveri na datum mimo filtra SQL a cas sa rata len podla tohto datumu.
        '(8.30 - 9.30, fitrujeme paznamy medzi casmi 8.30 a 9.30 aj vo vseobecne v dalsi den.
        MakeSQLTimeFormat = "18991230 " + Format(cas, "HH:mm:ss")
    End Function
#End Region

    ''' <summary>Medzery danej dlzky, oddelovac poloziek v suboroch kariet MASTER.</summary>
    Public Function MDZ(ByVal Pocet As Integer) As String
        Return Space(Pocet)
    End Function

#Region "spolocne so ZaltaZo (z triedy sluzby)"
    ''' <summary>
    ''' Writes one reading into dsVstup on one connection and returns 0 on success, -3 when the
    ''' connection is gone after an error, -99 when the error text contains a timeout, and -2 for
    ''' other errors. Before the insert it may delete planned rows and repeated readings of the same
    ''' card, depending on the Delete settings; when DeleteNoClock finds a later reading inside the
    ''' window the insert is skipped but the result is still 0. With CamIPtype above 0 a successful
    ''' write is followed by the camera image transfer through gZapisVstupov.
    ''' </summary>
    Public Function ZapisDBPlatnyVstup(ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String, ByVal zaznam As CZaznam, ByVal PriezMeno As String, ByRef DBConn As SqlClient.SqlConnection, ByVal PlanCDpovol As Boolean, ByVal ZoznamPlanPrichodPrerus As String, ByVal ZoznamKoniecZak As String) As Integer

        Dim sPrikaz As String
        Dim cmdDBCommand As SqlClient.SqlCommand
        Dim bDescrMsg As Boolean = False
        Dim sMsgDescr As String = ""
        Dim MyNewDate As DateTime
        Dim sCondition As String
        Dim bDelete As Boolean

        ' Only for automatic readings ("A") whose code is in the plan arrival list: the planned
        ' rows ("L") of the same OsCislo on that date are removed before the real reading is
        ' stored. Errors here are not caught in this method.
        If (PlanCDpovol And zaznam.KodSposobSnim = "A" AndAlso InStr(ZoznamPlanPrichodPrerus, "|*|" & zaznam.Prerusenie & "|*|") > 0) Then
            sCondition = " OsCislo=@OsCislo AND " & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " & " KodSposobSnim='L'"
            sPrikaz = "DELETE FROM dsVstup WHERE " & sCondition
            cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
            cmdDBCommand.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo & "")
            cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            cmdDBCommand.ExecuteNonQuery()
            cmdDBCommand = Nothing
        End If

        sCondition = ""
        ' Pre master nechceme už žiarny zámazok
        Dim bSkontrolujPRER As Boolean = True
        ' Duplicate checking is skipped for MASTER readings when DeleteTPRXonly is "1" and for
        ' readings with KodSposobSnim "P"; sCondition then stays empty and nothing is deleted.
        If typTerminalu = eTypTerminaluTMN.eMaster And (gParamXMLConfig.DeleteTPRXonly = "1") Then
            bSkontrolujPRER = False
        End If
        If zaznam.KodSposobSnim = "P" Then
            bSkontrolujPRER = False
        End If

        ' Test opakovania vstupu
        Dim bDeleteZaznamenaneLen As Boolean = True

        Dim sCondSensor As String
        ' With DeleteNoClock "1" the reader is left out of the condition, so repeats of the card
        ' on any reader count as duplicates.
        If gParamXMLConfig.DeleteNoClock = "1" Then
            sCondSensor = ""
        Else
            sCondSensor = "Snimac=@Snimac AND "
        End If
        If (bSkontrolujPRER) Then

            ' DeleteLast 0 disables the time window; only the card's rows with KodSposobSnim "C"
            ' on the reading's date are deleted.
            If gParamXMLConfig.DeleteLast = 0 Then
                sCondition = " KartaZam=@KartaZam" _
                          & " AND " _
                          & "   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                          & "' AND " _
                          & "   KodSposobSnim='C'"


            Else
                Dim MyNewDate1 As DateTime
                MyNewDate1 = zaznam.Cas
                ' Adding a day leaves the time of day unchanged; MyNewDate1 serves only for the
                ' time fields and the midnight tests below.
                MyNewDate1 = DateAdd(DateInterval.Day, 1, MyNewDate1)
                bDelete = True
                ' bDelete starts True, and the DeleteNoPrer and DeleteNoClock checks can only turn
                ' it off.
                If gParamXMLConfig.DeleteNoPrer <> "" Then
                    ' This is a plain substring test without delimiters, so a code also matches
                    ' when it is part of a longer entry in DeleteNoPrer. A reading with no code
                    ' is in no list.
                    If zaznam.Prerusenie <> "" AndAlso InStr(gParamXMLConfig.DeleteNoPrer, zaznam.Prerusenie) > 0 Then
                        bDelete = False
                    End If
                End If
                ' This branch looks forward from the reading: it searches for automatic readings
                ' of the same card from Cas up to Cas plus DeleteLast, crossing midnight when
                ' needed.
                If gParamXMLConfig.DeleteNoClock = "1" Then
                    Dim sCond As String
                    Dim MyNewDate3 As DateTime
                    Dim dtPrer As DataTable
                    Dim dadapter As SqlClient.SqlDataAdapter

                    ' SecDelete "1" measures DeleteLast in seconds, any other value in minutes.
                    If gParamXMLConfig.SecDelete = "1" Then
                        MyNewDate3 = DateAdd(DateInterval.Second, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    Else
                        MyNewDate3 = DateAdd(DateInterval.Minute, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    End If

                    ' TimeSerial drops the date; the end of the window is compared with the time of
                    ' Cas. A smaller value means the window wraps past midnight. For example, Cas 23:58
                    ' with DeleteLast 5 minutes gives 00:03, so the search covers 23:58 onward
                    ' today and up to 00:03 on the next date.
                    MyNewDate3 = TimeSerial(MyNewDate3.Hour, MyNewDate3.Minute, MyNewDate3.Second)
                    If MyNewDate3.TimeOfDay < zaznam.Cas.TimeOfDay Then
                        sCond = "( VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " & " VstupCas>='" & MakeSQLTimeFormat(zaznam.Cas) & "') OR " _
                                & "( VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, zaznam.Datum)) & "' AND " & " VstupCas<='" & MakeSQLTimeFormat(MyNewDate3) & "')"
                    Else
                        sCond = " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                                    & " VstupCas>='" & MakeSQLTimeFormat(zaznam.Cas) & "' AND " _
                                    & " VstupCas<='" & MakeSQLTimeFormat(MyNewDate3) & "'"
                    End If

                    dtPrer = New DataTable

                    MyNewDate3 = DateAdd(DateInterval.Minute, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    ' The reader is not part of this search, only the card and the time window.
                    sPrikaz = "SELECT * FROM dsVstup WHERE KodSposobSnim='A' AND KartaZam = @KartaZam AND (" & sCond & ")"
                    dadapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConn)
                    dadapter.SelectCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                    dadapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    dadapter.Fill(dtPrer)
                    ' A later automatic reading already stored cancels both the deletion and the
                    ' insert of this reading.
                    If (dtPrer.Rows.Count > 0) Then
                        bDelete = False
                        bDeleteZaznamenaneLen = False
                    End If
                    dadapter.Dispose()
                End If

                ' The conditions below delete the card's automatic readings from the DeleteLast
                ' window that ends at Cas (limited to the same reader unless DeleteNoClock is "1")
                ' together with the card's "C" rows on that date.
                If bDelete Then
                    If gParamXMLConfig.SecDelete = "1" Then
                        ' MyNewDate is the start of the window, Cas minus DeleteLast seconds.
                        MyNewDate = DateAdd(DateInterval.Second, (gParamXMLConfig.DeleteLast * -1), MyNewDate1)
                        ' The window crosses midnight when Cas is within the first DeleteLast
                        ' seconds of the day: Cas 00:00:03 with DeleteLast 5 gives a start of
                        ' 23:59:58, so the previous date is searched at 23:59 with seconds from 58
                        ' and the current date at 00:00 with seconds up to 3.
                        If MyNewDate1.Hour = 0 And MyNewDate1.Minute = 0 And (MyNewDate1.Second < gParamXMLConfig.DeleteLast) Then
                            sCondition = " KartaZam=@KartaZam" _
                                       & " AND ( (" _
                                       & sCondSensor
                            sCondition = sCondition _
                                       & "    KodSposobSnim = 'A' AND    (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) _
                                       & "' AND       datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                       & " AND datepart(minute,VstupCas)=" & MyNewDate.Minute _
                                       & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                       & "     )    OR      (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                       & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                       & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                       & "     )   ) ) OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND    KodSposobSnim='C' ))"
                        Else
                            ' The window stays inside one minute: Cas 08:10:20 with DeleteLast 5
                            ' gives the start 08:10:15, so rows at 08:10 with seconds 15 to 20
                            ' match.
                            If zaznam.Cas.Second - gParamXMLConfig.DeleteLast >= 0 Then
                                sCondition = " KartaZam=@KartaZam" _
                                      & " AND ( (" _
                                      & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                      & " AND datepart(minute,VstupCas)=" & MyNewDate.Minute _
                                      & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                      & "     AND      datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                      & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                      & "   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            Else
                                ' The window crosses into the previous minute: Cas 08:10:03 with
                                ' DeleteLast 5 gives the start 08:09:58 and My3NewDate 08:09, so
                                ' rows at 08:09 with seconds from 58 or at 08:10 with seconds up
                                ' to 3 match.
                                Dim My3NewDate As DateTime
                                My3NewDate = DateAdd(DateInterval.Minute, -1, zaznam.Cas)
                                sCondition = " KartaZam=@KartaZam" _
                                    & " AND ( (" _
                                    & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      (      datepart(hour,VstupCas)=" & My3NewDate.Hour _
                                      & " AND datepart(minute,VstupCas)=" & My3NewDate.Minute _
                                      & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                      & "      OR       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                      & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                      & "     )   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            End If
                        End If
                    Else
                        ' MyNewDate is the start of the window, Cas minus DeleteLast minutes.
                        MyNewDate = DateAdd(DateInterval.Minute, (gParamXMLConfig.DeleteLast * -1), MyNewDate1)
                        ' The window crosses midnight when Cas is within the first DeleteLast
                        ' minutes of the day: Cas 00:02 with DeleteLast 5 gives 23:57, so the
                        ' previous date at hour 23 from minute 57 and the current date at hour 0
                        ' up to minute 2 are searched.
                        If MyNewDate1.Hour = 0 And MyNewDate1.Minute < gParamXMLConfig.DeleteLast Then
                            sCondition = " KartaZam=@KartaZam" _
                                       & " AND ( (" _
                                       & sCondSensor
                            sCondition = sCondition _
                                       & "    KodSposobSnim = 'A' AND    (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) _
                                       & "' AND       datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                       & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                       & "     )    OR      (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                       & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                       & "     )   ) ) OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND    KodSposobSnim='C' ))"
                        Else
                            ' The window stays inside one hour: Cas 08:10 with DeleteLast 5 gives
                            ' 08:05, so rows at hour 8 with minutes 5 to 10 match.
                            If zaznam.Cas.Minute - gParamXMLConfig.DeleteLast >= 0 Then
                                sCondition = " KartaZam=@KartaZam" _
                                      & " AND ( (" _
                                      & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                      & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                      & "     AND      datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                      & "   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            Else
                                ' The window crosses into the previous hour: Cas 08:02 with
                                ' DeleteLast 5 gives 07:57, so rows at hour 7 from minute 57 or at
                                ' hour 8 up to minute 2 match.
                                sCondition = " KartaZam=@KartaZam" _
                                    & " AND ( (" _
                                    & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      (      datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 _
                                      & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                      & "      OR       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                      & "     )   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' An empty condition means no duplicate deletion for this reading, and the insert follows
        ' directly.
        If sCondition <> "" Then

            Try

                ' Card and reader are passed as parameters; the dates and times are built into the
                ' text by MakeSQLDateFormat and MakeSQLTimeFormat.
                sPrikaz = "DELETE FROM dsVstup WHERE " & sCondition
                cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
                cmdDBCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                ' @Snimac is added even when the condition has no reader; an unused parameter does
                ' not affect the command.
                cmdDBCommand.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
                cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                cmdDBCommand.ExecuteNonQuery()
                cmdDBCommand = Nothing
            Catch ex As SqlClient.SqlException
                bDescrMsg = True
                sMsgDescr = ex.Number & " - " & ex.Message
            Catch ex As System.Exception
                bDescrMsg = True
                sMsgDescr = ex.Message
            End Try

            cmdDBCommand = Nothing

            ' A failed deletion is logged and only stops the method when the connection is missing
            ' or closed; otherwise the insert is still tried.
            If bDescrMsg Then
                ZapisLogFile("#err(pd)# " & "[" & zaznam.CisloKarty & "]" & sMsgDescr, False, EventLogEntryType.Error, "")
                If DBConn Is Nothing Then
                    Return (-3)
                ElseIf DBConn.State = ConnectionState.Closed Then
                    Return (-3)
                End If
            End If

        End If

        sMsgDescr = ""
        bDescrMsg = False
        ' The insert is followed by SCOPE_IDENTITY in the same batch, which ExecuteScalar returns.
        sPrikaz = "INSERT INTO dsVstup " _
                & "(Snimac, OsCislo, KartaZam, " _
                & "VstupDat, VstupCas, Prerusenie,KodSposobSnim) " _
                & "VALUES (@Snimac, @OsCislo, @KartaZam, " _
                & "@VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim); " _
                & "SELECT SCOPE_IDENTITY() FROM dsVstup"

        cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
        cmdDBCommand.Parameters.Add("@Snimac", zaznam.Snimac)
        cmdDBCommand.Parameters.Add("@OsCislo", zaznam.OsCislo)
        cmdDBCommand.Parameters.Add("@KartaZam", zaznam.CisloKarty)
        cmdDBCommand.Parameters.Add("@VstupDat", zaznam.Datum)
        cmdDBCommand.Parameters.Add("@VstupCas", OnlyTimeDB(zaznam.Cas))
        cmdDBCommand.Parameters.Add("@Prerusenie", zaznam.Prerusenie)
        ' An empty method code is stored as "A", and the change is made on the zaznam object
        ' itself.
        If zaznam.KodSposobSnim = "" Then
            zaznam.KodSposobSnim = "A"
        End If
        cmdDBCommand.Parameters.Add("@KodSposobSnim", zaznam.KodSposobSnim)

        Try
            cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            ' This flag is False only when the DeleteNoClock search found a later reading, and
            ' then nothing is inserted.
            If bDeleteZaznamenaneLen Then
                Dim iIdVstup As Integer = CInt(cmdDBCommand.ExecuteScalar())
            End If
            cmdDBCommand = Nothing

        Catch ex As SqlClient.SqlException
            bDescrMsg = True
            sMsgDescr = ex.Number & " - " & ex.Message
        Catch ex As System.Exception
            bDescrMsg = True
            sMsgDescr = ex.Message
        End Try

        cmdDBCommand = Nothing

        ' Timeouts are recognized only by the English text "TIMEOUT EXPIRED" in the message and
        ' give -99; other errors on an open connection give -2.
        If bDescrMsg Then
            ZapisLogFile("#err(pv)# " & "[" & zaznam.CisloKarty & "]" & sMsgDescr, False, EventLogEntryType.Error, "")
            If DBConn Is Nothing Then
                Return (-3)
            ElseIf DBConn.State = ConnectionState.Closed Then
                Return (-3)
            ElseIf InStr(sMsgDescr.ToUpper, "TIMEOUT EXPIRED") > 0 Then
                Return (-99)
            Else
                sMsgDescr = "Chyba pri zápise údajov do databázy!" & vbCrLf & "[" & sMsgDescr & "]" & vbCrLf & "[" & riadok & "]"
                Return (-2)
            End If
        Else
            ' The camera transfer runs only after the write reported no error, including the case
            ' where the insert was skipped.
            If gParamXMLConfig.CamIPtype > 0 Then
                gZapisVstupov.PrenosObrazZaznamovIPkamera(DBConn, zaznam, typTerminalu, riadok)
            End If
            Return (0)
        End If

    End Function

    ''' <summary>
    ''' Appends one line per call to the backup file, creating it if needed; errors are logged and
    ''' not passed on.
    ''' </summary>
    Public Sub ZalohaDenna(ByVal subor As String, ByVal myInputString As String)
        Dim SW As StreamWriter
        Try
            SW = File.AppendText(subor)
            SW.WriteLine(myInputString)
        Catch E As Exception
            Dim SText As String = "Pri dennej zálohe do súboru '" & subor & "' došlo k chybe. [" & E.Message & "]"
            ZapisLogFile("#err(dz)# " & SText, False, EventLogEntryType.Error, "")
        Finally
            If Not SW Is Nothing Then
                SW.Flush()
                SW.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces t with a new table, fills it and returns its row count; errors from Fill are not
    ''' caught here and reach the caller.
    ''' </summary>
    Public Function DBRead2Datatable(ByRef sDBConn As SqlClient.SqlConnection, ByVal sql As String, ByRef t As DataTable) As Integer
        Dim vys As Integer = -1
        Dim DA As New SqlClient.SqlDataAdapter(sql, sDBConn)
        t = New DataTable
        DA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        DA.Fill(t)
        vys = t.Rows.Count
        DA.Dispose()
        Return vys
    End Function

    ''' <summary>
    ''' Reloads master.dat from gDirZaltaZo into a new gTablePrerusMaster; returns True also when
    ''' the file does not exist, leaving the table empty.
    ''' </summary>
    Public Function NacitajZoznamPrerMaster() As Boolean
        Dim vys As Boolean
        Dim SR As StreamReader = Nothing
        Dim sFile As String

        ' The old table is emptied and dropped, so code that kept a reference to it sees no rows
        ' after a reload.
        If Not (gTablePrerusMaster Is Nothing) Then
            gTablePrerusMaster.Clear()
            gTablePrerusMaster = Nothing
        End If

        gTablePrerusMaster = New DataTable
        gTablePrerusMaster.Columns.Add("EI", GetType(String))
        gTablePrerusMaster.Columns.Add("Master", GetType(String))
        gTablePrerusMaster.Columns.Add("Access", GetType(String))
        gTablePrerusMaster.Columns.Add("Head", GetType(String))
        gTablePrerusMaster.Columns.Add("KodPrerus", GetType(String))
        gTablePrerusMaster.Columns.Add("KodPrerus2", GetType(String))
        gTablePrerusMaster.Columns.Add("IntCisloMaster", GetType(String))

        ' The name is joined with a backslash, which works whether or not gDirZaltaZo already ends
        ' with one.
        sFile = gDirZaltaZo & "\master.dat"
        Try
            If System.IO.File.Exists(sFile) Then
                'citame riadok po riadku

                SR = System.IO.File.OpenText(sFile)
                Dim t As String = SR.ReadLine
                Do Until t Is Nothing

                    If Trim(t) <> "" Then
                        If Mid(t, 1, 1) <> "#" Then
                            Dim Arr() As String
                            ' Fields are split on single spaces, so two spaces in a row produce an
                            ' empty field and change the field count.
                            Arr = Split(t, " ")

                            Dim dr As DataRow
                            ' Four fields have no EI column and get "DS"; five fields start with
                            ' EI; six add KodPrerus2; seven also add IntCisloMaster. Lines with
                            ' any other field count are ignored.
                            If Arr.Length = 4 Then
                                dr = gTablePrerusMaster.NewRow
                                dr("EI") = "DS"
                                dr("Master") = Arr(0)
                                dr("Access") = Arr(1)
                                dr("Head") = Arr(2)
                                dr("KodPrerus") = Arr(3)
                                dr("KodPrerus2") = ""
                                dr("IntCisloMaster") = ""
                                gTablePrerusMaster.Rows.Add(dr)
                            ElseIf Arr.Length = 5 Then
                                dr = gTablePrerusMaster.NewRow
                                dr("EI") = Arr(0)
                                dr("Master") = Arr(1)
                                dr("Access") = Arr(2)
                                dr("Head") = Arr(3)
                                dr("KodPrerus") = Arr(4)
                                dr("KodPrerus2") = ""
                                dr("IntCisloMaster") = ""
                                gTablePrerusMaster.Rows.Add(dr)
                            ElseIf Arr.Length = 6 Then

                                dr = gTablePrerusMaster.NewRow
                                dr("EI") = Arr(0)
                                dr("Master") = Arr(1)
                                dr("Access") = Arr(2)
                                dr("Head") = Arr(3)
                                dr("KodPrerus") = Arr(4)
                                dr("KodPrerus2") = Arr(5)
                                dr("IntCisloMaster") = ""
                                gTablePrerusMaster.Rows.Add(dr)

                            ElseIf Arr.Length = 7 Then

                                dr = gTablePrerusMaster.NewRow
                                dr("EI") = Arr(0)
                                dr("Master") = Arr(1)
                                dr("Access") = Arr(2)
                                dr("Head") = Arr(3)
                                dr("KodPrerus") = Arr(4)
                                dr("KodPrerus2") = Arr(5)
                                dr("IntCisloMaster") = Arr(6)
                                gTablePrerusMaster.Rows.Add(dr)

                            End If
                        End If
                    End If

                    t = SR.ReadLine
                Loop

            End If
        Catch ex As Exception
            ' A read error shows a message box and returns False; rows read before the error stay
            ' in the table.
            MsgBox("Pri načítaní zoznamu prerušení definovaných pre jednotlivé terminály ACCESS došlo k chybe!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            vys = False
            Return vys
        Finally
            If SR IsNot Nothing Then
                SR.Close()
            End If
        End Try

        ' Reached only when the Try block finished without an exception.
        vys = True

        Return vys
    End Function

    ''' <summary>
    ''' Normalizes "H:M" to "HH:MM" after checking hours 0-23 and minutes 0-59, so "8:5" gives
    ''' "08:05"; "24:00", "8" or "a:10" give "". Fields after the second are ignored, so "8:05:30"
    ''' gives "08:05".
    ''' </summary>
    Public Function FormatHHMM(ByVal ret As String) As String
        Dim rr As String
        Dim h, mi, i As Integer
        Dim ok As Boolean = True
        Dim polozky() As String

        ' Needs at least two parts split on ":"; a value without ":" is invalid.
        polozky = Split(Trim(ret), ":")
        If polozky.Length > 1 Then
            ' hodiny
            rr = Trim(polozky(0))
            ' vo vstupnom riadku nemôže byť hodiny prázdne ani non-numeric
            If Not IsNumeric(rr) Then
                ok = False
            Else
                i = CInt(rr)
                ' Values outside the range make the whole result "", not a clamped time.
                If i >= 0 And i <= 23 Then
                    h = i
                Else
                    ok = False
                End If
            End If
            ' minuty
            rr = Trim(polozky(1))
            ' vo vstupnom riadku nemôžu byť minuty prázdne ani non-numeric
            If Not IsNumeric(rr) Then
                ok = False
            Else
                i = CInt(rr)
                If i >= 0 And i <= 59 Then
                    mi = i
                Else
                    ok = False
                End If
            End If
        Else
            ok = False
        End If
        If ok Then
            Return Format(h, "00") & ":" & Format(mi, "00")
        Else
            Return ("")
        End If
    End Function

    ''' <summary>
    ''' Converts "H:M" or "H:M:S" into seconds since midnight and adds the optional sek offset;
    ''' "8:30" gives 8*3600 + 30*60 = 30600. A value without ":" or with a non-numeric part gives 0,
    ''' and the offset is lost in that case.
    ''' </summary>
    Public Function StringTimeToSec(ByVal cas As String, Optional ByVal sek As Integer = 0) As Integer
        Try
            Dim a() As String
            Dim h, m, s As Integer
            a = Split(cas, ":")
            ' With two parts the first is hours and the second minutes; with three or more only
            ' the first three count, as hours, minutes and seconds.
            If a.Length >= 2 Then
                If a.Length = 2 Then
                    m = CInt(a(0))
                    sek += CInt(a(1)) * 60 + m * 3600
                Else
                    m = CInt(a(0))
                    h = CInt(a(1))
                    s = CInt(a(2))
                    ' For "8:30:15" the result is 30*60 + 8*3600 + 15 = 30615.
                    sek += h * 60 + m * 3600 + s
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
        Return sek
    End Function

    ''' <summary>
    ''' Appends rejected SMS lines to USB3GFileBackupChyby; an empty setting writes nothing, and
    ''' write errors are ignored.
    ''' </summary>
    Public Sub ZapisDoBackupNeplatnaSMS(riadok As String)
        Dim objWrFile As TextWriter

        If gParamXMLConfig.USB3GFileBackupChyby = "" Then
            Exit Sub
        End If

        Try
            objWrFile = IO.File.AppendText(gParamXMLConfig.USB3GFileBackupChyby)
            objWrFile.WriteLine(riadok)
            objWrFile.Close()
        Catch ex As Exception
        Finally
            If objWrFile Is Nothing = False Then objWrFile.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a path to a terminal file: with ClockTerminalu the number is put before the
    ''' extension, so "card.dat" with "05" gives "card05.dat". Names without a dot or with more than
    ''' one dot are left unchanged. SuborSIndexom receives the resulting name and AdresarSuboru its
    ''' folder.
    ''' </summary>
    Public Function VratDirFile(ByVal TypTerminalu As eTypTerminalu, ByVal NazovSuborBezAdr As String, Optional ByVal ClockTerminalu As String = "", Optional ByVal ExtDirectory As String = "", Optional ByRef SuborSIndexom As String = "", Optional ByRef AdresarSuboru As String = "") As String
        Dim suboriZoznamTmp() As String
        ' Only a name with exactly one dot is changed, because the split has to give two parts.
        If ClockTerminalu <> "" Then
            suboriZoznamTmp = Split(NazovSuborBezAdr, ".")
            If suboriZoznamTmp.Length = 2 Then
                NazovSuborBezAdr = suboriZoznamTmp(0) & ClockTerminalu & "." & suboriZoznamTmp(1)
            End If
        End If
        ' pridam index (nechavam velky/maly)
        SuborSIndexom = NazovSuborBezAdr

        ' ExtDirectory replaces the default folder for every terminal type; without it only
        ' eTimeprox uses Phantom\ and all other types use PhantomMaster\.
        If ExtDirectory = "" Then
            If TypTerminalu = eTypTerminalu.eTimeprox Then
                AdresarSuboru = VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\"
                Return VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\" & NazovSuborBezAdr
            Else
                AdresarSuboru = VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster\"
                Return VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster\" & NazovSuborBezAdr
            End If

        Else
            AdresarSuboru = VratAdresarLomitko(ExtDirectory)
            Return VratAdresarLomitko(ExtDirectory) & NazovSuborBezAdr
        End If
    End Function
#End Region

#Region "spolocne so ZaltaZo (z triedy sluzby)"
    ''' <summary>
    ''' Transfers a TIMEPROX record file ("clock card time date code" per line) into the databases
    ''' through gZapisVstupov and deletes the file afterwards unless ZExtSuboru is set. Returns 0,
    ''' -2 when reading failed or the file could not be deleted, or -3 when ZapisDoDB reported a
    ''' lost connection. A missing file returns 0. NacitatLenPocetRiadkov above 0 limits how many
    ''' non-empty lines are processed.
    ''' </summary>
    Public Function NacitanieRepTimeprox(ByVal SuborREP As String, ByVal ZExtSuboru As Boolean, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, Optional ByVal NacitatLenPocetRiadkov As Integer = -1) As Integer
        Dim VOPom As DateTime
        Dim VstPom As String
        Dim vysledok As Integer = 0
        Dim pocetV As Integer = 0

        Dim ZapisVystupVeta As String
        Dim ZapisVystup As String

        Dim Zaznam As CZaznam

        Dim Akt As String

        Dim OdoslatMailZaznamuA As Boolean
        Dim TimeLimit As DateTime

        Dim objReader As StreamReader
        Dim PrecitanyRiadok As String

        Dim ChybaZapisu As String = ""

        Dim polePomoc As String()

        Dim ChybnyFormatZaznamu As Boolean

        Dim aRow() As DataRow

        Dim index As Integer = 0

        If System.IO.File.Exists(SuborREP) Then

            ' With NoTransDB "1" no line is read, but the file is still deleted below because
            ' vysledok stays 0.
            If gParamXMLConfig.NoTransDB <> "1" Then

                Dim PlanCDpovolPRI As Boolean = False
                Dim PlanCDpovolSEC As Boolean = False
                Dim ZoznamPrichodPrerusPRI As String = ""
                Dim ZoznamPrichodPrerusSEC As String = ""

                ' The plan settings are read once for the whole file and passed with every record.
                gZapisVstupov.ZistiPovolPlanCD(DBConnPRI, DBConnSEC, PlanCDpovolPRI, PlanCDpovolSEC, ZoznamPrichodPrerusPRI, ZoznamPrichodPrerusSEC)

                Try

                    objReader = File.OpenText(SuborREP)

                    PrecitanyRiadok = objReader.ReadLine
                    While Not PrecitanyRiadok Is Nothing
                        ' Empty lines are skipped and do not count toward NacitatLenPocetRiadkov.
                        If PrecitanyRiadok <> "" Then

                            ' Lines starting with "---" count toward the limit but are otherwise
                            ' skipped.
                            index += 1
                            If NacitatLenPocetRiadkov > 0 AndAlso index > NacitatLenPocetRiadkov Then
                                Exit While
                            End If

                            Zaznam = New CZaznam
                            ChybnyFormatZaznamu = False

                            If Mid(PrecitanyRiadok, 1, 3) <> "---" Then

                                polePomoc = Split(PrecitanyRiadok, " ")
                                ' Exactly five space-separated fields are required; two spaces in
                                ' a row create an extra field and the line is treated as
                                ' malformed.
                                If polePomoc.Length = 5 Then

                                    ' Clock numbers of one or two characters are padded to two
                                    ' digits, so "5" becomes "05", while longer ones are kept as
                                    ' they are.
                                    If Len(Trim(polePomoc(0))) > 2 Then
                                        Zaznam.Snimac = Trim(polePomoc(0))
                                    Else
                                        Zaznam.Snimac = Right("0" & Trim(polePomoc(0)), 2)
                                    End If

                                    ' With UseInternalClock "1" the clock is replaced by INTCLOCK,
                                    ' but only when exactly one row of gTableConfigT has that
                                    ' CLOCK and its INTCLOCK is not empty.
                                    If gParamXMLConfig.UseInternalClock = "1" Then
                                        aRow = gTableConfigT.Select("CLOCK='" & Zaznam.Snimac & "'")
                                        If aRow.Length = 1 AndAlso aRow(0)("INTCLOCK") <> "" Then
                                            Zaznam.Snimac = aRow(0)("INTCLOCK")
                                        End If
                                    End If

                                    Zaznam.CisloKarty = Trim(polePomoc(1))

                                    'Vstupny Cas Zapisu
                                    If Not TransJeCas(Trim(polePomoc(2)), VOPom, True) Then
                                        ChybnyFormatZaznamu = True
                                    Else
                                        ' The time must be exact "HH:mm" or "HH:mm:ss", while the
                                        ' date below also accepts the loose formats.
                                        Zaznam.Cas = VOPom
                                    End If

                                    'Vstupny Datum Zapisu
                                    If Not TransJeDatum(Trim(polePomoc(3)), VOPom, False) Then
                                        ChybnyFormatZaznamu = True
                                    Else
                                        Zaznam.Datum = VOPom
                                    End If

                                    Zaznam.Prerusenie = Trim(polePomoc(4))
                                    Zaznam.KodSposobSnim = "A"
                                    ' Codes starting with "C" get the method "E"; three-character
                                    ' codes are also converted: "CIN" and "COT" become "IN" and
                                    ' "OT", others such as "C05" become "O05". Codes of any other
                                    ' length keep their text.
                                    If Mid(Zaznam.Prerusenie, 1, 1) = "C" Then
                                        If Len(Zaznam.Prerusenie) = 3 Then
                                            Select Case Zaznam.Prerusenie
                                                Case "CIN", "COT"
                                                    Zaznam.Prerusenie = Mid(Zaznam.Prerusenie, 2, 2)
                                                Case Else
                                                    Zaznam.Prerusenie = "O" & Mid(Zaznam.Prerusenie, 2, 2)
                                            End Select
                                        End If
                                        Zaznam.KodSposobSnim = "E"
                                    End If

                                Else
                                    ChybnyFormatZaznamu = True
                                End If

                                ' Counts every line that was parsed, whether valid or not.
                                pocetV = pocetV + 1

                                If Not ChybnyFormatZaznamu Then
                                    ' A -3 result stops the loop and keeps the file, because the
                                    ' deletion below runs only while vysledok is 0; -2 sends the
                                    ' line to the error output and reading goes on.
                                    Select Case gZapisVstupov.ZapisDoDB(eTypTerminaluTMN.eTimeprox, PrecitanyRiadok, Zaznam, VstPom, DBConnPRI, DBConnSEC, PlanCDpovolPRI, PlanCDpovolSEC, ZoznamPrichodPrerusPRI, ZoznamPrichodPrerusSEC, False, "", "")
                                        Case -2
                                            gZapisVstupov.ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eTimeprox, PrecitanyRiadok)
                                        Case -3
                                            vysledok = -3
                                            Exit While
                                    End Select

                                    ' The e-mail checks apply only to transfers of the program's
                                    ' own file and only when PrerMailMail is set.
                                    If Not ZExtSuboru AndAlso gParamXMLConfig.PrerMailMail <> "" Then

                                        OdoslatMailZaznamuA = False

                                        ' With PrerMailSN "1" every Saturday or Sunday reading
                                        ' qualifies regardless of time.
                                        If gParamXMLConfig.PrerMailSN = "1" Then
                                            If Zaznam.Datum.DayOfWeek = DayOfWeek.Sunday Or Zaznam.Datum.DayOfWeek = DayOfWeek.Saturday Then
                                                OdoslatMailZaznamuA = True
                                            End If
                                        End If

                                        If Not OdoslatMailZaznamuA Then
                                            If gParamXMLConfig.PrerMailOd <> "" Then
                                                ' When PrerMailOd is later than PrerMailDo the
                                                ' window wraps past midnight: Od 22:00 with Do 06:00
                                                ' takes times from 22:00 or up to 06:00; otherwise
                                                ' both bounds must hold. An empty PrerMailOd lets
                                                ' every reading qualify.
                                                TimeLimit = CDate(gParamXMLConfig.PrerMailDo)
                                                If CDate(gParamXMLConfig.PrerMailOd) > TimeLimit Then
                                                    If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) Or Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                        OdoslatMailZaznamuA = True
                                                    End If
                                                Else
                                                    If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) And Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                        OdoslatMailZaznamuA = True
                                                    End If
                                                End If
                                            Else
                                                OdoslatMailZaznamuA = True
                                            End If
                                        End If

                                        If OdoslatMailZaznamuA Then


                                            Akt = Zaznam.Prerusenie
                                            Select Case Zaznam.Prerusenie.ToUpper
                                                Case "IN"
                                                Case "OT"
                                            End Select

                                            ' Each entry is the name from ZapisDoDB, day.month
                                            ' without padding, the time as H:MM and the code, for
                                            ' example "name 3.5 8:05 IN"; entries are joined with
                                            ' ";".
                                            ZapisVystupVeta = VstPom & " " & Zaznam.Datum.Day & "." & Zaznam.Datum.Month & " " & FormatHMM(Zaznam.Cas.Hour, Zaznam.Cas.Minute) & " " & Akt

                                            If ZapisVystup = "" Then
                                                ZapisVystup = ZapisVystupVeta
                                            Else
                                                ZapisVystup = ZapisVystup & ";" & ZapisVystupVeta
                                            End If
                                        End If
                                    End If

                                Else
                                    gZapisVstupov.ZapisChybnyFormatVstupu(eTypTerminalu.eTimeprox, PrecitanyRiadok, DBConnPRI, DBConnSEC)
                                End If

                            End If
                            Zaznam = Nothing

                        End If
                        PrecitanyRiadok = objReader.ReadLine
                    End While

                Catch ex As Exception
                    ' Any reading error is logged as a warning and sets -2, which also keeps the
                    ' file from being deleted.
                    ZapisLogFile("Pri načítavaní údajov zo súboru '" & SuborREP & "' došlo k chybe." & ex.Message, True, EventLogEntryType.Warning, "")
                    vysledok = -2
                Finally
                    If Not objReader Is Nothing Then
                        objReader.Close()
                    End If
                End Try


            End If

            ' Deletion depends only on ZExtSuboru and vysledok, so a file stopped early by
            ' NacitatLenPocetRiadkov is deleted as well.
            If Not ZExtSuboru AndAlso vysledok = 0 Then
                If System.IO.File.Exists(SuborREP) Then
                    Try
                        ' The read-only flag is cleared first because Kill cannot remove a
                        ' read-only file.
                        If (File.GetAttributes(SuborREP) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            File.SetAttributes(SuborREP, FileAttributes.Normal)
                        End If
                        Kill(SuborREP)

                    Catch ex As Exception
                        ChybaZapisu = ex.Message
                        ZapisLogFile("#err(xk)# " & ChybaZapisu, False, EventLogEntryType.Error, "")
                    End Try
                End If

                ' A file that still exists after the attempt is logged and reported as -2, so the
                ' caller knows that the same records would be read again next time.
                If System.IO.File.Exists(SuborREP) Then
                    ZapisLogFile("#err(xr)# - súbor '" & SuborREP & "' sa nepodarilo odstrániť." & ChybaZapisu, False, EventLogEntryType.Error, "")
                    NacitanieRepTimeprox = -2
                    Exit Function
                End If
            End If

        End If

        ' Reached with 0 after a full transfer or with -3 or -2 from the loop.
        NacitanieRepTimeprox = vysledok

    End Function
#End Region

End Module
