' Checks that KonfiguraciaMasterCfg writes, into a randomly named subfolder of the Master working
' directory, every file a Master's setup.cmd sends for accesses 1 and 2. It also checks that
' master.cfg carries the clock number and the daylight-saving start and end taken from the general
' settings. The subfolder and the temporary settings folder are both removed in Finally.
Imports System.IO
Imports ZaltaZo
Imports ZaltazoService

''' <summary>
''' The Master's configuration folder that its reset sends (Konfigurácia terminálov MASTER): what
''' KonfiguraciaMasterCfg prepares in PhantomMaster\ADR for the setup.cmd of the terminal list.
''' </summary>
Public Class MasterKonfiguraciaTests

    <Fact>
    Public Sub KonfiguraciaMasterCfg_VsetkySuborySetupCmdSLetnymAZimnymCasom()
        Dim d As String = Path.Combine(Path.GetTempPath(), "zaltazo-master-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Main.gSuborXML = Path.Combine(d, "ZaltaZo.xml")
        Dim x As New CXMLINI(Main.gSuborXML)
        ' Each triple is day, month and time, for the start (WS) and the end (SW); master.cfg is
        ' expected to join day and month as day/month.
        For Each n() As String In {({"WSD", "29"}), ({"WSM", "03"}), ({"WST", "02:00"}), ({"SWD", "25"}), ({"SWM", "10"}), ({"SWT", "03:00"})}
            x.SaveSetting("general", n(0), n(1))
        Next
        Assert.Equal("0", CParam.ReadParam(Main.gSuborXML, d))
        Dim adr As String = "M" & Guid.NewGuid.ToString("N")
        ' Backslashes become slashes so paths built from this directory work where "/" is the
        ' separator.
        Dim dir As String = Module1.VratWorkingDir(eTypTerminalu.eMaster).Replace("\", "/")
        ' what setup.cmd sends, as the terminal list's OK writes it for a Master with accesses 1,2 (frmParamTerm2)
        Dim setup() As String = {"SendConfiguration " & adr & "\master.cfg", "SendTimeZone " & adr & "\timezone.cfg",
                                 "SendTerminalConfiguration " & adr & "\ACCES1.cfg", "SendTerminalConfiguration " & adr & "\ACCES2.cfg"}
        Try
            ' A False result is taken as no error; "10" is the clock number expected in
            ' master.cfg.
            Assert.False(KonfiguraciaMasterCfg(Nothing, "10", eTypZmenyMasterCfg.eAccess, adr, "1,2", "5,5", ""))
            For Each r As String In setup
                ' The file to look for is the second word of each setup line, with its backslash
                ' turned to a slash.
                Assert.True(File.Exists(dir & r.Split(" "c)(1).Replace("\", "/")), r)
            Next
            Dim master As String = File.ReadAllText(dir & adr & "/master.cfg")
            Assert.Contains("CLOCK=10", master)
            Assert.Contains("Date of daylight savings begins = 29/03", master)
            Assert.Contains("Time of daylight savings begins = 02:00", master)
            Assert.Contains("Date of daylight savings ends = 25/10", master)
            Assert.Contains("Time of daylight savings ends = 03:00", master)
        Finally
            Directory.Delete(dir & adr, True)
            Directory.Delete(d, True)
        End Try
    End Sub

End Class
