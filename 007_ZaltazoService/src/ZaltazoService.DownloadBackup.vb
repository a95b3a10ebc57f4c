Imports System.IO
Imports System.Data.SqlClient
Imports CalriTro
Imports System.ComponentModel

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Loads the configuration and checks the terminal folders. On failure it returns False with a
    ''' message in chyba, except when ReadParam fails: then chyba stays empty and the error is only
    ''' logged.
    ''' </summary>
    Private Function Init(ByRef chyba As String) As Boolean
        chyba = ""
        gZapisVstupov = Me
        gSuborXML = gDirZaltaZo & "\" & "ZaltaZo.xml"

        If Not File.Exists(gSuborXML) Then
            chyba = "V adresári aplikácie ZaltaZo sa nenachádza konfiguračný súbor ZaltaZo.xml (" & gSuborXML & ")." & vbNewLine & vbNewLine & "Aplikácia bude ukončená."
            Init = False
            Exit Function
        End If

        ZapisLogFile("Načítanie parametrov z adresara ZaltaZo", False, EventLogEntryType.Information, "")

        'kontrola, ci je konf. subor read-only
        'ak je atribut nastaveny ako read-only, tak nastavenie atributa na Normal
        If ((File.GetAttributes(gSuborXML) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
            NastavAtribut(System.AppDomain.CurrentDomain.BaseDirectory)
        End If

        Dim RetCode As String = CParam.ReadParam(gSuborXML, System.AppDomain.CurrentDomain.BaseDirectory)
        ' ReadParam signals failure with "-1" or "-2"; any other value is taken as success.
        If RetCode = "-1" Then
            ZapisLogFile("Chyba pri načítani konf. xml súboru (-1)", True, EventLogEntryType.Error, "")
            Init = False
            Exit Function
        ElseIf RetCode = "-2" Then
            ZapisLogFile("Chyba pri načítani konf. xml súboru (-2)", True, EventLogEntryType.Error, "")
            Init = False
            Exit Function
        End If

        'adresar ..\Phantom
        '15.07.2009 - pokial nemam adresar, tak nastavim TerminalTimeprox=False
        If Not Directory.Exists(VratAdresarLomitko(System.AppDomain.CurrentDomain.BaseDirectory) & "Phantom") Then
            gParamXMLConfig.TerminalTimeprox = False
            gParamXMLConfig.TerminalTimeproxKonf = False
        Else
            'nacitaj parametre pre Timeprox
            '04.03.2014
            'kontrola, ci mam pravo zapisu do adresara Phantom
            Dim eChybaZapisu As Boolean = False
            gParamXMLConfig.TerminalTimeprox = True

            Dim logStream As TextWriter

            ' A test write checks that the service account can write to the folder before terminal
            ' data is read into it. The file ZaltaZoTest.tst is left in the folder.
            Try
                logStream = File.CreateText(VratAdresarLomitko(System.AppDomain.CurrentDomain.BaseDirectory) & "Phantom" & "\ZaltaZoTest.tst")
                logStream.WriteLine("test")
                logStream.Close()
            Catch Ex As Exception
                eChybaZapisu = True
            Finally
                If Not logStream Is Nothing Then
                    logStream.Close()
                End If
            End Try

            If eChybaZapisu Then
                chyba = "Pri testovacom zápise do adresára '\Phantom' došlo k chybe - pravdepodobne nemáte právo zápisu do daného adresára. Údaje zo snímacieho terminálu nebudú uložené do databázy"
                Init = False
                Exit Function
            Else
                If gTableConfigT Is Nothing = False Then gTableConfigT.Clear()
                ReadKonfTIMEPROX(Me, gTableConfigT)
                ' The Konf flag is true only when the configuration table has at least one row.
                If gTableConfigT.Rows.Count = 0 Then
                    gParamXMLConfig.TerminalTimeproxKonf = False
                Else
                    gParamXMLConfig.TerminalTimeproxKonf = True
                End If
            End If
        End If


        'adresar ..\PhantomMaster
        '15.07.2009 - pokial nemam adresar, tak nastavim TerminalMaster=False
        If Not Directory.Exists(VratAdresarLomitko(System.AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster") Then
            gParamXMLConfig.TerminalMaster = False
            gParamXMLConfig.TerminalMasterKonf = False
        Else
            'nacitaj parametre pre Master
            gParamXMLConfig.TerminalMaster = True
            ' The Master list is loaded before the write check, so it is read even when the check
            ' then fails.
            NacitajZoznamPrerMaster()

            '04.03.2014
            'kontrola, ci mam pravo zapisu do adresara PhantomMaster
            Dim eChybaZapisuM As Boolean = False
            Dim logStreamM As TextWriter

            Try
                logStreamM = File.CreateText(VratAdresarLomitko(System.AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster" & "\ZaltaZoTest.tst")
                logStreamM.WriteLine("test")
                logStreamM.Close()
            Catch Ex As Exception
                eChybaZapisuM = True
            Finally
                If Not logStreamM Is Nothing Then
                    logStreamM.Close()
                End If
            End Try

            If eChybaZapisuM Then
                chyba = "Pri testovacom zápise do adresára '\PhantomMaster' došlo k chybe - pravdepodobne nemáte právo zápisu do daného adresára. Údaje zo snímacieho terminálu nebudú uložené do databázy"
                Init = False
                Exit Function
            Else
                If gTableConfigM Is Nothing = False Then gTableConfigM.Clear()
                ReadKonfMASTER(Me, gTableConfigM)
                If gTableConfigM.Rows.Count = 0 Then
                    gParamXMLConfig.TerminalMasterKonf = False
                Else
                    gParamXMLConfig.TerminalMasterKonf = True
                End If
            End If
        End If

        Init = True

    End Function

    ''' <summary>
    ''' Stores one unauthorised card swipe through the primary connection. Returns 0 on success, -3
    ''' when that connection is Nothing or closed, and -2 for any other failure.
    ''' </summary>
    Private Function ZapisDBNeplatnyVstup(zaznam As CZaznam, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim CmdText As String
        Dim ChybaDatabaza As String = ""
        Dim ChybaPriZapisu As Boolean = False

        CmdText = "INSERT INTO dsNeopravnenyVstup " & _
                  "(CisloSnimac, CisloNeevidKarty, DatNeevidKarty, CasNeevidKarty ) " & _
            "VALUES (@CisloSnimac, @CisloNeevidKarty, @DatNeevidKarty, @CasNeevidKarty) "

        cmd = New SqlCommand(CmdText, DBConnPRI)
        cmd.Parameters.AddWithValue("@CisloSnimac", zaznam.Snimac)
        cmd.Parameters.AddWithValue("@CisloNeevidKarty", zaznam.CisloKarty)
        cmd.Parameters.AddWithValue("@DatNeevidKarty", zaznam.Datum)
        cmd.Parameters.AddWithValue("@CasNeevidKarty", OnlyTimeDB(zaznam.Cas))

        Try
            cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
            cmd.ExecuteNonQuery()
            ZapisDBNeplatnyVstup = 0
        Catch Ex As SqlClient.SqlException
            ChybaPriZapisu = True
            ChybaDatabaza = CStr(Ex.Number) & " - " & Ex.Message
        Catch Ex As Exception
            ChybaPriZapisu = True
            ChybaDatabaza = Ex.Message
        End Try

        If ChybaPriZapisu Then
            ZapisLogFile("#err(nv)# " & ChybaDatabaza, False, EventLogEntryType.Error, "")

            ' A missing or closed connection is logged once; only the -2 path writes the second,
            ' more detailed log entry.
            If DBConnPRI Is Nothing Then
                ZapisDBNeplatnyVstup = -3
                Exit Function
            ElseIf DBConnPRI.State = ConnectionState.Closed Then
                ZapisDBNeplatnyVstup = -3
                Exit Function
            End If
            ZapisLogFile("Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & ChybaDatabaza & "]", True, EventLogEntryType.Error, "")
            ZapisDBNeplatnyVstup = -2
        Else
            cmd = Nothing
        End If

    End Function


    ''' <summary>
    ''' Runs one download for a terminal type, with optional internal-clock rewriting and a backup
    ''' of trans.rep. Returns chybaIna for an empty clock command or a failed clock rewrite.
    ''' </summary>
    Private Function DownloadBackup1X(TypTerminalu As eTypTerminalu, ClockCmd As String, Manualny As Boolean) As eVysledok
        Dim ExitCode As Integer
        Dim nazovTranRepSuboru, Suborcmd As String
        Dim JeSuborBAK As Boolean = False
        Dim RetCode As eVysledok

        If ClockCmd = "" Then
            DownloadBackup1X = eVysledok.chybaIna
            Exit Function
        End If

        If TypTerminalu = eTypTerminalu.eMaster Then
            Suborcmd = "citaj.cmd"
            nazovTranRepSuboru = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", "", "")
        Else
            Suborcmd = "trans.cmd"
            nazovTranRepSuboru = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")
        End If

        If File.Exists(nazovTranRepSuboru) Then
            ZapisLogFile("DB1X - súbor '" & nazovTranRepSuboru & "' nebol po predchádzajúcom prenose odstránený.", False, EventLogEntryType.Error, "")

            ' With internal clocks the leftover is kept. It is appended to, or renamed as, a file
            ' with "tmpIC" added to the name, e.g. trans.rep becomes transtmpIC.rep in the same
            ' folder.
            If gParamXMLConfig.UseInternalClock = "1" Then
                Dim cstemp As String
                cstemp = IO.Path.GetDirectoryName(nazovTranRepSuboru) & "\" & IO.Path.GetFileNameWithoutExtension(nazovTranRepSuboru) & "tmpIC.rep"
                If File.Exists(cstemp) Then
                    Try
                        Using oSW As New IO.StreamWriter(cstemp, True)
                        Using oSR1 As New IO.StreamReader(nazovTranRepSuboru)
                        Dim tempTextLine As String
                        While oSR1.Peek >= 0
                            tempTextLine = oSR1.ReadLine
                            oSW.WriteLine(tempTextLine)
                        End While
                        oSR1.Close()
                        oSW.Close()
                        End Using
                        End Using
                        File.Delete(nazovTranRepSuboru)
                    Catch ex As Exception
                        ZapisLogFile("#err(db1xA)# " & ex.Message, False, EventLogEntryType.Error, "")
                    End Try
                    File.Delete(nazovTranRepSuboru)
                Else
                    File.Move(nazovTranRepSuboru, cstemp)
                End If
            End If

            JeSuborBAK = True
        End If

        RetCode = eVysledok.vPoriadku

        'spusti fantom
        RetCode = RunXFantom(TypTerminalu, ProcessWindowStyle.Normal, Suborcmd, ClockCmd, Manualny, ExitCode, 0, False, False)

        ' The clock rewrite runs before the reader result is checked, so it applies even when the
        ' reader failed to start.
        If gParamXMLConfig.UseInternalClock = "1" Then
            Dim drRows As DataRow()
            If TypTerminalu = eTypTerminalu.eMaster Then
                drRows = gTableConfigM.Select("IntClock='" & ClockCmd & "'")
            Else
                drRows = gTableConfigT.Select("IntClock='" & ClockCmd & "'")

            End If

            ' Exactly one configuration row must match the internal clock. The clock code in
            ' trans.rep is then replaced with that row's Clock value.
            If drRows.Length = 1 Then
                Dim ReplaceClock As String = CStr(drRows(0).Item("Clock"))
                Dim Vys As Integer
                Vys = TransRepChangeClock(nazovTranRepSuboru, ReplaceClock, ClockCmd)
                If Vys <> 0 Then
                    DownloadBackup1X = eVysledok.chybaIna
                    Exit Function
                End If
            Else
                ZapisLogFile("#err(db1x)# Viac terminalov s int. clock " & ClockCmd, False, EventLogEntryType.Error, "")
                DownloadBackup1X = eVysledok.chybaIna
                Exit Function
            End If
        End If


        If RetCode = eVysledok.chybaSpusteniaExe Then
            ZapisLogFile("#err(db1x)# chyba spustenia dll " & ClockCmd, False, EventLogEntryType.Error, "")
            DownloadBackup1X = RetCode
        Else
            If File.Exists(nazovTranRepSuboru) = True Then
                Dim TypZalohy As Integer = 0
                ' Type 1 marks a backup taken when a leftover file was present, type 0 a normal
                ' one.
                If JeSuborBAK Then TypZalohy = 1
                Dim ret = ZalohaPreruseni(TypTerminalu, nazovTranRepSuboru, TypZalohy, "")

                If Not ret Then
                    DownloadBackup1X = eVysledok.chybaIna
                    Exit Function
                End If
            End If

            DownloadBackup1X = eVysledok.vPoriadku
        End If
    End Function

    Private Function DownloadBackup2_1X(TypTerminalu As eTypTerminalu, ClockCmd As String, Manualny As Boolean, ByRef PocetRiadkovREPsuboru As Integer) As eVysledok
        Dim Suborcmd, nazovTranRepSuboru As String
        Dim SuborCmdOznacovac As String = ""
        Dim JeSuborBAK As Boolean = False
        Dim ExitCode, i As Integer
        Dim RetCode As eVysledok
        Dim Output As System.IO.StreamReader
        Dim Zapis As System.IO.StreamWriter
        Dim TxtLine, doubleError As String
        Dim ping1Name As String

        If TypTerminalu = eTypTerminalu.eMaster Then
            Suborcmd = "citaj.cmd"
            nazovTranRepSuboru = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", "", "")
        Else
            Suborcmd = "trans.cmd"
            SuborCmdOznacovac = "mark.cmd"
            nazovTranRepSuboru = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")
        End If

        ' Set to zero up front so every early return reports no lines.
        PocetRiadkovREPsuboru = 0

        ' A leftover trans.rep is deleted before the run, otherwise the reader would add the new
        ' records to the old ones in one file. The backup of the new file is then marked type 1.
        If File.Exists(nazovTranRepSuboru) Then
            ZapisLogFile("DB1X - súbor '" & nazovTranRepSuboru & "' nebol po predchádzajúcom prenose odstránený.", False, EventLogEntryType.Error, "")
            JeSuborBAK = True
            '03.02.2007 - musim odstranovat, inak sa mi pri prenose vysledky dvoch prenosov zlozia v jednom subore
            Try
                File.Delete(nazovTranRepSuboru)
            Catch Ex As Exception
                ZapisLogFile("DB1X - pri odstraňovaní súboru '" & nazovTranRepSuboru & "' došlo k chybe. " & vbNewLine & Ex.Message, False, EventLogEntryType.Error, "")
            End Try
        End If

        Dim zoznamZaznamov As New ArrayList

        Dim dbRows() As DataRow = gTableConfigT.Select("CLOCK='" & ClockCmd & "'")

        'ping na zaciatku snimania
        '10.05.2007
        'ak sa jedna o timeprox, tak ak je to možne pingnem adresu terminalu
        If dbRows.Length = 1 Then
            If dbRows(0).Item("TYPPRIPOJ") = "IP" AndAlso gParamXMLConfig.Ping1Time > 0 Then
                If ICMP_Packet.TestPing.TestPing(CStr(dbRows(0).Item("IPADRESA") & ""), gParamXMLConfig.Ping1Time, ping1Name) = False Then
                    ZapisLogFile("#err(PING)# " & dbRows(0).Item("IPADRESA") & " " & ping1Name, False, EventLogEntryType.Error, "")
                    ' An unreachable terminal is reported as vPoriadku, so no download or marking
                    ' is attempted and the caller sees no error.
                    DownloadBackup2_1X = eVysledok.vPoriadku
                    Exit Function
                End If
            End If
        End If

        RetCode = eVysledok.vPoriadku

        Dim PreruseniaBoliZosnimane As Boolean = False
        Dim Opakovanie As Integer = 0
        Dim SuborZobrancehoPoctuPrerusenieExistuje As Boolean = False

        ' Each pass runs the reader, backs up trans.rep and validates it. A valid file ends the
        ' loop and stays in place. At most cPocetOpak passes are made.
        While PreruseniaBoliZosnimane = False

            PreruseniaBoliZosnimane = False
            Opakovanie = Opakovanie + 1

            i = 0

            'spusti fantom
            If ClockCmd <> "" Then
                RetCode = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, Suborcmd, ClockCmd, Manualny, 0, ExitCode, SuborZobrancehoPoctuPrerusenieExistuje, False)
            Else
                RetCode = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, Suborcmd, "", Manualny, 0, ExitCode, SuborZobrancehoPoctuPrerusenieExistuje, False)
            End If

            If RetCode = eVysledok.chybaSpusteniaExe Then
                'Retcode, vrati chybu spustania aplikacie na citanie
                DownloadBackup2_1X = RetCode
                Exit Function
            End If

            ' On the first pass, a zero result with no trans.rep means nothing was read, so the
            ' method returns at once without running the marking command.
            If Opakovanie = 1 Then
                'Ak som nevykonal ziadny citaci prikaz, a retcode je 0, tak nemam pokracovat v citani
                If RetCode = eVysledok.vPoriadku Then
                    If File.Exists(nazovTranRepSuboru) = False Then
                        DownloadBackup2_1X = RetCode
                        Exit Function
                    End If
                End If
            End If

            Dim MyRetCode As Boolean

            If File.Exists(nazovTranRepSuboru) = True Then
                ' A clean first pass uses backup type 4 with a timestamp tag. A leftover file from
                ' an earlier transfer gives type 1 with no tag. Every retry gives type 1 tagged
                ' with the pass number, overriding both.
                Dim TypZalohy As Integer = 4
                Dim DateBefore As String = Format(Now, "dd.MM.yyyy HH:mm:ss")
                If JeSuborBAK = True Then
                    TypZalohy = 1
                    DateBefore = ""
                End If
                If Opakovanie > 1 Then
                    TypZalohy = 1
                    DateBefore = CStr(Opakovanie)
                End If

                MyRetCode = ZalohaPreruseni(TypTerminalu, nazovTranRepSuboru, TypZalohy, DateBefore)
            End If

            If RetCode = eVysledok.vPoriadku Then
                If File.Exists(nazovTranRepSuboru) Then
                    If KontrolaRepSuboru(eTypTerminalu.eTimeprox, nazovTranRepSuboru, PocetRiadkovREPsuboru, i) Then
                        PreruseniaBoliZosnimane = True
                        Exit While
                    End If
                End If
            End If

            ' A rejected file is merged into zoznamZaznamov. Only lines passing KontrolaRiadku are
            ' kept, in their rewritten form, and exact duplicates across passes are dropped.
            If PreruseniaBoliZosnimane = False Then
                If File.Exists(nazovTranRepSuboru) = True Then
                    Try
                        Output = File.OpenText(nazovTranRepSuboru)

                        TxtLine = Output.ReadLine()
                        Do While Not (TxtLine Is Nothing)
                            If TxtLine <> "" Then
                                If KontrolaRiadku(TxtLine, doubleError) = True Then
                                    If Not zoznamZaznamov.Contains(TxtLine) Then
                                        zoznamZaznamov.Add(TxtLine)
                                    End If
                                End If
                            End If
                            TxtLine = Output.ReadLine()
                        Loop
                        Output.Close()
                        Output = Nothing
                        If File.Exists(nazovTranRepSuboru) = True Then
                            'ak je subor ReadOnly, tak odstranim tento atribut
                            If ((File.GetAttributes(nazovTranRepSuboru) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                                File.SetAttributes(nazovTranRepSuboru, FileAttributes.Normal)
                            End If

                            ' The file is deleted after merging so the next reader run starts a
                            ' fresh trans.rep instead of adding to this one.
                            File.Delete(nazovTranRepSuboru)
                        End If
                    Catch Ex As Exception
                        doubleError = "Pri spracovaní súboru  '" & nazovTranRepSuboru & "' došlo k chybe." & vbNewLine & Ex.Message
                        ZapisLogFile("#err(dp)# " & doubleError, False, EventLogEntryType.Error, "")
                        DownloadBackup2_1X = eVysledok.vPoriadku
                        Exit Function
                    Finally
                        If Output Is Nothing = False Then Output.Close()
                    End Try

                    ' i holds the number of non-empty lines counted by KontrolaRepSuboru on this
                    ' pass.
                    ZapisLogFile(ClockCmd & " Err: " & i, False, EventLogEntryType.Error, "")
                End If
            End If
            ' After the last pass the loop ends as failed, and the merged lines, if any, are
            ' rebuilt into trans.rep below.
            If Opakovanie = cPocetOpak Then
                PreruseniaBoliZosnimane = False
                Exit While
            End If
        End While

        If PreruseniaBoliZosnimane = False Then
            If zoznamZaznamov.Count > 0 Then
                Try
                    Zapis = File.AppendText(nazovTranRepSuboru)
                    Dim line As String

                    ' The collected lines are written twice so the file has two equal halves with
                    ' matching codes, the layout KontrolaRepSuboru expects; 3 distinct lines
                    ' become 6.
                    For Each line In zoznamZaznamov
                        Zapis.WriteLine(line)
                    Next

                    For Each line In zoznamZaznamov
                        Zapis.WriteLine(line)
                    Next

                Catch Ex As Exception
                    doubleError = "Pri vytvorení súboru  '" & nazovTranRepSuboru & "' došlo k chybe." & vbNewLine & Ex.Message
                    ZapisLogFile("#err(dw)# " & doubleError, False, EventLogEntryType.Error, "")
                    DownloadBackup2_1X = eVysledok.vPoriadku
                    Exit Function
                Finally
                    If Zapis Is Nothing = False Then
                        Zapis.Flush()
                        Zapis.Close()
                    End If
                End Try
                PocetRiadkovREPsuboru = zoznamZaznamov.Count
                ZapisLogFile(ClockCmd & " MEMORY: " & PocetRiadkovREPsuboru, False, EventLogEntryType.Error, "")
                Dim MyRetCode As Boolean
                MyRetCode = ZalohaPreruseni(eTypTerminalu.eTimeprox, nazovTranRepSuboru, 3, "")
            End If
        End If

        ' The marking command runs after the loop whether or not the download passed validation;
        ' only the early returns above skip it.
        If ClockCmd <> "" Then
            RetCode = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, SuborCmdOznacovac, ClockCmd, Manualny, 0, ExitCode, SuborZobrancehoPoctuPrerusenieExistuje, False)
        Else
            RetCode = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, SuborCmdOznacovac, "", Manualny, 0, ExitCode, SuborZobrancehoPoctuPrerusenieExistuje, False)
        End If
        If RetCode = eVysledok.chybaSpusteniaExe Then
            'Retcode, vrati chybu spustania aplikacie na citanie
            DownloadBackup2_1X = RetCode
            Exit Function
        End If

        DownloadBackup2_1X = eVysledok.vPoriadku

    End Function

    ''' <summary>
    ''' Validates trans.rep as two halves of equal length. pocetRiadkovREPsuboruCelkom is
    ''' incremented, not reset, for each non-empty line, valid or not.
    ''' </summary>
    Private Function KontrolaRepSuboru(TypTerminalu As eTypTerminalu, SuborREP As String, ByRef PocetRiadkovREPsuboru As Integer, ByRef pocetRiadkovREPsuboruCelkom As Integer) As Boolean
        Dim TxtLine As String
        Dim ChybaRiadku As Boolean = False

        Dim PomDatumCas As Date
        Dim pom As Integer

        Dim Output As System.IO.StreamReader
        Dim recordsCollection As New ArrayList

        If File.Exists(SuborREP) = True Then
            Try
                Output = File.OpenText(SuborREP)

                TxtLine = Output.ReadLine()
                Do While Not (TxtLine Is Nothing)
                    If TxtLine <> "" Then
                        If KontrolaRiadku(TxtLine, PomDatumCas) = False Then
                            ChybaRiadku = True
                        End If
                        pocetRiadkovREPsuboruCelkom = pocetRiadkovREPsuboruCelkom + 1
                        recordsCollection.Add(New CStringDate(TxtLine, PomDatumCas))
                    End If
                    TxtLine = Output.ReadLine()
                Loop
                If ChybaRiadku = False Then
                    ' An odd number of records fails the check; 7 lines give 7 \ 2 = 3 against 7 /
                    ' 2 = 3.5.
                    If recordsCollection.Count \ 2 <> (recordsCollection.Count / 2) Then ChybaRiadku = True
                End If

                'Analyzuj subor na chybné prerušenia
                If ChybaRiadku = False Then
                    ' PocetRiadkovREPsuboru is set only when every line is valid and the count is
                    ' even.
                    PocetRiadkovREPsuboru = (recordsCollection.Count \ 2)
                    ' Record k is paired with record k + N, where N is half the count. With 6
                    ' records the pairs are 0-3, 1-4 and 2-5, and each pair must carry the same
                    ' code.
                    For pom = 0 To (PocetRiadkovREPsuboru - 1) Step 1
                        Dim a_za As CStringDate
                        Dim a_pred As CStringDate
                        Dim a_dovnutri As CStringDate

                        a_za = DirectCast(recordsCollection(pom), CStringDate)
                        a_pred = DirectCast(recordsCollection((pom + 1)), CStringDate)
                        a_dovnutri = DirectCast(recordsCollection((pom + PocetRiadkovREPsuboru)), CStringDate)

                        If a_za.Kod <> a_dovnutri.Kod Then
                            ChybaRiadku = True
                            Exit For
                        End If

                        ' Within the first half, times must not decrease from one record to the
                        ' next; the last record has no successor and is skipped.
                        If pom < (PocetRiadkovREPsuboru - 1) Then
                            If a_za.Datum > a_pred.Datum Then
                                ChybaRiadku = True
                                Exit For
                            End If
                        End If
                    Next
                End If

            Catch Ex As Exception
                Dim DoubleError As String = "Pri kontrole zosnímaných prerušení v súbore  '" & SuborREP & "' došlo k chybe." & vbNewLine & Ex.Message
                ZapisLogFile("#err(zp)# " & DoubleError, False, EventLogEntryType.Error, "")
                ' Any read or parse exception is logged and fails the check.
                KontrolaRepSuboru = False
                Exit Function
            Finally
                If Output Is Nothing = False Then Output.Close()
            End Try
        End If

        ' A missing file leaves ChybaRiadku False, so it counts as valid; the callers check that
        ' the file exists first.
        KontrolaRepSuboru = Not ChybaRiadku
    End Function

    ''' <summary>
    ''' Checks one record line and may rewrite it through riadok. Lines starting with "---" pass
    ''' without further checks, and DatumCas is not set for them.
    ''' </summary>
    Private Function KontrolaRiadku(ByRef riadok As String, ByRef DatumCas As String) As Boolean
        Dim S As String
        Dim Pom() As String

        Dim PomDatum As Date
        Dim PomCas As Date

        If Mid(riadok, 1, 3) = "---" Then
            KontrolaRiadku = True
            Exit Function
        End If

        ' Fields are split on single spaces, so two adjacent spaces create an empty field and the
        ' line no longer has exactly five.
        Pom = Split(riadok, " ")

        If Pom.Length = 5 Then

            S = Trim(Pom(0))
            If S = "" Then
                KontrolaRiadku = False
                Exit Function
            End If

            If IsNumeric(Pom(0)) = False Then
                KontrolaRiadku = False
                Exit Function
            End If

            S = Trim(Pom(1))
            If S = "000000" Then
                KontrolaRiadku = False
                Exit Function
            End If

            S = Trim(Pom(2))
            If TransJeCas(S, PomCas, True) = False Then
                KontrolaRiadku = False
                Exit Function
            End If

            S = Trim(Pom(3))
            If TransJeDatum(S, PomDatum, True) = False Then
                KontrolaRiadku = False
                Exit Function
            End If

            ' DatumCas is set before the direction field is checked, so it can change even when
            ' the line is rejected. For example, a time of 08:30:00 adds 30600 seconds to the
            ' date.
            DatumCas = DateAdd(DateInterval.Second, TimeToSec(PomCas), PomDatum)

            S = Trim(Pom(4))
            If S = "" Then
                KontrolaRiadku = False
                Exit Function
            Else
                ' Accepted directions are X, OT, IN, or O followed by two digits such as O12. X in
                ' either case is rewritten to OT and the line is rebuilt.
                Select Case S.ToUpper
                    Case "X"
                        Pom(4) = "OT"
                        riadok = Pom(0) & " " & Pom(1) & " " & Pom(2) & " " & Pom(3) & " " & Pom(4)
                    Case "OT"
                    Case "IN"
                    Case Else

                        If Len(S) <> 3 Then
                            KontrolaRiadku = False
                            Exit Function
                        End If

                        If Mid(S, 1, 1) = "O" Then
                        Else
                            KontrolaRiadku = False
                            Exit Function
                        End If

                        If IsNumeric(Mid(S, 2, 1)) Then
                        Else
                            KontrolaRiadku = False
                            Exit Function
                        End If

                        If IsNumeric(Mid(S, 3, 1)) Then
                        Else
                            KontrolaRiadku = False
                            Exit Function
                        End If

                End Select

            End If

        Else
            KontrolaRiadku = False
            Exit Function
        End If

        KontrolaRiadku = True

    End Function


End Class
