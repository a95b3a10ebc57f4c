Imports System.IO
Imports System.Data.SqlClient
Imports ZaltazoService

''' <summary>
''' The service's jobs and the rules they rest on: ZaltaZo.xml through CParam.ReadParam, the terminal
''' list, the record formats of trans.rep, and the download of punches into the SVYDO database of
''' the stand-in (stubs/start-db starts it before the tests). Both test classes share the module's
''' globals, so they run one after the other (collection Module1).
''' </summary>
<Collection("Module1")>
Public Class PrenosTests

    Private Shared Function Adresar() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Friend Shared Function Pripoj() As SqlConnection
        Dim c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
        c.Open()
        Return c
    End Function

    Friend Shared Sub Sql(c As SqlConnection, prikaz As String, ParamArray hodnoty() As Object)
        Using cmd As New SqlCommand(prikaz, c)
            For i As Integer = 0 To hodnoty.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Shared Function Pocet(c As SqlConnection, prikaz As String, ParamArray hodnoty() As Object) As Integer
        Using cmd As New SqlCommand(prikaz, c)
            For i As Integer = 0 To hodnoty.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
            Next
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    <Fact>
    Public Sub ReadParam_CitaPripojenieAHesloZoZaltaZoXml()
        Dim d As String = Adresar()
        Dim subor As String = Path.Combine(d, "ZaltaZo.xml")
        Dim x As New CXMLINI(subor)
        Assert.True(x.ChybaXML)
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        x.SaveSetting("ZaltazoService", "TSInterval", "30")
        Module1.gSuborXML = subor

        Assert.Equal("0", CParam.ReadParam(subor, d))

        Assert.Equal("svydo", Module1.gParamXMLConfig.Pwd)
        Assert.Equal("SVYDO", Module1.gParamXMLConfig.Database)
        Assert.False(Module1.gParamXMLConfig.WinAut)
        Assert.Equal(30, Module1.gParamXMLConfig.TSInterval)
        ' a key not in the file gives ReadParam's default
        Assert.Equal("P", Module1.gParamXMLConfig.ComApp)
        Assert.Equal("Phant32.exe", Module1.gParamXMLConfig.PhantomFile)
    End Sub

    <Fact>
    Public Sub ReadParam_NecitatelnySuborVratiChybu()
        Dim d As String = Adresar()
        Dim subor As String = Path.Combine(d, "ZaltaZo.xml")
        File.WriteAllText(subor, "<ZaltaZo><conn>")
        Module1.gSuborXML = subor
        Assert.Equal("-1", CParam.ReadParam(subor, d))
    End Sub

    <Fact>
    Public Sub ReadKonfTIMEPROX_CitaZoznamTerminalovBezHlavicky()
        Dim d As String = Adresar()
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {
            "#CLOCK|PEP|TYPPRIPOJ|RYCHLOST|PORT|IPADRESA|KARTY|SALDODAT|AKTIVNY|POPIS|INTCLOCK|CARDDOWN",
            "01|1|IP|9600|3001|10.0.0.5|100|CNB|1|Vrátnica|001|1|1||",
            "02|1|SP|9600|1"})
        Module1.gDirZaltaZo = d
        Dim t As DataTable = Nothing
        Module1.ReadKonfTIMEPROX(Nothing, t)
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("10.0.0.5", t.Rows(0)("IPADRESA"))
        Assert.Equal("001", t.Rows(0)("INTCLOCK"))
        ' a short line leaves the missing fields empty
        Assert.Equal("", t.Rows(1)("AKTIVNY"))
    End Sub

    <Fact>
    Public Sub TransJeDatumCas_FormatyZaznamovTerminalu()
        Dim d As Date
        Assert.True(Module1.TransJeDatum("15/12/26", d, True))
        Assert.Equal(New Date(2026, 12, 15), d)
        Assert.True(Module1.TransJeDatum("3.5.2024", d, False))
        Assert.Equal(New Date(2024, 5, 3), d)
        Assert.False(Module1.TransJeDatum("3.5.2024", d, True))
        ' Master records may hold date and time in either order: a time is no date
        Assert.False(Module1.TransJeDatum("08:30", d))
        Assert.True(Module1.TransJeCas("08:30:15", d, True))
        Assert.Equal(New TimeSpan(8, 30, 15), d.TimeOfDay)
        Assert.Equal(New Date(1899, 12, 30), d.Date)
        Assert.False(Module1.TransJeCas("25:00", d))
        Assert.False(Module1.TransJeCas("15/12/26", d))
    End Sub

    <Fact>
    Public Sub NacitanieRepTimeprox_ZapiseVstupZnamejKartyAOdmietneNeznamu()
        Dim d As String = Adresar()
        Module1.gParamXMLConfig = New CParam With {.CmdTimeout = 30, .CardNum = 8, .UseInternalClock = "0"}
        Module1.gZapisVstupov = New Global.ZaltazoService.ZaltazoService
        Dim rep As String = Path.Combine(d, "trans.rep")
        File.WriteAllLines(rep, {"--- CLOCK 01 ---", "01 99887766 08:30 15/12/26 IN", "01 11112222 08:31 15/12/26 IN"})
        Using c As SqlConnection = Pripoj()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam IN ('99887766','11112222')")
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9001'")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('T9001', 'Jana', 'Testová', '99887766')")
            Try
                Module1.NacitanieRepTimeprox(rep, True, c, Nothing)

                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887766' AND OsCislo = 'T9001' AND Prerusenie = 'IN'"))
                Assert.Equal(0, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '11112222'"))
                ' with the camera photos on, a Master's pass finds no camera in the Timeprox list
                Module1.gParamXMLConfig.CamFTPdir = d
                Module1.gParamXMLConfig.CamIPPhotoDirArch = d
                Module1.gParamXMLConfig.CamIPlog = Path.Combine(d, "CamIP.log")
                Module1.gZapisVstupov.PrenosObrazZaznamovIPkamera(c, New CZaznam With {.Snimac = "01"}, eTypTerminaluTMN.eMaster, "01 99887766")
                Assert.Contains("ID terminálu nebolo nájdené", File.ReadAllText(Module1.gParamXMLConfig.CamIPlog))
            Finally
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam IN ('99887766','11112222')")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9001'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NacitanieRepTimeprox_DeleteNoClockVynechaLenVstupSNeskorsimTejKarty()
        ' DeleteNoClock 1, DeleteLast 5: a reading is left out only when a later reading of the same
        ' card lies within the 5 minutes after it. At 23:58 they reach past midnight, where another
        ' card's reading at 00:01 does not count.
        Dim d As String = Adresar()
        Module1.gParamXMLConfig = New CParam With {.CmdTimeout = 30, .CardNum = 8, .UseInternalClock = "0", .DeleteNoClock = "1", .DeleteLast = 5}
        Module1.gZapisVstupov = New Global.ZaltazoService.ZaltazoService
        Dim rep As String = Path.Combine(d, "trans.rep")
        File.WriteAllLines(rep, {"--- CLOCK 01 ---", "01 99887766 23:58 15/12/26 IN"})
        Using c As SqlConnection = Pripoj()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam IN ('99887766','11112222')")
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9001'")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('T9001', 'Jana', 'Testová', '99887766')")
            Sql(c, "INSERT INTO dsVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('01', 'T9009', '11112222', '2026-12-16', '1899-12-30 00:01', 'IN', 'A')")
            Try
                Module1.NacitanieRepTimeprox(rep, True, c, Nothing)

                Assert.Equal(1, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887766'"))

                ' At 10:00 the 5 minutes end before midnight: the card's departure at 17:00 does not count.
                Sql(c, "INSERT INTO dsVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('02', 'T9001', '99887766', '2026-12-15', '1899-12-30 17:00', 'OUT', 'A')")
                File.WriteAllLines(rep, {"--- CLOCK 01 ---", "01 99887766 10:00 15/12/26 IN"})
                Module1.NacitanieRepTimeprox(rep, True, c, Nothing)
                Assert.Equal(3, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887766'"))

                ' With DeleteNoPrer "07", a reading with no code at 10:02 is no code of that list:
                ' the 10:00 reading within the 5 minutes before it is removed.
                Module1.gParamXMLConfig.DeleteNoPrer = "07"
                File.WriteAllLines(rep, {"--- CLOCK 01 ---", "01 99887766 10:02 15/12/26 "})
                Module1.NacitanieRepTimeprox(rep, True, c, Nothing)
                Assert.Equal(0, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887766' AND VstupCas = '1899-12-30 10:00'"))
                Assert.Equal(3, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '99887766'"))
            Finally
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam IN ('99887766','11112222')")
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T9001'")
            End Try
        End Using
    End Sub

End Class
