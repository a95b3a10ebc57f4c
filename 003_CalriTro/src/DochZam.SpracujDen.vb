' Evaluates one employee's attendance for one day. It fills the day row drDP, adds to the summary
' row drSD, and pairs the day's entries from memTVstupZam into intervals that it hands to
' SpracujInterval. Before pairing, entry times are adjusted in a fixed order: the carried
' previous-day entry, late-arrival shift, early-departure shift, tolerance, rounding, then unpaid
' time. Each step works on the times the step before it left. Days without a shift, day shifts and
' night shifts pair entries differently, and a night shift also adjusts next-day entries.
' PredchDenNocna, CasPoslednePrerusenie, IDPoslVstup and sPoslednyVstup are read at the start and
' rewritten at the end, so consecutive days must be passed in order with the same variables.
Partial Public Class DochZam

    ''' <summary>
    ''' Every Return here gives False, so the caller gets results only through drDP, drSD and the
    ''' ByRef arguments. SpracNadcas is ByVal, so switching it on for a holiday affects this call
    ''' only. VyhodnotenieNeodSvZP is only ever set to True here and never cleared. sDobaAktDen and
    ''' sKalAktDen expose the resolved shift and calendar. sPocetDniSPruznouDobou counts days whose
    ''' shift type is "R". CasPoslVstup receives the time of the last next-day entry that a night
    ''' shift evaluated.
    ''' </summary>
    Private Function SpracujDen1x(ByVal Datum As Date, ByVal zam As Zamestnanec, ByRef drDP As Data.DataRow, ByRef drSD As Data.DataRow,
                                  ByVal SpracNadcas As Boolean, ByRef PredchDenNocna As Boolean, ByRef CasPoslednePrerusenie As Date, ByRef IDPoslVstup As Integer,
                                  ByRef CasPoslVstup As Date, ByRef sDobaAktDen As Doba, ByRef sKalAktDen As Kalendar, ByRef sPoslednyVstup As Vstup,
                                  ByVal sAutDoplnanieDoch As Boolean, ByRef VyhodnotenieNeodSvZP As Boolean, ByRef sPocetDniSPruznouDobou As Integer) As Boolean
        ' Filled only on the auto-correction path. It holds this day's rows, with the same night
        ' carry-over limit as the main filter, plus every row dated the next day, and is handed to
        ' VratAutKorekciuDoby.
        Dim drDP_KorOdprac As Data.DataRow() 'pole DP datatabulky korekcii odpracovaneho casu
        Dim KalAktDen As Kalendar, sKorDoba As String
        Dim DobaAktDen As Doba
        Dim PovDennyFond As DateTime, PovDobaPodlaPlanu As String
        Dim VstIN As Vstup
        Dim VstOT As Vstup
        Dim PrerIN As New Prerusenie
        Dim PrerOT As New Prerusenie
        Dim VstupyZamRow As Data.DataRow() 'pole DP datatabulky vstupov zamestnanca 
        Dim Vybrat As String
        Dim i As Integer
        Dim CasCelodenne As Date
        Dim UrNocnuDP As Boolean = False
        Dim RetPPredch As Boolean
        Dim NeUkonPodlaFikt As Boolean, PrerZoZoznamu As Boolean
        Dim ZaokruhlovatTrvanieDoby As Boolean
        Dim ExistujeKor As Boolean = False
        Dim ExistujeKorDobaAnonZeroZachovat As Boolean = False
        Dim VstupPrerZPredchDna As Vstup = Nothing
        Dim sIDVstupPrerZPredchDna As Integer
        ' The day after Datum. The night-shift path recomputes it the same way before selecting
        ' next-day entries and before building synthetic next-day intervals.
        Dim DatumZajtra As Date = DateAdd(DateInterval.Day, 1, Datum)

        RetPPredch = False
        '-----------------------------------------------
        sIDVstupPrerZPredchDna = -1
        ' ID of the previous day's carried entry, or -1 when there is none. A positive value later
        ' pulls that row into this day's selection through an OR clause, but only when
        ' PrerZPredchDna is "1".
        If sPoslednyVstup IsNot Nothing Then sIDVstupPrerZPredchDna = sPoslednyVstup.IDVstup
        ' With PrerZPredchDna set, a copy of the carried entry is taken before sPoslednyVstup is
        ' cleared. If CopyVstupPrerZPredchDna leaves the copy Nothing, the ID is reset to -1, so
        ' no previous-day row is selected below.
        If sPoslednyVstup IsNot Nothing AndAlso Nastavenia.PrerZPredchDna = "1" Then
            CopyVstupPrerZPredchDna(VstupPrerZPredchDna, sPoslednyVstup)
            If VstupPrerZPredchDna Is Nothing Then
                sIDVstupPrerZPredchDna = -1
            End If
        End If
        ' Cleared so this call passes an entry to the next day only when a branch below sets it
        ' again. Those branches are the single full-day entry, a day ending on an interruption, or
        ' a day without entries that repeats the carried entry.
        sPoslednyVstup = Nothing
        'pauzy resetovat pre nove spracovanie
        mPovodnyIN = Nothing
        ' mPovodnyIN and mPovodnyOUT keep an arrival and a departure time for the Prichod and
        ' Odchod display. That is the unadjusted time, or the adjusted one when ZobrZaokPrOd is
        ' "1". They must start empty each day because several later steps fill mPovodnyIN only
        ' while it is still Nothing.
        mPovodnyOUT = Nothing
        ' Pause data belongs to the current day only; a pause table that was never created is
        ' skipped rather than created here.
        If mTableTrvaniePrerCezPauzu IsNot Nothing Then mTableTrvaniePrerCezPauzu.Clear()
        If mTablePauzyDen IsNot Nothing Then mTablePauzyDen.Clear()
        '-----------------------------------------------

        Dim Poznamka As String = ""

        ' Day notes come from memTPozn when DB_RozsUzav is set, otherwise from memTAbsen when
        ' AbsenAkoPozn is "1". Each matching row becomes "time - text" and rows are joined by line
        ' breaks, so two rows give two lines in Poznamka. With neither setting the note stays
        ' empty.
        If Nastavenia.DB_RozsUzav Then
            If Me.memTPozn IsNot Nothing Then
                ' OsCislo has its apostrophes doubled so it can sit inside the quoted DataTable
                ' filter expression. Datum is inserted through the default Date-to-string
                ' conversion, as in every other Select call in this method.
                Dim Row() As Data.DataRow = memTPozn.Select("DatumPozn = '" & Datum & "' AND OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'")
                If Row.Length > 0 Then
                    For j As Integer = 0 To Row.Length - 1
                        Dim pozn As String = Row(j)("CasPozn") & " - " & Row(j)("TextPozn")
                        If Poznamka = "" Then
                            Poznamka = pozn
                        Else
                            Poznamka &= ControlChars.NewLine & pozn
                        End If
                    Next
                End If
            End If
        ElseIf Nastavenia.AbsenAkoPozn = "1" Then
            ' Same "time - text" joining as the notes branch above, built from CasAbsen and
            ' PoznamkaAbsen of the day's absence rows.
            Dim Row() As Data.DataRow = memTAbsen.Select("DatumAbsen = '" & Datum & "' AND OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'")
            If Row.Length > 0 Then
                For j As Integer = 0 To Row.Length - 1
                    Dim pozn As String = Row(j)("CasAbsen") & " - " & Row(j)("PoznamkaAbsen")
                    If Poznamka = "" Then
                        Poznamka = pozn
                    Else
                        Poznamka &= ControlChars.NewLine & pozn
                    End If
                Next
            End If
        End If
        ' Written even when empty, so a note left in the row from an earlier evaluation is always
        ' replaced.
        drDP("Poznamka") = Poznamka
        drDP("HospodStred") = ""
        ' Cost-centre text is built only when VyhHZM is "1" and DB_HZM is set; otherwise
        ' HospodStred stays empty. Each ZamHZM record for the employee and day becomes one line:
        ' KodHospodStred, the wage followed by "Eur", and the duration formatted by
        ' HMTime.FormatHHMM, joined by " - ". A non-numeric wage or a DBNull duration leaves that
        ' part empty between the separators.
        If GlobalLibX.Nastavenia.VyhHZM = "1" AndAlso Nastavenia.DB_HZM Then
            Dim ZamHZM As New ZamHZMOp
            ZamHZM.Init(GlobalLibX.DBConnection, False, "", "", False)
            ' This filter goes to the database through ZamHZM, so the date is formatted by
            ' MakeSQLDateFormat rather than being inserted the way the in-memory Select filters do
            ' it.
            ZamHZM.WhereString = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND DatumHZM='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "'"
            ZamHZM.LoadData()
            Dim TextHospodStred As String = ""
            ' Records are joined with line breaks; the separator is added before each record
            ' except the first, so there is no trailing break.
            For Each drc As Data.DataRow In ZamHZM.cisDataTable.Rows
                If TextHospodStred <> "" Then
                    TextHospodStred &= ControlChars.NewLine
                End If
                Dim TextMzda As String = ""
                Dim TextTrvanie As String = ""
                ' Example: a Mzda of 12.5 gives "12.5Eur"; an empty or text value is not numeric
                ' and leaves the wage part empty.
                If IsNumeric(drc("Mzda")) Then TextMzda = drc("Mzda") & "Eur"
                If drc("TrvanieHZM") IsNot DBNull.Value Then
                    TextTrvanie = HMTime.FormatHHMM(drc("TrvanieHZM"))
                End If
                TextHospodStred &= drc("KodHospodStred") & " - " & TextMzda & " - " & TextTrvanie
            Next
            drDP("HospodStred") = TextHospodStred
        End If

        '--------------------------------------------------------------------
        'naplnenie typu dna a kodu dennej doby (pripadne aj korekcie z tabulky korekcii) - zatial naplnane pre zamestnanca
        VratKalendarDobaKuDnu(zam.OsCislo, Datum, KalAktDen, DobaAktDen, sKorDoba, PovDennyFond, PovDobaPodlaPlanu)

        ' VratKalendarDobaKuDnu has filled the calendar, the shift, the correction marker, the
        ' planned fund and the planned shift code. The planned fund is added to FondPodlaKalSum
        ' only when it is above zero seconds, so a 00:00 fund adds nothing. KodPovDoba is written
        ' only when a shift was found.
        If DobaAktDen IsNot Nothing Then
            'falosny fond priradime len za den s pracovnym dňom...
            If HMTime.TimeToSek(PovDennyFond, False) > 0 Then drSD("FondPodlaKalSum") = HMTime.TimeAdd(drSD("FondPodlaKalSum") & "", PovDennyFond)
            'priradime povodnu pracovnu dobu (TPP) ak je v kalendari v poli od 10.04.2015
            drDP("KodPovDoba") = PovDobaPodlaPlanu
        End If

        ' Sviatok values "2" and "3" take this branch. With NeodSvZP "1" and a calendar whose
        ' XNahrSv is "1", overtime processing is switched on for the rest of this call, and
        ' VyhodnotenieNeodSvZP tells the caller.
        If drDP("Sviatok") = "2" Or drDP("Sviatok") = "3" Then
            If Nastavenia.NeodSvZP = "1" Then
                If KalAktDen IsNot Nothing AndAlso KalAktDen.XNahrSv = "1" Then
                    'specialny pripad - dopocitava sa nadcas za NENEPRETRZITA PREVADZKA vo sviatok 
                    SpracNadcas = True
                    VyhodnotenieNeodSvZP = True
                End If
            End If
        Else
            'doplnme sviatky 2 ak sa jedna o nepretržitu prevadzku...
            If Not GlobalLibX.Nastavenia.SpecSv1Datumy = "" AndAlso KalAktDen IsNot Nothing AndAlso KalAktDen.XNepretrzitaPrev = "1" AndAlso JeSpecDatum(Datum, GlobalLibX.Nastavenia.SpecSv1Datumy) Then
                ' Only a day not already "2" or "3" can be promoted here. That needs a non-empty
                ' SpecSv1Datumy, a calendar with XNepretrzitaPrev "1" and a match from
                ' JeSpecDatum.
                drDP("Sviatok") = "2"
            End If
        End If

        ' Published to the caller here and again after the auto-correction block, because VratDobu
        ' or VratAutKorekciuDoby may replace DobaAktDen there.
        sDobaAktDen = DobaAktDen
        sKalAktDen = KalAktDen
        ' Opens the protocol block for this employee and day; every later protocol line of this
        ' call follows this header.
        RaiseEvent OnPridajProtokol(zam.OsCislo, "[" & Format(Datum, "dd.MM.yyyy") & "]")
        If Not KalAktDen Is Nothing Then
            ' With a calendar, KodKal and the shift code are stored. A missing shift leaves
            ' DobaPreDen empty, and the protocol shows an empty code in that case too.
            drDP("KodKal") = KalAktDen.KodKal
            If Not DobaAktDen Is Nothing Then drDP("DobaPreDen") = DobaAktDen.KodDoba Else drDP("DobaPreDen") = ""
            Dim OrigKodDobyAktDen As String
            If Not DobaAktDen Is Nothing Then OrigKodDobyAktDen = DobaAktDen.KodDoba Else OrigKodDobyAktDen = ""
            ' A non-empty correction marker is stored in KorDoba. "1" and any other value only
            ' choose a different protocol text.
            If sKorDoba <> "" Then
                drDP("KorDoba") = sKorDoba
                If sKorDoba = "1" Then
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Kalendár: " & KalAktDen.KodKal & ", Prac. doba upravená korekciou: " & OrigKodDobyAktDen)
                Else
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Kalendár: " & KalAktDen.KodKal & ", Prac. doba priradená z kalendára pre dni bez doby: " & OrigKodDobyAktDen)
                End If

            Else
                RaiseEvent OnPridajProtokol(zam.OsCislo, " Kalendár: " & KalAktDen.KodKal & ", Prac. doba: " & OrigKodDobyAktDen)
            End If
        Else
            drDP("KodKal") = ""
            ' Without a calendar, DobaPreDen gets a translated marker text in brackets instead of
            ' a shift code. Only the corrections below are applied before the function returns.
            drDP("DobaPreDen") = "[" & GlobalLibX.PrelozTextSlovnik("bez kalendára", "") & "]"
            RaiseEvent OnPridajProtokol(zam.OsCislo, " Bez kalendára - spracované za daný deň budú len korekcie odprac. doby a prerušení")
        End If
        '--------------------------------------------------------------------
        'zistit ci v tabulke korekcii existuju korekcie...

        ' KOREKCIA PRACOVNEJ DOBY ----------------------------------------
        Dim RowKorOdpr() As Data.DataRow = memTKorekciaOdpr.Select("DatKorekcia='" & Datum & "' AND OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'")
        ' Exactly one work-time correction row marks the day "K". It is recorded through
        ' VyplnTabKorekcii, and its value is stored with an asterisk prefix in the drDP column
        ' named after the departure code. No rows change nothing.
        If RowKorOdpr.Length = 1 Then 'ak je viac korekcii v tabulke KorekciaOdpr.dbf tak sa nevykona - chyba
            drDP("KorekciaDenPrehl") = "K"
            ' The corrected time, the change marker and the name from the correction row are
            ' passed on so the correction appears in the corrections table with type odprac.
            VyplnTabKorekcii(Datum, zam, eTypKor.odprac, "", "", CDate(RowKorOdpr(0)("OdprKorekcia")), RowKorOdpr(0)("ZmenaKorekcia"), RowKorOdpr(0)("PriezviskoMenoEvid"), "")
            ExistujeKor = True
            If RowKorOdpr(0)("OdprKorekcia") & "" <> "" Then
                drDP(mPrerOdchod.KodPrerus) = "*" & RowKorOdpr(0)("OdprKorekcia")
                RaiseEvent OnPridajProtokol(zam.OsCislo, " Korekcia odprac. doby zamestnanca: " & HMTime.FormatHHMM(RowKorOdpr(0)("OdprKorekcia")))
                ' Only a correction above zero seconds sets ExistujeKorDobaAnonZeroZachovat. That
                ' flag later lets VratAutKorekciuDoby assign a shift on a day that has no shift
                ' and no entries, provided AutPriradPreCD is "1".
                If HMTime.StringToSek(RowKorOdpr(0)("OdprKorekcia") & "") > 0 Then 'falosny fond priradime len za den s pracovnym dňom aj ak sa jedna o korekciu 1 (tato sa neda zmenit z dochádzky)...
                    ExistujeKorDobaAnonZeroZachovat = True
                End If
            End If
        ElseIf RowKorOdpr.Length > 1 Then
            ' Several work-time corrections for one day are only counted in the protocol; none of
            ' them is applied and ExistujeKor stays as it was.
            RaiseEvent OnPridajProtokol(zam.OsCislo, " Počet korekcií odprac. doby zamestnanca '" & zam.OsCislo & "' za deň " & Datum & ": " & RowKorOdpr.Length)
        End If
        ' KOREKCIA PRERUSENI -----------------------------------------
        RowKorOdpr = memTKorekciaPrer.Select("DatKorekciaPrer='" & Datum & "' AND OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'")
        ' Every interruption correction for the day writes HMTime.KonvKorekcie of its duration
        ' into the drDP column named by its KodPrerus. With two rows for the same code, the later
        ' row's value stays. Any row marks the day "K" and sets ExistujeKor, which suppresses
        ' error 13, blocks the zero-fund auto-correction and stops the carried entry being
        ' repeated.
        If RowKorOdpr.Length > 0 Then
            drDP("KorekciaDenPrehl") = "K"
            ExistujeKor = True
            For i = 0 To RowKorOdpr.Length - 1
                drDP.Item(RowKorOdpr(i)("KodPrerus")) = HMTime.KonvKorekcie(CDate(RowKorOdpr(i)("TrvaniePrer")))

                ' The protocol line uses the interruption's short name from VratSkratkuPrerusenia
                ' rather than its raw code.
                RaiseEvent OnPridajProtokol(zam.OsCislo, " Korekcia prerušenia '" & VratSkratkuPrerusenia(RowKorOdpr(i)("KodPrerus"), False) & "' - " & HMTime.FormatHHMM(CStr(RowKorOdpr(i)("TrvaniePrer"))))

                VyplnTabKorekcii(Datum, zam, eTypKor.prerus, VratSkratkuPrerusenia(RowKorOdpr(i)("KodPrerus"), False), RowKorOdpr(i)("KodPrerus"), CDate(RowKorOdpr(i)("TrvaniePrer")), RowKorOdpr(i)("ZmenaKorekciaPrer"), RowKorOdpr(i)("PriezviskoMenoEvid"), "")
                ' A zero-length correction still marks the day and counts as a correction. It does
                ' not enable the shift auto-assignment for a day without a shift.
                If HMTime.TimeToSek(CDate(RowKorOdpr(i)("TrvaniePrer")), False) > 0 Then 'falosny fond priradime len za den s pracovnym dňom aj ak sa jedna o korekciu 1 (tato sa neda zmenit z dochádzky)...
                    ExistujeKorDobaAnonZeroZachovat = True
                End If
            Next
        End If

        'KALENDAR JE NULL, KED ZAMESTNANEC NEMA PRIRADENY ZIADEN KALENDAR
        If KalAktDen Is Nothing Then
            ' No calendar: the night carry-over is reset so the next day selects all of its
            ' entries. Processing stops after the corrections, and this day's entries are not
            ' evaluated.
            PredchDenNocna = False
            CasPoslednePrerusenie = Nothing
            IDPoslVstup = -1
            Return False
        End If
        '--------------------------------------------------------------------
        'spracovanie prerušení za zamestnanca a deň datum

        'uprava pre rozlisenie posledneho prerusenia predchadzajuceho dna
        Vybrat = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND VstupDat='" & Datum & "'"
        ' When the previous day was a night shift, its evaluation already consumed this day's
        ' entries up to CasPoslednePrerusenie, so only later ones are taken. VstupCas holds a time
        ' on a fixed base date, hence the date prefix in the filter.
        If PredchDenNocna Then
            RaiseEvent OnPridajProtokol(zam.OsCislo, " Nočná doba predchádzajúci deň - spracovanie prerušení od: " & CasPoslednePrerusenie)
            ' With IDPoslVstup -1 the test is >=. Otherwise an entry at exactly that time is taken
            ' only if its ID is higher. Example: time 06:00 with IDPoslVstup 500 keeps ID 501 at
            ' 06:00 and anything after 06:00, but drops ID 498 at 06:00.
            If IDPoslVstup = -1 Then
                Vybrat &= " AND VstupCas>='30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'"
            Else
                'ak sa spracovalo uz prerusenie v case rovnajucom CasPoslednePrerusenie, tak druhe prerusenie s konakovym casom sa neberie na spracovanie !!!
                Vybrat &= " AND ((VstupCas = '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "' AND IDVstup > " & IDPoslVstup & " ) OR (VstupCas > '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'))"
            End If
        ElseIf Nastavenia.PrerZPredchDna = "1" AndAlso sIDVstupPrerZPredchDna > 0 Then
            ' The clause is appended without parentheses. Because AND binds tighter than OR, the
            ' carried previous-day row is selected whatever its date.
            Vybrat &= " OR IDVstup = " & sIDVstupPrerZPredchDna
        End If

        ' Sorting by date, time and ID puts the carried previous-day row first, which the check
        ' below relies on. The returned rows are the table's own rows, so every time change below
        ' writes into memTVstupZam.
        VstupyZamRow = memTVstupZam.Select(Vybrat, "VstupDat ASC, VstupCas ASC, IDVstup ASC")

        'posun casu posledneho prerusenia na zaciatok pracovnej doby pre posledne prerusenie predchadzajuceho dna
        'plati pre prerusenia IN aj OT 
        If Nastavenia.PrerZPredchDna = "1" AndAlso VstupyZamRow.Length > 0 AndAlso sIDVstupPrerZPredchDna > 0 AndAlso VstupyZamRow(0)("IDVstup") = sIDVstupPrerZPredchDna Then
            Dim PrerZPredchDnaNeplatne As Boolean = False
            If Not DobaAktDen Is Nothing AndAlso HMTime.IsTimeValue(DobaAktDen.CasFiktOd) Then
                If VstupyZamRow.Length > 1 Then
                    If HMTime.TimeToSek(DobaAktDen.CasFiktOd, False) >= HMTime.TimeToSek(CDate(VstupyZamRow(1)("VstupCas")), False) Then
                        PrerZPredchDnaNeplatne = True
                    ElseIf VstupyZamRow(1)("Prerusenie") <> mPrerPrichod.KodPrerus Then
                        PrerZPredchDnaNeplatne = True
                    Else
                        ' The arrival that follows the carried interruption becomes the original
                        ' arrival shown in Prichod; later steps see mPovodnyIN as already set.
                        mPovodnyIN = CDate(VstupyZamRow(1)("VstupCas"))
                    End If
                Else
                    PrerZPredchDnaNeplatne = True
                End If
            Else
                PrerZPredchDnaNeplatne = True
            End If

            If PrerZPredchDnaNeplatne Then
                ' An invalid carried row is left out by replacing the working list with
                ' CopyArray(VstupyZamRow, 1). The row itself in memTVstupZam is not changed.
                VstupyZamRow = CopyArray(VstupyZamRow, 1)
            Else
                ' The carried row is moved onto Datum at CasFiktOd, so the evaluation treats it as
                ' this day's first entry.
                VstupyZamRow(0)("VstupDat") = Datum
                VstupyZamRow(0)("VstupCas") = DobaAktDen.CasFiktOd
                ' Marking the row "A" keeps it from setting the ManualEvidPrer flag further down,
                ' because that check only reacts to other values.
                VstupyZamRow(0)("KodSposobSnim") = "A"
                'uziti PIN za ktory sa prerusenie zapocitalo do HM 
                drDP("GrVyhodnotPri") = "4"
            End If

        End If

        'pocet vstupov je 0
        If VstupyZamRow.Length = 0 AndAlso Not DobaAktDen Is Nothing AndAlso HMTime.TimeToSek(DobaAktDen.DennyFond, False) <> 0 Then
            'sem sa dostane ak dany zamestnanec, ktory nema ziadnu korekciu pritomnosti vo vybranom dni, nema ani ziadne zaznamenane prerusenie.
            If Nastavenia.DenBezPrerChyba = "1" AndAlso CDate(drDP("Datum")) < Date.Today AndAlso Not ExistujeKor AndAlso Not sAutDoplnanieDoch Then
                'ak existuje aj korekcia, tak sa za chybu nepovazuje
                drDP("Chyba") = "13"
            End If

            ' For today only: with shift types "P", "R" and "K", once the clock passes CasPritOd,
            ' GrVyhodnotPri becomes "7", unless a carried entry already set "4". Example:
            ' CasPritOd 07:00 and now 08:15 give "7"; at 06:50 nothing changes. Types "V" and "N"
            ' are never marked.
            If CDate(drDP("Datum")) = Date.Today Then
                'Ak je den dnesny tak nastavit GrVyhodnotPri na 7
                Select Case DobaAktDen.TypDoba
                    Case "P", "R", "K"
                        Dim Ok As Boolean = True
                        Dim CasOdUraz As Date
                        ' "R" and "K" need a CasPritOd. When it is the default Date value, Ok
                        ' stays False and nothing is set. "P" uses CasPritOd as it stands.
                        If DobaAktDen.TypDoba = "R" Or DobaAktDen.TypDoba = "K" Then
                            If DobaAktDen.CasPritOd = Nothing Then
                                'Ak je typ doby "Pruzna" alebo "Klzava" a zaroven nema zadany PIN, je to chybna konfiguracia 
                                Ok = False
                            Else
                                CasOdUraz = DobaAktDen.CasPritOd
                            End If
                        ElseIf DobaAktDen.TypDoba = "P" Then
                            CasOdUraz = DobaAktDen.CasPritOd
                        End If

                        If Ok AndAlso drDP("GrVyhodnotPri") & "" <> "4" AndAlso HMTime.TimeToSek(Date.Now, False) > HMTime.TimeToSek(CasOdUraz, False) Then
                            drDP("GrVyhodnotPri") = "7"
                        End If
                    Case "V", "N"
                        'nema sa vyhodnotit
                End Select
            End If
        End If
        If VstupyZamRow.Length > 0 Then
            ' PriznakDen "A" marks any day with at least one selected entry; further down, any
            ' KorDoba value sets it too.
            drDP("PriznakDen") = "A"
        End If
        '---------------------------------------------------------------------
        'Autokorekcia pre generovanie
        If drDP("kordoba") & "" <> "1" Then
            ' The whole auto-correction block is skipped when KorDoba is "1". With PrioritaKalAN
            ' False, VratAutKorekciuDoby may pick a shift from the entries. With it True, only the
            ' calendar's XDefDoba fills a missing shift.
            If Not KalAktDen.PrioritaKalAN Then 'TRUE - s automatickymi korekciami sa ráta podľa zadanej doby v kalendári 
                Dim UpozornBezKoreckie As Boolean = True

                ' AutPriradNieFond0 "1" suppresses auto-correction for a shift whose daily fund is
                ' zero seconds.
                If Nastavenia.AutPriradNieFond0 = "1" AndAlso Not DobaAktDen Is Nothing AndAlso HMTime.TimeToSek(DobaAktDen.DennyFond, False) = 0 Then
                    UpozornBezKoreckie = False
                End If
                'ak existuje neodp.svatok v zp, a zamestnanec nemal vstupy, tak neplati auto korekcia
                If KalAktDen.XNahrSv = "1" AndAlso drDP("Sviatok") = "2" AndAlso VstupyZamRow.Length = 0 Then
                    ' Also suppressed: a calendar with XNahrSv "1" on a Sviatok "2" day that has
                    ' no entries.
                    UpozornBezKoreckie = False
                End If

                If UpozornBezKoreckie Then
                    ' The filter repeats the main selection for Datum, including the night
                    ' carry-over limit. Example: Datum rows after 06:00 plus every next-day row of
                    ' the same OsCislo.
                    Vybrat = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'"

                    Dim SpecWhere As String = "VstupDat='" & Datum & "'"
                    If PredchDenNocna Then
                        If IDPoslVstup = -1 Then
                            SpecWhere &= " AND VstupCas>='30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'"
                        Else
                            'ak sa spracovalo uz prerusenie v case rovnajucom CasPoslednePrerusenie, tak druhe prerusenie s konakovym casom sa neberie na spracovanie pre casovy filter !!!
                            SpecWhere &= " AND ((VstupCas = '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "' AND IDVstup > " & IDPoslVstup & " ) OR (VstupCas > '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'))"
                        End If
                    End If

                    ' The Datum part is wrapped before OR-ing in the next day, and the combination
                    ' is wrapped again, so the OsCislo condition applies to both halves.
                    SpecWhere = "(" & SpecWhere & ")"
                    SpecWhere &= " OR (VstupDat='" & DateAdd(DateInterval.Day, 1, Datum) & "')"
                    SpecWhere = "(" & SpecWhere & ")"
                    SpecWhere = Vybrat & " AND " & SpecWhere

                    ' No sort expression is given, so these rows come in table order, unlike
                    ' VstupyZamRow.
                    drDP_KorOdprac = memTVstupZam.Select(SpecWhere)
                    If drDP_KorOdprac IsNot Nothing Then
                        If VstupyZamRow.Length > 0 Then
                            'pokial existuju vstupy priradujem autokorekciu pracovnej doby
                            Select Case Nastavenia.AutPriradDob
                                Case "0"
                                    VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, False, False)
                                Case "1"
                                    If Not VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, False, False) Then VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eOut, False, False)
                                Case "2"
                                    If Not VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eOut, False, False) Then VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, False, False)
                                Case "9"
                                    VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eAlg, False, False)
                                Case "3"
                                    VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eInPred, False, False)
                            End Select
                        Else
                            ' Without entries, AutPriradNulFond "1" lets a past day with no
                            ' corrections get an auto-correction with the eighth argument True.
                            ' Days with corrections take the separate path below.
                            If Nastavenia.AutPriradNulFond = "1" Then
                                If Not ExistujeKor Then 'Pokial existuju korekcie pritomnosti, tak sa uz neriesi
                                    Dim AnonZero As Boolean
                                    ' With AutPriradNulFondNSv "1", a Sviatok "2" or "3" day that
                                    ' already has a shift code is excluded. Without that setting
                                    ' every such day qualifies.
                                    If Nastavenia.AutPriradNulFondNSv = "1" Then
                                        If (drDP("DobaPreDen") & "" <> "" AndAlso (drDP("Sviatok") = "2" Or drDP("Sviatok") = "3")) Then
                                            'ak sa jedna o NSv alebo sviatok a den obsahuje neprazdny kod pracovnej doby, nema sa generovat 0
                                            AnonZero = False
                                        Else
                                            AnonZero = True
                                        End If
                                    Else
                                        AnonZero = True
                                    End If
                                    ' Only days before today are filled. Afterwards a Chyba "13"
                                    ' set earlier for the missing entries is reset to "0".
                                    If AnonZero AndAlso CDate(drDP("Datum")) < Date.Today Then
                                        VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, True, False)
                                        If drDP("Chyba") = "13" Then drDP("Chyba") = "0"
                                    End If
                                Else
                                    If DobaAktDen Is Nothing Then
                                        'Autokorekcia doby...
                                        If ExistujeKorDobaAnonZeroZachovat AndAlso GlobalLibX.Nastavenia.AutPriradPreCD = "1" Then
                                            ' With corrections present, the only case handled is a
                                            ' day without a shift. A positive correction and
                                            ' AutPriradPreCD "1" call eIn with the last argument
                                            ' True.
                                            VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, False, True)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Calendar-priority path: a day with entries but no shift code gets the calendar's
                ' XDefDoba when VratDobu finds it.
                If VstupyZamRow.Length > 0 AndAlso drDP("DobaPreDen") = "" AndAlso KalAktDen.XDefDoba <> "" Then
                    If VratDobu(KalAktDen.XDefDoba, DobaAktDen) = True Then
                        'hodnota doby bola korekciou ziskana z kalendara
                        drDP("KorDoba") = "4"
                        drDP("DobaPreDen") = DobaAktDen.KodDoba
                        ' Only XDenBezDoby "2" changes the loaded shift, setting its fund to
                        ' CKonstLib.cCasPolnocDate. "1" and other values keep the fund VratDobu
                        ' loaded.
                        Select Case KalAktDen.XDenBezDoby
                            Case "2" 'specialne - v pripade, že boli zaevidované prichody nastavi prac. doba na DennyFond = 0
                                DobaAktDen.DennyFond = CKonstLib.cCasPolnocDate
                            Case "1"
                            Case Else
                        End Select
                    End If
                End If
            End If
        End If
        If drDP("KorDoba") & "" <> "" Then
            drDP("PriznakDen") = "A"
        End If
        '-------------------------------------------------------------------------------------------------------
        sDobaAktDen = DobaAktDen
        ' With PoslInOt "1" on a day shift with at least two entries, a last entry with the
        ' literal code "IN" is rewritten to "OT". Example: IN 07:00, OT 12:00, IN 12:30 becomes
        ' IN, OT, OT, ending at 12:30. The change is written into the memTVstupZam row.
        If GlobalLibX.Nastavenia.PoslInOt = "1" AndAlso Not DobaAktDen Is Nothing AndAlso Not DobaAktDen.NocnaAN AndAlso
            VstupyZamRow.Length > 1 AndAlso
            VstupyZamRow(VstupyZamRow.Length - 1)("prerusenie") = "IN" Then
            VstupyZamRow(VstupyZamRow.Length - 1)("prerusenie") = "OT"
        End If

        'prerusenia ktoré sú rovnaké za sebou sa nevyhodnotia
        If GlobalLibX.Nastavenia.PrerusNevyhodnotit <> "" Then
            ' UpravaNevyhodnotit returns the list used from here on. It runs only when
            ' PrerusNevyhodnotit names a code.
            VstupyZamRow = UpravaNevyhodnotit(VstupyZamRow)
        End If
        ' CasCelodenne is the end time the night-shift next-day loop uses to decide whether a
        ' full-day interruption with DalsiDen "1" closes the night. It is CasPritDo for "P" and
        ' CasMoznyDo for "R" and "K". For "V" it is CasMoznyDo only when that holds a time. "N",
        ' or no shift, leaves it at the default Date value.
        CasCelodenne = Nothing
        If Not sDobaAktDen Is Nothing Then
            Select Case sDobaAktDen.TypDoba
                Case "P"
                    CasCelodenne = sDobaAktDen.CasPritDo
                Case "R"
                    CasCelodenne = sDobaAktDen.CasMoznyDo
                Case "K"
                    CasCelodenne = sDobaAktDen.CasMoznyDo
                Case "V"
                    If HMTime.IsTimeValue(sDobaAktDen.CasMoznyDo) Then
                        'definovana dlzka
                        CasCelodenne = sDobaAktDen.CasMoznyDo
                    End If
                Case "N"
            End Select
        End If
        ' Counts days with shift type "R" for the caller; the count grows across calls because the
        ' argument is ByRef.
        If Not DobaAktDen Is Nothing AndAlso DobaAktDen.TypDoba = "R" Then
            sPocetDniSPruznouDobou += 1
        End If

        ' Dummy only receives the overlap outputs of VratPrienikCasov that are not used. OdpDlzka
        ' sums the pause seconds subtracted below and starts at zero on each call.
        Dim Dummy As Date
        Dim OdpDlzka As Integer
        If Not sDobaAktDen Is Nothing Then
            If HMTime.TimeToSek(sDobaAktDen.PauzaDlzka, False) > 0 AndAlso sDobaAktDen.PauzaPrerus <> "" _
                AndAlso mTablePrerusenia.Select("KodPrerus='" & Replace(sDobaAktDen.PauzaPrerus, "'", "''") & "'").Length = 0 Then
                ' A mandatory pause whose interruption code is missing from mTablePrerusenia is
                ' removed from the shift object after this warning. Later steps then see no pause
                ' length and no pause code.
                RaiseEvent OnPridajProtokol(zam.OsCislo, " UPOZORNENIE - prerušenie pre povinnú prestávku '" & sDobaAktDen.PauzaPrerus & "' sa nenachádza v číselníku Prerušenia a prípalatky.")
                sDobaAktDen.PauzaDlzka = Nothing
                sDobaAktDen.PauzaPrerus = ""
            End If

            ' With CDJadroPruz set, X_PruznaJadroBezPauzy is cleared on the shift. For type "R" it
            ' is then set to the CasPritOd–CasPritDo length, measured across midnight for a night
            ' shift.
            If Nastavenia.CDJadroPruz <> "" Then
                sDobaAktDen.X_PruznaJadroBezPauzy = ""
                If sDobaAktDen.TypDoba = "R" Then
                    Dim PerKbezPauzy As String
                    If sDobaAktDen.NocnaAN = False Then
                        PerKbezPauzy = HMTime.VypocetIntervalu(sDobaAktDen.CasPritOd, sDobaAktDen.CasPritDo, "")
                    Else
                        PerKbezPauzy = HMTime.VypocetIntervaluCezPolnoc(sDobaAktDen.CasPritOd, sDobaAktDen.CasPritDo, "")
                    End If
                    'odpocitavanie pauz
                    If Nastavenia.CDJadroPruzOdpPres = "1" AndAlso HMTime.StringToSek(PerKbezPauzy) > 0 Then
                        ' With CDJadroPruzOdpPres "1", the full PauzaDlzka of each of the shift's
                        ' pauses is subtracted whenever VratPrienikCasov reports a positive
                        ' overlap with the core interval. Example: a core of 08:00–14:00 with a
                        ' 30-minute pause at 11:30–12:00 gives 05:30 in the SekToString format.
                        Dim PauzyDob() As Data.DataRow = TablePauzyDobAll.Select("KodDoba='" & Replace(sDobaAktDen.KodDoba, "'", "''") & "'")
                        If PauzyDob.Length > 0 Then
                            Dim CasOD1 As Date = sDobaAktDen.CasPritOd
                            Dim CasDO1 As Date = sDobaAktDen.CasPritDo
                            Dim CasOD, CasDo, DlzkaC As Date
                            For j As Integer = 0 To PauzyDob.Length - 1
                                CasOD = CDate(PauzyDob(j)("PauzaOd"))
                                CasDo = CDate(PauzyDob(j)("PauzaDo"))
                                DlzkaC = CDate(PauzyDob(j)("PauzaDlzka"))
                                If HMTime.VratPrienikCasov(CasOD1, CasDO1, CasOD, CasDo, Dummy, Dummy, Dummy, Dummy) > 0 Then
                                    OdpDlzka = HMTime.TimeToSek(DlzkaC, False) + OdpDlzka
                                End If
                            Next
                            If OdpDlzka > 0 Then
                                ' The subtraction is skipped when no overlapping pause was found,
                                ' so the interval string from VypocetIntervalu is kept as
                                ' returned.
                                PerKbezPauzy = HMTime.SekToString(HMTime.StringToSek(PerKbezPauzy) - OdpDlzka)
                            End If
                        End If
                    End If
                    sDobaAktDen.X_PruznaJadroBezPauzy = PerKbezPauzy
                End If
            End If
        End If

        ' DennaDo2Dna or DennaDo2DnaC, on a day other than today with a day shift, can turn the
        ' shift into a night shift. The rows of Datum (with the carry-over limit) and of the next
        ' day are loaded in order, and the last Datum row before the first next-day row decides.
        If (Nastavenia.DennaDo2Dna = "1" Or Nastavenia.DennaDo2DnaC = "1") And
            Datum <> Date.Today AndAlso Not sDobaAktDen Is Nothing AndAlso sDobaAktDen.NocnaAN = False Then
            'zistovanie, či nie je zadefinovaný typ dennej dochádzky pre nasledujúce dni. Ak áno, tak sa pracovná doba vyhodnotí ako nočná. 
            '------------------------------------------------------------------------
            'naplnenie podmienok spracovania...
            Vybrat = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "'"

            Dim SpecWhere As String = "VstupDat='" & Datum & "'"
            If PredchDenNocna Then
                If IDPoslVstup = -1 Then
                    ' Here the carry-over test is a strict > when IDPoslVstup is -1, so an entry
                    ' exactly at CasPoslednePrerusenie is not counted; the main selection uses >=.
                    SpecWhere &= " AND VstupCas>'30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'"
                Else
                    'ak sa spracovalo uz prerusenie v case rovnajucom CasPoslednePrerusenie, tak druhe prerusenie s konakovym casom sa neberie na spracovanie pre casovy filter !!!
                    SpecWhere &= " AND ((VstupCas = '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "' AND IDVstup > " & IDPoslVstup & " ) OR (VstupCas > '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'))"
                End If

            End If

            SpecWhere = "(" & SpecWhere & ")"
            SpecWhere &= " OR (VstupDat='" & DateAdd(DateInterval.Day, 1, Datum) & "')"
            SpecWhere = "(" & SpecWhere & ")"

            SpecWhere = Vybrat & " AND " & SpecWhere
            '------------------------------------------------------------------------
            Dim VstupyZamRowD2D As Data.DataRow() = memTVstupZam.Select(SpecWhere, "VstupDat ASC, VstupCas ASC, IDVstup ASC")
            ' Night is chosen when the last Datum row is the arrival code or is listed in
            ' DennaDo2DnaZozPrer, and no later check rejects it. Example: an arrival at 22:00 and
            ' a departure at 06:00 the next day become a night shift.
            Dim PrerNocDes As Boolean = False
            If VstupyZamRowD2D.Length > 1 Then
                Dim VstupZam As New Vstup
                Dim VstupZam2 As New Vstup
                Dim ExistujeSPMaj As Integer = -1
                Dim VstupSpad As Boolean = False
                'zistit ci existuje prerusenie nasledujuceho dna
                For j As Integer = 0 To VstupyZamRowD2D.Length - 1
                    FrmCreateCisObj(VstupyZamRowD2D(j), VstupZam, mCisVstupy)
                    ' ExistujeSPMaj becomes the index of the first row dated after Datum and
                    ' VstupZam2 the row read just before it. -1 means there is no next-day row,
                    ' and the shift then stays a day shift.
                    If VstupZam.VstupDat > Datum Then
                        ExistujeSPMaj = j
                        Exit For
                    Else
                        VstupZam2 = VstupZam
                    End If
                Next
                If ExistujeSPMaj > -1 AndAlso Not VstupZam2.Prerusenie Is Nothing Then
                    If VstupZam2.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                        VstupSpad = True
                    Else
                        'vyhodnotenie prerušenia podľa zoznamu prerušenia
                        If GlobalLibX.Nastavenia.DennaDo2DnaZozPrer <> "" Then
                            ' The list is comma separated and compared without case, so "d" in the
                            ' list matches a code "D".
                            Dim TablePr() As String = Split(GlobalLibX.Nastavenia.DennaDo2DnaZozPrer, ",")
                            For Each strp As String In TablePr
                                If VstupZam2.Prerusenie.ToUpper = strp.ToUpper Then
                                    VstupSpad = True
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                'overenie ci sa vstup neviaze na cas posledneho vstupu
                If VstupSpad AndAlso GlobalLibX.Nastavenia.DennaDo2DnaPoslCPar = "1" AndAlso GlobalLibX.Nastavenia.DennaDo2DnaPoslCas <> "" AndAlso
                    HMTime.TimeToSek(VstupZam2.VstupCas, False) < HMTime.StringToSek(GlobalLibX.Nastavenia.DennaDo2DnaPoslCas) Then
                    ' With DennaDo2DnaPoslCPar "1", a last Datum row earlier than
                    ' DennaDo2DnaPoslCas rejects the night. Example: with 18:00 set, an arrival at
                    ' 10:00 keeps the day shift.
                    VstupSpad = False
                End If

                'overenie ci sa stredne prerusenie rovna predchadzajucemu....
                If VstupSpad AndAlso GlobalLibX.Nastavenia.DennaDo2DnaNieRovnPr = "1" Then
                    ' With DennaDo2DnaNieRovnPr "1", a first next-day code equal to the last Datum
                    ' code rejects the night.
                    FrmCreateCisObj(VstupyZamRowD2D(ExistujeSPMaj), VstupZam, mCisVstupy)
                    If VstupZam2.Prerusenie.ToUpper = VstupZam.Prerusenie.ToUpper Then
                        VstupSpad = False
                    End If
                End If
                If VstupSpad Then
                    ' DennaDo2DnaInePrer "1" accepts any first next-day code. Otherwise that code
                    ' must be the departure code or one JePrerusOdchod accepts.
                    If GlobalLibX.Nastavenia.DennaDo2DnaInePrer = "1" Then
                        PrerNocDes = True
                    Else
                        FrmCreateCisObj(VstupyZamRowD2D(ExistujeSPMaj), VstupZam, mCisVstupy)
                        Dim PrerD2D As New Prerusenie
                        VratPrerusenie(VstupZam.Prerusenie, PrerD2D)

                        If VstupZam.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Or JePrerusOdchod(PrerD2D) Then
                            PrerNocDes = True
                        End If
                    End If

                End If

            End If

            If PrerNocDes Then
                ' The night flag is set on the shift object itself. UrNocnuDP records that it was
                ' set here; the next-day loop and the departure grading read it.
                sDobaAktDen.NocnaAN = True
                RaiseEvent OnPridajProtokol(zam.OsCislo, " Vyhodnotenie pracovnej doby ako nočnej")
                UrNocnuDP = True

            End If
        End If

        If NaPozadi Then
            For Each drow As Data.DataRow In VstupyZamRow
                ' For background runs the entry rows are copied into TablePreruseniaZam with the
                ' employee's full name. ImportRow copies the values as they stand now, before
                ' UpravaLenInOt and the time adjustments below.
                TablePreruseniaZam.ImportRow(drow)
                TablePreruseniaZam.Rows(TablePreruseniaZam.Rows.Count - 1)("MENOZAM") = GlobalLibX.CeleMenoZam(zam)
            Next
        End If

        If Nastavenia.VyhLenInOt = "1" Then
            ' UpravaLenInOt replaces the working list when VyhLenInOt is "1"; every step below
            ' sees only what it returns.
            VstupyZamRow = UpravaLenInOt(VstupyZamRow, sDobaAktDen, False)
        End If

        Dim ZoznPrer As String
        ' ZoznamPrerus lists every remaining entry as its code and formatted time, comma
        ' separated, for example "IN 07:00, OT 15:30".
        If GlobalLibX.Nastavenia.NastaveniaTLZ1.T1ZoznPrerus = "1" Then
            For Each drow As Data.DataRow In VstupyZamRow
                If ZoznPrer <> "" Then ZoznPrer &= ", "
                ZoznPrer = ZoznPrer & drow("Prerusenie") & " " & HMTime.FormatHHMM(drow("VstupCas"))
            Next

            drDP("ZoznamPrerus") = ZoznPrer
        End If
        ' With more than two entries the count is appended to KorekciaDenPrehl. Example: "K"
        ' becomes "K4" for four entries, or just "4" when the day had no correction.
        If Nastavenia.ZobrazPocPrerVKor = "1" AndAlso VstupyZamRow.Length > 2 Then drDP("KorekciaDenPrehl") &= VstupyZamRow.Length
        'z nocnej doby sa vyhodnocuje len posledny den noci
        If Not sDobaAktDen Is Nothing AndAlso sDobaAktDen.NocnaAN = True Then
            ' A night shift on a Sunday with a positive fund has its Sviatok reset to "0" unless
            ' VyhDenNENocna is "1". NocnaDoba "1" marks the row either way.
            If Nastavenia.VyhDenNENocna <> "1" AndAlso HMTime.TimeToSek(sDobaAktDen.DennyFond, False) > 0 AndAlso Datum.DayOfWeek = DayOfWeek.Sunday Then
                'vyhodnotenie nedele z nocnej dochadzky
                drDP("Sviatok") = "0"
            End If
            drDP("NocnaDoba") = "1"

        End If
        ' The fund is set after night detection, so a day turned into a night shift above is
        ' funded as one. The day-without-shift path may set it again after auto-correction.
        NastavFondZaDen(Datum, KalAktDen, DobaAktDen, drDP, drSD, zam)

        ' IndexPrerudToIn is the index just before the first entry the late-arrival shift did not
        ' move; the early-departure scans stop there. PrerSpracUkonOdch is set for a night shift
        ' whose last entry is not a departure, so the next-day departure gets the early-departure
        ' shift instead.
        Dim IndexPrerudToIn As Integer = 0
        Dim PrerSpracUkonOdch As Boolean = False
        Dim novyCas As Date

        'POSUN CASU PRERUSENIA NA ZACIATOK FIKTIVNEHO TRVANIA DOBY (neskory prichod)
        If KalAktDen IsNot Nothing AndAlso KalAktDen.XIntPredPosun > 0 _
            AndAlso Not DobaAktDen Is Nothing _
            AndAlso (DobaAktDen.TypDoba = "P" Or DobaAktDen.TypDoba = "R") AndAlso VstupyZamRow.Length > 0 Then

            ' The late-arrival shift needs XIntPredPosun, a "P" or "R" shift and a first entry
            ' with the arrival code. The window around CasPritOd depends on XIntPred and
            ' XIntPredPosunOdZacDoby, and all bounds are exclusive.
            Dim PrerPrichod As New Vstup
            FrmCreateCisObj(VstupyZamRow(0), PrerPrichod, mCisVstupy)
            If PrerPrichod.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                Dim povodnyCas As Date
                Dim Inserted As Boolean = False
                ' A shift without CasPritOd, still the minimum Date, never shifts the arrival.
                If DobaAktDen.CasPritOd > Date.MinValue Then
                    If KalAktDen.XIntPred > 0 Then
                        If KalAktDen.XIntPredPosunOdZacDoby = "1" Then
                            ' With XIntPred set and the flag "1", the arrival must lie strictly
                            ' between CasPritOd − XIntPred and CasPritOd + XIntPredPosun. Example:
                            ' CasPritOd 07:00, XIntPred 5, XIntPredPosun 15 accepts 06:58 but not
                            ' 07:20.
                            If (PrerPrichod.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritOd, False) - ((KalAktDen.XIntPred) * 60))) And
                                (PrerPrichod.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritOd, False) + ((KalAktDen.XIntPredPosun) * 60))) Then Inserted = True
                        Else
                            ' Without the flag there is no upper bound, so any arrival after
                            ' CasPritOd − XIntPred is shifted.
                            If PrerPrichod.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritOd, False) - ((KalAktDen.XIntPred) * 60)) Then Inserted = True
                        End If
                    Else
                        If KalAktDen.XIntPredPosunOdZacDoby = "1" Then
                            If (PrerPrichod.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritOd, False))) And
                            (PrerPrichod.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritOd, False) + (KalAktDen.XIntPredPosun * 60))) Then
                                Inserted = True
                            End If
                        Else
                            ' Without XIntPred the lower bound is CasPritOd itself, so an arrival
                            ' exactly at CasPritOd is never shifted.
                            If PrerPrichod.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritOd, False)) Then Inserted = True
                        End If
                    End If
                End If
                If Inserted Then
                    ' mPovodnyIN keeps the first unadjusted arrival, because later steps only fill
                    ' it while it is still Nothing.
                    If mPovodnyIN = Nothing Then
                        mPovodnyIN = PrerPrichod.VstupCas
                    End If
                    povodnyCas = PrerPrichod.VstupCas
                    If KalAktDen.XIntPredPosunOdZacDoby = "1" Then
                        ' With the flag "1" the new time is CasPritOd + XIntPredPosun, whatever
                        ' the arrival. Example: 06:58 becomes 07:15.
                        novyCas = DateAdd(DateInterval.Minute, KalAktDen.XIntPredPosun, DobaAktDen.CasPritOd)
                    Else
                        ' Without the flag the arrival itself moves by XIntPredPosun. Example:
                        ' 07:20 becomes 07:35.
                        novyCas = DateAdd(DateInterval.Minute, KalAktDen.XIntPredPosun, PrerPrichod.VstupCas)
                    End If
                    VstupyZamRow(0)("VstupCas") = novyCas
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia (neskorý príchod) '" & VratSkratkuPrerusenia(PrerPrichod.Prerusenie, False) & "': " & HMTime.FormatHHMM(povodnyCas) & " -> " & HMTime.FormatHHMM(novyCas))
                    If Nastavenia.ZobrZaokPrOd = "1" AndAlso mPovodnyIN = Nothing Then
                        mPovodnyIN = novyCas
                    End If

                    ' Entries that now fall at or before the shifted arrival are moved onto it, so
                    ' no entry precedes the arrival. The first later entry stops the scan, and
                    ' IndexPrerudToIn points to the last entry moved. If every entry moves, it
                    ' stays 0.
                    For j As Integer = 1 To VstupyZamRow.Length - 1
                        PrerPrichod = New Vstup
                        FrmCreateCisObj(VstupyZamRow(j), PrerPrichod, mCisVstupy)
                        povodnyCas = PrerPrichod.VstupCas
                        If HMTime.TimeToSek(povodnyCas, False) <= HMTime.TimeToSek(novyCas, False) Then
                            VstupyZamRow(j)("VstupCas") = novyCas
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia '" & VratSkratkuPrerusenia(PrerPrichod.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerPrichod.VstupCas) & " -> " & HMTime.FormatHHMM(novyCas))
                        Else
                            IndexPrerudToIn = j - 1
                            Exit For
                        End If
                        PrerPrichod = Nothing
                    Next

                End If
            End If
            PrerPrichod = Nothing
        End If

        'POSUN CASU POSLEDNEHO ODCHODU (skorsi odchod)
        If KalAktDen IsNot Nothing AndAlso KalAktDen.XIntZaPosun > 0 _
            AndAlso Not DobaAktDen Is Nothing _
            AndAlso (DobaAktDen.TypDoba = "P" Or DobaAktDen.TypDoba = "R") AndAlso VstupyZamRow.Length > 0 Then
            ' The early-departure shift applies to "P" and "R" shifts. On a day shift the scan
            ' runs backwards to IndexPrerudToIn and stops at the last departure-code entry,
            ' whether or not that entry is inside the window.
            Dim SavedIndex As Integer
            Dim CasOdchodu As New ArrayList
            Dim poz As OnPP
            Dim PrerOdchod As Vstup
            Dim povodnyCas As Date
            Dim posunCas As Date = Nothing
            If Not DobaAktDen Is Nothing Then
                If Not DobaAktDen.NocnaAN Then
                    SavedIndex = -1
                    For j As Integer = VstupyZamRow.Length - 1 To IndexPrerudToIn Step -1
                        PrerOdchod = New Vstup
                        FrmCreateCisObj(VstupyZamRow(j), PrerOdchod, mCisVstupy)
                        If PrerOdchod.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                            Dim LocalIns As Boolean = False
                            'kontrola ci je odchod v casovych hraniciach KalAktDen.XIntZa 
                            If DobaAktDen.CasPritDo > Date.MinValue Then
                                If KalAktDen.XIntZa > 0 Then
                                    If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                        ' With XIntZa set and XIntZaPosunOdKonDoby "1", the
                                        ' departure must lie strictly between CasPritDo −
                                        ' XIntZaPosun and CasPritDo + XIntZa. Example: CasPritDo
                                        ' 15:00, XIntZa 10, XIntZaPosun 15 accepts 15:05.
                                        If PrerOdchod.VstupCasSekBezSek < HMTime.TimeToSek(DobaAktDen.CasPritDo, False) + ((KalAktDen.XIntZa) * 60) And PrerOdchod.VstupCasSekBezSek > HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - ((KalAktDen.XIntZaPosun) * 60) Then LocalIns = True
                                    Else
                                        ' Without the flag any departure before CasPritDo + XIntZa
                                        ' is shifted. Example: with the same values, 14:50 is
                                        ' accepted.
                                        If PrerOdchod.VstupCasSekBezSek < HMTime.TimeToSek(DobaAktDen.CasPritDo, False) + ((KalAktDen.XIntZa) * 60) Then LocalIns = True
                                    End If

                                Else
                                    If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                        ' Without XIntZa the upper bound is CasPritDo itself, so a
                                        ' departure exactly at CasPritDo is never shifted.
                                        If PrerOdchod.VstupCasSekBezSek < HMTime.TimeToSek(DobaAktDen.CasPritDo, False) And PrerOdchod.VstupCasSekBezSek > HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - ((KalAktDen.XIntZaPosun) * 60) Then LocalIns = True
                                    Else
                                        If PrerOdchod.VstupCasSekBezSek < HMTime.TimeToSek(DobaAktDen.CasPritDo, False) Then LocalIns = True
                                    End If
                                End If
                            End If

                            If LocalIns Then
                                mPovodnyOUT = PrerOdchod.VstupCas
                                povodnyCas = CDate(VstupyZamRow(j)("VstupCas"))
                                If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                    ' With the flag "1" the new time is CasPritDo − XIntZaPosun,
                                    ' for example 14:45.
                                    posunCas = DateAdd(DateInterval.Minute, KalAktDen.XIntZaPosun * -1, DobaAktDen.CasPritDo)
                                Else
                                    ' Without the flag the departure itself moves back by
                                    ' XIntZaPosun, for example 14:50 becomes 14:35.
                                    posunCas = DateAdd(DateInterval.Minute, KalAktDen.XIntZaPosun * -1, PrerOdchod.VstupCas)
                                End If
                                VstupyZamRow(j)("VstupCas") = posunCas
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia (skorší odchod) '" & VratSkratkuPrerusenia(PrerOdchod.Prerusenie, False) & "': " & HMTime.FormatHHMM(povodnyCas) & " -> " & HMTime.FormatHHMM(posunCas))
                                'nastavenie zobrazenia casu
                                If Nastavenia.ZobrZaokPrOd = "1" Then
                                    mPovodnyOUT = posunCas
                                End If
                            End If

                            SavedIndex = j
                            Exit For
                        End If
                        PrerOdchod = Nothing
                    Next
                    'ak niektore prerusenie padlo do posunutych prerusenia tak sa posunie aj ono...
                    If (SavedIndex > -1 And SavedIndex > IndexPrerudToIn) AndAlso posunCas > Date.MinValue Then
                        For j As Integer = IndexPrerudToIn To SavedIndex - 1
                            PrerOdchod = New Vstup
                            FrmCreateCisObj(VstupyZamRow(j), PrerOdchod, mCisVstupy)
                            If HMTime.TimeToSek(PrerOdchod.VstupCas, False) > HMTime.TimeToSek(posunCas, False) Then
                                VstupyZamRow(j)("VstupCas") = posunCas
                                poz = New OnPP
                                poz.OsCislo = zam.OsCislo
                                poz.text = " Posun času prerušenia '" & VratSkratkuPrerusenia(PrerOdchod.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerOdchod.VstupCas) & " -> " & HMTime.FormatHHMM(posunCas)
                                If CasOdchodu.Count = 0 Then
                                    CasOdchodu.Add(poz)
                                Else
                                    CasOdchodu.Insert(CasOdchodu.Count - 1, poz)
                                End If
                                SavedIndex = j
                            End If
                            PrerOdchod = Nothing
                        Next
                    End If

                Else
                    ' Night shift: the departure falls on the next day, so only the last entry is
                    ' checked. A non-departure here sets PrerSpracUkonOdch for the next-day
                    ' handling.
                    FrmCreateCisObj(VstupyZamRow(VstupyZamRow.Length - 1), PrerOdchod, mCisVstupy)
                    If PrerOdchod.Prerusenie.ToUpper <> mPrerOdchod.KodPrerus.ToUpper Then
                        PrerSpracUkonOdch = True
                    End If
                    PrerOdchod = Nothing
                End If

                'protokol zapis posun casov..
                For j As Integer = 0 To CasOdchodu.Count - 1
                    RaiseEvent OnPridajProtokol(CasOdchodu(j).OsCislo, CasOdchodu(j).text)
                Next
            End If
        End If

        'Havarijny hmp - TOLERANCIA prichodu a odchodu
        If Not KalAktDen Is Nothing AndAlso (KalAktDen.XIntTolZac > 0 Or KalAktDen.XIntTolKon > 0) _
            AndAlso Not DobaAktDen Is Nothing AndAlso DobaAktDen.TypDoba = "P" AndAlso VstupyZamRow.Length > 0 Then

            ' Tolerance applies only to "P" shifts. An arrival later than CasPritOd by less than
            ' XIntTolZac minutes is set to CasPritOd; an early arrival is left alone.
            Dim PrerPrvy As New Vstup
            FrmCreateCisObj(VstupyZamRow(0), PrerPrvy, mCisVstupy)
            Dim VstupCas As DateTime
            If PrerPrvy.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then

                'treba uplatnit toleranciu prichodu zdola...
                If mPovodnyIN = Nothing Then
                    mPovodnyIN = PrerPrvy.VstupCas
                End If

                VstupCas = CDate(VstupyZamRow(0)("VstupCas"))
                Dim VypDIF As Integer = HMTime.TimeToSek(VstupCas, False) - HMTime.TimeToSek(DobaAktDen.CasPritOd, False)
                ' Example: CasPritOd 07:00 with XIntTolZac 5 turns 07:04 into 07:00. 07:05
                ' (exactly 300 seconds) and 06:58 do not change.
                If VypDIF > 0 AndAlso KalAktDen.XIntTolZac > 0 AndAlso VypDIF < KalAktDen.XIntTolZac * 60 Then
                    VstupyZamRow(0)("VstupCas") = DobaAktDen.CasPritOd
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Uplatnenie tolerancie príchodu '" & VratSkratkuPrerusenia(PrerPrvy.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupCas) & " -> " & HMTime.FormatHHMM(VstupyZamRow(0)("VstupCas")))
                    If Nastavenia.ZobrZaokPrOd = "1" AndAlso mPovodnyIN = Nothing Then
                        mPovodnyIN = DobaAktDen.CasPritOd
                    End If

                End If

            End If

            'treba uplatnit toleranciu odchodu zhora...
            PrerPrvy = Nothing
            If Not DobaAktDen Is Nothing Then
                If Not DobaAktDen.NocnaAN Then
                    ' The backwards scan treats the departure code, or a full-day code with
                    ' DalsiDen "2", as the end of the day. A code that VratPrerusenie cannot
                    ' resolve ends the scan at once.
                    For j As Integer = VstupyZamRow.Length - 1 To 0 Step -1
                        PrerPrvy = New Vstup
                        FrmCreateCisObj(VstupyZamRow(j), PrerPrvy, mCisVstupy)
                        Dim PRTmp As New Prerusenie
                        If Not VratPrerusenie(PrerPrvy.Prerusenie, PRTmp) Then Exit For
                        If PrerPrvy.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Or
                        (PRTmp.CelodenneAN And PRTmp.DalsiDen = "2") Then
                            VstupCas = PrerPrvy.VstupCas
                            mPovodnyOUT = PrerPrvy.VstupCas
                            ' A departure earlier than CasPritDo by less than XIntTolKon minutes
                            ' is set to CasPritDo, and the scan stops. Example: CasPritDo 15:00
                            ' with XIntTolKon 5 turns 14:57 into 15:00.
                            Dim VstupCasToInt As Integer = HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - HMTime.TimeToSek(VstupCas, False)
                            If VstupCasToInt > 0 AndAlso KalAktDen.XIntTolKon > 0 AndAlso VstupCasToInt < KalAktDen.XIntTolKon * 60 Then
                                VstupyZamRow(j)("VstupCas") = DobaAktDen.CasPritDo
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Uplatnenie tolerancie odchodu '" & VratSkratkuPrerusenia(PrerPrvy.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupCas) & " -> " & HMTime.FormatHHMM(VstupyZamRow(j)("VstupCas")))
                                ' mPovodnyOUT shows the tolerated time only when ZobrZaokPrOd is
                                ' "1"; otherwise the original time recorded above stays.
                                If Nastavenia.ZobrZaokPrOd <> "1" Then Exit For
                                mPovodnyOUT = DobaAktDen.CasPritDo
                                Exit For
                            End If
                        End If
                        PrerPrvy = Nothing
                    Next
                Else
                    FrmCreateCisObj(VstupyZamRow(VstupyZamRow.Length - 1), PrerPrvy, mCisVstupy)
                    If PrerPrvy.Prerusenie.ToUpper <> mPrerOdchod.KodPrerus.ToUpper Then
                    End If
                End If
            End If

        End If

        '=========================================================================================================================================
        'havarijny HMP - kratenie (zaokruhlovanie) prichodu a odchodu nastavene v kalendari
        '=========================================================================================================================================
        Dim ZaokruhluOdchod As Boolean = False
        ' These variables are shared by the rounding and the later night-shift handling.
        ' ZaokruhluOdchod asks the next-day loop to round the night departure.
        ' CasPrichoduZaokruhlenyNahor holds the last rounded time, arrival or departure.
        ' IndexPrerKratenie marks where the forward arrival pull stopped.
        Dim zaokrPrich As Boolean
        Dim CasPrichoduZaokruhlenyNahor As Date
        Dim IndexPrerKratenie As Integer
        Dim iZaokr As Integer
        Dim PrerusenieStr As Prerusenie
        Dim PrerusPredStredom As Boolean
        Dim PrerusPredStredomNoc As Boolean
        ' Rounding needs a KratenieDoba other than "0" and a "P" or "R" shift. XZaokPrerus "3"
        ' skips the arrival and departure rounding and rounds only the listed breaks further down.
        If Not KalAktDen Is Nothing AndAlso Not KalAktDen.KratenieDoba = "0" AndAlso Not DobaAktDen Is Nothing _
            AndAlso (DobaAktDen.TypDoba = "P" Or DobaAktDen.TypDoba = "R") AndAlso VstupyZamRow.Length > 0 Then

            Dim PrerZaok As New Vstup
            FrmCreateCisObj(VstupyZamRow(0), PrerZaok, mCisVstupy)
            VratPrerusenie(PrerZaok.Prerusenie, PrerusenieStr)
            Dim PrerZaokNasl As Vstup
            Dim CasPrerusenia As Date
            Dim TypZaok As String
            Dim IndexMax As Integer
            Dim PridaneOdchody As ArrayList
            Dim PrerOdchodPoz As OnPP

            ' The first entry is rounded up when it has the arrival code or JePrerusPrichod
            ' accepts it. VratTypZaok picks the rounding type, CasPritOd.Minute is passed along,
            ' and zaokrPrich comes back True when the time changed.
            If PrerZaok.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Or JePrerusPrichod(PrerusenieStr) Then
                If mPovodnyIN = Nothing Then
                    mPovodnyIN = PrerZaok.VstupCas
                End If
                CasPrerusenia = CDate(VstupyZamRow(0)("VstupCas"))
                zaokrPrich = False
                If KalAktDen.XZaokPrerus <> "3" Then
                    'uplatnit kratenie prichodu
                    Dim TypZaokrPri As String = HMTime.VratTypZaok(KalAktDen.KratenieDoba, True)
                    CasPrichoduZaokruhlenyNahor = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPrerusenia, TypZaokrPri, zaokrPrich, DobaAktDen.CasPritOd.Minute, DobaAktDen.NocnaAN))
                    VstupyZamRow(0)("VstupCas") = CasPrichoduZaokruhlenyNahor
                    If zaokrPrich Then RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPrerusenia) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                    If Nastavenia.ZobrZaokPrOd = "1" AndAlso mPovodnyIN = Nothing Then
                        mPovodnyIN = CasPrichoduZaokruhlenyNahor
                    End If
                End If
                ' Example: if the type rounds 07:08 up to 07:15, an entry at 07:10 is then moved
                ' to 07:15 too. An entry at 07:20 ends the pull, with IndexPrerKratenie pointing
                ' just before it.
                If zaokrPrich Then
                    'prichod zaokruhleny, nasledne zaokruhlit vsetky prerusenia ktore su skor alebo v case prichodu
                    For iZaokr = 1 To VstupyZamRow.Length - 1
                        PrerZaok = New Vstup
                        FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                        CasPrerusenia = PrerZaok.VstupCas
                        If HMTime.TimeToSek(CasPrerusenia, False) <= HMTime.TimeToSek(CasPrichoduZaokruhlenyNahor, False) Then
                            VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerZaok.VstupCas) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                        Else
                            IndexPrerKratenie = iZaokr - 1
                            Exit For
                        End If
                        PrerZaok = Nothing
                    Next
                End If

            End If
            PrerZaok = Nothing
            PridaneOdchody = New ArrayList

            If Not DobaAktDen Is Nothing Then
                ' Day shift: the last departure-code entry at or after IndexPrerKratenie is
                ' rounded down. mPovodnyOUT takes that entry's original time even under
                ' XZaokPrerus "3".
                If Not DobaAktDen.NocnaAN Then
                    IndexMax = -1
                    For iZaokr = VstupyZamRow.Length - 1 To IndexPrerKratenie Step -1
                        PrerZaok = New Vstup
                        FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                        If PrerZaok.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                            CasPrerusenia = PrerZaok.VstupCas
                            zaokrPrich = False
                            mPovodnyOUT = PrerZaok.VstupCas
                            If KalAktDen.XZaokPrerus <> "3" Then
                                'uplatnit kratenie odchodu
                                TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, False)
                                ' With KalZaokOTStred other than "0", TestZaokruhliPrerusCasStred
                                ' decides the direction through PrerusPredStredom: True rounds up,
                                ' False rounds down.
                                If Nastavenia.KalZaokOTStred = "0" Then
                                    CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                Else
                                    HMTime.TestZaokruhliPrerusCasStred(CasPrerusenia.ToShortTimeString, PrerusPredStredom, TypZaok, 0, DobaAktDen.NocnaAN)
                                    If Not PrerusPredStredom Then
                                        CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                    Else
                                        CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                    End If
                                End If
                                VstupyZamRow(iZaokr)("VstupCas") = CasPrerusenia
                                CasPrichoduZaokruhlenyNahor = CasPrerusenia
                            End If
                            ' Departure protocol lines go into PridaneOdchody and are raised at
                            ' the end of the rounding block, after the arrival lines.
                            If zaokrPrich Then
                                PrerOdchodPoz = New OnPP
                                PrerOdchodPoz.OsCislo = zam.OsCislo
                                PrerOdchodPoz.text = " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerZaok.VstupCas) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor)
                                PridaneOdchody.Add(PrerOdchodPoz)
                            End If
                            If Nastavenia.ZobrZaokPrOd = "1" Then
                                mPovodnyOUT = CasPrichoduZaokruhlenyNahor
                            End If
                            IndexMax = iZaokr
                            Exit For
                        End If
                        PrerZaok = Nothing
                    Next

                    ' After a rounded departure, earlier entries later than the rounded time are
                    ' pulled down to it. IndexMax follows the lowest one moved, and that index
                    ' bounds the XZaokPrerus pass below.
                    If zaokrPrich AndAlso (IndexMax > -1 And IndexMax > IndexPrerKratenie) Then
                        'treba nastavit aj vsetky vstupy s tymto casom....
                        For iZaokr = IndexPrerKratenie To IndexMax - 1
                            PrerZaok = New Vstup
                            FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                            If HMTime.TimeToSek(PrerZaok.VstupCas, False) > HMTime.TimeToSek(CasPrichoduZaokruhlenyNahor, False) Then
                                VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                PrerOdchodPoz = New OnPP
                                PrerOdchodPoz.OsCislo = zam.OsCislo
                                PrerOdchodPoz.text = " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerZaok.VstupCas) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor)
                                If PridaneOdchody.Count = 0 Then
                                    PridaneOdchody.Add(PrerOdchodPoz)
                                Else
                                    PridaneOdchody.Insert(PridaneOdchody.Count - 1, PrerOdchodPoz)
                                End If
                                IndexMax = iZaokr
                            End If
                            PrerZaok = Nothing
                        Next
                    End If
                Else
                    'ak je nocna...
                    IndexMax = -1
                    FrmCreateCisObj(VstupyZamRow(VstupyZamRow.Length - 1), PrerZaok, mCisVstupy)
                    zaokrPrich = False
                    ' Night shift: only the last entry can be a departure on Datum. IndexMax stays
                    ' -1 when that entry is not a departure or XZaokPrerus is "3"; ZaokruhluOdchod
                    ' is then set so the next-day departure is rounded in the night path.
                    If KalAktDen.XZaokPrerus <> "3" AndAlso PrerZaok.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                        CasPrerusenia = PrerZaok.VstupCas
                        mPovodnyOUT = PrerZaok.VstupCas
                        TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, False)
                        If Nastavenia.KalZaokOTStred = "0" Then
                            CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                        Else
                            HMTime.TestZaokruhliPrerusCasStred(CasPrerusenia.ToShortTimeString, PrerusPredStredomNoc, TypZaok, 0, DobaAktDen.NocnaAN)
                            If Not PrerusPredStredomNoc Then
                                CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                            Else
                                CasPrerusenia = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                            End If
                        End If
                        VstupyZamRow(VstupyZamRow.Length - 1)("VstupCas") = CasPrerusenia
                        CasPrichoduZaokruhlenyNahor = CasPrerusenia

                        If zaokrPrich Then
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerZaok.VstupCas) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                        End If
                        If Nastavenia.ZobrZaokPrOd = "1" Then
                            mPovodnyOUT = CasPrichoduZaokruhlenyNahor
                        End If
                        ' iZaokr still holds the value left by the arrival loop and is capped to
                        ' the last index. IndexMax is the departure, which is the last entry.
                        If iZaokr > VstupyZamRow.Length - 1 Then
                            iZaokr = VstupyZamRow.Length - 1
                        End If
                        IndexMax = VstupyZamRow.Length - 1
                    End If
                    PrerZaok = Nothing
                    If IndexMax > -1 Then
                        If IndexMax > -1 And IndexMax > IndexPrerKratenie Then
                            For iZaokr = IndexPrerKratenie To IndexMax - 1
                                PrerZaok = New Vstup
                                FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                                If HMTime.TimeToSek(PrerZaok.VstupCas, False) > HMTime.TimeToSek(CasPrichoduZaokruhlenyNahor, False) Then
                                    VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerZaok.VstupCas) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                                    IndexMax = iZaokr
                                End If
                                PrerZaok = Nothing
                            Next
                        End If
                    Else
                        ZaokruhluOdchod = True
                    End If
                End If

                ' XZaokPrerus "2" walks the entries from IndexPrerKratenie + 1 to IndexMax, and
                ' only when that range holds more than one entry. A code that VratPrerusenie
                ' cannot resolve ends the pass.
                Select Case KalAktDen.XZaokPrerus
                    Case "2"
                        'v tomto prípade sa v intervale od začiatku dennej doby prerušenia spracuju zaradom. 
                        'Ak prerušenie prekročí posledné prerušenie pred ním, vyhodnotí sa na jeho čas.
                        If IndexPrerKratenie + 1 < IndexMax Then
                            For iZaokr = (IndexPrerKratenie + 1) To IndexMax
                                Dim ZaokrNahor As Boolean = False
                                PrerZaok = New Vstup
                                FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                                ' An entry now earlier than its predecessor gets the predecessor's
                                ' time, which keeps the times non-decreasing after the rounding
                                ' above.
                                If HMTime.TimeToSek(CDate(VstupyZamRow(iZaokr)("VstupCas")), False) < HMTime.TimeToSek(CDate(VstupyZamRow(iZaokr - 1)("VstupCas")), False) Then
                                    RaiseEvent OnPridajProtokol(zam.OsCislo,
                                    " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupyZamRow(iZaokr)("VstupCas")) &
                                    " -> " & HMTime.FormatHHMM(VstupyZamRow(iZaokr - 1)("VstupCas")))
                                    VstupyZamRow(iZaokr)("VstupCas") = VstupyZamRow(iZaokr - 1)("VstupCas")
                                Else
                                    ZaokrNahor = True
                                End If

                                If ZaokrNahor Then
                                    Dim PRerC As New Prerusenie
                                    If Not VratPrerusenie(PrerZaok.Prerusenie, PRerC) Then Exit For

                                    If Not PRerC Is Nothing Then
                                        ' An entry that did not need pulling is rounded up if it
                                        ' is an arrival type and down otherwise. Example, if the
                                        ' types round to quarter hours: a break at 11:58 becomes
                                        ' 11:45 and the return at 12:29 becomes 12:30.
                                        If JePrichod(PRerC) Or JePrerusPrichod(PRerC) Then
                                            CasPrerusenia = CDate(VstupyZamRow(iZaokr)("VstupCas"))
                                            zaokrPrich = False
                                            TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, True)
                                            CasPrichoduZaokruhlenyNahor = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritOd.Minute, DobaAktDen.NocnaAN))
                                            VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                            If zaokrPrich Then
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPrerusenia) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                                            End If
                                        Else
                                            CasPrerusenia = CDate(VstupyZamRow(iZaokr)("VstupCas"))
                                            zaokrPrich = False
                                            TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, False)
                                            CasPrichoduZaokruhlenyNahor = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                            VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                            If zaokrPrich Then
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPrerusenia) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                                            End If
                                        End If
                                    End If
                                    PRerC = Nothing
                                    PrerZaok = Nothing
                                End If
                            Next
                        End If

                    Case "3"
                        'zaokruhlovanie len pre prerusenia zo zoznamu a nasledujuci prichod
                        If IndexPrerKratenie + 1 < IndexMax Then
                            ' "3" rounds down only break codes that JePrerusOdchod accepts and
                            ' that are listed in KalZaokPrerus. Entries earlier than their
                            ' predecessor are still pulled up to it.
                            For iZaokr = (IndexPrerKratenie + 1) To IndexMax
                                Dim ZaokrNahor As Boolean = False
                                PrerZaok = New Vstup
                                FrmCreateCisObj(VstupyZamRow(iZaokr), PrerZaok, mCisVstupy)
                                If HMTime.TimeToSek(CDate(VstupyZamRow(iZaokr)("VstupCas")), False) < HMTime.TimeToSek(CDate(VstupyZamRow(iZaokr - 1)("VstupCas")), False) Then
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupyZamRow(iZaokr)("VstupCas")) & " -> " & HMTime.FormatHHMM(VstupyZamRow(iZaokr - 1)("VstupCas")))
                                    VstupyZamRow(iZaokr)("VstupCas") = VstupyZamRow(iZaokr - 1)("VstupCas")
                                Else
                                    ZaokrNahor = True
                                End If

                                If ZaokrNahor Then
                                    Dim PRerC As New Prerusenie
                                    If Not VratPrerusenie(PrerZaok.Prerusenie, PRerC) Then Exit For
                                    If Not PRerC Is Nothing Then
                                        Dim PoziciaVPoli As Integer = -1
                                        If JePrerusOdchod(PRerC) And CGlobalLibrary.JeVPoli(PRerC.KodPrerus, GlobalLibX.Nastavenia.KalZaokPrerus, ",", PoziciaVPoli) Then
                                            CasPrerusenia = CDate(VstupyZamRow(iZaokr)("VstupCas"))
                                            zaokrPrich = False
                                            TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, False)
                                            CasPrichoduZaokruhlenyNahor = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                            VstupyZamRow(iZaokr)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                            If zaokrPrich Then
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaok.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPrerusenia) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                                                ' Only when the break was actually rounded, the next
                                                ' entry is rounded up if it is an arrival, and the
                                                ' loop then skips it.
                                                PrerZaokNasl = New Vstup
                                                FrmCreateCisObj(VstupyZamRow(iZaokr + 1), PrerZaokNasl, mCisVstupy)
                                                PRerC = New Prerusenie
                                                If Not VratPrerusenie(PrerZaokNasl.Prerusenie, PRerC) Then Exit For
                                                If Not PRerC Is Nothing AndAlso JePrichod(PRerC) Then
                                                    CasPrerusenia = CDate(VstupyZamRow(iZaokr + 1)("VstupCas"))
                                                    zaokrPrich = False
                                                    TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, True)
                                                    CasPrichoduZaokruhlenyNahor = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPrerusenia, TypZaok, zaokrPrich, DobaAktDen.CasPritOd.Minute, DobaAktDen.NocnaAN))
                                                    VstupyZamRow(iZaokr + 1)("VstupCas") = CasPrichoduZaokruhlenyNahor
                                                    If zaokrPrich Then RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(PrerZaokNasl.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPrerusenia) & " -> " & HMTime.FormatHHMM(CasPrichoduZaokruhlenyNahor))
                                                    iZaokr += 1
                                                End If
                                            End If
                                        End If
                                    End If
                                    PRerC = Nothing
                                    PrerZaok = Nothing
                                End If
                            Next
                        End If

                End Select

                'protokol zapis posun casov..
                For j As Integer = 0 To PridaneOdchody.Count - 1
                    ' Queued departure lines are raised last, so in the protocol they follow the
                    ' arrival rounding lines.
                    RaiseEvent OnPridajProtokol(PridaneOdchody(j).OsCislo, PridaneOdchody(j).text)
                Next
            End If
        End If

        '---------------------------------------------------------------------------------------------------
        'NEPLATENY cas NA ZACIATKU alebo NA KONCI PRACOVNEJ DOBY
        '---------------------------------------------------------------------------------------------------
        Dim ArePrerusNaUhrad90 As Boolean = False
        ' ArePrerusNaUhrad90 asks the night path to take the unpaid end time off the next-day
        ' departure. IndexPrerNeplat marks where the unpaid-start pull stopped and starts at 0.
        Dim iNeplat As Integer
        Dim PrerNeplat As Vstup
        Dim CasNeplat As Date
        Dim PrerusenieNeplat As Prerusenie
        Dim IndexPrerNeplat As Integer

        If Not KalAktDen Is Nothing AndAlso Not DobaAktDen Is Nothing AndAlso VstupyZamRow.Length > 0 Then
            ' Unpaid start: a first entry with the arrival code, or one JePrerusPrichod accepts,
            ' moves later by NeplatZac minutes. Example: an arrival at 07:00 with NeplatZac 10
            ' becomes 07:10.
            If DobaAktDen.NeplatZac > 0 Then
                PrerNeplat = New Vstup
                FrmCreateCisObj(VstupyZamRow(0), PrerNeplat, mCisVstupy)
                VratPrerusenie(PrerNeplat.Prerusenie, PrerusenieNeplat)
                If PrerNeplat.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Or JePrerusPrichod(PrerusenieNeplat) Then
                    If mPovodnyIN = Nothing Then
                        mPovodnyIN = PrerNeplat.VstupCas
                    End If
                    VstupyZamRow(0)("VstupCas") = DateAdd(DateInterval.Minute, DobaAktDen.NeplatZac, CDate(VstupyZamRow(0)("VstupCas")))
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Neplatený čas na začiatku pracovnej doby: " & DobaAktDen.NeplatZac & " minút")
                    For iNeplat = 1 To VstupyZamRow.Length - 1
                        PrerNeplat = New Vstup
                        FrmCreateCisObj(VstupyZamRow(iNeplat), PrerNeplat, mCisVstupy)
                        CasNeplat = PrerNeplat.VstupCas
                        ' Entries now at or before the moved arrival follow it. Example: a break
                        ' at 07:05 also becomes 07:10, and the first later entry ends the pull.
                        If HMTime.TimeToSek(CasNeplat, False) <= HMTime.TimeToSek(CDate(VstupyZamRow(0)("VstupCas")), False) Then
                            VstupyZamRow(iNeplat)("VstupCas") = VstupyZamRow(0)("VstupCas")
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia '" & VratSkratkuPrerusenia(PrerNeplat.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerNeplat.VstupCas) & " -> " & HMTime.FormatHHMM(VstupyZamRow(0)("VstupCas")))
                        Else
                            IndexPrerNeplat = iNeplat - 1
                            Exit For
                        End If
                        PrerNeplat = Nothing
                    Next
                End If
                PrerNeplat = Nothing
            End If

            ' Unpaid end on a day shift: the last departure-code entry at or after IndexPrerNeplat
            ' moves earlier by NeplatKon minutes.
            If DobaAktDen.NeplatKon > 0 Then

                'NEPLATENÝ ČAS NA KONCI PRACOVNEJ DOBY
                Dim ZaokruhliOdchodNaUhradu As Integer
                Dim pridaneOdchody As New ArrayList
                If Not DobaAktDen Is Nothing Then
                    Dim PrerOdchodPoz As OnPP
                    If Not DobaAktDen.NocnaAN Then
                        ZaokruhliOdchodNaUhradu = -1
                        For iNeplat = VstupyZamRow.Length - 1 To IndexPrerNeplat Step -1
                            PrerNeplat = New Vstup
                            FrmCreateCisObj(VstupyZamRow(iNeplat), PrerNeplat, mCisVstupy)
                            If PrerNeplat.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                                mPovodnyOUT = PrerNeplat.VstupCas
                                VstupyZamRow(iNeplat)("VstupCas") = DateAdd(DateInterval.Minute, DobaAktDen.NeplatKon * -1, CDate(VstupyZamRow(iNeplat)("VstupCas")))
                                PrerOdchodPoz = New OnPP
                                PrerOdchodPoz.OsCislo = zam.OsCislo
                                PrerOdchodPoz.text = " Neplatený čas na konci pracovnej doby: " & DobaAktDen.NeplatKon & " minút"
                                pridaneOdchody.Add(PrerOdchodPoz)
                                ZaokruhliOdchodNaUhradu = iNeplat
                                CasNeplat = CDate(VstupyZamRow(iNeplat)("VstupCas"))
                                Exit For
                            End If
                            PrerNeplat = Nothing
                        Next
                        ' Entries between IndexPrerNeplat and the departure that now lie after it
                        ' are pulled back. Example: a departure at 15:30 with NeplatKon 15 becomes
                        ' 15:15, and an entry at 15:20 also moves to 15:15.
                        If ZaokruhliOdchodNaUhradu > -1 And ZaokruhliOdchodNaUhradu > IndexPrerNeplat Then
                            'treba nastavit aj vsetky vstupy s tymto casom....
                            For iNeplat = IndexPrerNeplat To ZaokruhliOdchodNaUhradu - 1
                                PrerNeplat = New Vstup
                                FrmCreateCisObj(VstupyZamRow(iNeplat), PrerNeplat, mCisVstupy)
                                If HMTime.TimeToSek(PrerNeplat.VstupCas, False) > HMTime.TimeToSek(CasNeplat, False) Then
                                    VstupyZamRow(iNeplat)("VstupCas") = CasNeplat
                                    PrerOdchodPoz = New OnPP
                                    PrerOdchodPoz.OsCislo = zam.OsCislo
                                    PrerOdchodPoz.text = " Posun času prerušenia '" & VratSkratkuPrerusenia(PrerNeplat.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerNeplat.VstupCas) & " -> " & HMTime.FormatHHMM(CasNeplat)
                                    If pridaneOdchody.Count = 0 Then
                                        pridaneOdchody.Add(PrerOdchodPoz)
                                    Else
                                        pridaneOdchody.Insert(pridaneOdchody.Count - 1, PrerOdchodPoz)
                                    End If
                                    ZaokruhliOdchodNaUhradu = iNeplat
                                End If
                                PrerNeplat = Nothing
                            Next
                        End If
                    Else
                        'NOCNA DOBA
                        ZaokruhliOdchodNaUhradu = -1

                        FrmCreateCisObj(VstupyZamRow(VstupyZamRow.Length - 1), PrerNeplat, mCisVstupy)

                        ' Night shift: only a last entry with the departure code is reduced on
                        ' Datum.
                        If PrerNeplat.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                            mPovodnyOUT = PrerNeplat.VstupCas
                            VstupyZamRow(VstupyZamRow.Length - 1)("VstupCas") = DateAdd(DateInterval.Minute, DobaAktDen.NeplatKon * -1, CDate(VstupyZamRow(VstupyZamRow.Length - 1)("VstupCas")))
                            CasNeplat = CDate(VstupyZamRow(VstupyZamRow.Length - 1)("VstupCas"))
                            PrerOdchodPoz = New OnPP
                            PrerOdchodPoz.OsCislo = zam.OsCislo
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Neplatený čas na konci pracovnej doby: " & DobaAktDen.NeplatKon & " minút")
                            ZaokruhliOdchodNaUhradu = VstupyZamRow.Length - 1
                        End If
                        PrerNeplat = Nothing

                        If ZaokruhliOdchodNaUhradu > -1 Then
                            If ZaokruhliOdchodNaUhradu > -1 And ZaokruhliOdchodNaUhradu > IndexPrerNeplat Then
                                'treba nastavit aj vsetky vstupy s tymto casom....
                                For iNeplat = IndexPrerNeplat To ZaokruhliOdchodNaUhradu - 1
                                    PrerNeplat = New Vstup
                                    FrmCreateCisObj(VstupyZamRow(iNeplat), PrerNeplat, mCisVstupy)
                                    If HMTime.TimeToSek(PrerNeplat.VstupCas, False) > HMTime.TimeToSek(CasNeplat, False) Then
                                        VstupyZamRow(iNeplat)("VstupCas") = CasNeplat
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia '" & VratSkratkuPrerusenia(PrerNeplat.Prerusenie, False) & "': " & HMTime.FormatHHMM(PrerNeplat.VstupCas) & " -> " & HMTime.FormatHHMM(CasNeplat))
                                        ZaokruhliOdchodNaUhradu = iNeplat
                                    End If
                                    PrerNeplat = Nothing
                                Next
                            End If

                        Else
                            ' The last entry is not a departure, so the reduction is left to the
                            ' next-day departure in the night path.
                            ArePrerusNaUhrad90 = True
                        End If
                    End If

                    For j As Integer = 0 To pridaneOdchody.Count - 1
                        RaiseEvent OnPridajProtokol(pridaneOdchody(j).OsCislo, pridaneOdchody(j).text)
                    Next
                End If
            End If

        End If

        ' ManualEvidPrer "!" flags a day with at least one entry whose KodSposobSnim is not "A".
        ' The scan stops at the first such entry.
        If Nastavenia.ManualEvidPrer = "1" Then
            Dim Vst As Vstup
            For i = 0 To VstupyZamRow.Length - 1
                Vst = New Vstup
                FrmCreateCisObj(VstupyZamRow(i), Vst, mCisVstupy)
                If Vst.KodSposobSnim <> "A" Then
                    drDP("ManualEvidPrer") = "!"
                    Vst = Nothing
                    Exit For
                End If
                Vst = Nothing
            Next
        End If

        ' The next day sees this day's night flag, including one set by the DennaDo2Dna detection.
        If Not DobaAktDen Is Nothing Then
            PredchDenNocna = DobaAktDen.NocnaAN
        Else
            PredchDenNocna = False
        End If

        ' Night-path state. AktDenACas tells whether the night may still be running at
        ' mAktualnyCas. RsetVarCelodenne says the night is closed. StopMicro is the departure
        ' after rounding or unpaid time. OdchodPresunuty says the departure moved back onto Datum.
        Dim AktDenACas As Boolean
        Dim RsetVarCelodenne As Boolean
        Dim ZaokrOdchD1 As Boolean
        Dim StopMicro As Date
        Dim OdchodPresunuty As Boolean
        Dim VstupZamMicro As Vstup
        Dim PrerusPredStredomD1 As Boolean
        Dim PrerusenieD1 As Prerusenie
        Dim CasOdchDP As Date

        ' No entries: the carry-over state is cleared. A previous-day entry is passed on again
        ' only when PrerZPredchDna is "1", the day has no corrections and its code is in
        ' PrerZPredchDnaZ. Example: with the list "X,Y", a carried "Y" continues to the next day.
        If VstupyZamRow.Length = 0 Then
            PredchDenNocna = False
            CasPoslednePrerusenie = Nothing
            IDPoslVstup = -1
            If VstupPrerZPredchDna IsNot Nothing AndAlso Nastavenia.PrerZPredchDna = "1" AndAlso Not ExistujeKor Then
                Dim ZoznamPrerPrenos() As String = Split(Nastavenia.PrerZPredchDnaZ, ",")
                For j As Integer = 0 To ZoznamPrerPrenos.Length - 1
                    If ZoznamPrerPrenos(j) = VstupPrerZPredchDna.Prerusenie Then
                        Dim rr As New VstupOp
                        sPoslednyVstup = New Vstup
                        rr.CopyObj(VstupPrerZPredchDna, sPoslednyVstup)
                        Exit For
                    End If
                Next
            End If
        Else

            ' PrichodS shows the first entry's time after all the adjustments above; Prichod is
            ' filled separately in the branches below.
            VstIN = New Vstup
            FrmCreateCisObj(VstupyZamRow(0), VstIN, mCisVstupy)
            drDP("PrichodS") = HMTime.FormatHHMM(VstIN.VstupCas)
            VstIN = Nothing

            ' Without a shift only one entry is allowed, and it is processed as an open-ended
            ' interruption. If the calendar has no priority and AutPriradPreCD is "1",
            ' VratAutKorekciuDoby may supply a shift first.
            If DobaAktDen Is Nothing Then
                'DEN BEZ PRIRADENEJ PRACOVNEJ DOBY
                If VstupyZamRow.Length = 1 Then
                    VstIN = New Vstup
                    FrmCreateCisObj(VstupyZamRow(0), VstIN, mCisVstupy)
                    If Not KalAktDen.PrioritaKalAN AndAlso GlobalLibX.Nastavenia.AutPriradPreCD = "1" Then
                        VratAutKorekciuDoby(Datum, drDP_KorOdprac, zam.OsCislo, KalAktDen, DobaAktDen, drDP, eAutKorDoby.eIn, False, True)
                        ' When a shift was supplied, the fund is recalculated only when
                        ' FondPocetPdSv is "0", and the caller gets the new shift.
                        If Not DobaAktDen Is Nothing Then
                            If Nastavenia.FondPocetPdSv = "0" Then
                                NastavFondZaDen(Datum, KalAktDen, DobaAktDen, drDP, drSD, zam)
                            End If
                            sDobaAktDen = DobaAktDen
                        End If
                    End If
                    '-------------------------------------------------------------------------------------------------------------
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie len celodenného prerušenia pre deň bez priradenej pracovnej doby")
                    SpracujInterval(Datum, zam, VstIN, Nothing, PrerIN, Nothing, KalAktDen, DobaAktDen,
                                    drDP, False, SpracNadcas, True, False, False, True)
                    ' Prichod shows mPovodnyIN if an earlier step saved an original arrival,
                    ' otherwise the entry's own time.
                    If Not PrerIN Is Nothing AndAlso JePrichod(PrerIN) Then
                        If Not Me.mPovodnyIN = Nothing Then
                            drDP("Prichod") = HMTime.FormatHHMM(mPovodnyIN)
                        Else
                            drDP("Prichod") = HMTime.FormatHHMM(VstIN.VstupCas)
                        End If
                    End If

                    VstIN = Nothing
                Else
                    ' More than one entry on a day without a shift is error 9. Prichod still shows
                    ' the first arrival-type entry found.
                    drDP("Chyba") = "9"
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Deň bez priradenej pracovnej doby môže mať len jedno celodenné prerušenie.")
                    Dim Vst As Vstup
                    Dim PrerusenieVst As Prerusenie
                    For i = 0 To VstupyZamRow.Length - 1
                        Vst = New Vstup
                        FrmCreateCisObj(VstupyZamRow(i), Vst, mCisVstupy)
                        PrerusenieVst = New Prerusenie
                        If Not VratPrerusenie(Vst.Prerusenie, PrerusenieVst) Then Exit For
                        If PrerusenieVst IsNot Nothing AndAlso JePrichod(PrerusenieVst) Then
                            drDP("Prichod") = HMTime.FormatHHMM(Vst.VstupCas)
                            Exit For
                        End If
                        PrerusenieVst = Nothing
                        Vst = Nothing
                    Next
                    ' A two-entry day whose second entry is the PrerusNevyhodnotit code is reset
                    ' to "0".
                    If GlobalLibX.Nastavenia.PrerusNevyhodnotit <> "" AndAlso VstupyZamRow.Length = 2 Then
                        VstIN = New Vstup
                        FrmCreateCisObj(VstupyZamRow(1), VstIN, mCisVstupy)
                        If VstIN.Prerusenie = GlobalLibX.Nastavenia.PrerusNevyhodnotit Then drDP("Chyba") = "0"
                    End If

                End If
            Else
                'RIADNA DOBA AJ DOBA PRUZNA / KLZAVA
                If Not DobaAktDen.NocnaAN Then
                    ' Day shift with a single entry. If VratPrerusenie cannot resolve the code,
                    ' the function ends here.
                    If VstupyZamRow.Length = 1 Then
                        VstIN = New Vstup
                        FrmCreateCisObj(VstupyZamRow(0), VstIN, mCisVstupy)
                        Dim PrerusenieJedine As New Prerusenie
                        If Not VratPrerusenie(VstIN.Prerusenie, PrerusenieJedine, drDP) Then Return False
                        If JePrichod(PrerusenieJedine) Then
                            'PRIHLASENIE DO ZAMESTNANIA
                            If Datum = Date.Today Then
                                ' Today, an arrival that has already passed is closed with a
                                ' synthetic departure at Date.Now, and Odchod shows "CD". A future
                                ' arrival, or an arrival on a past day, is error 2.
                                If HMTime.TimeToSek(VstIN.VstupCas, False) < HMTime.TimeToSek(mAktualnyCas, False) Then 'aktualny cas
                                    VstOT = Nothing
                                    VstOT = New Vstup
                                    VstOT.Prerusenie = mPrerOdchod.KodPrerus
                                    VstOT.VstupDat = Datum
                                    VstOT.VstupCas = Date.Now
                                    SpracujInterval(Datum, zam, VstIN, VstOT, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                    drDP, False, SpracNadcas, True, False, False, True)
                                    drDP("Odchod") = "CD"
                                Else
                                    drDP("Chyba") = "2"
                                    drDP("ChybaPopis") = "Posledné prerušenie 'PRÍCHOD' v rámci dnešného dňa začína až po aktuálnom čase."
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Posledné prerušenie 'PRÍCHOD' v rámci dnešného dňa začína až po aktuálnom čase.")
                                End If
                            Else
                                drDP("Chyba") = "2"
                                drDP("ChybaPopis") = "Deň s dennou pracovnou dobou nemôže byť ukončený prerušením 'PRÍCHOD'."
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Deň s dennou pracovnou dobou nemôže byť ukončený prerušením 'PRÍCHOD'.")
                            End If

                        ElseIf JePrerusCelodenne(PrerusenieJedine) Then

                            ' A single full-day entry is processed open-ended only when there is
                            ' no interruption correction for its code, because the correction
                            ' already filled that column.
                            Dim drP() As Data.DataRow = memTKorekciaPrer.Select("DatKorekciaPrer='" & Datum & "' AND OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND KodPrerus='" & Replace(PrerusenieJedine.KodPrerus, "'", "''") & "'")
                            If drP.Length = 0 Then
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie len celodenného prerušenia")
                                SpracujInterval(Datum, zam, VstIN, Nothing, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                drDP, False, SpracNadcas, True, False, False, True)
                                ' The full-day entry is handed to the next day so the interruption
                                ' can continue there.
                                If Nastavenia.PrerZPredchDna = "1" Then
                                    CopyVstupPrerZPredchDna(sPoslednyVstup, VstIN)
                                End If

                                VstIN = Nothing
                            End If
                        ElseIf JePrerusNecelodenne(PrerusenieJedine) Then
                            'prerusenie necelodenne
                            If Datum = Date.Today Then
                                ' A single non-full-day entry is evaluated only today and only
                                ' when it lies before mAktualnyCas. In the future it is error 2,
                                ' and on other days it is error 2 too.
                                If HMTime.TimeToSek(VstIN.VstupCas, False) < HMTime.TimeToSek(mAktualnyCas, False) Then 'aktualny cas
                                    'prerusenie je v minulosti
                                    Dim PrerusenieIN As New Prerusenie
                                    If VratPrerusenie(VstIN.Prerusenie, PrerusenieIN, drDP) Then
                                        If JePrerusPrichod(PrerusenieIN) Then
                                            'doplnim prerusenie od zaciatku doby
                                            If HMTime.IsTimeValue(DobaAktDen.CasFiktOd) Then
                                                ' For a JePrerusPrichod code starting after
                                                ' CasFiktOd, a synthetic pair is processed first:
                                                ' the code's KodPrerusOdchod at CasFiktOd, up to an
                                                ' arrival at the entry time. Example: CasFiktOd
                                                ' 06:00 and an entry at 08:30 make 06:00–08:30
                                                ' count.
                                                If HMTime.TimeToSek(DobaAktDen.CasFiktOd, False) < HMTime.TimeToSek(VstIN.VstupCas, False) Then
                                                    'doplnujem prerusenie a posuvam 
                                                    Dim PrerusenieVst1 As New Vstup
                                                    Dim PrerusenieVst2 As New Vstup
                                                    PrerusenieVst1.VstupDat = Datum
                                                    PrerusenieVst1.VstupCas = DobaAktDen.CasFiktOd
                                                    PrerusenieVst1.Prerusenie = PrerusenieIN.KodPrerusOdchod
                                                    PrerusenieVst2.VstupDat = Datum
                                                    PrerusenieVst2.VstupCas = VstIN.VstupCas
                                                    PrerusenieVst2.Prerusenie = mPrerPrichod.KodPrerus
                                                    ZaokruhlovatTrvanieDoby = True
                                                    SpracujInterval(Datum, zam, PrerusenieVst1, PrerusenieVst2, PrerIN,
                                                                    PrerOT, KalAktDen, DobaAktDen, drDP, False, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, True)
                                                    ' ZaokruhlovatTrvanieDoby is read back after the
                                                    ' call. False gives GrVyhodnotPri "4" and a protocol
                                                    ' line; True gives "5".
                                                    If Not ZaokruhlovatTrvanieDoby Then
                                                        drDP("GrVyhodnotPri") = "4"
                                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) &
                                                        "' pred príchodom v intervale: " & HMTime.FormatHHMM(PrerusenieVst1.VstupCas) & " - " &
                                                        HMTime.FormatHHMM(PrerusenieVst2.VstupCas))
                                                    Else
                                                        drDP("GrVyhodnotPri") = "5"
                                                    End If

                                                    ' After the synthetic interval the entry itself is
                                                    ' treated as an arrival for the interval that
                                                    ' follows.
                                                    VstIN.Prerusenie = mPrerPrichod.KodPrerus

                                                End If
                                            Else
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " UPOZORNENIE - Nevyhodnotenie prerušenia typu PRÍCHOD - pracovná doba nemá definovaný fiktívny začiatok.")
                                            End If

                                            ' The open interval is closed at the current time:
                                            ' with a departure after an arrival-type code, with an
                                            ' arrival after any other code.
                                            VstOT = Nothing
                                            VstOT = New Vstup
                                            VstOT.Prerusenie = mPrerOdchod.KodPrerus
                                            VstOT.VstupDat = Datum
                                            VstOT.VstupCas = Date.Now
                                        Else
                                            'prerusenie OT, necelodenne....
                                            VstOT = Nothing
                                            VstOT = New Vstup
                                            VstOT.Prerusenie = mPrerPrichod.KodPrerus
                                            VstOT.VstupDat = Datum
                                            VstOT.VstupCas = Date.Now
                                        End If
                                    End If

                                    SpracujInterval(Datum, zam, VstIN, VstOT, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                    drDP, False, SpracNadcas, True, False, False, True)
                                    ' The open day shows no Prichod, an empty GrVyhodnotPri and
                                    ' Odchod "CD"; this replaces any "4" or "5" set above.
                                    drDP("Prichod") = ""
                                    drDP("GrVyhodnotPri") = ""
                                    drDP("Odchod") = "CD"
                                Else
                                    'prerusenie je zacate v neskorsom case nez je aktualny cas
                                    drDP("Chyba") = "2"
                                    drDP("ChybaPopis") = "Jediné necelodenné prerušenie v rámci dnešného dňa začína až po aktuálnom čase."
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Jediné necelodenné prerušenie v rámci dnešného dňa začína až po aktuálnom čase.")
                                End If

                            Else
                                drDP("Chyba") = "2"
                                drDP("ChybaPopis") = "Jediné necelodenné prerušenie v rámci dňa nie je možné vyhodnotiť."
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Jediné necelodenné prerušenie v rámci dňa nie je možné vyhodnotiť.")
                            End If

                        Else
                            ' Any other single entry, such as a departure, is error 2; its time is
                            ' still shown in Odchod.
                            drDP("Chyba") = "2"
                            drDP("ChybaPopis") = "Jediné prerušenie v rámci dňa je 'ODCHOD'."
                            drDP("Odchod") = HMTime.FormatHHMM(VstIN.VstupCas)
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - jediné prerušenie v rámci dňa je 'ODCHOD'.")
                        End If
                    Else
                        ' Two or more entries: each consecutive pair (i-1, i) goes to
                        ' SpracujInterval. PrerIN and PrerOT, as left by the last call, describe
                        ' the final pair for the end-of-day handling below.
                        For i = 1 To VstupyZamRow.Length - 1
                            VstIN = Nothing : VstOT = Nothing
                            VstIN = New Vstup
                            VstOT = New Vstup
                            FrmCreateCisObj(VstupyZamRow(i - 1), VstIN, mCisVstupy)
                            FrmCreateCisObj(VstupyZamRow(i), VstOT, mCisVstupy)

                            If i = 1 Then
                                Dim PrerusenieNasl As New Prerusenie
                                If VratPrerusenie(VstIN.Prerusenie, PrerusenieNasl, drDP) AndAlso JePrerusPrichod(PrerusenieNasl) Then
                                    'doplnim prerusenie od zaciatku doby
                                    If HMTime.IsTimeValue(DobaAktDen.CasFiktOd) Then
                                        ' For the first pair, a JePrerusPrichod first entry after
                                        ' CasFiktOd gets the synthetic CasFiktOd interval first.
                                        ' PrichodS then shows CasFiktOd, and Prichod shows the
                                        ' entry time.
                                        If HMTime.TimeToSek(DobaAktDen.CasFiktOd, False) < HMTime.TimeToSek(VstIN.VstupCas, False) Then
                                            'doplnujem prerusenie a posuvam 
                                            Dim PrerusenieVst1 As New Vstup
                                            Dim PrerusenieVst2 As New Vstup
                                            PrerusenieVst1.VstupDat = Datum
                                            PrerusenieVst1.VstupCas = DobaAktDen.CasFiktOd
                                            PrerusenieVst1.Prerusenie = PrerusenieNasl.KodPrerusOdchod
                                            PrerusenieVst2.VstupDat = Datum
                                            PrerusenieVst2.VstupCas = VstIN.VstupCas
                                            PrerusenieVst2.Prerusenie = mPrerPrichod.KodPrerus
                                            drDP("PrichodS") = HMTime.FormatHHMM(PrerusenieVst1.VstupCas)
                                            ZaokruhlovatTrvanieDoby = True
                                            SpracujInterval(Datum, zam, PrerusenieVst1, PrerusenieVst2, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, False, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, False)
                                            If Not ZaokruhlovatTrvanieDoby Then
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) & "' pred príchodom v intervale: " & HMTime.FormatHHMM(PrerusenieVst1.VstupCas) & " - " & HMTime.FormatHHMM(PrerusenieVst2.VstupCas))
                                                drDP("GrVyhodnotPri") = "4"
                                            Else
                                                drDP("GrVyhodnotPri") = "5"
                                            End If

                                            VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                            drDP("Prichod") = HMTime.FormatHHMM(VstIN.VstupCas)

                                        End If
                                    Else
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " UPOZORNENIE - Nevyhodnotenie prerušenia typu PRÍCHOD - pracovná doba nemá definovaný fiktívny začiatok.")
                                    End If
                                End If
                            End If

                            SpracujInterval(Datum, zam, VstIN, VstOT, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                            drDP, True, SpracNadcas, True, False, True, True)
                        Next

                        'vyhodnotenie posledneho prerusenia dna
                        If JePrerusOdchod(PrerIN) Then
                            ' A full-day interruption at the end of the day is handled by its
                            ' DalsiDen. "0" runs open-ended as a whole-day interruption, with the
                            ' length from VratDlzkuCelodenne in the protocol.
                            If JePrerusCelodenne(PrerIN) Then
                                Select Case PrerIN.DalsiDen
                                    Case "0"
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Deň ukončený celodenným prerušením '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - trvanie prerušenia: " & HMTime.FormatHHMM(GlobalLibX.VratDlzkuCelodenne(KalAktDen, DobaAktDen, PrerOT.KodPrerus, drDP, memTSviatky)))
                                        SpracujInterval(Datum, zam, VstOT, Nothing, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, True, SpracNadcas, True, False, False, True)
                                    Case "1"
                                        ' DalsiDen "1": the interruption is closed when PrerOT is
                                        ' an arrival, an arrival-type or departure-type
                                        ' interruption, or its code is listed in PDPoslVzdy. A
                                        ' departure PrerOT otherwise makes it a whole-day
                                        ' interruption.
                                        Dim PoslVzdy As Boolean = False
                                        If GlobalLibX.Nastavenia.PDPoslVzdy <> "" Then
                                            Dim PoziciaVPoli As Integer = -1
                                            If CGlobalLibrary.JeVPoli(PrerIN.KodPrerus, GlobalLibX.Nastavenia.PDPoslVzdy, ",", PoziciaVPoli) Then
                                                PoslVzdy = True
                                            End If
                                        End If
                                        If JePrichod(PrerOT) Or JePrerusPrichod(PrerOT) Or JePrerusOdchod(PrerOT) Or PoslVzdy Then
                                            If Datum = Date.Today Then
                                                ' Today, an interruption that started before
                                                ' mAktualnyCas is closed there with a synthetic
                                                ' arrival. One starting later is only reported, as
                                                ' error 12, when UpozNevyhPoslPrer is "1".
                                                If HMTime.TimeToSek(VstOT.VstupCas, True) < HMTime.TimeToSek(mAktualnyCas, True) Then
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' vyhodnotené do: " & HMTime.FormatHHMM(mAktualnyCas))
                                                    VstIN = Nothing
                                                    VstIN = New Vstup
                                                    VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                                    VstIN.VstupDat = Datum
                                                    VstIN.VstupCas = mAktualnyCas
                                                    SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                                    drDP, True, SpracNadcas, True, False, False, True)
                                                    drDP("Odchod") = "CD"
                                                ElseIf GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                    drDP("Chyba") = "12"
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie trvania prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - odchod na prerušenie je zaevidovaný neskôr ako je aktuálny čas.")
                                                End If
                                            Else
                                                ' On past days VratSposobUkonceniaDoby chooses
                                                ' between extending the interruption to CasFiktDo
                                                ' and the three SpracujUkoncenieKlzavaPP helpers.
                                                Select Case VratSposobUkonceniaDoby(DobaAktDen, PrerIN)
                                                    Case eKoniecPruznaKlzava.ePodlaFikt
                                                        If DobaAktDen.CasFiktDo <> Nothing Then
                                                            ' ePodlaFikt: leaving on the interruption before
                                                            ' CasFiktDo extends it to CasFiktDo. With
                                                            ' PruzNevyhPoPovPrit for type "R", a leave after
                                                            ' CasPritDo is not extended; when
                                                            ' PruzNevyhPoPovPritZ is set, this applies only to
                                                            ' the codes in that list. Example with CasPritDo
                                                            ' 15:00 and CasFiktDo 16:00: a leave at 14:30 is
                                                            ' extended to 16:00, one at 15:30 is not.
                                                            If HMTime.TimeToSek(VstOT.VstupCas, True) < HMTime.TimeToSek(DobaAktDen.CasFiktDo, True) Then
                                                                NeUkonPodlaFikt = True
                                                                If GlobalLibX.Nastavenia.PruzNevyhPoPovPrit = "1" AndAlso DobaAktDen.TypDoba = "R" Then
                                                                    PrerZoZoznamu = True
                                                                    If GlobalLibX.Nastavenia.PruzNevyhPoPovPritZ <> "" Then
                                                                        Dim PoziciaVPoli As Integer = -1
                                                                        ' When PruzNevyhPoPovPritZ names codes, only a leave
                                                                        ' with one of those codes is exempt from the
                                                                        ' extension.
                                                                        If Not CGlobalLibrary.JeVPoli(VstOT.Prerusenie, GlobalLibX.Nastavenia.PruzNevyhPoPovPritZ, ",", PoziciaVPoli) Then
                                                                            PrerZoZoznamu = False
                                                                        End If
                                                                    End If
                                                                    If PrerZoZoznamu AndAlso DobaAktDen.CasPritDo <> Nothing AndAlso HMTime.TimeToSek(VstOT.VstupCas, True) > HMTime.TimeToSek(DobaAktDen.CasPritDo, True) Then
                                                                        NeUkonPodlaFikt = False
                                                                    End If
                                                                End If
                                                                If NeUkonPodlaFikt Then
                                                                    VstIN = Nothing
                                                                    VstIN = New Vstup
                                                                    VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                                                    VstIN.VstupDat = Datum
                                                                    VstIN.VstupCas = DobaAktDen.CasFiktDo
                                                                    ZaokruhlovatTrvanieDoby = True
                                                                    ' The grading is set only when SpracujInterval
                                                                    ' returns True. ZaokruhlovatTrvanieDoby read back
                                                                    ' selects GrVyhodnotOdch "4" (with mPovodnyOUT set
                                                                    ' to the leave time) or "5".
                                                                    If SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN,
                                                                                    PrerOT, KalAktDen, DobaAktDen, drDP, False, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, True) Then
                                                                        If Not ZaokruhlovatTrvanieDoby Then
                                                                            drDP("GrVyhodnotOdch") = "4"
                                                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) & "' vyhodnotené podľa parametra 'Fiktívne trvanie prerušenia do': " & HMTime.FormatHHMM(DobaAktDen.CasFiktDo))
                                                                            mPovodnyOUT = VstOT.VstupCas
                                                                        Else
                                                                            drDP("GrVyhodnotOdch") = "5"
                                                                        End If
                                                                    End If
                                                                End If

                                                                ' Whether extended or not, the interruption is
                                                                ' carried to the next day when PrerZPredchDna is
                                                                ' "1".
                                                                If Nastavenia.PrerZPredchDna = "1" Then CopyVstupPrerZPredchDna(sPoslednyVstup, VstOT)

                                                            Else
                                                                'nesplnena podmienka ku ukonceniu zamestnanca.....
                                                                If GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                                    drDP("Chyba") = "12"
                                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie trvania prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - odchod na prerušenie je neskôr ako je hodnota parametra 'Fiktívne trvanie prerušenia do' pracovnej doby.")
                                                                End If
                                                                If Nastavenia.PrerZPredchDna = "1" Then CopyVstupPrerZPredchDna(sPoslednyVstup, VstOT)
                                                            End If
                                                        Else
                                                            ' A missing CasFiktDo leaves the interruption open;
                                                            ' error 12 is set only when UpozNevyhPoslPrer is
                                                            ' "1".
                                                            If GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                                drDP("Chyba") = "12"
                                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Nezadaný parameter 'Fiktívne trvanie prerušenia do' pracovnej doby pre daný deň")
                                                            End If
                                                        End If
                                                    ' ePodlaDF closes through SpracujUkoncenieKlzavaPP,
                                                    ' ePodlaDF2 through the variant that also receives
                                                    ' drSD, and ePodlaKonstZamPrerusKon through
                                                    ' SpracujUkoncenieKlzavaPP3.
                                                    Case eKoniecPruznaKlzava.ePodlaDF
                                                        'previest prerusenie podla Denneho fondu
                                                        SpracujUkoncenieKlzavaPP(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                    Case eKoniecPruznaKlzava.ePodlaDF2
                                                        SpracujUkoncenieKlzavaPP2(zam, Datum, drDP, drSD, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                    Case eKoniecPruznaKlzava.ePodlaKonstZamPrerusKon
                                                        SpracujUkoncenieKlzavaPP3(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                End Select
                                            End If
                                        ElseIf JeOdchod(PrerOT) Then
                                            SpracujInterval(Datum, zam, VstOT, Nothing, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                            drDP, True, SpracNadcas, True, False, False, True)
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Prerušennie '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' vyhodnotené ako celodenné.")
                                        End If
                                    Case "2"
                                        ' DalsiDen "2": after an arrival PrerOT it is only
                                        ' reported as a departure; after a departure PrerOT it is
                                        ' processed open-ended.
                                        If JePrichod(PrerOT) Then
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Vyhodnotenie posledného prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' len ako ODCHOD.")
                                        ElseIf JeOdchod(PrerOT) Then
                                            SpracujInterval(Datum, zam, VstOT, Nothing, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                            drDP, True, SpracNadcas, True, False, False, True)
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Vyhodnotenie posledného prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' ako celodenné.")
                                        End If
                                    Case "3"
                                        ' "3" differs from "1": only an arrival PrerOT closes it,
                                        ' no code list is consulted, and a missing CasFiktDo is
                                        ' always error 12. A departure PrerOT carries the
                                        ' interruption to the next day instead of evaluating it.
                                        If JePrichod(PrerOT) Then
                                            If Datum = Date.Today Then
                                                If HMTime.TimeToSek(VstOT.VstupCas, True) < HMTime.TimeToSek(mAktualnyCas, True) Then
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' vyhodnotené do: " & HMTime.FormatHHMM(mAktualnyCas))
                                                    VstIN = Nothing
                                                    VstIN = New Vstup
                                                    VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                                    VstIN.VstupDat = Datum
                                                    VstIN.VstupCas = mAktualnyCas
                                                    SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                                    drDP, True, SpracNadcas, True, False, False, True)
                                                    drDP("Odchod") = "CD"
                                                ElseIf GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                    drDP("Chyba") = "12"
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie trvania prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - odchod na prerušenie je zaevidovaný neskôr ako je aktuálny čas.")
                                                End If
                                            Else
                                                Select Case VratSposobUkonceniaDoby(DobaAktDen, PrerIN)
                                                    Case eKoniecPruznaKlzava.ePodlaFikt
                                                        If DobaAktDen.CasFiktDo <> Nothing Then
                                                            If HMTime.TimeToSek(VstOT.VstupCas, True) < HMTime.TimeToSek(DobaAktDen.CasFiktDo, True) Then
                                                                NeUkonPodlaFikt = True
                                                                ' For "R" with PruzNevyhPoPovPrit "1", a leave after
                                                                ' CasPritDo is not extended to CasFiktDo. Example:
                                                                ' CasPritDo 15:00, so a leave at 15:30 is not
                                                                ' extended.
                                                                If GlobalLibX.Nastavenia.PruzNevyhPoPovPrit = "1" AndAlso DobaAktDen.TypDoba = "R" AndAlso DobaAktDen.CasPritDo <> Nothing AndAlso HMTime.TimeToSek(VstOT.VstupCas, True) > HMTime.TimeToSek(DobaAktDen.CasPritDo, True) Then
                                                                    NeUkonPodlaFikt = False
                                                                End If
                                                                If NeUkonPodlaFikt Then
                                                                    VstIN = Nothing
                                                                    VstIN = New Vstup
                                                                    VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                                                    VstIN.VstupDat = Datum
                                                                    VstIN.VstupCas = DobaAktDen.CasFiktDo
                                                                    ZaokruhlovatTrvanieDoby = True
                                                                    SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN,
                                                                                    PrerOT, KalAktDen, DobaAktDen, drDP, True, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, True)
                                                                    If Not ZaokruhlovatTrvanieDoby Then
                                                                        drDP("GrVyhodnotOdch") = "4"
                                                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) & "' vyhodnotené podľa parametra 'Fiktívne trvanie prerušenia do': " & HMTime.FormatHHMM(DobaAktDen.CasFiktDo))
                                                                    Else
                                                                        drDP("GrVyhodnotOdch") = "5"
                                                                    End If
                                                                End If
                                                                If Nastavenia.PrerZPredchDna = "1" Then CopyVstupPrerZPredchDna(sPoslednyVstup, VstOT)
                                                            Else
                                                                If GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                                    drDP("Chyba") = "12"
                                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie trvania prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - odchod na prerušenie je neskôr ako je hodnota parametra 'Fiktívne trvanie prerušenia do' pracovnej doby.")
                                                                End If
                                                                If Nastavenia.PrerZPredchDna = "1" Then CopyVstupPrerZPredchDna(sPoslednyVstup, VstOT)
                                                            End If
                                                        Else
                                                            drDP("Chyba") = "12"
                                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Nezadaný parameter 'Fiktívne trvanie prerušenia do' pracovnej doby pre daný deň")
                                                        End If
                                                    Case eKoniecPruznaKlzava.ePodlaDF
                                                        SpracujUkoncenieKlzavaPP(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                    Case eKoniecPruznaKlzava.ePodlaDF2
                                                        SpracujUkoncenieKlzavaPP2(zam, Datum, drDP, drSD, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                    Case eKoniecPruznaKlzava.ePodlaKonstZamPrerusKon
                                                        SpracujUkoncenieKlzavaPP3(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                                End Select
                                            End If
                                        ElseIf JeOdchod(PrerOT) Then
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Prerušennie '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' zaevidované pre pokračovanie celodenných prerušení.")
                                            If Nastavenia.PrerZPredchDna = "1" Then
                                                CopyVstupPrerZPredchDna(sPoslednyVstup, VstOT)
                                            End If
                                        End If
                                End Select
                            Else
                                ' A non-full-day interruption that ends the day runs to the
                                ' current time today. On earlier days it is closed through
                                ' VratSposobUkonceniaDoby, where ePodlaFikt extends it to CasFiktDo
                                ' when the leave was earlier. A "V" shift cannot end on an
                                ' interruption (error 8).
                                VstIN = Nothing
                                VstIN = New Vstup
                                Dim VyhodnotitInterval As Boolean
                                ' Example: today at 10:00, an interruption starting at 09:20 is
                                ' evaluated from 09:20 to now and Odchod shows "CD". An
                                ' interruption starting at 10:30 is error 2.
                                If Datum = Date.Today Then
                                    If HMTime.TimeToSek(VstOT.VstupCas, False) < HMTime.TimeToSek(mAktualnyCas, False) Then
                                        VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                        VstIN.VstupDat = Datum
                                        VstIN.VstupCas = Date.Now
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Interval prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' vypočítaný do: " & HMTime.FormatHHMM(VstIN.VstupCas))
                                        VyhodnotitInterval = False
                                        drDP("Odchod") = "CD"
                                        SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, VyhodnotitInterval, SpracNadcas, True, False, False, True)
                                    Else
                                        drDP("Chyba") = "2"
                                        drDP("ChybaPopis") = "Posledné prerušenie v rámci dnešného dňa začína až po aktuálnom čase."
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Posledné prerušenie v rámci dnešného dňa začína až po aktuálnom čase.")
                                    End If
                                ElseIf DobaAktDen.TypDoba <> "V" Then
                                    ' Example: CasFiktDo 16:00 and a leave at 14:30 evaluate
                                    ' 14:30–16:00 and set GrVyhodnotOdch "4". A leave at 16:30
                                    ' gives error 12, but only with UpozNevyhPoslPrer.
                                    Select Case VratSposobUkonceniaDoby(DobaAktDen, PrerIN)
                                        Case eKoniecPruznaKlzava.ePodlaFikt
                                            If HMTime.TimeToSek(VstOT.VstupCas, False) < HMTime.TimeToSek(DobaAktDen.CasFiktDo, True) Then
                                                VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                                VstIN.VstupDat = Datum
                                                VstIN.VstupCas = DobaAktDen.CasFiktDo
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Deň ukončený prerušením '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - koniec podľa položky 'Fiktívne trvanie prerušenia do' pracovnej doby: " & HMTime.FormatHHMM(DobaAktDen.CasFiktDo))
                                                VyhodnotitInterval = False
                                                SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                                drDP, VyhodnotitInterval, SpracNadcas, True, False, False, True)
                                                ' This branch hands the entry to the next day by
                                                ' direct assignment, whatever PrerZPredchDna is.
                                                sPoslednyVstup = VstOT
                                                drDP("GrVyhodnotOdch") = "4"
                                            ElseIf GlobalLibX.Nastavenia.UpozNevyhPoslPrer = "1" Then
                                                drDP("Chyba") = "12"
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie trvania prerušenia '" & VratSkratkuPrerusenia(PrerIN.KodPrerus, False) & "' - odchod na prerušenie je neskôr ako je hodnota parametra 'Fiktívne trvanie prerušenia do' pracovnej doby.")
                                            End If
                                        Case eKoniecPruznaKlzava.ePodlaDF
                                            SpracujUkoncenieKlzavaPP(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                        Case eKoniecPruznaKlzava.ePodlaDF2
                                            SpracujUkoncenieKlzavaPP2(zam, Datum, drDP, drSD, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                        Case eKoniecPruznaKlzava.ePodlaKonstZamPrerusKon
                                            SpracujUkoncenieKlzavaPP3(zam, Datum, drDP, VstOT, VstIN, DobaAktDen, PrerIN, PrerOT, KalAktDen, SpracNadcas)
                                    End Select
                                Else
                                    ' A shift of type "V" cannot end on an interruption; such a
                                    ' day is error 8 and the interruption is not evaluated.
                                    drDP("Chyba") = "8"
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Deň s pracovnou dobou 'VOĽNÁ' nemôže byť ukončený prerušením.")
                                End If
                            End If
                        ElseIf JePrichod(PrerIN) Then
                            ' A day shift ending on an arrival: today it is closed at the current
                            ' time with a departure and Odchod "CD". In the future it is error 2,
                            ' and on a past day it is error 2 too.
                            If Datum = Date.Today Then
                                If HMTime.TimeToSek(VstOT.VstupCas, False) < HMTime.TimeToSek(mAktualnyCas, False) Then
                                    VstIN = Nothing
                                    VstIN = New Vstup
                                    VstIN.Prerusenie = mPrerOdchod.KodPrerus
                                    VstIN.VstupDat = Datum
                                    VstIN.VstupCas = Date.Now
                                    SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                    drDP, False, SpracNadcas, True, False, False, True)
                                    drDP("Odchod") = "CD"
                                Else
                                    drDP("Chyba") = "2"
                                    drDP("ChybaPopis") = "Posledné prerušenie 'PRÍCHOD' v rámci dnešného dňa začína až po aktuálnom čase."
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Posledné prerušenie 'PRÍCHOD' v rámci dnešného dňa začína až po aktuálnom čase.")
                                End If
                            Else
                                drDP("Chyba") = "2"
                                drDP("ChybaPopis") = "Deň s dennou pracovnou dobou nemôže byť ukončený prerušením 'PRÍCHOD'."
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Deň s dennou pracovnou dobou nemôže byť ukončený prerušením 'PRÍCHOD'.")
                            End If
                        End If

                    End If
                Else
                    'NOCNA PRACOVNA DOBA
                    Dim Prerusenie2 As New Prerusenie
                    ' Night shift: Datum's entries form the first half and the next day's entries
                    ' the second. A single entry must be full-day, an arrival or a JePrerusPrichod
                    ' code; anything else is error 6.
                    DatumZajtra = DateAdd(DateInterval.Day, 1, Datum)
                    Dim KonajVetvuCelodenne As Boolean
                    If VstupyZamRow.Length = 0 Then
                        KonajVetvuCelodenne = False
                    ElseIf VstupyZamRow.Length = 1 Then
                        VstIN = New Vstup
                        FrmCreateCisObj(VstupyZamRow(0), VstIN, mCisVstupy)
                        If Not VratPrerusenie(VstIN.Prerusenie, Prerusenie2, drDP) Then
                            Prerusenie2 = Nothing
                            Return False
                        End If
                        KonajVetvuCelodenne = False
                        ' A single full-day entry is processed open-ended and the night ends
                        ' there. CasPoslednePrerusenie is cleared, so the next day takes all of
                        ' its entries.
                        If JePrerusCelodenne(Prerusenie2) Then
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie celodenného prerušenia pre nočnú prac. dobu.")
                            SpracujInterval(Datum, zam, VstIN, Nothing, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                            drDP, False, SpracNadcas, True, False, False, True)
                            VstIN = Nothing
                            KonajVetvuCelodenne = False
                            CasPoslednePrerusenie = Nothing
                        ElseIf JePrichod(Prerusenie2) Then
                            KonajVetvuCelodenne = True
                        ElseIf JePrerusPrichod(Prerusenie2) Then
                            KonajVetvuCelodenne = True
                        Else
                            drDP("Chyba") = "6"
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - Jediné prerušenie v rámci dňa s nočnou prac. dobou nie je 'PRÍCHOD' alebo celodenné prerušenie.")
                            KonajVetvuCelodenne = False
                        End If
                        If Not KonajVetvuCelodenne Then
                            VstIN = Nothing
                        End If
                    Else
                        VstIN = New Vstup
                        FrmCreateCisObj(VstupyZamRow(0), VstIN, mCisVstupy)
                        KonajVetvuCelodenne = True
                    End If

                    If KonajVetvuCelodenne Then
                        If Date.Today = Datum.Date Then
                            ' AktDenACas is True today when CasPoslednePrerusenie is before
                            ' mAktualnyCas and the first entry is not after it. It is always True
                            ' when Datum is yesterday. On older days it stays False, so an
                            ' unfinished night there is error 5.
                            If HMTime.TimeToSek(CasPoslednePrerusenie, False) < HMTime.TimeToSek(mAktualnyCas, False) Then 'aktualny cas
                                AktDenACas = True
                                If HMTime.TimeToSek(VstIN.VstupCas, False) > HMTime.TimeToSek(mAktualnyCas, False) Then
                                    AktDenACas = False
                                End If
                            End If
                        ElseIf Date.Today = DatumZajtra Then
                            AktDenACas = True
                        End If

                        If VstupyZamRow.Length = 1 Then
                            Dim PrerusenieJedine As New Prerusenie
                            VratPrerusenie(CStr(VstupyZamRow(0)("Prerusenie")), PrerusenieJedine, drDP)
                            ' A lone arrival-type entry can get the synthetic CasFiktOd interval.
                            ' Its code is then rewritten to the arrival code in the table row
                            ' itself.
                            If JePrerusPrichod(PrerusenieJedine) Then
                                If HMTime.IsTimeValue(DobaAktDen.CasFiktOd) Then
                                    If HMTime.TimeToSek(DobaAktDen.CasFiktOd, False) < HMTime.TimeToSek(VstIN.VstupCas, False) Then
                                        'doplnujem prerusenie a posuvam 
                                        Dim PrerusenieVst1 As New Vstup
                                        Dim PrerusenieVst2 As New Vstup
                                        PrerusenieVst1.VstupDat = Datum
                                        PrerusenieVst1.VstupCas = DobaAktDen.CasFiktOd
                                        PrerusenieVst1.Prerusenie = Prerusenie2.KodPrerusOdchod
                                        PrerusenieVst2.VstupDat = Datum
                                        PrerusenieVst2.VstupCas = VstIN.VstupCas
                                        PrerusenieVst2.Prerusenie = mPrerPrichod.KodPrerus
                                        ZaokruhlovatTrvanieDoby = True
                                        SpracujInterval(Datum, zam, PrerusenieVst1, PrerusenieVst2, PrerIN,
                                                        PrerOT, KalAktDen, DobaAktDen, drDP, False, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, True)
                                        If Not ZaokruhlovatTrvanieDoby Then
                                            drDP("GrVyhodnotPri") = "4"
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) & "' pred príchodom v intervale: " & HMTime.FormatHHMM(PrerusenieVst1.VstupCas) & " - " & HMTime.FormatHHMM(PrerusenieVst2.VstupCas))
                                        Else
                                            drDP("GrVyhodnotPri") = "5"
                                        End If

                                        VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                        VstupyZamRow(0)("Prerusenie") = mPrerPrichod.KodPrerus
                                    End If
                                Else
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " UPOZORNENIE - Nevyhodnotenie prerušenia typu PRÍCHOD - pracovná doba nemá definovaný fiktívny začiatok.")
                                End If
                                ' VstOT holds this single entry as the open start of the night, to
                                ' be continued by the next-day entries.
                                FrmCreateCisObj(VstupyZamRow(0), VstOT, mCisVstupy)
                            Else
                                FrmCreateCisObj(VstupyZamRow(0), VstOT, mCisVstupy)
                            End If
                        Else
                            For i = 1 To VstupyZamRow.Length - 1
                                VstIN = Nothing : VstOT = Nothing
                                VstIN = New Vstup
                                VstOT = New Vstup
                                FrmCreateCisObj(VstupyZamRow(i - 1), VstIN, mCisVstupy)
                                FrmCreateCisObj(VstupyZamRow(i), VstOT, mCisVstupy)

                                If i = 1 Then
                                    Dim PrerusenieNasl As New Prerusenie
                                    If VratPrerusenie(VstIN.Prerusenie, PrerusenieNasl, drDP) AndAlso JePrerusPrichod(PrerusenieNasl) Then
                                        'doplnim prerusenie od zaciatku doby
                                        If HMTime.IsTimeValue(DobaAktDen.CasFiktOd) Then
                                            If HMTime.TimeToSek(DobaAktDen.CasFiktOd, False) < HMTime.TimeToSek(VstIN.VstupCas, False) Then
                                                Dim PrerusenieVst1 As New Vstup
                                                Dim PrerusenieVst2 As New Vstup
                                                PrerusenieVst1.VstupDat = Datum
                                                PrerusenieVst1.VstupCas = DobaAktDen.CasFiktOd
                                                PrerusenieVst1.Prerusenie = PrerusenieNasl.KodPrerusOdchod
                                                PrerusenieVst2.VstupDat = Datum
                                                PrerusenieVst2.VstupCas = VstIN.VstupCas
                                                PrerusenieVst2.Prerusenie = mPrerPrichod.KodPrerus
                                                ZaokruhlovatTrvanieDoby = True
                                                SpracujInterval(Datum, zam, PrerusenieVst1, PrerusenieVst2, PrerIN,
                                                                PrerOT, KalAktDen, DobaAktDen, drDP, False, SpracNadcas, True, ZaokruhlovatTrvanieDoby, False, True)
                                                If Not ZaokruhlovatTrvanieDoby Then
                                                    drDP("GrVyhodnotPri") = "4"
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PrerOT.KodPrerus, False) &
                                                    "' pred príchodom v intervale: " & HMTime.FormatHHMM(PrerusenieVst1.VstupCas) & " - " &
                                                    HMTime.FormatHHMM(PrerusenieVst2.VstupCas))
                                                Else
                                                    drDP("GrVyhodnotPri") = "5"
                                                End If

                                                VstIN.Prerusenie = mPrerPrichod.KodPrerus

                                            End If
                                        Else
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " UPOZORNENIE - Nevyhodnotenie prerušenia typu PRÍCHOD - pracovná doba nemá definovaný fiktívny začiatok.")
                                        End If
                                    End If
                                End If

                                ' KontrolaNaAktDenACas is evaluated on the pair's end before
                                ' SpracujInterval. A True result, or a full-day interruption with
                                ' DalsiDen "2", marks the night as closed.
                                Dim KontrolaAktDen As Boolean = KontrolaNaAktDenACas(VstOT, AktDenACas)
                                SpracujInterval(Datum, zam, VstIN, VstOT, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                drDP, True, SpracNadcas, True, False, False, True)
                                If Not KontrolaAktDen Then
                                    If JePrerusCelodenne(PrerIN) AndAlso PrerIN.DalsiDen = "2" Then
                                        RsetVarCelodenne = True
                                    End If
                                Else
                                    RsetVarCelodenne = True
                                End If
                            Next
                            ' A final departure also closes the night within Datum.
                            If JeOdchod(PrerIN) Then
                                RsetVarCelodenne = True
                            End If
                        End If

                        ' PrerIN is reloaded from the last entry's code; a code that cannot be
                        ' resolved ends the function.
                        If Not VratPrerusenie(VstOT.Prerusenie, PrerIN, drDP) Then Return False

                        ' Closed within Datum: the next day starts with no carry-over limit, and
                        ' RetPPredch later grades the departure "3".
                        If RsetVarCelodenne Then
                            CasPoslednePrerusenie = Nothing
                            IDPoslVstup = -1
                            RetPPredch = True
                        Else
                            'vstupy nasledujuceho dna
                            Vybrat = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND VstupDat='" & DatumZajtra & "'"
                            ' No sort expression is given, so the next-day rows are taken in table
                            ' order.
                            Dim VstupyZamRowD1 As Data.DataRow() = memTVstupZam.Select(Vybrat)
                            Dim KodPrerusPosl As String
                            Dim PoslJePrichod As Boolean
                            If Not DobaAktDen Is Nothing Then
                                Dim VstupZam As Vstup
                                Dim PrerusenieZam As Prerusenie
                                Dim CasPosunut As Date
                                Dim ZaokruhlujeOdchodNaUhradu As Integer = -1
                                Dim TypZaok As String
                                For j As Integer = 0 To VstupyZamRowD1.Length - 1
                                    VstupZam = New Vstup
                                    FrmCreateCisObj(VstupyZamRowD1(j), VstupZam, mCisVstupy)
                                    PrerusenieZam = New Prerusenie
                                    If Not VratPrerusenie(VstupZam.Prerusenie, PrerusenieZam) Then Exit For
                                    ' The first next-day departure, or full-day code with DalsiDen
                                    ' "2", receives the steps that could not be applied on Datum.
                                    ' Only that row is adjusted before the loop exits.
                                    If VstupZam.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Or
                                        (PrerusenieZam.CelodenneAN And PrerusenieZam.DalsiDen = "2") Then

                                        CasPosunut = VstupZam.VstupCas
                                        mPovodnyOUT = VstupZam.VstupCas
                                        '----------------------------------------------------------------------
                                        If PrerSpracUkonOdch Then
                                            Dim PosuvaOdchod As Boolean = False
                                            ' Same window and new time as the day-shift early
                                            ' departure. Example: CasPritDo 06:00, XIntZa 0,
                                            ' XIntZaPosun 15 with the flag "0" turns a departure
                                            ' at 05:50 into 05:35.
                                            If DobaAktDen.CasPritDo > Date.MinValue Then
                                                If KalAktDen.XIntZa > 0 Then
                                                    If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                                        If (VstupZam.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritDo, False) + ((KalAktDen.XIntZa) * 60))) And
                                                               (VstupZam.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - ((KalAktDen.XIntZaPosun) * 60))) Then _
                                                            PosuvaOdchod = True
                                                    Else
                                                        If (VstupZam.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritDo, False) + ((KalAktDen.XIntZa) * 60))) Then _
                                                            PosuvaOdchod = True
                                                    End If
                                                Else
                                                    If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                                        If (VstupZam.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritDo, False))) And
                                                          (VstupZam.VstupCasSekBezSek > (HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - ((KalAktDen.XIntZaPosun) * 60))) Then _
                                                            PosuvaOdchod = True
                                                    Else
                                                        If (VstupZam.VstupCasSekBezSek < (HMTime.TimeToSek(DobaAktDen.CasPritDo, False))) Then _
                                                        PosuvaOdchod = True
                                                    End If
                                                End If
                                            End If
                                            If PosuvaOdchod Then
                                                mPovodnyOUT = VstupZam.VstupCas
                                                CasPosunut = CDate(VstupyZamRowD1(j)("VstupCas"))

                                                Dim ZaokruhlenyCas As Date
                                                If KalAktDen.XIntZaPosunOdKonDoby = "1" Then
                                                    ZaokruhlenyCas = DateAdd(DateInterval.Minute, KalAktDen.XIntZaPosun * -1, DobaAktDen.CasPritDo)
                                                Else
                                                    ZaokruhlenyCas = DateAdd(DateInterval.Minute, KalAktDen.XIntZaPosun * -1, VstupZam.VstupCas)
                                                End If

                                                VstupyZamRowD1(j)("VstupCas") = ZaokruhlenyCas
                                                VstupZam.VstupCas = ZaokruhlenyCas

                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Posun času prerušenia (skorší odchod) '" &
                                                                        VratSkratkuPrerusenia(VstupZam.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPosunut) _
                                                                        & " -> " & HMTime.FormatHHMM(ZaokruhlenyCas))

                                                'nastavenie zobrazenia casu
                                                If Nastavenia.ZobrZaokPrOd = "1" Then
                                                    mPovodnyOUT = ZaokruhlenyCas
                                                End If

                                            End If
                                        End If
                                        ' TOLERANCIA ODCHODU
                                        If DobaAktDen.TypDoba = "P" AndAlso KalAktDen.XIntTolKon > 0 Then
                                            ' Example: CasPritDo 06:00 with XIntTolKon 5 turns a
                                            ' departure at 05:57 into 06:00; 05:55 does not
                                            ' change.
                                            CasPosunut = VstupZam.VstupCas
                                            Dim VstupCasToInt As Integer = HMTime.TimeToSek(DobaAktDen.CasPritDo, False) - HMTime.TimeToSek(CasPosunut, False)
                                            If VstupCasToInt > 0 AndAlso VstupCasToInt < KalAktDen.XIntTolKon * 60 Then
                                                CasPosunut = DobaAktDen.CasPritDo
                                                VstupyZamRowD1(j)("VstupCas") = DobaAktDen.CasPritDo
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Uplatnenie tolerancie odchodu '" &
                                                VratSkratkuPrerusenia(VstupZam.Prerusenie, False) & "': " & HMTime.FormatHHMM(CasPosunut) & " -> " &
                                                HMTime.FormatHHMM(VstupyZamRowD1(j)("VstupCas")))
                                                If Nastavenia.ZobrZaokPrOd = "1" Then
                                                    mPovodnyOUT = DobaAktDen.CasPritDo
                                                End If

                                            End If
                                        End If
                                        ' zaokrúhľovanie odchodu a neplateny cas na konci doby
                                        ZaokruhlujeOdchodNaUhradu = -1
                                        If DobaAktDen.TypDoba = "P" Or DobaAktDen.TypDoba = "R" Then
                                            ' Rounding applies only when the Datum rounding asked
                                            ' for it. The result goes into StopMicro, which then
                                            ' bounds the earlier next-day rows.
                                            If ZaokruhluOdchod Then
                                                TypZaok = HMTime.VratTypZaok(KalAktDen.KratenieDoba, False)
                                                If Nastavenia.KalZaokOTStred = "0" Then
                                                    CasPosunut = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPosunut, TypZaok, ZaokrOdchD1, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                                Else
                                                    HMTime.TestZaokruhliPrerusCasStred(CasPosunut.ToShortTimeString, PrerusPredStredomD1, TypZaok, 0, DobaAktDen.NocnaAN)
                                                    If Not PrerusPredStredomD1 Then
                                                        CasPosunut = HMTime.StringToTime(HMTime.ZaokruhliXNadol(CasPosunut, TypZaok, ZaokrOdchD1, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                                    Else
                                                        CasPosunut = HMTime.StringToTime(HMTime.ZaokruhliXNahor(CasPosunut, TypZaok, ZaokrOdchD1, DobaAktDen.CasPritDo.Minute, DobaAktDen.NocnaAN))
                                                    End If
                                                End If
                                                VstupyZamRowD1(j)("VstupCas") = CasPosunut
                                                StopMicro = CasPosunut
                                                If ZaokrOdchD1 Then
                                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(VstupZam.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupZam.VstupCas) & " -> " & HMTime.FormatHHMM(StopMicro))
                                                End If
                                                If Nastavenia.ZobrZaokPrOd = "1" Then
                                                    mPovodnyOUT = StopMicro
                                                End If
                                            End If
                                            If ArePrerusNaUhrad90 Then
                                                ' A departure within the first NeplatKon minutes
                                                ' after midnight belongs to the previous day once
                                                ' the unpaid time is removed. With NeplatKon 30, a
                                                ' departure at 00:20 moves to the previous VstupDat
                                                ' with clock time 23:50, and OdchodPresunuty makes it the end
                                                ' of the last interval of Datum. Later departures
                                                ' are only reduced, e.g. 06:00 becomes 05:30.
                                                If HMTime.TimeToSek(CDate(VstupyZamRowD1(j)("VstupCas")), False) <= DobaAktDen.NeplatKon * 60 Then
                                                    'odchod je este v intervale neplateneho casu - presun do predchadzajuceho dna
                                                    VstupyZamRowD1(j)("VstupDat") = DateAdd(DateInterval.Day, -1, CDate(VstupyZamRowD1(j)("VstupDat")))
                                                    ' The clock time is reduced by NeplatKon minutes
                                                    ' after the date is moved back; VstupZamMicro then
                                                    ' becomes the end of the night's last interval.
                                                    VstupyZamRowD1(j)("VstupCas") = DateAdd(DateInterval.Minute, DobaAktDen.NeplatKon * -1, CDate(VstupyZamRowD1(j)("VstupCas")))
                                                    VstupZamMicro = New Vstup
                                                    VstupZamMicro.Prerusenie = CStr(VstupyZamRowD1(j)("Prerusenie"))
                                                    VstupZamMicro.VstupDat = CDate(VstupyZamRowD1(j)("VstupDat"))
                                                    VstupZamMicro.VstupCas = CDate(VstupyZamRowD1(j)("VstupCas"))
                                                    OdchodPresunuty = True
                                                    StopMicro = VstupZamMicro.VstupCas
                                                Else
                                                    ' A later departure stays on the next day and only
                                                    ' loses the unpaid minutes. Example: 06:00 becomes
                                                    ' 05:30.
                                                    VstupyZamRowD1(j)("VstupCas") = DateAdd(DateInterval.Minute, DobaAktDen.NeplatKon * -1, CDate(VstupyZamRowD1(j)("VstupCas")))
                                                    StopMicro = CDate(VstupyZamRowD1(j)("VstupCas"))
                                                End If
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Neplatený čas na konci pracovnej doby: " & DobaAktDen.NeplatKon & " minút")
                                            End If
                                        End If
                                        ' The index of the adjusted departure; rows before it are
                                        ' checked against StopMicro below.
                                        ZaokruhlujeOdchodNaUhradu = j
                                        Exit For
                                    End If
                                    VstupZam = Nothing
                                Next
                                ' zaokrúhľovanie predchadzajucich prerušení
                                If ZaokruhluOdchod AndAlso (ZaokruhlujeOdchodNaUhradu > -1 And ZaokruhlujeOdchodNaUhradu > 0) Then
                                    ' When rounding applied and the departure is not the first
                                    ' next-day row, earlier rows later than StopMicro are pulled
                                    ' down to it.
                                    For j As Integer = 0 To ZaokruhlujeOdchodNaUhradu - 1
                                        VstupZam = New Vstup
                                        FrmCreateCisObj(VstupyZamRowD1(j), VstupZam, mCisVstupy)
                                        If HMTime.TimeToSek(VstupZam.VstupCas, False) > HMTime.TimeToSek(StopMicro, False) Then
                                            VstupyZamRowD1(j)("VstupCas") = StopMicro
                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Zaokrúhlenie času prerušenia '" & VratSkratkuPrerusenia(VstupZam.Prerusenie, False) & "': " & HMTime.FormatHHMM(VstupZam.VstupCas) & " -> " & HMTime.FormatHHMM(StopMicro))
                                            ZaokruhlujeOdchodNaUhradu = j
                                        End If
                                        VstupZam = Nothing
                                    Next
                                End If
                            End If

                            If VstupyZamRowD1.Length = 0 Then
                                ' No next-day rows: with AktDenACas the night is closed at the
                                ' current time. Without it the day is error 5 and the carry-over
                                ' is cleared.
                                If AktDenACas Then
                                    ' If Datum is today, one interval up to mAktualnyCas is
                                    ' evaluated, Odchod shows "CD" and the carry-over is cleared.
                                    If Datum = mAktualnyCas.Date Then
                                        VstIN = Nothing
                                        VstIN = New Vstup
                                        ' The synthetic end has the opposite kind of the open
                                        ' entry: a departure after an arrival, otherwise an
                                        ' arrival.
                                        If JePrichod(PrerIN) Then
                                            VstIN.Prerusenie = mPrerOdchod.KodPrerus
                                        Else
                                            VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                        End If
                                        VstIN.VstupDat = Datum
                                        VstIN.VstupCas = mAktualnyCas
                                        SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, False, SpracNadcas, True, False, False, True)
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie dochádzky do: " & Datum.ToShortDateString & " " & HMTime.FormatHHMM(mAktualnyCas) & " (aktuálny čas)")
                                        drDP("Odchod") = "CD"
                                        CasPoslednePrerusenie = Nothing
                                        IDPoslVstup = -1
                                    Else
                                        VstIN = Nothing
                                        VstIN = New Vstup
                                        If JePrichod(PrerIN) Then
                                            PoslJePrichod = True
                                            VstIN.Prerusenie = mPrerOdchod.KodPrerus
                                        Else
                                            PoslJePrichod = False
                                            KodPrerusPosl = PrerIN.KodPrerus
                                            VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                        End If
                                        VstIN.VstupDat = Datum
                                        ' Datum is closed at the time-of-day value Nothing. A
                                        ' second interval then runs from the start of the next day
                                        ' to mAktualnyCas.
                                        VstIN.VstupCas = Nothing
                                        SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, False, SpracNadcas, True, False, False, True)
                                        VstOT.VstupDat = DatumZajtra
                                        VstOT.VstupCas = Nothing
                                        VstIN.VstupDat = DatumZajtra
                                        VstIN.VstupCas = mAktualnyCas
                                        SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                        drDP, False, SpracNadcas, False, False, False, True)
                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie dochádzky do: " & DatumZajtra.ToShortDateString & " " & HMTime.FormatHHMM(mAktualnyCas) & " (aktuálny čas)")
                                        drDP("Odchod") = "CD"
                                        ' Setting CasPoslednePrerusenie to mAktualnyCas makes the
                                        ' next day's call skip its entries up to that time.
                                        CasPoslednePrerusenie = mAktualnyCas
                                        IDPoslVstup = -1
                                    End If
                                Else
                                    drDP("Chyba") = "5"
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - nočná prac. doba neukončená prerušením ODCHOD alebo celodenných prerušenim typu '3'.")
                                    CasPoslednePrerusenie = Nothing
                                    IDPoslVstup = -1
                                End If
                            Else
                                KodPrerusPosl = PrerIN.KodPrerus
                                ' A departure moved back onto Datum by the unpaid end time closes
                                ' the night with a single interval.
                                If OdchodPresunuty Then
                                    SpracujInterval(Datum, zam, VstOT, VstupZamMicro, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                    drDP, True, SpracNadcas, True, False, False, True)
                                Else
                                    ' Otherwise Datum is closed at the time-of-day value Nothing.
                                    ' The next-day rows are then walked from a synthetic start at
                                    ' Nothing on the next day, which continues the last code, or
                                    ' the arrival code after an arrival.
                                    VstIN = Nothing
                                    VstIN = New Vstup
                                    If JePrichod(PrerIN) Then
                                        PoslJePrichod = True
                                        VstIN.Prerusenie = mPrerOdchod.KodPrerus
                                    Else
                                        PoslJePrichod = False
                                        VstIN.Prerusenie = mPrerPrichod.KodPrerus
                                    End If
                                    VstIN.VstupDat = Datum
                                    VstIN.VstupCas = Nothing
                                    KontrolaNaAktDenACas(VstIN, AktDenACas)
                                    SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                    drDP, False, SpracNadcas, True, False, False, True)
                                    VstOT = Nothing
                                    VstOT = New Vstup
                                    If PoslJePrichod Then
                                        VstOT.Prerusenie = mPrerPrichod.KodPrerus
                                    Else
                                        VstOT.Prerusenie = KodPrerusPosl
                                    End If
                                    VstOT.VstupDat = DatumZajtra
                                    VstOT.VstupCas = Nothing
                                    Dim SpracovatInterval As Boolean
                                    Dim VyhodnotitKoniec As Boolean = False
                                    Dim PoslednyVstupDna As Boolean = False
                                    ' Each step pairs the previous row with row i; for i = 0 the
                                    ' previous row is the synthetic start.
                                    For i = 0 To VstupyZamRowD1.Length - 1
                                        SpracovatInterval = True
                                        VyhodnotitKoniec = True
                                        VstIN = Nothing
                                        VstIN = New Vstup
                                        If VstOT IsNot Nothing Then
                                            If i = 0 Then
                                                FrmCreateCisObj(VstupyZamRowD1(i), VstIN, mCisVstupy)
                                            Else
                                                VstOT = Nothing
                                                VstOT = New Vstup
                                                FrmCreateCisObj(VstupyZamRowD1(i - 1), VstOT, mCisVstupy)
                                                FrmCreateCisObj(VstupyZamRowD1(i), VstIN, mCisVstupy)
                                            End If
                                            If i = VstupyZamRowD1.Length - 1 Then
                                                PoslednyVstupDna = True
                                            End If
                                            ' With DennaDo2DnaC "1", a row after DennaDo2DnaCas
                                            ' ends the walk without being evaluated. Earlier rows
                                            ' move CasPoslednePrerusenie and mPovodnyOUT forward,
                                            ' and before the last row they skip the end check.
                                            If Nastavenia.DennaDo2DnaC = "1" Then
                                                If HMTime.TimeToSek(VstIN.VstupCas, False) > HMTime.StringToSek(Nastavenia.DennaDo2DnaCas) Then
                                                    PoslednyVstupDna = True
                                                    SpracovatInterval = False
                                                Else
                                                    mPovodnyOUT = VstIN.VstupCas
                                                    CasPoslednePrerusenie = VstIN.VstupCas
                                                    If Not PoslednyVstupDna Then
                                                        VyhodnotitKoniec = False
                                                    End If
                                                End If
                                            End If
                                        Else
                                            VstOT = Nothing
                                            VstOT = New Vstup
                                            FrmCreateCisObj(VstupyZamRowD1(i), VstOT, mCisVstupy)
                                            FrmCreateCisObj(VstupyZamRowD1(i + 1), VstIN, mCisVstupy)
                                            If i = VstupyZamRowD1.Length - 2 Then
                                                PoslednyVstupDna = True
                                            End If
                                        End If
                                        ' AktDenVstup comes from KontrolaNaAktDenACas on the row.
                                        Dim AktDenVstup As Boolean = KontrolaNaAktDenACas(VstIN, AktDenACas)
                                        If SpracovatInterval Then
                                            SpracujInterval(Datum, zam, VstOT, VstIN, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                            drDP, True, SpracNadcas, False, False, False, True)
                                        End If
                                        If Not AktDenVstup Then
                                            ' When the row may end the night, a departure closes
                                            ' it, and so does a full-day code with DalsiDen "2".
                                            ' DalsiDen "1" closes it at or after CasCelodenne.
                                            ' Example: CasCelodenne 06:00 and a DalsiDen "1" code
                                            ' at 06:10 close the night.
                                            If VyhodnotitKoniec Then
                                                If JeOdchod(PrerIN) Then
                                                    RsetVarCelodenne = True
                                                ElseIf JePrerusCelodenne(PrerIN) Then
                                                    If PrerIN.DalsiDen = "2" Then
                                                        RsetVarCelodenne = True
                                                    ElseIf PrerIN.DalsiDen = "1" Then
                                                        If CasCelodenne > Date.MinValue AndAlso HMTime.TimeToSek(VstIN.VstupCas, False) >= HMTime.TimeToSek(CasCelodenne, False) Then
                                                            RsetVarCelodenne = True
                                                        End If
                                                        If Not RsetVarCelodenne Then
                                                            ' With UrNocnuDP, a next day with a single row also
                                                            ' closes the night. So does one with two rows where
                                                            ' the second is full-day.
                                                            If UrNocnuDP Then
                                                                If VstupyZamRowD1.Length = 1 Then
                                                                    RsetVarCelodenne = True
                                                                ElseIf VstupyZamRowD1.Length = 2 AndAlso VratPrerusenie(CStr(VstupyZamRowD1(1)("Prerusenie")), PrerusenieD1) AndAlso PrerusenieD1.CelodenneAN Then
                                                                    RsetVarCelodenne = True
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' The closing row's time becomes
                                            ' CasPoslednePrerusenie. Together with IDPoslVstup
                                            ' below, the next day's call takes only rows after it.
                                            If RsetVarCelodenne Then
                                                CasPoslednePrerusenie = VstIN.VstupCas
                                            End If
                                        Else
                                            PoslednyVstupDna = True
                                        End If
                                        ' If nothing set it, CasPoslednePrerusenie falls back to
                                        ' mPovodnyOUT when that holds a time, else to the row's
                                        ' time.
                                        If CasPoslednePrerusenie = Nothing Then
                                            If mPovodnyOUT > Date.MinValue Then
                                                CasPoslednePrerusenie = mPovodnyOUT
                                            Else
                                                CasPoslednePrerusenie = VstIN.VstupCas
                                            End If
                                        End If
                                        ' Only evaluated rows update IDPoslVstup and CasPoslVstup;
                                        ' a row skipped by DennaDo2DnaCas leaves them unchanged.
                                        If SpracovatInterval Then
                                            IDPoslVstup = VstIN.IDVstup
                                            CasPoslVstup = VstIN.VstupCas
                                        End If
                                        If RsetVarCelodenne Then
                                            PoslednyVstupDna = True
                                        End If
                                        ' At the last row, a closed night ends the walk. An open
                                        ' night that KontrolaNaAktDenACas still accepts is closed
                                        ' at the current time on the next day, with Odchod "CD".
                                        If PoslednyVstupDna Then
                                            If RsetVarCelodenne Then Exit For
                                            If KontrolaNaAktDenACas(VstIN, AktDenACas) Then
                                                VstOT = Nothing
                                                VstOT = New Vstup
                                                If JePrichod(PrerIN) Then
                                                    VstOT.Prerusenie = mPrerOdchod.KodPrerus
                                                Else
                                                    VstOT.Prerusenie = mPrerPrichod.KodPrerus
                                                End If
                                                VstOT.VstupDat = DatumZajtra
                                                VstOT.VstupCas = mAktualnyCas
                                                SpracujInterval(Datum, zam, VstIN, VstOT, PrerIN, PrerOT, KalAktDen, DobaAktDen,
                                                                drDP, False, SpracNadcas, False, False, False, True)
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Spracovanie dochádzky do: " & Datum.ToShortDateString & " " & HMTime.FormatHHMM(mAktualnyCas) & " (aktuálny čas)")
                                                drDP("Odchod") = "CD"
                                            Else
                                                ' Otherwise the night stays unfinished as error 5.
                                                ' CasPoslednePrerusenie is set to mAktualnyCas, so
                                                ' the next day skips entries up to now.
                                                drDP("Chyba") = "5"
                                                RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA - nočná prac. doba neukončená prerušením ODCHOD alebo celodenných prerušenim typu '3'.")
                                                CasPoslednePrerusenie = mAktualnyCas
                                                IDPoslVstup = -1
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        'vyhodnotenie casu odchodu
        If Not DobaAktDen Is Nothing AndAlso (drDP("Odchod") & "" <> "" And drDP("Odchod") & "" <> "CD") Then
            ' An Odchod other than empty or "CD" is replaced by mPovodnyOUT when that is set. The
            ' display then shows the time recorded before the adjustments, or after them with
            ' ZobrZaokPrOd.
            If Me.mPovodnyOUT <> Nothing Then drDP("Odchod") = HMTime.FormatHHMM(mPovodnyOUT)
            If HMTime.StringToSek(drDP("Odchod") & "") > 0 Then
                ' GrVyhodnotOdch is graded only for "P" and "R", and only when Odchod is above
                ' zero seconds; "K" is left as it is.
                Select Case DobaAktDen.TypDoba
                    Case "P", "R"
                        Dim DoplnovatNeplatenie As Boolean = True
                        ' For "P" the comparison time is CasMoznyDo when set, otherwise CasPritDo.
                        ' For "R" it is CasPritDo, and an "R" shift without CasPritDo is not
                        ' graded.
                        If DobaAktDen.TypDoba = "P" Then
                            CasOdchDP = DobaAktDen.CasPritDo
                            If Not DobaAktDen.CasMoznyDo = Nothing Then
                                CasOdchDP = DobaAktDen.CasMoznyDo
                            End If
                        Else
                            If DobaAktDen.CasPritDo = Nothing Then
                                DoplnovatNeplatenie = False
                            Else
                                CasOdchDP = DobaAktDen.CasPritDo
                            End If
                        End If
                        ' Rows already graded "4" or "5" keep their grade. Night shifts get "3"
                        ' when closed on Datum and "0" when made night by detection.
                        If DoplnovatNeplatenie AndAlso (drDP("GrVyhodnotOdch") & "" <> "4" And drDP("GrVyhodnotOdch") & "" <> "5") Then
                            If DobaAktDen.NocnaAN And RetPPredch Then
                                drDP("GrVyhodnotOdch") = "3"
                            ElseIf DobaAktDen.NocnaAN And Not RetPPredch And UrNocnuDP Then
                                drDP("GrVyhodnotOdch") = "0"
                            ElseIf HMTime.StringToSek(CStr(drDP("Odchod"))) >= HMTime.TimeToSek(CasOdchDP, True) Then
                                drDP("GrVyhodnotOdch") = "0"
                            Else
                                drDP("GrVyhodnotOdch") = "3"
                            End If
                        End If
                    Case "K"

                End Select
            End If

        End If

        Return False
    End Function

End Class
