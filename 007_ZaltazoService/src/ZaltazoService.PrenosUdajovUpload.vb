' Moves card and interruption data between the service and its terminals: it rewrites terminal
' numbers in .rep transfer files, appends read interruptions to backup files with optional per-day
' copies, and runs the card upload to Timeprox and Master terminals.
' AutUploadBeforePeriodDownload1X first checks the configured no-upload time ranges and the
' AUTUPLOAD and PrenosKarietVer rows of dsParam. It then calls PrenosUdajovUpload and resets
' AUTUPLOAD to '0' once at least one command succeeded. PrenosUdajovUpload optionally computes the
' balance, builds the card list with VytvorZoznamKarietDAT, runs the terminal command files
' through RunXFantom and records the time of a good upload in dsParam. Errors are written through
' ZapisLogFile rather than thrown.
Imports System.Threading
Imports System.Configuration.Install
Imports System.ServiceProcess
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports CalriTro

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Rewrites a transfer .rep file so that lines for terminal clock carry intclock instead, then
    ''' appends any pending tmpIC.rep content. The original is first copied to a timestamped file
    ''' and moved to tmp.rep, and the new content is written back under the original name. Both
    ''' helper files are deleted at the end, so the timestamped copy survives only when an exception
    ''' stops the work. Returns 0 when the file is missing and also on success, and -5 after a
    ''' logged error.
    ''' </summary>
    Private Function TransRepChangeClock(ByVal transrep As String, _
                                         ByVal clock As String, _
                                         ByVal intclock As String) As Integer
        'returns:
        '0 - no change needed or done
        '<0 err (end of service)
        '>0 change was done succ
        If Not File.Exists(transrep) Then Return 0

        Dim SR As StreamReader
        Dim SW As StreamWriter
        Dim S As String
        Dim Suradnice() As String
        Dim Temp1 As String
        Dim Temp2 As String
        Dim Temp3 As String

        Try
            Dim MyDate As DateTime = DateTime.Now

            ' Temp1 is the working copy read back below. For C:\x\s.rep it is C:\x\stmp.rep.
            Temp1 = Path.GetDirectoryName(transrep) & "\" & Path.GetFileNameWithoutExtension(transrep) & "tmp" & ".rep"

            'odloz povodny subor aspon na nejaky cas. zo zaciatku to bude, pri bugach programu mozno od terminalu k terminalu. Uvidim ako to bude potom
            Temp2 = Path.GetDirectoryName(transrep) & "\" & clock & "_" & intclock & "_" & Path.GetFileNameWithoutExtension(transrep) & Format(MyDate, "yyyyMMddHHmmss") & ".rep"
            ' The copy must come before the move, because after File.Move the original name is
            ' free for the new StreamWriter. An older tmp.rep is deleted first because File.Move
            ' fails when its target exists.
            If (File.Exists(transrep)) Then
                File.Copy(transrep, Temp2)
                If (File.Exists(Temp1)) Then File.Delete(Temp1)
                File.Move(transrep, Temp1)
            End If

            Dim MyLine As String
            SW = New StreamWriter(transrep)

            If File.Exists(Temp1) Then
                SR = New StreamReader(Temp1)
                Do While SR.Peek >= 0
                    MyLine = SR.ReadLine
                    S = MyLine
                    If MyLine <> "" Then
                        ' Empty lines and separator lines starting with --- are copied unchanged.
                        If Mid(MyLine, 1, 3) <> "---" Then
                            Suradnice = Split(MyLine, " ")
                            If Suradnice.Length > 0 Then
                                'ak je to standardny terminal na prenos zmenit cislo terminalu
                                If clock = Suradnice(0) Then
                                    ' Only the whole first space-separated field is compared, so
                                    ' clock 12 does not match a line starting with 123. Example:
                                    ' clock 12, intclock 3 and line '12 0001 A' give '3' plus '
                                    ' 0001 A', that is '3 0001 A'.
                                    S = intclock & Mid(MyLine, Len(clock) + 1)
                                End If
                            End If
                        End If
                    End If
                    SW.WriteLine(S)
                Loop
                SR.Close()
            End If

            'ak nie je to tastomat, tak by to tam nemalo byt..pre prvok. verziu tak nechavam aj toto s_ic.rep
            Temp3 = Path.GetDirectoryName(transrep) & "\" & Path.GetFileNameWithoutExtension(transrep) & "tmpIC" & ".rep"
            ' The name is built from the original file name, so s.rep uses stmpIC.rep. Its lines
            ' go after the rewritten ones, and the file is deleted once copied so its content is
            ' appended only once.
            If File.Exists(Temp3) Then
                'file moze existovat a byt prazdny, v tom pripade to nepovazujem za chybu
                SR = New StreamReader(Temp3)
                'dopisem tam zalohu na zaver
                Do While SR.Peek >= 0
                    MyLine = SR.ReadLine
                    S = MyLine
                    SW.WriteLine(S)
                Loop
                SR.Close()
                File.Delete(Temp3)
            End If

            ' Closing flushes the rewritten file. The helper copies are removed only after that,
            ' so an exception earlier leaves tmp.rep and the timestamped copy on disk.
            SW.Close()
            File.Delete(Temp1)
            File.Delete(Temp2)

        Catch ex As Exception
            ZapisLogFile("#err(trpc)# " & ex.Message, False, EventLogEntryType.Error, "")
            If Not SR Is Nothing Then SR.Close()
            If Not SW Is Nothing Then SW.Close()
            Return -5
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Appends the non-empty lines of a read .rep file to the backup file for the terminal type,
    ''' framed by separator lines chosen by Oddelovac. Values 1 to 3 write an opening and a closing
    ''' line, 4 writes only an opening '--- ' line, and other values write none. When given, TextOdd
    ''' follows each separator after two spaces. Returns False only after a logged write error; with
    ''' no backup file configured or no .rep file it writes nothing and returns True.
    ''' </summary>
    Private Function ZalohaPreruseni(ByVal TypTerminalu As eTypTerminalu, _
                                     ByVal SuborREP As String, _
                                     ByVal Oddelovac As Integer, _
                                     Optional ByVal TextOdd As String = "") As Boolean


        Dim SR As StreamReader
        Dim SW As StreamWriter
        Dim myInputString As String
        Dim SuborZalohy As String
        Dim ZalohaVsetkychCisiel As Boolean = False
        If TextOdd <> "" Then TextOdd = "  " & TextOdd

        ' Master terminals have their own backup file, and every other type shares FileBackup.
        If TypTerminalu = eTypTerminalu.eMaster Then
            SuborZalohy = gParamXMLConfig.FileBackupMaster
        Else
            SuborZalohy = gParamXMLConfig.FileBackup
        End If

        'podmienka /* kvoli denej zalohe musi byt navrat.kod datovy. Ak chyba zaloha pravidelne, tak tu alebo niekde takto!!! */
        If gParamXMLConfig.DirBackupDay <> "" Then
            ' With a daily directory configured, each Timeprox or Master line is also handed to
            ' ZalohaDenna for a per-day file.
            ZalohaVsetkychCisiel = True
        End If

        If SuborZalohy <> "" AndAlso File.Exists(SuborREP) Then
            Try

                ' AppendText creates the backup file when it is missing and keeps earlier content.
                SW = File.AppendText(SuborZalohy)
                SR = File.OpenText(SuborREP)

                'oddelovac
                Select Case Oddelovac
                    Case 1      '----------------------------->
                        SW.WriteLine("----------------------------->" & TextOdd)
                    Case 2      '------------- RESET --------->
                        SW.WriteLine("------------- RESET --------->" & TextOdd)
                    Case 3      '------------- MEMORY --------->
                        SW.WriteLine("------------- MEMORY --------->" & TextOdd)
                    Case 4      '---
                        SW.WriteLine("--- " & TextOdd)
                End Select

                Dim datum As Date
                Dim SubZaloha As String

                'samotna zaloha
                myInputString = SR.ReadLine()
                While Not myInputString Is Nothing
                    If myInputString <> "" Then
                        SW.WriteLine(myInputString)
                        ' Daily copies are made line by line, so one .rep file can spread over
                        ' several day files when its lines carry different dates.
                        If ZalohaVsetkychCisiel Then
                            Dim VypisDenTest As Boolean = True
                            'datum pre den
                            If Trim(myInputString) <> "" Then
                                Dim suradnice() As String
                                suradnice = Split(myInputString, " ")
                                If TypTerminalu = eTypTerminalu.eTimeprox Then
                                    ' The date is the fourth space-separated field for Timeprox
                                    ' lines and the fifth for Master lines. Split counts every
                                    ' single space, so doubled spaces shift the fields. A line
                                    ' with too few fields goes only to the main backup.
                                    If suradnice.Length < 4 OrElse Not TransJeDatum(Trim(suradnice(3)), datum, False) Then
                                        VypisDenTest = False
                                    End If
                                    ' The day file name joins the directory returned by
                                    ' VratAdresarLomitko, the prefix Backup (or BackupMaster for
                                    ' Master), the date from FormatRRRRMMDD and .txt.
                                    SubZaloha = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "Backup"
                                ElseIf TypTerminalu = eTypTerminalu.eMaster Then
                                    If suradnice.Length < 5 OrElse Not TransJeDatum(Trim(suradnice(4)), datum, False) Then
                                        VypisDenTest = False
                                    End If
                                    SubZaloha = VratAdresarLomitko(gParamXMLConfig.DirBackupDay) & "BackupMaster"
                                Else
                                    ' Other terminal types never get a daily copy, even when
                                    ' DirBackupDay is set.
                                    VypisDenTest = False
                                End If

                                If VypisDenTest Then
                                    SubZaloha = SubZaloha & FormatRRRRMMDD(datum) & ".txt"
                                    ZalohaDenna(SubZaloha, myInputString)
                                End If
                            End If
                        End If
                    End If
                    myInputString = SR.ReadLine()
                End While

                'oddelovac
                Select Case Oddelovac
                    ' The closing separator mirrors the opening one with < instead of >; type 4
                    ' has no closing line.
                    Case 1      '-----------------------------<
                        SW.WriteLine("-----------------------------<" & TextOdd)
                    Case 2      '------------- RESET ---------<
                        SW.WriteLine("------------- RESET ---------<" & TextOdd)
                    Case 3      '------------- MEMORY ---------<
                        SW.WriteLine("------------- MEMORY ---------<" & TextOdd)
                End Select

            Catch E As Exception
                Dim MyMessage = "Pri zápise zosnímaných prerušení do súboru so zálohou '" & SuborZalohy & "' došlo k chybe." & vbCrLf & E.Message
                ZapisLogFile("#err(zp1)# " & MyMessage, False, EventLogEntryType.Error, "")
                Return False
            Finally
                ' Finally also runs after the Return False in the Catch, so both files are closed
                ' on every path.
                If Not SR Is Nothing Then
                    SR.Close()
                End If
                If Not SW Is Nothing Then
                    SW.Flush()
                    SW.Close()
                End If
            End Try
        End If

        Return True

    End Function


    ''' <summary>
    ''' Runs the card upload once when it is requested remotely through the AUTUPLOAD row, and only
    ''' outside any no-upload time range. Both connections are passed on to PrenosUdajovUpload. All
    ''' errors are logged and not thrown.
    ''' </summary>
    Private Sub AutUploadBeforePeriodDownload1X(ByRef DBConnPRI As SqlClient.SqlConnection, _
                                                ByRef DBConnSEC As SqlClient.SqlConnection)
        Dim mySqlStr As String
        Dim mySqlMess As String

        'prenos platnych kariet-autoupload
        'kontrola podmienok
        '1. dnes este neprebiehol uvodny download (gParamXMLConfig.NoTransDB="0")
        '2. dnes nebehol este uvodny upload (AUTUPLOAD='1')
        '3. V casovom inerv noTransUP nie je uvodny download

        If gParamXMLConfig.UploadIntNo <> "" Then
            'overim ci aktualny cas nespadá do niektorého z intervalov
            Dim suradnice() As String
            Dim suradnice2() As String
            Dim timeFrom As String
            Dim timeTo As String
            ' UploadIntNo holds comma-separated ranges such as 11:00-13:00. A range without
            ' exactly one dash, or with a bound for which FormatHHMM returns empty, is skipped.
            suradnice = Split(gParamXMLConfig.UploadIntNo, ",")
            For i = 0 To suradnice.Length - 1
                suradnice2 = Split(suradnice(i), "-")
                If suradnice2.Length = 2 Then
                    timeFrom = FormatHHMM(Trim(suradnice2(0)))
                    timeTo = FormatHHMM(Trim(suradnice2(1)))

                    If timeFrom <> "" And timeTo <> "" Then
                        Dim tInt1 As Integer = StringTimeToSec(timeFrom, 0)
                        Dim tInt2 As Integer = StringTimeToSec(timeTo, 0)
                        Dim tInt3 As Integer = TimeToSec(Date.Now)
                        ' Both bounds are exclusive. With 11:00-13:00, a call at 12:00 skips the
                        ' upload, while a call at exactly 11:00 or 13:00 does not. A range whose
                        ' start is after its end never matches.
                        If tInt1 < tInt3 And tInt2 > tInt3 Then
                            'je v platnom intervale
                            Exit Sub
                        End If
                    End If
                End If
            Next
        End If

        mySqlMess = ""
        Try
            mySqlStr = "SELECT * FROM dsParam WHERE KodParam ='AUTUPLOAD'"
            Dim Adapter5 As New SqlDataAdapter(mySqlStr, DBConnPRI)
            Dim AutParam As New DataTable
            'upload len prebhol /0/
            Adapter5.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            Adapter5.Fill(AutParam)
            Adapter5.Dispose()

            mySqlStr = "SELECT * FROM dsParam WHERE KodParam ='PrenosKarietVer'"
            Dim AdapterPT As New SqlDataAdapter(mySqlStr, DBConnPRI)
            Dim ParamPT As New DataTable
            'kopirovat aj id tam kde sa nenachadzaju
            AdapterPT.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            AdapterPT.Fill(ParamPT)
            AdapterPT.Dispose()

            Dim vAutPT As String = "0"
            ' PrenosKarietVer counts only when exactly one row exists. A missing row, or any value
            ' other than '1', keeps version 0.
            If ParamPT.Rows.Count = 1 Then
                'defaultne verzia 0
                'verzia  '1'= create, update, delete; poriesena vo fantom.ini
                'verzia  '2'= len delete v key.day; v .rep sa nepozre; poriesena vo fantom.ini

                If ParamPT.Rows(0).Item("HodnotaParam") & "" = "1" Then
                    vAutPT = "1"
                End If
            End If

            If AutParam.Rows.Count = 1 Then
                Dim paRunUpload As Boolean = False
                Dim vAutNextValue As String
                'Ak nie je autupload, tak spustame v prípade '1'.
                If (vAutPT = "0" AndAlso (AutParam.Rows(0).Item("HodnotaParam") & "") = "1") Then
                    paRunUpload = True
                    vAutNextValue = "0"
                End If
                If paRunUpload Then
                    'vykonaj upload karty
                    ZapisLogFile("Prenos platných kariet zamestnancov na základe vzdialeného nastavenia z aplikácie SVYDO.", False, EventLogEntryType.Error, "")
                    Dim PocetZaznamov As Integer = 0
                    Dim transOK As Integer = 0
                    ' PocetZaznamov receives the number of commands that finished without an error
                    ' file.
                    Dim vysledokPrenosu As Integer = CInt(PrenosUdajovUpload(False, DBConnPRI, DBConnSEC, False, PocetZaznamov, transOK))

                    'ak doslo k nejakemu prekopirovaniu karty spustim upload
                    If PocetZaznamov > 0 Then
                        Dim AutUpdateCmd As SqlCommand
                        Dim strAutUpdate As String
                        Dim myUpdMess As String = ""
                        'cez execute nonquery
                        strAutUpdate = "UPDATE dsParam SET " & _
                            "HodnotaParam='" & vAutNextValue & "'" & _
                            "WHERE KodParam = 'AUTUPLOAD'"
                        ' AUTUPLOAD is reset to '0' only when at least one command succeeded, so a
                        ' failed upload leaves it at '1' and the next call tries again. Update
                        ' errors are logged with their own tag and do not reach the outer handler.
                        AutUpdateCmd = New SqlCommand(strAutUpdate, DBConnPRI)
                        AutUpdateCmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                        Try
                            AutUpdateCmd.ExecuteNonQuery()
                        Catch SqlEx As SqlException
                            myUpdMess = SqlEx.Number & " - " & SqlEx.Message
                        Catch ex As Exception
                            myUpdMess = ex.Message
                        End Try
                        If myUpdMess <> "" Then
                            ZapisLogFile("#err(npa)# " & myUpdMess, False, EventLogEntryType.Error, "")
                        End If
                        AutUpdateCmd = Nothing
                    End If
                End If
            End If
        Catch myEx As System.Data.SqlClient.SqlException
            mySqlMess = myEx.Number & " - " & myEx.Message
        Catch ex As Exception
            mySqlMess = ex.Message
        End Try
        If mySqlMess <> "" Then
            ZapisLogFile("#err(upa)# " & mySqlMess, False, EventLogEntryType.Error, "")
        End If
    End Sub

    ''' <summary>
    ''' Uploads the card list to the terminals, but only when NoTransDB is '0' and
    ''' ZExtSuboruTimeprox is False; otherwise it returns False at once. The ByRef counts return the
    ''' commands finished without an error file and the total commands run. mPrenosUpload is set on
    ''' entry and cleared before the final return.
    ''' </summary>
    Private Function PrenosUdajovUpload(ByVal SpracovanieBilancie As Boolean, _
                                        ByRef DBConnPRI As SqlConnection, _
                                        ByRef DBConnSEC As SqlConnection, _
                                        ByVal ZExtSuboruTimeprox As Boolean, _
                                        ByRef PocetCmdBezErrSuboru As Integer, _
                                        ByRef PocetCmdCelkom As Integer) As Boolean

        Dim amIOK As Integer = 0
        Dim amIOKMaster As Integer = 0
        Dim xTotCmd As Integer = 0
        Dim xTotCmdMaster As Integer = 0

        Dim SQLExpZam As String = ""
        Dim SQLExpMen As String = ""
        Dim typterm As eTypTerminalu
        Dim ret As eVysledok

        mPrenosUpload = True
        Dim LastCommErr As String = "00"
        If gParamXMLConfig.NoTransDB = "0" And Not ZExtSuboruTimeprox Then

            '----------------- BILANCIA - PRIPRAVA SUBOROV A UDAJOV --------------------
            If SpracovanieBilancie Then
                ZapisLogFile("Spracovanie bilancie calritro.dll 10.00.04", False, EventLogEntryType.Error, "")
                ' The balance is computed only when Timeprox terminals are configured and Bilanc
                ' is 1 to 4. These map in order to BILANCIA, BILANCIATYZ, BILANCIAAD and
                ' BILANCIATYZAD.
                If gParamXMLConfig.TerminalTimeproxKonf AndAlso (gParamXMLConfig.Bilanc = "1" Or _
                    gParamXMLConfig.Bilanc = "2" Or _
                    gParamXMLConfig.Bilanc = "3" Or _
                    gParamXMLConfig.Bilanc = "4") Then

                    Dim gSvydoX1 As New CGlobalLibrary
                    Dim MyError3 As String = ""

                    ' A separate CGlobalLibrary connection is opened for the balance. If it cannot
                    ' be opened, the upload ends with False before any card list is made.
                    If Not gSvydoX1.OpenDBConnection2(MyError3, _
                                                      "20060511", _
                                                      gParamXMLConfig.User, _
                                                      gParamXMLConfig.Pwd, _
                                                      gParamXMLConfig.Server, _
                                                      gParamXMLConfig.Database, _
                                                      gParamXMLConfig.WinAut) Then
                        ZapisLogFile("OpenDB " & MyError3, False, EventLogEntryType.Error, "")
                        Return False
                    End If

                    'ak prebehlo OK, tak nacitam nastavenia
                    If gSvydoX1.NacitajDBNastavenia() Then
                        mSpracBilanc = New SpracovanieBilancie

                        mSpracBilanc.GlobalLibX = gSvydoX1
                        mSpracBilanc.Nastavenia = gSvydoX1.Nastavenia
                        mSpracBilanc.DBConn = gSvydoX1.DBConnection

                        Dim BilTyp As String

                        If gParamXMLConfig.Bilanc = "1" Then
                            BilTyp = "BILANCIA"
                        ElseIf gParamXMLConfig.Bilanc = "2" Then
                            BilTyp = "BILANCIATYZ"
                        ElseIf gParamXMLConfig.Bilanc = "3" Then
                            BilTyp = "BILANCIAAD"
                        ElseIf gParamXMLConfig.Bilanc = "4" Then
                            BilTyp = "BILANCIATYZAD"
                        End If

                        mSpracBilanc.VypocetBilancieTyp(BilTyp)
                    End If
                End If
            End If

            '--------------------------------------- UPLOAD ----------------------------------------------------------------------------

            'spracovanie doplneneho zoznamu zmien za uplynule obdobie
            ZapisLogFile("Vytvorenie zoznamu kariet", False, EventLogEntryType.Error, "")
            ' A failed card list stops the upload before any terminal command runs.
            If VytvorZoznamKarietDAT(False, LastCommErr, DBConnPRI, DBConnSEC, "") = False Then
                Return False
            End If

        Else
            Return False
        End If

        If SQLExpZam <> "" Then
            ret = RunXFantom(typterm, ProcessWindowStyle.Normal, SQLExpZam, SQLExpMen, False, PocetCmdBezErrSuboru, PocetCmdCelkom, True, False)
            System.Threading.Thread.Sleep(500)    'win7 fast pc
        Else
            ' Each configured terminal type runs its own command file, saldo.cmd for Timeprox and
            ' card.cmd for Master, with a 500 ms pause after each. Their counts are summed into
            ' the ByRef outputs: 3 of 4 Timeprox and 2 of 2 Master commands give 5/6 in the log
            ' line below.
            If gParamXMLConfig.TerminalTimeproxKonf Then
                ret = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, "saldo.cmd", "", False, amIOK, xTotCmd, True, False)
                System.Threading.Thread.Sleep(500)    'win7 fast pc
            End If
            If gParamXMLConfig.TerminalMasterKonf Then
                ' With both types configured this overwrites ret, so the Master result alone
                ' decides the LastExpZam update.
                ret = RunXFantom(eTypTerminaluTM.eMaster, ProcessWindowStyle.Normal, "card.cmd", "", False, amIOKMaster, xTotCmdMaster, True, False)
                System.Threading.Thread.Sleep(500)    'win7 fast pc
            End If
            PocetCmdBezErrSuboru = amIOKMaster + amIOK
            PocetCmdCelkom = xTotCmdMaster + xTotCmd
        End If

        ZapisLogFile("Upload end " & PocetCmdBezErrSuboru & "/" & PocetCmdCelkom, False, EventLogEntryType.Error, "")

        ' A good result replaces the LastExpZam row with the current short date and time, by a
        ' delete and then an insert on the primary connection. Errors are logged with code 55 and
        ' do not change the return value.
        If ret = eVysledok.vPoriadku Then
            LastCommErr = "55"
            Dim cmdM As SqlClient.SqlCommand = New SqlClient.SqlCommand
            Dim sqlStrM As String

            cmdM.Connection = DBConnPRI
            sqlStrM = "DELETE FROM dsParam WHERE KodParam='LastExpZam'"
            cmdM.CommandText = sqlStrM

            Dim cmdP As SqlClient.SqlCommand = New SqlClient.SqlCommand

            cmdP.Connection = DBConnPRI
            sqlStrM = "INSERT INTO dsParam (" & _
                "KodParam, " & _
                "HodnotaParam) " & _
                "VALUES(" & _
                "@KodParam, " & _
                "@HodnotaParam)"

            cmdP.CommandText = sqlStrM
            cmdP.Parameters.AddWithValue("@KodParam", "LastExpZam")
            cmdP.Parameters.AddWithValue("@HodnotaParam", DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString)

            Try
                cmdM.CommandTimeout = gParamXMLConfig.CmdTimeout
                cmdM.ExecuteNonQuery()
                cmdP.CommandTimeout = gParamXMLConfig.CmdTimeout
                cmdP.ExecuteNonQuery()
            Catch ex As Exception
                ZapisLogFile("#err(xt)# [" & LastCommErr & "] " & ex.Message, False, EventLogEntryType.Error, "")
            End Try
            cmdM = Nothing
            cmdP = Nothing
        End If

        mPrenosUpload = False
        ' ret is converted to Boolean on return, so any nonzero eVysledok member becomes True.
        Return ret
    End Function


End Class
