' Fills in a mandatory break for one employee day, working on a daily-overview DataRow whose
' columns are keyed by interruption codes and hold time strings. X1SpracujDoplneniePrestavky first
' sums the worked time and decides the required break length from the working-time definition and
' the application settings. Then, for each break row in mTablePauzyDen, it takes the missing break
' time from other interruptions and from worked time at the workplace, in a fixed order of
' sources. Each step is reported through the OnPridajProtokol event, and the day row,
' sDoba.PauzaDlzka and the rows of mTableTrvaniePrerCezPauzu are changed in place. Premium
' reductions go through ZnizeniePpPriplatku and ZnizenieNoPriplatku, and the departure column
' named by mPrerOdchod.KodPrerus is lowered by whatever is taken from worked time.
Partial Public Class DochZam


    ''' <summary>
    ''' Does nothing when sDoba is Nothing. drDP1 is modified in place, and sKal is read only for
    ''' XPauzaOdprac. sDoba.PauzaDlzka may be doubled or replaced, and because sDoba is passed ByRef
    ''' that new length reaches the caller.
    ''' </summary>
    Private Sub X1SpracujDoplneniePrestavky(ByVal OsCislo As String, ByRef sDoba As Doba, ByVal drDP1 As DataRow, ByRef sKal As Kalendar)
        If Not sDoba Is Nothing Then

            ' Without a break interruption code in the working time there is no column to write
            ' the break into, so only a protocol line is produced.
            If sDoba.PauzaPrerus = "" Then
                RaiseEvent OnPridajProtokol(OsCislo, " Nevygenerovanie povinnej prestávky - pracovná doba nemá zadané parametre pre povinnú prestávku.")
            Else
                Dim xstrOdprAktualCasK As String = ""
                Dim i1 As Integer
                Dim xColName As String
                ' The worked-time total starts from the departure column value; an empty or DBNull
                ' cell becomes "" through the & "" concatenation.
                xstrOdprAktualCasK = drDP1(mPrerOdchod.KodPrerus) & ""
                ' Scans every interruption column of the daily overview from
                ' mIndexColPrerusDennyPrehlad onward and adds those that count as worked time to
                ' the total used by the break thresholds below.
                For i1 = mIndexColPrerusDennyPrehlad To mTabDennyPrehladColsCount - 1
                    xColName = TableDennyPrehlad.Columns(i1).ColumnName
                    If (drDP1(xColName) & "") <> "" Then
                        Dim ur1 As New Prerusenie
                        ' A column whose name VratPrerusenie does not resolve to an interruption
                        ' adds nothing.
                        If VratPrerusenie(xColName, ur1) Then
                            Select Case ur1.PracDoba
                                ' PracDoba "1" and "2" count as worked and are added, unless
                                ' memTPriplZam has a row with the same code (compared
                                ' case-insensitively), in which case the column is left out of the
                                ' total.
                                Case "1", "2"
                                    Dim xNormalize As Boolean = True
                                    If memTPriplZam IsNot Nothing Then
                                        If memTPriplZam.Rows.Count > 0 Then
                                            Dim i2 As Integer
                                            For i2 = 0 To (memTPriplZam.Rows.Count - 1)
                                                If UCase(memTPriplZam.Rows(i2)("KodPrerus") & "") = ur1.KodPrerus.ToUpper Then
                                                    xNormalize = False : Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' Example: a departure column of 05:30 plus a worked
                                    ' interruption column of 01:00 gives a total of 06:30.
                                    If xNormalize Then
                                        xstrOdprAktualCasK = HMTime.TimeAdd((drDP1(xColName) & ""), xstrOdprAktualCasK)
                                    Else
                                        ' Jumps past the other branches only to clear ur1, so this
                                        ' column adds nothing.
                                        GoTo Nasledujuca
                                    End If
                                ' PracDoba "3" is added only when the PauzaPoAjNahr setting is
                                ' "1"; any other PracDoba value never adds to the total.
                                Case "3"
                                    If Nastavenia.PauzaPoAjNahr = "1" Then
                                        xstrOdprAktualCasK = HMTime.TimeAdd((drDP1(xColName) & ""), xstrOdprAktualCasK)
                                    End If
                                Case Else

                            End Select
                        End If
' Reached both after normal processing and from the GoTo above.
Nasledujuca:            ur1 = Nothing
                    End If
                Next
                ' When the departure time is a correction the break is not generated at all, and
                ' the Else branch at the end exits the method.
                If Not HMTime.JeCasKorekcia(drDP1(mPrerOdchod.KodPrerus) & "") Then
                    ' A break column that already holds a correction is not recomputed, but the
                    ' long-break warning further down still runs.
                    If Not HMTime.JeCasKorekcia(drDP1(sDoba.PauzaPrerus) & "") Then
                        ' xPrestOdprac1 is passed to the premium reduction calls. It is true when
                        ' the break interruption itself counts as worked (PracDoba 1 or 2), or
                        ' otherwise when the calendar's XPauzaOdprac is "1".
                        Dim xPrestOdprac1 As Boolean = False
                        Dim mPrerusPrestavka As New Prerusenie
                        ' If the break code does not resolve to an interruption, xPrestOdprac1
                        ' stays False and the calendar flag is not consulted.
                        If VratPrerusenie(sDoba.PauzaPrerus, mPrerusPrestavka) Then
                            If mPrerusPrestavka.PracDoba = "1" Or mPrerusPrestavka.PracDoba = "2" Then xPrestOdprac1 = True
                            If Not xPrestOdprac1 Then
                                If sKal.XPauzaOdprac = "1" Then xPrestOdprac1 = True
                            End If
                        End If

                        Dim xstrAktualCasK2 As String = ""
                        Dim xstrDoplnitDPZInt As String = ""
                        Dim xstrTrvaniePauzaPrestavky As String = ""
                        Dim xstrCastDobaNetto As String = ""
                        Dim xstrCastDobaPP As String = ""
                        Dim xstrTrvaniePauzaPrerusenia As String = ""
                        Dim xOdpratTolerancia As String = ""
                        Dim xstrDoplnitDPZ As String

                        ' Set when any of the settings below has overridden the break length; it
                        ' makes every break row use sDoba.PauzaDlzka instead of its own length.
                        Dim xPauzaCtyriHodiny As Boolean = False
                        ' Each of the three overrides applies only when TablePauzyDobAll holds
                        ' exactly one break row for this working time and the worked total exceeds
                        ' the setting's threshold.
                        If HMTime.IsTimeValue(Nastavenia.Pauza2x) Then
                            If TablePauzyDobAll.Select("KodDoba='" & sDoba.KodDoba & "'").Length = 1 Then
                                If HMTime.TimeToSek(Nastavenia.Pauza2x) < HMTime.StringToSek(xstrOdprAktualCasK) Then
                                    ' Doubling example: with PauzaDlzka 00:30, Pauza2x 08:00 and
                                    ' 08:30 worked, the length becomes 01:00.
                                    sDoba.PauzaDlzka = HMTime.SekToDate(CInt(HMTime.TimeToSek(sDoba.PauzaDlzka) * 2))
                                    RaiseEvent OnPridajProtokol(OsCislo, " Povinná prestávka v dvojnásobnom trvaní: " & HMTime.FormatHHMM(sDoba.PauzaDlzka) & ".")
                                    xPauzaCtyriHodiny = True
                                End If
                            End If
                        End If
                        ' The individual overrides run after the doubling and replace the length
                        ' outright, so when several conditions hold the last one met wins:
                        ' PauzaInd2 over PauzaInd1 over the doubling.
                        If Nastavenia.PauzaInd1 = "1" Then
                            If TablePauzyDobAll.Select("KodDoba='" & sDoba.KodDoba & "'").Length = 1 Then
                                If HMTime.TimeToSek(Nastavenia.PauzaInd1O) < HMTime.StringToSek(xstrOdprAktualCasK) Then

                                    sDoba.PauzaDlzka = Nastavenia.PauzaInd1T
                                    xPauzaCtyriHodiny = True
                                    RaiseEvent OnPridajProtokol(OsCislo, " Splnená 1. podmienka pre vygenerovanie povinnej prestávky v trvaní " & HMTime.FormatHHMM(Nastavenia.PauzaInd1T) & ".")
                                End If
                            End If
                        End If
                        If Nastavenia.PauzaInd2 = "1" Then
                            If TablePauzyDobAll.Select("KodDoba='" & sDoba.KodDoba & "'").Length = 1 Then
                                If HMTime.TimeToSek(Nastavenia.PauzaInd2O) < HMTime.StringToSek(xstrOdprAktualCasK) Then

                                    sDoba.PauzaDlzka = Nastavenia.PauzaInd2T
                                    xPauzaCtyriHodiny = True
                                    RaiseEvent OnPridajProtokol(OsCislo, " Splnená 2. podmienka pre vygenerovanie povinnej prestávky v trvaní " & HMTime.FormatHHMM(Nastavenia.PauzaInd2T) & ".")
                                End If
                            End If
                        End If
                        Dim rPauza As DataRow
                        Dim xPauzaIndex As Integer
                        ' One pass per break row of the day. Each break is filled independently,
                        ' but rows of mTableTrvaniePrerCezPauzu used up by an earlier break stay
                        ' cleared for later ones.
                        For xPauzaIndex = 0 To mTablePauzyDen.Rows.Count - 1
                            rPauza = mTablePauzyDen.Rows(xPauzaIndex)
                            Dim xPauzaPrer As DobaPauza = New DobaPauza
                            ' Looks up the break definition by working time and break number PC;
                            ' the first match fills xPauzaPrer, which supplies the break length
                            ' and the break column xPauzaPrerus.
                            Dim xPrerCis() As DataRow = TablePauzyDobAll.Select("KodDoba = '" & rPauza("KodDoba") & "' AND " & _
                                            "PC='" & rPauza("PC") & "'")
                            ' A break row whose definition FrmCreateCisObj cannot build is skipped
                            ' entirely.
                            If FrmCreateCisObj(xPrerCis(0), xPauzaPrer, mCisDobaPauzy) Then

                                ' Worked time overlapping this break is read as a netto total,
                                ' then its afternoon-premium (PP) and night-premium (NO) parts,
                                ' then the break already taken inside the interval.
                                xstrCastDobaNetto = rPauza("OdpracovaneCezPauzu") & ""


                                xstrCastDobaPP = rPauza("OdpracovanePripPPCezPauzu") & ""
                                xstrTrvaniePauzaPrerusenia = rPauza("OdpracovanePripNOCezPauzu") & ""

                                xstrTrvaniePauzaPrestavky = rPauza("TrvaniePauzaCezInterval") & ""

                                ' The required length for this break row comes from the overridden
                                ' sDoba length or from the row's own definition.
                                If xPauzaCtyriHodiny Then
                                    xstrDoplnitDPZ = HMTime.SekToString(HMTime.TimeToSek(sDoba.PauzaDlzka))
                                Else
                                    xstrDoplnitDPZ = HMTime.SekToString(HMTime.TimeToSek(xPauzaPrer.PauzaDlzka))
                                End If

                                ' When a minimum worked time is configured, the break is cut to
                                ' how far worked time plus break already taken exceeds that
                                ' minimum, or dropped altogether.
                                If HMTime.IsTimeValue(Nastavenia.PauzaPoOdpracovani) Then
                                    '' Redukcia podla potreby
                                    xOdpratTolerancia = HMTime.SekToString(HMTime.StringToSek(xstrOdprAktualCasK & "") + _
                                             HMTime.StringToSek(xstrTrvaniePauzaPrestavky))
                                    ' Example: 06:10 worked plus 00:00 taken against a
                                    ' PauzaPoOdpracovani of 06:00 exceeds the minimum by 00:10, so
                                    ' a required 00:30 is cut to 00:10. At a total of 05:50
                                    ' nothing is filled.
                                    If HMTime.TimeToSek(Nastavenia.PauzaPoOdpracovani) >= HMTime.StringToSek(xOdpratTolerancia) Then
                                        xstrDoplnitDPZ = ""
                                        RaiseEvent OnPridajProtokol(OsCislo, " Nevygenerovanie povinnej prestávky - odpracovaná doba (" & _
                                                                  HMTime.FormatHHMM(drDP1(mPrerOdchod.KodPrerus) & "") & _
                                                                  ") je kratšia ako minimálna odpr. doba pre dopĺňanie povinnej prestávky z nastavení aplikácie (" & _
                                                                  HMTime.FormatHHMM(Nastavenia.PauzaPoOdpracovani) & ").")
                                    Else
                                        ' The excess is the worked-plus-taken total minus the
                                        ' minimum worked time.
                                        xstrDoplnitDPZInt = HMTime.TimeDiff(xOdpratTolerancia & "", Nastavenia.PauzaPoOdpracovani.ToShortTimeString)
                                        ' With PrestVzdyCela set to "1", any positive excess keeps
                                        ' the full break length, so the cut below cannot happen.
                                        If GlobalLibX.Nastavenia.PrestVzdyCela = "1" AndAlso _
                                                HMTime.StringToSek(xstrDoplnitDPZInt) < HMTime.StringToSek(xstrDoplnitDPZ) Then
                                            xstrDoplnitDPZInt = xstrDoplnitDPZ
                                        End If
                                        ' Only a positive excess that is smaller than the required
                                        ' length shortens it; a larger excess leaves the full
                                        ' length.
                                        If HMTime.StringToSek(xstrDoplnitDPZInt) > 0 Then
                                            If HMTime.StringToSek(xstrDoplnitDPZInt) < HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                xstrDoplnitDPZ = xstrDoplnitDPZInt
                                                RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie povinnej prestávky v trvaní max. " & xstrDoplnitDPZ & _
                                                      " (rozdiel medzi odpr. dobou a minimálnou odpr. dobou pre dopĺňanie povinnej prestávky z nastavení aplikácie).")
                                            End If
                                        Else
                                            ' A zero or negative excess replaces the required
                                            ' length, so the fill step below, which needs a
                                            ' positive value, does nothing for this row.
                                            xstrDoplnitDPZ = xstrDoplnitDPZInt
                                        End If
                                    End If
                                End If
                                ' The break already taken in the interval is the starting point;
                                ' each source below adds to xstrAktualCasK2 until it reaches
                                ' xstrDoplnitDPZ.
                                xstrAktualCasK2 = xstrTrvaniePauzaPrestavky
                                If xstrAktualCasK2 = "" Then xstrAktualCasK2 = "00:00"
                                xstrDoplnitDPZInt = ""

                                ' Sources are tried in this order: non-worked interruptions,
                                ' compensation interruptions, worked time without premium, worked
                                ' time with afternoon premium, worked time with night premium,
                                ' then worked interruptions. Each source gives the smaller of what
                                ' is still missing and what it has available.
                                If HMTime.StringToSek(xstrDoplnitDPZ) > 0 Then
                                    If HMTime.StringToSek(xstrAktualCasK2) < HMTime.StringToSek(xstrDoplnitDPZ) Then
                                        ' Local copy of the departure time; each deduction from
                                        ' workplace time lowers it and writes it back, so the
                                        ' deductions accumulate.
                                        Dim xPrerK As String = drDP1(mPrerOdchod.KodPrerus) & ""
                                        xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                        ' Takes missing break time from non-worked interruptions
                                        ' (PracDoba "0") that overlap the break, when
                                        ' PauzaAjIneNeodprPr is "1".
                                        If Nastavenia.PauzaAjIneNeodprPr = "1" Then
                                            Dim rTrvanie As DataRow
                                            Dim xPrerKS As String = ""
                                            Dim xPrerTyp As String = ""
                                            Dim xOdcitList As String = ""
                                            For Each rTrvanie In mTableTrvaniePrerCezPauzu.Rows
                                                ' Rows with zero or cleared duration are skipped,
                                                ' and cells in the day row that hold a correction
                                                ' are left untouched.
                                                If HMTime.StringToSek(rTrvanie("Trvanie") & "") > 0 Then

                                                    If rTrvanie("PracDoba") = "0" Then
                                                        If Not HMTime.JeCasKorekcia(drDP1(rTrvanie("KodPrerus")) & "") Then
                                                            xPrerTyp = "" : xOdcitList = ""
                                                            ' Recomputes what is still missing and caps it at
                                                            ' this interruption's overlap; for example, 00:20
                                                            ' missing with a 00:15 overlap takes 00:15.
                                                            xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) > HMTime.StringToSek(rTrvanie("Trvanie") & "") Then
                                                                xstrDoplnitDPZInt = rTrvanie("Trvanie") & ""
                                                            End If
                                                            ' A zero amount leaves the whole loop, not just this
                                                            ' row.
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) = 0 Then GoTo DalsiaKodPrerus1
                                                            ' The amount taken counts toward the break before
                                                            ' the source columns are reduced.
                                                            xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)

                                                            xPrerKS = VratSkratkuPrerusenia(rTrvanie("KodPrerus"), False)
                                                            ' With SkutPauza set to "0", the amount taken is
                                                            ' also added to the break column; otherwise only the
                                                            ' source is reduced.
                                                            If Nastavenia.SkutPauza = "0" Then
                                                                drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                            End If

                                                            xOdcitList = " v tabuľke sumarizácií prerušení"
                                                            ' Reduces the interruption's column in the day row;
                                                            ' a result of zero is stored as "" so the cell reads
                                                            ' as empty.
                                                            drDP1(rTrvanie("KodPrerus")) = HMTime.TimeDiff((drDP1(rTrvanie("KodPrerus")) & ""), xstrDoplnitDPZInt)
                                                            If HMTime.StringToSek(CStr(drDP1(rTrvanie("KodPrerus")) & "")) = 0 Then drDP1(rTrvanie("KodPrerus")) = ""
                                                            xOdcitList &= " a v dennom prehľade"
                                                            xPrerTyp = " ('Neodpracované') "

                                                            RaiseEvent OnPridajProtokol(OsCislo, " Zníženie trvania prerušenia '" & xPrerKS & "'" &
                                                                                    xPrerTyp & xOdcitList & " o " & xstrDoplnitDPZInt & " (" & CStr(xPauzaIndex + 1) & ". povinná prestávka).")
                                                            ' Cleared so that the same overlap is not taken
                                                            ' again for a later break row.
                                                            rTrvanie("Trvanie") = ""
                                                        End If
                                                    End If

                                                    ' Leaves the loop once the break is complete. The
                                                    ' check runs for every row with a duration, whatever
                                                    ' its PracDoba.
                                                    If HMTime.StringToSek(xstrAktualCasK2) >= HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                        GoTo DalsiaKodPrerus1
                                                    End If
                                                End If
                                            Next
DalsiaKodPrerus1:
                                        End If

                                        ' Same procedure for compensation interruptions (PracDoba
                                        ' "3"), enabled by PauzaAjIneNahrPr.
                                        If Nastavenia.PauzaAjIneNahrPr = "1" Then
                                            Dim rTrvanie As DataRow
                                            Dim xPrerKS As String = ""
                                            Dim xPrerTyp As String = ""
                                            Dim xOdcitList As String = ""
                                            For Each rTrvanie In mTableTrvaniePrerCezPauzu.Rows
                                                If HMTime.StringToSek(rTrvanie("Trvanie") & "") > 0 Then

                                                    If rTrvanie("PracDoba") = "3" Then
                                                        If Not HMTime.JeCasKorekcia(drDP1(rTrvanie("KodPrerus")) & "") Then
                                                            xPrerTyp = ""
                                                            xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) > HMTime.StringToSek(rTrvanie("Trvanie") & "") Then
                                                                xstrDoplnitDPZInt = rTrvanie("Trvanie") & ""
                                                            End If
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) = 0 Then GoTo DalsiaKodPrerus2
                                                            xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)

                                                            xPrerKS = VratSkratkuPrerusenia(rTrvanie("KodPrerus"), False)
                                                            If Nastavenia.SkutPauza = "0" Then
                                                                drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                            End If

                                                            xOdcitList = " v tabuľke sumarizácií prerušení"
                                                            drDP1(rTrvanie("KodPrerus")) = HMTime.TimeDiff((drDP1(rTrvanie("KodPrerus")) & ""), xstrDoplnitDPZInt)
                                                            If HMTime.StringToSek(CStr(drDP1(rTrvanie("KodPrerus")) & "")) = 0 Then drDP1(rTrvanie("KodPrerus")) = ""
                                                            xOdcitList &= " a v dennom prehľade"
                                                            xPrerTyp = " ('Náhrada') "

                                                            RaiseEvent OnPridajProtokol(OsCislo, " Zníženie trvania prerušenia '" & xPrerKS & "'" &
                                                                                    xPrerTyp & xOdcitList & " o " & xstrDoplnitDPZInt & " (" & CStr(xPauzaIndex + 1) & ". povinná prestávka).")
                                                            rTrvanie("Trvanie") = ""
                                                        End If
                                                    End If

                                                    If HMTime.StringToSek(xstrAktualCasK2) >= HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                        GoTo DalsiaKodPrerus2
                                                    End If
                                                End If
                                            Next
DalsiaKodPrerus2:
                                        End If

                                        ' Worked time at the workplace is used only if the break
                                        ' is still short and the netto overlap is positive.
                                        If HMTime.StringToSek(xstrAktualCasK2) < HMTime.StringToSek(xstrDoplnitDPZ) AndAlso xstrCastDobaNetto <> "" AndAlso
                                        HMTime.StringToSek(xstrCastDobaNetto) > 0 Then
                                            Dim xstrPPSpolNeto As String = HMTime.TimeAdd(xstrCastDobaPP, xstrTrvaniePauzaPrerusenia)
                                            ' Time without premium is netto minus the PP and NO
                                            ' parts. Example: netto 02:00, PP 00:30 and NO 00:00
                                            ' leave 01:30; with 00:20 still missing, the full
                                            ' 00:20 is taken and the departure column drops by
                                            ' 00:20.
                                            Dim xstrCastDobaBezPrip As String = HMTime.TimeDiff(xstrCastDobaNetto, xstrPPSpolNeto)
                                            xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                            If HMTime.StringToSek(xstrCastDobaBezPrip) > 0 Then
                                                If HMTime.StringToSek(xstrCastDobaBezPrip) < HMTime.StringToSek(xstrDoplnitDPZInt) Then xstrDoplnitDPZInt = xstrCastDobaBezPrip
                                                xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)
                                                xPrerK = HMTime.TimeDiff(xPrerK, xstrDoplnitDPZInt)
                                                RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie " & CStr(xPauzaIndex + 1) & ". povinnej prestávky v trvaní: " & _
                                                                          xstrDoplnitDPZInt & " - odpočítanie z odpracovanej doby na pracovisku bez príplatku.")

                                                If Nastavenia.SkutPauza = "0" Then
                                                    drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                End If

                                                ' Written back after each workplace step, so the
                                                ' departure column reflects every deduction made so
                                                ' far for this break row.
                                                drDP1(mPrerOdchod.KodPrerus) = xPrerK
                                            End If
                                            ' Next comes time with the afternoon premium;
                                            ' ZnizeniePpPriplatku lowers that premium by the same
                                            ' amount.
                                            If HMTime.StringToSek(xstrAktualCasK2) < HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                                If HMTime.StringToSek(xstrCastDobaPP) > 0 Then
                                                    If HMTime.StringToSek(xstrCastDobaPP) < HMTime.StringToSek(xstrDoplnitDPZInt) Then xstrDoplnitDPZInt = xstrCastDobaPP
                                                    xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)

                                                    xPrerK = HMTime.TimeDiff(xPrerK, xstrDoplnitDPZInt)
                                                    RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie " & CStr(xPauzaIndex + 1) & ". povinnej prestávky v trvaní: " & _
                                                                              xstrDoplnitDPZInt & " - odpočítanie z odpracovanej doby na pracovisku s popoludňajším príplatkom.")

                                                    If Nastavenia.SkutPauza = "0" Then
                                                        drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                    End If

                                                    ZnizeniePpPriplatku(OsCislo, drDP1, xstrDoplnitDPZInt, xPrestOdprac1, xPauzaIndex)
                                                    drDP1(mPrerOdchod.KodPrerus) = xPrerK
                                                End If
                                            End If
                                            ' Last of the workplace sources is time with the night
                                            ' premium, which lowers the night premium through
                                            ' ZnizenieNoPriplatku.
                                            If HMTime.StringToSek(xstrAktualCasK2) < HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                                If HMTime.StringToSek(xstrTrvaniePauzaPrerusenia) > 0 Then
                                                    If HMTime.StringToSek(xstrTrvaniePauzaPrerusenia) < HMTime.StringToSek(xstrDoplnitDPZInt) Then xstrDoplnitDPZInt = xstrTrvaniePauzaPrerusenia
                                                    xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)

                                                    xPrerK = HMTime.TimeDiff(xPrerK, xstrDoplnitDPZInt)
                                                    RaiseEvent OnPridajProtokol(OsCislo, " Doplnenie " & CStr(xPauzaIndex + 1) & ". povinnej prestávky v trvaní: " & _
                                                                              xstrDoplnitDPZInt & " - odpočítanie z odpracovanej doby na pracovisku s nočným príplatkom.")

                                                    If Nastavenia.SkutPauza = "0" Then
                                                        drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                    End If

                                                    ZnizenieNoPriplatku(OsCislo, drDP1, xstrDoplnitDPZInt, xPrestOdprac1, xPauzaIndex)
                                                    drDP1(mPrerOdchod.KodPrerus) = xPrerK
                                                End If
                                            End If
                                        End If

                                        ' Finally, worked interruptions (PracDoba "1" or "2")
                                        ' overlapping the break are used, when PauzaAjIneOdprPr is
                                        ' "1".
                                        If Nastavenia.PauzaAjIneOdprPr = "1" Then
                                            Dim rTrvanie As DataRow
                                            Dim xZnizenie As String
                                            Dim xPrerKS As String = ""
                                            Dim xPrerTyp As String = ""
                                            Dim xOdcitList As String = ""
                                            For Each rTrvanie In mTableTrvaniePrerCezPauzu.Rows
                                                xZnizenie = ""
                                                If HMTime.StringToSek(rTrvanie("Trvanie") & "") > 0 Then

                                                    ' Unlike the workplace steps, these reductions do
                                                    ' not touch the departure column; only the
                                                    ' interruption's own column is lowered.
                                                    If rTrvanie("PracDoba") = "1" Or rTrvanie("PracDoba") = "2" Then

                                                        If Not HMTime.JeCasKorekcia(drDP1(rTrvanie("KodPrerus")) & "") Then
                                                            xPrerTyp = ""
                                                            xstrDoplnitDPZInt = HMTime.TimeDiff(xstrDoplnitDPZ, xstrAktualCasK2)
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) > HMTime.StringToSek(rTrvanie("Trvanie") & "") Then
                                                                xstrDoplnitDPZInt = rTrvanie("Trvanie") & ""
                                                            End If
                                                            If HMTime.StringToSek(xstrDoplnitDPZInt) = 0 Then GoTo DalsiaKodPrerus
                                                            xstrAktualCasK2 = HMTime.TimeAdd(xstrAktualCasK2, xstrDoplnitDPZInt)

                                                            xPrerKS = VratSkratkuPrerusenia(rTrvanie("KodPrerus") & "", False)
                                                            If Nastavenia.SkutPauza = "0" Then
                                                                drDP1(xPauzaPrer.xPauzaPrerus) = HMTime.TimeAdd((drDP1(xPauzaPrer.xPauzaPrerus) & ""), xstrDoplnitDPZInt)
                                                            End If

                                                            xOdcitList = " v tabuľke sumarizácií prerušení"
                                                            drDP1(rTrvanie("KodPrerus")) = HMTime.TimeDiff((drDP1(rTrvanie("KodPrerus")) & ""), xstrDoplnitDPZInt)
                                                            If HMTime.StringToSek(CStr(drDP1(rTrvanie("KodPrerus")) & "")) = 0 Then drDP1(rTrvanie("KodPrerus")) = ""
                                                            xOdcitList &= " a v dennom prehľade"
                                                            If rTrvanie("PracDoba") = "1" Then
                                                                xPrerTyp = " ('Odpracované') "
                                                            ElseIf rTrvanie("PracDoba") = "2" Then
                                                                xPrerTyp = " ('Odpracované s príplatkom') "
                                                            End If
                                                            RaiseEvent OnPridajProtokol(OsCislo, " Zníženie trvania prerušenia '" & xPrerKS & "'" & xPrerTyp & xOdcitList & " o " & xstrDoplnitDPZInt & " (" & CStr(xPauzaIndex + 1) & ". povinná prestávka).")
                                                            rTrvanie("Trvanie") = ""

                                                            ' For "2" rows, the premiums recorded on the row are
                                                            ' reduced as well, each by no more than the amount
                                                            ' taken from this interruption.
                                                            If rTrvanie("PracDoba") = "2" Then
                                                                If rTrvanie("PpPrip") & "" <> "" Then
                                                                    xZnizenie = rTrvanie("PpPrip") & ""
                                                                    ' Example: PpPrip 00:40 with 00:15 taken reduces the
                                                                    ' afternoon premium by 00:15.
                                                                    If HMTime.StringToSek(xZnizenie) > HMTime.StringToSek(xstrDoplnitDPZInt) Then xZnizenie = xstrDoplnitDPZInt
                                                                    ZnizeniePpPriplatku(OsCislo, drDP1, xZnizenie, xPrestOdprac1, xPauzaIndex)

                                                                End If
                                                                If rTrvanie("NoPrip") & "" <> "" Then
                                                                    xZnizenie = rTrvanie("NoPrip") & ""
                                                                    If HMTime.StringToSek(xZnizenie) > HMTime.StringToSek(xstrDoplnitDPZInt) Then xZnizenie = xstrDoplnitDPZInt
                                                                    ZnizenieNoPriplatku(OsCislo, drDP1, xZnizenie, xPrestOdprac1, xPauzaIndex)
                                                                End If
                                                            End If

                                                        End If

                                                    End If

                                                    ' Leaves the loop as soon as the break is complete.
                                                    If HMTime.StringToSek(xstrAktualCasK2) >= HMTime.StringToSek(xstrDoplnitDPZ) Then
                                                        GoTo DalsiaKodPrerus
                                                    End If
                                                End If
                                            Next
DalsiaKodPrerus:
                                        End If

                                    End If
                                End If
                                xPauzaPrer = Nothing
                            End If
                        Next

                        ' Tolerance for a longer break: when the break column holds more than the
                        ' required length, up to PrestTolInt seconds of the excess move from the
                        ' break back to the departure column. xstrDoplnitDPZ here is the value
                        ' left by the last break row.
                        If GlobalLibX.Nastavenia.PrestTolPar = "1" Then
                            If HMTime.StringToSek(xstrDoplnitDPZ) < HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") AndAlso
                            HMTime.StringToSek(xstrDoplnitDPZ) < HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") Then
                                '' Zniženie povinnej prestávky a zvýšenie odpracovanej doby
                                Dim xTolAppr As Integer = HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") - HMTime.StringToSek(xstrDoplnitDPZ)
                                Dim xTolAppr1 As Integer
                                ' Example: a break column of 00:40 against a required 00:30 is a
                                ' 600 s excess; with PrestTolInt at 300, the break becomes 00:35
                                ' and worked time grows by 00:05.
                                If xTolAppr > GlobalLibX.Nastavenia.PrestTolInt Then
                                    xTolAppr1 = GlobalLibX.Nastavenia.PrestTolInt
                                Else
                                    xTolAppr1 = xTolAppr
                                End If
                                ' The seconds removed from the break are added to the departure
                                ' column just below, so the total time of the day is unchanged.
                                drDP1(sDoba.PauzaPrerus) = HMTime.SekToString(HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") - xTolAppr1)

                                RaiseEvent OnPridajProtokol(OsCislo, " Zníženie trvania povinnej prestávky o " & _
                                          HMTime.SekToString(xTolAppr1) & " a navýšenie odpracovanej doby (tolerancia dlhšej povinnej prestávky)")
                                drDP1(mPrerOdchod.KodPrerus) = HMTime.TimeAdd((drDP1(mPrerOdchod.KodPrerus) & ""), HMTime.SekToString(xTolAppr1))

                            End If
                        End If
                    End If

                    ' Flags the row with DlhaPrestavka "1" when the break column exceeds
                    ' sDoba.PauzaDlzka, which may have been doubled or replaced above. This runs
                    ' whether or not the break itself was recomputed.
                    If Nastavenia.PauzaPrekrocUpoz = "1" Then
                        If Not HMTime.JeCasKorekcia(drDP1(sDoba.PauzaPrerus) & "") Then
                            If HMTime.TimeToSek(sDoba.PauzaDlzka) < HMTime.StringToSek(drDP1(sDoba.PauzaPrerus) & "") Then
                                drDP1("DlhaPrestavka") = "1"
                            End If
                        End If
                    End If
                Else
                    ' With a correction in the departure column, only a protocol line is written
                    ' and the row is left untouched.
                    RaiseEvent OnPridajProtokol(OsCislo, " Nevygenerovanie povinnej prestávky - odpracovaná doba je daná korekciou.")
                    Exit Sub
                End If
            End If
        End If

    End Sub

End Class
