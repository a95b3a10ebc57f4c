' Prepares the main window on load. It reads the command-line switches, builds the info table and
' its grid, shows the connection, file and transfer details, and creates the planned-activity
' timer in a stopped state before InicializaciaTimerIne is called. It then either runs a one-off
' download and/or card transfer and shuts the program down, or, when automatic start is
' configured, starts transfers at once or after a countdown.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start hlavneho okna: prepinace prikazoveho riadku (/NOGUI, /DOWNLOAD a /KARTY vykonaju
    ''' prenos a ukoncia program), tabulka informacii, stav sluzby a casovac planovanych cinnosti
    ''' mTimerIne2. AutoStartDown spusti prenosy hned, s WaitAutDown sekund po starte.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        gZapisVstupov = Me
        mDecSep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Switches are matched after trimming and upper-casing, so case does not matter; unknown
        ' arguments are ignored.
        For Each arg As String In GetCommandLineArgs()
            Select Case UCase(Trim(arg))
                Case "/NOGUI" : mStartNOGUI = True
                Case "/DOWNLOAD" : mStartVykonajDownloadASkonci = True
                Case "/KARTY" : mStartVykonajPrenosKarietASkonci = True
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
        gridInfo.Init(eBrowseDetailMod.modZobraz, mTableInfo, stlpce)
        InfoTableZobrazStd()
        VypisInfoDBConn()
        VypisInfoOSuboroch()
        ZobrazParametrePrenosov()
        MoznostiFantomExe()
        RefreshStavZaltazoService()

        ' With Timeout.Infinite as both due time and period, the timer is created but never fires
        ' until it is changed later.
        mTimerIne2 = New Timer(AddressOf mTimerIne2_Tick, Nothing, Timeout.Infinite, Timeout.Infinite)
        InicializaciaTimerIne()
        StandardnePristupneTlacidla()

        ' Both switches may be given together: the download runs first, then the card transfer,
        ' and Shutdown follows in either case.
        If mStartVykonajDownloadASkonci Or mStartVykonajPrenosKarietASkonci Then
            Show()
            If mStartVykonajDownloadASkonci Then AutomatickyDown()
            If mStartVykonajPrenosKarietASkonci Then JednorazovyManualnyUp(False)
            Shutdown(False, "(/DOWNLOAD /KARTY)")
        ElseIf gParamXMLConfig.AutoStartDown = "1" Then
            ' Val turns a non-numeric or zero WaitAutDown into 0, which means an immediate start;
            ' "30" gives TimeSerial(0,0,30), a 30-second countdown with the Start button disabled
            ' until then.
            If Val(gParamXMLConfig.WaitAutDown) > 0 Then
                mCasWait = TimeSerial(0, 0, CInt(Val(gParamXMLConfig.WaitAutDown)))
                cmdStart.Enabled = False
                timerWait.Start()
            Else
                StartClick()
            End If
        End If
    End Sub

End Class
