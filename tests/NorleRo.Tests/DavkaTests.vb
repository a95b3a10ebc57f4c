Imports System.Data.SqlClient

''' <summary>
''' A batch job of the program itself (Main.lw with a mode, no window): /EXPORTZAM1 writes the
''' employees who hold a card and are employed today to DirExport\zozzamest.txt, for the
''' terminals. The program runs from a copy of its folder whose SvydoDB.xml names the administrator
''' that batch modes log in with (AdmLogin, and AdmPwd: the seeded password Admin as the program
''' stores it) and whose SvydoApp.xml names DirExport.
''' </summary>
Public Class DavkaTests

    <Fact>
    Public Sub ExportZam1_ZamestnanciSKartouDoSuboru()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-davka-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        For Each f In IO.Directory.GetFiles(bin)
            IO.File.Copy(f, IO.Path.Combine(d, IO.Path.GetFileName(f)))
        Next
        IO.File.WriteAllText(IO.Path.Combine(d, "SvydoDB.xml"), "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<cfg>" & vbLf &
            "  <Server>127.0.0.1</Server><Database>SVYDO</Database><User>sa</User><Pwd>7C8DF569B4F644FE</Pwd><Autentif>SQL</Autentif>" & vbLf &
            "  <AdmLogin>Admin</AdmLogin><AdmPwd>" & CalriTro.CGlobalLibrary.CodeDecodePwdZam(True, "Admin") & "</AdmPwd>" & vbLf & "</cfg>" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(d, "SvydoApp.xml"), "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<cfg>" & vbLf & "  <DirExport>" & d & "</DirExport>" & vbLf & "</cfg>" & vbLf)

        Dim gl As New CalriTro.CGlobalLibrary
        Dim t1 As String = "", t2 As String = "", t3 As String = ""
        Assert.True(gl.NacitajXMLNastavenia(False, IO.Path.Combine(d, "SvydoDB.xml"), t1, t2, t3), t1)
        Dim chyba As String = ""
        Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN (@p0, @p1)", "TEST01", "TEST02")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, DatNastup) VALUES (@p0, @p1, @p2, @p3, @p4)", "TEST01", "Jana", "Nova", "0099", New Date(2020, 1, 1))
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, DatNastup, DatVystup) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "TEST02", "Eva", "Stara", "0098", New Date(2020, 1, 1), New Date(2021, 1, 1))
        Dim riadky() As String
        Try
            Dim psi As New ProcessStartInfo("mono", """" & IO.Path.Combine(d, "NorleRo.exe") & """ /EXPORTZAM1") With {.UseShellExecute = False, .WorkingDirectory = d, .RedirectStandardError = True, .RedirectStandardOutput = True}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            psi.EnvironmentVariables("LANG") = "sk_SK.UTF-8"
            ' SvydoApp.xml in LocalApplicationData\SVYDO would come before the program folder's
            psi.EnvironmentVariables("XDG_DATA_HOME") = d
            Using p = Process.Start(psi)
                Dim vystup = p.StandardOutput.ReadToEndAsync()
                Dim chyby = p.StandardError.ReadToEndAsync()
                If Not p.WaitForExit(120000) Then p.Kill() : Assert.Fail("a window waits for an answer")
                Assert.True(p.ExitCode = 0, vystup.Result & chyby.Result)
            End Using
            riadky = IO.File.ReadAllLines(IO.Path.Combine(d, "zozzamest.txt"))
        Finally
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN (@p0, @p1)", "TEST01", "TEST02")
            gl.CloseDBConnection()
            IO.Directory.Delete(d, True)
        End Try
        ' other rows of the shared database may stand beside them
        Assert.Contains("TEST01;Jana;Nova;0099;", riadky)
        Assert.DoesNotContain(riadky, Function(r) r.StartsWith("TEST02;"))
    End Sub

End Class
