' Downloads transaction records into a trans.rep file by running external command scripts through
' RunXFantom, then checks the file and hands it to ZalohaPreruseni for backup. DownloadBackup1X
' makes one run; when an internal clock is configured it sets any leftover file aside and
' afterwards has TransRepChangeClock rewrite the clock field and merge the leftover back in.
' DownloadBackup2_1X pings IP terminals, repeats trans.cmd up to cPocetOpak times until
' KontrolaRepSuboru accepts the file, otherwise gathers distinct lines that pass KontrolaRiadku,
' and finishes with a mark script. Net2Download deletes the old file and starts an external
' executable with server, credentials and a date range from gParamXMLConfig, then looks for an
' error file. The methods share the globals gParamXMLConfig, gTableConfigM and gTableConfigT.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml.Serialization
Imports System.ServiceProcess
Imports System.Net.Mail
Imports WinSCP


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Download 1X"

    ''' <summary>
    ''' Only chybaSpusteniaExe from RunXFantom is returned as is; other run results fall through to
    ''' the file handling. An empty clock, a failed leftover merge, a failed clock rewrite or a
    ''' False result from ZalohaPreruseni gives chybaIna.
    ''' </summary>
    Private Function DownloadBackup1X(ByVal TypTerminalu As eTypTerminalu, ByVal ClockCmd As String, ByVal Manualny As Boolean) As eVysledok
        Dim AkoSpusteny As Integer
        Dim IdProcess As Integer
        ' With no clock code there is no terminal to address, so the method stops before any file
        ' is touched.
        If ClockCmd = "" Then
            DownloadBackup1X = eVysledok.chybaIna
            Exit Function
        End If
        Dim bSuborZmazany As Boolean = False
        Dim cmd As String
        Dim SuborREP As String
        ' Master terminals use citaj.cmd and the master directory; every other type is treated as
        ' eTimeprox with trans.cmd. Both use the file name trans.rep, and the path variables
        ' passed to VratDirFile alongside it are not used afterwards.
        If TypTerminalu = eTypTerminalu.eMaster Then
            cmd = "citaj.cmd"
            Dim SuborName As String = "trans.rep"
            Dim ZalohovanieCesta As String = ""
            Dim ZalohovanieCesta_DB1X As String = ""
            Dim ZalohovanieCesta_IntClock As String = ""
            Dim ZalohovanieCesta_IntClock_DB1X As String = ""
            SuborREP = VratDirFile(eTypTerminalu.eMaster, SuborName, ZalohovanieCesta, ZalohovanieCesta_DB1X, ZalohovanieCesta_IntClock, ZalohovanieCesta_IntClock_DB1X)

        Else
            cmd = "trans.cmd"
            Dim SuborName As String = "trans.rep"
            Dim ZalohovanieCesta As String = ""
            Dim ZalohovanieCesta_DB1X As String = ""
            Dim ZalohovanieCesta_IntClock As String = ""
            Dim ZalohovanieCesta_IntClock_DB1X As String = ""
            SuborREP = VratDirFile(eTypTerminalu.eTimeprox, SuborName, ZalohovanieCesta, ZalohovanieCesta_DB1X, ZalohovanieCesta_IntClock, ZalohovanieCesta_IntClock_DB1X)
        End If
        ' A file still present here holds data from an earlier transfer that was never processed.
        ' It is kept or set aside before the script runs.
        If File.Exists(SuborREP) Then
            Main.ZapisDoProtokolSuboru("DB1X - súbor '" & SuborREP & "' nebol po predchádzajúcom prenose odstránený.", "", False)
            'Pri DB1X nemazem SuborREP lebo cmd to nad nim robi

            If gParamXMLConfig.UseInternalClock = "1" Then
                'zalohujem REP subor cez interny clock 
                Dim NovyREP As String = Path.GetDirectoryName(SuborREP) & "\" & Path.GetFileNameWithoutExtension(SuborREP) & "tmpIC.rep"
                ' With the internal clock the leftover goes to "<name>tmpIC.rep" in the same
                ' folder. For example, C:\d\trans.rep becomes C:\d\transtmpIC.rep. The content is
                ' appended if that file already exists; otherwise the file is simply renamed.
                ' TransRepChangeClock later appends that file back and deletes it.
                If (File.Exists(NovyREP)) Then 'IC
                    Dim File_Reader As StreamWriter = Nothing
                    Dim File_ReaderZaloha As StreamReader = Nothing
                    Try
                        ' The True argument opens in append mode, so lines saved by earlier runs
                        ' stay ahead of the ones copied now.
                        File_Reader = New StreamWriter(NovyREP, True)
                        File_ReaderZaloha = New StreamReader(SuborREP)
                        Do While File_ReaderZaloha.Peek() >= 0
                            Dim line As String = File_ReaderZaloha.ReadLine
                            File_Reader.WriteLine(line)
                        Loop
                        File_ReaderZaloha.Close()
                        File_Reader.Close()
                        File.Delete(SuborREP)
                    Catch ex As Exception
                        Main.ZapisDoProtokolSuboru("#err(db1xA)# " & ex.Message, "", False)
                        Return eVysledok.chybaIna
                    Finally
                        ' The Finally repeats the Close calls so the handles are released when an
                        ' exception interrupts the copy. Closing an already closed stream raises
                        ' no error.
                        If Not File_ReaderZaloha Is Nothing Then
                            File_ReaderZaloha.Close()
                        End If
                        If Not File_Reader Is Nothing Then
                            File_Reader.Close()
                        End If
                    End Try
                    ' File.Delete raises no error for a missing file, so this repeat has no effect
                    ' once the delete inside the Try has run.
                    File.Delete(SuborREP)
                Else
                    File.Move(SuborREP, NovyREP)
                End If
            End If
            ' This is set whether or not the internal clock is used. It makes the later backup
            ' call pass 1 instead of 0.
            bSuborZmazany = True
        End If
        Dim navrat As eVysledok = eVysledok.vPoriadku
        ' AkoSpusteny and IdProcess receive outputs from RunXFantom that this method does not
        ' read.
        navrat = RunXFantom(TypTerminalu, ProcessWindowStyle.Normal, False, cmd, ClockCmd, Manualny, "", AkoSpusteny, IdProcess)

        ' This block runs before the start-failure check, so the clock rewrite is attempted
        ' whatever RunXFantom returned.
        If gParamXMLConfig.UseInternalClock = "1" Then
            'IC
            'zapis hlavicku z transrep
            Dim rowApom As DataRow()
            If TypTerminalu = eTypTerminalu.eMaster Then
                ' In this branch ClockCmd is looked up as the internal clock id. Single quotes are
                ' doubled for the DataTable.Select filter syntax, so O'B becomes 'O''B'.
                rowApom = gTableConfigM.Select("IntClock='" & Replace(ClockCmd, "'", "''") & "'")
            Else
                rowApom = gTableConfigT.Select("IntClock='" & Replace(ClockCmd, "'", "''") & "'")
            End If

            ' Exactly one row must map the internal clock to a terminal Clock; zero rows and
            ' several rows both end with chybaIna.
            If rowApom.Length = 1 Then
                Dim vClock As String = rowApom(0).Item("Clock")
                ' The terminal's Clock value in the first field of each record is replaced by
                ' ClockCmd. Any nonzero return means the rewrite failed.
                If TransRepChangeClock(SuborREP, vClock, ClockCmd) <> 0 Then
                    Return eVysledok.chybaIna
                End If
            Else
                Main.ZapisDoProtokolSuboru("#err(db1x)# Viac terminalov s int. clock " & ClockCmd, "", False)
                Return eVysledok.chybaIna
            End If
        End If
        If navrat = eVysledok.chybaSpusteniaExe Then
            Return navrat
        End If
        If File.Exists(SuborREP) Then
            ' The third argument is 1 when a leftover file was found before the run and 0
            ' otherwise. A False result is treated as failure.
            Dim ChybaCitania As Boolean = ZalohaPreruseni(TypTerminalu, SuborREP, If(bSuborZmazany, 1, 0), "")
            If Not ChybaCitania Then
                Return eVysledok.chybaIna
            End If
        End If
        Return eVysledok.vPoriadku

    End Function

#End Region
#Region "DOWNLOAD 2.1X"

    ''' <summary>
    ''' PocetRiadkovREPsuboru ends as the number of line pairs of a validated file, as the count of
    ''' distinct collected lines, or as 0. Only a script that fails to start returns an error. Ping
    ''' failures and file errors are logged and then reported as vPoriadku.
    ''' </summary>
    Private Function DownloadBackup2_1X(ByVal TypTerminalu As eTypTerminalu, ByVal ClockCmd As String, ByVal Manualny As Boolean, ByRef PocetRiadkovREPsuboru As Integer) As eVysledok
        Dim bSuborZmazany As Boolean = False
        Dim cmd As String
        Dim MarkCmd As String = ""
        Dim SuborREP As String
        Dim AkoSpusteny As Integer
        Dim IdProcess As Integer
        If TypTerminalu = eTypTerminalu.eMaster Then
            cmd = "citaj.cmd"
            Dim SuborName As String = "trans.rep"
            Dim ZalohovanieCesta As String = ""
            Dim ZalohovanieCesta_DB1X As String = ""
            Dim ZalohovanieCesta_IntClock As String = ""
            Dim ZalohovanieCesta_IntClock_DB1X As String = ""
            SuborREP = VratDirFile(eTypTerminalu.eMaster, SuborName, ZalohovanieCesta, ZalohovanieCesta_DB1X, ZalohovanieCesta_IntClock, ZalohovanieCesta_IntClock_DB1X)

        Else
            cmd = "trans.cmd"
            ' Only non-master terminals get mark.cmd. For master terminals MarkCmd stays empty,
            ' and that empty name is what the final RunXFantom call receives.
            MarkCmd = "mark.cmd"
            Dim SuborName As String = "trans.rep"
            Dim ZalohovanieCesta As String = ""
            Dim ZalohovanieCesta_DB1X As String = ""
            Dim ZalohovanieCesta_IntClock As String = ""
            Dim ZalohovanieCesta_IntClock_DB1X As String = ""
            SuborREP = VratDirFile(eTypTerminalu.eTimeprox, SuborName, ZalohovanieCesta, ZalohovanieCesta_DB1X, ZalohovanieCesta_IntClock, ZalohovanieCesta_IntClock_DB1X)
        End If
        PocetRiadkovREPsuboru = 0
        ' Unlike the 1X path, the leftover is deleted here. The flag is set before the delete is
        ' tried, and a failed delete is only logged.
        If File.Exists(SuborREP) Then
            Main.ZapisDoProtokolSuboru("DB1X - súbor '" & SuborREP & "' nebol po predchádzajúcom prenose odstránený.", "", False)
            bSuborZmazany = True
            Try
                File.Delete(SuborREP)
            Catch ex As Exception
                Main.ZapisDoProtokolSuboru("DB1X - pri odstraňovaní súboru '" & SuborREP & "' došlo k chybe. " & vbCrLf & ex.Message, "", False)
            End Try
        End If
        Dim VratPING As String

        'Urcim IP premennu pre pingovanie z transrep
        Dim rowApom As DataRow()
        ' The lookup always uses gTableConfigT by CLOCK, whatever TypTerminalu is. The ping runs
        ' only when exactly one row matches, its TYPPRIPOJ is "IP" and Ping1Time is above zero.
        rowApom = gTableConfigT.Select("CLOCK='" & Replace(ClockCmd, "'", "''") & "'")
        If Not rowApom.Length <> 1 Then
            If rowApom(0).Item("TYPPRIPOJ") = "IP" Then
                'A ping1time je nenulova
                If gParamXMLConfig.Ping1Time > 0 Then
                    'nepingni ma?
                    If Not ICMP_Packet.TestPing.TestPing(rowApom(0).Item("IPADRESA") & "", gParamXMLConfig.Ping1Time, VratPING) Then
                        Main.ZapisDoProtokolSuboru("#err(PING)# " & rowApom(0).Item("IPADRESA") & " " & VratPING, "", False)
                        ' An unreachable terminal ends the download as vPoriadku, with no retries
                        ' and no mark.cmd.
                        Return eVysledok.vPoriadku
                    End If
                End If

            End If
        End If

        Dim navrat As eVysledok = eVysledok.vPoriadku
        'DOWNLOAD mame rozbehnuty  - takze teraz sa to opakuje AZ PREKROCI NAM COUNT CYKLOV pocitane od 0 netreba si pamatat kolko cyklov 
        Dim lCitanie As Boolean = False
        Dim lOpakuj As Integer = 0 ' !! counter na opakovanie ak by neslo rep
        Dim ArrayLIST As New ArrayList


        ' Each pass runs trans.cmd once. The loop is left with lCitanie True when the file
        ' validates, or after cPocetOpak passes.
        While lCitanie = False
            lCitanie = False
            lOpakuj += 1
            Dim ErrLevel As Integer = 0
            Dim ChybaKoncovaLog As String

            If ClockCmd <> "" Then
                ' The script is always started as eTimeprox, even for master terminals.
                navrat = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, cmd, ClockCmd, Manualny, "", AkoSpusteny, IdProcess)
            Else
                navrat = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, cmd, "", Manualny, "", AkoSpusteny, IdProcess)
            End If


            If navrat = eVysledok.chybaSpusteniaExe Then
                Return navrat
            End If

            ' On the first pass, a successful run that produced no file means the terminal had
            ' nothing to send. The method returns before mark.cmd runs.
            If lOpakuj = 1 Then
                If navrat = eVysledok.vPoriadku AndAlso Not File.Exists(SuborREP) Then
                    'poriadku lebo ziadny download nemuselo sa spustit
                    Return navrat
                End If
            End If


            ' Every file produced is backed up before it is validated. A clean first pass uses
            ' type 4 with a timestamp, and a run after a leftover uses type 1 with an empty text.
            ' Any later pass also uses type 1 with the pass number, so the third pass gives
            ' PopisZalohy "3".
            If File.Exists(SuborREP) Then
                Dim TypZalohy As Integer = 4
                Dim PopisZalohy As String = Format(Date.Now, "dd.MM.yyyy HH:mm:ss")
                If bSuborZmazany Then
                    TypZalohy = 1
                    PopisZalohy = ""
                End If
                If lOpakuj > 1 Then
                    TypZalohy = 1
                    PopisZalohy = CStr(lOpakuj)
                End If
                ZalohaPreruseni(TypTerminalu, SuborREP, TypZalohy, PopisZalohy)
            End If


            '***************************************************************************************
            If navrat = eVysledok.vPoriadku Then
                'citaj.cmd lebo tam netreba navratove kody osetrit ale trans.cmd treba
                If File.Exists(SuborREP) Then
                    'kontrola suboru 
                    If KontrolaRepSuboru(eTypTerminalu.eTimeprox, SuborREP, PocetRiadkovREPsuboru, ErrLevel) Then
                        'IOK unikatny rep a viem skonvertivat
                        lCitanie = True
                        ' Leaving the loop here skips the collect-and-delete step, so the
                        ' validated file stays in place for the caller.
                        Exit While
                    End If
                End If

            End If
            '***************************************************************************************'

            If lCitanie = False Then
                ' When a pass fails validation, each non-empty line that passes KontrolaRiadku is
                ' kept once, compared as an exact string. Because buf is passed ByRef, a line with
                ' direction X is stored in its rewritten OT form.
                If File.Exists(SuborREP) Then
                    Dim io As StreamReader = Nothing
                    Try
                        io = File.OpenText(SuborREP)
                        Dim buf As String = io.ReadLine
                        While (Not (buf) Is Nothing)
                            'ak nieje v arraylist
                            If buf <> "" Then
                                Dim dt As String
                                If KontrolaRiadku(buf, dt) Then
                                    If Not ArrayLIST.Contains(buf) Then
                                        ArrayLIST.Add(buf)
                                    End If
                                End If
                            End If
                            buf = io.ReadLine
                        End While
                        io.Close()
                        io = Nothing

                        ' The file is deleted so that the next pass starts without it and
                        ' File.Exists reflects only the new output. The read-only flag is cleared
                        ' first because File.Delete fails on read-only files.
                        If File.Exists(SuborREP) Then
                            'delete first
                            If (File.GetAttributes(SuborREP) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                                File.SetAttributes(SuborREP, FileAttributes.Normal)
                            End If
                            File.Delete(SuborREP)
                        End If
                    Catch ex As Exception
                        Dim Chyba As String = "Pri spracovaní súboru  '" & SuborREP & "' došlo k chybe." & vbCrLf & ex.Message
                        Main.ZapisDoProtokolSuboru("#err(dp)# " & Chyba, "", False)
                        ' A read or delete error ends the whole download as vPoriadku, skipping
                        ' mark.cmd.
                        Return eVysledok.vPoriadku
                    Finally
                        If Not io Is Nothing Then
                            io.Close()
                        End If
                    End Try
                    '***************************************************************************************
                    ChybaKoncovaLog = ClockCmd & " Err: " & ErrLevel
                    Main.ZapisDoProtokolSuboru(ChybaKoncovaLog, "", False)
                End If
                '***NokOK ********************************************************************************
            End If
            ' lOpakuj starts counting at 1, so the loop runs at most cPocetOpak passes.
            If lOpakuj = cPocetOpak Then
                lCitanie = False
                Exit While
            End If

        End While
        If lCitanie = False Then
            ' All passes failed, but valid lines were gathered. They are written to a new file,
            ' because each failed pass deleted the previous one, and the file is then backed up as
            ' type 3.
            If ArrayLIST.Count > 0 Then
                'VYTVOR SUBOR A NANE PREPIS PRERUSENIA A UKONCI A ZALOHUJ
                'UKONCI AKO OK
                Dim SW As StreamWriter = Nothing
                Try
                    Dim textik As String
                    SW = File.AppendText(SuborREP)
                    For Each textik In ArrayLIST
                        SW.WriteLine(textik)
                    Next
                    For Each textik In ArrayLIST
                        SW.WriteLine(textik)
                    Next
                Catch ex As Exception
                    Dim Chyba As String = "Pri vytvorení súboru  '" & SuborREP & "' došlo k chybe." & vbCrLf & ex.Message
                    Main.ZapisDoProtokolSuboru("#err(dw)# " & Chyba, "", False)
                    Return eVysledok.vPoriadku
                Finally
                    If Not SW Is Nothing Then
                        SW.Flush()
                        SW.Close()
                    End If
                End Try

                ' The reported count is the number of distinct lines collected, not the number
                ' written.
                PocetRiadkovREPsuboru = ArrayLIST.Count
                Main.ZapisDoProtokolSuboru(ClockCmd & " MEMORY: " & PocetRiadkovREPsuboru, "", False)
                ZalohaPreruseni(eTypTerminalu.eTimeprox, SuborREP, 3, "")
            End If
        End If
        '**********************************************************
        '(((((( MARK CMD (((((((((((((((((((
        If ClockCmd <> "" Then
            ' mark.cmd runs after a validated pass and after the passes run out alike. Only a
            ' start failure changes the result.
            navrat = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, MarkCmd, ClockCmd, Manualny, "", AkoSpusteny, IdProcess)
        Else
            navrat = RunXFantom(eTypTerminaluTM.eTimeprox, ProcessWindowStyle.Normal, False, MarkCmd, "", Manualny, "", AkoSpusteny, IdProcess)
        End If

        If navrat = eVysledok.chybaSpusteniaExe Then
            Return navrat
        End If
        Return eVysledok.vPoriadku
    End Function

