' Shows the main form's status rows for the database connections and for the sizes of the backup,
' protocol and phantom log files, and handles the menu items, the tray restore and the one-shot
' manual download and upload. Both manual transfers follow the same order: disable the buttons,
' stop mTimerIne2, open the primary and secondary connections only when NoTransDB is "0", run the
' transfer, close the connections, then re-enable the buttons and restart the timer through
' InicializaciaTimerIne. The timer restarts only when at least one scheduled task is set in
' gParamXMLConfig, and it stays stopped with a red label otherwise. gParamXMLConfig is read
' throughout, and some of its file paths are cleared here when their folder no longer exists.
Imports ZaltaZo.Main
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports WinSCP
Imports System.Data.SqlClient
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Const a Private"
#End Region
#Region "Helped"
    ''' <summary>
    ''' Refreshes both connection rows from gParamXMLConfig. A missing primary server shows
    ''' "Nenastavené", while the secondary row gets empty text and the extra True flag.
    ''' </summary>
    Private Sub VypisInfoDBConn()
        Dim InfoText As String

        If gParamXMLConfig.Server = "" Then
            InfoText = "Nenastavené"
        Else
            InfoText = "Server: " + gParamXMLConfig.Server + "    Databáza: " + gParamXMLConfig.Database
        End If

        InfoTableRefreshRiadok(eInfo.ConnPRI, InfoText, eColor.Black)

        If gParamXMLConfig.ServerSEC = "" Then
            InfoText = ""
        Else
            InfoText = "Server: " + gParamXMLConfig.ServerSEC + "    Databáza: " + gParamXMLConfig.DatabaseSEC
        End If

        InfoTableRefreshRiadok(eInfo.ConnSEC, InfoText, eColor.Black, True)
    End Sub
    ''' <summary>
    ''' Each file block shows the file size in bytes and sets Farba to 1 above 3,000,000 bytes, else
    ''' 0. For example, a 3,500,000 byte backup shows "3500000 B" with Farba 1, and a 2,999,999 byte
    ''' file gets Farba 0.
    ''' </summary>
    Private Sub VypisInfoOSuboroch()
        ' Farba holds 0 or 1 through implicit conversion and is reset before each file block, so
        ' one block's colour never carries into the next.
        Dim Farba As String = 0
        Dim InfoText As String = ""

        If gParamXMLConfig.TerminalTimeprox Then
            If gParamXMLConfig.FileBackup <> "" Then
                If File.Exists(gParamXMLConfig.FileBackup) Then
                    Dim subor As New FileInfo(gParamXMLConfig.FileBackup)
                    InfoText = subor.Length & " B"
                    If subor.Length > 3000000 Then
                        Farba = 1
                    Else
                        Farba = 0
                    End If
                Else
                    Farba = 0
                    InfoText = ""
                    ' A missing file whose folder also does not exist clears the configured path,
                    ' so the next refresh takes the "Nezadaný" branch instead of showing an empty
                    ' size.
                    If VratAdresarSuboru(gParamXMLConfig.FileBackup) = "" Then
                        gParamXMLConfig.FileBackup = ""
                    End If
                End If
            Else
                ' An unset Timeprox backup path uses Farba 0, while the unset Master backup and
                ' protocol paths below use Farba 1.
                Farba = 0
                InfoText = "Nezadaný"
            End If
            InfoTableRefreshRiadok(eInfo.BackupTPRX, InfoText, Farba)
        Else
            ' When the Timeprox terminal is not enabled, the row is refreshed with empty text and
            ' the True flag instead of a size.
            InfoTableRefreshRiadok(eInfo.BackupTPRX, "", Farba, True)
        End If
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<< TPRX >>>>>>>>>>>>>>>>>
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<< MSTR >>>>>>>>>>>>>>>>>
        Farba = 0
        InfoText = ""

        If gParamXMLConfig.TerminalMaster Then
            If gParamXMLConfig.FileBackupMaster <> "" Then
                If File.Exists(gParamXMLConfig.FileBackupMaster) Then
                    Dim subor As New FileInfo(gParamXMLConfig.FileBackupMaster)
                    InfoText = subor.Length & " B"
                    If subor.Length > 3000000 Then
                        Farba = 1
                    Else
                        Farba = 0
                    End If
                Else
                    Farba = 0
                    InfoText = ""
                    If VratAdresarSuboru(gParamXMLConfig.FileBackupMaster) = "" Then
                        gParamXMLConfig.FileBackupMaster = ""
                    End If
                End If
            Else
                Farba = 1
                InfoText = "Nezadaný"
            End If
            InfoTableRefreshRiadok(eInfo.BackupMSTR, InfoText, Farba)
        Else
            InfoTableRefreshRiadok(eInfo.BackupMSTR, "", Farba, True)
        End If
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<< MSTR >>>>>>>>>>>>>>>>>


        Farba = 0
        InfoText = ""

        If gParamXMLConfig.FileInfo <> "" Then
            If File.Exists(gParamXMLConfig.FileInfo) Then
                Dim subor As New FileInfo(gParamXMLConfig.FileInfo)
                InfoText = subor.Length & " B"
                If subor.Length > 3000000 Then
                    Farba = 1
                Else
                    Farba = 0
                End If
            Else
                Farba = 0
                InfoText = ""
                If VratAdresarSuboru(gParamXMLConfig.FileInfo) = "" Then
                    gParamXMLConfig.FileInfo = ""
                End If
            End If
        Else
            Farba = 1
            InfoText = "Nezadaný"
        End If

        InfoTableRefreshRiadok(eInfo.Protokol, InfoText, Farba)

        '<<<<<<<<<<<<<<<<<<<<<<<<< FANTOM >>>>>>>>>>>>>>>>>>>> 
        Farba = 0
        InfoText = ""

        Dim FantLogFile As String
        If gParamXMLConfig.TerminalTimeprox Then
            ' The phantom log sits in a PHANTOM subfolder of the application folder, with the file
            ' name taken from PhantomLogFile. A missing log leaves InfoText empty, and the row is
            ' not refreshed at all when the terminal is disabled.
            FantLogFile = Application.StartupPath & "\" & "PHANTOM" & "\" & gParamXMLConfig.PhantomLogFile
            If File.Exists(FantLogFile) Then
                Dim subor As New FileInfo(FantLogFile)
                InfoText = subor.Length & " B"
                If subor.Length > 3000000 Then
                    Farba = 1
                Else
                    Farba = 0
                End If
            Else
                Farba = 0
            End If

            InfoTableRefreshRiadok(eInfo.FantLogTPRX, InfoText, Farba, True)
        End If

        InfoText = ""
        If gParamXMLConfig.TerminalMaster Then
            ' The Master log uses the same file name as the Timeprox log, but in the PHANTOMMASTER
            ' subfolder.
            FantLogFile = Application.StartupPath & "\" & "PHANTOMMASTER" & "\" & gParamXMLConfig.PhantomLogFile
            If File.Exists(FantLogFile) Then
                Dim subor As New FileInfo(FantLogFile)
                InfoText = subor.Length & " B"
                If subor.Length > 3000000 Then
                    Farba = 1
                Else
                    Farba = 0
                End If
            Else
                Farba = 0
            End If

            InfoTableRefreshRiadok(eInfo.FantLogMSTR, InfoText, Farba, True)
        End If
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<< FANTOM >>>>>>>>>>>>>>>>>>>>

    End Sub
    ''' <summary>
    ''' Returns the path up to and including its last backslash, or "" when that folder does not
    ''' exist. For example, "C:\data\log.txt" gives "C:\data\" if that folder exists. A path with no
    ''' backslash gives Mid(subor, 1, 0) = "", which fails Directory.Exists, so "" is returned.
    ''' </summary>
    Private Function VratAdresarSuboru(ByVal subor As String) As String

        Dim adr As String = Mid(subor, 1, InStrRev(subor, "\")) 'Tato funkcia vsjetk zarui je ten string ukonceny .t.a lomkou.

        If Not Directory.Exists(adr) Then
            VratAdresarSuboru = ""
        Else
            VratAdresarSuboru = adr
        End If

    End Function
    ''' <summary>
    ''' Hides the tray icon before showing the form, so the window and the icon are never both
    ''' visible after a restore.
    ''' </summary>
    Private Sub ZobrazZoSysTray()
        ntfSystemInfo.Visible = False
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub
#End Region
#Region "Menu item"
    Private Sub mnuAbout_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmA As New frmAbout
        frmA.ShowDialog()
    End Sub
    Private Sub mnuZobrazit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZobrazit.Click
        ZobrazZoSysTray()
    End Sub
    ''' <summary>
    ''' Stops the timer while the modal login dialog is open. When NoTransDB is "1", it only warns
    ''' and still opens the dialog. Afterwards it redraws the connection rows and reruns the timer
    ''' check.
    ''' </summary>
    Private Sub mnuParamDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParamDB.Click
        Dim frmL As frmLogin

        '-------------Upravy - vypnutie timeru - zastavil sa po vadzkach.
        StopTimerIne()
        '-------------
        If gParamXMLConfig.NoTransDB = "1" Then
            MsgBox("UPOZORNENIE" & vbNewLine & vbNewLine & "Pri nastavenej voľbe prenosov bez komunikácie s databázou nemá konfigurácia databázového pripojenia opodstatnenie.", MsgBoxStyle.Information)
        End If

        frmL = New frmLogin
        frmL.ShowDialog(Me)
        VypisInfoDBConn()
        InicializaciaTimerIne()
    End Sub
    ''' <summary>
    ''' Decides whether any scheduled task is configured. For example, with only UploadTime set,
    ''' prioritneUlohy becomes True and the timer starts. MSTime counts only when MSOn is "1", and
    ''' the Net2 import counts only when N2On is "1" and N2ImpEmpl is set. Any row in
    ''' StrExportPlanTable also counts as a task.
    ''' </summary>
    Private Sub InicializaciaTimerIne()
        Dim prioritneUlohy As Boolean = False
        If gParamXMLConfig.ContCD <> "" Then '  Presun do DF   Keep_Alive
            prioritneUlohy = True
        End If
        If gParamXMLConfig.UploadTime <> "" Then '  Presun do DF  Upload zoznamu platnych kariet(karty)
            prioritneUlohy = True
        End If
        If gParamXMLConfig.ShutdownApp <> "" Then '  Presun do DF    Ukončenie programu a pc = autoshutdown
            prioritneUlohy = True
        End If
        If gParamXMLConfig.Import1Time <> "" Then '  Presun do DF  Download pripravenych ramientok z DB a poslanie na terminal
            prioritneUlohy = True
        End If
        If gParamXMLConfig.Import2Time <> "" Then '  Presun do DF  Download pripravenych ramientok z DB a poslanie na terminal
            prioritneUlohy = True
        End If
        If gParamXMLConfig.MSOn = "1" Then '  Presun do DF  Download pripravenych uzivatelov z DB a poslanie na terminal
            If gParamXMLConfig.MSTime <> "" Then
                prioritneUlohy = True
            End If
        End If
        If gParamXMLConfig.N2On = "1" And gParamXMLConfig.N2ImpEmpl <> "" Then '  Import zamestnancov z Net2
            prioritneUlohy = True
        End If
        If gParamXMLConfig.MailBackup <> "" Then '  Presun do DF  Zalohovanie nahodnych dni z historie do suboru
            prioritneUlohy = True
        End If
        If gParamXMLConfig.StrExportPlanTable.Rows.Count > 0 Then '  Presun do DF    export planovacie
            prioritneUlohy = True
        End If
        If Not prioritneUlohy Then
            ' Nothing is scheduled, so the timer is put into the same stopped state that
            ' StopTimerIne produces.
            mTimerIne2.Change(-1, -1)
            lblTimerIne.BackColor = Color.Red
            lblTimerIne.Text = "        Zastavený"
            lblTimerIne.Refresh()
            Exit Sub
        End If
        '----------------------------------------------------------

        mTimerIne2.Change(0, 1000)
        lblTimerIne.BackColor = Color.Lime
        lblTimerIne.Text = "        Spustený"
        lblTimerIne.Refresh()
    End Sub
    ''' <summary>
    ''' Called before every modal dialog and manual transfer, so the timer's scheduled work does not
    ''' run during them. InicializaciaTimerIne restarts it afterwards.
    ''' </summary>
    Private Sub StopTimerIne()
        mTimerIne2.Change(-1, -1)
        lblTimerIne.BackColor = Color.Red
        lblTimerIne.Text = "        Zastavený"
        lblTimerIne.Refresh()
    End Sub
    ''' <summary>
    ''' Stops the timer and lets pending messages run before the parameter dialog opens. After the
    ''' dialog closes, it restarts the timer from the new settings and refreshes the camera state,
    ''' the transfer parameters, the file rows and the phantom options.
    ''' </summary>
    Private Sub mnuParamDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParamDF.Click
        StopTimerIne()
        Application.DoEvents()

        Dim frmDF As frmParamDF
        frmDF = New frmParamDF
        frmDF.Init()
        frmDF.ShowDialog(Me)
        InicializaciaTimerIne()

        KamerovySystemSpusteny()
        ZobrazParametrePrenosov()
        VypisInfoOSuboroch()
        MoznostiFantomExe()
    End Sub
#End Region
#Region "Download - ComboBoxClick"
    ''' <summary>
    ''' Runs a download only when DetectZaltazoServiceOznam returns True. It uses no external file,
    ''' starts as Timeprox plus Master, and offers a terminal choice.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If Not DetectZaltazoServiceOznam() Then
            Exit Sub
        End If
        JednorazovyManualnyDown("", eTypTerminalu.eTimeproxMaster, True)
    End Sub
    ''' <summary>
    ''' Returns True when no transfer reported a nonzero result, and also when the user cancels the
    ''' terminal choice. It returns False only when a connection fails to open. Every exit
    ''' re-enables the buttons and restarts the timer.
    ''' </summary>
    Private Function JednorazovyManualnyDown(ExtSubor As String, TypTerminaluTM As eTypTerminalu, PonuknutVyberTerm As Boolean) As Boolean

        Dim DBConnPRI, DBConnSEC As SqlConnection
        'zakaz Tlacidla
        ZakazTlacidla()

        '-------------Upravy - vypnutie timeru - zastavil sa po vadzkach.
        StopTimerIne()
        '-------------

        Dim VysledokCyklus As Integer = 0
        Dim ChybnyPrenos As Boolean = False

        Dim ClockTerminalu As String = ""
        ' When NoTransDB is not "0" no connection is opened, and DBConnPRI and DBConnSEC are passed
        ' on as Nothing.
        If gParamXMLConfig.NoTransDB = "0" Then
            If Not DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, True, True, "") Then
                InicializaciaTimerIne()

                StandardnePristupneTlacidla()
                Return False
            End If
            If Not DBConnectionOPEN(Me, DBConnSEC, eTypConn.SECONDARY, True, True, "") Then
                ' A failed secondary connection closes the already opened primary one before
                ' returning.
                DBConnectionCLOSE(DBConnPRI)
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                Return False
            End If
        End If
        If gParamXMLConfig.N2On = "1" Then
            ' Net2 mode skips terminal selection and ignores ExtSubor, and any nonzero result
            ' marks the transfer as failed.
            VysledokCyklus = PrenosUdajovDownloadNet2(False, DBConnPRI, DBConnSEC)
            If VysledokCyklus <> 0 Then
                ChybnyPrenos = True
            End If
        Else
            If ExtSubor = "" Then 'Vyber terminalu z ponuky.
                'Ak pri timeproxe je vstup aj do MASTER tak sa nezobrazi namiesto toho sa zmeni typTerm
                If PonuknutVyberTerm Then
                    Dim zoznamTerm As New ArrayList
                    VytvorArrayTerminalov2(zoznamTerm, eTypTerminalu.eTimeproxMaster, DBConnPRI)
                    ' The selection dialog appears only for more than one terminal. With zero or
                    ' one, ClockTerminalu stays "" and TypTerminaluTM keeps the value passed in.
                    If Not zoznamTerm Is Nothing AndAlso zoznamTerm.Count > 1 Then
                        Dim frmVsetkyD As New frmVyberTerm2
                        frmVsetkyD.zoznamTerm = zoznamTerm
                        frmVsetkyD.Init("Prenos prerušení z terminálu")
                        If frmVsetkyD.ShowDialog(Me) = DialogResult.OK Then
                            ' OK with an empty clock leaves the type and clock as they were, so
                            ' the download continues with the defaults.
                            If frmVsetkyD.ClockTerminalu <> "" Then
                                TypTerminaluTM = frmVsetkyD.TypTerminalu
                                ClockTerminalu = frmVsetkyD.ClockTerminalu
                            End If
                        Else
                            ' Cancel ends the operation without downloading but still returns
                            ' True, so callers see it as success.
                            DBConnectionCLOSE(DBConnPRI)
                            DBConnectionCLOSE(DBConnSEC)
                            InicializaciaTimerIne()
                            StandardnePristupneTlacidla()
                            Return True
                        End If
                    End If
                End If
            End If
            If TypTerminaluTM = eTypTerminalu.eTimeproxMaster Then
                ' pripad ako Klub, tam sa posielaju vsetky udaje na vsetky terminaly jeden timeprox a jeden master
                ' preto potrebujeme 2 klubove prepinace po jednom ku kazdemu termnialu. Prepinac TerminalTimeprox
                ' a TerminalMaster sa uz pouzivaju len na priznaky, ze je ci nie je dany terminal vybaveny pre klubove prepinace
                ' nemusi byt vzdy aj otupnyeny tak ako je to pri vstupoch, kde sa doplna aj Tlacitka a reader so zasuvkou.
                VysledokCyklus = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, True, ExtSubor, ClockTerminalu, DBConnPRI, DBConnSEC)
                ' The Master download runs even when the Timeprox download failed. Results of 0
                ' and 2, for example, still set ChybnyPrenos.
                Dim VysledokMaster As Integer = PrenosUdajovDownload(eTypTerminaluTM.eMaster, True, ExtSubor, ClockTerminalu, DBConnPRI, DBConnSEC)
                If VysledokCyklus <> 0 Or VysledokMaster <> 0 Then
                    ChybnyPrenos = True
                End If
            Else
                VysledokCyklus = PrenosUdajovDownload(TypTerminaluTM, True, ExtSubor, ClockTerminalu, DBConnPRI, DBConnSEC)
                If VysledokCyklus <> 0 Then
                    ChybnyPrenos = True
                End If
            End If
        End If

        DBConnectionCLOSE(DBConnPRI)
        DBConnectionCLOSE(DBConnSEC)

        '-------------Upravy - zapnutie timeru - zastavil sa po vadzkach.
        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
        'vynulovat vsetky casy do zostavajuci cas
        lblCasDo.Text = ""
        JednorazovyManualnyDown = Not ChybnyPrenos

    End Function

