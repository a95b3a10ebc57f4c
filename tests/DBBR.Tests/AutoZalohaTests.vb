' Each test runs DBBR.exe /AUTO under mono as a separate process from a fresh temporary folder.
' SpustiAuto copies the built libraries and DBBR.exe next to an edited copy of DBBRconfig.xml,
' waits up to two minutes, and returns the DBBR.log written in that folder. Stary fakes aged files
' so a test can check which old backups the run deletes. Each test then inspects the backup folder
' and the log, and removes its whole folder at the end.
Imports DBBR

''' <summary>
''' Unattended backup: DBBR.EXE /AUTO run as its own process with the shipped DBBRconfig.xml, against
''' the SVYDO database of the SQL Server stand-in (stubs/start-db starts it before the tests).
''' </summary>
Public Class AutoZalohaTests

    ' DBBR.EXE and its libraries copied into a new folder with the shipped settings changed by the given keys; runs /AUTO there
    Private Shared Function SpustiAuto(priecinok As String, hodnoty As Dictionary(Of String, String)) As String
        ' The program sits in its own subfolder, so its config and log stay apart from the backup
        ' folders the tests create beside it.
        Dim program = IO.Path.Combine(priecinok, "program")
        IO.Directory.CreateDirectory(program)
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        ' Only the .dll files and DBBR.exe are copied; the config file is written separately
        ' below, after the overrides are applied.
        For Each f In IO.Directory.GetFiles(bin).Where(Function(x) x.EndsWith(".dll") OrElse x.EndsWith("DBBR.exe"))
            IO.File.Copy(f, IO.Path.Combine(program, IO.Path.GetFileName(f)))
        Next
        Dim xml As New XMLConf
        Assert.True(xml.LoadXMLDoc(IO.Path.Combine(bin, "DBBRconfig.xml")))
        For Each h In hodnoty
            xml.WriteValue(h.Key, h.Value)
        Next
        xml.SaveXMLDoc(IO.Path.Combine(program, "DBBRconfig.xml"))

        ' The path is quoted in case the temporary folder contains spaces. UseShellExecute must be
        ' False for EnvironmentVariables to take effect, and MONO_IOMAP=all makes mono match file
        ' paths without regard to case or slash direction.
        Dim psi As New ProcessStartInfo("mono", """" & IO.Path.Combine(program, "DBBR.exe") & """ /AUTO") With {.UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            ' On timeout the process is killed before the test fails, so a hung run does not
            ' outlive the test.
            If Not p.WaitForExit(120000) Then p.Kill() : Assert.Fail("DBBR /AUTO waits (a message box?)")
        End Using
        Return IO.File.ReadAllText(IO.Path.Combine(program, "DBBR.log"))
    End Function

    Private Shared Sub Stary(subor As String, dni As Integer)
        IO.File.WriteAllText(subor, "x")
        ' Both the creation time and the last write time are set back, so the file looks dni days
        ' old whichever timestamp the deletion checks.
        IO.File.SetCreationTime(subor, Date.Today.AddDays(-dni))
        IO.File.SetLastWriteTime(subor, Date.Today.AddDays(-dni))
    End Sub

    <Fact>
    Public Sub Auto_ZazipovanaZalohaAOdstranenieStarsichAkoTyzden()
        Dim priecinok = IO.Path.Combine(IO.Path.GetTempPath(), "dbbr-auto-" & Guid.NewGuid.ToString("N"))
        Dim zal = IO.Path.Combine(priecinok, "zalohy")
        IO.Directory.CreateDirectory(zal)
        ' The expected survivors show what the run deletes: the ten-day-old .bak and the
        ' upper-case .ZIP both go, while the three-day-old .bak and the .txt stay.
        Stary(IO.Path.Combine(zal, "stara.bak"), 10)
        Stary(IO.Path.Combine(zal, "STARA2.ZIP"), 10)
        Stary(IO.Path.Combine(zal, "nova.bak"), 3)
        Stary(IO.Path.Combine(zal, "ine.txt"), 10)

        Dim log = SpustiAuto(priecinok, New Dictionary(Of String, String) From {{"DirBackUp", zal}, {"DeleteBakFilesTempDir", "2"}, {"Zip", "1"}})

        Dim nazov = "ZalohaDB_SVYDO_" & Date.Today.ToString("yyyyMMdd")
        Assert.Contains("Automatické vytvorenie zálohy datababázy 'SVYDO'", log)
        ' Ordinal ordering puts "ZalohaDB_..." before the lower-case names, because capital
        ' letters have lower code points.
        Assert.Equal({nazov & ".zip", "ine.txt", "nova.bak"}, IO.Directory.GetFiles(zal).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Using zip As New ICSharpCode.SharpZipLib.Zip.ZipFile(IO.Path.Combine(zal, nazov & ".zip"))
            Assert.Equal(1L, zip.Count)
            Assert.Equal(nazov & ".bak", zip(0).Name)
            Assert.True(zip(0).Size > 1000)
        End Using
        IO.Directory.Delete(priecinok, True)
    End Sub

    <Fact>
    Public Sub Auto_CezLokalnyDocasnyPriecinokPresunieZalohu()
        Dim priecinok = IO.Path.Combine(IO.Path.GetTempPath(), "dbbr-auto-" & Guid.NewGuid.ToString("N"))
        Dim zal = IO.Path.Combine(priecinok, "siet")
        Dim docasny = IO.Path.Combine(priecinok, "docasny")
        IO.Directory.CreateDirectory(zal)
        IO.Directory.CreateDirectory(docasny)

        SpustiAuto(priecinok, New Dictionary(Of String, String) From {{"DirBackUp", zal}, {"TempDir", docasny}})

        Dim nazov = "ZalohaDB_SVYDO_" & Date.Today.ToString("yyyyMMdd") & ".bak"
        Assert.Empty(IO.Directory.GetFiles(docasny))
        Assert.True(New IO.FileInfo(IO.Path.Combine(zal, nazov)).Length > 1000)
        IO.Directory.Delete(priecinok, True)
    End Sub

    <Fact>
    Public Sub Auto_NedostupnyServerZapiseChybuDoLogu()
        Dim priecinok = IO.Path.Combine(IO.Path.GetTempPath(), "dbbr-auto-" & Guid.NewGuid.ToString("N"))
        Dim zal = IO.Path.Combine(priecinok, "zalohy")
        IO.Directory.CreateDirectory(zal)

        ' nothing listens on port 1
        Dim log = SpustiAuto(priecinok, New Dictionary(Of String, String) From {{"DirBackUp", zal}, {"Server", "127.0.0.1,1"}})

        Assert.Contains("Pri kontrole databázy 'SVYDO' na serveri došlo k chybe", log)
        Assert.Empty(IO.Directory.GetFiles(zal))
        IO.Directory.Delete(priecinok, True)
    End Sub
End Class
