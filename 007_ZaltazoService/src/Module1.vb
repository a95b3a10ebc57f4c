Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' Globalne premenne, vyctove typy a pomocne funkcie sluzby. ZaltaZo (006) pouziva tento modul
''' tiez: typy a funkcie su tu raz, jeho modul Main drzi len to, co potrebuje iba ZaltaZo.
''' </summary>
Public Module Module1

    Public gParamXMLConfig As New CParam
    Public gTableConfigT As DataTable
    Public gTableConfigM As DataTable
    Public gTablePrerusMaster As DataTable
    Public gSuborXML As String = ""
    ''' <summary>Adresar aplikacie ZaltaZo (ZaltaZo.xml, ZoznamTerm*.dat, master.dat, Phantom\).</summary>
    Public gDirZaltaZo As String = ""
    ''' <summary>Protokol sluzby; prazdny znamena ZaltazoService.log vedla programu.</summary>
    Public gLogFile As String = ""

    Public Enum eTypTerminalu
        eTimeprox = 0
        eMaster = 1
        eInterny = 2
        TimeproxKonf = 3
        MasterKonf = 4
    End Enum

    Public Enum eTypTerminaluTM
        eTimeprox = 0
        eMaster = 1
    End Enum

    Public Enum eTypTerminaluTMN
        eTimeprox = 0
        eMaster = 1
        CL_TR_PRICLOCK = 2
        T_SMS = 3
    End Enum

    Public Enum eVysledok
        vPoriadku = 0
        chybaIna
        chybaInitTCom
        chybaJePhantErr
        chybaPriDb
        chybaSpusteniaExe
        chybaSuborExeDll
        eOK = vPoriadku
    End Enum

    Public Enum eTypConn
        PRIMARY = 0
        SECONDARY = 1
    End Enum

#Region "protokol"
    ''' <summary>
    ''' Zapise riadok s casom do protokolu sluzby; s EventLog aj do protokolu udalosti. Ak je zadany
    ''' subor chyby komunikacneho programu, jeho obsah sa pripise a subor sa odstrani.
    ''' </summary>
    Public Sub ZapisLogFile(ByVal Text As String, ByVal EventLog As Boolean, ByVal Typ As EventLogEntryType, ByVal SuborChyby As String)
        Dim subor As String = gLogFile
        If Trim(subor) = "" Then subor = VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ZaltazoService.log"
        Try
            Using sw As New StreamWriter(subor, True)
                sw.WriteLine(Format(Now, "dd.MM.yyyy HH:mm:ss") & " " & Text)
                If SuborChyby <> "" AndAlso File.Exists(SuborChyby) Then
                    sw.WriteLine(File.ReadAllText(SuborChyby, System.Text.Encoding.Default))
                    File.Delete(SuborChyby)
                End If
            End Using
        Catch ex As Exception
        End Try
        If EventLog Then ZapisLogEvent(Text, Typ)
    End Sub

    Public Sub ZapisLogEvent(ByVal Text As String, ByVal Typ As EventLogEntryType)
        Try
            System.Diagnostics.EventLog.WriteEntry("ZaltazoService", Text, Typ)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Protokol IP kamier (CamIPlog); bez nastaveneho suboru sa nezapisuje.</summary>
    Public Sub ZapisDoCamIPProtokolSuboru(ByVal Text As String, ByVal SDatumom As Boolean)
        If gParamXMLConfig Is Nothing OrElse Trim(gParamXMLConfig.CamIPlog & "") = "" Then Exit Sub
        Try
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
        Dim server, db, user, pwd As String
        Dim winAut As Boolean
        If TypConn = eTypConn.SECONDARY Then
            server = gParamXMLConfig.ServerSEC : db = gParamXMLConfig.DatabaseSEC
            user = gParamXMLConfig.UserSEC : pwd = gParamXMLConfig.PwdSEC : winAut = gParamXMLConfig.WinAutSEC
            If Trim(server & "") = "" Then
                DBConn = Nothing
                Return True
            End If
        Else
            server = gParamXMLConfig.Server : db = gParamXMLConfig.Database
            user = gParamXMLConfig.User : pwd = gParamXMLConfig.Pwd : winAut = gParamXMLConfig.WinAut
        End If
        Dim csb As New SqlConnectionStringBuilder
        csb.DataSource = server
        csb.InitialCatalog = db
        If winAut Then
            csb.IntegratedSecurity = True
        Else
            csb.UserID = user
            csb.Password = pwd
        End If
        Try
            DBConn = New SqlConnection(csb.ConnectionString)
            DBConn.Open()
            Return True
        Catch ex As Exception
            Chyba = ex.Message
            ZapisLogFile("#err(dbo)# " & server & "/" & db & ": " & ex.Message, False, EventLogEntryType.Error, "")
            DBConn = Nothing
            Return False
        End Try
    End Function

    Public Sub DBConnectionCLOSE(ByRef DBConn As SqlConnection)
        If DBConn Is Nothing Then Exit Sub
        Try
            If DBConn.State <> ConnectionState.Closed Then DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception
        End Try
        DBConn = Nothing
    End Sub
#End Region

