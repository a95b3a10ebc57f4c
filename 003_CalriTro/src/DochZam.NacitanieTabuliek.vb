' Loads the lookup and linking tables used by attendance processing, and books interruption
' intervals into a day row. NacitanieTabuliek refreshes the in-memory code tables (calendars, work
' schedules, limits, interruptions, pause parameters, other surcharges). NacitaniePrepojTabuliek
' refreshes the period-bound linking tables (employee calendars, day schedules, corrections,
' notes), filtered by SpracovaniePodla. The interruption routines write time texts into day-row
' columns named by interruption code, and record overlaps with schedule pauses in
' mTableTrvaniePrerCezPauzu and mTablePauzyDen. VratSkratkuPrerusenia reads memTPrerusenie, so it
' needs NacitanieTabuliek to have run first. Load errors are not thrown: they go out through
' OnMessageException and the loader returns False.
Imports CalriTro.Language
Imports CalriTro.CDBConnection
Imports CalriTro.CGlobalLibrary
Imports CalriTro.LogovanieP 'tuto som dal sem ad hoc!!!
Imports CalriTro.HMTimeSek
Imports CalriTro.HMTimeFlex

Partial Public Class DochZam

    'Zaznamove objekty,table 
    'Zaznamove objekty,ich table a neaktualnost True znamena ze sa pre dane spracovanie nacitali 	

    'Prepojovacie Zaznamove objekty,ich table a neaktualnost ---------------------------------------------

    'Prepojovacie Zaznamove objekty,ich table a neaktualnost - koniec---------------------------------------------


    'Prepojovacie tabulky-----------------------------------------------------------------
    'Nacitane Prepojovacie Zaznamove tabulky


    Private Function SpracujPrerusenieInt1x(ByVal zam As Zamestnanec, ByVal Zaciatok As Date, ByVal Koniec As Date, ByVal sPrerusenie As Prerusenie, ByVal Datum As Date, ByRef drDP As DataRow) As Boolean
        'nejde o prerusenie prichod-odchod, nech to jen prebije na pripadnu existenciu FlexAdd (bug 174-bug 432)
        'treba tu mat aj nemocenske? teraz v pripade nemocenske sa nevola spracovanie tohto podprogramu, ale ps. Jana nemocenska - vid SpracujPrerusenie
        If JeOdchod(sPrerusenie) Then
            'odchod
            If HMTime.JeCasKorekcia(drDP(mPrerOdchod.KodPrerus) & "") Then Return False 'ak je uz obsadeny korekciami
            drDP.Item(mPrerOdchod.KodPrerus) = HMTime.VypocetIntervalu(Zaciatok, Koniec, drDP.Item(mPrerOdchod.KodPrerus) & "")

        ElseIf JePrerusOdchod(sPrerusenie) Or JePriplOdchod(sPrerusenie) Then
            ' Interruption or surcharge departures write into their own code's column, using the
            ' second-precision HMTimeSek helpers. A column that already holds a correction is left
            ' unchanged.
            If Not HMTimeSek.JeCasKorekcia(drDP.Item(sPrerusenie.KodPrerus) & "") Then 'len ak este nie je obsadeny korekciami
                ' The interval is computed from an empty base, so it holds only this span. TimeAdd
                ' then adds it to whatever the column already contains. For example, 01:00 already
                ' booked plus a 10:00–10:30 span gives 01:30.
                Dim sTimeInterval = HMTimeSek.VypocetIntervalu(Zaciatok, Koniec, "")
                drDP.Item(sPrerusenie.KodPrerus) = HMTimeSek.TimeAdd(drDP.Item(sPrerusenie.KodPrerus) & "", sTimeInterval)
            End If
        End If
        ' True is also returned when the interruption matches neither branch and nothing was
        ' written.
        Return True
    End Function

    ''' <summary>
    ''' Walks every pause of schedule sDoba and intersects it with the Zaciatok–Koniec interval. For
    ''' a foreign interruption, each overlap is logged with its PP and NO surcharge shares, and a
    ''' per-pause row is ensured in mTablePauzyDen. For the pause's own interruption, the overlap is
    ''' summed into that row's TrvaniePauzaCezInterval. Finally the PP and night surcharges are
    ''' processed, unless the interruption's column holds a correction.
    ''' </summary>
    Private Function SpracujPreruseniePauzaNoPpPriplatky(ByVal OsCislo As String, ByVal Zaciatok As Date, ByVal Koniec As Date, ByVal sPrerusenie As Prerusenie, ByVal sDoba As Doba, ByVal Datum As Date, ByRef drDP As DataRow, ByVal SpracNadcas As Boolean, ByVal PrvyDenNocnej As Boolean) As Boolean
        'spracuje pauzy preruseni mimo prerusenie = "pracovna doba" (v tejto fci su zohladnene aj prepadajuce pauzy cez deny)
        'hlada pauzy prerusenia ktore vstupuju do vypoctu,cize nekrati prednadcas 
        If Not sDoba Is Nothing Then
            'Priplatky sa daju len pri prerušeniach,ktore zapocitavaju do DP
            'cize stpc je vzdy 'A'
            Dim iRow As Integer
            Dim sPauzy As System.Data.DataRow()
            ' Takes all pause definitions of this schedule from TablePauzyDobAll, matched on
            ' KodDoba.
            sPauzy = TablePauzyDobAll.Select("KodDoba='" & sDoba.KodDoba & "'")
            Dim CasPauzaStart, CasPauzaEnd, CasStartTmp, CasEndTmp, CasPriplStart, CasPriplEnd As Date
            Dim bPridatRiadok As Boolean
            Dim drPocitadlo As DataRow
            For iRow = 0 To sPauzy.Length - 1
                Dim sDobaPauza As New DobaPauza
                ' Each row is mapped into a DobaPauza object. Rows that fail the mapping, or whose
                ' pause length is zero, are skipped.
                If FrmCreateCisObj(sPauzy(iRow), sDobaPauza, mCisDobaPauzy) AndAlso HMTime.TimeToSek(sDobaPauza.PauzaDlzka) > 0 Then
                    'ak sa pauza zaciatok - koniec sa prekryje s intervalom prerusenie OdchodZaciatok - PrichodKoniec
                    CasPauzaStart = sDobaPauza.PauzaOd
                    CasPauzaEnd = sDobaPauza.PauzaDo
                    'bug-214
                    If sDoba.NocnaAN AndAlso HMTime.TimeToSek(sDobaPauza.PauzaOd) >= HMTime.TimeToSek(sDobaPauza.PauzaDo, True) Then
                        If PrvyDenNocnej Then
                            CasPauzaStart = sDobaPauza.PauzaOd
                            CasPauzaEnd = Nothing
                        Else
                            CasPauzaStart = Nothing
                            CasPauzaEnd = sDobaPauza.PauzaDo
                        End If
                    End If
                    ' A positive result means the interruption and the pause overlap, and
                    ' CasStartTmp/CasEndTmp receive the shared span. For example, interruption
                    ' 11:00–13:00 and pause 12:00–12:30 give 12:00–12:30, so sTimeInterval is
                    ' 00:30.
                    If HMTime.VratPrienikCasov(Zaciatok, Koniec, CasPauzaStart, CasPauzaEnd, CasStartTmp, CasEndTmp) > 0 Then
                        'aSC vzniknutych prekrytim casov
                        Dim sTimeInterval As String = HMTime.VypocetIntervalu(CasStartTmp, CasEndTmp, "00:00")
                        ' Splits the work: an interruption other than the pause's own interruption
                        ' is logged with its surcharge shares, while the pause's own interruption
                        ' only extends the pause total.
                        If sPrerusenie.KodPrerus <> sDobaPauza.xPauzaPrerus Then
                            'prerusenie nesmie byt rovnake ako pauzaPrerusenie
                            'trebaZrataj aj prerušenia ktore pokryvaju pauzu prerusenia
                            If HMTime.StringToSek(sTimeInterval) > 0 Then
                                'vytvorime do pomocnej tab.


                                Dim sPriplPp = ""
                                ' The surcharge bounds are reset before each intersection, so
                                ' values left over from a previous pause or window cannot leak in.
                                CasPriplStart = Nothing
                                CasPriplEnd = Nothing
                                If HMTime.IsTimeValue(sDoba.PripPpOd) Then
                                    ' The PP window is intersected with the overlap span, not with
                                    ' the whole interruption. For example, window 12:15–14:00
                                    ' against overlap 12:00–12:30 gives 00:15. With no window, or
                                    ' no overlap, the text stays empty.
                                    If HMTime.VratPrienikCasov(sDoba.PripPpOd, sDoba.PripPpDo, CasStartTmp, CasEndTmp, CasPriplStart, CasPriplEnd) > 0 Then
                                        sPriplPp = HMTime.VypocetIntervalu(CasPriplStart, CasPriplEnd)
                                    End If
                                End If
                                Dim sPriplNo = ""
                                CasPriplStart = Nothing
                                CasPriplEnd = Nothing
                                ' Same computation for the night (NO) surcharge window, on the
                                ' same overlap span.
                                If HMTime.IsTimeValue(sDoba.PripNoOd) Then
                                    If HMTime.VratPrienikCasov(sDoba.PripNoOd, sDoba.PripNoDo, CasStartTmp, CasEndTmp, CasPriplStart, CasPriplEnd) > 0 Then
                                        sPriplNo = HMTime.VypocetIntervalu(CasPriplStart, CasPriplEnd)
                                    End If
                                End If

                                Dim drPrerPauza As DataRow
                                ' One row is appended per pause/interruption overlap. Nothing in
                                ' this method removes rows from mTableTrvaniePrerCezPauzu, so
                                ' repeated calls keep adding to it.
                                drPrerPauza = mTableTrvaniePrerCezPauzu.NewRow

                                drPrerPauza.Item("PC") = sDobaPauza.xPC 'toto je dana pauzaTadyTieto trvanie sa reguluje zaciatok- nocna noc/den ak je to pauza pri priplatkoch

                                drPrerPauza.Item("KodPrerus") = sPrerusenie.KodPrerus
                                drPrerPauza.Item("Trvanie") = sTimeInterval
                                drPrerPauza.Item("PracDoba") = sPrerusenie.PracDoba
                                drPrerPauza.Item("PpPrip") = sPriplPp
                                drPrerPauza.Item("NoPrip") = sPriplNo
                                mTableTrvaniePrerCezPauzu.Rows.Add(drPrerPauza)
                                '---------------------------------------------------------
                                Dim drFound As DataRow() = mTablePauzyDen.Select("PC='" & sDobaPauza.xPC & "'")
                                bPridatRiadok = False
                                If drFound.Length = 0 Then
                                    drPocitadlo = mTablePauzyDen.NewRow
                                    drPocitadlo.Item("KodDoba") = sDobaPauza.KodDoba
                                    drPocitadlo.Item("PC") = sDobaPauza.xPC
                                    mTablePauzyDen.Rows.Add(drPocitadlo)
                                End If

                                '-------------------------------------------------------
                            End If
                        Else
                            ' Own-interruption case: the overlap is accumulated into the pause's
                            ' TrvaniePauzaCezInterval.
                            Dim drFndR As DataRow() = mTablePauzyDen.Select("PC='" & sDobaPauza.xPC & "'")
                            Dim TmpStr As String = ""
                            bPridatRiadok = False
                            If drFndR.Length > 0 Then
                                TmpStr = drFndR(0).Item("TrvaniePauzaCezInterval") & ""
                            Else
                                drPocitadlo = mTablePauzyDen.NewRow
                                drPocitadlo.Item("KodDoba") = sDobaPauza.KodDoba
                                drPocitadlo.Item("PC") = sDobaPauza.xPC
                                bPridatRiadok = True
                            End If
                            Dim sIntervalPauza = HMTime.VypocetIntervalu(CasStartTmp, CasEndTmp, TmpStr)
                            If bPridatRiadok Then
                                drPocitadlo.Item("TrvaniePauzaCezInterval") = sIntervalPauza
                            Else
                                drFndR(0).Item("TrvaniePauzaCezInterval") = sIntervalPauza
                            End If

                            '------------------
                            If bPridatRiadok Then mTablePauzyDen.Rows.Add(drPocitadlo)
                        End If
                    End If
                End If
                sDobaPauza = Nothing
            Next
        End If
        'spracovanie pripl pre PP noc
        'nespracovavaju sa ak dostalo prerusenie v pauze - bug-174-532()
        If Not HMTime.JeCasKorekcia(drDP(sPrerusenie.KodPrerus) & "") Then
            ' Runs even when sDoba is Nothing; in that case the pause loop above is skipped and
            ' Nothing is passed on.
            SpracujPpNoPriplatky(OsCislo, sDoba, Zaciatok, Koniec, drDP, PrvyDenNocnej, sPrerusenie, SpracNadcas)
        End If
    End Function
    'toto je len predpokladank na spracovanie
    Public Function VratSkratkuPrerusenia(ByVal KodPrerus As String, Optional ByVal OkremInOt As Boolean = False) As String
        ' With OkremInOt set, arrival and departure codes are returned unchanged, without a table
        ' lookup.
        If OkremInOt AndAlso (KodPrerus = mPrerOdchod.KodPrerus Or KodPrerus = mPrerPrichod.KodPrerus) Then Return KodPrerus
        Dim sFilter As String = "KodPrerus='" & KodPrerus & "'"
        Dim dr As DataRow()
        dr = memTPrerusenie.Select(sFilter)
        ' An abbreviation is used only when exactly one row matches and its SkratkaPrerus is
        ' non-empty. No match, several matches or an empty abbreviation all return the code
        ' itself.
        If dr.Length = 1 Then
            If dr(0).Item("SkratkaPrerus") & "" = "" Then
                'bug-65
                Return KodPrerus
            Else
                Return dr(0).Item("SkratkaPrerus") & ""
            End If
        Else
            Return KodPrerus
        End If
    End Function

    ''' <summary>
    ''' Reloads the code tables only when the connection is open; otherwise nothing is loaded and
    ''' True is still returned. iCast records the current stage, so a failure while loading
    ''' interruptions is reported as DZ-NacitanieTabuliek4.
    ''' </summary>
    Private Function NacitanieTabuliek(ByVal datOd As Date, ByVal DatDo As Date) As Boolean

        Dim iCast As Integer
        If Me.DBConn.GetStateConn() = ConnectionState.Open Then
            Try
                iCast = 1
                ' Each stage clears the previous table, lets its loader read fresh data, and then
                ' points the memT field at the loader's cisDataTable.
                If Not memTKalendar Is Nothing Then memTKalendar.Clear()
                mCisKalendar.LoadData()
                memTKalendar = mCisKalendar.cisDataTable
                '________________________________________
                iCast = 2
                If Not memTDoba Is Nothing Then memTDoba.Clear()
                mCisDoba.LoadData()
                memTDoba = mCisDoba.cisDataTable
                '_____________________________________________
                iCast = 3
                If Not memTObmedzenie Is Nothing Then memTObmedzenie.Clear()
                mCisObmedzenie.LoadData()
                memTObmedzenie = mCisObmedzenie.cisDataTable
                ' Caches the number of limit rows right after loading them.
                mPocetObmedzeniTable = memTObmedzenie.Rows.Count
                '___________________________________________________________
                iCast = 4
                If Not memTPrerusenie Is Nothing Then memTPrerusenie.Clear()
                mCisPrerusenie.LoadData()
                memTPrerusenie = mCisPrerusenie.cisDataTable

                iCast = 5
                ' Runs after the schedules and interruptions are loaded and before the pause
                ' parameters.
                Call NacitajDistDobyKal() 'pouziva sa pri rrucnom pridani novej doby pre konkretny kalendar,definitivna verzia

                iCast = 6
                If Not memTDobaPauzy Is Nothing Then memTDobaPauzy.Clear()
                ' Limits the pause parameter rows to KodParam values matching the LIKE pattern
                ' XPA_%.
                mCisDobaPauzy.WhereString = "KodParam like 'XPA_%'"
                mCisDobaPauzy.LoadData()
                memTDobaPauzy = mCisDobaPauzy.cisDataTable

                iCast = 7
                If Not memTDobaInePripl Is Nothing Then memTDobaInePripl.Clear()
                ' Other surcharges are loaded through NacitajInePripl with an empty first argument
                ' and the table passed in.
                mCisDobaInePripl.NacitajInePripl("", memTDobaInePripl)
                ' Logs the row counts of the four main tables after a successful load.
                RaiseEvent OnWriteLogFile("NT - kalendare: " & memTKalendar.Rows.Count & ", prac. doby: " & memTDoba.Rows.Count & ", obmedzenia: " & memTObmedzenie.Rows.Count & ", prerušenia: " & memTPrerusenie.Rows.Count)
            Catch ex As CDSException
                RaiseEvent OnMessageException(ex)
                Return False

            Catch e As Exception
                Dim MessError As New CDSException(e.Message, e, "DZ-NacitanieTabuliek" & iCast)
                RaiseEvent OnMessageException(MessError)
                Return False

            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads the linking tables for the period and the current selection. Returns True only when
    ''' every tracked loader succeeds. Every loader runs even if an earlier one failed.
    ''' </summary>
    Private Function NacitaniePrepojTabuliek(ByVal datOd As Date, ByVal DatDo As Date) As Boolean
        'casti prepojovacich tabuliek,ktore su doleziate pre dany mesiac,alebo obdobie sa nacitavaju vzdy
        'ostatne casti sa nacitavaju v pripade refershu,pridaniu,mazani - delia sa na samosatne podprogramy
        ' t.j. objekt si zavola jedin Its podprogram - teda sa nacitaju len data do jedneho objektu,ktory prislusi editovanej zaznamovej tabulke

        Dim bResultZamKal, bResultDobyKal, bResultKorOdpr, bResultKorDoba, bResultKPrerus, bResultPozn As Boolean
        ' With ZobrazTyzd4M set to "1", the employee-calendar load ends at
        ' HMTime.GetLastSundayOfThird(DatDo) instead of DatDo.
        If GlobalLibX.Nastavenia.ZobrazTyzd4M = "1" Then 'bug-31()

            bResultZamKal = NacitajPTKZamKalDobyKal(datOd, HMTime.GetLastSundayOfThird(DatDo), Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup)
        Else
            bResultZamKal = NacitajPTKZamKalDobyKal(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup)
        End If
        ' Day schedules are loaded inside NacitajPTKZamKalDobyKal, so this flag is fixed at True.
        bResultDobyKal = True
        bResultKorOdpr = NacitajPTKorekcieOdpr(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        bResultKPrerus = NacitajPTKorekciePrer(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        ' The result of the surcharge-correction load is not captured, so it does not affect the
        ' return value.
        If Nastavenia.DB_KorPripl Then NacitajPTKorekciePripl(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        bResultKorDoba = NacitajPTKorekcieDob(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        ' Notes and absences are alternatives, and DB_RozsUzav takes precedence. When neither
        ' setting applies, nothing is loaded and the flag counts as success.
        If Nastavenia.DB_RozsUzav Then
            bResultPozn = NacitajPTPoznamky(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        ElseIf Nastavenia.AbsenAkoPozn = "1" Then
            bResultPozn = Me.NacitajPTAbsencie(datOd, DatDo, Zam, OrgUtvar, ZoznamOrg, ZoznamSkup, KodSkup, False)
        Else : bResultPozn = True
        End If


        If bResultZamKal And bResultDobyKal And bResultKorOdpr And bResultKPrerus And bResultKorDoba And bResultPozn Then
            Return True
        Else : Return False
        End If
    End Function

    ''' <summary>
    ''' Loads employee calendars for the current selection, then day schedules by date range only.
    ''' Each query has its own error tag, ending in 1 or 2.
    ''' </summary>
    Private Function NacitajPTKZamKalDobyKal(ByVal sDatOd As Date, ByVal sDatDo As Date, ByVal sOsCislo As String, ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList, ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String) As Boolean
        Dim sSelectString As String
        Dim sWhereString As String
        Dim sSpZamestnanec As String
        ' The range starts one day before sDatOd; a start on the 1st therefore reaches back to the
        ' last day of the previous month.
        Dim datOdMesDbD As Date = DateAdd(DateInterval.Day, -1, sDatOd)


        sWhereString = ""
        sSelectString = "SELECT * FROM dsZamKal "

        ' A single employee is filtered on dsZamKal directly. The other modes join dsZamestnanec
        ' to filter on KodOrg or KodSkup, with quotes doubled and LIKE patterns allowed. A mode
        ' not listed leaves the filter empty, so all rows are read.
        Select Case Me.SpracovaniePodla
            Case eSpracovaniePodla.eJedenZam
                sWhereString = "dsZamKal.OsCislo ='" & Replace(sOsCislo, "'", "''") & "' "
            Case eSpracovaniePodla.eOrg
                sWhereString = "dsZamestnanec.KodOrg like '" & Replace(sKodOrg, "'", "''") & "' "
                sSelectString = "SELECT * FROM dsZamKal  LEFT JOIN dsZamestnanec ON dsZamKal.OsCislo = dsZamestnanec.OsCislo"
            Case eSpracovaniePodla.eZoznamOrg
                sWhereString = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "dsZamestnanec")
                sSelectString = "SELECT * FROM dsZamKal  LEFT JOIN dsZamestnanec ON dsZamKal.OsCislo = dsZamestnanec.OsCislo"
            Case eSpracovaniePodla.eZoznamSkup
                sWhereString = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "dsZamestnanec")
                sSelectString = "SELECT * FROM dsZamKal  LEFT JOIN dsZamestnanec ON dsZamKal.OsCislo = dsZamestnanec.OsCislo"
            Case eSpracovaniePodla.eSkup
                sWhereString = "dsZamestnanec.KodSkup like '" & Replace(sKodSkup, "'", "''") & "' "
                sSelectString = "SELECT * FROM dsZamKal  LEFT JOIN dsZamestnanec ON dsZamKal.OsCislo = dsZamestnanec.OsCislo"
        End Select
        If sWhereString <> "" Then
            sSelectString = sSelectString & " WHERE " & sWhereString
        End If
        Try
            If Not memTZamKal Is Nothing Then memTZamKal.Clear()
            mCisZamKal.LoadData(sSelectString)
            memTZamKal = mCisZamKal.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim MessError As New CDSException(e.Message, e, "DZ-NacitajPTKZamKalDobyKal1")
            RaiseEvent OnMessageException(MessError)
            Return False
        End Try
        ' When both weekly-display settings are "1", the day-schedule window is widened by seven
        ' days on each side. For example, a start on the 1st reaches back seven days before the
        ' previous month's last day.
        If Nastavenia.ZobrazTyzdDoch = "1" And Nastavenia.ZobrazTyzd4M = "1" Then
            'Tu je mozne 2.problem. Pretoze Doba-sa nacitava pre mesiac rok rovnako ak o FlexaAdd ale Doba-DatVRoku sa uklada dat. od dat.
            sSpZamestnanec = " (DatVRoku >='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -7, datOdMesDbD)) & "'  AND DatVRoku <='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 7, sDatDo)) & "')" 'daj min.tyzd.dochadzky
        Else
            sSpZamestnanec = " (DatVRoku >='" & MakeSQLDateFormat(datOdMesDbD) & "'  AND DatVRoku <='" & MakeSQLDateFormat(sDatDo) & "')"

        End If
        ' This filter is by date only; it holds no employee condition despite the variable's name.
        mCisDobyKal.WhereString = sSpZamestnanec
        Try
            If Not memTDobyKal Is Nothing Then memTDobyKal.Clear()
            mCisDobyKal.LoadData()
            memTDobyKal = mCisDobyKal.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim MessError As New CDSException(e.Message, e, "DZ-NacitajPTKZamKalDobyKal2")
            RaiseEvent OnMessageException(MessError)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Loads schedule corrections from one day before sDatOd through sDatDo, ordered by employee
    ''' and date. With sRefreshJednehoZam, only the given employee's rows are queried, whatever
    ''' SpracovaniePodla says.
    ''' </summary>
    Public Function NacitajPTKorekcieDob(ByVal sDatOd As Date, ByVal sDatDo As Date, ByVal sOsCislo As String, ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList, ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean

        Dim sSelectString As String
        Dim sWhereString As String
        Dim sSpZamestnanec As String
        Dim datOdMesDbD As Date = DateAdd(DateInterval.Day, -1, sDatOd)

        sWhereString = ""
        sSelectString = "SELECT * FROM dsKorekciaDoba "

        If sRefreshJednehoZam Then
            sWhereString = "(dsKorekciaDoba.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
        Else
            Select Case Me.SpracovaniePodla
                Case eSpracovaniePodla.eJedenZam : sWhereString = "(dsKorekciaDoba.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
                Case eSpracovaniePodla.eOrg : sWhereString = "(dsZamestnanec.KodOrg like '" & Replace(sKodOrg, "'", "''") & "')" : sSelectString = "SELECT * FROM dsKorekciaDoba  LEFT JOIN dsZamestnanec ON dsKorekciaDoba.OsCislo = dsZamestnanec.OsCislo"
                Case eSpracovaniePodla.eZoznamOrg : sWhereString = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "dsZamestnanec") : sSelectString = "SELECT * FROM dsKorekciaDoba  LEFT JOIN dsZamestnanec ON dsKorekciaDoba.OsCislo = dsZamestnanec.OsCislo"
                Case eSpracovaniePodla.eZoznamSkup : sWhereString = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "dsZamestnanec") : sSelectString = "SELECT * FROM dsKorekciaDoba  LEFT JOIN dsZamestnanec ON dsKorekciaDoba.OsCislo = dsZamestnanec.OsCislo"
                Case eSpracovaniePodla.eSkup : sWhereString = "(dsZamestnanec.KodSkup like '" & Replace(sKodSkup, "'", "''") & "')" : sSelectString = "SELECT * FROM dsKorekciaDoba  LEFT JOIN dsZamestnanec ON dsKorekciaDoba.OsCislo = dsZamestnanec.OsCislo"
            End Select
        End If

        ' The date condition is always appended, so the WHERE clause is never empty.
        sSpZamestnanec = " (dsKorekciaDoba.DatKorekciaDoba >='" & MakeSQLDateFormat(datOdMesDbD) & "'  AND dsKorekciaDoba.DatKorekciaDoba <='" & MakeSQLDateFormat(sDatDo) & "')"
        If sWhereString <> "" Then
            sWhereString = sWhereString & " AND " & sSpZamestnanec
        Else
            sWhereString = sSpZamestnanec
        End If
        If sWhereString <> "" Then
            sSelectString = sSelectString & " WHERE " & sWhereString
        End If
        sSelectString = sSelectString & " ORDER BY dsKorekciaDoba.OsCislo ASC, dsKorekciaDoba.DatKorekciaDoba ASC"

        Try

            If sRefreshJednehoZam Then
                If Not memTKorekciaDoba Is Nothing Then
                    'tu fci korektne fci loopovat tento kod pokial je co delat
                    Dim bStayInside As Boolean
                    ' Removes every row of this employee. After each removal the scan restarts
                    ' from index 0, because removing shifts the later rows and the For bounds are
                    ' fixed when the loop starts. The loop ends after a full pass that removes
                    ' nothing.
                    Do
                        bStayInside = False
                        Dim iRow As Integer
                        For iRow = 0 To memTKorekciaDoba.Rows.Count - 1
                            If memTKorekciaDoba.Rows(iRow).Item("OsCislo") = sOsCislo Then
                                memTKorekciaDoba.Rows.Remove(memTKorekciaDoba.Rows(iRow))
                                bStayInside = True
                                Exit For
                            End If
                        Next
                    Loop Until bStayInside = False

                    ' If no rows remain after the removals, the table is cleared as well.
                    If memTKorekciaDoba.Rows.Count = 0 Then
                        memTKorekciaDoba.Clear()
                    End If
                End If
            Else
                If Not memTKorekciaDoba Is Nothing Then memTKorekciaDoba.Clear()
            End If

            ' LoadData runs with the built query, and memTKorekciaDoba then points at the loader's
            ' cisDataTable.
            mCisKorekciaDoba.LoadData(sSelectString)
            memTKorekciaDoba = mCisKorekciaDoba.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False

        Catch e As Exception
            Dim MessError As New CDSException(e.Message, e, "DZ-NacitajKorekcieDob")
            RaiseEvent OnMessageException(MessError)
            Return False
        End Try
        Return True
    End Function

    '--------------------------------------------------
    Public Function NacitajPTKorekcieOdpr(ByVal sDatOd As Date, ByVal sDatDo As Date, ByVal sOsCislo As String, ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList, ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean

        Dim sSelectString As String
        Dim sWhereString As String
        Dim sSpZamestnanec As String
        Dim datOdMesDbD As Date = DateAdd(DateInterval.Day, -1, sDatOd)

        sWhereString = ""
        ' dsZamestnanec is joined twice. The first join supplies the employee's KodOrg for
        ' filtering; the second, aliased ze, matches ZmenaKorekcia. From ze it builds
        ' PriezviskoMenoEvid as title, surname, name and suffix title, with missing parts made
        ' empty and the outer spaces trimmed. Because the join is always present, every mode can
        ' filter on dsZamestnanec without changing the SELECT.
        sSelectString = "SELECT dsKorekciaOdpr.*, dsZamestnanec.KodOrg as KodOrg, rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,'')))" & _
        " as PriezviskoMenoEvid" & _
        "  FROM  dsKorekciaOdpr " & _
        " LEFT JOIN dsZamestnanec on (dsZamestnanec.OsCislo = dsKorekciaOdpr.OsCislo) " & _
        " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaOdpr.ZmenaKorekcia)"
        If sRefreshJednehoZam Then
            sWhereString = "(dsKorekciaOdpr.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
        Else
            Select Case Me.SpracovaniePodla
                Case eSpracovaniePodla.eJedenZam : sWhereString = "(dsKorekciaOdpr.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
                Case eSpracovaniePodla.eOrg : sWhereString = "(dsZamestnanec.KodOrg like '" & Replace(sKodOrg, "'", "''") & "')"
                Case eSpracovaniePodla.eZoznamOrg : sWhereString = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "dsZamestnanec")
                Case eSpracovaniePodla.eZoznamSkup : sWhereString = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "dsZamestnanec")
                Case eSpracovaniePodla.eSkup : sWhereString = "(dsZamestnanec.KodSkup like '" & Replace(sKodSkup, "'", "''") & "')"
            End Select
        End If

        ' Same window as the other loaders: from one day before sDatOd through sDatDo, on
        ' DatKorekcia.
        sSpZamestnanec = " (dsKorekciaOdpr.DatKorekcia >='" & MakeSQLDateFormat(datOdMesDbD) & "'  AND dsKorekciaOdpr.DatKorekcia <='" & MakeSQLDateFormat(sDatDo) & "')"
        If sWhereString <> "" Then
            sWhereString = sWhereString & " AND " & sSpZamestnanec
        Else
            sWhereString = sSpZamestnanec
        End If
        If sWhereString <> "" Then
            sSelectString = sSelectString & " WHERE " & sWhereString
        End If
        sSelectString = sSelectString & " ORDER BY dsKorekciaOdpr.OsCislo ASC, dsKorekciaOdpr.DatKorekcia ASC"

        Try
            If sRefreshJednehoZam Then
                If Not memTKorekciaOdpr Is Nothing Then
                    'tu fci korektne fci loopovat tento kod pokial je co delat
                    Dim bStayInside As Boolean
                    ' Same restart-from-zero removal loop as for schedule corrections, applied to
                    ' this employee's time corrections.
                    Do
                        bStayInside = False
                        Dim iRow As Integer
                        For iRow = 0 To memTKorekciaOdpr.Rows.Count - 1
                            If memTKorekciaOdpr.Rows(iRow).Item("OsCislo") = sOsCislo Then
                                memTKorekciaOdpr.Rows.Remove(memTKorekciaOdpr.Rows(iRow))
                                bStayInside = True
                                Exit For
                            End If
                        Next
                    Loop Until bStayInside = False

                    If memTKorekciaOdpr.Rows.Count = 0 Then
                        memTKorekciaOdpr.Clear()
                    End If
                End If
            Else
                If Not memTKorekciaOdpr Is Nothing Then memTKorekciaOdpr.Clear()
            End If
            ' Like the other loaders, memTKorekciaOdpr then points at the loader's cisDataTable.
            mCisKorekciaOdpr.LoadData(sSelectString)
            memTKorekciaOdpr = mCisKorekciaOdpr.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim MessError As New CDSException(e.Message, e, "DZ-NacitajPTKorekcieOdpr")
            RaiseEvent OnMessageException(MessError)
            Return False
        End Try
        Return True
    End Function


End Class
