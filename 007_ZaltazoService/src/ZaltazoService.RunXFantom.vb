' Holds the designer-generated plumbing and entry point of the ZaltazoService Windows service, one
' routine that stores a terminal reading in the dsVstup table, and the routines that run terminal
' communication command files. ZapisDBPlatnyVstup2 first deletes rows that the new reading
' replaces: planned 'L' rows, rows from the same card and reader within the last DeleteLast
' minutes, and 'C' rows. It then marks the reading IN or OT depending on whether the same reader
' logged it within the previous minute, inserts it, and returns 0, -2 or -3. RunXFantom checks
' that the communication file exists, then either loops over the active terminals in a config
' table or targets one clock. For each run it calls RunXFantomCmd and counts total and error-free
' runs. All of these share gParamXMLConfig, the gTableConfig tables and ZapisLogFile for
' reporting.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports CalriTro
Imports System.Data.SqlClient


Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase
#Region " Component Designer generated code "

    ''' <summary>
    ''' TimerCallback delegate bound to mTimer_Tick, built once for each service instance so the
    ''' same delegate object can be handed to a System.Threading timer.
    ''' </summary>
    Private mTimerCallBack As New TimerCallback(AddressOf mTimer_Tick)
    ''' <summary>
    ''' Second TimerCallback, bound to mTimerIne_Tick and built the same way as mTimerCallBack.
    ''' </summary>
    Private mTimerIneCallBack As New TimerCallback(AddressOf mTimerIne_Tick)

    ''' <summary>
    ''' Returns 0 when the insert succeeds. It returns -3 when a delete or insert fails and the
    ''' connection is Nothing or closed, and -2 when one fails on an open connection. An exception
    ''' from the planned-row delete or from the duplicate lookup is not caught here and reaches the
    ''' caller. The zaznam object is modified in place: KodSposobSnim, and Prerusenie when it is
    ''' empty.
    ''' </summary>
    Private Function ZapisDBPlatnyVstup2(ByVal zaznam As CZaznam, ByRef DBConn As SqlConnection, ByVal PlanCDpovol As Boolean, ByVal ZoznamPlanPrichodPrerus As String) As Integer
        Dim dbComm As SqlCommand
        Dim sMsgErr As String = ""
        Dim Err As Boolean = False
        Dim SQLJednoznacnost As String
        If PlanCDpovol = True Then
            ' The |*| delimiters on both sides make this an exact item match. For example, with
            ' list "|*|AB|*|ABC|*|", Prerusenie "AB" matches only its own entry and not a prefix
            ' of "ABC".
            If InStr(ZoznamPlanPrichodPrerus, "|*|" & zaznam.Prerusenie & "|*|") > 0 Then
                ' Removes every 'L' row of this personal number on the reading's date. The match
                ' is by OsCislo, not by card.
                SQLJednoznacnost = " OsCislo=@OsCislo" & _
                    " AND  VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & _
                    "' AND  KodSposobSnim='L'"
                Dim dbCommand As String = "DELETE FROM dsVstup WHERE " & SQLJednoznacnost
                dbComm = New SqlCommand(dbCommand, DBConn)
                dbComm.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo & "")
                dbComm.CommandTimeout = gParamXMLConfig.CmdTimeout
                dbComm.ExecuteNonQuery()
                dbComm = Nothing
            End If
        End If

        SQLJednoznacnost = ""
        Dim zTime As DateTime = zaznam.Cas
        ' Only Hour and Minute of zTime and MinTime are used later, so the added day leaves the
        ' window unchanged. Whatever date Cas carries, it keeps the one-minute subtraction from
        ' going below DateTime.MinValue.
        zTime = DateAdd(DateInterval.Day, 1, zTime)
        Dim MinTime As DateTime = DateAdd(DateInterval.Minute, -1, zTime)
        Dim DeleteCasText As String
        ' The reading is at 00:00, so MinTime is 23:59. The window covers minute 59 of hour 23 on
        ' the previous date, or hour 0 minute 0 on the reading's date.
        If zTime.Hour = 0 And zTime.Minute < 1 Then
            ' 24:00 - 24:59
            DeleteCasText = " KartaZam=@KartaZam" & _
                " AND  (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                "   (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) & "' AND " & _
                "      datepart(hour,VstupCas)=" & MinTime.Hour & " AND datepart(minute,VstupCas)>=" & MinTime.Minute & "     )    OR  " & _
                "    (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " & _
                "    datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & _
                "     )   ) )"             ' 090627 - Prerusenie cez polnoc
        ElseIf zaznam.Cas.Minute - 1 >= 0 Then
            ' Both ends fall in the same hour. For example, Cas 07:15 gives MinTime 07:14, which
            ' matches rows with hour 7 and minute 14 or 15 on the same date.
            DeleteCasText = " KartaZam=@KartaZam" & _
                " AND  (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                "   (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND  " & _
                "    datepart(hour,VstupCas)>=" & MinTime.Hour & " AND datepart(minute,VstupCas)>=" & MinTime.Minute & _
                "     AND  " & _
                "    datepart(hour,VstupCas)<=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "   )  ) "
        Else
            ' cez hodinu: napr 7:00 - 7:01
            DeleteCasText = " KartaZam=@KartaZam" & _
                " AND  (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                "   (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND  " & _
                "    (  " & _
                "    datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 & " AND datepart(minute,VstupCas)>=" & MinTime.Minute & _
                "      OR  " & _
                "     datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "     )   )  ) "
        End If
        ' Looks for an earlier reading from the same card, reader, access and head in the
        ' one-minute window ending at this reading. This runs before the delete below, so it still
        ' sees rows that the delete may remove.
        Dim dbCom As String = "SELECT * FROM dsVstup WHERE " & DeleteCasText
        Dim da As New SqlDataAdapter(dbCom, DBConn)
        da.SelectCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
        da.SelectCommand.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
        da.SelectCommand.Parameters.AddWithValue("@Access", zaznam.Access & "")
        da.SelectCommand.Parameters.AddWithValue("@Head", zaznam.Head & "")
        Dim dt As New DataTable
        da.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        da.Fill(dt)
        ' The reading is always stored with KodSposobSnim "A", whatever value it arrived with.
        zaznam.KodSposobSnim = "A"
        ' A Prerusenie that is already set is kept. An empty one becomes IN when the window holds
        ' no rows, and OT when it holds at least one.
        If zaznam.Prerusenie = "" Then
            If dt.Rows.Count = 0 Then
                zaznam.Prerusenie = "IN"
            Else
                zaznam.Prerusenie = "OT"
            End If
        End If
        da.Dispose()

        ' When DeleteLast is 0, only this card's 'C' rows on the reading's date are removed. No
        ' time window is used.
        If gParamXMLConfig.DeleteLast = 0 Then
            DeleteCasText = " KartaZam=@KartaZam" & _
            " AND    VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & _
            "' AND    KodSposobSnim='C'"
        Else
            ' Same one-day shift as above. The window now spans DeleteLast minutes, so MinTimeX
            ' can cross midnight or the hour boundary.
            zTime = zaznam.Cas   ' 140121
            zTime = DateAdd(DateInterval.Day, 1, zTime)
            Dim MinTimeX As DateTime = DateAdd(DateInterval.Minute, -1 * gParamXMLConfig.DeleteLast, zTime)
            ' Midnight case. For example, DeleteLast 5 and Cas 00:03 give MinTimeX 23:58. Rows
            ' match at hour 23 minute 58 or later on the previous date, or hour 0 up to minute 3
            ' on the reading's date. The day's 'C' rows for the card also match.
            If zTime.Hour = 0 And zTime.Minute < gParamXMLConfig.DeleteLast Then
                ' 24:00 - 24:04  smazat zaznam, ktore su rozdielne pre vpp aj odp
                DeleteCasText = " KartaZam=@KartaZam" & _
                    " AND ( (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                    "   (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) & "' AND " & _
                    "      datepart(hour,VstupCas)=" & MinTimeX.Hour & " AND datepart(minute,VstupCas)>=" & MinTimeX.Minute & "     )    OR  " & _
                    "    (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND   " & _
                    "    datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & _
                    "     )   ) )" & _
                    " OR  ( " & _
                    "  VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND    KodSposobSnim='C' ))"
                ' 090627 - Prerusenie cez polnoc
            ElseIf zaznam.Cas.Minute - gParamXMLConfig.DeleteLast >= 0 Then
                ' Same-hour case. For example, DeleteLast 5 and Cas 07:10 give MinTimeX 07:05.
                ' Rows match at hour 7 with minutes 5 to 10, plus the day's 'C' rows for the card.
                DeleteCasText = " KartaZam=@KartaZam" & _
                    " AND ( (  Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                    "   (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND  " & _
                    "    datepart(hour,VstupCas)>=" & MinTimeX.Hour & " AND datepart(minute,VstupCas)>=" & MinTimeX.Minute & _
                    "     AND  " & _
                    "    datepart(hour,VstupCas)<=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "   )  ) " & _
                    " OR  ( " & _
                    "  VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND    KodSposobSnim='C' ))"
            Else
                ' cez hodinu: napr 7:00 - 7:04
                DeleteCasText = " KartaZam=@KartaZam" & _
                    " AND ( (   Snimac=@Snimac AND Access=@Access AND Head=@Head AND " & _
                    "   (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND  " & _
                    "    (  " & _
                    "    datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 & " AND datepart(minute,VstupCas)>=" & MinTimeX.Minute & _
                    "      OR  " & _
                    "     datepart(hour,VstupCas)=" & zaznam.Cas.Hour & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute & "     )   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & _
                    "' AND    KodSposobSnim='C' ))"
            End If
        End If
        ' In the else branch below, the window crosses the hour. For example, DeleteLast 5 and Cas
        ' 07:02 match hour 6 from minute 57, or hour 7 up to minute 2.
        If DeleteCasText <> "" Then
            Try
                ' The card and reader parameters must be bound even in the DeleteLast 0 case. The
                ' SQL text there only references @KartaZam, and extra parameters are harmless.
                Dim dbCommand As String = "DELETE FROM dsVstup WHERE " & DeleteCasText
                dbComm = New SqlCommand(dbCommand, DBConn)
                dbComm.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                dbComm.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
                dbComm.Parameters.AddWithValue("@Access", zaznam.Access & "")
                dbComm.Parameters.AddWithValue("@Head", zaznam.Head & "")
                dbComm.CommandTimeout = gParamXMLConfig.CmdTimeout
                dbComm.ExecuteNonQuery()
                dbComm = Nothing
            Catch ex As SqlException
                Err = True
                sMsgErr = ex.Number & " - " & ex.Message
            Catch ex As Exception
                Err = True
                sMsgErr = ex.Message
            End Try
            dbComm = Nothing
            ' A failed delete skips the insert completely. The connection state decides between -3
            ' and -2.
            If Err = True Then
                ZapisLogFile("#err(pd)# " & sMsgErr, False, EventLogEntryType.Error, "")
                If DBConn Is Nothing Then
                    ZapisDBPlatnyVstup2 = -3
                    Exit Function
                ElseIf DBConn.State = ConnectionState.Closed Then
                    ZapisDBPlatnyVstup2 = -3
                    Exit Function
                Else
                    ZapisDBPlatnyVstup2 = -2
                    Exit Function
                End If
            End If
        End If
        ' zapisem
        sMsgErr = ""
        Err = False
        ' VstupCas is stored through OnlyTimeDB, while VstupDat takes the full Datum value.
        Dim dbCmd As String = "INSERT INTO dsVstup (Snimac,Access,Head, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac,@Access,@Head, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim) "
        dbComm = New SqlCommand(dbCmd, DBConn)

        dbComm.Parameters.Add("@Snimac", zaznam.Snimac)
        dbComm.Parameters.Add("@Access", zaznam.Access)
        dbComm.Parameters.Add("@Head", zaznam.Head)

        dbComm.Parameters.Add("@OsCislo", zaznam.OsCislo)
        dbComm.Parameters.Add("@KartaZam", zaznam.CisloKarty)
        dbComm.Parameters.Add("@VstupDat", zaznam.Datum)
        dbComm.Parameters.Add("@VstupCas", OnlyTimeDB(zaznam.Cas))
        dbComm.Parameters.Add("@Prerusenie", zaznam.Prerusenie)
        ' KodSposobSnim falls back to "A" when empty, which matches the value assigned after the
        ' lookup.
        If zaznam.KodSposobSnim = "" Then zaznam.KodSposobSnim = "A"    ' 090130

        dbComm.Parameters.Add("@KodSposobSnim", zaznam.KodSposobSnim)  ' Odpracovane

        Try
            dbComm.CommandTimeout = gParamXMLConfig.CmdTimeout
            dbComm.ExecuteNonQuery()
            dbComm = Nothing
            ZapisDBPlatnyVstup2 = 0
        Catch ex As SqlException
            Err = True
            sMsgErr = ex.Number & " - " & ex.Message
            Exit Try
        Catch ex As Exception
            Err = True
            sMsgErr = ex.Message
            Exit Try
        End Try
        dbComm = Nothing
        ' The insert uses the same return-code rule as the delete: -3 when the connection is
        ' Nothing or closed, otherwise -2.
        If Err = True Then
            ZapisLogFile("#err(pv)# " & sMsgErr, False, EventLogEntryType.Error, "")
            If DBConn Is Nothing Then
                ZapisDBPlatnyVstup2 = -3
            ElseIf DBConn.State = ConnectionState.Closed Then
                ZapisDBPlatnyVstup2 = -3
            Else
                Dim sMsg = "Chyba pri zápise údajov do databázy!" & _
                 Chr(13) & Chr(10) & "[" & sMsgErr & "]"
                ZapisDBPlatnyVstup2 = -2
            End If
        End If

    End Function


    ''' <summary>
    ''' Runs the designer setup that sets the service name and the pause and shutdown capabilities.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Component Designer.
        InitializeComponent()

    End Sub

    'UserService overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose, not during finalization.
        ' The base class is always called afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    Shared Sub Main()
        ' ServiceBase.Run hands the listed services to the service control manager and blocks
        ' until they stop.
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New ZaltazoService()}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Windows Service Designer

    ' NOTE: The following procedure is required by the Windows Service Designer
    ' It can be modified using the Windows Service Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'ZaltazoService
        '
        Me.CanPauseAndContinue = True
        Me.CanShutdown = True
        Me.ServiceName = "ZaltazoService"
    End Sub