#End Region
#Region "Kontrola obsahu REP suboru"
    ''' <summary>
    ''' Returns False for an invalid line, an odd number of lines, a mismatch between the two halves
    ''' or an exception. A missing file and an empty file both return True, the empty one with
    ''' PocetRiadkovREPsuboru 0. The last argument is incremented once per non-empty line, header
    ''' lines included.
    ''' </summary>
    Private Function KontrolaRepSuboru(ByVal TypTerminalu As eTypTerminalu, ByVal SuborREP As String, ByRef PocetRiadkovREPsuboru As Integer, ByRef pocetRiadkovREPsuboruCelkom As Integer) As Boolean
        'Pri kontrole sa zaroven zisti pocet vstupov a odchodov v REP suboru
        Dim File_Reader As StreamReader = Nothing
        Dim ChybnySubor As Boolean = False
        If File.Exists(SuborREP) Then
            Try
                Dim Riadok As String
                Dim DatumCas As Date
                File_Reader = File.OpenText(SuborREP)
                Riadok = File_Reader.ReadLine
                Dim Riadky As New ArrayList
                While (Not (Riadok) Is Nothing)
                    If Riadok <> "" Then
                        If Not KontrolaRiadku(Riadok, DatumCas) Then
                            ChybnySubor = True
                        End If
                        pocetRiadkovREPsuboruCelkom += 1
                        Dim jeden As New CStringDate(Riadok, DatumCas)
                        Riadky.Add(jeden)
                    End If
                    Riadok = File_Reader.ReadLine
                End While
                If Not ChybnySubor Then
                    ' Integer division and floating division differ only for odd counts. For
                    ' example, 5\2 is 2 while 5/2 is 2.5.
                    If Riadky.Count \ 2 <> (Riadky.Count / 2) Then
                        ChybnySubor = True
                    End If
                End If
                If Not ChybnySubor Then
                    ' The lines are treated as two halves of N each. At every position the first
                    ' half's Kod must equal the Kod at the same position in the second half. Dates
                    ' from one entry to the next in the first half must not decrease.
                    PocetRiadkovREPsuboru = Riadky.Count \ 2
                    Dim i As Integer
                    ' With four lines A1 B1 A2 B2, N is 2. Pass i=0 compares the Kod of A1 with A2
                    ' and checks that A1's date is not later than B1's; pass i=1 compares the Kod
                    ' of B1 with B2.
                    For i = 0 To PocetRiadkovREPsuboru - 1
                        Dim jeden As CStringDate = CType(Riadky(i), CStringDate)
                        Dim dva As CStringDate = CType(Riadky(i + 1), CStringDate)
                        Dim prvy As CStringDate = CType(Riadky(i + PocetRiadkovREPsuboru), CStringDate)
                        If jeden.Kod <> prvy.Kod Then
                            ChybnySubor = True
                            Exit For
                        End If
                        If i < PocetRiadkovREPsuboru - 1 Then
                            If jeden.Datum > dva.Datum Then
                                ChybnySubor = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Dim Chyba As String = "Pri kontrole zosnímaných prerušení v súbore  '" & SuborREP & "' došlo k chybe." & vbCrLf & ex.Message
                ' Any read error makes the file count as invalid.
                ZapisDoProtokolSuboru("#err(zp)# " & Chyba, "", False)
                Return False
            Finally
                If Not File_Reader Is Nothing Then
                    File_Reader.Close()
                End If
            End Try
        End If
        Return Not ChybnySubor
    End Function

    ''' <summary>
    ''' A line starting with "---" is accepted without setting DatumCas. Any other line needs
    ''' exactly five single-space-separated fields: a numeric code, a second field other than
    ''' "000000", a time, a date and a direction. Double spaces create empty fields and fail the
    ''' count.
    ''' </summary>
    Private Function KontrolaRiadku(ByRef riadok As String, ByRef DatumCas As String) As Boolean
        'Kontrola úvodnej hlavičky súboru (prva traka)
        If Mid(riadok, 1, 3) = "---" Then
            Return True
        End If
        Dim zaznam() As String = Split(riadok, " ")
        If zaznam.Length <> 5 Then
            Return False
        End If
        Dim Polozka As String = Trim(zaznam(0))
        If Polozka = "" Then
            Return False
        End If
        If Not IsNumeric(zaznam(0)) Then
            Return False
        End If
        Polozka = Trim(zaznam(1))
        If Polozka = "000000" Then
            Return False
        End If
        Polozka = Trim(zaznam(2))
        Dim Cas As Date
        If Not TransJeCas(Polozka, Cas, True) Then
            Return False
        End If
        Polozka = Trim(zaznam(3))
        Dim Datum As Date
        If Not TransJeDatum(Polozka, Datum, True) Then
            Return False
        End If
        ' DatumCas is the parsed date plus the time converted to seconds.
        DatumCas = DateAdd(DateInterval.Second, TimeToSec(Cas), Datum)
        Polozka = Trim(zaznam(4))
        If Polozka = "" Then
            Return False
        End If
        ' The direction is compared in upper case, so "x" and "ot" are accepted. The riadok
        ' parameter is ByRef, so a rebuilt X line reaches the caller with OT.
        Select Case Polozka.ToUpper
            Case "X"
                zaznam(4) = "OT"
                riadok = zaznam(0) & " " & zaznam(1) & " " & zaznam(2) & " " & zaznam(3) & " " & zaznam(4)
            Case "OT", "IN"

            Case Else
                ' Other directions must be O followed by two digits, such as "O12". This test is
                ' case-sensitive, so "o12" is rejected.
                If Len(Polozka) <> 3 Then
                    Return False
                Else
                    If Not Mid(Polozka, 1, 1) = "O" Then
                        Return False
                    Else
                        If IsNumeric(Mid(Polozka, 2, 1)) And IsNumeric(Mid(Polozka, 3, 1)) Then
                        Else
                            Return False
                        End If
                    End If
                End If
        End Select

        Return True
    End Function

