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

End Class
