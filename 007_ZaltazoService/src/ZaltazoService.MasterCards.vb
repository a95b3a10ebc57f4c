' Builds the cards.dat access list for a reader of the eMaster terminal type, and runs the
' timer-driven upload and missing-day fill jobs. VytvorSuborMasterCARDS writes the header rows and
' then one line per card row that passes the reader filter. Each card line comes from
' VytvorRiadokMasterPreCards, which reads the employee, predefined-band, individual-zone and
' timezone tables that are preloaded when VerziaDB_PS is "1". Every card line has the same shape:
' the card number padded to CardNum, fixed fields joined by MDZ separators, and a 64-character
' zone block holding 32 codes in even positions. VykonajCinnost2Casovac consumes the
' mVykonajUpload and mVykonajCD request flags under the mCinnost2Casovac guard, then calls the
' upload and DoplnenieCD2X.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.ServiceProcess

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Returns True when the file was written without an exception and False otherwise. NazovSuboru
    ''' is set before writing starts, so the caller gets the path even when a later step fails. With
    ''' an empty IDSnimac every card row is written; otherwise a card is written only if its
    ''' employee row lists this reader.
    ''' </summary>
    Private Function VytvorSuborMasterCARDS(ByVal IDSnimac As String _
                             , ByVal TableZam As DataTable _
                             , ByVal TablePlatKarta As DataTable _
                             , ByRef NazovSuboru As String _
                             , ByVal DBConnPRI As SqlClient.SqlConnection) As Boolean
        Dim FW As StreamWriter = Nothing
        Dim vys As Boolean = False
        Dim Err_No As Boolean = False
        Dim Err_Desc As String = ""
        Dim DR As DataRow
        Dim sTmp As String = ""
        Dim CountUsers As Integer
        Dim ZamPreddefTable, ZamIndTable, TimeZoneTable, PreddefPasmaTable As DataTable
        Try

            Dim UserZonesFound As Boolean
            Dim ArrZones() As DataRow

            Dim DB1 As String
            ' With any other VerziaDB_PS value the four tables stay Nothing. They are passed on
            ' anyway, because VytvorRiadokMasterPreCards reads them only in its version "1"
            ' branch.
            If Module1.gParamXMLConfig.VerziaDB_PS = "1" Then
                'pre verziu 1
                DB1 = "select * from psTimezone"
                Call DBRead2Datatable(DBConnPRI, DB1, TimeZoneTable)
                DB1 = "select * from psPreddefPasma"
                Call DBRead2Datatable(DBConnPRI, DB1, PreddefPasmaTable)
                DB1 = "select * from psZamPreddef"
                Call DBRead2Datatable(DBConnPRI, DB1, ZamPreddefTable)
                DB1 = "select * from psZamInd"
                Call DBRead2Datatable(DBConnPRI, DB1, ZamIndTable)
            End If
            CountUsers = 0

            NazovSuboru = VratDirFile(eTypTerminalu.eMaster, "cards.dat", IDSnimac, "", "", "")
            ' StreamWriter(path) creates or overwrites the file, so each call replaces the
            ' previous card list for this reader.
            FW = New StreamWriter(NazovSuboru)

            sTmp = VytvorRiadokMasterPreCardsHlav(1)
            FW.WriteLine(sTmp)
            sTmp = VytvorRiadokMasterPreCardsHlav(2)
            FW.WriteLine(sTmp)
            ' Header row 3 is an empty string, so the file gets a blank third line before the
            ' first card.
            sTmp = VytvorRiadokMasterPreCardsHlav(3)
            FW.WriteLine(sTmp)

            If TablePlatKarta IsNot Nothing Then
                For Each DR In TablePlatKarta.Rows
                    'cyklus cez vsetky dohodnute priradenia

                    If IDSnimac = "" Then

                        UserZonesFound = True  'netreba filtrovat
                    Else
                        UserZonesFound = False
                        ' Looks up the employee holding this card. If no employee row matches,
                        ' UserZonesFound stays False and the card is skipped for a named reader.
                        ArrZones = TableZam.Select("CisloKartyZam ='" & Trim(DR("TCisloKart") & "'"))

                        If ArrZones.Length > 0 Then

                            Dim Carr() As String
                            Dim Carr2() As String
                            ' Only the first matching employee is used. The part of zaradenie
                            ' before the first "|" is a comma-separated list of reader IDs, and an
                            ' empty list allows the card on every reader. Example: zaradenie "3,
                            ' 7|x" with IDSnimac "7" splits into "3" and " 7"; the trimmed second
                            ' entry matches, so the card is included.
                            Carr2 = Split(ArrZones(0)("zaradenie") & "", "|")
                            If Carr2(0) = "" Then
                                UserZonesFound = True
                            Else
                                Carr = Split(Carr2(0), ",")

                                If Carr.Length > 0 Then
                                    Dim I1 As Integer
                                    For I1 = 0 To Carr.Length - 1
                                        If Trim(Carr(I1)) = IDSnimac Then
                                            UserZonesFound = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    If UserZonesFound Then
                        sTmp = VytvorRiadokMasterPreCards(DR, IDSnimac, TableZam, ZamPreddefTable, ZamIndTable, TimeZoneTable, PreddefPasmaTable)
                        ' An empty line from the builder means the card lacks matching settings or
                        ' valid zones, so it is neither written nor counted.
                        If sTmp <> "" Then
                            FW.WriteLine(sTmp)
                            CountUsers = CountUsers + 1
                        End If
                    End If

                Next
            End If

            ' Logs the name returned by VratSuborCesty together with the number of card lines
            ' written; header rows are not counted.
            ZapisLogFile(VratSuborCesty(NazovSuboru) & " - " & CountUsers, False, EventLogEntryType.Error, "")

        Catch ex As Exception
            sTmp = "Chyba pri zápise údajov zo súboru." & Chr(13) & Chr(10) & "[" + ex.Message + "]"
            Err_Desc = ex.Message
            Err_No = True
        Finally
            ' The writer is closed on success and on failure alike, so the handle is released;
            ' after an exception a partly written file remains.
            If FW IsNot Nothing Then
                FW.Close()
            End If
            TableZam = Nothing
        End Try

        ' The failure is logged only after Finally has run, so the file is already closed when the
        ' error is recorded.
        If Err_No Then
            ZapisLogFile("#err(wrm)# " & Err_Desc, False, EventLogEntryType.Error, "")
            vys = False
        Else
            vys = True
        End If

        Return vys

    End Function


    ''' <summary>
    ''' Builds a card line from fixed values: type 1, all 32 zone groups set to "1", and fixed PIN
    ''' and expiry fields. It uses the same field order and separators as
    ''' VytvorRiadokMasterPreCards.
    ''' </summary>
    Private Function VytvorRiadokMasterPreCardsPovodne(ByVal dr As DataRow) As String
        'z DataRow vypocita retazec vhodny pre zapis
        Dim vys As String = ""

        ' The padding is CardNum characters long: spaces when a row is given, zeros when it is
        ' Nothing, so a missing row yields an all-zero card number.
        For a = 1 To gParamXMLConfig.CardNum
            If Not dr Is Nothing Then
                vys = vys & " "
            Else
                vys = vys & "0"
            End If

        Next

        If Not dr Is Nothing Then
            ' Appending the padding and cutting to CardNum left-aligns the number. Example:
            ' CardNum 8 and card "1234" give "1234    ", while a number longer than CardNum is cut
            ' to CardNum characters.
            vys = Mid(dr("TCisloKart") & vys, 1, gParamXMLConfig.CardNum)
        End If

        Dim s1, s2, s3, s4, s5, s6, zoon As String

        s1 = "1"
        s2 = "0"
        s3 = "0"
        s4 = "0000"
        s5 = "31/12/20"
        s6 = "23:59"
        zoon = VytvorTime_Zone_Group("1")

        vys = vys & MDZ(11) & s1 & MDZ(9) & s2 & MDZ(8) & s3 & MDZ(3) & zoon & MDZ(2) & s4 & MDZ(8) & s5 & MDZ(2) & s6

        Return vys
    End Function

    ''' <summary>
    ''' Returns the complete card line, or "" when the card must not be written. In version "1" the
    ''' card needs exactly one employee row for the padded number and exactly one predefined-setting
    ''' row for that employee's OsCislo; otherwise it is dropped. Other versions accept every card
    ''' and set all zone groups to "1".
    ''' </summary>
    Private Function VytvorRiadokMasterPreCards(ByVal dr As DataRow _
                                             , ByVal IDSnimac As String _
                                             , ByVal tZam As DataTable _
                                             , ByVal tZamPreddef As DataTable _
                                             , ByVal tZamInd As DataTable _
                                             , ByVal tTimezone As DataTable _
                                             , ByVal tPreddefPasma As DataTable _
                                             ) As String
        'z DataRow vypocita retazec vhodny pre zapis
        Dim vys As String = ""

        For a = 1 To gParamXMLConfig.CardNum
            If Not dr Is Nothing Then
                vys = vys & " "
            Else
                vys = vys & "0"
            End If

        Next

        If Not dr Is Nothing Then
            vys = Mid(dr("TCisloKart") & vys, 1, gParamXMLConfig.CardNum)
        End If

        Dim type, predef, sutaz, time, pin, expdat, exptime As String
        Dim RetVal As String
        Dim CardValid, TimazonesExist As Boolean

        type = "1"
        predef = "0"
        sutaz = "0"
        pin = "9857"
        expdat = "31/12/50"
        exptime = "23:59"

        CardValid = False

        If gParamXMLConfig.VerziaDB_PS = "1" Then
            Dim Zamestnanec As DataRow()

            ' The lookup compares CisloKartyZam with the padded number vys, not with the raw
            ' TCisloKart value.
            Zamestnanec = tZam.Select("CisloKartyZam='" & vys & "'")
            If Zamestnanec.Length = 1 Then

                'preddefinovane nastavenie zamestnanca
                Zamestnanec = tZamPreddef.Select("OsCislo='" & Zamestnanec(0)("OsCislo") & "'")
                If Zamestnanec.Length = 1 Then

                    Dim IDDEF As Integer
                    Dim I1 As Integer = 1

                    CardValid = True
                    TimazonesExist = False
                    IDDEF = CInt(Zamestnanec(0)("IDDEF"))

                    ' IDDEF -1 marks an individual setting. The zone block is the TZ column of the
                    ' single tZamInd row for this reader and employee, with a space appended. If
                    ' there is not exactly one such row, a block of 32 "0" codes is used and the
                    ' card still counts as valid.
                    If IDDEF = -1 Then
                        'uzivatelsky casovy interval
                        Zamestnanec = tZamInd.Select("IDMaster='" & IDSnimac & "' AND OsCislo='" & Zamestnanec(0)("OsCislo") & "'")
                        If Zamestnanec.Length = 1 Then
                            time = Zamestnanec(0)("TZ") & " "
                        Else
                            time = VytvorTime_Zone_Group("0")
                        End If
                    Else
                        Dim Row As DataRow()
                        Dim I2 As Integer
                        Dim Casovy_Interval_bin As String

                        'nacitame vektor casovych zon podla preddefinovanej pasmovky
                        For I2 = 0 To 63

                            ' Each of the 64 positions starts as "0" and keeps it unless the band
                            ' and timezone lookups below both succeed.
                            Casovy_Interval_bin = "0"

                            ' Integer and floating division agree only for even I2, so codes go
                            ' into positions 0, 2, …, 62 and spaces into the odd positions. This
                            ' gives the same shape as VytvorTime_Zone_Group.
                            If I2 \ 2 = I2 / 2 Then
                                ' I1 counts the even positions as access numbers 1 to 32, padded
                                ' to two digits: position 0 looks up Access "01" and position 62
                                ' looks up Access "32".
                                Row = tPreddefPasma.Select("IDMaster='" & IDSnimac & "' AND Access='" & Right("0" & I1, 2) & "' AND IDDEF=" & IDDEF)

                                If Row.Length = 1 Then
                                    'nasli sme preddefinovaný interval
                                    Dim PCZZona As String = Row(0)("IDTZ")
                                    ' The band row supplies an IDTZ, and the timezone row for that
                                    ' IDTZ supplies PCZona. A missing or duplicated row at either
                                    ' step leaves "0" for that position.
                                    Row = tTimezone.Select("IDTZ=" & PCZZona)
                                    If Row.Length = 1 Then
                                        Casovy_Interval_bin = Row(0)("PCZona")
                                        If Casovy_Interval_bin <> "0" Then
                                            TimazonesExist = True
                                        End If
                                    End If
                                End If

                                time = time & Casovy_Interval_bin

                                I1 = I1 + 1
                            Else
                                time = time & " "
                            End If

                        Next

                        ' A predefined setting whose 32 codes are all "0" grants no access, so the
                        ' card is marked invalid and left out of the file.
                        If Not TimazonesExist Then
                            CardValid = False
                        End If
                    End If

                End If

            End If

        Else
            CardValid = True
            time = VytvorTime_Zone_Group("1")
        End If

        If CardValid Then
            ' Fields are joined in the order of the header columns: card number, type, code
            ' requirement, capture, the zone groups, PIN, expiry date and expiry time.
            RetVal = vys & MDZ(11) & type & MDZ(9) & predef & MDZ(8) & sutaz & MDZ(3) & time & MDZ(2) & pin & MDZ(8) & expdat & MDZ(2) & exptime
        Else
            RetVal = ""
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Returns 64 characters, with p at each even index and a space at each odd one. For example, p
    ''' "1" gives "1 1 1 … 1 " containing 32 copies of p.
    ''' </summary>
    Private Function VytvorTime_Zone_Group(Optional ByVal p As String = "1") As String
        Dim vys As String = ""
        Dim a As Integer
        For a = 0 To 63
            If a \ 2 = a / 2 Then
                vys = vys & p
            Else
                vys = vys & " "
            End If
        Next
        Return vys
    End Function

    ''' <summary>
    ''' Rows 1 and 2 return the header text; row 3 and any other number return "".
    ''' </summary>
    Private Function VytvorRiadokMasterPreCardsHlav(ByVal Riadok As Integer) As String
        Dim vys As String
        Select Case Riadok
            Case 1
                vys = "#Card_Number  Type      Code_Req  Cap-  Time_Zone_Group_numbers(32)                                       PIN/Count   Expire    Expire"
            Case 2
                vys = "#BCD-7        0d/1r/2c    0no/1   ture  1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2   BCD4/Bin    Date      Time"

            Case 3
                vys = ""
            Case Else
                vys = ""
        End Select

        Return vys
    End Function

    ''' <summary>
    ''' Parses "H:M" text into Hod and Min, returning True only when both parts are numeric and
    ''' within 0–23 and 0–59. Parts after a second ":" are ignored, so "12:30:45" passes with 12 and
    ''' 30. Hod is written before the minutes are checked, so a bad minute can still change Hod, but
    ''' Min changes only on success.
    ''' </summary>
    Public Shared Function KontrolaCasu(ByVal ret As String, ByRef Hod As Integer, ByRef Min As Integer) As Boolean
        Dim vys As Boolean

        ret = Trim(ret)

        Dim Casti() As String
        Casti = Split(ret, ":")
        If Casti.Length > 1 Then
            Dim sHod As String
            Dim sMin As String

            sHod = Trim(Casti(0))

            If Not IsNumeric(sHod) Then
                vys = False
            Else
                Dim nHod As Integer
                nHod = CType(sHod, Integer)
                If nHod >= 0 And nHod <= 23 Then
                    Hod = nHod
                Else
                    vys = False
                    ' Exit Function returns the function's implicit result, which is False because
                    ' it was never assigned.
                    Exit Function
                End If

                sMin = Trim(Casti(1))
                If Not IsNumeric(sMin) Then
                    vys = False
                Else
                    Dim nMin As Integer
                    nMin = CType(sMin, Integer)
                    If nMin >= 0 And nMin <= 59 Then
                        Min = nMin
                    Else
                        vys = False
                        Exit Function
                    End If

                    vys = True
                End If
            End If

        Else
            vys = False

        End If


        Return vys


    End Function

    Private Sub VykonajCinnost2Casovac()
        Dim DBConnP As SqlClient.SqlConnection
        Dim DBConnS As SqlClient.SqlConnection

        ' The flag stops a later timer tick from starting while a pass is still running. It is set
        ' only when there is work to do and cleared after both jobs.
        If mCinnost2Casovac = True Then 'cinnost uz prebieha
            Exit Sub
        End If

        If (mVykonajUpload = True) Or (mVykonajCD = True) Then
            mCinnost2Casovac = True 'aby nedoslo k opetovnemu spusteniu

            ' An exception of the upload or the fill is logged here, so the flag below is cleared
            ' and the timer pass goes on.
            Try
            If mVykonajUpload = True Then
                'mame vykonat upload
                mVykonajUpload = False
                ZapisLogFile("Period upload begin", True, EventLogEntryType.Error, "")

                Dim ErrConn As Boolean = False
                Dim DescErrConn As String = ""
                ' With NoTransDB "1" no connection is opened here, ErrConn stays False, and the
                ' upload is still called with DBConnP and DBConnS as they are.
                If Not gParamXMLConfig.NoTransDB = "1" Then

                    ' A failure to open either connection skips the upload, but both connections
                    ' are still passed to DBConnectionCLOSE afterwards.
                    If Not DBConnectionOPEN(DBConnP, eTypConn.PRIMARY, DescErrConn) Then
                        ErrConn = True
                    End If

                    If Not DBConnectionOPEN(DBConnS, eTypConn.SECONDARY, DescErrConn) Then
                        ErrConn = True
                    End If

                End If

                If Not ErrConn Then
                    PrenosUdajovUpload(True, DBConnP, DBConnS, False, 0, 0)
                End If

                DBConnectionCLOSE(DBConnP)
                DBConnectionCLOSE(DBConnS)

                ZapisLogFile("Period upload end", True, EventLogEntryType.Error, "")

            End If

            If mVykonajCD = True Then
                'mame doplnit chybajuce dni
                mVykonajCD = False
                ZapisLogFile("CD", True, EventLogEntryType.Error, "")

                Call DoplnenieCD2X()

            End If
            Catch exc As Exception
                ZapisLogFile("#err(c2c)# " & exc.Message, False, EventLogEntryType.Error, "")
            End Try

            mCinnost2Casovac = False
        End If

    End Sub

    ''' <summary>
    ''' Runs the program at SvydoPath with /CD /NOLOGINWINDOW against the primary database, and runs
    ''' it again against the secondary database when ContCDSecDB is "1". Each run is waited for and
    ''' followed by a one-second pause. Nothing runs if the program file is absent. The primary run
    ''' is hidden with redirected output; the secondary run uses shell execute in a normal window.
    ''' </summary>
    Private Function DoplnenieCD1X() As Boolean
        Dim ret As Boolean
        Dim cmdSvydo As Process
        Dim rozhranie As String
        Dim pomocStr As String
        Dim vystup As String

        If System.IO.File.Exists(gParamXMLConfig.SvydoPath) Then

            rozhranie = " /CD /NOLOGINWINDOW"

            If gParamXMLConfig.ContCDSecDB = "1" Then
                ' The /s and /d arguments are added only when ContCDSecDB is "1"; otherwise
                ' pomocStr stays Nothing and the primary run gets only the /CD switches.
                pomocStr = " /s" & gParamXMLConfig.Server & " /d" & gParamXMLConfig.Database
            End If


            Try

                cmdSvydo = New Process()
                With cmdSvydo
                    .StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(gParamXMLConfig.SvydoPath)
                    .StartInfo.FileName = gParamXMLConfig.SvydoPath
                    .StartInfo.Arguments = rozhranie & pomocStr
                    .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    .StartInfo.ErrorDialog = False
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardError = True
                    .StartInfo.RedirectStandardOutput = True

                    .Start()
                    ' Standard output is read in the background while standard error is read to
                    ' its end, so a full pipe cannot stop the program.
                    Dim citanieVystupu As Tasks.Task(Of String) = .StandardOutput.ReadToEndAsync
                    vystup = .StandardError.ReadToEnd
                    .WaitForExit()

                    vystup = citanieVystupu.Result
                    .WaitForExit()

                    .Close()

                    System.Threading.Thread.Sleep(1 * 1000)

                End With

            Catch ex As Exception
                'chyba
                vystup = ex.Message
                ' A failure of the primary run is logged and the method exits, so the secondary
                ' run is not attempted.
                ZapisLogFile("#err(cdp)# " & vystup, False, EventLogEntryType.Error, "")
                ret = False
                Exit Function

            End Try

            ZapisLogFile("CD PRI", True, EventLogEntryType.Error, "")

            If gParamXMLConfig.ContCDSecDB = "1" Then

                pomocStr = " /s" & gParamXMLConfig.ServerSEC & " /d" & gParamXMLConfig.DatabaseSEC
                Try

                    cmdSvydo = New Process()
                    With cmdSvydo
                        .StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(gParamXMLConfig.SvydoPath)
                        .StartInfo.FileName = gParamXMLConfig.SvydoPath
                        .StartInfo.Arguments = rozhranie & pomocStr
                        .StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        .StartInfo.ErrorDialog = False
                        .StartInfo.UseShellExecute = True
                        .Start()
                        .WaitForExit()

                        .Close()

                        System.Threading.Thread.Sleep(1 * 1000)

                    End With

                Catch ex As Exception
                    vystup = ex.Message
                    ZapisLogFile("#err(cds)# " & vystup, False, EventLogEntryType.Error, "")

                    ret = False
                    Exit Function

                End Try

                ZapisLogFile("CD SEC", True, EventLogEntryType.Error, "")

            End If

        End If

        Return ret

    End Function


    ''' <summary>
    ''' Opens a database connection through CGlobalLibrary with the configured credentials, loads
    ''' its settings, and runs PokracovanieCD in automatic mode over a computed day range. If the
    ''' connection or the settings load fails, no days are filled.
    ''' </summary>
    Private Sub DoplnenieCD2X()
        Dim gloLib As CalriTro.CGlobalLibrary = New CalriTro.CGlobalLibrary
        Dim strConnectionString As String = ""

        If gloLib.OpenDBConnection2(strConnectionString, "20060511", gParamXMLConfig.User, gParamXMLConfig.Pwd, gParamXMLConfig.Server, gParamXMLConfig.Database, gParamXMLConfig.WinAut) = False Then
            ' Password or Pwd values in the connection string are replaced with *** before
            ' logging, so the credentials do not appear in the log text.
            ZapisLogFile("OpenDB " & System.Text.RegularExpressions.Regex.Replace(strConnectionString & "", "(Password|Pwd)\s*=\s*[^;]*", "$1=***", System.Text.RegularExpressions.RegexOptions.IgnoreCase), False, EventLogEntryType.Error, "")
            Exit Sub
        End If

        If gloLib.NacitajDBNastavenia Then

            mPokracCD = New CalriTro.PokracovanieCD()

            mPokracCD.AutomatickeDoplnenie = True
            mPokracCD.GlobalLibX = gloLib
            mPokracCD.Nastavenia = gloLib.Nastavenia
            mPokracCD.DBConn = gloLib.DBConnection

            Dim s1, s2 As String

            s1 = ""
            s2 = ""
            mPokracCD.VratLastPokr(s2)


            ' Date.MinValue means there was no earlier automatic run. After an earlier run the
            ' range starts the day after LastAutCD; without one it covers a single day. Any
            ' AutCDPredch other than "0" ends the range yesterday instead of today. Example: if
            ' the last run was three days ago and AutCDPredch is "1", the range runs from two days
            ' ago to yesterday.
            If gloLib.Nastavenia.LastAutCD > Date.MinValue Then
                If gloLib.Nastavenia.AutCDPredch = "0" Then
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, 1, gloLib.Nastavenia.LastAutCD)
                    mPokracCD.DatumDo = Date.Today
                Else
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, 1, gloLib.Nastavenia.LastAutCD)
                    mPokracCD.DatumDo = DateAdd(DateInterval.Day, -1, Date.Today)
                End If
            Else
                If gloLib.Nastavenia.AutCDPredch = "0" Then
                    mPokracCD.DatumOd = Date.Today
                    mPokracCD.DatumDo = Date.Today
                Else
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, -1, Date.Today)
                    mPokracCD.DatumDo = DateAdd(DateInterval.Day, -1, Date.Today)

                End If
            End If

            ' The range is logged before the fill starts, so the log shows it even if
            ' DoplnPokracovanie fails.
            ZapisLogFile("Pre interval: " & mPokracCD.DatumOd.ToString & " - " & mPokracCD.DatumDo.ToString, False, EventLogEntryType.Error, "")

            Call mPokracCD.DoplnPokracovanie(s1)

        End If


    End Sub

End Class
