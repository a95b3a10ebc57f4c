' Runs as a Windows service that, on start, reads its XML settings, refreshes the local Phantom
' and PhantomMaster folders from the configured ZaltaZo directory while keeping the local
' fantom.log, and then calls Init before creating two timers. The one-second timer compares the
' clock with the configured upload and CD times and raises each request flag once per matching
' minute. The interval timer runs a pass: terminal downloads, SAP file import, SMS transfer and
' photo cleanup in AutomatickyDown, then VykonajCinnost2Casovac, then a presence CSV export. The
' passes share the gParamXMLConfig settings, and OnStop waits on the mPrenosDownload flag.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Threading
Imports CalriTro
Imports System.ServiceProcess




Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase
    Implements IZapisVstupov
#Region " Component Designer generated code "

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub OnContinue()
    End Sub

    Protected Overrides Sub OnPause()
    End Sub

    Protected Overrides Sub OnShutdown()
        ' A system shutdown takes the same path as a normal stop, so it waits for the download
        ' flag and disposes the main timer.
        OnStop()
    End Sub

    Const cPocetOpak As Integer = 30

    ''' <summary>
    ''' Each WithEvents field lets handlers be attached to the object it holds. mSpracPrit is
    ''' created and released within each presence block of mTimer_Tick.
    ''' </summary>
    Dim WithEvents mPokracCD As PokracovanieCD
    Dim WithEvents mSpracBilanc As SpracovanieBilancie
    Dim WithEvents mSpracPrit As SpracovaniePritomnosti
    ''' <summary>
    ''' Main processing timer. mTimer_Tick stops it for the length of a pass and re-arms it
    ''' afterwards.
    ''' </summary>
    Dim mTimer As Threading.Timer

    ''' <summary>
    ''' One-second timer that drives the schedule check in mTimerIne_Tick.
    ''' </summary>
    Dim mTimerIne As Threading.Timer

    ''' <summary>
    ''' OnStop spins until mPrenosDownload is False. In this class it is cleared only on the
    ''' chybaSuborExeDll path of PrenosUdajovDownload1Term.
    ''' </summary>
    Dim mPrenosDownload, mPrenosUpload As Boolean
    Dim mPlatneKarty, mNeplatneKarty As Integer
    Private mCinnost2Casovac As Boolean

    ''' <summary>
    ''' Each pair holds a latch and a request. The latch stays True for the whole matching minute so
    ''' the request is raised only once in it.
    ''' </summary>
    Dim mBolUploadVcase, mVykonajUpload As Boolean
    Dim mBolCDVcase, mVykonajCD As Boolean
#End Region

    Protected Overrides Sub OnStart(ByVal args() As String)
        Dim hlaska As String
        ZapisLogEvent("Spustenie služby " & Verzia, EventLogEntryType.Information)

        Try
            ' The settings file must sit in the service's base directory under the fixed name
            ' ZaltazoService.xml.
            Dim strSuborNastav As String = VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory)
            strSuborNastav = strSuborNastav & "ZaltazoService.xml"

            Dim mXMLConfig As New XMLConf2
            If System.IO.File.Exists(strSuborNastav) = False Then
                ZapisLogFile("Konfiguračný súbor '" & strSuborNastav & "' nebol nájdený. Služba bude zastavená", True, EventLogEntryType.Warning, "")
                Throw New System.Exception("Do Not Start Service 1")
            End If
            ' If the document fails to load, no values are read here. The blank-directory check
            ' below then decides whether the start goes on.
            If mXMLConfig.LoadXMLDoc(strSuborNastav) = True Then
                gDirZaltaZo = mXMLConfig.ReadValue("ZaltaZoDirectory")
                gLogFile = mXMLConfig.ReadValue("ServiceLogFile")
            End If
        Catch exc As Exception
            ZapisLogFile("Spustenie služby - chyba 1: ", True, EventLogEntryType.Error, "")
            ' Rethrowing lets the exception leave OnStart, so the service fails to start instead
            ' of running without settings.
            Throw
        End Try

        ZapisLogFile("Spustenie služby " & Verzia, False, EventLogEntryType.Error, "")

        'Skopirovanie adresara Phantom
        If Trim(gDirZaltaZo) = "" Then
            ZapisLogFile("Adresár aplikácie ZaltaZo nie je nastavený v konfiguračnom súbore. Služba bude zastavená", True, EventLogEntryType.Warning, "")
            Throw New System.Exception("Do Not Start Service 2")
        End If
        ' The directory must exist before any Phantom copying, because the folders are copied from
        ' it.
        If System.IO.Directory.Exists(Trim(gDirZaltaZo)) = False Then
            ZapisLogFile("Adresár '" & gDirZaltaZo & "' nebol nájdený. Služba bude zastavená", True, EventLogEntryType.Warning, "")
            Throw New System.Exception("Do Not Start Service 3")
        End If
        If gDirZaltaZo <> "" Then
            'vytvori sa TempLog
            Try
                If System.IO.Directory.Exists(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "TempLog") = False Then
                    System.IO.Directory.CreateDirectory(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "TempLog")
                End If
            Catch ex As Exception
                ZapisLogFile("Chyba pri vytváraní adresára TempLog: " & ex.Message, False, EventLogEntryType.Error, "")
            End Try
            'skopirovanie fantom.log z Phantom do TempLog
            Try
                ' fantom.log is parked in TempLog before the local Phantom folder is deleted, so
                ' the fresh copy from ZaltaZo does not replace it.
                If System.IO.File.Exists(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\fantom.log") Then
                    System.IO.File.Copy(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\fantom.log", VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "TempLog\fantom.log", True)
                End If
            Catch ex As Exception
                ZapisLogFile("Chyba pri kopírovaní súboru fantom.log do adresára TempLog: " & ex.Message, False, EventLogEntryType.Error, "")
            End Try

            'odstránenie adresára Phantom
            Try
                ' The delete is recursive. A failure is only logged, and the copy below still runs
                ' over what is left.
                System.IO.Directory.Delete(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom", True)
            Catch ex As Exception
                ZapisLogFile("Chyba pri odstránení adresára Phantom: " & ex.Message, False, EventLogEntryType.Error, "")
            End Try

            If CopyDirectory(VratAdresarLomitko(gDirZaltaZo) & "Phantom", VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom", True) = True Then
                ZapisLogFile("Prekopírovanie adresára Phantom z adresára ZaltaZo", False, EventLogEntryType.Information, "")
                'vrati sa fantom.log z adresara TempLog
                If System.IO.File.Exists(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "TempLog\fantom.log") = True Then
                    Try
                        System.IO.File.Copy(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "TempLog\fantom.log", VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\fantom.log", True)
                    Catch ex As Exception
                        ZapisLogFile("Chyba pri kopírovaní súboru fantom.log z adresára TempLog: " & ex.Message, False, EventLogEntryType.Error, "")
                    End Try
                Else
                    Try
                        If System.IO.File.Exists(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\fantom.log") Then
                            System.IO.File.Delete(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Phantom\fantom.log")
                        End If
                    Catch ex As Exception
                        ZapisLogFile("Chyba pri odstránení súboru fantom.log v adresára Phantom: " & ex.Message, False, EventLogEntryType.Error, "")
                    End Try
                End If
            End If

            'odstranenie adresara PhantomMaster
            Try
                ' Any failure here is silently ignored, and the copy below is still attempted.
                System.IO.Directory.Delete(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster")
            Catch ex As Exception
            End Try

            'skopirovanie adresara PhantomMaster
            If CopyDirectory(VratAdresarLomitko(gDirZaltaZo) & "PhantomMaster", VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "PhantomMaster", True) = True Then
                ZapisLogFile("Prekopirovanie adresara PhantomMaster z adresara ZaltaZo", False, EventLogEntryType.Information, "")
            End If
        End If

        hlaska = ""
        ' Init must succeed before the timers exist. On failure, its message in hlaska is logged
        ' and the start is aborted.
        If Init(hlaska) = False Then
            ZapisLogFile("Chyba Init" & hlaska, True, EventLogEntryType.Warning, "")
            Throw New System.Exception("Do Not Start Service 4")
        End If

        ' The first pass comes one interval after start, not at once. For example, TSInterval 60
        ' gives a due time and period of 60000 ms.
        mTimer = New Timer(mTimerCallBack, Nothing, gParamXMLConfig.TSInterval * 1000, gParamXMLConfig.TSInterval * 1000)

        ' A due time of 0 makes the schedule check start immediately and then repeat every 1000
        ' ms.
        mTimerIne = New Timer(mTimerIneCallBack, Nothing, 0, 1000)


    End Sub

    Protected Overrides Sub OnStop()
        ' Busy-waits, without sleeping, until no download is marked as running.
        Do
        Loop While (mPrenosDownload = True)
        mTimer.Dispose()
        ZapisLogFile("Ukončenie služby", True, EventLogEntryType.Information, "")
    End Sub

    Private Sub mTimerIne_Tick(ByVal state As Object)
        Dim iCas, iMinuty As Integer
        Dim c As DateTime
        c = DateTime.Now

        Dim aktMinuta, aktHodina As Integer
        ' Only hour and minute are compared, so a time matches for 60 seconds each day.
        aktMinuta = c.Minute
        aktHodina = c.Hour
        Try
            If gParamXMLConfig.UploadTime <> "" Then
                If KontrolaCasu(gParamXMLConfig.UploadTime, iCas, iMinuty) = True Then
                    ' Example: if KontrolaCasu yields hour 22 and minute 30, the first tick
                    ' between 22:30:00 and 22:30:59 sets mVykonajUpload. Later ticks in that
                    ' minute see the latch. At 22:31 the latch clears, so the next day's 22:30
                    ' fires again.
                    If aktMinuta = iMinuty And aktHodina = iCas Then
                        If mBolUploadVcase = False Then
                            mBolUploadVcase = True
                            mVykonajUpload = True
                        End If
                    Else
                        ' The latch resets only when a valid configured time does not match. A
                        ' blank or unparsable time leaves both flags as they are.
                        mBolUploadVcase = False
                    End If
                End If
            End If
            If gParamXMLConfig.ContCD <> "" Then
                If KontrolaCasu(gParamXMLConfig.ContCD, iCas, iMinuty) = True Then
                    If aktMinuta = iMinuty And aktHodina = iCas Then
                        If mBolCDVcase = False Then
                            mBolCDVcase = True
                            mVykonajCD = True
                        End If
                    Else
                        mBolCDVcase = False
                    End If
                End If
            End If
        Catch exc As Exception
            ZapisLogFile("TimerUP " & exc.Message, False, EventLogEntryType.Error, "")
        End Try
    End Sub

    Private Sub mTimer_Tick(ByVal state As Object)
        Dim bolChyba As Boolean

        ' The timer is stopped for the whole pass so a slow pass never overlaps the next tick. It
        ' is re-armed at the end of the pass.
        mTimer.Change(-1, -1)

        '------------------------------------------AD 
        Try
            ' AutomatickyDown returns False only when a terminal download reports a database or
            ' communication-init error.
            bolChyba = Not (AutomatickyDown())
            If bolChyba = True Then
                ZapisLogFile("AD chyba, zastavenie služby", False, EventLogEntryType.Error, "")
                ' This exception is caught at once by the Catch below, which logs it. The pass
                ' then continues with the next step and the service keeps running.
                Throw New System.Exception("Stop Service AD")
            End If
        Catch exc As Exception
            ZapisLogFile("AD exc. chyba, zastavenie služby " & exc.Message, False, EventLogEntryType.Error, "")
        End Try
        '------------------------------------------

        '1X
        VykonajCinnost2Casovac()

        '------------------------------------------
        'spracPrit
        If gParamXMLConfig.TSDirPrit <> "" Then
            ZapisLogFile("Spracovanie prehľadu prítomnosti: " & gParamXMLConfig.TSDirPrit, False, EventLogEntryType.Error, "")
            Try
                Dim globLib As New CGlobalLibrary
                Dim dtb As DataTable
                Dim strErr As String = ""
                Dim cesta As String

                ' A failed open leaves no connection to close, so the block is left straight away.
                If globLib.OpenDBConnection2(strErr, "20060511", gParamXMLConfig.User, gParamXMLConfig.Pwd, gParamXMLConfig.Server, gParamXMLConfig.Database, gParamXMLConfig.WinAut) = False Then
                    ZapisLogFile("OpenDB " & strErr, False, EventLogEntryType.Error, "")
                    ' Leaving here skips the rest of this block only; the timer is still
                    ' re-armed at the end of this method.
                    Exit Try
                End If
                ' The connection is closed below whether or not the settings loaded.
                If globLib.NacitajDBNastavenia = True Then
                    mSpracPrit = New SpracovaniePritomnosti()
                    mSpracPrit.GlobalLibX = globLib
                    mSpracPrit.Nastavenia = globLib.Nastavenia
                    mSpracPrit.DBConn = globLib.DBConnection
                    ' The export loop below reads its rows from dtb after this call.
                    mSpracPrit.SpracujPrit(dtb)

                    ' The CSV is rebuilt on every pass. If the old file cannot be deleted, writing
                    ' is skipped and the old file stays.
                    cesta = VratAdresarLomitko(gParamXMLConfig.TSDirPrit) & "PrehladPrit.csv"
                    Dim err As Boolean = False
                    Try
                        If System.IO.File.Exists(cesta) = True Then
                            System.IO.File.Delete(cesta)
                        End If
                    Catch ex As Exception
                        ZapisLogFile("Chyba odstránenia csv súboru: " & ex.Message, False, EventLogEntryType.Error, "")
                        err = True
                    End Try
                    If err = False Then
                        Dim sw As System.IO.StreamWriter
                        Dim pom As String
                        Dim r As DataRow
                        sw = New System.IO.StreamWriter(cesta, False, System.Text.Encoding.UTF8)
                        ' Line one holds the time of the export, line two the semicolon header,
                        ' then one line per row with the fields joined by ';' in header order.
                        sw.WriteLine(Format(DateTime.Now, "dd.MM.yyyy HH:mm:ss"))
                        pom = "Os. číslo;Zamestnanec;Príchod;Odchod;PNP;Stav"
                        sw.WriteLine(pom)
                        For Each r In dtb.Rows

                            pom = r("OsCislo") & ";" & r("PriezMeno") & ";" & r("Prichod") & ";" & r("Odchod") & ";" & r("PNP") & ";" & r("Stav")
                            sw.WriteLine(pom)
                        Next
                        sw.Close()
                    End If

                    mSpracPrit = Nothing
                End If
                globLib.CloseDBConnection()
            Catch ex As Exception
                ZapisLogFile("Chyba spracovanie prítomnosti: " & ex.Message, False, EventLogEntryType.Error, "")
            End Try
        End If
        '------------------------------------------
        ' A failed pass re-arms the timer too, so the next pass tries again.
        mTimer.Change(gParamXMLConfig.TSInterval * 1000, gParamXMLConfig.TSInterval * 1000)
    End Sub

    Private Function AutomatickyDown() As Boolean
        Dim bolChyba As Boolean = False
        Dim pError As String = ""

        Dim DBConnPRI As Data.SqlClient.SqlConnection
        Dim DBConnSEC As Data.SqlClient.SqlConnection


        '------------------------------------------DB OPEN
        If gParamXMLConfig.NoTransDB <> "1" Then
            If DBConnectionOPEN(DBConnPRI, eTypConn.PRIMARY, pError) = False Then
                bolChyba = True
            End If
            If DBConnectionOPEN(DBConnSEC, eTypConn.SECONDARY, pError) = False Then
                bolChyba = True
            End If
        End If
        '------------------------------------------

        Try
        ' The Finally closes both connections even when a step throws. The exception then reaches
        ' mTimer_Tick's Catch.
        If (bolChyba = False) Then
            '------------------------------------------AU 

            If gParamXMLConfig.NoTransDB = "0" Then
                AutUploadBeforePeriodDownload1X(DBConnPRI, DBConnSEC)
            End If
            Dim okChybaPrenosSap As Boolean
            If gParamXMLConfig.DirImportSAP <> "" Then
                Dim sapFile As String
                ' GetFiles lists only top-level files, so files already moved into the processed
                ' subfolder are not imported again.
                For Each sapFile In System.IO.Directory.GetFiles(gParamXMLConfig.DirImportSAP)
                    okChybaPrenosSap = ImportSAP2(sapFile, DBConnPRI)
                    ' Each file is moved whatever ImportSAP2 returns. The branches differ only in
                    ' the tag they log on a failed move.
                    If okChybaPrenosSap = True Then
                        Try
                            Dim prefixsap As String
                            ' Example: data.txt becomes processed\data_<yyyyMMddHHmmss>.txt,
                            ' stamped with the local time of the move.
                            prefixsap = System.IO.Path.GetDirectoryName(sapFile) & "\processed\" & System.IO.Path.GetFileNameWithoutExtension(sapFile) & "_" & Format(DateTime.Now, "yyyyMMddHHmmss") & System.IO.Path.GetExtension(sapFile)
                            System.IO.File.Move(sapFile, prefixsap)
                        Catch ex As Exception
                            ZapisLogFile("#err(sapFile1)# " & ex.Message, False, EventLogEntryType.Error, "")
                        End Try
                    Else
                        Try
                            Dim prefixsap As String
                            prefixsap = System.IO.Path.GetDirectoryName(sapFile) & "\processed\" & System.IO.Path.GetFileNameWithoutExtension(sapFile) & "_" & Format(DateTime.Now, "yyyyMMddHHmmss") & System.IO.Path.GetExtension(sapFile)
                            System.IO.File.Move(sapFile, prefixsap)
                        Catch ex As Exception
                            ZapisLogFile("#err(sapFile2)# " & ex.Message, False, EventLogEntryType.Error, "")
                        End Try
                    End If
                Next
            End If

            Dim okChybaPrenosEot As Integer
            Dim okChybaPrenosMas As Integer

            ' The two results are kept as Integers and checked against eVysledok values after SMS
            ' and photo work, so a failed download does not skip those steps.
            okChybaPrenosEot = PrenosUdajovDownload(eTypTerminaluTM.eTimeprox, False, "", "", DBConnPRI, DBConnSEC)
            okChybaPrenosMas = PrenosUdajovDownload(eTypTerminaluTM.eMaster, False, "", "", DBConnPRI, DBConnSEC)

            PrenosSMS(DBConnPRI, DBConnSEC)

            If gParamXMLConfig.CamIPtype > 0 Then
                If gParamXMLConfig.CamDeletePhoto = "1" Then
                    If gParamXMLConfig.CamDeletePhotoDays > 0 Then
                        ZapisLogFile("Odstránenie obr. záznamov z databázy (ip)", False, EventLogEntryType.Error, "")
                        Try
                            Dim delDaysI As Integer
                            Dim delDaysD As DateTime
                            ' The cutoff is midnight of today minus the configured days. With 30,
                            ' rows stamped before midnight 30 days ago are deleted, while rows
                            ' from that day itself stay.
                            delDaysI = (-1) * (gParamXMLConfig.CamDeletePhotoDays)
                            delDaysD = DateAdd(DateInterval.Day, delDaysI, DateTime.Today)
                            ZapisLogFile(" delDate:" & MakeSQLDateFormat(delDaysD), False, EventLogEntryType.Error, "")

                            Dim sqlStr As String
                            sqlStr = "delete from dsVstupFoto WHERE VstupDatF<@delDate"
                            Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlStr, DBConnPRI)
                            ' The cutoff is passed as a typed DateTime parameter, not formatted
                            ' into the SQL text. The formatted date is used only for the log.
                            sqlComm.Parameters.Add("@delDate", SqlDbType.DateTime).Value = delDaysD
                            sqlComm.CommandTimeout = gParamXMLConfig.CmdTimeout
                            Dim iInt As Integer
                            iInt = sqlComm.ExecuteNonQuery()
                            ZapisLogFile("Počet odstránených obr. záznamov z databázy (ip): " & iInt, False, EventLogEntryType.Error, "")
                        Catch ex As Exception
                            ZapisLogFile("#err(do-ip)# " & ex.Message, False, EventLogEntryType.Error, "")
                        End Try
                    End If
                End If
            End If
            ' Only chybaPriDb and chybaInitTCom count as failure. Every other result code,
            ' including chybaIna, is treated as success.
            If okChybaPrenosEot = eVysledok.chybaPriDb Or _
                okChybaPrenosEot = eVysledok.chybaInitTCom Or _
                okChybaPrenosMas = eVysledok.chybaPriDb Or _
                okChybaPrenosMas = eVysledok.chybaInitTCom Then
                Return False
            End If
        End If
        Finally
            '------------------------------------------DB CLOSE
            DBConnectionCLOSE(DBConnPRI)
            DBConnectionCLOSE(DBConnSEC)
            '------------------------------------------
        End Try
        ' This is also reached when a connection failed to open, because that case skips the whole
        ' Try body.
        Return True
    End Function

    Private Function PrenosUdajovDownload1Term(ByVal TypTerminalu As eTypTerminaluTM, ByVal Manualny As Boolean, ByVal IndexCmdSuboru As String, ByVal mMailTablePrer As DataTable, _
                                            ByRef DBConnPRI As Data.SqlClient.SqlConnection, _
                                            ByRef DBConnSEC As Data.SqlClient.SqlConnection) As eVysledok

        ' Without a command-file index nothing is run, and the caller gets chybaIna.
        If IndexCmdSuboru = "" Then
            Return eVysledok.chybaIna
        End If

        ' An unconfigured terminal type is a success with no work, so it does not trip the failure
        ' check in AutomatickyDown.
        If TypTerminalu = eTypTerminaluTM.eMaster And gParamXMLConfig.TerminalMasterKonf = False Then
            Return eVysledok.vPoriadku
        End If
        If TypTerminalu = eTypTerminaluTM.eTimeprox And gParamXMLConfig.TerminalTimeproxKonf = False Then
            Return eVysledok.vPoriadku
        End If

        Dim repNameWithPath As String
        Dim errNumber As Integer = 0
        Dim pomDir, pomSubor As String

        If TypTerminalu = eTypTerminaluTM.eMaster Then
            pomDir = ""
            pomSubor = ""
            repNameWithPath = VratDirFile(eTypTerminalu.eMaster, "trans.rep", "", "", pomDir, pomSubor)
        Else
            pomSubor = ""
            pomDir = ""
            repNameWithPath = VratDirFile(eTypTerminalu.eTimeprox, "trans.rep", "", "", pomSubor, pomDir)
        End If
        Dim ignorErr As Integer
        Dim chyba As eVysledok
        ignorErr = -1
        'backup
        If gParamXMLConfig.Trans2x = "1" And TypTerminalu = eTypTerminaluTM.eTimeprox Then
            chyba = DownloadBackup2_1X(TypTerminalu, IndexCmdSuboru, Manualny, ignorErr)
        Else
            chyba = DownloadBackup1X(TypTerminalu, IndexCmdSuboru, Manualny)
        End If
        ' This is the one return that clears mPrenosDownload, so OnStop can proceed.
        If chyba = eVysledok.chybaSuborExeDll Then
            mPrenosDownload = False
            Return chyba
        End If

        ' With NoDownMaster "1", Master data is not parsed from the rep file here. Any leftover
        ' trans.rep is deleted and the call reports success.
        If TypTerminalu = eTypTerminaluTM.eMaster And gParamXMLConfig.NoDownMaster = "1" Then
            'nedownloaduje sa rep zo stroja ale z phantom.log, treba vymazať rep súbor
            ZapisLogFile("MSTRNODB " & gParamXMLConfig.ComApp, False, EventLogEntryType.Error, "")
            If System.IO.File.Exists(repNameWithPath) Then
                Try
                    'readonly
                    If (System.IO.File.GetAttributes(repNameWithPath) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(repNameWithPath, System.IO.FileAttributes.Normal)
                    End If
                    Kill(repNameWithPath)
                Catch ex As IO.FileNotFoundException
                Catch ex As Exception
                    Dim error3 As String
                    error3 = "Pri odstraňovaní súboru '" & repNameWithPath & "' došlo k chybe." & Chr(13) & Chr(10) & "[" & ex.Message & "]"
                    ZapisLogFile("#err(xkpud)# " & error3, False, EventLogEntryType.Error, "")
                End Try
            End If

            Return eVysledok.vPoriadku
        End If

        'Konverzia REP na SQL 
        If TypTerminalu = eTypTerminaluTM.eMaster Then
            ' Each parser writes through both connections and returns 0 on success.
            errNumber = NacitanieRepMaster(repNameWithPath, False, DBConnPRI, DBConnSEC)
        Else
            errNumber = NacitanieRepTimeprox(repNameWithPath, False, DBConnPRI, DBConnSEC, ignorErr)
        End If

        'obsluha chyby povodneho aj sql
        If errNumber <> 0 Then
            '----------------
            ZapisLogFile("Chyba pri zápise do databázy (" & errNumber & ")", False, EventLogEntryType.Error, "")
            ' The non-zero parser code is returned as the eVysledok result, so the caller sees it
            ' directly.
            Return errNumber 'ErrCon
        End If

        Return eVysledok.vPoriadku
    End Function

End Class
