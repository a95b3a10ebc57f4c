Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.Mail

''' <summary>
''' Start ZaltaZo a to, co potrebuje len ZaltaZo. Globalne premenne, typy a funkcie spolocne so
''' sluzbou stoja raz v module Module1 (ZaltazoService); gParamXMLConfig a gSuborXML su tu len
''' pod menom, ktorym ich vola kod ZaltaZo (Main.gParamXMLConfig).
''' </summary>
Public Module Main

    Public Enum eStavTraService
        NEINST = 0
        SPUSTEN = 1
        POZASTAV = 2
    End Enum

    Public Enum eZalohaPreruseni
        eAutomaticka = 0
    End Enum

    Public Enum eTypZmenyMasterCfg
        eAccess = 0
        eZLCas = 1
    End Enum

    Public gSuborXMLZaloha As String = ""
    ''' <summary>Protokol prenosov (ZaltaZo.log vedla programu).</summary>
    Public gSuborLOG As String = ""
    ''' <summary>Pravidla oznamov SMS/e-mail pre prerusenia z MASTER (frmMasterInfo).</summary>
    Public gTableMasterInfo As DataTable
    ''' <summary>Net2.dat: adresa, podadresa a kod prerusenia zariadeni Net2.</summary>
    Public gTablePrerusNet2 As DataTable

    Public Property gParamXMLConfig As CParam
        Get
            Return Module1.gParamXMLConfig
        End Get
        Set(value As CParam)
            Module1.gParamXMLConfig = value
        End Set
    End Property

    Public Property gSuborXML As String
        Get
            Return Module1.gSuborXML
        End Get
        Set(value As String)
            Module1.gSuborXML = value
        End Set
    End Property

#Region "start"
    ''' <summary>
    ''' Nacita ZaltaZo.xml (pri chybe z jeho zalohy), terminaly, master.dat a Net2.dat a otvori
    ''' hlavne okno, s prepinacom /OS vydaj stravy. Ostatne prepinace cita frmMain pri nacitani.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim dir As String = CParam.VratAdresarLomitko(Application.StartupPath)
        gDirZaltaZo = Application.StartupPath
        gSuborXML = dir & "ZaltaZo.xml"
        gSuborXMLZaloha = dir & "ZaltaZo.xml.bak"
        gSuborLOG = dir & "ZaltaZo.log"
        gLogFile = gSuborLOG

        If New CXMLINI(gSuborXML).ChybaXML AndAlso File.Exists(gSuborXMLZaloha) Then
            File.Copy(gSuborXMLZaloha, gSuborXML, True)
            ZapisDoProtokolSuboru("Nastavenia obnovené zo zálohy " & gSuborXMLZaloha)
        End If
        Dim ret As String = CParam.ReadParam(gSuborXML, Application.StartupPath)
        If ret <> "0" Then
            MsgBox("Pri načítaní konfiguračného súboru " & gSuborXML & " došlo k chybe (" & ret & ")." & vbCrLf & vbCrLf & "Aplikácia bude ukončená.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        gParamXMLConfig.TerminalTimeprox = Directory.Exists(dir & "Phantom")
        ReadKonfTIMEPROX(Nothing, gTableConfigT)
        gParamXMLConfig.TerminalTimeproxKonf = gParamXMLConfig.TerminalTimeprox AndAlso gTableConfigT.Rows.Count > 0
        gParamXMLConfig.TerminalMaster = Directory.Exists(dir & "PhantomMaster")
        ReadKonfMASTER(Nothing, gTableConfigM)
        gParamXMLConfig.TerminalMasterKonf = gParamXMLConfig.TerminalMaster AndAlso gTableConfigM.Rows.Count > 0
        NacitajZoznamPrerMaster()
        gParamXMLConfig.TerminalPF = Directory.Exists(dir & "ZberPF")
        gParamXMLConfig.N2On = If(Directory.Exists(dir & "Net2"), "1", "0")
        ' citacka kariet vydaja stravy: "0" terminal, "1" USB citacka, "1E" USB citacka s Enter
        gParamXMLConfig.StrSysUSB = New CXMLINI(gSuborXML).GetSetting("strsys", "StrSysUSB", "0")
        NacitajZoznamPrerNet2()

        gTableMasterInfo = New DataTable
        For Each s As String In New String() {"DNI", "CASOD", "CASDO", "TYPY", "SMS", "EMAIL", "EMAILSMSERR", "KodPrerus", "NazovPrerus"}
            gTableMasterInfo.Columns.Add(s, GetType(String))
        Next

        ' /OS: vydaj stravy (jedalen) namiesto hlavneho okna
        If Array.Exists(Environment.GetCommandLineArgs, Function(a) UCase(a) = "/OS") Then
            Application.Run(New frmOSVyberDruh)
        Else
            Application.Run(New frmMain)
        End If
    End Sub
#End Region

#Region "protokol"
    ''' <summary>
    ''' Zapise riadok do protokolu prenosov. Subor je bud protokol (prazdny alebo gSuborLOG), alebo
    ''' subor chyby komunikacneho programu, ktoreho obsah sa pripise; EventLog zapise aj do
    ''' protokolu udalosti.
    ''' </summary>
    Public Sub ZapisDoProtokolSuboru(ByVal Text As String, Optional ByVal Subor As String = "", Optional ByVal EventLog As Boolean = False)
        If Subor = gSuborLOG Then Subor = ""
        ZapisLogFile(Text, EventLog, EventLogEntryType.Error, Subor)
    End Sub

    Public Sub ZapisPhantomErrDoProtokol(ByVal SuborChyby As String, ByVal EventLog As Boolean)
        ZapisLogFile("Súbor chyby " & SuborChyby & ":", EventLog, EventLogEntryType.Error, SuborChyby)
    End Sub
