' Evaluates one employee day inside DochZam and rolls it into the running totals. SpracujPoDni
' works in stages. First it adjusts interruptions and additions on the day row. It then builds
' worked time in the local odpracovaneTxt through the limits, tolerance, rounding and offline
' night split, and writes it back so the premium, holiday and overtime steps read it from the row.
' After the fund-based cuts it adds the day into the totals row, computes the plus/minus
' difference and its running value from PMKDpredch, and ends with weekly totals, the day marker
' and meal vouchers. Log lines go out through OnPridajProtokol, and the offline split through
' OnWriteSysLogFile.
Option Strict Off
Option Explicit On

Partial Public Class DochZam

    ''' <summary>
    ''' Evaluates one employee's day. drDP1 is the day row and drSD1 the running totals row, and
    ''' both are changed in place. The steps run in a fixed order because later ones read what
    ''' earlier ones wrote to the day row. Corrections are stored with a leading "*". Steps guarded
    ''' by JeCasKorekcia leave such a value as it stands.
    ''' </summary>
    Private Function SpracujPoDni(zam As Zamestnanec, ByRef sDoba As Doba, SpracNadcas As Boolean,
                                  ByRef drDP1 As DataRow, ByRef drSD1 As DataRow, ByRef sKalendar As Kalendar, sTolerancia As Integer,
                                  Datum As DateTime, PriezMeno As String, VyhodnotenieNeodSvZP As Boolean, DruheSpracSNadcasom As Boolean, PMKDpredch As String, ByRef PrenosDoDalsiehoDna As String) As Boolean
        ' Cleared before the calendar check, so a caller never sees a carry-over from an earlier
        ' day, even on the early exit.
        PrenosDoDalsiehoDna = ""

        ' Without a calendar neither row is touched, and the caller gets only the cleared
        ' carry-over.
        If sKalendar Is Nothing Then Return False

        Dim OsCislo As String
        Dim iPom As Integer
        ' The ct* locals hold the snapshot taken further down. Later steps compare against these,
        ' not the live row columns, so changes made to the row after the snapshot don't feed back
        ' into them. ctOdprNahr is the one exception.
        Dim ctFond As String
        Dim FondTxt As String
        Dim ctOdprac As String
        Dim OdpracovaneKor As String
        ' Holds the part of the fund filled in on a holiday when XNahrSv is "2". It stays empty on
        ' other days, and when non-empty it is added to the monthly worked sum and to the
        ' plus/minus difference.
        Dim FondTxtPomDoplnenie As String
        Dim odpracovaneTxt As String
        Dim ctOdprPrer As String
        Dim ctOdprPrerPripl As String
        Dim ctOdprNahr As String
        Dim ctNeodZapoc As String
        Dim ctNeodBezZapoc As String
        ' Seconds of tolerance actually added to worked time on this day. It stays 0 when no
        ' tolerance applied, and the premium step uses that zero to choose between passing the
        ' tolerance on and mode "B".
        Dim TolPriplSekPom As Integer
        ' Decided once in the worked-time rounding step and reused by the premium and overtime
        ' rounding. When the rounding block is skipped it keeps its initial True.
        Dim Zaokruhlovat As Boolean
        ' Each ZaokruhliVyslednyCas call receives this flag, and it is read right after to decide
        ' whether a rounding line is logged.
        Dim ZaokruhlenyCas As Boolean
        Dim PocetDni As Integer
        ' KorPopol and KorNocny become True only when a PP or NO correction row matched. A
        ' corrected premium is then kept out of the tolerance, minimum, maximum and rounding steps
        ' and out of the second monthly addition.
        Dim KorPopol As Boolean
        Dim KorNocny As Boolean
        ' Holiday time actually assigned on this day. It is reset before the holiday step and
        ' added into the plus/minus difference near the end, and it stays empty when no holiday
        ' time is given.
        Dim NeodplacaneSviatky As String
        Dim NadcasTxt As String
        Dim strAdd As String
        Dim OdpracSvTxt As String
        Dim OdpracPpTxt As String
        Dim OdpracSoTxt As String
        Dim OdpracNeTxt As String
        Dim KorOdpracPp As String
        Dim KorOdpracSv As String
        Dim KorOdpracSvPp As String
        Dim kodPripl As String
        ' Stays Nothing when PriplNavysMzdZvyh is empty, which turns off adding listed premiums to
        ' every wage benefit below.
        Dim arrPriplNavysenieMzdZvyh() As String
        Dim MzZvSum As String
        Dim PriplMzdZvyh As String
        Dim drKorPripl As DataRow()
        Dim OdpracCezSvPom As String
        Dim drTyzden As DataRow
        Dim drTPrerusenia As DataRow
        Dim TrvaniePrerBezKor As String
        Dim sObmedzenie As Obmedzenie
        Dim strWhere As String
        Dim drObmPrer As DataRow()
        Dim dlzkaCdSek As Integer
        Dim pom2 As Integer
        Dim pom3 As Integer
        Dim ZmenaNadcasu As Integer
        Dim NahradaNeodprac As Integer
        Dim PauzaSek As Integer
        Dim AkceptNeodpracSek As Integer
        Dim sucetSek As Integer
        Dim CasPrichod As String
        Dim CasOdchod As String
        Dim PauzaTxt As String
        Dim PauzaKod As String
        Dim OdpracMimoInt As Boolean
        Dim Nekratit As Boolean
        Dim intervalSek As Integer
        Dim odprNahrSek As Integer
        Dim PauzaCerpanaSek As Integer
        Dim tolRozdiel As String
        Dim tolSek As Integer
        Dim casPredZaokr As String
        Dim prenos As String
        Dim fondCas As DateTime
        Dim odprCas As String
        Dim drZamPripl As DataRow()
        Dim trvaniePripl As Decimal
        Dim sZamPripl As ZamPripl
        Dim sZamPriplOp As ZamPriplOp
        Dim odprPrer As String
        Dim Vyhodnotit As Boolean
        Dim koef As Double
        Dim rozdielSv As String
        Dim drKorPR As DataRow()
        Dim korPriplTxt As String
        Dim kratPopol As Boolean
        Dim kratNocny As Boolean
        Dim popolSek As Integer
        Dim nocnySek As Integer
        Dim rozdPopol As Integer
        Dim rozdNocny As Integer
        Dim popolSekB As Integer
        Dim nocnySekB As Integer
        Dim rozdPopolB As Integer
        Dim rozdNocnyB As Integer
        Dim drDobaInePrip As DataRow()
        Dim idx As Integer
        Dim neodSvSum As String
        Dim NeodpracSv As String
        Dim korNeodSv As String
        Dim drKorNS As DataRow()
        Dim fondSv As String
        Dim vyhodnotitSv As Boolean
        Dim trvanieSvUpravene As Boolean
        Dim fondSvTrvanie As String
        Dim svSek As Integer
        Dim prerSek As Integer
        Dim sSviatokOp As SviatokOp
        Dim sSviatok As Sviatok
        Dim drPrer As DataRow
        Dim sPrerusenie As Prerusenie
        Dim zapocitat As Boolean
        Dim drKorNA As DataRow()
        Dim korNadcas As String
        Dim sKor As KorekciaPripl
        Dim nadcasSum As String
        Dim nahrada As String
        Dim odprSNahr As String
        Dim NadcasDenny As String
        Dim vyhodnNadcas As Boolean
        Dim nadcasSumTxt As String
        Dim odprUprav As String
        Dim zapocitatNadcas As Boolean
        Dim prikazPred As String
        Dim nadcasNoSum As String
        Dim rozdielSek As Integer
        Dim pauzaRozdSek As Integer
        Dim odprPrerSum As String
        Dim sumTxt As String
        Dim odprTxt As String
        Dim datumDna As DateTime
        Dim pmTxt As String
        Dim odprCelk As String
        Dim drOdpracovaneTyzden As DataRow

        ' The personal number keys every correction lookup and every log line written below.
        OsCislo = zam.OsCislo

        ' A negative worked time is reset first, because every later step adds to this column.
        If HMTime.StringToSek(drDP1(mPrerOdchod.KodPrerus) & "") < 0 Then
            ' Reset to 00:00 rather than cleared, so the column still holds a time that
            ' StringToSek and TimeAdd can read in the following steps.
            drDP1(mPrerOdchod.KodPrerus) = "00:00"
        End If

        'korekcia prace cez sviatok
        If Nastavenia.DB_KorPripl Then
            ' A correction applies only when exactly one matching row exists. No row, or several
            ' rows, leave the computed value in use. The same rule holds for every correction type
            ' below.
            drKorPripl = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "OV" & "'")
            If drKorPripl.Length = 1 Then
                ' KorekciaDenPrehl "K" marks the day as corrected. Near the end any non-empty
                ' value sets PriznakDen to "A", and it also keeps the fictitious-interruption
                ' adjustment from running on this day.
                drDP1("KorekciaDenPrehl") = "K"
                OdpracCezSvPom = ""
                ' The matched correction is recorded through VyplnTabKorekcii before its value is
                ' used. Every correction type below repeats this call with its own row.
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPripl(0)("TypKorekciaPripl"), drKorPripl(0)("KorekciaPripl"), drKorPripl(0)("ZmenaKorekciaPripl"), drKorPripl(0)("PriezviskoMenoEvid"), "")
                ' The stored holiday-work value carries the "*" marker, and the sum is kept
                ' without it.
                OdpracCezSvPom = "*" & CStr(drKorPripl(0)("KorekciaPripl"))
                drDP1("OdprCezSv") = OdpracCezSvPom
                ' The running holiday-work sum is built with TimeAdd and then stripped of the
                ' marker, so corrected and computed days add up alike.
                drSD1("OdprCezSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(drSD1("OdprCezSvSum") & "", OdpracCezSvPom))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia práce cez sviatok: " & HMTime.FormatHHMM(OdpracCezSvPom))
            Else
                ' With no correction, the holiday-work time already on the row goes into the sum.
                drSD1("OdprCezSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(drSD1("OdprCezSvSum") & "", drDP1("OdprCezSv") & ""))
            End If
        End If

        ' Weekly fund is collected only when the weekly view is on and VratTyzden returns a week
        ' row.
        If Nastavenia.ZobrazTyzdDoch = "1" AndAlso VratTyzden(OsCislo, Datum, drTyzden) > 0 Then
            ' The day's fund goes into the week row here. The matching worked time, substitution
            ' and overtime are added to the week only at the end, after every cut, so the week
            ' holds final values.
            drTyzden("Fond") = HMTime.TimeAdd(drTyzden("Fond") & "", drDP1("Fond") & "")
        End If

        ' Adjusts premium durations on the row before breaks and limits are applied.
        UpravTrvanieKorDobaPriplPoDni(OsCislo, drDP1)

        ' Only logs how many mandatory-break intervals mTablePauzyDen holds for the day. Nothing
        ' is computed from the count here.
        If mTablePauzyDen.Rows.Count > 0 Then
            RaiseEvent OnPridajProtokol(OsCislo, " Počet intervalov povinnej prestávky: " & CStr(mTablePauzyDen.Rows.Count))
        End If

        ' Break completion runs before the duration limits, so a completed break is also capped.
        X1SpracujDoplneniePrestavky(OsCislo, sDoba, drDP1, sKalendar)

        'obmedzenie dlzky trvania prerusenia
        If mPocetObmedzeniTable > 0 AndAlso sDoba IsNot Nothing Then
            ' Every interruption type in mTablePrerusenia is visited. The limit lookup runs only
            ' for types that appear in TableSumarPrer for this employee.
            For Each drTPrerusenia In mTablePrerusenia.Rows
                If TableSumarPrer.Select("OsCislo='" & drDP1("OsCislo") & "' AND KodPrerus='" & drTPrerusenia("KodPrerus") & "'").Length > 0 Then
                    ' The unmarked length is the value compared with the limits. The correction
                    ' test on the next line then keeps any corrected value exactly as entered.
                    TrvaniePrerBezKor = HMTime.VratCasBezKorekcie(drDP1(drTPrerusenia("KodPrerus")) & "")

                    If Not HMTime.JeCasKorekcia(drDP1(drTPrerusenia("KodPrerus")) & "") Then
                        If Not sDoba Is Nothing Then
                            ' Limits are matched by schedule code and interruption code. Their
                            ' validity period, PlatnostObmOd to PlatnostObmDo, must include the
                            ' day's date.
                            strWhere = "KodDoba='" & sDoba.KodDoba & "' AND KodPrerus='" & drTPrerusenia("KodPrerus") & "' AND " & CGlobalLibrary.WherePlatneDatum(drDP1("Datum"), "PlatnostObmOd", "PlatnostObmDo")
                            sObmedzenie = New Obmedzenie
                            drObmPrer = memTObmedzenie.Select(strWhere)

                            For Each dr As DataRow In drObmPrer
                                If Not FrmCreateCisObj(dr, sObmedzenie, mCisObmedzenie) Then
                                    sObmedzenie = Nothing
                                End If
                                If Not sObmedzenie Is Nothing Then
                                    ' A limit that isn't a valid time is ignored. Only a longer
                                    ' value is cut, never a shorter one raised.
                                    If HMTime.IsTimeValue(sObmedzenie.MaxRozsah) AndAlso HMTime.StringToSek(TrvaniePrerBezKor) > HMTime.TimeToSek(sObmedzenie.MaxRozsah) Then
                                        RaiseEvent OnPridajProtokol(drDP1("OsCislo"), " Obmedzenie dĺžky trvania prerušenia '" & VratSkratkuPrerusenia(drTPrerusenia("KodPrerus") & "", False) & "' : " & HMTime.FormatHHMM(sObmedzenie.MaxRozsah))
                                        ' Each matching limit is compared with the original length
                                        ' held in TrvaniePrerBezKor, not with a value already cut,
                                        ' so with several exceeding limits the last one in the
                                        ' selection stays. For example, 05:00 against 04:00 then
                                        ' 03:00 ends at 03:00.
                                        drDP1(drTPrerusenia("KodPrerus")) = HMTime.FormatHHMM(sObmedzenie.MaxRozsah)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        ' On the listed special dates, in a calendar without continuous operation, a day with zero
        ' worked time and no correction gets the configured interruption set to the length
        ' VratDlzkuCdPdSek returns. If that call fails, the day is left as it was.
        If GlobalLibX.Nastavenia.SpecSv1Datumy <> "" AndAlso GlobalLibX.Nastavenia.SpecSv1CDPrer <> "" AndAlso sKalendar.XNepretrzitaPrev = "0" Then
            ' Worked time must be exactly zero and uncorrected, and the configured interruption
            ' must be uncorrected too. Any recorded work leaves the special date alone.
            If Not HMTime.JeCasKorekcia(drDP1(GlobalLibX.Nastavenia.SpecSv1CDPrer) & "") AndAlso Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") AndAlso HMTime.StringToSek(drDP1(mPrerOdchod.KodPrerus) & "") = 0 Then
                If JeSpecDatum(Datum, GlobalLibX.Nastavenia.SpecSv1Datumy) Then
                    ' VratDlzkuCdPdSek returns success and fills dlzkaCdSek with the length in
                    ' seconds, and only that length is written to the interruption.
                    If VratDlzkuCdPdSek(sDoba, sKalendar, dlzkaCdSek, 0) Then
                        drDP1(GlobalLibX.Nastavenia.SpecSv1CDPrer) = HMTime.SekToString(dlzkaCdSek)
                    End If
                End If
            End If
        End If

        ' Must run before the snapshot below. It fills OdpracPrerusenie, OdpracPreruseniePrip and
        ' OdpracNahrada, which the snapshot and every later step read.
        X1VypocetDennejSumPrerAkoOdprOdprspripNahr(zam.OsCislo, drDP1, sDoba, sKalendar)

        'pripocitanie prestavky nad povinnu dlzku
        If Nastavenia.KladnyRozdPrest = "1" Then
            If Not sDoba Is Nothing Then
                If Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
                    If sDoba.PauzaPrerus <> "" Then
                        ' The mandatory break length in seconds. This step needs the schedule to
                        ' name a break interruption, and a corrected worked time is never
                        ' increased.
                        pom2 = HMTime.TimeToSek(sDoba.PauzaDlzka)
                        ' A mandatory length of zero disables this step.
                        If pom2 > 0 Then
                            pom3 = HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "")
                            ' Only the part of the break above the mandatory length is added. For
                            ' example, 00:30 mandatory and 00:45 taken add 00:15 to worked time.
                            ' An equal or shorter break adds nothing.
                            If pom3 > pom2 Then
                                ZmenaNadcasu = pom3 - pom2
                                drDP1(mPrerOdchod.KodPrerus) = HMTime.TimeAdd(drDP1(mPrerOdchod.KodPrerus) & "", HMTime.SekToString(ZmenaNadcasu))
                                RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie prestávky v trvaní " & HMTime.FormatHHMM2(HMTime.SekToString(ZmenaNadcasu)) & " k celkovej odpracovanej dobe")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If Not sKalendar Is Nothing Then
            'ak je akceptovane neodpracovanie v pracov dobe
            If sKalendar.XAkceptNeodprac > 0 Then

                ' Marked as soon as the calendar allows it, even on a corrected day where nothing
                ' is added.
                drSD1("BoloUplatTol") = "1"

                If Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
                    ' The base is the unworked time not counted into the fund, as the row holds it
                    ' before this call.
                    NahradaNeodprac = HMTime.StringToSek(drDP1("NeodpracBezZapoc") & "")

                    PauzaSek = 0
                    If Not sDoba Is Nothing Then
                        If sDoba.PauzaPrerus <> "" Then PauzaSek = HMTime.TimeToSek(sDoba.PauzaDlzka)
                    End If

                    ' The mandatory break is removed first, so a day whose only shortfall is the
                    ' break gets nothing added.
                    NahradaNeodprac = NahradaNeodprac - PauzaSek

                    ' Zero or a negative value after removing the break adds nothing.
                    If NahradaNeodprac > 0 Then
                        AkceptNeodpracSek = sKalendar.XAkceptNeodprac * 60
                        ' The addition is capped at the accepted limit. For example, a limit of 15
                        ' minutes is 900 seconds, so 00:10 unworked adds 00:10 while 00:40
                        ' unworked adds only 00:15. PripocitaneKOdpr records the amount actually
                        ' added.
                        If NahradaNeodprac <= AkceptNeodpracSek Then
                            drDP1(mPrerOdchod.KodPrerus) = HMTime.TimeAdd(drDP1(mPrerOdchod.KodPrerus) & "", HMTime.SekToString(NahradaNeodprac))
                            drDP1("PripocitaneKOdpr") = HMTime.SekToString(NahradaNeodprac)
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie neodpracovanej doby " & HMTime.FormatHHMM2(HMTime.SekToString(NahradaNeodprac)) & " k celkovej odpracovanej dobe")
                        Else
                            drDP1(mPrerOdchod.KodPrerus) = HMTime.TimeAdd(drDP1(mPrerOdchod.KodPrerus) & "", HMTime.SekToString(AkceptNeodpracSek))
                            drDP1("PripocitaneKOdpr") = HMTime.SekToString(AkceptNeodpracSek)
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie neodpracovanej doby " & HMTime.FormatHHMM2(HMTime.SekToString(AkceptNeodpracSek)) & " k celkovej odpracovanej dobe")
                        End If
                    End If
                End If
            ElseIf sKalendar.XAkceptNeodprac < 0 Then
                ' A negative limit only records its size, for example -20 gives 00:20. Worked time
                ' is not changed.
                drDP1("PripocitaneKOdpr") = HMTime.SekToString(Math.Abs(sKalendar.XAkceptNeodprac) * 60)
            End If
        End If

        FondTxtPomDoplnenie = ""

        ' Evaluating unworked holidays forces the overtime path for this call only, because the
        ' parameter is passed by value.
        If VyhodnotenieNeodSvZP Then
            SpracNadcas = True
        End If

        ' Fund for the holiday calculation: the day row when FondZPracDoby is "1", otherwise the
        ' calendar's full-day length, otherwise 00:00.
        If GlobalLibX.Nastavenia.FondZPracDoby = "1" Then
            ' FondTxt feeds only the holiday amounts computed further down. The fund and overtime
            ' comparisons use ctFond or the schedule's daily fund instead.
            FondTxt = drDP1("Fond") & ""
        ElseIf Not sKalendar Is Nothing Then
            FondTxt = HMTime.SekToString(HMTime.TimeToSek(sKalendar.DlzkaCelodenne))
        Else
            FondTxt = "00:00"
        End If
        ' Snapshot of the day and of the running worked sum before this day is added.
        ' OdpracovaneSum is rebuilt from ctOdprac near the end, so the day is added exactly once
        ' even if the row was touched in between. ctOdprNahr can still shrink when substitutions
        ' are adjusted further down.
        ctOdprac = drSD1("OdpracovaneSum") & ""
        ' ctFond is the day row's fund. It drives the automatic fill, the rounding test, the
        ' holiday fund and the fund-based cuts near the end.
        ctFond = drDP1("Fond") & ""
        ' OdpracovaneKor already includes the break and tolerance additions made above, and may
        ' carry the "*" of a corrected worked time.
        OdpracovaneKor = drDP1(mPrerOdchod.KodPrerus) & ""
        ctOdprPrer = drDP1("OdpracPrerusenie") & ""
        ctOdprPrerPripl = drDP1("OdpracPreruseniePrip") & ""
        ctOdprNahr = drDP1("OdpracNahrada") & ""
        ctNeodZapoc = drDP1("NeodpracSoZapoc") & ""
        ctNeodBezZapoc = drDP1("NeodpracBezZapoc") & ""

        'automaticke doplnenie odpracovanej doby
        If zam.AutDoplnanie = "2" AndAlso Not HMTime.JeCasKorekcia(OdpracovaneKor) AndAlso HMTime.StringToSek(ctFond) > 0 Then
            ' Only normal days (Sviatok "0") are filled. Any other day type keeps its recorded
            ' worked time.
            If drDP1("Sviatok") & "" = "0" Then
                ' Counted time is substitution, interruptions counted as work with and without
                ' premium, and unworked time counted into the fund. Worked time becomes the fund
                ' minus that total and replaces what was recorded. For example, fund 08:00 with
                ' 03:00 counted gives 05:00, and when the total already reaches the fund nothing
                ' changes.
                sucetSek = HMTime.StringToSek(ctOdprNahr)
                sucetSek = sucetSek + HMTime.StringToSek(ctOdprPrer)
                sucetSek = sucetSek + HMTime.StringToSek(ctOdprPrerPripl)
                sucetSek = sucetSek + HMTime.StringToSek(ctNeodZapoc)
                If sucetSek < HMTime.StringToSek(ctFond) Then
                    OdpracovaneKor = HMTime.SekToString(HMTime.StringToSek(ctFond) - sucetSek)
                    drDP1(mPrerOdchod.KodPrerus) = OdpracovaneKor
                    ' Builds display arrival and departure times. Departure is arrival plus worked
                    ' time, all the counted absences and the mandatory break. For example, 06:00 +
                    ' 05:00 + 03:00 + 00:30 gives 14:30. A day without a schedule gets none.
                    If GlobalLibX.Nastavenia.AutDochZobrInOt = "1" AndAlso sDoba IsNot Nothing Then
                        Select Case sDoba.TypDoba
                            ' For R and K, arrival is the presence start when it is set, otherwise
                            ' the start of the possible window.
                            Case "R", "K"
                                If sDoba.CasPritOd <> DateTime.MinValue Then
                                    CasPrichod = HMTime.FormatHHMM(sDoba.CasPritOd)
                                Else
                                    CasPrichod = HMTime.FormatHHMM(sDoba.CasMoznyOd)
                                End If
                            Case "P"
                                ' A P schedule always takes its arrival from the presence start.
                                CasPrichod = HMTime.FormatHHMM(sDoba.CasPritOd)
                            Case Else
                                ' Schedule types other than R, K and P start at 08:00.
                                CasPrichod = CStr(TimeSerial(8, 0, 0))
                        End Select
                        CasOdchod = HMTime.TimeAdd(CasPrichod, OdpracovaneKor)
                        CasOdchod = HMTime.TimeAdd(CasOdchod, ctOdprPrer)
                        CasOdchod = HMTime.TimeAdd(CasOdchod, ctOdprPrerPripl)
                        CasOdchod = HMTime.TimeAdd(CasOdchod, ctOdprNahr)
                        CasOdchod = HMTime.TimeAdd(CasOdchod, ctNeodZapoc)
                        ' The break is added to departure and written to the break column only
                        ' when the schedule has a break length. Otherwise PauzaKod stays empty and
                        ' no break column is written.
                        If sDoba.PauzaDlzka <> DateTime.MinValue Then
                            PauzaTxt = HMTime.FormatHHMM(sDoba.PauzaDlzka)
                            PauzaKod = sDoba.PauzaPrerus
                            CasOdchod = HMTime.TimeAdd(CasOdchod, PauzaTxt)
                        End If
                        ' Arrival goes through FormatHHMM again before storing, so both stored
                        ' times share one format.
                        drDP1("Prichod") = HMTime.FormatHHMM(CasPrichod)
                        drDP1("Odchod") = HMTime.FormatHHMM(CasOdchod)
                        If PauzaKod <> "" Then
                            drDP1(PauzaKod) = PauzaTxt
                        End If
                    End If
                    ' A filled day is no longer flagged with an error.
                    drDP1("Chyba") = "0"
                    RaiseEvent OnPridajProtokol(OsCislo, " Automatické doplnenie odpracovanej doby v trvaní: " & HMTime.FormatHHMM(OdpracovaneKor))
                End If
            ElseIf drDP1("Sviatok") & "" = "2" Then
            End If
        End If

        ' From here to the write-back, odpracovaneTxt is the working value. The snapshot locals
        ' stay as they were taken.
        odpracovaneTxt = OdpracovaneKor

        ' A corrected worked time is taken as final. None of the additions or limits in this block
        ' touch it.
        If Not HMTime.JeCasKorekcia(odpracovaneTxt) Then
            iPom = HMTime.StringToSek(ctOdprPrer)
            If iPom > 0 Then
                ' Interruptions counted as work, with and without premium, join worked time before
                ' the limits, so the limits apply to the total.
                odpracovaneTxt = HMTime.TimeAdd(ctOdprPrer, odpracovaneTxt)
                RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie trvania prerušení so započítaním do prac. doby k celkovej odpracovanej dobe v trvaní: " & HMTime.FormatHHMM(ctOdprPrer))
            End If
            iPom = HMTime.StringToSek(ctOdprPrerPripl)
            If iPom > 0 Then
                odpracovaneTxt = HMTime.TimeAdd(ctOdprPrerPripl, odpracovaneTxt)
                RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie trvania prerušení so započítaním do prac. doby s príplatkom k celkovej odpracovanej dobe v trvaní: " & HMTime.FormatHHMM(ctOdprPrerPripl))
            End If

            ' The schedule limits need a schedule and a non-empty worked time. On a day without a
            ' schedule only the interruption additions above apply.
            If Not sDoba Is Nothing AndAlso odpracovaneTxt <> "" Then
                OdpracMimoInt = False
                ' Worked time above the daily fund plus XOdpracAjMimoIntervalu is kept in full.
                ' For example, with fund 08:00 and 01:00, anything over 09:00 is not cut to the
                ' fund.
                If sKalendar.XOdpracAjMimoIntervalu <> "" AndAlso HMTime.StringToSek(odpracovaneTxt) > HMTime.StringToSek(sKalendar.XOdpracAjMimoIntervalu) + HMTime.TimeToSek(sDoba.DennyFond) Then
                    OdpracMimoInt = True
                End If

                ' Fixed and sliding schedules (P, K) are cut to the daily fund only when overtime
                ' is not being processed.
                If (sDoba.TypDoba = "P" Or sDoba.TypDoba = "K") And Not SpracNadcas And Not OdpracMimoInt Then
                    iPom = HMTime.StringToSek(odpracovaneTxt)
                    ' The cut needs a positive worked time, a daily fund that is a valid time, and
                    ' worked time above that fund.
                    If iPom > 0 And HMTime.IsTimeValue(sDoba.DennyFond) AndAlso iPom > HMTime.TimeToSek(sDoba.DennyFond) Then
                        Nekratit = False
                        ' With DPevNekrat1 on a P schedule whose presence window differs from the
                        ' possible window, worked time above the fund plus DPevNekrat1Cas is not
                        ' cut. When that time is zero, any time above the fund is not cut.
                        If (GlobalLibX.Nastavenia.DPevNekrat1 = "1" And sDoba.TypDoba = "P") AndAlso (sDoba.CasPritOd <> DateTime.MinValue And sDoba.CasPritDo <> DateTime.MinValue) AndAlso (sDoba.CasPritOd <> sDoba.CasMoznyOd Or sDoba.CasPritDo <> sDoba.CasMoznyDo) Then
                            If HMTime.StringToSek(Nastavenia.DPevNekrat1Cas) > 0 Then
                                If iPom > HMTime.TimeToSek(sDoba.DennyFond) + HMTime.StringToSek(Nastavenia.DPevNekrat1Cas) Then
                                    Nekratit = True
                                End If
                            ElseIf iPom > HMTime.TimeToSek(sDoba.DennyFond) Then
                                Nekratit = True
                            End If
                        End If
                        ' When the cut applies, worked time becomes exactly the fund. The
                        ' interruption time added above is dropped with it.
                        If Not Nekratit Then
                            odpracovaneTxt = HMTime.FormatHHMM(sDoba.DennyFond)
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie celkovej dĺžky odpracovanej doby podľa denného fondu: " & odpracovaneTxt)
                        End If
                    End If
                End If

                ' Cap at the schedule's maximum length. With DMaxDlzkaNahr "1", substitutions
                ' count against the maximum. For example, max 10:00 with 02:00 substitution caps
                ' worked time at 08:00.
                If HMTime.IsTimeValue(sDoba.MaxDlzka) Then
                    If GlobalLibX.Nastavenia.DMaxDlzkaNahr = "1" Then
                        iPom = HMTime.StringToSek(odpracovaneTxt) + HMTime.StringToSek(ctOdprNahr)
                        If iPom > HMTime.TimeToSek(sDoba.MaxDlzka) Then
                            odpracovaneTxt = HMTime.FormatHHMM(HMTime.SekToDate(HMTime.TimeToSek(sDoba.MaxDlzka) - HMTime.StringToSek(ctOdprNahr)))
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie celkovej dĺžky odpracovanej doby podľa max. dĺžky prac. doby: " & odpracovaneTxt)
                        End If
                    Else
                        iPom = HMTime.StringToSek(odpracovaneTxt)
                        If iPom > HMTime.TimeToSek(sDoba.MaxDlzka) Then
                            odpracovaneTxt = HMTime.FormatHHMM(sDoba.MaxDlzka)
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie celkovej dĺžky odpracovanej doby podľa max. dĺžky prac. doby: " & odpracovaneTxt)
                        End If
                    End If
                End If

                ' Flexible schedule (R): if worked time plus substitution is under the fund, but
                ' together with the break taken it exceeds the mandatory presence interval, worked
                ' time is raised to the fund minus substitution. For example, fund 08:00, interval
                ' 07:00–14:00, worked 07:00 and break 00:30 give 07:30, which is over 07:00, so
                ' worked becomes 08:00.
                If GlobalLibX.Nastavenia.DoplnPruznaNaFond = "1" AndAlso sDoba.TypDoba = "R" Then
                    odprNahrSek = HMTime.StringToSek(odpracovaneTxt) + HMTime.StringToSek(ctOdprNahr)
                    If odprNahrSek < HMTime.StringToSek(CStr(sDoba.DennyFond)) Then
                        ' intervalSek is the length of the mandatory presence window, CasPritDo
                        ' minus CasPritOd.
                        intervalSek = HMTime.StringToSek(HMTime.TimeDiff(HMTime.FormatHHMM2(sDoba.CasPritDo), sDoba.CasPritOd))
                        If sDoba.PauzaPrerus <> "" Then
                            ' The break taken is read from the row's break column. Without a named
                            ' break interruption it counts as zero.
                            PauzaCerpanaSek = HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "")
                        Else
                            PauzaCerpanaSek = 0
                        End If
                        If odprNahrSek + PauzaCerpanaSek > intervalSek Then
                            ' The result is the fund minus substitution, so worked time plus
                            ' substitution equals the fund afterwards.
                            odpracovaneTxt = HMTime.TimeDiff(HMTime.FormatHHMM2(sDoba.DennyFond), ctOdprNahr)
                            RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie celkovej dĺžky odpracovanej doby podľa denného fondu pri odpracovaní intervalu povinnej prítomnosti")
                        End If
                    End If
                End If
            End If
        End If

        'tolerancia
        TolPriplSekPom = 0
        ' Cleared each pass so a tolerance from an earlier run doesn't remain.
        drDP1("Tolerancia") = ""
        ' The correction test reads the row's worked time, which still holds the value from before
        ' the limits above. The tolerance is also skipped without a schedule or with a zero fund.
        If Not sDoba Is Nothing AndAlso Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") AndAlso HMTime.TimeToSek(sDoba.DennyFond) > 0 Then
            ' sTolerancia is in minutes. For P and K, a shortfall below the fund within the
            ' tolerance is filled. For example, 07:50 against 08:00 with 15 minutes adds 00:10,
            ' and the column keeps the negative difference. A larger shortfall adds nothing.
            If sDoba.TypDoba = "P" Or sDoba.TypDoba = "K" Then
                ' A zero or negative sTolerancia turns the P and K tolerance off.
                If sTolerancia > 0 Then
                    ' The shortfall is substitution plus the working value, compared with the fund
                    ' taken as DennyFond.ToShortTimeString.
                    tolRozdiel = HMTime.TimeDiff(HMTime.TimeAdd(ctOdprNahr, odpracovaneTxt), sDoba.DennyFond.ToShortTimeString())
                    tolSek = HMTime.StringToSek(tolRozdiel)
                    If tolSek < 0 AndAlso tolSek * -1 <= sTolerancia * 60 Then
                        tolSek = tolSek * -1
                        odpracovaneTxt = HMTime.TimeAdd(odpracovaneTxt, HMTime.SekToString(tolSek))
                        drDP1("Tolerancia") = tolRozdiel
                        RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie odpracovanej doby (tolerancia): " & HMTime.FormatHHMM(HMTime.SekToString(tolSek)))
                        ' Remembered for the premium step, which adds the same tolerance to the
                        ' afternoon or night premium.
                        TolPriplSekPom = tolSek
                    End If
                End If
            ElseIf sDoba.TypDoba = "R" AndAlso sTolerancia > 0 AndAlso HMTime.StringToSek(drDP1("Odchod") & "") >= HMTime.StringToSek(CStr(sDoba.CasPritDo)) AndAlso HMTime.StringToSek(odpracovaneTxt) > 0 Then
                odpracovaneTxt = HMTime.TimeAdd(odpracovaneTxt, HMTime.SekToString(sTolerancia * 60))
                drDP1("Tolerancia") = HMTime.SekToString(sTolerancia * 60)
                RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie odpracovanej doby (tolerancia pri pružnej dobe): " & HMTime.FormatHHMM(HMTime.SekToString(sTolerancia * 60)))
                TolPriplSekPom = sTolerancia * 60
            End If
        End If

        'zaokruhlenie odpracovanej doby podla kalendara
        Zaokruhlovat = True
        ' Daily rounding runs only when KalZaokObd is "0" and there is a calendar. With any other
        ' KalZaokObd value, worked time, premiums and overtime are all left unrounded here.
        If Nastavenia.KalZaokObd = "0" AndAlso Not sKalendar Is Nothing Then
            ' Reset so a value left from an earlier rounding call doesn't trigger a log line.
            ZaokruhlenyCas = False
            If Not HMTime.JeCasKorekcia(odpracovaneTxt) Then
                ' With KalZaokLenKladny, a day below the fund is not rounded.
                If Nastavenia.KalZaokLenKladny = "1" AndAlso HMTime.StringToSek(odpracovaneTxt) + HMTime.StringToSek(ctOdprNahr) < HMTime.StringToSek(ctFond) Then
                    Zaokruhlovat = False
                End If
                ' Days whose departure group is "4" are not rounded when KalZaokNiePriFikt is on.
                If Zaokruhlovat AndAlso Nastavenia.KalZaokNiePriFikt = "1" AndAlso drDP1("GrVyhodnotOdch") & "" = "4" Then
                    Zaokruhlovat = False
                End If
                ' With KalZaokNieOdpr other than "0", worked time is not rounded. Zaokruhlovat is
                ' still decided above, so the premium and overtime rounding follow the same fund
                ' rule.
                If Nastavenia.KalZaokNieOdpr = "0" Then
                    If Zaokruhlovat Then
                        casPredZaokr = odpracovaneTxt
                        ' Rounding uses the calendar's OrezanieDoba setting, and ZaokruhlenyCas
                        ' reports whether the value changed.
                        odpracovaneTxt = HMTime.ZaokruhliVyslednyCas(odpracovaneTxt, sKalendar.OrezanieDoba, ZaokruhlenyCas)
                        If ZaokruhlenyCas Then
                            RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie odpr. doby podľa parametra kalendára: " & HMTime.FormatHHMM(casPredZaokr) & " -> " & HMTime.FormatHHMM(odpracovaneTxt))
                        End If
                    Else
                        RaiseEvent OnPridajProtokol(OsCislo, " Nezaokrúhlenie odpr. doby z dôvodu neodpracovaného denného fondu.")
                    End If
                End If
            End If
        End If

        ' Offline night split: a night shift with arrival strictly after 21:00 keeps
        ' OfflineRozdNoc as today's worked time. The rest goes to PrenosDoDalsiehoDna. For
        ' example, a limit of 03:00 and 08:00 worked carries 05:00.
        If HMTime.StringToSek(GlobalLibX.Nastavenia.OfflineRozdNoc) > 0 Then
            ' The split needs worked time above the limit, a night day (NocnaDoba "1") and offline
            ' processing.
            If HMTime.StringToSek(odpracovaneTxt) > HMTime.StringToSek(GlobalLibX.Nastavenia.OfflineRozdNoc) And drDP1("NocnaDoba") & "" = "1" And OfflineSprac Then
                ' Arrival at 21:00 exactly, or earlier, is not split. Only the log line differs.
                If HMTime.StringToSek(drDP1("Prichod") & "") > HMTime.StringToSek("21:00") Then
                    ' The carried part is what exceeds OfflineRozdNoc, and the caller receives it
                    ' in PrenosDoDalsiehoDna.
                    prenos = HMTime.TimeDiff(odpracovaneTxt, GlobalLibX.Nastavenia.OfflineRozdNoc)
                    odpracovaneTxt = GlobalLibX.Nastavenia.OfflineRozdNoc
                    PrenosDoDalsiehoDna = prenos
                    RaiseEvent OnWriteSysLogFile(OsCislo & " " & PriezMeno & " Offline ROZDELENIE nočnej")
                Else
                    RaiseEvent OnWriteSysLogFile(OsCislo & " " & PriezMeno & " Offline NEROZDELNIE nočnej - prichod pred 21:00")
                End If
            End If
        End If

        ' Up to here the steps changed only odpracovaneTxt. From now on the day row holds the
        ' result, and the premium, holiday and overtime steps read it from there.
        drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt

        ' For K, the departure group shows whether the fund was reached: "3" below the fund, "0"
        ' otherwise. Groups "4" and "5" are kept, and a day with zero worked time is not changed.
        If Not sDoba Is Nothing AndAlso sDoba.TypDoba = "K" Then
            If drDP1("GrVyhodnotOdch") & "" <> "4" And drDP1("GrVyhodnotOdch") & "" <> "5" Then
                fondCas = sDoba.DennyFond
                odprCas = drDP1(mPrerOdchod.KodPrerus) & ""
                ' The comparison reads the row value just written, so it already includes
                ' tolerance, rounding and the night split.
                If HMTime.IsTimeValue(fondCas) And HMTime.StringToSek(odprCas) > 0 Then
                    If HMTime.StringToSek(CStr(fondCas)) > HMTime.StringToSek(odprCas) Then
                        drDP1("GrVyhodnotOdch") = "3"
                    Else
                        drDP1("GrVyhodnotOdch") = "0"
                    End If
                End If
            End If
        End If

        'priplatky zamestnanca
        If Nastavenia.DB_Rozs2 AndAlso memTPriplZam.Rows.Count > 0 Then
            ' Employee premiums valid on the day are selected by personal number and the
            ' DatZamPriplOd to DatZamPriplDo period. Each row writes its own premium column.
            drZamPripl = memTPriplZam.Select("OsCislo='" & zam.OsCislo & "' AND " & CGlobalLibrary.WherePlatneDatum(Datum, "DatZamPriplOd", "DatZamPriplDo"))
            If drZamPripl.Length > 0 Then
                sZamPriplOp = New ZamPriplOp
                ' The interruption time counted as work, with and without premium, as the row
                ' holds it after X1VypocetDennejSumPrerAkoOdprOdprspripNahr.
                odprPrer = HMTime.TimeAdd(drDP1("OdpracPrerusenie") & "", drDP1("OdpracPreruseniePrip") & "")
                For Each drPripl As DataRow In drZamPripl
                    Vyhodnotit = True
                    sZamPripl = New ZamPripl
                    sZamPripl = sZamPriplOp.CreateCisObj(drPripl)
                    ' A positive percentage makes the premium a share of worked time. For example,
                    ' 25 percent of 08:00 gives 2.00 hours, stored through DesCisloToString. A
                    ' zero percentage takes the value already in the premium's own column.
                    If sZamPripl.ZamPriplPerc > 0 Then
                        ' With ZamPriplVyhOdpocitatOdpr, no premium is given when worked time
                        ' consists only of interruptions counted as work.
                        If sZamPripl.ZamPriplVyhOdpocitatOdpr = "1" AndAlso HMTime.StringToDesCislo(CStr(drDP1(mPrerOdchod.KodPrerus)), -1) - HMTime.StringToDesCislo(odprPrer, -1) <= 0 Then
                            Vyhodnotit = False
                        End If
                        If Vyhodnotit Then
                            koef = sZamPripl.ZamPriplPerc / 100
                            ' Worked time is read from the row on each pass. A premium added to
                            ' worked time by an earlier row in this loop therefore raises the base
                            ' of the later ones.
                            trvaniePripl = HMTime.StringToDesCislo(CStr(drDP1(mPrerOdchod.KodPrerus)), 2) * koef
                        Else
                            trvaniePripl = 0
                        End If
                    Else
                        trvaniePripl = HMTime.StringToDesCislo(drDP1(sZamPripl.KodPrerus) & "", -1)
                    End If
                    ' A premium that evaluates to zero leaves its column untouched and isn't
                    ' logged.
                    If trvaniePripl <> 0 Then
                        ' Clamped to the premium's minimum and maximum. A zero premium is not
                        ' raised to the minimum.
                        If sZamPripl.ZamPriplMin > DateTime.MinValue AndAlso trvaniePripl < HMTime.TimeToHodinyDesCislo(sZamPripl.ZamPriplMin) Then
                            trvaniePripl = HMTime.TimeToHodinyDesCislo(sZamPripl.ZamPriplMin)
                        End If
                        If sZamPripl.ZamPriplMax > DateTime.MinValue AndAlso trvaniePripl > HMTime.TimeToHodinyDesCislo(sZamPripl.ZamPriplMax) Then
                            trvaniePripl = HMTime.TimeToHodinyDesCislo(sZamPripl.ZamPriplMax)
                        End If
                        drDP1(drPripl("KodPrerus")) = HMTime.DesCisloToString(trvaniePripl)
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie príplatku " & drPripl("KodPrerus") & ":   " & drPripl("ZamPriplPerc") & "% z odpracovanej doby " & HMTime.FormatHHMM(drDP1(mPrerOdchod.KodPrerus) & "") & "    ->     " & HMTime.FormatHHMM(drDP1(drPripl("KodPrerus")) & ""))
                        ' When the premium counts as work, it is added both to the row and to
                        ' odpracovaneTxt, so the monthly sum includes it.
                        If sZamPripl.ZamPriplVyhPripocitatKOdpr = "1" Then
                            drDP1(mPrerOdchod.KodPrerus) = HMTime.TimeAdd(drDP1(mPrerOdchod.KodPrerus) & "", drDP1(drPripl("KodPrerus")))
                            odpracovaneTxt = HMTime.TimeAdd(odpracovaneTxt, drDP1(drPripl("KodPrerus")))
                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Pripočítanie trvania príplatku " & drPripl("KodPrerus") & " k odpracovanej dobe")
                        End If
                    End If
                Next
            End If
        End If

        ' Holiday with XNahrSv "2": a shortfall against the fund is filled in on the row.
        ' odpracovaneTxt is not raised, so the filled part is kept in FondTxtPomDoplnenie and
        ' added separately to the monthly sum and to the plus/minus difference. For example, fund
        ' 08:00 and worked 05:00 give a row value of 08:00 and a fill of 03:00.
        If Nastavenia.NeodSvVyh = "1" AndAlso (drDP1("Sviatok") = "2" Or drDP1("Sviatok") = "3") AndAlso Not sKalendar Is Nothing AndAlso sKalendar.XNahrSv = "2" AndAlso HMTime.StringToSek(drDP1("Fond") & "") > 0 AndAlso Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
            ' The shortfall is the row fund minus the working value, and only a positive shortfall
            ' is filled.
            rozdielSv = HMTime.TimeDiff(drDP1("Fond") & "", odpracovaneTxt)
            If HMTime.StringToSek(rozdielSv) > 0 Then
                FondTxtPomDoplnenie = rozdielSv
                drDP1(mPrerOdchod.KodPrerus) = drDP1("Fond") & ""
            End If
        End If

        ' Counts days with worked time. An empty sum counts as 0.
        PocetDni = 0
        If HMTime.StringToSek(odpracovaneTxt) > 0 Then
            ' A DBNull count starts from 0, so the first worked day stores 1.
            If drSD1("PocetDniOdpracSum") IsNot DBNull.Value Then
                PocetDni = CInt(drSD1("PocetDniOdpracSum"))
            End If
            drSD1("PocetDniOdpracSum") = 1 + PocetDni
        End If

        'korekcia popoludnajsieho a nocneho priplatku
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "PP" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                korPriplTxt = CStr(drKorPR(0)("KorekciaPripl"))
                ' The monthly premium sum gets the plain correction value, and the "*" is added
                ' only to the day row's copy.
                drSD1("PopolPrip") = HMTime.TimeAdd(korPriplTxt, drSD1("PopolPrip") & "")
                korPriplTxt = "*" & korPriplTxt
                drDP1("PopolPrip") = korPriplTxt
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia popoludňajšieho príplatku: " & HMTime.FormatHHMM(korPriplTxt))
                KorPopol = True
            End If
            ' The night premium correction, type NO, follows the same pattern as the afternoon one
            ' above.
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "NO" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                korPriplTxt = CStr(drKorPR(0)("KorekciaPripl"))
                drSD1("NocnyPrip") = HMTime.TimeAdd(korPriplTxt, drSD1("NocnyPrip") & "")
                korPriplTxt = "*" & korPriplTxt
                drDP1("NocnyPrip") = korPriplTxt
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia nočného príplatku: " & HMTime.FormatHHMM(korPriplTxt))
                KorNocny = True
            End If
        Else
            ' Without correction support both flags are False, so every premium goes through the
            ' normal adjustments.
            KorPopol = False
            KorNocny = False
        End If

        ' Premium adjustments need a schedule. On a day without one, the premiums are neither
        ' adjusted nor added again to the monthly sums.
        If Not sDoba Is Nothing Then
            kratPopol = False
            kratNocny = False
            ' A corrected worked time skips every step in this block, including the monthly
            ' addition of uncorrected premiums.
            If Not HMTime.JeCasKorekcia(odpracovaneTxt) Then
                ' Tolerance applied to worked time is also passed to the premiums.
                If TolPriplSekPom > 0 Then
                    ' A corrected or empty premium stays at 0 seconds here, so it receives no
                    ' tolerance.
                    If Not KorPopol AndAlso drDP1("PopolPrip") & "" <> "" Then
                        popolSek = HMTime.StringToSek(drDP1("PopolPrip") & "")
                    End If
                    If Not KorNocny AndAlso drDP1("NocnyPrip") & "" <> "" Then
                        nocnySek = HMTime.StringToSek(drDP1("NocnyPrip") & "")
                    End If
                    ' UplatTolPripl "0" passes no tolerance to either premium.
                    If GlobalLibX.Nastavenia.UplatTolPripl <> "0" Then
                        ' Mode "A" gives the whole tolerance to the larger of the two premiums, or
                        ' to the night premium when they are equal, or to the only one present.
                        If GlobalLibX.Nastavenia.UplatTolPripl = "A" Then
                            If popolSek > 0 And nocnySek > 0 Then
                                If popolSek > nocnySek Then
                                    drDP1("PopolPrip") = HMTime.SekToString(popolSek + TolPriplSekPom)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k popoludňajšiemu príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(TolPriplSekPom)))
                                Else
                                    drDP1("NocnyPrip") = HMTime.SekToString(nocnySek + TolPriplSekPom)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k nočnému príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(TolPriplSekPom)))
                                End If
                            ElseIf popolSek > 0 Then
                                drDP1("PopolPrip") = HMTime.SekToString(popolSek + TolPriplSekPom)
                                RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k popoludňajšiemu príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(TolPriplSekPom)))
                            ElseIf nocnySek > 0 Then
                                drDP1("NocnyPrip") = HMTime.SekToString(nocnySek + TolPriplSekPom)
                                RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k nočnému príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(TolPriplSekPom)))
                            End If
                        Else
                            ' Other modes top each premium up to the daily fund when the shortfall
                            ' is within the tolerance. For example, afternoon 07:50, fund 08:00
                            ' and 15 minutes give 08:00.
                            If popolSek > 0 Then
                                rozdPopol = popolSek - HMTime.StringToSek(CStr(sDoba.DennyFond))
                                If rozdPopol < 0 AndAlso rozdPopol * -1 <= sTolerancia * 60 Then
                                    rozdPopol = rozdPopol * -1
                                    drDP1("PopolPrip") = HMTime.SekToString(popolSek + rozdPopol)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k popoludňajšiemu príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(rozdPopol)))
                                End If
                            End If
                            If nocnySek > 0 Then
                                rozdNocny = nocnySek - HMTime.StringToSek(CStr(sDoba.DennyFond))
                                If rozdNocny < 0 AndAlso rozdNocny * -1 <= sTolerancia * 60 Then
                                    rozdNocny = rozdNocny * -1
                                    drDP1("NocnyPrip") = HMTime.SekToString(nocnySek + rozdNocny)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k nočnému príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(rozdNocny)))
                                End If
                            End If
                        End If
                    End If
                ElseIf GlobalLibX.Nastavenia.UplatTolPripl = "B" Then
                    If Not KorPopol AndAlso drDP1("PopolPrip") & "" <> "" Then
                        popolSekB = HMTime.StringToSek(drDP1("PopolPrip") & "")
                    End If
                    If Not KorNocny AndAlso drDP1("NocnyPrip") & "" <> "" Then
                        nocnySekB = HMTime.StringToSek(drDP1("NocnyPrip") & "")
                    End If
                    If popolSekB > 0 Then
                        rozdPopolB = popolSekB - HMTime.StringToSek(CStr(sDoba.DennyFond))
                        If rozdPopolB < 0 AndAlso rozdPopolB * -1 <= sTolerancia * 60 Then
                            rozdPopolB = rozdPopolB * -1
                            drDP1("PopolPrip") = HMTime.SekToString(popolSekB + rozdPopolB)
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k popoludňajšiemu príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(rozdPopolB)))
                        End If
                    End If
                    If nocnySekB > 0 Then
                        rozdNocnyB = nocnySekB - HMTime.StringToSek(CStr(sDoba.DennyFond))
                        If rozdNocnyB < 0 AndAlso rozdNocnyB * -1 <= sTolerancia * 60 Then
                            rozdNocnyB = rozdNocnyB * -1
                            drDP1("NocnyPrip") = HMTime.SekToString(nocnySekB + rozdNocnyB)
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie uplatnenej tolerancie k nočnému príplatku: " & HMTime.FormatHHMM(HMTime.SekToString(rozdNocnyB)))
                        End If
                    End If
                End If

                ' A premium under the schedule minimum is dropped, one over the maximum length is
                ' cut, and the rest is rounded like worked time before it is summed.
                If Not KorPopol AndAlso drDP1("PopolPrip") & "" <> "" Then
                    ' PripPpMin applies only when it is a valid time. A premium below it is
                    ' cleared, so nothing of it reaches the monthly sum.
                    If HMTime.IsTimeValue(sDoba.PripPpMin) AndAlso HMTime.StringToSek(drDP1("PopolPrip") & "") < HMTime.TimeToSek(sDoba.PripPpMin) Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Nezapočítanie popoludňajšieho príplatku: " & HMTime.FormatHHMM(drDP1("PopolPrip") & "") & " - nesplnenie podmienky pre min. odpr. dobu pre popol. príplatok")
                        drDP1("PopolPrip") = ""
                    End If
                    ' The cut is to the schedule's MaxDlzka, and kratPopol records it for the
                    ' warning below.
                    If drDP1("PopolPrip") & "" <> "" AndAlso HMTime.IsTimeValue(sDoba.MaxDlzka) AndAlso HMTime.StringToSek(drDP1("PopolPrip") & "") > HMTime.TimeToSek(sDoba.MaxDlzka) Then
                        drDP1("PopolPrip") = HMTime.FormatHHMM(sDoba.MaxDlzka)
                        kratPopol = True
                        RaiseEvent OnPridajProtokol(OsCislo, " Krátenie popoludňajšieho príplatku podľa max. dĺžky odpr. doby: " & HMTime.FormatHHMM(sDoba.MaxDlzka))
                    End If
                    If drDP1("PopolPrip") & "" <> "" Then
                        ' KalZaokNiePripl "0" lets premiums be rounded. Zaokruhlovat from the
                        ' worked-time step decides, so a day below the fund under KalZaokLenKladny
                        ' leaves its premiums unrounded.
                        If Nastavenia.KalZaokObd = "0" AndAlso Nastavenia.KalZaokNiePripl = "0" Then
                            If Zaokruhlovat Then
                                drDP1("PopolPrip") = HMTime.ZaokruhliVyslednyCas(drDP1("PopolPrip") & "", sKalendar.OrezanieDoba, ZaokruhlenyCas)
                                If ZaokruhlenyCas Then
                                    RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie popoludňajšieho príplatku podľa parametra kalendára: " & HMTime.FormatHHMM(drDP1("PopolPrip")))
                                End If
                            Else
                                RaiseEvent OnPridajProtokol(OsCislo, " Nezaokrúhlenie popoludňajšieho príplatku z dôvodu neodpracovaného denného fondu.")
                            End If
                        End If
                        ' The monthly sum takes the final day value, after the minimum, the
                        ' maximum and rounding.
                        drSD1("PopolPrip") = HMTime.TimeAdd(drDP1("PopolPrip"), drSD1("PopolPrip") & "")
                    End If
                End If

                If Not KorNocny AndAlso drDP1("NocnyPrip") & "" <> "" Then
                    ' The night premium goes through the same minimum, maximum, rounding and
                    ' summing, with PripNoMin as its minimum.
                    If HMTime.IsTimeValue(sDoba.PripNoMin) AndAlso HMTime.StringToSek(drDP1("NocnyPrip") & "") < HMTime.TimeToSek(sDoba.PripNoMin) Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Nezapočítanie nočného príplatku: " & HMTime.FormatHHMM(drDP1("NocnyPrip") & "") & " - nesplnenie podmienky pre min. odpr. dobu pre nočný príplatok")
                        drDP1("NocnyPrip") = ""
                    End If
                    If drDP1("NocnyPrip") & "" <> "" AndAlso HMTime.IsTimeValue(sDoba.MaxDlzka) AndAlso HMTime.StringToSek(drDP1("NocnyPrip") & "") > HMTime.TimeToSek(sDoba.MaxDlzka) Then
                        drDP1("NocnyPrip") = HMTime.FormatHHMM(sDoba.MaxDlzka)
                        kratNocny = True
                        RaiseEvent OnPridajProtokol(OsCislo, " Krátenie nočného príplatku podľa max. dĺžky odpr. doby: " & HMTime.FormatHHMM(sDoba.MaxDlzka))
                    End If
                    If drDP1("NocnyPrip") & "" <> "" Then
                        If Nastavenia.KalZaokObd = "0" AndAlso Nastavenia.KalZaokNiePripl = "0" Then
                            If Zaokruhlovat Then
                                drDP1("NocnyPrip") = HMTime.ZaokruhliVyslednyCas(drDP1("NocnyPrip") & "", sKalendar.OrezanieDoba, ZaokruhlenyCas)
                                If ZaokruhlenyCas Then
                                    RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie nočného príplatku podľa parametra kalendára: " & HMTime.FormatHHMM(drDP1("NocnyPrip")))
                                End If
                            Else
                                RaiseEvent OnPridajProtokol(OsCislo, " Nezaokrúhlenie nočného príplatku z dôvodu neodpracovaného denného fondu.")
                            End If
                        End If
                        drSD1("NocnyPrip") = HMTime.TimeAdd(drDP1("NocnyPrip"), drSD1("NocnyPrip") & "")
                        ' Night overtime may not exceed the day's night premium.
                        If Nastavenia.SledNadcasNo = "1" AndAlso Nastavenia.SledNadcasPripl = "0" AndAlso HMTime.StringToSek(drDP1("NocnyPrip") & "") < HMTime.StringToSek(drDP1("NadcasNoPrip") & "") Then
                            drDP1("NadcasNoPrip") = drDP1("NocnyPrip") & ""
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie nadčasu s nočným príplatkom podľa hodnoty nočného príplatku za deň.")
                        End If
                    End If
                End If

                ' Both premiums were cut to the maximum length on the same day. This is only
                ' logged, not resolved.
                If kratPopol And kratNocny Then
                    RaiseEvent OnPridajProtokol(OsCislo, " UPOZORNENIE - Súčasné krátenie odpr. doby s nočným a popoludňajším príplatkom - príplatky nemusia byť vyhodnotené správne.")
                End If
            End If
        End If

        'zaokruhlenie ostatnych priplatkov doby
        If sKalendar.OrezanieDoba <> "0" AndAlso Not sDoba Is Nothing AndAlso memTDobaInePripl.Rows.Count > 0 Then
            drDobaInePrip = memTDobaInePripl.Select("KodDoba='" & sDoba.KodDoba & "'")
            If drDobaInePrip.Length > 0 Then
                For idx = 0 To drDobaInePrip.Length - 1
                    ' DBNull and corrected values are left as they are.
                    If drDP1(drDobaInePrip(idx)("KodPrerus")) IsNot DBNull.Value Then
                        If Not HMTime.JeCasKorekcia(drDP1(drDobaInePrip(idx)("KodPrerus")) & "") Then
                            drDP1(drDobaInePrip(idx)("KodPrerus")) = HMTime.ZaokruhliVyslednyCas(drDP1(drDobaInePrip(idx)("KodPrerus")) & "", sKalendar.OrezanieDoba, ZaokruhlenyCas)
                            If ZaokruhlenyCas Then
                                RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie príplatku podľa parametra kalendára: " & HMTime.FormatHHMM(drDP1(drDobaInePrip(idx)("KodPrerus"))))
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' Runs after premium rounding, so it sees the rounded premium columns.
        UpravTrvanieSpecPriplPoDni(OsCislo, Datum, drDP1)

        NeodplacaneSviatky = ""

        'neodpracovany sviatok
        If Nastavenia.NeodSvVyh = "1" AndAlso Not sKalendar Is Nothing Then
            ' Unworked holiday (Sviatok "2" or "3") for calendars with XNahrSv "1" or "0". A
            ' correction of type NS replaces the computed amount.
            If sKalendar.XNahrSv = "1" Or sKalendar.XNahrSv = "0" Then
                If drDP1("Sviatok") = "2" Or drDP1("Sviatok") = "3" Then
                    korNeodSv = ""
                    If Nastavenia.DB_KorPripl Then
                        drKorNS = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "NS" & "'")
                        If drKorNS.Length = 1 Then
                            drDP1("KorekciaDenPrehl") = "K"
                            VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorNS(0)("TypKorekciaPripl"), drKorNS(0)("KorekciaPripl"), drKorNS(0)("ZmenaKorekciaPripl"), drKorNS(0)("PriezviskoMenoEvid"), "")
                            korNeodSv = "*" & CStr(drKorNS(0)("KorekciaPripl"))
                            RaiseEvent OnPridajProtokol(OsCislo, " Korekcia neodpracovaného sviatku: " & HMTime.FormatHHMM(korNeodSv))
                            NeodpracSv = korNeodSv
                        End If
                    End If

                    ' The computed amount is used only for XNahrSv "1", with a schedule and no NS
                    ' correction. For XNahrSv "0", only a correction gives holiday time.
                    If sKalendar.XNahrSv = "1" AndAlso Not sDoba Is Nothing AndAlso korNeodSv = "" Then
                        ' The normal path. With VyhodnotenieNeodSvZP, the branch at the end uses
                        ' the full fund minus holiday work instead.
                        If Not VyhodnotenieNeodSvZP Then
                            ' The day's fund, or the calendar full-day length when NeodSvPodlaKal
                            ' is on and the fund is zero. With no fund, no holiday time is
                            ' computed.
                            fondSv = ctFond
                            If Nastavenia.NeodSvPodlaKal = "1" AndAlso HMTime.StringToSek(fondSv) = 0 AndAlso HMTime.TimeToSek(sKalendar.DlzkaCelodenne) > 0 Then
                                fondSv = CStr(sKalendar.DlzkaCelodenne)
                            End If
                            If HMTime.StringToSek(fondSv) > 0 Then
                                vyhodnotitSv = True
                                ' With NeodSvZnizOdpr "1", holiday time is computed only when the
                                ' fund is at least the time worked.
                                If GlobalLibX.Nastavenia.NeodSvZnizOdpr = "0" Then
                                    vyhodnotitSv = True
                                ElseIf HMTime.StringToSek(fondSv) >= HMTime.StringToSek(drDP1(mPrerOdchod.KodPrerus) & "") Then
                                    vyhodnotitSv = True
                                Else
                                    vyhodnotitSv = False
                                End If

                                If vyhodnotitSv Then
                                    trvanieSvUpravene = False
                                    ' The amount starts from FondTxt, not fondSv, so the calendar
                                    ' fallback above only decides whether holiday time is
                                    ' computed.
                                    fondSvTrvanie = FondTxt
                                    ' A holiday with TrvanieSv below 100 scales the fund. For
                                    ' example, 08:00 at 50 gives 04:00. The holiday is looked up
                                    ' by date, and with no row the full fund stays.
                                    If Nastavenia.ZobrTrvanieSv = "1" Then
                                        sSviatokOp = New SviatokOp
                                        sSviatok = New Sviatok
                                        ' The holiday row is loaded from the dsSviatok table on
                                        ' each call, filtered by the date in SQL format.
                                        sSviatokOp.TableName = "dsSviatok WITH (nolock)"
                                        sSviatokOp.Init(DBConn, False, "", "", False)
                                        sSviatokOp.WhereString = "DatumSv = '" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "'"
                                        sSviatokOp.LoadData()
                                        If sSviatokOp.cisDataTable.Rows.Count > 0 Then
                                            sSviatok = sSviatokOp.CreateCisObj(sSviatokOp.cisDataTable.Rows(0))
                                            If sSviatok.TrvanieSv < 100 Then
                                                fondSvTrvanie = HMTime.SekToString(CLng(HMTime.StringToSek(FondTxt) * (sSviatok.TrvanieSv / 100)))
                                                trvanieSvUpravene = True
                                            End If
                                        Else
                                            sSviatok = Nothing
                                        End If
                                        sSviatokOp = Nothing
                                    End If

                                    ' Without a scaled duration, NeodSvZnizOdpr "1" pays only the
                                    ' part of the fund not worked.
                                    If GlobalLibX.Nastavenia.NeodSvZnizOdpr = "1" Then
                                        If trvanieSvUpravene Then
                                            NeodpracSv = fondSvTrvanie
                                        Else
                                            ' The unworked part of the fund. For example, fund
                                            ' 08:00 and 03:00 worked give 05:00.
                                            NeodpracSv = HMTime.SekToString(HMTime.StringToSek(FondTxt) - HMTime.StringToSek(drDP1(mPrerOdchod.KodPrerus) & ""))
                                        End If
                                    Else
                                        NeodpracSv = fondSvTrvanie
                                    End If

                                    svSek = HMTime.StringToSek(NeodpracSv)
                                    prerSek = HMTime.StringToSek(ctNeodZapoc)
                                    ' Unworked time counted into the fund is taken off only when
                                    ' the holiday time covers all of it.
                                    If svSek >= prerSek Then
                                        ' For example, 08:00 holiday time and 01:00 counted
                                        ' unworked give 07:00. With 09:00 counted unworked, the
                                        ' holiday time stays at 08:00.
                                        NeodpracSv = HMTime.SekToString(svSek - prerSek)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Krátenie neodpracovaného sviatku súčtom neodpracovaných prerušení so započítaním do fondu v trvaní: " & HMTime.SekToString(prerSek))
                                    End If

                                    ' Substitution interruptions (PracDoba "3") of departure type
                                    ' reduce holiday time. Zero or less leaves none.
                                    If Nastavenia.NeodSvZnizNahr = "1" Then
                                        prerSek = 0
                                        ' Every interruption type in mTablePrerusenia is scanned.
                                        ' It counts only when VratPrerusenie finds it, it is a
                                        ' departure type, PracDoba is "3" and its column on the
                                        ' row is not empty.
                                        For Each drPrer In mTablePrerusenia.Rows
                                            sPrerusenie = New Prerusenie
                                            If VratPrerusenie(CStr(drPrer("KodPrerus")), sPrerusenie) AndAlso JePrerusOdchod(sPrerusenie) AndAlso sPrerusenie.PracDoba = "3" AndAlso drDP1(sPrerusenie.KodPrerus) & "" <> "" Then
                                                prerSek = prerSek + HMTime.StringToSek(drDP1(sPrerusenie.KodPrerus) & "")
                                            End If
                                        Next
                                        If prerSek > 0 Then
                                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie neodpracovaného sviatku súčtom prerušení typu náhrada v trvaní: " & HMTime.SekToString(prerSek))
                                            svSek = HMTime.StringToSek(NeodpracSv)
                                            svSek = svSek - prerSek
                                            If svSek <= 0 Then
                                                NeodpracSv = ""
                                            Else
                                                NeodpracSv = HMTime.SekToString(svSek)
                                            End If
                                        End If
                                    End If

                                    ' Unworked interruptions (PracDoba "0") of departure type
                                    ' reduce it as well, except the mandatory break.
                                    If NeodpracSv <> "" AndAlso Nastavenia.NeodSvZnizNePr = "1" Then
                                        prerSek = 0
                                        For Each drPrer In mTablePrerusenia.Rows
                                            sPrerusenie = New Prerusenie
                                            zapocitat = False
                                            If VratPrerusenie(CStr(drPrer("KodPrerus")), sPrerusenie) AndAlso JePrerusOdchod(sPrerusenie) Then
                                                If sPrerusenie.PracDoba = "0" Then
                                                    ' The schedule's break interruption is left out.
                                                    ' With no break named, every PracDoba "0" departure
                                                    ' interruption counts.
                                                    If sDoba.PauzaPrerus <> "" Then
                                                        If sDoba.PauzaPrerus <> sPrerusenie.KodPrerus Then
                                                            zapocitat = True
                                                        End If
                                                    Else
                                                        zapocitat = True
                                                    End If
                                                End If
                                                If zapocitat AndAlso drDP1(sPrerusenie.KodPrerus) & "" <> "" Then
                                                    prerSek = prerSek + HMTime.StringToSek(drDP1(sPrerusenie.KodPrerus) & "")
                                                End If
                                            End If
                                        Next
                                        If prerSek > 0 Then
                                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie neodpracovaného sviatku súčtom neodpracovaných prerušení v trvaní: " & HMTime.SekToString(prerSek))
                                            svSek = HMTime.StringToSek(NeodpracSv)
                                            svSek = svSek - prerSek
                                            If svSek <= 0 Then
                                                NeodpracSv = ""
                                            Else
                                                NeodpracSv = HMTime.SekToString(svSek)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf HMTime.StringToSek(ctFond) > 0 Then
                            ' The amount is FondTxt minus the row's holiday work, then minus
                            ' unworked time counted into the fund. For example, 08:00 - 02:00 -
                            ' 01:00 gives 05:00.
                            NeodpracSv = HMTime.SekToString(HMTime.StringToSek(FondTxt) - HMTime.StringToSek(drDP1("OdprCezSv") & ""))
                            NeodpracSv = HMTime.SekToString(HMTime.StringToSek(NeodpracSv) - HMTime.StringToSek(drDP1("NeodpracSoZapoc") & ""))
                        End If
                    End If

                    ' Zero or negative means no holiday time. When any is assigned, error 13 on
                    ' the day is cleared.
                    If HMTime.StringToSek(NeodpracSv) <= 0 Then
                        NeodpracSv = ""
                    End If
                    If NeodpracSv <> "" Then
                        neodSvSum = drSD1("NeodpracSvSum") & ""
                        RaiseEvent OnPridajProtokol(OsCislo, " Neodpracovaný sviatok: " & NeodpracSv)
                        drDP1("NeodpracSv") = NeodpracSv
                        ' The sum is stored without the marker. The day row keeps the "*" of an NS
                        ' correction.
                        drSD1("NeodpracSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(neodSvSum, NeodpracSv))
                        If drDP1("Chyba") = "13" Then
                            drDP1("Chyba") = "0"
                        End If
                        ' Kept for the plus/minus difference, where holiday time counts toward the
                        ' fund.
                        NeodplacaneSviatky = NeodpracSv
                    End If
                End If
            ElseIf sKalendar.XNahrSv = "2" AndAlso (drDP1("Sviatok") = "2" Or drDP1("Sviatok") = "3") AndAlso drDP1("Chyba") = "13" Then
                drDP1("Chyba") = "0"
            End If
        End If

        'korekcia nadcasu
        NadcasTxt = ""
        If Nastavenia.DB_KorPripl Then
            drKorNA = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "NA" & "'")
            ' The overtime correction keeps its sign from Kladna. A corrected day skips the
            ' automatic evaluation below because NadcasTxt is no longer empty.
            If drKorNA.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                sKor = New KorekciaPripl
                sKor = New KorekciaPriplOp().CreateCisObj(drKorNA(0))
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", sKor.TypKorekciaPripl, sKor.KorekciaPripl, sKor.ZmenaKorekciaPripl, CStr(drKorNA(0)("PriezviskoMenoEvid")), sKor.Kladna)
                ' Kladna is put in front of the correction value, and the monthly sum and
                ' SpracujSumarNadcas receive it without the "*".
                korNadcas = sKor.Kladna & CStr(drKorNA(0)("KorekciaPripl"))
                NadcasTxt = "*" & korNadcas
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia nadčasu: " & HMTime.FormatHHMM(NadcasTxt))
                nadcasSum = drSD1("Nadcas") & ""
                drSD1("Nadcas") = HMTime.TimeAdd(nadcasSum, korNadcas)
                SpracujSumarNadcas(OsCislo, drDP1, korNadcas, True)
                drDP1("NadcasDenny") = NadcasTxt
            End If
        End If

        'vyhodnotenie nadcasu
        If NadcasTxt = "" AndAlso Not sDoba Is Nothing Then
            ' Optionally evaluate overtime on days with KorDoba "1" and no fund.
            If Nastavenia.VyhNadcasAkVypnKD0 = "1" AndAlso Not SpracNadcas AndAlso drDP1("KorDoba") & "" = "1" AndAlso HMTime.StringToSek(drDP1("Fond") & "") = 0 Then
                SpracNadcas = True
            End If

            ' SpracNadcas may already be True from the caller, from VyhodnotenieNeodSvZP, or from
            ' the KorDoba rule above.
            If SpracNadcas Then
                ' Overtime only for P, R and K schedules.
                If sDoba.TypDoba = "P" Or sDoba.TypDoba = "R" Or sDoba.TypDoba = "K" Then
                    vyhodnNadcas = True
                    nadcasSumTxt = drSD1("Nadcas") & ""
                    ' Substitution is read from the row. At this point it equals the snapshot,
                    ' because it is reduced only after the overtime step.
                    nahrada = drDP1("OdpracNahrada") & ""
                    ' Compared with the fund: worked time, substitution, the NV interruption when
                    ' configured, and unworked time counted into the fund. For example, fund 08:00
                    ' and 08:40 give +00:40. A shortfall gives a negative value.
                    odprSNahr = HMTime.TimeAdd(drDP1(mPrerOdchod.KodPrerus) & "", nahrada)
                    If GlobalLibX.Nastavenia.PrerusNV <> "" AndAlso GlobalLibX.Nastavenia.PrerusNVNevytZapN = "1" Then
                        odprSNahr = HMTime.TimeAdd(odprSNahr, drDP1(GlobalLibX.Nastavenia.PrerusNV) & "")
                    End If
                    odprSNahr = HMTime.TimeAdd(odprSNahr, ctNeodZapoc)

                    ' With NadcasInterval off, daily overtime is the difference to the fund. With
                    ' it on, the value already on the row is kept, except that NadcasIntZaporny
                    ' lets a negative difference replace it.
                    If Not sDoba.NadcasInterval Then
                        NadcasDenny = HMTime.TimeDiff(odprSNahr, sDoba.DennyFond)
                    ElseIf sDoba.NadcasIntZaporny Then
                        If HMTime.StringToSek(HMTime.TimeDiff(odprSNahr, sDoba.DennyFond)) < 0 Then
                            NadcasDenny = HMTime.TimeDiff(odprSNahr, sDoba.DennyFond)
                        Else
                            NadcasDenny = drDP1("NadcasDenny") & ""
                        End If
                    Else
                        NadcasDenny = drDP1("NadcasDenny") & ""
                    End If

                    ' Positive overtime under the schedule minimum is not counted. With
                    ' DMinNadcasAjPreOdpr, worked time is also cut to the fund minus substitution.
                    If HMTime.TimeToSek(sDoba.NadcasMin) > 0 AndAlso HMTime.StringToSek(NadcasDenny) > 0 AndAlso HMTime.StringToSek(NadcasDenny) < HMTime.TimeToSek(sDoba.NadcasMin) Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Nezapočítanie nadčasu: " & HMTime.FormatHHMM(NadcasDenny) & " - nesplnenie podmienky pre min. odpr. dobu nad denný fond")
                        vyhodnNadcas = False
                        If Nastavenia.DMinNadcasAjPreOdpr = "1" AndAlso Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
                            ' For example, fund 08:00 and substitution 01:00 set worked time to
                            ' 07:00, and NadcasDenny is cleared on the row.
                            odprUprav = HMTime.SekToString(HMTime.TimeToSek(sDoba.DennyFond) - HMTime.StringToSek(nahrada))
                            drDP1(mPrerOdchod.KodPrerus) = odprUprav
                            odpracovaneTxt = odprUprav
                            drDP1("NadcasDenny") = ""
                            RaiseEvent OnPridajProtokol(OsCislo, " Vyhodnotenie odpracovanej doby len v trvaní (min. doba nad denný fond): " & HMTime.FormatHHMM(odprUprav))
                        End If
                    End If

                    If vyhodnNadcas Then
                        ' For P and K, overtime above NadcasMax is capped. With
                        ' DMaxNadcasAjPreOdpr, worked time becomes max plus fund minus
                        ' substitution. For example, 02:00 + 08:00 - 01:00 gives 09:00.
                        If sDoba.TypDoba <> "R" AndAlso sDoba.NadcasMax > DateTime.MinValue AndAlso HMTime.StringToSek(NadcasDenny) > 0 AndAlso HMTime.StringToSek(NadcasDenny) > HMTime.TimeToSek(sDoba.NadcasMax) Then
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie nadčasu: " & HMTime.FormatHHMM(NadcasDenny) & " - na max. dĺžku: " & HMTime.FormatHHMM(sDoba.NadcasMax))
                            ' The capped overtime is the text form of NadcasMax.
                            NadcasDenny = CStr(sDoba.NadcasMax)
                            If Nastavenia.DMaxNadcasAjPreOdpr = "1" AndAlso Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
                                odprUprav = HMTime.SekToString(HMTime.TimeToSek(sDoba.NadcasMax) + HMTime.TimeToSek(sDoba.DennyFond) - HMTime.StringToSek(nahrada))
                                drDP1(mPrerOdchod.KodPrerus) = odprUprav
                                odpracovaneTxt = odprUprav
                                RaiseEvent OnPridajProtokol(OsCislo, " Vyhodnotenie odpracovanej doby len v trvaní (max. doba nad denný fond): " & HMTime.FormatHHMM(odprUprav))
                            End If
                        End If

                        ' Overtime is rounded only under KalZaokObd "0" and KalZaokNieNadcas "0",
                        ' and Zaokruhlovat from the worked-time step still applies.
                        If Not sKalendar Is Nothing AndAlso Nastavenia.KalZaokObd = "0" AndAlso Nastavenia.KalZaokNieNadcas = "0" Then
                            If Zaokruhlovat Then
                                ZaokruhlenyCas = False
                                NadcasDenny = HMTime.ZaokruhliVyslednyCas(NadcasDenny, sKalendar.OrezanieDoba, ZaokruhlenyCas)
                                If ZaokruhlenyCas Then
                                    RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie nadčasu podľa parametra kalendára: " & HMTime.FormatHHMM(NadcasDenny))
                                End If
                            Else
                                RaiseEvent OnPridajProtokol(OsCislo, " Nezaokrúhlenie nadčasu z dôvodu neopracovaného denného fondu.")
                            End If
                        End If

                        ' Zero overtime is neither counted nor summed, and the row's NadcasDenny
                        ' is left as it was.
                        If HMTime.StringToSek(NadcasDenny) <> 0 Then
                            zapocitatNadcas = True
                            ' Negative overtime on an unworked holiday is not counted when
                            ' NeodSvKladNadc is on, and with NezZapDenNadcas negative overtime is
                            ' never counted.
                            If sKalendar.XNahrSv = "1" AndAlso Nastavenia.NeodSvKladNadc = "1" AndAlso HMTime.StringToSek(NadcasDenny) < 0 AndAlso (drDP1("Sviatok") = "2" Or drDP1("Sviatok") = "3") Then
                                zapocitatNadcas = False
                            End If

                            If zapocitatNadcas Then
                                If GlobalLibX.Nastavenia.NezZapDenNadcas = "1" AndAlso HMTime.StringToSek(NadcasDenny) < 0 Then
                                    zapocitatNadcas = False
                                    RaiseEvent OnPridajProtokol(OsCislo, " Nevyhodnotenie záporného nadčasu: " & HMTime.FormatHHMM(NadcasDenny))
                                End If

                                If zapocitatNadcas Then
                                    ' An overtime order splits overtime into a part before
                                    ' (NadcasPrikazPred) and after (NadcasPrikazPo) the order.
                                    ' PrikazPredMinuty and PrikazPoMinuty are minutes and also
                                    ' serve as rounding steps.
                                    If zam.XXPrikazNadcas IsNot Nothing Then
                                        prikazPred = ""
                                        If zam.XXPrikazNadcas.PrikazPredMinuty > 0 Then
                                            ' A before-order value above PrikazPredMinuty is
                                            ' rounded by that step and capped at the day's
                                            ' overtime. A value at or under it moves into
                                            ' prikazPred, is cleared on the row, and is taken off
                                            ' overtime. For example, 30 minutes with 00:20 before
                                            ' the order turns 01:00 of overtime into 00:40.
                                            If HMTime.StringToSek(drDP1("NadcasPrikazPred") & "") > zam.XXPrikazNadcas.PrikazPredMinuty * 60 Then
                                                drDP1("NadcasPrikazPred") = HMTime.ZaokruhliVyslednyCas(drDP1("NadcasPrikazPred") & "", HMTime.ConvertInt2Zaokr(zam.XXPrikazNadcas.PrikazPredMinuty), ZaokruhlenyCas)
                                                If HMTime.StringToSek(drDP1("NadcasPrikazPred") & "") = 0 Then
                                                    drDP1("NadcasPrikazPred") = ""
                                                End If
                                                If HMTime.StringToSek(drDP1("NadcasPrikazPred") & "") > HMTime.StringToSek(NadcasDenny) Then
                                                    drDP1("NadcasPrikazPred") = HMTime.ZaokruhliVyslednyCas(NadcasDenny, HMTime.ConvertInt2Zaokr(zam.XXPrikazNadcas.PrikazPredMinuty), ZaokruhlenyCas)
                                                End If
                                            Else
                                                prikazPred = drDP1("NadcasPrikazPred") & ""
                                                drDP1("NadcasPrikazPred") = ""
                                            End If
                                        End If
                                        If prikazPred <> "" Then
                                            NadcasDenny = HMTime.TimeDiff(NadcasDenny, prikazPred)
                                        End If
                                        If zam.XXPrikazNadcas.PrikazPoMinuty > 0 Then
                                            ' Overtime after the order is rounded down with
                                            ' PrikazPoMinuty through ZaokruhliXNadol.
                                            NadcasDenny = HMTime.ZaokruhliXNadol(NadcasDenny & "", HMTime.ConvertInt2Zaokr(zam.XXPrikazNadcas.PrikazPoMinuty), ZaokruhlenyCas, 0, False)
                                        End If
                                        ' Order-based overtime: zero values are stored empty so
                                        ' the row shows no zero entries.
                                        If HMTime.StringToSek(NadcasDenny) > 0 Then
                                            ' The after-order part is overtime minus the
                                            ' before-order part still left on the row. A negative
                                            ' overtime leaves NadcasPrikazPo as it was.
                                            drDP1("NadcasPrikazPo") = HMTime.TimeDiff(NadcasDenny, drDP1("NadcasPrikazPred") & "")
                                        ElseIf HMTime.StringToSek(NadcasDenny) = 0 Then
                                            drDP1("NadcasPrikazPo") = ""
                                        End If
                                        If HMTime.StringToSek(drDP1("NadcasPrikazPred") & "") = 0 Then
                                            drDP1("NadcasPrikazPred") = ""
                                        End If
                                        If HMTime.StringToSek(drDP1("NadcasPrikazPo") & "") = 0 Then
                                            drDP1("NadcasPrikazPo") = ""
                                        End If
                                    End If

                                    RaiseEvent OnPridajProtokol(OsCislo, " Vyhodnotenie nadčasu: " & HMTime.FormatHHMM(NadcasDenny))
                                    ' Summed from the value read before this day. A zero daily
                                    ' value is stored empty.
                                    drSD1("Nadcas") = HMTime.TimeAdd(nadcasSumTxt, NadcasDenny)
                                    ' SpracujSumarNadcas gets the same daily value that went into
                                    ' the month sum.
                                    SpracujSumarNadcas(OsCislo, drDP1, NadcasDenny, True)
                                    If HMTime.StringToSek(NadcasDenny) = 0 Then
                                        drDP1("NadcasDenny") = ""
                                    Else
                                        drDP1("NadcasDenny") = NadcasDenny
                                    End If

                                    ' Night overtime may not exceed the day's overtime. Without
                                    ' positive overtime it is cleared, and the rest goes into its
                                    ' sum.
                                    If Nastavenia.SledNadcasNo = "1" AndAlso Nastavenia.SledNadcasPripl = "0" Then
                                        If HMTime.StringToSek(drDP1("NadcasDenny") & "") > 0 Then
                                            If HMTime.StringToSek(drDP1("NadcasDenny") & "") < HMTime.StringToSek(drDP1("NadcasNoPrip") & "") Then
                                                drDP1("NadcasNoPrip") = drDP1("NadcasDenny") & ""
                                                RaiseEvent OnPridajProtokol(OsCislo, " Krátenie nadčasu s nočným príplatkom podľa hodnoty celkového nadčasu za deň.")
                                            End If
                                        Else
                                            drDP1("NadcasNoPrip") = ""
                                            RaiseEvent OnPridajProtokol(OsCislo, " Nevyhodnotenie nadčasu s nočným príplatkom.")
                                        End If
                                        ' NadcasNoPripSum takes the row value after these cuts,
                                        ' and an empty value adds nothing.
                                        nadcasNoSum = drSD1("NadcasNoPripSum") & ""
                                        drSD1("NadcasNoPripSum") = HMTime.TimeAdd(nadcasNoSum, drDP1("NadcasNoPrip") & "")
                                    End If
                                End If
                            End If
                        End If

                        If Nastavenia.SledNadcasPripl = "1" Then
                            ' X1SpracujPoDniRozsSledNadcasPripl receives the final daily overtime
                            ' and the month sum as it was before this day.
                            X1SpracujPoDniRozsSledNadcasPripl(drDP1, OsCislo, NadcasDenny, nadcasSumTxt, sDoba)
                        End If
                    ElseIf Nastavenia.UprOdprRozdBezNadc = "1" AndAlso Not sDoba Is Nothing AndAlso HMTime.StringToSek(NadcasDenny) > 0 AndAlso (sDoba.TypDoba = "P" Or sDoba.TypDoba = "K") Then
                        iPom = HMTime.StringToSek(odpracovaneTxt)
                        If iPom > 0 And HMTime.IsTimeValue(sDoba.DennyFond) AndAlso iPom > HMTime.TimeToSek(sDoba.DennyFond) Then
                            odpracovaneTxt = HMTime.FormatHHMM(sDoba.DennyFond)
                            drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt
                            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie celkovej dĺžky odpracovanej doby podľa denného fondu - zamestnanec nemal vyhodnotený nadčas: " & odpracovaneTxt)
                        End If
                    End If
                Else
                    ' Schedules other than P, R and K only get this log line, and nothing is
                    ' summed.
                    RaiseEvent OnPridajProtokol(OsCislo, " Pre danú pracovnú dobu sa nadčas nevyhodnocuje.")
                End If
            End If
        End If

        ' For employees without overtime tracking and arrival or departure group "5", worked time
        ' above the fund is removed. For example, fund 08:00, worked 07:30 and substitution 01:00
        ' remove 00:30, leaving 07:00. Nothing changes unless worked time exceeds the excess.
        If GlobalLibX.Nastavenia.PDOpravaOdpr = "1" AndAlso Not zam.SledNadcasAN AndAlso Not sDoba Is Nothing AndAlso HMTime.TimeToSek(sDoba.DennyFond) > 0 AndAlso (sDoba.TypDoba = "P" Or sDoba.TypDoba = "K") AndAlso Not HMTime.JeCasKorekcia(odpracovaneTxt) AndAlso (drDP1("GrVyhodnotPri") & "" = "5" Or drDP1("GrVyhodnotOdch") & "" = "5") Then
            rozdielSek = HMTime.StringToSek(HMTime.TimeAdd(odpracovaneTxt, ctOdprNahr)) - HMTime.StringToSek(ctFond)
            If rozdielSek > 0 AndAlso HMTime.StringToSek(odpracovaneTxt) > rozdielSek Then
                odpracovaneTxt = HMTime.TimeDiff(odpracovaneTxt, HMTime.SekToString(rozdielSek))
                drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt
            End If
        End If

        ' The same cut on days with substitution, under NahrUpravaOdpr.
        If GlobalLibX.Nastavenia.NahrUpravaOdpr = "1" AndAlso Not zam.SledNadcasAN AndAlso Not sDoba Is Nothing AndAlso HMTime.TimeToSek(sDoba.DennyFond) > 0 AndAlso (sDoba.TypDoba = "P" Or sDoba.TypDoba = "K") AndAlso Not HMTime.JeCasKorekcia(odpracovaneTxt) AndAlso HMTime.StringToSek(ctOdprNahr) > 0 Then
            ' Unlike the block above, no arrival or departure group is needed, only positive
            ' substitution. After the first cut the excess is zero, so this block then changes
            ' nothing.
            rozdielSek = HMTime.StringToSek(HMTime.TimeAdd(odpracovaneTxt, ctOdprNahr)) - HMTime.StringToSek(ctFond)
            If rozdielSek > 0 AndAlso HMTime.StringToSek(odpracovaneTxt) > rozdielSek Then
                odpracovaneTxt = HMTime.TimeDiff(odpracovaneTxt, HMTime.SekToString(rozdielSek))
                drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt
                RaiseEvent OnPridajProtokol(OsCislo, " Úprava odpracovanej doby pri pevnej a kĺzavej dobe a nevyhodnocovaných nadčasoch.")
            End If
        End If

        ' Instead of cutting worked time, the excess is taken off the first substitution
        ' interruption (PracDoba "3") that is longer than the excess, and only that one.
        ' ctOdprNahr is updated too, so the monthly and weekly substitution sums use the reduced
        ' value.
        If GlobalLibX.Nastavenia.NahrUpravaNahr = "1" AndAlso Not zam.SledNadcasAN AndAlso Not sDoba Is Nothing AndAlso HMTime.TimeToSek(sDoba.DennyFond) > 0 AndAlso (sDoba.TypDoba = "P" Or sDoba.TypDoba = "K") AndAlso Not HMTime.JeCasKorekcia(odpracovaneTxt) AndAlso HMTime.StringToSek(ctOdprNahr) > 0 Then
            rozdielSek = HMTime.StringToSek(HMTime.TimeAdd(odpracovaneTxt, ctOdprNahr)) - HMTime.StringToSek(ctFond)
            ' The total substitution must exceed the excess. For example, fund 08:00 with 07:00
            ' worked and 02:00 substitution gives 01:00 excess, so a 02:00 substitution becomes
            ' 01:00 and OdpracNahrada becomes 01:00.
            If rozdielSek > 0 AndAlso HMTime.StringToSek(ctOdprNahr) > rozdielSek Then
                For Each drPrer In mTablePrerusenia.Rows
                    ' Substitution types are walked in mTablePrerusenia order, and corrected ones
                    ' are skipped.
                    If drPrer("PracDoba") = "3" Then
                        If Not HMTime.JeCasKorekcia(drDP1(drPrer("KodPrerus")) & "") Then
                            If HMTime.StringToSek(drDP1(drPrer("KodPrerus")) & "") > rozdielSek Then
                                drDP1(drPrer("KodPrerus")) = HMTime.TimeDiff(CStr(drDP1(drPrer("KodPrerus"))), HMTime.SekToString(rozdielSek))
                                ctOdprNahr = HMTime.TimeDiff(ctOdprNahr, HMTime.SekToString(rozdielSek))
                                drDP1("OdpracNahrada") = ctOdprNahr
                                RaiseEvent OnPridajProtokol(OsCislo, " Úprava náhrady '" & drPrer("SkratkaPrerus") & "' pri pevnej a kĺzavej dobe a nevyhodnocovaných nadčasoch.")
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' Flexible schedule: when the break taken is shorter than mandatory and worked time plus
        ' substitution exceeds the fund, the missing break part is taken off worked time. For
        ' example, 00:30 required and 00:10 taken removes 00:20. Worked time never goes below
        ' 00:00.
        If GlobalLibX.Nastavenia.NahrUpravaPruOdpr = "1" AndAlso Not sDoba Is Nothing AndAlso HMTime.TimeToSek(sDoba.DennyFond) > 0 AndAlso HMTime.TimeToSek(sDoba.PauzaDlzka) > 0 AndAlso sDoba.TypDoba = "R" AndAlso Not HMTime.JeCasKorekcia(odpracovaneTxt) AndAlso HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") < HMTime.TimeToSek(sDoba.PauzaDlzka) AndAlso HMTime.StringToSek(drDP1("OdpracNahrada") & "") + HMTime.StringToSek(drDP1(mPrerOdchod.KodPrerus) & "") > HMTime.TimeToSek(sDoba.DennyFond) Then
            ' pauzaRozdSek is the mandatory break minus the break taken, as recorded on the row.
            pauzaRozdSek = HMTime.StringToSek(CStr(sDoba.PauzaDlzka)) - HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "")
            If HMTime.StringToSek(odpracovaneTxt) > pauzaRozdSek Then
                odpracovaneTxt = HMTime.TimeDiff(odpracovaneTxt, HMTime.SekToString(pauzaRozdSek))
                drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt
                RaiseEvent OnPridajProtokol(zam.OsCislo, "Úprava odpracovanej doby o nevyčerpanú časť povinnej prestávky " & HMTime.SekToString(pauzaRozdSek))
            Else
                odpracovaneTxt = "00:00"
                drDP1(mPrerOdchod.KodPrerus) = odpracovaneTxt
                RaiseEvent OnPridajProtokol(zam.OsCislo, "Úprava odpracovanej doby o nevyčerpanú časť povinnej prestávky " & HMTime.SekToString(pauzaRozdSek))
            End If
        End If

        ' The "*" marker is stripped so a corrected day adds to the sum as plain time.
        odpracovaneTxt = HMTime.VratCasBezKorekcie(odpracovaneTxt)
        drSD1("OdpracovaneSum") = HMTime.TimeAdd(ctOdprac, odpracovaneTxt)
        ' The holiday fill for XNahrSv "2" is counted here, because odpracovaneTxt itself was not
        ' raised.
        If FondTxtPomDoplnenie <> "" Then
            drSD1("OdpracovaneSum") = HMTime.TimeAdd(CStr(drSD1("OdpracovaneSum")), FondTxtPomDoplnenie)
        End If
        ' The substitution sum uses ctOdprNahr, which includes any reduction made by
        ' NahrUpravaNahr.
        drSD1("OdpracNahradaSum") = HMTime.TimeAdd(drSD1("OdpracNahradaSum") & "", ctOdprNahr)

        ' Unworked sums are written only when the result is positive.
        strAdd = drSD1("NeodpracSoZapocSum") & ""
        strAdd = HMTime.TimeAdd(strAdd, ctNeodZapoc)
        ' A zero or negative result leaves the earlier sum in place instead of being written.
        If HMTime.StringToSek(strAdd) > 0 Then
            drSD1("NeodpracSoZapocSum") = strAdd
        End If
        strAdd = drSD1("NeodpracBezZapocSum") & ""
        strAdd = HMTime.TimeAdd(strAdd, ctNeodBezZapoc)
        If HMTime.StringToSek(strAdd) > 0 Then
            drSD1("NeodpracBezZapocSum") = strAdd
        End If

        ' Work at the workplace: worked time minus interruptions counted as work. Zero or less is
        ' shown empty.
        If Nastavenia.ZobrazOdpracPrac = "1" Then
            odprPrerSum = HMTime.TimeAdd(ctOdprPrer, ctOdprPrerPripl)
            ' For example, 08:00 worked with 01:30 of interruptions counted as work gives 06:30 at
            ' the workplace.
            drDP1("OdpracPracovisko") = HMTime.TimeDiff(odpracovaneTxt, odprPrerSum)
            If HMTime.StringToSek(drDP1("OdpracPracovisko") & "") <= 0 Then
                drDP1("OdpracPracovisko") = ""
            End If
        End If

        'urcenie pripl navysenie mzdy zvyh
        If GlobalLibX.Nastavenia.PriplNavysMzdZvyh <> "" Then
            ' Comma-separated premium codes that raise the holiday and rest-day benefits.
            arrPriplNavysenieMzdZvyh = Split(GlobalLibX.Nastavenia.PriplNavysMzdZvyh, ",")
        End If

        ' Corrections of type OS, OP and OX replace the worked time used for Sv, Pp and SvPp in
        ' the day-type sums.
        KorOdpracSv = ""
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "OS" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                KorOdpracSv = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia odpracovanej doby za prácu počas sviatku: " & HMTime.FormatHHMM(KorOdpracSv))
            End If
        End If

        KorOdpracPp = ""
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "OP" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                KorOdpracPp = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia odpracovanej doby za prácu počas dní prac. pokoja: " & HMTime.FormatHHMM(KorOdpracPp))
            End If
        End If

        KorOdpracSvPp = ""
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "OX" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                KorOdpracSvPp = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia odpracovanej doby za prácu počas dňa pracovného pokoja a sviatku: " & HMTime.FormatHHMM(KorOdpracSvPp))
            End If
        End If

        'odpracovane podla typu dna
        If odpracovaneTxt <> "" Then
            ' odprTxt starts as the final worked time, and a matching correction replaces it for
            ' the day-type column and sum. The sums and the Pp, Sv, So and Ne texts used by the
            ' wage benefits below are stored without the "*".
            odprTxt = odpracovaneTxt
            If HMTime.StringToSek(odpracovaneTxt) > 0 Then
                ' Day type "1" goes to OdpracPpSum. On a Saturday or Sunday it also fills the text
                ' for that day's wage benefit.
                If drDP1("Sviatok") = "1" Then
                    If KorOdpracPp <> "" Then
                        odprTxt = KorOdpracPp
                    End If
                    sumTxt = drSD1("OdpracPpSum") & ""
                    drSD1("OdpracPpSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                    drDP1("OdpracIPp") = odprTxt
                    OdpracPpTxt = HMTime.VratCasBezKorekcie(odprTxt)
                    If Datum.DayOfWeek = DayOfWeek.Saturday Then
                        OdpracSoTxt = HMTime.VratCasBezKorekcie(odprTxt)
                    ElseIf Datum.DayOfWeek = DayOfWeek.Sunday Then
                        OdpracNeTxt = HMTime.VratCasBezKorekcie(odprTxt)
                    End If
                ElseIf drDP1("Sviatok") = "2" Then
                    If KorOdpracSv <> "" Then
                        odprTxt = KorOdpracSv
                    End If
                    sumTxt = drSD1("OdpracSvSum") & ""
                    drSD1("OdpracSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                    drDP1("OdpracISv") = odprTxt
                    OdpracSvTxt = HMTime.VratCasBezKorekcie(odprTxt)
                ElseIf drDP1("Sviatok") = "3" Then
                    ' Day type "3" counts as a holiday under VyhSvPokAkoSv. Otherwise it goes to
                    ' its own combined sum, with the OX correction, and feeds both the holiday and
                    ' rest-day benefit texts.
                    If Nastavenia.VyhSvPokAkoSv = "1" Then
                        If KorOdpracSv <> "" Then
                            odprTxt = KorOdpracSv
                        End If
                        sumTxt = drSD1("OdpracSvSum") & ""
                        drSD1("OdpracSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                        drDP1("OdpracISv") = odprTxt
                        OdpracSvTxt = HMTime.VratCasBezKorekcie(odprTxt)
                    Else
                        If KorOdpracSvPp <> "" Then
                            odprTxt = KorOdpracSvPp
                        End If
                        sumTxt = drSD1("OdpracSvPpSum") & ""
                        drSD1("OdpracSvPpSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                        drDP1("OdpracISvPp") = odprTxt
                        OdpracSvTxt = HMTime.VratCasBezKorekcie(odprTxt)
                        OdpracPpTxt = HMTime.VratCasBezKorekcie(odprTxt)
                        If Datum.DayOfWeek = DayOfWeek.Saturday Then
                            OdpracSoTxt = HMTime.VratCasBezKorekcie(odprTxt)
                        ElseIf Datum.DayOfWeek = DayOfWeek.Sunday Then
                            OdpracNeTxt = HMTime.VratCasBezKorekcie(odprTxt)
                        End If
                    End If
                Else
                    ' A normal day's worked time goes only into OdpracPracDniSum.
                    sumTxt = drSD1("OdpracPracDniSum") & ""
                    drSD1("OdpracPracDniSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                End If

                ' Saturday and Sunday sums use the day's date, whatever the day type.
                datumDna = CDate(drDP1("Datum"))
                If datumDna.DayOfWeek = DayOfWeek.Saturday Then
                    sumTxt = drSD1("OdpracPpSoSum") & ""
                    drSD1("OdpracPpSoSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                ElseIf datumDna.DayOfWeek = DayOfWeek.Sunday Then
                    sumTxt = drSD1("OdpracPpNeSum") & ""
                    drSD1("OdpracPpNeSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(sumTxt, odprTxt))
                End If
            End If
        End If

        'mzdove zvyhodnenie za sviatok
        PriplMzdZvyh = ""
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "ZS" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                PriplMzdZvyh = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia mzd. zvýhodnenia za prácu počas sviatku: " & HMTime.FormatHHMM(PriplMzdZvyh))
            End If
        End If
        ' Without a correction, the benefit is the day-type worked time plus listed premiums. Only
        ' listed premiums that hold a corrected value are added.
        If PriplMzdZvyh = "" Then
            PriplMzdZvyh = OdpracSvTxt
            ' Listed premiums are added only on day types "2" and "3", matching the types that set
            ' OdpracSvTxt.
            If arrPriplNavysenieMzdZvyh IsNot Nothing AndAlso (drDP1("Sviatok") & "" = "2" Or drDP1("Sviatok") & "" = "3") Then
                For Each kodPripl In arrPriplNavysenieMzdZvyh
                    If HMTime.JeCasKorekcia(drDP1(kodPripl) & "") Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie príplatku " & HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))) & " k mzd. zvýhodnenia za prácu počas sviatku: " & HMTime.FormatHHMM(PriplMzdZvyh))
                        PriplMzdZvyh = HMTime.TimeAdd(PriplMzdZvyh, HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))))
                    End If
                Next
            End If
        End If
        ' An empty result writes nothing, so a day without holiday work leaves MzZvSv and its sum
        ' unchanged.
        If PriplMzdZvyh <> "" Then
            drDP1("MzZvSv") = PriplMzdZvyh
            MzZvSum = drSD1("MzZvSvSum") & ""
            drSD1("MzZvSvSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(MzZvSum, PriplMzdZvyh))
        End If

        'mzdove zvyhodnenie za dni prac. pokoja
        PriplMzdZvyh = ""
        If Nastavenia.DB_KorPripl Then
            drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "ZP" & "'")
            If drKorPR.Length = 1 Then
                drDP1("KorekciaDenPrehl") = "K"
                VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                PriplMzdZvyh = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                RaiseEvent OnPridajProtokol(OsCislo, " Korekcia mzd. zvýhodnenia za prácu počas dní prac. pokoja: " & HMTime.FormatHHMM(PriplMzdZvyh))
            End If
        End If
        If PriplMzdZvyh = "" Then
            PriplMzdZvyh = OdpracPpTxt
            ' Listed premiums count for day types "1" and "3", the types that set OdpracPpTxt.
            If arrPriplNavysenieMzdZvyh IsNot Nothing AndAlso (drDP1("Sviatok") & "" = "1" Or drDP1("Sviatok") & "" = "3") Then
                For Each kodPripl In arrPriplNavysenieMzdZvyh
                    If HMTime.JeCasKorekcia(drDP1(kodPripl) & "") Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie príplatku " & HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))) & " k mzd. zvýhodnenia za prácu počas dní prac. pokoja: " & HMTime.FormatHHMM(PriplMzdZvyh))
                        PriplMzdZvyh = HMTime.TimeAdd(PriplMzdZvyh, HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))))
                    End If
                Next
            End If
        End If
        If PriplMzdZvyh <> "" Then
            drDP1("MzZvPp") = PriplMzdZvyh
            MzZvSum = drSD1("MzZvPpSum") & ""
            drSD1("MzZvPpSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(MzZvSum, PriplMzdZvyh))
        End If

        ' Saturday and Sunday benefits are evaluated only when this setting is on.
        If Nastavenia.DB_Rok2018 Then
            'mzdove zvyhodnenie za sobotu
            PriplMzdZvyh = ""
            If Nastavenia.DB_KorPripl Then
                drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "ZO" & "'")
                If drKorPR.Length = 1 Then
                    drDP1("KorekciaDenPrehl") = "K"
                    VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                    PriplMzdZvyh = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                    RaiseEvent OnPridajProtokol(OsCislo, " Korekcia mzd. zvýhodnenia za prácu počas soboty: " & HMTime.FormatHHMM(PriplMzdZvyh))
                End If
            End If
            If PriplMzdZvyh = "" Then
                PriplMzdZvyh = OdpracSoTxt
                ' The Saturday text is set only for day types "1" and "3", while listed corrected
                ' premiums are added on any Saturday.
                If arrPriplNavysenieMzdZvyh IsNot Nothing AndAlso Datum.DayOfWeek = DayOfWeek.Saturday Then
                    For Each kodPripl In arrPriplNavysenieMzdZvyh
                        If HMTime.JeCasKorekcia(drDP1(kodPripl) & "") Then
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie príplatku " & HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))) & " k mzd. zvýhodnenia za prácu v sobotu: " & HMTime.FormatHHMM(PriplMzdZvyh))
                            PriplMzdZvyh = HMTime.TimeAdd(PriplMzdZvyh, HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))))
                        End If
                    Next
                End If
            End If
            If PriplMzdZvyh <> "" Then
                drDP1("MzZvSo") = PriplMzdZvyh
                MzZvSum = drSD1("MzZvSoSum") & ""
                drSD1("MzZvSoSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(MzZvSum, PriplMzdZvyh))
            End If

            'mzdove zvyhodnenie za nedelu
            PriplMzdZvyh = ""
            If Nastavenia.DB_KorPripl Then
                drKorPR = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "ZN" & "'")
                If drKorPR.Length = 1 Then
                    drDP1("KorekciaDenPrehl") = "K"
                    VyplnTabKorekcii(Datum, zam, eTypKor.pripl, "", drKorPR(0)("TypKorekciaPripl"), drKorPR(0)("KorekciaPripl"), drKorPR(0)("ZmenaKorekciaPripl"), drKorPR(0)("PriezviskoMenoEvid"), "")
                    PriplMzdZvyh = "*" & CStr(drKorPR(0)("KorekciaPripl"))
                    RaiseEvent OnPridajProtokol(OsCislo, " Korekcia mzd. zvýhodnenia za prácu počas nedele: " & HMTime.FormatHHMM(PriplMzdZvyh))
                End If
            End If
            If PriplMzdZvyh = "" Then
                PriplMzdZvyh = OdpracNeTxt
                ' The Sunday benefit follows the Saturday one, with the ZN correction and the
                ' Sunday text.
                If arrPriplNavysenieMzdZvyh IsNot Nothing AndAlso Datum.DayOfWeek = DayOfWeek.Sunday Then
                    For Each kodPripl In arrPriplNavysenieMzdZvyh
                        If HMTime.JeCasKorekcia(drDP1(kodPripl) & "") Then
                            RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie príplatku " & HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))) & " k mzd. zvýhodnenia za prácu v nedeľu: " & HMTime.FormatHHMM(PriplMzdZvyh))
                            PriplMzdZvyh = HMTime.TimeAdd(PriplMzdZvyh, HMTime.VratCasBezKorekcie(CStr(drDP1(kodPripl))))
                        End If
                    Next
                End If
            End If
            If PriplMzdZvyh <> "" Then
                drDP1("MzZvNe") = PriplMzdZvyh
                MzZvSum = drSD1("MzZvNeSum") & ""
                drSD1("MzZvNeSum") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(MzZvSum, PriplMzdZvyh))
            End If
        End If

        'plusovy / minusovy rozdiel
        If Not sDoba Is Nothing Then
            ' Plus/minus difference: worked time, substitution, holiday fill, unworked time
            ' counted into the fund and unworked holiday, against the fund. For example, fund
            ' 08:00 with 06:00 + 01:00 gives -01:00. Types N and V have none. A zero fund with a
            ' zero difference is shown empty.
            If sDoba.TypDoba <> "N" And sDoba.TypDoba <> "V" Then
                odprCelk = HMTime.TimeAdd(odpracovaneTxt, ctOdprNahr)
                If FondTxtPomDoplnenie <> "" Then
                    odprCelk = HMTime.TimeAdd(odprCelk, FondTxtPomDoplnenie)
                End If
                odprCelk = HMTime.TimeAdd(odprCelk, ctNeodZapoc)
                odprCelk = HMTime.TimeAdd(odprCelk, NeodplacaneSviatky)
                pmTxt = HMTime.TimeDiff(odprCelk, sDoba.DennyFond)
                ' The column is empty only when both the fund and the difference are zero, so a
                ' day with worked time but no fund shows a plus.
                If HMTime.TimeToSek(sDoba.DennyFond) = 0 And HMTime.StringToSek(pmTxt) = 0 Then
                    drDP1("PM") = ""
                Else
                    drDP1("PM") = pmTxt
                    ' Plus differences and the fund/correction sums are collected only for
                    ' employees with Tolerancia -1 who don't track overtime, and not on the second
                    ' pass with overtime. A second pass therefore doesn't add them twice.
                    If zam.Tolerancia = -1 AndAlso Not zam.SledNadcasAN AndAlso Not DruheSpracSNadcasom AndAlso HMTime.StringToSek(pmTxt) > 0 Then
                        drSD1("PlusoveRozdielySum") = HMTime.TimeAdd(drSD1("PlusoveRozdielySum") & "", drDP1("PM"))
                    End If
                End If
                ' Corrected days and uncorrected days go to separate sums.
                If zam.Tolerancia = -1 AndAlso Not zam.SledNadcasAN AndAlso Not DruheSpracSNadcasom Then
                    ' A corrected worked time and its substitution go to the corrected-day sums.
                    ' An uncorrected day adds its fund and, when PrerusNV is configured as
                    ' counted, the NV interruption.
                    If HMTime.JeCasKorekcia(CStr(drDP1(mPrerOdchod.KodPrerus))) Then
                        drSD1("OdprSKorSum") = HMTime.TimeAdd(drSD1("OdprSKorSum") & "", drDP1(mPrerOdchod.KodPrerus))
                        drSD1("NahrPriOdprSKorSum") = HMTime.TimeAdd(drSD1("NahrPriOdprSKorSum") & "", drDP1("OdpracNahrada") & "")
                    Else
                        drSD1("OdprPodlaFonduDniBezKorSum") = HMTime.TimeAdd(drSD1("OdprPodlaFonduDniBezKorSum") & "", drDP1("Fond") & "")
                        If GlobalLibX.Nastavenia.PrerusNV <> "" AndAlso GlobalLibX.Nastavenia.PrerusNVNevytZapN = "1" Then
                            drSD1("NahVolnoPriOdprBezKorSum") = HMTime.TimeAdd(drSD1("NahVolnoPriOdprBezKorSum") & "", drDP1(GlobalLibX.Nastavenia.PrerusNV) & "")
                        End If
                    End If
                End If
            Else
                drDP1("PM") = ""
            End If
        Else
            drDP1("PM") = ""
        End If

        ' PosledneFiktPrerus holds "code|type". On a day with no correction, a positive difference
        ' is taken off that fictitious interruption and off the daily total of its type: 1 is
        ' OdpracPrerusenie, 2 is OdpracPreruseniePrip and 3 is OdpracNahrada. The difference is
        ' then set to 00:00. For example, a fictitious 02:00 with a difference of +00:30 leaves
        ' 01:30. This runs after the monthly sums, so those keep the values from before.
        If drSD1("PosledneFiktPrerus") & "" <> "" AndAlso drDP1("KorekciaDenPrehl") & "" = "" Then
            Dim arrFikt As String() = Split(drSD1("PosledneFiktPrerus") & "", "|")
            ' Only an exact two-part value is used. A corrected interruption is left alone.
            If arrFikt.Length = 2 AndAlso Not HMTime.JeCasKorekcia(drDP1(arrFikt(0)) & "") Then
                Dim pmSek As Integer = HMTime.StringToSek(drDP1("PM") & "")
                ' The cut needs a positive difference and an interruption strictly longer than it.
                If pmSek > 0 AndAlso HMTime.StringToSek(drDP1(arrFikt(0)) & "") > pmSek Then
                    drDP1(arrFikt(0)) = HMTime.TimeDiff(drDP1(arrFikt(0)), drDP1("PM") & "")
                    If arrFikt(1) = "1" Then
                        drDP1("OdpracPrerusenie") = HMTime.TimeDiff(drDP1("OdpracPrerusenie") & "", drDP1("PM") & "")
                    ElseIf arrFikt(1) = "3" Then
                        drDP1("OdpracNahrada") = HMTime.TimeDiff(drDP1("OdpracNahrada") & "", drDP1("PM") & "")
                    ElseIf arrFikt(1) = "2" Then
                        drDP1("OdpracPreruseniePrip") = HMTime.TimeDiff(drDP1("OdpracPreruseniePrip") & "", drDP1("PM") & "")
                    End If
                    drDP1("PM") = "00:00"
                End If
            End If
        End If

        ' Running difference: this day's value added to the previous day's PMKDpredch.
        drDP1("PMKD") = HMTime.TimeAdd(drDP1("PM") & "", PMKDpredch)

        ' Runs after PM and PMKD are final on the row.
        X1SpracujPoldenneACelodenne(sDoba, sKalendar, drDP1, Datum, PriezMeno)

        'tyzdenna dochadzka
        If Nastavenia.ZobrazTyzdDoch = "1" AndAlso VratTyzden(OsCislo, Datum, drOdpracovaneTyzden) > 0 Then
            ' Weekly totals take final values: worked time after every cut, the reduced
            ' substitution snapshot, holiday time, PM after the fictitious adjustment, and daily
            ' overtime.
            drOdpracovaneTyzden("Odprac") = HMTime.TimeAdd(drOdpracovaneTyzden("Odprac") & "", drDP1(mPrerOdchod.KodPrerus) & "")
            drOdpracovaneTyzden("Nahr") = HMTime.TimeAdd(drOdpracovaneTyzden("Nahr") & "", ctOdprNahr)
            drOdpracovaneTyzden("NeodZapFond") = HMTime.TimeAdd(drOdpracovaneTyzden("NeodZapFond") & "", ctNeodZapoc)
            drOdpracovaneTyzden("NahrSv") = HMTime.TimeAdd(drOdpracovaneTyzden("NahrSv") & "", drDP1("NeodpracSv") & "")
            drOdpracovaneTyzden("PMTD") = HMTime.TimeAdd(drOdpracovaneTyzden("PMTD") & "", drDP1("PM") & "")
            drOdpracovaneTyzden("NadcasT") = HMTime.TimeAdd(drOdpracovaneTyzden("NadcasT") & "", drDP1("NadcasDenny") & "")
            ' ZobrazTyzd4M adds both the fund and daily overtime into one weekly column.
            If Nastavenia.ZobrazTyzd4M = "1" Then
                drOdpracovaneTyzden("NadcasFondPreplatNadcas") = HMTime.TimeAdd(drOdpracovaneTyzden("NadcasFondPreplatNadcas") & "", drDP1("Fond") & "")
                drOdpracovaneTyzden("NadcasFondPreplatNadcas") = HMTime.TimeAdd(drOdpracovaneTyzden("NadcasFondPreplatNadcas") & "", drDP1("NadcasDenny") & "")
            End If
        End If

        If Nastavenia.DB_PrikazNadcas AndAlso zam.XXPrikazNadcas IsNot Nothing Then
            ' The order field copies NadcasDenny as stored, including a "*" correction value.
            drDP1("PovNadcasPrikaz") = drDP1("NadcasDenny")
        End If

        ' Any correction of the day marks it with "A".
        If drDP1("KorekciaDenPrehl") & "" <> "" Then
            drDP1("PriznakDen") = "A"
        End If

        'stravne listky
        drDP1("StrListkyDen") = ""
        If GlobalLibX.Nastavenia.StravneListky = "1" Then
            ' StrListkyKor stays empty unless an SL correction exists, and an empty value sends
            ' the day to the automatic rules.
            Dim StrListkyKor As Object = ""
            If Nastavenia.DB_KorPripl Then
                Dim drKorSL As DataRow() = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP1("Datum") & "' AND " & "OsCislo='" & OsCislo & "' AND " & "TypKorekciaPripl='" & "SL" & "'")
                If drKorSL.Length = 1 Then
                    ' The voucher correction's hour part is the count. It is summed only when
                    ' numeric.
                    StrListkyKor = HMTime.FormatHH(CDate(drKorSL(0)("KorekciaPripl")))
                    drDP1("StrListkyDen") = "*" & StrListkyKor
                    RaiseEvent OnPridajProtokol(OsCislo, " Korekcia stravných lístkov: " & StrListkyKor)
                    If IsNumeric(StrListkyKor) Then
                        ' A numeric correction adds to the monthly count. The row shows "*" and
                        ' the count either way.
                        drSD1("StrListky") = CGlobalLibrary.ConvertNothing2Dec(drSD1("StrListky")) + CInt(StrListkyKor)
                    End If
                End If
            End If

            If StrListkyKor = "" Then
                ' Both vouchers start granted, and each rule below can only take them away.
                Dim Narok1 As Boolean = True
                Dim Narok2 As Boolean = True

                ' First voucher threshold on worked time. Listed interruptions can be subtracted
                ' before comparing.
                If GlobalLibX.Nastavenia.StrListkyOdprOp = "1" Then
                    ' The comparison is in hours. For example, a threshold of 04:30 with 04:00
                    ' worked removes the first voucher.
                    If HMTime.StringToHod(drDP1(mPrerOdchod.KodPrerus) & "") < HMTime.StringToHod(Nastavenia.StrListkyOdprCas) Then
                        Narok1 = False
                    ElseIf GlobalLibX.Nastavenia.StrListkyOdprBezPrer <> "" Then
                        Dim arrPrer As String() = Split(GlobalLibX.Nastavenia.StrListkyOdprBezPrer, ",")
                        Dim kodPrer As String
                        Dim sumaPrer As String = ""
                        For Each kodPrer In arrPrer
                            sumaPrer = HMTime.TimeAdd(sumaPrer, drDP1(kodPrer) & "")
                        Next
                        If HMTime.StringToHod(drDP1(mPrerOdchod.KodPrerus) & "") - HMTime.StringToHod(sumaPrer) < HMTime.StringToHod(Nastavenia.StrListkyOdprCas) Then
                            Narok1 = False
                        End If
                    End If
                End If

                ' The second threshold gives two vouchers. Without it, the second voucher is never
                ' granted.
                If GlobalLibX.Nastavenia.StrListkyOdpr2Op = "1" Then
                    If HMTime.StringToHod(drDP1(mPrerOdchod.KodPrerus) & "") < HMTime.StringToHod(Nastavenia.StrListkyOdpr2Cas) Then
                        Narok2 = False
                    ElseIf GlobalLibX.Nastavenia.StrListkyOdprBezPrer <> "" Then
                        Dim arrPrer As String() = Split(GlobalLibX.Nastavenia.StrListkyOdprBezPrer, ",")
                        Dim kodPrer As String
                        Dim sumaPrer As String = ""
                        For Each kodPrer In arrPrer
                            sumaPrer = HMTime.TimeAdd(sumaPrer, drDP1(kodPrer) & "")
                        Next
                        If HMTime.StringToHod(drDP1(mPrerOdchod.KodPrerus) & "") - HMTime.StringToHod(sumaPrer) < HMTime.StringToHod(Nastavenia.StrListkyOdpr2Cas) Then
                            Narok2 = False
                        End If
                    End If
                Else
                    Narok2 = False
                End If

                ' A fund under its threshold, a holiday, or a rest day (with those settings)
                ' removes both.
                If GlobalLibX.Nastavenia.StrListkyFondOp = "1" AndAlso HMTime.StringToHod(drDP1("Fond") & "") < HMTime.StringToHod(Nastavenia.StrListkyFondCas) Then
                    Narok1 = False
                    Narok2 = False
                End If

                If GlobalLibX.Nastavenia.StrListkyBezSv = "1" AndAlso (drDP1("Sviatok") = "2" Or drDP1("Sviatok") = "3") Then
                    Narok1 = False
                    Narok2 = False
                End If

                If GlobalLibX.Nastavenia.StrListkyBezSoNe = "1" AndAlso (drDP1("Sviatok") = "1" Or drDP1("Sviatok") = "3") Then
                    Narok1 = False
                    Narok2 = False
                End If

                ' The second threshold is checked on its own, so meeting it gives two vouchers
                ' even when the first rule took its voucher away. Otherwise the first alone gives
                ' one.
                If Narok2 Then
                    drSD1("StrListky") = CGlobalLibrary.ConvertNothing2Dec(drSD1("StrListky")) + 2
                    drDP1("StrListkyDen") = "2"
                ElseIf Narok1 Then
                    drSD1("StrListky") = CGlobalLibrary.ConvertNothing2Dec(drSD1("StrListky")) + 1
                    drDP1("StrListkyDen") = "1"
                End If

                ' With StrListkyVzdyPrDen, a normal day with no schedule for the day gets one
                ' voucher when it has none yet.
                If GlobalLibX.Nastavenia.StrListkyVzdyPrDen = "1" AndAlso (drDP1("DobaPreDen") & "" = "" And drDP1("Sviatok") & "" = "0") AndAlso drDP1("StrListkyDen") & "" = "" Then
                    drSD1("StrListky") = CGlobalLibrary.ConvertNothing2Dec(drSD1("StrListky")) + 1
                    drDP1("StrListkyDen") = "1"
                End If

                ' A marked day without vouchers shows "0" instead of empty.
                If drDP1("StrListkyDen") = "" AndAlso drDP1("PriznakDen") & "" <> "" Then
                    drDP1("StrListkyDen") = "0"
                End If

                ' A holiday without vouchers gets one when StrListkyAutCezSv is on.
                If GlobalLibX.Nastavenia.StrListkyAutCezSv = "1" AndAlso drDP1("Sviatok") = "2" AndAlso (drDP1("StrListkyDen") = "" Or drDP1("StrListkyDen") = "0") Then
                    drDP1("StrListkyDen") = "1"
                    drSD1("StrListky") = CGlobalLibrary.ConvertNothing2Dec(drSD1("StrListky")) + 1
                End If
            End If
        End If

        ' Month overtime includes corrections, without the marker.
        drSD1("NadcasZaAktMesiac") = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(drSD1("NadcasZaAktMesiac") & "", drDP1("NadcasDenny") & ""))

    End Function

End Class