#End Region
#Region "HLAVICKA"

    ''' <summary>
    ''' The file is backed up, moved to "&lt;name&gt;tmp.rep" and rewritten in place, with the first
    ''' field replaced wherever it equals clock. Lines from "&lt;name&gt;tmpIC.rep", saved by
    ''' DownloadBackup1X, are then appended after the new lines. Returns 0 after the rewrite and -5
    ''' on any exception, which leaves the backup and temporary files on disk.
    ''' </summary>
    Private Function TransRepChangeClock(ByVal transrep As String, ByVal clock As String, ByVal intclock As String) As Integer
        If Not File.Exists(transrep) Then
            Return eVysledok.vPoriadku
        End If
        Dim SW As StreamWriter = Nothing
        Dim sr As StreamReader = Nothing
        Try
            'Trans.rep sa presunie do trans + datetime + orig transrep
            Dim nowdttm As DateTime = DateTime.Now
            Dim NovyREP As String = Path.GetDirectoryName(transrep) & "\" & Path.GetFileNameWithoutExtension(transrep) & "tmp.rep"
            ' With clock T01, intclock I05 and C:\d\trans.rep, the backup is C:\d\T01_I05_trans
            ' followed by a yyyyMMddHHmmss timestamp and ".rep".
            Dim ZalohyREP As String = Path.GetDirectoryName(transrep) & "\" & clock & "_" & intclock & "_" & Path.GetFileNameWithoutExtension(transrep) & Format(nowdttm, "yyyyMMddHHmmss") & ".rep"
            If File.Exists(transrep) Then
                ' File.Copy here does not overwrite, so an existing file of the same name makes it
                ' throw and the function return -5.
                File.Copy(transrep, ZalohyREP) 'TU CHCE BACKUP
                If File.Exists(NovyREP) Then
                    File.Delete(NovyREP)
                End If
                File.Move(transrep, NovyREP)
            End If
            SW = New StreamWriter(transrep)
            Dim Vtok As String
            If File.Exists(NovyREP) Then
                sr = New StreamReader(NovyREP)
                While sr.Peek() >= 0
                    Vtok = sr.ReadLine
                    Dim riadok As String = Vtok
                    'načítaj hlavička a zmeň na IC
                    If Vtok <> "" AndAlso Mid(Vtok, 1, 3) <> "---" Then
                        Dim pole() As String = Split(Vtok, " ")
                        If pole.Length > 0 Then
                            If clock = pole(0) Then
                                ' Only the leading clock text is swapped and the rest of the line
                                ' is kept, so "T01 rest" becomes "I05 rest".
                                riadok = intclock & Mid(Vtok, Len(clock) + 1)
                            End If
                        End If
                    End If
                    SW.WriteLine(riadok)
                End While
                sr.Close()
            End If
            Dim TransRepICZaloha As String = Path.GetDirectoryName(transrep) & "\" & Path.GetFileNameWithoutExtension(transrep) & "tmpIC.rep"
            If File.Exists(TransRepICZaloha) Then
                sr = New StreamReader(TransRepICZaloha)
                While sr.Peek() >= 0
                    Vtok = sr.ReadLine
                    SW.WriteLine(Vtok)
                End While
                sr.Close()
                File.Delete(TransRepICZaloha)
            End If
            SW.Close()
            File.Delete(NovyREP)
            ' The backup copy is removed only when every step succeeded.
            File.Delete(ZalohyREP)

        Catch ex As Exception
            Main.ZapisDoProtokolSuboru("#err(trpc)# " & ex.Message, "", False)
            Return -5
        Finally
            If Not sr Is Nothing Then
                sr.Close()
            End If
            If Not SW Is Nothing Then
                SW.Close()
            End If
        End Try
        Return 0

    End Function

