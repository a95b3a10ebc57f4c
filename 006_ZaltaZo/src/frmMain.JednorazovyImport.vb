' Implements the form's file backup and batch import routines. ZalohaPreruseni appends a captured
' terminal file to a running backup log and can also split its records into one file per day.
' AutUploadBeforePeriodDownload1X runs a one-time upload when a database flag asks for it, unless
' the current time falls inside a configured blocked window. ImportQuavilorHR and ImportRepSuborov
' scan a directory for files named by date, import those newer than a checkpoint date, and save
' the newest processed date back to the XML settings. DoplnenieCD1X runs the external program set
' in SvydoPath with /CD, once on the primary database and optionally again on the secondary one;
' all routines share gParamXMLConfig and write to the gSuborLOG log.
Option Strict Off
Option Explicit On

Imports ZaltaZo.Main
Imports System.Data.SqlClient

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns False only when an exception occurs while copying. It returns True without writing
    ''' anything when the backup path is empty or SuborREP does not exist. Oddelovac 1 to 3 wraps
    ''' the copied block in matching opening and closing markers, 4 writes only an opening line, and
    ''' any other value writes no marker.
    ''' </summary>
    Private Function ZalohaPreruseni(ByVal TypTerminalu As eTypTerminalu, SuborREP As String, Oddelovac As Integer, Optional TextOdd As String = "") As Boolean
        Dim fSR As System.IO.StreamReader
        Dim fS As System.IO.StreamWriter
        Dim stmp As String
        Dim Cesta As String
        Dim rSTR() As String
        Dim dt As Date
        Dim statusPreneseny As Boolean
        Dim pouzifunDenneZalohy As Boolean
        Dim sBackupEventFile As String

        ' The two leading spaces keep the caller's text apart from the marker dashes on the same
        ' line.
        If TextOdd <> "" Then
            TextOdd = "  " & TextOdd
        End If
        pouzifunDenneZalohy = False

        ' Master terminals keep a separate backup log; every other terminal type shares
        ' FileBackup.
        If TypTerminalu = eTypTerminalu.eMaster Then
            sBackupEventFile = gParamXMLConfig.FileBackupMaster
        Else
            sBackupEventFile = gParamXMLConfig.FileBackup
        End If

        ' kopirovanie udajov z frontoveho suboru do denneho suboru
        If gParamXMLConfig.DirBackupDay <> "" Then
            ' A non-empty daily directory turns on the extra per-record copy into date-named
            ' files.
            pouzifunDenneZalohy = True
        End If

        If sBackupEventFile <> "" Then
            If System.IO.File.Exists(SuborREP) = True Then
                Try
                    ' AppendText creates the log when it is missing, so earlier content is never
                    ' overwritten.
                    fS = System.IO.File.AppendText(sBackupEventFile)
                    fSR = System.IO.File.OpenText(SuborREP)

                    Select Case Oddelovac
                        Case 1
                            fS.WriteLine("----------------------------->" & TextOdd)
                        Case 2
                            fS.WriteLine("------------- RESET --------->" & TextOdd)
                        Case 3
                            fS.WriteLine("------------- MEMORY --------->" & TextOdd)
                        Case 4
                            ' This marker has no closing counterpart in the second Select below.
                            fS.WriteLine("--- " & TextOdd)
                    End Select

                    stmp = fSR.ReadLine
                    Do Until stmp Is Nothing

                        ' Empty lines are dropped from both outputs. A line of spaces only still
                        ' reaches the main log but is skipped for the daily file by the Trim check
                        ' below.
                        If stmp <> "" Then

                            fS.WriteLine(stmp)

                            If pouzifunDenneZalohy = True Then

                                ' zalozenie dennej zalohy
                                statusPreneseny = True

                                If Trim(stmp) <> "" Then
                                    ' Split with no delimiter breaks on single spaces. The date is
                                    ' field 4 for self-service and field 5 for master terminals. A
                                    ' line with fewer fields goes only to the main backup.
                                    rSTR = Split(stmp)

                                    If TypTerminalu = eTypTerminalu.eSamosluzba Then
                                        ' OrElse stops before rSTR(3) is read, so a short line
                                        ' cannot raise an index error; it is just left out of the
                                        ' daily copy.
                                        If rSTR.Length < 4 OrElse Not TransJeDatum(Trim(rSTR(3)), dt, False) Then
                                            statusPreneseny = False 'ak zlyha transformacia datumu -> zaznam sa neprenasa
                                        End If
                                        Cesta = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "Backup"
                                    ElseIf TypTerminalu = eTypTerminalu.eMaster Then
                                        If rSTR.Length < 5 OrElse Not TransJeDatum(Trim(rSTR(4)), dt, False) Then
                                            statusPreneseny = False 'ak zlyha transformacia datumu -> zaznam sa neprenasa
                                        End If
                                        Cesta = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster"
                                    Else
                                        ' Terminal types other than self-service and master never
                                        ' reach a daily file.
                                        statusPreneseny = False
                                    End If

                                    If statusPreneseny = True Then

                                        ' The daily file is the Backup or BackupMaster prefix,
                                        ' then the record's own date from FormatRRRRMMDD, then
                                        ' .txt. A capture spanning two days therefore feeds two
                                        ' daily files.
                                        Cesta = Cesta & FormatRRRRMMDD(dt) & ".txt"

                                        ' ZalohaDenna is called once for each qualifying line,
                                        ' with the full path and the unchanged line.
                                        ZalohaDenna(Cesta, stmp)

                                    End If

                                End If


                            End If

                        End If

                        stmp = fSR.ReadLine

                    Loop
                    Select Case Oddelovac
                        Case 1
                            fS.WriteLine("-----------------------------<" & TextOdd)
                        Case 2
                            fS.WriteLine("------------- RESET ---------<" & TextOdd)
                        Case 3
                            fS.WriteLine("------------- MEMORY ---------<" & TextOdd)
                    End Select


                Catch oEx As Exception
                    Dim ms As String
                    ms = "Pri zápise zosnímaných prerušení do súboru so zálohou '" & sBackupEventFile & "' došlo k chybe." & vbNewLine & oEx.Message
                    Call ZapisDoProtokolSuboru("#err(zp1)# " & ms, gSuborLOG, False)
                    ZalohaPreruseni = False
                    ' Exit Function inside Catch still runs Finally, so both streams are closed.
                    ' Lines copied before the error stay in the log without a closing marker.
                    Exit Function
                Finally

                    If fSR Is Nothing = False Then
                        fSR.Close()
                    End If

                    If fS Is Nothing = False Then
                        ' Flush before Close so buffered lines reach the disk.
                        fS.Flush()
                        fS.Close()
                    End If

                End Try

            End If

        End If

        ZalohaPreruseni = True

    End Function


    ' UPLOAD iba ak sa sucasny cas nenachadza v ziadnom zo zadanych intervalov
    ' >zadajte interval kedy NEMA byt uploadovany < - 
    ' HH:MM-HH:MM,HH:MM-HH:MM
    '
    'UPLOAD ked je hodnota AUTUPLOAD v dsParam nastavena na 1

    Private Sub AutUploadBeforePeriodDownload1X(ByRef DBConnPRI As System.Data.SqlClient.SqlConnection, ByRef DBConnSEC As System.Data.SqlClient.SqlConnection)
        ' Runs the upload only when no blocked window holds the current time and dsParam carries
        ' AUTUPLOAD set to 1 while PrenosKarietVer is not 1. After an upload that moved records,
        ' the flag is reset to 0, so each remote request runs once.
        Dim SQLerrMSG As String
        Dim SQLstr As String
        Dim SQLstr2 As String
        Dim SQLDT1 As DataTable
        Dim SQLDT2 As DataTable
        Dim verzSetting As String
        Dim CmdSql As System.Data.SqlClient.SqlCommand

        ' An empty setting means no time restriction.
        If gParamXMLConfig.UploadIntNo <> "" Then

            Dim intervalyNeAUTUPload() As String
            Dim pSTR() As String
            Dim tIntervalSTR1 As String, tIntervalSTR2 As String
            Dim pIntStartSEC As Integer
            Dim pIntStopSEC As Integer
            Dim pIntNowSEC As Integer

            intervalyNeAUTUPload = Split(gParamXMLConfig.UploadIntNo, ",")

            For Each istr In intervalyNeAUTUPload

                pSTR = Split(istr, "-")
                ' Entries without exactly one dash are ignored, as are halves that FormatHHMM
                ' turns into an empty string.
                If pSTR.Length = 2 Then
                    tIntervalSTR1 = FormatHHMM(Trim(pSTR(0)))
                    tIntervalSTR2 = FormatHHMM(Trim(pSTR(1)))
                    If tIntervalSTR1 <> "" And tIntervalSTR2 <> "" Then
                        pIntStartSEC = StringTimeToSec(tIntervalSTR1, 0)
                        pIntStopSEC = StringTimeToSec(tIntervalSTR2, 0)
                        pIntNowSEC = TimeToSec(Date.Now)
                        ' Both tests are strict, so the exact start or stop time does not block.
                        ' An interval whose start is later than its stop cannot satisfy both
                        ' tests.
                        If pIntStartSEC < pIntNowSEC And pIntStopSEC > pIntNowSEC Then
                            Exit Sub
                        End If
                    End If
                End If
            Next

        End If
        SQLerrMSG = ""

        Try
            SQLstr = "SELECT * FROM dsParam WHERE KodParam ='AUTUPLOAD'"
            Dim SQLDA As New System.Data.SqlClient.SqlDataAdapter(SQLstr, DBConnPRI)
            SQLDT1 = New System.Data.DataTable
            SQLDA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            SQLDA.Fill(SQLDT1)
            SQLDA.Dispose()

            SQLstr = "SELECT * FROM dsParam WHERE KodParam ='PrenosKarietVer'"
            Dim SQLDA3 As New System.Data.SqlClient.SqlDataAdapter(SQLstr, DBConnPRI)
            SQLDT2 = New System.Data.DataTable
            SQLDA3.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            SQLDA3.Fill(SQLDT2)
            SQLDA3.Dispose()

            verzSetting = "0" 'default verzia
            ' Only a single matching row counts; a missing or duplicated parameter leaves the
            ' default of 0.
            If SQLDT2.Rows.Count = 1 Then
                ' Appending "" turns a DBNull value into an empty string, so the comparison does
                ' not throw.
                If SQLDT2.Rows(0).Item("HodnotaParam") & "" = "1" Then
                    verzSetting = "1"
                End If
            End If

            If SQLDT1.Rows.Count = 1 Then
                Dim paRunUpload As Boolean = False
                ' With PrenosKarietVer set to 1, this path never uploads, whatever AUTUPLOAD
                ' holds.
                If verzSetting = "0" Then
                    If SQLDT1.Rows(0).Item("HodnotaParam") & "" = "1" Then
                        paRunUpload = True
                        SQLstr2 = "0"
                    End If
                End If

                If paRunUpload = True Then
                    ZapisDoProtokolSuboru("Prenos platných kariet zamestnancov na základe vzdialeného nastavenia z aplikácie SVYDO.", gSuborLOG, False)

                    Dim StatusUpload As Boolean
                    Dim pocetZaznamov As Integer
                    Dim pocetZaznamovZaslat As Integer
                    Dim ErrStr As String

                    Call PrenosUdajovUpload(False, False, DBConnPRI, DBConnSEC, False, pocetZaznamov, pocetZaznamovZaslat)
                    ' When no records were counted, the flag stays at 1 and the next call tries
                    ' again.
                    If pocetZaznamov > 0 Then

                        ErrStr = ""
                        ' SQLstr2 is always "0" here, so the update clears the request.
                        SQLstr = "UPDATE dsParam SET HodnotaParam='" & SQLstr2 & "'"
                        SQLstr = SQLstr & "WHERE KodParam = 'AUTUPLOAD'"
                        CmdSql = New System.Data.SqlClient.SqlCommand(SQLstr, DBConnPRI)
                        CmdSql.CommandTimeout = gParamXMLConfig.CmdTimeout
                        Try
                            CmdSql.ExecuteNonQuery()

                        Catch sqlex As SqlClient.SqlException
                            ErrStr = sqlex.Number & " - " & sqlex.Message

                        Catch ex As Exception
                            ErrStr = ex.Message

                        End Try
                        If ErrStr <> "" Then
                            Call ZapisDoProtokolSuboru("#err(npa)# " & ErrStr, gSuborLOG, False)
                        End If
                        CmdSql = Nothing
                    End If

                End If

            End If
        Catch sqlex As SqlClient.SqlException
            ' Errors from either query or from the upload call end up in one log entry tagged upa.
            SQLerrMSG = sqlex.Number & " - " & sqlex.Message

        Catch ex As Exception
            SQLerrMSG = ex.Message

        End Try
        If SQLerrMSG <> "" Then
            Call ZapisDoProtokolSuboru("#err(upa)# " & SQLerrMSG, gSuborLOG, False)
        End If
    End Sub

    ' 1x jednorazovy import QUAVILOR HR
    Private Function JednorazovyImport2(ByVal subor As String, ByRef pocetRia As Integer, ByRef pocetRiaZle As Integer) As Boolean

        ' Returns False only when the connection cannot be opened or an error escapes the line
        ' loop. A missing file is logged and still returns True. pocetRia counts every line read
        ' and pocetRiaZle adds lines without exactly 12 tab-separated fields.
        If System.IO.File.Exists(subor) Then
            Dim DBConn4Import As System.Data.SqlClient.SqlConnection
            ' Exit Function here returns the Boolean default, False.
            If DBConnectionOPEN(Me, DBConn4Import, eTypConn.PRIMARY, True, False, "") = False Then
                Exit Function
            End If

            Dim fSR As System.IO.StreamReader
            Dim stmp As String
            Try
                Dim rSTR() As String
                Dim param1 As String, param2 As String, param3 As String, param4 As String, param5 As String, param10 As Decimal, param11 As Decimal, param12 As String
                Dim dat1 As Date, dat2 As Date, dat3 As Date, dat4 As Date, dat5 As Date

                ' Only pocetRia is reset, and pocetRiaZle keeps adding to the caller's value, so
                ' the caller must zero it first.
                pocetRia = 0

                Dim cmdSQLINS As System.Data.SqlClient.SqlCommand
                Dim SYNC_SQLstr As String
                Dim SQLDELstr As String

                fSR = System.IO.File.OpenText(subor)

                SYNC_SQLstr = "INSERT INTO dsSamHRdoch  (SHRdOsCislo, SHRdDatum, SHRPrerKod, SHRdTypDna, SHRdDen, SHRdDatIn, SHRdCasIn, SHRdDatOt, SHRdCasOt, SHRdNadcas, SHRdNocPrip, SHRStavKod) VALUES(@SHRdOsCislo,@SHRdDatum,@SHRPrerKod,@SHRdTypDna, @SHRdDen,@SHRdDatIn,@SHRdCasIn,@SHRdDatOt,@SHRdCasOt, @SHRdNadcas,@SHRdNocPrip,@SHRStavKod)"
                SQLDELstr = "delete FROM dsSamHRdoch "

                stmp = fSR.ReadLine
                Do Until stmp Is Nothing
                    Try
                        ' Counted before parsing, so the total includes malformed lines and lines
                        ' that fail.
                        pocetRia = pocetRia + 1
                        ' A limit of -1 keeps every field, empty trailing ones included, so blank
                        ' columns still count toward the 12.
                        rSTR = Split(stmp, vbTab, -1)

                        If rSTR.Length = 12 Then

                            param1 = rSTR(0)
                            param2 = rSTR(1)
                            ' Field 1 is read by position: characters 1-2 give the day, 3-4 the
                            ' month and 5-8 the year.
                            dat1 = DateSerial(CType(Mid(param2, 5, 4), Integer), CType(Mid(param2, 3, 2), Integer), CType(Mid(param2, 1, 2), Integer))

                            param3 = rSTR(2)

                            ' Field 3 goes to SHRdDen and field 4 to SHRdTypDna, the reverse of
                            ' their order in the line.
                            param5 = rSTR(3)
                            param4 = rSTR(4)

                            param2 = rSTR(5)
                            If param2 = "" Then
                                dat3 = Nothing
                            Else
                                ' The in-date gives the day in characters 1-2 and the month in
                                ' 4-5, skipping character 3. The year is always taken from the row
                                ' date in field 1.
                                dat3 = DateSerial(dat1.Year, CType(Mid(param2, 4, 2), Integer), CType(Mid(param2, 1, 2), Integer))
                            End If

                            param2 = rSTR(6)
                            If param2 = "" Then
                                dat4 = Nothing
                            Else
                                ' Times are HHMM without a separator. "0000" yields
                                ' TimeSerial(0,0,0), which equals Nothing for Date, so a midnight
                                ' time is stored as NULL below.
                                dat4 = TimeSerial(CType(Mid(param2, 1, 2), Integer), CType(Mid(param2, 3, 2), Integer), 0)
                            End If

                            param2 = rSTR(7)
                            If param2 = "" Then
                                dat5 = Nothing
                            Else
                                dat5 = DateSerial(dat1.Year, CType(Mid(param2, 4, 2), Integer), CType(Mid(param2, 1, 2), Integer))
                            End If

                            param2 = rSTR(8)
                            If param2 = "" Then
                                dat2 = Nothing
                            Else
                                dat2 = TimeSerial(CType(Mid(param2, 1, 2), Integer), CType(Mid(param2, 3, 2), Integer), 0)
                            End If

                            param2 = rSTR(9)
                            ' Normalizes the decimal mark to mDecSep before IsNumeric and CDec
                            ' parse it.
                            param2 = ReplaceDecSep(param2)
                            ' Empty or non-numeric values become 0 instead of NULL.
                            If IsNumeric(param2) Then
                                param10 = CDec(param2)
                            Else
                                param10 = 0
                            End If
                            param2 = rSTR(10)
                            param2 = ReplaceDecSep(param2)
                            If IsNumeric(param2) Then
                                param11 = CDec(param2)
                            Else
                                param11 = 0
                            End If
                            param12 = rSTR(11)

                            ' zmaz sync data
                            Dim CmdSql As System.Data.SqlClient.SqlCommand

                            CmdSql = New System.Data.SqlClient.SqlCommand
                            CmdSql.Connection = DBConn4Import
                            ' Deleting the same person and date first makes a re-import replace
                            ' rows instead of duplicating them. If one file has several lines for
                            ' the same pair, only the last one survives.
                            CmdSql.CommandText = SQLDELstr & " WHERE SHRdDatum=@SHRdDatum AND SHRdOsCislo=@SHRdOsCislo"
                            CmdSql.Parameters.AddWithValue("@SHRdDatum", dat1)
                            CmdSql.Parameters.AddWithValue("@SHRdOsCislo", param1)
                            CmdSql.CommandTimeout = gParamXMLConfig.CmdTimeout
                            CmdSql.ExecuteNonQuery()
                            CmdSql = Nothing

                            ' INS sync riadky do DB
                            cmdSQLINS = New System.Data.SqlClient.SqlCommand()
                            cmdSQLINS.Connection = DBConn4Import
                            cmdSQLINS.CommandText = SYNC_SQLstr
                            cmdSQLINS.Parameters.Add("@SHRdOsCislo", param1)
                            cmdSQLINS.Parameters.Add("@SHRdDatum", dat1)
                            ' An empty interruption code is stored as NULL, not as an empty
                            ' string.
                            If param3 = "" Then
                                cmdSQLINS.Parameters.Add("@SHRPrerKod", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRPrerKod", param3)
                            End If
                            cmdSQLINS.Parameters.Add("@SHRdTypDna", param4)
                            cmdSQLINS.Parameters.Add("@SHRdDen", param5)

                            ' Nothing for a Date is its default value, so this catches the empty
                            ' fields set above.
                            If dat3 = Nothing Then
                                cmdSQLINS.Parameters.Add("@SHRdDatIn", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRdDatIn", dat3)
                            End If
                            If dat4 = Nothing Then
                                cmdSQLINS.Parameters.Add("@SHRdCasIn", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRdCasIn", OnlyTimeDB(dat4))
                            End If

                            If dat5 = Nothing Then
                                cmdSQLINS.Parameters.Add("@SHRdDatOt", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRdDatOt", dat5)
                            End If
                            If dat2 = Nothing Then
                                cmdSQLINS.Parameters.Add("@SHRdCasOt", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRdCasOt", OnlyTimeDB(dat2))
                            End If

                            cmdSQLINS.Parameters.Add("@SHRdNadcas", param10)
                            cmdSQLINS.Parameters.Add("@SHRdNocPrip", param11)
                            If param12 = "" Then
                                cmdSQLINS.Parameters.Add("@SHRStavKod", DBNull.Value)
                            Else
                                cmdSQLINS.Parameters.Add("@SHRStavKod", param12)
                            End If

                            cmdSQLINS.CommandTimeout = gParamXMLConfig.CmdTimeout
                            cmdSQLINS.ExecuteNonQuery()
                            cmdSQLINS = Nothing

                        Else
                            ' Lines with the wrong field count are counted but not logged.
                            pocetRiaZle = pocetRiaZle + 1
                        End If
                    Catch oEx1 As Exception
                        ' An error on one line is logged with the line text and the loop goes on.
                        ' Such a line counts in pocetRia but not in pocetRiaZle.
                        Call ZapisDoProtokolSuboru("Import2 - CHYBA " & vbNewLine & "  Súbor: " & subor & vbNewLine & "  Riadok: " & stmp & vbNewLine & "  Chyba: " & oEx1.Message, gSuborLOG, False)
                    End Try

                    stmp = fSR.ReadLine
                Loop

            Catch oEx As Exception
                ' stmp still holds the last line read, which helps locate where the import
                ' stopped.
                Call ZapisDoProtokolSuboru("Import2 - CHYBA !!! " & vbNewLine & "  Súbor: " & subor & vbNewLine & "  Riadok: " & stmp & vbNewLine & "  Chyba: " & oEx.Message, gSuborLOG, False)
                DBConn4Import.Close()
                ' Returns False after closing the connection; Finally still closes the reader.
                Exit Function
            Finally
                If fSR Is Nothing = False Then
                    fSR.Close()
                    fSR = Nothing
                End If
            End Try

            DBConn4Import.Close()

        Else
            Call ZapisDoProtokolSuboru("Import2 - súbor '" & subor & "' nebol nájdený", gSuborLOG, False)
        End If
        ' Also reached after a missing file or after per-line errors, so True does not mean that
        ' every row was imported.
        Return True
    End Function

    ''' <summary>
    ''' Rewrites the other decimal mark to mDecSep: with ",", "1.5" becomes "1,5". "1,234.5" with
    ''' "." becomes "1.234.5", which is not numeric, so the caller stores 0. Any other mDecSep
    ''' leaves the text unchanged.
    ''' </summary>
    Private Function ReplaceDecSep(ByVal x As String) As String
        If mDecSep = "." Then
            x = Replace(x, ",", ".")
        ElseIf mDecSep = "," Then
            x = Replace(x, ".", ",")
        End If
        Return x
    End Function


    ' spracovanie historie dochadzky QUAVILOR HR
    Private Sub ImportQuavilorHR()

        ' Imports every file in DirImport2 whose name starts with a yyyymmdd date later than the
        ' saved checkpoint. It then stores the newest imported date as the new checkpoint.
        Dim SuboryVAdresari() As String
        Dim lastDANI As Date
        Dim AktualnyImportSveta As Date
        Dim FileDate As Date
        Dim DenNaTest As Integer
        Dim MesiacNaTest As Integer
        Dim RokNaTest As Integer
        Dim sNaTest As String
        Dim PocetZazDanych As Integer
        Dim PocetZazDanychChyba As Integer
        Dim pocetProcesd As Integer

        If gParamXMLConfig.DirImport2 = "" Then
            Call ZapisDoProtokolSuboru("Import2 - Adresár pre import QUAVILOR HR nie je zadaný.", gSuborLOG, False)
            Exit Sub
        ElseIf System.IO.Directory.Exists(gParamXMLConfig.DirImport2) = False Then
            Call ZapisDoProtokolSuboru("Import2 - Adresár '" & gParamXMLConfig.DirImport2 & "' nebol nájdený.", gSuborLOG, False)
            Exit Sub
        Else


            ' nacita posledny datum importu z xml parametrov
            If gParamXMLConfig.Import2LastFile = "" Then
                ' With no saved checkpoint, files from the second day of the current month onward
                ' are imported.
                lastDANI = DateSerial(Date.Today.Year, Date.Today.Month, 1)
            ElseIf IsDate(gParamXMLConfig.Import2LastFile) Then
                lastDANI = CDate(gParamXMLConfig.Import2LastFile)
            Else
                lastDANI = DateSerial(Date.Today.Year, Date.Today.Month, 1)
                Call ZapisDoProtokolSuboru("Import2 - Chybný formát posledného dátumu importu. Import od " & lastDANI.ToShortDateString, gSuborLOG, False)
            End If

            ' High-water mark: it only moves forward, so GetFiles order does not matter.
            AktualnyImportSveta = lastDANI

            ' cyklus ktory prejde vsetky subory v danom adresari
            SuboryVAdresari = System.IO.Directory.GetFiles(gParamXMLConfig.DirImport2)

            pocetProcesd = 0
            For i1 As Integer = 0 To SuboryVAdresari.Length - 1

                'nacitanie datumu z nazvu suboru
                sNaTest = VratSuborCesty(SuboryVAdresari(i1))
                ' The name is cut at its last dot and its first eight characters are read as
                ' yyyymmdd. A name without a dot or without leading digits throws here, and this
                ' method does not catch it.
                sNaTest = Mid(sNaTest, 1, InStrRev(sNaTest, ".") - 1)
                RokNaTest = CInt(Mid(sNaTest, 1, 4))
                MesiacNaTest = CInt(Mid(sNaTest, 5, 2))
                DenNaTest = CInt(Mid(sNaTest, 7, 2))
                FileDate = DateSerial(RokNaTest, MesiacNaTest, DenNaTest)

                ' Strictly greater, so a file dated on the checkpoint day itself is skipped.
                If FileDate > lastDANI Then
                    ' Both counters are reset because JednorazovyImport2 resets only the first
                    ' one.
                    PocetZazDanych = 0
                    PocetZazDanychChyba = 0
                    ' spracovanie suboru
                    Call ZapisDoProtokolSuboru("Import2 - import zo súboru '" & SuboryVAdresari(i1) & "'", gSuborLOG, False)

                    ' A failed file is logged, but its date still advances the checkpoint, so it
                    ' is not picked up again.
                    If JednorazovyImport2(SuboryVAdresari(i1), PocetZazDanych, PocetZazDanychChyba) = False Then
                        Call ZapisDoProtokolSuboru("Import2 - pri import zo súboru '" & SuboryVAdresari(i1) & "' došlo k chybe.", gSuborLOG, False)
                    End If
                    Call ZapisDoProtokolSuboru(" Počet záznamov: " & CStr(PocetZazDanych) & "/" & CStr(PocetZazDanychChyba), gSuborLOG, False)

                    If FileDate > AktualnyImportSveta Then
                        AktualnyImportSveta = FileDate
                    End If
                    pocetProcesd = pocetProcesd + 1

                End If

            Next

            If pocetProcesd = 0 Then
                ' The range shown runs from the day after the checkpoint to today.
                Call ZapisDoProtokolSuboru("Import2 - žiadne súbory v intervale " & DateAdd(DateInterval.Day, 1, lastDANI).ToShortDateString & " - " & Date.Today.ToShortDateString, gSuborLOG, False)
            End If

            ' Saved even when nothing was processed, so a fallback date chosen above becomes the
            ' stored checkpoint. The short date text is culture-dependent and is read back through
            ' IsDate and CDate.
            gParamXMLConfig.Import2LastFile = AktualnyImportSveta.ToShortDateString
            Dim x As CXMLINI
            x = New CXMLINI(gSuborXML)
            x.SaveSetting("trans", "Import2LastFile", AktualnyImportSveta.ToShortDateString)

        End If

    End Sub

    ' import REP suborov (yyyymmdd.*) z adresara DirImport1 datovanych po Import1LastFile, kazdy ako externy subor TIMEPROX
    Private Sub ImportRepSuborov()
        ' An empty DirImport1 setting also fails this test and ends here.
        If Not System.IO.Directory.Exists(gParamXMLConfig.DirImport1) Then
            Call ZapisDoProtokolSuboru("Import1 - Adresár '" & gParamXMLConfig.DirImport1 & "' nebol nájdený.", gSuborLOG, False)
            Exit Sub
        End If
        Dim lastDANI As Date = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        ' A missing or unreadable checkpoint silently falls back to the first day of the current
        ' month.
        If IsDate(gParamXMLConfig.Import1LastFile) Then lastDANI = CDate(gParamXMLConfig.Import1LastFile)
        Dim AktualnyImport As Date = lastDANI
        For Each subor As String In System.IO.Directory.GetFiles(gParamXMLConfig.DirImport1)
            Dim sNaTest As String = System.IO.Path.GetFileNameWithoutExtension(subor)
            Dim FileDate As Date = DateSerial(CInt(Mid(sNaTest, 1, 4)), CInt(Mid(sNaTest, 5, 2)), CInt(Mid(sNaTest, 7, 2)))
            If FileDate > lastDANI Then
                Call ZapisDoProtokolSuboru("Import1 - import zo súboru '" & subor & "'", gSuborLOG, False)
                ' Each file is handed over as a TIMEPROX terminal file; its result is not checked,
                ' and the date advances regardless.
                JednorazovyManualnyDown(subor, eTypTerminalu.eTimeprox, False)
                If FileDate > AktualnyImport Then AktualnyImport = FileDate
            End If
        Next
        gParamXMLConfig.Import1LastFile = AktualnyImport.ToShortDateString
        Dim x As New CXMLINI(gSuborXML)
        ' Same checkpoint scheme as Import2, kept under its own key in the same section.
        x.SaveSetting("trans", "Import1LastFile", gParamXMLConfig.Import1LastFile)
    End Sub

    ''' <summary>
    ''' Returns True only after every required run of the external program has finished. It returns
    ''' False when a launch fails, and also when SvydoPath does not exist, because the function then
    ''' ends with the Boolean default.
    ''' </summary>
    Private Function DoplnenieCD1X() As Boolean
        Dim pPro As System.Diagnostics.Process
        Dim chybaSTR As String
        Dim pPARAMS As String
        Dim mtmp1 As String

        ' The wait cursor is reset only in the error handlers.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If System.IO.File.Exists(gParamXMLConfig.SvydoPath) Then

            pPARAMS = " /CD /NOLOGINWINDOW"

            ' When the secondary step is off, mtmp1 stays Nothing and only the two flags are
            ' passed.
            If gParamXMLConfig.ContCDSecDB = "1" Then
                mtmp1 = " /s" & gParamXMLConfig.Server & " /d" & gParamXMLConfig.Database
            End If

            Try
                pPro = New System.Diagnostics.Process()
                pPro.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(gParamXMLConfig.SvydoPath)
                pPro.StartInfo.FileName = gParamXMLConfig.SvydoPath
                pPro.StartInfo.Arguments = pPARAMS & mtmp1
                pPro.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                pPro.StartInfo.ErrorDialog = True
                pPro.StartInfo.UseShellExecute = True
                pPro.Start()
                ' Blocks until the program exits; DoEvents afterwards lets the form process queued
                ' messages.
                pPro.WaitForExit()
                pPro.Close()
                pPro.Dispose()
                Call Pauza(500)
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                chybaSTR = ex.Message
                MessageBox.Show(chybaSTR, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Call ZapisDoProtokolSuboru("#err(cdp)# " & chybaSTR, gSuborLOG, False)
                Return False
            End Try

            Call ZapisDoProtokolSuboru("CD PRI", gSuborLOG, False)
            Application.DoEvents()

            ' pokracovanie CD v SEC databaze zadanej v parametroch

            If gParamXMLConfig.ContCDSecDB = "1" Then
                ' The second run uses the same flags with the secondary server and database. It
                ' starts only after the primary run succeeded.
                mtmp1 = " /s" & gParamXMLConfig.ServerSEC & " /d" & gParamXMLConfig.DatabaseSEC
                Try
                    pPro = New System.Diagnostics.Process()
                    pPro.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(gParamXMLConfig.SvydoPath)
                    pPro.StartInfo.FileName = gParamXMLConfig.SvydoPath
                    pPro.StartInfo.Arguments = pPARAMS & mtmp1
                    pPro.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    pPro.StartInfo.ErrorDialog = True
                    pPro.StartInfo.UseShellExecute = True
                    pPro.Start()
                    pPro.WaitForExit()
                    pPro.Close()
                    pPro.Dispose()
                    Call Pauza(500)
                Catch ex As Exception
                    Cursor.Current = Cursors.Default
                    chybaSTR = ex.Message
                    MessageBox.Show(chybaSTR, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call ZapisDoProtokolSuboru("#err(cds)# " & chybaSTR, gSuborLOG, False)
                    Return False
                End Try

                Call ZapisDoProtokolSuboru("CD SEC", gSuborLOG, False)
                Application.DoEvents()

            End If

            Return True
        End If
    End Function

End Class
