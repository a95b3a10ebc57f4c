' Splits a day's worked interval among premium columns of a DataRow. It handles special premiums
' from the settings table keyed by date, afternoon and night premiums from the working-time
' definition, and worked time lying outside mandatory presence. Apart from the capping routine,
' each routine acts only when Prerusenie.PracDoba is "2". Night shifts are handled in two ways:
' times are counted in seconds with 86400 added for the next calendar day, or a window crossing
' midnight is split into its first-day and next-day parts. Durations accumulate into existing
' column values and each interval is reported through OnPridajProtokol; time outside presence
' either feeds NadcasNoPrip or goes to SpracujIntervalNadcasuPreHistoriu.
Imports System.Math
Partial Public Class DochZam

    ''' <summary>
    ''' Caps each special premium recorded for the given date so it does not exceed the worked time
    ''' in drDP. The column to check is named by the Prerus field of the matching SpecPriplTab row,
    ''' and the cap writes the worked time with its correction marker removed.
    ''' </summary>
    Private Sub UpravTrvanieSpecPriplPoDni(ByVal oscislo As String, ByVal datum As Date, ByRef drDP As DataRow)

        Dim drSp As DataRow
        ' An empty settings table means no special premium is defined, so there is nothing to cap.
        If GlobalLibX.Nastavenia.SpecPriplTab.Rows.Count = 0 Then Exit Sub
        For Each drSp In GlobalLibX.Nastavenia.SpecPriplTab.Rows
            If drSp.Item("Datum") = datum Then
                ' A premium value that HMTime marks as a correction takes precedence and is left
                ' uncapped.
                If HMTime.JeCasKorekcia(drDP.Item(drSp.Item("Prerus")) & "") Then Continue For
                ' The comparison is in seconds; e.g. a premium of 09:00 against 07:30 worked gives
                ' 32400 > 27000, so the premium becomes 07:30, while equal values are left as they
                ' are.
                If HMTime.StringToSek(drDP.Item(drSp.Item("Prerus")) & "") > HMTime.StringToSek(drDP.Item(KodStlpcaOdprac) & "") Then
                    RaiseEvent OnPridajProtokol(oscislo, " Úprava trvania špeciálneho príplatku podľa odpr. doby: " & HMTime.FormatHHMM(drDP.Item(drSp.Item("Prerus")) & "") & " -> " & HMTime.FormatHHMM(drDP.Item(KodStlpcaOdprac) & ""))
                    drDP.Item(drSp.Item("Prerus")) = HMTime.VratCasBezKorekcie(drDP.Item(KodStlpcaOdprac) & "")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds to each special-premium column the overlap of Zaciatok–Koniec with that premium's
    ''' window for the row's date. Corrected worked time or corrected premium values are skipped.
    ''' The Boolean result is False on every path, so the effect shows only in dr and the protocol.
    ''' </summary>
    Private Function SpracujSpecPriplatky(ByVal OsCislo As String, ByVal Doba As Doba, ByVal Zaciatok As Date, ByVal Koniec As Date, ByVal dr As DataRow, ByVal PrvyDenNocnej As Boolean, ByVal Prerusenie As Prerusenie) As Boolean

        If GlobalLibX.Nastavenia.SpecPriplTab.Rows.Count = 0 Then Return False ' není definovaný žiadny spec. príplatok
        ' When worked time is a correction, premiums are not recomputed from intervals.
        If HMTime.JeCasKorekcia(dr(KodStlpcaOdprac)) = True Then Return False ' ak je korekcia ignoruj 
        Dim Int1Od, Int1Do, Int2Od, Int2Do As Date
        Dim stOdprace, stPriplatka As String
        Dim drSp As DataRow
        If Prerusenie.PracDoba = "2" Then   ' iba vtedy špeciálné príplatky v prípade že existuje poradie prerušenia
            If Doba Is Nothing Then Return False
            ' prechod noc - prerus dva intervaly v príplatku
            For Each drSp In GlobalLibX.Nastavenia.SpecPriplTab.Rows
                If drSp.Item("Datum") = dr.Item("Datum") Then
                    ' s names the column in dr that receives this premium.
                    Dim s As String = drSp.Item("Prerus")
                    If HMTime.JeCasKorekcia(dr.Item(s) & "") Then Continue For
                    Dim DatumDP As Date = dr.Item("Datum")

                    If Doba.NocnaAN Then
                        If Not PrvyDenNocnej Then DateAdd(DateInterval.Day, 1, CDate(dr.Item("Datum")))
                    End If

                    stPriplatka = "" ' inicializuj

                    Dim OdDo As Date
                    Dim DoOd As Date
                    OdDo = HMTime.StringToTime2(drSp.Item("CasOd"))
                    DoOd = HMTime.StringToTime2(drSp.Item("CasDo"))

                    ' For a night shift, a window whose start is not before its end crosses
                    ' midnight. The first day keeps only the window's start and the following day
                    ' only its end, with the other bound reset to the Date default.
                    If Doba.NocnaAN Then
                        If HMTime.TimeToSek(OdDo, False) >= HMTime.TimeToSek(DoOd, True) Then
                            If PrvyDenNocnej Then
                                DoOd = Nothing
                            Else
                                OdDo = Nothing
                            End If
                        End If
                    End If

                    ' The Select below reads result 1 as only the first output interval filled, 2
                    ' as only the second and 3 as both; 0 means no overlap.
                    Dim Result As Integer = HMTime.VratPrienikCasov(Zaciatok, Koniec, OdDo, DoOd, Int1Od, Int1Do, Int2Od, Int2Do)

                    If Result > 0 Then
                        Select Case Result
                            Case 1
                                stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre špeciálny príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                            Case 2
                                stPriplatka = HMTime.VypocetIntervalu(Int2Od, Int2Do)
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre špeciálny príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                            Case 3
                                stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre špeciálny príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                                Dim st As String = HMTime.VypocetIntervalu(Int2Od, Int2Do)
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre špeciálny príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(st))
                                ' Both overlaps are summed, e.g. 00:30 and 01:15 give 01:45 for
                                ' the column.
                                stPriplatka = HMTime.TimeAdd(stPriplatka, st)
                        End Select

                        ' The result is added to what the column already holds, so several
                        ' intervals of the same day accumulate.
                        dr.Item(s) = HMTime.TimeAdd(dr.Item(s) & "", stPriplatka)
                    End If
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Adds the overlap of Zaciatok–Koniec with the afternoon (PripPp) and night (PripNo) windows
    ''' of Doba into PopolPrip and NocnyPrip. For fixed hours with matching settings, it also adds
    ''' night-premium time outside mandatory presence into NadcasNoPrip. The result is False on
    ''' every path.
    ''' </summary>
    Private Function SpracujPpNoPriplatky(ByVal OsCislo As String, ByVal Doba As Doba, ByVal Zaciatok As Date, ByVal Koniec As Date, ByVal dr As DataRow, ByVal PrvyDenNocnej As Boolean, ByVal Prerusenie As Prerusenie, ByVal SpracNadcas As Boolean) As Boolean

        Dim stOdprace, stPriplatka As String
        Dim ZacPrip, KonPrip, Int1Od, Int1Do, Int2Od, Int2Do As Date

        If Prerusenie.PracDoba = "2" Then   ' iba vtedy príplatky v prípade že existuje poradie prerušenia
            If Doba Is Nothing Then Return Nothing

            ' popoludnia  

            stOdprace = "" ' inicializuj

            ' The afternoon block runs only if the window start is a valid time.
            If HMTime.IsTimeValue(Doba.PripPpOd) Then
                ZacPrip = Doba.PripPpOd
                KonPrip = Doba.PripPpDo

                If Doba.NocnaAN Then
                    ' Same midnight split as for special premiums: the first day keeps the start,
                    ' the next day the end.
                    If HMTime.TimeToSek(Doba.PripPpOd, False) >= HMTime.TimeToSek(Doba.PripPpDo, True) Then
                        If PrvyDenNocnej = True Then
                            ZacPrip = Doba.PripPpOd
                            KonPrip = Nothing
                        Else
                            ZacPrip = Nothing
                            KonPrip = Doba.PripPpDo
                        End If
                    End If
                End If

                ' This overload yields a single interval, so only Int1 is read.
                Dim Result As Integer = HMTime.VratPrienikCasov(Zaciatok, Koniec, ZacPrip, KonPrip, Int1Od, Int1Do)

                If Result > 0 Then

                    stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                    RaiseEvent OnPridajProtokol(OsCislo, " Interval pre popoludňajší príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                    ' The three-argument form receives the column's current value, and its result
                    ' replaces the column, so afternoon time accumulates across calls; stPriplatka
                    ' serves only the protocol.
                    stOdprace = HMTime.VypocetIntervalu(Int1Od, Int1Do, dr.Item("PopolPrip") & "")

                    dr.Item("PopolPrip") = stOdprace

                End If
            End If

            ' noc

            stOdprace = "" ' inicializuj

            If HMTime.IsTimeValue(Doba.PripNoOd) Then
                ZacPrip = Doba.PripNoOd
                KonPrip = Doba.PripNoDo
                Dim OdPocat1 As Date
                Dim DoPocat1 As Date

                If Doba.NocnaAN Then
                    If HMTime.TimeToSek(Doba.PripNoOd, False) >= HMTime.TimeToSek(Doba.PripNoDo, True) Then
                        ' On the first day of a crossing window the evening part runs from
                        ' PripNoOd, while OdPocat1–DoPocat1 keep the part ending at PripNoDo for
                        ' the block further down. If the window does not cross, both stay at the
                        ' Date default.
                        If PrvyDenNocnej Then
                            ZacPrip = Doba.PripNoOd
                            KonPrip = Nothing
                            OdPocat1 = Nothing
                            DoPocat1 = Doba.PripNoDo
                        Else
                            ZacPrip = Nothing
                            KonPrip = Doba.PripNoDo
                        End If
                    End If
                End If

                Dim Result As Integer = HMTime.VratPrienikCasov(Zaciatok, Koniec, ZacPrip, KonPrip, Int1Od, Int1Do, Int2Od, Int2Do)

                If Result > 0 Then
                    Select Case Result
                        Case 1
                            stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                            stOdprace = HMTime.VypocetIntervalu(Int1Od, Int1Do, dr.Item("NocnyPrip") & "")
                            RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                        Case 2
                            stPriplatka = HMTime.VypocetIntervalu(Int2Od, Int2Do)
                            stOdprace = HMTime.VypocetIntervalu(Int2Od, Int2Do, dr.Item("NocnyPrip") & "")
                            RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                        Case 3
                            stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                            ' Case 3 passes the first total as the running value into the second
                            ' call, so NocnyPrip receives both intervals.
                            stOdprace = HMTime.VypocetIntervalu(Int1Od, Int1Do, dr.Item("NocnyPrip") & "")
                            RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))


                            Dim st1 As String
                            st1 = HMTime.VypocetIntervalu(Int2Od, Int2Do)

                            RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(st1))

                            stPriplatka = HMTime.TimeAdd(stPriplatka, st1)

                            stOdprace = HMTime.VypocetIntervalu(Int2Od, Int2Do, stOdprace)

                    End Select


                    dr.Item("NocnyPrip") = stOdprace

                    ' Night time outside presence counts as overtime only when overtime is
                    ' processed, SledNadcasNo is "1", SledNadcasPripl is "0" and the working time
                    ' is type "P".
                    If SpracNadcas = True Then
                        If Nastavenia.SledNadcasNo = "1" Then
                            If Nastavenia.SledNadcasPripl = "0" Then
                                If Doba.TypDoba = "P" Then
                                    Dim Int1OdV, Int1DoV As Date
                                    ' Only Int1Od–Int1Do is passed, and the returned interval is
                                    ' added to NadcasNoPrip with the same accumulating call.
                                    If VratIntNadcasuPoFondeSNoPripl(Int1Od, Int1Do, ZacPrip, KonPrip, Doba, PrvyDenNocnej, Prerusenie, Int1OdV, Int1DoV) > 0 Then
                                        stPriplatka = HMTime.VypocetIntervalu(Int1OdV, Int1DoV)
                                        RaiseEvent OnPridajProtokol(OsCislo, " Odpracované s nočným príplatkom mimo povinnej prítomnosti pevnej prac. doby: " & HMTime.FormatHHMM(Int1OdV) & " - " & HMTime.FormatHHMM(Int1DoV) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                                        stPriplatka = HMTime.VypocetIntervalu(Int1OdV, Int1DoV, dr.Item("NadcasNoPrip") & "")
                                        dr.Item("NadcasNoPrip") = stPriplatka
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' On the first day of a night shift, the worked interval is also matched against
                ' the part of the night window ending at PripNoDo, and the result adds onto the
                ' NocnyPrip value written above.
                If Doba.NocnaAN And PrvyDenNocnej = True Then
                    Result = HMTime.VratPrienikCasov(Zaciatok, Koniec, OdPocat1, DoPocat1, Int1Od, Int1Do, Int2Od, Int2Do)
                    If Result > 0 Then
                        Select Case Result
                            Case 1
                                stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                                stOdprace = HMTime.VypocetIntervalu(Int1Od, Int1Do, dr.Item("NocnyPrip") & "")
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                            Case 2
                                stPriplatka = HMTime.VypocetIntervalu(Int2Od, Int2Do)
                                stOdprace = HMTime.VypocetIntervalu(Int2Od, Int2Do, dr.Item("NocnyPrip") & "")
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                            Case 3
                                stPriplatka = HMTime.VypocetIntervalu(Int1Od, Int1Do)
                                stOdprace = HMTime.VypocetIntervalu(Int1Od, Int1Do, dr.Item("NocnyPrip") & "")
                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int1Od) & " - " & HMTime.FormatHHMM(Int1Do) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))


                                Dim st1 As String
                                st1 = HMTime.VypocetIntervalu(Int2Od, Int2Do)

                                RaiseEvent OnPridajProtokol(OsCislo, " Interval pre nočný príplatok: " & HMTime.FormatHHMM(Int2Od) & " - " & HMTime.FormatHHMM(Int2Do) & ", trvanie: " & HMTime.FormatHHMM(st1))

                                stPriplatka = HMTime.TimeAdd(stPriplatka, st1)

                                stOdprace = HMTime.VypocetIntervalu(Int2Od, Int2Do, stOdprace)

                        End Select

                        dr.Item("NocnyPrip") = stOdprace

                        If SpracNadcas = True Then
                            If Nastavenia.SledNadcasNo = "1" Then
                                If Nastavenia.SledNadcasPripl = "0" Then
                                    If Doba.TypDoba = "P" Then
                                        Dim Int1OdV, Int1DoV As Date
                                        ' OdPocat1 and DoPocat1 are passed as the window bounds,
                                        ' but the callee does not read them.
                                        If VratIntNadcasuPoFondeSNoPripl(Int1Od, Int1Do, OdPocat1, DoPocat1, Doba, PrvyDenNocnej, Prerusenie, Int1OdV, Int1DoV) > 0 Then
                                            stPriplatka = HMTime.VypocetIntervalu(Int1OdV, Int1DoV)
                                            RaiseEvent OnPridajProtokol(OsCislo, " Odpracované s nočným príplatkom mimo povinnej prítomnosti pevnej prac. doby: " & HMTime.FormatHHMM(Int1OdV) & " - " & HMTime.FormatHHMM(Int1DoV) & ", trvanie: " & HMTime.FormatHHMM(stPriplatka))
                                            stPriplatka = HMTime.VypocetIntervalu(Int1OdV, Int1DoV, dr.Item("NadcasNoPrip") & "")
                                            dr.Item("NadcasNoPrip") = stPriplatka
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        End If
    End Function

    ''' <summary>
    ''' Returns in Int1Od/Int1Do the part of ZacInt–KonInt after the end of mandatory presence for
    ''' fixed hours ("P"), with result 1, or returns 0 if there is none. Times are compared as
    ''' seconds since midnight, adding 86400 for the next day of a night shift. ZacPrip and KonPrip
    ''' are not read.
    ''' </summary>
    Private Function VratIntNadcasuPoFondeSNoPripl(ByVal ZacInt As Date, ByVal KonInt As Date, ByVal ZacPrip As Date, ByVal KonPrip As Date, ByVal Doba As Doba, ByVal PrvyDenNocnej As Boolean, ByVal Prerusenie As Prerusenie, ByRef Int1Od As Date, ByRef Int1Do As Date) As Integer

        ' Nothing for an Integer result is 0.
        If Prerusenie.PracDoba <> "2" Then Return Nothing
        If Doba Is Nothing Then Return Nothing

        If Doba.TypDoba <> "P" Then Return 0
        Dim CasPritDoSek As Integer
        Dim ZacIntSek As Integer
        Dim KonIntSek As Integer

        CasPritDoSek = HMTime.TimeToSek(Doba.CasPritDo, False)
        ' A night shift's presence ends on the following day, e.g. 06:00 becomes 21600 + 86400 =
        ' 108000.
        If Doba.NocnaAN Then CasPritDoSek = CasPritDoSek + 86400
        KonIntSek = HMTime.TimeToSek(KonInt, False)

        If Doba.NocnaAN Then
            If Not PrvyDenNocnej Then
                KonIntSek = KonIntSek + 86400
            Else
                ' On the first day an interval ending at midnight reads 0 seconds, so it is moved
                ' to 86400 to stay after its start.
                If KonIntSek = 0 Then KonIntSek = KonIntSek + 86400
            End If
        End If

        ZacIntSek = HMTime.TimeToSek(ZacInt, False)
        If Doba.NocnaAN And Not PrvyDenNocnej Then ZacIntSek = ZacIntSek + 86400
        Dim PomNastKonSek As Integer
        Dim Per As New Prerusenie
        ' VratPrerusenie fills Per from the break code; without a code Per is passed on as
        ' Nothing.
        If Doba.PauzaPrerus <> "" Then
            VratPrerusenie(Doba.PauzaPrerus, Per)
        Else
            Per = Nothing
        End If

        PomNastKonSek = mCisDoba.VypocetPomZacNadcasSek(Doba, Per)
        ' A positive configured overtime start that is earlier than the presence end replaces it.
        If PomNastKonSek > 0 Then       ' ak je zadaný zač. vysl. na čas - prednost
            If PomNastKonSek < CasPritDoSek Then
                ' príchod prišiel pred kont. čas
                CasPritDoSek = PomNastKonSek
            End If
        End If

        ' On the first day of a night shift the presence end lies on the next day, so nothing on
        ' this day lies after it.
        If PrvyDenNocnej = True And CasPritDoSek > 86400 Then
            Return 0
        End If

        ' Clamping makes the first case cover intervals starting at or before the presence end.
        ' Example: end 14:00 = 50400, interval 13:00–15:00, start clamped to 50400, end 54000 >
        ' 50400, giving 14:00–15:00.
        If ZacIntSek < CasPritDoSek Then ZacIntSek = CasPritDoSek

        If ZacIntSek <= CasPritDoSek And KonIntSek > CasPritDoSek Then
            Int1Od = HMTime.SekToDate(CasPritDoSek)
            Int1Do = KonInt
            Return 1
        End If

        ' An interval starting after the presence end is returned whole. One ending at or before
        ' it falls through and returns 0.
        If ZacIntSek >= CasPritDoSek And KonIntSek > CasPritDoSek Then
            Int1Od = ZacInt
            Int1Do = KonInt
            Return 1
        End If

    End Function

    ''' <summary>
    ''' For fixed hours, finds the part of ZacInt–KonInt before the presence start (CasPritOd) and
    ''' the part after the presence end (CasPritDo, or an earlier configured overtime start). Each
    ''' part found is passed to SpracujIntervalNadcasuPreHistoriu with the date and holiday code.
    ''' The result is False on every path.
    ''' </summary>
    Private Function X1SpracujVytvaranieHistorieNadcasu(ByVal OsCislo As String, ByVal ZacInt As Date, ByVal KonInt As Date, ByVal Doba As Doba, ByVal Datum As Date, ByVal Sviatok As String, ByVal PrvyDenNocnej As Boolean, ByVal Prerusenie As Prerusenie) As Boolean

        Dim Int1Od As Date
        Dim Int1Do As Date
        Dim Int2Od As Date
        Dim Int2Do As Date

        If Prerusenie.PracDoba <> "2" Then Exit Function
        If Doba Is Nothing Then Exit Function

        If Doba.TypDoba = "P" Then
            Dim CasPrichSek As Integer
            Dim ZacIntSek As Integer
            Dim KonIntSek As Integer
            Dim PomNastKonSek As Integer

            ' The same seconds scale and night-shift adjustments as in
            ' VratIntNadcasuPoFondeSNoPripl.
            CasPrichSek = HMTime.TimeToSek(Doba.CasPritDo, False)
            If Doba.NocnaAN Then CasPrichSek = CasPrichSek + 86400
            KonIntSek = HMTime.TimeToSek(KonInt, False)

            If Doba.NocnaAN Then
                If Not PrvyDenNocnej Then
                    KonIntSek = KonIntSek + 86400
                Else
                    If KonIntSek = 0 Then KonIntSek = KonIntSek + 86400
                End If
            End If

            ZacIntSek = HMTime.TimeToSek(ZacInt, False)
            If Doba.NocnaAN And Not PrvyDenNocnej Then ZacIntSek = ZacIntSek + 86400
            Dim Per As New Prerusenie
            If Doba.PauzaPrerus <> "" Then
                VratPrerusenie(Doba.PauzaPrerus, Per)
            Else
                Per = Nothing
            End If
            PomNastKonSek = mCisDoba.VypocetPomZacNadcasSek(Doba, Per)
            If PomNastKonSek > 0 Then
                If PomNastKonSek < CasPrichSek Then
                    ' príchod prišiel pred kont. čas
                    CasPrichSek = PomNastKonSek
                End If
            End If

            Dim jeInt1 As Boolean
            Dim jeInt2 As Boolean

            ' Day-shift example with CasPritOd 07:00 (25200): 05:30–06:30 stays whole, while
            ' 05:30–08:00 is cut at 07:00. A day interval ending at midnight (0 seconds) is also
            ' cut at 07:00.
            If ZacIntSek < HMTime.TimeToSek(Doba.CasPritOd, False) Then
                If Not Doba.NocnaAN Then
                    Int1Od = ZacInt
                    Int1Do = If(KonIntSek > 0 AndAlso KonIntSek < HMTime.TimeToSek(Doba.CasPritOd, False), KonInt, Doba.CasPritOd)
                    jeInt1 = True
                Else
                    ' For night shifts only the first day is checked, because next-day starts
                    ' carry +86400.
                    If PrvyDenNocnej Then
                        Int1Od = ZacInt
                        Int1Do = If(KonIntSek < HMTime.TimeToSek(Doba.CasPritOd, False), KonInt, Doba.CasPritOd)
                        jeInt1 = True
                    End If
                End If
            End If

            ' Here the start is not clamped, so the ElseIf separates intervals starting at or
            ' before the presence end (cut to begin there) from those starting later (kept whole).
            If ZacIntSek <= CasPrichSek And KonIntSek > CasPrichSek Then
                Int2Od = HMTime.SekToDate(CasPrichSek)
                Int2Do = KonInt
                jeInt2 = True
            ElseIf ZacIntSek >= CasPrichSek And KonIntSek > CasPrichSek Then
                Int2Od = ZacInt
                Int2Do = KonInt
                jeInt2 = True
            End If

            If jeInt1 = False And jeInt2 = False Then
                Return Nothing
            End If

            ' An interval spanning the whole presence can record both parts.
            If jeInt1 = True Then ' zapísania do histórie
                SpracujIntervalNadcasuPreHistoriu(OsCislo, Datum, Sviatok, Int1Od, Int1Do, Doba, PrvyDenNocnej)
            End If

            If jeInt2 = True Then ' zapísania do histórie
                SpracujIntervalNadcasuPreHistoriu(OsCislo, Datum, Sviatok, Int2Od, Int2Do, Doba, PrvyDenNocnej)
            End If

        End If

    End Function


End Class
