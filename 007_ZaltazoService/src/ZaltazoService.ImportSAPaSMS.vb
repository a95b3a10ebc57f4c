' Imports absence records into the dsVstup table from two sources and forwards service events to
' the log. ImportSAP2 reads a comma-separated export and resolves employee and interruption codes
' against tables loaded once into memory. It writes one row per working day. PrenosSMS pulls
' unread text messages from a serial modem, maps the sender's phone to an employee and hands each
' record to ZapisDoDB. Both log through ZapisLogFile and carry on after per-record failures. The
' remaining members pass events from the mPokracCD, mSpracBilanc and mSpracPrit processors to the
' log, build random suffixes, and find camera snapshots near a given time.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.SqlClient
Imports CalriTro
Imports System.Text

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

#Region "Import ŠP z externého súboru"

    ''' <summary>
    ''' Returns False only when an exception escapes the per-day insert block, such as a failure
    ''' opening the file, loading the tables or converting a field to a number. Rejected lines and
    ''' failed inserts still give True. DBConnPRI must already be open, because ExecuteNonQuery runs
    ''' on it directly.
    ''' </summary>
    Private Function ImportSAP2(ByVal subor As String, ByRef DBConnPRI As SqlConnection) As Boolean
        ZapisLogFile("IMPORT SAP, subor: " & subor, False, EventLogEntryType.Error, "")
        Dim fileReader As StreamReader
        Try
            Dim s As String
            Dim dbCmd As SqlCommand
            Dim veta As String
            Dim polozky() As String
            Dim polozkyDat() As String
            Dim poc As Integer
            Dim chyby As Integer
            ' The employee, interruption and holiday tables are read once up front, so each file
            ' line is checked with DataTable.Select instead of a query per line.
            Dim sSQL As String = "SELECT OsCislo, OsCislo2 FROM dsZamestnanec "
            Dim dbAdapterZam As New SqlDataAdapter(sSQL, DBConnPRI)
            Dim dtZam As New DataTable
            dbAdapterZam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            dbAdapterZam.Fill(dtZam)
            dbAdapterZam.Dispose()
            sSQL = "SELECT * FROM dsPrerusenie "
            Dim dbAdapterPrerus As New SqlDataAdapter(sSQL, DBConnPRI)
            Dim dtPrerus As New DataTable
            dbAdapterPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            dbAdapterPrerus.Fill(dtPrerus)
            dbAdapterPrerus.Dispose()
            sSQL = "SELECT * FROM dsSviatok "
            Dim dbAdapterSviatky As New SqlDataAdapter(sSQL, DBConnPRI)
            Dim dtSviatky As New DataTable
            dbAdapterSviatky.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            dbAdapterSviatky.Fill(dtSviatky)
            dbAdapterSviatky.Dispose()
            Dim row() As DataRow
            Dim rowPrerus() As DataRow
            Dim d, dOd, dDo As Date
            Dim t As Date
            Dim err As Boolean
            Dim pocDniAbs As Integer
            ' The file is decoded with code page 1250, so Central European characters in the
            ' export read correctly.
            fileReader = New StreamReader(subor, Encoding.GetEncoding(1250))
            s = fileReader.ReadLine()
            poc = 0
            chyby = 0
            ' format 8 polozky
            ' OsCislo(PERNR), Pamatanie, DatOd(BEGDA), DatDo(ENDDA), Cas, DatOsobe, PercentoRen, PoDniOsoby

            Do Until s Is Nothing
                err = False
                veta = s
                polozky = Split(veta, ",")
                ' Lines that do not split into exactly eight comma-separated fields are skipped
                ' silently and are not counted in chyby.
                If polozky.Length = 8 Then
                    ' prvý riadok je hlavička, ktorú netransformujeme
                    If InStr(polozky(0), "PERNR") = 0 Then
                        ' The file's number is matched to OsCislo2, while the stored OsCislo is
                        ' what goes into dsVstup. Zero matches or several matches reject the line.
                        row = dtZam.Select("OsCislo2='" & polozky(0) & "'")
                        If row.Length = 1 Then
                            ' Field 1 is matched against KodPAM, but the KodPrerus of that row is
                            ' what gets written. Again, exactly one match is required.
                            rowPrerus = dtPrerus.Select("KodPAM='" & polozky(1) & "'")
                            If rowPrerus.Length = 1 Then
                                ' Dates are expected as day.month.year, so parts 2, 1 and 0 become
                                ' year, month and day for DateSerial. A year more than two beyond
                                ' the current one marks the line bad, and a non-numeric part
                                ' throws and ends the whole import through the outer Catch.
                                polozkyDat = Split(polozky(2), ".")
                                If polozkyDat.Length = 3 Then
                                    dOd = DateSerial(polozkyDat(2), polozkyDat(1), polozkyDat(0))
                                    If Year(dOd) > Date.Today.Year + 2 Then err = True
                                Else
                                    err = True
                                End If
                                ' dDo is validated the same way. In the single-day branch it is
                                ' parsed but only dOd is written.
                                polozkyDat = Split(polozky(3), ".")
                                If polozkyDat.Length = 3 Then
                                    dDo = DateSerial(polozkyDat(2), polozkyDat(1), polozkyDat(0))
                                    If Year(dDo) > Date.Today.Year + 2 Then err = True
                                Else
                                    err = True
                                End If
                                ' na výpočet aby prešiel kalendárny deň aj s dňami medzi dvoma dátumami
                                ' ak 1.5.-3.5., potom je rozdiel tri dni
                                If polozky(7).ToUpper = "X" Then
                                    pocDniAbs = DateDiff(DateInterval.Day, dOd, dDo) + 1
                                    t = TimeSerial(23, 59, 0)
                                    If pocDniAbs > 60 Then err = True
                                Else
                                    pocDniAbs = 1
                                    Dim str As String
                                    str = Trim(polozky(4))
                                    If str <> "" Then
                                        ' Field 4 is read as HHMMSS, so "083000" becomes 08:30:00.
                                        ' A shorter or non-numeric value throws and aborts the
                                        ' rest of the file.
                                        t = TimeSerial(CInt(Mid(str, 1, 2)), CInt(Mid(str, 3, 2)), CInt(Mid(str, 5, 2)))
                                    Else
                                        err = True
                                    End If
                                End If
                                If Not err Then
                                    d = dOd
                                    Dim ii As Integer = 0
                                    Dim poc2 As Integer = 0
                                    ' Walks forward one calendar day at a time from dOd. Weekends
                                    ' and holidays lower pocDniAbs instead of producing a row,
                                    ' while poc2 counts working days handled. Example: a three-day
                                    ' range whose first day is a holiday gives pocDniAbs 2, and
                                    ' two inserts then make poc2 2 and end the loop. A single-day
                                    ' entry falling on a weekend drops pocDniAbs to 0 and writes
                                    ' nothing.
                                    Do
                                        ' kontola vikendu a sviatku
                                        d = DateAdd(DateInterval.Day, ii, dOd)
                                        ' err is reused here as a per-day flag and reset for each
                                        ' date. Day skips never touch chyby.
                                        err = False
                                        If dtSviatky.Select("DatumSv='" & d & "'").Length > 0 Then err = True
                                        If d.DayOfWeek = DayOfWeek.Saturday Or d.DayOfWeek = DayOfWeek.Sunday Then err = True
                                        If err Then pocDniAbs = pocDniAbs - 1
                                        If Not err Then
                                            Try
                                                ' Deleting any row with the same employee, code,
                                                ' date and time before inserting makes a re-import
                                                ' of the same file replace records instead of
                                                ' duplicating them.
                                                sSQL = "DELETE FROM dsVstup WHERE OsCislo=@OsCislo and Prerusenie=@KodPrerus and VstupDat=@VstupDat and VstupCas=@VstupCas"
                                                dbCmd = New SqlCommand(sSQL, DBConnPRI)
                                                dbCmd.Parameters.Add("@OsCislo", row(0)("OsCislo"))
                                                dbCmd.Parameters.Add("@KodPrerus", rowPrerus(0)("KodPrerus"))
                                                dbCmd.Parameters.Add("@VstupDat", d)
                                                dbCmd.Parameters.Add("@VstupCas", OnlyTimeDB(t))
                                                dbCmd.ExecuteNonQuery()
                                                sSQL = "INSERT INTO dsVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim) "
                                                dbCmd = New SqlCommand(sSQL, DBConnPRI)
                                                ' Rows from this import are tagged with reader
                                                ' "SAP", an empty card and method "A".
                                                dbCmd.Parameters.Add("@Snimac", "SAP")
                                                dbCmd.Parameters.Add("@OsCislo", row(0)("OsCislo"))
                                                dbCmd.Parameters.Add("@KartaZam", "")
                                                dbCmd.Parameters.Add("@VstupDat", d)
                                                dbCmd.Parameters.Add("@VstupCas", OnlyTimeDB(t))
                                                dbCmd.Parameters.Add("@Prerusenie", rowPrerus(0)("KodPrerus"))
                                                dbCmd.Parameters.Add("@KodSposobSnim", "A")
                                                dbCmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                                                dbCmd.ExecuteNonQuery()
                                                poc = poc + 1
                                                poc2 = poc2 + 1
                                            Catch ex As Exception
                                                ' A failed delete or insert is logged and still
                                                ' counted in poc2, so the loop moves to the next
                                                ' date instead of retrying the same one.
                                                ZapisLogFile("#err(sap2)# " + ex.Message, False, EventLogEntryType.Error, "")
                                                poc2 = poc2 + 1
                                            Finally
                                            End Try
                                        End If
                                        ii = ii + 1
                                    Loop Until poc2 >= pocDniAbs
                                Else
                                    ' chyby counts lines rejected for a bad date or time, an
                                    ' over-long range, an unknown code or an unknown employee.
                                    chyby = chyby + 1
                                End If  ' err
                            Else
                                chyby = chyby + 1
                            End If
                        Else
                            chyby = chyby + 1
                        End If
                    End If
                End If
                s = fileReader.ReadLine()
            Loop
        Catch ex As Exception
            ZapisLogFile("#err(sap2-b)# " + ex.Message, False, EventLogEntryType.Error, "")
            Return False
        Finally
            ' The reader is closed in Finally, so the file is released whether the import succeeds
            ' or throws.
            If fileReader IsNot Nothing Then
                fileReader.Close()
            End If
        End Try
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Does nothing unless both DownloadSMS and USB3GActive differ from "0". It opens the modem
    ''' port, backs up every unread message, then parses each one, resolves the sender and code, and
    ''' writes it through ZapisDoDB. Finally it deletes the read messages from the modem.
    ''' </summary>
    Private Sub PrenosSMS(ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection)
        ' ak je hodnota 0, SMS sa nesťahujú
        If gParamXMLConfig.DownloadSMS = "0" Then Return
        ' USB 3G modem nie je aktívny
        If gParamXMLConfig.USB3GActive = "0" Then Return

        Dim objPort As New IO.Ports.SerialPort
        Dim clsSMS As New Global.ZaltazoService.SMS.clsSMS
        Dim shortMessageCol As New Global.ZaltazoService.SMS.ShortMessageCollection

        Try
            Dim objWrite As IO.StreamWriter

            Dim dtZam As DataTable
            Dim dtPrerus As DataTable
            Dim sSQL As String
            Dim zaznam As CZaznam
            Dim polozky() As String

            ' platí plán CD?
            Dim bPlanCDdochadzka As Boolean = False, bPlanCDstravovanie As Boolean = False
            ' These are filled by ZistiPovolPlanCD and passed unchanged to ZapisDoDB for every
            ' message.
            Dim PovolPlanCDdochodz_DRUH As String = "", PovolPlanCDstrav_DRUH As String = ""

            Dim iRet As Integer

            ' zistíme zda sa uplatňuje Plán CD
            ZistiPovolPlanCD(DBConnPRI, DBConnSEC, bPlanCDdochadzka, bPlanCDstravovanie, PovolPlanCDdochodz_DRUH, PovolPlanCDstrav_DRUH)

            ' OpenPort's result replaces the SerialPort created above. The settings are strings,
            ' and Convert.ToInt32 throws on a non-numeric entry, which lands in the outer Catch.
            objPort = clsSMS.OpenPort(gParamXMLConfig.USB3GPort, Convert.ToInt32(gParamXMLConfig.USB3GBaudRate), _
              Convert.ToInt32(gParamXMLConfig.USB3GDataBits), Convert.ToInt32(gParamXMLConfig.USB3GReadTimeout), _
              Convert.ToInt32(gParamXMLConfig.USB3GWriteTimeout))
            If Not objPort Is Nothing Then
                ' Messages are read only when the modem reports at least one, and the "REC UNREAD"
                ' listing returns just the unread ones.
                If clsSMS.CountSMSmessages(objPort) > 0 Then
                    Dim command As Object
                    command = "AT+CMGL=""REC UNREAD"""
                    shortMessageCol = clsSMS.ReadSMS(objPort, CStr(command))

                    ' SMS ulozime do zalohovacieho suboru na disk
                    Try
                        ' Every message is appended to the backup file as Sender|Sent|Message
                        ' before any parsing, so the raw input survives later failures. A backup
                        ' error is only logged.
                        objWrite = File.AppendText(gParamXMLConfig.USB3GFileBackup)
                        For Each shortMessage As SMS.ShortMessage In shortMessageCol
                            objWrite.WriteLine(shortMessage.Sender & "|" & shortMessage.Sent & "|" & shortMessage.Message)
                        Next
                    Catch ex As Exception
                        ZapisLogFile("SMSerr(bckp) " + ex.Message, False, EventLogEntryType.Error, "")
                    Finally
                        If objWrite IsNot Nothing Then
                            objWrite.Flush()
                            objWrite.Close()
                        End If
                    End Try

                    For Each shortMessage As SMS.ShortMessage In shortMessageCol
                        Dim bNacitane As Boolean = True
                        Dim errTxt As String = ""

                        ' pôvodná SMS z prenosného zariadenia
                        Dim smsOrig As String = shortMessage.Sender & "|" & shortMessage.Sent & "|" & shortMessage.Message

                        ' parsovanie
                        Dim DatumSms, CasSms As Date
                        Dim TextSms As String
                        ' In format "0" the body is "date time code" separated by spaces and
                        ' validated by TransJeDatum and TransJeCas. Any other token count rejects
                        ' the message with an empty error text. In other formats the whole body is
                        ' the code, and the modem's Sent stamp supplies the date and time.
                        If gParamXMLConfig.FormatSMS = "0" Then
                            polozky = Split(shortMessage.Message)
                            If polozky.Length = 3 Then
                                If Not TransJeDatum(polozky(0), DatumSms, False) Then
                                    bNacitane = False
                                    errTxt = "Chybný formát dátumu"
                                End If
                                If Not TransJeCas(polozky(1), CasSms, False) Then
                                    bNacitane = False
                                    errTxt = "Chybný formát času"
                                End If
                                TextSms = polozky(2)
                            Else
                                bNacitane = False
                            End If
                        Else
                            TextSms = shortMessage.Message
                            Dim param() As String
                            param = Split(shortMessage.Sent, ",")
                            ' Sent is split on the comma. In the first part, characters 1–2, 4–5
                            ' and 7–8 are year (prefixed with "20"), month and day. In the second
                            ' part, the same positions are hours, minutes and seconds, so
                            ' "08:15:30" gives 08:15:30.
                            DatumSms = DateSerial(CInt("20" & Mid(param(0), 1, 2)), CInt(Mid(param(0), 4, 2)), CInt(Mid(param(0), 7, 2)))
                            CasSms = TimeSerial(CInt(Mid(param(1), 1, 2)), CInt(Mid(param(1), 4, 2)), CInt(Mid(param(1), 7, 2)))
                        End If

                        If bNacitane Then
                            ' The sender must match Telefon exactly as the modem reports it. No
                            ' match rejects the message with "Nenájdené telefónne číslo".
                            sSQL = "select top 1 * from dsZamestnanec WHERE Telefon='" & Replace(shortMessage.Sender, "'", "''") & "'"
                            DBRead2Datatable(DBConnPRI, sSQL, dtZam)
                            If dtZam.Rows.Count = 1 Then
                                zaznam = New CZaznam
                                zaznam.Snimac = ""
                                zaznam.Telefon = dtZam.Rows(0)("Telefon") & ""
                                zaznam.CisloKarty = dtZam.Rows(0)("CisloKartyZam") & ""
                                ' Records from SMS get method "S" and an empty reader, and the
                                ' card number comes from the employee row.
                                zaznam.KodSposobSnim = "S"
                                zaznam.Datum = DatumSms
                                zaznam.Cas = CasSms

                                ' An unknown code is still written, with "???" as the
                                ' interruption, rather than rejecting the message.
                                sSQL = "select top 1 * from dsPrerusenie WHERE KodPrerus='" & Replace(TextSms, "'", "''") & "'"
                                DBRead2Datatable(DBConnPRI, sSQL, dtPrerus)
                                If dtPrerus.Rows.Count = 1 Then
                                    zaznam.Prerusenie = dtPrerus.Rows(0)("KodPrerus")
                                Else
                                    zaznam.Prerusenie = "???"
                                End If

                                ' zapis do DB
                                iRet = ZapisDoDB(eTypTerminaluTMN.T_SMS, smsOrig, zaznam, "", DBConnPRI, DBConnSEC, bPlanCDdochadzka, bPlanCDstravovanie, PovolPlanCDdochodz_DRUH, PovolPlanCDstrav_DRUH, True, "", "")

                                ' A return of -3 leaves the outer Try at once: remaining messages
                                ' are skipped and no delete command is sent, though the port is
                                ' still closed below. A return of -2 also stores the raw SMS
                                ' through ZapisChybnyVstupZapisuSMSDoDB.
                                If iRet = -3 Then
                                    Exit Try
                                ElseIf iRet = -2 Then
                                    ZapisChybnyVstupZapisuSMSDoDB(smsOrig)
                                End If

                                zaznam = Nothing
                            Else
                                bNacitane = False
                                errTxt = "Nenájdené telefónne číslo"
                            End If
                        End If

                        If Not bNacitane Then
                            ' Rejected messages go to the invalid-SMS backup with the reason
                            ' appended after a "|".
                            ZapisDoBackupNeplatnaSMS(smsOrig & "|" & errTxt)
                        End If
                    Next

                    ' With delete flag 3 the modem removes read, sent and unsent stored messages
                    ' but keeps unread ones. The messages just listed, now read, are cleared,
                    ' while any that arrived meanwhile wait for the next run.
                    command = "AT+CMGD=1,3"
                    If Not clsSMS.DeleteMsg(objPort, CStr(command)) Then
                        ZapisLogFile("SMSerr(delete) " + "Prečítané SMS sa nepodarilo odstrániť.", False, EventLogEntryType.Error, "")
                    End If
                End If
            End If
        Catch ex As Exception
            ZapisLogFile("SMSerr(down) " + ex.Message, False, EventLogEntryType.Error, "")
        End Try
        ' Closing sits in its own Try after the main block, so the port is released after Exit Try
        ' or an exception as well.
        Try
            clsSMS.ClosePort(objPort)
        Catch ex As Exception
            ZapisLogFile("SMSerr(closeport) " + ex.Message, False, EventLogEntryType.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to ErrorSMSDB.txt in the application base directory, creating the file if
    ''' needed. Write errors are only logged.
    ''' </summary>
    Private Function ZapisChybnyVstupZapisuSMSDoDB(ByVal text As String) As Boolean
        Dim objWrite As TextWriter
        Try
            objWrite = File.AppendText(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ErrorSMSDB.txt")

            objWrite.WriteLine(text)
        Catch ex As Exception
            ZapisLogFile("#err(edsms)# " + ex.Message, False, EventLogEntryType.Error, "")
        Finally
            If objWrite IsNot Nothing Then
                objWrite.Close()
            End If
        End Try
    End Function


#Region "Spracovanie PlanCD Pokrač"

    ''' <summary>
    ''' These handlers pass progress and errors from the CalriTro processors on to the service log.
    ''' </summary>
    Private Sub mPokracCD_OnAfterStart(ByVal pocetZam As Integer) Handles mPokracCD.OnAfterStart
        ZapisLogFile("Počet zamestnancov: " & CStr(pocetZam), False, EventLogEntryType.Error, "")
    End Sub

    ''' <summary>
    ''' Per-employee progress from this processor is received, but nothing is logged for it.
    ''' </summary>
    Private Sub mPokracCD_SpracovanyZam(ByRef i As Integer) Handles mPokracCD.SpracovanyZam
    End Sub

    Private Sub mPokracCD_OnAfterEnd() Handles mPokracCD.OnAfterEnd
        ZapisLogFile("Koniec CD", False, EventLogEntryType.Error, "")
    End Sub

    Private Sub mPokracCD_OnMessageException(ByVal excp As CalriTro.CDSException) Handles mPokracCD.OnMessageException
        ZapisLogFile("Err: " & excp.Message + " (" + excp.InfoText + ")", False, EventLogEntryType.Error, "")
    End Sub

    Private Sub mPokracCD_Log(ByRef s As String) Handles mPokracCD.Log
        ZapisLogFile(s, False, EventLogEntryType.Error, "")
    End Sub

#End Region

#Region "Spracovanie PlanCD Bilancovanie"

    Private Sub mSpracBilanc_OnMessageException(ByVal excp As CalriTro.CDSException) Handles mSpracBilanc.OnMessageException
        ZapisLogFile("Err: " & excp.Message + " (" + excp.InfoText + ")", False, EventLogEntryType.Error, "")
    End Sub

    Private Sub mSpracBilanc_Log(ByRef s As String) Handles mSpracBilanc.Log
        ZapisLogFile(s, False, EventLogEntryType.Error, "")
    End Sub

    ''' <summary>
    ''' Per-employee progress from the balance run is likewise ignored.
    ''' </summary>
    Private Sub mSpracBilanc_SpracovanyZam(ByRef PriezMeno As String) Handles mSpracBilanc.SpracovanyZam
    End Sub

