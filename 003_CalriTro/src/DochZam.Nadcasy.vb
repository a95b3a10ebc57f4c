' Accumulates overtime into running totals and splits it into typed intervals. It also trims
' afternoon and night supplements for mandatory breaks, and looks up interruption, shift and
' calendar records in the in-memory tables memTPrerusenie, memTDoba and memTVstupZam.
' SpracujSumarNadcas adds one duration into several totals of the last TableSumarDoch row, while
' SpracujIntervalNadcasuPreHistoriu appends rows to TableIntervalNadcas. The lookups share one
' pattern: build a filter string, Select, accept only a single match and turn it into an object
' with FrmCreateCisObj. Cuts and special handling are reported through the OnPridajProtokol event.
Imports System.Data.SqlClient


Partial Public Class DochZam

    ''' <summary>
    ''' Adds the duration trvanie to the overtime totals of the last row in TableSumarDoch, so that
    ''' row must exist before the call; with an empty table the index becomes -1 and the access
    ''' throws. One call can touch up to four columns: a Sunday entry with Sv "2" and a positive
    ''' duration d adds d to NadcasNedelaSum, NadcasSv, NadcasSvPp2 and NadcasObdKladny. dr is only
    ''' read.
    ''' </summary>
    Private Sub SpracujSumarNadcas(ByVal OsCislo As String, ByRef dr As DataRow, ByVal trvanie As String, Optional ByVal PridatLog As Boolean = True)
        Dim Hod As String
        Dim Sv As String = dr("Sviatok")
        Dim Dat As Date = dr("Datum")
        ' When the setting is "1", a Saturday is treated as an ordinary day: Sv becomes "0", which
        ' skips the Saturday total below and routes the time to NadcasPracDni.
        If Nastavenia.NadcasSoAkoPracDen = "1" AndAlso Dat.DayOfWeek = DayOfWeek.Saturday Then
            Sv = "0"
            If PridatLog Then RaiseEvent OnPridajProtokol(OsCislo, " Spracovanie nadčasu v sobotu ako v pracovný deň")
        End If
        ' Sunday is summed whatever Sv holds.
        If Dat.DayOfWeek = DayOfWeek.Sunday Then
            ' Appending "" turns a DBNull cell into a string before HMTime.TimeAdd; the same idiom
            ' is used for every total here.
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasNedelaSum") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasNedelaSum") = HMTime.TimeAdd(Hod, trvanie)
        ElseIf Dat.DayOfWeek = DayOfWeek.Saturday And Sv <> "0" Then
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSobotaSum") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSobotaSum") = HMTime.TimeAdd(Hod, trvanie)
        End If

        ' Sv chooses one category column; any value other than "1", "2" or "3" counts as a working
        ' day.
        If Sv = "1" Then
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasPp") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasPp") = HMTime.TimeAdd(Hod, trvanie)
        ElseIf Sv = "2" Then
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSv") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSv") = HMTime.TimeAdd(Hod, trvanie)
        ElseIf Sv = "3" Then
            ' Code "3" goes to NadcasSv when VyhSvPokAkoSv is "1", otherwise to NadcasSvPp.
            If Nastavenia.VyhSvPokAkoSv = "1" Then
                Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSv") & ""
                TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSv") = HMTime.TimeAdd(Hod, trvanie)
            Else
                Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSvPp") & ""
                TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSvPp") = HMTime.TimeAdd(Hod, trvanie)
            End If
        Else
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasPracDni") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasPracDni") = HMTime.TimeAdd(Hod, trvanie)
        End If
        ' NadcasSvPp2 collects codes "1", "2" and "3" together, in addition to their own columns.
        If Sv = "2" Or Sv = "3" Or Sv = "1" Then
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSvPp2") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasSvPp2") = HMTime.TimeAdd(Hod, trvanie)
        End If
        ' The sign picks the period total; a zero duration lands in NadcasObdZaporny together with
        ' negative ones.
        If HMTime.StringToSek(trvanie) > 0 Then
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasObdKladny") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasObdKladny") = HMTime.TimeAdd(Hod, trvanie)
        Else
            Hod = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasObdZaporny") & ""
            TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasObdZaporny") = HMTime.TimeAdd(Hod, trvanie)
        End If
    End Sub

    ''' <summary>
    ''' Splits the overtime span ZacNadcas–KonNadcas into consecutive pieces and appends one
    ''' TableIntervalNadcas row per piece: "PP" where it overlaps the afternoon window of Doba, "NO"
    ''' for night-window overlaps, and "-" (or "NE" on a tracked Sunday) for the gaps between them.
    ''' Times are handled as seconds from midnight.
    ''' </summary>
    Private Function SpracujIntervalNadcasuPreHistoriu(ByVal OsCislo As String, ByVal Datum As Date, ByVal Sviatok As String, ByVal ZacNadcas As Date, ByVal KonNadcas As Date, ByVal Doba As Doba, ByVal PrvyDenNocnej As Boolean) As Boolean
        Dim TrNoc As String
        Dim RowIntervalNadcas As DataRow
        Dim PoslIntervalNoc As Boolean = True
        Dim PoslIntervalPujde As Boolean = True
        Dim NadcasNe As Boolean
        ' A tracked Sunday (Sviatok not "3") marks gap rows "NE". Unless SledNadNeNoAkoNo is "1",
        ' both windows are skipped, so the whole span becomes a single "NE" row.
        If Nastavenia.SledNadcasNedela = "1" AndAlso Datum.DayOfWeek = DayOfWeek.Sunday And Sviatok <> "3" Then
            NadcasNe = True
            If Nastavenia.SledNadNeNoAkoNo = "1" Then
                PoslIntervalNoc = True
            Else
                PoslIntervalNoc = False
                PoslIntervalPujde = False
            End If
        End If
        Dim OdPp As Date
        Dim DoPp As Date
        Dim OdPpNocp As Date
        Dim DoPpNocp As Date
        Dim OdNo As Date
        Dim DoNo As Date
        Dim OdNocp As Date
        Dim DoNocp As Date
        Dim PrienikP As Integer
        Dim PP As Boolean
        ' PrienikP and PrienikN stay 0 when a window is skipped or has no valid start, so no
        ' overlap is split out for it.
        If PoslIntervalPujde AndAlso HMTime.IsTimeValue(Doba.PripPpOd) Then
            PrienikP = HMTime.VratPrienikCasov(ZacNadcas, KonNadcas, Doba.PripPpOd, Doba.PripPpDo, OdPp, DoPp, OdPpNocp, DoPpNocp)
        End If
        Dim PrienikN As Integer
        Dim NocP As Boolean
        Dim NocNocp As Boolean
        If PoslIntervalNoc AndAlso HMTime.IsTimeValue(Doba.PripNoOd) Then
            PrienikN = HMTime.VratPrienikCasov(ZacNadcas, KonNadcas, Doba.PripNoOd, Doba.PripNoDo, OdNo, DoNo, OdNocp, DoNocp)
        End If

        ' Only result 1 is used for the afternoon window, with OdPp–DoPp as the overlap.
        If PrienikP = 1 Then
            PP = True
        End If

        If PrienikN = 1 Then 'Po ->Poobede skontroluj ci nema sledovat aj nadcas v noci
            NocP = True
            ' For the night window, result 1 uses OdNo–DoNo, 2 uses OdNocp–DoNocp and 3 uses both;
            ' each flag stays set until its row is written.
            NocNocp = False
        ElseIf PrienikN = 2 Then
            NocP = False
            NocNocp = True
        ElseIf PrienikN = 3 Then
            NocP = True
            NocNocp = True
        End If

        Dim ASek As Integer = HMTime.TimeToSek(ZacNadcas, False)
        Dim KSekPrv As Integer = HMTime.TimeToSek(KonNadcas, False)
        Dim KSek As Integer
        ' On the first day of a night shift an end at midnight reads as 0 seconds; treating it as
        ' 86400 keeps the span running to the end of the day so the loop condition still holds.
        ' The same correction follows every advance of ASek.
        If Doba.NocnaAN And PrvyDenNocnej And KSekPrv = 0 Then
            KSekPrv = 86400
        End If

        ' Each pass starts with KSek at the span end and lowers it to the start of any pending
        ' overlap lying strictly ahead of ASek, so a gap row stops where the next overlap begins.
        ' When ASek equals an overlap start, that overlap is written instead and Continue Do jumps
        ' to the Loop While test. Example: span 16:00–23:00 with afternoon overlap 18:00–22:00 and
        ' night overlap 22:00–23:00 gives rows 16:00–18:00 "-", 18:00–22:00 "PP", 22:00–23:00
        ' "NO", after which ASek equals the end and the loop stops.
        Do 'priebezne sekvencne spracovanie podla prienikov

            KSek = KSekPrv
            If PP Then
                Dim KSekLoc As Integer = HMTime.TimeToSek(OdPp, False)
                If KSek > KSekLoc And KSekLoc > ASek Then
                    KSek = KSekLoc
                End If

                If ASek = KSekLoc Then
                    TrNoc = HMTime.VypocetIntervaluCezPolnoc(OdPp, DoPp, "")
                    RowIntervalNadcas = TableIntervalNadcas.NewRow
                    RowIntervalNadcas("OsCislo") = OsCislo
                    RowIntervalNadcas("NadOd") = OdPp
                    RowIntervalNadcas("NadDo") = DoPp
                    RowIntervalNadcas("Datum") = Datum
                    RowIntervalNadcas("Sviatok") = Sviatok
                    RowIntervalNadcas("TrvanieNadcas") = TrNoc
                    ' All three duration columns start with the same value.
                    RowIntervalNadcas("TrvanieNadcasUprDen") = TrNoc
                    RowIntervalNadcas("TrvanieNadcasUpr") = TrNoc
                    RowIntervalNadcas("TypNadcas") = "PP"
                    TableIntervalNadcas.Rows.Add(RowIntervalNadcas)

                    ASek = HMTime.TimeToSek(DoPp, False)
                    If Doba.NocnaAN And PrvyDenNocnej And ASek = 0 Then
                        ASek = 86400
                    End If
                    ' Clearing the flag makes sure each overlap is written only once.
                    PP = False
                    Continue Do
                End If
            End If

            If PrienikN > 0 Then
                If NocP Then
                    Dim KSekLoc As Integer = HMTime.TimeToSek(OdNo, False)
                    If KSek > KSekLoc And KSekLoc > ASek Then
                        KSek = KSekLoc
                    End If

                    If ASek = KSekLoc Then
                        TrNoc = HMTime.VypocetIntervaluCezPolnoc(OdNo, DoNo, "")
                        RowIntervalNadcas = TableIntervalNadcas.NewRow
                        RowIntervalNadcas("OsCislo") = OsCislo
                        RowIntervalNadcas("Datum") = Datum
                        RowIntervalNadcas("Sviatok") = Sviatok
                        RowIntervalNadcas("NadOd") = OdNo
                        RowIntervalNadcas("NadDo") = DoNo
                        RowIntervalNadcas("TrvanieNadcas") = TrNoc
                        RowIntervalNadcas("TrvanieNadcasUprDen") = TrNoc
                        RowIntervalNadcas("TrvanieNadcasUpr") = TrNoc
                        RowIntervalNadcas("TypNadcas") = "NO"
                        TableIntervalNadcas.Rows.Add(RowIntervalNadcas)

                        ASek = HMTime.TimeToSek(DoNo, False)
                        If Doba.NocnaAN And PrvyDenNocnej And ASek = 0 Then
                            ASek = 86400
                        End If
                        NocP = False
                        Continue Do
                    End If
                End If

                If NocNocp Then
                    Dim KSekLoc As Integer = HMTime.TimeToSek(OdNocp, False)
                    If KSek > KSekLoc And KSekLoc > ASek Then
                        KSek = KSekLoc
                    End If

                    If ASek = KSekLoc Then
                        TrNoc = HMTime.VypocetIntervaluCezPolnoc(OdNocp, DoNocp, "")
                        RowIntervalNadcas = TableIntervalNadcas.NewRow
                        RowIntervalNadcas("OsCislo") = OsCislo
                        RowIntervalNadcas("Datum") = Datum
                        RowIntervalNadcas("Sviatok") = Sviatok
                        RowIntervalNadcas("NadOd") = OdNocp
                        RowIntervalNadcas("NadDo") = DoNocp
                        RowIntervalNadcas("TrvanieNadcas") = TrNoc
                        RowIntervalNadcas("TrvanieNadcasUprDen") = TrNoc
                        RowIntervalNadcas("TrvanieNadcasUpr") = TrNoc
                        RowIntervalNadcas("TypNadcas") = "NO"
                        TableIntervalNadcas.Rows.Add(RowIntervalNadcas)

                        ASek = HMTime.TimeToSek(DoNocp, False)
                        If Doba.NocnaAN And PrvyDenNocnej And ASek = 0 Then
                            ASek = 86400
                        End If
                        NocNocp = False
                        Continue Do
                    End If
                End If

            End If

            ' No overlap starts at ASek, so the stretch up to KSek, which is the next overlap
            ' start or the span end, is written as a gap row.
            TrNoc = HMTime.VypocetIntervaluCezPolnoc(HMTime.SekToDate(ASek), HMTime.SekToDate(KSek), "")
            RowIntervalNadcas = TableIntervalNadcas.NewRow
            RowIntervalNadcas("OsCislo") = OsCislo
            RowIntervalNadcas("Datum") = Datum
            RowIntervalNadcas("Sviatok") = Sviatok
            RowIntervalNadcas("NadOd") = HMTime.SekToDate(ASek)
            RowIntervalNadcas("NadDo") = HMTime.SekToDate(KSek)
            RowIntervalNadcas("TrvanieNadcas") = TrNoc
            RowIntervalNadcas("TrvanieNadcasUprDen") = TrNoc
            RowIntervalNadcas("TrvanieNadcasUpr") = TrNoc

            If NadcasNe Then
                RowIntervalNadcas("TypNadcas") = "NE"
            Else
                RowIntervalNadcas("TypNadcas") = "-"
            End If
            TableIntervalNadcas.Rows.Add(RowIntervalNadcas)

            ASek = KSek

            If Doba.NocnaAN And PrvyDenNocnej And ASek = 0 Then
                ASek = 86400
            End If

        Loop While KSekPrv > ASek

    End Function

    ''' <summary>
    ''' Shortens the afternoon supplement PopolPrip of dr by Znizenie for the mandatory break
    ''' IndexPauzy, which is 0-based and logged 1-based. Nothing changes when the break counts as
    ''' worked or NekratPopolPrPrest is "1". Example: 2:00 less a 0:30 cut leaves 1:30 and is
    ''' logged; a supplement smaller than the cut is cleared instead. The caller receives False only
    ''' in the clearing case, because that branch ends without Return.
    ''' </summary>
    Private Function ZnizeniePpPriplatku(ByVal OsCislo As String, ByVal dr As DataRow, ByVal Znizenie As String, ByVal PrerPauzaOdpracovane As Boolean, ByVal IndexPauzy As Integer) As Boolean
        If PrerPauzaOdpracovane Then
            Return True
        End If

        If GlobalLibX.Nastavenia.NekratPopolPrPrest = "1" Then
            Return True
        End If
        ' An amount equal to the cut is subtracted down to zero rather than cleared.
        If HMTime.StringToSek(dr("PopolPrip") & "") >= HMTime.StringToSek(Znizenie) Then
            dr("PopolPrip") = HMTime.TimeDiff(dr("PopolPrip") & "", Znizenie)
            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie popol. príplatku (" & (IndexPauzy + 1) & ". povinná prestávka): " & Znizenie)
            Return True
        Else
            dr("PopolPrip") = ""
            RaiseEvent OnPridajProtokol(OsCislo, " Zrušenie popol. príplatku (" & (IndexPauzy + 1) & ". povinná prestávka)")
        End If
    End Function
    ''' <summary>
    ''' Same steps as ZnizeniePpPriplatku, applied to the night supplement NocnyPrip and switched
    ''' off by NekratNocnaPrPrest.
    ''' </summary>
    Private Function ZnizenieNoPriplatku(ByVal OsCislo As String, ByVal dr As DataRow, ByVal Znizenie As String, ByVal PrerPauzaOdpracovane As Boolean, ByVal IndexPauzy As Integer) As Boolean
        If PrerPauzaOdpracovane Then
            Return True
        End If

        If GlobalLibX.Nastavenia.NekratNocnaPrPrest = "1" Then
            Return True
        End If
        If HMTime.StringToSek(dr("NocnyPrip") & "") >= HMTime.StringToSek(Znizenie) Then
            dr("NocnyPrip") = HMTime.TimeDiff(dr("NocnyPrip") & "", Znizenie)
            RaiseEvent OnPridajProtokol(OsCislo, " Krátenie nočného príplatku (" & (IndexPauzy + 1) & ". povinná prestávka): " & Znizenie)
            Return True
        Else
            dr("NocnyPrip") = ""
            RaiseEvent OnPridajProtokol(OsCislo, " Zrušenie nočného príplatku (" & (IndexPauzy + 1) & ". povinná prestávka)")
        End If
    End Function

    ''' <summary>
    ''' Finds the interruption whose KodPrerus matches and builds it with FrmCreateCisObj, accepting
    ''' only exactly one match. Zero or several matches set the day row's Chyba to "3" and return
    ''' Nothing, while a failed build returns False without resetting Prerusenie here.
    ''' </summary>
    Private Function VratPrerusenie(ByVal KodPrerus As String, ByRef Prerusenie As Prerusenie, ByRef dr As DataRow) As Boolean
        Dim WriteStr As String = "KodPrerus='" & KodPrerus & "'"
        Dim foundrows() As DataRow = memTPrerusenie.Select(WriteStr)
        If foundrows.Length = 1 Then
            If FrmCreateCisObj(foundrows(0), Prerusenie, mCisPrerus) Then
                Return True
            Else
                Return False
            End If
        Else
            dr("Chyba") = "3"
            Prerusenie = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Overload without a day row: every failure, including a failed build, returns False with
    ''' Prerusenie set to Nothing, and no error is marked.
    ''' </summary>
    Public Function VratPrerusenie(ByVal KodPrerus As String, ByRef Prerusenie As Prerusenie) As Boolean
        Dim WriteStr As String = "KodPrerus='" & KodPrerus & "'"
        Dim foundrows() As DataRow = memTPrerusenie.Select(WriteStr)
        If foundrows.Length = 1 Then
            If FrmCreateCisObj(foundrows(0), Prerusenie, mCisPrerus) Then
                Return True
            Else
                Prerusenie = Nothing
                Return False
            End If
        Else
            Prerusenie = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same single-match lookup for a shift in memTDoba by KodDoba; no match or several give
    ''' Nothing and False.
    ''' </summary>
    Public Function VratDobu(ByVal KodDoba As String, ByRef Doba As Doba) As Boolean
        Dim WriteStr As String = "KodDoba='" & KodDoba & "'"
        Dim foundrows() As DataRow = memTDoba.Select(WriteStr)
        If foundrows.Length = 1 Then
            If FrmCreateCisObj(foundrows(0), Doba, mCisDoba) Then
                Return True
            Else
                Return False
            End If
        Else
            Doba = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps a SkratkaPrerus to its KodPrerus; an unknown or ambiguous abbreviation yields "".
    ''' </summary>
    Private Function VratKodPrerusenia(ByVal Skratka As String) As String
        Dim WriteStr As String = "SkratkaPrerus='" & Skratka & "'"
        Dim foundrows() As DataRow = memTPrerusenie.Select(WriteStr)
        If foundrows.Length = 1 Then
            Return foundrows(0)("KodPrerus") & ""
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Decides whether the day AktDatum of OsCislo continues into the next day and, if so, returns
    ''' the closing next-day entry through the ByRef arguments. The day's last Select row is checked
    ''' first: an unresolved interruption, a departure or a full-day interruption returns False, as
    ''' does a day with no entries. PredchDenNocna is only ever set to True, so the caller must
    ''' initialise it.
    ''' </summary>
    Public Function VratKalendarPoslPrerusKuDnuPom(ByVal OsCislo As String, ByVal AktDatum As Date, ByRef CasPoslednePrerusAkNocna As Date, ByRef PredchDenNocna As Boolean, ByRef IDPoslednePrerusAkNocna As Integer) As Boolean
        Dim FiltKalend As String = "OsCislo='" & OsCislo & "' AND VstupDat='" & AktDatum & "'"
        Dim foundrows() As DataRow = memTVstupZam.Select(FiltKalend)
        Dim i As Integer
        Dim VstupF As New Vstup
        Dim PrerPoslF As New Prerusenie

        If foundrows.Length > 0 Then
            FrmCreateCisObj(foundrows(foundrows.Length - 1), VstupF, mCisVstupy)

            If Not VratPrerusenie(VstupF.Prerusenie, PrerPoslF) Then
                Return False
            End If

            If JeOdchod(PrerPoslF) Then
                Return False
            End If

            If JePrerusCelodenne(PrerPoslF) Then
                Return False
            End If

            ' The next day's entries are scanned in the order Select returns them; the first one
            ' that qualifies fills the outputs and returns True.
            FiltKalend = "OsCislo='" & OsCislo & "' AND VstupDat='" & DateAdd(DateInterval.Day, 1, AktDatum) & "'"
            foundrows = memTVstupZam.Select(FiltKalend)

            For i = 0 To foundrows.Length - 1
                VstupF = Nothing
                PrerPoslF = Nothing
                VstupF = New Vstup
                PrerPoslF = New Prerusenie
                CasPoslednePrerusAkNocna = Nothing
                FrmCreateCisObj(foundrows(i), VstupF, mCisVstupy)

                If Not VratPrerusenie(VstupF.Prerusenie, PrerPoslF) Then
                    Return False
                End If

                ' With DennaDo2DnaC "1", only the time matters: the first entry later than
                ' DennaDo2DnaCas is taken, earlier ones are skipped, and the departure and
                ' full-day checks below are never reached. Example: entries at 05:00 and 07:00
                ' with a 06:00 limit return the 07:00 entry.
                If Nastavenia.DennaDo2DnaC = "1" Then
                    If HMTime.TimeToSek(VstupF.VstupCas, False) > HMTime.StringToSek(Nastavenia.DennaDo2DnaCas) Then
                        CasPoslednePrerusAkNocna = VstupF.VstupCas
                        IDPoslednePrerusAkNocna = VstupF.IDVstup
                        PredchDenNocna = True
                        Return True
                    Else
                        Continue For 'skus dalej
                    End If
                End If

                ' Otherwise the first departure ends the shift.
                If JeOdchod(PrerPoslF) Then
                    CasPoslednePrerusAkNocna = VstupF.VstupCas
                    IDPoslednePrerusAkNocna = VstupF.IDVstup
                    PredchDenNocna = True
                    Return True
                End If

                ' A full-day interruption qualifies only as the last entry of the next day,
                ' whether DalsiDen is "2" or "1"; any other DalsiDen value never qualifies.
                If JePrerusCelodenne(PrerPoslF) Then
                    If PrerPoslF.DalsiDen = "2" Then
                        If i <> foundrows.Length - 1 Then
                            Continue For
                        End If
                        CasPoslednePrerusAkNocna = VstupF.VstupCas
                        IDPoslednePrerusAkNocna = VstupF.IDVstup
                        PredchDenNocna = True
                        Return True
                    ElseIf PrerPoslF.DalsiDen = "1" Then
                        If i = foundrows.Length - 1 Then
                            CasPoslednePrerusAkNocna = VstupF.VstupCas
                            IDPoslednePrerusAkNocna = VstupF.IDVstup
                            PredchDenNocna = True
                            Return True
                        End If
                    End If
                End If

            Next

        Else
            Return False
        End If
        ' Also reached when the next day has no entries, which leaves the outputs untouched, or
        ' when none qualified, which leaves CasPoslednePrerusAkNocna at Nothing.
        Return True
    End Function


End Class
