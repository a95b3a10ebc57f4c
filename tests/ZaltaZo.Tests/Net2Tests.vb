' Runs frmMain's private Net2 download with Net2Comm.exe copied into a Net2 folder beside the
' program, the server's events given in Net2Server.txt and the device map in Net2.dat. The first
' test checks that only passes from the interval ending now are stored: a known card goes into
' dsVstup with the interruption code its device line maps to, and an unknown card into
' dsNeopravnenyVstup. It also checks the backup lines and that N2LastDate moves to today. The
' second test checks that a server that does not answer gives a nonzero result and leaves
' N2LastDate as it was. Both switch the thread culture to sk-SK and restore it in Finally.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' The Net2 download as ZaltaZo runs it: Net2Comm.exe (stand-in, stubs/Net2Comm) in the Net2\ folder
''' beside the program writes the passes of the interval from the Net2 server's memory, and ZaltaZo
''' reads its output: the device's code from Net2.dat, a known card into dsVstup, an unknown one
''' refused. Database: the stand-in's SVYDO.
''' </summary>
Public Class Net2Tests

    <Fact>
    Public Sub Net2Download_UloziZnamuKartuSKodomZariadeniaANeznamuOdmietne()
        ' ZaltaZo keeps Net2's last download as dd-MM-yyyy and reads it back by the Slovak culture
        Dim kultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sk-SK")
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-net2-" & Guid.NewGuid.ToString("N"))
        Dim net2 As String = Path.Combine(Application.StartupPath, "Net2")
        Directory.CreateDirectory(d)
        Directory.CreateDirectory(net2)
        ' Both files are copied over any earlier ones on every run, and the Net2 folder is deleted
        ' in Finally.
        For Each s As String In {"Net2Comm.exe", "Fantom.dll"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, s), Path.Combine(net2, s), True)
        Next
        ' Yesterday falls inside the interval that ends now, while a pass dated a year ahead must
        ' be left out.
        Dim vcera As String = Format(Date.Today.AddDays(-1), "yyyy-MM-dd"), buduciRok As String = Format(Date.Today.AddYears(1), "yyyy-MM-dd")
        ' Each event is date, time, card, device and a number. Card 88776601 on device 10 with 1
        ' maps to IN through Net2.dat, and 88776699 is a card no employee has; the third line
        ' would map to OT but lies outside the interval.
        File.WriteAllLines(Path.Combine(net2, "Net2Server.txt"), {"[EVENTS]", vcera & " 07:55:00 88776601 10 1", vcera & " 07:58:00 88776699 10 1", buduciRok & " 08:00:00 88776601 10 2"})
        File.WriteAllLines(Path.Combine(d, "Net2.dat"), {"10 1 IN", "10 2 OT"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("Net2", "N2User", "admin")
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Main.gParamXMLConfig.N2On = "1"
        Main.gParamXMLConfig.N2Backup = Path.Combine(d, "BackupNet2.txt")
        ' The interruption list and both terminal tables are loaded only after ReadParam has
        ' filled the settings.
        Main.NacitajZoznamPrerNet2()
        Module1.ReadKonfTIMEPROX(Nothing, Module1.gTableConfigT)
        Module1.ReadKonfMASTER(Nothing, Module1.gTableConfigM)

        Dim f As New frmMain
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '887766%'")
            Sql(c, "DELETE FROM dsNeopravnenyVstup WHERE CisloNeevidKarty LIKE '887766%'")
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'N2T01'")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('N2T01', 'Ján', 'Kováč', '88776601')")
            Try
                f.Show()
                Application.DoEvents()
                ' the interval ends now: next year's pass is not in it
                Dim args() As Object = {False, c, Nothing}
                Assert.Equal(0, CInt(GetType(frmMain).GetMethod("PrenosUdajovDownloadNet2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)))

                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '88776601' AND OsCislo = 'N2T01' AND Snimac = '10' AND Prerusenie = 'IN'"))
                ' Exactly one dsVstup row for the prefix shows that the year-ahead pass of the
                ' same card was not stored.
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam LIKE '887766%'"))
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsNeopravnenyVstup WHERE CisloNeevidKarty = '88776699'"))
                ' Net2Comm.rep, the tool's output, must be gone once ZaltaZo has read it.
                Assert.False(File.Exists(Path.Combine(net2, "Net2Comm.rep")))
                ' Two backup lines are the two passes inside the interval, known and unknown card
                ' alike.
                Assert.Equal(2, File.ReadAllLines(Main.gParamXMLConfig.N2Backup).Length)
                ' CDate reads the stored date by the sk-SK culture set above.
                Assert.Equal(Date.Today, CDate(New CXMLINI(Main.gSuborXML).GetSetting("Net2", "N2LastDate", "")).Date)
            Finally
                f.Dispose()
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '887766%'")
                Sql(c, "DELETE FROM dsNeopravnenyVstup WHERE CisloNeevidKarty LIKE '887766%'")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'N2T01'")
                Directory.Delete(net2, True)
                Thread.CurrentThread.CurrentCulture = kultura
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Net2Download_ServerNeodpovieNechaPoslednyPrenos()
        Dim kultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("sk-SK")
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-net2-" & Guid.NewGuid.ToString("N"))
        Dim net2 As String = Path.Combine(Application.StartupPath, "Net2")
        Directory.CreateDirectory(d)
        Directory.CreateDirectory(net2)
        ' no Net2Server.txt: the server does not answer and Net2Comm leaves Net2Comm.err
        For Each s As String In {"Net2Comm.exe", "Fantom.dll"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, s), Path.Combine(net2, s), True)
        Next
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        ' A preset last download that a failed run must leave untouched.
        x.SaveSetting("Net2", "N2LastDate", "01-12-2026")
        x.SaveSetting("Net2", "N2LastTime", "06:00:00")
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Main.gParamXMLConfig.N2On = "1"
        Main.gParamXMLConfig.N2Backup = Path.Combine(d, "BackupNet2.txt")

        Dim f As New frmMain
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Try
                Dim args() As Object = {False, c, Nothing}
                ' A nonzero result marks the failed download.
                Assert.NotEqual(0, CInt(GetType(frmMain).GetMethod("PrenosUdajovDownloadNet2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)))
                Assert.Equal("01-12-2026", New CXMLINI(Main.gSuborXML).GetSetting("Net2", "N2LastDate", ""))
            Finally
                f.Dispose()
                Directory.Delete(net2, True)
                Thread.CurrentThread.CurrentCulture = kultura
            End Try
        End Using
    End Sub

End Class
