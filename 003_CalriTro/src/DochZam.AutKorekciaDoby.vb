' Chooses or changes the working-time pattern (Doba) assigned to one employee-day, and trims that
' day's clock entries for evaluation. VratAutKorekciuDoby runs in one of three modes: fill in a
' pattern with a zero daily fund, fill in a daytime pattern with a nonzero fund, or match the
' day's arrival and departure entries against the calendar's patterns, either within a configured
' tolerance or by smallest time difference. When it assigns a pattern, it writes the code to the
' day row's DobaPreDen, marks KorDoba, returns the pattern through sDoba and raises
' OnPridajProtokol. Candidates come from the shared memTDistDobyKal table filtered by the calendar
' code, except for a configured zero-fund code. UpravaLenInOt reduces an entry array to at most
' one arrival and one departure, depending on whether the day's pattern is a night one.
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class DochZam

#Region "Premenne"

#End Region


#Region "PracDoby"


    ''' <summary>
    ''' Returns True only when it has written a new or changed pattern into dr and sDoba; False
    ''' means the day stays as it is. Vstupy is treated as time-ordered, starting with the day's
    ''' entries and possibly continuing into later dates. PodlaIn selects matching by arrival (eIN),
    ''' by departure (eOUT), or by best fit of both (other values). The two Dopln flags take
    ''' precedence over PodlaIn, and the zero-fund flag is checked first.
    ''' </summary>
    Private Function VratAutKorekciuDoby(ByVal Datum As Date, ByVal Vstupy() As DataRow,
                                         ByVal OsCislo As String,
                                         ByVal sKalendar As Kalendar,
                                         ByRef sDoba As Doba, ByRef dr As DataRow,
                                         ByVal PodlaIn As eAutKorDoby,
                                         ByVal DoplnNulovuDobu As Boolean,
                                         ByVal DoplnPrvuNenulovuDennu As Boolean) As Boolean

        ' Tolerance in seconds around a pattern's start or end time; a setting of 00:30 gives
        ' 1800.
        Dim IntervalSek As Integer
        IntervalSek = HMTime.TimeToSek(Nastavenia.AutPriradInterval)

        ' Reference time for eIN/eOUT matching; in eOUT mode it holds the departure time despite
        ' its name.
        Dim CasPrichodDo_IN As Date
        ' Arrival and departure times used by best-fit scoring; they stay at Date's default value
        ' (Nothing) when not found, and later tests rely on that.
        Dim CasPrichodOd_IN As Date
        Dim CasOdchodOd_OUT As Date

        ' CasPritDenCelko marks a same-day departure found through an interruption with DalsiDen
        ' "1"; in that case only the arrival is scored. CasPritDenDalsi marks a departure found on
        ' a later date, so the end-time gap may wrap past midnight.
        Dim CasPritDenCelko As Boolean = False
        Dim CasPritDenDalsi As Boolean = False

        Dim drDistDobyKal As DataRow
        Dim sDobaKand As Doba
        Dim vIn As Vstup
        Dim vIn0 As Vstup

        ' pr0 means a usable reference time was found; pr1 means the day ends with an arrival
        ' whose departure falls on the next date, i.e. a shift crossing midnight.
        Dim pr0 As Boolean
        Dim pr1 As Boolean

        ' The zero-fund mode does anything only when the day already has a pattern with a nonzero
        ' daily fund.
        If DoplnNulovuDobu Then ' ak ide o doplnenie pracovnej doby podlade nulového denného fondu
            If sDoba Is Nothing Then Return False
            If HMTime.StringToSek(sDoba.DennyFond) = 0 Then Return False

            ' A configured code wins over searching the calendar; KorDoba "3" marks this automatic
            ' fill, while every other correction here uses "2".
            If Nastavenia.AutPriradNulFondKod <> "" Then ' ak je nastavený kód pre priradenie nulového dennéhj fondu tak priraď túto dobu
                ' prirad dobu Nulovydennyfond
                VratDobu(Nastavenia.AutPriradNulFondKod, sDoba)

                dr("KorDoba") = "3" ' OPS_AutomatickeDopHodiny
                dr("DobaPreDen") = sDoba.KodDoba
                RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie nastavenej pracovnej doby s nulovým denným fondom: " & sDoba.KodDoba)
                Return True

            Else ' inak prirad prvu dobu s nulovym denny fondom
                ' prirad pracovnu dobu s nulovým denným fondom
                For Each drDistDobyKal In memTDistDobyKal.Rows
                    If drDistDobyKal("KodKal") = sKalendar.KodKal Then
                        sDobaKand = New Doba
                        If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then
                            If HMTime.TimeToSek(sDobaKand.DennyFond) = 0 Then
                                sDoba = sDobaKand
                                dr("KorDoba") = "3" ' OPS_AutomatickeDopHodiny
                                dr("DobaPreDen") = sDobaKand.KodDoba
                                sDoba = sDobaKand
                                RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie pracovnej doby s nulovým denným fondom: " & sDobaKand.KodDoba)
                                Return True
                            End If
                        End If
                    End If
                Next
                Return False

            End If

        ElseIf DoplnPrvuNenulovuDennu Then ' priradí prvú dennú pracovnú dobu s nenulovým denným fondom
            Dim DrPole() As DataRow
            ' Doubling apostrophes keeps a quote inside the calendar code from breaking the Select
            ' filter expression.
            DrPole = memTDistDobyKal.Select("KodKal='" & Replace(sKalendar.KodKal, "'", "''") & "'")
            ' The first pass prefers a non-night pattern whose daily fund string equals the
            ' calendar's full-day length exactly (for example, both "08:00"). This is a string
            ' comparison, not a comparison in seconds.
            For Each drDistDobyKal In DrPole
                sDobaKand = New Doba
                If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then
                    If HMTime.TimeToSek(sDobaKand.DennyFond) > 0 And sDobaKand.NocnaAN = False Then
                        If sDobaKand.DennyFond = sKalendar.DlzkaCelodenne Then
                            sDoba = sDobaKand
                            dr("KorDoba") = "2" ' OPS_Autokorekcia
                            dr("DobaPreDen") = sDobaKand.KodDoba
                            sDoba = sDobaKand
                            RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie dennej pracovnej doby s nenulovým denným fondom: " & sDobaKand.KodDoba)
                            Return True
                        End If
                    End If
                End If
            Next
            ' The second pass runs only when the day has no pattern yet, and takes the first
            ' non-night pattern with any nonzero fund. If a pattern exists and there is no
            ' exact-length match, the result is False.
            If sDoba Is Nothing Then
                For Each drDistDobyKal In DrPole
                    sDobaKand = New Doba
                    If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then
                        If HMTime.TimeToSek(sDobaKand.DennyFond) > 0 And sDobaKand.NocnaAN = False Then
                            sDoba = sDobaKand
                            dr("KorDoba") = "2" ' OPS_Autokorekcia
                            dr("DobaPreDen") = sDobaKand.KodDoba
                            sDoba = sDobaKand
                            RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie dennej pracovnej doby s nenulovým denným fondom: " & sDobaKand.KodDoba)
                            Return True
                        End If
                    End If
                Next
            End If
            Return False

        Else

            ' Matching mode. FrmCreateCisObj refills vIn from each row it is given; vIn0 keeps the
            ' entry seen just before the first entry dated after Datum.
            vIn = New Vstup
            vIn0 = New Vstup

            ' With AutPriradLenPD set to "1", days whose Sviatok value is anything but "0" are
            ' never corrected.
            If Nastavenia.AutPriradLenPD = "1" AndAlso dr("Sviatok") & "" <> "0" Then Return False

            pr0 = False
            pr1 = False

            If Vstupy.Length = 0 Then
                Return False
            End If

            ' Night detection needs at least two entries. It looks for the first entry dated after
            ' Datum. If the entry before it is an arrival and that later entry is a departure, the
            ' shift crosses midnight and pr1 is set. In eOUT mode, the next-day departure then
            ' becomes the reference time. podm stays -1 when no entry is dated after Datum.
            If Nastavenia.AutPriradNocInOt = "1" AndAlso Vstupy.Length > 1 Then
                ' ak je workflow nocna 1s: rozpoznaj pripadne zmenu dna vramci prveho vstupu

                Dim podm As Integer
                podm = -1
                For i = 0 To Vstupy.Length - 1
                    FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                    If vIn.VstupDat > Datum Then
                        podm = i
                        Exit For
                    End If
                    vIn0 = vIn
                Next

                If podm > -1 AndAlso vIn0.Prerusenie IsNot Nothing AndAlso vIn0.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                    FrmCreateCisObj(Vstupy(podm), vIn, mCisVstupy)
                    If vIn.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                        pr1 = True
                        If PodlaIn = eAutKorDoby.eOUT Then
                            CasPrichodDo_IN = vIn.VstupCas
                            CasOdchodOd_OUT = vIn.VstupCas
                        End If
                    End If
                End If
            End If

            ' Counts the leading entries dated Datum; counting stops at the first entry of another
            ' date. If the only such entry is not an arrival but a full-day interruption, the day
            ' is not matched at all. Assigning PodlaIn its own value leaves the mode unchanged.
            If PodlaIn = eAutKorDoby.eALG Then
                Dim pocetVydajovDna As Integer
                pocetVydajovDna = 0
                For i = 0 To Vstupy.Length - 1
                    FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                    If vIn.VstupDat <> Datum Then
                        Exit For
                    End If
                    pocetVydajovDna += 1
                Next
                ' ak je daný deň len 1 prichod alebo odchod
                If pocetVydajovDna = 1 Then
                    FrmCreateCisObj(Vstupy(0), vIn, mCisVstupy)
                    If vIn.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                        PodlaIn = eAutKorDoby.eALG
                    Else
                        Dim pr As Prerusenie = Nothing
                        VratPrerusenie(Vstupy(0)("Prerusenie") & "", pr, Nothing)
                        If pr IsNot Nothing AndAlso JePrerusCelodenne(pr) Then Return False
                    End If
                End If
            End If

            ' Same single-entry absence check as above, applied to the eINPred mode.
            If PodlaIn = eAutKorDoby.eINPred Then
                Dim pocetVydajovDna As Integer
                pocetVydajovDna = 0
                For i = 0 To Vstupy.Length - 1
                    FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                    If vIn.VstupDat <> Datum Then
                        Exit For
                    End If
                    pocetVydajovDna += 1
                Next
                ' ak je daný deň len 1 prichod alebo odchod
                If pocetVydajovDna = 1 Then
                    FrmCreateCisObj(Vstupy(0), vIn, mCisVstupy)
                    If vIn.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                        PodlaIn = eAutKorDoby.eINPred
                    Else
                        Dim pr As Prerusenie = Nothing
                        VratPrerusenie(Vstupy(0)("Prerusenie") & "", pr, Nothing)
                        If pr IsNot Nothing AndAlso JePrerusCelodenne(pr) Then Return False
                    End If
                End If
            End If


            ' In eIN mode only the first entry counts. It must be an arrival or, when AutPriradO20
            ' is 1, an interruption whose upper-cased code starts with O2 to O9; for example,
            ' "o35" gives "O3" and is accepted.
            If PodlaIn = eAutKorDoby.eIN Then

                FrmCreateCisObj(Vstupy(0), vIn, mCisVstupy)

                Dim IN_OutKalendar As Boolean = False
                If GlobalLibX.Nastavenia.AutPriradO20 = 1 Then

                    Select Case Left(vIn.Prerusenie.ToUpper, 2)
                        Case "O2", "O3", "O4", "O5", "O6", "O7", "O8", "O9"
                            IN_OutKalendar = True
                    End Select
                End If
                If vIn.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Or IN_OutKalendar Then
                    pr0 = True
                    CasPrichodDo_IN = vIn.VstupCas
                End If


            ElseIf PodlaIn = eAutKorDoby.eOUT Then

                ' In eOUT mode with a night crossing, the reference time is already the next-day
                ' departure. Otherwise the code scans backwards for the last departure dated
                ' Datum. If there is none, pr0 stays False and the function returns False.
                If pr1 Then ' ak je prichod do preruseneim na dalsi den  a je stale ten isty den tak nema  dobu pracovnu 
                    pr0 = True
                Else
                    For i = Vstupy.Length - 1 To 0 Step -1
                        FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                        If vIn.VstupDat = Datum AndAlso vIn.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                            pr0 = True
                            CasPrichodDo_IN = vIn.VstupCas
                            Exit For
                        End If
                    Next
                End If
            Else

                ' Best-fit modes: the arrival is the first entry if it is an arrival, or an
                ' interruption with a departure code that counts as an arrival (PrichodAN).
                ' Otherwise it is the first later arrival. Prer's fields are read whenever the
                ' first entry is not a plain arrival.
                FrmCreateCisObj(Vstupy(0), vIn, mCisVstupy)
                Dim Prer As Prerusenie
                VratPrerusenie(Vstupy(0)("Prerusenie") & "", Prer, Nothing)

                ' IN
                If vIn.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                    CasPrichodOd_IN = vIn.VstupCas
                ElseIf Prer.KodPrerusOdchod <> "" And Prer.PrichodAN = True Then
                    CasPrichodOd_IN = vIn.VstupCas
                Else
                    For i = 1 To Vstupy.Length - 1
                        FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                        VratPrerusenie(Vstupy(i)("Prerusenie") & "", Prer, Nothing)
                        If vIn.Prerusenie.ToUpper = mPrerPrichod.KodPrerus.ToUpper Then
                            CasPrichodOd_IN = vIn.VstupCas
                            Exit For

                        ElseIf Prer.TypPrerus = "0" Then

                        End If
                    Next
                End If


                ' OUT
                If pr1 Then  ' ak je prichod do preruseneim na dalsi den  a je stale ten isty den tak nema  dobu pracovnu 
                    pr0 = True
                ElseIf Vstupy.Length > 1 Then
                    For i = Vstupy.Length - 1 To 0 Step -1
                        FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                        If vIn.VstupDat = Datum Then
                            If HMTime.TimeToSek(vIn.VstupCas) <= HMTime.TimeToSek(CasPrichodOd_IN) Then
                                Exit For
                            End If

                            If vIn.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                                CasOdchodOd_OUT = vIn.VstupCas
                                Exit For
                            Else
                                Dim PrerOdch As Prerusenie
                                If VratPrerusenie(vIn.Prerusenie, PrerOdch) Then
                                    If PrerOdch.DalsiDen = "2" Then
                                        CasOdchodOd_OUT = vIn.VstupCas
                                        Exit For
                                    ElseIf PrerOdch.DalsiDen = "1" Then
                                        CasOdchodOd_OUT = vIn.VstupCas
                                        CasPritDenCelko = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' With no same-day departure, later-dated entries are checked. The loop never
                    ' exits early, so while scanning backwards the last assignment wins: the
                    ' earliest qualifying later entry.
                    If CasOdchodOd_OUT = Nothing Then
                        For i = Vstupy.Length - 1 To 0 Step -1
                            FrmCreateCisObj(Vstupy(i), vIn, mCisVstupy)
                            If vIn.VstupDat > Datum Then
                                If vIn.Prerusenie.ToUpper = mPrerOdchod.KodPrerus.ToUpper Then
                                    CasOdchodOd_OUT = vIn.VstupCas
                                    CasPritDenDalsi = True
                                End If
                                Dim PrerOdch As Prerusenie
                                If VratPrerusenie(vIn.Prerusenie, PrerOdch) Then
                                    If PrerOdch.DalsiDen = "2" Then
                                        CasOdchodOd_OUT = vIn.VstupCas
                                        CasPritDenDalsi = True
                                    ElseIf PrerOdch.DalsiDen = "1" Then
                                        CasOdchodOd_OUT = vIn.VstupCas
                                        CasPritDenDalsi = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If

                ' pr0 is set only when both times differ from the default. Without a night
                ' crossing, a single entry never sets it, because the departure search needs two
                ' entries.
                If CasPrichodOd_IN <> Nothing And CasOdchodOd_OUT <> Nothing Then pr0 = True
            End If

            ' Without a reference time nothing is assigned, and the function ends with False.
            If pr0 Then
                ' kontrola, ci je vstup a existujuca doba AN v zmennej doba

                Dim CasDobyDnes As Date

                ' With eIN/eOUT and an existing pattern of type P or K, that pattern is kept if
                ' the reference time lies within ±IntervalSek of its start (eIN) or end (eOUT).
                ' Example: start 06:00 = 21600 s, arrival 06:20 = 22800 s, tolerance 1800: 19800 ≤
                ' 22800 ≤ 23400, so the result is False. An existing pattern of another type is
                ' kept unless a night crossing was detected.
                If (PodlaIn = eAutKorDoby.eIN Or PodlaIn = eAutKorDoby.eOUT) AndAlso sDoba IsNot Nothing Then

                    If sDoba.TypDoba = "P" Or sDoba.TypDoba = "K" Then
                        If PodlaIn = eAutKorDoby.eIN Then
                            ' On a night crossing, an existing daytime pattern skips the tolerance
                            ' check, so a night pattern can replace it.
                            If pr1 Then
                                If sDoba.NocnaAN = False Then
                                    pr0 = False
                                Else
                                    CasDobyDnes = sDoba.CasPritOd
                                End If
                            Else
                                CasDobyDnes = sDoba.CasPritOd
                            End If
                        Else
                            CasDobyDnes = sDoba.CasPritDo
                        End If
                        If pr0 Then
                            If HMTime.TimeToSek(CasDobyDnes) - IntervalSek <= HMTime.TimeToSek(CasPrichodDo_IN) And HMTime.TimeToSek(CasDobyDnes) + IntervalSek >= HMTime.TimeToSek(CasPrichodDo_IN) Then
                                Return False
                            End If
                        End If
                    ElseIf pr1 = False Then

                        Return False
                    End If
                End If

                ' On a night crossing, if the calendar has exactly one night pattern, it is
                ' assigned directly. True is returned even when it equals the current one, but dr
                ' and the log change only when the code differs. With dd = 1, KodDoby holds that
                ' single night code.
                If pr1 Then    ' ak je prichod do preruseneim na dalsi den  a je stale ten isty den tak nema  dobu pracovnu 

                    Dim dd As Integer = 0
                    Dim KodDoby As String

                    For Each drDistDobyKal In memTDistDobyKal.Rows
                        If drDistDobyKal("KodKal") = sKalendar.KodKal Then
                            sDobaKand = New Doba
                            If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then
                                If sDobaKand.NocnaAN Then
                                    dd += 1
                                    KodDoby = sDobaKand.KodDoba
                                End If
                            End If
                            sDobaKand = Nothing
                        End If
                    Next
                    ' prirad pracovnu dobu
                    If dd = 1 Then
                        sDobaKand = New Doba
                        If VratDobu(KodDoby, sDobaKand) Then
                            sDoba = sDobaKand
                            If sDobaKand.KodDoba <> dr("DobaPreDen") Then
                                dr("KorDoba") = "2" ' OPS_Autokorekcia 
                                dr("DobaPreDen") = sDobaKand.KodDoba
                                RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie pracovnej doby (jediná nočná): " & sDobaKand.KodDoba)
                            End If

                            Return True
                        End If
                    End If
                End If

                ' prirad pracovnu dobu
                If PodlaIn = eAutKorDoby.eIN Or PodlaIn = eAutKorDoby.eOUT Then
                    ' Takes the first calendar pattern in table order that has type P, R or K, a
                    ' nonzero fund and a code different from the current one, and whose start
                    ' (eIN) or end (eOUT) lies within the tolerance of the reference time. In eIN
                    ' mode with a night crossing, only night patterns are considered.
                    For Each drDistDobyKal In memTDistDobyKal.Rows

                        Dim checkIN_OUT_Noc As Boolean = True

                        If drDistDobyKal("KodKal") = sKalendar.KodKal Then
                            sDobaKand = New Doba
                            If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then

                                If PodlaIn = eAutKorDoby.eIN Then
                                    If pr1 Then
                                        If sDobaKand.NocnaAN = True Then
                                            CasDobyDnes = sDobaKand.CasPritOd
                                        Else
                                            checkIN_OUT_Noc = False
                                        End If
                                    Else
                                        CasDobyDnes = sDobaKand.CasPritOd
                                    End If
                                Else

                                    CasDobyDnes = sDobaKand.CasPritDo
                                End If

                                If checkIN_OUT_Noc Then

                                    ' And binds tighter than Or in VB, so this reads: (current
                                    ' pattern exists and the codes differ) or there is no current
                                    ' pattern.
                                    If sDoba IsNot Nothing AndAlso sDobaKand.KodDoba <> sDoba.KodDoba Or sDoba Is Nothing Then

                                        If (sDobaKand.TypDoba = "P" Or sDobaKand.TypDoba = "R" Or sDobaKand.TypDoba = "K") AndAlso HMTime.TimeToSek(sDobaKand.DennyFond) > 0 Then

                                            If HMTime.TimeToSek(CasDobyDnes) - IntervalSek <= HMTime.TimeToSek(CasPrichodDo_IN) And HMTime.TimeToSek(CasDobyDnes) + IntervalSek >= HMTime.TimeToSek(CasPrichodDo_IN) Then
                                                sDoba = sDobaKand
                                                dr("KorDoba") = "2" ' OPS_Autokorekcia
                                                dr("DobaPreDen") = sDobaKand.KodDoba
                                                sDoba = sDobaKand
                                                RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie pracovnej doby: " & sDobaKand.KodDoba)
                                                Return True
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next

                Else
                    ' Best fit: every eligible pattern gets a score in seconds and the lowest
                    ' wins. The strict < keeps the earlier row on a tie.
                    Dim MinimalnyRozdielCasu As Integer = Integer.MaxValue
                    Dim sDobaKandMin As Doba = Nothing
                    Dim DobaOdCasKand As Date
                    Dim DobaDoCasKand As Date

                    For Each drDistDobyKal In memTDistDobyKal.Rows
                        Dim checkIN_OUT_Noc As Boolean = True
                        If drDistDobyKal("KodKal") = sKalendar.KodKal Then
                            sDobaKand = New Doba
                            If VratDobu(drDistDobyKal("KodDoba"), sDobaKand) Then

                                If pr1 Then
                                    If sDobaKand.NocnaAN = True Then
                                        DobaOdCasKand = sDobaKand.CasPritOd
                                        DobaDoCasKand = sDobaKand.CasPritDo
                                    Else
                                        checkIN_OUT_Noc = False
                                    End If
                                Else
                                    DobaOdCasKand = sDobaKand.CasPritOd
                                    DobaDoCasKand = sDobaKand.CasPritDo
                                End If

                                If checkIN_OUT_Noc Then
                                    If sDobaKand.TypDoba = "P" Or sDobaKand.TypDoba = "R" Or sDobaKand.TypDoba = "K" Then

                                        If HMTime.TimeToSek(sDobaKand.DennyFond) > 0 Then

                                            ' eINPred rejects patterns that start before the
                                            ' arrival, and scores by arrival only.
                                            If PodlaIn = eAutKorDoby.eINPred AndAlso HMTime.TimeToSek(DobaOdCasKand) < HMTime.TimeToSek(CasPrichodOd_IN) Then
                                                checkIN_OUT_Noc = False
                                            End If

                                            If checkIN_OUT_Noc Then
                                                ' The score starts with the start-time gap. The
                                                ' end-time gap is added unless the departure came
                                                ' through DalsiDen "1" or the mode is eINPred.
                                                Dim rozdChodyCas As Integer = Math.Abs(HMTime.TimeToSek(DobaOdCasKand) - HMTime.TimeToSek(CasPrichodOd_IN))
                                                If CasPritDenCelko = False And Not (PodlaIn = eAutKorDoby.eINPred) Then

                                                    If CasPritDenDalsi = False Then
                                                        rozdChodyCas = rozdChodyCas + Math.Abs(HMTime.TimeToSek(DobaDoCasKand) - HMTime.TimeToSek(CasOdchodOd_OUT))
                                                    Else
                                                        ' For a departure on a later date, the direct gap A
                                                        ' is compared with the gap wrapping over midnight, B
                                                        ' = |86400 - end + departure|. Example: end 22:00 =
                                                        ' 79200, departure 06:00 = 21600, so A = 57600 and B
                                                        ' = 28800, and B is added.
                                                        Dim A As Integer = Math.Abs(HMTime.TimeToSek(DobaDoCasKand) - HMTime.TimeToSek(CasOdchodOd_OUT))
                                                        Dim B As Integer = Math.Abs(86400 - HMTime.TimeToSek(DobaDoCasKand) + HMTime.TimeToSek(CasOdchodOd_OUT))
                                                        If A < B Then
                                                            rozdChodyCas = rozdChodyCas + A
                                                        Else
                                                            rozdChodyCas = rozdChodyCas + B
                                                        End If
                                                    End If
                                                End If

                                                If rozdChodyCas < MinimalnyRozdielCasu Then
                                                    sDobaKandMin = sDobaKand
                                                    MinimalnyRozdielCasu = rozdChodyCas
                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Only a different pattern is written; if the best fit is already assigned,
                    ' the code falls through to False.
                    If sDobaKandMin IsNot Nothing Then
                        If sDoba Is Nothing OrElse sDoba.KodDoba <> sDobaKandMin.KodDoba Then
                            dr("KorDoba") = "2" ' OPS_Autokorekcia
                            dr("DobaPreDen") = sDobaKandMin.KodDoba
                            sDoba = sDobaKandMin
                            RaiseEvent OnPridajProtokol(OsCislo, " Automatické priradenie pracovnej doby: " & sDobaKandMin.KodDoba)
                            Return True
                        End If
                    End If


                End If

            End If
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the entries needed for first-in/last-out evaluation: at most one arrival followed by
    ''' one departure. The input comes back unchanged when no pattern is given, the array is empty,
    ''' or its only entry is a full-day interruption.
    ''' </summary>
    Private Function UpravaLenInOt(ByVal Vstupy() As DataRow, ByRef sDobaAktDen As Doba, ByVal IntervalPoPolnoci As Boolean) As DataRow()
        ' Metoda upravi pole vstupov tak, aby slikalo len vstup a vystup 
        '   v pripade, ze je zamestnanec v noci v praci


        Dim vInN As Integer
        Dim vOutInN As Integer

        Dim pocet As Integer
        Dim i As Integer
        Dim j As Integer

        Dim vstupyNew As DataRow()

        Dim pr As Prerusenie

        If sDobaAktDen Is Nothing Then Return Vstupy
        If Vstupy.Length = 0 Then Return Vstupy

        vInN = -1
        vOutInN = -1

        pocet = Vstupy.Length

        ' Clone copies the array of row references, not the rows. For a night pattern with
        ' IntervalPoPolnoci set, this full copy is what gets returned.
        vstupyNew = Vstupy.Clone

        ' ak sa jedna o skrateny den, tj. iba prichod a odchod z pracovneho casu, nenechaj skratit
        If Vstupy.Length = 1 AndAlso VratPrerusenie(Vstupy(0)("Prerusenie") & "", pr) AndAlso JePrerusCelodenne(pr) Then
            Return Vstupy
        End If

        ' Daytime pattern: takes the first arrival and the last departure, wherever they occur.
        If sDobaAktDen.NocnaAN = False Then
            ' ak aktualny den nema pracovnu dobu nocnu tak z vystupnych vstupov vyber prvy in a posledny out 

            ' ak sa prvykrat vyskytol prichod, tak sa nasledne nemoze obnovit new prichod
            For i = 0 To pocet - 1
                If Vstupy(i)("Prerusenie") = mPrerPrichod.KodPrerus Then
                    vInN = i
                    Exit For
                End If
            Next

            For i = pocet - 1 To 0 Step -1
                If Vstupy(i)("Prerusenie") = mPrerOdchod.KodPrerus Then
                    vOutInN = i
                    Exit For
                End If
            Next

            ' definovanie novej dlzky UpravenychVstupov
            j = 0
            If vInN > -1 Then j = j + 1
            If vOutInN > -1 Then j = j + 1
            ' j is 0, 1 or 2; a ReDim upper bound of -1 yields an empty array when neither entry
            ' is found. The result keeps the arrival ahead of the departure.
            ReDim vstupyNew(j - 1)

            i = 0
            If vInN > -1 Then
                Array.Copy(Vstupy, vInN, vstupyNew, i, 1)
                i = i + 1
            End If

            If vOutInN > -1 Then
                Array.Copy(Vstupy, vOutInN, vstupyNew, i, 1)
            End If

        ElseIf Not IntervalPoPolnoci Then
            ' ak aktualny den ma pracovnu dobu nocnu, vyber prvy prichod a odchod, ak je poslednym vstupom

            ' ak sa prvykrat vyskytol prichod, tak sa nasledne nemoze obnovit new prichod
            For i = 0 To pocet - 1
                If Vstupy(i)("Prerusenie") = mPrerPrichod.KodPrerus Then
                    vInN = i
                    Exit For
                End If
            Next

            ' For a night pattern, a departure is kept only if it is the very last entry; earlier
            ' departures are dropped.
            If Vstupy(pocet - 1)("Prerusenie") = mPrerOdchod.KodPrerus Then
                vOutInN = pocet - 1
            End If

            j = 0
            If vInN > -1 Then j = j + 1
            If vOutInN > -1 Then j = j + 1
            ReDim vstupyNew(j - 1)

            i = 0
            If vInN > -1 Then
                Array.Copy(Vstupy, vInN, vstupyNew, i, 1)
                i = i + 1
            End If

            If vOutInN > -1 Then
                Array.Copy(Vstupy, vOutInN, vstupyNew, i, 1)
            End If
        End If

        Return vstupyNew

    End Function

#End Region

End Class
