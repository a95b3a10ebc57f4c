''' <summary>
''' Turns clock entries into hours per job order, either for one order across all its dates or for
''' one employee across a date range. It fills three result tables: a day overview, a total per
''' employee and order for the period, and one row per worked interval. InitA and then InitB must
''' run first, with DBConn, AktualnyCas, Nastavenia and GlobalLibX already set, because InitB builds
''' the data-access objects, loads the order list and holidays into memory and creates the result
''' tables. Each run loads its entries into the memT tables, writes one overview row per day with a
''' weekend and holiday code, and pairs each entry with the same employee's next one into an
''' interval. Every interval ends in SpracujZakazka1x, which adds it to the running day and period
''' totals and writes its detail row, while load errors are caught and reported through
''' OnMessageException or OnWriteLogFile.
''' </summary>
Public Class ZakazkySprac
    ''' <summary>
    ''' Settings read here: VyhDenNE, where "1" marks Sunday like Saturday, and PrerZPredchDna,
    ''' where "1" lets a day's last entry open the next day's first interval and "0" drops it.
    ''' </summary>
    Public Nastavenia As CNastavenia
    Public DBConn As CDBConnection

    ''' <summary>
    ''' Filled by both runs: one plain row per processed day, plus one row per employee, date and
    ''' order holding that day's summed hours in HodinyZakazka.
    ''' </summary>
    Public TableDennyPrehlad As DataTable
    ''' <summary>
    ''' One row per employee and order, with the hours summed over every interval booked since InitB
    ''' created the table.
    ''' </summary>
    Public TableSumarZakObd As DataTable
    ''' <summary>
    ''' One row per booked interval, with its start and end time and its own length.
    ''' </summary>
    Public TableRozpisZakDen As DataTable
    Public TableProtokol As DataTable
    Public TableZoznamZakaziek As DataTable

    ''' <summary>
    ''' Must be set before a run; its Den supplies the day text written into each overview row.
    ''' </summary>
    Public GlobalLibX As CGlobalLibrary

    ''' <summary>
    ''' Raised with the employee number at the start of each processed day and after each booked
    ''' interval.
    ''' </summary>
    Public Event OnPridajProtokol(ByVal OsCislo As String, ByVal Text As String)
    Public Event OnWriteLogFile(ByVal Text As String)
    Public Event OnMessageException(ByVal excp As CDSException)
    Public Event OnShowMessage(ByVal msg As String)

    ''' <summary>
    ''' Copied into mAktualnyCas by InitB, so it has to be set before that call.
    ''' </summary>
    Public AktualnyCas As DateTime
    Public SpracovaniePodla As CGlobalLibrary.eSpracovaniePodla
    Public OrgUtvar As String
    Public Zam As String
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList
    Public KodZakazka As String

    ''' <summary>
    ''' Set by SpracujZakazkyZak to the first and last date on which the order has entries; when no
    ''' dates load, both stay at the default DateTime value.
    ''' </summary>
    Public ObdobieOd As DateTime
    Public ObdobieDo As DateTime

    Dim mAktualnyCas As DateTime
    Dim mCisSviatky As SviatokOp
    Dim mCisZakazky As ZakazkaOp
    ''' <summary>
    ''' Two instances over the same table, so that loading the order's date list and loading one
    ''' employee's entries each clear and refill only their own cisDataTable.
    ''' </summary>
    Dim mCisVstupySZ As VstupSZOp
    Dim mCisVstupyDatumySZ As VstupSZOp
    Dim mCisZakazkyZoz As ZakazkaOp
    Dim mCisZamestnanci As ZamestnanecOp

    ''' <summary>
    ''' In-memory tables that the processing filters with DataTable.Select instead of querying per
    ''' day; memTSviatky and memTZakazky load once in InitB, the others on each run.
    ''' </summary>
    Dim memTSviatky As DataTable
    Dim memTZakazky As DataTable
    Dim memTVstupSZZam As DataTable
    Dim memTZoznamZam As DataTable
    Dim memTDatumyZakazky As DataTable
    ''' <summary>
    ''' Creates only the protocol table and needs nothing else, so it can run before DBConn is set.
    ''' </summary>
    Public Overloads Function InitA() As Boolean
        Me.TableProtokol = New DataTable()
        VytvorTableProtokol()
        InitA = True

    End Function
    ''' <summary>
    ''' Needs DBConn set; the entry, order and employee objects are created here, and all later
    ''' loads go through them.
    ''' </summary>
    Public Overloads Function InitB() As Boolean
        mAktualnyCas = Me.AktualnyCas
        mCisVstupySZ = New VstupSZOp
        Dim dsNameVstupSZ As String = "dsVstupSZ"
        mCisVstupySZ.TableName = dsNameVstupSZ
        mCisVstupySZ.Init(Me.DBConn)

        mCisVstupyDatumySZ = New VstupSZOp
        mCisVstupyDatumySZ.TableName = dsNameVstupSZ
        mCisVstupyDatumySZ.Init(Me.DBConn)

        mCisZakazky = New ZakazkaOp
        Dim dsName As String = "dsZakazka"
        mCisZakazky.TableName = dsName
        mCisZakazky.Init(Me.DBConn)

        mCisZamestnanci = New ZamestnanecOp
        Dim dsNameZamestnanec As String = "dsZamestnanec"
        mCisZamestnanci.TableName = dsNameZamestnanec
        mCisZamestnanci.Init(Me.DBConn)

        ' A separate ZakazkaOp, so NacitajPTZoznamZakazieSZ can clear and refill its table without
        ' touching memTZakazky, which belongs to mCisZakazky.
        mCisZakazkyZoz = New ZakazkaOp
        Dim dsNameZakazka As String = "dsZakazka"
        mCisZakazkyZoz.TableName = dsNameZakazka
        mCisZakazkyZoz.Init(Me.DBConn)


        ' The order list loads before the holidays. On failure InitB returns False before the
        ' result tables exist, so no run may follow.
        If NacitanieTabuliek() = False Then
            RaiseEvent OnWriteLogFile("Pri načítaní údajov došlo k chybe(1)")
            Return False
        End If
        '
        Me.mCisSviatky = New SviatokOp
        Dim dsNameSv As String = "dsSviatok"
        Me.mCisSviatky.TableName = dsNameSv
        Try
            Me.mCisSviatky.Init(Me.DBConn)
            Me.mCisSviatky.LoadData()
            Me.memTSviatky = Me.mCisSviatky.cisDataTable
        Catch ex As CDSException
            ex.InfoText = "INIT-SvPr1"
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-INIT-SvPr2")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try
        ' Only the loaded holiday table is kept; the data-access object is dropped once it has
        ' filled it.
        Me.mCisSviatky = Nothing
        '
        TableDennyPrehlad = New DataTable
        TableSumarZakObd = New DataTable
        TableRozpisZakDen = New DataTable

        VytvorTableDennyPrehladZak()
        VytvorTableSumarZakObd()
        VytvorTableRozpisZakDen()

        InitB = True

    End Function

    ''' <summary>
    ''' Processes one order, visiting in ascending order each date on which it has entries. Returns
    ''' True once the date list exists and the default False when memTDatumyZakazky is Nothing. The
    ''' parameter hides the public field of the same name, which this method neither reads nor sets.
    ''' </summary>
    Public Overloads Function SpracujZakazkyZak(ByVal KodZakazka As String) As Boolean

        ' Employees load first, because SpracujDenZak1x looks each entry's employee up in
        ' memTZoznamZam.
        NacitajPTZamestnanci()
        NacitajPTVstupySZzak(KodZakazka)
        '
        Me.ObdobieOd = Nothing
        Me.ObdobieDo = Nothing
        If Me.memTDatumyZakazky IsNot Nothing Then
            If Me.memTDatumyZakazky.Rows.Count > 0 Then
                ' The date query sorts ascending, so the first row gives the start of the period
                ' and the last row its end; with a single date both bounds are the same day.
                Me.ObdobieOd = CDate(Me.memTDatumyZakazky.Rows(0).Item("VstupDat"))
                Me.ObdobieDo = CDate(Me.memTDatumyZakazky.Rows(Me.memTDatumyZakazky.Rows.Count - 1).Item("VstupDat"))
            End If
            '
            Dim DatumSpr As DateTime
            Dim Zamestnanec As DataRow
            ' These carry values go to SpracujDenZak1x by reference but are not changed there, so
            ' they keep their defaults through the whole loop.
            Dim bPredchDenNocna As Boolean
            Dim CasPoslednePreruseniaZam As DateTime
            Dim IDPoslVstupZam As Integer
            Dim sPoslednyVstup As Vstup
            '
            For Each Zamestnanec In Me.memTDatumyZakazky.Rows
                DatumSpr = CDate(Zamestnanec.Item("VstupDat"))

                Dim rowDenPr As DataRow
                rowDenPr = TableDennyPrehlad.NewRow

                rowDenPr.Item("Datum") = DatumSpr
                rowDenPr.Item("Den") = GlobalLibX.Den(DatumSpr, False)

                ' Day code in Sviatok: "0" plain day, "1" Saturday or a Sunday when VyhDenNE is
                ' "1", "2" a holiday on a day otherwise "0", "3" a holiday on a day already "1". A
                ' Sunday with VyhDenNE other than "1" stays "0", so a holiday on it gets "2".
                rowDenPr.Item("Sviatok") = "0"

                If DatumSpr.DayOfWeek = DayOfWeek.Saturday Then
                    rowDenPr.Item("Sviatok") = "1"
                End If

                '   nedela
                If DatumSpr.DayOfWeek = DayOfWeek.Sunday Then
                    If Me.Nastavenia.VyhDenNE = "1" Then
                        rowDenPr.Item("Sviatok") = "1"
                    Else
                        rowDenPr.Item("Sviatok") = "0"
                    End If
                End If

                '   sviatok
                If (Me.memTSviatky.Select("DatumSv='" & DatumSpr & "'")).Length = 1 Then
                    '
                    If rowDenPr.Item("Sviatok") = "0" Then
                        rowDenPr.Item("Sviatok") = "2"
                    Else
                        rowDenPr.Item("Sviatok") = "3"
                    End If
                End If

                rowDenPr.Item("Chyba") = "0"
                ' In this mode the day row carries the order code but no OsCislo, so
                ' SpracujZakazka1x never matches it and adds its own rows per employee.
                rowDenPr.Item("KodZakazka") = KodZakazka
                Me.TableDennyPrehlad.Rows.Add(rowDenPr)
                '
                SpracujDenZak1x(DatumSpr, KodZakazka, bPredchDenNocna, CasPoslednePreruseniaZam, IDPoslVstupZam, sPoslednyVstup)
                '
                If Me.Nastavenia.PrerZPredchDna = "0" Then
                    ' nemoze prenasat
                    sPoslednyVstup = Nothing
                End If
                '
                rowDenPr = Nothing
            Next
            '
            Return True
        End If
        '
    End Function
    '
    Public Overloads Function SpracujZakazkyZam(ByVal DatOd As DateTime, ByVal DatDo As DateTime, ByRef Zam As Zamestnanec) As Boolean

        ' Loads from the day before DatOd to the day after DatDo, so the previous day's last entry
        ' is in memory for the carry below.
        NacitajPTVstupySZzam(DatOd, DatDo, Zam)
        '
        Dim datum As DateTime = DatOd
        Dim bPredchDenNocna As Boolean
        Dim CasPoslednePreruseniaZam As DateTime
        Dim IDPoslVstupZam As Integer
        Dim sPoslednyVstup As Vstup
        ' The first day takes the last entry of the day before, which the load above includes.
        Dim PoleVstupPredch() As DataRow = memTVstupSZZam.Select("VstupDat='" & DateAdd(DateInterval.Day, -1, DatOd) & "'", "VstupCas ASC, IDVstup ASC")
        ' Sorted by time and then ID, so the last row is that day's latest entry; with none, the
        ' carry starts as Nothing and the first day pairs only its own entries.
        If PoleVstupPredch.Length > 0 Then
            sPoslednyVstup = New Vstup
            sPoslednyVstup.IDVstup = PoleVstupPredch(PoleVstupPredch.Length - 1).Item("IDVstup")
        End If
        '
        Do
            Dim rowDenPr As DataRow
            rowDenPr = TableDennyPrehlad.NewRow

            rowDenPr.Item("Datum") = datum
            rowDenPr.Item("Den") = GlobalLibX.Den(datum, False)

            rowDenPr.Item("Sviatok") = "0"

            If datum.DayOfWeek = DayOfWeek.Saturday Then
                rowDenPr.Item("Sviatok") = "1"
            End If

            If datum.DayOfWeek = DayOfWeek.Sunday Then
                If Me.Nastavenia.VyhDenNE = "1" Then
                    rowDenPr.Item("Sviatok") = "1"
                Else
                    rowDenPr.Item("Sviatok") = "0"
                End If
            End If

            '   sviatok
            If (Me.memTSviatky.Select("DatumSv='" & datum & "'")).Length = 1 Then
                '
                If rowDenPr.Item("Sviatok") = "0" Then
                    rowDenPr.Item("Sviatok") = "2"
                Else
                    rowDenPr.Item("Sviatok") = "3"
                End If
            End If

            rowDenPr.Item("Chyba") = "0"
            ' Same day codes as in SpracujZakazkyZak; this row carries OsCislo but no KodZakazka,
            ' so booked intervals add separate rows for the employee.
            rowDenPr.Item("OsCislo") = Zam.OsCislo
            Me.TableDennyPrehlad.Rows.Add(rowDenPr)
            '
            If CGlobalLibrary.KontrolaZamDatumNastupVystup(Zam.DatNastup, Zam.DatVystup, datum) = True Then
                SpracujDenZam1x(datum, Zam, bPredchDenNocna, CasPoslednePreruseniaZam, IDPoslVstupZam, sPoslednyVstup)
            End If
            '
            If Me.Nastavenia.PrerZPredchDna = "0" Then
                sPoslednyVstup = Nothing
            End If
            rowDenPr = Nothing
            datum = DateAdd(DateInterval.Day, 1, datum)
        Loop While datum <= DatDo
        '
        Return True
        '
    End Function
    ''' <summary>
    ''' Pairs one employee's entries of one day into intervals. sPoslednyVstup brings in the last
    ''' entry ID from the previous day and goes out as this day's last entry.
    ''' </summary>
    Private Function SpracujDenZam1x(ByVal Datum As DateTime, ByVal zam As Zamestnanec, ByRef PredchDenNocna As Boolean, ByRef CasPoslednePrerusenie As DateTime, ByRef IDPoslVstup As Integer, ByRef sPoslednyVstup As Vstup) As Boolean
        '
        Dim PoslPrer As New Prerusenie
        Dim PredposPrer As New Prerusenie
        '
        Dim Datum2 As DateTime = DateAdd(DateInterval.Day, 1, Datum)
        Dim NVstup1 As VstupSZ
        Dim NVstup2 As VstupSZ
        Dim SQLString2 As String
        Dim IPosl As Integer
        ' -1 means nothing was carried; only an ID above zero is added to the day's selection.
        Dim IDVstupPoslVcer As Integer = -1
        If Not sPoslednyVstup Is Nothing Then
            IDVstupPoslVcer = sPoslednyVstup.IDVstup
        End If
        ' Cleared before the selection, so a day without entries of its own passes nothing on.
        sPoslednyVstup = Nothing
        '
        RaiseEvent OnPridajProtokol(zam.OsCislo, "[" & Format(Datum, "dd.MM.yyyy") & "]")
        ' DataTable filters here take dates as culture text, while the database queries use
        ' MakeSQLDateFormat.
        SQLString2 = "OsCislo='" & zam.OsCislo & "' AND VstupDat='" & Datum & "'"
        '
        '   Vypocitanie a ulozenie poslednej polozky zo vcerajsieho dna - pre nocny prechod
        If PredchDenNocna = True Then
            RaiseEvent OnPridajProtokol(zam.OsCislo, " Nočná doba predchádzajúci deň - spracovanie prerušení od: " & CasPoslednePrerusenie)
            If IDPoslVstup = -1 Then
                SQLString2 = SQLString2 & " AND VstupCas>='30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'"
            Else
                '   Ak nema delsiu rozdielnu poznamku - vyber ide od posledneho prerusenia
                SQLString2 = SQLString2 & " AND ((VstupCas = '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "' AND IDVstup > " & IDPoslVstup & " ) OR (VstupCas > '30.12.1899 " & HMTime.VratCasZDatumu(CasPoslednePrerusenie) & "'))"
            End If
        ElseIf Nastavenia.PrerZPredchDna = "1" Then
            '   chce/moze prenasat posledny vstup - nocna smena
            If IDVstupPoslVcer > 0 Then '   v predchadzajuci den bol vstup
                ' No parentheses are added, and AND binds tighter than OR, so the filter becomes
                ' (this employee and day) OR that single ID. Sorting by date puts yesterday's
                ' entry first: yesterday 22:00 plus today 06:00 and 14:00 gives intervals
                ' 22:00–06:00 and 06:00–14:00.
                SQLString2 = SQLString2 & " OR IDVstup = " & IDVstupPoslVcer
            End If
        End If
        '
        Dim PoleNastupVystup() As DataRow
        '
        PoleNastupVystup = memTVstupSZZam.Select(SQLString2, "VstupDat ASC, VstupCas ASC, IDVstup ASC")
        If PoleNastupVystup.Length <> 0 Then
            ' A single entry forms no interval, but the step below can still carry it to the next
            ' day.
            If PoleNastupVystup.Length = 1 Then
            Else
                '   Minimalne 2 hodnoty - subory: interval
                For IPosl = 0 To PoleNastupVystup.Length - 2
                    FrmCreateCisObj(PoleNastupVystup(IPosl), NVstup1, mCisVstupySZ)
                    FrmCreateCisObj(PoleNastupVystup(IPosl + 1), NVstup2, mCisVstupySZ)
                    '
                    '   Spracovanie intervalu
                    SpracujInterval(Datum, zam, NVstup1, NVstup2, PoslPrer, PredposPrer)
                Next
            End If
            ' The day's last entry goes on to the next day, unless it is the previous day's entry.
            If PoleNastupVystup(PoleNastupVystup.Length - 1).Item("IDVstup") <> IDVstupPoslVcer Then
                sPoslednyVstup = New Vstup
                sPoslednyVstup.IDVstup = PoleNastupVystup(PoleNastupVystup.Length - 1).Item("IDVstup")
            End If
        End If
        '
    End Function

    ''' <summary>
    ''' For each entry of the order on Datum, finds the same employee's next entry and books the
    ''' span between them. Unlike the employee mode, it queries the database on every call through
    ''' its own VstupSZOp, for Datum and the following day.
    ''' </summary>
    Private Function SpracujDenZak1x(ByVal Datum As DateTime, ByVal KodZak As String, ByRef PredchDenNocna As Boolean, ByRef CasPoslednePrerusenie As DateTime, ByRef IDPoslVstup As Integer, ByRef sPoslednyVstup As Vstup) As Boolean
        '
        Dim PoslPrer As New Prerusenie
        Dim PredposPrer As New Prerusenie
        '
        Dim Datum2 As DateTime = DateAdd(DateInterval.Day, 1, Datum)
        Dim NVstup1 As VstupSZ
        Dim NVstup2 As VstupSZ
        Dim RadekIntervaluVSTUP As DataRow   ' jeden subor
        Dim vstupOp As New VstupSZOp
        vstupOp.Init(Me.DBConn)
        Dim sqlString As String
        ' sqlString starts as Nothing, which concatenates as an empty string; entries with
        ' KodSposobSnim D or P are left out, as in the other loads.
        sqlString = sqlString & " KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
        sqlString = sqlString & " AND (VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "' OR  VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, Datum)) & "' ) "
        ' Besides this order's entries, the load keeps entries marked PrerusKoniec 'P', so those
        ' are available as interval ends.
        sqlString = sqlString & " AND (KodZak01='" & Replace(KodZak, "'", "''") & "' OR PrerusKoniec='P')"

        Dim strSQL As String = "SELECT * FROM dsVstupSZ "
        strSQL = strSQL & " WHERE " & sqlString
        strSQL = strSQL & " ORDER BY VstupDat ASC, VstupCas ASC "

        vstupOp.LoadData(strSQL)
        Dim tmpTabVstupSZ As DataTable = vstupOp.cisDataTable
        ' Only Datum's entries of this order open intervals; the following day's rows serve only
        ' as ends.
        Dim rowsDatum() As DataRow = tmpTabVstupSZ.Select("VstupDat='" & Datum & "' AND KodZak01='" & Replace(KodZak, "'", "''") & "'")
        '

        For Each RadekIntervaluVSTUP In rowsDatum
            Dim rowsDatumCas() As DataRow
            Dim datCas As DateTime = CDate(RadekIntervaluVSTUP.Item("VstupCas"))
            ' The end of the interval is the employee's next entry: a later time of day on the
            ' same day, or else the earliest entry of the next day.
            sqlString = "OsCislo='" & RadekIntervaluVSTUP.Item("OsCislo") & "' AND ((VstupDat='" & Datum & "' AND " & " VstupCas > #12/30/1899  " & Format(datCas, "HH:mm:ss") & "#) OR VstupDat='" & Datum2 & "')"
            ' Sorted ascending, so row 0 is the nearest end: order entries at 08:00 and 12:00 and
            ' a 'P' entry at 16:00 give 08:00–12:00 and 12:00–16:00. An entry with no later one
            ' forms no interval.
            rowsDatumCas = tmpTabVstupSZ.Select(sqlString, "VstupDat ASC, VstupCas ASC")
            ' The employee must appear exactly once in memTZoznamZam, which NacitajPTZamestnanci
            ' fills.
            Dim rowsZam() As DataRow = memTZoznamZam.Select("OsCislo='" & RadekIntervaluVSTUP.Item("OsCislo") & "'")
            Dim zam As Zamestnanec
            If rowsZam.Length = 1 Then
                zam = Me.mCisZamestnanci.CreateCisObj(rowsZam(0))
            End If
            ' Ak sa našil ïalší vstup zobrazí sa jeho interval èasu práce 
            If rowsDatumCas.Length > 0 AndAlso zam IsNot Nothing Then
                FrmCreateCisObj(RadekIntervaluVSTUP, NVstup1, mCisVstupySZ)
                FrmCreateCisObj(rowsDatumCas(0), NVstup2, mCisVstupySZ)
                SpracujIntervalZak(Datum, KodZak, NVstup1, NVstup2, zam, PoslPrer, PredposPrer)
            End If
        Next


    End Function
    '
    Private Function SpracujInterval(ByVal Datum As DateTime, ByRef zam As Zamestnanec, ByVal Vstup1 As VstupSZ, ByVal Vstup2 As VstupSZ, ByRef PoslPrer As Prerusenie, ByRef PredposPrer As Prerusenie) As Boolean
        '
        Dim ZaciatokCas As DateTime
        Dim KoniecCas As DateTime
        SpracujInterval = Nothing
        If Vstup1.KodZak01 <> "" Then
            If Not (Vstup1 Is Nothing) Then
                If Not (Vstup2 Is Nothing) Then
                    If (Vstup1.VstupDat = Vstup2.VstupDat) And (Vstup1.VstupCas = Vstup2.VstupCas) Then
                        ' rovnake udaje zrusenie/?doplnenie?
                    Else
                        ' ?zaciatočný? interval
                        ZaciatokCas = Vstup1.VstupCas
                        KoniecCas = Vstup2.VstupCas
                        SpracujInterval = SpracujZakazka1x(zam, Datum, ZaciatokCas, KoniecCas, Vstup1.KodZak01) 'blok  zakazky
                    End If
                End If
            End If
        End If
        '
    End Function


    ''' <summary>
    ''' Same checks and booking as SpracujInterval, with the employee passed in separately.
    ''' </summary>
    Private Function SpracujIntervalZak(ByVal Datum As DateTime, ByVal KodZak As String, ByVal Vstup1 As VstupSZ, ByVal Vstup2 As VstupSZ, ByVal zam As Zamestnanec, ByRef PoslPrer As Prerusenie, ByRef PredposPrer As Prerusenie) As Boolean
        '
        Dim ZaciatokCas As DateTime
        Dim KoniecCas As DateTime
        SpracujIntervalZak = Nothing
        If Vstup1.KodZak01 <> "" Then
            If Not (Vstup1 Is Nothing) Then
                If Not (Vstup2 Is Nothing) Then
                    If (Vstup1.VstupDat = Vstup2.VstupDat) And (Vstup1.VstupCas = Vstup2.VstupCas) Then
                        ' rovnake udaje zrusenie/?doplnenie?
                    Else
                        ' ?zaciatočný? interval
                        ZaciatokCas = Vstup1.VstupCas
                        KoniecCas = Vstup2.VstupCas

                        SpracujIntervalZak = SpracujZakazka1x(zam, Datum, ZaciatokCas, KoniecCas, Vstup1.KodZak01) 'blok  zakazky
                    End If
                End If
            End If
        End If
        '
    End Function
    ''' <summary>
    ''' Books one interval into all three result tables. The day row is keyed by employee, date and
    ''' order, and the summary row by employee and order; each is created on the first interval and
    ''' updated after that. An order missing from memTZakazky leaves NazovZakazka empty.
    ''' </summary>
    Private Function SpracujZakazka1x(ByVal zam As Zamestnanec, ByVal Datum As DateTime, ByVal Zaciatok As DateTime, ByVal Koniec As DateTime, ByVal KodZakazka As String) As Boolean
        Dim vRow() As DataRow
        Dim NazovZak As String = ""
        vRow = Me.memTZakazky.Select("KodZakazka='" & Replace(KodZakazka, "'", "''") & "'")
        If vRow.Length = 1 Then
            NazovZak = vRow(0).Item("NazovZakazka")
        End If
        '
        Dim PriezMeno As String
        If zam IsNot Nothing Then
            PriezMeno = zam.Priezvisko & " " & zam.Meno
        Else
            PriezMeno = ""
        End If
        Dim sOld As String = ""
        ' Finds only rows this method wrote earlier; the plain day rows from the run loops lack
        ' OsCislo or KodZakazka and never match.
        vRow = Me.TableDennyPrehlad.Select("OsCislo='" & zam.OsCislo & "' AND Datum='" & Format(Datum, "dd.MM.yyyy") & "' AND KodZakazka='" & Replace(KodZakazka, "'", "''") & "'")
        If vRow.Length = 1 Then
            sOld = vRow(0).Item("HodinyZakazka") & ""
        End If
        Dim TimeInterval As String
        ' Called once with an empty previous value to get the interval's own length, and once with
        ' the day row's stored hours to get the new day total.
        TimeInterval = HMTime.VypocetIntervaluCezPolnoc(Zaciatok, Koniec, "")
        Dim TimeCelkom As String
        TimeCelkom = HMTime.VypocetIntervaluCezPolnoc(Zaciatok, Koniec, sOld)
        If vRow.Length = 0 Then
            ' neexistuje zaznam pre den a zamestnanca
            Dim rowDenPr As DataRow
            rowDenPr = Me.TableDennyPrehlad.NewRow
            ' PCzaDen is "1" on these booked rows and empty on the plain day rows.
            rowDenPr.Item("PCzaDen") = "1"
            rowDenPr.Item("OsCislo") = zam.OsCislo
            rowDenPr.Item("Datum") = Datum
            rowDenPr.Item("KodZakazka") = KodZakazka
            rowDenPr.Item("NazovZakazka") = NazovZak
            rowDenPr.Item("PriezMeno") = PriezMeno
            rowDenPr.Item("HodinyZakazka") = TimeCelkom
            Me.TableDennyPrehlad.Rows.Add(rowDenPr)
        ElseIf vRow.Length = 1 Then
            '   Existuje - doplnit
            vRow(0).Item("HodinyZakazka") = TimeCelkom
        End If
        '
        '  kontrola na cas         
        sOld = ""
        vRow = Me.TableSumarZakObd.Select("OsCislo='" & zam.OsCislo & "' AND KodZakazka='" & Replace(KodZakazka, "'", "''") & "'")
        If vRow.Length = 1 Then
            sOld = vRow(0).Item("HodinyZakazka") & ""
        End If
        ' A new summary row takes TimeCelkom, which here is the interval alone: the first interval
        ' for an employee and order also finds no day row, so sOld was empty when TimeCelkom was
        ' computed.
        If vRow.Length = 0 Then
            ' neexistuje zaznam pre den a zamestnanca
            Dim rowSumPr As DataRow
            rowSumPr = Me.TableSumarZakObd.NewRow

            rowSumPr.Item("OsCislo") = zam.OsCislo
            rowSumPr.Item("PriezMeno") = PriezMeno
            rowSumPr.Item("KodZakazka") = KodZakazka
            rowSumPr.Item("NazovZakazka") = NazovZak
            rowSumPr.Item("HodinyZakazka") = TimeCelkom
            Me.TableSumarZakObd.Rows.Add(rowSumPr)
        ElseIf vRow.Length = 1 Then
            ' Adds only this interval's length, not TimeCelkom, because the stored value already
            ' includes the earlier intervals.
            vRow(0).Item("HodinyZakazka") = HMTime.TimeAdd(TimeInterval, sOld)
        End If


        '
        Dim RozpisPrerPosl1x As DataRow
        ' One detail row per interval, with start and end cut to HH:mm.
        RozpisPrerPosl1x = Me.TableRozpisZakDen.NewRow
        RozpisPrerPosl1x.Item("OsCislo") = zam.OsCislo
        RozpisPrerPosl1x.Item("Datum") = Datum
        RozpisPrerPosl1x.Item("CasOd") = Format(Zaciatok, "HH:mm")
        RozpisPrerPosl1x.Item("CasDo") = Format(Koniec, "HH:mm")
        RozpisPrerPosl1x.Item("KodZakazka") = KodZakazka
        RozpisPrerPosl1x.Item("NazovZakazka") = NazovZak
        RozpisPrerPosl1x.Item("PriezMeno") = PriezMeno
        RozpisPrerPosl1x.Item("HodinyZakazka") = TimeInterval
        Me.TableRozpisZakDen.Rows.Add(RozpisPrerPosl1x)
        '
        RaiseEvent OnPridajProtokol(zam.OsCislo, " CHYBA SprPre01")
        '
        Return True

    End Function
    ''' <summary>
    ''' A variant keyed by employee number that looks the employee up itself. Unlike
    ''' SpracujZakazka1x, it computes lengths with VypocetIntervalu, matches the day row by date and
    ''' employee only, so different orders of one day share a row, and writes no name into the
    ''' summary and detail rows.
    ''' </summary>
    Private Function XXXSpracujZakazka1xZak(ByVal OsCislo As String, ByVal Datum As DateTime, ByVal Zaciatok As DateTime, ByVal Koniec As DateTime, ByVal KodZakazka As String) As Boolean
        Dim vRow() As DataRow
        Dim sPriezMeno As String = ""
        vRow = Me.memTZoznamZam.Select("OsCislo='" & OsCislo & "'")
        Dim zam As Zamestnanec
        If vRow.Length = 1 Then
            zam = Me.mCisZamestnanci.CreateCisObj(vRow(0))
            If zam IsNot Nothing Then
                sPriezMeno = zam.Priezvisko & " " & zam.Meno
            End If
        End If
        '
        Dim NazovZak As String = ""
        vRow = Me.memTZakazky.Select("KodZakazka='" & KodZakazka & "'")
        If vRow.Length = 1 Then
            NazovZak = vRow(0).Item("NazovZakazka")
        End If
        Dim sOld As String = ""
        vRow = Me.TableDennyPrehlad.Select("Datum='" & Format(Datum, "dd.MM.yyyy") & "' AND OsCislo='" & OsCislo & "'")
        If vRow.Length = 1 Then
            sOld = vRow(0).Item("HodinyZakazka") & ""
        End If
        Dim TimeInterval As String
        TimeInterval = HMTime.VypocetIntervalu(Zaciatok, Koniec, "")
        Dim TimeCelkom As String
        TimeCelkom = HMTime.VypocetIntervalu(Zaciatok, Koniec, sOld)
        If vRow.Length = 0 Then
            ' neexistuje zaznam pre den a zamestnanca
            Dim rowDenPr As DataRow
            rowDenPr = Me.TableDennyPrehlad.NewRow
            rowDenPr.Item("PCzaDen") = "1"
            rowDenPr.Item("OsCislo") = OsCislo
            rowDenPr.Item("PriezMeno") = sPriezMeno
            rowDenPr.Item("Datum") = Datum
            rowDenPr.Item("KodZakazka") = KodZakazka
            rowDenPr.Item("NazovZakazka") = NazovZak
            rowDenPr.Item("HodinyZakazka") = TimeCelkom
            Me.TableDennyPrehlad.Rows.Add(rowDenPr)
        ElseIf vRow.Length = 1 Then
            '   Existuje - doplnit
            vRow(0).Item("HodinyZakazka") = TimeCelkom
        End If
        '
        '  kontrola na cas         
        sOld = ""
        vRow = Me.TableSumarZakObd.Select("OsCislo='" & OsCislo & "' AND KodZakazka='" & KodZakazka & "'")
        If vRow.Length = 1 Then
            sOld = vRow(0).Item("HodinyZakazka") & ""
        End If
        If vRow.Length = 0 Then
            ' neexistuje zaznam pre den a zamestnanca
            Dim rowSumPr As DataRow
            rowSumPr = Me.TableSumarZakObd.NewRow

            rowSumPr.Item("OsCislo") = OsCislo
            rowSumPr.Item("KodZakazka") = KodZakazka
            rowSumPr.Item("NazovZakazka") = NazovZak
            rowSumPr.Item("HodinyZakazka") = TimeCelkom
            Me.TableSumarZakObd.Rows.Add(rowSumPr)
        ElseIf vRow.Length = 1 Then
            vRow(0).Item("HodinyZakazka") = HMTime.TimeAdd(TimeInterval, sOld)
        End If


        '
        Dim RozpisPrerPosl1x As DataRow
        RozpisPrerPosl1x = Me.TableRozpisZakDen.NewRow
        RozpisPrerPosl1x.Item("OsCislo") = OsCislo
        RozpisPrerPosl1x.Item("Datum") = Datum
        RozpisPrerPosl1x.Item("CasOd") = Format(Zaciatok, "HH:mm")
        RozpisPrerPosl1x.Item("CasDo") = Format(Koniec, "HH:mm")
        RozpisPrerPosl1x.Item("KodZakazka") = KodZakazka
        RozpisPrerPosl1x.Item("NazovZakazka") = NazovZak
        RozpisPrerPosl1x.Item("HodinyZakazka") = TimeInterval
        Me.TableRozpisZakDen.Rows.Add(RozpisPrerPosl1x)
        '
        RaiseEvent OnPridajProtokol(OsCislo, " CHYBA SprPre01")
        '
        Return True

    End Function


    ''' <summary>
    ''' Captions are set by index n, so n must equal the position of the column just added;
    ''' inserting a column means shifting every later index.
    ''' </summary>
    Private Sub VytvorTableDennyPrehladZak()
        Dim n As Int32 = 0
        ' Int16 column: the "1" that SpracujZakazka1x writes is converted when assigned.
        Me.TableDennyPrehlad.Columns.Add("PCzaDen", GetType(System.Int16))
        Me.TableDennyPrehlad.Columns(n).Caption = "#"
        n = 1
        Me.TableDennyPrehlad.Columns.Add("OsCislo", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "#"
        n = 2
        Me.TableDennyPrehlad.Columns.Add("Chyba", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "#"
        n = 3
        Me.TableDennyPrehlad.Columns.Add("Sviatok", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "#"
        n = 4
        Me.TableDennyPrehlad.Columns.Add("Den", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = ""
        n = 5
        Me.TableDennyPrehlad.Columns.Add("Datum", GetType(System.DateTime))
        Me.TableDennyPrehlad.Columns(n).Caption = "Dátum"
        n = 6
        Me.TableDennyPrehlad.Columns.Add("ManualEvidPrer", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "|Vyhodnotenie manuálne alebo emulátorom zaevidovaných prerušení"
        n = 7
        Me.TableDennyPrehlad.Columns.Add("KorekciaDenPrehl", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "K|Korekcia v rámci dňa"
        n = 8

        Me.TableDennyPrehlad.Columns.Add("KodZakazka", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "Kód"
        n = 9
        Me.TableDennyPrehlad.Columns.Add("NazovZakazka", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "Názov zákazky"
        n = 10

        Me.TableDennyPrehlad.Columns.Add("PriezMeno", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "Priezvisko, meno"
        n = 11
        ' Hours are stored as text, so totals are combined through HMTime, not by numeric
        ' addition.
        Me.TableDennyPrehlad.Columns.Add("HodinyZakazka", GetType(System.String))
        Me.TableDennyPrehlad.Columns(n).Caption = "Čas"

    End Sub

    ''' <summary>
    ''' The columns SpracujZakazka1x fills for the period totals, with captions set by index as in
    ''' the day table.
    ''' </summary>
    Private Sub VytvorTableSumarZakObd()
        Dim n As Int32 = 0
        Me.TableSumarZakObd.Columns.Add("OsCislo", GetType(System.String))
        Me.TableSumarZakObd.Columns(n).Caption = "#"
        n = 1
        Me.TableSumarZakObd.Columns.Add("PriezMeno", GetType(System.String))
        Me.TableSumarZakObd.Columns(n).Caption = "Priezvisko, meno"
        n = 2
        Me.TableSumarZakObd.Columns.Add("KodZakazka", GetType(System.String))
        Me.TableSumarZakObd.Columns(n).Caption = "Kód"
        n = 3
        Me.TableSumarZakObd.Columns.Add("NazovZakazka", GetType(System.String))
        Me.TableSumarZakObd.Columns(n).Caption = "Názov zákazky"
        n = 4
        Me.TableSumarZakObd.Columns.Add("HodinyZakazka", GetType(System.String))
        Me.TableSumarZakObd.Columns(n).Caption = "Čas"

    End Sub

    ''' <summary>
    ''' One row per interval; CasOd and CasDo hold HH:mm text, not DateTime values.
    ''' </summary>
    Private Sub VytvorTableRozpisZakDen()
        Dim n As Int32 = 0
        Me.TableRozpisZakDen.Columns.Add("OsCislo", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "#"
        n = 1
        Me.TableRozpisZakDen.Columns.Add("Datum", GetType(System.DateTime))
        Me.TableRozpisZakDen.Columns(n).Caption = "Dátum"
        n = 2
        Me.TableRozpisZakDen.Columns.Add("KodZakazka", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Kód"
        n = 3
        Me.TableRozpisZakDen.Columns.Add("NazovZakazka", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Názov zákazky"
        n = 4
        Me.TableRozpisZakDen.Columns.Add("PriezMeno", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Priezvisko, meno"
        n = 5
        Me.TableRozpisZakDen.Columns.Add("CasOd", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Od"
        n = 6
        Me.TableRozpisZakDen.Columns.Add("CasDo", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Do"
        n = 7
        Me.TableRozpisZakDen.Columns.Add("HodinyZakazka", GetType(System.String))
        Me.TableRozpisZakDen.Columns(n).Caption = "Čas"

    End Sub

    Private Sub VytvorTableProtokol()
        Me.TableProtokol.Columns.Add("OsCislo", GetType(System.String))
        Me.TableProtokol.Columns.Add("Popis", GetType(System.String))
    End Sub

    '   Nacitanie tabuliek ziskanych podmienok spracovavania
    Private Function NacitanieTabuliek() As Boolean
        Dim n As Integer
        If Me.DBConn.GetStateConn() = ConnectionState.Open Then
            Try
                n = 1
                '
                If memTZakazky IsNot Nothing Then
                    memTZakazky.Clear()
                End If
                mCisZakazky.LoadData()
                memTZakazky = mCisZakazky.cisDataTable
            Catch ex As CDSException
                RaiseEvent OnMessageException(ex)
                Return False
            Catch e As Exception
                Dim ex As New CDSException(e.Message, e, "DZ-NacitanieTabuliek" & n)
                RaiseEvent OnMessageException(ex)
                Return False
            End Try
        Else
            Return True
        End If
        Return True

    End Function

    ''' <summary>
    ''' Loads one employee's entries sorted by date, time and ID, the order SpracujDenZam1x relies
    ''' on to pair consecutive entries.
    ''' </summary>
    Public Function NacitajPTVstupySZzam(sDatOd As DateTime, sDatDo As DateTime, ByVal zam As Zamestnanec) As Boolean
        Dim SQLString As String = ""
        Dim FromStr As String = ""
        FromStr = "SELECT dsVstupSZ.* FROM dsVstupSZ "
        SQLString = "(dsVstupSZ.OsCislo ='" & Replace(zam.OsCislo, "'", "''") & "') "
        SQLString = SQLString & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
        SQLString = SQLString & " AND (VstupDat >='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, sDatOd)) & "'  AND VstupDat <='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, sDatDo)) & "')"
        FromStr = FromStr & " WHERE " & SQLString
        FromStr = FromStr & " ORDER BY VstupDat ASC, VstupCas ASC, IDVstup ASC"
        Try
            If Me.mCisVstupySZ.cisDataTable IsNot Nothing Then
                Me.mCisVstupySZ.cisDataTable.Clear()
            End If
            Me.mCisVstupySZ.LoadData(FromStr)
            memTVstupSZZam = Me.mCisVstupySZ.cisDataTable

        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-NacitaniePrepojTabuliek3")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try
        '
        Return True
    End Function

    ''' <summary>
    ''' Loads every employee without a filter, since an order's entries can belong to anyone.
    ''' </summary>
    Public Function NacitajPTZamestnanci() As Boolean
        Dim FromStr As String = ""
        FromStr = "SELECT * FROM dsZamestnanec "
        Try
            If Me.mCisZamestnanci.cisDataTable IsNot Nothing Then
                Me.mCisZamestnanci.cisDataTable.Clear()
            End If
            Me.mCisZamestnanci.LoadData(FromStr)
            memTZoznamZam = Me.mCisZamestnanci.cisDataTable

        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-NacitajPTZamestnanci")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try
        '
        Return True
    End Function


    ''' <summary>
    ''' Loads only the distinct dates on which the order has entries, ascending, for the day loop
    ''' and the period bounds in SpracujZakazkyZak.
    ''' </summary>
    Public Function NacitajPTVstupySZzak(ByVal KodZak As String) As Boolean
        Dim SQLString As String = ""
        Dim FromStr As String

        Try
            SQLString = "(dsVstupSZ.KodZak01 ='" & Replace(KodZak, "'", "''") & "') "
            SQLString = SQLString & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
            FromStr = "SELECT distinct VstupDat FROM dsVstupSZ "
            FromStr = FromStr & " WHERE " & SQLString
            FromStr = FromStr & " ORDER BY VstupDat ASC "
            If Me.mCisVstupyDatumySZ.cisDataTable IsNot Nothing Then
                Me.mCisVstupyDatumySZ.cisDataTable.Clear()
            End If
            Me.mCisVstupyDatumySZ.LoadData(FromStr)
            memTDatumyZakazky = Me.mCisVstupyDatumySZ.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-NacitaniePrepojTabuliek3")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try
        '
        Return True
    End Function
    ''' <summary>
    ''' Lists each distinct order code found on entries from the day before sDatOd to the day after
    ''' sDatDo, with its name. The LEFT JOIN keeps codes that have no dsZakazka row, with a null
    ''' name. dt is the operation object's own table, which the next call clears before reloading.
    ''' </summary>
    Public Function NacitajPTZoznamZakazieSZ(sDatOd As DateTime, sDatDo As DateTime, ByRef dt As DataTable) As Boolean
        Dim SQLString As String = ""
        Dim FromStr As String = ""
        FromStr = "SELECT distinct dsVstupSZ.KodZak01 KodZakazka1, dsZakazka.NazovZakazka NazovZakazka1  FROM dsVstupSZ " _
          & " LEFT JOIN dsZakazka on (dsZakazka.KodZakazka = dsVstupSZ.KodZak01) "
        SQLString = "KodZak01 is not null AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
        SQLString = SQLString & " AND (VstupDat >='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, sDatOd)) & "'  AND VstupDat <='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, sDatDo)) & "')"
        FromStr = FromStr & " WHERE " & SQLString
        FromStr = FromStr & " ORDER BY dsVstupSZ.KodZak01"
        Try
            If Me.mCisZakazkyZoz.cisDataTable IsNot Nothing Then
                Me.mCisZakazkyZoz.cisDataTable.Clear()
            End If
            Me.mCisZakazkyZoz.LoadData(FromStr)
            dt = Me.mCisZakazkyZoz.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-NacitajPTZoznamZakazieSZ")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try
        '
        Return True
    End Function

    ''' <summary>
    ''' Builds an object from a row through CisOp's CreateCisObj, bound late because CisOp is typed
    ''' Object. On an error it reports through OnMessageException, returns False and leaves NewObj
    ''' as it was.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch e As Exception
            Dim ex As New CDSException(e.Message, e, "DZ-FrmCreateCisObj")
            RaiseEvent OnMessageException(ex)
            Return False
        End Try

    End Function
End Class
