' Runs frmMain's schedule timer handler in the minute set as Import1Time. It checks that the
' planned REP import stores only the DirImport1 files whose names give a day later than
' Import1LastFile: a known card goes into dsVstup and an unknown one into dsNeopravnenyVstup. The
' newest file's day must then be written back as Import1LastFile. Rows are keyed on the card
' prefix 998877 and removed before and after.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' The planned REP import (Import REP súboru) as the schedule timer runs it at Import1Time: the files
''' of DirImport1 dated after Import1LastFile are stored as an external REP file is (a known card
''' into dsVstup, an unknown one refused), and the last file's date is saved. Database: the
''' stand-in's SVYDO.
''' </summary>
Public Class PlanovaneCinnostiTests

    <Fact>
    Public Sub ImportRep_UloziLenSuborPoPoslednomImporte()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-imp1-" & Guid.NewGuid.ToString("N"))
        Dim dirImport As String = Path.Combine(d, "import")
        Directory.CreateDirectory(dirImport)
        ' The earlier file lies before Import1LastFile, so its pass of the known card must not be
        ' stored.
        File.WriteAllLines(Path.Combine(dirImport, "20261205.rep"), {"01 99887701 07:00 05/12/26 IN"})
        File.WriteAllLines(Path.Combine(dirImport, "20261215.rep"), {"01 99887701 08:05 15/12/26 IN", "01 99887799 08:07 15/12/26 IN"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        x.SaveSetting("trans", "DirImport1", dirImport)
        ' ToShortDateString follows the current culture, and the final assert builds its expected
        ' value the same way.
        x.SaveSetting("trans", "Import1LastFile", New Date(2026, 12, 10).ToShortDateString)
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Module1.ReadKonfTIMEPROX(Nothing, Module1.gTableConfigT)
        Module1.ReadKonfMASTER(Nothing, Module1.gTableConfigM)

        Dim f As New frmMain
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '998877%'")
            Sql(c, "DELETE FROM dsNeopravnenyVstup WHERE CisloNeevidKarty LIKE '998877%'")
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'IMP01'")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('IMP01', 'Eva', 'Importná', '99887701')")
            Try
                f.Show()
                Application.DoEvents()
                ' the timer's tick in the minute of Import1Time
                If Date.Now.Second > 57 Then Thread.Sleep(3000)
                Main.gParamXMLConfig.Import1Time = Format(Date.Now, "HH:mm")
                ' The tick handler is invoked directly with Nothing as its only argument.
                GetType(frmMain).GetMethod("mTimerIne2_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Nothing})

                ' One row for the prefix is the known card's pass from the later file; the earlier
                ' file's pass would make it two.
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam LIKE '998877%'"))
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887701' AND OsCislo = 'IMP01' AND VstupDat = '2026-12-15' AND Prerusenie = 'IN'"))
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsNeopravnenyVstup WHERE CisloNeevidKarty = '99887799'"))
                ' The stored value moves to the later file's day, the newest one imported.
                Assert.Equal(New Date(2026, 12, 15).ToShortDateString, New CXMLINI(Main.gSuborXML).GetSetting("trans", "Import1LastFile", ""))
            Finally
                f.Dispose()
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '998877%'")
                Sql(c, "DELETE FROM dsNeopravnenyVstup WHERE CisloNeevidKarty LIKE '998877%'")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'IMP01'")
            End Try
        End Using
    End Sub

End Class
