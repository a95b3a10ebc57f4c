' Handles TIMEPROX terminal tasks from the main form: setting the terminal date and time, building
' and sending the interruption list, listing active terminals, and a Net2 download check. The
' button handlers first call DetectZaltazoServiceOznam, which refuses to continue while
' ZaltazoService is running. The worker then disables the buttons, stops the other timer, prepares
' any file it needs and runs a command script through RunXFantom. It restores the buttons and
' timer on each of its return paths. The interruption file is either copied from a file the user
' picks or generated, from the dsPrerusenie table or from fixed meal labels, depending on flags in
' gParamXMLConfig. Both generated versions write the same 28 numbered fixed-width lines through
' VytvorRiadokPrePrerus.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports WinSCP
Imports System.ServiceProcess

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Downloads the Net2 data file and reports the result by checking which files exist
    ''' afterwards. It returns True on every path, so a caller cannot tell the three outcomes apart
    ''' from the return value.
    ''' </summary>
    Private Function Net2AccessTest() As Boolean
        Dim DatovySubor As String
        Dim ChybovySubor As String
        Dim ExeSubor As String
        Dim WorkDir As String
        Dim LocalPath, RemotePath As String

        DatovySubor = Net2VratNet2CommRep()
        ChybovySubor = Net2VratNet2CommErr()
        ExeSubor = Net2VratNet2CommExe()
        WorkDir = Net2VratNet2CommDir()

        '181220
        Net2Download(DatovySubor, True, LocalPath, RemotePath)

        ' The error file is checked first, so a run that leaves both files on disk is reported as
        ' an error even though a data file exists.
        If File.Exists(ChybovySubor) Then
            MsgBox("Pri prenose pravdepodobne došlo k chybe - chyba je v súbore '" & _
                  ChybovySubor & "'", MsgBoxStyle.Exclamation)

        ElseIf File.Exists(DatovySubor) Then
            MsgBox("Prerušenia boli uložené do súboru '" & DatovySubor & "'", _
                    MsgBoxStyle.Information)

        Else
            ' Neither file exists, which is reported as no interruptions in the interval.
            MsgBox("V danom intervale neboli zaznamenané žiadne prerušenia.", MsgBoxStyle.Information)

        End If

        Return True

    End Function

#Region " Resetovanie časov v termináloch TIMEPROX, WEBTIME "

    ''' <summary>
    ''' Reads the service state again on every call and stores it in gParamXMLConfig. Only SPUSTEN
    ''' blocks the action; any other value lets it go ahead.
    ''' </summary>
    Private Function DetectZaltazoServiceOznam() As Boolean

        gParamXMLConfig.StavZaltazoService = RefreshStavZaltazoService()
        If gParamXMLConfig.StavZaltazoService = eStavTraService.SPUSTEN Then
            MsgBox("Túto činnosť nie je možné vykonať pri spustenej službe ZaltazoService.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Refuses to run while the service is running. Otherwise it sets the time interactively; False
    ''' means the confirmation and the final message are shown.
    ''' </summary>
    Private Sub cmdTimeproxTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimeproxTime.Click

        If Not DetectZaltazoServiceOznam() Then Exit Sub
        Me.NastavAktCasTimeprox2(False)

    End Sub

    ''' <summary>
    ''' PriamoPreVsetky = True (start switch DT) sets all terminals without the question, the
    ''' terminal choice and the final message.
    ''' </summary>
    Private Sub NastavAktCasTimeprox2(ByVal PriamoPreVsetky As Boolean)

        Dim ErrCode As Integer
        Dim PokusO As Integer
        Dim Text As String
        Dim sErr As String
        Dim ResRun As Integer
        Dim sTimeStamp As String
        Dim fFileExamplerName As String

        Dim y, m As String

        ' Only the interactive call asks for confirmation. Answering No leaves before the buttons
        ' or timer are touched, so nothing needs restoring.
        If Not PriamoPreVsetky AndAlso MsgBox("Skutočne chcete nastaviť dátum a čas v termináli TIMEPROX?", _
            vbQuestion + vbYesNo) = vbNo Then Exit Sub

        ' DoEvents processes pending window messages before the buttons are disabled and the other
        ' timer is stopped for the run.
        Application.DoEvents()
        ZakazTlacidla()
        StopTimerIne()

        ' Logs TDTPRX together with gParamXMLConfig.ComApp before the script starts.
        ZapisDoProtokolSuboru("TDTPRX " & gParamXMLConfig.ComApp, "", False)

        ' Direct mode passes an empty caption to RunXFantom; the interactive run passes a caption.
        Text = ""
        If Not PriamoPreVsetky Then
            Text = "Nastavenie času a dátumu"
        End If

        ' Runs td.cmd for the TIMEPROX terminal type. ErrCode and PokusO go in by name so
        ' RunXFantom can fill them, and ResRun is compared with eVysledok.vPoriadku below.
        ResRun = RunXFantom(eTypTerminaluTM.eTimeprox, _
                ProcessWindowStyle.Normal, _
                False, _
                "td.cmd", _
                "", _
                True, _
                Text, _
                ErrCode, _
                PokusO)

        ' The button colour and the message depend only on ResRun = eVysledok.vPoriadku. The timer
        ' and buttons are restored whatever the result.
        If ResRun = eVysledok.vPoriadku Then
            If Not PriamoPreVsetky Then
                MsgBox("Nastavenie času a dátumu ukončené.", MsgBoxStyle.Information)
            End If
            cmdTimeproxTime.BackColor = SystemColors.Control
        End If

        Call InicializaciaTimerIne()
        StandardnePristupneTlacidla()

    End Sub

    ''' <summary>
    ''' Uses the same service guard as the time button, then sends interruptions with ZExtSuboru
    ''' False. The file source then depends only on the NoTransDB setting.
    ''' </summary>
    Private Sub cmdPrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimeproxPrer.Click

        If Not DetectZaltazoServiceOznam() Then Exit Sub
        Me.PrenosPreruseniDoTPRX(False)

    End Sub

    ''' <summary>
    ''' Prepares the file at gParamXMLConfig.FileTimeproxPrerusDat and sends it with prerus.cmd.
    ''' ZExtSuboru True, or NoTransDB = "1", copies a file the user picks. Otherwise the file is
    ''' generated: from fixed labels when VerziaDB_VS = "1", from the database in all other cases.
    ''' Each Exit Function returns the default False after restoring the timer and buttons.
    ''' </summary>
    Private Function PrenosPreruseniDoTPRX(ByVal ZExtSuboru As Boolean) As Boolean

        Dim ErrCode As Integer
        Dim PokusO As Integer
        Dim Text As String
        Dim y, m As String
        Dim sErr As String
        Dim DatSub As String
        Dim ResRun As Integer
        Dim sTimeStamp As String
        Dim fFileExamplerName As String

        ' The start switch PRERUS sends to every terminal without asking.
        If Not mStartVykonajPrenosPrerusTPRXASkonci AndAlso MsgBox("Skutočne chcete aktualizovať prerušenia v termináli podľa dochádzkového systému SVYDO?", _
                vbQuestion + vbYesNo) = vbNo Then
            ' This return comes before the timer is stopped or the buttons are disabled, so no
            ' restore is needed here.
            Return False
        End If

        Application.DoEvents()
        StopTimerIne()
        ZakazTlacidla()

        ' Copy branch: the old target is deleted, then replaced by the chosen file.
        If gParamXMLConfig.NoTransDB = "1" Or ZExtSuboru Then
            Dim UdajSlov As ArrayList


            Dim sFile As New OpenFileDialog

            sFile.Filter = "Dátové súbory (*.dat)|*.dat|Všetky súbory (*.*)|*.*"
            sFile.FileName = "prerus.dat"
            ' CheckFileExists makes the dialog reject names that do not exist, so zdroj names an
            ' existing file when OK is returned.
            sFile.CheckFileExists = True

            If sFile.ShowDialog() = DialogResult.OK Then
                Dim zdroj As String = sFile.FileName
                Dim ciel As String = gParamXMLConfig.FileTimeproxPrerusDat
                Try
                    ' Kill throws FileNotFoundException when the target is missing. That case is
                    ' caught and ignored so the copy still proceeds; any other failure aborts the
                    ' send.
                    Kill(ciel)
                Catch ex As FileNotFoundException

                Catch ex As System.Exception
                    MsgBox("Pri odstraňovaní pôvodného súboru so zoznamom prerušení došlo k chybe." & vbCrLf & "[" & ex.Message & "]", _
                            MsgBoxStyle.Exclamation, "ZaltaZo")
                    sErr = ex.Message
                    ZapisDoProtokolSuboru("#err(gi)# " & sErr, "", False)
                    Call InicializaciaTimerIne()
                    StandardnePristupneTlacidla()
                    Exit Function
                End Try
                ' A failed copy stops the send before the script runs, after the timer and buttons
                ' are restored.
                Try
                    File.Copy(zdroj, ciel, True)
                Catch ex As System.Exception
                    MsgBox("Pri kopírovaní súboru so zoznamom prerušení chybe." & vbCrLf & "[" & ex.Message & "]", _
                            MsgBoxStyle.Exclamation, "ZaltaZo")
                    sErr = ex.Message
                    ZapisDoProtokolSuboru("#err(gy)# " & sErr, "", False)
                    Call InicializaciaTimerIne()
                    StandardnePristupneTlacidla()
                    Exit Function
                Finally
                End Try

            Else
                ' Cancelling the dialog ends the send without running the script.
                Call InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                Exit Function
            End If


        Else
            Cursor.Current = Cursors.WaitCursor
            ' VerziaDB_VS = "1" selects the fixed meal-label list, which needs no database. Any
            ' other value builds the list from dsPrerusenie.
            If gParamXMLConfig.VerziaDB_VS = "1" Then
                ' Both builders show and log their own errors, so only the restore is done here.
                If Not Me.VytvorSuborTprxPrerusDatStrSys(gParamXMLConfig.FileTimeproxPrerusDat) Then
                    Call InicializaciaTimerIne()
                    StandardnePristupneTlacidla()
                    Exit Function
                End If
            Else

                If Not Me.VytvorSuborTprxPrerusDat(gParamXMLConfig.FileTimeproxPrerusDat) Then
                    Call InicializaciaTimerIne()
                    StandardnePristupneTlacidla()
                    Exit Function
                End If

            End If
        End If

        ' Both the copy branch and the generated-file branch reach this point. The wait cursor and
        ' DoEvents show the busy state before the script starts.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Automatic start mode passes an empty caption, as the direct mode of
        ' NastavAktCasTimeprox2 does.
        Text = If(mStartVykonajPrenosPrerusTPRXASkonci, "", "Prenos prerušení do terminálu")

        ' Uses the same arguments as the time run apart from the script name prerus.cmd.
        ResRun = RunXFantom(eTypTerminaluTM.eTimeprox, _
                ProcessWindowStyle.Normal, _
                False, _
                "prerus.cmd", _
                "", _
                True, _
                Text, _
                ErrCode, _
                PokusO)

        ' The button colour is reset only when RunXFantom returns vPoriadku; after a failed run it keeps
        ' its current colour.
        If ResRun = eVysledok.vPoriadku Then
            If Not mStartVykonajPrenosPrerusTPRXASkonci Then MsgBox("Prenos prerušení do terminálu ukončený.", MsgBoxStyle.Information)
            cmdTimeproxPrer.BackColor = SystemColors.Control
        End If

        ' Buttons are restored before the timer is restarted here, the reverse of the order in
        ' NastavAktCasTimeprox2.
        StandardnePristupneTlacidla()
        Call InicializaciaTimerIne()

    End Function

    ''' <summary>
    ''' Builds the interruption file from table dsPrerusenie. The whole table is read into memory
    ''' and the connection is closed, then 28 lines are written with codes 1–4, 9, 10–18, 19, 20 and
    ''' 21–32, in that order. Returns False if the connection fails, the old file cannot be removed,
    ''' the read fails or writing fails.
    ''' </summary>
    Private Function VytvorSuborTprxPrerusDat(ByVal Subor As String) As Boolean

        Dim sSQL As String
        Dim ChybovaSprava As String
        Dim ChybaZapisProtokol As String
        Dim DBConn As SqlConnection
        Dim Chyba As Boolean
        Dim rDt As DataRow()
        Dim SelectStr As String
        Dim dtPrer As DataTable
        Dim RadekZapis As String
        Dim StreamSubor As StreamWriter
        Dim riadok As String
        Dim MaxRiadkov As Integer
        Dim TypPrerusOJ As String
        Dim KodPrerus As String

        ' DBConnectionOPEN handles reporting its own failure. Nothing has been created yet, so
        ' returning False is enough.
        If Not DBConnectionOPEN(Me, DBConn, eTypConn.PRIMARY, True, True, "") Then
            VytvorSuborTprxPrerusDat = False
            Exit Function
        End If
        ' Zmaz sabor
        If File.Exists(Subor) Then
            Try
                ' A read-only flag would make Kill fail, so it is cleared first.
                If ((File.GetAttributes(Subor) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                    File.SetAttributes(Subor, FileAttributes.Normal)
                End If
                Kill(Subor)
            Catch excepSubor As System.Exception
                ' This path also restores the buttons and timer and closes the connection. The
                ' caller then restores them once more.
                MsgBox("Pri odstraňovaní súboru '" & Subor & " došlo k chybe." & vbCrLf & "[" & excepSubor.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                ZapisDoProtokolSuboru("#err(xkpd)# " & excepSubor.Message, "", False)
                StandardnePristupneTlacidla()
                Call InicializaciaTimerIne()
                Call DBConnectionCLOSE(DBConn)
                Exit Function
            End Try
        End If

        ChybovaSprava = ""
        ChybaZapisProtokol = ""
        Chyba = False

        ' Wypozicanie udajw z tabulky
        Try
            sSQL = "Select * from dsPrerusenie "
            Dim adapt As SqlDataAdapter
            '--- zatvaranie a oprava kodu connection pool
            adapt = New SqlDataAdapter(sSQL, DBConn)
            dtPrer = New DataTable
            ' The configured CmdTimeout limits how long the SELECT may run.
            adapt.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            adapt.Fill(dtPrer)
            adapt.Dispose()
        Catch exp As SqlClient.SqlException
            Chyba = True
            ' SQL errors put the server error number, a hyphen and the message into the log text;
            ' other exceptions log only the message.
            ChybaZapisProtokol = CStr(exp.Number) & " - " & exp.Message
        Catch exSys As System.Exception
            Chyba = True
            ChybaZapisProtokol = exSys.Message
        End Try
        If Chyba Then
            ChybovaSprava = "Chyba pri načítaní údajov z databázy!" & vbCrLf & _
                            "[" & ChybaZapisProtokol & "]"

            Cursor.Current = Cursors.Default
            MessageBox.Show(ChybovaSprava, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ZapisDoProtokolSuboru("#err(up)# " & ChybaZapisProtokol, "", False)
            Call DBConnectionCLOSE(DBConn)
            VytvorSuborTprxPrerusDat = False
            Exit Function
        End If

        '--- zatvaranie a oprava kodu connection pool
        Call DBConnectionCLOSE(DBConn)

        ' Naplnenie
        Try
            Dim kod As Integer
            Dim KodTerm As Integer
            Dim riadokmez As String

            kod = 0
            ' New StreamWriter creates or overwrites the file. If it throws, StreamSubor stays
            ' Nothing and the Finally skips Close.
            StreamSubor = New StreamWriter(Subor)

            ' Terminal prerusenie prichod
            SelectStr = "PrichodAN = True AND TypPrerus='0'"
            ' A label is used only when exactly one row matches. Zero or several matches, or an
            ' empty NazovPrerusTerm, fall back to PRICHOD. The & "" turns a DBNull column into an
            ' empty string, so a NULL name also falls back.
            rDt = dtPrer.Select(SelectStr)
            TypPrerusOJ = ""
            If rDt.Length = 1 Then
                TypPrerusOJ = rDt(0)("NazovPrerusTerm") & ""
                RadekZapis = VytvorRiadokPrePrerus(1, TypPrerusOJ)
            End If
            If TypPrerusOJ = "" Then
                RadekZapis = VytvorRiadokPrePrerus(1, "PRICHOD")
            End If
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie odchod
            SelectStr = "PrichodAN = False AND TypPrerus='0'"
            ' Departure follows the same rule, with ODCHOD as the fallback.
            rDt = dtPrer.Select(SelectStr)
            TypPrerusOJ = ""
            If rDt.Length = 1 Then
                TypPrerusOJ = rDt(0)("NazovPrerusTerm") & ""
                RadekZapis = VytvorRiadokPrePrerus(2, TypPrerusOJ)
            End If
            If TypPrerusOJ = "" Then
                RadekZapis = VytvorRiadokPrePrerus(2, "ODCHOD")
            End If
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie F1
            RadekZapis = VytvorRiadokPrePrerus(3, gParamXMLConfig.KeyF1)
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Codes 3 and 4 carry the configured F1 and F2 key labels. Codes 5 to 8 are never
            ' written.
            RadekZapis = VytvorRiadokPrePrerus(4, gParamXMLConfig.KeyF2)
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Interruption O10 maps to code 9 and is written before O01–O09, so the codes in the
            ' file stay ascending.
            KodPrerus = "O10"
            SelectStr = " KodPrerus = '" & KodPrerus & "'"
            rDt = dtPrer.Select(SelectStr)
            TypPrerusOJ = ""
            If rDt.Length = 1 Then
                TypPrerusOJ = rDt(0)("NazovPrerusTerm") & ""
                RadekZapis = VytvorRiadokPrePrerus(9, TypPrerusOJ)
            End If
            If TypPrerusOJ = "" Then
                RadekZapis = VytvorRiadokPrePrerus(9, "NEDEFINOVANE")
            End If
            StreamSubor.WriteLine(RadekZapis)

            ' Terminal prerusenie O01-O09
            For KodTerm = 11 To 19
                ' Maps KodTerm 11–19 to interruptions O01–O09 and line codes 10–18. For example,
                ' KodTerm 13 looks up "O03" and writes a line starting "12;". The "O0" prefix
                ' works because KodTerm - 10 is always a single digit.
                KodPrerus = "O0" & CStr(KodTerm - 10)
                SelectStr = " KodPrerus = '" & KodPrerus & "'"
                rDt = dtPrer.Select(SelectStr)
                TypPrerusOJ = ""
                If rDt.Length = 1 Then
                    TypPrerusOJ = rDt(0)("NazovPrerusTerm") & ""
                    RadekZapis = VytvorRiadokPrePrerus(KodTerm - 1, TypPrerusOJ)
                End If
                If TypPrerusOJ = "" Then
                    RadekZapis = VytvorRiadokPrePrerus(KodTerm - 1, "NEDEFINOVANE")
                End If
                StreamSubor.WriteLine(RadekZapis)
                kod += 1
            Next ' KodTerm
            ' Codes 19 and 20 are the fixed key labels C and Enter.
            RadekZapis = VytvorRiadokPrePrerus(19, "C")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            RadekZapis = VytvorRiadokPrePrerus(20, "Enter")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie O11.O12 - available
            For KodTerm = 21 To 32
                ' TypPrerusOJ is set to empty just before the check, so codes 21–32 are always
                ' written as NEDEFINOVANE.
                TypPrerusOJ = ""
                If TypPrerusOJ = "" Then
                    RadekZapis = VytvorRiadokPrePrerus(KodTerm, "NEDEFINOVANE")
                End If
                StreamSubor.WriteLine(RadekZapis)
                kod += 1
            Next ' KodTerm


        Catch exSys As System.Exception
            ChybovaSprava = "Chyba pri zápise údajov do súboru." & vbCrLf & _
                            "[" & exSys.Message & "]"
            Chyba = True
            ChybaZapisProtokol = exSys.Message
        Finally
            ' Close writes out whatever was written before an exception, so a failure can leave a
            ' shortened file on disk while the method returns False.
            If Not StreamSubor Is Nothing Then
                StreamSubor.Close()
            Else

            End If
            dtPrer = Nothing

        End Try
        ' Zobraz

        If Chyba Then
            MessageBox.Show(ChybovaSprava, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ZapisDoProtokolSuboru("#err(pre)# " & ChybaZapisProtokol, "", False)
            VytvorSuborTprxPrerusDat = False
        Else
            VytvorSuborTprxPrerusDat = True
        End If

    End Function

    ''' <summary>
    ''' Writes the same 28-line layout as VytvorSuborTprxPrerusDat but uses no database. Codes 1 and
    ''' 2 get VSETKY JEDLA, 3 and 4 the configured F1 and F2 labels, and 9 gets Jedlo 10. Codes
    ''' 10–18 get Jedlo 1 to Jedlo 9, followed by C, Enter, and NEDEFINOVANE for 21–32. Returns
    ''' False if the old file cannot be removed or writing fails.
    ''' </summary>
    Private Function VytvorSuborTprxPrerusDatStrSys(ByVal Subor As String) As Boolean

        Dim ChybovaSprava As String
        Dim ChybaZapisProtokol As String
        Dim Chyba As Boolean
        Dim RadekZapis As String
        Dim StreamSubor As StreamWriter
        Dim MaxRiadkov As Integer

        ' Zmaz sabor
        If File.Exists(Subor) Then
            Try
                If ((File.GetAttributes(Subor) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                    File.SetAttributes(Subor, FileAttributes.Normal)
                End If
                Kill(Subor)
            Catch excepSubor As System.Exception
                ' There is no connection to close here. The buttons and timer are restored now and
                ' again by the caller.
                MsgBox("Pri odstraňovaní súboru '" & Subor & " došlo k chybe." & vbCrLf & "[" & excepSubor.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
                ZapisDoProtokolSuboru("#err(xkpd)# " & excepSubor.Message, "", False)
                StandardnePristupneTlacidla()
                Call InicializaciaTimerIne()
                Exit Function
            End Try
        End If

        ChybovaSprava = ""
        ChybaZapisProtokol = ""
        Chyba = False

        ' Naplnenie
        Try
            Dim kod As Integer
            Dim PorCislo As Integer
            Dim Riadok As String
            Dim TypPrerusOJ As String
            Dim KodPrerus As String

            kod = 0
            StreamSubor = New StreamWriter(Subor)

            ' Terminal prerusenie prichod
            RadekZapis = VytvorRiadokPrePrerus(1, "VSETKY JEDLA")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie odchod
            RadekZapis = VytvorRiadokPrePrerus(2, "VSETKY JEDLA")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie F1
            RadekZapis = VytvorRiadokPrePrerus(3, gParamXMLConfig.KeyF1)
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie F2
            RadekZapis = VytvorRiadokPrePrerus(4, gParamXMLConfig.KeyF2)
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            RadekZapis = VytvorRiadokPrePrerus(9, "Jedlo 10")
            StreamSubor.WriteLine(RadekZapis)

            ' Terminal prerusenie O01-O09
            For PorCislo = 11 To 19
                ' PorCislo 11 writes code 10 with the label "Jedlo 1"; the difference PorCislo -
                ' 10 is joined to the text as a number.
                RadekZapis = VytvorRiadokPrePrerus(PorCislo - 1, "Jedlo " & (PorCislo - 10))
                StreamSubor.WriteLine(RadekZapis)
                kod += 1
            Next ' PorCislo
            RadekZapis = VytvorRiadokPrePrerus(19, "C")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            RadekZapis = VytvorRiadokPrePrerus(20, "Enter")
            StreamSubor.WriteLine(RadekZapis)
            kod += 1

            ' Terminal prerusenie O11.O12 - available
            For PorCislo = 21 To 32
                Riadok = ""
                If Riadok = "" Then
                    RadekZapis = VytvorRiadokPrePrerus(PorCislo, "NEDEFINOVANE")
                End If
                StreamSubor.WriteLine(RadekZapis)
                kod += 1
            Next ' PorCislo


        Catch exSys As System.Exception
            ChybovaSprava = "Chyba pri zápise údajov do súboru." & vbCrLf & _
                            "[" & exSys.Message & "]"
            Chyba = True
            ChybaZapisProtokol = exSys.Message
        Finally
            If Not StreamSubor Is Nothing Then
                StreamSubor.Close()
            Else

            End If

        End Try

        If Chyba Then
            MessageBox.Show(ChybovaSprava, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ZapisDoProtokolSuboru("#err(pre)# " & ChybaZapisProtokol, "", False)
            VytvorSuborTprxPrerusDatStrSys = False
        Else
            VytvorSuborTprxPrerusDatStrSys = True
        End If

    End Function

    ''' <summary>
    ''' Formats one line as a two-digit code, a semicolon and a 16-character label. Every file line
    ''' written by the two generators goes through here.
    ''' </summary>
    Private Function VytvorRiadokPrePrerus(ByVal Cislo As Integer, ByVal Prer As String) As String

        Dim riadok As String
        Dim riadokmez As String
        Dim kod As Integer

        riadok = ""
        riadokmez = ""
        For kod = 1 To 2
            riadok = riadok & "0"
        Next
        For kod = 1 To 16
            riadokmez = riadokmez & " "
        Next
        ' The code is appended to "00" and the last two characters are kept, so 9 gives "09". A
        ' value of 100 or more keeps only its last two digits.
        riadok = Strings.Right((riadok & Cislo), 2)
        ' The label is padded with 16 spaces and cut to 16 before ZhodenieDiak runs. For example,
        ' (3, "OBED") gives "03;OBED" followed by 12 spaces, and a Nothing label gives 16 spaces.
        riadokmez = Mid(Prer & riadokmez, 1, 16)
        riadokmez = ZhodenieDiak(riadokmez)
        VytvorRiadokPrePrerus = riadok & ";" & riadokmez

    End Function

    ''' <summary>
    ''' Appends one entry per active terminal to sSnimac, which is not cleared first. eTimeprox adds
    ''' rows of gTableConfigT, eMaster adds rows of gTableConfigM, and eTimeproxMaster adds both,
    ''' TIMEPROX rows first. Names come from dsSnimac when DBConn is given and the read succeeds;
    ''' otherwise each entry is still added, with an empty name.
    ''' </summary>
    Private Sub VytvorArrayTerminalov2(ByRef sSnimac As ArrayList, ByVal TypTerminalu As eTypTerminalu, ByRef DBConn As SqlConnection)

        Dim rDt As DataRow()
        Dim dtSnimac As DataTable
        Dim ChybovaSprava As String
        Dim Chyba As Boolean
        Dim riadok As DataRow
        Dim IDSnimac As String
        Dim Nazov As String
        Dim ChybaZapisProtokol As String
        Dim TypTerm As eTypTerminalu
        Dim sSQL As String

        ' A Nothing connection skips the read. dtSnimac then stays Nothing and the name lookups
        ' below are skipped.
        If Not DBConn Is Nothing Then
            Chyba = False
            ' Wypozicanie udajw z tabulky
            Try
                sSQL = "SELECT * FROM dsSnimac "
                Dim adapt As SqlDataAdapter
                '--- zatvaranie a oprava kodu connection pool
                adapt = New SqlDataAdapter(sSQL, DBConn)
                dtSnimac = New DataTable
                adapt.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                adapt.Fill(dtSnimac)
            Catch exp As System.Data.SqlClient.SqlException
                Chyba = True
                ChybaZapisProtokol = CStr(exp.Number) & " - " & exp.Message
            Catch exSys As System.Exception
                Chyba = True
                ChybaZapisProtokol = exSys.Message
            End Try
            ' A failed read is only logged, not shown to the user. The list is still built, just
            ' without names.
            If Chyba Then
                Cursor.Current = Cursors.Default
                Application.DoEvents()
                ZapisDoProtokolSuboru("#err(cnres)# " & ChybaZapisProtokol, "", False)
                dtSnimac = Nothing
            End If
        Else

        End If

        Cursor.Current = Cursors.Default
        Application.DoEvents()

        ' Naplnenie TIMEPROX
        If TypTerminalu = eTypTerminalu.eTimeproxMaster Or _
           TypTerminalu = eTypTerminalu.eTimeprox Then
            If gTableConfigT IsNot Nothing Then
                For Each riadok In gTableConfigT.Rows
                    ' Only rows whose AKTIVNY is exactly "1" are listed; DBNull or any other value
                    ' skips the row.
                    If riadok("AKTIVNY") & "" = "1" Then

                        ' UseInternalClock = "1" switches the identifier column from CLOCK to
                        ' INTCLOCK. That value is both the key for the name lookup and the
                        ' identifier stored in the entry.
                        If gParamXMLConfig.UseInternalClock = "1" Then
                            IDSnimac = riadok("INTCLOCK") & ""
                        Else
                            IDSnimac = riadok("CLOCK") & ""
                        End If

                        Nazov = ""
                        If Not Chyba And Not dtSnimac Is Nothing Then

                            ' The first matching dsSnimac row gives the name. With no match, the
                            ' caption ends in " - " with nothing after it. For example, ID 5 named
                            ' Vchod gives "5 [T] - Vchod".
                            rDt = dtSnimac.Select("IDSnimac='" & IDSnimac & "'")
                            If rDt.Length > 0 Then
                                Nazov = rDt(0)("NazovSnimac") & ""
                            End If

                        End If

                        TypTerm = eTypTerminalu.eTimeprox
                        sSnimac.Add(New CSSS(IDSnimac & " [T] - " & Nazov, IDSnimac, TypTerm))

                    Else
                        ' Nulus iba aktivny 
                    End If
                Next
            End If
        End If

        ' Naplnenie master
        If TypTerminalu = eTypTerminalu.eTimeproxMaster Or _
           TypTerminalu = eTypTerminalu.eMaster Then
            If gTableConfigM IsNot Nothing Then
                For Each riadok In gTableConfigM.Rows
                    ' Master terminals go through the same steps, marked [M] in the caption and
                    ' stored with eMaster.
                    If riadok("AKTIVNY") & "" = "1" Then

                        If gParamXMLConfig.UseInternalClock = "1" Then
                            IDSnimac = riadok("INTCLOCK") & ""
                        Else
                            IDSnimac = riadok("CLOCK") & ""
                        End If

                        Nazov = ""
                        If Not Chyba And Not dtSnimac Is Nothing Then
                            rDt = dtSnimac.Select("IDSnimac='" & IDSnimac & "'")
                            If rDt.Length > 0 Then
                                Nazov = rDt(0)("NazovSnimac") & ""

                            End If
                        End If
                        TypTerm = eTypTerminalu.eMaster
                        sSnimac.Add(New CSSS(IDSnimac & " [M] - " & Nazov, IDSnimac, TypTerm))
                    Else
                        ' Nulus iba aktivny 
                    End If
                Next
            End If
        End If

    End Sub

#End Region

End Class
