' Builds a monthly export in which each chosen employee gets one row of daily marks, hour totals
' and meal-ticket counts, plus spreadsheet header cells. The single method first asks the user,
' through two dialogs, which interruptions to report and which ones can cancel a meal ticket. It
' then defines the columns of TableUdaje and writes matching header addresses into TableAdresData.
' Rows are filled from the form's period (ObdobieOd, ObdobieDo) and from tables the form has
' already loaded, such as mTableSumarDoch, mTableDennyPrehlad, mTableZoznamCD, mTableSumarPrer and
' mTableSumarPrerUzav. Organisational units, holidays, interruption definitions and the previous
' month's closing are loaded from the database. Option Compare Text makes the = and <> string
' tests in this file, such as the personal-number and PracDoba checks, case-insensitive.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region " Funkcie pre export 5.8 "

    ''' <summary>
    ''' Returns False when either dialog is cancelled, and True once one row per exported employee
    ''' has been added to TableUdaje. An empty sOsCislo exports every row of mTableSumarDoch, and
    ''' any other value exports only the matching personal number. Every column is added here, so a
    ''' TableUdaje that already has one of these names would raise a duplicate-name error.
    ''' TableAdresData must already have the Range and Hodnota columns.
    ''' </summary>
    Private Function Export_58old(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        ' frm58 is kept until the end of the method because the employee loop reads
        ' frm58.TableZoznam again when it builds the daily notes.
        Dim frm58 As New frmDochZamExpZozPrer
        Dim TableZoznam As New DataTable
        Dim rowNew As DataRow
        ' The dialog fills this three-column table with the chosen interruptions. They drive the
        ' PRER_ columns, their header cells and the daily notes.
        TableZoznam.Columns.Add("KodPrerus", GetType(String))
        TableZoznam.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznam.Columns.Add("NazovPrerus", GetType(String))
        frm58.TableZoznam = TableZoznam
        frm58.Init(frmDochZamExpZozPrer.eModZoznam.Export58, "Zoznam prerušení s exportom sumarizácie")
        ' A cancel here returns before any column is added, so the caller's tables stay as they
        ' were.
        If frm58.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frm58.Dispose()
            Return False
        End If

        '------------------- ODPOCET STR LIST KY PRIDU -------------------------------
        Dim frmExpZozPrer As New frmDochZamExpZozPrer
        ' Holds the interruptions picked in the second dialog, which are checked only in the
        ' previous-month meal-ticket deduction below.
        Dim tableZoznamPrerPridu As New DataTable
        ' Dialog text explaining the rule applied later: an interruption as long as the day's fund
        ' removes the ticket, and a shorter one needs four hours worked beside it.
        Dim sTextIn As String = "Prerušenia, ktorých trvanie v rozsahu denného fondu alebo dlhšom, znamená odpočítanie stravného lístka. Pri kratšom trvaní musí byť odpracované minimálne 04:00 okrem daného prerušenia, aby vznikol nárok na stravný lístok."

        tableZoznamPrerPridu.Columns.Add("KodPrerus", GetType(String))
        tableZoznamPrerPridu.Columns.Add("SkratkaPrerus", GetType(String))
        tableZoznamPrerPridu.Columns.Add("NazovPrerus", GetType(String))
        frmExpZozPrer.TableZoznam = tableZoznamPrerPridu
        frmExpZozPrer.Init(frmDochZamExpZozPrer.eModZoznam.Export38, sTextIn)
        If frmExpZozPrer.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            ' frm58 has not been disposed yet, so this cancel path disposes both dialogs.
            frmExpZozPrer.Dispose()
            frm58.Dispose()
            Return False
        End If
        frmExpZozPrer.Dispose()
        ' Runs before the employee loop, which calls PridajPoznamku for each day column.
        VytvorTablePoznamky()

        ' Number of decimal places passed to every StringToDesCislo conversion and rounding in
        ' this method.
        Dim iDesMiesta As Integer = Main.GlobalLib.Nastavenia.ExcelPocDesM

        '------------------- EXPORT TABLE -----------------------------------

        TableUdaje.Columns.Add("OrgUtvar", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Obdobie", GetType(String))
        ' Creates 31 day columns starting at ObdobieOd, named by day and month so that names stay
        ' unique across a month boundary. For example, a start on the 1st of a 28-day February
        ' gives DEN1_2 … DEN28_2, then DEN1_3, DEN2_3 and DEN3_3. The period must fit inside these
        ' columns, and trailing columns past ObdobieDo stay empty.
        For l As Integer = 0 To 30
            Dim sColumnName As String
            Dim dt As Date = DateAdd(DateInterval.Day, l, ObdobieOd)
            sColumnName = "DEN" & DateAndTime.Day(dt) & "_" & Month(dt)
            TableUdaje.Columns.Add(sColumnName, GetType(String))
        Next
        TableUdaje.Columns.Add("Fond", GetType(Decimal))
        TableUdaje.Columns.Add("Odpr", GetType(Decimal))
        TableUdaje.Columns.Add("FaktorPridel", GetType(Decimal))
        TableUdaje.Columns.Add("Nahr", GetType(Decimal))
        TableUdaje.Columns.Add("NahrSv", GetType(Decimal))
        TableUdaje.Columns.Add("OdprPracDni", GetType(Decimal))
        TableUdaje.Columns.Add("OdprSo", GetType(Decimal))
        TableUdaje.Columns.Add("OdprNe", GetType(Decimal))
        TableUdaje.Columns.Add("MzSv", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPracDni", GetType(Decimal))
        TableUdaje.Columns.Add("NocnaPraca", GetType(Decimal))
        ' iCol is 47 (the code of "V" minus 39) and is the sheet column of the first PRER_ column.
        ' Each chosen interruption writes its short name into row 5 of its column, and iCol then
        ' moves one place to the right.
        Dim iCol As Integer = Asc("V") - 39
        For i As Integer = 0 To TableZoznam.Rows.Count - 1
            TableUdaje.Columns.Add("PRER_" & TableZoznam.Rows(i)("KodPrerus"), GetType(Decimal))
            rowNew = TableAdresData.NewRow
            rowNew("Range") = CGlobalFrm.GetExcelColumnName(iCol) & "5"
            rowNew("Hodnota") = TableZoznam.Rows(i)("SkratkaPrerus")
            TableAdresData.Rows.Add(rowNew)
            iCol += 1
        Next
        TableUdaje.Columns.Add("X2", GetType(Decimal))
        TableUdaje.Columns.Add("STRLISTKYMINMESIAC", GetType(Decimal))
        ' After the loop, iCol is the position of X2, so iCol + 1 is STRLISTKYMINMESIAC. Its label
        ' shows the current month padded to two digits, for example month 3 gives "03".
        rowNew = TableAdresData.NewRow
        rowNew("Range") = CGlobalFrm.GetExcelColumnName(iCol + 1) & "5"
        rowNew("Hodnota") = "Stravné lístky [" & ObdobieOd.Month.ToString.PadLeft(2, "0") & "/" & ObdobieOd.Year & "]"
        TableAdresData.Rows.Add(rowNew)
        TableUdaje.Columns.Add("X3@@@@@", GetType(Decimal))
        TableUdaje.Columns.Add("NADCASMINMESIAC", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPreplat", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasSum", GetType(Decimal))
        TableUdaje.Columns.Add("SumPrerusNV", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPrenos", GetType(Decimal))
        TableUdaje.Columns.Add("X4@@@@@", GetType(Decimal))
        TableUdaje.Columns.Add("STRLISTKYNASLMESIAC", GetType(Decimal))
        TableUdaje.Columns.Add("naslObdobie", GetType(String))
        TableUdaje.Columns.Add("STRLISTKYSO", GetType(Decimal))
        rowNew = TableAdresData.NewRow
        ' iCol + 11 steps past X3, NADCASMINMESIAC, NadcasPreplat, NadcasSum, SumPrerusNV,
        ' NadcasPrenos, X4, STRLISTKYNASLMESIAC and naslObdobie to reach STRLISTKYSO. Adding or
        ' removing a column between these shifts the offset.
        rowNew("Range") = CGlobalFrm.GetExcelColumnName(iCol + 11) & "5"
        rowNew("Hodnota") = "Za soboty [" & ObdobieOd.Month.ToString.PadLeft(2, "0") & "/" & ObdobieOd.Year & "]"
        TableAdresData.Rows.Add(rowNew)
        TableUdaje.Columns.Add("STRLISTKYSPOLU", GetType(Decimal))
        TableUdaje.Columns.Add("XPrevzate@@@@@", GetType(String))
        TableUdaje.Columns.Add("XSpolu@@@@@", GetType(String))
        TableUdaje.Columns.Add("X5@@@@@", GetType(Decimal))
        TableUdaje.Columns.Add("DovMesiacDni", GetType(Decimal))
        TableUdaje.Columns.Add("DovMesiacHod", GetType(Decimal))
        TableUdaje.Columns.Add("DovCelkomDni", GetType(Decimal))
        TableUdaje.Columns.Add("DovCelkomHod", GetType(Decimal))
        TableUdaje.Columns.Add("DovZostatokDni", GetType(Decimal))
        TableUdaje.Columns.Add("X6@@@@@", GetType(Decimal))
        ' iNextColumn only numbers the filler XXX columns, starting at 10, so that each group of
        ' four has a unique name.
        Dim iNextColumn As Integer = 10
        ' The SumarPrerUzav setting holds comma-separated entries. The text before "|" in each
        ' entry is an interruption code that gets limit, sum and exceeded columns, which are
        ' filled later from mTableSumarPrerUzav by KodPrerus.
        Dim prerArray() As String = Split(Main.GlobalLib.Nastavenia.SumarPrerUzav, ",")
        Dim aPrer() As String
        Dim iPrerOd As Integer
        For iPrerOd = 0 To prerArray.Length - 1
            aPrer = Split(prerArray(iPrerOd), "|")
            TableUdaje.Columns.Add("PrerusLimit_" & aPrer(0), GetType(Decimal))
            TableUdaje.Columns.Add("PrerusSumar_" & aPrer(0), GetType(Decimal))
            TableUdaje.Columns.Add("PrerusPrekroc_" & aPrer(0), GetType(String))
            TableUdaje.Columns.Add("XXX" & iNextColumn, GetType(Decimal))
            iNextColumn += 1
        Next

        ' Organisational units are loaded once and looked up by KodOrg for each employee.
        Dim OrgOp As New CalriTro.OrgStruktOp
        OrgOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        OrgOp.LoadData()
        Dim tableUtvary As DataTable
        tableUtvary = OrgOp.cisDataTable
        Dim iPocPracDnCel As Integer = 0
        Dim iPocPracDnCelNasl As Integer = 0
        Dim iOdpracDni As Integer = 0
        Dim dtObdNasledujuce As Date = DateAdd(DateInterval.Month, 1, ObdobieOd)
        Dim prevMesiac As Integer
        Dim prevRok As Integer
        ' January wraps back to month 12 of the previous year.
        If ObdobieOd.Month = 1 Then
            prevMesiac = 12
            prevRok = ObdobieOd.Year - 1
        Else
            prevMesiac = ObdobieOd.Month - 1
            prevRok = ObdobieOd.Year
        End If
        Dim nextMesiac As Integer
        Dim nextRok As Integer
        ' December wraps forward to month 1 of the next year.
        If ObdobieOd.Month = 12 Then
            nextMesiac = 1
            nextRok = ObdobieOd.Year + 1
        Else
            nextMesiac = ObdobieOd.Month + 1
            nextRok = ObdobieOd.Year
        End If

        ' The previous month's day-table structure is built once here. For each employee it is
        ' cleared and refilled by NacitajTableDennyPrehlad.
        Dim tablePrevDoch As New DataTable
        Dim opPrevDoch As New CalriTro.DochZamOAOp("dsDochZamA")
        opPrevDoch.Nastavenia = Main.GlobalLib.Nastavenia
        Dim xPrevDoch As New CalriTro.DochZamOAx
        xPrevDoch.Nastavenia = Main.GlobalLib.Nastavenia
        xPrevDoch.DBConn = Main.GlobalLib.DBConnection
        xPrevDoch.VytvorTableDennyPrehlad(prevMesiac, prevRok, tablePrevDoch, Nothing)
        Dim iDayMax As Integer
        ' Gives one offset per day of the month from ObdobieDo, counted in ObdobieOd's year. A
        ' 30-day month runs 0 to 29.
        iDayMax = Date.DaysInMonth(ObdobieOd.Year, ObdobieDo.Month) - 1
        For i As Integer = 0 To iDayMax
            Dim datumDna As Date = DateAdd(DateInterval.Day, i, ObdobieOd)
            Select Case datumDna.DayOfWeek
                Case CInt(DayOfWeek.Monday), CInt(DayOfWeek.Tuesday), CInt(DayOfWeek.Wednesday), CInt(DayOfWeek.Thursday), CInt(DayOfWeek.Friday)
                    Dim _rowArray() As DataRow
                    ' The filter uses only the date and takes the first matching row, so
                    ' mTableDennyPrehlad must have a row for every date, or _rowArray(0) throws.
                    ' Sviatok "0" marks a day that is not a holiday. For example, 22 weekdays with
                    ' one holiday on a weekday count as 21.
                    _rowArray = mTableDennyPrehlad.Select("Datum='" & datumDna.ToShortDateString & "'")
                    If _rowArray(0)("Sviatok") = "0" Then iPocPracDnCel += 1
            End Select
        Next
        ' The count is shown to the user, and the export waits until the message is closed.
        MsgBox("Počet pracovných dní bez dní sviatkov pripadajúcich na ne za obdobie [" & _
               ObdobieOd.Month.ToString.PadLeft(2, "0") & "/" & _
               ObdobieOd.Year & "]:  " & iPocPracDnCel, MsgBoxStyle.Information)

        ' Holidays of the following month are loaded, and a weekday with any holiday row is not
        ' counted.
        Dim OpSv As New CalriTro.SviatokOp
        OpSv.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        OpSv.WhereString = "(month(DatumSv)=" & nextMesiac & " AND year(DatumSv)=" & nextRok & ")"
        OpSv.LoadData()
        Dim tableSv As DataTable = OpSv.cisDataTable

        ' Counts the following month's weekdays that have no holiday. For example, 23 weekdays
        ' with one holiday give 20 + 2 = 22.
        For i As Integer = 0 To Date.DaysInMonth(nextRok, nextMesiac) - 1
            Dim datumDna As Date = DateAdd(DateInterval.Day, i, dtObdNasledujuce)
            Select Case datumDna.DayOfWeek
                Case CInt(DayOfWeek.Monday), CInt(DayOfWeek.Tuesday), CInt(DayOfWeek.Wednesday), CInt(DayOfWeek.Thursday), CInt(DayOfWeek.Friday)
                    Dim _rowArray() As DataRow
                    _rowArray = tableSv.Select("DatumSv='" & datumDna.ToShortDateString & "'")
                    If _rowArray.Length = 0 Then iPocPracDnCelNasl += 1
            End Select
        Next
        MsgBox("Počet pracovných dní bez dní sviatkov pripadajúcich na ne za obdobie [" & _
               dtObdNasledujuce.Month.ToString.PadLeft(2, "0") & "/" & _
               dtObdNasledujuce.Year & "]:  " & iPocPracDnCelNasl, MsgBoxStyle.Information)

        ' opA holds interruption definitions for the previous month, used in the previous-month
        ' deduction. opP loads all definitions and serves the current-period pass.
        Dim opA As New CalriTro.PrerusenieAOp
        opA.Init(dbConn, False, "", "", False)
        opA.WhereString = "PrerusMesiac=" & prevMesiac & " AND PrerusRok=" & prevRok
        opA.LoadData()
        Dim table As DataTable
        table = opA.cisDataTable

        Dim opP As New CalriTro.PrerusenieOp
        opP.Init(dbConn, False, "", "", False)
        opP.LoadData()
        Dim table2 As DataTable
        table2 = opP.cisDataTable
        ' Each row of mTableSumarDoch is one employee's monthly summary.
        For Each rowSumarDoch As DataRow In mTableSumarDoch.Rows
            Dim bOk As Boolean
            If sOsCislo = "" Then
                bOk = True
            ElseIf sOsCislo = rowSumarDoch("OsCislo") Then
                bOk = True
            Else
                bOk = False
            End If

            If bOk Then
                Dim row As DataRow
                Dim iOdpracStr As Integer = 0
                row = TableUdaje.NewRow
                ' Appending "" turns a null KodOrg into an empty filter value. When no unit
                ' matches, OrgUtvar stays empty.
                Dim _rowsOrg() As DataRow = tableUtvary.Select("KodOrg='" & rowSumarDoch("KodOrg") & "" & "'")
                If _rowsOrg.Length > 0 Then row("OrgUtvar") = _rowsOrg(0)("NazovOrg")
                row("PriezMeno") = rowSumarDoch("PriezMeno")
                row("OsCislo") = rowSumarDoch("OsCislo")
                row("Obdobie") = "[" & ObdobieOd.Month.ToString.PadLeft(2, "0") & _
                                "/" & ObdobieOd.Year & "]"
                Dim i As Integer
                ' i is the number of days between the two dates. The loop runs while l <= i, so it
                ' covers i + 1 days, both ends included.
                i = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                Dim l As Integer
                l = 0
                Do While l <= i
                    ' A full-day (1) or half-day (0.5) interruption record for this employee and
                    ' day takes precedence over worked time, and only the first match is used.
                    Dim s As String = "OsCislo='" & rowSumarDoch("OsCislo") & "' AND " & _
                                      "Datum='" & DateAdd(DateInterval.Day, l, ObdobieOd) & "' AND " & _
                                      "(Trvanie=1 or Trvanie=0.5)"

                    Dim _rowArray() As DataRow
                    _rowArray = mTableZoznamCD.Select(s)
                    Dim datumDna As Date = DateAdd(DateInterval.Day, l, ObdobieOd)
                    Dim sColumnName As String = "DEN" & DateAndTime.Day(datumDna) & "_" & Month(datumDna)
                    If _rowArray.Length > 0 Then
                        ' A full-day record writes the interruption code. A half-day record writes
                        ' the code followed by "/2".
                        If _rowArray(0)("Trvanie") = 1 Then
                            row(sColumnName) = _rowArray(0)("Prerusenie")
                        Else
                            row(sColumnName) = _rowArray(0)("Prerusenie") & "/2"
                        End If
                    Else
                        ' Without such a record, the day gets a note built by VratTrvaniaPreruseni
                        ' from the chosen interruptions, stored through PridajPoznamku under the
                        ' day column. A non-empty note appends " +" to the cell.
                        Dim sPoznamka As String = VratTrvaniaPreruseni(datumDna, frm58.TableZoznam, Nothing, rowSumarDoch("OsCislo"), -1D, -1D, -1D)
                        PridajPoznamku(sColumnName, rowSumarDoch("OsCislo"), sPoznamka)
                        Dim sPlus As String = ""
                        If sPoznamka <> "" Then sPlus = " +"
                        s = "OsCislo='" & rowSumarDoch("OsCislo") & "' AND " & _
                                          "Datum='" & datumDna & "'"
                        _rowArray = mTableDennyPrehlad.Select(s)
                        ' Needs a daily row for this employee and date. Any worked time above zero
                        ' writes "/", and otherwise the cell stays empty.
                        If HMTime.StringToDesCislo(_rowArray(0)(mDochZam.KodStlpcaOdprac) & "", iDesMiesta) > 0 Then
                            row(sColumnName) = "/" & sPlus
                            ' A weekend day with at least four hours worked adds one
                            ' Saturday/Sunday ticket to STRLISTKYSO. For example, 05:00 worked
                            ' counts, while 03:30 gets "/" but does not count.
                            If datumDna.DayOfWeek = DayOfWeek.Saturday Or datumDna.DayOfWeek = DayOfWeek.Sunday Then
                                If HMTime.StringToSek(_rowArray(0)(mDochZam.KodStlpcaOdprac) & "") >= HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                    iOdpracStr += 1
                                End If
                            End If
                        End If
                    End If
                    l += 1
                Loop
                ' Hour strings from the summary are turned into decimal numbers rounded to
                ' iDesMiesta places.
                row("Fond") = HMTime.StringToDesCislo(rowSumarDoch("Fond") & "", iDesMiesta)
                row("Odpr") = HMTime.StringToDesCislo(rowSumarDoch("OdpracovaneSum") & "", iDesMiesta)
                ' FaktorPridel is worked hours as a percent of the fund minus holiday hours. For
                ' example, Fond 168, holiday 8 and Odpr 150 give 150 × 100 / 160 = 93.75. With
                ' Fond at zero, the value stays empty.
                If row("Fond") > 0 Then row("FaktorPridel") = row("Odpr") * 100 / (row("Fond") - HMTime.StringToDesCislo(rowSumarDoch("NeodpracSvSum") & "", iDesMiesta))
                row("Nahr") = HMTime.StringToDesCislo(rowSumarDoch("OdpracNahradaSum") & "", iDesMiesta)
                row("NahrSv") = HMTime.StringToDesCislo(rowSumarDoch("NeodpracSvSum") & "", iDesMiesta)
                row("OdprPracDni") = HMTime.StringToDesCislo(rowSumarDoch("OdpracPracDniSum") & "", iDesMiesta)
                row("OdprSo") = HMTime.StringToDesCislo(rowSumarDoch("OdpracPpSoSum") & "", iDesMiesta)
                row("OdprNe") = HMTime.StringToDesCislo(rowSumarDoch("OdpracPpNeSum") & "", iDesMiesta)
                row("MzSv") = HMTime.StringToDesCislo(rowSumarDoch("MzZvSvSum") & "", iDesMiesta)
                row("NadcasPracDni") = HMTime.StringToDesCislo(rowSumarDoch("NadcasPracDni") & "", iDesMiesta)
                ' For each chosen interruption, the first summary row for this employee and code
                ' is used. With no row, the PRER_ cell stays empty.
                For Each rowPrer As DataRow In TableZoznam.Rows
                    Dim rowSelect() As DataRow
                    Dim sFilter As String
                    sFilter = "OsCislo ='" & rowSumarDoch("OsCislo") & "' AND " & _
                              "KodPrerus='" & rowPrer("KodPrerus") & "'"
                    rowSelect = mTableSumarPrer.Select(sFilter)
                    If rowSelect.Length > 0 Then
                        row("PRER_" & rowPrer("KodPrerus")) = HMTime.StringToDesCislo(rowSelect(0)("SumarPrerus") & "", iDesMiesta)
                    End If
                Next
                row("NocnaPraca") = HMTime.StringToDesCislo(rowSumarDoch("NocnyPrip") & "", iDesMiesta)
                row("NadcasMinMesiac") = HMTime.StringToDesCislo(rowSumarDoch("NadcasMinMesiac") & "", iDesMiesta)
                row("NadcasPreplat") = HMTime.StringToDesCislo(rowSumarDoch("AktUzavNadcPreplatSum") & "", iDesMiesta)
                row("NadcasSum") = HMTime.StringToDesCislo(rowSumarDoch("AktUzavNadcCelkSum") & "", iDesMiesta)
                ' SumPrerusNV is filled only when the PrerusNV setting names a code and that code
                ' has a summary row.
                If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
                    Dim rowSelect() As DataRow
                    Dim sFilter As String
                    sFilter = "OsCislo ='" & rowSumarDoch("OsCislo") & "' AND " & _
                              "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusNV & "'"
                    rowSelect = mTableSumarPrer.Select(sFilter)
                    If rowSelect.Length > 0 Then
                        row("SumPrerusNV") = HMTime.StringToDesCislo(rowSelect(0)("SumarPrerus") & "", iDesMiesta)
                    End If
                End If
                row("NadcasPrenos") = HMTime.StringToDesCislo(rowSumarDoch("AktUzavNadcPrenosSum") & "", iDesMiesta)

                ' The vacation columns are filled only when PrerusDOV is set. The days of the
                ' month are copied as they are, and the hours come from that code's summary.
                If Main.GlobalLib.Nastavenia.PrerusDOV <> "" Then
                    row("DovMesiacDni") = rowSumarDoch("DovolDniAktMesiac")
                    Dim rowSelect() As DataRow
                    Dim sFilter As String
                    sFilter = "OsCislo ='" & rowSumarDoch("OsCislo") & "' AND " & _
                              "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusDOV & "'"
                    rowSelect = mTableSumarPrer.Select(sFilter)
                    If rowSelect.Length > 0 Then
                        row("DovMesiacHod") = HMTime.StringToDesCislo(rowSelect(0)("SumarPrerus") & "", iDesMiesta)
                    End If
                    ' Text before the first "(" is read as days with CDec and rounded through
                    ' zaokruhlenie2. Text after it, with ")" removed, becomes hours. Without a
                    ' "(", both columns stay empty. Non-numeric day text makes CDec throw.
                    If (rowSumarDoch("DovolDniSum") & "") <> "" Then  '32173 (32 h 173 min)
                        Dim pos As Integer = InStr(rowSumarDoch("DovolDniSum"), "(")
                        If pos > 0 Then
                            Dim sDni As String = Trim(Mid(rowSumarDoch("DovolDniSum"), 1, pos - 1))
                            row("DovCelkomDni") = CGlobalLibrary.zaokruhlenie2(CDec(sDni), 0, iDesMiesta)
                            Dim sZvysok As String = Trim(Mid(rowSumarDoch("DovolDniSum"), pos + 1).Replace(")", ""))
                            row("DovCelkomHod") = HMTime.StringToDesCislo(sZvysok, iDesMiesta)
                        End If
                    End If
                    ' Only the days part of the remaining-vacation text is used.
                    If (rowSumarDoch("DovolDniZostSum") & "") <> "" Then  '32173 (32 h 173 min)
                        Dim pos As Integer = InStr(rowSumarDoch("DovolDniZostSum"), "(")
                        If pos > 0 Then
                            Dim sDni As String = Trim(Mid(rowSumarDoch("DovolDniZostSum"), 1, pos - 1))
                            row("DovZostatokDni") = CGlobalLibrary.zaokruhlenie2(CDec(sDni), 0, iDesMiesta)
                        End If
                    End If
                End If

                Dim rowSumar() As DataRow
                ' Column names are built from each KodPrerus of the employee's closed-interruption
                ' rows. A code that was not listed in SumarPrerUzav has no column, and the DataRow
                ' indexer throws.
                rowSumar = mTableSumarPrerUzav.Select("OsCislo ='" & rowSumarDoch("OsCislo") & "'")
                For Each rowPrer As DataRow In rowSumar
                    row("PrerusLimit_" & rowPrer("KodPrerus")) = HMTime.StringToDesCislo(rowPrer("Limit") & "", iDesMiesta)
                    row("PrerusSumar_" & rowPrer("KodPrerus")) = HMTime.StringToDesCislo(rowPrer("SumarPrerusUzav") & "", iDesMiesta)
                    row("PrerusPrekroc_" & rowPrer("KodPrerus")) = rowPrer("Prekrocene") & ""
                Next

                ' iResult of -1 marks that the previous month could not be evaluated for this
                ' employee.
                Dim iResult As Integer = 0
                iOdpracDni = 0
                tablePrevDoch.Clear()
                Dim opPrev As New CalriTro.UzavOp(False)
                opPrev.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' Apostrophes in the personal number are doubled for this query. Exactly one
                ' closing record for the previous month is needed.
                opPrev.WhereString = "OsCislo='" & (rowSumarDoch("OsCislo") & "").Replace("'", "''") & "' AND " & _
                                     "MesiacUzav=" & prevMesiac & " AND " & _
                                     "RokUzav=" & prevRok
                opPrev.LoadData()
                ' No closing record, or more than one, skips the deduction and falls back to the
                ' full count.
                If opPrev.cisDataTable.Rows.Count <> 1 Then
                    iResult = -1
                Else
                    If Not xPrevDoch.NacitajTableDennyPrehlad(False, rowSumarDoch("OsCislo"), prevMesiac, prevRok, tablePrevDoch) Then
                        iResult = -1
                    Else

                        Dim datumDna As Date
                        ' iOdpracDni rises for each previous-month day that leads to a deduction
                        ' and falls for each qualifying weekend day.
                        For Each rowDennyPrehlad As DataRow In tablePrevDoch.Rows
                            datumDna = rowDennyPrehlad("Datum")
                            Select Case datumDna.DayOfWeek
                                Case CInt(DayOfWeek.Monday), CInt(DayOfWeek.Tuesday), CInt(DayOfWeek.Wednesday), CInt(DayOfWeek.Thursday), CInt(DayOfWeek.Friday)
                                    If rowDennyPrehlad("Sviatok") = "0" Then
                                        ' A weekday with zero fund adds one deduction when less
                                        ' than four hours were worked.
                                        If HMTime.StringToSek(rowDennyPrehlad("Fond") & "") = 0 Then
                                            If HMTime.StringToSek(rowDennyPrehlad("Odprac") & "") < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then iOdpracDni += 1
                                        Else
                                            ' A day with no interruption text adds one deduction,
                                            ' and so does a day with under four hours worked.
                                            ' Otherwise the day's interruptions are checked.
                                            If (rowDennyPrehlad("DobaPreDen") & "") = "" Then 'pracovny den nema prerusenia
                                                iOdpracDni += 1
                                            ElseIf HMTime.StringToSek(rowDennyPrehlad("Odprac") & "") < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                iOdpracDni += 1
                                            Else 'pracovny den ma niekde prerusenie
                                                ' Only interruptions from the second dialog that
                                                ' exist as columns of the daily table are checked.
                                                ' The loop does not stop at the first hit, so one
                                                ' day can add more than one deduction.
                                                For Each rowSumarPrer As DataRow In tableZoznamPrerPridu.Rows
                                                    If rowDennyPrehlad.Table.Columns.Contains(rowSumarPrer("KodPrerus")) Then
                                                        If HMTime.StringToSek(rowDennyPrehlad.Item(rowSumarPrer("KodPrerus")) & "") > 0 AndAlso HMTime.StringToSek(rowDennyPrehlad("Fond") & "") > 0 Then
                                                            ' An interruption at least as long as the day's fund
                                                            ' adds one deduction. For example, 08:00 against a
                                                            ' fund of 08:00 counts.
                                                            If HMTime.StringToSek(rowDennyPrehlad.Item(rowSumarPrer("KodPrerus")) & "") >= HMTime.StringToSek(rowDennyPrehlad("Fond") & "") Then
                                                                iOdpracDni += 1
                                                            Else
                                                                ' A shorter interruption needs exactly one
                                                                ' previous-month definition row. With none or
                                                                ' several, nothing is added.
                                                                Dim _rows() As DataRow = table.Select("KodPrerus='" & rowSumarPrer("KodPrerus") & "'")
                                                                If _rows.Length = 1 Then
                                                                    Dim opPrerus As CalriTro.PrerusenieA = CType(opA.CreateCisObj(_rows(0)), CalriTro.PrerusenieA)
                                                                    ' For PracDoba "1" or "2", the interruption is
                                                                    ' subtracted from worked time. For example, 06:00
                                                                    ' worked minus 03:00 leaves 03:00, under four hours,
                                                                    ' so one is added. 08:00 worked leaves 05:00, so
                                                                    ' nothing is added.
                                                                    If opPrerus.PracDoba = "1" Or opPrerus.PracDoba = "2" Then
                                                                        Dim pred As Integer = HMTime.StringToSek(rowDennyPrehlad("Odprac") & "")
                                                                        Dim po As Integer = HMTime.StringToSek(rowDennyPrehlad.Item(rowSumarPrer("KodPrerus")) & "")
                                                                        Dim rozdiel As Integer = pred - po
                                                                        If rozdiel < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                                            iOdpracDni += 1
                                                                        End If
                                                                    ElseIf HMTime.StringToSek(rowDennyPrehlad("Odprac") & "") < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                                        'pokial priamo nie je nastavene, ze dochadzka je s chybajucou nulou, tak by sme to mali brat tak, ze ak je odprac menej ako 4 hod. tak stravny listok nam zanika.
                                                                        iOdpracDni += 1
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                ' A weekend day with at least four hours worked lowers the
                                ' deduction count by one.
                                Case CInt(DayOfWeek.Saturday), CInt(DayOfWeek.Sunday)
                                    If HMTime.StringToSek(rowDennyPrehlad("Odprac") & "") >= HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then iOdpracDni -= 1
                            End Select
                        Next
                        ' For example, 21 current working days with two deductions give 19. If
                        ' there was also one qualifying weekend, the count is 2 - 1 = 1, giving
                        ' 20.
                        iResult = iPocPracDnCel - iOdpracDni

                    End If

                End If

                ' When evaluation failed, the current month's full working-day count is used.
                If iResult <> -1 Then
                    row("StrListkyMinMesiac") = iResult
                Else
                    row("StrListkyMinMesiac") = iPocPracDnCel
                End If
                row("naslObdobie") = "[" & dtObdNasledujuce.Month.ToString.PadLeft(2, "0") & _
                                "/" & dtObdNasledujuce.Year & "]"
                row("STRLISTKYSO") = iOdpracStr


                ' A second pass over the current period applies the same rules to produce next
                ' month's tickets. It uses mTableDennyPrehlad's worked column KodStlpcaOdprac, the
                ' first dialog's interruptions and opP's definitions. Its first two checks use
                ' four hours or less, where the previous-month pass uses less than four hours.
                ' Weekend days are not counted here.
                iOdpracDni = 0
                iResult = 0
                i = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                l = 0
                Do While l <= i
                    Dim datumDna As Date = DateAdd(DateInterval.Day, l, ObdobieOd)
                    Dim _rows() As DataRow = mTableDennyPrehlad.Select("OsCislo='" & rowSumarDoch("OsCislo") & "' AND " & _
                                                                       "Datum='" & datumDna & "'")
                    ' Exactly one daily row is needed. Otherwise a critical message names the date
                    ' and that day adds nothing.
                    If _rows.Length = 1 Then
                        Select Case datumDna.DayOfWeek
                            Case CInt(DayOfWeek.Monday), CInt(DayOfWeek.Tuesday), CInt(DayOfWeek.Wednesday), CInt(DayOfWeek.Thursday), CInt(DayOfWeek.Friday)
                                If _rows(0)("Sviatok") = "0" Then
                                    If HMTime.StringToSek(_rows(0)("Fond") & "") = 0 Then
                                        If HMTime.StringToSek(_rows(0)(mDochZam.KodStlpcaOdprac) & "") <= HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                            iOdpracDni += 1
                                        End If
                                    Else
                                        If (_rows(0)("DobaPreDen") & "") = "" Then 'pracovny den nema prerusenia
                                            iOdpracDni += 1
                                        ElseIf HMTime.StringToSek(_rows(0)(mDochZam.KodStlpcaOdprac) & "") <= HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                            iOdpracDni += 1
                                        Else
                                            For Each rowPrer2 As DataRow In TableZoznam.Rows
                                                ' Reads a column named after each chosen code, so
                                                ' the daily table must contain every code from the
                                                ' first dialog.
                                                Dim x As Integer = HMTime.StringToSek((_rows(0)(rowPrer2("KodPrerus")) & ""))
                                                If x > 0 Then
                                                    Dim _rows2() As DataRow = table2.Select("KodPrerus='" & rowPrer2("KodPrerus") & "'")
                                                    If _rows2.Length = 1 Then
                                                        Dim opPrerus As CalriTro.Prerusenie = CType(opP.CreateCisObj(_rows2(0)), CalriTro.Prerusenie)
                                                        If opPrerus.PracDoba = "1" Or opPrerus.PracDoba = "2" Then
                                                            Dim pred As Integer = HMTime.StringToSek(_rows(0)(mDochZam.KodStlpcaOdprac) & "")
                                                            Dim po As Integer = HMTime.StringToSek(_rows(0)(rowPrer2("KodPrerus")) & "")
                                                            Dim rozdiel As Integer = pred - po
                                                            If rozdiel < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                                iOdpracDni += 1
                                                            End If
                                                        ElseIf HMTime.StringToSek(_rows(0)(mDochZam.KodStlpcaOdprac) & "") < HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                            'pokial priamo nie je nastavene, ze dochadzka je s chybajucou nulou, tak by sme to mali brat tak, ze ak je odprac menej ako 4 hod. tak stravny listok nam zanika.
                                                            iOdpracDni += 1
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                        End Select
                    Else
                        MsgBox("Nenájdené údaje dňa " & datumDna, MsgBoxStyle.Critical)
                    End If
                    l += 1
                Loop
                ' Next month's tickets are its working days minus this period's deductions. For
                ' example, 22 days with three deductions give 19.
                iResult = iPocPracDnCelNasl - iOdpracDni
                row("STRLISTKYNASLMESIAC") = iResult
                ' The row is added only after every column has been set.
                TableUdaje.Rows.Add(row)
            End If
        Next
        ' frm58 is disposed only here, after the last read of its TableZoznam in the loop.
        frm58.Dispose()
        frm58 = Nothing
        Return True
    End Function

#End Region

End Class
