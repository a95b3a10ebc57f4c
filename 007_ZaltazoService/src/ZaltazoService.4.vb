Imports System.Runtime.InteropServices
Imports System.Data.Odbc
Imports System.Threading
Imports System.Math


Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Looks up the card in the primary database and, when one is given, the secondary database,
    ''' then writes the reading to the database where the employee was found. Returns -3 when the
    ''' lookup failed on a connection that is missing or not open. Otherwise it passes on the result
    ''' of ZapisDBPristupSystem, except that a -99 repeated after the retry becomes -2.
    ''' </summary>
    Private Function ZapisDoDBPristupSystem(ByVal riadok As String, ByVal zaznamPS As CZaznamPS, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Integer

        Dim dtZamestnanec As DataTable

        Dim sPrikaz As String
        Dim DBConn As SqlClient.SqlConnection

        Dim sMsg As String = ""
        Dim sMsgDescr As String = ""
        Dim iRes As Integer = 0
        Dim i As Integer

        Try
            dtZamestnanec = New DataTable

            ' The empty DBCONN column is filled after each Fill with the source database, "PRI" or
            ' "SEC".
            sPrikaz = "SELECT dsZamestnanec.*, '' as DBCONN "
            sPrikaz = sPrikaz & "FROM dsZamestnanec "
            sPrikaz = sPrikaz & "WHERE CisloKartyZam = @CisloKarty"

            Dim daAdapter As SqlClient.SqlDataAdapter
            daAdapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConnPRI)
            daAdapter.SelectCommand.Parameters.AddWithValue("@CisloKarty", zaznamPS.CisloKarty & "")
            DBConn = DBConnPRI
            daAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            daAdapter.Fill(dtZamestnanec)
            daAdapter.Dispose()
            ' Primary rows are tagged before the second Fill appends to the same table. The later
            ' loop then recognises the new rows by their empty tag.
            For i = 0 To dtZamestnanec.Rows.Count - 1
                dtZamestnanec.Rows(i).Item("DBCONN") = "PRI"
            Next

            If DBConnSEC IsNot Nothing Then
                DBConn = DBConnSEC
                daAdapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConnSEC)
                daAdapter.SelectCommand.Parameters.AddWithValue("@CisloKarty", zaznamPS.CisloKarty & "")
                daAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                daAdapter.Fill(dtZamestnanec)
                daAdapter.Dispose()

                For i = 0 To dtZamestnanec.Rows.Count - 1
                    If dtZamestnanec.Rows.Item(i).Item("DBCONN") & "" = "" Then
                        dtZamestnanec.Rows(i).Item("DBCONN") = "SEC"
                    End If
                Next

            End If

        Catch ex As SqlClient.SqlException
            sMsg = ex.Number & " - " & ex.Message
        Catch ex As System.Exception
            sMsg = ex.Message
        End Try

        If sMsg <> "" Then
            ' DBConn holds the connection last assigned, so once the secondary branch is entered
            ' only its state decides whether to return -3. Any other error is logged and the rows
            ' loaded so far are used.
            If DBConn Is Nothing Then
                Return (-3)
            ElseIf DBConn.State <> ConnectionState.Open Then
                Return (-3)
            Else
                sMsgDescr = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbCrLf & "[" & sMsg & "]"
                ZapisLogFile("#err(lzps)# " & sMsgDescr, False, EventLogEntryType.Error, "")
            End If
        End If

        Select Case dtZamestnanec.Rows.Count
            Case 0
                ' An unknown card is written to both databases and counted as invalid.
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                mNeplatneKarty += 1
            Case 1
                With dtZamestnanec.Rows(0)
                    zaznamPS.OsCislo = .Item("OsCislo") & ""
                    If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If
                    ' A timeout (-99) is retried once after 30 seconds, and a second -99 becomes
                    ' -2. The card counts as valid whatever the write returns.
                    If iRes = -99 Then
                        System.Threading.Thread.Sleep(30000)
                        If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                            iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                        Else
                            iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                        End If
                        If iRes = -99 Then
                            iRes = -2
                        End If
                    End If
                    mPlatneKarty += 1
                End With
            ' More than one employee has this card. The reading is stored without OsCislo in the
            ' database of the first row, which is the primary whenever the primary had a match,
            ' and is counted as invalid.
            Case Else
                zaznamPS.OsCislo = ""
                If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                    iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                Else
                    iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                End If
                If iRes = -99 Then
                    System.Threading.Thread.Sleep(30000)
                    If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If
                    If iRes = -99 Then
                        iRes = -2
                    End If
                End If
                mNeplatneKarty += 1
        End Select

        dtZamestnanec = Nothing

        If iRes <> 0 Then
            Return (iRes)
        Else
            Return (0)
        End If
    End Function

    ''' <summary>
    ''' Records a valid entry in dsVstup after removing duplicate readings of the same card within
    ''' DeleteLast minutes, or seconds when SecDelete is "1". Returns 0 on success, -3 when the
    ''' connection is missing or closed, -99 on an insert timeout and -2 on any other insert
    ''' failure.
    ''' </summary>
    Private Function ZapisDBPlatnyVstup(ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String, ByVal zaznam As CZaznam, ByVal PriezMeno As String, ByRef DBConn As SqlClient.SqlConnection, ByVal PlanCDpovol As Boolean, ByVal ZoznamPlanPrichodPrerus As String, ByVal ZoznamKoniecZak As String) As Integer

        Dim sPrikaz As String
        Dim cmdDBCommand As SqlClient.SqlCommand
        Dim bDescrMsg As Boolean = False
        Dim sMsgDescr As String = ""
        Dim MyNewDate As DateTime
        Dim sCondition As String
        Dim bDelete As Boolean

        ' The interruption must appear in the list with "|*|" on both sides. This DELETE is not
        ' inside a Try, so a failure here reaches the caller instead of becoming a return code.
        If (PlanCDpovol And zaznam.KodSposobSnim = "A" AndAlso InStr(ZoznamPlanPrichodPrerus, "|*|" & zaznam.Prerusenie & "|*|") > 0) Then
            sCondition = " OsCislo=@OsCislo AND " & " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " & " KodSposobSnim='L'"
            sPrikaz = "DELETE FROM dsVstup WHERE " & sCondition
            cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
            cmdDBCommand.Parameters.AddWithValue("@OsCislo", zaznam.OsCislo & "")
            cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            cmdDBCommand.ExecuteNonQuery()
            cmdDBCommand = Nothing
        End If

        sCondition = ""
        ' Pre master nechceme už žiarny zámazok
        Dim bSkontrolujPRER As Boolean = True
        ' Master terminals with DeleteTPRXonly "1" and all 'P' readings skip deduplication.
        ' sCondition then stays empty and the reading is always inserted.
        If typTerminalu = eTypTerminaluTMN.eMaster And (gParamXMLConfig.DeleteTPRXonly = "1") Then
            bSkontrolujPRER = False
        End If
        If CStr(zaznam.KodSposobSnim) = "P" Then
            bSkontrolujPRER = False
        End If

        ' Test opakovania vstupu
        Dim bDeleteZaznamenaneLen As Boolean = True

        Dim sCondSensor As String
        ' With DeleteNoClock "1", readings from any reader count as duplicates and the look-ahead
        ' search below runs. Otherwise only readings from the same Snimac are deleted.
        If gParamXMLConfig.DeleteNoClock = "1" Then
            sCondSensor = ""
        Else
            sCondSensor = "Snimac=@Snimac AND "
        End If
        If (bSkontrolujPRER) Then

            ' DeleteLast 0 turns off time-window deduplication. Only the day's 'C' records for the
            ' card are removed.
            If gParamXMLConfig.DeleteLast = 0 Then
                sCondition = " KartaZam=@KartaZam" _
                          & " AND " _
                          & "   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                          & "' AND " _
                          & "   KodSposobSnim='C'"


            Else
                Dim MyNewDate1 As DateTime
                MyNewDate1 = zaznam.Cas
                ' Adding a day leaves the time of day unchanged. When Cas carries only a time, it
                ' keeps the later subtraction of DeleteLast from falling before DateTime.MinValue.
                MyNewDate1 = DateAdd(DateInterval.Day, 1, MyNewDate1)
                bDelete = True
                If gParamXMLConfig.DeleteNoPrer <> "" Then
                    ' This is a plain substring test without delimiters, so a code also matches
                    ' when it is part of a longer entry in DeleteNoPrer.
                    If InStr(gParamXMLConfig.DeleteNoPrer, zaznam.Prerusenie) > 0 Then
                        bDelete = False
                    End If
                End If
                If gParamXMLConfig.DeleteNoClock = "1" Then
                    Dim sCond As String
                    Dim MyNewDate3 As DateTime
                    Dim dtPrer As DataTable
                    Dim dadapter As SqlClient.SqlDataAdapter

                    If gParamXMLConfig.SecDelete = "1" Then
                        MyNewDate3 = DateAdd(DateInterval.Second, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    Else
                        MyNewDate3 = DateAdd(DateInterval.Minute, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    End If

                    ' TimeSerial drops the date so the end of the window can be compared with Cas.
                    ' A smaller value means the window wraps past midnight. For example, Cas 23:58
                    ' with DeleteLast 5 minutes gives 00:03, so the search covers 23:58 onward
                    ' today and up to 00:03 on the next date.
                    MyNewDate3 = TimeSerial(MyNewDate3.Hour, MyNewDate3.Minute, MyNewDate3.Second)
                    If MyNewDate3 < zaznam.Cas Then
                        sCond = "( VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " & " VstupCas>='" & MakeSQLTimeFormat(zaznam.Cas) & "') OR " _
                                & "( VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, zaznam.Datum)) & "' AND " & " VstupCas<='" & MakeSQLTimeFormat(MyNewDate3) & "')"
                    Else
                        sCond = " VstupDat='" & MakeSQLDateFormat(zaznam.Datum) & "' AND " _
                                    & " VstupCas>='" & MakeSQLTimeFormat(zaznam.Cas) & "' AND " _
                                    & " VstupCas<='" & MakeSQLTimeFormat(MyNewDate3) & "'"
                    End If

                    dtPrer = New DataTable

                    MyNewDate3 = DateAdd(DateInterval.Minute, gParamXMLConfig.DeleteLast, zaznam.Cas)
                    sPrikaz = "SELECT * FROM dsVstup WHERE KodSposobSnim='A' AND KartaZam = @KartaZam AND " & sCond
                    dadapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConn)
                    dadapter.SelectCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                    dadapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    dadapter.Fill(dtPrer)
                    ' A later 'A' reading of the same card already lies inside the window. Nothing
                    ' is deleted, and the current reading is not inserted either.
                    If (dtPrer.Rows.Count > 0) Then
                        bDelete = False
                        bDeleteZaznamenaneLen = False
                    End If
                    dadapter.Dispose()
                End If

                ' Every window branch also removes the card's 'C' records for that day.
                If bDelete Then
                    If gParamXMLConfig.SecDelete = "1" Then
                        MyNewDate = DateAdd(DateInterval.Second, (gParamXMLConfig.DeleteLast * -1), MyNewDate1)
                        ' The window start falls on the previous day. For example, Cas 00:00:03
                        ' with DeleteLast 10 gives 23:59:53, so the query matches yesterday
                        ' 23:59:53 to 23:59:59 or today 00:00:00 to 00:00:03.
                        If MyNewDate1.Hour = 0 And MyNewDate1.Minute = 0 And (MyNewDate1.Second < gParamXMLConfig.DeleteLast) Then
                            sCondition = " KartaZam=@KartaZam" _
                                       & " AND ( (" _
                                       & sCondSensor
                            sCondition = sCondition _
                                       & "    KodSposobSnim = 'A' AND    (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) _
                                       & "' AND       datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                       & " AND datepart(minute,VstupCas)=" & MyNewDate.Minute _
                                       & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                       & "     )    OR      (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                       & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                       & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                       & "     )   ) ) OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND    KodSposobSnim='C' ))"
                        Else
                            ' Matching uses equality on hour and minute, so a seconds window
                            ' covers at most the previous and the current minute.
                            If zaznam.Cas.Second - gParamXMLConfig.DeleteLast >= 0 Then
                                sCondition = " KartaZam=@KartaZam" _
                                      & " AND ( (" _
                                      & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                      & " AND datepart(minute,VstupCas)=" & MyNewDate.Minute _
                                      & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                      & "     AND      datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                      & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                      & "   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            Else
                                ' The window crosses a minute boundary. For example, Cas 10:15:05
                                ' with DeleteLast 20 matches 10:14:45 onward or 10:15:00 to
                                ' 10:15:05.
                                Dim My3NewDate As DateTime
                                My3NewDate = DateAdd(DateInterval.Minute, -1, zaznam.Cas)
                                sCondition = " KartaZam=@KartaZam" _
                                    & " AND ( (" _
                                    & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      (      datepart(hour,VstupCas)=" & My3NewDate.Hour _
                                      & " AND datepart(minute,VstupCas)=" & My3NewDate.Minute _
                                      & " AND datepart(second,VstupCas)>=" & MyNewDate.Second _
                                      & "      OR       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)=" & zaznam.Cas.Minute _
                                      & " AND datepart(second,VstupCas)<=" & zaznam.Cas.Second _
                                      & "     )   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            End If
                        End If
                    Else
                        MyNewDate = DateAdd(DateInterval.Minute, (gParamXMLConfig.DeleteLast * -1), MyNewDate1)
                        ' The window start falls on the previous day. For example, Cas 00:03 with
                        ' DeleteLast 5 gives yesterday 23:58 onward or today 00:00 to 00:03.
                        ' Seconds are ignored, so whole minutes at both ends are included.
                        If MyNewDate1.Hour = 0 And MyNewDate1.Minute < gParamXMLConfig.DeleteLast Then
                            sCondition = " KartaZam=@KartaZam" _
                                       & " AND ( (" _
                                       & sCondSensor
                            sCondition = sCondition _
                                       & "    KodSposobSnim = 'A' AND    (     (VstupDat='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, zaznam.Datum)) _
                                       & "' AND       datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                       & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                       & "     )    OR      (VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                       & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                       & "     )   ) ) OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                       & "' AND    KodSposobSnim='C' ))"
                        Else
                            If zaznam.Cas.Minute - gParamXMLConfig.DeleteLast >= 0 Then
                                sCondition = " KartaZam=@KartaZam" _
                                      & " AND ( (" _
                                      & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      datepart(hour,VstupCas)=" & MyNewDate.Hour _
                                      & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                      & "     AND      datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                      & "   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            Else
                                ' Hour 0 is handled above, so Cas.Hour - 1 cannot be negative
                                ' here. For example, Cas 10:02 with DeleteLast 5 gives 09:57
                                ' onward or 10:00 to 10:02.
                                sCondition = " KartaZam=@KartaZam" _
                                    & " AND ( (" _
                                    & sCondSensor
                                sCondition = sCondition _
                                      & "    KodSposobSnim = 'A' AND    (     VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND      (      datepart(hour,VstupCas)=" & zaznam.Cas.Hour - 1 _
                                      & " AND datepart(minute,VstupCas)>=" & MyNewDate.Minute _
                                      & "      OR       datepart(hour,VstupCas)=" & zaznam.Cas.Hour _
                                      & " AND datepart(minute,VstupCas)<=" & zaznam.Cas.Minute _
                                      & "     )   )  )  OR  (   VstupDat='" & MakeSQLDateFormat(zaznam.Datum) _
                                      & "' AND    KodSposobSnim='C' ))"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' A failed delete returns -3 only when the connection is missing or closed. Otherwise the
        ' error is logged and the insert still proceeds.
        If sCondition <> "" Then

            Try

                sPrikaz = "DELETE FROM dsVstup WHERE " & sCondition
                cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
                cmdDBCommand.Parameters.AddWithValue("@KartaZam", zaznam.CisloKarty & "")
                ' This parameter is added even when sCondSensor is empty. SQL Server ignores a
                ' parameter the statement does not use.
                cmdDBCommand.Parameters.AddWithValue("@Snimac", zaznam.Snimac & "")
                cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                cmdDBCommand.ExecuteNonQuery()
                cmdDBCommand = Nothing
            Catch ex As SqlClient.SqlException
                bDescrMsg = True
                sMsgDescr = ex.Number & " - " & ex.Message
            Catch ex As System.Exception
                bDescrMsg = True
                sMsgDescr = ex.Message
            End Try

            cmdDBCommand = Nothing

            If bDescrMsg Then
                ZapisLogFile("#err(pd)# " & "[" & zaznam.CisloKarty & "]" & sMsgDescr, False, EventLogEntryType.Error, "")
                If DBConn Is Nothing Then
                    Return (-3)
                ElseIf DBConn.State = ConnectionState.Closed Then
                    Return (-3)
                End If
            End If

        End If

        sMsgDescr = ""
        bDescrMsg = False
        sPrikaz = "INSERT INTO dsVstup " _
                & "(Snimac, OsCislo, KartaZam, " _
                & "VstupDat, VstupCas, Prerusenie,KodSposobSnim) " _
                & "VALUES (@Snimac, @OsCislo, @KartaZam, " _
                & "@VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim); " _
                & "SELECT SCOPE_IDENTITY() FROM dsVstup"

        cmdDBCommand = New SqlClient.SqlCommand(sPrikaz, DBConn)
        cmdDBCommand.Parameters.Add("@Snimac", zaznam.Snimac)
        cmdDBCommand.Parameters.Add("@OsCislo", zaznam.OsCislo)
        cmdDBCommand.Parameters.Add("@KartaZam", zaznam.CisloKarty)
        cmdDBCommand.Parameters.Add("@VstupDat", zaznam.Datum)
        cmdDBCommand.Parameters.Add("@VstupCas", OnlyTimeDB(zaznam.Cas))
        cmdDBCommand.Parameters.Add("@Prerusenie", zaznam.Prerusenie)
        ' The default is applied after the 'A' and 'P' checks above, so an empty code was not
        ' treated as 'A' there.
        If zaznam.KodSposobSnim = "" Then
            zaznam.KodSposobSnim = "A"
        End If
        cmdDBCommand.Parameters.Add("@KodSposobSnim", zaznam.KodSposobSnim)

        Try
            cmdDBCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            If bDeleteZaznamenaneLen Then
                Dim iIdVstup As Integer = CInt(cmdDBCommand.ExecuteScalar())
            End If
            cmdDBCommand = Nothing

        Catch ex As SqlClient.SqlException
            bDescrMsg = True
            sMsgDescr = ex.Number & " - " & ex.Message
        Catch ex As System.Exception
            bDescrMsg = True
            sMsgDescr = ex.Message
        End Try

        cmdDBCommand = Nothing

        If bDescrMsg Then
            ZapisLogFile("#err(pv)# " & "[" & zaznam.CisloKarty & "]" & sMsgDescr, False, EventLogEntryType.Error, "")
            If DBConn Is Nothing Then
                Return (-3)
            ElseIf DBConn.State = ConnectionState.Closed Then
                Return (-3)
            ElseIf InStr(sMsgDescr.ToUpper, "TIMEOUT EXPIRED") > 0 Then
                Return (-99)
            Else
                sMsgDescr = "Chyba pri zápise údajov do databázy!" & vbCrLf & "[" & sMsgDescr & "]" & vbCrLf & "[" & riadok & "]"
                Return (-2)
            End If
        Else
            ' Images are passed on after every 0 result, including when the insert was skipped.
            If gParamXMLConfig.CamIPtype > 0 Then
                PrenosObrazZaznamovIPkamera(DBConn, zaznam, typTerminalu, riadok)
            End If
            Return (0)
        End If

    End Function

End Class
