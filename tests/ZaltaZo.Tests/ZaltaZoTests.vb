' Drives ZaltaZo's WinForms classes in-process. The tests set the globals in Module1 and Main and
' a temp ZaltaZo folder as the program's start needs them, then open forms and reach their
' non-public members through reflection. Pole reads a control or field by name, KontrolaRiadku
' wraps frmMain's record check, and Spusti reads the settings and terminal tables before creating
' frmMain. The globals are shared, so values such as gDirZaltaZo, gSuborXML and DeleteLast stay
' set for the next test unless a test resets them. Some tests also need the SVYDO database or a
' Phantom folder beside the test binaries.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' ZaltaZo's start (settings, terminal lists, main window with its schedule timer) and the record
''' check of trans.rep. The main window opens under Xvfb; the database is the stand-in's SVYDO.
''' </summary>
Public Class ZaltaZoTests

    ''' <summary>
    ''' Properties are tried first, then fields, public or not. If the name is neither, GetField
    ''' returns Nothing and the call throws NullReferenceException.
    ''' </summary>
    Private Shared Function Pole(Of T)(o As Object, meno As String) As T
        Dim b As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = o.GetType().GetProperty(meno, b)
        ' controls declared WithEvents are properties
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType().GetField(meno, b).GetValue(o), T)
    End Function

    Private Shared Function KontrolaRiadku(f As frmMain, ByRef riadok As String) As Boolean
        ' Invoke writes ByRef arguments back into args. The possibly rewritten line is therefore
        ' copied from args(0) to the caller, while the second argument's result is dropped.
        Dim args() As Object = {riadok, ""}
        Dim ok As Boolean = CBool(GetType(frmMain).GetMethod("KontrolaRiadku", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args))
        riadok = CStr(args(0))
        Return ok
    End Function

    ''' <summary>As Sub Main: settings and terminal lists from a ZaltaZo folder, then the main window.</summary>
    Private Shared Function Spusti(uploadTime As String) As frmMain
        ' Each call builds a new folder, so the two windows of the start test read separate
        ' settings.
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-ui-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(d, "Phantom"))
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"#CLOCK|PEP", "01|1|IP|9600|3001|127.0.0.1|100|CNB|1|Vratnica|001|1|1||"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        ' UploadTime is the scheduled job: "23:00" starts the main window's timer, and an empty
        ' value leaves it stopped.
        x.SaveSetting("trans", "UploadTime", uploadTime)
        ' Both modules' path globals are set before anything reads the settings or the terminal
        ' list.
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Main.gSuborLOG = Path.Combine(d, "ZaltaZo.log")
        Module1.gLogFile = Main.gSuborLOG
        ' ReadParam returns the string "0" when the file reads, so a settings error stops the test
        ' here.
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Module1.ReadKonfTIMEPROX(Nothing, Module1.gTableConfigT)
        Module1.ReadKonfMASTER(Nothing, Module1.gTableConfigM)
        Main.gParamXMLConfig.TerminalTimeprox = True
        ' This is True only when the list gave at least one row, so frmMain sees a configured
        ' Timeprox terminal.
        Main.gParamXMLConfig.TerminalTimeproxKonf = Module1.gTableConfigT.Rows.Count > 0
        Dim f As New frmMain
        ' Show followed by DoEvents lets the form's load code run before the labels and tables are
        ' read.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Start_HlavneOknoSpustiCasovacPlanovanychCinnosti()
        Dim f As frmMain = Spusti("23:00")
        Try
            Assert.Contains("Spustený", Pole(Of Label)(f, "lblTimerIne").Text)
            Dim info As DataTable = Pole(Of DataTable)(f, "mTableInfo")
            ' "& """ turns a DBNull Hodnota into an empty string before Contains, so rows without
            ' a value do not throw.
            Assert.Contains(info.Rows.Cast(Of DataRow), Function(r) CStr(r("Hodnota") & "").Contains("127.0.0.1"))
            Assert.Equal("01", Module1.gTableConfigT.Rows(0)("CLOCK"))
        Finally
            ' The first window is disposed before Spusti runs again, so only one frmMain is open
            ' at a time.
            f.Dispose()
        End Try
        ' without a scheduled job the timer stays stopped
        f = Spusti("")
        Try
            Assert.Contains("Zastavený", Pole(Of Label)(f, "lblTimerIne").Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub KontrolaRiadku_ZaznamTransRep()
        Dim f As New frmMain
        Try
            ' A record is clock, eight-digit card, HH:mm time, date and code, each separated by a
            ' single space. The unknown code X is accepted but replaced by OT in the line passed
            ' ByRef.
            Dim r As String = "01 00001234 08:30 15/12/26 X"
            Assert.True(KontrolaRiadku(f, r))
            Assert.Equal("01 00001234 08:30 15/12/26 OT", r)
            r = "01 00001234 08:30 15/12/26 O12" : Assert.True(KontrolaRiadku(f, r))
            r = "--- CLOCK 01 ---" : Assert.True(KontrolaRiadku(f, r))
            ' Rejected cases: a six-digit card, the three-letter code OXY, two spaces before the
            ' time, and a time that is not two digits, a colon and two digits.
            r = "01 000000 08:30 15/12/26 IN" : Assert.False(KontrolaRiadku(f, r))
            r = "01 00001234 08:30 15/12/26 OXY" : Assert.False(KontrolaRiadku(f, r))
            r = "01 00001234  08:30 15/12/26 IN" : Assert.False(KontrolaRiadku(f, r))
            r = "01 00001234 8:3x 15/12/26 IN" : Assert.False(KontrolaRiadku(f, r))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NahradZak_RokVDvochSirkachZakazky()
        Dim f As New frmMain
        Try
            ' the year goes into the order number in width 2 first, then in width 4
            Dim args() As Object = {"ROK", "2026", "", "", "A[ROK-2]B[ROK-4]"}
            GetType(frmMain).GetMethod("NahradZak", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
            Assert.Equal("A26B2026", CStr(args(4)))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ZapisDBPlatnyVstup2_DeleteLastNemazePriechodInehoVstupu()
        ' The settings object may not exist yet if this test runs first. DeleteLast 5 sets a
        ' five-minute window and is put back to 0 in Finally.
        If Main.gParamXMLConfig Is Nothing Then Main.gParamXMLConfig = New CParam
        Main.gParamXMLConfig.DeleteLast = 5
        Dim f As New frmMain
        Using c As New System.Data.SqlClient.SqlConnection("Data Source=127.0.0.1;Initial Catalog=SVYDO;User ID=sa;Password=svydo")
            c.Open()
            Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '25259999'")
            ' a pass at 07:59 through access 2 of reader M1, then one at 08:02 through its access 1
            Sql(c, "INSERT INTO dsVstup (Snimac, Access, Head, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('M1', '2', '1', 'T2599', '25259999', '2026-12-18', '07:59', 'IN', 'A')")
            Try
                ' The new pass at 08:02 is 3 minutes after the stored 07:59 one, inside the
                ' window. But it uses access 1 where the stored one used access 2, so both rows
                ' must remain, for a count of 2.
                Dim z As New CZaznam With {.Snimac = "M1", .Access = "1", .Head = "1", .OsCislo = "T2599", .CisloKarty = "25259999",
                                           .Datum = New Date(2026, 12, 18), .Cas = New Date(1899, 12, 30, 8, 2, 0), .Prerusenie = "OT"}
                ' The record is followed by the open connection, False and an empty string, one
                ' value for each of the method's four parameters.
                GetType(frmMain).GetMethod("ZapisDBPlatnyVstup2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {z, c, False, ""})
                Assert.Equal(2, Pocet(c, "SELECT COUNT(*) FROM dsVstup WHERE KartaZam = '25259999'"))
            Finally
                Sql(c, "DELETE FROM dsVstup WHERE KartaZam = '25259999'")
                Main.gParamXMLConfig.DeleteLast = 0
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CasovePasma_StandardnePasmaLenVybranemuTerminalu()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-pasma-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        ' Two terminals are listed so that loading one terminal's standard bands can be checked
        ' against the bands left on the other.
        File.WriteAllLines(Path.Combine(d, "ZoznamTermT.dat"), {"#CLOCK|PEP", "01|1|IP|9600|3001|127.0.0.1|100|CNB|1|Vratnica|001|1|1||",
                                                             "02|1|IP|9600|3001|127.0.0.2|100|CNB|1|Dielna|002|1|1||"})
        Dim x As New CXMLINI(Path.Combine(d, "ZaltaZo.xml"))
        x.SaveSetting("conn", "Server", "127.0.0.1")
        x.SaveSetting("conn", "Database", "SVYDO")
        x.SaveSetting("conn", "User", "sa")
        x.SaveSetting("conn", "Pwd", New Crypto("YOUR_CRYPTO_KEY_").StringEncrypt("svydo"))
        Module1.gDirZaltaZo = d
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Module1.ReadKonfTIMEPROX(Nothing, Module1.gTableConfigT)
        Dim phantom As String = Path.Combine(Application.StartupPath, "Phantom")
        ' zalozeny records whether the test created Phantom\, so Finally deletes only a folder it
        ' made.
        Dim zalozeny As Boolean = Not Directory.Exists(phantom)
        Directory.CreateDirectory(phantom)
        Dim f As New frmCasPasma
        Try
            Assert.True(f.Init())
            f.Show()
            ' cmdOprava is clicked before cmdStandard, and DoEvents lets the resulting updates run
            ' before mTablePasma is read.
            Pole(Of Button)(f, "cmdOprava").PerformClick()
            Pole(Of Button)(f, "cmdStandard").PerformClick()
            Application.DoEvents()
            ' terminal 01's standard bands leave terminal 02's bands; the detail then shows no band
            Assert.Equal(15, Pole(Of DataTable)(f, "mTablePasma").Select("IDSnimac='02'").Length)
            ' Not ...Checked flips PO01 whatever state it had.
            Pole(Of CheckBox)(f, "PO01").Checked = Not Pole(Of CheckBox)(f, "PO01").Checked
            ' a Sunday-only band saved into TTable01.tab reads back as Sunday only
            Dim band As DataRow = Pole(Of DataTable)(f, "mTablePasma").Select("IDSnimac='01' AND PC='1'")(0)
            ' The six days PO to SO are cleared and NE is set. UlozCasPasma("01") writes
            ' TTable01.tab, and after cmdZrusit the band read back gives NE, PO, SO as "100".
            For Each den As String In {"PO", "UT", "ST", "SV", "PI", "SO"}
                band(den) = "0"
            Next
            band("NE") = "1"
            Assert.True(CBool(GetType(frmCasPasma).GetMethod("UlozCasPasma", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {"01"})))
            Pole(Of Button)(f, "cmdZrusit").PerformClick()
            band = Pole(Of DataTable)(f, "mTablePasma").Select("IDSnimac='01' AND PC='1'")(0)
            Assert.Equal("100", band("NE") & band("PO") & band("SO"))
        Finally
            f.Dispose()
            ' File.Delete does not throw when the file is absent, so this runs even if nothing was
            ' saved.
            File.Delete(Path.Combine(phantom, "TTable01.tab"))
            If zalozeny Then Directory.Delete(phantom)
        End Try
    End Sub

    ' Nastavenia > Zber: digits typed one by one into the emptied collection interval stand in the
    ' order typed
    <Fact>
    Public Sub Nastavenia_IntervalZberuPisanyPoCifrach()
        Using f As New frmParamDF
            Dim t As TextBox = Pole(Of TextBox)(f, "txtInterval")
            t.Text = ""
            ' OnKeyPress is protected, so it is called through reflection. It raises the box's
            ' KeyPress handlers, which may set Handled to block a key. With neither key blocked,
            ' "2" then "5" must give "25".
            For Each c As Char In "25"
                Dim e As New KeyPressEventArgs(c)
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(t, {e})
                ' the box then puts the key in at its caret
                If Not e.Handled Then t.SelectedText = c
            Next
            Assert.Equal("25", t.Text)
        End Using
    End Sub

End Class
