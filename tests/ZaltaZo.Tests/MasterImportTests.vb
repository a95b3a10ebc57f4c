' Exercises frmMain's Master import, its camera-photo lookup and the Master interruption dialog.
' Each test points the program's shared settings at a fresh temporary folder, loads them with
' CParam.ReadParam and invokes private members by reflection. Module1 and Main hold these settings
' as globals, so the folder, XML and log paths are set before ReadParam runs. Fields of
' gParamXMLConfig are overridden only after ReadParam has filled it. Database rows are keyed on
' the card prefix 997766 and removed before and after the import.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' A Master's trans.rep imported as Timeprox passes (Master2Timeprox 1): the line's reader into
''' dsVstup; and the readers' interruption codes of master.dat (Prerušenia MASTER). Database: the
''' stand-in's SVYDO.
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
        ' The card number in the trans.rep line has eight digits.
        x.SaveSetting("upload", "CardNum", "8")
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        ' "0" from ReadParam is taken as a successful load, which the settings below depend on.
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
                ' The arguments are the file, True, the open connection, and Nothing for the last
                ' parameter.
                Dim args() As Object = {Path.Combine(d, "trans.rep"), True, c, Nothing}
                Assert.Equal(0, CInt(GetType(frmMain).GetMethod("NacitanieRepMaster", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)))
                ' The expected row splits "010203" two digits at a time into reader 01, access 02
                ' and head 03, and matches card 99776611 to MST01.
                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99776611' AND OsCislo = 'MST01' AND Snimac = '01' AND Access = '02' AND Head = '03'"))
                ' with the camera photos on, a Master's pass finds no camera in the Timeprox list
                Main.gParamXMLConfig.CamFTPdir = d
                ' The camera log goes into the temporary folder, so the message asserted below is
                ' the only thing this test can find there.
                Main.gParamXMLConfig.CamIPPhotoDirArch = d
                Main.gParamXMLConfig.CamIPlog = Path.Combine(d, "CamIP.log")
                CType(f, IZapisVstupov).PrenosObrazZaznamovIPkamera(c, New CZaznam With {.Snimac = "01"}, eTypTerminaluTMN.eMaster, "01 99776611")
                Assert.Contains("ID terminálu nebolo nájdené", File.ReadAllText(Main.gParamXMLConfig.CamIPlog))
            Finally
                f.Dispose()
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam LIKE '997766%'")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'MST01'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PreruseniaMaster_RiadokBezDruhehoKoduHoNepreberaZPredoslehoRiadku()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-mstr-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        ' one Master, clock 01 with access 1
        Module1.ReadKonfMASTER(Nothing, Module1.gTableConfigM)
        Dim r As DataRow = Module1.gTableConfigM.NewRow
        For Each c As DataColumn In Module1.gTableConfigM.Columns
            r(c) = ""
        Next
        r("CLOCK") = "01" : r("ACCESS") = "1" : r("AKTIVNY") = "1"
        Module1.gTableConfigM.Rows.Add(r)
        Dim md As String = Path.Combine(Application.StartupPath, "master.dat")
        ' master.dat lives beside the program, so its earlier content is kept and restored in
        ' Finally, or the file is deleted if there was none.
        Dim stary As String = If(File.Exists(md), File.ReadAllText(md), Nothing)
        ' a line with both codes, then one with a single code
        File.WriteAllLines(md, {"PS 05 01 00 A B", "DS 01 01 00 A"})
        Try
            Using f As New frmMasterPrer
                f.Init()
                ' mTableShow is a private field read by reflection; it holds the rows the dialog
                ' shows from master.dat.
                Dim t As DataTable = CType(GetType(frmMasterPrer).GetField("mTableShow", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataTable)
                Assert.Equal("B", t.Select("EI='PS'")(0)("KodPrerus2"))
                ' The DS line has a single code, so its second code must stay "" rather than the B
                ' of the PS line read before it.
                Assert.Equal("", t.Select("EI='DS' AND Access='01' AND Head='00'")(0)("KodPrerus2"))
            End Using
        Finally
            If stary Is Nothing Then File.Delete(md) Else File.WriteAllText(md, stary)
        End Try
    End Sub

End Class
