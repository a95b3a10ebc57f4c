' Turns the attendance data the form already holds into tables for three exports: one row per
' employee from mTableSumarDoch, or only the employee whose number equals sOsCislo when it is not
' empty. Each function adds its own columns to the TableUdaje it is given, so it needs a table
' without those columns, and a second call on the same table fails on duplicate names. Export_59
' asks a dialog for interruption codes and then counts workdays and sums interruptions. Export_60
' and Export_63_69 write a period caption to TableAdresData and fill count and amount column pairs
' from a configured code list, ending with a totals row. Option Compare Text makes every string
' comparison here case-insensitive, including the sOsCislo filter.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region "Global declarations"

#End Region

#Region "Global methods"
    ''' <summary>
    ''' Returns False only when the dialog is cancelled. Otherwise it fills TableUdaje with fixed
    ''' columns, one column per code listed in the dialog's first table, and one OstatnePrerus
    ''' column that merges the codes from the second table.
    ''' </summary>
    Private Function Export_59(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim frm1 As New frmDochZamExpZozPrer59
        Dim TableZoznamPrerKD As New DataTable
        TableZoznamPrerKD.Columns.Add("KodPrerus", GetType(String))
        TableZoznamPrerKD.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznamPrerKD.Columns.Add("NazovPrerus", GetType(String))
        Dim TableZoznamIneOdprac As New DataTable
        TableZoznamIneOdprac.Columns.Add("KodPrerus", GetType(String))
        TableZoznamIneOdprac.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznamIneOdprac.Columns.Add("NazovPrerus", GetType(String))
        ' Both tables start empty and are read only after ShowDialog returns, so the rows left in
        ' them when the dialog closes decide both the column set and the codes merged into
        ' OstatnePrerus.
        frm1.TableZoznamPrerKD = TableZoznamPrerKD
        frm1.TableZoznamIneOdprac = TableZoznamIneOdprac
        frm1.Init()

        ' On cancel the method returns before any column is added, so the caller's TableUdaje
        ' stays unchanged.
        If (frm1.ShowDialog(Me) = DialogResult.Cancel) Then
            frm1.Dispose()
            Return False
        End If

        'preberie si vsetky prerusenia z dochadzky - obmedzene
        Dim Row As DataRow
        Dim rowSumar As DataRow
        Dim rowSum As DataRow
        Dim pouzit As Boolean

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("Priezvisko", GetType(String))
        TableUdaje.Columns.Add("Meno", GetType(String))
        TableUdaje.Columns.Add("Fond", GetType(String))
        TableUdaje.Columns.Add("Odpracovane", GetType(String))
        TableUdaje.Columns.Add("POD", GetType(Int16))
        TableUdaje.Columns.Add("Rozdiel", GetType(String))
        TableUdaje.Columns.Add("Nadcas", GetType(String))
        ' Each code becomes a column whose name is the code itself. A repeated code, or one equal
        ' to a fixed column name such as Fond, makes Columns.Add throw.
        For Each Row In TableZoznamPrerKD.Rows
            TableUdaje.Columns.Add(Row("KodPrerus"), GetType(String))
        Next
        TableUdaje.Columns.Add("OstatnePrerus", GetType(String))

        Dim Zam As Zamestnanec
        ' An empty sOsCislo takes every summary row. Otherwise only rows whose OsCislo matches,
        ' ignoring case, are used.
        For Each Row In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                pouzit = True
            ElseIf sOsCislo = Row("OsCislo") Then
                pouzit = True
            Else
                pouzit = False
            End If

            If pouzit Then
                Dim MzdaFondDni As Integer = 0
                ' Zam is read right after this call for the surname and first name.
                NacitajZamCelyObj(Row("OsCislo"), Zam)

                rowSumar = TableUdaje.NewRow()
                rowSumar("OsCislo") = Row("OsCislo")
                rowSumar("Priezvisko") = Zam.Priezvisko
                rowSumar("Meno") = Zam.Meno
                ' Appending "" turns a DBNull summary value into an empty string, so the text
                ' column never holds DBNull here.
                rowSumar("Fond") = Row("Fond") & ""
                rowSumar("Odpracovane") = Row("OdpracovaneSum") & ""

                Dim sPodmienka As String
                Dim pouzitRow() As DataRow
                Dim i As Integer
                ' The loop runs from 0 to pocet inclusive, so both ends of the period are visited.
                ' A period from the 1st to the 30th gives pocet 29 and 30 passes.
                Dim pocet As Integer = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                For I = 0 To pocet
                    ' Apostrophes in OsCislo are doubled so the Select literal stays intact. The
                    ' date is joined in as text in the current culture's format.
                    sPodmienka = "OsCislo='" & Replace(Row("OsCislo") & "", "'", "''") & "' AND " _
                   & "Datum='" & DateAdd(DateInterval.Day, I, ObdobieOd) & "'"
                    pouzitRow = mTableDennyPrehlad.Select(sPodmienka)
                    ' A day counts only when exactly one daily row matches. Missing or duplicated
                    ' days are skipped.
                    If pouzitRow.Length = 1 Then
                        ' A day is counted when its Sviatok value is "0", it falls Monday to
                        ' Friday, and the worked-time column named by mDochZam.KodStlpcaOdprac
                        ' converts to a number above zero. A worked Saturday or a weekday with no
                        ' worked time adds nothing.
                        If pouzitRow(0)("Sviatok") & "" = "0" And _
                            (DateAdd(DateInterval.Day, I, ObdobieOd).DayOfWeek = DayOfWeek.Monday Or _
                             DateAdd(DateInterval.Day, I, ObdobieOd).DayOfWeek = DayOfWeek.Tuesday Or _
                             DateAdd(DateInterval.Day, I, ObdobieOd).DayOfWeek = DayOfWeek.Wednesday Or _
                             DateAdd(DateInterval.Day, I, ObdobieOd).DayOfWeek = DayOfWeek.Thursday Or _
                             DateAdd(DateInterval.Day, I, ObdobieOd).DayOfWeek = DayOfWeek.Friday) Then
                            If HMTime.StringToDesCislo(pouzitRow(0)(mDochZam.KodStlpcaOdprac) & "", 2) > 0 Then
                                MzdaFondDni = MzdaFondDni + 1
                            End If

                        End If
                    End If
                Next I

                ' The count goes into the Int16 column POD. For example, 21 qualifying weekdays
                ' store 21.
                rowSumar("POD") = MzdaFondDni
                rowSumar("Rozdiel") = Row("RozdielSum") & ""
                rowSumar("Nadcas") = Row("Nadcas") & ""

                ' Each selected code's column gets the employee's total for that code from
                ' mDochZam.VratSumarizaciuPrerus.
                For Each rowSum In TableZoznamPrerKD.Rows
                    rowSumar(rowSum("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(Row("OsCislo"), rowSum("KodPrerus"))
                Next

                ' OstatnePrerus starts as DBNull, and & "" turns that into "" for the first
                ' HMTime.TimeAdd. Each code found adds only the first matching summary row's
                ' SumarPrerus.
                If frm1.TableZoznamIneOdprac.Rows.Count > 0 Then
                    For Each rowSum In frm1.TableZoznamIneOdprac.Rows
                        pouzitRow = mTableSumarPrer.Select("OsCislo ='" & Replace(Row("OsCislo") & "", "'", "''") & "' AND " &
                                                            "KodPrerus='" & rowSum("KodPrerus") & "'")
                        If pouzitRow.Length > 0 Then
                            rowSumar("OstatnePrerus") = HMTime.TimeAdd(rowSumar("OstatnePrerus") & "",
                                                             pouzitRow(0)("SumarPrerus") & "")
                        End If
                    Next
                End If

                ' The row is added only for employees that passed the filter.
                TableUdaje.Rows.Add(rowSumar)
            End If

        Next

        ' The dialog is disposed only here because frm1.TableZoznamIneOdprac is read inside the
        ' loop.
        frm1.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Writes a period caption for cell D2 into TableAdresData. It then builds count (_KS) and
    ''' amount (_EUR) columns for the codes in the ZoznamPrerExport60 parameter. For each code, the
    ''' amount is the stored value and the count is that value divided by the code's InePriplParD1.
    ''' </summary>
    Private Function Export_60(sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim sObdobie As String
        ' When HMTime.JeObdobieMesiac accepts the range, the caption is month/year, for example
        ' month 3 gives "03/" followed by the four-digit year. Otherwise it is the two dates in
        ' dd.MM.yyyy joined by "-".
        If HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            sObdobie = Format(ObdobieOd.Month, "00") + "/" + Format(ObdobieOd.Year, "0000")
        Else
            sObdobie = Format(ObdobieOd, "dd.MM.yyyy") + "-" + Format(ObdobieDo, "dd.MM.yyyy")
        End If
        ' The unit name is appended only when both OrgUtvar and OrgUtvarNazov are non-empty.
        If Not OrgUtvar = "" AndAlso Not OrgUtvarNazov = "" Then
            sObdobie = sObdobie & " - " & OrgUtvarNazov
        End If

        Dim newRow As DataRow = TableAdresData.NewRow()
        newRow("Range") = "D2"
        newRow("Hodnota") = sObdobie
        TableAdresData.Rows.Add(newRow)

        Dim ZoznamPrerExport60 As String
        ' The parameter holds groups separated by ";" and codes within a group separated by "|".
        ' Only the first two groups are used. For example "A|B;C" gives A and B in the first group
        ' and C in the second.
        Call Main.GlobalLib.ReadDBParam("ZoznamPrerExport60", ZoznamPrerExport60, False, False)
        Dim mArray() As String = {""}
        ' With an empty parameter mArray stays {""}. Split of "" returns one empty element, so the
        ' first loop adds columns named "_KS" and "_EUR".
        If ZoznamPrerExport60 <> "" Then
            mArray = Split(ZoznamPrerExport60, ";")
        End If

        Dim Row As DataRow
        Dim pouzit As Boolean
        Dim sumRow As DataRow

        Dim Zam As Zamestnanec
        Dim pomArray() As String
        Dim i As Integer

        Dim TableIneOp As New DataTable
        ' The code table is loaded once. Its rows supply InePriplParD1 for each InePriplKod and
        ' serve as the divisor below.
        Dim cb As CBaseClass = New InePriplCisOp()
        cb.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        cb.LoadData()
        TableIneOp = cb.cisDataTable

        TableUdaje.Columns.Add("PC", GetType(String))
        TableUdaje.Columns.Add("Zamestnanec", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))

        pomArray = Split(mArray(0), "|")
        For i = 0 To pomArray.Length - 1
            TableUdaje.Columns.Add(pomArray(i) & "_KS", GetType(Int16))
            TableUdaje.Columns.Add(pomArray(i) & "_EUR", GetType(Decimal))
        Next
        TableUdaje.Columns.Add("Spolu1", GetType(Decimal))

        If mArray.Length > 1 Then
            pomArray = Split(mArray(1), "|")
            For i = 0 To pomArray.Length - 1
                TableUdaje.Columns.Add(pomArray(i) & "_KS", GetType(Int16))
                TableUdaje.Columns.Add(pomArray(i) & "_EUR", GetType(Decimal))
            Next
            TableUdaje.Columns.Add("Spolu2", GetType(Decimal))
        End If

        ' The totals row is created first so it can accumulate while employees are processed. It
        ' is added last, so it ends up as the final row, with PC and OsCislo left empty.
        sumRow = TableUdaje.NewRow()
        Dim j As Integer = 1
        'nastavový všetky 0
        pomArray = Split(mArray(0), "|")
        For i = 0 To pomArray.Length - 1
            sumRow(pomArray(i) & "_KS") = 0
            sumRow(pomArray(i) & "_EUR") = 0
        Next
        ' When there is no second group the array is empty and the loop does nothing.
        pomArray = If(mArray.Length > 1, Split(mArray(1), "|"), New String() {})
        For i = 0 To pomArray.Length - 1
            sumRow(pomArray(i) & "_KS") = 0
            sumRow(pomArray(i) & "_EUR") = 0
        Next
        sumRow("Zamestnanec") = "Spolu:"
        sumRow("Spolu1") = 0

        ' j numbers only the employees actually added, so PC runs 1, 2, 3 with no gaps for
        ' filtered-out rows.
        For Each Row In mTableSumarDoch.Rows
            Dim Spolu1 As Decimal = 0

            If sOsCislo = "" Then
                pouzit = True
            ElseIf sOsCislo = Row("OsCislo") Then
                pouzit = True
            Else
                pouzit = False
            End If

            If pouzit Then
                NacitajZamCelyObj(Row("OsCislo"), Zam)

                Dim rowEx As DataRow = TableUdaje.NewRow()
                Dim pouzitPripl() As DataRow
                Dim pouzitIneOp() As DataRow

                rowEx("PC") = j
                rowEx("OsCislo") = Row("OsCislo")
                rowEx("Zamestnanec") = Main.GlobalLib.CeleMenoZam(Zam)

                pomArray = Split(mArray(0), "|")
                For i = 0 To pomArray.Length - 1
                    ' A code is used only when the employee has exactly one summary row for it.
                    ' With none or several, its cells stay DBNull and the totals are untouched.
                    pouzitPripl = mTableSumarPripl.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND InePriplKod='" & pomArray(i) & "'")
                    If pouzitPripl.Length = 1 Then
                        pouzitIneOp = TableIneOp.Select("InePriplKod='" & pomArray(i) & "'")

                        ' The pair is set to 0 first, so the cells hold 0 when the rate is
                        ' missing, not numeric, or not positive.
                        rowEx(pomArray(i) & "_KS") = 0
                        rowEx(pomArray(i) & "_EUR") = 0
                        If pouzitIneOp.Length = 1 Then
                            If pouzitIneOp(0)("InePriplParD1") IsNot DBNull.Value Then
                                If IsNumeric(pouzitPripl(0)("InePriplHodn")) Then
                                    ' A positive rate guards the division. For example, a value of
                                    ' 30 with rate 7.5 gives a count of 4 and an amount of 30. The
                                    ' count is stored in an Int16 column, so a fractional quotient
                                    ' is not kept as a fraction.
                                    If CDec(pouzitIneOp(0)("InePriplParD1")) > 0 Then
                                        rowEx(pomArray(i) & "_KS") = pouzitPripl(0)("InePriplHodn") / CDec(pouzitIneOp(0)("InePriplParD1"))
                                        rowEx(pomArray(i) & "_EUR") = pouzitPripl(0)("InePriplHodn")
                                        If rowEx(pomArray(i) & "_KS") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_KS") = sumRow(pomArray(i) & "_KS") + rowEx(pomArray(i) & "_KS")
                                        End If
                                        If rowEx(pomArray(i) & "_EUR") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_EUR") = sumRow(pomArray(i) & "_EUR") + rowEx(pomArray(i) & "_EUR")
                                        End If

                                        ' Only first-group amounts feed Spolu1. Second-group
                                        ' values reach the totals row but not this per-employee
                                        ' sum.
                                        Spolu1 = Spolu1 + CDec(pouzitPripl(0)("InePriplHodn"))
                                    End If
                                End If
                            End If

                        End If
                    End If
                Next

                rowEx("Spolu1") = Spolu1
                ' The grand Spolu1 was set to 0 before the loop, so this addition never starts
                ' from DBNull.
                sumRow("Spolu1") = sumRow("Spolu1") + Spolu1

                ' The second group repeats the first group's lookups and formula.
                pomArray = If(mArray.Length > 1, Split(mArray(1), "|"), New String() {})
                For i = 0 To pomArray.Length - 1
                    pouzitPripl = mTableSumarPripl.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND InePriplKod='" & pomArray(i) & "'")
                    If pouzitPripl.Length = 1 Then
                        pouzitIneOp = TableIneOp.Select("InePriplKod='" & pomArray(i) & "'")

                        rowEx(pomArray(i) & "_KS") = 0
                        rowEx(pomArray(i) & "_EUR") = 0
                        If pouzitIneOp.Length = 1 Then

                            If pouzitIneOp(0)("InePriplParD1") IsNot DBNull.Value Then
                                If IsNumeric(pouzitPripl(0)("InePriplHodn")) Then
                                    If CDec(pouzitIneOp(0)("InePriplParD1")) > 0 Then
                                        rowEx(pomArray(i) & "_KS") = pouzitPripl(0)("InePriplHodn") / CDec(pouzitIneOp(0)("InePriplParD1"))
                                        rowEx(pomArray(i) & "_EUR") = pouzitPripl(0)("InePriplHodn")
                                        If rowEx(pomArray(i) & "_KS") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_KS") = sumRow(pomArray(i) & "_KS") + rowEx(pomArray(i) & "_KS")
                                        End If
                                        If rowEx(pomArray(i) & "_EUR") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_EUR") = sumRow(pomArray(i) & "_EUR") + rowEx(pomArray(i) & "_EUR")
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next


                TableUdaje.Rows.Add(rowEx)

                j = j + 1
            End If

        Next


        ' The totals row is added after every employee row and holds the per-column sums.
        TableUdaje.Rows.Add(sumRow)

        Return True
    End Function

    ''' <summary>
    ''' Builds the same layout as Export_60 from the ZoznamPrerExport63 parameter. The first code
    ''' group and Spolu1 are included only when index is 63; for any other index only the second
    ''' group is built. Here the stored value is the count, and the amount is that value times
    ''' InePriplParD1.
    ''' </summary>
    Private Function Export_63_69(index As Integer, sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim sObdobie As String
        If HMTime.JeObdobieMesiac(ObdobieOd, ObdobieDo) Then
            sObdobie = Format(ObdobieOd.Month, "00") + "/" + Format(ObdobieOd.Year, "0000")
        Else
            sObdobie = Format(ObdobieOd, "dd.MM.yyyy") + "-" + Format(ObdobieDo, "dd.MM.yyyy")
        End If
        If Not OrgUtvar = "" AndAlso Not OrgUtvarNazov = "" Then
            sObdobie = sObdobie & " - " & OrgUtvarNazov
        End If

        Dim newRow As DataRow = TableAdresData.NewRow()
        newRow("Range") = "D2"
        newRow("Hodnota") = sObdobie
        TableAdresData.Rows.Add(newRow)

        Dim ZoznamPrerExport63 As String
        Call Main.GlobalLib.ReadDBParam("ZoznamPrerExport63", ZoznamPrerExport63, False, False)
        Dim mArray() As String = {""}
        If ZoznamPrerExport63 <> "" Then
            mArray = Split(ZoznamPrerExport63, ";")
        End If

        Dim Row As DataRow
        Dim pouzit As Boolean
        Dim sumRow As DataRow

        Dim Zam As Zamestnanec
        Dim pomArray() As String
        Dim i As Integer

        Dim TableIneOp As New DataTable
        Dim cb As CBaseClass = New InePriplCisOp()
        cb.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        cb.LoadData()
        TableIneOp = cb.cisDataTable

        TableUdaje.Columns.Add("PC", GetType(String))
        TableUdaje.Columns.Add("Zamestnanec", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        ' Every later use of Spolu1 or first-group columns sits behind the same index = 63 test,
        ' because those columns exist only then.
        If index = 63 Then
            pomArray = Split(mArray(0), "|")
            For i = 0 To pomArray.Length - 1
                TableUdaje.Columns.Add(pomArray(i) & "_KS", GetType(Int16))
                TableUdaje.Columns.Add(pomArray(i) & "_EUR", GetType(Decimal))
            Next
            TableUdaje.Columns.Add("Spolu1", GetType(Decimal))
        End If
        If mArray.Length > 1 Then
            pomArray = Split(mArray(1), "|")
            For i = 0 To pomArray.Length - 1
                TableUdaje.Columns.Add(pomArray(i) & "_KS", GetType(Int16))
                TableUdaje.Columns.Add(pomArray(i) & "_EUR", GetType(Decimal))
            Next
            TableUdaje.Columns.Add("Spolu2", GetType(Decimal))
        End If

        sumRow = TableUdaje.NewRow()
        Dim j As Integer = 1
        'nastavový všetky 0
        If index = 63 Then
            ' When the first group is empty its columns still exist, named "_KS" and "_EUR", but
            ' zeroing is skipped, so the totals row leaves them DBNull.
            If mArray(0) <> "" Then
                pomArray = Split(mArray(0), "|")
                For i = 0 To pomArray.Length - 1
                    sumRow(pomArray(i) & "_KS") = 0
                    sumRow(pomArray(i) & "_EUR") = 0
                Next
            End If
        End If
        ' The second group is zeroed only when it exists and is non-empty, which matches the
        ' column creation above.
        If mArray.Length > 1 AndAlso mArray(1) <> "" Then
            pomArray = Split(mArray(1), "|")
            For i = 0 To pomArray.Length - 1
                sumRow(pomArray(i) & "_KS") = 0
                sumRow(pomArray(i) & "_EUR") = 0
            Next
        End If

        sumRow("Zamestnanec") = "Spolu:"
        If index = 63 Then
            sumRow("Spolu1") = 0
        End If

        For Each Row In mTableSumarDoch.Rows
            ' Spolu1 is reset for each employee and written only in the index 63 branch.
            Dim Spolu1 As Decimal = 0

            If sOsCislo = "" Then
                pouzit = True
            ElseIf sOsCislo = Row("OsCislo") Then
                pouzit = True
            Else
                pouzit = False
            End If
            If pouzit Then
                NacitajZamCelyObj(Row("OsCislo"), Zam)

                Dim rowEx As DataRow = TableUdaje.NewRow()
                Dim pouzitPripl() As DataRow
                Dim pouzitIneOp() As DataRow

                rowEx("PC") = j
                rowEx("OsCislo") = Row("OsCislo")
                rowEx("Zamestnanec") = Main.GlobalLib.CeleMenoZam(Zam)

                If index = 63 Then
                    pomArray = Split(mArray(0), "|")
                    For i = 0 To pomArray.Length - 1
                        ' As in Export_60, exactly one summary row per employee and code is
                        ' required before any cell is filled.
                        pouzitPripl = mTableSumarPripl.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND InePriplKod='" & pomArray(i) & "'")
                        If pouzitPripl.Length = 1 Then
                            pouzitIneOp = TableIneOp.Select("InePriplKod='" & pomArray(i) & "'")

                            rowEx(pomArray(i) & "_KS") = 0
                            rowEx(pomArray(i) & "_EUR") = 0
                            If pouzitIneOp.Length = 1 Then
                                If pouzitIneOp(0)("InePriplParD1") IsNot DBNull.Value Then
                                    If IsNumeric(pouzitPripl(0)("InePriplHodn")) Then
                                        If CDec(pouzitIneOp(0)("InePriplParD1")) > 0 Then
                                            ' The amount is count times rate. For example, 4 units
                                            ' at rate 7.5 store an amount of 30 and a count of 4.
                                            rowEx(pomArray(i) & "_EUR") = pouzitPripl(0)("InePriplHodn") * CDec(pouzitIneOp(0)("InePriplParD1"))
                                            rowEx(pomArray(i) & "_KS") = pouzitPripl(0)("InePriplHodn")
                                            If rowEx(pomArray(i) & "_KS") IsNot DBNull.Value Then
                                                sumRow(pomArray(i) & "_KS") = sumRow(pomArray(i) & "_KS") + rowEx(pomArray(i) & "_KS")
                                            End If
                                            If rowEx(pomArray(i) & "_EUR") IsNot DBNull.Value Then
                                                sumRow(pomArray(i) & "_EUR") = sumRow(pomArray(i) & "_EUR") + rowEx(pomArray(i) & "_EUR")
                                            End If

                                            ' Spolu1 adds the computed amount, unlike Export_60,
                                            ' which adds the raw stored value.
                                            Spolu1 = Spolu1 + CDec(rowEx(pomArray(i) & "_EUR"))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    rowEx("Spolu1") = Spolu1
                    ' The grand Spolu1 starts at 0 only when index is 63, the same condition under
                    ' which this line runs.
                    sumRow("Spolu1") = sumRow("Spolu1") + Spolu1
                End If

                ' The second group is processed for every index and adds nothing to Spolu1.
                pomArray = If(mArray.Length > 1, Split(mArray(1), "|"), New String() {})
                For i = 0 To pomArray.Length - 1
                    pouzitPripl = mTableSumarPripl.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND InePriplKod='" & pomArray(i) & "'")
                    If pouzitPripl.Length = 1 Then
                        pouzitIneOp = TableIneOp.Select("InePriplKod='" & pomArray(i) & "'")

                        rowEx(pomArray(i) & "_KS") = 0
                        rowEx(pomArray(i) & "_EUR") = 0
                        If pouzitIneOp.Length = 1 Then
                            'kontrola či je dodeená hodinová sadzba
                            If pouzitIneOp(0)("InePriplParD1") IsNot DBNull.Value Then
                                ' A non-numeric stored value leaves both cells at 0 and adds
                                ' nothing to the totals.
                                If IsNumeric(pouzitPripl(0)("InePriplHodn")) Then
                                    If CDec(pouzitIneOp(0)("InePriplParD1")) > 0 Then
                                        rowEx(pomArray(i) & "_EUR") = pouzitPripl(0)("InePriplHodn") * CDec(pouzitIneOp(0)("InePriplParD1"))
                                        rowEx(pomArray(i) & "_KS") = pouzitPripl(0)("InePriplHodn")
                                        If rowEx(pomArray(i) & "_KS") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_KS") = sumRow(pomArray(i) & "_KS") + rowEx(pomArray(i) & "_KS")
                                        End If
                                        If rowEx(pomArray(i) & "_EUR") IsNot DBNull.Value Then
                                            sumRow(pomArray(i) & "_EUR") = sumRow(pomArray(i) & "_EUR") + rowEx(pomArray(i) & "_EUR")
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next

                ' PC numbering advances only for rows actually added.
                TableUdaje.Rows.Add(rowEx)

                j = j + 1
            End If
        Next

        ' The totals row is added last, after every employee row.
        TableUdaje.Rows.Add(sumRow)

        Return True
    End Function
#End Region

End Class
