' Builds attendance export tables for one employee or for all employees. The data comes from the
' form's per-employee summary table mTableSumarDoch and its daily overview table
' mTableDennyPrehlad. Each Export_ function adds its own columns to the caller's DataTable and
' walks the summary rows, keeping those whose OsCislo matches the given number; an empty number
' keeps every row. For each kept employee it selects that employee's daily rows and turns them
' into one or more export rows. DoplnDniExp21 instead fills day columns and totals in an export
' row the caller has already created, and Export_5270 bases its day columns on the shared
' ObdobieOd and ObdobieDo period fields. Option Compare Text makes the = string tests here, such
' as the OsCislo and KodDoba matches, ignore letter case.
Option Compare Text

Imports CalriTro
Imports Main.GlobalLib

Partial Public Class frmDochZamExp
    Inherits Form

    'doplni denne udaje pre konkretneho zamestnanca do prislusneho riadku exportneho data
    'taketo data sa pridaju len ak vybrane obdobie obsahuje cele mesiace, lebo su koncipovane pre export mesacnych dochadzok za mesiace
    Private Sub DoplnDniExp21(ByRef drExport As DataRow, drDP() As DataRow, drSumar As DataRow, KodDoba As String, PrvyRiadok As Boolean)
        ' Writes into drExport the worked value of each daily row in drDP whose DobaPreDen equals
        ' KodDoba, and totals those values into HodDoby, SoNe and Sv. The export row's table must
        ' already hold a DEN column for every matching date and all the total columns, otherwise
        ' the assignment throws. The four summary totals are written only when PrvyRiadok is True.
        Dim drDenPrehlad As DataRow
        Dim sDat As String
        Dim sstlpec As String
        Dim c As Decimal
        Dim HodDobySpolu As Decimal
        Dim SoNe As Decimal
        Dim Svatky As Decimal

        For Each drDenPrehlad In drDP
            ' Appending "" turns a DBNull period code into an empty string before the comparison.
            If drDenPrehlad("DobaPreDen") & "" = KodDoba Then
                sDat = drDenPrehlad("Datum")
                If IsDate(sDat) Then
                    ' The column key has day and month without zero padding, so 5 March gives
                    ' DEN5_3, the same names Export_5270 creates.
                    sstlpec = "DEN" & DateAndTime.Day(sDat) & "_" & Month(sDat)
                    ' The worked value comes from the column named by mDochZam.KodStlpcaOdprac and
                    ' is converted with the Nastavenia.ExcelPocDesM setting, as are the summary
                    ' totals below.
                    c = HMTime.StringToDesCislo(drDenPrehlad(mDochZam.KodStlpcaOdprac) & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                    drExport(sstlpec) = c
                    HodDobySpolu = HodDobySpolu + c
                    ' Only Sviatok codes 1, 2 and 3 feed the side totals, and any other code still
                    ' counts in HodDoby. Example: 8 on a code 1 day and 6 on a code 3 day give
                    ' HodDoby 14, SoNe 8, Sv 6.
                    Select Case drDenPrehlad("Sviatok")
                        Case "1" ' prva dolezita sviatocna skratka je sobotny ne pracovny den
                            SoNe = SoNe + c
                        Case "2"  ' hodiny oslobodene od prac. pokoja sviatok v DEN_PRACOVNY_POKOJ nie je /vlastne tato, ani 4 v tomto vybere nemôžu nastať/
                            Svatky = Svatky + c
                        Case "3"  ' hodiny prace v sviatok nie cez vikend
                            Svatky = Svatky + c
                    End Select
                End If
            End If
        Next
        drExport("HodDoby") = HodDobySpolu
        drExport("SoNe") = SoNe
        drExport("Sv") = Svatky

        If PrvyRiadok Then
            drExport("SoNeSum") = HMTime.StringToDesCislo(drSumar("OdpracPpSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
            ' SvSum adds two summary columns, so OdpracSvSum 8 and OdpracSvPpSum 4 give 12.
            drExport("SvSum") = HMTime.StringToDesCislo(drSumar("OdpracSvSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM) + HMTime.StringToDesCislo(drSumar("OdpracSvPpSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
            drExport("OdpracSum") = HMTime.StringToDesCislo(drSumar("OdpracovaneSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
            drExport("NadcasSum") = HMTime.StringToDesCislo(drSumar("Nadcas") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)

        End If
    End Sub

    ''' <summary>
    ''' Builds a grid with one string column per day of the period and three rows per employee:
    ''' arrivals, departures and worked values. When index is 70, a fourth row is added with no
    ''' values set. It always returns True, and the result is passed back in TableUdaje, which must
    ''' not already contain these column names or Columns.Add throws.
    ''' </summary>
    Private Function Export_5270(index As Integer, sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim TableOk As Boolean
        Dim drZamSum As DataRow
        Dim drDPData As DataRow
        Dim drExportData As DataRow
        Dim drExportData2 As DataRow
        Dim drExportData3 As DataRow
        Dim drExportData4 As DataRow
        Dim sstlpec As String
        Dim iRiadkov As Integer
        Dim j As Integer
        Dim DesHod As Integer
        Dim dDat As Date
        Dim drDenPrehlad() As DataRow
        Dim DniPracovne As Integer

        Dim HoursWorked As Decimal


        DesHod = Main.GlobalLib.Nastavenia.ExcelPocDesM


        TableUdaje.Columns.Add("PC", GetType(Integer))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        ' DateDiff counts whole days between the bounds, so the loop runs one more time than the
        ' difference. For 1 to 31 October it gives 30 and creates the 31 columns DEN1_10 to
        ' DEN31_10.
        For j = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
            dDat = DateAdd(DateInterval.Day, j, ObdobieOd)
            sstlpec = "DEN" & DateAndTime.Day(dDat) & "_" & Month(dDat)
            TableUdaje.Columns.Add(sstlpec, GetType(String))
        Next
        TableUdaje.Columns.Add("HodSum", GetType(Decimal))
        TableUdaje.Columns.Add("DniSum", GetType(Decimal))


        iRiadkov = 0

        For Each drZamSum In mTableSumarDoch.Rows

            If sOsCislo = "" Then
                TableOk = True
            ElseIf sOsCislo = drZamSum("OsCislo") Then
                TableOk = True
            Else
                TableOk = False
            End If

            If TableOk = True Then

                ' The running number rises for every matching employee, even when no daily rows
                ' are found and no row is written, so PC values can skip numbers.
                iRiadkov = iRiadkov + 1
                DniPracovne = 0

                ' Apostrophes in the personal number are doubled so it stays a valid quoted
                ' literal in the DataTable.Select filter.
                drDenPrehlad = mTableDennyPrehlad.Select("OsCislo = '" & Replace(drZamSum("OsCislo") & "", "'", "''") & "'")

                If drDenPrehlad.Length > 0 Then
                    ' Only the first of these rows gets PC, name and number; the other rows leave
                    ' those columns empty.
                    drExportData = TableUdaje.NewRow
                    drExportData2 = TableUdaje.NewRow
                    drExportData3 = TableUdaje.NewRow
                    If index = 70 Then
                        drExportData4 = TableUdaje.NewRow
                    End If
                    drExportData("PC") = iRiadkov
                    drExportData("PriezMeno") = drZamSum("PriezMeno")
                    drExportData("OsCislo") = drZamSum("OsCislo")

                    For Each drDPData In drDenPrehlad
                        ' Each daily row's date must fall inside the exported period, because DEN
                        ' columns exist only for those dates and writing to an absent column
                        ' throws.
                        dDat = drDPData("Datum")
                        If IsDate(dDat) Then
                            sstlpec = "DEN" & DateAndTime.Day(dDat) & "_" & Month(dDat)
                            drExportData(sstlpec) = drDPData("Prichod") & ""
                            drExportData2(sstlpec) = drDPData("Odchod") & ""
                            HoursWorked = HMTime.StringToDesCislo(drDPData(mDochZam.KodStlpcaOdprac) & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                            ' A zero worked value leaves the cell empty, and only positive values
                            ' count toward DniSum, so a value of 0.5 still counts as one day.
                            If HoursWorked <> 0 Then
                                drExportData3(sstlpec) = HoursWorked
                            End If
                            If HoursWorked > 0 Then
                                DniPracovne = DniPracovne + 1
                            End If
                        End If
                    Next
                    ' HodSum is taken from the summary's OdpracovaneSum, not summed from the daily
                    ' values above.
                    drExportData3("HodSum") = HMTime.StringToDesCislo(drZamSum("OdpracovaneSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                    drExportData3("DniSum") = DniPracovne

                    TableUdaje.Rows.Add(drExportData)
                    TableUdaje.Rows.Add(drExportData2)
                    TableUdaje.Rows.Add(drExportData3)
                    If index = 70 Then
                        TableUdaje.Rows.Add(drExportData4)
                    End If
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' For each matching employee, counts the daily rows whose worked value is at least 4. Rows
    ''' with NocnaDoba 1 or Sviatok 1, 2 or 3 go to PGL, and all other counted rows go to PSL.
    ''' Unlike Export_5270, a row is written for every matching employee, with zero counts when no
    ''' daily rows exist.
    ''' </summary>
    Private Function Export_36(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim TableOk As Boolean
        Dim drZamSum As DataRow
        Dim drDenPrehlad() As DataRow
        Dim drDPData As DataRow
        Dim drExportData As DataRow
        Dim iRiadkov As Integer
        Dim PruchodneSviatky As Integer
        Dim Nedele As Integer


        TableUdaje.Columns.Add("PC", GetType(System.Int16))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("PSL", GetType(System.Int16))
        TableUdaje.Columns.Add("PGL", GetType(System.Int16))

        iRiadkov = 0

        For Each drZamSum In mTableSumarDoch.Rows
            ' Both counters are reset for each summary row before the filter test, so counts never
            ' carry over between employees.
            PruchodneSviatky = 0
            Nedele = 0
            If sOsCislo = "" Then
                TableOk = True
            ElseIf sOsCislo = drZamSum("OsCislo") Then
                TableOk = True
            Else
                TableOk = False
            End If

            If TableOk = True Then

                iRiadkov = iRiadkov + 1

                drDenPrehlad = mTableDennyPrehlad.Select("OsCislo = '" & Replace(drZamSum("OsCislo") & "", "'", "''") & "'")
                If drDenPrehlad.Length > 0 Then
                    For Each drDPData In drDenPrehlad

                        ' The conversion is called with -1 rather than the configured setting, and
                        ' days below 4 are skipped entirely. For example, values 8, 3 and 5 count
                        ' two days.
                        If HMTime.StringToDesCislo(drDPData(mDochZam.KodStlpcaOdprac) & "", -1) >= 4 Then

                            ' NocnaDoba is checked first, so such a day goes to PGL whatever its
                            ' Sviatok code and is never counted twice.
                            If (drDPData("NocnaDoba") & "") = "1" Then ' alebo c=1 an nemôžu nastať začne s myslou na ďalší zákon
                                PruchodneSviatky = PruchodneSviatky + 1
                            Else
                                ' Every Sviatok value other than 1, 2 or 3 lands in PSL. Example:
                                ' 8 on a code 3 day and 5 on an ordinary day give PGL 1 and PSL 1.
                                If drDPData("Sviatok") = "2" Or drDPData("Sviatok") = "3" Or drDPData("Sviatok") = "1" Then
                                    ' v tejto priloze 2 ani 4 nemôžu nastať
                                    PruchodneSviatky = PruchodneSviatky + 1        'produktivneSviatky sme vyhodili
                                Else
                                    Nedele = Nedele + 1
                                End If
                            End If
                        End If
                    Next
                End If

                drExportData = TableUdaje.NewRow
                drExportData("PC") = iRiadkov
                drExportData("PriezMeno") = drZamSum("PriezMeno")
                drExportData("OsCislo") = drZamSum("OsCislo")
                ' The pairing is crossed by name: PGL holds PruchodneSviatky and PSL holds Nedele.
                drExportData("PGL") = PruchodneSviatky
                drExportData("PSL") = Nedele
                TableUdaje.Rows.Add(drExportData)

            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Does the same PGL and PSL counting as Export_36 and adds organisational fields from the
    ''' employee record. It also adds a Poznamka text listing each day with overtime, and writes one
    ''' row per matching employee.
    ''' </summary>
    Private Function Export_37(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim TableOk As Boolean
        Dim drZamSum As DataRow
        Dim drDenPrehlad() As DataRow
        Dim drDPData As DataRow
        Dim drExportData As DataRow
        Dim iRiadkov As Integer
        Dim PruchodneSviatky As Integer
        Dim Nedele As Integer
        Dim NadcasDeny As String
        Dim Zam As Zamestnanec

        TableUdaje.Columns.Add("PC", GetType(System.Int16))
        TableUdaje.Columns.Add("UA", GetType(String))
        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Funkcia", GetType(String))
        TableUdaje.Columns.Add("PSL", GetType(System.Int16))
        TableUdaje.Columns.Add("PGL", GetType(System.Int16))
        TableUdaje.Columns.Add("Poznamka", GetType(String))

        iRiadkov = 0

        For Each drZamSum In mTableSumarDoch.Rows
            ' The overtime note is reset for each employee so entries do not carry over.
            NadcasDeny = ""
            PruchodneSviatky = 0
            Nedele = 0
            If sOsCislo = "" Then
                TableOk = True
            ElseIf sOsCislo = drZamSum("OsCislo") Then
                TableOk = True
            Else
                TableOk = False
            End If

            If TableOk = True Then

                iRiadkov = iRiadkov + 1

                ' NacitajZam is given the personal number and Zam, whose PoznamkaZam, Funkcia and
                ' KodOrg are copied into the row below.
                Main.GlobalLib.NacitajZam(drZamSum("OsCislo"), Zam)

                drDenPrehlad = mTableDennyPrehlad.Select("OsCislo = '" & Replace(drZamSum("OsCislo") & "", "'", "''") & "'")
                If drDenPrehlad.Length > 0 Then
                    For Each drDPData In drDenPrehlad

                        If HMTime.StringToDesCislo(drDPData(mDochZam.KodStlpcaOdprac) & "", -1) >= 4 Then

                            If (drDPData("NocnaDoba") & "") = "1" Then ' alebo c=1 an nemôžu nastať začne s myslou na ďalší zákon
                                PruchodneSviatky = PruchodneSviatky + 1
                            Else
                                If drDPData("Sviatok") = "2" Or drDPData("Sviatok") = "3" Or drDPData("Sviatok") = "1" Then
                                    ' v tejto priloze 2 ani 4 nemôžu nastať
                                    PruchodneSviatky = PruchodneSviatky + 1        'produktivneSviatky sme vyhodili
                                Else
                                    Nedele = Nedele + 1
                                End If
                            End If
                        End If
                        ' The overtime check sits outside the 4-hour test, so a day with overtime
                        ' is listed even when it was not counted in PGL or PSL.
                        If HMTime.StringToSek(drDPData("NadcasDenny") & "") > 0 Then
                            If NadcasDeny <> "" Then
                                NadcasDeny = NadcasDeny & ", "
                            End If
                            ' Each entry is N:, the date as dd.MM. and the HMTime.FormatHHMM text,
                            ' with entries joined by a comma and a space. Overtime on 3 and 7
                            ' March gives two entries starting N:03.03. and N:07.03.
                            NadcasDeny = NadcasDeny & "N:" & Format(drDPData("Datum"), "dd.MM.") & " " & HMTime.FormatHHMM(drDPData("NadcasDenny") & "")
                        End If
                    Next
                End If

                drExportData = TableUdaje.NewRow
                drExportData("PC") = iRiadkov
                ' UA is filled from the employee's PoznamkaZam, not from a field named UA.
                drExportData("UA") = Zam.PoznamkaZam
                drExportData("Funkcia") = Zam.Funkcia
                drExportData("KodOrg") = Zam.KodOrg
                drExportData("PriezMeno") = drZamSum("PriezMeno")
                drExportData("OsCislo") = drZamSum("OsCislo")
                drExportData("PGL") = PruchodneSviatky
                drExportData("PSL") = Nedele
                drExportData("Poznamka") = NadcasDeny

                TableUdaje.Rows.Add(drExportData)

            End If
        Next

        Return True
    End Function

End Class
