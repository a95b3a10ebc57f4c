' Handles the main window's commands for resetting master terminals, importing employees into
' dsZamestnanec and dsOrgStrukt, running a dated export, starting the camera application, opening
' setup dialogs, and showing errors and the connection-error panel. Long operations follow one
' pattern: stop the other timers (often also disabling buttons), do the work, then call
' InicializaciaTimerIne and StandardnePristupneTlacidla on every exit path. Error text goes either
' to a shared non-modal error form kept in mFrmChyba or to a message box, chosen by the ErrNoShow
' setting. The info grid gets its column styles here, and a formatter colours the Hodnota cell
' from the hidden Color column of the same row.
Imports System.Data.SqlClient
Imports System.IO


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Resetovanie karty MASTER 
    Private Sub cmdMasterConf_Click(sender As Object, e As EventArgs) Handles cmdMasterConf.Click
        ' Status: Resetovanie karty MASTER
        ' Zmena stavu premennych: v Ziadne
        Dim stext As String
        Dim i As Integer
        Dim retcode As Integer, errcode As Integer
        Dim mConn As SqlConnection = Nothing
        Dim mConn2 As SqlConnection = Nothing
        Dim mConnR As SqlConnection = Nothing
        Dim mConnR2 As SqlConnection = Nothing
        Dim pokus As Boolean
        Dim dr As DataRow
        Dim Hodn As String
        Dim HodnInt As String = ""
        Dim strFile As String

        ' When the service check fails, the handler leaves before any buttons or timers are
        ' touched, so there is nothing to restore.
        pokus = DetectZaltazoServiceOznam()
        If Not pokus Then Exit Sub

        If MsgBox("Skutočne chcete resetovať terminály MASTER?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The wait cursor covers only the disabling of buttons and stopping of timers; DoEvents
        ' lets each cursor change repaint before the next step.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' From here on, every exit path must call InicializaciaTimerIne and
        ' StandardnePristupneTlacidla, or the menu stays disabled and the timers stay stopped.
        ZakazTlacidla()
        StopTimerIne()

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Application.DoEvents()

        ' Ak tu budu vytvorene pripojenia do prepojenych tabuliek, tak je potreba otvorit este jedno spojenie do DB s prepojenymi tabulkami
        DBConnectionOPEN(Me, mConn, eTypConn.PRIMARY, True, True, "")
        DBConnectionOPEN(Me, mConn2, eTypConn.SECONDARY, True, True, "")

        ' The card list is built with both connections open, and both are closed right after the
        ' call whether it succeeded or not.
        pokus = VytvorZoznamKarietDAT(True, "", mConn, mConn2, "") ' Sem sa posielaju info o karte
        DBConnectionCLOSE(mConn)
        DBConnectionCLOSE(mConn2)

        ' Ak prebehla chyba, tak je potreba vratit stav menu
        If Not pokus Then
            ' This failure path restores the timers and buttons itself, because it exits before
            ' the common restore at the end.
            MsgBox("Pri vytváraní zoznamu platných kariet došlo k chybe.", MsgBoxStyle.Exclamation)
            InicializaciaTimerIne()
            StandardnePristupneTlacidla()
            Exit Sub
        End If

        ' Terminal configuration is pushed only when VerziaDB_PS is "1", once per row of
        ' gTableConfigM. With UseInternalClock "1", INTCLOCK is sent as the clock and CLOCK as the
        ' extra value; otherwise CLOCK is sent and the extra value is empty.
        If gParamXMLConfig.VerziaDB_PS = "1" Then
            HodnInt = ""
            ' V tomto pripade sa musi brat clock z tabulky - ulozeny, alebo sa musi pri prvej moznosti vykonavat dotaz na Frefix
            For Each dr In gTableConfigM.Rows
                If gParamXMLConfig.UseInternalClock = "1" Then
                    Hodn = dr.Item("INTCLOCK")
                    HodnInt = dr.Item("CLOCK")
                Else
                    Hodn = dr.Item("CLOCK")
                    HodnInt = ""
                End If
                ' Appending "" turns DBNull in ACCESS or DOT into an empty string before the call.
                KonfiguraciaMasterCfg(Me, Hodn, eTypZmenyMasterCfg.eAccess, dr.Item("ADR"), dr.Item("ACCESS") & "", dr.Item("DOT") & "", HodnInt)
            Next
        End If

        ZapisDoProtokolSuboru("RSCFGMSTR " & gParamXMLConfig.ComApp)
        ' Only a vPoriadku result goes on to the trans.rep handling and the completion message.
        ' Any other result goes straight to the restore at the end, with no message.
        retcode = RunXFantom(eTypTerminaluTM.eMaster, ProcessWindowStyle.Normal, False, "setup.cmd", "", True, "Reset terminálov MASTER", errcode, i)
        If retcode = eVysledok.vPoriadku Then
            ' A trans.rep file left after the reset holds interrupts read by the terminal that are
            ' not yet in the database.
            strFile = VratDirFile(eTypTerminaluTM.eMaster, "trans.rep", "", "", "", "")
            If System.IO.File.Exists(strFile) Then
                ' The automatic backup is made before the user chooses, so the file contents are
                ' kept even if the user declines to import them.
                ZalohaPreruseni(eTypTerminalu.eMaster, strFile, eZalohaPreruseni.eAutomaticka, "")
                ' Answering No only logs a PRBCK entry. Yes reads the file into the database
                ' through a fresh pair of connections.
                If MsgBox("UPOZORNENIE" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Pred resetom terminálu boli v pamäti terminálu zosnímané prerušenia zamestnancov, ktoré ešte neboli prenesené do databázy." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Chcete uložiť tieto prerušenia do databázy dochádzkového systému?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    ZapisDoProtokolSuboru("RSCFGMSTR PRBCK " & gParamXMLConfig.ComApp)
                Else
                    DBConnectionOPEN(Me, mConnR, eTypConn.PRIMARY, True, True, "")
                    DBConnectionOPEN(Me, mConnR2, eTypConn.SECONDARY, True, True, "")
                    NacitanieRepMaster(strFile, True, mConnR, mConnR2)
                    ' The valid and invalid card counters filled by NacitanieRepMaster are logged
                    ' and then zeroed, so the next import starts counting from zero.
                    ZapisDoProtokolSuboru("[" & mPlatneKarty & ";" & mNeplatneKarty & "] RSCFGMSTR " & gParamXMLConfig.ComApp)
                    mPlatneKarty = 0 : mNeplatneKarty = 0
                    DBConnectionCLOSE(mConnR)
                    DBConnectionCLOSE(mConnR2)
                End If
                ' Vymazanie suboru
                Try
                    ' The read-only attribute is cleared first so that Kill does not refuse to
                    ' delete the file.
                    If (System.IO.File.GetAttributes(strFile) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(strFile, FileAttributes.Normal)
                    End If
                    Kill(strFile)
                Catch ex As Exception
                    ' A failed delete is shown and logged, but the reset is still reported as
                    ' finished and the restore still runs.
                    MsgBox("Pri odstraňovaní súboru '" & strFile & "' došlo k chybe." & Chr(13) & Chr(10) & "[" & ex.Message & "]", vbExclamation, "ZaltaZo")
                    stext = ex.Message
                    ZapisDoProtokolSuboru("#err(mk)# " & stext)
                End Try
            End If
            ' Oznamenie o dokonceni operacie
            MsgBox("Reset terminálov MASTER ukončený.", MsgBoxStyle.Information)
        End If
        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
        Application.DoEvents()
    End Sub

    Private Sub mnuNastavMasterPrerus_Click(sender As System.Object, e As System.EventArgs) Handles mnuNastavMasterPrerus.Click
        ' Zmena stavu premennych: v Ziadne

        Dim frmMasterP As frmMasterPrer
        frmMasterP = New frmMasterPrer
        ' The dialog opens only when its Init returns True.
        If frmMasterP.Init Then frmMasterP.ShowDialog(Me)
        frmMasterP = Nothing
    End Sub

    ''' <summary>
    ''' Manual calls always use the message box through ZobrazenieMsgBoxPhantomErr. Automatic calls
    ''' use the error form when ErrNoShow is "0" and fall back to the message box otherwise.
    ''' </summary>
    Private Sub ZobrazOznamChyba(ByVal TypTerminalu As eTypTerminaluTM, ByVal TextChyby As String, ByVal Manualny As Boolean)
        ' Status: zobrazenie chyby transakcie
        ' Zmena stavu premennych: v Ziadne
        If Manualny Then
            ZobrazenieMsgBoxPhantomErr(TypTerminalu, TextChyby)
        Else
            If gParamXMLConfig.ErrNoShow = "0" Then
                ' The error form is created once and reused, and shown again if it was hidden.
                ' Me.Focus then returns focus to the main window, so the non-modal form does not
                ' keep it.
                If mFrmChyba Is Nothing Then
                    mFrmChyba = New frmChyba
                    mFrmChyba.Show()
                Else
                    If Not mFrmChyba.Visible Then mFrmChyba.Show()
                End If
                mFrmChyba.Zobraz(TextChyby)
                Me.Focus()
            Else
                ZobrazenieMsgBoxPhantomErr(TypTerminalu, TextChyby)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the automatic branch of ZobrazOznamChyba, except that nothing is shown at all when
    ''' ErrNoShow is not "0".
    ''' </summary>
    Private Sub ZobrazFrmChyba(ByVal TextChyby As String)
        ' Status: Zobrazenie dialogu pre zobrazenie chyby iba v pripade, ze jeho zobrazenie nie je blokovane parametrom v config-u
        If gParamXMLConfig.ErrNoShow = "0" Then
            If mFrmChyba Is Nothing Then
                mFrmChyba = New frmChyba
                mFrmChyba.Show()
            Else
                If Not mFrmChyba.Visible Then mFrmChyba.Show()
            End If
            mFrmChyba.Zobraz(TextChyby)
            Me.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds the four column styles of the info grid. ID and Color have width 0, so they are
    ''' hidden but still bound, which lets the formatter read Color for each row. Text is 380 wide
    ''' and Hodnota 60.
    ''' </summary>
    Private Sub NastavGridInfo(ByRef colstyles As Collection)
        ' Status: Nastavenie tabuliek pre zobrazenie informacii
        ' Zmena stavu premennych: v colstyles
        Dim CSInfoTable As CDataGridAColumn

        colstyles = New Collection
        CSInfoTable = New CDataGridAColumn
        CSInfoTable.MappingName = "ID"
        CSInfoTable.HeaderText = "ID"
        CSInfoTable.Width = 0
        CSInfoTable.NullText = ""
        colstyles.Add(CSInfoTable)

        CSInfoTable = New CDataGridAColumn
        CSInfoTable.MappingName = "Color"
        CSInfoTable.HeaderText = ""
        CSInfoTable.Width = 0
        CSInfoTable.NullText = ""
        colstyles.Add(CSInfoTable)

        CSInfoTable = New CDataGridAColumn
        CSInfoTable.MappingName = "Text"
        CSInfoTable.HeaderText = ""
        CSInfoTable.Width = 380
        CSInfoTable.NullText = ""
        colstyles.Add(CSInfoTable)

        CSInfoTable = New CDataGridAColumn
        CSInfoTable.MappingName = "Hodnota"
        CSInfoTable.HeaderText = ""
        CSInfoTable.Width = 60
        ' Only the Hodnota column gets the colour formatter; the other three use default drawing.
        CSInfoTable.DataColorFormatter = AddressOf InfoTableFormatujColor
        CSInfoTable.NullText = ""
        colstyles.Add(CSInfoTable)
    End Sub

    ''' <summary>
    ''' For a Hodnota cell, the function reads the row's Color value as a string and matches it
    ''' against eColor. Black, Red and Green each set a new foreground brush, and any other value
    ''' leaves BrushF as it was passed in. Other columns are left untouched.
    ''' </summary>
    Private Function InfoTableFormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim Color As String
        ' Status: Funkcia na formatovanie bunky v tabulke s informaciami
        If MappingName = "Hodnota" Then
            Color = CelyObjekt.ITEM("Color") & ""
            Select Case Color
                Case eColor.Black
                    BrushF = New SolidBrush(System.Drawing.Color.Black)
                Case eColor.Red
                    BrushF = New SolidBrush(System.Drawing.Color.Red)
                Case eColor.Green
                    BrushF = New SolidBrush(System.Drawing.Color.Green)
            End Select
        End If
    End Function

    Private Sub frmMain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' mPaint makes the activation happen on the first paint only. A window that is minimized
        ' at that moment is not activated, but the flag is still set.
        If Not mPaint Then
            If Me.WindowState <> FormWindowState.Minimized Then
                Me.Activate()
            End If
            mPaint = True
        End If
    End Sub

    Private Sub chkMinimSysTray_CheckedChanged(sender As Object, e As EventArgs) Handles chkMinimSysTray.CheckedChanged
        ' The checkbox state is mirrored into MinimSysTray as "1" or "0".
        If chkMinimSysTray.Checked Then
            gParamXMLConfig.MinimSysTray = "1"
        Else
            gParamXMLConfig.MinimSysTray = "0"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

    Private Sub mnuPripojNet2_Click(sender As Object, e As EventArgs) Handles mnuPripojNet2.Click
        Dim frmParam As frmParamNet2
        frmParam = New frmParamNet2
        frmParam.Init()
        If frmParam.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' After OK, the Net2ImpZam info row is refreshed in black from N2ImpEmpl.
            InfoTableRefreshRiadok(eInfo.Net2ImpZam, gParamXMLConfig.N2ImpEmpl, eColor.Black, True)
        End If
    End Sub

    Private Sub mnuImportZamNet2_Click(sender As Object, e As EventArgs) Handles mnuImportZamNet2.Click
        Net2ImportZam(True)
    End Sub

    ''' <summary>
    ''' Runs the external user-export program and waits for it to finish. It then checks the error
    ''' file first and reads the users file only when there is no error file. Organisation units and
    ''' new employees from that file are inserted into the database.
    ''' </summary>
    Private Sub Net2ImportZam(manualny As Boolean)
        Dim stext As String
        Dim mConn As SqlConnection = Nothing
        Dim SqlSt As String
        Dim sR As StreamReader = Nothing
        Dim radok As String
        Dim stl() As String
        Dim CZam As CZam
        Dim DTZam As DataTable
        Dim OK As Boolean
        Dim proces As Process
        Dim DTOrg As DataTable
        Dim SqlC As SqlCommand
        Dim NepRiadky As Integer
        Dim PocZam As Integer

        ' The pending-import flag is cleared at the start, so a request is consumed even if the
        ' import then fails.
        mVykonajNet2ImpZam = False

        StopTimerIne()
        Application.DoEvents()

        ' User and password are wrapped in double quotes so values with spaces reach the program
        ' as single arguments. Z is passed as the last argument.
        Dim _params As String = gParamXMLConfig.N2Server & " " & gParamXMLConfig.N2Port & " """ & gParamXMLConfig.N2User & """ """ & gParamXMLConfig.N2PwdDecode & """ Z"
        Dim users As String = Net2VratNet2CommUsers()
        Dim err As String = Net2VratNet2CommErr()
        Dim cesta As String = Net2VratNet2CommExe()
        Dim adresar As String = Net2VratNet2CommDir()
        Try
            proces = New Process
            proces.StartInfo.WorkingDirectory = adresar
            proces.StartInfo.FileName = cesta
            proces.StartInfo.Arguments = _params
            proces.StartInfo.ErrorDialog = False
            proces.StartInfo.UseShellExecute = True
            proces.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proces.Start()
            ' WaitForExit blocks the UI thread until the external program ends, so its output
            ' files are complete before they are checked below.
            proces.WaitForExit()
            proces.Close()
            proces.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            stext = ex.Message
            MessageBox.Show(stext, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ZapisDoProtokolSuboru("#err(2c)# " & stext)
            InicializaciaTimerIne()
            StandardnePristupneTlacidla()
            Exit Sub
        End Try

        ' The error file takes precedence, so when both files exist the users file is ignored.
        ' Manual runs show a message and automatic runs only log, but both copy the error file
        ' into the protocol.
        If System.IO.File.Exists(err) Then
            If manualny Then
                MsgBox("Pri importe zamestnancov zo systému Net2 Access Control došlo k chybe - chyba je uložená v súbore protokolu prenosov.")
            Else
                ZapisDoProtokolSuboru("Pri importe zamestnancov zo systému Net2 Access Control došlo k chybe")
            End If
            ZapisPhantomErrDoProtokol(err, True)
        ElseIf System.IO.File.Exists(users) Then
            ' The users file is read with code page 1250.
            sR = New StreamReader(users, System.Text.Encoding.GetEncoding(1250))
            OK = DBConnectionOPEN(Me, mConn, eTypConn.PRIMARY, True, True, "")
            ' If the connection fails, the reader is closed and the restore is done here, because
            ' this exit skips the Finally block below.
            If Not OK Then
                sR.Close()
                sR = Nothing
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                Exit Sub
            End If
            Try
                ' dsOrgStrukt is loaded once so organisation codes can be checked in memory
                ' instead of by one query per line.
                DTOrg = New DataTable
                SqlSt = "SELECT * FROM dsOrgStrukt "
                With New SqlDataAdapter(SqlSt, mConn)
                    .SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                    .Fill(DTOrg)
                    .Dispose()
                End With
                PocZam = 0
                radok = sR.ReadLine
                Do While Not radok Is Nothing
                    CZam = New CZam
                    OK = True
                    ' A line needs exactly six pipe-separated fields: card, surname, first name,
                    ' personal number, org code and org name. For example, a line with five or
                    ' seven fields adds one to NepRiadky and is skipped.
                    stl = Split(radok, "|")
                    If stl.Length = 6 Then
                        CZam.CisloKarty = Trim(stl(0))
                        CZam.Priezvisko = Trim(stl(1))
                        CZam.Meno = Trim(stl(2))
                        CZam.OsCislo = Trim(stl(3))
                        CZam.KodOrg = Trim(stl(4))
                        CZam.NazovOrg = Trim(stl(5))
                        ' Single quotes are doubled for the DataTable.Select filter. A missing
                        ' code is inserted and DTOrg is reloaded, so later lines with the same
                        ' code do not insert it again. This happens before the field check, so the
                        ' unit is added even when the employee line is later rejected.
                        If DTOrg.Select("KodOrg='" & Replace(CZam.KodOrg, "'", "''") & "'").Length = 0 Then
                            SqlSt = "INSERT INTO dsOrgStrukt (KodOrg, NazovOrg ) VALUES (@KodOrg, @NazovOrg) "
                            SqlC = New SqlCommand(SqlSt, mConn)
                            SqlC.Parameters.Add("@KodOrg", CZam.KodOrg)
                            SqlC.Parameters.Add("@NazovOrg", CZam.NazovOrg)
                            SqlC.CommandTimeout = gParamXMLConfig.CmdTimeout
                            SqlC.ExecuteNonQuery()
                            DTOrg.Clear()
                            SqlSt = "SELECT * FROM dsOrgStrukt "
                            With New SqlDataAdapter(SqlSt, mConn)
                                .SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                                .Fill(DTOrg)
                                .Dispose()
                            End With
                        End If
                        ' The start date is always today. The line is accepted only when card,
                        ' surname, first name, personal number and org code are all non-empty; the
                        ' org name may be empty.
                        CZam.DatumOd = Date.Today
                        If Not (CZam.CisloKarty <> "" And CZam.Priezvisko <> "" And CZam.Meno <> "" And CZam.DatumOd <> "" And CZam.OsCislo <> "" And CZam.KodOrg <> "") Then
                            OK = False
                        End If
                    Else
                        NepRiadky += 1
                        OK = False
                    End If
                    If OK Then
                        ' Employees are matched by OsCislo. An existing employee is left
                        ' unchanged, and only unknown personal numbers are inserted.
                        SqlSt = "SELECT dsZamestnanec.* FROM dsZamestnanec WHERE OsCislo = @OsCislo"
                        DTZam = New DataTable
                        With New SqlDataAdapter(SqlSt, mConn)
                            .SelectCommand.Parameters.AddWithValue("@OsCislo", CZam.OsCislo)
                            .SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                            .Fill(DTZam)
                            .Dispose()
                        End With
                        If DTZam.Rows.Count = 0 Then
                            ' Insertovanie zamestnanca
                            Dim MzdTarifaZam As Integer = 0
                            stext = ""
                            SqlSt = "INSERT INTO dsZamestnanec " & _
                                               "(OsCislo, KodOrg, Priezvisko, Meno, DatNastup, CisloKartyZam, PristupPrava, AutDoplnanie,SledNadcasAN, AktivnyAN,DovolenkaNarok,DovolenkaNarokMinRok ) " & _
                                        "VALUES (@OsCislo, @KodOrg, @Priezvisko, @Meno, @DatNastup, @CisloKartyZam, @PristupPrava, @AutDoplnanie,@SledNadcasAN, @AktivnyAN,@DovolenkaNarok,@DovolenkaNarokMinRok) "
                            SqlC = New SqlCommand(SqlSt, mConn)
                            SqlC.Parameters.Add("@OsCislo", CZam.OsCislo)
                            SqlC.Parameters.Add("@KodOrg", CZam.KodOrg)
                            SqlC.Parameters.Add("@Priezvisko", CZam.Priezvisko)
                            SqlC.Parameters.Add("@Meno", CZam.Meno)
                            SqlC.Parameters.Add("@DatNastup", CDate(CZam.DatumOd))
                            SqlC.Parameters.Add("@CisloKartyZam", CZam.CisloKarty)
                            SqlC.Parameters.Add("@PristupPrava", "0")
                            SqlC.Parameters.Add("@AutDoplnanie", True)
                            SqlC.Parameters.Add("@SledNadcasAN", False)
                            SqlC.Parameters.Add("@AktivnyAN", True)
                            SqlC.Parameters.Add("@DovolenkaNarok", MzdTarifaZam)
                            SqlC.Parameters.Add("@DovolenkaNarokMinRok", MzdTarifaZam)

                            SqlC.CommandTimeout = gParamXMLConfig.CmdTimeout
                            SqlC.ExecuteNonQuery()
                            ' PocZam counts only inserted employees, not skipped or already
                            ' existing ones.
                            PocZam = PocZam + 1
                        End If
                        DTZam = Nothing
                    End If
                    CZam = Nothing
                    radok = sR.ReadLine
                Loop
            Catch ex As Exception
                If manualny Then
                    MsgBox("Pri importe zamestnancov zo systému Net2 Access Control došlo k chybe - " & ex.Message, MsgBoxStyle.Critical)
                End If
                ZapisDoProtokolSuboru("Pri importe zamestnancov zo systému Net2 Access Control došlo k chybe - " & ex.Message)
            Finally
                ' The reader and connection are closed on both the success and the exception path.
                If Not sR Is Nothing Then
                    sR.Close()
                    sR = Nothing
                End If
                DBConnectionCLOSE(mConn)
            End Try
            ' The count is logged even after an exception, so it shows how many employees were
            ' inserted before the failure.
            ZapisDoProtokolSuboru(" Net2 - počet importovaných zamestnancov: " & PocZam)
        End If

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()

    End Sub

    Private Sub mnuImportZamMasman_Click(sender As Object, e As EventArgs) Handles mnuImportZamMasman.Click
        Dim ret As DialogResult
        Dim ofd As System.Windows.Forms.OpenFileDialog

        StopTimerIne()
        Application.DoEvents()

        ofd = New OpenFileDialog
        ofd.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        ' Timers are restored whether or not a file was chosen. The completion message appears
        ' only after an import was run.
        ret = ofd.ShowDialog
        If ret = DialogResult.OK Then
            ' Import zamestnancov zo systemu Masman
            Dim subor As String
            subor = ofd.FileName
            ' The import always receives this fixed date string as its third argument.
            MasmanImportZam(subor, True, "01.01.2008")
            MsgBox("Import zamestnancov ukončený.", vbInformation)
        End If

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()

    End Sub

    Private Sub mnuNastavNet2Prerus_Click(sender As Object, e As EventArgs) Handles mnuNastavNet2Prerus.Click
        ' Zmena stavu premennych: v Ziadne

        Dim frmNet2P As frmNet2Prer
        frmNet2P = New frmNet2Prer
        If frmNet2P.Init Then frmNet2P.ShowDialog(Me)
        frmNet2P = Nothing
    End Sub

    Private Sub cmdPnl1_Click(sender As Object, e As EventArgs) Handles cmdPnl1.Click
        pnl1ChybaConn.Visible = False
    End Sub

    Private Sub ZobrazPanelChybaConn(pocetPokusov As Integer, Optional err As String = "")
        ' Zero attempts hides the panel. Otherwise it shows the attempt count and error text, and
        ' Refresh forces the labels to redraw at once even while the caller keeps the UI thread
        ' busy.
        If pocetPokusov = 0 Then
            pnl1ChybaConn.Visible = False
        Else
            lblPnl1PocetPokusov.Text = "Počet pokusov o pripojenie: " & pocetPokusov
            lblPnl1PocetPokusov.Refresh()
            lblPnl1TextChyby.Text = err
            lblPnl1TextChyby.Refresh()
            pnl1ChybaConn.Visible = True
        End If
    End Sub

    Private Sub mnuDodatExportMasman_Click_1(sender As Object, e As EventArgs) Handles mnuDodatExportMasman.Click
        Dim sDatum As String
        Dim mz() As String
        Dim m As Integer

        ZakazTlacidla()
        StopTimerIne()

        ' An empty input, which includes Cancel, or a string IsDate rejects, restores timers and
        ' buttons and ends the handler.
        sDatum = InputBox("Dátum exportu:")
        If sDatum <> "" Then
            If Not IsDate(sDatum) Then
                MsgBox("Nesprávný formát dátumu.", MsgBoxStyle.Exclamation)
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                Exit Sub
            End If
        Else
            InicializaciaTimerIne()
            StandardnePristupneTlacidla()
            Exit Sub
        End If

        ' Export runs only when MSOn is "1" and MSTime is set. Entries are separated by "|", and
        ' parts 1 and 2 of each "-"-split entry form the interval. For example,
        ' "a-08:00-12:00|b-13:00-16:00" exports 08:00-12:00 and then 13:00-16:00 for the entered
        ' date.
        If gParamXMLConfig.MSOn = "1" Then
            If gParamXMLConfig.MSTime <> "" Then
                mz = Split(gParamXMLConfig.MSTime, "|")
                Dim st() As String
                For m = 0 To mz.Length - 1
                    st = Split(mz(m), "-")
                    mIntervalZhranMasman = st(1) & "-" & st(2)
                    ZhranieUdajovMasman(mIntervalZhranMasman, sDatum, False)
                Next
            End If
        End If

        ' The completion message is shown even when the settings caused no export to run.
        MsgBox("Export ukončený.", vbInformation)

        InicializaciaTimerIne()
        StandardnePristupneTlacidla()
    End Sub

    Private Sub mnuImportPrerusT_Click(sender As Object, e As EventArgs) Handles mnuImportPrerusT.Click
        ' Both Timeprox actions run only when the service check passes.
        If DetectZaltazoServiceOznam() Then
            PrenosPreruseniDoTPRX(True)
        End If
    End Sub

    Private Sub mnuImportZamTimeprox_Click(sender As Object, e As EventArgs) Handles mnuImportZamTimeprox.Click
        If DetectZaltazoServiceOznam() Then
            JednorazovyManualnyUp(True, False)
        End If
    End Sub

    Private Sub mnuExportTimeprox_Click(sender As Object, e As EventArgs) Handles mnuExportTimeprox.Click
        Dim frmExpPrer As frmExportPrer
        frmExpPrer = New frmExportPrer
        ' The export dialog is shown whatever Init returns.
        Call frmExpPrer.Init()
        frmExpPrer.ShowDialog(Me)
    End Sub
    
    Private Sub mnuDownExtFile_Click(sender As Object, e As EventArgs) Handles mnuDownExtFile.Click

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdStartCam_Click(sender As Object, e As EventArgs) Handles cmdStartCam.Click
        Dim ret As Integer
        ' A result of 0, 2 or -1 starts the application, and 2 or -1 first warn that it might
        ' already be running. A result of 1 only reports that it is running, and any other value
        ' does nothing.
        ret = KamerovySystemSpusteny()
        If ret = 0 Or ret = 2 Or ret = -1 Then
            If ret = 2 Or ret = -1 Then
                MsgBox("UPOZORNENIE" & Chr(13) & Chr(10) & "Skontrolujte, či aplikácia pre kamerový systém už nie je spustená.", MsgBoxStyle.Exclamation)
            End If
            Dim proces As New Process
            ' The working directory is taken from the folder of CamExeFile, but the executable
            ' name is fixed.
            proces.StartInfo.WorkingDirectory = VratAdresarSuboru(gParamXMLConfig.CamExeFile)
            proces.StartInfo.FileName = "timewatch.exe"
            proces.StartInfo.ErrorDialog = True
            proces.StartInfo.UseShellExecute = True
            proces.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proces.Start()
            ret = KamerovySystemSpusteny()
        Else
            If ret = 1 Then
                MsgBox("Aplikácia TIMEWATCH pre kamerový systém už je spustená.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub mnuPocetKariet_Click(sender As Object, e As EventArgs) Handles mnuPocetKariet.Click
        Dim frmPocetSaldoD As frmPocetSaldoDat
        frmPocetSaldoD = New frmPocetSaldoDat
        ' The dialog opens only when its Init returns True.
        If frmPocetSaldoD.Init Then frmPocetSaldoD.ShowDialog(Me)
        frmPocetSaldoD = Nothing
    End Sub

End Class
