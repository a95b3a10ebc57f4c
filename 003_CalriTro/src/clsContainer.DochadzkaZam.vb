' Builds one employee's attendance for a date range. Each day from DatOd to DatDo adds one row to
' TableDennyPrehlad, and the method also adds one row to TableSumarDoch and one to TableSumarCD,
' plus rows to the interruption, weekly, closing-history, allowance and HZM tables held by the
' class. The day loop passes carried state from one day to the next through SpracujDen1x, the
' transition and system steps, and SpracujPoDni: the calendar, the end of the last interruption,
' the night-shift flag, the last entry and the previous day's PMKD. After the loop the summary row
' is finished from closings, plans and settings: vacation balance, calendar rounding, overtime
' recomputation and carry-over. When Zam.Tolerancia is -1 and overtime tracking is off, the method
' first calls itself with tracking forced on and reads that pass's totals into LimFondNadc. It
' then calls ClearTablesZam before the pass whose results are kept.
Partial Public Class DochZam


    ''' <summary>
    ''' Spracuje dochádzku zamestanca za časové obdobie.
    ''' </summary>
    ''' <param name="DatOd"></param>
    ''' <param name="DatDo"></param>
    ''' <param name="Zam">Zamestnanec</param>
    ''' <param name="DruheSpracSNadcasom"></param>
    ''' <returns></returns>
    Public Function SpracujDochadzkuZam(DatOd As Date, DatDo As Date, ByRef Zam As Zamestnanec, Optional DruheSpracSNadcasom As Boolean = False) As Boolean
        ' PrerOdchod starts empty on every call. It is written into each day's row under the
        ' column named by mPrerOdchod.KodPrerus and is also handed to SpracujPoDni.
        Dim PrerOdchod As String = ""
        Dim ZamPrerOp As New ZamPrerusKonOp
        ZamPrerOp.Init(GlobalLibX.DBConnection)

        ' The table is set to Nothing before NacitajPrerusKon receives it with this employee's
        ' OsCislo, so a call does not start with the table left over from a previous call.
        mTablePrerusKon = Nothing
        ZamPrerOp.NacitajPrerusKon(Zam.OsCislo, mTablePrerusKon)

        Dim LimFondNadc As String
        ' The overtime order is looked up only when the period held in the class fields ObdobieOd
        ' and ObdobieDo lies inside one month, because the query matches on a single month and
        ' year taken from ObdobieOd.
        If GlobalLibX.Nastavenia.DB_PrikazNadcas Then
            If HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo) Then
                Dim PrikazNadcasOp As New PrikazNadcasOp
                PrikazNadcasOp.Init(GlobalLibX.DBConnection)
                PrikazNadcasOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND PrikazNadcasMesiac =" & CStr(ObdobieOd.Month) & " AND PrikazNadcasRok=" & CStr(ObdobieOd.Year)
                PrikazNadcasOp.LoadData()
                ' Only a single matching order counts. Zero or several rows leave Zam untouched. A
                ' match switches on SledNadcasAN and keeps the order in Zam.XXPrikazNadcas, which
                ' the later order-based adjustments check. Zam is passed ByRef, so the caller sees
                ' both changes.
                If PrikazNadcasOp.cisDataTable.Rows.Count = 1 Then
                    Zam.SledNadcasAN = True
                    Zam.XXPrikazNadcas = CType(PrikazNadcasOp.CreateCisObj(PrikazNadcasOp.cisDataTable.Rows(0)), PrikazNadcas)
                End If
            End If
        End If

        ' A tolerance of -1 triggers a preliminary pass. Its totals later decide whether a
        ' shortfall against the fund may be covered (see the LimFondNadc check after the day
        ' loop).
        If Zam.Tolerancia = -1 Then
            If Not Zam.SledNadcasAN AndAlso Not DruheSpracSNadcasom Then
                'pokusi sa urcit nadcas pre vsetky dni
                Zam.SledNadcasAN = True

                ' The nested call passes DruheSpracSNadcasom = True, so its own check above is
                ' skipped and it cannot recurse again. It runs the full processing with overtime
                ' tracking on and appends its own summary row.
                SpracujDochadzkuZam(DatOd, DatDo, Zam, True)

                Zam.SledNadcasAN = False
                ' The last row of TableSumarDoch is the one the nested call just added.
                ' LimFondNadc = OdpracovaneSum + OdpracNahradaSum + NeodpracSoZapocSum, plus
                ' NeodpracSvSum when NeodSvVyh is "1". For example, 150:00 + 8:00 + 4:00 gives
                ' 162:00.
                LimFondNadc = CStr((TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracovaneSum") & ""))
                LimFondNadc = HMTime.TimeAdd(LimFondNadc, TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracNahradaSum") & "")
                LimFondNadc = HMTime.TimeAdd(LimFondNadc, TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NeodpracSoZapocSum") & "")
                If Nastavenia.NeodSvVyh = "1" Then LimFondNadc = HMTime.TimeAdd(LimFondNadc, TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NeodpracSvSum") & "")

                ' ClearTablesZam runs after LimFondNadc has been read, so the value survives while
                ' the tables are prepared for the pass whose results are kept. SledNadcasAN was
                ' already reset to False, so that pass runs without overtime tracking.
                Call ClearTablesZam(Zam)
            End If
        End If

        ' Povinprer becomes True when either transition processing (PrerusPrechod) or system
        ' processing (PrerusStrSys) is configured. Only then do type "3" interruptions get summary
        ' rows. The same two settings turn on SpracujDenPrechody1x and SpracujDenStrSys1x in the
        ' day loop.
        Dim Povinprer As Boolean = False
        If Nastavenia.PrerusPrechod <> "" Then
            Povinprer = True
        End If

        If Nastavenia.PrerusStrSys <> "" Then
            Povinprer = True
        End If


        'pre vsetkych zamestnancov budeme sumarizovat prerusenia
        Dim prerrow As DataRow
        ' Each interruption definition of type "1" or "2", and of type "3" under Povinprer, gets
        ' one summary row for this employee. Later code looks these rows up by OsCislo and
        ' KodPrerus for the vacation and NV totals.
        For Each row As DataRow In mTablePrerusenia.Rows
            If row("TypPrerus") = "1" Or row("TypPrerus") = "2" Or (row("TypPrerus") = "3" And Povinprer) Then
                prerrow = TableSumarPrer.NewRow
                prerrow("OsCislo") = Zam.OsCislo
                prerrow("KodPrerus") = row("KodPrerus")
                prerrow("SkratkaPrerus") = row("SkratkaPrerus") & ""
                prerrow("KodPAM") = row("KodPAM") & ""
                prerrow("NazovPrerus") = row("NazovPrerus")
                ' The totals start empty or zero here. The vacation, NV-reduction and total-hours
                ' sections read SumarPrerus back from this row after the day loop.
                prerrow("SumarPrerus") = ""
                prerrow("SumarPrerusDni") = 0
                TableSumarPrer.Rows.Add(prerrow)
                prerrow = Nothing
            End If
        Next

        ' The weekly overview splits the period into Monday-to-Sunday rows in TableTyzdDoch. In
        ' four-month mode the weeks extend past the period, and their fund is completed from
        ' stored days and from the calendar.
        If Nastavenia.ZobrazTyzdDoch = "1" Then
            'vypise zoznam tyzdnov
            Dim tyzOd, tyzDo As Date
            Dim DatumOd, DatumDo As Date
            Dim denTyzd As Integer
            Dim tyz As Integer
            Dim koniec As Boolean
            Dim pridatTyzden As Boolean
            Dim den As Integer

            ' DateSerial keeps only the date part of ObdobieOd, so the week boundaries compare as
            ' whole days.
            tyzOd = DateSerial(ObdobieOd.Year, ObdobieOd.Month, ObdobieOd.Day)
            tyzDo = ObdobieDo


            If Nastavenia.ZobrazTyzd4M = "1" Then
                tyzOd = HMTime.GetFirstDayOfThird(tyzOd)
                ' DayOfWeek is 0 for Sunday and 1 for Monday. Tuesday to Saturday move back to the
                ' preceding Monday. For example, a Thursday (4) gives den 3 and moves back three
                ' days. A Monday or a Sunday start is left as it is.
                If CInt(tyzOd.DayOfWeek) > 1 And tyzOd.DayOfWeek <> DayOfWeek.Sunday Then
                    den = CInt(tyzOd.DayOfWeek)
                    If den < 1 Then den = den + 7
                    den = den - 1
                    tyzOd = tyzOd.AddDays(-den)
                End If

                ' The end of the four-month window is taken from DatDo, while the start is taken
                ' from ObdobieOd.
                tyzDo = HMTime.GetLastDayOfThird(DatDo)

                ' The end moves forward to the next Sunday. A Wednesday (3) adds 4 days, and a
                ' Sunday (0) adds none. This makes the last week row a full week.
                den = CInt(tyzDo.DayOfWeek)
                If den > 0 Then den = 7 - den
                tyzDo = tyzDo.AddDays(den)

                DatumOdDo4M = "(" & Format(tyzOd, "dd.MM.yyyy") & " - " & Format(tyzDo, "dd.MM.yyyy") & ")"
            End If

            ' denTyzd renumbers the weekday so that Monday is 1 and Sunday is 7. The first week's
            ' end is then the start plus 7 - denTyzd days.
            denTyzd = CInt(tyzOd.DayOfWeek)
            If denTyzd = 0 Then denTyzd = 7
            tyz = 1
            Do
                pridatTyzden = True
                If tyz = 1 Then
                    DatumOd = tyzOd
                    ' The first row ends on the first Sunday. A Wednesday start adds 4 days. A
                    ' Sunday start adds 0 days, giving a one-day first week. If that Sunday lies
                    ' past ObdobieDo, the row is cut at ObdobieDo and the loop stops.
                    DatumDo = DateAdd(DateInterval.Day, 7 - denTyzd, tyzOd)

                    If DatumDo > ObdobieDo Then
                        koniec = True
                        DatumDo = ObdobieDo
                    End If
                Else
                    ' Each later week starts the day after the previous row's DatumDo and lasts
                    ' seven days. This relies on DatumDo keeping its value between loop passes.
                    DatumOd = DateAdd(DateInterval.Day, 1, DatumDo)
                    DatumDo = DateAdd(DateInterval.Day, 6, DatumOd)

                    ' Reaching tyzDo ends the loop. Outside four-month mode the last row is cut to
                    ' tyzDo. In four-month mode tyzDo is already a Sunday, so the full week is
                    ' kept.
                    If DatumDo > tyzDo Then
                        koniec = True
                        If Nastavenia.ZobrazTyzd4M <> "1" Then
                            DatumDo = tyzDo
                        End If
                    End If

                    ' A week that would start after tyzDo is not added. The loop still ends,
                    ' because such a week also ends after tyzDo and sets koniec.
                    If DatumOd > tyzDo Then
                        pridatTyzden = False
                    End If

                End If


                If pridatTyzden = True Then
                    Dim rowtyz As DataRow
                    rowtyz = TableTyzdDoch.NewRow
                    rowtyz("OsCislo") = Zam.OsCislo
                    rowtyz("tyzden") = tyz
                    rowtyz("DatumOd") = DatumOd
                    rowtyz("DatumDo") = DatumDo
                    rowtyz("OdDo") = Format(DatumOd, "dd.MM.yyyy") & " - " & Format(DatumDo, "dd.MM.yyyy")
                    TableTyzdDoch.Rows.Add(rowtyz)
                    ' The week number advances only for added rows, so numbering in TableTyzdDoch
                    ' has no gaps.
                    tyz = tyz + 1
                End If

            Loop Until koniec = True

            'SUMA na tyzdenny prehlad
            If Nastavenia.ZobrazTyzd4M = "1" Then
                ' The helper shares this instance's Nastavenia and DBConn, so it reads the same
                ' database and settings as the main processing.
                Dim oaTyzd As New DochZamOAx
                oaTyzd = New DochZamOAx With {.Nastavenia = Nastavenia, .DBConn = DBConn}

                Dim tab1 As DataTable
                Dim tab2 As DataTable = Nothing
                ' The daily-overview tables are created, and the employee's stored days for the
                ' whole four-month window, tyzOd to tyzDo, are loaded into tab1 without
                ' interruption columns.
                oaTyzd.VytvorTableDennyPrehlad(0, 0, tab1, tab2)
                oaTyzd.NacitajTableDennyPrehladBezPrerus(Zam.OsCislo, tyzOd, tyzDo, tab1)

                For Each row As DataRow In TableTyzdDoch.Rows
                    If row("OsCislo") = Zam.OsCislo Then
                        Dim vybRow() As DataRow
                        ' Only stored days that fall inside this week and before ObdobieOd are
                        ' taken, so the weekly totals cover the part of the window that precedes
                        ' the processed period.
                        vybRow = tab1.Select("Datum>='" & row("DatumOd") & "' AND Datum<='" & row("DatumDo") & "' AND Datum<'" & ObdobieOd & "'")

                        Dim FondTyz As String = ""
                        Dim OdpracTyz As String = ""
                        Dim NadcasT As String = ""
                        Dim NadcasFondPreplatNadcas As String = ""
                        ' Stored days are summed per week. NadcasFondPreplatNadcas adds each day's
                        ' fund and its daily overtime. For example, five days of 8:00 fund with
                        ' 1:30 overtime in total give Fond 40:00 and NadcasFondPreplatNadcas
                        ' 41:30.
                        If vybRow.Length > 0 Then
                            For Each rowdh As DataRow In vybRow
                                FondTyz = HMTime.TimeAdd(FondTyz, rowdh("Fond") & "")
                                OdpracTyz = HMTime.TimeAdd(OdpracTyz, rowdh("Odprac") & "")
                                NadcasT = HMTime.TimeAdd(NadcasT, rowdh("NadcasDenny") & "")
                                NadcasFondPreplatNadcas = HMTime.TimeAdd(NadcasFondPreplatNadcas, rowdh("Fond") & "")
                                NadcasFondPreplatNadcas = HMTime.TimeAdd(NadcasFondPreplatNadcas, rowdh("NadcasDenny") & "")
                            Next
                            row("Fond") = FondTyz
                            row("Odprac") = OdpracTyz
                            ' NadcasT is written only when the week's overtime sum is positive. A
                            ' zero or negative sum leaves the column as it was.
                            If HMTime.StringToSek(NadcasT) > 0 Then
                                row("NadcasT") = NadcasT
                            End If
                            row("NadcasFondPreplatNadcas") = NadcasFondPreplatNadcas
                        Else

                            'dni tyzdna pred zaciatkom obdobia doplni fondom z kalendara
                            Dim pocitanieOD As Date = CDate(row("DatumOd"))
                            ' With no stored days, the week's days before ObdobieOd are filled
                            ' from the calendar one by one. If the week starts on or after
                            ' ObdobieOd, the first pass ends the loop without adding anything.
                            Dim ukoncenieVyp As Boolean = False
                            Do
                                If pocitanieOD < ObdobieOd Then

                                    Dim KalObd As Kalendar
                                    Dim DobaObd As Doba
                                    Dim KorDobyObd As String
                                    Dim FondPrepl As Date
                                    Dim PovDobaObd = ""
                                    VratKalendarDobaKuDnu(Zam.OsCislo, pocitanieOD, KalObd, DobaObd, KorDobyObd, FondPrepl, PovDobaObd)

                                    ' A day adds its calendar fund only when a working-time
                                    ' pattern (Doba) is found and the fund is longer than zero.
                                    ' The fund goes into both Fond and NadcasFondPreplatNadcas.
                                    If Not DobaObd Is Nothing Then
                                        If HMTime.TimeToSek(FondPrepl) > 0 Then
                                            row("Fond") = HMTime.TimeAdd(CStr(row("Fond") & ""), FondPrepl)
                                            row("NadcasFondPreplatNadcas") = HMTime.TimeAdd(CStr(row("NadcasFondPreplatNadcas") & ""), FondPrepl)
                                        End If
                                    End If

                                Else
                                    ukoncenieVyp = True
                                End If
                                pocitanieOD = DateAdd(DateInterval.Day, 1, pocitanieOD)
                            Loop Until ukoncenieVyp

                        End If

                    End If
                Next

            End If

        End If

        '*******************sumar dochadzky*******************************************

        Dim rowDOCH As DataRow
        Dim rowDOCHSC As DataRow

        ' rowDOCH is added to TableSumarDoch straight away. Later code uses rowDOCH and
        ' TableSumarDoch.Rows(Count - 1) for the same row, which holds as long as no other row is
        ' appended to TableSumarDoch in between.
        rowDOCH = TableSumarDoch.NewRow
        rowDOCH("OsCislo") = Zam.OsCislo
        If GlobalLibX.Nastavenia.DB_Zam2 Then
            rowDOCH("OsCislo2") = Zam.OsCislo2
        End If
        rowDOCH("PriezMeno") = GlobalLibX.CeleMenoZam(Zam)
        rowDOCH("KodOrg") = Zam.KodOrg
        rowDOCH("KodSkup") = Zam.KodSkup
        TableSumarDoch.Rows.Add(rowDOCH)

        ' The TableSumarCD row gets only the employee identity here.
        rowDOCHSC = TableSumarCD.NewRow
        rowDOCHSC("OsCislo") = Zam.OsCislo
        rowDOCHSC("PriezMeno") = GlobalLibX.CeleMenoZam(Zam)
        TableSumarCD.Rows.Add(rowDOCHSC)

        'Nasleduje sumarizacia absencii zamestnanca
        If Nastavenia.AbsenAkoPozn <> "1" Then
            ' Absences are summed unless AbsenAkoPozn is "1". The range covers DatOd through DatDo
            ' inclusive.
            Dim absenOp As New AbsenciaOp
            absenOp.Init(DBConn)
            absenOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND DatumAbsen>='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) &
                                  "' AND DatumAbsen<='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
            Try
                absenOp.LoadData()
                For Each row As DataRow In absenOp.cisDataTable.Rows
                    ' Each CasAbsen value is first normalised by FormatHHMM and then added to the
                    ' running Absencie total in the summary row.
                    rowDOCH("Absencie") = HMTime.TimeAdd(rowDOCH("Absencie") & "", HMTime.FormatHHMM(row("CasAbsen") & ""))
                Next
            Catch ex As CalriTro.CDSException
                ex.InfoText = "zam.OsCislo:" & Zam.OsCislo
                RaiseEvent OnMessageException(ex)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať absencie.")
            Catch ex As Exception
                Dim chyba As New CalriTro.CDSException(ex.Message, ex, "DZ-SpracujDochadzku1")
                RaiseEvent OnMessageException(chyba)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať absencie.")
            End Try

        End If
        Dim jeuzaverka As Boolean = True

        'pre vsetkych zamestnancov budeme sumarizovat prenos nadcasov z predchadzajucich uzavierok
        If HMTime.JeObdobieVJednomMesiaci(DatOd, DatDo) Or jeuzaverka = True Then
            '----------- Pre zamestnanca nacitaj prenos nadcasu z predchadzajucich mesiacov-----------
            Dim uzavMinOp As New UzavOp(False)
            ' This part fills NadcasMinMesiac, the overtime carried in from earlier closings. It
            ' also fills the current closing's values and the year's paid overtime. All later
            ' overtime arithmetic starts from NadcasMinMesiac.
            uzavMinOp.Init(DBConn)

            Dim PrenosUzav As String
            Try

                ' With RozsNadcasNV "1", the carry is rebuilt from the history query's Pol6Uzav
                ' values up to DatOd, and then corrected by the drawdowns of previous months.
                If Nastavenia.RozsNadcasNV = "1" Then

                    'pri rozsirenom nadcase treba zohladnit aj kompenzaciu z uzavierok
                    uzavMinOp.LoadData(uzavMinOp.SQLUzavHistZostatokNadcas(Zam.OsCislo, DatOd, False, False, False))
                    Dim RowUzav As DataRow
                    For Each RowUzav In uzavMinOp.cisDataTable.Rows
                        PrenosUzav = HMTime.TimeAdd(PrenosUzav, HMTime.ConvertCasUzavNormCas(RowUzav("Pol6Uzav") & ""))
                    Next

                    'pridame aj cerpania nadcasu za predchadzajuce mesiace
                    Dim CerpanieTable As New DataTable
                    Dim cerpZam As New DochZamOAx
                    cerpZam.DBConn = DBConn
                    cerpZam.Nastavenia = Nastavenia
                    cerpZam.VytvorTableNadcasCerpanie(CerpanieTable)
                    cerpZam.NacitajTableNadcasCerpanie2(True, Zam.OsCislo, DatOd.Month, DatOd.Year, CerpanieTable)
                    Dim CerpLen As String
                    For Each row As DataRow In CerpanieTable.Rows
                        ' Drawdowns of type ZNIZENIEZAPNADCAS get a minus sign, and other drawdown
                        ' types are added as stored. For example, a carry of 10:00 with a 2:00
                        ' ZNIZENIEZAPNADCAS drawdown gives 8:00.
                        If row("TypCerp") = "ZNIZENIEZAPNADCAS" Then
                            CerpLen = "-" & row("Cerpanie")
                        Else
                            CerpLen = row("Cerpanie")
                        End If

                        PrenosUzav = HMTime.TimeAdd(PrenosUzav, CerpLen)
                    Next


                Else
                    Dim mesUz As Integer
                    Dim rokUz As Integer
                    ' Without the extended mode, only the previous month's closing is read. A
                    ' DatOd in January reads month 12 of the previous year, and a DatOd in March
                    ' reads month 2 of the same year.
                    If DatOd.Month = 1 Then
                        mesUz = 12
                        rokUz = DatOd.Year - 1
                    Else
                        mesUz = DatOd.Month - 1
                        rokUz = DatOd.Year
                    End If
                    uzavMinOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND " &
                                        "MesiacUzav=" & mesUz & " AND " &
                                        "RokUzav=" & rokUz
                    uzavMinOp.LoadData()
                    Dim table As DataTable
                    table = uzavMinOp.cisDataTable
                    If table.Rows.Count > 0 Then
                        ' Only the first matching closing row is used for the carry.
                        PrenosUzav = HMTime.ConvertCasUzavNormCas(table.Rows(0)("NadcasPrenosUzav") & "")
                    End If
                End If

                ' A zero carry is stored as an empty string rather than "00:00", so later TimeAdd
                ' calls receive "" for the column.
                If HMTime.StringToSek(PrenosUzav) <> 0 Then
                    rowDOCH("NadcasMinMesiac") = PrenosUzav
                Else
                    rowDOCH("NadcasMinMesiac") = ""
                End If

                If Nastavenia.ZobrazUzav = "1" Then
                    ' The table is cleared before the second load on the same operation object, so
                    ' the previous-month rows cannot be mistaken for the current month's closing.
                    If Not uzavMinOp.cisDataTable Is Nothing Then uzavMinOp.cisDataTable.Clear()

                    uzavMinOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND " &
                                        "MesiacUzav=" & DatOd.Month & " AND " &
                                        "RokUzav=" & DatOd.Year
                    uzavMinOp.LoadData()
                    Dim table As DataTable
                    table = uzavMinOp.cisDataTable
                    If table.Rows.Count > 0 Then
                        rowDOCH("AktUzavNadcCelkSum") = HMTime.ConvertCasUzavNormCas(table.Rows(0)("NadcasUzav") & "")
                        rowDOCH("AktUzavNadcPrenosSum") = HMTime.ConvertCasUzavNormCas(table.Rows(0)("NadcasPrenosUzav") & "")
                        rowDOCH("AktUzavNadcPreplatSum") = HMTime.ConvertCasUzavNormCas(table.Rows(0)("NadcasPreplatUzav") & "")
                    End If
                End If

                '---nadcasy z uzavierok aktualneho roka----
                Dim UzOp As New UzavOp(False)
                ' All closings of DatOd's year are summed here, whatever their month. RozdielUzav
                ' is added only when DB_RozsUzav is set.
                UzOp.Init(DBConn)
                UzOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND RokUzav=" & DatOd.Year
                UzOp.LoadData()
                Dim NadcasPreplatRok As String = ""
                Dim NadcasRozdielRok As String = ""
                For Each row As DataRow In UzOp.cisDataTable.Rows
                    NadcasPreplatRok = HMTime.TimeAdd(NadcasPreplatRok, HMTime.ConvertCasUzavNormCas(row("NadcasPreplatUzav") & ""))
                    If Nastavenia.DB_RozsUzav Then NadcasRozdielRok = HMTime.TimeAdd(NadcasRozdielRok, HMTime.ConvertCasUzavNormCas(row("RozdielUzav") & ""))
                Next
                rowDOCH("PreplatNadcasSumRok") = HMTime.ConvertCasUzavNormCas(NadcasPreplatRok)
                rowDOCH("RozdielSumRok") = HMTime.ConvertCasUzavNormCas(NadcasRozdielRok)
                '---nadcasy z uzavierok aktualneho roka----

            Catch ex As CalriTro.CDSException
                ex.InfoText = "zam.OsCislo:" & Zam.OsCislo
                RaiseEvent OnMessageException(ex)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať prenos nadčasu z minulého mesiaca.")
            Catch ex As Exception
                Dim chyba As New CalriTro.CDSException(ex.Message, ex, "DZ-SpracujDochadzku2")
                RaiseEvent OnMessageException(chyba)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať prenos nadčasu z minulého mesiaca.")
            End Try

        End If


        'Nacita rozne typy pracovnych transakcii ak existuju
        Dim SpracNadcas As Boolean = Zam.SledNadcasAN
        ' The employee's work transactions for the period are loaded before the day loop. The
        ' extra allowance transactions are loaded only with DB_Rozs2.
        NacitajPTVstupy(DatOd, DatDo, Zam)
        If Nastavenia.DB_Rozs2 Then
            NacitajPTZamPripl(DatOd, DatDo, Zam)
        End If

        ' SpracNadcas holds the tracking flag as it stands after the order lookup and the
        ' preliminary pass. The day loop uses that captured value.
        If SpracNadcas = True Then
            RaiseEvent OnPridajProtokol(Zam.OsCislo, " *** Spracovanie nadčasov ***")
        Else
            RaiseEvent OnPridajProtokol(Zam.OsCislo, " *** Bez spracovania nadčasov ***")
        End If


        '*************   Vlastny vypocet pre kazdy den

        Dim datum As Date = DatOd
        Dim IDPoslVstup As Integer = -1
        Dim PredchDenNocna As Boolean
        Dim CasPoslPrerus As Date
        Dim KalProsl As Kalendar
        ' The calendar and last interruption are taken as of the day before DatOd, so that the
        ' first day sees the state carried in from outside the period. IDPoslVstup keeps -1 when
        ' nothing was found, and that value is checked further down.
        VratKalendarPoslPrerusKuDnu(Zam.OsCislo, DateAdd(DateInterval.Day, -1, datum), KalProsl, Nothing, CasPoslPrerus, PredchDenNocna, IDPoslVstup)
        ' FondKalProsl is the calendar's full-day length on the day before DatOd. The
        ' closings-based vacation calculation later divides by it. When no calendar was found it
        ' stays the default Date, and that calculation checks that the converted seconds are above
        ' zero first.
        Dim FondKalProsl As Date
        If Not KalProsl Is Nothing Then
            FondKalProsl = KalProsl.DlzkaCelodenne
        End If

        'Nasleduje sumarizacia cerpania prerus na uzavierku a dovolenku
        If Nastavenia.SumarPrerUzav <> "" Or Nastavenia.SumarPrerUzavInd = "1" Then
            ' With SumarPrerUzavInd "0", the codes and limits come from the SumarPrerUzav setting.
            ' With "1", they come from the employee's own yearly entitlement rows. Any other value
            ' of SumarPrerUzavInd adds no rows here.
            If Nastavenia.SumarPrerUzavInd = "0" And Nastavenia.SumarPrerUzav <> "" Then
                'sumarizacia cerpania prerus bez ohladu na narok u zamestnanca
                Dim ZoznamUzav() As String = Split(Nastavenia.SumarPrerUzav, ",")
                If ZoznamUzav.Length > 0 Then
                    Dim PrerusUzav As New UzavPrerOp
                    PrerusUzav.Init(DBConn)
                    Dim Where As String = ""
                    ' Closing interruptions are taken from the months of ObdobieOd's year that
                    ' come before its month. An April period, for example, reads months 1 to 3.
                    Where = "OsCislo ='" & Zam.OsCislo & "' AND " &
                            "RokUzav =" & CStr(ObdobieOd.Year) & " AND " &
                            "MesiacUzav<" & CStr(ObdobieOd.Month)
                    PrerusUzav.WhereString = Where
                    PrerusUzav.LoadData()
                    Dim i As Integer
                    ' Each item has the form "code|limit" or just "code". The part before "|" is
                    ' the interruption code, and the optional part after it is the limit.
                    For i = 0 To ZoznamUzav.Length - 1
                        Dim ZoznamUzavKod() As String
                        ZoznamUzavKod = Split(ZoznamUzav(i), "|")
                        Dim KodPrerUzav As String
                        KodPrerUzav = ZoznamUzavKod(0)
                        Dim LimitPrerUzav As String
                        LimitPrerUzav = ""
                        If ZoznamUzavKod.Length > 1 Then
                            LimitPrerUzav = ZoznamUzavKod(1)
                        End If
                        Dim UzavPrerRow As DataRow
                        UzavPrerRow = TableSumarPrerUzav.NewRow
                        UzavPrerRow("OsCislo") = Zam.OsCislo
                        Dim SekundUzavPrer As Integer
                        SekundUzavPrer = 0
                        Dim j As Integer
                        If PrerusUzav.cisDataTable.Rows.Count > 0 Then
                            For j = 0 To PrerusUzav.cisDataTable.Rows.Count - 1
                                ' Codes are compared without regard to case, and all closing rows
                                ' for the same code are added together in seconds.
                                If UCase(PrerusUzav.cisDataTable.Rows(j)("KodPrerus") & "") = KodPrerUzav.ToUpper Then
                                    SekundUzavPrer = SekundUzavPrer + HMTime.StringToSek(PrerusUzav.cisDataTable.Rows(j)("DlzkaUzavPrer"))
                                End If
                            Next
                        End If
                        UzavPrerRow("KodPrerus") = KodPrerUzav
                        UzavPrerRow("SkrPrerus") = VratSkratkuPrerusenia(KodPrerUzav)
                        If SekundUzavPrer > 0 Then
                            UzavPrerRow("SumarPrerusUzav") = HMTime.SekToString(SekundUzavPrer)
                        Else
                            UzavPrerRow("SumarPrerusUzav") = ""
                        End If
                        UzavPrerRow("Prekrocene") = ""
                        UzavPrerRow("PrekroceneTyp") = ""
                        Dim LimitPrerUzavText As String = ""
                        Dim LimitPrerUzavSek As Integer = 0
                        If Not LimitPrerUzav = "" Then
                            ' Limit "A..." takes the rest of the text as a time. For example,
                            ' "A40:00" gives 40:00. Limit "K" is derived from the calendar. Any
                            ' other first letter leaves the limit empty and zero.
                            Select Case Mid(LimitPrerUzav, 1, 1).ToUpper
                                Case "A"
                                    LimitPrerUzavText = Mid(LimitPrerUzav, 2)
                                    LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzavText)

                                Case "K"
                                    If Not KalProsl Is Nothing Then
                                        ' The "K" limit is seven full calendar days, cut for an
                                        ' employee who started in DatOd's year. A start in months
                                        ' 1 to 4 keeps all of it, 5 to 8 keeps two thirds, and 9
                                        ' to 12 keeps one third. With an 8:00 day: 56:00, 37:20 or
                                        ' 18:40.
                                        If DateAndTime.Year(Zam.DatNastup) = DateAndTime.Year(DatOd) Then
                                            'narok sa kráti podla mesiaca nastupu v roku
                                            LimitPrerUzavText = CStr(KalProsl.DlzkaCelodenne)
                                            If DateAndTime.Month(Zam.DatNastup) >= 1 And DateAndTime.Month(Zam.DatNastup) <= 4 Then
                                                LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzavText) * 7
                                            ElseIf DateAndTime.Month(Zam.DatNastup) >= 5 And DateAndTime.Month(Zam.DatNastup) <= 8 Then
                                                '2/3 naroku
                                                LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzavText) * 7 * (2 / 3)
                                            Else
                                                '1/3 naroku
                                                LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzavText) * 7 * (1 / 3)
                                            End If
                                        Else
                                            LimitPrerUzavText = CStr(KalProsl.DlzkaCelodenne)
                                            LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzavText) * 7
                                        End If
                                        ' For "K" the limit text is rebuilt from the seconds, so
                                        ' Limit always shows the reduced value.
                                        LimitPrerUzavText = HMTime.SekToString(LimitPrerUzavSek)
                                    End If
                            End Select
                            ' PrekroceneTyp "M" means the earlier months' closings alone already
                            ' exceed the limit. The daily check in the loop updates only rows
                            ' whose PrekroceneTyp is still empty, so an "M" row is never re-dated.
                            If LimitPrerUzavSek > 0 Then
                                If SekundUzavPrer > LimitPrerUzavSek Then
                                    UzavPrerRow("Prekrocene") = ""
                                    UzavPrerRow("PrekroceneTyp") = "M"
                                End If
                            End If
                        End If

                        UzavPrerRow("Limit") = LimitPrerUzavText

                        Dim ZostatokDniUzavPrer As Decimal

                        If Not KalProsl Is Nothing Then
                            ZostatokDniUzavPrer = 0
                            If HMTime.TimeToSek(KalProsl.DlzkaCelodenne) > 0 Then
                                ' The remaining days are (limit − used) / full-day length, rounded
                                ' to two places. For example, limit 56:00, used 20:00 and an 8:00
                                ' day give 4.5. Use beyond the limit gives a negative value.
                                ZostatokDniUzavPrer = CGlobalLibrary.zaokruhlenie2((HMTime.StringToSek(LimitPrerUzavText) - SekundUzavPrer) / HMTime.TimeToSek(KalProsl.DlzkaCelodenne), CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2) 'na 2 desatinne miesta
                                UzavPrerRow("ZostatokDni") = ZostatokDniUzavPrer
                            End If

                        End If

                        TableSumarPrerUzav.Rows.Add(UzavPrerRow)

                    Next
                End If
            ElseIf Nastavenia.SumarPrerUzavInd = "1" Then

                'sumarizacia cerpania prerus vzhladom k nastavenemu naroku zamestnanca

                Dim NarokPrer As New ZamPrerNarokOp
                ' In entitlement mode the employee's rows for ObdobieOd's year decide which codes
                ' get a row. With no entitlement rows, TableSumarPrerUzav gets nothing for this
                ' employee.
                NarokPrer.Init(DBConn)
                NarokPrer.WhereString = "OsCislo='" & Zam.OsCislo & "' AND PrerNarokRok=" & CStr(ObdobieOd.Year)
                NarokPrer.LoadData()
                If NarokPrer.cisDataTable.Rows.Count > 0 Then

                    Dim PrerusUzav As New UzavPrerOp
                    PrerusUzav.Init(DBConn)
                    Dim Where As String = ""
                    Where = "OsCislo ='" & Zam.OsCislo & "' AND " &
                            "RokUzav =" & CStr(ObdobieOd.Year) & " AND " &
                            "MesiacUzav<" & CStr(ObdobieOd.Month)
                    PrerusUzav.WhereString = Where
                    PrerusUzav.LoadData()

                    For i As Integer = 0 To NarokPrer.cisDataTable.Rows.Count - 1
                        Dim KodPrerUzav As String = CStr(NarokPrer.cisDataTable.Rows(i)("KodPrerus"))
                        Dim LimitPrerUzav As String = CStr(NarokPrer.cisDataTable.Rows(i)("PrerNarokPrer") & "")
                        Dim UzavPrerRow As DataRow
                        UzavPrerRow = TableSumarPrerUzav.NewRow
                        UzavPrerRow("OsCislo") = Zam.OsCislo
                        Dim SekundUzavPrer As Integer = 0
                        If PrerusUzav.cisDataTable.Rows.Count > 0 Then
                            For j As Integer = 0 To PrerusUzav.cisDataTable.Rows.Count - 1
                                If UCase(PrerusUzav.cisDataTable.Rows(j)("KodPrerus") & "") = KodPrerUzav.ToUpper Then
                                    SekundUzavPrer = SekundUzavPrer + HMTime.StringToSek(PrerusUzav.cisDataTable.Rows(j)("DlzkaUzavPrer"))
                                End If
                            Next
                        End If
                        UzavPrerRow("KodPrerus") = KodPrerUzav
                        UzavPrerRow("SkrPrerus") = VratSkratkuPrerusenia(KodPrerUzav)
                        If SekundUzavPrer > 0 Then
                            UzavPrerRow("SumarPrerusUzav") = HMTime.SekToString(SekundUzavPrer)
                        Else
                            UzavPrerRow("SumarPrerusUzav") = ""
                        End If
                        UzavPrerRow("Prekrocene") = ""
                        UzavPrerRow("PrekroceneTyp") = ""
                        Dim LimitPrerUzavSek As Integer = 0
                        If Not LimitPrerUzav = "" Then
                            ' Here the limit is taken from PrerNarokPrer as a plain time, with no
                            ' "A" or "K" prefix handling.
                            LimitPrerUzavSek = HMTime.StringToSek(LimitPrerUzav)
                            If LimitPrerUzavSek > 0 Then
                                If SekundUzavPrer > LimitPrerUzavSek Then
                                    UzavPrerRow("Prekrocene") = ""
                                    UzavPrerRow("PrekroceneTyp") = "M"
                                End If
                            End If
                        End If

                        UzavPrerRow("Limit") = LimitPrerUzav

                        Dim ZostatokDniUzavPrer As Decimal
                        ZostatokDniUzavPrer = 0
                        ' This remaining-days calculation is the same as in the settings-based
                        ' mode. It also needs the calendar to have a full-day length greater than
                        ' zero.
                        If Not KalProsl Is Nothing AndAlso HMTime.TimeToSek(KalProsl.DlzkaCelodenne) > 0 Then
                            ZostatokDniUzavPrer = CGlobalLibrary.zaokruhlenie2((HMTime.StringToSek(LimitPrerUzav) - SekundUzavPrer) / HMTime.TimeToSek(KalProsl.DlzkaCelodenne), CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2) 'na 2 desatinne miesta
                            UzavPrerRow("ZostatokDni") = ZostatokDniUzavPrer
                        End If

                        TableSumarPrerUzav.Rows.Add(UzavPrerRow)

                    Next i
                End If
                NarokPrer = Nothing

            End If
        End If


        ' vygenkal becomes True on the first day whose calendar has PrioritaKalAN off, or whose
        ' calendar has it on and still yields a Doba. After the loop it is stored in VygenerKal.
        Dim vygenkal As Boolean = False
        Dim PoslVstup As Vstup
        ' When the entry could not be found through the previous day's state (IDPoslVstup still
        ' -1), NacitajPoslVstup looks it up separately. This happens only when PrerZPredchDna is
        ' "1".
        If Nastavenia.PrerZPredchDna = "1" Then
            If IDPoslVstup = -1 Then
                NacitajPoslVstup(datum, Zam.OsCislo, IDPoslVstup, PoslVstup)
            End If
        End If

        ' PoslPMKD starts from the carried-in overtime, and after each day it is replaced by that
        ' day's PMKD. So SpracujPoDni always receives the previous day's value, and the first day
        ' receives the carry.
        Dim PoslPMKD As String
        PoslPMKD = CStr(rowDOCH("NadcasMinMesiac") & "")

        Dim CasPoslPrerusPred As Date = Nothing
        Dim CasPoslVstup As Date = Nothing
        Dim DobaDen As Doba
        Dim KalDen As Kalendar
        ' PocetDniSPruznouDobou starts at zero and is passed to SpracujDen1x for every employed
        ' day. The non-tracking branch after the loop checks whether it is above zero.
        Dim PocetDniSPruznouDobou As Integer

        Dim denpom As DataRow
        Do

            ' A new row is built for every date, including days outside employment, and is added
            ' to TableDennyPrehlad only at the end of the iteration.
            denpom = TableDennyPrehlad.NewRow
            denpom("Datum") = datum
            denpom("Den") = GlobalLibX.Den(datum, False)
            denpom("Sviatok") = "0"

            ' Sviatok codes: "0" is a working day, and "1" is a Saturday, or a Sunday when
            ' VyhDenNE is "1". A holiday turns "0" into "2" and "1" into "3". For example, a
            ' holiday on a Saturday gives "3", and a holiday on a Sunday with VyhDenNE "0" gives
            ' "2".
            If datum.DayOfWeek = DayOfWeek.Saturday Then
                denpom("Sviatok") = "1"
            End If

            If datum.DayOfWeek = DayOfWeek.Sunday Then
                If Nastavenia.VyhDenNE = "1" Then
                    denpom("Sviatok") = "1"
                Else
                    denpom("Sviatok") = "0"
                End If
            End If


            denpom(mPrerOdchod.KodPrerus) = PrerOdchod

            ' A date counts as a holiday only when memTSviatky has exactly one row for it.
            If memTSviatky.Select("DatumSv='" & datum & "'").Length = 1 Then
                If denpom("Sviatok") = "0" Then
                    denpom("Sviatok") = "2"
                Else
                    denpom("Sviatok") = "3"
                End If
            End If

            ' Chyba starts at "0". Codes 0, 10, 12, 13 and 14 are the ones that still let the day
            ' be evaluated by SpracujPoDni.
            denpom("Chyba") = "0"
            denpom("OsCislo") = Zam.OsCislo

            Dim VyhodnotenieNeodSvZP As Boolean
            VyhodnotenieNeodSvZP = False

            rowDOCH("PosledneFiktPrerus") = ""

            'vypocet dochadzky za jeden den
            Dim jeZamestnany As Boolean = CGlobalLibrary.KontrolaZamDatumNastupVystup(Zam.DatNastup, Zam.DatVystup, datum)
            ' The last interruption end is saved before SpracujDen1x gets CasPoslPrerus, because
            ' the transition step needs the value from before this day.
            CasPoslPrerusPred = CasPoslPrerus
            ' CasPoslVstup is reset every day, so a day where SpracujDen1x is not called starts
            ' with no last-entry time.
            CasPoslVstup = Nothing

            ' Days before DatNastup or after DatVystup, as judged by KontrolaZamDatumNastupVystup,
            ' skip the day calculation but still get a stored row.
            If jeZamestnany Then
                SpracujDen1x(datum, Zam, denpom, rowDOCH, SpracNadcas, PredchDenNocna, CasPoslPrerus, IDPoslVstup, CasPoslVstup, DobaDen, KalDen, PoslVstup, CBool(Zam.AutDoplnanie), VyhodnotenieNeodSvZP, PocetDniSPruznouDobou)
            End If

            If Nastavenia.PrerusPrechod <> "" Then
                'pri nocnej dobe ostava koncovy cas v mieste prechodu
                Dim AktDenNocna As Boolean
                AktDenNocna = False
                Dim DatumPrechodKoniec As Date
                DatumPrechodKoniec = Nothing
                ' For a night Doba, the transition interval ends at the CasPoslPrerus that
                ' SpracujDen1x produced for this day. Otherwise DatumPrechodKoniec stays Nothing.
                ' CasPoslPrerusPred supplies the start from before the day.
                If Not DobaDen Is Nothing AndAlso DobaDen.NocnaAN Then
                    AktDenNocna = True
                    DatumPrechodKoniec = CasPoslPrerus
                End If

                SpracujDenPrechody1x(Zam, datum, CasPoslPrerusPred, DatumPrechodKoniec, denpom, rowDOCH, PredchDenNocna, AktDenNocna)
            End If

            ' System processing runs after the transition step, so it sees the day row as already
            ' changed by both earlier steps.
            If Nastavenia.PrerusStrSys <> "" Then
                SpracujDenStrSys1x(Zam, datum, denpom, rowDOCH)
            End If
            ' With PrerZPredchDna "0", no day is allowed to see the previous day's entry.
            If Nastavenia.PrerZPredchDna = "0" Then
                'vynulovat
                PoslVstup = Nothing
            End If

            If vygenkal = False Then
                If Not KalDen Is Nothing Then
                    If KalDen.PrioritaKalAN = False Then
                        vygenkal = True
                    Else
                        If Not DobaDen Is Nothing Then
                            vygenkal = True
                        End If
                    End If

                End If
            End If

            ' When VyhAkChybKor is "1", a day with a non-accepted error but a correction mark is
            ' treated as correct. The mark can be exactly "K", or a longer text starting with "K",
            ' which is cut down to "K". This must run before the evaluation check below so that
            ' such days are evaluated.
            If GlobalLibX.Nastavenia.VyhAkChybKor = "1" AndAlso Not (denpom("Chyba") = "0" Or denpom("Chyba") = "12" Or denpom("Chyba") = "10" Or denpom("Chyba") = "13" Or denpom("Chyba") = "14") Then
                'pri korekcii sa chyba dna nevyhodnocuje
                If denpom("KorekciaDenPrehl") & "" = "K" Then
                    denpom("Chyba") = "0"
                ElseIf Len(denpom("KorekciaDenPrehl") & "") > 1 Then
                    If Mid(denpom("KorekciaDenPrehl") & "", 1, 1) = "K" Then
                        denpom("KorekciaDenPrehl") = "K"
                        denpom("Chyba") = "0"
                    End If
                End If
            End If

            If jeZamestnany Then
                ' Only accepted error codes are passed on to SpracujPoDni. Other days keep their
                ' error, and their row is stored without that evaluation.
                If denpom("Chyba") = "0" Or denpom("Chyba") = "12" Or denpom("Chyba") = "10" Or denpom("Chyba") = "13" Or denpom("Chyba") = "14" Then
                    Dim Toler As Integer
                    Toler = Zam.Tolerancia
                    ' The tolerance is the larger of the employee's and the Doba's, where the
                    ' Doba's value counts only if it is positive. For example, employee -1 and
                    ' Doba 10 give 10, employee 15 and Doba 10 give 15, and employee -1 with no
                    ' Doba tolerance stays -1.
                    If Not DobaDen Is Nothing Then
                        If DobaDen.Tolerancia > 0 Then
                            If DobaDen.Tolerancia > Toler Then
                                Toler = DobaDen.Tolerancia
                            End If
                        End If
                    End If

                    SpracujPoDni(Zam, DobaDen, SpracNadcas, denpom, rowDOCH, KalDen, Toler, datum, GlobalLibX.CeleMenoZam(Zam), VyhodnotenieNeodSvZP, DruheSpracSNadcasom, PoslPMKD, PrerOdchod)

                End If
                ' Interruption sums are updated for every employed day, including days whose error
                ' kept them out of SpracujPoDni.
                X1VypocetSumarizaciePrerus2(denpom)
                If GlobalLibX.Nastavenia.DB_Zak2 Then
                    X1VypocetSumarizacieZak2(denpom)
                End If


                ' Each day's time on a limited interruption is added to its closing row. The first
                ' day on which the running total goes above the limit is stored in Prekrocene with
                ' type "A". For example, limit 56:00, total 54:00 and a day of 8:00 make 62:00, so
                ' that day's date is recorded.
                If Nastavenia.SumarPrerUzav <> "" Or Nastavenia.SumarPrerUzavInd = "1" Then
                    Dim RowsSumarUzavPrer As DataRow()
                    RowsSumarUzavPrer = TableSumarPrerUzav.Select("OsCislo='" & Zam.OsCislo & "'")
                    Dim i As Integer
                    For i = 0 To RowsSumarUzavPrer.Length - 1
                        Dim Rowkont As DataRow
                        Rowkont = RowsSumarUzavPrer(i)
                        Dim KodPrerKont As String
                        KodPrerKont = CStr(Rowkont("KodPrerus"))
                        If denpom(KodPrerKont) & "" <> "" Then

                            Dim Prerlimit As String
                            Prerlimit = Rowkont("Limit")
                            Dim PrerSumarDni As String
                            PrerSumarDni = HMTime.VratCasBezKorekcie(HMTime.TimeAdd(Rowkont("SumarPrerusUzav") & "", denpom(KodPrerKont) & ""))
                            Rowkont("SumarPrerusUzav") = PrerSumarDni
                            ' Rows already marked "M" or "A" are skipped, so the recorded date
                            ' stays the first day the limit was passed.
                            If (Rowkont("PrekroceneTyp") & "") = "" Then
                                If Prerlimit <> "" Then
                                    If HMTime.StringToSek(Prerlimit) < HMTime.StringToSek(CStr(Rowkont("SumarPrerusUzav"))) Then
                                        Rowkont("Prekrocene") = Format(denpom("Datum"), "dd.MM.yyyy")
                                        Rowkont("PrekroceneTyp") = "A"
                                    End If
                                End If
                            End If

                        End If
                    Next

                End If
            End If

            ' The value "CD" is cleared from Odchod before the row is stored.
            If denpom("Odchod") & "" = "CD" Then
                denpom("Odchod") = ""
            End If

            TableDennyPrehlad.Rows.Add(denpom)

            ' PMKD is read from the finished row, so the next day gets this day's final value.
            PoslPMKD = CStr(denpom("PMKD") & "")

            denpom = Nothing
            ' The loop tests its condition at the end, so at least one day row is produced even
            ' when DatDo is before DatOd.
            datum = DateAdd(DateInterval.Day, 1, datum)

        Loop Until datum > DatDo

        ' The last row of TableSumarDoch is rowDOCH here, so this is the same as setting
        ' VygenerKal on rowDOCH.
        TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("VygenerKal") = vygenkal

        'SUMARY
        If rowDOCH("StrListky") & "" = "" Then
            rowDOCH("StrListky") = 0
        End If
        '--------------------------DOVOLENKA-------------------------
        If GlobalLibX.Nastavenia.PrerusDOV <> "" AndAlso GlobalLibX.Nastavenia.SumarPrerUzavInd = "0" Then
            ' With VyhZostCerpDov2 "1", vacation is turned into days one day at a time, using each
            ' day's own fund. Otherwise the closing totals are divided by a single calendar
            ' full-day length.
            If GlobalLibX.Nastavenia.VyhZostCerpDov2 = "1" Then
                Dim DovolDniSumSpolu As Decimal
                Dim DovolDniSumSpoluSek As Integer
                Dim DovolDniZostSum As Decimal
                Dim DovolDniAktMesiac As Decimal
                Dim DovolenkaNearovnaneCislo As Decimal
                Dim Sek As Integer
                Dim FondDna As Integer

                'cerpanie dovolenky z predchadzajucich mesiacov roka
                Dim rokDov As Integer = ObdobieOd.Year
                ' Earlier months run from January to the month before ObdobieOd. A January period
                ' skips this block, which also avoids building a month 0 for DaysInMonth.
                Dim mesDov As Integer = ObdobieOd.Month - 1
                If ObdobieOd.Month > 1 Then
                    Dim DovolOZRO, DovolOZROdo As Date
                    DovolOZRO = DateSerial(rokDov, 1, 1)
                    DovolOZROdo = DateSerial(rokDov, mesDov, Date.DaysInMonth(rokDov, mesDov))
                    Dim DOUZAV As New DochZamOAOp("dsDochZamA")
                    DOUZAV.Init(DBConn)
                    ' LIKE '%code;%' narrows the stored days to those whose ZoznamPrerus mentions
                    ' the vacation code. The exact entry is then found by parsing.
                    DOUZAV.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(DovolOZRO) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(DovolOZROdo) &
                                        "' AND OsCislo='" & Zam.OsCislo & "' AND ZoznamPrerus like '%" & GlobalLibX.Nastavenia.PrerusDOV & ";%'"
                    DOUZAV.LoadData()

                    For Each row As DataRow In DOUZAV.cisDataTable.Rows
                        Sek = 0
                        FondDna = HMTime.StringToSek(row("Fond") & "")
                        ' ZoznamPrerus holds "code;time" pairs separated by "|". The first pair
                        ' with exactly two parts whose code matches PrerusDOV gives the vacation
                        ' time for that day.
                        Dim podzoznam() As String = Split(row("ZoznamPrerus") & "", "|")
                        Dim i As Integer
                        For i = 0 To podzoznam.Length - 1
                            Dim pdpDovol() As String = Split(podzoznam(i), ";")
                            If pdpDovol.Length = 2 Then
                                If pdpDovol(0) = GlobalLibX.Nastavenia.PrerusDOV Then
                                    Sek = HMTime.StringToSek(pdpDovol(1))
                                    Exit For
                                End If
                            End If
                        Next
                        ' Each day's vacation is counted as a share of that day's fund, rounded to
                        ' two places before it is added. For example, 4:00 against an 8:00 fund
                        ' adds 0.5. Days with no fund or no vacation add nothing.
                        If Sek > 0 AndAlso FondDna > 0 Then
                            DovolDniSumSpoluSek = DovolDniSumSpoluSek + Sek
                            DovolDniSumSpolu = DovolDniSumSpolu + CGlobalLibrary.zaokruhlenie2(Sek / FondDna, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                        End If
                    Next

                End If

                'cerpanie dovolenky v aktualnom obdobi
                DovolDniAktMesiac = 0
                Dim denTab() As DataRow
                ' All of the employee's rows in TableDennyPrehlad are read for the current part,
                ' so the just-finished day loop supplies this period's vacation.
                denTab = TableDennyPrehlad.Select("OsCislo='" & Zam.OsCislo & "'")
                For Each denRow As DataRow In denTab
                    Sek = 0
                    FondDna = HMTime.StringToSek(denRow("Fond") & "")
                    If denRow.Item(GlobalLibX.Nastavenia.PrerusDOV) & "" <> "" Then
                        Sek = HMTime.StringToSek(denRow.Item(GlobalLibX.Nastavenia.PrerusDOV) & "")
                        If Sek > 0 AndAlso FondDna > 0 Then
                            DovolDniSumSpoluSek = DovolDniSumSpoluSek + Sek
                            DovolenkaNearovnaneCislo = CGlobalLibrary.zaokruhlenie2(Sek / FondDna, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                            DovolDniSumSpolu = DovolDniSumSpolu + DovolenkaNearovnaneCislo
                            DovolDniAktMesiac = DovolDniAktMesiac + DovolenkaNearovnaneCislo
                        End If
                    End If
                Next

                'celkovy narok na dovolenku
                Dim DovolZarocNarok As Decimal
                ' The entitlement in days is this year's entitlement plus what was left from the
                ' previous year.
                DovolZarocNarok = Zam.DovolenkaNarok + Zam.DovolenkaNarokMinRok

                rowDOCH("DovolDniSum") = CStr(DovolDniSumSpolu) & "      (" & HMTime.SekToString(DovolDniSumSpoluSek) & ")"

                ' With no vacation taken at all, the remainder is the full entitlement. Otherwise
                ' it is entitlement − days used. For example, 25 + 3 entitlement with 6.5 days
                ' used leaves 21.5.
                If DovolDniSumSpoluSek > 0 Then
                    DovolDniZostSum = DovolZarocNarok - DovolDniSumSpolu
                    rowDOCH("DovolDniZostSum") = DovolDniZostSum
                Else
                    DovolDniZostSum = DovolZarocNarok
                    rowDOCH("DovolDniZostSum") = DovolDniZostSum
                End If

                rowDOCH("DovolDniAktMesiac") = DovolDniAktMesiac
            Else

                ' In this mode, earlier vacation comes from the closings of months before
                ' ObdobieOd's month in the same year. This period's vacation is added from
                ' SumarPrerus in TableSumarPrer.
                Dim uzOp As New UzavPrerOp
                uzOp.Init(DBConn)
                Dim where As String
                where = "OsCislo ='" & Zam.OsCislo & "' AND " &
                        "KodPrerus = '" & GlobalLibX.Nastavenia.PrerusDOV & "' AND " &
                        "RokUzav =" & CStr(ObdobieOd.Year) & " AND " &
                        "MesiacUzav<" & CStr(ObdobieOd.Month)
                uzOp.WhereString = where
                uzOp.LoadData()
                Dim UzavPrerSum As Decimal
                Dim UzavPrerSumSek As Integer
                Dim FondSek As Integer
                Dim FondDni As Decimal
                FondSek = HMTime.TimeToSek(FondKalProsl)

                For Each row As DataRow In uzOp.cisDataTable.Rows
                    UzavPrerSumSek = UzavPrerSumSek + HMTime.StringToSek(row("DlzkaUzavPrer"))
                Next

                Dim sumUzav As Integer
                Dim listarray() As DataRow
                listarray = TableSumarPrer.Select("OsCislo='" & Zam.OsCislo & "' AND KodPrerus ='" & GlobalLibX.Nastavenia.PrerusDOV & "'")
                If listarray.Length > 0 Then
                    UzavPrerSumSek = UzavPrerSumSek + HMTime.StringToSek(listarray(0)("SumarPrerus") & "")
                    sumUzav = HMTime.StringToSek(listarray(0)("SumarPrerus") & "")
                End If

                ' Both totals are converted using FondSek and rounded to one place. When FondSek
                ' is 0, UzavPrerSum and FondDni stay 0.
                If FondSek > 0 Then
                    UzavPrerSum = CGlobalLibrary.zaokruhlenie2(UzavPrerSumSek / FondSek, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 1)
                    FondDni = CGlobalLibrary.zaokruhlenie2(sumUzav / FondSek, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 1)
                End If
                Dim DovolZarocNarokSek As Integer
                Dim DovolZostatokSek As Integer
                Dim DovolZostatok As Decimal

                ' The entitlement is turned into seconds using the same day length. For example,
                ' 28 days × 8:00 give 224:00, and with 50:00 used the remainder is 174:00, or 21.8
                ' days after rounding 21.75.
                DovolZarocNarokSek = (Zam.DovolenkaNarok + Zam.DovolenkaNarokMinRok) * FondSek

                ' The remainder is written only when the entitlement in seconds is positive, which
                ' also needs a calendar day length.
                If DovolZarocNarokSek > 0 Then
                    DovolZostatokSek = DovolZarocNarokSek - UzavPrerSumSek
                    DovolZostatok = CGlobalLibrary.zaokruhlenie2(DovolZostatokSek / FondSek, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 1)

                    rowDOCH("DovolDniZostSum") = CStr(DovolZostatok) & "      (" & HMTime.SekToString(DovolZostatokSek) & ")"
                End If


                rowDOCH("DovolDniSum") = CStr(UzavPrerSum) & "      (" & HMTime.SekToString(UzavPrerSumSek) & ")"
                rowDOCH("DovolDniAktMesiac") = FondDni

            End If
        End If
        '--------------------------DOVOLENKA-------------------------

        'kalendar ku koncu obdobia
        Dim KalProsld As Kalendar = Nothing
        Dim DobaProsld As Doba
        Dim KorDobyProsld As String = ""
        Dim FondProsld As Date = Nothing
        Dim PovDobaProsld As String = ""

        ' The calendar valid on ObdobieDo is used for the rest of the method: the list of its
        ' Dobas, the plan fund and the rounding rules.
        VratKalendarDobaKuDnu(Zam.OsCislo, ObdobieDo, KalProsld, DobaProsld, KorDobyProsld, FondProsld, PovDobaProsld)

        If Not KalProsld Is Nothing Then
            Dim DistrDobyKalRows() As DataRow = memTDistDobyKal.Select("KodKal='" & KalProsld.KodKal & "'")
            ' ZoznamDobyKalendara is built as "|A|B|" with a "|" on both sides of every code. A
            ' code can therefore be found by searching for "|code|" without partial matches. The
            ' list is rebuilt only when a calendar was found.
            ZoznamDobyKalendara = "|"
            For Each row As DataRow In DistrDobyKalRows
                ZoznamDobyKalendara = ZoznamDobyKalendara & row("KodDoba") & "|"
            Next
        End If

        rowDOCH("FondPodlaKalPlan") = ""
        Dim FondPodlaKalPlanZamana As Boolean = False
        ' Plan fund precedence: first the employee's own plan for the month, then the calendar's
        ' plan for the month, and then the calendar's plan scaled to the period. Each later source
        ' is tried only while FondPodlaKalPlanZamana is still False.
        If GlobalLibX.Nastavenia.DB_ZamPlanFond AndAlso HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            Dim planZamOp As New ZamPlanOp
            planZamOp.Init(GlobalLibX.DBConnection)
            planZamOp.WhereString = "PlanZamRok=" & ObdobieDo.Year & " AND PlanZamMesiac=" & ObdobieDo.Month & " AND OsCislo='" & Zam.OsCislo & "'"
            planZamOp.LoadData()
            If planZamOp.cisDataTable.Rows.Count = 1 Then
                rowDOCH("FondPodlaKalPlan") = planZamOp.cisDataTable.Rows(0)("PlanZamFond") & ""
                FondPodlaKalPlanZamana = True
            End If
        End If
        If Not FondPodlaKalPlanZamana AndAlso GlobalLibX.Nastavenia.DB_RozsUzav AndAlso Not KalProsld Is Nothing AndAlso HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            Dim planKalOp As New KalPlanOp
            planKalOp.Init(GlobalLibX.DBConnection)
            planKalOp.WhereString = "PlanKalRok=" & ObdobieDo.Year & " AND PlanKalMesiac=" & ObdobieDo.Month & " AND KodKal='" & KalProsld.KodKal & "'"
            planKalOp.LoadData()
            If planKalOp.cisDataTable.Rows.Count = 1 Then
                rowDOCH("FondPodlaKalPlan") = planKalOp.cisDataTable.Rows(0)("PlanKalFond") & ""
                FondPodlaKalPlanZamana = True
            End If
        End If

        'ak je cele obdobie v rovnakom mesiaci, fond sa pomerne prepocita
        If Not FondPodlaKalPlanZamana AndAlso GlobalLibX.Nastavenia.DB_RozsUzav AndAlso Not KalProsld Is Nothing AndAlso HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo) Then
            Dim planKalOp As New KalPlanOp
            planKalOp.Init(GlobalLibX.DBConnection)
            planKalOp.WhereString = "PlanKalRok=" & ObdobieDo.Year & " AND PlanKalMesiac=" & ObdobieDo.Month & " AND KodKal='" & KalProsld.KodKal & "'"
            planKalOp.LoadData()
            If planKalOp.cisDataTable.Rows.Count = 1 Then
                ' The scaled fund divides the month plan by the number of weekdays in the month
                ' and multiplies by the weekdays in the period. Only Saturdays and Sundays are
                ' excluded. For example, a 168:00 plan over 21 weekdays gives 8:00 per day, and a
                ' period with 10 weekdays gets 80:00.
                Dim DlzkaObdoby As Long = DateAndTime.DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo) + 1
                Dim SumaDivDni As Integer
                'zisti pocet pracovnych dni v mesiaci
                For iDen As Integer = 0 To DateTime.DaysInMonth(ObdobieOd.Year, ObdobieOd.Month) - 1 Step 1
                    Dim NovyDatum As Date
                    NovyDatum = DateAdd(DateInterval.Day, iDen, DateSerial(ObdobieOd.Year, ObdobieOd.Month, 1))
                    Select Case NovyDatum.DayOfWeek
                        Case DayOfWeek.Sunday
                        Case DayOfWeek.Saturday
                        Case Else
                            SumaDivDni += 1
                    End Select
                Next
                'zisti pocet pracovnych dni v obdobi
                Dim PracDniObdobia As Integer
                For AllDays As Integer = 0 To DlzkaObdoby - 1 Step 1
                    Dim NovyDatum As Date
                    NovyDatum = DateAdd(DateInterval.Day, AllDays, ObdobieOd)
                    Select Case NovyDatum.DayOfWeek
                        Case DayOfWeek.Sunday
                        Case DayOfWeek.Saturday
                        Case Else
                            PracDniObdobia += 1
                    End Select
                Next

                Dim FondNaPracDen As Object

                FondNaPracDen = HMTime.StringToSek(planKalOp.cisDataTable.Rows(0)("PlanKalFond") & "") / SumaDivDni

                If FondNaPracDen > 0 Then
                    rowDOCH("FondPodlaKalPlan") = HMTime.SekToString(FondNaPracDen * PracDniObdobia)
                End If
            End If
        End If


        ' With KalZaokObd "1", the totals are rounded by the period-end calendar's OrezanieDoba. A
        ' total is written back and logged only when ZaokruhliVyslednyCas reports through
        ' Zaokruhlene that it actually changed the value.
        If GlobalLibX.Nastavenia.KalZaokObd = "1" AndAlso Not KalProsld Is Nothing Then
            'zaokruhluje sa vysledok podla moznosti zaokruhlenia kalendara
            Dim zaokrzap As Boolean
            Dim sumaOdpr As String
            Dim sumaOdprPred As String
            Dim Zaokruhlene As Boolean
            RaiseEvent OnPridajProtokol(Zam.OsCislo, " XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX ")
            If Nastavenia.KalZaokNieOdpr = "0" Then
                zaokrzap = True
                sumaOdpr = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracovaneSum") & ""
                sumaOdprPred = sumaOdpr
                If Nastavenia.KalZaokLenKladny = "1" Then zaokrzap = True
                If zaokrzap = True Then
                    Zaokruhlene = False
                    sumaOdpr = HMTime.ZaokruhliVyslednyCas(sumaOdpr, KalProsld.OrezanieDoba, Zaokruhlene)
                    If Zaokruhlene = True Then
                        RaiseEvent OnPridajProtokol(Zam.OsCislo, " Zaokrúhlenie CELKOVEJ odpr. doby podľa parametra kalendára: " & sumaOdprPred & " -> " & sumaOdpr)
                        TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracovaneSum") = sumaOdpr
                    End If
                Else
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " Nezaokrúhlenie CELKOVEJ odpr. doby z dôvodu neopracovaného denného fondu.")
                End If
            End If

            ' Overtime rounding has its own switch, KalZaokNieNadcas, which is independent of the
            ' rounding of worked time above.
            If Nastavenia.KalZaokNieNadcas = "0" Then
                zaokrzap = True
                sumaOdpr = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("Nadcas") & ""
                sumaOdprPred = sumaOdpr
                If Nastavenia.KalZaokLenKladny = "1" Then zaokrzap = True
                If zaokrzap = True Then
                    Zaokruhlene = False
                    sumaOdpr = HMTime.ZaokruhliVyslednyCas(sumaOdpr, KalProsld.OrezanieDoba, Zaokruhlene)
                    If Zaokruhlene = True Then
                        RaiseEvent OnPridajProtokol(Zam.OsCislo, " Zaokrúhlenie CELKOVÉHO nadčasu podľa parametra kalendára: " & sumaOdprPred & " -> " & sumaOdpr)
                        TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("Nadcas") = sumaOdpr
                    End If
                Else
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " Nezaokrúhlenie CELKOVÉHO nadčasu z dôvodu neopracovaného denného fondu.")
                End If
            End If

            ' When KalZaokNiePripl is "0", the afternoon and night surcharges are rounded one
            ' after the other, each with its own Zaokruhlene flag.
            If Nastavenia.KalZaokNiePripl = "0" Then
                'Popoludnie
                Zaokruhlene = False
                sumaOdpr = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("PopolPrip") & ""
                sumaOdprPred = sumaOdpr
                sumaOdpr = HMTime.ZaokruhliVyslednyCas(sumaOdpr, KalProsld.OrezanieDoba, Zaokruhlene)
                If Zaokruhlene = True Then
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " Zaokrúhlenie CELKOVÉHO popoludňajšieho príplatku: " & sumaOdprPred & " -> " & sumaOdpr)
                    TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("PopolPrip") = sumaOdpr
                End If
                'Noc
                Zaokruhlene = False
                sumaOdpr = TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NocnyPrip") & ""
                sumaOdprPred = sumaOdpr
                sumaOdpr = HMTime.ZaokruhliVyslednyCas(sumaOdpr, KalProsld.OrezanieDoba, Zaokruhlene)
                If Zaokruhlene = True Then
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " Zaokrúhlenie CELKOVÉHO nočho príplatku: " & sumaOdprPred & " -> " & sumaOdpr)
                    TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NocnyPrip") = sumaOdpr
                End If
            End If

        End If

        ' For PP and NO overtime intervals, the daily adjusted length minus the overall adjusted
        ' length is collected per type. These differences later reduce the displayed surcharges.
        If Nastavenia.SledNadcasPripl = "1" Then

            'nadcas s pracovnou pohotovostou (PP) a nocnou pracou (NO)
            Dim i As Integer
            Dim PPSum, NOSum As String
            Dim Denny, Celk As Integer
            Dim row As DataRow
            Dim PPSek, NOSek, NOCelkSek As Integer
            For i = 0 To TableIntervalNadcas.Rows.Count - 1
                If TableIntervalNadcas.Rows(i)("OsCislo") = Zam.OsCislo Then
                    If TableIntervalNadcas.Rows(i)("TypNadcas") = "PP" Or TableIntervalNadcas.Rows(i)("TypNadcas") = "NO" Then
                        Denny = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUprDen"))
                        Celk = HMTime.StringToSek(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr"))

                        row = TableIntervalNadcas.Rows(i)
                        If TableIntervalNadcas.Rows(i)("TypNadcas") = "PP" Then
                            PPSek = PPSek + (Denny - Celk)
                        ElseIf TableIntervalNadcas.Rows(i)("TypNadcas") = "NO" Then
                            NOSek = NOSek + (Denny - Celk)
                            If Nastavenia.SledNadcasNo = "1" Then
                                NOCelkSek = NOCelkSek + Celk
                                ' With SledNadcasNo "1", the NO interval's whole adjusted length
                                ' is also counted and passed to SpracujSumarNadcas with a leading
                                ' minus sign.
                                SpracujSumarNadcas(Zam.OsCislo, row, "-" & TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr") & "", True)
                            End If
                        End If
                    End If
                End If
            Next


            If Nastavenia.SledNadcasNo = "1" Then
                If NOCelkSek > 0 Then
                    ' The collected NO overtime is subtracted from NocnyPrip and shown separately
                    ' in NadcasNoPripSum. Nothing changes when no NO overtime was collected.
                    rowDOCH("NocnyPrip") = HMTime.TimeDiff(CStr(rowDOCH("NocnyPrip")), HMTime.SekToString(NOCelkSek))
                    rowDOCH("NadcasNoPripSum") = HMTime.SekToString(NOCelkSek)
                End If
            End If

            ' A positive PopolPrip becomes display text in the form "adjusted  (original)". For
            ' example, 20:00 with PPSek 2:00 gives "18:00  (20:00)". A zero or empty total becomes
            ' "". After this step the column no longer holds a plain time.
            PPSum = CStr(rowDOCH("PopolPrip") & "")
            If HMTime.StringToSek(PPSum) > 0 Then

                If PPSek > 0 Then

                    Denny = HMTime.StringToSek(CStr(rowDOCH("PopolPrip") & ""))
                    Celk = Denny - PPSek
                    PPSum = HMTime.SekToString(Celk)
                End If
                rowDOCH("PopolPrip") = PPSum & "  (" & rowDOCH("PopolPrip") & ")"
            Else
                rowDOCH("PopolPrip") = ""
            End If
            ' NocnyPrip is formatted the same way, using NOSek and the value already reduced
            ' above.
            NOSum = CStr(rowDOCH("NocnyPrip") & "")
            If HMTime.StringToSek(NOSum) > 0 Then

                If NOSek > 0 Then
                    Denny = HMTime.StringToSek(CStr(rowDOCH("NocnyPrip") & ""))
                    Celk = Denny - NOSek
                    NOSum = HMTime.SekToString(Celk)
                End If
                rowDOCH("NocnyPrip") = NOSum & "  (" & rowDOCH("NocnyPrip") & ")"
            Else
                rowDOCH("NocnyPrip") = ""
            End If

            ' Sunday overtime intervals are subtracted from the overtime summary through
            ' SpracujSumarNadcas and added together into NadcasNedelaSum. A zero total is stored
            ' as "".
            If Nastavenia.SledNadcasNedela = "1" Then
                'nadcas v nedelu
                Dim PocetTransakcii As Integer = TableIntervalNadcas.Rows.Count
                Dim NadcasNedelaSum As String
                NadcasNedelaSum = ""
                Dim NadcasNE As String

                For i = 0 To PocetTransakcii - 1
                    If TableIntervalNadcas.Rows(i)("OsCislo") = Zam.OsCislo Then
                        If TableIntervalNadcas.Rows(i)("TypNadcas") = "NE" Then
                            NadcasNE = CStr(TableIntervalNadcas.Rows(i)("TrvanieNadcasUpr"))
                            row = TableIntervalNadcas.Rows(i)
                            SpracujSumarNadcas(Zam.OsCislo, row, "-" & NadcasNE, True)
                            NadcasNedelaSum = HMTime.TimeAdd(NadcasNE, NadcasNedelaSum)
                        End If
                    End If
                Next

                If HMTime.StringToSek(NadcasNedelaSum) = 0 Then NadcasNedelaSum = ""
                rowDOCH("NadcasNedelaSum") = NadcasNedelaSum

            End If

        End If

        '***************************************************************************
        'prepocitanie celkoveho nadcasu
        Dim odprSum, nadcasMinMes, zapocSum, pomSum As String
        ' The overtime is recomputed as worked time + credited time, where credited time is
        ' OdpracNahradaSum + NeodpracSoZapocSum, plus NeodpracSvSum when NeodSvVyh is "1". The
        ' carry is added when RozsNadcasNV is "0", and NadcasZaAktMesiac when NadcAktRozdiel is
        ' "1". The fund is then subtracted. For example, 150:00 + 8:00 + a 5:00 carry − 160:00
        ' gives 3:00.
        odprSum = CStr(rowDOCH("OdpracovaneSum") & "")
        nadcasMinMes = CStr(rowDOCH("NadcasMinMesiac") & "")
        zapocSum = ""
        zapocSum = HMTime.TimeAdd(zapocSum, rowDOCH("OdpracNahradaSum") & "")
        zapocSum = HMTime.TimeAdd(zapocSum, rowDOCH("NeodpracSoZapocSum") & "")

        If Nastavenia.NeodSvVyh = "1" Then
            pomSum = CStr(TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NeodpracSvSum") & "")
            zapocSum = HMTime.TimeAdd(zapocSum, pomSum)
        End If

        Dim OdprBezNadcas As String
        OdprBezNadcas = HMTime.TimeAdd(odprSum, zapocSum)
        If GlobalLibX.Nastavenia.RozsNadcasNV = "0" Then
            OdprBezNadcas = HMTime.TimeAdd(OdprBezNadcas, nadcasMinMes)
        End If
        If GlobalLibX.Nastavenia.NadcAktRozdiel = "1" Then
            pomSum = CStr(TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("NadcasZaAktMesiac") & "")
            OdprBezNadcas = HMTime.TimeAdd(OdprBezNadcas, pomSum)
        End If
        ' The plan fund replaces Fond before the difference is taken, so Nadcas below is measured
        ' against the plan.
        If GlobalLibX.Nastavenia.RozdielPlanKalFond = "1" AndAlso rowDOCH("FondPodlaKalPlan") & "" <> "" Then
            rowDOCH("Fond") = rowDOCH("FondPodlaKalPlan") & ""
        End If

        Dim Nadcas As String

        Nadcas = HMTime.TimeDiff(OdprBezNadcas, rowDOCH("Fond") & "")

        ' The LimFondNadc rules apply only on the kept pass of a tolerance -1 employee, and only
        ' when the preliminary pass produced a value.
        If Zam.Tolerancia = -1 Then
            If Not DruheSpracSNadcasom Then
                If Not LimFondNadc = "" Then

                    If GlobalLibX.Nastavenia.NezapPlusRozdTol = "1" Then
                        ' With NezapPlusRozdTol "1", the worked time is rebuilt from the
                        ' correction-based day sums. OdpracovaneSum then becomes (Nadcas + Fond)
                        ' minus the credited time and the carry.
                        OdprBezNadcas = HMTime.TimeAdd(rowDOCH("OdprPodlaFonduDniBezKorSum") & "", rowDOCH("OdprSKorSum") & "")
                        OdprBezNadcas = HMTime.TimeAdd(OdprBezNadcas, rowDOCH("NahrPriOdprSKorSum") & "")
                        OdprBezNadcas = HMTime.TimeDiff(OdprBezNadcas & "", rowDOCH("NahVolnoPriOdprBezKorSum") & "")

                        OdprBezNadcas = HMTime.TimeAdd(OdprBezNadcas, nadcasMinMes)
                        Nadcas = HMTime.TimeDiff(OdprBezNadcas, rowDOCH("Fond") & "")

                        Dim AktumesNahr As String = ""
                        AktumesNahr = HMTime.TimeAdd(Nadcas, rowDOCH("Fond") & "")

                        Dim NahrSum As String = ""
                        NahrSum = HMTime.TimeAdd(rowDOCH("OdpracNahradaSum") & "", rowDOCH("NadcasMinMesiac") & "")
                        NahrSum = HMTime.TimeAdd(NahrSum & "", rowDOCH("NeodpracSvSum") & "")
                        NahrSum = HMTime.TimeAdd(NahrSum & "", rowDOCH("NeodpracSoZapocSum") & "")
                        AktumesNahr = HMTime.TimeDiff(AktumesNahr, NahrSum)

                        rowDOCH("OdpracovaneSum") = AktumesNahr
                    Else

                        ' A shortfall is covered only when LimFondNadc − Fond is strictly greater
                        ' than it. For example, −2:00 with LimFondNadc 165:00 and Fond 160:00
                        ' gives 5:00 > 2:00, so worked time grows by 2:00 and Nadcas becomes
                        ' "00:00". With LimFondNadc 161:00 nothing changes.
                        If HMTime.StringToSek(Nadcas) < 0 Then
                            Dim nadcasChyba As String = HMTime.SekToString(HMTime.StringToSek(Nadcas) * -1)

                            If HMTime.StringToSek(HMTime.TimeDiff(LimFondNadc, TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("Fond") & "")) > HMTime.StringToSek(nadcasChyba) Then
                                TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracovaneSum") = HMTime.TimeAdd(odprSum, nadcasChyba)
                                TableSumarDoch.Rows(TableSumarDoch.Rows.Count - 1)("OdpracSDNadcasSum") = "Odpracované bez nadčasu: " & HMTime.FormatHHMM(OdprBezNadcas) & vbCrLf & "Odpracované s nadčasom: " & HMTime.FormatHHMM(LimFondNadc)
                                Nadcas = "00:00"
                            End If
                        End If
                    End If

                End If
            End If
        End If

        ' RozdielSum and RozdielSkutSum both receive the difference as it stands after the
        ' tolerance rules. Later overtime-order or flexible-time adjustments may overwrite
        ' RozdielSum.
        rowDOCH("RozdielSum") = Nadcas
        rowDOCH("RozdielSkutSum") = Nadcas

        If GlobalLibX.Nastavenia.RozdielPlanKalFond = "1" Then
            ' Only with both plan switches on and a plan value present does Nadcas take the
            ' plan-based difference.
            If GlobalLibX.Nastavenia.NadcPlanKalFond = "1" AndAlso rowDOCH("FondPodlaKalPlan") & "" <> "" Then
                rowDOCH("Nadcas") = rowDOCH("RozdielSum") & ""
            End If
        End If

        Dim NadcasAktMesiac As String
        ' NadcasAktMesiac is the carry plus the Nadcas column. It is computed once here, before
        ' the branches below change Nadcas.
        NadcasAktMesiac = CStr(HMTime.TimeAdd(rowDOCH("NadcasMinMesiac") & "", rowDOCH("Nadcas") & ""))


        If Zam.SledNadcasAN Then

            '*********************************************************************
            'pri sledovani nadcasov
            '*********************************************************************
            If (NadcasAktMesiac & "") <> "" Then
                ' A negative total is recognised by a leading "-". With ZapNadcAkoKlad "0" it is
                ' dropped, worked time without overtime equals all worked time, and the NO
                ' overtime sum is cleared.
                If Mid(NadcasAktMesiac, 1, 1) = "-" Then
                    If Nastavenia.ZapNadcAkoKlad = "1" Then
                        'negat. nadcas sa zapocita
                        rowDOCH("Nadcas") = NadcasAktMesiac
                    Else
                        'negat. nadcas sa nezapocita
                        rowDOCH("Nadcas") = ""
                        rowDOCH("OdpracBezNadcasSum") = rowDOCH("OdpracovaneSum")
                        If Nastavenia.SledNadcasNo = "1" Then
                            rowDOCH("NadcasNoPripSum") = ""
                        End If
                    End If
                Else
                    'nevyhodnocovany nadcas podla zaradenia
                    If Not Zam.ZaradenieObj.NevyhNadcas = "" Then
                        ' Only this month's part of the total (NadcasAktMesiac − carry) is reduced
                        ' by the grade's NevyhNadcas threshold. For example, a total of 12:00 with
                        ' a carry of 2:00 leaves 10:00. With a 4:00 threshold that becomes 6:00,
                        ' so the result is 8:00. When this month's part is at or below the
                        ' threshold, only the carry remains.
                        Dim NadcasBezNV As Integer = HMTime.StringToSek(NadcasAktMesiac) - HMTime.StringToSek(CStr(rowDOCH("NadcasMinMesiac") & ""))
                        If NadcasBezNV > 0 Then

                            If NadcasBezNV > HMTime.StringToSek(Zam.ZaradenieObj.NevyhNadcas) Then
                                NadcasBezNV = NadcasBezNV - HMTime.StringToSek(Zam.ZaradenieObj.NevyhNadcas)
                            Else
                                NadcasBezNV = 0
                            End If

                            NadcasAktMesiac = HMTime.TimeAdd(CStr(rowDOCH("NadcasMinMesiac") & ""), HMTime.SekToString(NadcasBezNV))
                        End If
                    End If
                    rowDOCH("Nadcas") = NadcasAktMesiac

                    ' With an overtime order and VyhPrikazNadcasUpr1 "1", positive overtime
                    ' rebuilds worked time as Fond − carry − credited time − NeodpracSvSum +
                    ' Nadcas. RozdielSum shows Nadcas, or zero when Nadcas is not positive.
                    If Not Zam.XXPrikazNadcas Is Nothing AndAlso GlobalLibX.Nastavenia.VyhPrikazNadcasUpr1 = "1" Then
                        If HMTime.StringToSek(Nadcas) > 0 Then
                            Dim prikazy As String = HMTime.TimeDiff(rowDOCH("Fond") & "", rowDOCH("NadcasMinMesiac") & "")

                            prikazy = HMTime.TimeDiff(prikazy, rowDOCH("OdpracNahradaSum") & "")

                            prikazy = HMTime.TimeDiff(prikazy, rowDOCH("NeodpracSoZapocSum") & "")
                            prikazy = HMTime.TimeDiff(prikazy, rowDOCH("NeodpracSvSum") & "")
                            prikazy = HMTime.TimeAdd(prikazy, rowDOCH("Nadcas") & "")

                            rowDOCH("OdpracovaneSum") = prikazy
                            If HMTime.StringToSek(rowDOCH("Nadcas") & "") > 0 Then
                                rowDOCH("RozdielSum") = rowDOCH("Nadcas") & ""
                            Else
                                rowDOCH("RozdielSum") = HMTime.SekToString(0)
                            End If

                        End If
                    End If


                    ' Worked time without overtime is OdpracovaneSum − Nadcas. When RozsNadcasNV
                    ' is "0", the carry is added back, because in that mode Nadcas includes the
                    ' carry.
                    rowDOCH("OdpracBezNadcasSum") = HMTime.TimeDiff(rowDOCH("OdpracovaneSum") & "", rowDOCH("Nadcas") & "")
                    If Nastavenia.RozsNadcasNV = "0" Then
                        rowDOCH("OdpracBezNadcasSum") = HMTime.TimeAdd(rowDOCH("OdpracBezNadcasSum") & "", rowDOCH("NadcasMinMesiac") & "")
                    End If

                    'nadcas s nocnym priplatkom nemoze byt vacsi ako celkovy nadcas
                    If Nastavenia.SledNadcasNo = "1" AndAlso Nastavenia.SledNadcasPripl = "0" Then
                        ' The NO overtime sum is capped at the month's total overtime, and the cut
                        ' is logged. This applies only when SledNadcasPripl is "0".
                        If HMTime.StringToSek(NadcasAktMesiac) < HMTime.StringToSek(rowDOCH("NadcasNoPripSum") & "") Then
                            rowDOCH("NadcasNoPripSum") = NadcasAktMesiac
                            RaiseEvent OnPridajProtokol(Zam.OsCislo, " Krátenie celkového nadčasu s nočným príplatkom podľa celkového nadčasu za mesiac.")
                        End If
                    End If
                End If
            End If
        Else
            '*********************************************************************
            'pri nesledovani nadcasov
            '*********************************************************************
            If Nastavenia.VyhNadcasAkVypn = "0" Then

                ' With overtime evaluation switched off, all overtime columns are blanked, and
                ' worked time without overtime equals all worked time.
                rowDOCH("Nadcas") = ""
                rowDOCH("NadcasPracDni") = ""
                rowDOCH("NadcasSv") = ""
                rowDOCH("NadcasPp") = ""
                rowDOCH("NadcasSvPp") = ""
                rowDOCH("NadcasSvPp2") = ""
                rowDOCH("NadcasNoPripSum") = ""

                rowDOCH("OdpracBezNadcasSum") = rowDOCH("OdpracovaneSum")
            Else
                ' On flexible-time days with positive Nadcas, worked time is rebuilt the same way
                ' as under an overtime order.
                If GlobalLibX.Nastavenia.VyhPruzBezKladnyRoz = "1" AndAlso PocetDniSPruznouDobou > 0 AndAlso HMTime.StringToSek(Nadcas) > 0 Then

                    Dim prikazy As String = HMTime.TimeDiff(rowDOCH("Fond") & "", rowDOCH("NadcasMinMesiac") & "")
                    prikazy = HMTime.TimeDiff(prikazy, rowDOCH("OdpracNahradaSum") & "")
                    prikazy = HMTime.TimeDiff(prikazy, rowDOCH("NeodpracSoZapocSum") & "")
                    prikazy = HMTime.TimeDiff(prikazy, rowDOCH("NeodpracSvSum") & "")
                    prikazy = HMTime.TimeAdd(prikazy, rowDOCH("Nadcas") & "")

                    rowDOCH("OdpracovaneSum") = prikazy

                    If HMTime.StringToSek(rowDOCH("Nadcas") & "") > 0 Then
                        rowDOCH("RozdielSum") = rowDOCH("Nadcas") & ""
                    Else
                        rowDOCH("RozdielSum") = HMTime.SekToString(0)
                    End If

                End If

                If GlobalLibX.Nastavenia.VyhNadcasAkVypn = "1" Then
                    ' NV time can reduce overtime. For example, Nadcas 6:00 with 2:00 of NV gives
                    ' 4:00. With 8:00 of NV the result would be negative, so Nadcas is cleared.
                    If Not GlobalLibX.Nastavenia.PrerusNV = "" AndAlso GlobalLibX.Nastavenia.PrerusNVZnizNadcKor = "1" Then
                        'nadcas sa znizi o cas nahradneho volna
                        Dim rowNV() As DataRow
                        rowNV = TableSumarPrer.Select("OsCislo='" & Zam.OsCislo & "' AND KodPrerus='" & GlobalLibX.Nastavenia.PrerusNV & "'")
                        If rowNV.Length > 0 Then
                            rowDOCH("Nadcas") = HMTime.TimeDiff(rowDOCH("Nadcas") & "", rowNV(0)("SumarPrerus") & "")
                            If HMTime.StringToSek((rowDOCH("Nadcas"))) < 0 Then
                                rowDOCH("Nadcas") = ""
                            End If
                        End If
                    End If
                    ' NadcasZaAktMesiac keeps the value after the NV reduction. With RozsNadcasNV
                    ' "1", Nadcas is then set to the NadcasAktMesiac computed before that
                    ' reduction.
                    rowDOCH("NadcasZaAktMesiac") = rowDOCH("Nadcas")
                    If Nastavenia.RozsNadcasNV = "1" Then
                        rowDOCH("Nadcas") = NadcasAktMesiac
                    End If
                End If

                rowDOCH("OdpracBezNadcasSum") = HMTime.TimeDiff(rowDOCH("OdpracovaneSum") & "", rowDOCH("Nadcas") & "")

                If Nastavenia.RozsNadcasNV = "0" Then
                    rowDOCH("OdpracBezNadcasSum") = HMTime.TimeAdd(rowDOCH("OdpracBezNadcasSum") & "", rowDOCH("NadcasMinMesiac") & "")
                End If
            End If

            ' With UprOdprBezNadc "1", the non-tracking path sets worked time to Fond −
            ' OdpracNahradaSum − NeodpracSoZapocSum − NeodpracSvSum − NeodpracBezZapocSum.
            If GlobalLibX.Nastavenia.UprOdprBezNadc = "1" Then
                Dim OdprUpravene As String = HMTime.TimeDiff(rowDOCH("Fond") & "", rowDOCH("OdpracNahradaSum") & "")
                OdprUpravene = HMTime.TimeDiff(OdprUpravene, rowDOCH("NeodpracSoZapocSum") & "")
                OdprUpravene = HMTime.TimeDiff(OdprUpravene, rowDOCH("NeodpracSvSum") & "")
                OdprUpravene = HMTime.TimeDiff(OdprUpravene, rowDOCH("NeodpracBezZapocSum") & "")
                rowDOCH("OdpracovaneSum") = OdprUpravene
            End If
        End If


        '************SUMARIZACIA PREPLATENYCH NADCASOV V ROKU***************************************************************
        If HMTime.JeObdobieVJednomMesiaci(DatOd, DatDo) Then
            Dim NadcasSumUzav As String
            Dim uzavRokOp As New UzavOp(False)
            uzavRokOp.Init(DBConn)
            If DatOd.Month > 0 Then
                Dim rok As Integer = DatOd.Year
                ' Paid overtime is summed from the closings of DatOd's year. Only numeric
                ' MesiacUzav values from 1 up to the month before DatOd count.
                uzavRokOp.WhereString = "OsCislo='" & Zam.OsCislo & "' AND " &
                        "RokUzav=" & rok
                Try
                    uzavRokOp.LoadData()
                    Dim table As DataTable
                    table = uzavRokOp.cisDataTable
                    If table.Rows.Count > 0 Then
                        Dim Cv As Integer
                        Dim mes As Integer
                        For Cv = 0 To table.Rows.Count - 1
                            If IsNumeric(table.Rows(Cv)("MesiacUzav") & "") Then
                                mes = CInt(table.Rows(Cv)("MesiacUzav") & "")
                                If mes >= 1 And mes < DatOd.Month Then
                                    'preplateny nadcas od zaciatku roka do predchadzajuceho mesiaca
                                    NadcasSumUzav = HMTime.TimeAdd(NadcasSumUzav, table.Rows(Cv)("NadcasPreplatUzav") & "")
                                End If
                            End If
                        Next
                    End If


                Catch ex As CalriTro.CDSException
                    ex.InfoText = "zam.OsCislo:" & Zam.OsCislo
                    RaiseEvent OnMessageException(ex)
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať preplatené nadčasy z predchádzajúcich mesiacov.")
                Catch ex As Exception
                    Dim chyba As New CalriTro.CDSException(ex.Message, ex, "DZ-SpracujDochadzku5")
                    RaiseEvent OnMessageException(chyba)
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať preplatené nadčasy z predchádzajúcich mesiacov.")
                End Try

            End If

            ' A zero sum is stored as "", the same as the carry column.
            If HMTime.StringToSek(NadcasSumUzav) <> 0 Then
                rowDOCH("NadcasSumUzav") = NadcasSumUzav
            Else
                rowDOCH("NadcasSumUzav") = ""
            End If
        End If

        ' With PAMZnizOdprNadcUzav "1", the figure is worked time + carry, reduced by the overtime
        ' that was not paid out in the current closing. For example, Nadcas 10:00 with 4:00 paid
        ' subtracts 6:00, so 170:00 becomes 164:00. Payment at or above Nadcas leaves it
        ' unchanged.
        If Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1" Then
            rowDOCH("OdpracSDNadcasPAMSum") = HMTime.TimeAdd(rowDOCH("OdpracovaneSum") & "", rowDOCH("NadcasMinMesiac") & "")
            Dim NadcasAktTot As Integer = HMTime.StringToSek(CStr(rowDOCH("Nadcas") & ""))
            Dim PreplatTot As Integer = HMTime.StringToSek(CStr(rowDOCH("AktUzavNadcPreplatSum") & ""))
            If PreplatTot < NadcasAktTot Then
                Dim RozdielKNadcas As Integer
                RozdielKNadcas = NadcasAktTot - PreplatTot
                Dim OdprcazTot As Integer
                OdprcazTot = HMTime.StringToSek(CStr((rowDOCH("OdpracSDNadcasPAMSum") & "")))
                OdprcazTot = OdprcazTot - RozdielKNadcas
                rowDOCH("OdpracSDNadcasPAMSum") = HMTime.SekToString(OdprcazTot)
            End If
        End If


        '-------------------------------------------------------------------------------
        'hodiny celkom vratane nahradneho volna
        '-------------------------------------------------------------------------------
        rowDOCH("HodinyCelkomNVSum") = rowDOCH("OdpracovaneSum") & ""
        ' The total hours add the credited time, the NV interruption sum and NeodpracSvSum to
        ' worked time. NadcasCelkomNVSum is that total minus the fund.
        rowDOCH("HodinyCelkomNVSum") = HMTime.TimeAdd(rowDOCH("HodinyCelkomNVSum") & "", rowDOCH("OdpracNahradaSum") & "")
        rowDOCH("HodinyCelkomNVSum") = HMTime.TimeAdd(rowDOCH("HodinyCelkomNVSum") & "", rowDOCH("NeodpracSoZapocSum") & "")

        If GlobalLibX.Nastavenia.PrerusNV <> "" Then
            Dim mrow() As DataRow
            mrow = TableSumarPrer.Select("KodPrerus='" & GlobalLibX.Nastavenia.PrerusNV & "' and OsCislo='" & Zam.OsCislo & "'")
            If mrow.Length > 0 Then
                rowDOCH("HodinyCelkomNVSum") = HMTime.TimeAdd(rowDOCH("HodinyCelkomNVSum") & "", mrow(0)("SumarPrerus") & "")
            End If
        End If
        rowDOCH("HodinyCelkomNVSum") = HMTime.TimeAdd(rowDOCH("HodinyCelkomNVSum") & "", rowDOCH("NeodpracSvSum") & "")

        rowDOCH("NadcasCelkomNVSum") = HMTime.TimeDiff(rowDOCH("HodinyCelkomNVSum") & "", rowDOCH("Fond") & "")

        '--------------------Nadcasy za predchadzajuce obdobia----------------------------------
        Dim Uzav23 As New UzavOp(True)
        Dim UzavPrer23 As New UzavPrerOp

        Uzav23.TableName = "dsUzav"
        Uzav23.Init(DBConn)
        UzavPrer23.TableName = "dsUzavPrerus"
        UzavPrer23.Init(DBConn)


        ' The history is read only while the connection reports Open. Otherwise no TableNadcasNV
        ' rows are added for this employee.
        If DBConn.GetStateConn = System.Data.ConnectionState.Open Then
            Try
                Uzav23.LoadData(SQLUzavHist(DatOd, Zam.OsCislo, Uzav23))
                Dim tableUz23 As DataTable
                tableUz23 = Uzav23.cisDataTable

                Dim tableUzavPr23 As DataTable
                If Not GlobalLibX.Nastavenia.PrerusNV = "" Then
                    UzavPrer23.LoadData(SQLUzavPrerHist(DatOd, Zam.OsCislo, GlobalLibX.Nastavenia.PrerusNV))
                    tableUzavPr23 = UzavPrer23.cisDataTable
                End If
                Dim i As Integer

                Dim Obdobie As Date
                Dim ObdobieZac As Date
                ' The window starts five months before DatOd. Pass 0 only seeds the carry from
                ' month −5, and passes 1 to 4 add rows for months −4 to −1. For example, a June
                ' DatOd seeds from January and adds rows for February to May.
                ObdobieZac = DateAdd(DateInterval.Month, -5, DatOd)

                Dim RowNV As DataRow
                Dim CasTimePrenosZMinMesJeden As String

                For i = 0 To 4
                    Obdobie = DateAdd(DateInterval.Month, i, ObdobieZac)
                    If i > 0 Then
                        RowNV = TableNadcasNV.NewRow
                        RowNV("OsCislo") = Zam.OsCislo
                        RowNV("PriezMeno") = GlobalLibX.CeleMenoZam(Zam)
                        RowNV("Obdobie") = Right(" 0" & (CStr(Obdobie.Month)), 2) & " / " & CStr(Obdobie.Year)
                    End If
                    Dim rowsUz23() As DataRow
                    rowsUz23 = tableUz23.Select("rokUzav=" & CStr(Obdobie.Year) & " AND mesiacuzav = " & CStr(Obdobie.Month))

                    If rowsUz23.Length > 0 Then
                        If i > 0 Then
                            ' PrenosZMinMesiac shows the carry of the last earlier month in the
                            ' window that had a closing. A month without a closing still gets a
                            ' row, but with only the identity and period columns.
                            RowNV("PrenosZMinMesiac") = CasTimePrenosZMinMesJeden
                            RowNV("NadcasPreplatUzav") = HMTime.ConvertCasUzavNormCas(CStr(rowsUz23(0)("NadcasPreplatUzav") & ""))
                            If Not GlobalLibX.Nastavenia.PrerusNV = "" Then
                                Dim rowsUzPr23() As DataRow
                                rowsUzPr23 = tableUzavPr23.Select("rokUzav=" & CStr(Obdobie.Year) & " AND mesiacuzav = " & CStr(Obdobie.Month) & " AND KodPrerus ='" & Nastavenia.PrerusNV & "'")
                                If rowsUzPr23.Length > 0 Then
                                    RowNV("NV") = HMTime.ConvertCasUzavNormCas(CStr(rowsUzPr23(0)("DlzkaUzavPrer") & ""))
                                Else
                                    RowNV("NV") = ""
                                End If
                            Else
                                ' "nedef. NV" marks that no NV interruption code is configured,
                                ' and "..." marks that month overtime is unavailable without
                                ' DB_RozsUzav.
                                RowNV("NV") = "nedef. NV"
                            End If
                            If GlobalLibX.Nastavenia.DB_RozsUzav Then
                                RowNV("NadcasMesiac") = HMTime.ConvertCasUzavNormCas(CStr(rowsUz23(0)("NadcasUzav") & ""))
                            Else
                                RowNV("NadcasMesiac") = "..."
                            End If
                            RowNV("PrenosNadcas") = HMTime.ConvertCasUzavNormCas(CStr(rowsUz23(0)("NadcasPrenosUzav") & ""))
                        End If
                        CasTimePrenosZMinMesJeden = HMTime.ConvertCasUzavNormCas(CStr(rowsUz23(0)("NadcasPrenosUzav") & ""))
                    End If
                    If i > 0 Then
                        TableNadcasNV.Rows.Add(RowNV)
                    End If
                Next i

            Catch ex As CalriTro.CDSException
                ex.InfoText = "zam.OsCislo:" & Zam.OsCislo
                RaiseEvent OnMessageException(ex)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať nadčasy z predchádzajúcich mesiacov.")
            Catch ex As Exception
                Dim chyba As New CalriTro.CDSException(ex.Message, ex, "DZ-SpracujDochadzku6")
                RaiseEvent OnMessageException(chyba)
                RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať nadčasy z predchádzajúcich mesiacov.")
            End Try
        End If


        '-------------------------------------------------------------------------------
        'SUMARIZÁCIA PRÍPLATKOV
        '-------------------------------------------------------------------------------
        If GlobalLibX.Nastavenia.DB_SumPriplatky Then
            Dim inePriplOp As New InePriplZamOp

            inePriplOp.Init(DBConn)
            If DBConn.GetStateConn = System.Data.ConnectionState.Open Then
                Try
                    Dim table As DataTable
                    Dim rowsIPZam As DataRow
                    Dim rowIP As DataRow
                    Dim SqlText As String

                    ' An allowance applies when its organisation list contains "|KodOrg|" or is
                    ' NULL, it starts on or before DatOd, and it has no end or ends on or after
                    ' DatDo. With an empty KodOrg, only the date condition is used.
                    Dim Where As String = ""
                    If Zam.KodOrg <> "" Then Where = "WHERE (InePriplOrgW like '%|" & Zam.KodOrg & "|%' OR InePriplOrgW is NULL)"
                    If Where = "" Then Where = " WHERE " Else Where = Where & " AND "
                    Where = Where & "(dsInePriplCis.InePriplOd<='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND (dsInePriplCis.InePriplDo IS NULL" & " or dsInePriplCis.InePriplDo" & ">='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'))"
                    ' The left join keeps every applicable catalogue entry. An employee with no
                    ' value for DatOd's month still gets a row, and InePriplHodn becomes "" after
                    ' the trim.
                    SqlText = "Select * from dsInePriplCis left join dsInePriplZam on (dsInePriplZam.InePriplKod  = dsInePriplCis.InePriplKod AND " & " dsInePriplZam.OsCislo = '" & Zam.OsCislo & "' AND InePriplMesiac = " &
                        CStr(DatOd.Month) & " AND InePriplRok = " & CStr(DatOd.Year) & ")" & Where
                    inePriplOp.LoadData(SqlText)
                    table = inePriplOp.cisDataTable
                    For Each rowIP In table.Rows
                        rowsIPZam = TableSumarPripl.NewRow
                        rowsIPZam("OsCislo") = Zam.OsCislo
                        rowsIPZam("InePriplKod") = rowIP("InePriplKod")
                        rowsIPZam("InePriplText") = rowIP("InePriplText")
                        rowsIPZam("InePriplHodn") = Trim(rowIP("InePriplHodn") & "")

                        rowsIPZam("InePriplTyp") = rowIP("InePriplTyp")
                        rowsIPZam("InePriplSkr") = rowIP("InePriplSkr")
                        rowsIPZam("InePriplPozn") = rowIP("InePriplPozn")
                        TableSumarPripl.Rows.Add(rowsIPZam)
                    Next


                Catch ex As CalriTro.CDSException
                    ex.InfoText = "zam.OsCislo:" & Zam.OsCislo
                    RaiseEvent OnMessageException(ex)
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať sumárne príplatky.")
                Catch ex As Exception
                    Dim chyba As New CalriTro.CDSException(ex.Message, ex, "DZ-SpracujDochadzku7")
                    RaiseEvent OnMessageException(chyba)
                    RaiseEvent OnPridajProtokol(Zam.OsCislo, " CHYBA - nepodarilo sa načítať sumárne príplatky.")
                End Try
            End If
        End If


        ' HZM records from DatOd to DatDo are merged into TableSumHZM by employee, cost centre,
        ' contract and wage. For example, two records of 3:00 and 4:30 with the same keys give one
        ' row of 7:30.
        If GlobalLibX.Nastavenia.VyhHZM = "1" Then
            Dim where As String
            Dim where2 As String
            Dim denny As DataRow
            Dim hzmTab As New ZamHZMOp(True)
            hzmTab.Init(GlobalLibX.DBConnection)

            where = "d.OsCislo='" & Zam.OsCislo & "' AND d.DatumHZM >='" & CGlobalLibrary.MakeSQLDateFormat(DatOd) & "' AND d.DatumHZM <='" & CGlobalLibrary.MakeSQLDateFormat(DatDo) & "'"
            where2 = "d.osCislo ASC, d.KodHospodStred ASC, d.KodZakazka ASC"
            hzmTab.LoadData(hzmTab.SQLOp & " WHERE " & where & " ORDER BY " & where2)

            If hzmTab.cisDataTable.Rows.Count > 0 Then
                For Each row As DataRow In hzmTab.cisDataTable.Rows
                    'zaznamy s rovnakym OsCislo, KodHospodStred, KodZakazka a Mzda sa zlucia do jedneho riadka
                    where = ""
                    where = where & "OsCislo='" & Zam.OsCislo & "'"
                    where = where & " AND "
                    ' NULL codes are matched as empty strings, which is how new rows store them.
                    If Not row("KodHospodStred") Is System.DBNull.Value Then
                        where = where & "KodHospodStred='" & row("KodHospodStred") & "'"
                    Else
                        where = where & "KodHospodStred=''"
                    End If
                    where = where & " AND "
                    If Not row("KodZakazka") Is System.DBNull.Value Then
                        where = where & "KodZakazka='" & row("KodZakazka") & "'"
                    Else
                        where = where & "KodZakazka=''"
                    End If
                    where = where & " AND "
                    If Not row("Mzda") Is System.DBNull.Value Then
                        ' The wage's decimal comma is replaced with a dot so that DataTable.Select
                        ' reads it as a number. A NULL wage is matched with "is null".
                        where = where & "Mzda=" & Replace(CStr(row("Mzda")), ",", ".")
                    Else
                        where = where & "Mzda is null"
                    End If

                    Dim sumHZMArray() As DataRow
                    sumHZMArray = TableSumHZM.Select(where)
                    ' The duration is added only when exactly one existing row matches. Otherwise
                    ' a new row is created.
                    If sumHZMArray.Length = 1 Then
                        If Not row("TrvanieHZM") Is System.DBNull.Value Then
                            Dim casTrv As String
                            casTrv = HMTime.SekToString(HMTime.TimeToSek(CDate(row("TrvanieHZM")), False))
                            sumHZMArray(0)("TrvanieHZM") = HMTime.TimeAdd(CStr(sumHZMArray(0)("TrvanieHZM") & ""), casTrv)
                        End If
                    Else
                        'novy riadok v TableSumHZM
                        denny = TableSumHZM.NewRow
                        denny("OsCislo") = Zam.OsCislo
                        denny("KodHospodStred") = row("KodHospodStred") & ""
                        denny("NazovHospodStred") = row("NazovHospodStred") & ""
                        denny("KodZakazka") = row("KodZakazka") & ""
                        denny("NazovZakazka") = row("NazovZakazka") & ""
                        denny("Mzda") = row("Mzda")
                        If row("TrvanieHZM") Is System.DBNull.Value Then
                            denny("TrvanieHZM") = ""
                        Else
                            denny("TrvanieHZM") = HMTime.SekToString(HMTime.TimeToSek(CDate(row("TrvanieHZM")), False))
                        End If


                        TableSumHZM.Rows.Add(denny)
                    End If
                Next
            End If
        End If

        'uprava dennych nadcasov podla prikazu na nadcas
        If Nastavenia.DB_PrikazNadcas AndAlso Not Zam.XXPrikazNadcas Is Nothing Then
            ' With PrikazUprava1 "1", negative daily overtime is netted against positive days,
            ' working through the rows in the order Select returns them. The negative total is
            ' held in MaxNadcasTerajsie.
            If Zam.XXPrikazNadcas.PrikazUprava1 = "1" Then
                Dim MaxNadcasTerajsie As Integer = 0
                Dim MaxNadcas As Integer = 0
                Dim ak As Integer = 0
                Dim rowsDen() As DataRow = TableDennyPrehlad.Select("OsCislo='" & Zam.OsCislo & "'")
                For Each rowXX As DataRow In rowsDen
                    ak = HMTime.StringToSek(CStr(rowXX("NadcasDenny") & ""))
                    If ak > 0 Then
                        MaxNadcas = MaxNadcas + ak
                    ElseIf ak < 0 Then
                        MaxNadcasTerajsie += ak
                    End If
                Next
                If MaxNadcasTerajsie < 0 Then
                    For Each rowXX As DataRow In rowsDen
                        ak = HMTime.StringToSek(CStr(rowXX("NadcasDenny") & ""))
                        Dim helpZostNadc As Integer = 0
                        ' While a negative balance remains, a positive day either uses up all of
                        ' its overtime against it, in which case the day and both order columns
                        ' are cleared, or covers the rest of the balance and keeps the remainder.
                        ' Negative days are cleared.
                        If MaxNadcasTerajsie < 0 Then
                            If ak > 0 Then
                                If ak <= Math.Abs(MaxNadcasTerajsie) Then
                                    'cely nadcas dna pokryje zaporny nadcas
                                    MaxNadcasTerajsie = MaxNadcasTerajsie + ak
                                    ak = 0
                                Else
                                    'cely sa nezaberie, zostava este kusok
                                    ak = ak + MaxNadcasTerajsie

                                    ' In a partial cover, helpZostNadc is the amount used. It is
                                    ' taken first from NadcasPrikazPred and then from
                                    ' NadcasPrikazPo. For example, days +1:00, −2:30 and +3:00
                                    ' leave the third day with 1:30 and 1:30 taken from its order
                                    ' columns.
                                    helpZostNadc = Math.Abs(MaxNadcasTerajsie)
                                    MaxNadcasTerajsie = 0
                                End If
                                If helpZostNadc > 0 Then
                                    Dim nahradaNadc As Integer
                                    nahradaNadc = 0
                                    nahradaNadc = HMTime.StringToSek(CStr(rowXX("NadcasPrikazPred") & ""))
                                    If nahradaNadc > 0 Then
                                        If helpZostNadc > nahradaNadc Then
                                            helpZostNadc = helpZostNadc - nahradaNadc
                                            rowXX("NadcasPrikazPred") = ""
                                        Else
                                            rowXX("NadcasPrikazPred") = HMTime.SekToString(nahradaNadc - helpZostNadc)
                                            helpZostNadc = 0
                                        End If
                                    End If
                                    If helpZostNadc > 0 Then
                                        nahradaNadc = HMTime.StringToSek(CStr(rowXX("NadcasPrikazPo") & ""))
                                        If nahradaNadc > 0 Then
                                            If helpZostNadc > nahradaNadc Then
                                                helpZostNadc = helpZostNadc - nahradaNadc
                                                rowXX("NadcasPrikazPo") = ""
                                            Else
                                                rowXX("NadcasPrikazPo") = HMTime.SekToString(nahradaNadc - helpZostNadc)
                                                helpZostNadc = 0
                                            End If
                                        End If
                                    End If
                                End If
                                If ak = 0 Then
                                    rowXX("NadcasDenny") = ""
                                    rowXX("NadcasPrikazPred") = ""
                                    rowXX("NadcasPrikazPo") = ""
                                Else
                                    rowXX("NadcasDenny") = HMTime.SekToString(ak)
                                End If
                                ' AcceptChanges marks the edited row as unchanged.
                                rowXX.AcceptChanges()
                            Else
                                'pri zapornom nadcase sa nadcas dna vynuluje
                                rowXX("NadcasDenny") = ""
                                rowXX("NadcasPrikazPred") = ""
                                rowXX("NadcasPrikazPo") = ""
                                rowXX.AcceptChanges()
                            End If
                        Else
                            ' Once the balance reaches zero, later negative days are cleared and
                            ' positive ones are kept.
                            If ak < 0 Then
                                rowXX("NadcasDenny") = ""
                                rowXX.AcceptChanges()
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' In four-month mode, the weeks after ObdobieDo up to the last Sunday of the window get
        ' their calendar fund. The average weekly load is then computed.
        If Nastavenia.ZobrazTyzdDoch = "1" And Nastavenia.ZobrazTyzd4M = "1" Then
            Dim datjedendalsi As Date = ObdobieDo
            Dim rowsTyzd As DataRow
            Dim DobaTyzden As Doba
            Dim KorDobyTyzden As String
            Dim FondTyzden As Date
            Dim PovDobaTyzden As String
            If VratTyzden(Zam.OsCislo, ObdobieDo, rowsTyzd) > 0 Then
                ' If the week containing ObdobieDo ends later, the calendar fund of its remaining
                ' days is added. This is skipped when ObdobieDo is a Sunday.
                If CDate(rowsTyzd("DatumDo")) > ObdobieDo Then
                    'doplni fond do konca posledneho tyzdna
                    If ObdobieDo.DayOfWeek > DayOfWeek.Sunday Then
                        Dim koniectyzden As Boolean = False
                        Do
                            datjedendalsi = DateAdd(DateInterval.Day, 1, datjedendalsi)
                            If datjedendalsi <= CDate(rowsTyzd("DatumDo")) Then
                                PovDobaTyzden = ""
                                VratKalendarDobaKuDnu(Zam.OsCislo, datjedendalsi, KalProsl, DobaTyzden, KorDobyTyzden, FondTyzden, PovDobaTyzden)
                                If Not DobaTyzden Is Nothing Then
                                    If HMTime.TimeToSek(FondTyzden) > 0 Then
                                        rowsTyzd("Fond") = HMTime.TimeAdd(CStr(rowsTyzd("Fond") & ""), FondTyzden)
                                        rowsTyzd("NadcasFondPreplatNadcas") = HMTime.TimeAdd(CStr(rowsTyzd("NadcasFondPreplatNadcas") & ""), FondTyzden)
                                    End If
                                End If
                            End If
                            If datjedendalsi > CDate(rowsTyzd("DatumDo")) Then
                                koniectyzden = True
                            End If
                        Loop Until koniectyzden = True

                    End If
                End If
            End If

            Dim konFond4M As Date
            konFond4M = HMTime.GetLastSundayOfThird(ObdobieDo)
            Dim datFond4MZac As Date
            datFond4MZac = datjedendalsi
            'doplni fond do konca stvormesacneho obdobia
            If datjedendalsi < konFond4M Then
                Dim KalDalsi As Kalendar
                Dim DobaDalsi As Doba
                Dim KorDobyDalsi As String
                Dim FondDalsi As Date
                Dim PovDobaDalsi As String
                Dim rowTyzdDalsi As DataRow
                Dim i As Integer
                ' Each day after datFond4MZac up to konFond4M adds its calendar fund to the week
                ' row that VratTyzden returns for that day.
                For i = 1 To DateAndTime.DateDiff(DateInterval.Day, datjedendalsi, konFond4M)
                    datjedendalsi = DateAdd(DateInterval.Day, i, datFond4MZac)
                    PovDobaDalsi = ""
                    VratKalendarDobaKuDnu(Zam.OsCislo, datjedendalsi, KalDalsi, DobaDalsi, KorDobyDalsi, FondDalsi, PovDobaDalsi)
                    If Not DobaDalsi Is Nothing Then
                        If VratTyzden(Zam.OsCislo, datjedendalsi, rowTyzdDalsi) > 0 Then
                            If HMTime.TimeToSek(FondDalsi) > 0 Then
                                rowTyzdDalsi("Fond") = HMTime.TimeAdd(CStr(rowTyzdDalsi("Fond") & ""), FondDalsi)
                                rowTyzdDalsi("NadcasFondPreplatNadcas") = HMTime.TimeAdd(CStr(rowTyzdDalsi("NadcasFondPreplatNadcas") & ""), FondDalsi)
                            End If
                        End If
                    End If
                Next
            End If

            'priemerny tyzdenny nadcas za stvormesacne obdobie
            Dim priemer As Decimal
            Dim NadcasFondPreplatT4M As String
            Dim pom As Integer
            pom = 0
            For Each rowTyz As DataRow In TableTyzdDoch.Select("OsCislo='" & Zam.OsCislo & "'")
                pom += 1
                NadcasFondPreplatT4M = HMTime.TimeAdd(NadcasFondPreplatT4M, rowTyz("NadcasFondPreplatNadcas") & "")
            Next
            ' The average divides the summed fund-plus-overtime of the employee's weeks by their
            ' count. MaxMoznyNadcas4M is 48:00 per week minus that sum. For example, 17 weeks
            ' totalling 700:00 give about 41.18 hours a week and leave 116:00.
            priemer = HMTime.StringToDesCislo(NadcasFondPreplatT4M, -1) / pom

            PriemerNadcas4M = HMTime.DesCisloToString(priemer)
            MaxMoznyNadcas4M = HMTime.DesCisloToString(HMTime.StringToDesCislo("48:00", -1) * pom - HMTime.StringToDesCislo(NadcasFondPreplatT4M, -1))

        End If

        If GlobalLibX.Nastavenia.TelepVypoc = "1" Then
            X1VypocetTelepraca(rowDOCH)
        End If

        ' The method returns True whenever it reaches the end. Failures in the guarded sections
        ' are reported through events instead of through the return value.
        Return True

    End Function


End Class
