' Handles a day's time records for one class. It adds extra time into the day row's per-code
' columns and builds per-code summaries for later lookups. X1VypocetSumarizacieZak2 totals a day
' row's code columns into TableSumZak2 by KodZak, and the VratSumarizacia* functions read prepared
' summary tables by employee number and code. SpracujInePriplatkyZam and SpracujInePriplatky both
' take a work interval (Zaciatok–Koniec), pick rules for the day and the night-shift side, and add
' the overlap with each rule's time window to the drDP column named by the rule's KodPrerus,
' logging each interval through OnPridajProtokol. UpravTrvanieKorDobaPriplPoDni moves the whole
' worked time into a configured column for corrected schedules. All of them change the DataRow
' they are given in place, so the order of calls on the same row decides what the later ones read.
Partial Public Class DochZam

    ''' <summary>
    ''' For each distinct code in memTZak2CisDistKodPrerus, takes the time from the day-row column
    ''' of that name and adds it to the TableSumZak2 row for the matching KodZak, creating that row
    ''' on first use.
    ''' </summary>
    Private Sub X1VypocetSumarizacieZak2(drDP As DataRow)
        Dim drX() As DataRow
        Dim drX1() As DataRow
        Dim drYnew As DataRow
        Dim TrvanieZak2 As String

        For Each dr2 As DataRow In memTZak2CisDistKodPrerus.Rows

            ' Concatenating with "" turns DBNull into "", so empty and null columns are both
            ' skipped.
            If drDP(dr2("KodPrerus")) & "" <> "" Then

                ' An entry is valid when ZakOd is on or before the row's Datum and ZakDo is on or
                ' after it; a null ZakDo makes the entry open-ended.
                drX = memTZak2Cis.Select("KodPrerus='" & dr2("KodPrerus") & "' AND ZakOd <='" & drDP("Datum") & "' " &
                    " AND (ZakDo >='" & drDP("Datum") & "' " &
                    " OR ZakDo IS NULL)")
                ' The time is added only when exactly one entry is valid; with none or with
                ' overlapping entries it is dropped without a log.
                If drX.Length = 1 Then
                    ' The lookup is by KodZak alone, so every call adds to the same row for a
                    ' KodZak, whatever the OsCislo of drDP.
                    drX1 = TableSumZak2.Select("KodZak='" & drX(0)("KodZak") & "'")
                    If drX1.Length = 0 Then
                        drYnew = TableSumZak2.NewRow
                        drYnew("OsCislo") = drDP("OsCislo")
                        drYnew("KodZak") = drX(0)("KodZak")
                        drYnew("NazovZak") = drX(0)("NazovZak")
                        drYnew("ZakOd") = drX(0)("ZakOd")
                        drYnew("ZakDo") = drX(0)("ZakDo")
                        ' VratCasBezKorekcie strips any correction mark before the time is stored
                        ' or added.
                        drYnew("Trvanie") = HMTime.VratCasBezKorekcie(drDP(dr2("KodPrerus")) & "")
                        TableSumZak2.Rows.Add(drYnew)
                    ElseIf drX1.Length = 1 Then
                        ' Two or more existing rows for one KodZak make neither branch run, so the
                        ' time is not counted.
                        TrvanieZak2 = HMTime.VratCasBezKorekcie(drDP(dr2("KodPrerus")) & "")
                        drX1(0)("Trvanie") = HMTime.TimeAdd(TrvanieZak2, drX1(0)("Trvanie") & "")
                    End If

                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns InePriplHodn only when exactly one row matches both the employee and the code, and
    ''' then also sets TypPripl; otherwise it returns "" and leaves TypPripl as the caller passed
    ''' it.
    ''' </summary>
    Public Function VratSumarizaciuInePripl(OsCislo As String, KodPripl As String, ByRef TypPripl As String) As String
        Dim InePriplHodn As String
        Dim drX() As DataRow
        drX = TableSumarPripl.Select("OsCislo='" & OsCislo & "' AND InePriplKod='" & KodPripl & "'")
        If drX.Length = 1 Then
            TypPripl = drX(0)("InePriplTyp") & ""
            InePriplHodn = drX(0)("InePriplHodn") & ""
        Else
            InePriplHodn = ""
        End If

        Return InePriplHodn
    End Function

    Public Function VratSumarizaciuPrerus(OsCislo As String, KodPrerus As String) As String
        Dim drX As DataRow

        ' Rows.Find uses the table's primary key, so the key must be (OsCislo, KodPrerus) in this
        ' order; a table with no primary key makes Find throw MissingPrimaryKeyException.
        drX = TableSumarPrer.Rows.Find(New Object() {OsCislo, KodPrerus})
        If Not drX Is Nothing Then
            Return drX("SumarPrerus")
        Else
            Return ""
        End If


    End Function

    Public Function VratSumarizaciuCD(OsCislo As String, KodPrerus As String) As String
        Dim drX As DataRow

        ' Here the key is OsCislo alone; KodPrerus picks a column of the found row, not a row, so
        ' it must name an existing column of TableSumarCD.
        drX = TableSumarCD.Rows.Find(New Object() {OsCislo})
        If Not drX Is Nothing Then
            Return drX(KodPrerus) & ""
        Else
            Return ""
        End If


    End Function


    ''' <summary>
    ''' Applies the employee's own rules from memTPriplZam that are valid on the row's date. Every
    ''' path returns False, including a full run, so the only effect is the change to drDP.
    ''' </summary>
    Private Function SpracujInePriplatkyZam(OsCislo As String, Doba As Doba,
                                         Zaciatok As Date, Koniec As Date, drDP As DataRow,
                                         ByVal PrvyDenNocnej As Boolean, Prerusenie As Prerusenie) As Boolean
        Dim drX() As DataRow
        Dim PlatnostOd As DateTime
        Dim PlatnostDo As DateTime
        Dim OdkedyPrvaP As DateTime
        Dim DoKedyPrvaP As DateTime
        Dim OdkedyDruhaP As DateTime
        Dim DoKedyDruhaP As DateTime
        Dim KeyNew As String
        Dim DenA As Date
        Dim strWhere As String

        If memTPriplZam.Rows.Count = 0 Then Return False

        DenA = drDP("Datum")

        strWhere = "OsCislo='" & OsCislo & "'"

        strWhere = strWhere & " AND "
        ' WherePlatneDatum supplies the date-validity condition on DatZamPriplOd/DatZamPriplDo for
        ' DenA.
        strWhere = strWhere & CGlobalLibrary.WherePlatneDatum(DenA, "DatZamPriplOd", "DatZamPriplDo")

        drX = memTPriplZam.Select(strWhere)
        If drX.Length = 0 Then Return False

        ' Only breaks with PracDoba "2" are processed; any other value returns without touching
        ' drDP.
        If Prerusenie.PracDoba = "2" Then
            If Doba Is Nothing Then
                Exit Function
            Else
                Dim KodPr As String
                Dim Podmienka As Boolean
                For Each dr In drX
                    Podmienka = False
                    KodPr = dr("KodPrerus")

                    ' A column that already holds a corrected time ends the whole method, so rules
                    ' later in drX are not applied either.
                    If HMTime.JeCasKorekcia(drDP(KodPr) & "") Then
                        SpracujInePriplatkyZam = False
                        Exit Function
                    End If

                    ' On the second day of a night shift the weekday test uses the next calendar
                    ' day.
                    If Doba.NocnaAN = True AndAlso PrvyDenNocnej = False Then
                        DenA = DateAdd(DateInterval.Day, 1, drDP("Datum"))
                    End If

                    ' ZamPriplTyp is read as a seven-character day mask whose characters are
                    ' compared with DenIndex(DenA), and "x" never matches; e.g. with mask
                    ' "12345xx", a DenIndex of "3" matches at position 3.
                    For i = 1 To 7
                        KeyNew = Mid(dr("ZamPriplTyp") & "", i, 1)
                        If KeyNew <> "x" AndAlso CGlobalLibrary.DenIndex(DenA) = KeyNew Then
                            Podmienka = True
                            Exit For
                        End If
                    Next

                    If Doba.NocnaAN = True Then
                        ' For night shifts "A" allows only the first day and "B" only the second;
                        ' "C" and any other value allow both. A refused day ends the method rather
                        ' than skipping this rule.
                        Select Case dr("ZamPriplVyhDen") & ""
                            Case "A"
                                If PrvyDenNocnej Then
                                    'OK
                                Else
                                    SpracujInePriplatkyZam = False
                                    Exit Function
                                End If
                            Case "B"
                                If PrvyDenNocnej Then
                                    SpracujInePriplatkyZam = False
                                    Exit Function
                                Else
                                    'OK
                                End If

                            Case "C"
                                'OK
                        End Select
                    End If

                    Dim TrvaniePrerusenia As String

                    If Podmienka = True Then
                        TrvaniePrerusenia = ""

                        ' A null bound becomes DateTime.MinValue, whose time of day is 00:00.
                        If dr("ZamPriplOd") Is DBNull.Value Then
                            PlatnostOd = DateTime.MinValue
                        Else
                            PlatnostOd = dr("ZamPriplOd")
                        End If
                        If dr("ZamPriplDo") Is DBNull.Value Then
                            PlatnostDo = DateTime.MinValue
                        Else
                            PlatnostDo = dr("ZamPriplDo")
                        End If

                        ' When the window's start is not earlier than its end (the end measured
                        ' with TimeToSek's second argument True), the end is reset to MinValue on
                        ' the first day and the start on the second day.
                        If Doba.NocnaAN = True AndAlso HMTime.TimeToSek(PlatnostOd) >= HMTime.TimeToSek(PlatnostDo, True) Then
                            If PrvyDenNocnej = True Then
                                PlatnostDo = DateTime.MinValue
                            Else
                                PlatnostOd = DateTime.MinValue
                            End If
                        End If

                        ' With both bounds at zero seconds the rule has no window, and the whole
                        ' Zaciatok–Koniec interval is added.
                        If HMTime.TimeToSek(PlatnostOd) = 0 And HMTime.TimeToSek(PlatnostDo) = 0 Then
                            TrvaniePrerusenia = HMTime.VypocetIntervalu(Zaciatok, Koniec)

                            RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok zamestnanca: " & HMTime.FormatHHMM(Zaciatok) & " - " & HMTime.FormatHHMM(Koniec) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))

                            drDP(KodPr) = HMTime.TimeAdd(drDP(KodPr) & "", TrvaniePrerusenia)
                        Else
                            Dim vyv As Integer
                            ' From the cases below, VratPrienikCasov returns 0 for no overlap, 1
                            ' or 2 to name the out-parameter pair that holds the overlap, and 3
                            ' when both pairs do.
                            vyv = HMTime.VratPrienikCasov(Zaciatok, Koniec, PlatnostOd, PlatnostDo, OdkedyPrvaP, DoKedyPrvaP, OdkedyDruhaP, DoKedyDruhaP)

                            If vyv > 0 Then
                                Select Case vyv
                                    Case 1
                                        TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyPrvaP, DoKedyPrvaP)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok zamestnanca: " & HMTime.FormatHHMM(OdkedyPrvaP) & " - " & HMTime.FormatHHMM(DoKedyPrvaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                    Case 2
                                        TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyDruhaP, DoKedyDruhaP)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok zamestnanca: " & HMTime.FormatHHMM(OdkedyDruhaP) & " - " & HMTime.FormatHHMM(DoKedyDruhaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                    Case 3
                                        TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyPrvaP, DoKedyPrvaP)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok zamestnanca: " & HMTime.FormatHHMM(OdkedyPrvaP) & " - " & HMTime.FormatHHMM(DoKedyPrvaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                        Dim trvDruhaPriplZam As String
                                        trvDruhaPriplZam = HMTime.VypocetIntervalu(OdkedyDruhaP, DoKedyDruhaP)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok zamestnanca: " & HMTime.FormatHHMM(OdkedyDruhaP) & " - " & HMTime.FormatHHMM(DoKedyDruhaP) & ", trvanie: " & HMTime.FormatHHMM(trvDruhaPriplZam))
                                        ' Case 3 logs each part separately and adds both, e.g.
                                        ' 22:00–24:00 and 00:00–02:00 give 04:00.
                                        TrvaniePrerusenia = HMTime.TimeAdd(TrvaniePrerusenia, trvDruhaPriplZam)

                                End Select

                                ' The time is added to the column's current value, so several
                                ' rules or intervals with one KodPrerus add up.
                                drDP(KodPr) = HMTime.TimeAdd(drDP(KodPr) & "", TrvaniePrerusenia)

                            End If
                        End If

                    End If

                Next

            End If

        End If

    End Function


    ''' <summary>
    ''' Same flow as SpracujInePriplatkyZam, but the rules come from memTDobaInePripl for the
    ''' schedule Doba.KodDoba. The bounds are read without a null check, and every rule goes through
    ''' the intersection; there is no whole-interval branch. Every path returns False as well.
    ''' </summary>
    Private Function SpracujInePriplatky(OsCislo As String, Doba As Doba,
                                         Zaciatok As Date, Koniec As Date, dr As DataRow,
                                         ByVal PrvyDenNocnej As Boolean, Prerusenie As Prerusenie) As Boolean
        Dim drX() As DataRow
        Dim PlatnostOd As DateTime
        Dim PlatnostDo As DateTime
        Dim OdkedyPrvaP As DateTime
        Dim DoKedyPrvaP As DateTime
        Dim OdkedyDruhaP As DateTime
        Dim DoKedyDruhaP As DateTime
        Dim KeyNew As String
        Dim DenA As Date

        If memTDobaInePripl.Rows.Count = 0 Then Return False

        ' Must come before the Select, which reads Doba.KodDoba.
        If Doba Is Nothing Then Return False

        drX = memTDobaInePripl.Select("KodDoba='" & Doba.KodDoba & "'")
        If drX.Length = 0 Then Return False

        If Prerusenie.PracDoba = "2" Then
            If Doba Is Nothing Then
                Exit Function
            Else
                Dim KodPr As String
                Dim Podmienka As Boolean
                For Each dt In drX
                    Podmienka = False

                    KodPr = dt("KodPrerus")

                    If HMTime.JeCasKorekcia(dr(KodPr) & "") Then
                        Return False
                    End If

                    ' DenA is reset for each rule before the night-shift shift to the next day.
                    DenA = dr("Datum")

                    If Doba.NocnaAN = True AndAlso PrvyDenNocnej = False Then
                        DenA = DateAdd(DateInterval.Day, 1, dr("Datum"))

                    End If

                    For i = 1 To 7
                        KeyNew = Mid(dt("PriplTyp") & "", i, 1)
                        If KeyNew <> "x" AndAlso CGlobalLibrary.DenIndex(DenA) = KeyNew Then
                            Podmienka = True
                            Exit For
                        End If
                    Next

                    If Doba.NocnaAN = True Then
                        Select Case dt("PriplVyhDen") & ""
                            Case "A"
                                If PrvyDenNocnej Then
                                    'OK
                                Else
                                    Return False
                                End If
                            Case "B"
                                If PrvyDenNocnej Then
                                    Return False
                                Else
                                    'OK
                                End If

                            Case "C"
                                'OK
                        End Select
                    End If

                    Dim TrvaniePrerusenia As String

                    If Podmienka = True Then

                        'pripočítaj túto pracovnú dobu
                        TrvaniePrerusenia = ""

                        PlatnostOd = dt("PriplOd")
                        PlatnostDo = dt("PriplDo")

                        ' A window that crosses midnight is cut on the same first-day and
                        ' second-day rule as in the employee variant.
                        If Doba.NocnaAN = True AndAlso HMTime.TimeToSek(PlatnostOd) >= HMTime.TimeToSek(PlatnostDo, True) Then
                            If PrvyDenNocnej = True Then
                                PlatnostDo = DateTime.MinValue
                            Else
                                PlatnostOd = DateTime.MinValue
                            End If
                        End If

                        Dim vyv As Integer
                        ' Only a positive result changes the row; for 0 the rule adds nothing.
                        vyv = HMTime.VratPrienikCasov(Zaciatok, Koniec, PlatnostOd, PlatnostDo, OdkedyPrvaP, DoKedyPrvaP, OdkedyDruhaP, DoKedyDruhaP)

                        If vyv > 0 Then
                            Select Case vyv
                                Case 1
                                    TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyPrvaP, DoKedyPrvaP)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok: " & HMTime.FormatHHMM(OdkedyPrvaP) & " - " & HMTime.FormatHHMM(DoKedyPrvaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                Case 2
                                    TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyDruhaP, DoKedyDruhaP)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok: " & HMTime.FormatHHMM(OdkedyDruhaP) & " - " & HMTime.FormatHHMM(DoKedyDruhaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                Case 3
                                    TrvaniePrerusenia = HMTime.VypocetIntervalu(OdkedyPrvaP, DoKedyPrvaP)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok: " & HMTime.FormatHHMM(OdkedyPrvaP) & " - " & HMTime.FormatHHMM(DoKedyPrvaP) & ", trvanie: " & HMTime.FormatHHMM(TrvaniePrerusenia))
                                    Dim trvDruhaPriplZam As String
                                    trvDruhaPriplZam = HMTime.VypocetIntervalu(OdkedyDruhaP, DoKedyDruhaP)
                                    RaiseEvent OnPridajProtokol(OsCislo, " Interval pre príplatok: " & HMTime.FormatHHMM(OdkedyDruhaP) & " - " & HMTime.FormatHHMM(DoKedyDruhaP) & ", trvanie: " & HMTime.FormatHHMM(trvDruhaPriplZam))
                                    TrvaniePrerusenia = HMTime.TimeAdd(TrvaniePrerusenia, trvDruhaPriplZam)

                            End Select

                            ' Adds to the existing column value, so the results from both methods
                            ' and from repeated intervals add up in drDP.
                            dr(KodPr) = HMTime.TimeAdd(dr(KodPr) & "", TrvaniePrerusenia)

                        End If

                    End If

                Next

            End If


        End If

    End Function

    ''' <summary>
    ''' For each KorDobaPriplTab entry whose KodDoba equals the day's DobaPreDen on a row with
    ''' KorDoba "1", moves the whole worked time out of KodStlpcaOdprac into the entry's Prerus
    ''' column and sets the worked time to "00:00".
    ''' </summary>
    Private Sub UpravTrvanieKorDobaPriplPoDni(oscislo As String, ByRef drDP As DataRow)
        Dim trvDobyKorPripla As String

        If GlobalLibX.Nastavenia.KorDobaPriplTab.Rows.Count = 0 Then Exit Sub

        For Each dr As DataRow In GlobalLibX.Nastavenia.KorDobaPriplTab.Rows
            'nasledujúce riadky vo foreach vysvetľuju, čo má program urobiť, ak bol pri zamestnancovi v daný deň vygenerovaný príplatok
            'podľa pracovnej doby pred vykonaním sumarizácie v aplikácii Dochádzka, t.j. vygenerovanie príplatku podľa záznamu
            'začiatku a konca práce z LOG zariadenia
            If HMTime.JeCasKorekcia(drDP(dr("Prerus")) & "") Then Continue For
            ' If two entries share a KodDoba, the second one finds the worked column already
            ' "00:00" and writes 00:00 over its own column.
            If drDP("KorDoba") & "" = "1" And drDP("DobaPreDen") & "" = dr("KodDoba") Then
                ' Read before the worked column is cleared, so the holiday columns below still get
                ' the original time.
                trvDobyKorPripla = HMTime.VratCasBezKorekcie(drDP(KodStlpcaOdprac) & "")
                'ak zamestnanec pracoval celý deň v dobe, kedy práca alebo jej časť mala nárok na rôzne príplatky (v tabuľke KorDoba) 
                'Nižšie sa presunie do stĺpca tohto príplatku celé trvanie doby, v ktorej zamestnanec pracoval a do pôvodného stĺpca "Práca" sa vloží 0.
                'V stĺpci "Práca" potom zostane informácia, ktorá bude zobrazená na výkaze o práci a nebude v nej časť tj práca v dobe 
                'príplatku ktorá by mala byť na výkaze zobrazená iba v stĺpcoch s príplatkami
                drDP(dr("Prerus")) = HMTime.VratCasBezKorekcie(drDP(KodStlpcaOdprac) & "")
                ' Must come after the copy above; cleared first, the moved value would be 00:00.
                drDP(KodStlpcaOdprac) = "00:00"
                'nasledujúce riadky riešia prípad, že podnik distribuuje príplatky cez prerušenia v dochádzke na príplatok
                'za prácu v sviatok a pracovnú pohotovosť (kod 1 alebo 3) alebo pre nárok na príplatok za prácu vo sviatok (2 alebo 3)
                'Vtedy musí program vedieť do ktorého samostatného stĺpca treba daný príplatok distribuovať.
                If drDP("Sviatok") & "" = "1" Or drDP("Sviatok") & "" = "3" Then drDP("MzZvPp") = trvDobyKorPripla
                If drDP("Sviatok") & "" = "2" Or drDP("Sviatok") & "" = "3" Then drDP("MzZvSv") = trvDobyKorPripla
                ' The log shows the new column value followed by the worked column, which is
                ' "00:00" at this point.
                RaiseEvent OnPridajProtokol(oscislo, " Vyhodnotenie trvania príplatku podľa odpr. doby pri korekcii pracovnej doby: " & HMTime.FormatHHMM(drDP(dr("Prerus")) & "") & " -> " & HMTime.FormatHHMM(drDP(KodStlpcaOdprac) & ""))
            End If
        Next
    End Sub


End Class
