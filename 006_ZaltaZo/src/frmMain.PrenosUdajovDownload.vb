' Downloads attendance transaction files from terminals and imports them into a primary database
' and, when one is open, a secondary one. It handles the two configured terminal kinds, a Net2
' source and a PF source. Each entry routine raises the shared mPrenosDownload flag while it works
' and resets the shared mPlatneKarty/mNeplatneKarty counters that the readers fill. It then
' downloads, calls the matching NacitanieRep* reader, logs a "[valid;invalid]" summary and paints
' the info-table row green when anything was counted. The remaining routines read interruption
' codes, the PlanCD parameter and a card's latest entry of a day.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one terminal identified by IndexCmdSuboru. It downloads that terminal's backup and
    ''' then either discards the downloaded trans.rep (master with NoDownMaster "1") or imports it
    ''' through the reader for the terminal kind. When DirTransrep is set, it finally appends the
    ''' temp copy to the shared trans.rep.
    ''' </summary>
    Private Function PrenosUdajovDownload1Term(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, ByVal IndexCmdSuboru As String, mMailTablePrer As DataTable, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As eVysledok
        Dim srTrans2Rep As StreamReader
        Dim swTrans2Rep As StreamWriter
        Dim vDirectory As String
        Dim Chyba As String
        Dim NacitanyPocetZazn As Integer
        Dim rdrRiadokTrans As String
        Dim vResult As eVysledok

        ' Without a terminal identifier nothing can be downloaded, so this is the only input
        ' reported as chybaIna.
        If IndexCmdSuboru = "" Then
            Return eVysledok.chybaIna
        End If

        ' A terminal kind switched off in the configuration counts as success, so callers looping
        ' over terminals carry on.
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            If gParamXMLConfig.TerminalMasterKonf = False Then
                Return eVysledok.vPoriadku
            End If
        ElseIf TypTerminalu = eTypTerminalu.eTimeprox Then
            If gParamXMLConfig.TerminalTimeproxKonf = False Then
                Return eVysledok.vPoriadku
            End If
        End If

        Dim NacitaneTrans As Integer = 0
        ' Every kind other than master uses the timeprox trans.rep path, and the import below
        ' reads from this same path.
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            vDirectory = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", "", "")
        Else
            vDirectory = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")
        End If
        ' -1 is what reaches NacitanieRepTimeprox unless DownloadBackup2_1X changes it; the
        ' external-file path in PrenosUdajovDownload passes -1 as well.
        NacitanyPocetZazn = -1
        ' The 2.1 download is chosen only for timeprox with Trans2x "1"; master terminals always
        ' use DownloadBackup1X.
        If gParamXMLConfig.Trans2x = "1" And TypTerminalu = eTypTerminaluTM.eTimeprox Then 'timeprox v2.1
            vResult = DownloadBackup2_1X(TypTerminalu, IndexCmdSuboru, Manualny, NacitanyPocetZazn)
        Else
            vResult = DownloadBackup1X(TypTerminalu, IndexCmdSuboru, Manualny)
        End If
        ' Only chybaSuborExeDll stops here. Any other download result goes on to the import, which
        ' reads whatever file is at vDirectory.
        If vResult = eVysledok.chybaSuborExeDll Then
            Application.DoEvents()
            mPrenosDownload = False
            Return vResult
        End If
        ' With NoDownMaster "1", the master download still runs, but its file is deleted
        ' unimported and the method reports vPoriadku.
        If TypTerminalu = eTypTerminaluTM.eMaster AndAlso gParamXMLConfig.NoDownMaster = "1" Then
            ZapisDoProtokolSuboru("MSTRNODB " & gParamXMLConfig.ComApp, "", False)
            If File.Exists(vDirectory) Then
                Try
                    ' The read-only attribute is cleared first so that Kill can remove the file.
                    If (File.GetAttributes(vDirectory) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        File.SetAttributes(vDirectory, FileAttributes.Normal)
                    End If
                    Kill(vDirectory)
                Catch ex As FileNotFoundException
                Catch ex As Exception
                    ' A file that vanished after the Exists check is ignored; any other deletion
                    ' failure is only logged, and the method still returns vPoriadku.
                    Chyba = "Pri odstraňovaní súboru '" & vDirectory & "' došlo k chybe." & vbCrLf & _
                        "[" & ex.Message & "]"
                    ZapisDoProtokolSuboru("#err(xkpud)# " & Chyba, "", False)
                End Try
            End If
            VypisInfoOSuboroch()
            Return eVysledok.vPoriadku
        End If

        If TypTerminalu = eTypTerminaluTM.eMaster Then
            NacitaneTrans = NacitanieRepMaster(vDirectory, False, DBConnPRI, DBConnSEC)
        Else
            NacitaneTrans = NacitanieRepTimeprox(vDirectory, False, DBConnPRI, DBConnSEC, NacitanyPocetZazn)
        End If
        '---------------------------------------------------------------------------------------------
        If NacitaneTrans <> 0 Then
            ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & NacitaneTrans & ")", "", False)
            VypisInfoOSuboroch()
            Return NacitaneTrans
        End If
        '---------------------------------------------------------------------------------------------
        'Trans.rep sa hadze do priecinka zdielaneho REPa. Musi byt zapnute shadow kopirovanie
        If gParamXMLConfig.DirTransrep <> "" Then
            If Directory.Exists(gParamXMLConfig.DirTransrep) = True Then 'nastavili sme  premenu DataTransrep v com.ini
                'skopirujeme do shared repa
                Dim NazovTransRep As String
                NazovTransRep = "trans.rep"

                Try
                    ' If temp\temprep.rep under the startup folder is absent, nothing is copied
                    ' and the method still succeeds.
                    If System.IO.File.Exists(Application.StartupPath & "\temp\temprep.rep") = True Then
                        srTrans2Rep = New StreamReader(Application.StartupPath & "\temp\temprep.rep")
                        Dim dtTrans2 As DataTable = New DataTable
                        swTrans2Rep = File.AppendText(gParamXMLConfig.DirTransrep & NazovTransRep)

                        Do
                            rdrRiadokTrans = (srTrans2Rep.ReadLine())
                            If rdrRiadokTrans IsNot Nothing Then
                                ' A trailing "X" is replaced by "OT", so "...1234X" is written as
                                ' "...1234OT"; empty lines are skipped.
                                If Strings.Right(rdrRiadokTrans, 1) = "X" Then
                                    rdrRiadokTrans = Mid(rdrRiadokTrans, 1, Len(rdrRiadokTrans) - 1) & "OT"
                                End If
                                If rdrRiadokTrans <> "" Then
                                    swTrans2Rep.WriteLine(rdrRiadokTrans)
                                End If
                            End If
                        Loop Until rdrRiadokTrans Is Nothing

                        swTrans2Rep.Flush()
                        swTrans2Rep.Close()
                        srTrans2Rep.Close()
                        srTrans2Rep = Nothing
                        ' The temp file is deleted only after a complete copy. If the copy fails
                        ' before this point, the file stays and its lines are appended again on
                        ' the next run.
                        File.Delete(Application.StartupPath & "\temp\temprep.rep")
                    End If
                Catch ex As Exception
                    ZapisDoProtokolSuboru("#err(xd)# " & ex.Message, "", False)
                Finally
                    ' Closes the streams when an exception interrupts the copy before the explicit
                    ' Close calls.
                    If swTrans2Rep IsNot Nothing Then
                        swTrans2Rep.Close()
                        swTrans2Rep = Nothing
                    End If
                    If srTrans2Rep IsNot Nothing Then
                        srTrans2Rep.Close()
                        srTrans2Rep = Nothing
                    End If
                End Try
            End If
        End If
        Return eVysledok.vPoriadku
    End Function

    ''' <summary>
    ''' When ExtSubor is given, that file is imported directly with the reader's second argument
    ''' True. This path does no download and no configuration check, and it logs an "Import
    ''' [valid;invalid]" line. Otherwise the method runs a normal transfer for one terminal or for
    ''' every active terminal of the kind.
    ''' </summary>
    Private Function PrenosUdajovDownload(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, ByVal ExtSubor As String, ByVal IndexCmdSuboru As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As eVysledok
        Dim NacitaneTrans As Integer
        Dim vResult As eVysledok

        NacitaneTrans = 0
        If ExtSubor <> "" Then
            mPrenosDownload = True
            If TypTerminalu = eTypTerminaluTM.eMaster Then
                NacitaneTrans = NacitanieRepMaster(ExtSubor, True, DBConnPRI, DBConnSEC)
            Else
                NacitaneTrans = NacitanieRepTimeprox(ExtSubor, True, DBConnPRI, DBConnSEC, -1)
            End If
            If NacitaneTrans <> 0 Then
                ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & NacitaneTrans & ")", "", False)
            End If

            mPrenosDownload = False
            ZapisDoProtokolSuboru("Import [" & mPlatneKarty & ";" & mNeplatneKarty & "] " & VratSkrTypTerminalu(TypTerminalu), "", False)
            If mPlatneKarty > 0 Or mNeplatneKarty > 0 Then
                InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Green, False)
            Else
                InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Black, False)
            End If
            Return NacitaneTrans
        End If
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            If gParamXMLConfig.TerminalMasterKonf = False Then
                Return eVysledok.vPoriadku
            End If
        ElseIf TypTerminalu = eTypTerminalu.eTimeprox Then
            If gParamXMLConfig.TerminalTimeproxKonf = False Then
                Return eVysledok.vPoriadku
            End If
        End If

        mPrenosDownload = True
        'pripravime si odoslanie mailu o prerusenach
        If gParamXMLConfig.PrerMailMail <> "" Then
            If mMailTablePrer IsNot Nothing Then
                mMailTablePrer.Clear()
            Else
                mMailTablePrer = New DataTable
            End If
            Try
                Dim vCmdText As String
                Dim sda As SqlDataAdapter
                vCmdText = "SELECT * FROM dsPrerusenie "
                sda = New SqlDataAdapter(vCmdText, DBConnPRI)
                sda.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                sda.Fill(mMailTablePrer)
                sda.Dispose()

            Catch ex As Exception
                ZapisDoProtokolSuboru("Chyba pri načítaní prerušení pre ich posielanie mailom" & vbCrLf & "#err(pm)# " & ex.Message, "", False)
                mMailTablePrer = Nothing
            End Try
        End If

        ' The counters are reset so that the summary and info row below reflect only this run.
        mPlatneKarty = 0
        mNeplatneKarty = 0
        lblCasDo.Text = "Prenos..."
        lblCasDo.Refresh()
        Dim directory As String
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            directory = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", "", "")
        Else
            directory = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")
        End If

        ' The single terminal's result is stored in NacitaneTrans, so its numeric value is checked
        ' below as an error code.
        If IndexCmdSuboru <> "" Then
            vResult = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexCmdSuboru, mMailTablePrer, DBConnPRI, DBConnSEC)
            If vResult <> eVysledok.chybaSuborExeDll Then
                'ok
                NacitaneTrans = vResult
            Else
                Application.DoEvents()
                mPrenosDownload = False
                Return vResult
            End If
        Else
            ' Without an index, the loop walks gTableConfigT for timeprox and gTableConfigM
            ' otherwise, taking only rows whose AKTIVNY is "1". Each row's result stays in vResult
            ' only, and NacitaneTrans remains 0 on this path.
            Dim drConfig As DataRow
            Dim dtConfig As DataTable
            If TypTerminalu = eTypTerminalu.eTimeprox Then
                dtConfig = gTableConfigT
            Else
                dtConfig = gTableConfigM
            End If
            For Each drConfig In dtConfig.Rows
                If drConfig("AKTIVNY") = "1" Then
                    'ok
                    Dim clk As String
                    ' With UseInternalClock "1" the identifier comes from INTCLOCK; otherwise it
                    ' comes from CLOCK, where & "" turns DBNull into "". An empty identifier makes
                    ' PrenosUdajovDownload1Term return chybaIna.
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        clk = drConfig("INTCLOCK")
                    Else
                        clk = drConfig("CLOCK") & ""
                    End If
                    vResult = PrenosUdajovDownload1Term(TypTerminalu, Manualny, clk, mMailTablePrer, DBConnPRI, DBConnSEC)
                End If
            Next
        End If

        ' The image transfer runs before the error check, so it also runs after a failed import.
        If gParamXMLConfig.CamExeFile <> "" Then
            If System.IO.File.Exists(gParamXMLConfig.CamExeFile) = True Then
                PrenosObrazZaznamov(DBConnPRI)
            End If
        End If
        '----------------------------------------------------
        If NacitaneTrans <> 0 Then
            ZapisDoProtokolSuboru("Chyba pri zápise do databázy (" & NacitaneTrans & ")", "", False)
            VypisInfoOSuboroch()
            mPrenosDownload = False
            Return NacitaneTrans
        End If

        ' The summary is logged only when records were counted or the run was manual, so automatic
        ' runs that found nothing leave no log line.
        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Or Manualny = True Or ExtSubor <> "" Then
            ZapisDoProtokolSuboru("[" & mPlatneKarty & ";" & mNeplatneKarty & "] " & gParamXMLConfig.ComApp & " " & VratSkrTypTerminalu(TypTerminalu), "", False)
        End If
        Pauza(300)
        VypisInfoOSuboroch()

        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Then
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Green, False)
        Else
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Black, False)
        End If

        mPrenosDownload = False
        Return eVysledok.vPoriadku

    End Function

    ''' <summary>
    ''' Downloads from Net2, imports the records, and then moves the stored last-download date and
    ''' time forward. It returns 0 when Net2 is off or on success, and otherwise the download's or
    ''' the import's error code.
    ''' </summary>
    Private Function PrenosUdajovDownloadNet2(ByVal Manualny As Boolean, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        Dim rtNacitaneTrans As Integer
        Dim LastDateTime As String
        Dim directoryNet2 As String
        Dim vRetSp As Integer
        Dim vCas As String, vDatum As String

        ' Net2 runs only when N2On is exactly "1".
        If gParamXMLConfig.N2On <> "1" Then
            Return 0
        End If
        mPrenosDownload = True

        'pripravime si odoslanie mailu o prerusenach
        If gParamXMLConfig.PrerMailMail <> "" Then
            If mMailTablePrer IsNot Nothing Then
                mMailTablePrer.Clear()
            Else
                mMailTablePrer = New DataTable
            End If
            Try
                Dim vCmdText As String
                Dim sda As SqlDataAdapter
                vCmdText = "SELECT * FROM dsPrerusenie "
                sda = New SqlDataAdapter(vCmdText, DBConnPRI)
                sda.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                sda.Fill(mMailTablePrer)
                sda.Dispose()

            Catch ex As Exception
                ZapisDoProtokolSuboru("Chyba pri načítaní prerušení pre ich posielanie mailom" & vbCrLf & "#err(pm)# " & ex.Message, "", False)
                mMailTablePrer = Nothing
            End Try
        End If

        rtNacitaneTrans = 0
        mPlatneKarty = 0
        mNeplatneKarty = 0
        lblCasDo.Text = "Prenos..."
        lblCasDo.Refresh()

        '------------------------------------------------- vyminime subor
        directoryNet2 = Net2VratNet2CommRep()
        ' The stored last date and time are formatted as "dd.MM.yyyy HH:mm:ss" to open the log
        ' range. CDate throws if the stored values cannot be parsed, and nothing here catches
        ' that.
        LastDateTime = Format(CDate(gParamXMLConfig.N2LastDate), "dd.MM.yyyy") & " " & _
            Format(CDate(gParamXMLConfig.N2LastTime), "HH:mm:ss")

        ' The values left in vDatum and vCas after this call become the new last-download mark
        ' below.
        vRetSp = Net2Download(directoryNet2, Manualny, vDatum, vCas)

        ' A failed download stops here, so the last-download mark stays for the next run.
        If vRetSp <> 0 Then   ' stop
            mPrenosDownload = False
            Application.DoEvents()

            Return vRetSp
        End If

        ' If this import fails, the mark below is never reached, so the same range is offered
        ' again on the next run.
        rtNacitaneTrans = NacitanieRepNet2(directoryNet2, DBConnPRI, DBConnSEC)

        '---------------------------------------------------------------------------------------------
        If rtNacitaneTrans <> 0 Then
            ZapisDoProtokolSuboru("Chyba pri zápise do databázy", "", False)
            VypisInfoOSuboroch()
            mPrenosDownload = False
            Return rtNacitaneTrans
        End If


        ' The mark is advanced only after a successful import. It is stored both in
        ' gParamXMLConfig and in the Net2 section of the XML file gSuborXML, so it survives a
        ' restart.
        Dim configN2 As CXMLINI
        configN2 = New CXMLINI(gSuborXML)
        gParamXMLConfig.N2LastDate = vDatum
        gParamXMLConfig.N2LastTime = vCas

        configN2.SaveSetting("Net2", "N2LastDate", vDatum)
        configN2.SaveSetting("Net2", "N2LastTime", vCas)
        ' The log text becomes a "from - to" range: the old mark, " - ", then the new mark in the
        ' same format.
        LastDateTime = LastDateTime & " - " & Format(CDate(vDatum), "dd.MM.yyyy") & " " & Format(CDate(vCas), "HH:mm:ss")

        ZapisDoProtokolSuboru("[" & mPlatneKarty & ";" & mNeplatneKarty & "] N2 " & LastDateTime, "", False)
        Pauza(300)
        VypisInfoOSuboroch()
        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Then
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Green, False)
        Else
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Black, False)
        End If
        '-------------------------------------------------
        mPrenosDownload = False
        Return 0
    End Function

    ''' <summary>
    ''' Imports the PF terminal's transactions. trans.dat is renamed to transx.dat, and transx.dat
    ''' is the file the reader works on. If transx.dat already exists, it is reprocessed as it is
    ''' and trans.dat is left alone until a later run. The last argument of NacitanieRepPF records
    ''' which of the two cases applies. Returns 0 when PF is off, there is nothing to read, or the
    ''' import succeeds.
    ''' </summary>
    Private Function PrenosUdajovDownloadPF(ByVal Manualny As Boolean, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        Dim rtNacitaneTrans As Integer
        Dim directoryTransDat As String, directoryTransXDat As String
        Dim overwrteTransX As Boolean

        If gParamXMLConfig.TerminalPF = False Then
            Return 0
        End If
        mPrenosDownload = True

        rtNacitaneTrans = 0
        mPlatneKarty = 0
        mNeplatneKarty = 0
        lblCasDo.Text = "Prenos..."
        lblCasDo.Refresh()

        '------------------------------------------------- 
        directoryTransDat = PFVratTransDat()
        directoryTransXDat = PFVratTransXDat()
        overwrteTransX = True   'prepisat 
        ' A missing transx.dat means the previous working file was consumed. A failed rename is
        ' only logged, and the existence check below then decides whether to go on.
        If File.Exists(directoryTransXDat) = False Then
            overwrteTransX = True
            Try
                If File.Exists(directoryTransDat) Then
                    File.Move(directoryTransDat, directoryTransXDat)
                End If
            Catch ex As Exception
                ZapisDoProtokolSuboru("#err(ppf1)# " & ex.Message, "", False)
            End Try
        Else
            ' An existing transx.dat is read again without moving trans.dat, and the reader is
            ' told not to overwrite.
            overwrteTransX = False
            ZapisDoProtokolSuboru("#PUDPF# - opatovne spracovanie transx.dat", "", False)
        End If

        ' This is reached when neither file was present or the rename failed; that counts as
        ' success with nothing imported.
        If File.Exists(directoryTransXDat) = False Then
            mPrenosDownload = False
            Return 0
        End If
        rtNacitaneTrans = NacitanieRepPF(directoryTransXDat, DBConnPRI, DBConnSEC, overwrteTransX)
        '---------------------------------------------------------------------------------------------
        If rtNacitaneTrans <> 0 Then
            ZapisDoProtokolSuboru("Chyba pri zápise do databázy", "", False)
            VypisInfoOSuboroch()
            mPrenosDownload = False
            Return rtNacitaneTrans
        End If

        ZapisDoProtokolSuboru("[" & mPlatneKarty & ";" & mNeplatneKarty & "] PF " & "", "", False)
        VypisInfoOSuboroch()
        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Then
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Green, False)
        Else
            InfoTableRefreshRiadok(eInfo.PocetZazn, mPlatneKarty & " / " & mNeplatneKarty, eColor.Black, False)
        End If
        mPrenosDownload = False
        Return 0
    End Function

    ''' <summary>
    ''' Builds a delimited list of the KodPrerus values of interruptions with PrichodAN = 1. Codes A
    ''' and B give "|*|A|*|B|*|", so every code has "|*|" on both sides. The result is "" when there
    ''' are no rows. Query errors are not caught here and reach the caller.
    ''' </summary>
    Private Function ZoznamPrerusPrichod(ByRef DBConn As SqlConnection) As String
        Dim vCmdText As String
        Dim sdaDataPrerus As SqlDataAdapter
        Dim dsDataPrerus As DataTable
        Dim cmd As SqlCommand
        Dim drDataPrerus As DataRow
        Dim vPrerus As String

        vPrerus = ""

        vCmdText = "SELECT * FROM dsPrerusenie WHERE PrichodAN=1 "
        cmd = New SqlCommand(vCmdText, DBConn)

        sdaDataPrerus = New SqlDataAdapter(vCmdText, DBConn)
        dsDataPrerus = New DataTable
        sdaDataPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        sdaDataPrerus.Fill(dsDataPrerus)
        If dsDataPrerus.Rows.Count > 0 Then
            For Each drDataPrerus In dsDataPrerus.Rows
                If vPrerus = "" Then
                    vPrerus = "|*|"
                End If
                vPrerus = vPrerus & drDataPrerus("KodPrerus") & "|*|"
            Next
        End If
        sdaDataPrerus.Dispose()
        sdaDataPrerus = Nothing

        Return vPrerus
    End Function

    ''' <summary>
    ''' Finds the interruption code and time of the card's latest entry on the given date at or
    ''' before the given time. It first checks that the card belongs to an employee in the primary
    ''' database, or in the secondary one when the primary has none. Without such an employee,
    ''' PoslednePrerus becomes "" and PosledneCas is left as passed in.
    ''' </summary>
    Private Sub ZistiPoslednePrerus(ByVal CisloKarty As String, ByVal datum As Date, ByVal cas As Date, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, ByRef PoslednePrerus As String, ByRef PosledneCas As Date)
        Dim vCmdText As String
        Dim sdaDataZam As SqlDataAdapter
        Dim dsDataZam As DataTable
        Dim cmd As SqlCommand
        Dim dtZaznamy As DataTable
        Dim sqlWhere As String
        Dim osCislo As String

        vCmdText = "SELECT * FROM dsZamestnanec WHERE CisloKartyZam=@CisloKarty"
        cmd = New SqlCommand(vCmdText, DBConnPRI)
        sdaDataZam = New SqlDataAdapter(vCmdText, DBConnPRI)
        ' A Nothing card number is sent as an empty string, which matches only employees whose
        ' card column is empty.
        sdaDataZam.SelectCommand.Parameters.AddWithValue("@CisloKarty", If(CisloKarty, ""))
        dsDataZam = New DataTable
        sdaDataZam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        sdaDataZam.Fill(dsDataZam)
        If dsDataZam.Rows.Count > 0 Then
            osCislo = (dsDataZam.Rows(0)("OsCislo"))
        End If
        sdaDataZam.Dispose()
        dsDataZam = Nothing
        ' An unassigned osCislo is Nothing, and Nothing compares equal to "" in Visual Basic, so
        ' this test also covers the case where no row was found.
        If osCislo = "" Then
            If DBConnSEC Is Nothing = False Then
                cmd = New SqlCommand(vCmdText, DBConnSEC)
                sdaDataZam = New SqlDataAdapter(vCmdText, DBConnSEC)
                sdaDataZam.SelectCommand.Parameters.AddWithValue("@CisloKarty", If(CisloKarty, ""))
                dsDataZam = New DataTable
                sdaDataZam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                sdaDataZam.Fill(dsDataZam)
                If dsDataZam.Rows.Count > 0 Then
                    osCislo = (dsDataZam.Rows(0)("OsCislo"))
                End If
                sdaDataZam.Dispose()
                dsDataZam = Nothing
            End If
        End If
        If osCislo = "" Then
            PoslednePrerus = ""
            Exit Sub
        End If
        '-------------------------------------------------------------------------------------------------  ZOBRAZENIE TABULKY -------------


        'vstup aj vstup forera
        sqlWhere = " KartaZam=@KartaZam AND " & _
                     "     VstupDat='" & MakeSQLDateFormat(datum) & "' AND " & _
                     "     VstupCas <='" & MakeSQLTimeFormat(cas) & "'"

        ' Sorting by VstupCas descending puts the latest matching entry in row 0. With no rows,
        ' both output values keep what the caller passed in.
        vCmdText = "Select * From dsVstup WHERE " & sqlWhere & " ORDER BY VstupCas DESC"
        cmd = New SqlCommand(vCmdText, DBConnPRI)
        Dim sdaztab As New SqlDataAdapter(vCmdText, DBConnPRI)
        sdaztab.SelectCommand.Parameters.AddWithValue("@KartaZam", If(CisloKarty, ""))
        sdaztab.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        dtZaznamy = New DataTable
        sdaztab.Fill(dtZaznamy)
        If dtZaznamy.Rows.Count > 0 Then
            PosledneCas = dtZaznamy.Rows(0)("VstupCas")
            PoslednePrerus = dtZaznamy.Rows(0)("Prerusenie")
        End If

    End Sub

    ''' <summary>
    ''' Reports, separately for the primary and the secondary database, whether the PlanCD parameter
    ''' is "1". For each enabled database it also fetches that database's list of arrival
    ''' interruption codes. All outputs start as False and "", so a missing PlanCD row, a value
    ''' other than "1", or a Nothing secondary connection leaves them that way.
    ''' </summary>
    Private Sub ZistiPovolPlanCD(ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, ByRef PlanCDpovolPRI As Boolean, ByRef PlanCDpovolSEC As Boolean, ByRef ZoznamPrichodPrerusPRI As String, ByRef ZoznamPrichodPrerusSEC As String) Implements IZapisVstupov.ZistiPovolPlanCD
        Dim vCmdText As String
        Dim sdaDataParam As SqlDataAdapter
        Dim dsDataParam As DataTable
        Dim cmd As SqlCommand

        PlanCDpovolPRI = False
        PlanCDpovolSEC = False
        ZoznamPrichodPrerusPRI = ""
        ZoznamPrichodPrerusSEC = ""

        vCmdText = "SELECT * FROM dsParam WHERE KodParam='PlanCD'"
        cmd = New SqlCommand(vCmdText, DBConnPRI)
        sdaDataParam = New SqlDataAdapter(vCmdText, DBConnPRI)
        dsDataParam = New DataTable
        sdaDataParam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        sdaDataParam.Fill(dsDataParam)
        If dsDataParam.Rows.Count > 0 Then
            ' & "" turns a DBNull HodnotaParam into "", which counts as disabled.
            If dsDataParam.Rows(0)("HodnotaParam") & "" = "1" Then
                PlanCDpovolPRI = True
                ZoznamPrichodPrerusPRI = ZoznamPrerusPrichod(DBConnPRI)
            End If
        End If
        sdaDataParam.Dispose()
        dsDataParam = Nothing
        If DBConnSEC Is Nothing = False Then
            cmd = New SqlCommand(vCmdText, DBConnSEC)
            sdaDataParam = New SqlDataAdapter(vCmdText, DBConnSEC)
            dsDataParam = New DataTable
            sdaDataParam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            sdaDataParam.Fill(dsDataParam)
            If dsDataParam.Rows.Count > 0 Then
                If dsDataParam.Rows(0)("HodnotaParam") & "" = "1" Then
                    PlanCDpovolSEC = True
                    ZoznamPrichodPrerusSEC = ZoznamPrerusPrichod(DBConnSEC)
                End If
            End If
            sdaDataParam.Dispose()
            dsDataParam = Nothing
        End If
    End Sub


End Class
