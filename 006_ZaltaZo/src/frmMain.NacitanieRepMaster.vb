' Reads a Master terminal export file line by line and builds a CZaznam and a CZaznamPS from each
' space-separated record. Each line is filtered by configuration flags and by the DS rows of
' gTablePrerusMaster, then written through the primary and secondary SQL connections. Lines that
' qualify are also collected into one interruption digest mail. Every parsed line also goes
' through KontrolaPreruseniPSsmsmail, which runs a per-row check for each row of gTableMasterInfo.
' After a run with no -3 result or exception, a file not flagged as external is deleted, and the
' integer result tells the caller what happened.
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Windows.Forms.ToolTip
Imports System.Windows

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 when the file was processed or absent and, unless ZExtSuboru, removed. Returns -3
    ''' when ZapisDoDB reports -3, which stops reading and keeps the file. Returns -2 when reading
    ''' throws or the file cannot be removed. ZExtSuboru True suppresses both the mail and the
    ''' deletion. Both connections are handed on to the helpers unchanged.
    ''' </summary>
    Private Function NacitanieRepMaster(ByVal SuborREP As String, ByVal ZExtSuboru As Boolean, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Integer
        Dim celyText As String
        Dim textSpravy As String
        Dim hlavicka As String
        Dim telo As String
        Dim chyba As String
        Dim chybaOdoslania As String
        Dim textPoslalMail As String

        Dim sm As IO.StreamReader
        Dim riadok As String

        Dim zaznam As CZaznam
        Dim zaznamPS As CZaznamPS

        Dim datum As String
        Dim cas As Date
        Dim vsetkoOK As Boolean

        Dim riadkyPole() As String

        Dim DSRows() As DataRow

        ' Counts lines with 5 or 7 fields; it is only incremented in this method.
        Dim nprecMaster As Integer

        Dim pridajZaznam As Boolean
        Dim typOznam As String
        Dim FulltypOznam As String
        Dim prerus2 As String
        Dim PoslednePrerus As String
        Dim PoslednyCas As DateTime

        Dim odesli As Boolean
        Dim odoslaneDo As Date
        Dim DNTo As Date

        ' Result code: it stays 0 unless ZapisDoDB returns -3 or an exception occurs, and it gates
        ' both the mail and the file deletion.
        Dim nkrat As Integer
        Dim l As Integer

        ' Filled once per file by ZistiPovolPlanCD and passed unchanged to every ZapisDoDB call.
        Dim PovolPlanCDKM1 As Boolean
        Dim PovolPlanCDKM2 As Boolean
        Dim PlanCDIdSaZCisloKM1 As String
        Dim PlanCDIdSaZCisloKM2 As String

        nkrat = 0
        nprecMaster = 0

        '++++
        If IO.File.Exists(SuborREP) Then
            ' With NoTransDB = "1" the file is not read, but nkrat stays 0, so the deletion block
            ' below still removes it when ZExtSuboru is False.
            If gParamXMLConfig.NoTransDB <> "1" Then

                PovolPlanCDKM1 = False
                PovolPlanCDKM2 = False
                PlanCDIdSaZCisloKM1 = ""
                PlanCDIdSaZCisloKM2 = ""
                ZistiPovolPlanCD(DBConnPRI, DBConnSEC, PovolPlanCDKM1, PovolPlanCDKM2, PlanCDIdSaZCisloKM1, PlanCDIdSaZCisloKM2)

                Try
                    sm = IO.File.OpenText(SuborREP)
                    riadok = sm.ReadLine

                    Do While Not riadok Is Nothing

                        zaznam = New CZaznam
                        zaznamPS = New CZaznamPS

                        ' A True value here marks that a date or time field failed to parse; such
                        ' lines are sent to ZapisChybnyFormatVstupu instead of ZapisDoDB.
                        vsetkoOK = False
                        pridajZaznam = True
                        Dim jeDatum As Boolean = False

                        ' Lines starting with "---" are skipped entirely, including the
                        ' access-system write further down.
                        If Mid(riadok, 1, 3) <> "---" Then

                            riadkyPole = Split(riadok, " ")

                            ' A 7-field line keeps reader, access and head in fields 0-2, while a
                            ' 5-field line packs them into the first six characters of field 0. l
                            ' is 0 or 2, so 3-l..6-l address card, the two date/time fields and
                            ' type in both layouts; for 5 fields the card is field 1 and the type
                            ' is field 4. The split is on single spaces, so doubled spaces change
                            ' the field count and the line is skipped.
                            If riadkyPole.Length = 7 Or riadkyPole.Length = 5 Then

                                l = 7 - riadkyPole.Length

                                If riadkyPole.Length = 7 Then
                                    ' A reader value longer than two characters is kept as is;
                                    ' shorter ones are left-padded with a zero to two characters,
                                    ' e.g. "7" becomes "07".
                                    If Len(Trim(riadkyPole(0))) > 2 Then
                                        zaznam.Snimac = Trim(riadkyPole(0))
                                    Else
                                        zaznam.Snimac = Microsoft.VisualBasic.Right("0" & Trim(riadkyPole(0)), 2)
                                    End If
                                Else
                                    zaznam.Snimac = Mid(riadkyPole(0), 1, 2)
                                End If

                                If riadkyPole.Length = 7 Then
                                    zaznam.Access = Microsoft.VisualBasic.Right("0" & Trim(riadkyPole(1)), 2)
                                    zaznam.Head = Microsoft.VisualBasic.Right("0" & Trim(riadkyPole(2)), 2)
                                Else
                                    zaznam.Access = Mid(riadkyPole(0), 3, 2)
                                    zaznam.Head = Mid(riadkyPole(0), 5, 2)
                                End If

                                ' Keeps only the rightmost CardNum characters, e.g. CardNum 5
                                ' turns "0012345678" into "45678".
                                zaznam.CisloKarty = Microsoft.VisualBasic.Right(Trim(riadkyPole(3 - l)), gParamXMLConfig.CardNum)

                                zaznamPS.CisloKarty = zaznam.CisloKarty

                                ' The two date/time fields may come in either order. The first is
                                ' tried as a date, then as a time, and the second is then parsed
                                ' as whichever kind the first was not. Both parses reuse cas.
                                datum = Trim(riadkyPole(4 - l))
                                If Not TransJeDatum(datum, cas, False) Then
                                    If Not TransJeCas(datum, cas, False) Then
                                        vsetkoOK = True
                                    Else
                                        zaznam.Cas = cas
                                        zaznamPS.Cas = cas
                                    End If
                                Else
                                    zaznam.Datum = cas
                                    zaznamPS.Datum = cas

                                    jeDatum = True
                                End If

                                datum = Trim(riadkyPole(5 - l))
                                If jeDatum Then
                                    If Not TransJeCas(datum, cas, False) Then
                                        vsetkoOK = True
                                    Else
                                        zaznam.Cas = cas
                                        zaznamPS.Cas = cas
                                    End If
                                Else
                                    If Not TransJeDatum(datum, cas, False) Then
                                        vsetkoOK = True
                                    Else
                                        zaznam.Datum = cas
                                        zaznamPS.Datum = cas
                                    End If
                                End If

                                If riadkyPole.Length = 7 Then
                                    ' Matches on the trimmed fields as they appear in the file,
                                    ' without the zero padding applied to zaznam above.
                                    DSRows = gTablePrerusMaster.Select("EI='DS' AND Master=" & "'" & Trim(riadkyPole(0)) & "'" & " AND Access='" & Trim(riadkyPole(1)) & "' AND Head='" & Trim(riadkyPole(2)) & "'")

                                    zaznamPS.Master = Trim(riadkyPole(0))
                                    zaznamPS.Access = Trim(riadkyPole(1))
                                    zaznamPS.Snimac = Trim(riadkyPole(2))
                                ElseIf riadkyPole.Length = 5 Then
                                    DSRows = gTablePrerusMaster.Select("EI='DS' AND Master=" & "'" & Mid(riadkyPole(0), 1, 2) & "'" & " AND Access='" & Mid(riadkyPole(0), 3, 2) & "' AND Head='" & Mid(riadkyPole(0), 5, 2) & "'")

                                    zaznamPS.Master = Mid(riadkyPole(0), 1, 2)
                                    zaznamPS.Access = Mid(riadkyPole(0), 3, 2)
                                    zaznamPS.Snimac = Mid(riadkyPole(0), 5, 2)
                                End If

                                'Timeprox 
                                FulltypOznam = Trim(riadkyPole(6 - l))
                                ' Removes every case-sensitive "type" substring, then "=" and
                                ' spaces, so "type=00" gives "00"; FullType keeps the raw text.
                                typOznam = Replace(FulltypOznam, "type", "", 1)
                                typOznam = Replace(typOznam, "=", "")
                                typOznam = Replace(typOznam, " ", "")
                                zaznamPS.FullType = FulltypOznam
                                zaznamPS.Type = typOznam
                                'Timeprox 

                                'MASTER - Timeprox upresnenie DS z database
                                If gParamXMLConfig.EvidDochMaster = "0" Then
                                    ' With EvidDochMaster "0", a line without a matching DS row is
                                    ' not added. It still reaches the per-row checks and the
                                    ' access-system write.
                                    If DSRows.Length = 0 Then
                                        pridajZaznam = False
                                    End If
                                End If

                                'MASTER - Timeprox spracovanie Master2Timeprox
                                If gParamXMLConfig.Master2Timeprox = "0" Then
                                    pridajZaznam = False
                                End If
                                'MASTER - Timeprox spracovanie Master2Timeprox

                                If gTableMasterInfo IsNot Nothing AndAlso gTableMasterInfo.Rows.Count > 0 Then
                                    ' Runs for every parsed 5- or 7-field line regardless of
                                    ' pridajZaznam, once per row of gTableMasterInfo.
                                    KontrolaPreruseniPSsmsmail(zaznamPS, DBConnPRI)
                                End If

                                'MASTER - Timeprox spracovanie Master2Timeprox
                                If gParamXMLConfig.Master2Timeprox = "1" Then
                                    'Timeprox 
                                    If FulltypOznam.ToUpper = UCase("type=0") Or FulltypOznam.ToUpper = UCase("type=00") Or FulltypOznam.ToUpper = UCase("type=pass") Then
                                        ' Only type=0, type=00 and type=pass, compared
                                        ' case-insensitively, get here; any other type is dropped
                                        ' when Master2Timeprox is "1".
                                        If DSRows.Length > 0 Then
                                            ' A DS row's KodPrerus becomes the interruption code.
                                            ' When KodPrerus2 is also set, the pair toggles: if
                                            ' the card's last interruption from
                                            ' ZistiPoslednePrerus equals KodPrerus, KodPrerus2 is
                                            ' used instead. E.g. KodPrerus "A", KodPrerus2 "B",
                                            ' last "A" gives "B".
                                            If DSRows(0).Item("KodPrerus") & "" <> "" Then
                                                Dim prerusenie As String
                                                Dim typPrerus As String = ""
                                                prerusenie = DSRows(0).Item("KodPrerus") & ""
                                                typPrerus = prerusenie
                                                If DSRows(0).Item("KodPrerus2") & "" <> "" Then
                                                    prerus2 = DSRows(0).Item("KodPrerus2")
                                                    ZistiPoslednePrerus(zaznam.CisloKarty, zaznam.Datum, zaznam.Cas, DBConnPRI, DBConnSEC, PoslednePrerus, PoslednyCas)

                                                    If PoslednePrerus = prerusenie Then
                                                        typPrerus = prerus2
                                                    End If
                                                End If
                                                zaznam.Prerusenie = typPrerus
                                            Else
                                                ' Without an interruption code, the pass is stored
                                                ' with an empty Prerusenie and KodSposobSnim "P".
                                                zaznam.Prerusenie = ""
                                                zaznam.KodSposobSnim = "P"
                                            End If
                                        Else
                                            zaznam.Prerusenie = ""
                                            zaznam.KodSposobSnim = "P"
                                        End If
                                    Else
                                        'v pripade inych typov aj tie preskocime
                                        pridajZaznam = False
                                    End If
                                End If
                                'MASTER - Timeprox spracovanie Master2Timeprox

                                nprecMaster += 1
                            Else
                                pridajZaznam = False
                            End If

                            ' Runs for every line not starting with "---", including skipped and
                            ' malformed ones, when either flag is "1". For lines without 5 or 7
                            ' fields, zaznamPS then carries none of the parsed values.
                            If (gParamXMLConfig.VerziaDB_PS = "1" Or gParamXMLConfig.Master2TabMaster = "1") AndAlso riadok <> "" Then
                                'ak master2TabMaster tak zapis do DB aj vynechane zaznamy
                                ZapisDoDBPristupSystem(riadok, zaznamPS, DBConnPRI, DBConnSEC)
                            End If

                            If pridajZaznam Then
                                'CK + dátumy + časy OK
                                If Not vsetkoOK Then
                                    ' -3 ends the loop at once, keeps the file and cancels the
                                    ' mail. -2 logs the line and processing continues. Other
                                    ' results fall through to the mail collection.
                                    Select Case ZapisDoDB(eTypTerminaluTMN.eMaster, riadok, zaznam, celyText, DBConnPRI, DBConnSEC, PovolPlanCDKM1, PovolPlanCDKM2, PlanCDIdSaZCisloKM1, PlanCDIdSaZCisloKM2, False, "", "")
                                        Case -3
                                            nkrat = -3 'existuje :-) neprepis
                                            Exit Do
                                        Case -2
                                            'NE, NEBUDEME pocitat koko chybnych zaluni je v subore
                                            ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eMaster, riadok)
                                    End Select

                                    ' Mail lines are collected only when ZExtSuboru is False and
                                    ' recipients are configured in PrerMailMail.
                                    If Not ZExtSuboru Then
                                        If gParamXMLConfig.PrerMailMail <> "" Then
                                            odesli = False
                                            ' With PrerMailSN "1", records dated Saturday or
                                            ' Sunday always qualify. Otherwise the
                                            ' PrerMailOd–PrerMailDo window decides, and an empty
                                            ' PrerMailOd lets every record qualify.
                                            If gParamXMLConfig.PrerMailSN = "1" Then
                                                If zaznam.Datum.DayOfWeek = DayOfWeek.Saturday Or zaznam.Datum.DayOfWeek = DayOfWeek.Sunday Then
                                                    odesli = True
                                                End If
                                            End If

                                            If Not odesli Then
                                                If gParamXMLConfig.PrerMailOd <> "" Then
                                                    odoslaneDo = gParamXMLConfig.PrerMailOd
                                                    DNTo = gParamXMLConfig.PrerMailDo
                                                    ' A start later than the end means the window
                                                    ' crosses midnight, so either bound suffices: Od
                                                    ' 22:00 and Do 06:00 accept 23:10 and 05:40 but not
                                                    ' 12:00.
                                                    If odoslaneDo > DNTo Then
                                                        If zaznam.Cas >= gParamXMLConfig.PrerMailOd Or zaznam.Cas <= gParamXMLConfig.PrerMailDo Then
                                                            odesli = True
                                                        End If
                                                    Else
                                                        If zaznam.Cas >= gParamXMLConfig.PrerMailOd And zaznam.Cas <= gParamXMLConfig.PrerMailDo Then
                                                            odesli = True
                                                        End If
                                                    End If
                                                Else
                                                    odesli = True
                                                End If
                                            End If

                                            If odesli Then
                                                ' hlavicka takes celyText as it stands after the
                                                ' ZapisDoDB call for this line.
                                                hlavicka = celyText

                                                telo = zaznam.Prerusenie

                                                ' IN and OT keep their raw code. Other codes are
                                                ' replaced by SkratkaPrerus from mMailTablePrer when
                                                ' a row matches and the abbreviation is non-empty.
                                                Select Case zaznam.Prerusenie.ToUpper
                                                    Case "IN", "OT"
                                                    Case Else
                                                        If Not mMailTablePrer Is Nothing Then
                                                            DSRows = mMailTablePrer.Select("KodPrerus='" & zaznam.Prerusenie & "'")
                                                            If DSRows.Length > 0 Then
                                                                telo = DSRows(0).Item("SkratkaPrerus") & ""
                                                                If telo = "" Then
                                                                    telo = zaznam.Prerusenie
                                                                End If
                                                            End If
                                                        End If
                                                End Select

                                                ' Each entry is the header, day.month without
                                                ' padding, FormatHMM of the time, and the body.
                                                ' Entries are joined with ";" into one text.
                                                textSpravy = hlavicka & " " & zaznam.Datum.Day & "." & zaznam.Datum.Month & " " & FormatHMM(zaznam.Cas.Hour, zaznam.Cas.Minute) & " " & telo

                                                If textPoslalMail = "" Then
                                                    textPoslalMail = textSpravy
                                                Else
                                                    textPoslalMail &= ";" & textSpravy
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ZapisChybnyFormatVstupu(eTypTerminalu.eMaster, riadok, DBConnPRI, DBConnSEC)
                                End If
                            End If
                        End If

                        zaznam = Nothing

                        riadok = sm.ReadLine
                    Loop

                    ' At most one mail is sent per file, after the whole file is read, and only
                    ' when no -3 occurred. Semicolons in PrerMailMail become commas for the
                    ' recipient list. chybaOdoslania is not examined afterwards.
                    If nkrat = 0 AndAlso Not ZExtSuboru AndAlso gParamXMLConfig.PrerMailMail <> "" AndAlso Trim(textPoslalMail) <> "" Then
                        SendMail2(gParamXMLConfig.MailSMTPServer, gParamXMLConfig.MailAccount, Replace(gParamXMLConfig.PrerMailMail, ";", ","), "ZaltaZo", textPoslalMail, Nothing, chybaOdoslania, gParamXMLConfig.MailOver, gParamXMLConfig.MailOverKonto, gParamXMLConfig.MailOverPwd, gParamXMLConfig.MailPort, gParamXMLConfig.MailUseSSL)
                    End If

                Catch ex As Exception
                    ' Any exception aborts the rest of the file and skips the mail. It is reported
                    ' in a message box and the log, and nkrat -2 keeps the file from being
                    ' deleted.
                    chyba = "Pri načítavaní údajov zo súboru '" & SuborREP & "' došlo k chybe." & vbNewLine & vbNewLine & vbNewLine & "[" & ex.Message & "]"
                    MsgBox(chyba, MsgBoxStyle.Exclamation, "ZaltaZo")
                    ZapisDoProtokolSuboru("#err(nrm1)# " & chyba, "")
                    nkrat = -2
                Finally
                    ' sm is still Nothing when OpenText itself threw.
                    If Not sm Is Nothing Then
                        sm.Close()
                    End If
                End Try
            End If
        End If
        '++++

        If Not ZExtSuboru AndAlso nkrat = 0 Then
            'Ak zapis do DB bol bez chyb tak zmaz subor s repromi
            If IO.File.Exists(SuborREP) Then
                Try
                    ' The read-only attribute is cleared first because deleting a read-only file
                    ' raises an error.
                    If (IO.File.GetAttributes(SuborREP) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                        IO.File.SetAttributes(SuborREP, IO.FileAttributes.Normal)
                    End If
                    Kill(SuborREP)
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súboru '" & SuborREP & "' došlo k chybe." & vbNewLine & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                    chyba = ex.Message
                    ZapisDoProtokolSuboru("#err(xkm)# " & chyba, "")
                End Try
            End If

            'Test zmazania suboru
            If IO.File.Exists(SuborREP) Then
                ' Existence is re-checked after the attempt, so a file still present for any
                ' reason yields -2. chyba holds the last error message, if one was caught.
                ZapisDoProtokolSuboru("#err(xrm)# - súbor '" & SuborREP & "' sa nepodarilo odstrániť." & chyba, "")
                Return -2
            End If
        End If

        Return nkrat

    End Function

    ''' <summary>
    ''' Expects gTableMasterInfo to be non-null, which the caller checks before calling. Hands the
    ''' same record to KontrolaPreruseniPSsmsmail1R for each row, in table order.
    ''' </summary>
    Private Sub KontrolaPreruseniPSsmsmail(ByVal z As CZaznamPS, ByRef DBConnPRI As SqlClient.SqlConnection)
        For Each riadokM As DataRow In gTableMasterInfo.Rows
            KontrolaPreruseniPSsmsmail1R(riadokM, z, DBConnPRI)
        Next
    End Sub

End Class