#End Region
#Region "Upload - CheckBoxClick"
    ''' <summary>
    ''' Reports failure only by setting chyba to True and never resets it, so the caller must pass
    ''' False. Unlike the download, it re-enables the buttons before restarting the timer.
    ''' </summary>
    Private Sub JednorazovyManualnyUp(ByRef chyba As Boolean, Optional ByVal ZExtSuboru As Boolean = False)
        Dim UspesnostPrenosu As Boolean
        Dim DBConnPRI, DBConnSEC As SqlConnection

        'zakaz Tlacidla
        ZakazTlacidla()

        '-------------Upravy - vypnutie timeru - zastavil sa po vadzkach.
        StopTimerIne()
        '-------------Upravy - vypnutie timeru - zastavil sa po vadzkach.

        If gParamXMLConfig.NoTransDB = "0" Then
            If Not DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, True, True, "") Then
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                chyba = True
                Exit Sub
            End If
            If Not DBConnectionOPEN(Me, DBConnSEC, eTypConn.SECONDARY, True, True, "") Then
                DBConnectionCLOSE(DBConnPRI)
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                chyba = True
                Exit Sub
            End If
        End If
        Dim CasPocZac As Integer
        Dim CasPocKon As Integer

        ' UspesnostPrenosu False after the upload is the only failure path that does not come from
        ' opening a connection.
        UspesnostPrenosu = PrenosUdajovUpload(True, False, DBConnPRI, DBConnSEC, ZExtSuboru, CasPocZac, CasPocKon)

        DBConnectionCLOSE(DBConnPRI)
        DBConnectionCLOSE(DBConnSEC)
        StandardnePristupneTlacidla()
        '-------------Upravy - zapnutie timeru - zastavil sa po vadzkach.
        InicializaciaTimerIne()
        '-------------Upravy - zapnutie timeru - zastavil sa po vadzkach.

        If Not UspesnostPrenosu Then
            chyba = True
        End If

    End Sub

    ''' <summary>
    ''' Starts from a fresh False chyba, runs the upload, shows a success or error message, then
    ''' returns the button to the system control colour.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim chyba As Boolean

        ' If DetectZaltazoServiceOznam returns False, nothing is transferred and no message is
        ' shown here.
        If Not DetectZaltazoServiceOznam() Then
            Exit Sub
        End If

        JednorazovyManualnyUp(chyba)
        If chyba Then
            MsgBox("Prenos zoznamu platných kariet ukončený s chybou.", vbInformation + vbOKOnly)
        Else
            MsgBox("Prenos zoznamu platných kariet ukončený.", vbInformation + vbOKOnly)
        End If
        cmdUp.BackColor = SystemColors.Control

    End Sub
#End Region

#Region " INFO Ciselnik Enum "
    ''' <summary>
    ''' Closing is cancelled exactly when zrusit holds True after Shutdown returns. It starts as
    ''' False, so the form closes unless Shutdown sets it.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim zrusit As Boolean
        Shutdown(True, "", zrusit)
        e.Cancel = zrusit
    End Sub
#End Region

#Region "Posun datumu"

#End Region

End Class
