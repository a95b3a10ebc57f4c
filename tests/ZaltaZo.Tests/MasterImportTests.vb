Imports System.IO
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' A Master's trans.rep imported as Timeprox passes (Master2Timeprox 1): the line's reader into
''' dsVstup. Database: the stand-in's SVYDO.
''' </summary>
Public Class MasterImportTests

    <Fact>
    Public Sub NacitanieRepMaster_PatPolovyRiadokMaAccessAHeadZPrvehoPola()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-mstr-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        ' the 5-field form: master, access and head packed in the first field
        File.WriteAllLines(Path.Combine(d, "trans.rep"), {"010203 99776611 08:00 15/12/26 type=0"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("upload", "CardNum", "8")
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Main.gParamXMLConfig.Master2Timeprox = "1"
        Main.gParamXMLConfig.EvidDochMaster = "1"
        Module1.NacitajZoznamPrerMaster()

        Dim f As New frmMain
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '997766%'")
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'MST01'")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('MST01', 'Peter', 'Masterový', '99776611')")
            Try
                Dim args() As Object = {Path.Combine(d, "trans.rep"), True, c, Nothing}
                Assert.Equal(0, CInt(GetType(frmMain).GetMethod("NacitanieRepMaster", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)))
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99776611' AND OsCislo = 'MST01' AND Snimac = '01' AND Access = '02' AND Head = '03'"))
            Finally
                f.Dispose()
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '997766%'")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'MST01'")
            End Try
        End Using
    End Sub

End Class
