' Runs the main form's TIMEPROX terminal maintenance commands, imports recorded interruptions from
' external files, checks scheduled times on a timer, and assembles one day of MASMAN export data.
' Each terminal command handler follows the same pattern: it confirms, disables buttons and stops
' the other timer, runs a command script through RunXFantom, then restarts the timer and restores
' the buttons. After a terminal reset, the buttons for the follow-up transfers are coloured light
' green, and each of those handlers clears its own colour once it succeeds. Imports reset the
' mPlatneKarty and mNeplatneKarty counters before they start. The timer callback only raises
' mVykonaj* request flags, guarding each with an mBol*Vcase latch so that a request is raised once
' per matching minute.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports WinSCP
Imports ZaltaZo.Main
Imports ZaltaZo.CommonModule
Imports ZaltaZo.frmChyba

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the terminal by running pep.cmd. If a trans.rep file is left from before the reset,
    ''' it is offered for loading into the database and then deleted, and the user is reminded which
    ''' transfers must follow. The timer and buttons are restored at the end whether or not the
    ''' script succeeded.
    ''' </summary>
    Private Sub cmdTimeproxReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimeproxReset.Click
        ' Nothing runs unless DetectZaltazoServiceOznam returns True.
        If DetectZaltazoServiceOznam() Then
            If MsgBox("Skutočne chcete resetovať terminál a preniesť aplikáciu do terminálu?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' Lets the form repaint after the confirmation box closes and before the blocking script
        ' run starts.
        Application.DoEvents()

        ' Buttons are disabled and the timer is stopped so that neither a second click nor a
        ' scheduled action runs during the script. Both are undone at the end of the method on
        ' every path that gets past the confirmation.
        ZakazTlacidla()
        StopTimerIne()
        ZapisDoProtokolSuboru("RSTPRX " & gParamXMLConfig.ComApp, "", False)

        Dim vyst1 As Int32, vyst2 As Int32
        Dim ret As eVysledok
        ' Only vPoriadku counts as success. Any other result skips the trans.rep handling and the
        ' reminders, and the vyst1 and vyst2 outputs are not used here.
        ret = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, "pep.cmd", "", True, "Reset terminálu", vyst1, vyst2)
        If ret = eVysledok.vPoriadku Then
            cmdTimeproxReset.BackColor = SystemColors.Control

            Dim strFileRepTM As String

            strFileRepTM = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", "", "")

            ' A trans.rep left on disk holds records the terminal captured before the reset. It is
            ' passed to ZalohaPreruseni before the question, so that call happens whichever answer
            ' the user gives.
            If File.Exists(strFileRepTM) Then
                ZalohaPreruseni(eTypTerminalu.eTimeprox, strFileRepTM, 2, "")
                If MsgBox("UPOZORNENIE" & vbCrLf & vbCrLf & _
                          "Pred resetom terminálu boli v pamäti terminálu zosnímané prerušenia zamestnancov, ktoré ešte neboli prenesené do databázy." & vbCrLf & vbCrLf & _
                          "Chcete uložiť tieto prerušenia do databázy dochádzkového systému?", _
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    ' Answering No only writes a log entry with the PRBCK tag, but the file is
                    ' still deleted below.
                    ZapisDoProtokolSuboru("RSTPRX PRBCK " & gParamXMLConfig.ComApp, "", False)
                Else
                    Dim DBConnPRI As SqlConnection
                    Dim DBConnSEC As SqlConnection

                    ' Both the primary and secondary connections are opened because
                    ' NacitanieRepTimeprox receives both. They are closed again right after the
                    ' load.
                    DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, True, True, "")
                    DBConnectionOPEN(Me, DBConnSEC, eTypConn.SECONDARY, True, True, "")
                    NacitanieRepTimeprox(strFileRepTM, True, DBConnPRI, DBConnSEC, -1)
                    ' The log entry carries the card counters the load just updated, for example
                    ' "[12;1] RSTPRX P". The counters are then zeroed so the next import starts
                    ' from 0.
                    ZapisDoProtokolSuboru("[" & mPlatneKarty & ";" & mNeplatneKarty & "] RSTPRX " & gParamXMLConfig.ComApp, "", False)
                    mPlatneKarty = 0
                    mNeplatneKarty = 0
                    DBConnectionCLOSE(DBConnPRI)
                    DBConnectionCLOSE(DBConnSEC)
                End If

                Try
                    ' The read-only attribute is cleared first so that deleting the file can
                    ' succeed.
                    If (File.GetAttributes(strFileRepTM) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        File.SetAttributes(strFileRepTM, FileAttributes.Normal)
                    End If
                    ' The file is deleted on both answers, so the same records are not found again
                    ' at the next reset. A failure is only shown and logged as #err(ek)#, and the
                    ' method carries on.
                    Kill(strFileRepTM)
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súboru '" & strFileRepTM & "' došlo k chybe." & vbCrLf & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                    Dim err As String
                    err = ex.Message
                    ZapisDoProtokolSuboru("#err(ek)# " & err, "", False)
                End Try

            End If
            Dim pomstr As String
            pomstr = "Reset terminálu TIMEPROX a prenos aplikácie ukončený." & vbCrLf & vbCrLf & "UPOZORNENIE" _
                     & vbCrLf & "Po resete je ešte stlačením príslušných tlačidiel potrebné preniesť do terminálu:" _
                     & vbCrLf & "  - aktuálny dátum a čas " _
                     & vbCrLf & "  - zoznam prerušení " _
                     & vbCrLf & "  - zoznam platných kartičiek " _
                     & vbCrLf & "  - nastavenie zimného a letného času "
            ' When ComApp is "P", the time-zone step is left out of the reminder, and
            ' cmdTimeproxCasTab is not highlighted below.
            If gParamXMLConfig.ComApp <> "P" Then pomstr = pomstr & vbCrLf & "  - nastavenie časových pásiem "
            MsgBox(pomstr, MsgBoxStyle.Information)
            ' Light green marks the transfers still to be done. cmdTimeproxZLcas and
            ' cmdTimeproxCasTab set their own colour back to Control when their script succeeds.
            cmdTimeproxTime.BackColor = Color.LightGreen
            cmdTimeproxPrer.BackColor = Color.LightGreen
            cmdUp.BackColor = Color.LightGreen
            cmdTimeproxZLcas.BackColor = Color.LightGreen

            If gParamXMLConfig.ComApp <> "P" Then
                cmdTimeproxCasTab.BackColor = Color.LightGreen
            End If
        End If

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Stops the timer while the terminal connection dialog is open. The dialog is shown only if
    ''' Init returns True, and the timer is restarted afterwards in either case.
    ''' </summary>
    Private Sub mnuPripojTIMEPROX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPripoj.Click
        StopTimerIne()
        Application.DoEvents()

        Dim mod_zmeny As New frmParamTerm2
        If mod_zmeny.Init Then
            mod_zmeny.ShowDialog(Me)
        End If
        mod_zmeny = Nothing

        InicializaciaTimerIne()
    End Sub

    ''' <summary>
    ''' Shows the terminal error text in a modal frmPhantomErr dialog owned by this form.
    ''' </summary>
    Private Sub ZobrazenieMsgBoxPhantomErr(ByVal TypTerm As eTypTerminalu, ByVal TextChyby As String)
        Dim mPhantomErr As New frmPhantomErr()

        mPhantomErr.Init(TypTerm, TextChyby)
        mPhantomErr.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Runs general.cmd with the same confirm, disable and restore pattern as the reset. Success
    ''' clears the highlight set after a reset.
    ''' </summary>
    Private Sub cmdTimeproxZLcas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimeproxZLcas.Click
        If DetectZaltazoServiceOznam() Then
            If MsgBox("Skutočne chcete nastaviť parametre pre zmenu letného a zimného času?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Application.DoEvents()

        ZakazTlacidla()
        StopTimerIne()

        Dim pomstr As String
        pomstr = "Nastavenie zimného a letného času"
        Dim vyst1 As Int32, vyst2 As Int32
        Dim ret As eVysledok
        ret = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, "general.cmd", "", True, pomstr, vyst1, vyst2)
        If ret = eVysledok.vPoriadku Then
            MsgBox("Nastavenie zimného a letného času ukončené.", MsgBoxStyle.Information)
            cmdTimeproxZLcas.BackColor = SystemColors.Control
        End If

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
    End Sub

    ''' <summary>
    ''' Calls the import without a directory, so the user picks a single file.
    ''' </summary>
    Private Sub mnuDownExtFileT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownExtFileT.Click
        PrenosZBackupTimeprox()
    End Sub

    ''' <summary>
    ''' Drops the reference once the error form is disposed, so the field no longer points at a
    ''' disposed form.
    ''' </summary>
    Private Sub mFrmChyba_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mFrmChyba.Disposed
        mFrmChyba = Nothing
    End Sub


    ''' <summary>
    ''' Counts down: each tick subtracts one second from mCasWait and shows it. For example,
    ''' starting from 00:00:03, the third tick reaches midnight, stops the timer, enables Start
    ''' again and calls StartClick.
    ''' </summary>
    Private Sub timerWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerWait.Tick
        mCasWait = DateAdd(DateInterval.Second, -1, mCasWait)
        lblCasDo.Text = mCasWait.ToLongTimeString

        lblCasDo.Refresh()

        If mCasWait = #12:00:00 AM# Then
            timerWait.Stop()
            cmdStart.Enabled = True
            StartClick()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmInfo modally in mode 1.
    ''' </summary>
    Private Sub cmdInfoErrorRep_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mFrmInfo As New frmInfo
        mFrmInfo.Init(1)
        mFrmInfo.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Clears the connection error panel and the countdown label.
    ''' </summary>
    Private Sub ClearDisplayDown()
        ZobrazPanelChybaConn(0, "")
        lblCasDo.Text = ""
    End Sub

    ''' <summary>
    ''' Passes the application folder to NastavAtribut.
    ''' </summary>
    Private Sub mnuZrusReadOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZrusReadOnly.Click
        NastavAtribut(Application.StartupPath)
    End Sub

    ''' <summary>
    ''' Imports TIMEPROX records. With no dir, the user chooses one file and sees a result message.
    ''' With a dir, every file in that folder is imported without any message. Inside this method,
    ''' File is the dialog, not System.IO.File.
    ''' </summary>
    Private Sub PrenosZBackupTimeprox(Optional ByVal dir As String = "")
        mPlatneKarty = 0
        mNeplatneKarty = 0
        Dim File As New OpenFileDialog
        If dir = "" Then
            ' Because CheckFileExists is False, the dialog can return a name that does not exist,
            ' and that name is passed to JednorazovyManualnyDown as is.
            File.CheckFileExists = False
            File.Title = "Súbor so zosnímanými prerušeniami"
            File.DefaultExt = "txt"
            File.InitialDirectory = Application.StartupPath & "\"
            File.Filter = "Dátové súbory (*.rep  *.txt)|*.rep;*.txt|Všetky súbory (*.*)|*.*"

            If File.ShowDialog(Me) = DialogResult.OK Then
                ZapisDoProtokolSuboru("IMPORT " & File.FileName, "", False)
                If JednorazovyManualnyDown(File.FileName, eTypTerminalu.eTimeprox, False) Then
                    MsgBox("Prenos údajov z externého súboru ukončený.", MsgBoxStyle.Information)
                Else
                    MsgBox("Pri prenose údajov z externého súboru došlo k chybe.", MsgBoxStyle.Exclamation)
                End If
            End If
        Else
            Dim fileName As String
            ' GetFiles is not recursive and applies no extension filter. The result of each import
            ' is ignored, so one failed file does not stop the others.
            For Each fileName In IO.Directory.GetFiles(dir)
                ZapisDoProtokolSuboru("IMPORT " & fileName, "", False)
                JednorazovyManualnyDown(fileName, eTypTerminalu.eTimeprox, False)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Splits a file that mixes both terminal types into two temporary files: lines containing
    ''' "type=" go to the MASTER part and all other lines go to the TIMEPROX part. Each part is then
    ''' imported with its own terminal type.
    ''' </summary>
    Private Sub PrenosZBackupTimeproxMaster()
        Dim stcReader As IO.StreamReader
        Dim stcWriterMaster As IO.StreamWriter
        Dim stcWriterTimeprox As IO.StreamWriter
        Dim strTMp As String, strMp As String, strTxt As String

        mPlatneKarty = 0
        mNeplatneKarty = 0
        Dim File As New OpenFileDialog
        File.CheckFileExists = False
        File.Title = "Súbor so zosnímanými prerušeniami"
        File.DefaultExt = "rep"
        File.InitialDirectory = Application.StartupPath & "\"
        File.Filter = "Dátové súbory (*.rep  *.txt)|*.rep;*.txt|Všetky súbory (*.*)|*.*"

        If File.ShowDialog(Me) = DialogResult.OK Then
            ZapisDoProtokolSuboru("IMPORT TM" & File.FileName, "", False)
            ' The importtemp folder is emptied if it exists, or created if it does not. A
            ' FileNotFoundException, as when the folder is already empty, is ignored, while any
            ' other failure aborts the import.
            If IO.Directory.Exists(Application.StartupPath & "\importtemp") Then
                Try
                    Kill(Application.StartupPath & "\importtemp\*.*")
                Catch ex As FileNotFoundException
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní súborov z adresára " & Application.StartupPath & "\importtemp došlo k chybe." & vbCrLf & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                    ZapisDoProtokolSuboru("#err(imt1)# " & ex.Message, "", False)
                    Exit Sub
                End Try

            Else
                Try
                    IO.Directory.CreateDirectory(Application.StartupPath & "\importtemp")
                Catch ex As Exception
                    MsgBox("Pri vytvorení dočasného adresára " & Application.StartupPath & "\importtemp došlo k chybe." & vbCrLf & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                    ZapisDoProtokolSuboru("#err(imt2)# " & ex.Message, "", False)
                    Exit Sub
                End Try
            End If

            Try
                Dim dat As DateTime = DateTime.Now
                ' Builds a 14-digit yyyyMMddHHmmss stamp. Each part is padded by taking the last
                ' two characters of "0" plus the value, so 7 gives "07" and 12 gives "012", which
                ' becomes "12".
                Dim dattxt As String = dat.Year & Strings.Right("0" & dat.Month, 2) & Strings.Right("0" & dat.Day, 2) & _
                    Strings.Right("0" & dat.Hour, 2) & Strings.Right("0" & dat.Minute, 2) & Strings.Right("0" & dat.Second, 2)
                ' The stamp prefix keeps names apart between runs, for example
                ' <stamp>_T_<name>.rep and <stamp>_M_<name>.rep.
                strTMp = Application.StartupPath & "\importtemp\" & dattxt & "_T_" & Path.GetFileNameWithoutExtension(File.FileName) & ".rep"
                strMp = Application.StartupPath & "\importtemp\" & dattxt & "_M_" & Path.GetFileNameWithoutExtension(File.FileName) & ".rep"
                stcWriterTimeprox = New IO.StreamWriter(strTMp)
                stcWriterMaster = New IO.StreamWriter(strMp)
                stcReader = IO.File.OpenText(File.FileName)
                strTxt = stcReader.ReadLine
                While Not strTxt Is Nothing
                    ' Any occurrence of "type=" anywhere in the line sends the line to the MASTER
                    ' part.
                    If InStr(strTxt, "type=") > 0 Then
                        stcWriterMaster.WriteLine(strTxt)
                    Else
                        stcWriterTimeprox.WriteLine(strTxt)
                    End If
                    strTxt = stcReader.ReadLine
                End While

            Catch ex As Exception
                MsgBox("Pri rozdelení súboru '" & File.FileName & "' došlo k chybe." & vbCrLf & "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                ZapisDoProtokolSuboru("#err(imt3)# " & ex.Message, "", False)
                Exit Sub
            Finally
                ' Finally closes all three streams, on success and on Exit Sub alike, so both
                ' parts are fully written before they are imported.
                If Not (stcReader Is Nothing) Then stcReader.Close()
                If Not (stcWriterTimeprox Is Nothing) Then stcWriterTimeprox.Close()
                If Not (stcWriterMaster Is Nothing) Then stcWriterMaster.Close()
            End Try
            ' A failed split ends the method above, so neither part is imported.
            If IO.File.Exists(strTMp) Then
                If JednorazovyManualnyDown(strTMp, eTypTerminalu.eTimeprox, False) Then
                    MsgBox("Prenos údajov terminálu TIMEPROX z externého súboru ukončený.", MsgBoxStyle.Information)
                Else
                    MsgBox("Pri prenose údajov terminálu TIMEPROX z externého súboru došlo k chybe.", MsgBoxStyle.Exclamation)
                End If
            End If
            If IO.File.Exists(strMp) Then
                If JednorazovyManualnyDown(strMp, eTypTerminalu.eMaster, False) Then
                    MsgBox("Prenos údajov terminálu MASTER z externého súboru ukončený.", MsgBoxStyle.Information)
                Else
                    MsgBox("Pri prenose údajov terminálu MASTER z externého súboru došlo k chybe.", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
        ' This message appears even when the file dialog was cancelled.
        MsgBox("Import ukončený.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Imports one user-chosen file as MASTER terminal data, after resetting the card counters.
    ''' </summary>
    Private Sub PrenosZBackupMaster()
        mPlatneKarty = 0
        mNeplatneKarty = 0
        Dim File As New OpenFileDialog
        File.CheckFileExists = False
        File.Title = "Súbor so zosnímanými prerušeniami"
        File.DefaultExt = "txt"
        File.InitialDirectory = Application.StartupPath & "\"
        File.Filter = "Dátové súbory (*.rep  *.txt)|*.rep;*.txt|Všetky súbory (*.*)|*.*"

        If File.ShowDialog(Me) = DialogResult.OK Then
            ZapisDoProtokolSuboru("IMPORT M " & File.FileName, "", False)
            If JednorazovyManualnyDown(File.FileName, eTypTerminalu.eMaster, False) Then
                MsgBox("Prenos údajov z externého súboru ukončený.", MsgBoxStyle.Information)
            Else
                MsgBox("Pri prenose údajov z externého súboru došlo k chybe.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub mnuMoznosti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoznosti.Click
    End Sub

    ''' <summary>
    ''' Opens the time-zone settings dialog only if its Init returns True.
    ''' </summary>
    Private Sub mnuCasPasma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCasPasma.Click
        Dim mod_zmeny As New frmCasPasma
        If mod_zmeny.Init Then
            mod_zmeny.ShowDialog(Me)
        End If
        mod_zmeny = Nothing
    End Sub

    ''' <summary>
    ''' Runs ttable.cmd to transfer the time zones, using the same pattern as the other terminal
    ''' commands. Success clears the button highlight.
    ''' </summary>
    Private Sub cmdTimeproxCasTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimeproxCasTab.Click
        If DetectZaltazoServiceOznam() Then
            If MsgBox("Skutočne chcete preniesť nastavené časové pásma snímacích terminálov?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Application.DoEvents()

        ZakazTlacidla()
        StopTimerIne()

        Dim pomstr As String = ""
        pomstr = "Nastavenie časových pásiem"

        Dim vyst1 As Int32, vyst2 As Int32
        Dim ret As eVysledok
        ret = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, "ttable.cmd", "", True, pomstr, vyst1, vyst2)
        If ret = eVysledok.vPoriadku Then
            MsgBox("Nastavenie časových pásiem ukončené.", MsgBoxStyle.Information)
            cmdTimeproxCasTab.BackColor = SystemColors.Control
        End If

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
    End Sub

    ''' <summary>
    ''' Each configured HH:MM time is checked against the current hour and minute. On the first tick
    ''' in a matching minute, the latch is set along with its mVykonaj flag, and on later ticks in
    ''' that minute nothing changes. Once the minute has passed, the latch is cleared so the next
    ''' day's match fires again. This method only sets the flags and never clears them.
    ''' </summary>
    Private Sub mTimerIne2_Tick(ByVal state As Object)
        Dim hodina As Integer, minuta As Integer
        Dim aktHodina As Integer, aktMinuta As Integer
        Dim pomdate As Date
        pomdate = Date.Now
        aktMinuta = pomdate.Minute
        aktHodina = pomdate.Hour

        Try
            If gParamXMLConfig.UploadTime <> "" Then
                ' If KontrolaCasu returns False, the block is skipped and the latch is left as it
                ' is. The hodina and minuta variables are reused by every block.
                If KontrolaCasu(gParamXMLConfig.UploadTime, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolUploadVcase = False Then
                            mBolUploadVcase = True
                            mVykonajUpload = True
                        End If
                    Else
                        mBolUploadVcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.ContCD <> "" Then
                If KontrolaCasu(gParamXMLConfig.ContCD, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolCDVcase = False Then
                            mBolCDVcase = True
                            mVykonajCD = True
                        End If
                    Else
                        mBolCDVcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.ShutdownApp <> "" Then
                If KontrolaCasu(gParamXMLConfig.ShutdownApp, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolShutdownVcase = False Then
                            mBolShutdownVcase = True
                            mVykonajShutdown = True
                        End If
                    Else
                        mBolShutdownVcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.Import1Time <> "" Then
                If KontrolaCasu(gParamXMLConfig.Import1Time, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolImport1Vcase = False Then
                            mBolImport1Vcase = True
                            mVykonajImport1 = True
                        End If
                    Else
                        mBolImport1Vcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.Import2Time <> "" Then
                If KontrolaCasu(gParamXMLConfig.Import2Time, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolImport2Vcase = False Then
                            mBolImport2Vcase = True
                            mVykonajImport2 = True
                        End If
                    Else
                        mBolImport2Vcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.MSOn = "1" Then
                ' MSTime entries "cas-od,t1-do_,t2" separated by "|": the entry whose cas is now
                ' collects its interval "od,t1-do_,t2" for today. mZhranCas is the cas of the entry
                ' that holds the latch; the latch is released once that minute has passed.
                For Each zaznam As String In Split(gParamXMLConfig.MSTime, "|")
                    Dim st() As String = Split(zaznam, "-")
                    ' AndAlso keeps KontrolaCasu from being called for entries that do not have
                    ' three parts. Every entry shares one latch, so a second entry for the same
                    ' minute is not collected while the first holds it.
                    If st.Length = 3 AndAlso KontrolaCasu(st(0), hodina, minuta) AndAlso aktMinuta = minuta AndAlso aktHodina = hodina Then
                        If mBolZhranMasmanVcase = False Then
                            mBolZhranMasmanVcase = True
                            mZhranCas = st(0)
                            mIntervalZhranMasman = st(1) & "-" & st(2)
                            mVykonajZhranMasman = True
                        End If
                    ElseIf st(0) = mZhranCas Then
                        mBolZhranMasmanVcase = False
                    End If
                Next
            End If
            ' The employee import is scheduled only when N2 is switched on and a time is set.
            If gParamXMLConfig.N2On = "1" And gParamXMLConfig.N2ImpEmpl <> "" Then
                If KontrolaCasu(gParamXMLConfig.N2ImpEmpl, hodina, minuta) Then
                    If aktMinuta = minuta And aktHodina = hodina Then
                        If mBolNet2ImpZamVcase = False Then
                            mBolNet2ImpZamVcase = True
                            mVykonajNet2ImpZam = True
                        End If
                    Else
                        mBolNet2ImpZamVcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.MailBackup <> "" Then
                ' There is no latch here: the flag is set on every tick while today is later than
                ' MailBackupLast.
                If Date.Today > gParamXMLConfig.MailBackupLast Then
                    mVykonajMailBackup = True
                End If
            End If

            ' Any plan row dated before today whose CAS matches the current minute stores that CAS
            ' in mVykonajStrSysMailObjed. This repeats on each tick in that minute, and if several
            ' rows match, the last one in table order wins.
            If gParamXMLConfig.StrExportPlanTable.Rows.Count > 0 Then
                For Each datRow As DataRow In gParamXMLConfig.StrExportPlanTable.Rows
                    If CDate(datRow("DATUMODOS")) < Date.Today Then
                        If KontrolaCasu(CStr(datRow("CAS")), hodina, minuta) Then
                            If aktMinuta = minuta And aktHodina = hodina Then
                                mVykonajStrSysMailObjed = CStr(datRow("CAS"))
                            End If
                        End If
                    End If
                Next
            End If

            ' The timed work runs on each tick unless periodic download is switched on.
            If Not mPeriodDownload_ON Then
                VykonajCinnost2Casovac()
            End If

        Catch ex As Exception
            ZapisDoProtokolSuboru("TimerUP error: " & ex.Message, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Collects one day's records into t from MASMAN&lt;yyyyMMdd&gt;.txt in the day's folder under
    ''' MSDir, and optionally from the MASTER backup file. When ZotriedUloz is set, it sorts them,
    ''' appends them to the output file, stores the count in pocet and empties t. t is ByRef because
    ''' sorting returns a new table that replaces it.
    ''' </summary>
    Private Sub ZhranieUdajovMasmanDen(ByVal datum As Date, ByVal CasOd As String, ByVal casDo As String, _
                                       ByRef t As DataTable, ByRef sTableZam As DataTable, _
                                       ByRef sTablePrerusCis As DataTable, ByVal ZotriedUloz As Boolean, _
                                       ByRef pocet As Int32)

        Dim strDen As String
        Dim strFileBack As String
        Dim strFileIN As String
        Dim BolPrenesMasman As Boolean = False

        ' Builds the day as eight digits: a four-digit year followed by a two-digit month and day.
        strDen = Format(datum.Year, "0000") & Format(datum.Month, "00") & Format(datum.Day, "00")

        If Directory.Exists(gParamXMLConfig.MSDir) Then
            Dim A_Dir As String
            Dim strFile As String
            Dim fileInMasman As String
            ' File names are appended directly to A_Dir, so A_Dir needs the trailing separator
            ' added by VratAdresarLomitko.
            A_Dir = VratAdresarLomitko(VratAdresarLomitko(gParamXMLConfig.MSDir) & strDen)
            strFileBack = A_Dir & "SVYDO" & strDen & ".txt"
            ' A failure to create the folder is only logged. The Directory.Exists check below then
            ' takes the not-found branch and leaves the method.
            If Not Directory.Exists(A_Dir) Then
                Try
                    MkDir(A_Dir)
                Catch ex As Exception
                    Dim pomstring As String = "Pri vytvorení adresára '" & A_Dir & "' došlo k chybe." & " [" & ex.Message & "]"
                    ZapisDoProtokolSuboru("#err(va)# " & strFileBack, "", False)
                End Try
            End If

            If Directory.Exists(A_Dir) Then
                ' Any SVYDO file from an earlier run of the same day is removed before strFileBack
                ' is passed to the backup-file pass.
                If File.Exists(strFileBack) Then
                    Try
                        If (File.GetAttributes(strFileBack) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            File.SetAttributes(strFileBack, FileAttributes.Normal)
                        End If
                        Kill(strFileBack)
                    Catch ex As Exception
                        Dim pomstring As String = "Pri odstraňovaní súboru '" & strFileBack & "' došlo k chybe." & " [" & ex.Message & "]"
                        ZapisDoProtokolSuboru("#err(zs)# " & strFileBack, "", False)
                    End Try
                End If

                Dim pole() As String = Directory.GetFiles(A_Dir)

                fileInMasman = "MASMAN" & strDen & ".txt"

                For i As Integer = 0 To pole.Length - 1
                    strFile = pole(i)
                    ' The match is on the file name (Mono's GetFiles joins A_Dir and the name with
                    ' "/") and ignores case. Only the first matching file is read.
                    If VratSuborCesty(strFile).ToUpper = UCase(fileInMasman) Then
                        ZhranieUdajovMasmanDoplnTablePrerus(t, eTypTerminalu.eMaster, True, datum, CasOd, casDo, sTableZam, sTablePrerusCis, strFile, "")
                        BolPrenesMasman = True
                        Exit For
                    End If
                Next
                If Not BolPrenesMasman Then
                    ZapisDoProtokolSuboru("V adresári pre export z aplikácie MASMAN '" & A_Dir & "' nebol nájdený súbor '" & fileInMasman & "'", "", False)
                End If

                ' When MSOnDZ is "1", the backup is the per-day BackupMaster file in DirBackupDay;
                ' otherwise it is the single FileBackupMaster. A missing file is only logged, and
                ' any MASMAN rows already in t are still written.
                If gParamXMLConfig.TerminalMasterKonf Then
                    If gParamXMLConfig.MSOnDZ = "1" Then
                        strFile = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster" & FormatRRRRMMDD(datum) & ".txt"
                    Else
                        strFile = gParamXMLConfig.FileBackupMaster
                    End If
                    If File.Exists(strFile) Then
                        ZhranieUdajovMasmanDoplnTablePrerus(t, eTypTerminalu.eMaster, False, datum, CasOd, casDo, sTableZam, sTablePrerusCis, strFile, strFileBack)
                    Else
                        ZapisDoProtokolSuboru("Súbor '" & strFile & "' nebol nájdený", "", False)
                    End If
                End If
            Else
                ' These early exits write nothing: t keeps whatever rows it had, and pocet is not
                ' changed.
                ZapisDoProtokolSuboru("Adresár '" & A_Dir & "' nebol nájdený.", "", False)
                Exit Sub
            End If
        Else
            ZapisDoProtokolSuboru("Nedefinovaný adresár pre export z aplikácie MASMAN", "", False)
            Exit Sub
        End If

        Dim strFileOut As String
        Dim swZapis As StreamWriter
        ' When nothing is written, the rows stay in t and pocet is left unchanged.
        If ZotriedUloz AndAlso t.Rows.Count > 0 Then

            ' Sorts by OsCislo and then by Cas, so each employee's records come out in time order.
            t = TriedenieTableDV(t, "OsCislo ASC, Cas ASC")

            ' The output name depends on the day and casDo. If no name can be built, the method
            ' logs and leaves with the sorted rows still in t.
            strFileOut = ZhranieUdajovMasmanVratSuborCaDo(datum, casDo)
            If strFileOut = "" Then
                ZapisDoProtokolSuboru("Nepodarilo sa vygenerovať názov výsledného súboru pre export z aplikácie MASMAN", "", False)
                Exit Sub
            End If

            ' AppendText adds to an existing file, so running the same day again adds lines
            ' instead of replacing them.
            swZapis = System.IO.File.AppendText(strFileOut)
            Dim strTxt As String
            pocet = t.Rows.Count
            Dim rowNew As DataRow
            For Each rowNew In t.Rows
                ' Writes the fields separated by "|": OsCislo cut or padded to 8 characters after
                ' prefixing NulaX(8), then Datum as yyyyMMdd, Cas as HHmmss (7:05:09 becomes
                ' "070509"), TypZaznam and Adresa.
                strTxt = Strings.Right(NulaX(8) & rowNew("OsCislo"), 8) & "|" & Format(rowNew("Datum"), "yyyyMMdd") _
                    & "|" & Format(rowNew("Cas"), "HHmmss") & "|" & rowNew("TypZaznam") & "|" & rowNew("Adresa")
                swZapis.WriteLine(strTxt)
            Next
            ' pocet was taken before clearing. Clearing t means the next call with the same table
            ' starts empty.
            t.Clear()

            If Not swZapis Is Nothing Then
                swZapis.Flush()
                swZapis.Close()
            End If
        End If
    End Sub

End Class
