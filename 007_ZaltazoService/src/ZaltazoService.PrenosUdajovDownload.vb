' Downloads data from the terminals of one type, either from a single given index or from every
' active row of that type's config table, by calling PrenosUdajovDownload1Term for each. While it
' runs, mPrenosDownload is held true, and the counters mPlatneKarty and mNeplatneKarty start from
' zero and are logged at the end. The helper routines query the primary connection first and the
' secondary one only when it exists. They find a card holder's latest entry of a day up to a given
' time, read the PlanCD parameter per database, and build a delimited list of interruption codes
' that have PrichodAN=1.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Threading
Imports CalriTro

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    Private Function PrenosUdajovDownload(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, ByVal ExtSubor As String, ByVal IndexCmdSuboru As String, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As eVysledok

        ' The configuration flag for the terminal type is only checked when no external file is
        ' given; a run with ExtSubor set goes ahead even if the type is switched off.
        If ExtSubor = "" Then
            If TypTerminalu = eTypTerminaluTM.eMaster AndAlso gParamXMLConfig.TerminalMasterKonf = False Then
                PrenosUdajovDownload = eVysledok.vPoriadku
                Exit Function
            ElseIf TypTerminalu = eTypTerminalu.eTimeprox AndAlso gParamXMLConfig.TerminalTimeproxKonf = False Then
                PrenosUdajovDownload = eVysledok.vPoriadku
                Exit Function
            End If
        End If

        ' Every return after this point clears the flag again.
        mPrenosDownload = True

        Dim Vysledok As Integer = 0
        ' Both counters are reset for each run; this method only reads them afterwards, for the
        ' summary log line.
        mPlatneKarty = 0
        mNeplatneKarty = 0

        Dim SuborEXE As String = ""
        Dim SuborDLL As String = ""
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", SuborEXE, SuborDLL)
        Else
            VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", SuborDLL, SuborEXE)
        End If

        ' A non-empty index restricts the run to that one terminal. Only chybaSuborExeDll stops
        ' the run early; any other result from that terminal is ignored.
        If IndexCmdSuboru <> "" Then
            Dim iVysledok As eVysledok = PrenosUdajovDownload1Term(TypTerminalu, Manualny, IndexCmdSuboru, Nothing, DBConnPRI, DBConnSEC)
            If iVysledok = eVysledok.chybaSuborExeDll Then
                mPrenosDownload = False
                PrenosUdajovDownload = iVysledok
                Exit Function
            End If
        Else

            Dim TableConfig As DataTable
            ' eTimeprox uses gTableConfigT, and every other type falls back to gTableConfigM.
            If TypTerminalu = eTypTerminalu.eTimeprox Then
                TableConfig = gTableConfigT
            Else
                TableConfig = gTableConfigM
            End If

            Dim rwTerm As System.Data.DataRow
            Dim IndexTerm As String
            Dim IndexZapisu As Integer = 1
            For Each rwTerm In TableConfig.Rows
                ' Inactive rows are skipped but still advance IndexZapisu below, so the sync
                ' cadence follows row position, not the number of active terminals.
                If rwTerm("AKTIVNY") = "1" Then

                    ' IndexZapisu counts every config row from 1, inactive ones too. The clock
                    ' sync runs before the first row of each twenty (rows 1, 21, 41 ...), and only
                    ' when that row is active.
                    If gParamXMLConfig.TSSyncTime = "1" AndAlso IndexZapisu Mod 20 = 1 Then
                        ZapisLogFile("Time sync start", False, EventLogEntryType.Error, "")
                        Dim VysledokTC As Integer
                        Dim VysledokTC2 As Integer
                        Dim VysledokTS As eVysledok
                        VysledokTS = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, "td.cmd", "", False, VysledokTC, VysledokTC2, False, True)
                        ZapisLogFile("Time sync end: " & VysledokTS, False, EventLogEntryType.Error, "")
                    End If

                    ' The terminal index comes either from INTCLOCK or from CLOCK; the & "" on
                    ' CLOCK turns a null column into an empty string.
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        IndexTerm = rwTerm("INTCLOCK")
                    Else
                        IndexTerm = rwTerm("CLOCK") & ""
                    End If

                    ZapisLogFile("PU Download: " & IndexTerm, False, EventLogEntryType.Error, "")
                    ' Each terminal's result is only logged before and after the call, so one
                    ' failing terminal does not stop the loop over the rest.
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

        ' The summary is written as "[valid;invalid]", for example "[12;3]". It is written when
        ' any card was counted, and always for manual or external-file runs.
        If mPlatneKarty > 0 Or mNeplatneKarty > 0 Or Manualny Or ExtSubor <> "" Then
            ZapisLogFile("[" & mPlatneKarty & ";" & mNeplatneKarty & "]", False, EventLogEntryType.Error, "")
        End If

        ' Waits one second before clearing mPrenosDownload.
        Thread.Sleep(1000)

        mPrenosDownload = False

        PrenosUdajovDownload = eVysledok.vPoriadku


    End Function


    ''' <summary>
    ''' Maps the card number to a person via dsZamestnanec and then reads that card's entries from
    ''' dsVstup on the primary connection. If no person is found, PoslednePrerus is set to "" and
    ''' PosledneCas is left as passed in. If the person is found but has no entry, both outputs stay
    ''' unchanged.
    ''' </summary>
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
        adpPrerus.SelectCommand.Parameters.AddWithValue("@CisloKarty", CisloKarty & "")
        TableNajdene = New DataTable
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout

        adpPrerus.Fill(TableNajdene)
        ' When several employees share the card number, the first returned row wins.
        If TableNajdene.Rows.Count > 0 Then
            CisloOsoby = TableNajdene.Rows(0).Item("OsCislo")
        End If
        adpPrerus.Dispose()
        TableNajdene = Nothing

        ' CisloOsoby stays Nothing when no row was found, and VB's = treats Nothing as equal to
        ' "". The secondary database is therefore consulted only on a miss in the primary.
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


        If CisloOsoby = "" Then
            PoslednePrerus = ""
            Exit Sub
        End If


        ' Only entries on the same day at or before the given time match. The card is bound as a
        ' parameter, while the date and time are inserted as text through the format helpers.
        Dim WhereTxt As String = _
            " KartaZam=@CisloKarty AND " & _
                     "     VstupDat='" & MakeSQLDateFormat(datum) & "' AND " & _
                     "     VstupCas <='" & MakeSQLTimeFormat(cas) & "'"

        SQLZam = "Select * From dsVstup WHERE " & _
                                                    WhereTxt & _
                                                    " ORDER BY VstupCas DESC"

        cmdprerus = New SqlClient.SqlCommand(SQLZam, DBConnPRI)
        adpPrerus = New SqlClient.SqlDataAdapter(SQLZam, DBConnPRI)
        adpPrerus.SelectCommand.Parameters.AddWithValue("@CisloKarty", CisloKarty & "")
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        TableNajdene = New DataTable
        adpPrerus.Fill(TableNajdene)

        ' Sorting by VstupCas descending makes row 0 the latest match. For example, entries at
        ' 08:00 and 12:30 with cas 10:00 yield the 08:00 row.
        If TableNajdene.Rows.Count > 0 Then
            PosledneCas = TableNajdene.Rows(0).Item("VstupCas")
            PoslednePrerus = TableNajdene.Rows(0).Item("Prerusenie")
        End If
    End Sub

    ''' <summary>
    ''' Each database is handled independently: a flag becomes true only when its dsParam row PlanCD
    ''' has HodnotaParam "1", and only then is that database's arrival-interruption list built.
    ''' </summary>
    Private Sub ZistiPovolPlanCD(ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection, ByRef PlanCDpovolPRI As Boolean, ByRef PlanCDpovolSEC As Boolean, ByRef ZoznamPrichodPrerusPRI As String, ByRef ZoznamPrichodPrerusSEC As String) Implements IZapisVstupov.ZistiPovolPlanCD
        Dim cmdParam As SqlClient.SqlCommand
        Dim adpParam As SqlClient.SqlDataAdapter
        Dim TableNajdene As DataTable
        Dim SQLParam As String

        ' Defaults are set first, so a missing parameter row or a missing secondary connection
        ' leaves the outputs false and empty.
        PlanCDpovolPRI = False
        PlanCDpovolSEC = False

        ZoznamPrichodPrerusPRI = ""
        ZoznamPrichodPrerusSEC = ""

        SQLParam = "SELECT * FROM dsParam WHERE" & " KodParam='PlanCD'"
        cmdParam = New SqlClient.SqlCommand(SQLParam, DBConnPRI)
        adpParam = New SqlClient.SqlDataAdapter(SQLParam, DBConnPRI)
        TableNajdene = New DataTable
        adpParam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        adpParam.Fill(TableNajdene)
        ' The & "" turns a null HodnotaParam into "" so the comparison with "1" simply fails.
        If TableNajdene.Rows.Count > 0 AndAlso TableNajdene.Rows(0).Item("HodnotaParam") & "" = "1" Then
            PlanCDpovolPRI = True
            ZoznamPrichodPrerusPRI = ZoznamPrerusPrichod(DBConnPRI)
        End If
        adpParam.Dispose()
        TableNajdene = Nothing

        If Not DBConnSEC Is Nothing Then
            cmdParam = New SqlClient.SqlCommand(SQLParam, DBConnSEC)
            adpParam = New SqlClient.SqlDataAdapter(SQLParam, DBConnSEC)
            TableNajdene = New DataTable
            adpParam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            adpParam.Fill(TableNajdene)
            If TableNajdene.Rows.Count > 0 AndAlso TableNajdene.Rows(0).Item("HodnotaParam") & "" = "1" Then
                PlanCDpovolSEC = True
                ZoznamPrichodPrerusSEC = ZoznamPrerusPrichod(DBConnSEC)
            End If
            adpParam.Dispose()
            TableNajdene = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns "" when no interruption has PrichodAN=1. Otherwise it returns the codes with the
    ''' marker "|*|" before the first code and after every code. For example, codes 01 and 05 give
    ''' "|*|01|*|05|*|", so each code is enclosed by the marker on both sides.
    ''' </summary>
    Private Function ZoznamPrerusPrichod(ByRef DBConn As SqlClient.SqlConnection) As String
        Dim sZoznam As String = ""

        Dim cmdPrerus As SqlClient.SqlCommand
        Dim adpPrerus As SqlClient.SqlDataAdapter
        Dim TableNajdene As DataTable

        Dim SqlPrerus As String = "SELECT * FROM dsPrerusenie WHERE" & _
                                     " PrichodAN=1 "

        cmdPrerus = New SqlClient.SqlCommand(SqlPrerus, DBConn)
        adpPrerus = New SqlClient.SqlDataAdapter(SqlPrerus, DBConn)
        TableNajdene = New DataTable
        adpPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        adpPrerus.Fill(TableNajdene)
        If TableNajdene.Rows.Count > 0 Then
            For Each rwPre As System.Data.DataRow In TableNajdene.Rows
                ' The leading marker is added only once, before the first code.
                If sZoznam = "" Then
                    sZoznam = "|*|"
                End If
                sZoznam = sZoznam & rwPre("KodPrerus") & "|*|"
            Next rwPre
        End If
        adpPrerus.Dispose()
        adpPrerus = Nothing

        Return sZoznam

    End Function




End Class
