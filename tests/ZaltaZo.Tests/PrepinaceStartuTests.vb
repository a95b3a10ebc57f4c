' Runs the built ZaltaZo program as a separate process and checks what its command-line switches
' leave behind: the communicator's log, ZaltaZo's own log and the card list files. Instaluj builds
' a complete ZaltaZo folder with the binaries, ZaltaZo.xml, a two-terminal list and per-terminal
' command scripts. Spusti starts the program with one switch and waits for it to end. Each test
' then reads the files that run produced. The card-list tests insert employee rows into the SVYDO
' database before the run and remove them afterwards, so that database must accept connections at
' 127.0.0.1.
Imports System.Diagnostics
Imports System.IO
Imports System.Data.SqlClient
Imports ZaltazoService

''' <summary>
''' ZaltaZo started as NorleRo's ZaltaZo menu starts it: the program from its own folder, one switch,
''' working directory Phantom\, waited for until it ends. Two Timeprox terminals; the communicator is
''' the Phantom stand-in (stubs/Phantom), the database the stand-in's SVYDO.
''' </summary>
Public Class PrepinaceStartuTests

    ''' <summary>A ZaltaZo folder of its own: the built program, its settings and two terminals with their scripts.</summary>
    Private Shared Function Instaluj() As String
        ' A GUID-named temp folder gives each test its own installation, so repeated or parallel
        ' runs do not share files or logs.
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-prepinac-" & Guid.NewGuid.ToString("N"))
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(Path.Combine(d, "Phantom"))
        ' Only the .dll and .exe files of the test output are copied, so ZaltaZo.exe finds its
        ' assemblies beside it.
        For Each f As String In Directory.GetFiles(bin)
            If f.EndsWith(".dll") OrElse f.EndsWith(".exe") Then File.Copy(f, Path.Combine(d, Path.GetFileName(f)))
        Next
        ' Fantom.dll gets a second copy inside Phantom\, the folder the program is started in.
        File.Copy(Path.Combine(bin, "Fantom.dll"), Path.Combine(d, "Phantom", "Fantom.dll"))
        ' Settings are written before the program starts. The password is stored encrypted with
        ' Crypto, and CParam.ReadParam gives it back decrypted.
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        x.SaveSetting("trans", "ComApp", "D")
        x.SaveSetting("general", "TypConfTerm", "1")
        ' CardNum 8 matches the eight-digit card numbers the tests insert.
        x.SaveSetting("upload", "CardNum", "8")
        x.SaveSetting("upload", "Name", "16")
        ' The first line starts with # and names the columns. The two data rows are IP terminals
        ' with clocks 01 and 02, and KARTY (the seventh field) is 5 for both.
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"#CLOCK|PEP|TYPPRIPOJ|RYCHLOST|PORT|IPADRESA|KARTY|SALDODAT|AKTIVNY|POPIS|INTCLOCK|CARDDOWN|PRERUSDOWN",
                                                             "01|1|IP|9600|3001|127.0.0.1|5|CNB|1|Vratnica|001|1|1", "02|1|IP|9600|3001|127.0.0.2|5|CNB|1|Dielna|002|1|1"})
        For Each c As String In {"01", "02"}
            For Each s As String In {"td", "saldo"}
                File.WriteAllLines(Path.Combine(d, "Phantom", s & c & ".cmd"), {"CLOCK = " & c & ",127.0.0." & CInt(c), "MEDIA = TCP", "ExitPhantom"})
            Next
        Next
        Return d
    End Function

    ''' <summary>
    ''' The switch is the only argument. Phantom\ is the working directory, which applies as given
    ''' because UseShellExecute is False.
    ''' </summary>
    Private Shared Sub Spusti(d As String, prepinac As String)
        Using p As New Process
            p.StartInfo.FileName = Path.Combine(d, "ZaltaZo.exe")
            p.StartInfo.Arguments = prepinac
            p.StartInfo.WorkingDirectory = Path.Combine(d, "Phantom")
            p.StartInfo.UseShellExecute = False
            p.Start()
            ' WaitForExit gets 120000 ms (two minutes). A process still running then is killed
            ' before the assertion fails, so a hung run does not outlive the test.
            If Not p.WaitForExit(120000) Then
                p.Kill()
                Assert.True(False, "ZaltaZo " & prepinac & " did not end by itself")
            End If
        End Using
    End Sub

    <Fact>
    Public Sub PrepinacDT_NastaviDatumACasVsetkymTerminalomBezOtazkyASkonci()
        Dim d As String = Instaluj()
        Spusti(d, "DT")
        ' The communicator writes fantom.log in Phantom\. It must name both td scripts, and
        ' ZaltaZo.log must hold the end marker of the DT run.
        Dim fantom As String = File.ReadAllText(Path.Combine(d, "Phantom", "fantom.log"))
        Assert.Contains("td01.cmd", fantom)
        Assert.Contains("td02.cmd", fantom)
        Assert.Contains("*** END (DT) ***", File.ReadAllText(Path.Combine(d, "ZaltaZo.log")))
    End Sub

    <Fact>
    Public Sub PrepinacFILETPRXSALDODAT_ZoznamyKarietVPhantomAPhantomMaster()
        Dim d As String = Instaluj()
        ' a Master, clock 10: the combined cards.dat (card.cmd sends it) and cards10.dat by the terminal list
        Directory.CreateDirectory(Path.Combine(d, "PhantomMaster"))
        ' A Master terminal with clock 10 makes the same switch also write cards.dat and
        ' cards10.dat into PhantomMaster\.
        File.WriteAllLines(Path.Combine(d, "ZoznamTermM.dat"), {"#CLOCK|ADR", "10|M10|SP|9600|COM3||1,2|1|Master||5,5"})
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            ' The sql lambda runs each unparameterised statement on the one open connection.
            Dim sql = Sub(t As String)
                          Using cmd As New SqlCommand(t, c)
                              cmd.ExecuteNonQuery()
                          End Using
                      End Sub
            sql("DELETE FROM dsZamestnanec WHERE OsCislo = 'T2501'")
            ' Zaradenie '01,02|' assigns the card to clocks 01 and 02. The card must therefore
            ' appear in both saldo files and in cards.dat, but not in cards10.dat.
            sql("INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, Zaradenie) VALUES ('T2501', 'Eva', 'Kartova', '25250001', '01,02|')")
            ' The cleanup sits in Finally, so it runs even when Spusti fails its assertion. It
            ' also removes any dsPlatnaKarta row left for the card.
            Try
                Spusti(d, "FILETPRXSALDODAT")
            Finally
                sql("DELETE FROM dsZamestnanec WHERE OsCislo = 'T2501'")
                sql("DELETE FROM dsPlatnaKarta WHERE TCisloKart = '25250001'")
            End Try
        End Using
        For Each clk As String In {"01", "02"}
            Dim saldo As String = Path.Combine(d, "Phantom", "saldo" & clk & ".dat")
            Assert.True(File.Exists(saldo), saldo)
            ' Each saldo file lists a card as its number, a semicolon, then surname and first
            ' name.
            Assert.Contains("25250001;Kartova Eva", File.ReadAllText(saldo))
        Next
        Assert.Contains("25250001", File.ReadAllText(Path.Combine(d, "PhantomMaster", "cards.dat")))
        ' the card's terminal list names only the Timeprox terminals
        Assert.DoesNotContain("25250001", File.ReadAllText(Path.Combine(d, "PhantomMaster", "cards10.dat")))
    End Sub

    <Fact>
    Public Sub PrepinacFILETPRXSALDODAT_BezPoctuKarietZapiseVsetkyKartyTerminalu()
        ' Terminal 01's KARTY field is empty here. Its saldo01.dat must still reach its own card
        ' 25250003, which sorts after 00000001, a card of terminal 02 only.
        Dim d As String = Instaluj()
        ' terminal 01 without a card count; the first card in the list is only terminal 02's
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"#CLOCK|PEP|TYPPRIPOJ|RYCHLOST|PORT|IPADRESA|KARTY|SALDODAT|AKTIVNY|POPIS|INTCLOCK|CARDDOWN|PRERUSDOWN",
                                                             "01|1|IP|9600|3001|127.0.0.1||CNB|1|Vratnica|001|1|1", "02|1|IP|9600|3001|127.0.0.2|5|CNB|1|Dielna|002|1|1"})
        Using c As New SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T2502', 'T2503')")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, Zaradenie) VALUES ('T2502', 'Jan', 'Dielna', '00000001', '02|')")
            Sql(c, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam, Zaradenie) VALUES ('T2503', 'Ida', 'Vratna', '25250003', '01|')")
            Try
                Spusti(d, "FILETPRXSALDODAT")
            Finally
                Sql(c, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T2502', 'T2503')")
                ' Both cards' dsPlatnaKarta rows are removed along with the employees, whatever
                ' the run did.
                Sql(c, "DELETE FROM dsPlatnaKarta WHERE TCisloKart IN ('00000001', '25250003')")
            End Try
        End Using
        Assert.Contains("25250003;Vratna Ida", File.ReadAllText(Path.Combine(d, "Phantom", "saldo01.dat")))
    End Sub

End Class