#End Region
#Region "NET2"

    ''' <summary>
    ''' The old file is deleted first, after clearing any read-only flag. A FileNotFoundException is
    ''' ignored, while other delete errors are logged, shown in a message box and return chybaIna.
    ''' The external program runs with a range from the stored N2LastDate/N2LastTime to now. A
    ''' leftover error file afterwards gives chybaIna.
    ''' </summary>
    Private Function Net2Download(ByVal SuborREP As String, ByVal Manualny As Boolean, ByRef DatDO As String, ByRef CasDO As String) As Integer


        If File.Exists(SuborREP) Then
            If (File.GetAttributes(SuborREP) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                File.SetAttributes(SuborREP, FileAttributes.Normal)
            End If
            Try
                Kill(SuborREP)
            Catch ex As FileNotFoundException
            Catch ex As Exception
                Dim Chyba As String = ex.Message
                ZapisDoProtokolSuboru("#err(2c)# " & Chyba, "", False)
                MsgBox("Pri odstraňovaní súboru '" & SuborREP & "' došlo k chybe." & vbCrLf & "(" & ex.Message & ")", vbExclamation)
                Return eVysledok.chybaIna
            End Try

        End If
        'Pomenuj subor netjob na download

        Dim strdate_time_from As String = Format(CDate(gParamXMLConfig.N2LastDate), "yyyy-MM-dd") & " " & Format(CDate(gParamXMLConfig.N2LastTime), "HH:mm:ss")
        ' DatDO and CasDO get the current time plus one second in dd-MM-yyyy and HH:mm:ss. If it
        ' is 10:15:30 now, the range passed ends at 10:15:30 and CasDO is 10:15:31.
        Dim oDatum As Date = Date.Now
        Dim strDateTimeActual As String = Format(oDatum, "yyyy-MM-dd") & " " & Format(oDatum, "HH:mm:ss")
        oDatum = DateAdd(DateInterval.Second, 1, oDatum)
        DatDO = Format(oDatum, "dd-MM-yyyy")
        CasDO = Format(oDatum, "HH:mm:ss")

        ' The argument order is server, port, quoted user, quoted password, the letter D, the
        ' quoted start, and the quoted end.
        Dim aruments As String = gParamXMLConfig.N2Server & " " & gParamXMLConfig.N2Port & " " & """" & gParamXMLConfig.N2User & """" & " " & """" & gParamXMLConfig.N2PwdDecode & """" & " " & "D" & " """ & strdate_time_from & """ """ & strDateTimeActual & """"

        Dim ChybaNet2Vrat As String = Net2VratNet2CommErr()
        Dim ExeNet2Vrat As String = Net2VratNet2CommExe()
        Dim DirNet2Vrat As String = Net2VratNet2CommDir()
        Try
            Dim oProcess As Process = New Process With {
                .StartInfo = New ProcessStartInfo With {
                    .WorkingDirectory = DirNet2Vrat,
                    .FileName = ExeNet2Vrat,
                    .Arguments = aruments,
                    .ErrorDialog = False,
                    .UseShellExecute = True,
                    .WindowStyle = ProcessWindowStyle.Normal
                }
            }
            oProcess.Start()
            ' WaitForExit blocks the calling thread until the external program ends.
            oProcess.WaitForExit()
            oProcess.Close()
            oProcess.Dispose()
        Catch ex As Exception
            ' The cursor is reset before the error dialog is shown.
            Cursor.Current = Cursors.Default
            Dim Chyba As String = ex.Message
            MessageBox.Show(Chyba, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ZapisDoProtokolSuboru("#err(2b)# " & Chyba, "", False)
            Return eVysledok.chybaIna
        End Try

        Pauza(500)

        ' An error file left by the external program marks the transfer as failed. Its content is
        ' logged through ZapisPhantomErrDoProtokol, with Not Manualny as the second argument.
        If File.Exists(ChybaNet2Vrat) Then
            Dim Chyba As String = "Pri prenose zaznamenaných prerušení z Net2 Access Control došlo k chybe." & vbCrLf & vbCrLf & "V súbore '" & ChybaNet2Vrat & "' je uvedený popis chyby."
            ZapisDoProtokolSuboru("#err(2f)# Pri prenose zaznamenaných prerušení z Net2 Access Control došlo k chybe. ('Net2Comm.err').", "", False)
            ZapisPhantomErrDoProtokol(ChybaNet2Vrat, Not Manualny)
            Return eVysledok.chybaIna
        End If

    End Function

#End Region
End Class
