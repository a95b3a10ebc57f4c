' Runs the main form's startup. Command-line switches are read into flags, and the info grid,
' service state, timer and buttons are set up. Then either the flagged tasks run and the program
' shuts down, or the automatic download starts now or after a countdown. VykonajStartASkonci
' checks each flag in turn, so several switches given together all run in one start.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start hlavneho okna: prepinace prikazoveho riadku (/NOGUI; /DOWNLOAD alebo DOWN, /KARTY alebo
    ''' CARD, DT, EXTBCK, PRERUS, FILETPRXPRERUSDAT a FILETPRXSALDODAT, ktore posiela SVYDO, vykonaju
    ''' svoju cinnost bez otazok a ukoncia program), tabulka informacii, stav sluzby a casovac
    ''' planovanych cinnosti mTimerIne2. AutoStartDown spusti prenosy hned, s WaitAutDown sekund po starte.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        gZapisVstupov = Me
        mDecSep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        For Each arg As String In GetCommandLineArgs()
            ' Trim and UCase make matching case-insensitive, so " /nogui " also sets mStartNOGUI;
            ' arguments matching no case are ignored.
            Select Case UCase(Trim(arg))
                Case "/NOGUI" : mStartNOGUI = True
                Case "/DOWNLOAD", "DOWN" : mStartVykonajDownloadASkonci = True
                Case "/KARTY", "CARD" : mStartVykonajPrenosKarietASkonci = True
                Case "DT" : mStartVykonajNastavenieCasuASkonci = True
                Case "EXTBCK" : mStartVykonajPrenosZBackupTPRXASkonci = True
                Case "PRERUS" : mStartVykonajPrenosPrerusTPRXASkonci = True
                Case "FILETPRXPRERUSDAT" : mStartFileTprxPrerusDat = True
                Case "FILETPRXSALDODAT" : mStartFileTprxSaldoDat = True
            End Select
        Next
        ZapisDoProtokolSuboru("*** START ***")

        mTableInfo = New DataTable
        mTableInfo.Columns.Add("ID", GetType(Integer))
        mTableInfo.Columns.Add("Text", GetType(String))
        mTableInfo.Columns.Add("Hodnota", GetType(String))
        mTableInfo.Columns.Add("Color", GetType(String))
        Dim stlpce As New Collection
        stlpce.Add(New CDataGridAColumn With {.MappingName = "Text", .HeaderText = "", .Width = 260, .NullText = ""})
        stlpce.Add(New CDataGridAColumn With {.MappingName = "Hodnota", .HeaderText = "", .Width = 400, .NullText = ""})
        ' Only Text and Hodnota get grid columns; ID and Color live in the table without a
        ' displayed column.
        gridInfo.Init(eBrowseDetailMod.modZobraz, mTableInfo, stlpce)
        InfoTableZobrazStd()
        VypisInfoDBConn()
        VypisInfoOSuboroch()
        ZobrazParametrePrenosov()
        MoznostiFantomExe()
        RefreshStavZaltazoService()

        ' Both times are Infinite, so the timer stays idle until InicializaciaTimerIne calls
        ' Change; it must exist before that call.
        mTimerIne2 = New Timer(AddressOf mTimerIne2_Tick, Nothing, Timeout.Infinite, Timeout.Infinite)
        InicializaciaTimerIne()
        StandardnePristupneTlacidla()

        ' Any one flag is enough to take the run-and-exit path, and the automatic download is then
        ' skipped.
        If mStartVykonajDownloadASkonci Or mStartVykonajPrenosKarietASkonci Or mStartVykonajNastavenieCasuASkonci Or mStartVykonajPrenosZBackupTPRXASkonci _
            Or mStartVykonajPrenosPrerusTPRXASkonci Or mStartFileTprxPrerusDat Or mStartFileTprxSaldoDat Then
            ' The window is shown before the tasks run, and Shutdown then receives the trimmed
            ' command line in parentheses.
            Show()
            VykonajStartASkonci()
            Shutdown(False, "(" & Trim(Command()) & ")")
        ElseIf gParamXMLConfig.AutoStartDown = "1" Then
            ' Val turns e.g. "30" into 30, so mCasWait becomes 00:00:30; "0" or a non-numeric
            ' value gives 0 and starts at once.
            If Val(gParamXMLConfig.WaitAutDown) > 0 Then
                mCasWait = TimeSerial(0, 0, CInt(Val(gParamXMLConfig.WaitAutDown)))
                cmdStart.Enabled = False
                timerWait.Start()
            Else
                StartClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cinnosti prepinacov prikazoveho riadku, bez otazok a vyberu terminalu: stiahnutie preruseni,
    ''' prenos zo suboru zalohy FileBackup, zoznamy kariet (ako planovany prenos), datum a cas a
    ''' prerusenia do terminalov TIMEPROX, subory prerus.dat a saldo*.dat terminalov TIMEPROX.
    ''' </summary>
    Private Sub VykonajStartASkonci()
        If mStartVykonajDownloadASkonci Then AutomatickyDown()
        If mStartVykonajPrenosZBackupTPRXASkonci Then
            ZapisDoProtokolSuboru("IMPORT " & gParamXMLConfig.FileBackup, "", False)
            JednorazovyManualnyDown(gParamXMLConfig.FileBackup, eTypTerminalu.eTimeprox, False)
        End If
        If mStartVykonajPrenosKarietASkonci Then
            ' Setting mVykonajUpload first makes VykonajCinnost2Casovac treat the card list as a
            ' scheduled upload.
            mVykonajUpload = True
            VykonajCinnost2Casovac()
        End If
        If mStartVykonajNastavenieCasuASkonci Then NastavAktCasTimeprox2(True)
        If mStartVykonajPrenosPrerusTPRXASkonci Then PrenosPreruseniDoTPRX(False)
        If mStartFileTprxPrerusDat Then
            ' VerziaDB_VS "1" selects the StrSys variant of prerus.dat; any other value uses the
            ' standard one.
            If gParamXMLConfig.VerziaDB_VS = "1" Then
                VytvorSuborTprxPrerusDatStrSys(gParamXMLConfig.FileTimeproxPrerusDat)
            Else
                VytvorSuborTprxPrerusDat(gParamXMLConfig.FileTimeproxPrerusDat)
            End If
        End If
        If mStartFileTprxSaldoDat Then
            Dim conPRI, conSEC As SqlClient.SqlConnection
            ' AndAlso opens the secondary only after the primary succeeds; both close calls run
            ' whatever the outcome.
            If DBConnectionOPEN(Me, conPRI, eTypConn.PRIMARY) AndAlso DBConnectionOPEN(Me, conSEC, eTypConn.SECONDARY) Then
                VytvorZoznamKarietDAT(False, "", conPRI, conSEC)
            End If
            DBConnectionCLOSE(conPRI)
            DBConnectionCLOSE(conSEC)
        End If
    End Sub

End Class