#End Region


    ''' <summary>
    ''' Returns chybaSuborExeDll and runs nothing when the communication file is missing. It returns
    ''' chybaSpusteniaExe as soon as any run throws. Otherwise it returns chybaJePhantErr if any
    ''' terminal in the loop reported the error file, or the last run's result. Both counters are
    ''' reset to 0 first. For example, three active terminals with results vPoriadku,
    ''' chybaJePhantErr and vPoriadku give PocetCmdCelkom 3, PocetCmdBezErrSuboru 2 and the result
    ''' chybaJePhantErr.
    ''' </summary>
    Private Function RunXFantom(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As ProcessWindowStyle, ByVal CmdSuborBezAdresara As String, ByVal ClockCmd As String, ByVal Manualny As Boolean, ByRef PocetCmdBezErrSuboru As Integer, ByRef PocetCmdCelkom As Integer, ByVal Log As Boolean, Optional ByVal SpustSpolocnyCmdSubor As Boolean = False) As eVysledok

        Dim eRes As eVysledok
        Dim bChybaPhantErr As Boolean
        Dim dr As DataRow
        Dim sClockConfig As String

        PocetCmdBezErrSuboru = 0
        PocetCmdCelkom = 0
        Dim sNazovSuboru As String
        sNazovSuboru = VratCommAppDirFile(TypTerminalu)
        If Not File.Exists(sNazovSuboru) Then
            Dim sMsgErr As String
            sMsgErr = "Súbor '" & sNazovSuboru & "' pre komunikáciu s terminálom nebol nájdený."
            ZapisLogFile("#err(rx)# " & sMsgErr, False, EventLogEntryType.Error, "")
            RunXFantom = eVysledok.chybaSuborExeDll
            Exit Function
        End If
        eRes = eVysledok.vPoriadku
        bChybaPhantErr = False
        Dim suboriZoznam As String
        ' Each terminal gets its own command file only when TypConfTerm is "1" and the shared file
        ' was not requested. All other cases run a single command with ClockCmd.
        If gParamXMLConfig.TypConfTerm = "1" And Not SpustSpolocnyCmdSubor Then

            ' An empty ClockCmd means every active terminal is processed. A non-empty one targets
            ' only that clock.
            If ClockCmd = "" Then
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    For Each dr In gTableConfigT.Rows
                        ' With no active rows, nothing runs, both counters stay 0 and the result
                        ' is vPoriadku.
                        If dr.Item("AKTIVNY") = "1" Then
                            Dim RunTerminal As Boolean = True
                            ' saldo.cmd is sent only to terminals whose CARDDOWN is "1". Skipped
                            ' terminals are logged and do not count toward PocetCmdCelkom.
                            If CmdSuborBezAdresara = "saldo.cmd" Then
                                If dr.Item("CARDDOWN") & "" <> "1" Then
                                    ZapisLogFile("RXF1 - neprenasany zoznam kariet do terminalu " & dr.Item("CLOCK"), False, EventLogEntryType.Error, "")
                                    RunTerminal = False
                                End If
                            End If
                            If RunTerminal = True Then
                                ' The clock identifier comes from INTCLOCK or CLOCK, depending on
                                ' UseInternalClock. The same value selects the command file and is
                                ' passed on.
                                If gParamXMLConfig.UseInternalClock = "1" Then
                                    sClockConfig = dr.Item("INTCLOCK")
                                Else
                                    sClockConfig = dr.Item("CLOCK") & ""
                                End If
                                suboriZoznam = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, sClockConfig)
                                eRes = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, suboriZoznam, sClockConfig)
                                PocetCmdCelkom += 1
                                If Log Then ZapisLogFile("Comm.T " & sClockConfig & " " & eRes, False, EventLogEntryType.Error, "")
                                Select Case eRes
                                    Case eVysledok.chybaSpusteniaExe
                                        RunXFantom = eRes
                                        Exit Function ' pri chybe spustenia na vyhodim celu komunikaciu a skusam znovu
                                    Case eVysledok.chybaJePhantErr
                                        bChybaPhantErr = True
                                    Case eVysledok.vPoriadku
                                        PocetCmdBezErrSuboru += 1
                                    Case Else

                                End Select
                            End If
                        End If
                    Next dr
                    ' A communication error on one terminal does not stop the loop. It is applied
                    ' only after every terminal has run, so a later success cannot hide it.
                    If bChybaPhantErr Then
                        eRes = eVysledok.chybaJePhantErr ' aby som vedel vratit alebo vlozit do queue
                    End If
                Else ' ak nie je prekonfigurovane terminal, vychadza sa z tabulky *M, lebo pre Kapacitny vydaj moze byt aj odpracovana doba 0
                    '  a potom by sa nespustali
                    For Each dr In gTableConfigM.Rows
                        ' Master terminals follow the same per-row rules as the Timeprox loop,
                        ' except for the saldo.cmd CARDDOWN filter.
                        If dr.Item("AKTIVNY") = "1" Then
                            If gParamXMLConfig.UseInternalClock = "1" Then
                                sClockConfig = dr.Item("INTCLOCK")
                            Else
                                sClockConfig = dr.Item("CLOCK") & ""
                            End If
                            PocetCmdCelkom += 1
                            suboriZoznam = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, sClockConfig, "")
                            eRes = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, suboriZoznam, Manualny)
                            Select Case eRes
                                Case eVysledok.chybaSpusteniaExe
                                    RunXFantom = eRes
                                    Exit Function
                                Case eVysledok.chybaJePhantErr
                                    bChybaPhantErr = True
                                Case eVysledok.vPoriadku
                                    PocetCmdBezErrSuboru += 1
                                Case Else

                            End Select

                        End If
                    Next dr
                    If bChybaPhantErr Then
                        eRes = eVysledok.chybaJePhantErr ' aby som vedel vratit alebo vlozit do queue
                    End If
                End If      ' TypTerminalu
            Else    ' clockCmd <> ""
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    suboriZoznam = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd)

                    If CmdSuborBezAdresara = "saldo.cmd" Then
                        Dim dr2() As DataRow
                        ' Single quotes are doubled so that a clock name containing one still
                        ' forms a valid DataTable.Select filter.
                        dr2 = gTableConfigT.Select("Clock='" & Replace(ClockCmd, "'", "''") & "'")
                        If dr2.Length > 0 Then
                            ' If the clock's CARDDOWN is not "1", the function returns vPoriadku
                            ' with both counters at 0. If the clock is not in the table at all,
                            ' the command still runs.
                            If (dr2(0).Item("CARDDOWN") & "") <> "1" Then
                                ZapisLogFile("RXF2 - neprenasany zoznam kariet do terminalu " & ClockCmd, False, EventLogEntryType.Error, "")
                                RunXFantom = eVysledok.vPoriadku
                                Exit Function
                            End If
                        End If
                    End If
                    PocetCmdCelkom += 1
                    eRes = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, suboriZoznam, ClockCmd)
                    If Log Then ZapisLogFile("Comm. ALL " & eRes, False, EventLogEntryType.Error, "")
                    ' With one run, the result is passed through unchanged, and only vPoriadku
                    ' counts as error-free.
                    If eRes = eVysledok.vPoriadku Then
                        PocetCmdBezErrSuboru += 1
                    End If
                Else    ' ak nie je prekonfigurovane terminal, vychadza sa

                    suboriZoznam = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd)
                    PocetCmdCelkom += 1
                    eRes = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, suboriZoznam, ClockCmd)
                    If Log Then ZapisLogFile("Comm. ALL " & eRes, False, EventLogEntryType.Error, "")
                    If eRes = eVysledok.vPoriadku Then
                        PocetCmdBezErrSuboru += 1
                    End If
                End If      ' TypTerminalu
            End If
        Else ' spolocny zoznam na vsetky terminaly
            ' This branch runs a single command file with ClockCmd. It covers TypConfTerm other
            ' than "1", or SpustSpolocnyCmdSubor set.
            If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                suboriZoznam = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd)
                PocetCmdCelkom += 1
                eRes = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, suboriZoznam, ClockCmd)
                If Log Then ZapisLogFile("Comm.T2 " & ClockCmd & " " & eRes, False, EventLogEntryType.Error, "")
                If eRes = eVysledok.vPoriadku Then
                    PocetCmdBezErrSuboru += 1
                End If
            Else    ' ak nie je prekonfigurovane terminal, vychadza sa z tabulky *M, lebo pre Kapacitny vydaj moze byt aj odpracovana doba 0
                '  a potom by sa nespustali
                suboriZoznam = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd)
                eRes = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, suboriZoznam, ClockCmd)
                PocetCmdCelkom += 1
                If Log Then ZapisLogFile("Comm.M2 " & ClockCmd & " " & eRes, False, EventLogEntryType.Error, "")
                If eRes = eVysledok.vPoriadku Then
                    PocetCmdBezErrSuboru += 1
                End If

            End If      ' TypTerminalu

        End If
        ' On the non-loop paths, eRes is simply the result of the one run.
        RunXFantom = eRes
    End Function


    ''' <summary>
    ''' The result starts as vPoriadku. An exception from CommDll makes it chybaSpusteniaExe. The
    ''' error-file check runs after that and can override it with chybaJePhantErr, which RunXFantom
    ''' does not treat as fatal. sHlavickaText is used only to label log entries.
    ''' </summary>
    Private Function RunXFantomCmd(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As ProcessWindowStyle, ByVal CmdSuborSAdresarom As String, ByVal sClock As String) As eVysledok
        ' CmdSuborSIndexom len so subor.cmd - spolocny pre vsetky terminaly
        ' CmdSuborSAdresarom so subor500.cmd
        Dim sHlavickaText As String
        RunXFantomCmd = eVysledok.vPoriadku

        sHlavickaText = VratSuborCesty(CmdSuborSAdresarom)

        Try
            Dim commDll As New CommDll()
            ' ExecCmd runs the command file in-process, so any exception it throws is caught below
            ' instead of ending the service.
            commDll.ExecCmd(CmdSuborSAdresarom, "")

            ' Forcing a collection and waiting for finalizers, then pausing one second, lets any
            ' cleanup done by finalization finish before the error file is checked.
            GC.Collect()

            GC.WaitForPendingFinalizers()
            System.Threading.Thread.Sleep(1000)
        Catch ex As Exception
            RunXFantomCmd = eVysledok.chybaSpusteniaExe
            ZapisLogFile("#err(rpd)# (" & sHlavickaText & ") " & ex.Message, False, EventLogEntryType.Error, "")
        End Try
        Dim sNazovSuboru As String
        Dim sMsgErr As String

        ' The error file location depends only on the terminal type, not on the clock or command
        ' file. It is only checked and passed to the log call here, not removed.
        sNazovSuboru = VratErrDirFile(TypTerminalu)
        If File.Exists(sNazovSuboru) Then
            RunXFantomCmd = eVysledok.chybaJePhantErr
            sMsgErr = "Pri komunikácii došlo k chybe. (" & sHlavickaText & ")"

            ZapisLogFile("#err(ph)# " & sMsgErr, False, EventLogEntryType.Error, sNazovSuboru)

        End If

    End Function

End Class
