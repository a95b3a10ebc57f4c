Imports System.IO
Imports ZaltazoService

''' <summary>
''' The service as the service manager runs it: OnStart with its settings, a timer pass that writes
''' the presence overview from the database, OnStop; the clock sync of the download pass.
''' </summary>
<Collection("Module1")>
Public Class SluzbaTests

    Private Class SluzbaNaSkusku
        Inherits Global.ZaltazoService.ZaltazoService
        Public Sub Spusti()
            OnStart(New String() {})
        End Sub
        Public Sub Zastav()
            OnStop()
        End Sub
    End Class

    ' The service over the ZaltaZo folder d (x its ZaltaZo.xml, more settings of a test's own already
    ' in it): the database stand-in's SVYDO, a pass every minute, the presence overview into d; started,
    ' left until its first pass has written the overview, stopped. Returns the service's log.
    Private Shared Function JedenPrechod(ByVal d As String, ByVal x As CXMLINI) As String
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        x.SaveSetting("ZaltazoService", "TSInterval", "1")
        x.SaveSetting("ZaltazoService", "TSDirPrit", d)
        Dim log As String = Path.Combine(d, "sluzba.log")
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZaltazoService.xml"),
                          "<cfg><ZaltaZoDirectory>" & d & "</ZaltaZoDirectory><ServiceLogFile>" & log & "</ServiceLogFile></cfg>")

        Dim s As New SluzbaNaSkusku
        s.Spusti()
        Dim koniec As Date = Now.AddSeconds(30)
        Do While Not File.Exists(Path.Combine(d, "PrehladPrit.csv")) AndAlso Now < koniec
            Threading.Thread.Sleep(200)
        Loop
        Threading.Thread.Sleep(500)
        s.Zastav()
        Return File.ReadAllText(log)
    End Function

    <Fact>
    Public Sub Sluzba_StartPrechodCasovacaPrehladPritomnostiStop()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-sluzba-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(d, "Phantom"))
        Dim protokol As String = JedenPrechod(d, New CXMLINI(Path.Combine(d, "ZaltaZo.xml")))

        Dim riadky() As String = File.ReadAllLines(Path.Combine(d, "PrehladPrit.csv"))
        Assert.Equal("Os. číslo;Zamestnanec;Príchod;Odchod;PNP;Stav", riadky(1))
        Assert.Contains("Načítanie parametrov z adresara ZaltaZo", protokol)
        Assert.Contains("Ukončenie služby", protokol)
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Phantom", "ZaltaZoTest.tst")))
    End Sub

    <Fact>
    Public Sub PrechodCasovaca_SynchronizaciaCasuNastaviHodinyJedinehoTerminalu()
        ' One Timeprox terminal (first row of the list) whose clock is off; TSSyncTime 1: the download
        ' pass runs td.cmd before it, and the communicator stand-in sets the clock to this computer's.
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-td-" & Guid.NewGuid.ToString("N"))
        Dim phantom As String = Path.Combine(d, "Phantom")
        Directory.CreateDirectory(phantom)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Fantom.dll"), Path.Combine(phantom, "Fantom.dll"))
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"01|1|SP|9600|1||100|CNB|1|Vrátnica|001|1|1||"})
        File.WriteAllLines(Path.Combine(phantom, "td.cmd"), {"CLOCK = 01", "SetTimeDate", "ExitPhantom"})
        File.WriteAllLines(Path.Combine(phantom, "trans01.cmd"), {"CLOCK = 01", "ReadTransactions trans.rep", "ExitPhantom"})
        File.WriteAllLines(Path.Combine(phantom, "Terminal01.txt"), {"[TIMEDATE]", "01.01.2026 00:00:00"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("trans", "ComApp", "D")
        x.SaveSetting("ZaltazoService", "TSSyncTime", "1")
        Dim protokol As String = JedenPrechod(d, x)

        Assert.Contains("Time sync start", protokol)
        Assert.Contains("Time sync end: 0", protokol)
        Dim pamat() As String = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Phantom", "Terminal01.txt"))
        Assert.StartsWith(Now.ToString("dd.MM.yyyy "), pamat(Array.IndexOf(pamat, "[TIMEDATE]") + 1))
    End Sub

    ' Master terminal 01 in a folder of its own (d) whose memory holds one pass line; EvidDochMaster 1
    ' stores the punch with the access and head that the line names.
    Private Function MasterTerminal(prechod As String, ByRef d As String) As CXMLINI
        d = Path.Combine(Path.GetTempPath(), "zaltazo-mstr-" & Guid.NewGuid.ToString("N"))
        Dim phantomM As String = Path.Combine(d, "PhantomMaster")
        Directory.CreateDirectory(phantomM)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Fantom.dll"), Path.Combine(phantomM, "Fantom.dll"))
        File.WriteAllLines(Path.Combine(d, "ZoznamTermM.dat"), {"01|1|IP|9600|3001|127.0.0.1|1|1|Brána|001|"})
        File.WriteAllLines(Path.Combine(phantomM, "citaj01.cmd"), {"CLOCK = 01", "ReadTransactions trans.rep", "ExitPhantom"})
        File.WriteAllLines(Path.Combine(phantomM, "Terminal01.txt"), {"[TRANS]", prechod})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("trans", "ComApp", "D")
        x.SaveSetting("upload", "CardNum", "8")
        x.SaveSetting("general", "EvidDochMaster", "1")
        Return x
    End Function

    <Fact>
    Public Sub PrechodCasovaca_MasterPatPolozkovyZaznamZapiseAccessAHeadZPrvejPolozky()
        ' A Master terminal's pass of five items ("010203" packs master 01, access 02, head 03); with
        ' EvidDochMaster 1 the punch is stored with the access and head it names.
        Dim d As String = Nothing
        Dim x As CXMLINI = MasterTerminal("010203 55443322 15.12.2026 08:30:00 type=pass", d)
        Using c As SqlClient.SqlConnection = PrenosTests.Pripoj()
            PrenosTests.Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '55443322'")
            PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9002'")
            PrenosTests.Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('T9002', 'Eva', 'Testová', '55443322')")
            Try
                JedenPrechod(d, x)
                Assert.Equal(1, PrenosTests.Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '55443322' AND Snimac = '01' AND Access = '02' AND Head = '03'"))
            Finally
                PrenosTests.Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '55443322'")
                PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9002'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PrechodCasovaca_DennaZalohaKratkyRiadokZalohujeDalsiPrechod()
        ' With a day backup folder, a Master line of two fields goes to the main backup only, and the
        ' pass after it is still backed up.
        Dim d As String = Nothing
        Dim x As CXMLINI = MasterTerminal("010203 55443399" & vbCrLf & "010203 55443322 15.12.2026 08:30:00 type=pass", d)
        x.SaveSetting("trans", "FileBackupMaster", Path.Combine(d, "zaloha.txt"))
        x.SaveSetting("trans", "DirBackupDay", d)
        Using c As SqlClient.SqlConnection = PrenosTests.Pripoj()
            Try
                JedenPrechod(d, x)
                Assert.Contains("010203 55443322 15.12.2026", File.ReadAllText(Path.Combine(d, "zaloha.txt")))
            Finally
                PrenosTests.Sql(c, "DELETE FROM dsNeopravnenyVstup WHERE CisloNeevidKarty IN ('55443322', '55443399')")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PrechodCasovaca_DeleteLastCezHodinuNechaZaznamInehoAccessAHead()
        ' DeleteLast 5 and a Master pass at 08:02: the window reaches back to 07:57 of the previous
        ' hour. The card's 07:59 reading on the same master's other access and head stays.
        Dim d As String = Nothing
        Dim x As CXMLINI = MasterTerminal("010203 55443322 15.12.2026 08:02:00 type=pass", d)
        x.SaveSetting("trans", "DeleteLast", "5")
        Using c As SqlClient.SqlConnection = PrenosTests.Pripoj()
            PrenosTests.Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '55443322'")
            PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9002'")
            PrenosTests.Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('T9002', 'Eva', 'Testová', '55443322')")
            PrenosTests.Sql(c, "INSERT INTO dsVstup (Snimac, Access, Head, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('01', '09', '09', 'T9002', '55443322', '2026-12-15', '07:59', 'IN', 'A')")
            Try
                JedenPrechod(d, x)
                Assert.Equal(2, PrenosTests.Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '55443322'"))
            Finally
                PrenosTests.Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '55443322'")
                PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9002'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PrechodCasovaca_AutUploadBezPoctuKarietTerminaluZapiseJehoKarty()
        ' AUTUPLOAD 1 asks the pass for the card lists. Terminal 01 gives no KARTY count, so its
        ' saldo01.dat has no row limit; the card sorted first has no terminal and is left out.
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-saldo-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(d, "Phantom"))
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"01|1|SP|9600|1|||CNB|1|Vrátnica|001|1|1||"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("upload", "CardNum", "8")
        x.SaveSetting("trans", "UploadSetClock", "1")
        Using c As SqlClient.SqlConnection = PrenosTests.Pripoj()
            PrenosTests.Sql(c, "DELETE FROM dsParam WHERE KodParam = 'AUTUPLOAD'")
            PrenosTests.Sql(c, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('AUTUPLOAD', '1')")
            PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T9003', 'T9004')")
            PrenosTests.Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, Zaradenie) VALUES ('T9003', 'Adam', 'Prvý', '00000001', '')")
            PrenosTests.Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, Zaradenie) VALUES ('T9004', 'Eva', 'Testová', '55443344', '01|')")
            Try
                JedenPrechod(d, x)
                Assert.Contains("55443344", File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Phantom", "saldo01.dat")))
            Finally
                PrenosTests.Sql(c, "DELETE FROM dsParam WHERE KodParam = 'AUTUPLOAD'")
                PrenosTests.Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T9003', 'T9004')")
                PrenosTests.Sql(c, "DELETE FROM dsPlatnaKarta WHERE TCisloKart IN ('00000001', '55443344')")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DoplnenieCD1X_ProgramSDlhymVystupomSluzbuNezastavi()
        ' The program of SvydoPath run with /CD writes more to its standard output than a pipe holds.
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-cd-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Dim program As String = Path.Combine(d, "svydo.sh")
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo $$ > pid" & vbLf & "exec head -c 300000 /dev/zero" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & program).WaitForExit()
        Module1.gParamXMLConfig = New CParam With {.SvydoPath = program}
        Dim s As New Global.ZaltazoService.ZaltazoService
        Dim beh = Threading.Tasks.Task.Run(Sub() s.GetType().GetMethod("DoplnenieCD1X", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, Nothing))
        Try
            Assert.True(beh.Wait(30000), "the service still waits for the program")
        Finally
            If Not beh.IsCompleted Then Diagnostics.Process.Start("kill", File.ReadAllText(Path.Combine(d, "pid")).Trim()).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub XMLConf2_NovaKonfiguraciaSaNaplni()
        ' The settings of ZaltazoService.xml written into a new configuration
        Dim x As New XMLConf2
        x.CreateNewConf()
        Assert.True(x.WriteValue("ZaltaZoDirectory", "/tmp/zaltazo"))
        Assert.NotNull(x.AddNewNode("ServiceLogFile"))
        Assert.Equal("/tmp/zaltazo", x.ReadValue("ZaltaZoDirectory"))
    End Sub

End Class
