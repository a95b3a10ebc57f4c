' Builds two export tables of employee attendance for the period ObdobieOd–ObdobieDo, one row per
' employee from mTableSumarDoch, with a column per day plus total and per-interruption columns.
' Both functions read the same form-level tables: mTableDennyPrehlad holds daily worked hours,
' mTableZoznamCD holds interruption entries and mTableSumarDoch holds per-employee sums, and
' Export_27 also reads mTableSumarPrer. Each function adds its own columns to the caller's
' TableUdaje and then fills it. Export_27 first asks the user to choose interruption codes in a
' dialog, and it writes daily notes through VytvorTablePoznamky and PridajPoznamku. Option Compare
' Text makes every string comparison below case-insensitive.
Option Compare Text

Imports CalriTro.HMTime
Imports CalriTro
Imports ControlLib

Partial Public Class frmDochZamExp
    Inherits Form


    ''' <summary>
    ''' Fills TableUdaje with one main row per employee: each day cell shows the full-day
    ''' interruption text, "sv" or "X", followed by day counts and one PRER_ column per interruption
    ''' code holding the number of days with that code. Returns True whenever it finishes.
    ''' </summary>
    Private Function Export_72(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim Table2 As DataTable
        Dim mRow As DataRow
        Dim nRow2 As DataRow
        Dim i As Integer
        Dim sSQL As String
        Dim sDatum As Date
        Dim sCol As String
        Dim mRow2Arr() As DataRow
        Dim nRow As DataRow
        Dim dRow() As DataRow
        Dim VynechatRiadok As Boolean
        Dim poc_dni As Integer
        Dim poc_odprac_dni As Integer
        Dim poc_sv As Integer
        Dim pPrer As Prerusenie
        Dim pCisObj As CBaseClass
        Dim pPrerusenieOp As New PrerusenieOp
        Dim pocetDniPrer As Integer

        Table2 = New DataTable
        Table2.Columns.Add("KodOrg", GetType(System.String))
        Table2.Columns.Add("KodSkup", GetType(System.String))
        Table2.Columns.Add("OsCislo", GetType(System.String))
        Table2.Columns.Add("MenoPriezvisko", GetType(System.String))

        ' Table2 ends up as the distinct, sorted KodPrerus values of full-day (Trvanie=1) entries,
        ' so PRER_ columns exist only for codes that actually occur in the period.
        Table2 = New DataView(mTableZoznamCD, "Trvanie=1", "KodPrerus", DataViewRowState.CurrentRows).ToTable(True, "KodPrerus")

        Dim PocetDesM As Integer
        PocetDesM = GlobalLib.Nastavenia.ExcelPocDesM

        ' The interruption catalogue is loaded once, and each code is looked up in it by
        ' KodPrerus. mRow2Arr(0) assumes every code in Table2 has a catalogue row.
        pCisObj = New PrerusenieOp
        pCisObj.Init(GlobalLib.DBConnection)
        pCisObj.LoadData()
        Dim pTableCis As DataTable
        pTableCis = pCisObj.cisDataTable


        TableUdaje.Columns.Add("PriezMeno", GetType(System.String))
        TableUdaje.Columns.Add("OsCislo", GetType(System.String))

        ' Always 31 day columns counted from ObdobieOd, whatever the period length. For example,
        ' from 1 February of a non-leap year, i=28 gives 1 March, so columns DEN1_3 to DEN3_3 are
        ' also created.
        For i = 0 To 30
            sDatum = DateAdd(DateInterval.Day, CDbl(i), ObdobieOd)
            sCol = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(sDatum) & "_" & Microsoft.VisualBasic.DateAndTime.Month(sDatum)
            TableUdaje.Columns.Add(sCol, GetType(System.String))
        Next

        TableUdaje.Columns.Add("POCETDNI", GetType(System.String))

        'Prepocitavané kody preruseni
        Dim pocetDvojriadkovych_poc As Integer

        pocetDvojriadkovych_poc = 0
        ' Two passes over the same codes give each code exactly one PRER_ column. Codes whose
        ' PracDoba is "1" or "2" are placed before POCETODPRACDNI and POCETSV, and all other codes
        ' after them.
        For Each mRow In Table2.Rows
            mRow2Arr = pTableCis.Select("KodPrerus='" & mRow("KodPrerus") & "'")
            pPrer = CType(pPrerusenieOp.CreateCisObj(mRow2Arr(0)), Prerusenie)
            If pPrer.PracDoba = "1" Or pPrer.PracDoba = "2" Then
                TableUdaje.Columns.Add("PRER_" & mRow("KodPrerus"), GetType(System.String))
                pocetDvojriadkovych_poc = pocetDvojriadkovych_poc + 1
            End If
        Next

        TableUdaje.Columns.Add("POCETODPRACDNI", GetType(System.String))
        pocetDvojriadkovych_poc = pocetDvojriadkovych_poc + 1
        TableUdaje.Columns.Add("POCETSV", GetType(System.String))
        pocetDvojriadkovych_poc = pocetDvojriadkovych_poc + 1

        For Each mRow In Table2.Rows
            mRow2Arr = pTableCis.Select("KodPrerus='" & mRow("KodPrerus") & "'")
            pPrer = CType(pPrerusenieOp.CreateCisObj(mRow2Arr(0)), Prerusenie)
            If Not (pPrer.PracDoba = "1" Or pPrer.PracDoba = "2") Then
                TableUdaje.Columns.Add("PRER_" & mRow("KodPrerus"), GetType(System.String))
                pocetDvojriadkovych_poc = pocetDvojriadkovych_poc + 1
            End If
        Next

        'Potrebne subory
        For Each mRow In mTableSumarDoch.Rows
            ' Counters restart for each employee. POCETDNI counts days with a full-day
            ' interruption or with worked hours, POCETODPRACDNI counts days with worked hours, and
            ' POCETSV counts holiday days.
            poc_dni = 0
            poc_odprac_dni = 0
            poc_sv = 0

            'Prvy riadok

            If sOsCislo = "" Then
                VynechatRiadok = True
            ElseIf sOsCislo = mRow("OsCislo") Then
                VynechatRiadok = True
            Else
                VynechatRiadok = False
            End If
            ' VynechatRiadok True means the employee is written. An empty sOsCislo writes every
            ' summary row; otherwise only the row whose OsCislo equals it is written.
            If VynechatRiadok Then
                nRow = TableUdaje.NewRow()
                nRow("PriezMeno") = mRow("PriezMeno")
                nRow("OsCislo") = mRow("OsCislo")

                Dim pocetDniMesiaca As Integer

                ' Inclusive day count. For example, 1 March to 31 March gives a DateDiff of 30,
                ' and the loop runs i = 0..30, which covers 31 days.
                pocetDniMesiaca = CInt(DateAndTime.DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))

                For i = 0 To pocetDniMesiaca
                    ' The daily overview row for the employee and date. Apostrophes in OsCislo are
                    ' doubled for the filter. mRow2Arr(0) is read below, so a daily row must exist
                    ' for every day in the period.
                    sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "'"
                    mRow2Arr = mTableDennyPrehlad.Select(sSQL)
                    sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "' AND (Trvanie=1)"
                    dRow = mTableZoznamCD.Select(sSQL)

                    sDatum = DateAdd(DateInterval.Day, CDbl(i), ObdobieOd)
                    sCol = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(sDatum) & "_" & Microsoft.VisualBasic.DateAndTime.Month(sDatum)

                    ' A full-day interruption takes priority: its text fills the day cell, and the
                    ' day counts toward POCETDNI. It also counts as a worked day if hours were
                    ' recorded.
                    If dRow.Length > 0 Then
                        If dRow(0)("Trvanie") = 1 Then
                            nRow(sCol) = dRow(0)("Prerusenie")
                        End If

                        If CDbl(StringToDesCislo(CStr(mRow2Arr(0)(mDochZam.KodStlpcaOdprac) & ""), PocetDesM)) > 0 Then
                            poc_odprac_dni = poc_odprac_dni + 1
                        End If
                        poc_dni = poc_dni + 1

                    Else
                        ' Without an interruption, a day with Sviatok "2" is shown as "sv" and
                        ' counted only in POCETSV. A day with positive hours is shown as "X". Any
                        ' other day stays blank and is not counted.
                        If mRow2Arr(0)("Sviatok") = "2" Then
                            nRow(sCol) = "sv"
                            poc_sv = poc_sv + 1
                        ElseIf CDbl(StringToDesCislo(CStr(mRow2Arr(0)(mDochZam.KodStlpcaOdprac) & ""), PocetDesM)) > 0 Then
                            poc_dni = poc_dni + 1
                            poc_odprac_dni = poc_odprac_dni + 1
                            nRow(sCol) = "X"
                        End If

                    End If

                Next
                ' Integer totals are stored into string columns, so they are exported as text.
                nRow("POCETDNI") = poc_dni
                nRow("POCETODPRACDNI") = poc_odprac_dni
                nRow("POCETSV") = poc_sv


                'podriadky
                For Each nRow2 In Table2.Rows
                    ' For each code, count the days of the period that have a full-day entry with
                    ' that code. For example, three vacation days give 3.
                    pocetDniPrer = 0
                    For i = 0 To CInt(DateAndTime.DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))
                        sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "' AND " &
                                    "(Trvanie=1) AND " & "KodPrerus = '" & nRow2("KodPrerus") & "'"
                        dRow = mTableZoznamCD.Select(sSQL)

                        If dRow.Length > 0 Then
                            If dRow(0)("Trvanie") = 1 Then pocetDniPrer = pocetDniPrer + 1
                        End If
                    Next
                    ' Zero counts leave the PRER_ cell empty rather than writing 0.
                    If pocetDniPrer > 0 Then
                        nRow("PRER_" & nRow2("KodPrerus")) = pocetDniPrer
                    End If
                Next

                TableUdaje.Rows.Add(nRow)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Fills TableUdaje for the codes the user picks. Day cells show worked hours or the full-day
    ''' interruption text. Totals cover hours, worked days, night work, overtime and StrListky. The
    ''' codes listed in the PrerusSC setting are merged into a single PRERSC day count. Returns
    ''' False, leaving TableUdaje untouched, if the dialog is cancelled.
    ''' </summary>
    Private Function Export_27(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim mRow As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim sSQL As String
        Dim sDatum As Date
        Dim sCol As String
        Dim mRow2Arr() As DataRow
        Dim nRow As DataRow
        Dim dRow() As DataRow
        Dim VynechatRiadok As Boolean
        Dim kodDov As Decimal
        Dim dovVyr As Decimal
        Dim sviatSC As Decimal
        Dim rData As DataRow
        Dim objOrg As OrgStrukt
        Dim objZam As Zamestnanec
        Dim Cislo As Decimal
        Dim pocetDniOdp As Integer
        Dim StrListky As Integer
        Dim trvDoFlag As Boolean
        Dim dRowA() As DataRow
        Dim nPrerSC As Boolean
        Dim pocetDniMesiaca As Integer
        Dim pocZam As Integer
        Dim poznamka As String
        Dim prerusenieC As String
        Dim iVstup As Object
        Dim riadokPrerSC() As String

        Dim frmDochZamExpZozPrer As New frmDochZamExpZozPrer
        Dim TablePrer As DataTable
        TablePrer = New DataTable
        TablePrer.Columns.Add("KodPrerus", GetType(System.String))
        TablePrer.Columns.Add("SkratkaPrerus", GetType(System.String))
        TablePrer.Columns.Add("NazovPrerus", GetType(System.String))
        ' TablePrer is handed to the dialog; after it closes, its rows drive the PRER_ columns and
        ' are passed on to VratTrvaniaPreruseni.
        frmDochZamExpZozPrer.TableZoznam = TablePrer
        Call frmDochZamExpZozPrer.Init(frmDochZamExpZozPrer.eModZoznam.Export27, "")
        If frmDochZamExpZozPrer.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frmDochZamExpZozPrer.Dispose()
            Export_27 = False
            Exit Function
        End If

        'inicializacia poznamok
        Call VytvorTablePoznamky()

        Dim pocetDesM As Integer

        pocetDesM = GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("PC", GetType(System.String))
        TableUdaje.Columns.Add("OsCislo", GetType(System.String))
        TableUdaje.Columns.Add("NazovOrg", GetType(System.String))
        TableUdaje.Columns.Add("PriezMeno", GetType(System.String))

        ' Unlike Export_72, the day columns here follow the real period length, so they always
        ' match the day loop below.
        pocetDniMesiaca = CInt(DateAndTime.DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))

        For i = 0 To pocetDniMesiaca
            sDatum = DateAdd(DateInterval.Day, CDbl(i), ObdobieOd)
            sCol = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(sDatum) & "_" & Microsoft.VisualBasic.DateAndTime.Month(sDatum)
            TableUdaje.Columns.Add(sCol, GetType(System.String))
        Next
        TableUdaje.Columns.Add("OdprHod", GetType(System.String))
        TableUdaje.Columns.Add("OdprDni", GetType(System.String))

        ' PRERSC exists only when PrerusSC is set. Its assignment below is reached only then,
        ' because riadokPrerSC stays Nothing otherwise.
        If GlobalLib.Nastavenia.PrerusSC <> "" Then
            TableUdaje.Columns.Add("PRERSC", GetType(System.String))
        End If

        TableUdaje.Columns.Add("MzdZvyhSv", GetType(System.String))

        If GlobalLib.Nastavenia.PrerusSC <> "" Then
            riadokPrerSC = Split(GlobalLib.Nastavenia.PrerusSC, ",", -1, CompareMethod.Text)
        End If

        Dim nePrerOprac As Boolean
        ' Codes from the PrerusSC list get no PRER_ column of their own. Their days are counted
        ' into PRERSC instead, so writes to PRER_ for them must be skipped later.
        For Each mRow In TablePrer.Rows
            nePrerOprac = True
            If Not (riadokPrerSC Is Nothing) Then
                If riadokPrerSC.Length > 0 Then
                    For i = 0 To riadokPrerSC.Length - 1
                        If mRow("KodPrerus") = riadokPrerSC(i) Then
                            nePrerOprac = False
                            Exit For
                        End If
                    Next
                End If
            End If

            If nePrerOprac Then
                TableUdaje.Columns.Add("PRER_" & mRow("KodPrerus"), GetType(System.String))
            End If
        Next

        TableUdaje.Columns.Add("Nadcas", GetType(System.String))
        TableUdaje.Columns.Add("NocPraca", GetType(System.String))
        TableUdaje.Columns.Add("StrListky", GetType(System.String))
        pocZam = 0

        ' -1 marks the PrerusDOV and PrerusSC counters as switched off when the setting is empty.
        ' 0 means the counter is active.
        kodDov = 0
        If GlobalLib.Nastavenia.PrerusDOV = "" Then
            kodDov = -1
        End If

        sviatSC = 0
        If GlobalLib.Nastavenia.PrerusSC = "" Then
            sviatSC = -1
        End If


        'Potrebne subory
        For Each mRow In mTableSumarDoch.Rows
            ' Active counters restart at 0 for each employee, while the -1 sentinel is kept.
            pocetDniOdp = 0
            If sviatSC <> -1 Then
                sviatSC = 0
            End If
            If kodDov <> -1 Then
                kodDov = 0
            End If
            StrListky = 0
            nPrerSC = False

            'Prvy riadok

            If sOsCislo = "" Then
                VynechatRiadok = True
            ElseIf sOsCislo = mRow("OsCislo") Then
                VynechatRiadok = True
            Else
                VynechatRiadok = False
            End If
            If VynechatRiadok Then
                ' PC numbers only the employees actually written, so the numbers are consecutive
                ' with no gaps.
                pocZam = pocZam + 1
                nRow = TableUdaje.NewRow()

                nRow("PC") = pocZam
                nRow("PriezMeno") = mRow("PriezMeno")
                nRow("OsCislo") = mRow("OsCislo")
                nRow("NazovOrg") = ""
                ' NazovOrg stays empty when either the employee or its organisation record is not
                ' found.
                CGlobalFrm.NacitajZam(Nothing, CStr(mRow("OsCislo")), objZam)
                If Not objZam Is Nothing Then
                    CGlobalFrm.NacitajOrg(Nothing, objZam.KodOrg, objOrg)
                    If Not objOrg Is Nothing Then
                        nRow("NazovOrg") = objOrg.NazovOrg
                    End If

                End If


                ' Night work, overtime and MzdZvyhSv are written only when positive; zero or
                ' negative values leave the cell empty.
                Cislo = StringToDesCislo(CStr(mRow("NocnyPrip") & ""), pocetDesM)
                If Cislo > 0 Then
                    nRow("NocPraca") = Cislo
                End If
                Cislo = StringToDesCislo(CStr(mRow("Nadcas") & ""), pocetDesM)
                If Cislo > 0 Then
                    nRow("Nadcas") = Cislo
                End If
                Cislo = StringToDesCislo(CStr(mRow("MzZvSvSum") & ""), pocetDesM)
                If Cislo > 0 Then
                    nRow("MzdZvyhSv") = Cislo
                End If

                pocetDniMesiaca = CInt(DateAndTime.DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo))

                'denne udaje
                For i = 0 To pocetDniMesiaca
                    ' Both flags describe the current day only: trvDoFlag marks a full-day
                    ' interruption, and nPrerSC marks that it is one of the PrerusSC codes.
                    nPrerSC = False
                    trvDoFlag = False
                    sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "'"
                    mRow2Arr = mTableDennyPrehlad.Select(sSQL)

                    'kontrola na trvanie
                    dovVyr = StringToDesCislo(CStr(mRow2Arr(0)(mDochZam.KodStlpcaOdprac) & ""), pocetDesM)
                    ' OdprDni counts days with any positive worked hours, even days that also have
                    ' a full-day interruption.
                    If dovVyr > 0 Then
                        pocetDniOdp = pocetDniOdp + 1
                    End If

                    sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "' AND " &
                    "(Trvanie=1)"
                    dRow = mTableZoznamCD.Select(sSQL)

                    sDatum = DateAdd(DateInterval.Day, CDbl(i), ObdobieOd)
                    sCol = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(sDatum) & "_" & Microsoft.VisualBasic.DateAndTime.Month(sDatum)

                    ' A full-day interruption puts its text in the day cell and blocks the hours
                    ' from replacing it further down.
                    If dRow.Length > 0 Then
                        trvDoFlag = True
                        If dRow(0)("Trvanie") = 1 Then
                            nRow(sCol) = dRow(0)("Prerusenie")
                        End If

                        'dovolenka
                        If kodDov > -1 Then
                            ' Only the first full-day entry of the day is checked. Each day with
                            ' the PrerusDOV code adds 1, so the result is a day count, not hours.
                            If dRow(0)("KodPrerus") = GlobalLib.Nastavenia.PrerusDOV Then
                                kodDov = kodDov + 1
                            End If
                        End If
                        'statny svatok
                        If sviatSC > -1 Then
                            ' A day whose first full-day entry is in the PrerusSC list adds to
                            ' sviatSC and is excluded from the StrListky count.
                            If Not (riadokPrerSC Is Nothing) Then
                                For j = 0 To riadokPrerSC.Length - 1
                                    If (dRow(0)("KodPrerus") = riadokPrerSC(j)) Then
                                        sviatSC = sviatSC + 1
                                        nPrerSC = True
                                    End If
                                Next
                            End If
                        End If
                    End If
                    iVstup = Nothing
                    ' The interruption note for this day is stored against the day column and
                    ' employee, after VytvorTablePoznamky has prepared the notes table.
                    poznamka = VratTrvaniaPreruseni(sDatum, frmDochZamExpZozPrer.TableZoznam, iVstup, CStr(mRow("OsCislo")), -1D, -1D, -1D)
                    'pzamka do dennych ukonov
                    PridajPoznamku(sCol, CStr(mRow("OsCislo")), poznamka)

                    prerusenieC = ""
                    ' A non-empty note marks the hours cell with " +". For example, 7.5 worked
                    ' hours with a note are shown as "7.5 +".
                    If poznamka <> "" Then
                        prerusenieC = " +"
                    End If


                    'dopracovane hodiny
                    sSQL = "OsCislo='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, CDbl(i), ObdobieOd) & "'"
                    mRow2Arr = mTableDennyPrehlad.Select(sSQL)

                    dovVyr = StringToDesCislo(CStr(mRow2Arr(0)(mDochZam.KodStlpcaOdprac) & ""), pocetDesM)
                    If dovVyr > 0 Then
                        ' Hours appear only on days without a full-day interruption; otherwise the
                        ' interruption text set earlier stays in the cell.
                        If Not trvDoFlag Then 'ak je trvanie do 1 max hor
                            nRow(sCol) = dovVyr & prerusenieC
                        End If

                    End If

                    'struk list
                    If Not nPrerSC Then
                        ' For example, 3.5 hours give 0, 8 hours give 1, and 12.5 hours give 2.
                        ' Days with a PrerusSC interruption add nothing.
                        If (dovVyr >= 4) And (dovVyr < 12) Then
                            StrListky = StrListky + 1
                        ElseIf (dovVyr >= 12) Then
                            StrListky = StrListky + 2
                        End If
                    End If
                Next

                ' OdprHod comes from the summary row, not from adding up the daily hours.
                nRow("OdprHod") = StringToDesCislo(CStr(mRow("OdpracovaneSum") & ""), pocetDesM)
                nRow("OdprDni") = pocetDniOdp
                nRow("StrListky") = StrListky

                If Not (riadokPrerSC Is Nothing) Then
                    If riadokPrerSC.Length > 0 Then
                        ' PRERSC is left empty when no PrerusSC days were counted.
                        If sviatSC <> 0 Then
                            nRow("PRERSC") = sviatSC
                        End If
                    End If
                End If

                'podriadky
                For Each rData In TablePrer.Rows
                    ' Each chosen code is looked up in mTableSumarPrer for this employee; a code
                    ' with no summary row leaves its PRER_ cell empty.
                    dRowA = mTableSumarPrer.Select("OsCislo ='" & Replace(mRow("OsCislo") & "", "'", "''") & "' AND " & "KodPrerus='" & rData("KodPrerus") & "'")
                    If dRowA.Length > 0 Then
                        ' nPrerSC is reused here to mean "write the summed value from
                        ' SumarPrerus"; the checks below clear it in two cases.
                        nPrerSC = True
                        If kodDov <> -1 Then
                            ' The PrerusDOV code gets its day count from the daily loop instead of
                            ' the summed value. For example, three vacation days give 3.
                            If rData("KodPrerus") = GlobalLib.Nastavenia.PrerusDOV Then
                                If kodDov <> 0 Then
                                    nRow("PRER_" & rData("KodPrerus")) = kodDov
                                End If
                                nPrerSC = False
                            End If
                        End If
                        If Not (riadokPrerSC Is Nothing) Then
                            If riadokPrerSC.Length > 0 Then
                                ' PrerusSC codes have no PRER_ column, so writing them is
                                ' suppressed; their days are already in PRERSC.
                                For i = 0 To riadokPrerSC.Length - 1
                                    If rData("KodPrerus") = riadokPrerSC(i) Then
                                        nPrerSC = False
                                    End If
                                Next
                            End If
                        End If
                        If nPrerSC Then
                            ' The summed interruption value is converted with the configured
                            ' number of decimals, and zero is left empty.
                            Cislo = StringToDesCislo(CStr(dRowA(0)("SumarPrerus")), GlobalLib.Nastavenia.ExcelPocDesM)
                            If Cislo <> 0 Then
                                nRow("PRER_" & rData("KodPrerus")) = Cislo
                            End If
                        End If

                    End If

                Next

                TableUdaje.Rows.Add(nRow)
            End If
        Next
        ' The dialog is kept open until here because its TableZoznam is read during the day loop.
        frmDochZamExpZozPrer.Dispose()
        frmDochZamExpZozPrer = Nothing
        Export_27 = True
    End Function

End Class
