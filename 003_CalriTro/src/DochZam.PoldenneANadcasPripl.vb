' Part of DochZam that turns recorded absence durations into whole or half day counts and
' reconciles a day's overtime difference against the rows of TableIntervalNadcas.
' X1SpracujPoldenneACelodenne first gets the standard full-day and half-day lengths in seconds
' from VratDlzkuCdPdSek, then checks each code listed in mKodyCDPrer against the DataRow and
' passes a day fraction to SpracujCDakoDni. X1SpracujPoDniRozsSledNadcasPripl runs only when
' Nastavenia.SledNadcasPripl is "1". It adds, trims or removes the employee's rows for the date,
' offsets balances between dates, and books each offset through SpracujSumarNadcas. Notes on
' changed rows are built by PoznNadcas. All methods share TableIntervalNadcas, TableTyzdDoch, the
' Nastavenia flags and the code lists, so calls mutate class state rather than returning results.
Partial Public Class DochZam


    ''' <summary>
    ''' Returns Tyzden from the first TableTyzdDoch row for this OsCislo whose DatumOd..DatumDo
    ''' range contains datum, bounds inclusive, and hands that row back through Drow. If nothing
    ''' matches, the function returns the Integer default 0 and Drow keeps the caller's value.
    ''' Because And does not short-circuit, both CDate conversions run for every row, even rows of
    ''' other employees.
    ''' </summary>
    Private Function VratTyzden(ByVal OsCislo As String, ByVal datum As Date, ByRef Drow As DataRow) As Integer
        For Each tRow As DataRow In TableTyzdDoch.Rows
            If datum >= CDate(tRow("DatumOd")) And datum <= CDate(tRow("DatumDo")) And OsCislo = tRow("OsCislo") Then
                Drow = tRow
                VratTyzden = tRow("Tyzden")
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Fills the standard full-day length and the half-day length (via HMTime.VratPolCas) in
    ''' seconds. Returns False when no source is available, and then leaves both ByRef outputs
    ''' unchanged.
    ''' </summary>
    Private Function VratDlzkuCdPdSek(ByRef sDoba As Doba, ByRef sKalendar As Kalendar, ByRef dlzkaCDstd As Integer, ByRef dlzkaPDstd As Integer) As Boolean
        ' With FondZPracDoby "1" the working-time object's DennyFond is preferred; without a Doba
        ' the calendar is used only if CDBezDobyPodlaKal is also "1".
        If Nastavenia.FondZPracDoby = "1" Then
            If Not sDoba Is Nothing Then
                dlzkaCDstd = HMTime.TimeToSek(sDoba.DennyFond, False)
                dlzkaPDstd = HMTime.TimeToSek(HMTime.VratPolCas(sDoba.DennyFond), False)
            ElseIf Nastavenia.CDBezDobyPodlaKal = "1" Then
                If Not sKalendar Is Nothing Then
                    dlzkaCDstd = HMTime.TimeToSek(sKalendar.DlzkaCelodenne, False)
                    dlzkaPDstd = HMTime.TimeToSek(HMTime.VratPolCas(sKalendar.DlzkaCelodenne), False)
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            ' Without the FondZPracDoby setting the calendar's DlzkaCelodenne is the only source,
            ' and sDoba is ignored.
            If Not sKalendar Is Nothing Then
                dlzkaCDstd = HMTime.TimeToSek(sKalendar.DlzkaCelodenne, False)
                dlzkaPDstd = HMTime.TimeToSek(HMTime.VratPolCas(sKalendar.DlzkaCelodenne), False)
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False only when no standard day length can be found, and True otherwise, even if no
    ''' code was processed. Each day count reaches SpracujCDakoDni as a Double, e.g. 1, 0.5 or 2.
    ''' </summary>
    Private Function X1SpracujPoldenneACelodenne(ByRef sDoba As Doba, ByRef sKalendar As Kalendar,
                                                ByRef dr As DataRow, ByVal Datum As Date, ByVal PriezMeno As String) As Boolean

        Dim OsCislo As String
        OsCislo = dr("OsCislo")
        Dim JadroPruzne() As String
        Dim p2 As Double
        Dim sekDlzkaCDstd, sekDlzkaPDstd As Integer
        ' Callers rely on this early exit; without it the loop would divide durations by lengths
        ' that were never set.
        If Not VratDlzkuCdPdSek(sDoba, sKalendar, sekDlzkaCDstd, sekDlzkaPDstd) Then
            Return False
        End If
        Dim i2 As Integer
        ' Work is skipped only when CD00 is "0" and the full-day length is zero, so a zero-length
        ' day is still processed when CD00 has any other value.
        If Not (Nastavenia.CD00 = "0") OrElse Not (sekDlzkaCDstd = 0) Then
            ' The core-time list is built only for a Doba of type "R" whose X_PruznaJadroBezPauzy
            ' is set, and only when CDJadroPruz is not empty. Otherwise JadroPruzne stays Nothing
            ' and the core-time branch below never runs.
            If Not sDoba Is Nothing Then
                If sDoba.TypDoba = "R" Then
                    If Not Nastavenia.CDJadroPruz = "" Then
                        If Not sDoba.X_PruznaJadroBezPauzy = "" Then
                            JadroPruzne = Split(Nastavenia.CDJadroPruz, ",")
                        End If
                    End If
                End If
            End If
            If Not mKodyCDPrer Is Nothing Then
                Dim sekDlzkaCDstdDoch, sekDlzkaPDstdDoch, j2 As Integer
                Dim spracujNormalne As Boolean
                Dim kod As String
                For i As Integer = 0 To mKodyCDPrer.Length - 1
                    ' Reset for every code, because the core-time branch replaces these lengths
                    ' for the one code it matches.
                    sekDlzkaCDstdDoch = sekDlzkaCDstd
                    sekDlzkaPDstdDoch = sekDlzkaPDstd
                    spracujNormalne = True
                    kod = mKodyCDPrer(i)
                    If Not kod = "" Then
                        ' Appending "" turns a DBNull column into an empty string, so a code with
                        ' no recorded value is skipped.
                        Dim k As String = HMTime.VratCasBezKorekcie(dr(kod) & "")
                        If Not k = "" Then
                            If Not sDoba Is Nothing Then
                                If sDoba.TypDoba = "R" Then
                                    If Not Nastavenia.CDJadroPruz = "" AndAlso Not JadroPruzne Is Nothing Then
                                        For i1 As Integer = 0 To JadroPruzne.Length - 1
                                            ' Case-insensitive match. The split entries are not
                                            ' trimmed here, unlike the half-day codes further
                                            ' down.
                                            If kod.ToUpper = JadroPruzne(i1).ToUpper Then
                                                ' For a core-time code the core length replaces the
                                                ' standard lengths. A duration at or above it counts
                                                ' as exactly one day and normal processing is
                                                ' skipped. A shorter duration falls through to the
                                                ' normal path using the core-based lengths.
                                                sekDlzkaCDstdDoch = HMTime.StringToSek(sDoba.X_PruznaJadroBezPauzy)
                                                sekDlzkaPDstdDoch = HMTime.TimeToSek(HMTime.VratPolCas(sDoba.X_PruznaJadroBezPauzy), False)
                                                If HMTime.StringToSek(k) >= HMTime.StringToSek(sDoba.X_PruznaJadroBezPauzy) Then
                                                    Me.SpracujCDakoDni(OsCislo, dr, kod, 1, Datum, PriezMeno)
                                                    spracujNormalne = False
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                            If spracujNormalne Then
                                Dim jePolden As Boolean = False
                                ' Half-day treatment needs both a KodyPoldennePrer list and a
                                ' positive full-day length. With a zero length the code is always
                                ' handled as a full-day code.
                                If Not KodyPoldennePrer Is Nothing Then
                                    If sekDlzkaCDstdDoch > 0 Then
                                        j2 = KodyPoldennePrer.Length
                                        If j2 > 0 Then
                                            For i1 As Integer = 0 To j2 - 1
                                                If Trim(KodyPoldennePrer(i1)).ToUpper = kod.ToUpper Then
                                                    jePolden = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Else
                                        jePolden = False
                                    End If
                                End If


                                ' i2 is the unit length in seconds and p2 is the number of days
                                ' one unit is worth: a full day for ordinary codes, a half day for
                                ' half-day codes.
                                If Not jePolden Then
                                    i2 = sekDlzkaCDstdDoch
                                    p2 = 1.0
                                Else
                                    i2 = sekDlzkaPDstdDoch
                                    p2 = 0.5
                                End If
                                Dim siPrer As Integer
                                If i2 > 0 Then
                                    siPrer = HMTime.StringToSek(k)
                                    ' Walks multiples of i2 up to 86400 seconds, the seconds in a
                                    ' day. Only a duration that is an exact multiple produces a
                                    ' call, with i1 / i2 * p2 days. Example: a unit of 28800 and a
                                    ' duration of 57600 match on the second step and give 2 days.
                                    ' A half-day unit of 14400 with a duration of 14400 gives 0.5.
                                    ' A duration of 30000 stops at 43200 with no call. A zero
                                    ' duration never matches, because i1 = 0 is skipped.
                                    For i1 As Integer = 0 To (TimeSpan.TicksPerDay / TimeSpan.TicksPerSecond) Step i2
                                        If i1 > 0 Then
                                            If i1 = siPrer Then
                                                Me.SpracujCDakoDni(OsCislo, dr, kod, i1 / i2 * p2, Datum, PriezMeno)
                                                Exit For
                                            ElseIf i1 > siPrer Then
                                                Exit For
                                            End If
                                        End If
                                    Next
                                Else
                                    ' With a unit length of zero, only a recorded duration of
                                    ' exactly zero seconds counts, as one day. Any other value is
                                    ' ignored.
                                    siPrer = HMTime.StringToSek(k)
                                    If siPrer = 0 Then
                                        Me.SpracujCDakoDni(OsCislo, dr, kod, 1, Datum, PriezMeno)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' nRozdiel is the day's overtime difference as a time string. Its sign picks one of three
    ''' paths: zero clears the day, positive reconciles the day's rows and offsets negative balances
    ''' of other dates, and negative consumes positive balances of earlier dates.
    ''' </summary>
    Private Sub X1SpracujPoDniRozsSledNadcasPripl(ByRef dr As DataRow, ByVal OsCislo As String,
                                ByRef nRozdiel As String,
                                ByRef PovodnyNadcas As String,
                                ByRef sDoba As Doba)

        Dim sekDlzkaCDstd As Integer
        'ak je sledovanie nadcasu pripleneho na vyplatu povolene
        If Nastavenia.SledNadcasPripl = "1" Then
            Dim n As Integer
            ' All later arithmetic is in seconds, and rows are rewritten through
            ' HMTime.SekToString.
            n = HMTime.StringToSek(nRozdiel)
            'najskôr našli nový nadčas v dni, kde sme našli "-" rozdiel - nuluje sa mu nadcas
            '-----------------------------------------------------------------------------------
            If n = 0 Then
                ' Zero difference removes every row of this employee on this date. After each
                ' Remove the inner scan restarts, because removal shifts indices, and pocet42
                ' shrinks so the bound stays valid.
                Dim pocet42 As Integer = TableIntervalNadcas.Rows.Count
                For it As Integer = 0 To pocet42 - 1
                    Dim bola As Boolean
                    Do
                        bola = False
                        For i As Integer = 0 To pocet42 - 1
                            If TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo And TableIntervalNadcas.Rows(i)("Datum") = dr("Datum") Then
                                TableIntervalNadcas.Rows.Remove(TableIntervalNadcas.Rows(i))
                                pocet42 = pocet42 - 1
                                bola = True
                                Exit For
                            End If
                        Next
                    Loop While bola
                    If TableIntervalNadcas.Rows.Count = 0 Then
                        TableIntervalNadcas.Clear()
                    End If
                Next
            Else
                'už je záznam "dňa nadčasu" vytvorený
                '------------------------------------

                'musíme "znížiť " ostatné záznami nad žiaduci rozdiel
                '----------------------------------------------------

                'Scítame nadčasy v intervaloch v danom dni
                Dim sc As Integer
                Dim s, pocet, vyrovnat As Integer
                Dim z As String
                Dim r As DataRow
                Dim trv As Integer
                If n > 0 Then
                    ' For Doba types other than "P" a type "N" row carrying the whole difference
                    ' is added first, so it is counted in the sum below.
                    If sDoba.TypDoba <> "P" Then
                        r = Me.TableIntervalNadcas.NewRow
                        r("OsCislo") = OsCislo
                        r("NadOd") = System.DBNull.Value
                        r("NadDo") = System.DBNull.Value
                        r("Datum") = dr("Datum")
                        r("Sviatok") = dr("Sviatok")
                        r("TrvanieNadcas") = nRozdiel
                        r("TrvanieNadcasUprDen") = nRozdiel
                        r("TrvanieNadcasUpr") = nRozdiel
                        r("TypNadcas") = "N"
                        Me.TableIntervalNadcas.Rows.Add(r)
                    End If

                    ' sc sums TrvanieNadcasUprDen over all of the employee's rows for this date,
                    ' including any row just added.
                    pocet = TableIntervalNadcas.Rows.Count
                    sc = 0
                    For i As Integer = 0 To pocet - 1
                        If TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo And TableIntervalNadcas.Rows(i)("Datum") = dr("Datum") Then
                            sc = sc + HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUprDen") & "")
                        End If
                    Next
                    Dim d As Integer
                    ' The excess d is trimmed from the employee's rows for this date, starting at
                    ' the end of the table, using each row's TrvanieNadcasUpr. Example: n 3600
                    ' with rows of 1800 and 3600 gives sc 5400 and d 1800. The last row drops to
                    ' 1800, and the earlier row is untouched. Rows whose value is not positive are
                    ' passed over.
                    If sc > n Then
                        d = sc - n

                        ' After trimming, the day's total equals n, so the offset loop below works
                        ' with exactly the day's difference.
                        sc = sc - d
                        For i As Integer = pocet - 1 To 0 Step -1
                            If TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo And TableIntervalNadcas.Rows(i)("Datum") = dr("Datum") Then
                                s = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") & "")
                                If s > 0 Then
                                    If d >= s Then
                                        d = d - s
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUprDen") = "00:00"
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = "00:00"
                                        z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                        z = PoznNadcas(z, "Krátenie na úrovni dňa")
                                        TableIntervalNadcas.Rows(i)("poznamka") = z
                                    Else
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUprDen") = HMTime.SekToString(s - d)
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = HMTime.SekToString(s - d)
                                        z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                        z = PoznNadcas(z, "Krátenie na úrovni dňa")
                                        TableIntervalNadcas.Rows(i)("poznamka") = z
                                        d = 0
                                    End If
                                    If d = 0 Then Exit For
                                End If
                            End If
                        Next
                    ElseIf sc < n Then
                        'Vznikne to vtedy, ked sa zmeni poradie prerusení (a tým zm3 aj kódy out
                        'menšie prerušenie medzi dvoma väčšími v prvomstredom cykle ... 
                        r = Me.TableIntervalNadcas.NewRow
                        r("OsCislo") = OsCislo
                        r("NadOd") = System.DBNull.Value
                        r("NadDo") = System.DBNull.Value
                        r("Datum") = dr("Datum")
                        r("Sviatok") = dr("Sviatok")
                        z = HMTime.SekToString(sekDlzkaCDstd)
                        z = HMTime.SekToString(n - sc)
                        r("TrvanieNadcas") = z
                        r("TrvanieNadcasUprDen") = z
                        r("TrvanieNadcasUpr") = z
                        r("TypNadcas") = "-"
                        z = PoznNadcas("", "Doplnený rozdiel (kor): -" & HMTime.SekToString(n - sc))
                        r("poznamka") = z
                        sc = n
                        Me.TableIntervalNadcas.Rows.Add(r)
                        pocet = pocet + 1

                    End If

                    'musíme odčítať od nadčasov ostatných dní 
                    '-----------------------------------------
                    Dim Delta_kRozdiel As Integer = 0
                    ' The day's overtime sc cancels negative TrvanieNadcasUpr values on the
                    ' employee's other dates, in table order. Each offset is booked twice:
                    ' negative on dr and positive on the other row. Delta_kRozdiel collects the
                    ' total so rows of this date can be reduced by the same amount.
                    For i As Integer = 0 To pocet - 1
                        If TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo Then
                            If TableIntervalNadcas.Rows(i)("Datum") <> dr("Datum") Then
                                If sc > 0 Then
                                    s = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") & "")
                                    If s < 0 Then
                                        s = s * -1
                                        If sc >= s Then
                                            vyrovnat = s
                                            Delta_kRozdiel = Delta_kRozdiel + vyrovnat
                                            sc = sc - s
                                            TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = "00:00"
                                            z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                            z = PoznNadcas(z, "Vynulované dňom: " & dr("Datum"))
                                            TableIntervalNadcas.Rows(i)("poznamka") = z
                                        Else
                                            vyrovnat = sc
                                            Delta_kRozdiel = Delta_kRozdiel + vyrovnat
                                            sc = 0
                                            TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = "-" & HMTime.SekToString(s - vyrovnat)
                                            z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                            z = PoznNadcas(z, "Krátenie záp. nadčasu dňom: " & dr("Datum"))
                                            TableIntervalNadcas.Rows(i)("poznamka") = z
                                        End If
                                        Dim z3 As String
                                        z3 = "-" & HMTime.SekToString(vyrovnat)
                                        SpracujSumarNadcas(OsCislo, dr, z3, True)
                                        z3 = HMTime.SekToString(vyrovnat)
                                        SpracujSumarNadcas(OsCislo, TableIntervalNadcas.Rows(i), z3, True)
                                    End If
                                End If
                            Else
                                ' Reduces this date's rows by the accumulated offset. A row of
                                ' this date is reduced only by offsets made by rows that come
                                ' before it in table order. Example: an earlier row at -00:30 and
                                ' sc 3600 give a zeroed row and a Delta of 1800, so a later row of
                                ' this date at 3600 drops to 1800.
                                If Delta_kRozdiel > 0 Then
                                    trv = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") & "")
                                    If trv > 0 Then
                                        If trv >= Delta_kRozdiel Then
                                            d = Delta_kRozdiel
                                            Delta_kRozdiel = 0
                                        Else
                                            d = trv
                                            Delta_kRozdiel = Delta_kRozdiel - trv
                                        End If
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = HMTime.SekToString(trv - d)
                                    End If
                                End If
                            End If
                        End If
                    Next

                Else
                    ' nadcas je zaporný 
                    '-------------------
                    'budeme postupne odčítať od predošlých nadčaov
                    Dim str As String
                    ' Negative difference: v is the deficit in seconds. It consumes positive
                    ' TrvanieNadcasUpr values on the employee's earlier dates, in table order.
                    ' Example: v 5400 against two rows of 3600 zeroes the first (v becomes 1800)
                    ' and cuts the second to 1800. If the deficit is fully covered, no row is
                    ' added for this date.
                    pocet = TableIntervalNadcas.Rows.Count
                    Dim v As Integer

                    v = n * -1
                    For i As Integer = 0 To pocet - 1
                        If CDate(TableIntervalNadcas.Rows(i)("Datum")) < CDate(dr("Datum")) Then
                            If TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo Then
                                s = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") & "")
                                If s > 0 Then
                                    sc = 0
                                    If v >= s Then
                                        sc = s
                                        v = v - s
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = "00:00"
                                        z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                        z = PoznNadcas(z, dr("Datum") & ": -" & HMTime.SekToString(s))
                                        TableIntervalNadcas.Rows(i)("poznamka") = z
                                    Else
                                        sc = v
                                        TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") = HMTime.SekToString(s - v)

                                        z = TableIntervalNadcas.Rows(i)("poznamka") & ""
                                        z = PoznNadcas(z, dr("Datum") & ": -" & HMTime.SekToString(v))
                                        TableIntervalNadcas.Rows(i)("poznamka") = z
                                        v = 0
                                    End If
                                    ' Each consumed amount is booked positive on this day's row
                                    ' and negative on the row it was taken from, mirroring the
                                    ' positive branch above.
                                    If sc > 0 Then
                                        Dim z3 As String
                                        z3 = HMTime.SekToString(sc)
                                        SpracujSumarNadcas(OsCislo, dr, z3, True)
                                        z3 = "-" & HMTime.SekToString(sc)
                                        SpracujSumarNadcas(OsCislo, TableIntervalNadcas.Rows(i), z3, True)
                                    End If
                                End If
                                ' Checked only for this employee's earlier rows, and it stops the
                                ' scan as soon as the deficit is covered.
                                If v = 0 Then Exit For

                            End If
                        End If
                    Next
                    ' The deficit could not be covered in full. The employee's rows dated this day are replaced
                    ' by one "-" row that keeps the full difference in TrvanieNadcas and
                    ' TrvanieNadcasUprDen, and only the uncovered rest in TrvanieNadcasUpr.
                    If v > 0 Then
                        'nenašiel dost nadcasu aby ho zrusilo
                        'zrušit 
                        '------
                        Dim bola As Boolean
                        ' Restarts the scan after each Remove, because removing a row shifts the
                        ' later indices.
                        Do
                            bola = False
                            For i As Integer = 0 To pocet - 1
                                If CDate(TableIntervalNadcas.Rows(i)("Datum")) = CDate(dr("Datum")) AndAlso TableIntervalNadcas.Rows(i)("OsCislo") = OsCislo Then
                                    TableIntervalNadcas.Rows.Remove(TableIntervalNadcas.Rows(i))
                                    pocet = pocet - 1
                                    bola = True
                                    Exit For
                                End If
                            Next
                        Loop Until bola = False
                        If TableIntervalNadcas.Rows.Count = 0 Then TableIntervalNadcas.Rows.Clear()
                        r = Me.TableIntervalNadcas.NewRow

                        r("OsCislo") = OsCislo
                        r("NadOd") = System.DBNull.Value
                        r("NadDo") = System.DBNull.Value
                        r("Datum") = dr("Datum")
                        r("Sviatok") = dr("Sviatok")
                        ' Example: n of -7200 with 3600 covered leaves v 3600. The new row keeps
                        ' SekToString(-7200) in the first two fields and SekToString(-3600) in
                        ' TrvanieNadcasUpr.
                        r("TrvanieNadcas") = HMTime.SekToString(n)
                        r("TrvanieNadcasUprDen") = HMTime.SekToString(n)
                        str = HMTime.SekToString(v * -1)
                        r("TrvanieNadcasUpr") = str
                        r("TypNadcas") = "-"

                        Me.TableIntervalNadcas.Rows.Add(r)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a note with " | " as separator, or returns pozn alone when there is no earlier note.
    ''' Callers append "" to the column first, so a DBNull note counts as empty.
    ''' </summary>
    Private Function PoznNadcas(ByVal old As String, ByVal pozn As String) As String
        If old = "" Then
            PoznNadcas = pozn
        Else
            PoznNadcas = old & " | " & pozn
        End If
    End Function

End Class
