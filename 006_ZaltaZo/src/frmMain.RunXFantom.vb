' Runs terminal communication command files (.cmd) for one chosen terminal or for every active
' terminal in the loaded configuration tables. They run either through an external communication
' program or in-process through CommDll. PrenosUdajovUpload can let the user pick a terminal, then
' runs the balance program, builds the card lists and calls RunXFantom per terminal type.
' RunXFantom decides which terminals and command paths apply and calls RunXFantomCmd once per
' terminal; that method starts the run, waits, then checks for an error file. Results come back as
' eVysledok values plus two ByRef counters: commands without an error file, and commands run.
Imports ZaltaZo.Main
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.AccessControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "################################################################ PRIVATE DATA ####################################################################################################################"
#End Region

#Region "################################################################ PRIVATE FUNCTIONS ##################################################################################################################"

#Region "################ Spustenie prenosu pre dany typ terminalu ################"

    ''' <summary>
    ''' Returns chybaSuborExeDll when the communication program file is missing and
    ''' PrerusenePouzivatelom when terminal selection is cancelled. In the per-terminal loop it
    ''' returns chybaSpusteniaExe at the first failed launch. It returns chybaJePhantErr when a loop
    ''' terminal left an error file, otherwise the last command's result. Both counters are reset
    ''' first and then updated as each command runs, so on an early exit they hold the counts
    ''' reached so far.
    ''' </summary>
    Private Function RunXFantom(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As ProcessWindowStyle, ByVal NoGUI As Boolean, ByVal CmdSuborBezAdresara As String, ByVal ClockCmd As String, ByVal Manualny As Boolean, ByVal TextVyberTerminalu As String, ByRef PocetCmdBezErrSuboru As Integer, ByRef PocetCmdCelkom As Integer) As eVysledok
        PocetCmdBezErrSuboru = 0
        PocetCmdCelkom = 0
        ' The existence check uses the communication program path for the requested type; when it
        ' is absent nothing runs and both counters stay 0.
        Dim CommDllDirFile As String = VratCommAppDirFile(TypTerminalu)
        If Not File.Exists(CommDllDirFile) Then
            Dim Msg As String = "Súbor '" & CommDllDirFile & "' pre komunikáciu s terminálom nebol nájdený."
            ZapisDoProtokolSuboru("#err(rx)# " & Msg, "", Not Manualny)
            ZobrazOznamChyba(TypTerminalu, Msg, Manualny)
            RunXFantom = eVysledok.chybaSuborExeDll
            Exit Function
        End If

        Dim Vysl As eVysledok = eVysledok.vPoriadku
        Dim JePhantomErr As Boolean = False

        Dim DBConnPRI As SqlConnection
        ' Selection is offered only when the caller fixed no clock but supplied a dialog caption.
        ' The primary connection is opened just to build the terminal list and disposed right
        ' after. With NoTransDB = "1" no connection is opened and DBConnPRI reaches the list
        ' builder as Nothing.
        If ClockCmd = "" And TextVyberTerminalu <> "" Then
            Dim ZoznamTerm As ArrayList = New ArrayList
            Dim ErrDBConn As String = ""
            If gParamXMLConfig.NoTransDB <> "1" Then
                DBConnectionOPEN(Me, DBConnPRI, eTypConn.PRIMARY, False, False, ErrDBConn)
            End If
            If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                VytvorArrayTerminalov2(ZoznamTerm, eTypTerminalu.eTimeprox, DBConnPRI)
            Else
                VytvorArrayTerminalov2(ZoznamTerm, eTypTerminalu.eMaster, DBConnPRI)
            End If
            If DBConnPRI IsNot Nothing Then DBConnPRI.Dispose()

            If Not ZoznamTerm Is Nothing Then
                ' The dialog appears only for two or more terminals. With one or none, ClockCmd
                ' stays empty and the all-terminals path below is taken when TypConfTerm is "1".
                If ZoznamTerm.Count > 1 Then
                    Using frmVyberTerm As New frmVyberTerm2
                    frmVyberTerm.zoznamTerm = ZoznamTerm
                    frmVyberTerm.TypTerminalu = TypTerminalu
                    frmVyberTerm.Init(TextVyberTerminalu)
                    ' OK without a chosen clock also leaves ClockCmd empty, so every active
                    ' terminal is processed. Any other dialog result ends the method before a
                    ' command runs.
                    If frmVyberTerm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        If frmVyberTerm.ClockTerminalu <> "" Then
                            ClockCmd = frmVyberTerm.ClockTerminalu
                        End If
                    Else
                        RunXFantom = eVysledok.PrerusenePouzivatelom
                        Exit Function
                    End If
                    End Using
                End If
            End If
        End If

        Dim mClock As String
        Dim CmdSuborSAdres As String
        Dim PrenosDef As String
        Dim CmdSuborSAdresTemp As String

        ' TypConfTerm = "1" takes terminals from the loaded configuration tables: gTableConfigT
        ' for Timeprox, gTableConfigM otherwise. Any other value runs exactly one command for
        ' ClockCmd as given, even when it is empty.
        If gParamXMLConfig.TypConfTerm = "1" Then
            If ClockCmd = "" Then
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                    ' Each active Timeprox row gets its own command path built from its clock.
                    ' saldo.cmd runs only for rows with CARDDOWN = "1" and prerus.cmd only for
                    ' rows with PRERUSDOWN = "1"; other command files run for every active row.
                    ' Example: three active rows, saldo.cmd, CARDDOWN 1, 0, 1 give two runs. If
                    ' those return vPoriadku and chybaJePhantErr, the counters end at 1 and 2 and
                    ' the method returns chybaJePhantErr.
                    For Each R As DataRow In gTableConfigT.Rows
                        Dim JeBehCmdDef As Boolean = True
                        If R("AKTIVNY") = "1" Then
                            If CmdSuborBezAdresara = "saldo.cmd" Then
                                If R("CARDDOWN") & "" <> "1" Then JeBehCmdDef = False
                            End If
                            If CmdSuborBezAdresara = "prerus.cmd" Then
                                If R("PRERUSDOWN") & "" <> "1" Then JeBehCmdDef = False
                            End If
                            If JeBehCmdDef Then
                                ' UseInternalClock = "1" makes the INTCLOCK column, not CLOCK, the
                                ' terminal identifier that VratDirFile uses to build the command
                                ' path.
                                If gParamXMLConfig.UseInternalClock = "1" Then
                                    mClock = R("INTCLOCK")
                                Else
                                    mClock = R("CLOCK") & ""
                                End If
                                PrenosDef = ""
                                CmdSuborSAdresTemp = ""
                                CmdSuborSAdres = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, mClock, "", PrenosDef, CmdSuborSAdresTemp)
                                Vysl = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                                PocetCmdCelkom += 1
                                ' A launch failure stops the loop at once and skips the remaining
                                ' terminals. An error file only marks the run and the loop
                                ' continues. Any other result counts toward the total only.
                                Select Case Vysl
                                    Case eVysledok.chybaSpusteniaExe
                                        RunXFantom = Vysl
                                        Exit Function
                                    Case eVysledok.chybaJePhantErr
                                        JePhantomErr = True
                                    Case eVysledok.vPoriadku
                                        PocetCmdBezErrSuboru += 1
                                    Case Else
                                End Select
                            End If
                        End If
                    Next
                    ' Without this, Vysl would hold only the last terminal's result and hide an
                    ' error file reported by an earlier one. With no qualifying rows, Vysl stays
                    ' vPoriadku and both counters stay 0.
                    If JePhantomErr Then Vysl = eVysledok.chybaJePhantErr
                Else
                    ' The Master loop has the same shape but applies no CARDDOWN or PRERUSDOWN
                    ' filter, so every active row runs the command.
                    For Each R As DataRow In gTableConfigM.Rows
                        If R("AKTIVNY") = "1" Then
                            If gParamXMLConfig.UseInternalClock = "1" Then
                                mClock = R("INTCLOCK")
                            Else
                                mClock = R("CLOCK") & ""
                            End If
                            CmdSuborSAdresTemp = ""
                            PrenosDef = ""
                            CmdSuborSAdres = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, mClock, "", CmdSuborSAdresTemp, PrenosDef)
                            Vysl = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                            PocetCmdCelkom += 1
                            Select Case Vysl
                                Case eVysledok.chybaSpusteniaExe
                                    RunXFantom = Vysl
                                    Exit Function
                                Case eVysledok.chybaJePhantErr
                                    JePhantomErr = True
                                Case eVysledok.vPoriadku
                                    PocetCmdBezErrSuboru += 1
                                Case Else
                            End Select
                        End If
                    Next
                    If JePhantomErr Then Vysl = eVysledok.chybaJePhantErr
                End If
            Else
                If TypTerminalu = eTypTerminaluTM.eTimeprox Then

                    ' za pouzitia vyberu priamo konkretny terminal, tak pri add change new blok nesplnajuci podmienky karty down.
                    If CmdSuborBezAdresara = "saldo.cmd" Then
                        ' The row is found by its Clock column. When no row matches, the flag test
                        ' is skipped and the command still runs. A matching row without the flag
                        ' ends the method with vPoriadku and both counters at 0, although nothing
                        ' ran.
                        Dim RowsRem As DataRow() = gTableConfigT.Select("Clock='" & ClockCmd & "'")
                        If RowsRem.Length > 0 Then
                            If RowsRem(0).Item("CARDDOWN") & "" <> "1" Then
                                RunXFantom = eVysledok.vPoriadku
                                Exit Function
                            End If
                        End If
                    End If

                    ' za pouzitia vyberu priamo konkretny terminal, tak pri blok nesplnajuci podmienky prep.
                    If CmdSuborBezAdresara = "prerus.cmd" Then
                        Dim RowsRem As DataRow() = gTableConfigT.Select("Clock='" & ClockCmd & "'")
                        If RowsRem.Length > 0 Then
                            If RowsRem(0).Item("PRERUSDOWN") & "" <> "1" Then
                                RunXFantom = eVysledok.vPoriadku
                                Exit Function
                            End If
                        End If
                    End If

                    PrenosDef = ""
                    CmdSuborSAdresTemp = ""
                    CmdSuborSAdres = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd, "", PrenosDef, CmdSuborSAdresTemp)

                    ' In the single-terminal path, a launch failure or error file is returned
                    ' directly as Vysl. Only vPoriadku counts toward PocetCmdBezErrSuboru.
                    Vysl = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                    PocetCmdCelkom += 1
                    If Vysl = eVysledok.vPoriadku Then PocetCmdBezErrSuboru += 1
                Else
                    CmdSuborSAdresTemp = ""
                    PrenosDef = ""
                    CmdSuborSAdres = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd, "", CmdSuborSAdresTemp, PrenosDef)
                    Vysl = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                    PocetCmdCelkom += 1
                    If Vysl = eVysledok.vPoriadku Then PocetCmdBezErrSuboru += 1
                End If
            End If
        Else
            ' Without a configuration table, the command path is resolved only from ClockCmd as
            ' passed in, which may be empty.
            If TypTerminalu = eTypTerminaluTM.eTimeprox Then
                PrenosDef = ""
                CmdSuborSAdresTemp = ""
                CmdSuborSAdres = VratDirFile(eTypTerminalu.eTimeprox, CmdSuborBezAdresara, ClockCmd, "", PrenosDef, CmdSuborSAdresTemp)
                Vysl = RunXFantomCmd(eTypTerminaluTM.eTimeprox, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                PocetCmdCelkom += 1
                If Vysl = eVysledok.vPoriadku Then PocetCmdBezErrSuboru += 1
            Else
                CmdSuborSAdresTemp = ""
                PrenosDef = ""
                CmdSuborSAdres = VratDirFile(eTypTerminalu.eMaster, CmdSuborBezAdresara, ClockCmd, "", CmdSuborSAdresTemp, PrenosDef)
                Vysl = RunXFantomCmd(eTypTerminaluTM.eMaster, WindowStyle, NoGUI, CmdSuborSAdres, Manualny)
                PocetCmdCelkom += 1
                If Vysl = eVysledok.vPoriadku Then PocetCmdBezErrSuboru += 1
            End If
        End If
        ' Lets pending window messages be processed after the blocking runs, before the result is
        ' returned.
        Application.DoEvents()
        RunXFantom = Vysl
    End Function
    ' Spusti .cmd subor.
    ' param: TypTerminalu    : Typ terminalu 
    ' param: CmdSuborSAdresarom    : Nazov suboru aj s Adresarom
    Private Function RunXFantomCmd(ByVal TypTerminalu As eTypTerminaluTM, ByVal WindowStyle As ProcessWindowStyle, ByVal NoGUI As Boolean, ByVal CmdSuborSAdresarom As String, ByVal Manualny As Boolean) As eVysledok
        Dim Vysl As eVysledok
        Dim p As Process
        Dim ErrDllFile As String
        Dim Msg As String
        Dim CmdFile As String

        ' With ComDisabled = "1" nothing is launched, no error file is checked and vPoriadku is
        ' returned, so callers count the command as successful.
        If gParamXMLConfig.ComDisabled = "1" Then
            RunXFantomCmd = eVysledok.vPoriadku
            Exit Function
        End If

        Vysl = eVysledok.vPoriadku

        ' CmdFile appears only in log and message text; the full path CmdSuborSAdresarom is what
        ' gets executed.
        CmdFile = VratSuborCesty(CmdSuborSAdresarom)

        If Manualny Then ZapisDoProtokolSuboru(" - Súbor " & CmdFile, "", False)
        Application.DoEvents()

        Try
            ' ComApp "P" or "F" launches the per-type communication program with the quoted
            ' command path as its argument. Any other value runs the command in-process through
            ' CommDll.ExecCmd.
            If gParamXMLConfig.ComApp = "P" Or gParamXMLConfig.ComApp = "F" Then
                p = New Process
                If TypTerminalu = eTypTerminaluTM.eMaster Then
                    p.StartInfo.WorkingDirectory = VratWorkingDir(eTypTerminalu.eMaster)
                    p.StartInfo.FileName = VratCommAppDirFile(eTypTerminalu.eMaster)
                Else
                    p.StartInfo.WorkingDirectory = VratWorkingDir(eTypTerminalu.eTimeprox)
                    p.StartInfo.FileName = VratCommAppDirFile(eTypTerminalu.eTimeprox)
                End If
                p.StartInfo.WindowStyle = WindowStyle
                If NoGUI Then
                    ' PhantomNoGUI is appended straight after the closing quote; no separator is
                    ' added here.
                    p.StartInfo.Arguments = """" & CmdSuborSAdresarom & """" & gParamXMLConfig.PhantomNoGUI
                Else
                    p.StartInfo.Arguments = """" & CmdSuborSAdresarom & """"
                End If
                p.StartInfo.ErrorDialog = False
                ' With UseShellExecute off, the executable is started directly with the
                ' WorkingDirectory and Arguments set above. WaitForExit then blocks the UI thread
                ' until the program ends; the DoEvents before it gives the window one chance to
                ' repaint after the start.
                p.StartInfo.UseShellExecute = False
                p.SynchronizingObject = Nothing
                p.Start()
                Application.DoEvents()
                p.WaitForExit()
            Else
                Dim DllPhant As CommDll = New CommDll
                DllPhant.ExecCmd(CmdSuborSAdresarom, "")
                GC.Collect()
            End If
        Catch Ex As Exception
            ' Chyba pri spusteni XFantomu
            Vysl = eVysledok.chybaSpusteniaExe
            ZapisDoProtokolSuboru("#err(rpd)# (" & CmdFile & ") - " & Ex.Message, "", False)
        Finally
            ' Releases the process object whether the run succeeded or threw. In the CommDll
            ' branch p stays Nothing, so nothing is released here.
            If p IsNot Nothing Then
                p.Close()
                p.Dispose()
                p = Nothing
            End If
        End Try

        ' The error file check runs after every attempt, including one that threw, and its result
        ' replaces chybaSpusteniaExe. Only the file's existence marks the run as failed; its path
        ' goes to the protocol writer with the message.
        ErrDllFile = VratErrDirFile(TypTerminalu)
        If File.Exists(ErrDllFile) Then
            Vysl = eVysledok.chybaJePhantErr
            Msg = "Pri komunikácii došlo k chybe. (" & CmdFile & ")"
            ZapisDoProtokolSuboru("#err(ph)# " & Msg, ErrDllFile, Not Manualny)
            ZobrazOznamChyba(TypTerminalu, Msg, Manualny)
        End If

        RunXFantomCmd = Vysl
    End Function
#End Region

#Region "################ PRENOS UPLOAD ########################"


    ''' <summary>
    ''' Ends with True when any of VysledTMP, VysledMST or VysledCmd is vPoriadku at the final test.
    ''' It returns False on dialog cancel, a failed balance run, a failed card list, or when
    ''' transfers are off. The counters receive either the selected run's values or the Timeprox
    ''' plus Master sums.
    ''' </summary>
    Private Function PrenosUdajovUpload(ByVal Manualny As Boolean, ByVal SpracovanieBilancie As Boolean, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, ByVal ZExtSuboruTimeprox As Boolean, ByRef PocetCmdBezErrSuboru As Integer, ByRef PocetCmdCelkom As Integer) As Boolean
        Dim PocetCmdBezErrSuboruTMP As Integer = 0
        Dim PocetCmdBezErrSuboruMST As Integer = 0
        Dim PocetCmdCelkomTMP As Integer = 0
        Dim PocetCmdCelkomMST As Integer = 0
        Dim TypTermCmd As eTypTerminalu
        Dim ClockCmd As String
        Dim VysledTMP As eVysledok
        Dim VysledMST As eVysledok
        Dim VysledCmd As eVysledok

        Dim FileCmd As String = ""
        Dim ClockTPCmd As String = ""
        ' A manual run may narrow the upload to one terminal. ZExtSuboruTimeprox limits the list
        ' to Timeprox terminals; otherwise Timeprox and Master terminals are listed together. The
        ' chosen type decides the command file: card.cmd for Master, saldo.cmd for all others.
        If Manualny Then
            Dim ZoznamTerm As ArrayList = New ArrayList
            Dim JeMasterCmd As Boolean = False
            If ZExtSuboruTimeprox Then
                VytvorArrayTerminalov2(ZoznamTerm, eTypTerminalu.eTimeprox, DBConnPRI)
            Else
                VytvorArrayTerminalov2(ZoznamTerm, eTypTerminalu.eTimeproxMaster, DBConnPRI)
            End If

            If Not ZoznamTerm Is Nothing Then
                If ZoznamTerm.Count > 1 Then
                    Dim frmVyberTerm As New frmVyberTerm2
                    frmVyberTerm.zoznamTerm = ZoznamTerm
                    frmVyberTerm.Init("Prenos platných kariet do")
                    If frmVyberTerm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        If frmVyberTerm.ClockTerminalu <> "" Then
                            If frmVyberTerm.TypTerminalu = eTypTerminalu.eMaster Then
                                FileCmd = "card.cmd"
                            Else
                                FileCmd = "saldo.cmd"
                            End If
                            TypTermCmd = frmVyberTerm.TypTerminalu
                            ClockTPCmd = frmVyberTerm.ClockTerminalu
                            If TypTermCmd = eTypTerminalu.eMaster Then JeMasterCmd = True
                        Else
                            ' OK without a specific terminal keeps FileCmd empty, so every
                            ' configured type is processed below; the user is warned here when
                            ' Master terminals are configured.
                            JeMasterCmd = True
                        End If
                        If JeMasterCmd Then
                            If gParamXMLConfig.TerminalMasterKonf = True Then If Manualny Then MsgBox("UPOZORNENIE" & vbCrLf & vbCrLf & "V termináloch MASTER a ACCESS nemusia byť odstránené pôvodne platné čísla prístupových kartičiek.", vbExclamation)
                        End If
                    Else
                        ' Cancelling returns before mPrenosUpload is set, so the flag is left
                        ' untouched.
                        PrenosUdajovUpload = False
                        Exit Function
                    End If
                    Application.DoEvents()
                End If
            End If
        End If

        ' Set before the balance and export steps; cleared on every early return and at the end.
        mPrenosUpload = True
        ' Balance, card lists and transfer run only when NoTransDB is "0" and ZExtSuboruTimeprox
        ' is False. Otherwise the Else branch ends the method with False.
        If gParamXMLConfig.NoTransDB = "0" And ZExtSuboruTimeprox = False Then
            Dim CommandText As String

            If SpracovanieBilancie Then
                If gParamXMLConfig.TerminalTimeproxKonf Then
                    ' Bilanc picks the balance program switch: 1 gives /BILANCIA, 2 /BILANCIATYZ,
                    ' 3 /BILANCIAAD, 4 /BILANCIATYZAD, each followed by /NOLOGINWINDOW. The
                    ' program is skipped silently when SvydoPath does not exist.
                    If gParamXMLConfig.Bilanc = "1" Or gParamXMLConfig.Bilanc = "2" Or gParamXMLConfig.Bilanc = "3" Or gParamXMLConfig.Bilanc = "4" Then
                        If IO.File.Exists(gParamXMLConfig.SvydoPath) Then
                            If gParamXMLConfig.Bilanc = "1" Then
                                CommandText = "/BILANCIA"
                            ElseIf gParamXMLConfig.Bilanc = "2" Then
                                CommandText = "/BILANCIATYZ"
                            ElseIf gParamXMLConfig.Bilanc = "3" Then
                                CommandText = "/BILANCIAAD"
                            ElseIf gParamXMLConfig.Bilanc = "4" Then
                                CommandText = "/BILANCIATYZAD"
                            End If
                            CommandText = CommandText & " /NOLOGINWINDOW"
                            Dim ArgumentsTmp As String
                            ' Server and database switches are added only when a secondary server
                            ' is configured. Otherwise ArgumentsTmp stays Nothing and the program
                            ' gets just the switches. Example: Bilanc "2" with ServerSEC set gives
                            ' a first run with "/BILANCIATYZ /NOLOGINWINDOW /s" plus Server and
                            ' "/d" plus Database. A second run then uses the secondary pair.
                            If gParamXMLConfig.ServerSEC <> "" Then
                                ArgumentsTmp = " /s" & gParamXMLConfig.Server & " /d" & gParamXMLConfig.Database
                            End If
                            Try
                                Dim p As Process
                                p = New Process
                                p.StartInfo.WorkingDirectory = Path.GetDirectoryName(gParamXMLConfig.SvydoPath)      ' adresar exe-cka
                                p.StartInfo.FileName = gParamXMLConfig.SvydoPath   ' nazov exe-cka 
                                p.StartInfo.Arguments = CommandText & ArgumentsTmp
                                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                p.StartInfo.ErrorDialog = True
                                p.StartInfo.UseShellExecute = False
                                p.Start()
                                ' The balance run is awaited, then followed by Pauza(500), before
                                ' the card lists are built from the database.
                                p.WaitForExit()
                                p.Close()
                                p.Dispose()
                                Pauza(500)
                            Catch exp As Exception
                                Cursor.Current = Cursors.Default
                                Dim Msg As String = exp.Message
                                MessageBox.Show(Msg, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ZapisDoProtokolSuboru("#err(svp)# " & Msg, "", False)
                                mPrenosUpload = False
                                Return False
                            End Try
                            Application.DoEvents()
                            ' The second run repeats the call against ServerSEC and DatabaseSEC. A
                            ' failure here also ends the upload with False, even though the
                            ' primary run already completed.
                            If gParamXMLConfig.ServerSEC <> "" Then
                                ArgumentsTmp = " /s" & gParamXMLConfig.ServerSEC & " /d" & gParamXMLConfig.DatabaseSEC
                                Try
                                    Dim p As Process
                                    p = New Process
                                    p.StartInfo.WorkingDirectory = Path.GetDirectoryName(gParamXMLConfig.SvydoPath)      ' adresar exe-cka
                                    p.StartInfo.FileName = gParamXMLConfig.SvydoPath   ' nazov exe-cka 
                                    p.StartInfo.Arguments = CommandText & ArgumentsTmp
                                    p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                    p.StartInfo.ErrorDialog = True
                                    p.StartInfo.UseShellExecute = False
                                    p.Start()
                                    p.WaitForExit()
                                    p.Close()
                                    p.Dispose()
                                    Pauza(500)
                                Catch exs As Exception
                                    Cursor.Current = Cursors.Default
                                    Dim Msg As String = exs.Message
                                    MessageBox.Show(Msg, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ZapisDoProtokolSuboru("#err(svs)# " & Msg, "", False)
                                    mPrenosUpload = False
                                    Return False
                                End Try
                                Application.DoEvents()
                            End If
                        End If
                    End If
                End If
            End If

            ' Both card lists are built before either result is checked, so a failure in the first
            ' does not skip the second. ClockCmd has not been assigned in this method and is
            ' passed as Nothing.
            Dim ZoznamOK1 As Boolean = VytvorZoznamKarietDAT(Manualny, ClockCmd, DBConnPRI, DBConnSEC, "")
            Dim ZoznamOK2 As Boolean = VytvorZoznamKarietPF(Manualny, ClockCmd, DBConnPRI, DBConnSEC)

            If ZoznamOK1 = False Or ZoznamOK2 = False Then mPrenosUpload = False
            If ZoznamOK1 = False Then Return ZoznamOK1
            If ZoznamOK2 = False Then Return ZoznamOK2
        Else
            MsgBox("V tejto verzii neprístupné", MsgBoxStyle.Information)
            mPrenosUpload = False
            Return False
        End If

        ' A terminal chosen in the dialog gets one run with its own command file and clock, and
        ' its counters go straight to the ByRef arguments. Otherwise saldo.cmd runs for Timeprox
        ' and card.cmd for Master, each only when that type is configured. Each call has an empty
        ' clock and no caption, so RunXFantom takes its all-terminals path when TypConfTerm is
        ' "1". The counters are summed: 2 of 3 Timeprox plus 1 of 1 Master logs Upload end 3/4.
        If FileCmd <> "" Then
            VysledCmd = RunXFantom(TypTermCmd, ProcessWindowStyle.Normal, False, FileCmd, ClockTPCmd, Manualny, "", PocetCmdBezErrSuboru, PocetCmdCelkom)
            Pauza(500)
        Else
            If gParamXMLConfig.TerminalTimeproxKonf Then
                VysledTMP = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, "saldo.cmd", "", Manualny, "", PocetCmdBezErrSuboruTMP, PocetCmdCelkomTMP)
                Pauza(500)
            End If
            If gParamXMLConfig.TerminalMasterKonf Then
                VysledMST = RunXFantom(eTypTerminaluTM.eMaster, ProcessWindowStyle.Normal, False, "card.cmd", "", Manualny, "", PocetCmdBezErrSuboruMST, PocetCmdCelkomMST)
                Pauza(500)
            End If
            PocetCmdBezErrSuboru = PocetCmdBezErrSuboruMST + PocetCmdBezErrSuboruTMP
            PocetCmdCelkom = PocetCmdCelkomMST + PocetCmdCelkomTMP
        End If
        ZapisDoProtokolSuboru("Upload end " & PocetCmdBezErrSuboru & "/" & PocetCmdCelkom, "", False)
        ' When any transfer result is vPoriadku, the LastExpZam row in dsParam is replaced on the
        ' primary connection. The old row is deleted first, then a new one is inserted with the
        ' current short date and time. A failure of either statement is only logged, tagged with
        ' ClockCmd set to "55".
        If VysledTMP = eVysledok.vPoriadku Or VysledMST = eVysledok.vPoriadku Or VysledCmd = eVysledok.vPoriadku Then
            ClockCmd = "55"
            Dim CommandText As String
            Dim CommandDBaseSec As SqlCommand
            CommandText = "DELETE FROM dsParam WHERE KodParam='LastExpZam'"
            Dim CommandTextSec As String
            CommandTextSec = "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES(@KodParam, @HodnotaParam)"
            Dim CmdDb As SqlCommand = New SqlCommand
            CmdDb.Connection = DBConnPRI
            CmdDb.CommandText = CommandText
            CommandDBaseSec = New SqlCommand
            CommandDBaseSec.Connection = DBConnPRI
            CommandDBaseSec.CommandText = CommandTextSec
            CommandDBaseSec.Parameters.Add("@KodParam", "LastExpZam")
            CommandDBaseSec.Parameters.Add("@HodnotaParam", CStr(Date.Now.ToShortDateString) & " " & CStr(Date.Now.ToShortTimeString))
            Try
                CmdDb.CommandTimeout = gParamXMLConfig.CmdTimeout
                CmdDb.ExecuteNonQuery()
                CommandDBaseSec.CommandTimeout = gParamXMLConfig.CmdTimeout
                CommandDBaseSec.ExecuteNonQuery()
            Catch exs As Exception
                ZapisDoProtokolSuboru("#err(xt)# [" & ClockCmd & "] " & exs.Message, "", False)
            End Try
            CmdDb = Nothing
            CommandDBaseSec = Nothing
        End If
        ' On this normal exit the flag is cleared before the return value is decided.
        mPrenosUpload = False
        If VysledTMP = eVysledok.vPoriadku Or VysledMST = eVysledok.vPoriadku Or VysledCmd = eVysledok.vPoriadku Then
            PrenosUdajovUpload = True
        Else
            PrenosUdajovUpload = False
        End If
    End Function

#End Region


#End Region

End Class
