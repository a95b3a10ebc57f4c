Imports System.IO

Public Class PokracovanieCD

    ''' <summary>
    ''' Settings read throughout the run, including code lists, plan flags and the log folder.
    ''' LogAutCD is modified here when a trailing backslash is appended.
    ''' </summary>
    Public Nastavenia As CNastavenia
    Public DBConn As CDBConnection
    Public GlobalLibX As CGlobalLibrary
    ''' <summary>
    ''' True for unattended runs. It suppresses the message box and OnAfterEnd, and leaves
    ''' ZmenaVstup and the planned-entry deletion user empty instead of using the logged-in
    ''' employee's OsCislo.
    ''' </summary>
    Public AutomatickeDoplnenie As Boolean
    ''' <summary>
    ''' Inclusive day range of the run; DatumDo before DatumOd makes the run log an error and insert
    ''' nothing.
    ''' </summary>
    Public DatumOd As Date
    Public DatumDo As Date

    ''' <summary>
    ''' SpracovanyZam receives the 1-based position of the employee being processed, and
    ''' OnAfterStart receives the total count, so a caller can show progress.
    ''' </summary>
    Public Event SpracovanyZam(ByRef i As Integer)
    Public Event Log(ByRef s As String)
    Public Event OnAfterStart(ByVal pocetZam As Integer)
    Public Event OnMessageException(ByVal excp As CDSException)
    Public Event OnAfterEnd()

    ''' <summary>
    ''' Operation objects kept after loading because later lookups turn rows into objects through
    ''' them, and mCisVstupy also performs the deletes and inserts.
    ''' </summary>
    Dim mCisZamKal As ZamKalOp
    Dim mCisSv As SviatokOp
    Dim mCisDobyKal As DobyKalOp
    Dim mCisDoby As DobaOp
    Dim mCisVstupy As VstupOp
    Dim mCisPrerusenie As PrerusenieOp
    Dim mCisKorekciaDoba As KorekciaDobaOp

    ''' <summary>
    ''' In-memory snapshots queried repeatedly with DataTable.Select inside the employee and day
    ''' loops, so each table is read from the database only once per run.
    ''' </summary>
    Dim memTZamKal As DataTable
    Dim memTDobyKal As DataTable
    Dim memTDoby As DataTable
    Dim memTVstup As DataTable
    Dim memTPrerusenie As DataTable
    Dim memTKorekciaDoba As DataTable

    Dim aZam As ArrayList

    ''' <summary>
    ''' Handle of the open transaction; -1 marks that none is open, which makes commit and rollback
    ''' do nothing.
    ''' </summary>
    Dim mTransNumber As Integer
    Dim mDatLast As String

    ''' <summary>
    ''' Loads the stored LastAutCD parameter. On a valid date it copies it into
    ''' GlobalLibX.Nastavenia and DatLast and returns True; otherwise it returns False and leaves
    ''' DatLast unchanged.
    ''' </summary>
    Public Function VratLastPokr(ByRef DatLast As String) As Boolean
        '---------------------------------------------------------------------------------------

        Call GlobalLibX.ReadDBParam("LastAutCD", mDatLast)

        ' An empty parameter leaves LastAutCD as it was. A non-empty value that is not a date
        ' clears it.
        If mDatLast <> "" Then
            If IsDate(mDatLast) Then
                GlobalLibX.Nastavenia.LastAutCD = CDate(mDatLast)
                DatLast = mDatLast
                Return True
            Else
                GlobalLibX.Nastavenia.LastAutCD = Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the whole continuation. sZoznamDoplnenych is ByRef and gets one line per inserted
    ''' entry, or an error text. The result is True only after a successful commit.
    ''' </summary>
    Public Function DoplnPokracovanie(ByRef sZoznamDoplnenych As String) As Boolean
        '---------------------------------------------------------------------------------------
        Dim iPocet As Integer
        Dim i As Integer
        Dim pocetDni As Integer

        Dim objZam As Zamestnanec

        Dim NasloNieCD As Boolean
        Dim iIDPoslednyVstupPriNocnej As Integer

        Dim pomZam As New ZamestnanecOp

        aZam = New ArrayList

        pomZam = New ZamestnanecOp
        Dim strOrder As String
        strOrder = "Priezvisko ASC, Meno ASC"

        Dim strWhere As String
        strWhere = " dsZamestnanec.AktivnyAN = 1 "
        strWhere = strWhere & " AND dsZamestnanec.AutDoplnanie = '0' "
        ' The three DatVystup conditions together keep anyone leaving on or after DatumOd. For
        ' 1.3–31.3, an employee leaving on 15.3 is included and one who left on 28.2 is not.
        strWhere = strWhere & " AND (dsZamestnanec.DatVystup IS NULL OR dsZamestnanec.DatVystup >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "' OR (dsZamestnanec.DatVystup >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND  dsZamestnanec.DatVystup <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "'))"

        ' The WITH (nolock) table hint lets the employee read proceed without waiting for locks
        ' held by other transactions.
        pomZam.TableName = "dsZamestnanec WITH (nolock)"

        ' Any load failure is reported through OnMessageException and returns False before a
        ' transaction is opened, so nothing has been written yet.
        Try
            pomZam.init(DBConn, True, strWhere, strOrder)

            pomZam.LoadData()
            aZam = pomZam.data

            mCisSv = New SviatokOp
            mCisSv.TableName = "dsSviatok"

            mCisSv.init(DBConn, False)
            mCisSv.LoadData()

            mCisPrerusenie = New PrerusenieOp
            mCisPrerusenie.TableName = "dsPrerusenie"
            mCisPrerusenie.init(DBConn, False)
            mCisPrerusenie.loadData()
            memTPrerusenie = mCisPrerusenie.cisDataTable

            mCisZamKal = New ZamKalOp
            mCisZamKal.TableName = "dsZamKal"
            mCisZamKal.init(DBConn, False)
            mCisZamKal.LoadData()
            memTZamKal = mCisZamKal.cisDataTable

            mCisDobyKal = New DobyKalOp
            mCisDobyKal.TableName = "dsDobyKal"
            mCisDobyKal.init(DBConn, False)

            ' Calendar days are needed only inside the range, because only those days can receive
            ' new entries.
            strWhere = " (DatVRoku >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "'  AND DatVRoku <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "')"
            mCisDobyKal.WhereString = strWhere
            mCisDobyKal.LoadData()
            memTDobyKal = mCisDobyKal.cisDataTable

            mCisDoby = New DobaOp
            mCisDoby.TableName = "dsDoba"
            mCisDoby.init(DBConn, False)
            mCisDoby.LoadData()
            memTDoby = mCisDoby.cisDataTable

            mCisVstupy = New VstupOp
            mCisVstupy.TableName = "dsVstup"
            mCisVstupy.init(DBConn, False)

            Dim DatumOdMin As Date

            ' Entries are loaded from 7 days before DatumOd so that the look-back loop can find an
            ' absence that started before the range.
            DatumOdMin = DateAdd(DateInterval.Day, -7, DatumOd)

            strWhere = " (VstupDat >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumOdMin) & "'  AND VstupDat <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "')"
            ' Entries made by methods D and P are never treated as a day's own entries, so they
            ' neither start nor stop a continuation. L is added when SchvalPlanPrerus is "1".
            strWhere = strWhere & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
            If Nastavenia.SchvalPlanPrerus = "1" Then
                strWhere = strWhere & " AND KodSposobSnim <> 'L' "
            End If

            mCisVstupy.WhereString = strWhere
            ' The date/time order matters because VratPosledneCD takes the last selected row of a
            ' day as that day's latest entry.
            mCisVstupy.OrderString = " VstupDat ASC, VstupCas ASC"

            mCisVstupy.LoadData()
            memTVstup = mCisVstupy.cisDataTable

            mCisKorekciaDoba = New KorekciaDobaOp
            mCisKorekciaDoba.TableName = "dsKorekciaDoba"
            mCisKorekciaDoba.init(DBConn, False)
            strWhere = " (DatKorekciaDoba >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "'  AND DatKorekciaDoba <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "')"

            mCisKorekciaDoba.WhereString = strWhere
            mCisKorekciaDoba.LoadData()
            memTKorekciaDoba = mCisKorekciaDoba.cisDataTable


        Catch ex As CDSException

            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            Dim myex As New CDSException(ex.Message, ex, "PokracovanieCD-DP")
            RaiseEvent OnMessageException(myex)
            Return False
        End Try

        Dim TransKoniec As Boolean = False
        Dim bUspech As Boolean = False

        ' All inserts of the run happen inside this single transaction.
        If Not FrmTransBegin() Then Return False

        iPocet = 1
        Dim DatumZam As Date


        ' The day loop runs 0 To pocetDni inclusive. Example: 1.3 to 3.3 gives pocetDni 2 and
        ' three days. A negative value ends the empty transaction and logs the error line, and that
        ' line still goes to the log file below.
        pocetDni = DateDiff(DateInterval.Day, DatumOd, DatumDo)
        If pocetDni < 0 Then
            FrmTransRollBack()
            sZoznamDoplnenych = " Nedoplnenie pokračovania celodenných prerušení - chybný interval (" & DatumOd.ToShortDateString & " - " & DatumDo.ToShortDateString & ")"
            RaiseEvent Log(sZoznamDoplnenych)
        Else
            Dim PoslednePrerusenie As Prerusenie

            Dim DatumPoslCD As Date


            RaiseEvent Log(" ********************************************************** ")
            RaiseEvent Log(" ********************************************************** ")
            RaiseEvent Log(Date.Today.ToShortDateString & "  -  " & Date.Now.ToShortTimeString)
            RaiseEvent Log(" Doplnenie pokračovania celodenných prerušení ")
            If pocetDni > 0 Then
                RaiseEvent Log("    pre dni v intervale " & DatumOd.ToShortDateString & " - " & DatumDo.ToShortDateString)
            Else
                RaiseEvent Log("    pre deň " & DatumOd.ToShortDateString)
            End If
            RaiseEvent Log("   ----------- ")

            RaiseEvent OnAfterStart(aZam.Count)

            For Each objZam In aZam
                ' The carried absence and the night-shift entry ID are reset for each employee, so
                ' nothing leaks from the previous person.
                PoslednePrerusenie = Nothing

                RaiseEvent SpracovanyZam(iPocet)

                iIDPoslednyVstupPriNocnej = 0

                ' Looks back up to 7 days before DatumOd, newest first. Days with no entries are
                ' skipped. The search stops at the first day whose last entry is a full-day
                ' absence (carried forward) or a non-full-day one (NasloNieCD, nothing carried).
                ' The 7 must match the -7 used when loading entries.
                For i = 1 To 7
                    DatumZam = DateAdd(DateInterval.Day, -i * 1, DatumOd)

                    PoslednePrerusenie = VratPosledneCD(DatumZam, objZam, NasloNieCD, iIDPoslednyVstupPriNocnej)
                    If NasloNieCD Then Exit For
                    If Not PoslednePrerusenie Is Nothing Then
                        Exit For
                    End If
                Next

                ' An exception on any day, for example from an insert, sets TransKoniec. That ends
                ' the employee loop and leads to a rollback of every employee's inserts, not only
                ' the current one's.
                Try
                For i = 0 To pocetDni
                    DatumZam = DateAdd(DateInterval.Day, i * 1, DatumOd)
                    ' Prer and the night-shift ID are passed ByRef, so whatever absence one day
                    ' carries, replaces or clears is what the next day starts with.
                    If Not DoplnCDPreDen(DatumZam, objZam, PoslednePrerusenie, sZoznamDoplnenych, iIDPoslednyVstupPriNocnej) Then
                        Exit For
                    Else
                        ' After a completed day loop this holds DatumDo; it becomes the candidate
                        ' for the stored LastAutCD.
                        DatumPoslCD = DatumZam
                    End If
                Next
                Catch ex As Exception
                    TransKoniec = True
                End Try


                iPocet = iPocet + 1
                If TransKoniec Then
                    Exit For
                End If
            Next

            RaiseEvent Log(" ********************************************************** ")

            If TransKoniec Then
                FrmTransRollBack()
                If Not AutomatickeDoplnenie Then
                    MsgBox("Pri zápise do databázy došlo k chybe.", MsgBoxStyle.Exclamation)
                Else
                    sZoznamDoplnenych = "Pri zápise do databázy došlo k chybe."
                End If
            Else
                If FrmTransCommit() Then
                    bUspech = True
                    ' With no employees, DatumPoslCD keeps Date's default value, which no
                    ' LastAutCD is smaller than, so the parameter is not rewritten.
                    If Nastavenia.LastAutCD < DatumPoslCD Then
                        ' Stored as a short date string, the form VratLastPokr later checks with
                        ' IsDate and converts with CDate.
                        GlobalLibX.WriteDBParam("LastAutCD", DatumPoslCD.ToShortDateString)
                    End If
                    If Not AutomatickeDoplnenie Then RaiseEvent OnAfterEnd()
                Else
                    FrmTransRollBack()
                    sZoznamDoplnenych = "Pri zápise do databázy došlo k chybe."
                End If
            End If

        End If

        '-----------------------------------------------------------------------------------------------------
        If Nastavenia.LogAutCD <> "" Then

            If System.IO.Directory.Exists(Nastavenia.LogAutCD) Then
                ' Appending the backslash changes the setting itself, so later uses of LogAutCD
                ' also see the trailing separator.
                If Right(Nastavenia.LogAutCD, 1) <> "\" Then Nastavenia.LogAutCD = Nastavenia.LogAutCD & "\"
                Dim sNameFileLog As String
                sNameFileLog = "LogPokrCD_" & Format(Date.Today, "ddMMyyyy")
                Dim NameFileLog As String
                NameFileLog = Nastavenia.LogAutCD & sNameFileLog & ".txt"

                ' Same-day runs get numbered names: with LogPokrCD_01032024.txt present, _1 is
                ' tried, then _2, and so on. If all 1000 exist, the text is appended to the _1000
                ' file.
                If System.IO.File.Exists(NameFileLog) Then
                    For i = 1 To 1000
                        NameFileLog = Nastavenia.LogAutCD & sNameFileLog & "_" & i & ".txt"
                        If Not System.IO.File.Exists(NameFileLog) Then Exit For
                    Next
                End If

                Try
                    Dim tw As TextWriter = System.IO.File.AppendText(NameFileLog)

                    ' Split on an empty string returns one empty element, so Pocet is Length - 1
                    ' and every element is written. Text "A" & vbCrLf & "B" gives 2 elements,
                    ' Pocet 1, and 2 lines; an empty list writes one empty line.
                    Dim arr() = Split(sZoznamDoplnenych, vbCrLf)
                    Dim Pocet As Integer
                    If arr.Length = 0 Then
                        Pocet = 0
                    ElseIf arr.Length > 0 Then
                        Pocet = arr.Length - 1
                    End If

                    For i = 0 To Pocet
                        tw.WriteLine(arr(i))
                    Next
                    tw.Close()



                Catch ex As Exception
                    ' A log-writing failure only raises Log and does not change the result,
                    ' because the database work has already been committed or rolled back.
                    RaiseEvent Log("Pri vytváraní protokolu pokračovania celodenných prerušení došlo k chybe." & vbCrLf & vbCrLf & "(" & ex.Message & ")")
                End Try

                If System.IO.File.Exists(NameFileLog) Then
                End If

            End If


        End If
        Return bUspech
    End Function

    ''' <summary>
    ''' Decides what a day's last entry means for a continuation. A full-day absence is returned,
    ''' and a night-shift arrival followed the next day by a single full-day entry returns that
    ''' next-day absence. A non-full-day latest entry returns Nothing with sNasloNieCD set; no
    ''' usable entry returns Nothing with it cleared.
    ''' </summary>
    Private Function VratPosledneCD(ByVal sDatum As Date, ByVal sZam As Zamestnanec, ByRef sNasloNieCD As Boolean, ByRef sIDPoslednyVstupPriNocnej As Integer) As Prerusenie

        Dim strWhere As String
        Dim rows() As DataRow
        Dim iIndexLast As Integer
        Dim sPosVstup As Vstup
        Dim sPosPrer As Prerusenie
        Dim r As DataRow

        ' Both ByRef outputs are reset first, because callers read them after every call.
        sIDPoslednyVstupPriNocnej = 0
        sNasloNieCD = False

        ' The date is put into the filter by Visual Basic's default Date-to-string conversion,
        ' unlike the SQL date format used for database queries.
        strWhere = "OsCislo='" & sZam.OsCislo & "' AND VstupDat='" & sDatum & "'"
        rows = memTVstup.Select(strWhere)

        If rows.Length > 0 Then
            iIndexLast = rows.Length - 1
            r = rows(iIndexLast)

            Call FrmCreateCisObj(r, sPosVstup, mCisVstupy)

            strWhere = "KodPrerus='" & sPosVstup.Prerusenie & "'"
            Dim rowsPrer() As DataRow
            rowsPrer = memTPrerusenie.Select(strWhere)
            ' A code that matches no absence type, or more than one, gives Nothing without
            ' sNasloNieCD. In the look-back such a day counts as empty and the search goes on to
            ' the previous day.
            If rowsPrer.Length = 1 Then
                r = rowsPrer(0)
                If FrmCreateCisObj(r, sPosPrer, mCisPrerusenie) Then
                    If Not sPosPrer.CelodenneAN Then
                        ' An arrival of type "0" is treated as the start of a night shift. A
                        ' full-day absence entered on the following day then continues from this
                        ' day.
                        If sPosPrer.PrichodAN And sPosPrer.TypPrerus = "0" Then
                            ' nocna smena - noc - treba overit naslednyVstup
                            strWhere = "OsCislo='" & sZam.OsCislo & "' AND VstupDat='" & DateAdd(DateInterval.Day, 1, sDatum) & "' "
                            rows = memTVstup.Select(strWhere)

                            ' The next day must have exactly one entry; with none or several, the
                            ' night shift ends the search as a non-full-day case.
                            If rows.Length = 1 Then
                                iIndexLast = rows.Length - 1
                                r = rows(iIndexLast)

                                Call FrmCreateCisObj(r, sPosVstup, mCisVstupy)

                                strWhere = "KodPrerus='" & sPosVstup.Prerusenie & "'"
                                rowsPrer = memTPrerusenie.Select(strWhere)
                                If rowsPrer.Length = 1 Then
                                    r = rowsPrer(0)
                                    If FrmCreateCisObj(r, sPosPrer, mCisPrerusenie) Then
                                        If sPosPrer.CelodenneAN Then
                                            ' The ID is kept so that DoplnCDPreDen can exclude
                                            ' this entry, and the following day does not count as
                                            ' having its own entry.
                                            sIDPoslednyVstupPriNocnej = sPosVstup.IDVstup
                                            Return sPosPrer
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Reached for any non-full-day latest entry that did not qualify through
                        ' the night-shift path; it tells the look-back to stop without carrying
                        ' anything.
                        sPosPrer = Nothing
                        sNasloNieCD = True
                    Else
                        Return sPosPrer
                    End If
                Else
                    sPosPrer = Nothing
                End If
            End If
        Else
            sPosPrer = Nothing
        End If

        Return sPosPrer

    End Function


    ''' <summary>
    ''' Handles one day for one employee. With no carried absence it only checks whether this day
    ''' starts one. With a carried absence it inserts a continuation entry when the day has no
    ''' entries or corrections and a code rule allows the day. Every shown path returns True; errors
    ''' surface as exceptions.
    ''' </summary>
    Private Function DoplnCDPreDen(ByVal sDatum As Date, ByVal sZam As Zamestnanec, ByRef Prer As Prerusenie, ByRef sZoznam As String, ByRef sIDPoslednyVstupPriNocnej As Integer) As Boolean

        Dim strWhere As String
        Dim rows() As DataRow
        Dim NasloNieCD As Boolean

        ' With nothing carried, the day's own latest entry may start a continuation for the
        ' following days; nothing is inserted on this day.
        If Prer Is Nothing Then
            Prer = VratPosledneCD(sDatum, sZam, NasloNieCD, sIDPoslednyVstupPriNocnej)
        Else
            strWhere = "OsCislo='" & sZam.OsCislo & "' AND VstupDat='" & sDatum & "' AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
            ' Excludes the next-day entry found through a night shift so it does not count as this
            ' day's own entry.
            If sIDPoslednyVstupPriNocnej > 0 Then strWhere = strWhere & " AND IDVstup <> " & sIDPoslednyVstupPriNocnej
            ' With both PlanCDDelPokrCD and PlanCD set to "1", planned L entries do not block the
            ' continuation, and the delete below can then remove them.
            If Nastavenia.PlanCDDelPokrCD = "1" And Nastavenia.PlanCD = "1" Then strWhere = strWhere & " AND KodSposobSnim <>'L'"
            Dim Vstup As Vstup

            rows = memTVstup.Select(strWhere)

            Dim PokrBezsv As Boolean
            Dim PokrBezsvHodinyStrojenePerioda As Boolean

            Dim KodDoba As String
            Dim DobaStroj As Doba
            Dim i As Integer
            Dim PrerusitZamestnanca As Boolean = False
            Dim pomKorekcia As KorekciaOdprOp

            ' Corrections are queried from the database for this employee and day. Any attendance
            ' or absence correction counts like an own entry and stops the carried absence.
            pomKorekcia = New KorekciaOdprOp
            pomKorekcia.init(DBConn, False)

            pomKorekcia.WhereString = "OsCislo='" & sZam.OsCislo & "' AND DatKorekcia = '" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(sDatum) & "'"
            pomKorekcia.LoadData()
            If pomKorekcia.cisDataTable.Rows.Count > 0 Then
                PrerusitZamestnanca = True
            End If
            pomKorekcia = Nothing

            If Not PrerusitZamestnanca Then
                Dim pomKorekciaPrer As KorekciaPrerOp
                pomKorekciaPrer = New KorekciaPrerOp
                pomKorekciaPrer.init(DBConn, False)

                pomKorekciaPrer.WhereString = "OsCislo='" & sZam.OsCislo & "' AND DatKorekciaPrer = '" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(sDatum) & "'"
                pomKorekciaPrer.LoadData()
                If pomKorekciaPrer.cisDataTable.Rows.Count > 0 Then
                    PrerusitZamestnanca = True
                End If
                pomKorekciaPrer = Nothing

            End If

            PokrBezsvHodinyStrojenePerioda = False
            KodDoba = ""
            If rows.Length = 0 And Not PrerusitZamestnanca Then

                ' ZmenyCDDalsiDen holds "from-to" code pairs separated by ";". Pairs apply in
                ' order to the already replaced code, so "A-B;B-C" turns a carried A into C on the
                ' first empty day. A target that is missing, ambiguous or not full-day ends the
                ' continuation.
                If Nastavenia.ZmenyCDDalsiDen <> "" Then
                    Dim arr() = Split(Nastavenia.ZmenyCDDalsiDen, ";")
                    Dim i2 As Integer
                    Dim arr2() As String
                    Dim rowsPrer() As DataRow
                    'Prerusenie
                    For i2 = 0 To arr.Length - 1
                        arr2 = Split(arr(i2), "-")
                        If arr2.Length = 2 Then
                            If Trim(arr2(0)) = Prer.KodPrerus Then
                                rowsPrer = memTPrerusenie.Select("KodPrerus='" & Trim(arr2(1)) & "'")
                                If rowsPrer.Length = 1 Then
                                    If FrmCreateCisObj(rowsPrer(0), Prer, mCisPrerusenie) Then
                                        If Not Prer.CelodenneAN Then
                                            Prer = Nothing
                                        End If
                                    Else
                                        Prer = Nothing
                                    End If
                                Else
                                    Prer = Nothing
                                End If
                            End If
                        End If
                        If Prer Is Nothing Then Exit For
                    Next

                    ' Clearing Prer here ends the continuation for the following days as well,
                    ' because Prer is ByRef.
                    If Prer Is Nothing Then
                        Return True
                    End If
                End If

                ' Three comma-separated code lists decide whether the day gets an entry. They are
                ' checked in order until one allows the day, and codes are compared exactly as
                ' split, so spaces become part of a code.
                PokrBezsv = False

                If Not PokrBezsv Then
                    ' Codes in PrerDoplnCDKazdyDen are continued on every day, including weekends
                    ' and holidays.
                    If Not Nastavenia.PrerDoplnCDKazdyDen = "" Then
                        'PrerDoplnCDKazdyDen PrerDoplnCDPdBezSv  PrerDoplnCDPoPiSv
                        Dim str() = Split(Nastavenia.PrerDoplnCDKazdyDen, ",")
                        For i = 0 To str.Length - 1
                            If Prer.KodPrerus = str(i) Then
                                PokrBezsv = True
                                Exit For
                            End If
                        Next
                    End If
                End If

                If Not PokrBezsv Then
                    ' Codes in PrerDoplnCDPdBezSv are continued only on a non-holiday day whose
                    ' scheduled working time has a positive daily total.
                    If Not Nastavenia.PrerDoplnCDPdBezSv = "" Then
                        'PrerDoplnCDKazdyDen PrerDoplnCDPdBezSv  PrerDoplnCDPoPiSv
                        Dim str() = Split(Nastavenia.PrerDoplnCDPdBezSv, ",")
                        For i = 0 To str.Length - 1
                            If Prer.KodPrerus = str(i) Then
                                PokrBezsv = True
                                Exit For
                            End If
                        Next
                        If PokrBezsv Then
                            PokrBezsv = False

                            Dim rowsSv() As DataRow
                            ' Any holiday row for the date blocks this rule.
                            rowsSv = mCisSv.cisDataTable.Select("DatumSv='" & sDatum & "'")
                            If rowsSv.Length = 0 Then
                                strWhere = "OsCislo='" & sZam.OsCislo & "' AND DatKorekciaDoba ='" & sDatum & "'"

                                Dim rowsKorekciaDoba() As DataRow
                                rowsKorekciaDoba = memTKorekciaDoba.Select(strWhere)
                                ' A time correction for the employee and date takes precedence
                                ' over the calendar; only its first row is used.
                                If rowsKorekciaDoba.Length > 0 Then
                                    PokrBezsvHodinyStrojenePerioda = True
                                    KodDoba = rowsKorekciaDoba(0).Item("KodDoba")
                                Else
                                    ' Otherwise the calendar assignment active on the date is
                                    ' used, which requires exactly one match. Its calendar must
                                    ' define exactly one row for the date.
                                    strWhere = "OsCislo='" & sZam.OsCislo & "' AND DatZamKalOd <='" & sDatum & "'  AND (DatZamKalDo >='" & sDatum & "'  OR DatZamKalDo IS NULL)"
                                    rows = memTZamKal.Select(strWhere)
                                    If rows.Length = 1 Then
                                        strWhere = "KodKal='" & rows(0).Item("KodKal") & "' AND " & "DatVRoku ='" & sDatum & "' "
                                        rows = memTDobyKal.Select(strWhere)
                                        If rows.Length = 1 Then
                                            PokrBezsvHodinyStrojenePerioda = True
                                            KodDoba = rows(0).Item("KodDoba")
                                        End If
                                    End If
                                End If

                                If PokrBezsvHodinyStrojenePerioda Then
                                    'default hodiny stroj
                                    If KodDoba <> "" Then
                                        strWhere = "KodDoba='" & KodDoba & "'"
                                        rows = memTDoby.Select(strWhere)
                                        DobaStroj = New Doba
                                        ' A KodDoba missing from memTDoby leaves rows empty, and
                                        ' rows(0) then throws. The caller's Try turns that into a
                                        ' rollback of the whole run.
                                        If Not FrmCreateCisObj(rows(0), DobaStroj, mCisDoby) Then
                                            PokrBezsv = False
                                        Else
                                            ' A zero daily total, such as a rest day in the
                                            ' calendar, gives no entry, but Prer is still carried
                                            ' to the next day.
                                            Dim p1 As Integer = HMTime.TimeToSek(DobaStroj.DennyFond, False)
                                            If p1 > 0 Then
                                                PokrBezsv = True
                                            Else
                                                PokrBezsv = False
                                            End If
                                        End If
                                        DobaStroj = Nothing
                                    Else
                                        PokrBezsv = False
                                    End If
                                Else
                                    PokrBezsv = False
                                End If
                            Else
                                PokrBezsv = False
                            End If
                        End If
                    End If

                End If

                If Not PokrBezsv Then
                    ' Codes in PrerDoplnCDPoPiSv are continued Monday to Friday regardless of
                    ' holidays. For a code found on Friday, Saturday and Sunday get no entry, Prer
                    ' stays set, and Monday gets one.
                    If Not Nastavenia.PrerDoplnCDPoPiSv = "" Then
                        'PrerDoplnCDKazdyDen PrerDoplnCDPdBezSv  PrerDoplnCDPoPiSv
                        Dim str() = Split(Nastavenia.PrerDoplnCDPoPiSv, ",")
                        For i = 0 To str.Length - 1
                            If Prer.KodPrerus = str(i) Then
                                Select Case sDatum.DayOfWeek
                                    Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                                        PokrBezsv = True
                                        Exit For
                                    Case Else
                                        PokrBezsv = False
                                End Select
                            End If
                        Next
                    End If
                End If

                If (PokrBezsv) Then
                    Dim mStrPomSystem As String
                    Dim NewVstup As Vstup

                    ' With PlanCD "1", planned entries for the employee and day are deleted before
                    ' the continuation entry is inserted.
                    If Nastavenia.PlanCD = "1" Then

                        NewVstup = New Vstup
                        NewVstup.OsCislo = sZam.OsCislo
                        NewVstup.VstupDat = sDatum
                        mStrPomSystem = ""
                        If AutomatickeDoplnenie = True Then
                            mStrPomSystem = ""
                        Else
                            mStrPomSystem = Nastavenia.NastaveniaPrihlasZam.OsCislo
                        End If
                        mCisVstupy.DeletePlanovanePodlaOsCisloDatum(NewVstup, Nastavenia.DelVstDeakt, mStrPomSystem)
                    End If

                    Dim NewVstupID As Integer

                    Vstup = New Vstup
                    Vstup.Snimac = ""
                    Vstup.KartaZam = sZam.CisloKartyZam
                    ' Method "C" marks the inserted entry, and its time is the fixed full-day
                    ' start constant.
                    Vstup.KodSposobSnim = "C"
                    Vstup.OsCislo = sZam.OsCislo

                    Vstup.VstupDat = sDatum
                    Vstup.VstupCas = CKonstLib.cZacCelodenne
                    Vstup.Prerusenie = Prer.KodPrerus
                    If AutomatickeDoplnenie = True Then
                        Vstup.ZmenaVstup = ""
                    Else
                        Vstup.ZmenaVstup = Nastavenia.NastaveniaPrihlasZam.OsCislo
                    End If
                    mCisVstupy.InsertRecord(Vstup, NewVstupID)
                    Vstup = Nothing

                    Dim str As String
                    ' The same line goes to the Log event and to sZoznam, which later becomes the
                    ' log file content.
                    str = GlobalLibX.CeleMenoZam(sZam) & " - " & Format(sDatum, "dd.MM.yyyy") & " - " & Prer.SkratkaPrerus
                    RaiseEvent Log(str)
                    If sZoznam = "" Then
                        sZoznam = str
                    Else
                        sZoznam = sZoznam & vbCrLf & str
                    End If


                End If
            Else
                ' A day with its own entries or a correction re-evaluates from that day. A new
                ' full-day absence replaces the carried one; anything else clears it.
                Prer = VratPosledneCD(sDatum, sZam, NasloNieCD, sIDPoslednyVstupPriNocnej)
            End If
        End If

        Return True

    End Function


    ''' <summary>
    ''' Opens the run's transaction and stores its handle. On failure it sets -1, reports through
    ''' OnMessageException and returns False, which makes the caller return False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = DBConn.TransBegin()

        Catch ex As CDSException
            mTransNumber = -1
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            mTransNumber = -1
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "PokracovanieCD-TB"))
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Exceptions go to OnMessageException; False makes the caller roll back and skip the
    ''' LastAutCD update and OnAfterEnd.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean

        ' Without an open transaction nothing is committed and False is returned.
        If mTransNumber > -1 Then
            Try
                DBConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                RaiseEvent OnMessageException(ex)
                Return False
            Catch ex As Exception
                RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "PokracovanieCD-TC"))
                Return False
            End Try
        End If

        Return False

    End Function

    ''' <summary>
    ''' Rolls back and resets the handle to -1 so that a second call does nothing. Errors are
    ''' swallowed and reported only as False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                DBConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                Return False
            Catch ex As Exception
                Return False
            End Try
        End If
        Return False

    End Function

    ''' <summary>
    ''' Builds a typed object from a row through a late-bound call to CisOp.CreateCisObj. Any
    ''' exception gives False and leaves NewObj as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
        Catch ex As CDSException
            Return False
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Class