#End Region

#Region "Spracovanie PlanCD Prítomnosť"

    Private Sub mSpracPrit_OnMessageException(ByVal excp As CalriTro.CDSException) Handles mSpracPrit.OnMessageException
        ZapisLogFile("Err: " & excp.Message + " (" + excp.InfoText + ")", False, EventLogEntryType.Error, "")
    End Sub

    Private Sub mSpracPrit_Log(ByRef s As String) Handles mSpracPrit.Log
        ZapisLogFile(s, False, EventLogEntryType.Error, "")
    End Sub
#End Region



    ''' <summary>
    ''' Builds p characters drawn from uppercase letters and digits. For example, 4 gives something
    ''' like "K3ZQ", and p of zero or less yields an empty string. The result serves as a suffix
    ''' that keeps snapshot names for the database apart.
    ''' </summary>
    Private Function GenerateString(ByVal p As Integer) As String
        Dim Base As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim r As New Random
        Dim newString As New StringBuilder

        Try
            For i As Integer = 1 To p
                Dim rr As Integer
                rr = r.Next(0, Base.Length)
                newString.Append(Base.Substring(rr, 1))
            Next
        Catch ex As Exception
            newString.Append("ERR1")
        End Try
        Return newString.ToString()
    End Function

    ''' <summary>
    ''' Looks for a camera snapshot taken within 120 seconds of cas, using one of three file-name
    ''' layouts chosen by CamIPtype. On a hit it returns the full path and sets suborPreDB to a new
    ''' short name for storage.
    ''' </summary>
    Private Function NajdiIPcamFotoDAHUA(ByVal StartDir As String, ByVal cas As DateTime, ByVal datum As DateTime, ByRef suborPreDB As String, ByVal param2 As String) As String
        Dim x As Integer
        Dim dt As DateTime

        If gParamXMLConfig.CamIPtype = 1 Then
            ' Probes offsets from 0 to 120 seconds, the later time first, then the earlier one.
            ' The closest snapshot wins, and ties favour the later one. For cas 08:15:30 and x=2
            ' it checks 08:15:32, then 08:15:28.
            For x = 0 To 120
                dt = DateAdd(DateInterval.Second, x, cas)
                ' Type 1 layout is StartDir, then jpg\HH\mm\ss[A][0@0][0].jpg, for example
                ' jpg\08\15\32[A][0@0][0].jpg. StartDir must already end with a separator.
                Dim adr As String = StartDir & "jpg\" & Format(dt, "HH") & "\" & Format(dt, "mm") + "\" & Format(dt, "ss") & "[A][0@0][0].jpg"
                ' Every probe is written to the camera log only when CamIPlogNP is "0", but hits
                ' are always logged.
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    ' suborPreDB gets the HHmmss of the found file plus a random four-character
                    ' suffix, while the return value is the full source path.
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok+ " & adr, False)
                    Return adr
                End If
                dt = DateAdd(DateInterval.Second, x * -1, cas)
                adr = StartDir & "jpg\" & Format(dt, "HH") & "\" & Format(dt, "mm") + "\" & Format(dt, "ss") & "[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok- " & adr, False)
                    Return adr
                End If
            Next
        ElseIf gParamXMLConfig.CamIPtype = 4 Then
            For x = 0 To 120
                dt = DateAdd(DateInterval.Second, x, cas)
                ' Type 4 layout is 001_, the date from datum, the time from dt, then param2, as
                ' 001_yyyyMMddHHmmss_param2_[A][0@0][0].jpg.
                Dim adr As String = StartDir & "001_" & Format(datum, "yyyyMMdd") & Format(dt, "HHmmss") & "_" & param2 & "_[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok+ " & adr, False)
                    Return adr
                End If
                dt = DateAdd(DateInterval.Second, x * -1, cas)
                adr = StartDir & "001_" & Format(datum, "yyyyMMdd") & Format(dt, "HHmmss") & "_" & param2 & "_[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok- " & adr, False)
                    Return adr
                End If
            Next
        ElseIf gParamXMLConfig.CamIPtype = 5 Then
            For x = 0 To 120
                Dim cas0 As String
                dt = DateAdd(DateInterval.Second, x, cas)
                ' Type 5 uses the same date and time stamp followed directly by [A][0@0][0].jpg,
                ' with no prefix and no param2.
                cas0 = Format(datum, "yyyyMMdd") & Format(dt, "HHmmss")
                Dim adr As String = StartDir & cas0 & "[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok+ " & adr, False)
                    Return adr
                End If
                dt = DateAdd(DateInterval.Second, x * -1, cas)
                cas0 = Format(datum, "yyyyMMdd") & Format(dt, "HHmmss")
                adr = StartDir & cas0 & "[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then ZapisDoCamIPProtokolSuboru(" - ?: " & adr, False)
                If File.Exists(adr) Then
                    suborPreDB = Format(dt, "HH") & Format(dt, "mm") & Format(dt, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru(" -   ok- " & adr, False)
                    Return adr
                End If
            Next
        End If
        ' Returns an empty string when no file exists within the window or the type is not 1, 4 or
        ' 5. suborPreDB is then left as passed in.
        Return ""
    End Function


End Class
