' Runs jobs that other code requests by setting flags, each time the download timer's work is
' triggered: sending food orders from an export plan, a periodic upload between the primary and
' secondary databases, a CD fill, two imports, a Masman interval load, an employee import, a
' shutdown, and mailing the daily interruption backup files. VykonajCinnost2Casovac moves itself
' onto the form's thread and pauses timerDownload. It uses mCinnost2Casovac to block re-entry,
' then works through the flags in a fixed order. StrSysPosliMailObjed builds a grouped order query
' from a type string and writes a CSV attachment. It mails that file with an HTML body built by
' DataTableToHTMLTable from GetStyle, GetHeader and GetBody. PrenosObrazZaznamov2 parses camera
' photo file names into records, stores them through ZapisDoDBFoto, and moves each file into a
' dated archive folder or an error folder.
Imports System.Net.Mail
Imports System.IO
Imports System.IO.File
Imports System.Net.Dns
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Data.SqlClient
Imports WinSCP
Imports System.ServiceProcess


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Meltavan"
#Region "Deklaracia tlacidiel"
#End Region

#Region "BUNKA "

#End Region

    ''' <summary>
    ''' Returns at once when mCinnost2Casovac is already True or when no job flag is set. Each flag
    ''' is reset before its job runs, so a job runs again only when something sets its flag anew.
    ''' </summary>
    Private Sub VykonajCinnost2Casovac()
        ' Timer 2 "timerDownload"

        Dim OldEnabled As Boolean

        If mCinnost2Casovac = False Then
            ' A non-empty mVykonajStrSysMailObjed also counts as a request, because it holds the
            ' CAS time of the export-plan row that is due.
            If mVykonajUpload = True Or mVykonajCD = True Or mVykonajShutdown = True Or mVykonajMailBackup = True _
            Or mVykonajStrSysMailObjed <> "" Or mVykonajImport1 Or mVykonajImport2 Or mVykonajZhranMasman Or mVykonajNet2ImpZam Then
                ' When called off the form's thread, the method re-runs itself synchronously on
                ' that thread. The flag checks are repeated there, because this path has not set
                ' mCinnost2Casovac.
                If Me.InvokeRequired Then
                    Me.Invoke(New MethodInvoker(AddressOf VykonajCinnost2Casovac))
                Else
                    ' Stopping the timer keeps ticks from overlapping the work. OldEnabled records
                    ' its state so it is restarted only if it was running on entry.
                    OldEnabled = False
                    If timerDownload.Enabled = True Then
                        OldEnabled = True
                        timerDownload.Stop()
                    End If
                    ' Any call that arrives while this is True returns at the first check.
                    mCinnost2Casovac = True

                    ' Vysielanie objednavok.
                    If mVykonajStrSysMailObjed <> "" Then
                        ' Only the first plan row whose CAS equals the flag is sent, and its
                        ' DATUMODOS is set to today. If no row matches, the flag stays set and the
                        ' search repeats on the next call.
                        For Each drCP As DataRow In gParamXMLConfig.StrExportPlanTable.Rows
                            If drCP("CAS") = mVykonajStrSysMailObjed Then
                                StrSysPosliMailObjed(drCP("TYP"))
                                drCP("DATUMODOS") = Date.Today
                                mVykonajStrSysMailObjed = ""
                                Exit For
                            End If
                        Next
                    End If

                    ' An exception of the upload or the fill is logged here, so the flag is cleared
                    ' and the timer restarted below.
                    Try
                    ' UPLOAD
                    If mVykonajUpload = True Then
                        mVykonajUpload = False
                        ZapisDoProtokolSuboru("Period upload", "", False)
                        ' The connections are opened and the upload runs only when this check
                        ' returns True.
                        If DetectZaltazoServiceOznam() = True Then
                            Dim chybaConn As Boolean
                            chybaConn = False
                            Dim DBConnPRI, DBConnSEC As SqlConnection
                            Dim tPocetZmien, tStav As Integer
                            ' A failed primary connection also resets the other timers and the
                            ' buttons. A failed secondary connection only marks the error. The
                            ' transfer needs both connections open.
                            If DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, False, False, "") = False Then
                                InicializaciaTimerIne()
                                StandardnePristupneTlacidla()
                                chybaConn = True
                            End If
                            If DBConnectionOPEN(Me, DBConnSEC, eTypConn.SECONDARY, False, False, "") = False Then
                                chybaConn = True
                            End If
                            If chybaConn = False Then
                                ' tPocetZmien and tStav are filled by the transfer but not used
                                ' further here.
                                PrenosUdajovUpload(False, True, DBConnPRI, DBConnSEC, False, tPocetZmien, tStav)
                            Else
                                ' The error form appears only when ErrContDown is "1". Otherwise a
                                ' connection failure passes without a message.
                                If gParamXMLConfig.ErrContDown = "1" Then ZobrazFrmChyba("Chyba UPLOAD (CONN)")
                            End If
                            ' Both connections are closed on every path through the upload,
                            ' including after a failed open.
                            DBConnectionCLOSE(DBConnPRI)
                            DBConnectionCLOSE(DBConnSEC)
                        Else
                            ' The running service does the upload; the other jobs run on the next call.
                            mCinnost2Casovac = False
                            If OldEnabled = True Then timerDownload.Start()
                            ' Leaving here skips every later job. Their flags stay set, so they
                            ' run on the next call.
                            Exit Sub
                        End If
                    End If

                    If mVykonajCD = True Then
                        ' Doplnenie CD 
                        mVykonajCD = False
                        ZapisDoProtokolSuboru("CD", "", False)
                        DoplnenieCD1X()
                    End If
                    Catch exc As Exception
                        ' Only the upload and the CD fill are covered by this handler. After
                        ' logging, execution continues with the imports.
                        ZapisDoProtokolSuboru("#err(c2c)# " & exc.Message, "", False)
                    End Try

                    ' The import flags are cleared before their calls, so an import that fails is
                    ' not retried until requested again.
                    If mVykonajImport1 = True Then
                        mVykonajImport1 = False
                        ImportRepSuborov()
                    End If

                    If mVykonajImport2 = True Then
                        mVykonajImport2 = False
                        ImportQuavilorHR()
                    End If

                    If mVykonajZhranMasman = True Then
                        ' MASMAN - zhranie intervalu polozky MSTime za dnesok
                        mVykonajZhranMasman = False
                        ' Loads the interval held in mIntervalZhranMasman for today's date.
                        ZhranieUdajovMasman(mIntervalZhranMasman, Date.Today)
                    End If

                    ' Net2ImportZam clears mVykonajNet2ImpZam itself.
                    If mVykonajNet2ImpZam = True Then Net2ImportZam(False)

                    If mVykonajShutdown = True Then
                        ' Shutdown
                        mVykonajShutdown = False
                        ' Runs before the mail backup in the same pass.
                        Shutdown(False, "PARAM", False)
                    End If

                    If mVykonajMailBackup = True Then
                        ' MAIL BACKUP
                        mVykonajMailBackup = False
                        ' The previous date is read before today's short date string replaces it.
                        ' The new value is saved at the end even when nothing is found or the mail
                        ' fails, so skipped days are not retried.
                        Dim lastBackup As Date = gParamXMLConfig.MailBackupLast
                        gParamXMLConfig.MailBackupLast = Date.Today.ToShortDateString
                        ZapisDoProtokolSuboru("MAIL BACKUP", "", False)

                        Dim alAttach As New ArrayList
                        Dim subor As String
                        Dim nd As Date

                        ' With no earlier backup date, only yesterday's files are looked for. For
                        ' example, on the 10th that means files dated the 9th.
                        If lastBackup = Nothing Then
                            nd = DateAdd(DateInterval.Day, -1, Date.Today)
                            If gParamXMLConfig.TerminalMasterKonf Then
                                subor = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster"
                                subor = subor & FormatRRRRMMDD(nd) & ".txt"
                                If System.IO.File.Exists(subor) Then alAttach.Add(subor)
                            End If
                            If gParamXMLConfig.TerminalTimeproxKonf Then
                                subor = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "Backup"
                                subor = subor & FormatRRRRMMDD(nd) & ".txt"
                                If System.IO.File.Exists(subor) Then alAttach.Add(subor)
                            End If
                        Else
                            ' Otherwise every day from lastBackup up to yesterday is collected.
                            ' With lastBackup on the 7th and today the 10th, the days are the 7th,
                            ' 8th and 9th. When lastBackup is today, nothing is collected. Only
                            ' files that exist are attached: BackupMaster or Backup plus the date
                            ' and .txt, depending on which terminal configurations are on.
                            nd = lastBackup
                            While nd < Date.Today
                                If gParamXMLConfig.TerminalMasterKonf Then
                                    subor = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster"
                                    subor = subor & FormatRRRRMMDD(nd) & ".txt"
                                    If System.IO.File.Exists(subor) Then alAttach.Add(subor)
                                End If
                                If gParamXMLConfig.TerminalTimeproxKonf Then
                                    subor = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "Backup"
                                    subor = subor & FormatRRRRMMDD(nd) & ".txt"
                                    If System.IO.File.Exists(subor) Then alAttach.Add(subor)
                                End If
                                nd = DateAdd(DateInterval.Day, 1, nd)
                            End While
                        End If

                        ' A mail is sent only when at least one file was found. Semicolons in the
                        ' MailBackup list become commas for the recipients.
                        If alAttach.Count > 0 Then
                            If SendMail2(gParamXMLConfig.MailSMTPServer, gParamXMLConfig.MailAccount, Strings.Replace(gParamXMLConfig.MailBackup, ";", ","),
                                   "ZaltaZo - denná záloha prerušení", "", alAttach,
                                "", gParamXMLConfig.MailOver, gParamXMLConfig.MailOverKonto,
                                gParamXMLConfig.MailOverPwd, gParamXMLConfig.MailPort, gParamXMLConfig.MailUseSSL) Then
                                ZapisDoProtokolSuboru("Denná záloha prerušení poslaná na e-mail", "", False)
                            End If
                        End If

                        ' Writes the date to section trans, key MailBackupLast, in gSuborXML, so
                        ' the next run starts from today.
                        Dim oXMLINI As New CXMLINI(gSuborXML)
                        oXMLINI.SaveSetting("trans", "MailBackupLast", gParamXMLConfig.MailBackupLast)
                    End If
                    If OldEnabled = True Then
                        timerDownload.Start()
                    End If
                End If
                ' Reached on both paths. After Invoke returns, this repeats the clear already done
                ' by the inner call.
                mCinnost2Casovac = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' typ is a semicolon-separated list of items in the form code-dayKey. Returns False when the
    ''' primary connection cannot be opened or an exception is logged. The caller does not use the
    ''' result.
    ''' </summary>
    Private Function StrSysPosliMailObjed(ByVal typ As String) As Boolean
        Dim DBConnection As SqlConnection

        Dim objednane As String

        Try
            Dim listok() As String
            Dim datum As Date

            Dim strStr As String = "SELECT DatumObj, osJedalnyListok.KodDruhStrava, osObjed.CisloJedlaJL, osJedalnyListok.PopisJL, Sum(MnozstvoObj) as MnozstvoObjednane " &
                            " FROM osObjed " &
                            " left join osJedalnyListok on (osObjed.DatumObj = osJedalnyListok.DatumJL and osObjed.CisloJedlaJL = osJedalnyListok.CisloJedlaJL ) "

            Dim polozkaObj() As String = Split(typ, ";")
            Dim dilPolozkaObj() As String
            Dim dr, row As DataRow
            Dim v As DataRow()
            Dim dt As DataTable
            Dim tabDate As String
            Dim kodParams As New List(Of String)

            If Not DBConnectionOPEN(Me, DBConnection, eTypConn.PRIMARY, False, False, "") Then
                Return False
            End If

            ' Defaults to "0" and takes HodnotaParam only when exactly one osParam row has
            ' KodParam ObjPondVPiatok.
            tabDate = "0"

            dt = New DataTable
            Dim adapter2 As SqlDataAdapter = New SqlDataAdapter("Select * from osParam", DBConnection)
            adapter2.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            adapter2.Fill(dt)
            v = dt.Select("KodParam='ObjPondVPiatok'")
            If v.Length = 1 Then
                tabDate = v(0)("HodnotaParam") & ""
            End If
            dt = Nothing

            For Each polozka As String In polozkaObj
                ' Items that do not split into exactly two parts on "-" are skipped and add no
                ' condition.
                dilPolozkaObj = Split(polozka, "-")
                If dilPolozkaObj.Length = 2 Then

                    ' Puts OR before this item's condition when earlier conditions exist.
                    If objednane <> "" Then objednane = objednane & " OR "

                    ' AD means today, ND means tomorrow, and any other key means today. For
                    ' example, typ "1-ND;2-AD" on a Friday with the parameter "1" gives conditions
                    ' for Monday and Saturday with code 1, then today with code 2.
                    If dilPolozkaObj(1) = "AD" Then
                        datum = Date.Today
                    Else
                        If dilPolozkaObj(1) = "ND" Then
                            If Date.Today.DayOfWeek = DayOfWeek.Friday AndAlso tabDate = "1" Then
                                datum = DateAdd(DateInterval.Day, 3, Date.Today)
                                ' kodParams.Count is the index of the code about to be added, so
                                ' @kod0, @kod1 and so on match the list positions. Codes are bound
                                ' as parameters, while dates are written into the text through
                                ' MakeSQLDateFormat.
                                objednane = objednane & " (KodDruhStrava=@kod" & kodParams.Count & " AND DatumObj='" & MakeSQLDateFormat(datum) & "') "
                                kodParams.Add(dilPolozkaObj(0))
                                If objednane <> "" Then objednane = objednane & " OR "
                            End If
                            ' Reached for every ND item, so the Friday case adds Monday in
                            ' addition to Saturday, not instead of it.
                            datum = DateAdd(DateInterval.Day, 1, Date.Today)
                        Else
                            datum = Date.Today
                        End If
                    End If

                    objednane = objednane & " (KodDruhStrava=@kod" & kodParams.Count & " AND DatumObj='" & MakeSQLDateFormat(datum) & "') "
                    kodParams.Add(dilPolozkaObj(0))

                End If
            Next
            strStr = strStr & " WHERE " & objednane
            strStr = strStr & " GROUP BY DatumObj, osJedalnyListok.KodDruhStrava, osObjed.CisloJedlaJL, PopisJL " &
                        " ORDER BY DatumObj, osJedalnyListok.KodDruhStrava, osObjed.CisloJedlaJL"

            dt = New DataTable
            Dim adapter As SqlDataAdapter = New SqlDataAdapter(strStr, DBConnection)
            adapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            ' Binds each collected code to its numbered placeholder before the query runs.
            For kodIndex As Integer = 0 To kodParams.Count - 1
                adapter.SelectCommand.Parameters.AddWithValue("@kod" & kodIndex, kodParams(kodIndex))
            Next
            adapter.Fill(dt)

            ' The export folder under the application's startup path is created on first use.
            If Not Directory.Exists(Application.StartupPath & "\ExportStrSys") Then
                Directory.CreateDirectory(Application.StartupPath & "\ExportStrSys")
            End If

            ' Text na prilohu / vlozenie do tela e-mailu
            Dim prilohaSuborName As String
            ' The timestamp has seconds, so successive sends get separate files.
            prilohaSuborName = Application.StartupPath & "\ExportStrSys\PrehladObjednavok_" & Format(Date.Now, "yyyyMMdd_HHmmss") & ".csv"

            Dim alAttach As New ArrayList
            ' UTF-8 text separated by semicolons, with one header line and then one line per
            ' grouped row, using each value's default string form.
            Dim sw As StreamWriter = New StreamWriter(prilohaSuborName, False, System.Text.Encoding.UTF8)
            Dim line As String
            line = "Dátum;" & "Druh;" & "Číslo jedla;" & "Názov jedla;" & "Objednané množstvo"
            sw.WriteLine(line)
            For Each dr In dt.Rows
                line = dr("DatumObj") & ";" & dr("KodDruhStrava") & ";" & dr("CisloJedlaJL") & ";" & dr("PopisJL") & ";" & dr("MnozstvoObjednane")
                sw.WriteLine(line)
            Next
            sw.Close()

            Dim mailText As String
            mailText = ""
            ' The HTML body has its own handler. If it fails, strsys02 is logged and the mail
            ' still goes out with an empty body and the CSV attached.
            Try
                ' All columns are strings. Caption holds the display heading that GetHeader
                ' prints.
                Dim telo As DataTable = New DataTable
                telo.Columns.Add("DatumObj", GetType(String))
                telo.Columns.Item(0).Caption = "Dátum"

                telo.Columns.Add("KodDruhStrava", GetType(String))
                telo.Columns.Item(1).Caption = "Druh"

                telo.Columns.Add("CisloJedlaJL", GetType(String))
                telo.Columns.Item(2).Caption = "Číslo jedla"

                telo.Columns.Add("PopisJL", GetType(String))
                telo.Columns.Item(3).Caption = "Názov jedla"

                telo.Columns.Add("MnozstvoObjednane", GetType(String))
                telo.Columns.Item(4).Caption = "Objednané množstvo"

                For Each row In dt.Rows
                    dr = telo.NewRow()

                    ' Appending "" turns a DBNull value into an empty string.
                    dr("DatumObj") = row("DatumObj") & ""
                    dr("KodDruhStrava") = row("KodDruhStrava") & ""
                    dr("CisloJedlaJL") = row("CisloJedlaJL") & ""
                    dr("PopisJL") = row("PopisJL") & ""
                    dr("MnozstvoObjednane") = row("MnozstvoObjednane") & ""

                    telo.Rows.Add(dr)
                Next

                mailText = DataTableToHTMLTable(telo)

            Catch ex As Exception
                ZapisDoProtokolSuboru("#err(strsys02)# " & ex.Message, "", False)
            End Try

            alAttach.Add(prilohaSuborName)

            ' If the mail to StrExportMail fails, a second mail with the same attachment and a
            ' timestamp body goes to the MailChyby addresses. Its result is not checked.
            If SendMail2(gParamXMLConfig.MailSMTPServer, gParamXMLConfig.MailAccount, gParamXMLConfig.StrExportMail,
                       "Objednávka stravy    " & Date.Now.ToShortDateString & " - " & Date.Now.ToShortTimeString,
                       mailText, alAttach,
                    "", gParamXMLConfig.MailOver, gParamXMLConfig.MailOverKonto,
                    gParamXMLConfig.MailOverPwd, gParamXMLConfig.MailPort, gParamXMLConfig.MailUseSSL) = False Then
                SendMail2(gParamXMLConfig.MailSMTPServer, gParamXMLConfig.MailAccount, Strings.Replace(gParamXMLConfig.MailChyby, ";", ","),
                           "Objednávka stravy - chyba odoslania e-mailu",
                           Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString, alAttach,
                           "", gParamXMLConfig.MailOver, gParamXMLConfig.MailOverKonto,
                           gParamXMLConfig.MailOverPwd, gParamXMLConfig.MailPort, gParamXMLConfig.MailUseSSL)
            End If

            dt = Nothing

        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(strsys01)# " & ex.Message, "", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a complete HTML document: an inline style in the head, then a table whose header and
    ''' body come from GetHeader and GetBody.
    ''' </summary>
    Public Function DataTableToHTMLTable(ByVal inTable As DataTable) As String
        Dim Html As New StringBuilder()

        Html.Append("<html>")

        Html.Append("<head>")
        Html.Append(GetStyle())
        Html.Append("</head>")

        Html.Append("<body>")

        Html.Append("<table>")
        Html.Append(GetHeader(inTable))
        Html.Append(GetBody(inTable))
        Html.Append("</table>")

        Html.Append("</body>")
        Html.Append("</html>")

        Return Html.ToString
    End Function

    ''' <summary>
    ''' Full-width table with collapsed borders, light grey cell borders, left-aligned text and 8px
    ''' padding.
    ''' </summary>
    Private Function GetStyle() As String
        Dim Style As New StringBuilder

        Style.Append("<style>")

        Style.Append("table {")
        Style.Append("  font-family: arial, sans-serif;")
        Style.Append("  border-collapse: collapse;")
        Style.Append("  width: 100%;")
        Style.Append("}")

        Style.Append("td, th {")
        Style.Append("  border: 1px solid #dddddd;")
        Style.Append("  text-align: left;")
        Style.Append("  padding: 8px;")
        Style.Append("}")

        Style.Append("</style>")

        Return Style.ToString
    End Function

    Private Function GetHeader(ByVal dTable As DataTable) As String
        Dim Headers As New StringBuilder

        Headers.Append("<thead><tr>")
        For Each column As DataColumn In dTable.Columns
            ' Uses Caption, not ColumnName. Caption falls back to the column name when it was
            ' never set.
            Headers.AppendFormat("<th>{0}</th>", column.Caption)
        Next
        Headers.Append("</tr></thead>")

        Return Headers.ToString
    End Function

    Private Function GetBody(ByVal dTable As DataTable) As String
        Dim Body As New StringBuilder()
        Dim row_color As String
        Body.Append("<tbody>")

        For Each row As DataRow In dTable.Rows
            ' row_color is always empty, so each row opens as a plain <tr>.
            row_color = ""

            Body.Append("<tr" & row_color & ">")

            For columnIndex As Integer = 0 To dTable.Columns.Count - 1
                ' Cells follow column order, and AppendFormat writes each value's string form.
                Body.AppendFormat("<td>{0}</td>", row(columnIndex))
            Next

            Body.Append("</tr>")
        Next

        Body.Append("</tbody>")

        Return Body.ToString()
    End Function

    Private Sub Button2_Click_2(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub


    ''' <summary>
    ''' Reads the source, archive and error folders from the configuration and creates any that are
    ''' missing. If that step fails, xo is logged and no file is processed. DBConnPRI is passed on
    ''' to ZapisDoDBFoto for each record.
    ''' </summary>
    Private Sub PrenosObrazZaznamov2(ByRef DBConnPRI As SqlConnection)
        ' define the source and destination folder

        Dim source As String
        Dim target As String
        Dim archErr As String
        Dim rrrr As Integer


        source = gParamXMLConfig.CamPhotoDir
        target = gParamXMLConfig.CamPhotoDirArch
        archErr = gParamXMLConfig.CamPhotoDirArchErr

        Try
            If Not Directory.Exists(source) Then
                ZapisDoProtokolSuboru("CamPhotoDir neexistuje ... vytvorenie adresára", "", False)
                Directory.CreateDirectory(source)
            End If
            If Not Directory.Exists(target) Then
                ZapisDoProtokolSuboru("CamPhotoDirArch neexistuje ... vytvorenie adresára", "", False)
                Directory.CreateDirectory(target)
            End If
            If Not Directory.Exists(archErr) Then
                ZapisDoProtokolSuboru("CamPhotoDirArchErr neexistuje ... vytvorenie adresára", "", False)
                Directory.CreateDirectory(archErr)
            End If
        Catch ex As Exception
            ZapisDoProtokolSuboru("#err(xo)# " & ex.Message, "", False)
            Exit Sub
        End Try


        Dim polozky() As String
        Dim polozka() As String
        Dim nazovSuboruBezKoncovky As String
        Dim i As Integer
        Dim cel_f As String
        Dim d As CZaznamF
        Dim prerusenie As String
        Dim kam_presunut As String
        Dim rr, m, d2 As String

        rrrr = 0
        ' Each file has its own handler, so one failure logs po and the loop goes on to the next
        ' file.
        polozky = Directory.GetFiles(source)
        For i = 0 To polozky.Length - 1
            Try
                cel_f = polozky(i)
                ' Removes the extension at the last dot and the folder at the last backslash. For
                ' example, ...\240315_081502_1234_A.jpg becomes 240315_081502_1234_A.
                nazovSuboruBezKoncovky = Mid(cel_f, 1, InStrRev(cel_f, ".") - 1)
                nazovSuboruBezKoncovky = Mid(nazovSuboruBezKoncovky, InStrRev(nazovSuboruBezKoncovky, "\") + 1)

                polozka = Split(nazovSuboruBezKoncovky, "_")
                ' A usable name has exactly four parts: date as YYMMDD, time as HHMMSS, card, and
                ' interruption code. Any other shape goes to the error folder.
                If polozka.Length = 4 Then
                    ' The year gets the prefix "20". If the result is not numeric or is below
                    ' 2000, rrrr stays 0 and the file goes to the error folder.
                    rr = "20" & Mid(polozka(0), 1, 2)
                    m = Mid(polozka(0), 3, 2)
                    d2 = Mid(polozka(0), 5, 2)
                    rrrr = 0
                    If IsNumeric(rr) Then
                        rrrr = CInt(rr)
                        If rrrr < 2000 Then rrrr = 0
                    End If
                    If rrrr > 0 Then
                        d = New CZaznamF
                        d.DatumF = DateSerial(Mid(polozka(0), 1, 2), Mid(polozka(0), 3, 2), Mid(polozka(0), 5, 2))
                        d.CasF = TimeSerial(Mid(polozka(1), 1, 2), Mid(polozka(1), 3, 2), Mid(polozka(1), 5, 2))
                        d.KartaZamF = polozka(2)
                        prerusenie = polozka(3)
                        ' A becomes IN and F becomes OT. Any other code becomes O plus its last
                        ' two characters padded with zeros, so "5" becomes O05 and "12" becomes
                        ' O12.
                        If prerusenie = "A" Then
                            prerusenie = "IN"
                        Else
                            If prerusenie = "F" Then
                                prerusenie = "OT"
                            Else
                                prerusenie = "O" & Strings.Right("00" & prerusenie, 2)
                            End If
                        End If

                        d.PrerusenieF = prerusenie
                        d.SuborF = nazovSuboruBezKoncovky
                        ZapisDoDBFoto(d, DBConnPRI)
                        d = Nothing

                        ' Archived under target\20YY_MM_DD, with the folder created on demand. The
                        ' copy always gets the .jpg extension and overwrites an existing file. The
                        ' source is deleted only after the copy succeeds, so a failed copy leaves
                        ' it for the next run.
                        kam_presunut = VratAdresarLomitko(target)
                        kam_presunut = kam_presunut & rr & "_" & m & "_" & d2
                        If Not Directory.Exists(kam_presunut) Then
                            Directory.CreateDirectory(kam_presunut)
                        End If
                        File.Copy(cel_f, VratAdresarLomitko(kam_presunut) & nazovSuboruBezKoncovky & ".jpg", True)
                        File.Delete(cel_f)
                    Else
                        ' A name with four parts but an unusable year goes to the error folder,
                        ' copied and then deleted in the same way.
                        File.Copy(cel_f, VratAdresarLomitko(archErr) & nazovSuboruBezKoncovky & ".jpg", True)
                        File.Delete(cel_f)
                    End If
                Else
                    File.Copy(cel_f, VratAdresarLomitko(archErr) & nazovSuboruBezKoncovky & ".jpg", True)
                    File.Delete(cel_f)
                End If
            Catch ex As Exception
                ZapisDoProtokolSuboru("#err(po)# " & ex.Message, "", False)
            End Try
        Next i
    End Sub

    Private Sub mnuDownExtFileTM_Click(sender As Object, e As EventArgs) Handles mnuDownExtFileTM.Click
        PrenosZBackupTimeproxMaster()
    End Sub

    ''' <summary>
    ''' Initialises the 3G modem parameter form and then shows it as a modal dialog owned by this
    ''' form.
    ''' </summary>
    Private Sub mnu3Gmodem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu3Gmodem.Click
        Dim oParamSIM1 As New frmParam3Gmodem
        oParamSIM1.Init()
        oParamSIM1.ShowDialog(Me)
    End Sub

#End Region

End Class