#End Region

#Region "databaza"
    ''' <summary>
    ''' Otvori spojenie ZaltaZo; ZobrazChybu ukaze chybu v okne, Protokol ju zapise do protokolu.
    ''' </summary>
    Public Function DBConnectionOPEN(ByVal Owner As Object, ByRef DBConn As SqlConnection, ByVal TypConn As eTypConn, Optional ByVal ZobrazChybu As Boolean = True, Optional ByVal Protokol As Boolean = True, Optional ByRef Chyba As String = "") As Boolean
        If Module1.DBConnectionOPEN(DBConn, TypConn, Chyba) Then Return True
        If Protokol Then ZapisDoProtokolSuboru("#err(db)# " & Chyba)
        If ZobrazChybu Then MsgBox("Pri pripojení k databáze došlo k chybe." & vbCrLf & vbCrLf & Chyba, MsgBoxStyle.Exclamation)
        Return False
    End Function

    ''' <summary>
    ''' Zapise terminaly zoznamu Clock do dsSnimac; nazov je POPIS z tabulky terminalov.
    ''' </summary>
    Public Sub ZapisClockDB(ByVal Owner As Object, ByVal Clock() As String, ByVal TypConn As eTypConn, ByVal TypTerminalu As eTypTerminalu, ByVal Tabulka As DataTable)
        Dim conn As SqlConnection = Nothing
        Dim chyba As String = ""
        If Not Module1.DBConnectionOPEN(conn, TypConn, chyba) OrElse conn Is Nothing Then Exit Sub
        Try
            For Each c As String In Clock
                If Trim(c) = "" Then Continue For
                Dim riadky() As DataRow = Tabulka.Select("CLOCK='" & Replace(c, "'", "''") & "' OR INTCLOCK='" & Replace(c, "'", "''") & "'")
                Dim nazov As String = If(riadky.Length > 0, riadky(0)("POPIS") & "", "")
                Using cmd As New SqlCommand("IF NOT EXISTS (SELECT IDSnimac FROM dsSnimac WHERE IDSnimac=@ID) INSERT INTO dsSnimac (IDSnimac, NazovSnimac) VALUES (@ID, @Nazov)", conn)
                    cmd.Parameters.AddWithValue("@ID", c)
                    cmd.Parameters.AddWithValue("@Nazov", nazov)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(zcdb)# " & ex.Message)
        Finally
            DBConnectionCLOSE(conn)
        End Try
    End Sub
#End Region