#Region "konfiguracia terminalov"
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
        If Tabulka Is Nothing Then Tabulka = New DataTable
        For Each s As String In Stlpce
            If Not Tabulka.Columns.Contains(s) Then Tabulka.Columns.Add(s, GetType(String))
        Next
        Tabulka.Rows.Clear()
        If Not File.Exists(Subor) Then Exit Sub
        For Each riadok As String In File.ReadAllLines(Subor, System.Text.Encoding.Default)
            If Trim(riadok) = "" OrElse riadok.StartsWith("#") Then Continue For
            Dim pole() As String = Split(riadok, "|")
            Dim dr As DataRow = Tabulka.NewRow
            For i As Integer = 0 To Stlpce.Length - 1
                dr(Stlpce(i)) = If(i < pole.Length, pole(i), "")
            Next
            Tabulka.Rows.Add(dr)
        Next
    End Sub
#End Region

#Region "komunikacny program"
    ''' <summary>
    ''' Podla ComApp nastavi subory komunikacneho programu: "P" Phantom32.exe, "F" fantom.exe, inak
    ''' kniznica Fantom.dll (CommDll). Chybu hlasi subor fantom.err, protokol je fantom.log.
    ''' </summary>
    Public Sub NastavComApp()
        Select Case gParamXMLConfig.ComApp
            Case "P"
                gParamXMLConfig.PhantomFile = "Phantom32.exe"
            Case "F"
                gParamXMLConfig.PhantomFile = "fantom.exe"
            Case Else
                gParamXMLConfig.PhantomFile = "Fantom.dll"
        End Select
        gParamXMLConfig.PhantomErrFile = "fantom.err"
        gParamXMLConfig.PhantomLogFile = "fantom.log"
    End Sub

    ''' <summary>Adresar Phantom (TIMEPROX) alebo PhantomMaster vedla programu, s lomitkom.</summary>
    Public Function VratWorkingDir(ByVal TypTerminalu As eTypTerminalu) As String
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
    ''' <summary>Nazov suboru bez adresara: "C:\a\b.cmd" da "b.cmd".</summary>
    Public Function VratSuborCesty(ByVal Cesta As String) As String
        Return Mid(Cesta, InStrRev(Cesta, "\") + 1)
    End Function

    ''' <summary>Skopiruje adresar so vsetkymi podadresarmi; False pri chybe alebo bez zdroja.</summary>
    Public Function CopyDirectory(ByVal Zdroj As String, ByVal Ciel As String, ByVal Prepisat As Boolean) As Boolean
        Try
            If Not Directory.Exists(Zdroj) Then Return False
            Directory.CreateDirectory(Ciel)
            For Each f As String In Directory.GetFiles(Zdroj)
                File.Copy(f, Path.Combine(Ciel, Path.GetFileName(f)), Prepisat)
            Next
            For Each d As String In Directory.GetDirectories(Zdroj)
                If Not CopyDirectory(d, Path.Combine(Ciel, Path.GetFileName(d)), Prepisat) Then Return False
            Next
            Return True
        Catch ex As Exception
            ZapisLogFile("#err(cpd)# " & ex.Message, False, EventLogEntryType.Error, "")
            Return False
        End Try
    End Function

    Public Sub NastavAtribut(ByVal Adresar As String)
        ' Recursion sets every file below Adresar to Archive only, clearing ReadOnly, Hidden and
        ' System. A missing or unreadable folder throws.
        For Each mFile As String In Directory.GetFiles(Adresar)
            File.SetAttributes(mFile, FileAttributes.Archive)
        Next
        For Each mdir As String In Directory.GetDirectories(Adresar)
            NastavAtribut(mdir)
        Next
    End Sub
#End Region

#Region "datum a cas"
    Private ReadOnly cFormatyDatumPresne() As String = {"dd/MM/yy", "dd.MM.yy", "dd-MM-yy", "dd/MM/yyyy", "dd.MM.yyyy", "dd-MM-yyyy"}
    Private ReadOnly cFormatyDatum() As String = {"d/M/yy", "d.M.yy", "d-M-yy", "d/M/yyyy", "d.M.yyyy", "d-M-yyyy", "yyyy-MM-dd"}
    Private ReadOnly cFormatyCasPresne() As String = {"HH:mm", "HH:mm:ss"}
    Private ReadOnly cFormatyCas() As String = {"H:m", "H:m:s", "H.m", "H.m.s"}

    ''' <summary>
    ''' Datum zo zaznamu terminalu alebo SMS, napr. "24/05/03" alebo "03.05.2024" (den, mesiac,
    ''' rok). Presne pripusti len dvojmiestny den a mesiac, ako ich pise terminal.
    ''' </summary>
    Public Function TransJeDatum(ByVal Text As String, ByRef Datum As Date, Optional ByVal Presne As Boolean = False) As Boolean
        Dim formaty() As String = If(Presne, cFormatyDatumPresne, cFormatyDatumPresne.Concat(cFormatyDatum).ToArray)
        Dim d As Date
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
            Cas = New Date(1899, 12, 30) + d.TimeOfDay
            Return True
        End If
        Return False
    End Function

    Public Function TimeToSec(ByVal Cas As Date) As Integer
        Return Cas.Hour * 3600 + Cas.Minute * 60 + Cas.Second
    End Function

    ''' <summary>Hodiny bez nuly, minuty dvojmiestne: 8 a 5 da "8:05".</summary>
    Public Function FormatHMM(ByVal Hodiny As Integer, ByVal Minuty As Integer) As String
        Return Hodiny & ":" & Format(Minuty, "00")
    End Function

    Public Function FormatRRRRMMDD(ByVal Datum As Date) As String
        Return Format(Datum, "yyyyMMdd")
    End Function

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

End Module
