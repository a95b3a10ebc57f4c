' Moves attendance data from two outside sources into the database for the main form. PrenosSMS
' opens a 3G modem on a serial port and reads its unread text messages. It appends each message
' raw to a backup file, turns each valid one into a CZaznam record keyed by the sender's phone
' number, and hands it to ZapisDoDB. It then deletes the read messages unless a write returned -3.
' PosliSMS uses the same clsSMS open-and-close sequence to send one message, and ImportSAP reads a
' pipe-delimited file, matches each line against lookup tables loaded up front, and writes one
' dsVstup row per working day of the line's date range.
Imports WinSCP
Imports System.Data.SqlTypes
Imports System.IO
Imports SQLData = System.Data
Imports ZaltaZo.SMS
Imports ZaltaZo.XMLData
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub PrenosSMS(ByRef DBConnPRI As SQLData.SqlClient.SqlConnection, ByRef DBConnSEC As SQLData.SqlClient.SqlConnection)

        ' ak ma prenesenu SMS naformatovat a zapisat do DB.

        If gParamXMLConfig.DownloadSMS = "0" Then
            Exit Sub
        End If
        If gParamXMLConfig.USB3GActive = "0" Then
            Exit Sub
        End If

        ' port is replaced by the result of OpenPort, and the ClosePort call after the main Try
        ' uses whatever port holds when the download ends or fails.
        Dim port As New System.IO.Ports.SerialPort
        Dim com As New clsSMS
        Dim oMessage As New ShortMessageCollection
        Dim fileBackup As StreamWriter
        Dim DBData As Data.DataTable
        Dim DBData2 As Data.DataTable
        Dim sSQL As String
        Dim Z As CZaznam

        Try
            Dim bNotUsePwd As Boolean = False
            Dim bNotUseSumcCD As Boolean = False
            Dim sPlanPwd As String = ""
            Dim sSumCd As String = ""
            'ak je povolene prenasat timeproxskym menom, a heslom - kontrola pri kazdej SMS (tak je to zadane, preto to nerobim cez nejaku Globalnu premennu)
            ZistiPovolPlanCD(DBConnPRI, DBConnSEC, bNotUsePwd, bNotUseSumcCD, sPlanPwd, sSumCd)

            ' Convert.ToInt32 throws on a non-numeric config value; that lands in the outer Catch,
            ' is logged as SMSerr(down), and the port is still closed afterwards.
            port = com.OpenPort(gParamXMLConfig.USB3GPort, Convert.ToInt32(gParamXMLConfig.USB3GBaudRate), Convert.ToInt32(gParamXMLConfig.USB3GDataBits), Convert.ToInt32(gParamXMLConfig.USB3GReadTimeout), Convert.ToInt32(gParamXMLConfig.USB3GWriteTimeout))

            ' AndAlso keeps CountSMSmessages from running when OpenPort returned Nothing; with no
            ' stored messages nothing is read, backed up or deleted.
            If port IsNot Nothing AndAlso com.CountSMSmessages(port) > 0 Then

                Dim command

                ' In the GSM text-mode command set, AT+CMGL with the "REC UNREAD" status lists
                ' only messages not yet read.
                command = "AT+CMGL=""REC UNREAD"""

                oMessage = com.ReadSMS(port, command)

                Try
                    ' Every message is appended raw as sender|sent|text before any parsing, so
                    ' rejected messages are kept too; a failure here is only logged and processing
                    ' goes on.
                    fileBackup = File.AppendText(gParamXMLConfig.USB3GFileBackup)
                    For Each sms As ShortMessage In oMessage
                        fileBackup.WriteLine((sms.Sender & "|" & sms.Sent & "|" & sms.Message))
                    Next
                Catch ex As Exception
                    ZapisDoProtokolSuboru("SMSerr(bckp) " & ex.Message, "", False)
                Finally
                    ' If AppendText threw, fileBackup was never assigned and is still Nothing, so
                    ' only a writer that was actually opened is flushed and closed.
                    If Not fileBackup Is Nothing Then
                        fileBackup.Flush()
                        fileBackup.Close()
                    End If
                End Try

                Dim SMSsender As String
                Dim datumSMS As Date
                Dim casSMS As Date
                Dim msgText As String
                Dim arrText() As String
                Dim bSpravnyFormatSMS As Boolean
                Dim SMStext As String
                Dim SMSsendTime() As String
                Dim msgRec As String
                Dim errMsg As String
                Dim retZapisDoDB As Integer
                Dim bZapisDBZlyhal As Boolean = False

                'precitam SMS spravy a postupne vsetky spracujem
                For Each sms As ShortMessage In oMessage

                    'predpokladany format je
                    'ddmmrrrr hhmm prerusenie

                    bSpravnyFormatSMS = True
                    errMsg = ""

                    ' msgRec uses the same layout as the backup line and is what ZapisDoDB,
                    ' ZapisChybnyVstupZapisuSMSDoDB and the invalid-SMS backup receive.
                    msgRec = sms.Sender & "|" & sms.Sent & "|" & sms.Message

                    ' With FormatSMS "0" the text itself carries date, time and code; with any
                    ' other value the date and time come from the modem's sent stamp and the whole
                    ' text is the code.
                    If gParamXMLConfig.FormatSMS = "0" Then
                        ' Splitting on single spaces must give exactly three tokens, so "15032024
                        ' 0830 X1" passes this count, while a code containing a space or a double
                        ' space gives four or more tokens and is rejected.
                        arrText = Split(sms.Message, " ", , CompareMethod.Binary)
                        If arrText.Length = 3 Then
                            If TransJeDatum(arrText(0), datumSMS, False) = False Then
                                bSpravnyFormatSMS = False
                                errMsg = "Chybný formát dátumu"
                            End If
                            ' Both checks always run, so when date and time are both wrong, errMsg
                            ' ends up with the time message.
                            If TransJeCas(arrText(1), casSMS, False) = False Then
                                bSpravnyFormatSMS = False
                                errMsg = "Chybný formát času"
                            End If
                            SMStext = arrText(2)
                        Else
                            ' No errMsg is set for a wrong token count, so this message's
                            ' invalid-SMS backup line ends with an empty last field.
                            bSpravnyFormatSMS = False
                        End If
                    Else 'inak v tvare obratene
                        SMStext = sms.Message
                        ' The sent stamp is split at the comma and read by fixed positions: a
                        ' value such as "24/03/15,08:30:00+04" gives year "20"&"24" = 2024, month
                        ' 03 and day 15, then 08:30:00 from the first eight characters of the
                        ' second part.
                        SMSsendTime = Split(sms.Sent, ",")
                        datumSMS = DateSerial(CInt("20" & Mid(SMSsendTime(0), 1, 2)), Mid(SMSsendTime(0), 4, 2), Mid(SMSsendTime(0), 7, 2))
                        casSMS = TimeSerial(Mid(SMSsendTime(1), 1, 2), Mid(SMSsendTime(1), 4, 2), Mid(SMSsendTime(1), 7, 2))
                    End If

                    If bSpravnyFormatSMS Then

                        'zistim telefonne cislo
                        sSQL = "select top 1 * from dsZamestnanec WHERE Telefon='" & Replace(sms.Sender, "'", "''") & "'"
                        DBRead2Datatable(DBConnPRI, sSQL, DBData)

                        ' The query uses top 1, so the table holds zero or one row; only a single
                        ' match counts as a known sender.
                        If DBData.Rows.Count = 1 Then

                            Z = New CZaznam

                            Z.Snimac = ""
                            ' Concatenating with "" yields a string even when the column is
                            ' DBNull.
                            Z.Telefon = DBData.Rows(0).Item("Telefon") & ""
                            Z.CisloKarty = DBData.Rows(0).Item("CisloKartyZam") & ""
                            ' Snimac stays empty and KodSposobSnim is "S" for every SMS record,
                            ' unlike the "A" written by ImportSAP.
                            Z.KodSposobSnim = "S"

                            Z.Datum = datumSMS
                            Z.Cas = casSMS

                            ' The code text must equal a KodPrerus exactly. An unknown code does
                            ' not reject the message; it is written with Prerusenie "???".
                            sSQL = "select top 1 * from dsPrerusenie WHERE KodPrerus='" & Replace(SMStext, "'", "''") & "'"
                            DBRead2Datatable(DBConnPRI, sSQL, DBData2)
                            If DBData2.Rows.Count = 1 Then
                                Z.Prerusenie = DBData2.Rows(0).Item("KodPrerus")
                            Else
                                Z.Prerusenie = "???"
                            End If
                            ' ZapisDoDB gets the T_SMS terminal type, the raw msgRec and the
                            ' settings from ZistiPovolPlanCD. Only its -3 and -2 results are acted
                            ' on here; other values pass without any action.
                            retZapisDoDB = ZapisDoDB(eTypTerminaluTMN.T_SMS, msgRec, Z, "", DBConnPRI, DBConnSEC, bNotUsePwd, bNotUseSumcCD, sPlanPwd, sSumCd, True, "", "")
                            ' -3 does not stop the remaining messages, but the delete command
                            ' below is not sent.
                            If retZapisDoDB = -3 Then
                                bZapisDBZlyhal = True
                            ElseIf retZapisDoDB = -2 Then
                                ZapisChybnyVstupZapisuSMSDoDB(msgRec)
                            End If

                            ' Clearing Z makes each message build a fresh record.
                            Z = Nothing
                        Else
                            ' Turning the flag back to False sends an unknown sender to the
                            ' invalid-SMS backup below, with its own error text.
                            bSpravnyFormatSMS = False
                            errMsg = "Nenájdené telefónne číslo"
                        End If
                    End If 'bSpravnyFormatSMS

                    ' Messages that failed format parsing or whose sender was not found go to the
                    ' invalid-SMS backup.
                    If bSpravnyFormatSMS = False Then
                        ZapisDoBackupNeplatnaSMS(msgRec & "|" & errMsg)
                    End If

                Next

                'potom ju vymazem
                command = "AT+CMGD=1,3"

                ' A single -3 from ZapisDoDB anywhere in the batch keeps all messages on the
                ' modem; a failed delete is only logged.
                If Not bZapisDBZlyhal AndAlso Not com.DeleteMsg(port, command) Then
                    ZapisDoProtokolSuboru("SMSerr(delete) Prečítané SMS sa nepodarilo odstrániť.", "", False)
                End If

            End If
        Catch ex As Exception
            ZapisDoProtokolSuboru("SMSerr(down) " & ex.Message, "", False)
            'okoliare, aby nepadal prenos dochadzkovych zariadeni
        End Try

        ' Closing sits in its own Try after the download block, so it is attempted whether or not
        ' reading and writing failed, and its error is logged under a separate tag.
        Try
            com.ClosePort(port)
        Catch ex As Exception
            ZapisDoProtokolSuboru("SMSerr(closeport) " & ex.Message, "", False)
        End Try

    End Sub
    Private Function PosliSMS(ByVal TelCislo As String, ByVal text As String) As Boolean
        ' With the modem disabled the If body is skipped and the function ends without a Return,
        ' which yields the Boolean default False.
        If gParamXMLConfig.USB3GActive <> "0" Then
            ' bolaChyba becomes True only on a False from sendMsg or on an exception while
            ' opening, sending or closing. The result is its negation, and when OpenPort returns
            ' Nothing no send is tried and the flag stays False.
            Dim bolaChyba As Boolean = False
            Dim port As New System.IO.Ports.SerialPort
            Dim com As New clsSMS
            Dim oMessage As New ShortMessageCollection

            Try
                port = com.OpenPort(gParamXMLConfig.USB3GPort, Convert.ToInt32(gParamXMLConfig.USB3GBaudRate), Convert.ToInt32(gParamXMLConfig.USB3GDataBits), Convert.ToInt32(gParamXMLConfig.USB3GReadTimeout), Convert.ToInt32(gParamXMLConfig.USB3GWriteTimeout))
                If port IsNot Nothing Then
                    If Not com.sendMsg(port, TelCislo, text) Then
                        bolaChyba = True
                    End If
                End If
            Catch ex As Exception
                ZapisDoProtokolSuboru("SMSSendErr(s1) " & ex.Message, "", False)
                bolaChyba = True
                'okoliare, aby nepadal prenos dochadzkovych zariadeni
            End Try

            ' Closing runs in its own Try, so a send error does not prevent the close attempt, and
            ' a close error alone still makes the result False.
            Try
                com.ClosePort(port)
            Catch ex As Exception
                ZapisDoProtokolSuboru("SMSSendErr(s2) " & ex.Message, "", False)
                bolaChyba = True
            End Try

            If bolaChyba = True Then
                Return False
            Else
                Return True
            End If

        End If
    End Function


    Private Sub mnuDownExtFileM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDownExtFileM.Click
        PrenosZBackupMaster()
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Passes the impSMZ subfolder of the program's startup folder, with a trailing backslash,
        ' to PrenosZBackupTimeprox.
        PrenosZBackupTimeprox(Application.StartupPath & "\" & "impSMZ\")

    End Sub

    Private Sub mnuNastavMasterInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNastavMasterInfo.Click
        Dim NastavMasterInfo As New frmMasterInfo
        ' The dialog is shown only when Init returns True; the reference is dropped afterwards
        ' either way.
        If NastavMasterInfo.Init Then
            NastavMasterInfo.ShowDialog(Me)
        End If
        NastavMasterInfo = Nothing
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub

    Private Sub mnuNastavZmenyTimeprox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNastavZmenyTimeprox.Click
        Dim MasterInfo As New frmTimeproxPrer
        ' As with the master-info dialog, nothing is shown when Init returns False.
        If MasterInfo.Init Then
            MasterInfo.ShowDialog(Me)
        End If
        MasterInfo = Nothing
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Dim dlgOpen As New OpenFileDialog
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            ' Cancelling the file dialog imports nothing; only a confirmed path reaches
            ' ImportSAP2.
            ImportSAP2(dlgOpen.FileName)
        End If
    End Sub


    ''' <summary>
    ''' Lookups are loaded into DataTables once, then each file line is validated and expanded into
    ''' per-day dsVstup rows. iCounter counts the inserted rows and is reported at the end.
    ''' </summary>
    Private Sub ImportSAP()

        Dim dlgOpen As New OpenFileDialog
        Dim iCounter As Integer
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then

            Dim fileName As String
            fileName = dlgOpen.FileName

            Dim objStreamReader As StreamReader

            Dim recordInput As String
            Dim arrRecData() As String
            Dim arrDate() As String
            Dim DBConnPRI As SQLData.SqlClient.SqlConnection
            Dim sSQL As String
            Dim datTmp As Date
            Dim datVstup As Date
            Dim datOdchod As Date
            Dim timVstup As Date
            Dim timVstupTmp As String
            Dim timOdchod As Date
            Dim TimeTmp As Date
            Dim iPrestoj As Integer
            Dim iPrepocet As Integer
            Dim prepocetPrestoj As String
            Dim DBData As Data.DataTable
            Dim dtPAM As Data.DataTable
            Dim dtSvatky As Data.DataTable
            Dim Rows() As Data.DataRow
            Dim RowsPAM() As Data.DataRow

            Dim iDodoplanenePriechodyNeximpZam As Integer
            Dim sError As String
            Dim bOK As Boolean

            ' One primary connection serves the three lookup loads and every delete and insert,
            ' and the Finally below closes it.
            DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, True, True, "")

            ' Employees, interruption codes and holidays are all read into memory before the file
            ' is opened, so each line is matched with DataTable.Select rather than a query per
            ' line.
            sSQL = "SELECT OsCislo, OsCislo2 FROM dsZamestnanec "
            Dim DataAdapter As New SQLData.SqlClient.SqlDataAdapter(sSQL, DBConnPRI)
            Dim datatableDB As New Data.DataTable
            DataAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DataAdapter.Fill(datatableDB)
            DataAdapter.Dispose()

            sSQL = "SELECT * FROM dsPrerusenie "
            Dim DataAdapterPAM As New SQLData.SqlClient.SqlDataAdapter(sSQL, DBConnPRI)
            dtPAM = New Data.DataTable
            DataAdapterPAM.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DataAdapterPAM.Fill(dtPAM)
            DataAdapterPAM.Dispose()


            sSQL = "SELECT * FROM dsSviatok "
            Dim DataAdapterSvatky As New SQLData.SqlClient.SqlDataAdapter(sSQL, DBConnPRI)
            dtSvatky = New Data.DataTable
            DataAdapterSvatky.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DataAdapterSvatky.Fill(dtSvatky)
            DataAdapterSvatky.Dispose()

            Try
                ' Code page 1250 is the Windows Central European encoding, so accented characters
                ' in the file are read correctly.
                objStreamReader = New StreamReader(fileName, System.Text.Encoding.GetEncoding(1250))

                recordInput = objStreamReader.ReadLine()
                iCounter = 0
                iDodoplanenePriechodyNeximpZam = 0

                While Not recordInput Is Nothing
                    bOK = True
                    arrRecData = Split(recordInput, "|")
                    ' Only lines with exactly ten pipe-separated fields are considered; all others
                    ' are skipped without being counted.
                    If arrRecData.Length = 10 Then
                        ' A line whose second field contains "Os" anywhere is skipped.
                        If InStr(arrRecData(1), "Os") = 0 Then
                            ' The second field is matched against OsCislo2. Exactly one match is
                            ' required, and the OsCislo of that row is what gets written.
                            Rows = datatableDB.Select("OsCislo2='" & arrRecData(1) & "'")
                            If Rows.Length = 1 Then
                                arrDate = Split(arrRecData(3), " ")
                                ' Only the first space-separated token of the fourth field is
                                ' looked up as KodPAM, so "X1 text" filters on KodPAM='X1'; the
                                ' stored value is that row's KodPrerus, not the token.
                                RowsPAM = dtPAM.Select("KodPAM='" & arrDate(0) & "'")
                                If RowsPAM.Length = 1 Then


                                    ' Fields five and six are day.month.year dates: "20.11.2024"
                                    ' splits into 20, 11 and 2024 and becomes 20 November 2024. A
                                    ' part CInt cannot convert throws to the outer Catch, which
                                    ' ends the whole import rather than skipping the line.
                                    arrDate = Split(arrRecData(4), ".")
                                    If arrDate.Length = 3 Then
                                        datVstup = DateSerial(CInt(arrDate(2)), CInt(arrDate(1)), (CInt(arrDate(0))))
                                        If Year(datVstup) > Date.Today.Year + 2 Then
                                            'rok je rozumny, nebudeme kontrolovat denny format alebo ine
                                            bOK = False 'ACTIVE|2561p_1 | 20.11.2029|11.12.2029|1|1|30 | 7,5000|18:00:00|2-21/3.POR |
                                        End If
                                    Else
                                        bOK = False
                                    End If
                                    arrDate = Split(arrRecData(5), ".")
                                    If arrDate.Length = 3 Then
                                        datOdchod = DateSerial(CInt(arrDate(2)), CInt(arrDate(1)), (CInt(arrDate(0))))
                                        If Year(datOdchod) > Date.Today.Year + 2 Then
                                            'rok je rozumny, nebudeme kontrolovat denny format alebo ine
                                            bOK = False
                                        End If
                                    Else
                                        bOK = False
                                    End If
                                    ' An empty seventh field keeps the 23:59:00 default, while
                                    ' "18:00:00" gives TimeSerial(18, 0, 0).
                                    timVstupTmp = Trim(arrRecData(6)) '18:00:00
                                    timVstup = TimeSerial(23, 59, 0)

                                    If Not timVstupTmp = "" Then
                                        arrDate = Split(timVstupTmp, ":")
                                        If arrDate.Length = 3 Then
                                            timVstup = TimeSerial(CInt(arrDate(0)), CInt(arrDate(1)), (CInt(arrDate(2))))
                                        Else
                                            bOK = False
                                        End If
                                    End If

                                    ' Days are counted inclusively: 20.11.2024 to 22.11.2024 gives
                                    ' 2 + 1 = 3. Any range of more than one day is stored at
                                    ' 23:59:00 whatever the file says, and more than 60 days
                                    ' rejects the line.
                                    iPrestoj = DateDiff(DateInterval.Day, datVstup, datOdchod) + 1
                                    If iPrestoj > 1 Then
                                        timVstup = TimeSerial(23, 59, 0)
                                    End If
                                    ' With a comma decimal separator, dots are removed before
                                    ' CInt, so "1.000,5" becomes "1000,5". A value CInt cannot
                                    ' parse ends the import through the outer Catch.
                                    prepocetPrestoj = arrRecData(8) '1,0000
                                    If mDecSep = "," Then
                                        prepocetPrestoj = Replace(prepocetPrestoj, ".", "")
                                    End If
                                    iPrepocet = CInt(prepocetPrestoj)
                                    If iPrestoj > 60 Then
                                        bOK = False
                                    End If

                                    If bOK Then
                                        Dim dDate As Date
                                        Dim iDay As Integer
                                        Dim iVstupy As Integer
                                        dDate = datVstup
                                        iDay = 0
                                        iVstupy = 0
                                        ' The loop tests at the bottom, so it runs at least once.
                                        ' For 22.11.2024 (Friday) to 25.11.2024 (Monday), the
                                        ' target starts at 4; Friday is inserted, Saturday and
                                        ' Sunday cut the target to 2, and Monday's insert makes
                                        ' iVstupy 2, which stops the loop.
                                        Do
                                            dDate = DateAdd(DateInterval.Day, iDay, datVstup)
                                            bOK = True
                                            ' The holiday filter compares DatumSv with dDate
                                            ' converted to text by the current culture.
                                            If dtSvatky.Select("DatumSv='" & dDate & "'").Length > 0 Then
                                                bOK = False
                                            End If
                                            If dDate.DayOfWeek = DayOfWeek.Saturday Or dDate.DayOfWeek = DayOfWeek.Sunday Then
                                                bOK = False
                                            End If
                                            ' Each skipped day lowers the target, so the loop ends
                                            ' once iVstupy reaches the number of working days in
                                            ' the range.
                                            If Not bOK Then
                                                iPrestoj = iPrestoj - 1
                                            End If

                                            If bOK Then
                                                Try

                                                    ' Deleting a matching row first means that importing
                                                    ' the same file again leaves one row per employee,
                                                    ' code, date and time instead of duplicates.
                                                    sSQL = "DELETE FROM dsVstup WHERE OsCislo=@OsCislo and Prerusenie=@KodPrerus and VstupDat=@VstupDat and VstupCas=@VstupCas"
                                                    Dim commandDELDB As New SQLData.SqlClient.SqlCommand(sSQL, DBConnPRI)
                                                    commandDELDB.Parameters.Add("@OsCislo", Rows(0).Item("OsCislo"))
                                                    commandDELDB.Parameters.Add("@KodPrerus", RowsPAM(0).Item("KodPrerus"))
                                                    commandDELDB.Parameters.Add("@VstupDat", dDate)
                                                    commandDELDB.Parameters.Add("@VstupCas", OnlyTimeDB(timVstup))
                                                    commandDELDB.ExecuteNonQuery()

                                                    sSQL = "INSERT INTO dsVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim) "
                                                    Dim command As New SQLData.SqlClient.SqlCommand(sSQL, DBConnPRI)
                                                    command.CommandTimeout = gParamXMLConfig.CmdTimeout
                                                    ' Imported rows carry Snimac "SAP", an empty card
                                                    ' number and KodSposobSnim "A".
                                                    command.Parameters.Add("@Snimac", "SAP")
                                                    command.Parameters.Add("@OsCislo", Rows(0).Item("OsCislo"))
                                                    command.Parameters.Add("@KartaZam", "")
                                                    command.Parameters.Add("@VstupDat", dDate)
                                                    command.Parameters.Add("@VstupCas", OnlyTimeDB(timVstup))
                                                    command.Parameters.Add("@Prerusenie", RowsPAM(0).Item("KodPrerus"))
                                                    command.Parameters.Add("@KodSposobSnim", "A")
                                                    command.ExecuteNonQuery()
                                                    iCounter = iCounter + 1
                                                    iVstupy = iVstupy + 1
                                                Catch ex As Exception
                                                    ' A failed day is logged and taken off the target,
                                                    ' so the loop does not make up for it by writing a
                                                    ' day past the range end.
                                                    ZapisDoProtokolSuboru("#err(sap)# " & ex.Message, "", False)
                                                    iPrestoj = iPrestoj - 1
                                                Finally
                                                End Try
                                            End If
                                            iDay = iDay + 1
                                        Loop While iVstupy < iPrestoj
                                    Else
                                        ' A line rejected by its dates, time or length increments
                                        ' this counter, as do the missing-code and
                                        ' missing-employee branches below.
                                        iDodoplanenePriechodyNeximpZam = iDodoplanenePriechodyNeximpZam + 1
                                    End If
                                Else
                                    iDodoplanenePriechodyNeximpZam = iDodoplanenePriechodyNeximpZam + 1
                                End If
                            Else
                                iDodoplanenePriechodyNeximpZam = iDodoplanenePriechodyNeximpZam + 1
                            End If
                        End If
                    End If
                    recordInput = objStreamReader.ReadLine()
                End While
            Catch ex As Exception
                MsgBox("Pri načítavaní údajov zo súboru '" & fileName & "' došlo k chybe." & vbNewLine & vbNewLine & vbNewLine & _
                           "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
            Finally
                ' The reader and connection are closed whether the file loop finished or threw.
                If Not (objStreamReader Is Nothing) Then
                    objStreamReader.Close()
                End If
                If Not (DBConnPRI Is Nothing) Then
                    DBConnPRI.Close()
                End If
            End Try
        End If
        ' This message is shown after every call, including a cancelled dialog, where iCounter is
        ' still 0.
        MsgBox("Import ukončený (" & iCounter & ")")

    End Sub

End Class