#Region "terminaly"
    ''' <summary>Konfiguracny adresar (ADR) prveho terminalu MASTER; "" bez terminalu.</summary>
    Public Function VratDirPhantomMaster() As String
        If gTableConfigM Is Nothing OrElse gTableConfigM.Rows.Count = 0 Then Return ""
        Return Trim(gTableConfigM.Rows(0)("ADR") & "")
    End Function

    Public Function VratSkrTypTerminalu(ByVal TypTerminalu As eTypTerminalu) As String
        Select Case TypTerminalu
            Case eTypTerminalu.eMaster
                Return "M"
            Case eTypTerminalu.eTimeproxMaster
                Return "TM"
            Case Else
                Return "T"
        End Select
    End Function

    ''' <summary>
    ''' Zoznamy CLOCK (alebo INTCLOCK pri UseInternalClock) aktivnych terminalov TIMEPROX a MASTER
    ''' oddelene ciarkou; True ak sa ziadny neopakuje.
    ''' </summary>
    Public Function KontrolaDuplicityClock(ByRef ClockT As String, ByRef ClockM As String, ByVal Oznam As Boolean) As Boolean
        Dim stlpec As String = If(gParamXMLConfig.UseInternalClock = "1", "INTCLOCK", "CLOCK")
        Dim vsetky As New List(Of String)
        Dim dup As String = ""
        ClockT = ""
        ClockM = ""
        For Each t As DataTable In New DataTable() {gTableConfigT, gTableConfigM}
            If t Is Nothing Then Continue For
            Dim zoznam As New List(Of String)
            For Each dr As DataRow In t.Rows
                If dr("AKTIVNY") & "" <> "1" Then Continue For
                Dim c As String = Trim(dr(stlpec) & "")
                If vsetky.Contains(c) Then dup = c
                vsetky.Add(c)
                zoznam.Add(c)
            Next
            If t Is gTableConfigT Then ClockT = String.Join(",", zoznam) Else ClockM = String.Join(",", zoznam)
        Next
        If dup <> "" Then
            If Oznam Then MsgBox("Terminál s číslom " & dup & " je v konfigurácii viackrát.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Nacita terminaly TIMEPROX z prikazoveho suboru (napr. pep.cmd) do gTableConfigT: hlavicky
    ''' CLOCK = c[,ip], MEDIA, BAUD, PORT a riadok SENDPEP. Terminaly, ktore uz su, sa prepisu.
    ''' </summary>
    Public Sub ZistiAktKonfT1(ByVal Subor As String)
        For Each b As Dictionary(Of String, String) In NacitajBlokyCmd(Subor)
            Dim dr As DataRow = NajdiAleboPridaj(gTableConfigT, b("CLOCK"))
            dr("IPADRESA") = b("IP")
            dr("TYPPRIPOJ") = If(b("MEDIA") = "TCP", "IP", "SP")
            dr("RYCHLOST") = b("BAUD")
            dr("PORT") = b("PORT")
            If b("SENDPEP") <> "" Then dr("PEP") = b("SENDPEP")
        Next
    End Sub

    ''' <summary>Nacita terminaly MASTER zo setup.cmd; ADR je adresar zo SendConfiguration.</summary>
    Public Sub ZistiAktKonfM1(ByVal Subor As String)
        For Each b As Dictionary(Of String, String) In NacitajBlokyCmd(Subor)
            Dim dr As DataRow = NajdiAleboPridaj(gTableConfigM, b("CLOCK"))
            dr("IPADRESA") = b("IP")
            dr("TYPPRIPOJ") = If(b("MEDIA") = "TCP", "IP", "SP")
            dr("RYCHLOST") = b("BAUD")
            dr("PORT") = b("PORT")
            If b("ADR") <> "" Then dr("ADR") = b("ADR")
        Next
    End Sub

    Private Function NajdiAleboPridaj(ByVal t As DataTable, ByVal Clock As String) As DataRow
        Dim r() As DataRow = t.Select("CLOCK='" & Replace(Clock, "'", "''") & "'")
        If r.Length > 0 Then Return r(0)
        Dim dr As DataRow = t.NewRow
        For Each c As DataColumn In t.Columns
            dr(c) = ""
        Next
        dr("CLOCK") = Clock
        dr("AKTIVNY") = "1"
        t.Rows.Add(dr)
        Return dr
    End Function

    Private Function NacitajBlokyCmd(ByVal Subor As String) As List(Of Dictionary(Of String, String))
        Dim bloky As New List(Of Dictionary(Of String, String))
        If Not File.Exists(Subor) Then Return bloky
        Dim b As Dictionary(Of String, String) = Nothing
        For Each riadok As String In File.ReadAllLines(Subor, System.Text.Encoding.Default)
            Dim r As String = Trim(riadok)
            Dim kluc As String = UCase(Trim(Split(Split(r, "=")(0), " ")(0)))
            Dim hodnota As String = If(r.Contains("="), Trim(Mid(r, InStr(r, "=") + 1)), Trim(Mid(r, Len(kluc) + 1)))
            Select Case kluc
                Case "CLOCK"
                    b = New Dictionary(Of String, String) From {{"CLOCK", Trim(Split(hodnota, ",")(0))}, {"IP", If(hodnota.Contains(","), Trim(Split(hodnota, ",")(1)), "")},
                                                                {"MEDIA", ""}, {"BAUD", ""}, {"PORT", ""}, {"SENDPEP", ""}, {"ADR", ""}}
                    bloky.Add(b)
                Case "MEDIA", "BAUD", "PORT", "SENDPEP"
                    If b IsNot Nothing Then b(kluc) = hodnota
                Case "SENDCONFIGURATION"
                    If b IsNot Nothing Then b("ADR") = Trim(Split(hodnota, "\")(0))
            End Select
        Next
        Return bloky
    End Function

    ''' <summary>
    ''' Pripravi konfiguracne subory terminalu MASTER v PhantomMaster\ADR, ktore posle setup.cmd:
    ''' master.cfg (cislo terminalu, DOT, pristupy a letny/zimny cas z nastaveni), timezone.cfg a pri
    ''' eAccess aj ACCES&lt;n&gt;.cfg pre kazdy pristup. Vrati True pri chybe.
    ''' </summary>
    Public Function KonfiguraciaMasterCfg(ByVal Owner As Object, ByVal Clock As String, ByVal Typ As eTypZmenyMasterCfg, ByVal Adr As String, ByVal Access As String, ByVal Dot As String, ByVal IntClock As String) As Boolean
        Try
            Dim dir As String = VratWorkingDir(eTypTerminalu.eMaster) & Trim(Adr) & "\"
            Directory.CreateDirectory(dir)
            Dim obsah As String = "CLOCK=" & Clock & vbCrLf & If(IntClock <> "", "INTCLOCK=" & IntClock & vbCrLf, "") & "DOT=" & Dot & vbCrLf
            File.WriteAllText(dir & "master.cfg", obsah & "ACCESS=" & Access & vbCrLf &
                "Date of daylight savings begins = " & gParamXMLConfig.WSD & "/" & gParamXMLConfig.WSM & vbCrLf & "Time of daylight savings begins = " & gParamXMLConfig.WST & vbCrLf &
                "Date of daylight savings ends = " & gParamXMLConfig.SWD & "/" & gParamXMLConfig.SWM & vbCrLf & "Time of daylight savings ends = " & gParamXMLConfig.SWT & vbCrLf)
            File.WriteAllText(dir & "timezone.cfg", obsah)
            If Typ = eTypZmenyMasterCfg.eAccess Then
                For Each a As String In Split(Access, ",")
                    If Trim(a) <> "" Then File.WriteAllText(dir & "ACCES" & Trim(a) & ".cfg", obsah & "ACCESS=" & Trim(a) & vbCrLf)
                Next
            End If
            Return False
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(mcfg)# " & ex.Message)
            Return True
        End Try
    End Function

    ''' <summary>Nacita Net2.dat ("adresa podadresa kod") do gTablePrerusNet2.</summary>
    Public Sub NacitajZoznamPrerNet2()
        gTablePrerusNet2 = New DataTable
        gTablePrerusNet2.Columns.Add("Address", GetType(String))
        gTablePrerusNet2.Columns.Add("Subaddress", GetType(String))
        gTablePrerusNet2.Columns.Add("KodPrerus", GetType(String))
        Dim subor As String = CParam.VratAdresarLomitko(gDirZaltaZo) & "Net2.dat"
        If Not File.Exists(subor) Then Exit Sub
        For Each r As String In File.ReadAllLines(subor)
            Dim p() As String = Split(r, " ")
            If Trim(r) = "" OrElse r.StartsWith("#") OrElse p.Length < 3 Then Continue For
            gTablePrerusNet2.Rows.Add(p(0), p(1), p(2))
        Next
    End Sub

    ''' <summary>
    ''' Prenos zaznamov, ktore zberac PF ulozil v tvare zaznamov TIMEPROX (transx.dat); spracovany
    ''' subor sa odstrani.
    ''' </summary>
    Public Function NacitanieRepPF(ByVal SuborDAT As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, ByVal Prepisat As Boolean) As Integer
        Return NacitanieRepTimeprox(SuborDAT, False, DBConnPRI, DBConnSEC)
    End Function

    ''' <summary>
    ''' Prenos prechodov, ktore Net2Comm.exe zapisal do Net2Comm.rep ("yyyy-MM-dd HH:mm:ss karta
    ''' adresa podadresa"): zariadenie (adresa, podadresa) dostane kod prerusenia z Net2.dat a riadok
    ''' sa spracuje ako zaznam TIMEPROX "adresa karta cas datum kod". Povodne riadky idu do zalohy
    ''' N2Backup, spracovany subor sa odstrani.
    ''' </summary>
    Public Function NacitanieRepNet2(ByVal SuborREP As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        If Not File.Exists(SuborREP) Then Return 0
        Dim riadky() As String = File.ReadAllLines(SuborREP)
        Dim zaznamy As New List(Of String)
        For Each r As String In riadky
            Dim p() As String = Split(Trim(r), " ")
            If p.Length = 5 Then
                Dim kod() As DataRow = gTablePrerusNet2.Select("Address='" & Replace(p(3), "'", "''") & "' AND Subaddress='" & Replace(p(4), "'", "''") & "'")
                zaznamy.Add(p(3) & " " & p(2) & " " & p(1) & " " & p(0) & " " & If(kod.Length > 0, kod(0)("KodPrerus") & "", ""))
            Else
                zaznamy.Add(r)  ' nespravny riadok zapise citanie TIMEPROX medzi chybne
            End If
        Next
        Try
            File.AppendAllLines(gParamXMLConfig.N2Backup, riadky)
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(n2b)# " & ex.Message)
        End Try
        File.WriteAllLines(SuborREP, zaznamy)
        Return NacitanieRepTimeprox(SuborREP, False, DBConnPRI, DBConnSEC)
    End Function

    ''' <summary>
    ''' Oznam podla pravidla gTableMasterInfo: den (DNI, 1 pondelok .. 7 nedela), cas CASOD-CASDO
    ''' a kod prerusenia citacky z master.dat; vyhovujuci prechod sa posle e-mailom na EMAIL a zapise do protokolu.
    ''' </summary>
    Public Sub KontrolaPreruseniPSsmsmail1R(ByVal Pravidlo As DataRow, ByVal z As CZaznamPS, ByRef DBConnPRI As SqlConnection)
        Dim den As String = CStr(If(z.Datum.DayOfWeek = DayOfWeek.Sunday, 7, CInt(z.Datum.DayOfWeek)))
        If Pravidlo("DNI") & "" <> "" AndAlso Not (Pravidlo("DNI") & "").Contains(den) Then Exit Sub
        Dim cas As Integer = TimeToSec(z.Cas)
        If Pravidlo("CASOD") & "" <> "" AndAlso cas < StringTimeToSec(Pravidlo("CASOD") & "") Then Exit Sub
        If Pravidlo("CASDO") & "" <> "" AndAlso cas > StringTimeToSec(Pravidlo("CASDO") & "") Then Exit Sub
        If Pravidlo("KodPrerus") & "" <> "" Then
            ' kod prerusenia citacky podla master.dat (MASTER, ACCESS, HEAD)
            Dim r() As DataRow = gTablePrerusMaster.Select("Master='" & Replace(z.Master & "", "'", "''") & "' AND Access='" & Replace(z.Access & "", "'", "''") & "' AND Head='" & Replace(z.Snimac & "", "'", "''") & "'")
            If r.Length = 0 OrElse r(0)("KodPrerus") & "" <> Pravidlo("KodPrerus") & "" Then Exit Sub
        End If
        Dim text As String = z.CisloKarty & " " & Format(z.Datum, "dd.MM.yyyy") & " " & Format(z.Cas, "HH:mm") & " " & Pravidlo("NazovPrerus")
        ZapisDoProtokolSuboru("Oznam MASTER: " & text)
        If Pravidlo("EMAIL") & "" <> "" Then
            Dim chyba As String = ""
            SendMail2(gParamXMLConfig.MailSMTPServer, gParamXMLConfig.MailAccount, Pravidlo("EMAIL") & "", "ZaltaZo - prerušenie " & Pravidlo("NazovPrerus"), text, Nothing, chyba,
                     gParamXMLConfig.MailOver, gParamXMLConfig.MailOverKonto, gParamXMLConfig.MailOverPwd, gParamXMLConfig.MailPort, gParamXMLConfig.MailUseSSL)
        End If
    End Sub

    ''' <summary>Je sluzba ZaltazoService nainstalovana a spustena?</summary>
    Public Sub DetectZaltazoService(ByRef Instalovana As Boolean, ByRef Spustena As Boolean)
        Instalovana = False
        Spustena = False
        Try
            For Each s As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices
                If s.ServiceName = "ZaltazoService" Then
                    Instalovana = True
                    Spustena = (s.Status = System.ServiceProcess.ServiceControllerStatus.Running)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "e-mail"
    ''' <summary>True ak je text jedna alebo viac e-mailovych adries oddelenych ";" alebo ",".</summary>
    Public Function FormatMail(ByVal Adresy As String) As Boolean
        For Each a As String In Adresy.Split(";"c, ","c)
            Try
                Dim m As New MailAddress(Trim(a))
            Catch ex As Exception
                Return False
            End Try
        Next
        Return True
    End Function

    ''' <summary>
    ''' SMTP server a adresa predvoleneho postoveho konta pouzivatela (Internet Account Manager);
    ''' False ak ziadne nie je.
    ''' </summary>
    Public Function DetectMail(ByRef Server As String, ByRef Konto As String) As Boolean
        Try
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Account Manager")
                If k Is Nothing Then Return False
                Using a As Microsoft.Win32.RegistryKey = k.OpenSubKey("Accounts\" & k.GetValue("Default Mail Account", ""))
                    If a Is Nothing OrElse a.GetValue("SMTP Server") Is Nothing Then Return False
                    Server = a.GetValue("SMTP Server") & ""
                    Konto = a.GetValue("SMTP Email Address", "") & ""
                    Return True
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "pomocne"
    Public Sub Pauza(ByVal Milisekundy As Integer)
        Dim koniec As Date = Now.AddMilliseconds(Milisekundy)
        Do While Now < koniec
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Function NulaX(ByVal Pocet As Integer) As String
        Return New String("0"c, Pocet)
    End Function

    ''' <summary>Adresar cesty bez nazvu suboru: "C:\a\b.cmd" da "C:\a\".</summary>
    Public Function VratAdresarCesty(ByVal Cesta As String) As String
        Return Mid(Cesta, 1, InStrRev(Cesta, "\"))
    End Function

    ''' <summary>Cas "H:M[:S]" ako HH:MM:SS; nespravny cas da "".</summary>
    Public Function FormatHHMMSS(ByVal Cas As String) As String
        Dim d As Date
        If TransJeCas(Cas, d) Then Return Format(d, "HH:mm:ss")
        Return ""
    End Function

    ''' <summary>Cas bez oddelovaca: "8:05" da "0805".</summary>
    Public Function FormatHHMMspolu(ByVal Cas As String) As String
        Return Replace(FormatHHMM(Cas), ":", "")
    End Function

    Public Function FormatHH2bMM2bSS(ByVal h As Integer, ByVal m As Integer, ByVal s As Integer) As String
        Return New CalriTro.HMTime().FormatHH2bMM2bSS(h, m, s)
    End Function
#End Region

End Module
