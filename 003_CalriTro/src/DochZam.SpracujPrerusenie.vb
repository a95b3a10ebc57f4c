' Evaluates one recorded interval of a departure or a break for an employee's day and adds the
' result, as duration strings, into the day row drDP, which the caller passes in again for each
' further interval. The shift record's type (P, R, K, V, N) first yields a working window
' Zac_odpr–Kon_odpr and the shift bounds. A departure is clipped to that window and then feeds the
' departure column, the daily overtime bands, overtime ordered before the shift, holiday work, the
' surcharge routines and per-pause worked time in mTablePauzyDen. A break is either added as a
' half-day amount, or clipped and limited by matching rows of memTObmedzenie before its duration
' goes into the break's own column. Clippings and most drops are reported through
' OnPridajProtokol; False means the interval was dropped, True that it was handled.
Imports CalriTro.HMTime
Imports CalriTro.CGlobalLibrary

Partial Public Class DochZam

    ''' <summary>
    ''' Spracuje prerusenie/odchod
    ''' </summary>
    Private Function SpracujPrerusenie1x(ByVal zam As Zamestnanec, ByVal Zaciatok As DateTime, ByVal Koniec As DateTime,
                                            ByVal sPrerusenie As Prerusenie, ByVal Kalendar As Kalendar, ByVal sDoba As Doba, ByVal Datum As DateTime,
                                            ByRef drDP As DataRow, ByVal DoplnenieCasuOdchodu As Boolean, ByVal SpracNadcas As Boolean,
                                            ByVal SpracujAkoCelodenne As Boolean, ByVal SpracujAkoPoldenne As Boolean, ByVal SprPripadneAkoPoldennePocasDna As Boolean,
                                            ByVal PrvyDenNocnej As Boolean, ByVal SnimacPreCasOdchodu As String) As Boolean

        ' Becomes True only when the day is marked "2" or "3" in Sviatok, NeodSvZP is "1", the
        ' calendar has XNahrSv "1" and the shift type is P, R or K. When True, a departure skips
        ' clipping and overtime, and its overlap with the shift bounds is added to OdprCezSv.
        Dim JeSviatok As Boolean

        'ak je spracovane rozsirene prerusenie, da sa toto rozsirene prerusenie spracovat ako bezne prerusenie a dojde k jeho sumarizacii
        '2018.08.20
        If Nastavenia.RozsPrerusZoznam <> "" AndAlso SpracujRozsirenePrerus = False Then
            ' JeVPoli checks the break code against the comma-separated list. A match swaps the
            ' whole break object for the summary break, so every later read of KodPrerus, PracDoba
            ' or SkratkaPrerus and every column write uses the summary break instead.
            If JeVPoli(sPrerusenie.KodPrerus, Nastavenia.RozsPrerusZoznam, ",") Then
                sPrerusenie = mPrerRozsirenePrerusSumar
            End If
        End If

        ' Holds the end time that may be written to the Odchod column. It starts as the interval
        ' end and is cleared when the employee has a terminal list that does not contain the given
        ' reader.
        Dim CasOdchoduKoniec As DateTime = Nothing

        'minuskoniec je pomocny koniec intervalu pri kratenie intervalu neodpracovanou kratkou prestavkou
        Dim MinusZaciatok = Zaciatok
        Dim MinusKoniec = Koniec

        CasOdchoduKoniec = Koniec

        '04.08.2018 - nastavenie CasOdchoduKoniec len v pripade ak je snimaceCO zhodny s definovanym snimacom odchodu
        If zam.ZaradenieObj.VyhodnotenieTerm <> "" Then
            ' The reader is tested only when both the employee's terminal list and the reader name
            ' are non-empty. InStr is a substring test, so a reader name that is contained inside
            ' a longer entry of the list also counts as assigned.
            If SnimacPreCasOdchodu <> "" Then
                'ak zamestnanec nema priradeny snimac odchodu - v excel subore je to stlpec VyhodnotenieTerm
                If InStr(zam.ZaradenieObj.VyhodnotenieTerm, SnimacPreCasOdchodu) = 0 Then
                    ' Setting the value to Nothing blocks the Odchod write below, because that
                    ' write requires CasOdchoduKoniec <> Nothing.
                    CasOdchoduKoniec = Nothing
                End If
            End If
        End If

        'Kompenzacne volno za nadcas
        If drDP("Sviatok") = "2" Or drDP("Sviatok") = "3" Then
            'ak neprislusi nahradny volno zo svatku
            If Nastavenia.NeodSvZP = "1" Then
                'ak kalendar obsahuje rozdielny nahradny volnym za svatok
                If Kalendar IsNot Nothing AndAlso Kalendar.XNahrSv = "1" Then
                    'ak ide o placene volno alebo nepracovne volno alebo kompenzačne volno za nadcas -volno
                    If sDoba IsNot Nothing AndAlso (sDoba.TypDoba = "P" Or sDoba.TypDoba = "R" Or sDoba.TypDoba = "K") Then
                        ' Only the P, R and K shift types can set this flag. With V, N or no shift
                        ' record, the holiday handling further down never runs.
                        JeSviatok = True
                    End If
                End If
            End If
        End If

        ' Set only for shift type P, when the calendar has a non-empty XOdpracAjMimoIntervalu. In
        ' that case the P branch skips the presence window and goes straight to the overtime
        ' window.
        Dim JeOdpracAjMimoIntervalu As Boolean

        ' Set only for shift type N. It makes the departure branch skip clipping, overtime and
        ' history, so the whole untrimmed interval is added to the departure column.
        Dim JePusteNeprac As Boolean = False
        ' True whenever the window below was taken from the overtime bounds (NadcasZac/NadcasOrez)
        ' rather than the presence or possible bounds. Both branches use it to decide whether to
        ' clip.
        Dim JeNadcas As Boolean = False
        ' Only shift type R sets this, from PruzNadcMoznPrit = "1". It lets a missing overtime
        ' bound fall back to CasMoznyOd or CasMoznyDo.
        Dim JeModeraciaNadcas As Boolean = False
        ' Only shift type P sets this. It forces the window to the presence bounds and makes the
        ' overtime bands use the original, unclipped interval.
        Dim JeNadcasOdprLenIntervOdpr As Boolean = False

        'nastavenie intervalu pre vypocet odpracovanej doby a nadcasu
        If DoplnenieCasuOdchodu AndAlso drDP("Odchod") & "" <> "CD" AndAlso CasOdchoduKoniec <> Nothing Then drDP("Odchod") = FormatHHMM(CasOdchoduKoniec)

        'odpracovana doba
        Dim Zac_odpr As DateTime
        ' The working window used for clipping. On the first day of a night shift only the start
        ' is set, and on the second day only the end. The missing bound stays Nothing, which is
        ' DateTime's default of 00:00:00. A branch that assigns neither bound (for example P or K
        ' with SpracujAkoCelodenne set while overtime applies) also leaves both at that default.
        Dim Kon_odpr As DateTime

        'v pripade priznania dochadzky prerusenie s kodom O sa zobrazi v case smeny - je potrebne seknut
        Dim zaciatokSmeny As DateTime
        ' The shift bounds are used only for the holiday overlap into OdprCezSv. Shift types V and
        ' N, and a missing shift record, leave them at the default DateTime.
        Dim koniecSmeny As DateTime

        ' With no shift record, the window stays at its defaults. A departure is then clipped
        ' against a 00:00–00:00 window if the clipping condition holds.
        If sDoba IsNot Nothing Then
            Select Case sDoba.TypDoba
                Case "P" '-----------------------------------------------------------------------------
                    'pevna smena

                    'odpracovanedoba
                    If sDoba.NadcasOdprLenInt = True Then
                        JeNadcasOdprLenIntervOdpr = True
                    End If

                    zaciatokSmeny = sDoba.CasPritOd
                    koniecSmeny = sDoba.CasPritDo

                    'priznanie dochadzky
                    If Kalendar.XOdpracAjMimoIntervalu <> "" Then
                        JeOdpracAjMimoIntervalu = True
                    End If

                    ' The presence window CasPritOd–CasPritDo applies when overtime is not being
                    ' processed, when the break does not count as working time (PracDoba "0"), or
                    ' when overtime is limited to the working interval. In every case the calendar
                    ' must not allow work outside the interval. Otherwise, unless the interval is
                    ' handled as full-day, the overtime bounds are used instead.
                    If (SpracNadcas = False Or sPrerusenie.PracDoba = "0" Or JeNadcasOdprLenIntervOdpr = True) And JeOdpracAjMimoIntervalu = False Then
                        If sDoba.NocnaAN = False Then
                            Zac_odpr = sDoba.CasPritOd
                            Kon_odpr = sDoba.CasPritDo
                        Else
                            ' A night shift is split across two calendar days, so each day keeps
                            ' only its own half of the window.
                            If PrvyDenNocnej Then
                                Zac_odpr = sDoba.CasPritOd
                                Kon_odpr = Nothing
                            Else
                                Zac_odpr = Nothing
                                Kon_odpr = sDoba.CasPritDo
                            End If
                        End If
                    ElseIf SpracujAkoCelodenne = False Then
                        ' The overtime window replaces the presence window. A bound that is not a
                        ' valid time value leaves that side at Nothing.
                        JeNadcas = True
                        If sDoba.NocnaAN = False Then
                            If IsTimeValue(sDoba.NadcasZac) Then
                                Zac_odpr = sDoba.NadcasZac
                            Else
                                Zac_odpr = Nothing
                            End If

                            If IsTimeValue(sDoba.NadcasOrez) Then
                                Kon_odpr = sDoba.NadcasOrez
                            Else
                                Kon_odpr = Nothing
                            End If
                        Else
                            'nocna zmena
                            If PrvyDenNocnej Then
                                'prvy deň nočnej zmeny
                                If IsTimeValue(sDoba.NadcasZac) Then
                                    Zac_odpr = sDoba.NadcasZac
                                Else
                                    Zac_odpr = Nothing
                                End If
                                Kon_odpr = Nothing
                            Else
                                'druhy deň nočnej zmeny
                                Zac_odpr = Nothing
                                If IsTimeValue(sDoba.NadcasOrez) Then
                                    Kon_odpr = sDoba.NadcasOrez
                                Else
                                    Kon_odpr = Nothing
                                End If
                            End If
                        End If
                    End If
                Case "R" '-----------------------------------------------------------------------------
                    'rozvrhnuta smena
                    'odpr. doba fiktivna
                    If TimeToSek(sDoba.CasFiktOd, 0) > 0 Then
                        ' A fictitious start with zero seconds counts as unset, and the presence
                        ' start is used for the shift bound instead. The end bound always comes
                        ' from CasFiktDo.
                        zaciatokSmeny = sDoba.CasFiktOd
                    Else
                        zaciatokSmeny = sDoba.CasPritOd
                    End If
                    koniecSmeny = sDoba.CasFiktDo

                    If Nastavenia.PruzNadcMoznPrit = "1" Then
                        JeModeraciaNadcas = True
                    End If

                    'priznanie dochadzky
                    If SpracNadcas = False Then
                        '03.01.2011
                        If sDoba.NocnaAN = False Then
                            ' When overtime is not processed, a scheduled (R) shift uses its
                            ' possible-presence bounds as the window, not the fictitious or
                            ' presence ones.
                            Zac_odpr = sDoba.CasMoznyOd
                            Kon_odpr = sDoba.CasMoznyDo
                        Else
                            If PrvyDenNocnej Then
                                Zac_odpr = sDoba.CasMoznyOd
                                Kon_odpr = Nothing
                            Else
                                'druhy deň nočnej zmeny
                                Zac_odpr = Nothing
                                Kon_odpr = sDoba.CasMoznyDo
                            End If
                        End If
                    ElseIf Not SpracujAkoCelodenne Then
                        JeNadcas = True
                        '------------
                        If sDoba.NocnaAN = False Then
                            '------------
                            'nadcas
                            If IsTimeValue(sDoba.NadcasZac) Then
                                Zac_odpr = sDoba.NadcasZac
                            Else
                                ' With moderation, a missing overtime start falls back to the
                                ' earliest possible presence, so overtime can begin there. Without
                                ' moderation, the start stays Nothing.
                                If JeModeraciaNadcas = True Then Zac_odpr = sDoba.CasMoznyOd Else Zac_odpr = Nothing
                            End If

                            If IsTimeValue(sDoba.NadcasOrez) Then
                                Kon_odpr = sDoba.NadcasOrez
                            Else
                                If JeModeraciaNadcas = True Then Kon_odpr = sDoba.CasMoznyDo Else Kon_odpr = Nothing
                            End If
                        Else
                            'nocna zmena
                            If PrvyDenNocnej Then
                                'prvy deň nočnej zmeny
                                If IsTimeValue(sDoba.NadcasZac) Then
                                    Zac_odpr = sDoba.NadcasZac
                                Else
                                    If JeModeraciaNadcas = True Then Zac_odpr = sDoba.CasMoznyOd Else Zac_odpr = Nothing
                                End If
                                Kon_odpr = Nothing
                            Else
                                'druhy deň nočnej zmeny
                                Zac_odpr = Nothing
                                If IsTimeValue(sDoba.NadcasOrez) Then
                                    Kon_odpr = sDoba.NadcasOrez
                                Else
                                    Kon_odpr = Nothing
                                End If
                            End If
                        End If
                    End If
                Case "K" '-----------------------------------------------------------------------------
                    '07.01.2010
                    'odpr
                    '+14.01.2010
                    zaciatokSmeny = sDoba.CasMoznyOd
                    koniecSmeny = sDoba.CasMoznyDo

                    If SpracNadcas = False Then
                        If sDoba.NocnaAN = False Then
                            Zac_odpr = sDoba.CasMoznyOd
                            Kon_odpr = sDoba.CasMoznyDo
                        Else
                            If PrvyDenNocnej Then
                                Zac_odpr = sDoba.CasMoznyOd
                                Kon_odpr = Nothing
                            Else
                                'druhy deň nočnej zmeny
                                Zac_odpr = Nothing
                                Kon_odpr = sDoba.CasMoznyDo
                            End If
                        End If
                    ElseIf SpracujAkoCelodenne = False Then
                        JeNadcas = True
                        If sDoba.NocnaAN = False Then
                            'nadcas
                            If IsTimeValue(sDoba.NadcasZac) Then
                                Zac_odpr = sDoba.NadcasZac
                            Else
                                Zac_odpr = Nothing
                            End If

                            If IsTimeValue(sDoba.NadcasOrez) Then
                                Kon_odpr = sDoba.NadcasOrez
                            Else
                                Kon_odpr = Nothing
                            End If
                        Else
                            'nocna zmena
                            If PrvyDenNocnej Then
                                'prvy deň nočnej zmeny
                                If IsTimeValue(sDoba.NadcasZac) Then
                                    Zac_odpr = sDoba.NadcasZac
                                Else
                                    Zac_odpr = Nothing
                                End If
                                Kon_odpr = Nothing
                            Else
                                'druhy deň nočnej zmeny
                                Zac_odpr = Nothing
                                If IsTimeValue(sDoba.NadcasOrez) Then
                                    Kon_odpr = sDoba.NadcasOrez
                                Else
                                    Kon_odpr = Nothing
                                End If
                            End If
                        End If
                    End If
                Case "V" '-----------------------------------------------------------------------------
                    'volna doba
                    'odpr
                    If IsTimeValue(sDoba.CasMoznyOd) Then
                        Zac_odpr = sDoba.CasMoznyOd
                    Else
                        Zac_odpr = Nothing
                    End If

                    ' A free (V) shift without a valid possible end is open until 23:59:59. A
                    ' missing start leaves Nothing, which is 00:00.
                    If IsTimeValue(sDoba.CasMoznyDo) Then
                        Kon_odpr = sDoba.CasMoznyDo
                    Else
                        Kon_odpr = #11:59:59 PM#
                    End If
                Case "N" '-----------------------------------------------------------------------------
                    'nepracovna doba
                    'odpr
                    Zac_odpr = Nothing
                    ' A non-working (N) shift has an empty window. Trimming is skipped through
                    ' JePusteNeprac rather than through these bounds.
                    Kon_odpr = Nothing

                    JePusteNeprac = True
            End Select
        Else 'v ramci smeny sa nepracovalo
            Zac_odpr = Nothing
            Kon_odpr = Nothing
        End If

        Dim tZac As DateTime
        Dim tKon As DateTime
        Dim tInterval As String

        ' Output pairs for HMTime.VratPrienikCasov. Wherever its result is used here, 1 takes the
        ' first pair, 2 takes the second pair and 3 takes both.
        Dim zMinZ, zMinK, zMaxZ, zMaxK As DateTime
        Dim zMinZ1, zMinK1, zMinZ2, zMinK2 As DateTime
        Dim t1v1, t2v1, t1vM, t2vM As DateTime
        ' A new pause-day row, filled in only when the pause table has no row yet for the pause's
        ' PC.
        Dim drPauzaDen As DataRow

        ' Departure branch. An existing correction in the departure column stops all processing
        ' for this interval and returns False, so no sums change.
        If JeOdchod(sPrerusenie) Then
            If HMTime.JeCasKorekcia(drDP(mPrerOdchod.KodPrerus) & "") Then Return False

            'ak neprisluchal narok na nahradny volno a ani na presun volna soboty do prac.dna  - nepracovna doba a odchod do prace
            If JePusteNeprac = False Then
                ' Clipping to the window, in order. An interval wholly before the window, or one
                ' starting at or after its end, is dropped with False. Otherwise its start, its
                ' end or both are cut to the window. Example: window 06:00–14:30 and interval
                ' 05:40–15:10 gives ZK, 06:00–14:30, while 05:00–05:50 is dropped. An interval
                ' already inside the window passes unchanged.
                If JeSviatok = False AndAlso (SpracNadcas = False Or JeNadcas Or JeModeraciaNadcas Or JeNadcasOdprLenIntervOdpr) Then
                    If TimeToSek(Zaciatok) < TimeToSek(Zac_odpr) And TimeToSek(Koniec, True) <= TimeToSek(Zac_odpr) Then
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie odpracovanej doby v intervale: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                        Return False
                    ElseIf TimeToSek(Zaciatok) >= TimeToSek(Kon_odpr, True) Then
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie odpracovanej doby v intervale: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                        Return False
                    ElseIf TimeToSek(Zaciatok) < TimeToSek(Zac_odpr) And (TimeToSek(Koniec, True) > TimeToSek(Zac_odpr) And TimeToSek(Koniec, True) <= TimeToSek(Kon_odpr, True)) Then
                        Zaciatok = Zac_odpr
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu odpr. doby (Z) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet odpr. doby:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                    ElseIf TimeToSek(Zaciatok) < TimeToSek(Zac_odpr) And TimeToSek(Koniec, True) > TimeToSek(Kon_odpr, True) Then
                        Zaciatok = Zac_odpr
                        Koniec = Kon_odpr
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu odpr. doby (ZK) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet odpr. doby:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                    ElseIf TimeToSek(Zaciatok) >= TimeToSek(Zac_odpr) And (TimeToSek(Zaciatok) < TimeToSek(Kon_odpr, True) And TimeToSek(Koniec, True) > TimeToSek(Kon_odpr, True)) Then
                        Koniec = Kon_odpr
                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu odpr. doby (K) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet odpr. doby:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                    End If

                    ' Adds the overlap with the two overtime bands of the shift to NadcasDenny.
                    ' When overtime is limited to the working interval, the clipped interval
                    ' cannot reach past the presence bounds, so the untrimmed copy is used to find
                    ' the band overlap.
                    If Not sDoba Is Nothing AndAlso sDoba.NadcasInterval = True Then
                        If JeNadcasOdprLenIntervOdpr = True Then
                            tZac = MinusZaciatok
                            tKon = MinusKoniec
                        Else
                            tZac = Zaciatok
                            tKon = Koniec
                        End If

                        Dim Nastalo As Integer
                        ' A snapshot taken before both bands are added, so the departure column
                        ' can later get only this interval's share. Example: 01:00 before and
                        ' 01:45 after adds 00:45.
                        Dim NadcasPredIntervalom As String = drDP("NadcasDenny") & ""

                        Nastalo = HMTime.VratPrienikCasov(tZac, tKon, sDoba.Nadcas1Od, sDoba.Nadcas1Do, zMinZ, zMinK, zMaxZ, zMaxK)
                        tInterval = drDP("NadcasDenny") & ""
                        If Nastalo = 1 Then _
                            tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                        ' The result of the second band lookup is read back from the row, so both
                        ' bands add up in NadcasDenny.
                        If Nastalo = 2 Then _
                            tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                        If Nastalo = 3 Then
                            tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                            tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                        End If
                        drDP("NadcasDenny") = tInterval

                        Dim Nastalo2 As Integer

                        Nastalo2 = HMTime.VratPrienikCasov(tZac, tKon, sDoba.Nadcas2Od, sDoba.Nadcas2Do, zMinZ, zMinK, zMaxZ, zMaxK)
                        tInterval = drDP("NadcasDenny") & ""
                        If Nastalo2 = 1 Then _
                            tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                        If Nastalo2 = 2 Then _
                            tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                        If Nastalo2 = 3 Then
                            tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                            tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                        End If
                        drDP("NadcasDenny") = tInterval

                        'prerus- odchod
                        If JeNadcasOdprLenIntervOdpr Then
                            ' This adds only the part of NadcasDenny that came from this
                            ' interval to the departure column.
                            drDP(mPrerOdchod.KodPrerus) = TimeAdd(SekToString(StringToSek(drDP("NadcasDenny") & "") - StringToSek(NadcasPredIntervalom)), drDP(mPrerOdchod.KodPrerus) & "")
                        End If
                    End If

                    ' Overtime ordered before the shift, counted only when the employee has an
                    ' order with a positive number of minutes. The boundary tKon2 is the presence
                    ' start for P and the possible start for R; for other types it stays at the
                    ' default. Example: window start 05:00, CasPritOd 06:00 and interval
                    ' 05:20–14:00 add 00:40 to NadcasPrikazPred.
                    If Not sDoba Is Nothing AndAlso zam.XXPrikazNadcas IsNot Nothing AndAlso zam.XXPrikazNadcas.PrikazPredMinuty > 0 Then
                        Dim tKon2 As DateTime
                        Select Case sDoba.TypDoba
                            Case "P"
                                tKon2 = sDoba.CasPritOd
                            Case "R"
                                tKon2 = sDoba.CasMoznyOd
                        End Select

                        ' Runs only when the window actually starts before the shift boundary, so
                        ' there is a period before the shift to measure.
                        If TimeToSek(Zac_odpr, False) < TimeToSek(tKon2, False) Then
                            Dim Nastalo As Integer

                            Nastalo = HMTime.VratPrienikCasov(Zaciatok, Koniec, Zac_odpr, tKon2, zMinZ, zMinK, zMaxZ, zMaxK)
                            tInterval = drDP("NadcasPrikazPred") & ""
                            If Nastalo = 1 Then _
                                tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                            If Nastalo = 2 Then _
                                tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                            If Nastalo = 3 Then
                                tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                                tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                            End If
                            drDP("NadcasPrikazPred") = tInterval
                        End If
                    End If
                End If

                ' The history receives the interval after clipping. It runs only for non-N shifts,
                ' and for holiday-compensated days as well.
                If SpracNadcas AndAlso Nastavenia.SledNadcasPripl = "1" Then
                    'Nastalo-rozdelenie na nadcas
                    X1SpracujVytvaranieHistorieNadcasu(zam.OsCislo, Zaciatok, Koniec, sDoba, drDP("Datum"), drDP("Sviatok") & "", PrvyDenNocnej, sPrerusenie)
                End If
            End If

            ' The departure column grows by the length of the interval as it stands now: clipped
            ' for normal shifts, untouched for N shifts and holiday-compensated days.
            drDP(mPrerOdchod.KodPrerus) = VypocetIntervalu(Zaciatok, Koniec, drDP(mPrerOdchod.KodPrerus) & "")

            '================================================================================================================================================
            'Vypocet odpracovane cez sviatok/sviatok so soboty/nedele

            If JeSviatok = True Then
                Dim Nastalo As Integer

                ' Holiday work is the overlap of the interval with the shift bounds, not with
                ' the trimmed working window. A result of 3 adds both parts, as in the
                ' overtime sums.
                Nastalo = HMTime.VratPrienikCasov(zaciatokSmeny, koniecSmeny, Zaciatok, Koniec, zMinZ, zMinK, zMaxZ, zMaxK)

                ' The OdprCezSv sum grows by the overlap between the departure and the shift
                ' bounds, computed after any clipping.
                tInterval = drDP("OdprCezSv") & ""
                If Nastalo = 1 Then _
                    tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                If Nastalo = 2 Then _
                    tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                If Nastalo = 3 Then
                    tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                    tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                End If

                drDP("OdprCezSv") = tInterval
            End If
            '================================================================================================================================================

            'priplatky za odpracovany cas
            SpracujPpNoPriplatky(zam.OsCislo, sDoba, Zaciatok, Koniec, drDP, PrvyDenNocnej, sPrerusenie, SpracNadcas)
            ' All surcharge routines get the same clipped interval and the same day row, and each
            ' adds its own columns. Only the first one also gets the overtime flag. The
            ' per-employee surcharges run only when DB_Rozs2 is set.
            SpracujInePriplatky(zam.OsCislo, sDoba, Zaciatok, Koniec, drDP, PrvyDenNocnej, sPrerusenie)

            'pri vypocte pouzit vzdy vstup
            SpracujSpecPriplatky(zam.OsCislo, sDoba, Zaciatok, Koniec, drDP, PrvyDenNocnej, sPrerusenie)

            'ine priplatky konkretneho zamestnanca
            If Nastavenia.DB_Rozs2 Then SpracujInePriplatkyZam(zam.OsCislo, sDoba, Zaciatok, Koniec, drDP, PrvyDenNocnej, sPrerusenie)

            'vyhodnotenie povinnej prestavky
            'tu sa spracovavaju vsetky ostatne pauzy definovane v objekte DobaPauza, ktore sa zadavaju vo forme 
            'vnorenej property (master-detail) do doby v programe Excel.
            If sDoba IsNot Nothing Then
                'pauzy. Vacsinou ide o povinne prestavky
                Dim Y = TablePauzyDobAll.Select("KodDoba='" & sDoba.KodDoba & "'")

                ' Loops over every pause defined for this shift code. Worked time inside each
                ' pause is summed per PC in mTablePauzyDen, and so are its afternoon and night
                ' surcharge parts.
                For i1 = 0 To Y.Length - 1
                    Dim o As New DobaPauza

                    If FrmCreateCisObj(Y(i1), o, mCisDobaPauzy) Then
                        ' A pause length of 00:00 is not later than the default DateTime, so such
                        ' a pause is skipped.
                        If CDate(o.PauzaDlzka) > Nothing Then
                            'PC
                            Dim T1 As DateTime = CDate(o.PauzaOd)
                            ' T1 and T1do are the bounds of the pause that are compared with the
                            ' interval below.
                            Dim T1do As DateTime = CDate(o.PauzaDo)
                            '20131116 
                            'zistovanie prienikov pauz pri nocnej dobe
                            If sDoba.NocnaAN AndAlso TimeToSek(o.PauzaOd, 0) >= TimeToSek(o.PauzaDo, 1) Then
                                ' On a night shift, a pause whose start is not before its end
                                ' crosses midnight. Like the working window, it keeps only the
                                ' half that belongs to this day, with the other bound left at
                                ' Nothing.
                                If PrvyDenNocnej Then
                                    T1 = o.PauzaOd
                                    T1do = Nothing
                                Else
                                    T1 = Nothing
                                    T1do = o.PauzaDo
                                End If
                            End If
                            '20131116

                            If HMTime.VratPrienikCasov(Zaciatok, Koniec, T1, T1do, zMinZ, zMinK, Nothing, Nothing) > 0 Then
                                ' The day table is looked up by PC alone. An existing row has its
                                ' sums updated in place, while a new row is built here and added
                                ' to the table only after all three sums are filled.
                                Dim drPauzasDoby = mTablePauzyDen.Select("PC='" & o.xPC & "'")

                                Dim zPauzaDoby As String = ""

                                Dim bAddTable As Boolean = False

                                If drPauzasDoby.Length > 0 Then
                                    zPauzaDoby = drPauzasDoby(0).Item("OdpracovaneCezPauzu") & ""
                                Else
                                    drPauzaDen = mTablePauzyDen.NewRow

                                    drPauzaDen("KodDoba") = o.KodDoba
                                    drPauzaDen("PC") = o.xPC

                                    bAddTable = True
                                End If

                                ' zMinZ–zMinK is the only overlap pair requested from the pause
                                ' check above, and every surcharge overlap below is measured
                                ' inside it.
                                tInterval = VypocetIntervalu(zMinZ, zMinK, zPauzaDoby)
                                If bAddTable Then
                                    drPauzaDen("OdpracovaneCezPauzu") = tInterval
                                Else
                                    drPauzasDoby(0).Item("OdpracovaneCezPauzu") = tInterval
                                End If

                                ' An empty result means nothing accrued, so no protocol line is
                                ' written.
                                If tInterval = "" Then
                                Else
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Odpracované (na pracovisku) počas " & o.xPC & ". intervalu pre povinnú prestávku: " & FormatHHMM(zMinZ) & " - " & FormatHHMM(zMinK))
                                End If

                                'ak v ramci odpracovanej casti prestavky je aj nocny priplatok
                                tInterval = ""

                                If IsTimeValue(sDoba.PripPpOd) Then
                                    ' The afternoon surcharge part is the overlap of the surcharge
                                    ' hours with the worked part of the pause. Only the first
                                    ' overlap pair is requested here.
                                    If HMTime.VratPrienikCasov(sDoba.PripPpOd, sDoba.PripPpDo, zMinZ, zMinK, zMinZ1, zMinK1, Nothing, Nothing) > 0 Then
                                        zPauzaDoby = ""
                                        If drPauzasDoby.Length > 0 Then
                                            zPauzaDoby = drPauzasDoby(0).Item("OdpracovanePripPPCezPauzu") & ""
                                        End If
                                        tInterval = VypocetIntervalu(zMinZ1, zMinK1, zPauzaDoby)
                                        If bAddTable Then
                                            drPauzaDen("OdpracovanePripPPCezPauzu") = tInterval
                                        Else
                                            drPauzasDoby(0).Item("OdpracovanePripPPCezPauzu") = tInterval
                                        End If

                                        RaiseEvent OnPridajProtokol(zam.OsCislo, " Odpracované (na pracovisku) s popoludňajším príplatkom počas " & o.xPC & ". intervalu pre povinnú prestávku: " & FormatHHMM(zMinZ1) & " - " & FormatHHMM(zMinK1))
                                    End If
                                End If

                                tInterval = ""

                                If IsTimeValue(sDoba.PripNoOd) Then
                                    ' The night surcharge band can yield two parts, one before and
                                    ' one after midnight. Both are summed into the same column,
                                    ' OdpracovanePripNOCezPauzu.
                                    Dim Nastalo As Integer = HMTime.VratPrienikCasov(sDoba.PripNoOd, sDoba.PripNoDo, zMinZ, zMinK, zMinZ1, zMinK1, zMinZ2, zMinK2)

                                    If Nastalo > 0 Then
                                        'pred polnocou
                                        If Nastalo = 1 Or Nastalo = 3 Then
                                            zPauzaDoby = ""
                                            If drPauzasDoby.Length > 0 Then
                                                zPauzaDoby = drPauzasDoby(0).Item("OdpracovanePripNOCezPauzu") & ""
                                            End If
                                            tInterval = VypocetIntervalu(zMinZ1, zMinK1, zPauzaDoby)
                                            If bAddTable Then
                                                drPauzaDen("OdpracovanePripNOCezPauzu") = tInterval
                                            Else
                                                drPauzasDoby(0).Item("OdpracovanePripNOCezPauzu") = tInterval
                                            End If

                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Odpracované (na pracovisku) s nočným príplatkom počas " & o.xPC & ". intervalu pre povinnú prestávku: " & FormatHHMM(zMinZ1) & " - " & FormatHHMM(zMinK1))
                                        End If

                                        'po polnoci
                                        If Nastalo = 2 Or Nastalo = 3 Then
                                            zPauzaDoby = ""
                                            If drPauzasDoby.Length > 0 Then
                                                zPauzaDoby = drPauzasDoby(0).Item("OdpracovanePripNOCezPauzu") & ""
                                            End If
                                            ' For a new row, the value is read back from
                                            ' drPauzaDen so that the before-midnight part written
                                            ' just above is not lost when the result is 3. An
                                            ' existing row was already updated in place, so
                                            ' re-reading it has the same effect.
                                            If bAddTable Then
                                                zPauzaDoby = drPauzaDen("OdpracovanePripNOCezPauzu") & ""
                                            End If
                                            tInterval = VypocetIntervalu(zMinZ2, zMinK2, zPauzaDoby)
                                            If bAddTable Then
                                                drPauzaDen("OdpracovanePripNOCezPauzu") = tInterval
                                            Else
                                                drPauzasDoby(0).Item("OdpracovanePripNOCezPauzu") = tInterval
                                            End If

                                            RaiseEvent OnPridajProtokol(zam.OsCislo, " Odpracované (na pracovisku) s nočným príplatkom počas " & o.xPC & ". intervalu pre povinnú prestávku: " & FormatHHMM(zMinZ2) & " - " & FormatHHMM(zMinK2))
                                        End If

                                    End If
                                End If
                                If bAddTable Then
                                    ' The new row is added only after all three sums are set.
                                    ' Adding it earlier would let another lookup by PC in this
                                    ' same pass find an incomplete row.
                                    mTablePauzyDen.Rows.Add(drPauzaDen)
                                End If
                            End If

                        End If
                    End If
                    o = Nothing
                Next
            End If


        ElseIf JePrerusOdchod(sPrerusenie) Or JePriplOdchod(sPrerusenie) Then
            ' The duration of this break interval, computed after any clipping or restriction.
            Dim TrvaniePrer As String

            ' Half-day handling is kept only when the interval is at least as long as the value
            ' VratPolCas derives from the full-day length. Example: if that value is 04:00, an
            ' interval of 09:00–11:30 (02:30) clears the flag and is evaluated by its own length.
            If SprPripadneAkoPoldennePocasDna Then
                'skontroluj ci cas prerusenia vyhovuje definovanemu casu funkcie poldenne pri vyhodnoteni prerusenia ako celodenne
                'ak nie tak prerusenie spracuj ako bezne - vyhod. podla trvania prerusenia
                Dim TrvaniePrerusenia = VypocetIntervalu(Zaciatok, Koniec, "")
                Dim PripCasPolPrerusenie As String = GlobalLibX.VratDlzkuCelodenne(Kalendar, sDoba, sPrerusenie.KodPrerus, drDP, memTSviatky)
                PripCasPolPrerusenie = VratPolCas(PripCasPolPrerusenie)

                If StringToSek(TrvaniePrerusenia) < StringToSek(PripCasPolPrerusenie) Then
                    SprPripadneAkoPoldennePocasDna = False
                End If
            End If


            '------------------------------------------------------------------------------------------
            'ak prerusenie nie je korekciou prerusenia
            If HMTime.JeCasKorekcia(drDP(sPrerusenie.KodPrerus) & "") = False Then
                'vyhodnotenie prerusenia
                If SpracujAkoPoldenne = False And SprPripadneAkoPoldennePocasDna = False Then
                    ' Clipping applies only when the break is not evaluated as full-day, and when
                    ' overtime is not processed, the window came from overtime bounds, or the
                    ' break does not count as working time.
                    If (SpracNadcas = False And SpracujAkoCelodenne = False) Or (SpracujAkoCelodenne = False And JeNadcas = True) Or (SpracNadcas = True And sPrerusenie.PracDoba = "0" And SpracujAkoCelodenne = False) Then
                        ' Break codes listed in PrerBezObm match by exact string after splitting
                        ' on commas, and they keep their interval unclipped.
                        Dim JeObmSprac As Boolean = True
                        'vynimka
                        If GlobalLibX.Nastavenia.PrerBezObm <> "" Then
                            Dim PoleObm() As String = Split(GlobalLibX.Nastavenia.PrerBezObm, ",")
                            For i As Integer = 0 To PoleObm.Length - 1
                                If sPrerusenie.KodPrerus = PoleObm(i) Then
                                    JeObmSprac = False
                                    Exit For
                                End If
                            Next
                        End If

                        If JeObmSprac Then
                            ' Same clipping ladder as for departures. A break wholly outside the
                            ' window returns False and adds nothing, while a partial overlap is
                            ' cut to the window before its length is taken.
                            If TimeToSek(Zaciatok, False) < TimeToSek(Zac_odpr, False) And TimeToSek(Koniec, True) <= TimeToSek(Zac_odpr, False) Then
                                'prerusenie nie je ani z casti v intervale odpocinku
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie prerušenia '" & sPrerusenie.SkratkaPrerus & "' v intervale: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                                Return False
                            ElseIf TimeToSek(Zaciatok, False) >= TimeToSek(Kon_odpr, True) Then
                                'prerusenie nie je ani z casti v intervale odpocinku
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Nevyhodnotenie prerušenia '" & sPrerusenie.SkratkaPrerus & "' v intervale: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                                Return False
                            ElseIf TimeToSek(Zaciatok, False) < TimeToSek(Zac_odpr, False) And (TimeToSek(Koniec, True) > TimeToSek(Zac_odpr, False) And TimeToSek(Koniec, True) <= TimeToSek(Kon_odpr, True)) Then
                                Zaciatok = Zac_odpr
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu prerušenia '" & sPrerusenie.SkratkaPrerus & "' (Z) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet trvania prerušenia:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                            ElseIf TimeToSek(Zaciatok, False) < TimeToSek(Zac_odpr, False) And TimeToSek(Koniec, True) > TimeToSek(Kon_odpr, True) Then
                                ' caste prerusenie je v intervale doby odpocinku a caste v ramci nadcasu
                                Zaciatok = Zac_odpr
                                Koniec = Kon_odpr
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu prerušenia '" & sPrerusenie.SkratkaPrerus & "' (ZK) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet trvania prerušenia:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                            ElseIf TimeToSek(Zaciatok, False) >= TimeToSek(Zac_odpr, False) And (TimeToSek(Zaciatok, False) < TimeToSek(Kon_odpr, True) And TimeToSek(Koniec, True) > TimeToSek(Kon_odpr, True)) Then
                                Koniec = Kon_odpr
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Úprava intervalu prerušenia '" & sPrerusenie.SkratkaPrerus & "' (K) - pôvodný interval: " & FormatHHMM(MinusZaciatok) & " - " & FormatHHMM(MinusKoniec) & "; interval pre výpočet trvania prerušenia:  " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec))
                            End If
                        Else
                            'nevyhodnocuje sa cas prerusenia vo vzt. k casu odpracovanej doby
                        End If
                    End If

                    ' l is the daily fund in seconds when FondZPracDoby is "1" and a shift exists.
                    ' It is 0 when there is no shift and CDBezDobyPodlaKal is "0", and -1
                    ' otherwise. A zero-length full-day break adds nothing; any other full-day
                    ' break adds its interval length.
                    If SpracujAkoCelodenne Then
                        Dim l As Integer
                        l = -1
                        If GlobalLibX.Nastavenia.FondZPracDoby = "1" Then
                            If sDoba IsNot Nothing Then
                                l = TimeToSek(sDoba.DennyFond)
                            Else
                                If GlobalLibX.Nastavenia.CDBezDobyPodlaKal = "0" Then
                                    l = 0
                                End If
                            End If
                        End If

                        'ak docasne prerusenie
                        If Zaciatok = Nothing And Koniec = Nothing And l = 0 Then
                            'prerusenie sa vyhodnoti ako celodenne
                            drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", SekToString(0))
                        Else
                            TrvaniePrer = VypocetIntervalu(Zaciatok, Koniec, "")
                            drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", TrvaniePrer)
                        End If

                        ' A full-day sum that ends at zero is stored as an empty string, not as a
                        ' zero time.
                        If StringToSek(drDP(sPrerusenie.KodPrerus) & "") = 0 Then
                            drDP(sPrerusenie.KodPrerus) = ""
                        End If
                    End If
                Else
                    ' The half-day amount is added whatever the interval's real length, and the
                    ' function returns at once. Restrictions and overtime bands are never applied
                    ' to a half-day break.
                    Dim tDob As String = GlobalLibX.VratDlzkuCelodenne(Kalendar, sDoba, sPrerusenie.KodPrerus, drDP, memTSviatky)
                    tDob = VratPolCas(tDob)

                    drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", tDob)

                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Vyhodnotenie prerušenia '" & VratSkratkuPrerusenia(sPrerusenie.KodPrerus, False) & "' ako poldenné v trvaní: " & FormatHHMM(tDob))
                    Return True
                End If
            Else
                ' A correction already in the break column leaves it untouched and counts as
                ' handled. This differs from departures, where a correction returns False.
                Return True
            End If

            '------------------------------------------------------------------------------------------
            If sDoba IsNot Nothing And HMTime.JeCasKorekcia(drDP(sPrerusenie.KodPrerus) & "") = False And SpracujAkoCelodenne = False Then
                'ak pre zamestnanca existuje nejake obmedzenie prerusenia
                'ak obmedzenie neprekryva cas prerusenia

                'obmedzenie pre dobu, prerusenie, zamestnanec, datum
                Dim TMP As String = "KodDoba='" & sDoba.KodDoba & "' AND " & "KodPrerus='" & sPrerusenie.KodPrerus & "' AND " & WherePlatneDatum(Datum, "PlatnostObmOd", "PlatnostObmDo")
                ' Restrictions are picked per shift code, break code and date validity. Any match
                ' replaces the plain duration with the overlap of the interval and each
                ' restriction; full-day breaks never reach this block.
                Dim frows() As DataRow = memTObmedzenie.Select(TMP)

                If frows.Length > 0 Then
                    Dim Obm As Obmedzenie
                    Dim bSpracovane As Boolean = False

                    ' Each overlapping restriction adds its own overlap, so two restrictions can
                    ' both add time for one interval. Example: break 10:00–12:00 and restriction
                    ' 11:00–13:00 adds 01:00.
                    For Each drw As DataRow In frows
                        If FrmCreateCisObj(drw, Obm, mCisObmedzenie) Then
                            Dim Nastalo As Integer = HMTime.VratPrienikCasov(Zaciatok, Koniec, Obm.CasObmOd, Obm.CasObmDo, t1v1, t2v1, t1vM, t2vM)

                            If Nastalo = 0 Then
                                'obmedzenie neprekryva cas prerusenia
                                If frows.Length = 1 Then
                                    ' With exactly one restriction that does not overlap, the
                                    ' break is dropped. PrichodS is set to the interval end as a
                                    ' seconds string, and False is returned.
                                    RaiseEvent OnPridajProtokol(zam.OsCislo, "Nevyhodnotenie intervalu prerušenia '" & sPrerusenie.SkratkaPrerus & "' " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec) & "; z dôvodu obmedzenia jeho intervalu")
                                    drDP("PrichodS") = SekToString(TimeToSek(Koniec))
                                    Return False
                                Else
                                    'pozri sa na dalsie prerusenie ci nema ine obmedzenie
                                    Continue For
                                End If
                            ElseIf Nastalo = 1 Then
                                'cas prerusenia je kratsi ako obmedzenie
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Obmedzenie prerušenia '" & sPrerusenie.SkratkaPrerus & "' pôvodný interval: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec) & "; interval pre výpočet sumarizácie:  " & FormatHHMM(t1v1) & " - " & FormatHHMM(t2v1))

                                tZac = t1v1
                                tKon = t2v1
                                TrvaniePrer = VypocetIntervalu(tZac, tKon, "")

                                drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", TrvaniePrer)

                                bSpracovane = True

                                SpracujPreruseniePauzaNoPpPriplatky(zam.OsCislo, tZac, tKon, sPrerusenie, sDoba, Datum, drDP, SpracNadcas, PrvyDenNocnej)
                            ElseIf Nastalo = 2 Then
                                'obmedzenie je kratsi ako cas prerusenia
                                RaiseEvent OnPridajProtokol(zam.OsCislo, " Obmedzenie prerušenia '" & sPrerusenie.SkratkaPrerus & "' pôvodný interval: " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec) & "; interval pre výpočet sumarizácie:  " & FormatHHMM(t1vM) & " - " & FormatHHMM(t2vM))

                                tZac = t1vM
                                tKon = t2vM
                                TrvaniePrer = VypocetIntervalu(tZac, tKon, "")

                                drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", TrvaniePrer)

                                bSpracovane = True

                                SpracujPreruseniePauzaNoPpPriplatky(zam.OsCislo, tZac, tKon, sPrerusenie, sDoba, Datum, drDP, SpracNadcas, PrvyDenNocnej)
                            End If
                        End If
                    Next

                    ' With several restrictions and none overlapping, nothing is added. The
                    ' interval is only reported, and the function still returns True.
                    If frows.Length > 1 Then
                        If bSpracovane = False Then
                            RaiseEvent OnPridajProtokol(zam.OsCislo, "Nevyhodnotenie intervalu prerušenia '" & sPrerusenie.SkratkaPrerus & "' " & FormatHHMM(Zaciatok) & " - " & FormatHHMM(Koniec) & "; z dôvodu obmedzenia jeho intervalu")
                        End If
                    End If
                Else
                    'Pre danu dobu sa nenasli obmedzenia pre prerusenie, cas sa vyhodnoti ako bezne prerusenie
                    TrvaniePrer = VypocetIntervalu(Zaciatok, Koniec, "")
                    ' With no restriction, the whole (possibly clipped) interval is added to the
                    ' break's column.
                    drDP(sPrerusenie.KodPrerus) = TimeAdd(drDP(sPrerusenie.KodPrerus) & "", TrvaniePrer)

                    '20121227
                    'pridane zobrazenie neodpracovaneho prerusenia aj v popise zdrojov
                    If Nastavenia.ZobrazRozpisNeod = "1" AndAlso sPrerusenie.PracDoba = "0" Then
                        ' Breaks that do not count as working time (PracDoba "0") are also logged
                        ' one row per interval in TableRozpisNeod, but only when ZobrazRozpisNeod
                        ' is "1".
                        Dim drN = TableRozpisNeod.NewRow

                        drN("OsCislo") = zam.OsCislo
                        drN("Datum") = Datum
                        drN("CasOd") = Zaciatok
                        drN("CasDo") = Koniec
                        drN("TrvanieNeod") = TrvaniePrer
                        drN("KodPrerus") = sPrerusenie.KodPrerus
                        drN("SkratkaPrerus") = sPrerusenie.SkratkaPrerus

                        TableRozpisNeod.Rows.Add(drN)
                    End If

                    ' The pause, afternoon and night surcharge handling for breaks gets the same
                    ' interval that was just summed.
                    SpracujPreruseniePauzaNoPpPriplatky(zam.OsCislo, Zaciatok, Koniec, sPrerusenie, sDoba, Datum, drDP, SpracNadcas, PrvyDenNocnej)
                End If
            End If

            ' Breaks that count as working time (PracDoba "1" or "2") also add their overlap with
            ' both overtime bands to NadcasDenny, using the same pair rules as for departures.
            ' This includes full-day and restricted breaks.
            If Not sDoba Is Nothing AndAlso sDoba.NadcasInterval = True Then
                If sPrerusenie.PracDoba = "1" Or sPrerusenie.PracDoba = "2" Then
                    Dim Nastalo As Integer

                    Nastalo = HMTime.VratPrienikCasov(Zaciatok, Koniec, sDoba.Nadcas1Od, sDoba.Nadcas1Do, zMinZ, zMinK, zMaxZ, zMaxK)
                    tInterval = drDP("NadcasDenny") & ""
                    If Nastalo = 1 Then _
                        tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                    If Nastalo = 2 Then _
                        tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                    If Nastalo = 3 Then
                        tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                        tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                    End If
                    drDP("NadcasDenny") = tInterval

                    Dim Nastalo2 As Integer

                    Nastalo2 = HMTime.VratPrienikCasov(Zaciatok, Koniec, sDoba.Nadcas2Od, sDoba.Nadcas2Do, zMinZ, zMinK, zMaxZ, zMaxK)
                    tInterval = drDP("NadcasDenny") & ""
                    If Nastalo2 = 1 Then _
                        tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                    If Nastalo2 = 2 Then _
                        tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                    If Nastalo2 = 3 Then
                        tInterval = VypocetIntervalu(zMinZ, zMinK, tInterval)
                        tInterval = VypocetIntervalu(zMaxZ, zMaxK, tInterval)
                    End If
                    drDP("NadcasDenny") = tInterval
                End If
            End If
        Else
            ' An object that is neither a departure nor a break or surcharge departure changes no
            ' sums. It only logs an error line and still returns True.
            RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA SprPre01")
        End If
        Return True

    End Function
End Class
