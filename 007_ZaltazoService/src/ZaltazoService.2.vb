Imports System.IO
Imports System.Data.SqlClient
Imports System.Threading
Imports CalriTro

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    Private Function PrenosUdajovDownload(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, ByVal ExtSubor As String, ByVal IndexCmdSuboru As String, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As eVysledok

        ' Disabled terminal types are skipped only for the scheduled run. With an external file,
        ' the transfer runs whatever the configuration says.
        If ExtSubor = "" Then
            If TypTerminalu = eTypTerminaluTM.eMaster AndAlso gParamXMLConfig.TerminalMasterKonf = False Then
                PrenosUdajovDownload = eVysledok.vPoriadku
                Exit Function
            ElseIf TypTerminalu = eTypTerminalu.eTimeprox AndAlso gParamXMLConfig.TerminalTimeproxKonf = False Then
                PrenosUdajovDownload = eVysledok.vPoriadku
                Exit Function
            End If
        End If

        ' The in-progress flag is cleared on every normal exit below. The early exits above never
        ' set it.
        mPrenosDownload = True

        Dim Vysledok As Integer = 0
        ' The counters are reset for each call and reported at the end.
        mPlatneKarty = 0
        mNeplatneKarty = 0

        Dim SuborEXE As String = ""
        Dim SuborDLL As String = ""
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", SuborEXE, SuborDLL)
        Else
            VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", SuborDLL, SuborEXE)
        End If

        ' A given command index processes just that terminal. Otherwise every active row of the
        ' matching config table is processed.
        If IndexCmdSuboru <> "" Then
            Dim iVysledok As eVysledok = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexCmdSuboru, Nothing, DBConnPRI, DBConnSEC)
            ' Only a missing executable or library aborts the transfer. Other per-terminal results
            ' are logged and ignored.
            If iVysledok = eVysledok.chybaSuborExeDll Then
                mPrenosDownload = False
                PrenosUdajovDownload = iVysledok
                Exit Function
            End If
        Else

            Dim TableConfig As DataTable
            If TypTerminalu = eTypTerminalu.eTimeprox Then
                TableConfig = gTableConfigT
            Else
                TableConfig = gTableConfigM
            End If

            Dim rwTerm As System.Data.DataRow
            Dim IndexTerm As String
            Dim IndexZapisu As Integer = 1
            For Each rwTerm In TableConfig.Rows
                If rwTerm("AKTIVNY") = "1" Then

                    ' IndexZapisu counts every config row, inactive ones too, and floating
                    ' division equals integer division only for multiples of 20. Example: row 20
                    ' gives 20/20 = 1.0 and 20\20 = 1, so the clock sync runs; row 21 gives 1.05
                    ' against 1, so it does not. The sync therefore runs before the 20th, 40th and
                    ' later rows, and only when that row is active.
                    If gParamXMLConfig.TSSyncTime = "1" AndAlso IndexZapisu / 20 = IndexZapisu \ 20 Then
                        ZapisLogFile("Time sync start", False, EventLogEntryType.Error, "")
                        Dim VysledokTC As Integer
                        Dim VysledokTC2 As Integer
                        Dim VysledokTS As eVysledok
                        VysledokTS = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, "td.cmd", "", False, VysledokTC, VysledokTC2, False, True)
                        ZapisLogFile("Time sync end: " & VysledokTS, False, EventLogEntryType.Error, "")
                    End If

                    If gParamXMLConfig.UseInternalClock = "1" Then
                        IndexTerm = rwTerm("INTCLOCK")
                    Else
                        ' Appending "" makes a null CLOCK value an empty string.
                        IndexTerm = rwTerm("CLOCK") & ""
                    End If

                    ZapisLogFile("PU Download: " & IndexTerm, False, EventLogEntryType.Error, "")
                    Dim iVysledok As eVysledok = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexTerm, Nothing, DBConnPRI, DBConnSEC)
                    ZapisLogFile("PU Download: " & IndexTerm & " " & iVysledok, False, EventLogEntryType.Error, "")
                End If

                IndexZapisu += 1
            Next rwTerm

        End If
        If Vysledok <> 0 Then
            ZapisLogFile("Chyba pri zápise do databázy", False, EventLogEntryType.Error, "")
            mPrenosDownload = False
            PrenosUdajovDownload = Vysledok
            Exit Function
        End If

        ' The counts are logged for manual and external runs even when both are zero.
        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Or Manualny Or ExtSubor <> "" Then
            ZapisLogFile("[" & mPlatneKarty & ";" & mNeplatneKarty & "]", False, EventLogEntryType.Error, "")
        End If

        Thread.Sleep(1000)

        mPrenosDownload = False

        PrenosUdajovDownload = eVysledok.vPoriadku


    End Function


    Private Sub ZistiPoslednePrerus(ByVal CisloKarty As String, ByVal datum As Date, ByVal cas As Date, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, ByRef PoslednePrerus As String, ByRef PosledneCas As DateTime)
        Dim CisloOsoby As String
        Dim cmdprerus As SqlClient.SqlCommand
        Dim adpPrerus As SqlClient.SqlDataAdapter
        Dim TableNajdene As DataTable
        Dim SQLZam As String


        SQLZam = "SELECT * FROM dsZamestnanec WHERE " & _
                         "CisloKartyZam=@CisloKarty"

        cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnPRI)
        adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnPRI)
        ' Appending "" turns a Nothing card number into an empty string.
        adpPrerus.SelectCommand.Parameters.AddWithValue("@CisloKarty", CisloKarty & "")
        TableNajdene = New DataTable
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout

        adpPrerus.Fill(TableNajdene)
        If TableNajdene.Rows.Count > 0 Then
            CisloOsoby = TableNajdene.Rows(0).Item("OsCislo")
        End If
        adpPrerus.Dispose()
        TableNajdene = Nothing

        ' An unassigned String compares equal to "" in VB, so a card not found in the primary
        ' database falls back to the secondary one.
        If CisloOsoby = "" AndAlso Not DBConnSEC Is Nothing Then
            cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnSEC)
            adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnSEC)
            adpPrerus.SelectCommand.Parameters.AddWithValue("@CisloKarty", CisloKarty & "")
            TableNajdene = New DataTable
            adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            adpPrerus.Fill(TableNajdene)
            If TableNajdene.Rows.Count > 0 Then
                CisloOsoby = TableNajdene.Rows(0).Item("OsCislo")
            End If
            adpPrerus.Dispose()
            TableNajdene = Nothing
        End If


        ' For an unknown card only PoslednePrerus is cleared. PosledneCas keeps the caller's
        ' value.
        If CisloOsoby = "" Then
            PoslednePrerus = ""
            Exit Sub
        End If


        Dim WhereTxt As String = _
            " KartaZam=@CisloKarty AND " & _
                     "     VstupDat='" & MakeSQLDateFormat(datum) & "' AND " & _
                     "     VstupCas <='" & MakeSQLTimeFormat(cas) & "'"

        ' The latest swipe at or before the given time on that date comes first because of the
        ' descending order. With no rows, both outputs keep the caller's values.
        SQLZam = "Select * From dsVstup WHERE " & _
                                                    WhereTxt & _
                                                    " ORDER BY VstupCas DESC"

        cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnPRI)
        adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnPRI)
        adpPrerus.SelectCommand.Parameters.AddWithValue("@CisloKarty", CisloKarty & "")
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        TableNajdene = New DataTable
        adpPrerus.Fill(TableNajdene)

        If TableNajdene.Rows.Count > 0 Then
            PosledneCas = TableNajdene.Rows(0).Item("VstupCas")
            PoslednePrerus = TableNajdene.Rows(0).Item("Prerusenie")
        End If
    End Sub

    Private Sub ZistiPovolPlanCD(ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, ByRef PlanCDpovolPRI As Boolean, ByRef PlanCDpovolSEC As Boolean, ByRef ZoznamPrichodPrerusPRI As String, ByRef ZoznamPrichodPrerusSEC As String)
        Dim cmdprerus As SqlClient.SqlCommand
        Dim adpPrerus As SqlClient.SqlDataAdapter
        Dim TableNajdene As DataTable
        Dim SQLZam As String

        PlanCDpovolPRI = False
        PlanCDpovolSEC = False

        ZoznamPrichodPrerusPRI = ""
        ZoznamPrichodPrerusSEC = ""

        SQLZam = "SELECT * FROM dsParam WHERE" & " KodParam='PlanCD'"
        cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnPRI)
        adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnPRI)
        TableNajdene = New DataTable
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        adpPrerus.Fill(TableNajdene)
        ' PlanCD is enabled per database only by a PlanCD row with value "1". The arrival-code
        ' list is fetched only then and stays "" otherwise.
        If TableNajdene.Rows.Count > 0 AndAlso TableNajdene.Rows(0).Item("HodnotaParam") = "1" Then
            PlanCDpovolPRI = True
            ZoznamPrichodPrerusPRI = ZoznamPrerusPrichod(DBConnPRI)
        End If
        adpPrerus.Dispose()
        TableNajdene = Nothing

        ' The secondary database is checked independently, with its own flag and its own list.
        If Not DBConnSEC Is Nothing Then
            cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnSEC)
            adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnSEC)
            TableNajdene = New DataTable
            adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            adpPrerus.Fill(TableNajdene)
            If TableNajdene.Rows.Count > 0 AndAlso TableNajdene.Rows(0).Item("HodnotaParam") = "1" Then
                PlanCDpovolSEC = True
                ZoznamPrichodPrerusSEC = ZoznamPrerusPrichod(DBConnSEC)
            End If
            adpPrerus.Dispose()
            TableNajdene = Nothing
        End If

    End Sub

    Private Function ZoznamPrerusPrichod(ByRef DBConn As SqlClient.SqlConnection) As String
        Dim sZoznam As String = ""

        Dim cmdSystem As SqlClient.SqlCommand
        Dim adpSystem As SqlClient.SqlDataAdapter
        Dim TableNajdene As DataTable

        Dim SqlSystem As String = "SELECT * FROM dsPrerusenie WHERE" & _
                                     " PrichodAN=1 "

        cmdSystem = New SqlClient.SqlCommand(SqlSystem, DBConn)
        adpSystem = New SqlClient.SqlDataAdapter(SqlSystem, DBConn)
        TableNajdene = New DataTable
        adpSystem.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        adpSystem.Fill(TableNajdene)
        If TableNajdene.Rows.Count > 0 Then
            For Each rwPre As System.Data.DataRow In TableNajdene.Rows
                If sZoznam = "" Then
                    ' Each code is enclosed by the delimiter on both sides. Example: codes A and B
                    ' give "|*|A|*|B|*|", so a whole code can be matched as "|*|A|*|" without
                    ' hitting a longer code. No rows give "".
                    sZoznam = "|*|"
                End If
                sZoznam = sZoznam & rwPre("KodPrerus") & "|*|"
            Next rwPre
        End If
        adpSystem.Dispose()
        adpSystem = Nothing

        Return sZoznam

    End Function


    Private Function NacitanieRepTimeprox(ByVal SuborREP As String, ByVal ZExtSuboru As Boolean, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, Optional ByVal NacitatLenPocetRiadkov As Integer = -1) As Integer
        Dim VOPom As DateTime
        Dim VstPom As String
        Dim vysledok As Integer = 0
        Dim pocetV As Integer = 0

        Dim ZapisVystupVeta As String
        Dim ZapisVystup As String

        Dim Zaznam As CZaznam

        Dim Akt As String

        Dim OdoslatMailZaznamuA As Boolean
        Dim TimeLimit As DateTime

        Dim objReader As StreamReader
        Dim PrecitanyRiadok As String

        Dim ChybaZapisu As String = ""

        Dim polePomoc As String()

        Dim ChybnyFormatZaznamu As Boolean

        Dim aRow() As DataRow

        Dim index As Integer = 0

        If System.IO.File.Exists(SuborREP) Then

            If gParamXMLConfig.NoTransDB <> "1" Then

                Dim PlanCDpovolPRI As Boolean = False
                Dim PlanCDpovolSEC As Boolean = False
                Dim ZoznamPrichodPrerusPRI As String = ""
                Dim ZoznamPrichodPrerusSEC As String = ""

                ZistiPovolPlanCD(DBConnPRI, DBConnSEC, PlanCDpovolPRI, PlanCDpovolSEC, ZoznamPrichodPrerusPRI, ZoznamPrichodPrerusSEC)

                Try

                    objReader = File.OpenText(SuborREP)

                    PrecitanyRiadok = objReader.ReadLine
                    While Not PrecitanyRiadok Is Nothing
                        If PrecitanyRiadok <> "" Then

                            index += 1
                            ' The limit counts every non-empty line, including "---" separator
                            ' lines, because index is raised before the separator test. Zero or
                            ' the default -1 means no limit.
                            If NacitatLenPocetRiadkov > 0 AndAlso index > NacitatLenPocetRiadkov Then
                                Exit While
                            End If

                            Zaznam = New CZaznam
                            ChybnyFormatZaznamu = False

                            ' Separator lines are skipped silently: they are neither stored nor
                            ' logged as faulty.
                            If Mid(PrecitanyRiadok, 1, 3) <> "---" Then

                                polePomoc = Split(PrecitanyRiadok, " ")
                                ' A record needs exactly five single-space-separated fields:
                                ' reader, card, time, date, code. A double space yields an empty
                                ' field, so the line fails and is logged as faulty.
                                If polePomoc.Length = 5 Then

                                    ' Reader ids of one or two characters are padded to two, so
                                    ' "7" becomes "07". Longer ids stay as read.
                                    If Len(Trim(polePomoc(0))) > 2 Then
                                        Zaznam.Snimac = Trim(polePomoc(0))
                                    Else
                                        Zaznam.Snimac = Right("0" & Trim(polePomoc(0)), 2)
                                    End If

                                    If gParamXMLConfig.UseInternalClock = "1" Then
                                        aRow = gTableConfigT.Select("CLOCK='" & Zaznam.Snimac & "'")
                                        ' The reader is remapped only when exactly one CLOCK row
                                        ' matches and its INTCLOCK is non-empty. Otherwise the id
                                        ' from the file is kept.
                                        If aRow.Length = 1 AndAlso aRow(0)("INTCLOCK") <> "" Then
                                            Zaznam.Snimac = aRow(0)("INTCLOCK")
                                        End If
                                    End If

                                    Zaznam.CisloKarty = Trim(polePomoc(1))

                                    'Vstupny Cas Zapisu
                                    If Not TransJeCas(Trim(polePomoc(2)), VOPom, True) Then
                                        ChybnyFormatZaznamu = True
                                    Else
                                        Zaznam.Cas = VOPom
                                    End If

                                    'Vstupny Datum Zapisu
                                    If Not TransJeDatum(Trim(polePomoc(3)), VOPom, False) Then
                                        ChybnyFormatZaznamu = True
                                    Else
                                        Zaznam.Datum = VOPom
                                    End If

                                    Zaznam.Prerusenie = Trim(polePomoc(4))
                                    Zaznam.KodSposobSnim = "A"
                                    ' Example: "CIN" becomes "IN", "COT" becomes "OT", and "CXY"
                                    ' becomes "OXY". Codes of other lengths keep their text. Any
                                    ' code starting with C marks the method "E" instead of "A".
                                    If Mid(Zaznam.Prerusenie, 1, 1) = "C" Then
                                        If Len(Zaznam.Prerusenie) = 3 Then
                                            Select Case Zaznam.Prerusenie
                                                Case "CIN", "COT"
                                                    Zaznam.Prerusenie = Mid(Zaznam.Prerusenie, 2, 2)
                                                Case Else
                                                    Zaznam.Prerusenie = "O" & Mid(Zaznam.Prerusenie, 2, 2)
                                            End Select
                                        End If
                                        Zaznam.KodSposobSnim = "E"
                                    End If

                                Else
                                    ChybnyFormatZaznamu = True
                                End If

                                pocetV = pocetV + 1

                                If Not ChybnyFormatZaznamu Then
                                    ' A result of -2 logs only this line as faulty and reading
                                    ' continues. A result of -3 stops the whole file and keeps it
                                    ' on disk. Any other result continues.
                                    Select Case ZapisDoDB(eTypTerminaluTMN.eTimeprox, PrecitanyRiadok, Zaznam, VstPom, DBConnPRI, DBConnSEC, PlanCDpovolPRI, PlanCDpovolSEC, ZoznamPrichodPrerusPRI, ZoznamPrichodPrerusSEC, False, "", "")
                                        Case -2
                                            ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eTimeprox, PrecitanyRiadok)
                                        Case -3
                                            vysledok = -3
                                            Exit While
                                    End Select

                                    ' Mail entries are collected only for terminal files, never
                                    ' for external ones, and only when a recipient is configured.
                                    If Not ZExtSuboru AndAlso gParamXMLConfig.PrerMailMail <> "" Then

                                        OdoslatMailZaznamuA = False

                                        If gParamXMLConfig.PrerMailSN = "1" Then
                                            ' With PrerMailSN set, weekend swipes qualify
                                            ' regardless of the time window.
                                            If Zaznam.Datum.DayOfWeek = DayOfWeek.Sunday Or Zaznam.Datum.DayOfWeek = DayOfWeek.Saturday Then
                                                OdoslatMailZaznamuA = True
                                            End If
                                        End If

                                        If Not OdoslatMailZaznamuA Then
                                            If gParamXMLConfig.PrerMailOd <> "" Then
                                                TimeLimit = CDate(gParamXMLConfig.PrerMailDo)
                                                ' When Od is later than Do, the window crosses
                                                ' midnight. Example: with Od 22:00 and Do 06:00,
                                                ' swipes at 23:00 and at 05:00 both qualify.
                                                ' Otherwise both ends of the range are inclusive.
                                                If CDate(gParamXMLConfig.PrerMailOd) > TimeLimit Then
                                                    If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) Or Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                        OdoslatMailZaznamuA = True
                                                    End If
                                                Else
                                                    If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) And Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                        OdoslatMailZaznamuA = True
                                                    End If
                                                End If
                                            Else
                                                ' An empty start time sends every record.
                                                OdoslatMailZaznamuA = True
                                            End If
                                        End If

                                        If OdoslatMailZaznamuA Then


                                            Akt = Zaznam.Prerusenie
                                            Select Case Zaznam.Prerusenie.ToUpper
                                                Case "IN"
                                                Case "OT"
                                            End Select

                                            ZapisVystupVeta = VstPom & " " & Zaznam.Datum.Day & "." & Zaznam.Datum.Month & " " & FormatHMM(Zaznam.Cas.Hour, Zaznam.Cas.Minute) & " " & Akt

                                            If ZapisVystup = "" Then
                                                ZapisVystup = ZapisVystupVeta
                                            Else
                                                ZapisVystup = ZapisVystup & ";" & ZapisVystupVeta
                                            End If
                                        End If
                                    End If

                                Else
                                    ZapisChybnyFormatVstupu(eTypTerminalu.eTimeprox, PrecitanyRiadok, DBConnPRI, DBConnSEC)
                                End If

                            End If
                            Zaznam = Nothing

                        End If
                        PrecitanyRiadok = objReader.ReadLine
                    End While

                Catch ex As Exception
                    ZapisLogFile("Pri načítavaní údajov zo súboru '" & SuborREP & "' došlo k chybe." & ex.Message, True, EventLogEntryType.Warning, "")
                    vysledok = -2
                Finally
                    If Not objReader Is Nothing Then
                        objReader.Close()
                    End If
                End Try


            End If

            ' The file is deleted even when NoTransDB is "1" and nothing was stored. It is kept
            ' for external files, after a read exception (-2), and after a database stop (-3), so
            ' it can be processed again.
            If Not ZExtSuboru AndAlso vysledok = 0 Then
                If System.IO.File.Exists(SuborREP) Then
                    Try
                        ' The read-only attribute is cleared first because deleting a read-only
                        ' file fails.
                        If (File.GetAttributes(SuborREP) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            File.SetAttributes(SuborREP, FileAttributes.Normal)
                        End If
                        Kill(SuborREP)

                    Catch ex As Exception
                        ChybaZapisu = ex.Message
                        ZapisLogFile("#err(xk)# " & ChybaZapisu, False, EventLogEntryType.Error, "")
                    End Try
                End If

                ' Existence is checked again whether Kill threw or not. A file left behind returns
                ' -2, with any captured delete error appended to the log line.
                If System.IO.File.Exists(SuborREP) Then
                    ZapisLogFile("#err(xr)# - súbor '" & SuborREP & "' sa nepodarilo odstrániť." & ChybaZapisu, False, EventLogEntryType.Error, "")
                    NacitanieRepTimeprox = -2
                    Exit Function
                End If
            End If

        End If

        NacitanieRepTimeprox = vysledok

    End Function


End Class
