' Builds and refreshes the main form's status table and runs the periodic download cycle. A
' DataTable, mTableInfo, holds one row per eInfo ID: InfoTablePridajRiadok creates a row with its
' fixed caption, and InfoTableRefreshRiadok fills in the value and colour, then re-sorts the
' table. The Start button checks the service, locks the controls, runs AutomatickyDown at once and
' then StartCountDown. Each tick counts mCasStart down, and AutomatickyDown runs again when it
' reaches zero. mPokusConn counts failed attempts across cycles and triggers an error mail at
' three. Shutdown is guarded by mShutdown.
Option Explicit On
Imports System.IO
Imports System.Data.SqlClient
Imports WinSCP

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub InfoTablePridajRiadok(ByVal ID As eInfo)
        'prida infotable podla ID riadok s today date ID aktivity
        Dim FoundRows() As DataRow = mTableInfo.Select("ID=" & "'" & CStr(ID) & "'")
        If FoundRows.Length = 0 Then 'nie je takyto riadok v infotable
            Dim rowInfo As DataRow
            ' New rows start with an empty Hodnota; InfoTableRefreshRiadok fills in the value and
            ' colour later.
            rowInfo = mTableInfo.NewRow()
            rowInfo("ID") = ID
            rowInfo("Text") = InfoTableVratText(ID)
            rowInfo("Hodnota") = ""
            mTableInfo.Rows.Add(rowInfo)
        End If
    End Sub

    Private Sub InfoTableZobrazStd()
        'vo vstupnej casti zobrazi v tabulke nazvy a staticke info (napr protokol datoteky .inf, pocet zaznamov poslednej dzavky...)
        'vytvory zakladny zoznam
        InfoTablePridajRiadok(eInfo.ConnPRI)
        InfoTablePridajRiadok(eInfo.PocetZazn)
        InfoTablePridajRiadok(eInfo.BackupTPRX)
        InfoTablePridajRiadok(eInfo.FantLogTPRX)
        InfoTablePridajRiadok(eInfo.Protokol)
        InfoTablePridajRiadok(eInfo.DoplnCD)
        InfoTablePridajRiadok(eInfo.AutKoniec)
        InfoTablePridajRiadok(eInfo.MailChyby)
        InfoTablePridajRiadok(eInfo.TranService)
        ' Called for its side effect of painting the camera label; the returned status code is
        ' discarded here.
        KamerovySystemSpusteny()
    End Sub

    Private Function KamerovySystemSpusteny() As Integer
        'vrati 0-nespusteny
        '1-spusteny
        '2-nedetekovany (aktivny prikaz /NOCHECK)
        '3-CamExeFile je rovny "" a nie je IP kamerovy system - nenainstalovany
        '4 - nainstalovany IP kamerovy system
        '-1-chyba
        Dim mProcesy() As Process
        Dim mKamSys As Integer

        mKamSys = 0
        ' A non-empty CamExeFile means a locally started camera program is configured, so its
        ' process can be looked for; otherwise only the IP camera setting decides between 3 and 4.
        If Main.gParamXMLConfig.CamExeFile <> "" Then
            If Main.gParamXMLConfig.NoCheckStart <> "1" Then
                Try
                    ' GetProcessesByName matches names without the extension, and any running
                    ' instance counts as started (1).
                    mProcesy = System.Diagnostics.Process.GetProcessesByName("TIMEWATCH")
                    If mProcesy.Length > 0 Then
                        mKamSys = 1 'spusteny
                    End If
                Catch ex As Exception
                    MsgBox("Pri kontrole spustenia aplikácie kamerového systému došlo k chybe. Skontrolujte, či na danom PC už nie je aplikácia ZaltaZo spustená." & vbNewLine & vbNewLine & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
                    mKamSys = -1 'chyba
                End Try
            Else
                mKamSys = 2 'nedetekovane
            End If
        Else
            ' Any CamIPtype above zero is reported as an installed IP camera (4), which has no
            ' local program to start.
            If Main.gParamXMLConfig.CamIPtype > 0 Then
                'IP kam 
                mKamSys = 4
            Else
                'kam nie je nainstalovana
                mKamSys = 3
            End If
        End If

        'zobrazi sa
        If mKamSys = 0 Then
            ' Each status code sets its own colour and text; Refresh repaints the label at once,
            ' even while a long download holds the UI thread.
            lblCamInfo.BackColor = Color.Red
            lblCamInfo.Text = "        Nespustený"
            lblCamInfo.Refresh()
            cmdStartCam.Visible = True
        ElseIf mKamSys = 1 Then
            lblCamInfo.BackColor = Color.Lime
            lblCamInfo.Text = "        Spustený"
            lblCamInfo.Refresh()
            cmdStartCam.Visible = True
        ElseIf mKamSys = 2 Then
            lblCamInfo.BackColor = Color.LightGray
            lblCamInfo.Text = "        Nedetekovaný"
            lblCamInfo.Refresh()
            cmdStartCam.Visible = True
        ElseIf mKamSys = 3 Then
            lblCamInfo.BackColor = Color.LightGray
            lblCamInfo.Text = "        Nenainštalovaný"
            lblCamInfo.Refresh()
            ' The start-camera button is hidden only for 3 and 4, where there is no local camera
            ' program to launch.
            cmdStartCam.Visible = False
        ElseIf mKamSys = 4 Then
            lblCamInfo.BackColor = Color.Lime
            lblCamInfo.Text = "        IP kamera"
            lblCamInfo.Refresh()
            cmdStartCam.Visible = False
        ElseIf mKamSys = -1 Then
            lblCamInfo.BackColor = Color.Yellow
            lblCamInfo.Text = "        Chyba"
            lblCamInfo.Refresh()
            cmdStartCam.Visible = True
        End If

        Return mKamSys
    End Function


    ''' <summary>
    ''' Same process check as the camera status without the configured-path branch, so 0 covers both
    ''' "not running" and "not installed", which this check cannot tell apart.
    ''' </summary>
    Private Function ZberPFSpusteny() As Integer
        '0-nespusteny/nenainstalovany
        '1-spusteny
        '2-NoCheckStart
        '-1-chyba
        Dim mProcesy() As Process
        Dim mResult As Integer

        mResult = 0
        If Main.gParamXMLConfig.NoCheckStart <> "1" Then
            Try
                ' Any process with that name, without the extension, gives 1; a failure while
                ' listing processes shows a message and gives -1.
                mProcesy = System.Diagnostics.Process.GetProcessesByName("ZBERPF")
                If mProcesy.Length > 0 Then
                    mResult = 1 'spusteny
                End If
            Catch ex As Exception
                MsgBox("Pri kontrole spustenia aplikácie ZberPF došlo k chybe." & vbNewLine & vbNewLine & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
                mResult = -1 'chyba
            End Try
        Else
            mResult = 2 'nedetekovane
        End If
        Return mResult
    End Function

    ''' <summary>
    ''' Enum values without a Case fall through, and the function then returns Nothing as its
    ''' caption.
    ''' </summary>
    Private Function InfoTableVratText(ByVal ID As eInfo) As String
        Select Case ID
            Case eInfo.AutKoniec
                Return "Automatické ukončenie aplikácie (čas)"
            Case eInfo.BackupMSTR
                ' Captions for file-based rows include just the file name, taken by
                ' CGlobal.VratNazovSuboru from the configured path.
                Return "Súbor so zálohou prerušení '" & CGlobal.VratNazovSuboru(Main.gParamXMLConfig.FileBackupMaster) & "' (MASTER)"
            Case eInfo.BackupTPRX
                Return "Súbor so zálohou prerušení '" & CGlobal.VratNazovSuboru(Main.gParamXMLConfig.FileBackup) & "' (TIMEPROX)"
            Case eInfo.ConnPRI
                Return "Primárne databázové pripojenie"
            Case eInfo.ConnSEC
                Return "Sekundárne databázové pripojenie"
            Case eInfo.DoplnCD
                Return "Doplnenie pokračovania celodenných prerušení (čas)"
            Case eInfo.FantLogMSTR
                ' Both phantom log captions take the same PhantomLogFile from the PHANTOM
                ' subfolder of the startup path; they differ only in the terminal suffix.
                Return "Protokol komunikačného programu '" & CGlobal.VratNazovSuboru(Application.StartupPath & "\PHANTOM\" & Main.gParamXMLConfig.PhantomLogFile) & "' (MASTER)"
            Case eInfo.FantLogTPRX
                Return "Protokol komunikačného programu '" & CGlobal.VratNazovSuboru(Application.StartupPath & "\PHANTOM\" & Main.gParamXMLConfig.PhantomLogFile) & "' (TIMEPROX)"
            Case eInfo.MailChyby
                Return "Odosielanie chýb a systémových oznamov e-mailom"
            Case eInfo.MailPrer
                Return "Odosielanie prerušení e-mailom"
            Case eInfo.PocetZazn
                Return "Počet platných a neplatných záznamov pri poslednom prenose"
            Case eInfo.Protokol
                Return "Súbor s protokolom prenosov '" & CGlobal.VratNazovSuboru(Main.gParamXMLConfig.FileInfo) & "'"
            Case eInfo.TranService
                Return "ZaltazoService"
            Case eInfo.ZhravMasman
                Return "Zhrávanie údajov z aplikácie MASMAN"
            Case eInfo.Net2ImpZam
                Return "Import zamestnancov zo systému Net2 Access Control"
        End Select
    End Function

    ''' <summary>
    ''' Upserts one row: it updates the row if it exists, otherwise creates it first. When
    ''' RemoveAkPrazdnaHodnota is set, an empty Hodnota deletes the row instead of showing a blank
    ''' one. Color is stored as the numeric text of the eColor value.
    ''' </summary>
    Private Sub InfoTableRefreshRiadok(ByVal ID As eInfo, ByVal Hodnota As String, ByVal Color As eColor, Optional ByVal RemoveAkPrazdnaHodnota As Boolean = False)
        Dim FoundRows() As DataRow = mTableInfo.Select("ID=" & "'" & CStr(ID) & "'")
        If RemoveAkPrazdnaHodnota Then
            If Hodnota = "" Then
                If FoundRows.Length > 0 Then
                    'je takyto riadok v infotable - odstrani ho
                    mTableInfo.Rows.Remove(FoundRows(0))
                End If
                ' The table is re-sorted and the grid column resized on the removal path as well,
                ' so the grid stays ordered by ID.
                TriedenieTableDV(mTableInfo, "ID ASC")
                gridInfo.SetLastColWidth()
                Exit Sub
            End If
        End If

        If FoundRows.Length > 0 Then
            'je takyto riadok v infotable - modifikuj hodnotu
            FoundRows(0)("Hodnota") = Hodnota
            FoundRows(0)("Color") = CStr(Color)
        Else
            ' A missing row is created and then selected again, because the new DataRow is not
            ' returned by InfoTablePridajRiadok.
            InfoTablePridajRiadok(ID)
            FoundRows = mTableInfo.Select("ID=" & "'" & CStr(ID) & "'")
            If FoundRows.Length > 0 Then
                'je takyto riadok v infotable - modifikuj hodnotu
                FoundRows(0)("Hodnota") = Hodnota
                FoundRows(0)("Color") = CStr(Color)
            End If
        End If
        TriedenieTableDV(mTableInfo, "ID ASC")
        gridInfo.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Acts only when TerminalTimeprox is set. ComApp "P" hides the time-table controls and
    ''' disables the menu; any other value shows them. When TerminalTimeprox is off, their state is
    ''' left as it is.
    ''' </summary>
    Private Sub MoznostiFantomExe()
        'doplni move do menu apod
        If Main.gParamXMLConfig.TerminalTimeprox Then
            If Main.gParamXMLConfig.ComApp = "P" Then
                lblTimeproxCasTab.Visible = False
                cmdTimeproxCasTab.Visible = False
                mnuCasPasma.Enabled = False
            Else
                'GComApp
                lblTimeproxCasTab.Visible = True
                cmdTimeproxCasTab.Visible = True
                mnuCasPasma.Enabled = True
            End If
        End If
    End Sub

    Private Sub ZobrazParametrePrenosov()
        'zobrazenie niektorych nastaveni pri starte aplikacie
        Dim mPrenosUkoncenie As String

        'systemove
        If Main.gParamXMLConfig.Bilanc = "1" Or Main.gParamXMLConfig.Bilanc = "3" Then
            mPrenosUkoncenie = " so spracovaním mesačnej bilancie"
        ElseIf Main.gParamXMLConfig.Bilanc = "2" Or Main.gParamXMLConfig.Bilanc = "4" Then
            mPrenosUkoncenie = " so spracovaním týždennej bilancie"
        Else
            mPrenosUkoncenie = ""
        End If
        ' An empty or unparsable UploadTime means manual transfer; a parsable one is shown as the
        ' periodic upload time.
        If Main.gParamXMLConfig.UploadTime = "" Or Not IsDate(Main.gParamXMLConfig.UploadTime) Then
            lblUpload.Text = "Manuálny prenos platných kartičiek" & mPrenosUkoncenie
            lblUploadTime.Text = ""
        Else
            lblUpload.Text = "Periodický prenos platných kartičiek" & mPrenosUkoncenie
            lblUploadTime.Text = Main.gParamXMLConfig.UploadTime
        End If
        InfoTableRefreshRiadok(eInfo.DoplnCD, Main.gParamXMLConfig.ContCD, eColor.Black)
        InfoTableRefreshRiadok(eInfo.AutKoniec, Main.gParamXMLConfig.ShutdownApp, eColor.Black)


        ' The trimmed addresses are written back into the shared config, so later mail sending
        ' sees the same trimmed values.
        Main.gParamXMLConfig.PrerMailMail = Trim(Main.gParamXMLConfig.PrerMailMail)
        Main.gParamXMLConfig.MailChyby = Trim(Main.gParamXMLConfig.MailChyby)
        ' The interruption-mail row is removed when its address is empty, while the error-mail row
        ' is kept and shown blank.
        InfoTableRefreshRiadok(eInfo.MailPrer, Main.gParamXMLConfig.PrerMailMail, eColor.Black, True)
        InfoTableRefreshRiadok(eInfo.MailChyby, Main.gParamXMLConfig.MailChyby, eColor.Black)

        Dim i As Integer
        If Main.gParamXMLConfig.MSOn = "1" Then
            ' MSTime holds pipe-separated ranges of the form start-end, and only the start of each
            ' range is listed. For example, "06:00-06:30|14:00-14:30" shows "06:00, 14:00".
            Dim mTimes() As String = Split(Main.gParamXMLConfig.MSTime, "|")
            Dim mTime() As String
            Dim mString As String
            For i = 0 To mTimes.Length - 1
                mTime = Split(mTimes(i), "-")
                ' mString starts as Nothing, which VB compares equal to "", so no comma comes
                ' before the first time.
                If mString <> "" Then mString = mString & ", "
                mString = mString & mTime(0)
            Next
            InfoTableRefreshRiadok(eInfo.ZhravMasman, mString, eColor.Black)
            mnuDodatExportMasman.Visible = True
        Else
            InfoTableRefreshRiadok(eInfo.ZhravMasman, "", eColor.Black, True)
            mnuDodatExportMasman.Visible = False
        End If
        ' The Net2 row is removed when the feature is off or when N2ImpEmpl is empty.
        If Main.gParamXMLConfig.N2On = "1" Then
            InfoTableRefreshRiadok(eInfo.Net2ImpZam, Main.gParamXMLConfig.N2ImpEmpl, eColor.Black, True)
        Else
            InfoTableRefreshRiadok(eInfo.Net2ImpZam, "", eColor.Black, True)
        End If
    End Sub

    ''' <summary>
    ''' DetectZaltazoService fills the two flags by reference. The row is black when the service is
    ''' not installed, green when it is running and red when it is installed but stopped. The result
    ''' is returned by assigning to the function name.
    ''' </summary>
    Private Function RefreshStavZaltazoService() As eStavTraService
        'refreshne stav behu sluzby ZaltazoService v hlavnom okne
        'returnuje sa 0-NEINST, 1 - SPUSTEN, 2 - POZASTAV
        Dim mINST As Boolean
        Dim mSPUSTEN As Boolean
        Dim mText As String
        Dim mStav As String
        mStav = CStr(eColor.Black)


        Main.DetectZaltazoService(mINST, mSPUSTEN)
        If mINST = False Then
            mText = "Služba nie je nainštalovaná"
            RefreshStavZaltazoService = eStavTraService.NEINST
        Else
            mText = "Služba je nainštalovaná a "
            If mSPUSTEN Then
                mStav = CStr(eColor.Green)
                mText = mText & "spustená"
                RefreshStavZaltazoService = eStavTraService.SPUSTEN
            Else
                mStav = CStr(eColor.Red)
                mText = mText & "nie je spustená"
                RefreshStavZaltazoService = eStavTraService.POZASTAV
            End If
        End If
        ' mStav holds the colour as numeric text and is turned back into the enum value by CInt.
        InfoTableRefreshRiadok(eInfo.TranService, mText, CInt(mStav))
    End Function

    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ' Hiding the form only when MinimSysTray is "1" leaves the tray icon as the only way
            ' back; double-clicking it restores the form.
            If Main.gParamXMLConfig.MinimSysTray = "1" Then
                MinimizedToTray()
            End If
        End If
    End Sub


    Private Sub MinimizedToTray()
        Me.Hide()
        Me.ntfSystemInfo.Visible = True
    End Sub

    Private Sub ntfSystemInfo_DoubleClick(sender As Object, e As EventArgs) Handles ntfSystemInfo.DoubleClick
        ZobrazZoSysTray()
    End Sub

    Private Sub mnuExitApp_Click(sender As Object, e As EventArgs)
        ' Passes True so the confirmation dialog can be shown before exiting.
        Shutdown(True)
    End Sub

    ''' <summary>Set once Shutdown goes ahead; Application.Exit raises frmMain_Closing, which calls Shutdown again.</summary>
    Private mShutdown As Boolean

    ''' <summary>
    ''' The confirmation appears only when ZobrazUpoz is set, the GUI is shown and ExitNoDial is
    ''' "0". Answering No sets BezUkoncenia so a caller such as a closing handler can cancel. It
    ''' returns before mShutdown is set, so a later request can still shut down.
    ''' </summary>
    Protected Sub Shutdown(ByVal ZobrazUpoz As Boolean, Optional ByVal LogText As String = "", Optional ByRef BezUkoncenia As Boolean = False)
        If mShutdown Then Exit Sub
        If ZobrazUpoz Then
            If mStartNOGUI = False Then
                If Main.gParamXMLConfig.ExitNoDial = "0" Then
                    If MsgBox("UPOZORNENIE" & vbNewLine & vbNewLine & "Po ukončení aplikácie ZaltaZo dojde k zastaveniu prenosu zaznamenaných prerušení (ak bol spustený) a automatických čínností." & vbNewLine & vbNewLine & "Naozaj chcete ukočiť aplikáciu?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                        BezUkoncenia = True
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Setting the flag before any slow work makes the re-entrant call raised by
        ' Application.Exit return at once.
        mShutdown = True
        ZapisDoProtokolSuboru("*** END " & LogText & " ***")

        ' Lets pending window messages run after the END line is written to the log and before the
        ' mail is sent.
        Application.DoEvents()
        If Not Main.gParamXMLConfig Is Nothing Then
            If Main.gParamXMLConfig.ExitMail Is Nothing Then
            Else
                ' The exit notice goes out only when ExitMail is "1". It passes the MailChyby
                ' value with semicolons turned into commas, and the send status is not checked.
                If Main.gParamXMLConfig.ExitMail = "1" Then
                    Dim mServer As String = Main.gParamXMLConfig.MailSMTPServer
                    Dim mUser As String = Main.gParamXMLConfig.MailAccount
                    Dim mUserPwd As String = Main.gParamXMLConfig.MailChyby
                    Dim mSender As String = "ZaltaZo"
                    Dim mSubject As String = "Ukončenie aplikácie ZaltaZo " & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString
                    Dim mStatusSendMail As String
                    mStatusSendMail = ""
                    CalriTro.MailOdoslanie.SendMail2(mServer, mUser, Replace(mUserPwd, ";", ","), mSender, mSubject, Nothing, mStatusSendMail, Main.gParamXMLConfig.MailOver, Main.gParamXMLConfig.MailOverKonto, Main.gParamXMLConfig.MailOverPwd, Main.gParamXMLConfig.MailPort, Main.gParamXMLConfig.MailUseSSL)
                End If
            End If
        End If

        cmdStop.Enabled = True
        If Not Main.gParamXMLConfig Is Nothing Then
            ' Saves the two settings that can change while the program runs: the auto-start
            ' checkbox and tray minimizing.
            Dim mSubor As New CXMLINI(gSuborXML)
            mSubor.SaveSetting("trans", "AutoStartDown", gParamXMLConfig.AutoStartDown)
            mSubor.SaveSetting("general", "MinimSysTray", gParamXMLConfig.MinimSysTray)
        End If

        If gSuborXML <> "" Then
            Dim mSuborXMLTest As New CXMLINI(gSuborXML)
            ' The XML is copied to the backup file only if it parses (ChybaXML False), so a
            ' damaged file never replaces a good backup.
            If mSuborXMLTest.ChybaXML = False Then
                Try
                    If File.Exists(gSuborXMLZaloha) Then
                        ' Setting the attributes to Archive alone clears flags such as read-only
                        ' before the delete; any file error is swallowed so shutdown goes on.
                        File.SetAttributes(gSuborXMLZaloha, FileAttributes.Archive)
                        File.Delete(gSuborXMLZaloha)
                    End If
                    File.Copy(gSuborXML, gSuborXMLZaloha, True)
                Catch ex As Exception

                End Try
            End If
        End If

        ' The tray icon is hidden and disposed before the program exits.
        ntfSystemInfo.Visible = False
        ntfSystemInfo.Dispose()
        ' Application.Exit closes the forms, and End then terminates the process.
        Application.Exit()
        End
    End Sub

    Private Sub StartCountDown()
        lblCasDo.Text = ""
        cmdStop.Enabled = True
        If Main.gParamXMLConfig.Sec = "1" Then
            ' DateAdd on Nothing starts from the zero DateTime, so mCasStart holds the remaining
            ' time as a time of day. For example, Interval 2 with Sec other than "1" gives
            ' 00:02:00, and after 120 one-second decrements it equals Nothing again.
            mCasStart = DateAdd(DateInterval.Second, Main.gParamXMLConfig.Interval, Nothing)
        Else
            mCasStart = DateAdd(DateInterval.Minute, Main.gParamXMLConfig.Interval, Nothing)
        End If
        lblCasDo.Text = mCasStart.ToLongTimeString
        timerDownload.Start()
    End Sub

    ''' <summary>
    ''' Locks every control during a cycle. cmdStop is disabled too, and StartCountDown turns it
    ''' back on when the countdown restarts.
    ''' </summary>
    Private Sub ZakazTlacidla()
        mnuNastavenia.Enabled = False
        mnuMoznosti.Enabled = False
        mnuAbout.Enabled = False
        cmdStart.Enabled = False
        cmdStop.Enabled = False
        chkAutoStartDown.Enabled = False
        cmdDown.Enabled = False
        cmdUp.Enabled = False
        cmdTimeproxTime.Enabled = False
        cmdTimeproxPrer.Enabled = False
        cmdTimeproxReset.Enabled = False
        cmdTimeproxZLcas.Enabled = False
        cmdTimeproxCasTab.Enabled = False
        cmdMasterConf.Enabled = False
    End Sub

    ''' <summary>
    ''' The idle state: every control is enabled except Stop, since no cycle is running.
    ''' </summary>
    Private Sub StandardnePristupneTlacidla()
        'zapne standardne dostupne tlacidla
        mnuNastavenia.Enabled = True
        mnuMoznosti.Enabled = True
        mnuAbout.Enabled = True
        cmdStart.Enabled = True
        cmdStop.Enabled = False
        chkAutoStartDown.Enabled = True
        cmdDown.Enabled = True
        cmdUp.Enabled = True
        cmdTimeproxTime.Enabled = True
        cmdTimeproxPrer.Enabled = True
        cmdTimeproxReset.Enabled = True
        cmdTimeproxZLcas.Enabled = True
        cmdTimeproxCasTab.Enabled = True
        cmdMasterConf.Enabled = True
    End Sub


    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        ZapisDoProtokolSuboru("* start")
        StartClick()
    End Sub

    Private Sub StartClick()
        Dim mState As Boolean

        ' Nothing starts unless the service check passes.
        mState = DetectZaltazoServiceOznam()
        If mState = False Then
            Exit Sub
        End If

        ' The flag marks periodic mode; AutomatickyDown clears it when it stops the cycle itself.
        mPeriodDownload_ON = True
        ZakazTlacidla()
        AutomatickyDown()
        ' Restarts the countdown after the first immediate download.
        StartCountDown()
    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        ZapisDoProtokolSuboru("* stop")
        ' Both timers are stopped so neither the countdown nor a pending wait can start another
        ' cycle after Stop.
        timerDownload.Stop()
        lblCasDo.Text = ""
        lblCasDo.Refresh()
        If timerWait.Enabled Then
            timerWait.Stop()
        End If
        mPeriodDownload_ON = False
        StandardnePristupneTlacidla()
        ' Passing 0 resets the connection-error panel display.
        ZobrazPanelChybaConn(0)
    End Sub

    Private Sub timerDownload_Tick(sender As Object, e As EventArgs) Handles timerDownload.Tick
        ' Counts down one second per tick; the label shows the remaining time as a time of day.
        mCasStart = DateAdd(DateInterval.Second, -1, mCasStart)
        lblCasDo.Text = mCasStart.ToLongTimeString
        lblCasDo.Refresh()

        ' Runs on every tick, whatever the remaining time.
        VykonajCinnost2Casovac()

        ' Reaching the zero DateTime means the interval has run out, so a download starts.
        If mCasStart = Nothing Then
            'casovac uz nebezi
            AutomatickyDown()
        End If
    End Sub

    Private Sub AutomatickyDown()
        'CONNECTIONS
        Dim tcon1 As SqlClient.SqlConnection
        Dim tcon2 As SqlClient.SqlConnection
        Dim mConOpen As Boolean
        Dim mErrText As String
        Dim mResPR As Integer
        Dim mResMS As Integer

        Dim mDirFileTP As String
        Dim mDirFileMSTR As String

        ' The timer is stopped first so no tick runs while the download holds the UI thread;
        ' StartCountDown restarts it at the end.
        cmdStop.Enabled = False
        timerDownload.Stop()

        ' Without the service the cycle ends here, the controls return to idle and the countdown
        ' is not restarted.
        If Not DetectZaltazoServiceOznam() Then
            'ak sluzba nie je instalovana resp. nebezi, nespusti down
            StandardnePristupneTlacidla()
            ClearDisplayDown()
            Exit Sub
        End If
        KamerovySystemSpusteny()
        mConOpen = False
        mErrText = ""
        'rem connection
        If Main.gParamXMLConfig.NoTransDB <> "1" Then
            If Not DBConnectionOPEN(Me, tcon1, eTypConn.PRIMARY, False, False, mErrText) Then
                mConOpen = True
            End If
            If Not DBConnectionOPEN(Me, tcon2, eTypConn.SECONDARY, False, False, mErrText) Then
                If Not mConOpen Then DBConnectionCLOSE(tcon1)
                mConOpen = True
            ElseIf mConOpen Then
                DBConnectionCLOSE(tcon2)
            End If
        End If
        ' With NoTransDB "1" no connection is opened and the flag stays False, so the transfer
        ' branch still runs.
        If Not mConOpen Then
            ' Zero failed attempts means a normal download. After a communication failure, the
            ' next cycle reads from the trans.rep file path of each terminal instead.
            If mPokusConn = 0 Then
                ' The upload before the download runs only when NoTransDB is exactly "0".
                If Main.gParamXMLConfig.NoTransDB = "0" Then
                    AutUploadBeforePeriodDownload1X(tcon1, tcon2)

                End If

                ' Net2 mode replaces both the Timeprox and Master downloads; mResMS then keeps its
                ' default 0.
                If Main.gParamXMLConfig.N2On = "1" Then
                    mResPR = PrenosUdajovDownloadNet2(False, tcon1, tcon2)
                Else
                    'download data
                    mResPR = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, False, "", "", tcon1, tcon2)
                    mResMS = PrenosUdajovDownload(eTypTerminaluTM.eMaster, False, "", "", tcon1, tcon2)
                End If

                If Main.gParamXMLConfig.TerminalPF Then
                    ' The PF result overwrites mResPR, so the PF download decides the Timeprox
                    ' branch of the result check below.
                    mResPR = PrenosUdajovDownloadPF(False, tcon1, tcon2)
                End If

                PrenosSMS(tcon1, tcon2)

                If Main.gParamXMLConfig.NeskPrichodMail = "1" Then
                    'otvori aplikaciu SvYdo pre spustenie kontroly neskoryi prichod
                    Try
                        Dim mProcess As New Process()
                        ' Runs the configured program with a command-line switch and waits for it
                        ' to exit; a failure only writes a tagged line to the log file.
                        mProcess.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(Main.gParamXMLConfig.SvydoPath)
                        mProcess.StartInfo.FileName = Main.gParamXMLConfig.SvydoPath
                        mProcess.StartInfo.Arguments = " " & "/NEPRITMAIL" 'command line argument
                        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        mProcess.StartInfo.ErrorDialog = True
                        mProcess.StartInfo.UseShellExecute = False
                        mProcess.Start()
                        mProcess.WaitForExit()
                        mProcess.Close()
                        mProcess.Dispose()
                        Pauza(500)
                    Catch ex As Exception
                        Cursor.Current = Cursors.Default

                        ZapisDoProtokolSuboru("#err(npm)# " & ex.Message)
                    End Try
                End If

                If Main.gParamXMLConfig.KontrolaOdprDoby = "1" Then
                    'otvori aplikaciu SvYdo pre spustenie kontroly odpracovana doba
                    Try
                        Dim mProcess As New Process()
                        ' Same launch-and-wait pattern as above with a different switch and log
                        ' tag.
                        mProcess.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(Main.gParamXMLConfig.SvydoPath)
                        mProcess.StartInfo.FileName = Main.gParamXMLConfig.SvydoPath
                        mProcess.StartInfo.Arguments = " " & "/PREKROCODPR" 'command line argument
                        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        mProcess.StartInfo.ErrorDialog = True
                        mProcess.StartInfo.UseShellExecute = False
                        mProcess.Start()
                        mProcess.WaitForExit()
                        mProcess.Close()
                        mProcess.Dispose()
                        Pauza(500)
                    Catch ex As Exception
                        Cursor.Current = Cursors.Default

                        ZapisDoProtokolSuboru("#err(kodm)# " & ex.Message)
                    End Try
                End If

            Else
                'poziadavka na extract udajov zo suborovych databaz z predosleho dna 
                mDirFileTP = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")
                mResPR = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, False, mDirFileTP, "", tcon1, tcon2)
                mDirFileMSTR = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", "", "")
                mResMS = PrenosUdajovDownload(eTypTerminaluTM.eMaster, False, mDirFileMSTR, "", tcon1, tcon2)
            End If
            DBConnectionCLOSE(tcon1)
            DBConnectionCLOSE(tcon2)
            ' Result codes: -1 or -2 from either download ends periodic mode without restarting
            ' the countdown. -3 counts as a failed attempt, and any other result resets the
            ' counter.
            If mResPR = -1 Or mResPR = -2 Or mResMS = -1 Or mResMS = -2 Then
                'neboli nastavene nazov a ip adresa terminalu
                mPeriodDownload_ON = False
                StandardnePristupneTlacidla()
                ClearDisplayDown()
                Exit Sub
            ElseIf mResPR = -3 Or mResMS = -3 Then
                'nepodarilo sa komunikovat s terminalom
                mPokusConn = mPokusConn + 1
                ZobrazPanelChybaConn(mPokusConn)
            Else
                'aktivny prenos dat
                mPokusConn = 0
                ZobrazPanelChybaConn(mPokusConn)
            End If
        Else
            ' A database connection failure counts as a failed attempt, and its error text is
            ' shown in the panel.
            mPokusConn = mPokusConn + 1
            ZobrazPanelChybaConn(mPokusConn, mErrText)
        End If

        ' The third failure in a row sends the error mail and resets the counter to 0. For
        ' example, three failures raise it to 1, 2 and 3, then the mail goes out. With
        ' NoStopErrConn "0" a message is also shown and periodic mode stops; with "1" the
        ' countdown restarts.
        If mPokusConn = 3 Then
            Dim mStatusSendMail3 As String
            Dim mText As String
            mText = "Po troch pokusoch sa nepodarilo úspešne pripojiť k databázovému serveru." & vbNewLine & mErrText
            If Main.gParamXMLConfig.NoStopErrConn = "0" Then
                MsgBox(mText, MsgBoxStyle.Critical)
                mPeriodDownload_ON = False
                StandardnePristupneTlacidla()
                ClearDisplayDown()
            End If
            CalriTro.MailOdoslanie.SendMail2(Main.gParamXMLConfig.MailSMTPServer, Main.gParamXMLConfig.MailAccount, Replace(Main.gParamXMLConfig.MailChyby, ";", ","), "ZaltaZo", mText, Nothing, mStatusSendMail3, Main.gParamXMLConfig.MailOver, Main.gParamXMLConfig.MailOverKonto, Main.gParamXMLConfig.MailOverPwd, Main.gParamXMLConfig.MailPort, Main.gParamXMLConfig.MailUseSSL)
            mPokusConn = 0
            If Main.gParamXMLConfig.NoStopErrConn = "1" Then
                StartCountDown()
            End If
        Else
            ' Below three failures the cycle simply continues with a fresh countdown.
            StartCountDown()
        End If
    End Sub

End Class
