' Builds the in-memory tables for exports 19, 71 and 21 of the attendance form, each with one
' column per day of ObdobieOd..ObdobieDo. Exports 19 and 71 first show an interruption-selection
' dialog. They then take each summary row of mTableSumarDoch, fill its totals and fill each day
' from mTableZoznamCD and mTableDennyPrehlad, recording interruptions with PridajPoznamku in the
' notes table set up by VytvorTablePoznamky. Export 21 instead gathers per employee the codes
' reached through their calendars and period corrections, orders them by the ZoznamDobExp21
' parameter and emits one row per code, leaving the days to DoplnDniExp21. In all three an empty
' employee number means every employee, and the columns are added to the caller's table, so it
' must not already contain them or Columns.Add throws. Option Compare Text makes every string =
' and <> here case-insensitive.
Option Compare Text
Option Explicit On

Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports ICSharpCode.SharpZipLib.Zip
Imports Main.Translations

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form


    '///////////////////////////////////FORMATOVANE PROVATY A METODY///////////////////////////////////////////////////////////////////////////////////

    '///////////////////////////////////FORMATOVANE PROVATY A METODY - END/////////////////////////////////////////////////////////////////////////////


#Region "Export pre PAM"
    ''' <summary>
    ''' Export 19 gives one row per selected employee with day count PD and hours PH. Each day cell
    ''' holds either the whole-day interruption text or the worked value. Returns False only when
    ''' the dialog is cancelled.
    ''' </summary>
    Private Function Export_19(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim rSum As DataRow
        Dim rUdaj As DataRow
        Dim iDen As Integer
        Dim sStlpDMY As String
        Dim desHod As Decimal
        Dim bPouzit As Boolean
        Dim i As Integer
        Dim desFPD As Decimal
        Dim pocetRiadokUdajov As Integer
        Dim datDen As Date

        Dim rows() As DataRow
        Dim strw As String
        Dim strPreruseni As String
        ' tblZPre is handed to the dialog as TableZoznam with its three columns defined, and the
        ' same object is read back later as frmZPre.TableZoznam for every day without a whole-day
        ' entry.
        Dim frmZPre As frmDochZamExpZozPrer = New frmDochZamExpZozPrer
        Dim tblZPre As DataTable = New DataTable
        tblZPre.Columns.Add("KodPrerus", GetType(System.String))
        tblZPre.Columns.Add("SkratkaPrerus", GetType(System.String))
        tblZPre.Columns.Add("NazovPrerus", GetType(System.String))
        frmZPre.TableZoznam = tblZPre
        frmZPre.Init(frmDochZamExpZozPrer.eModZoznam.Export19, "")
        ' Cancel disposes the dialog and returns before any column is added, so the caller's table
        ' stays unchanged.
        If (frmZPre.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then frmZPre.Dispose() : Return False

        VytvorTablePoznamky()

        pocetRiadokUdajov = Main.GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("OsCislo", GetType(System.String))
        TableUdaje.Columns.Add("PriezMeno", GetType(System.String))
        TableUdaje.Columns.Add("X1", GetType(System.String))
        TableUdaje.Columns.Add("PD", GetType(System.Decimal))
        TableUdaje.Columns.Add("X2", GetType(System.String))
        TableUdaje.Columns.Add("PH", GetType(System.Decimal))
        TableUdaje.Columns.Add("X3", GetType(System.String))
        ' The loop includes both ends of the period: 1 March to 31 March gives i = 0..30, so 31
        ' columns. Each is named DEN<day>_<month>, e.g. DEN5_3 for 5 March, and the name has no
        ' year.
        For i = 0 To DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
            datDen = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
            sStlpDMY = "DEN" & DateAndTime.Day(datDen) & "_" & DateAndTime.Month(datDen)
            ' The day columns are String here because a cell may hold interruption text or a
            ' number.
            TableUdaje.Columns.Add(sStlpDMY, GetType(System.String))
        Next i

        ' When sOsCislo is empty every row is taken; otherwise only the rows whose OsCislo equals
        ' it, ignoring case.
        For Each rSum In Me.mTableSumarDoch.Rows

            'most nacitame riadok so sumarnymi udajmi
            If sOsCislo = "" Then
                bPouzit = True
            ElseIf sOsCislo = rSum.Item("OsCislo") Then
                bPouzit = True
            Else
                bPouzit = False
            End If
            If bPouzit = True Then
                rUdaj = TableUdaje.NewRow

                rUdaj.Item("PriezMeno") = rSum.Item("PriezMeno")
                rUdaj.Item("OsCislo") = rSum.Item("OsCislo")
                rUdaj.Item("PD") = rSum.Item("PocetDniOdpracSum")

                ' Appending "" turns a DBNull into an empty string before HMTime.StringToDesCislo
                ' converts it, with ExcelPocDesM as the second argument.
                rUdaj.Item("PH") = HMTime.StringToDesCislo(rSum.Item("OdpracovaneSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)

                For i = 0 To DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                    ' Looks for a whole-day entry (Trvanie=1) of this employee on day i. Single
                    ' quotes in OsCislo are doubled so the filter literal stays intact.
                    strw = "OsCislo='" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, i, Me.ObdobieOd) & "' AND " & "Trvanie=1"
                    rows = Me.mTableZoznamCD.Select(strw)

                    datDen = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
                    sStlpDMY = "DEN" & DateAndTime.Day(datDen) & "_" & DateAndTime.Month(datDen)

                    ' A whole-day entry wins: its Prerusenie text goes straight into the cell, and
                    ' no worked value is written for that day.
                    If rows.Length > 0 Then
                        rUdaj.Item(sStlpDMY) = rows(0).Item("Prerusenie")
                    Else
                        ' Otherwise the interruptions chosen in the dialog are evaluated for the
                        ' day and stored as a note keyed by day column and employee, even when the
                        ' result is empty.
                        strPreruseni = VratTrvaniaPreruseni(datDen, frmZPre.TableZoznam, Nothing, rSum.Item("OsCislo"), -1D, -1D, -1D)
                        PridajPoznamku(sStlpDMY, rSum.Item("OsCislo"), strPreruseni)

                        strw = "OsCislo='" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, i, Me.ObdobieOd) & "'"
                        rows = Me.mTableDennyPrehlad.Select(strw)
                        ' The worked value comes from the first daily-overview row of this
                        ' employee and day, in the column named by mDochZam.KodStlpcaOdprac, and
                        ' is stored as a decimal in the string column.
                        desFPD = HMTime.StringToDesCislo(rows(0).Item(mDochZam.KodStlpcaOdprac) & "", pocetRiadokUdajov)
                        rUdaj.Item(sStlpDMY) = desFPD
                    End If

                Next
                TableUdaje.Rows.Add(rUdaj)

            End If
        Next
        frmZPre.Dispose()
        frmZPre = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Export 71 follows Export 19 but adds the calendar code KodKal and types the day columns as
    ''' Decimal. Every day gets the worked value, and interruptions, whole-day or computed, go only
    ''' into notes.
    ''' </summary>
    Private Function Export_71(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim rSum As DataRow
        Dim rUdaj As DataRow
        Dim iDen As Integer
        Dim sStlpDMY As String
        Dim desHod As Decimal
        Dim bPouzit As Boolean
        Dim i As Integer
        Dim desFPD As Decimal
        Dim pocetRiadokUdajov As Integer
        Dim datDen As Date

        Dim rows() As DataRow
        Dim strw As String
        Dim strPreruseni As String
        Dim frmZPre As frmDochZamExpZozPrer = New frmDochZamExpZozPrer
        Dim tblZPre As DataTable = New DataTable
        tblZPre.Columns.Add("KodPrerus", GetType(System.String))
        tblZPre.Columns.Add("SkratkaPrerus", GetType(System.String))
        tblZPre.Columns.Add("NazovPrerus", GetType(System.String))
        frmZPre.TableZoznam = tblZPre
        ' The dialog is opened with the same mode value as in Export 19, so both exports work from
        ' the same interruption selection.
        frmZPre.Init(frmDochZamExpZozPrer.eModZoznam.Export19, "")
        If (frmZPre.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then frmZPre.Dispose() : Return False


        VytvorTablePoznamky()

        pocetRiadokUdajov = Main.GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("OsCislo", GetType(System.String))
        TableUdaje.Columns.Add("PriezMeno", GetType(System.String))
        TableUdaje.Columns.Add("KodKal", GetType(System.String))
        TableUdaje.Columns.Add("X1", GetType(System.String))
        TableUdaje.Columns.Add("PD", GetType(System.Decimal))
        TableUdaje.Columns.Add("X2", GetType(System.String))
        TableUdaje.Columns.Add("PH", GetType(System.Decimal))
        TableUdaje.Columns.Add("X3", GetType(System.String))
        For i = 0 To DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
            datDen = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
            sStlpDMY = "DEN" & DateAndTime.Day(datDen) & "_" & DateAndTime.Month(datDen)
            ' Decimal day columns hold only numbers, which is why interruption text goes into
            ' notes here rather than into cells.
            TableUdaje.Columns.Add(sStlpDMY, GetType(System.Decimal))
        Next i

        For Each rSum In Me.mTableSumarDoch.Rows

            'most nacitame riadok so sumarnymi udajmi
            If sOsCislo = "" Then
                bPouzit = True
            ElseIf sOsCislo = rSum.Item("OsCislo") Then
                bPouzit = True
            Else
                bPouzit = False
            End If
            If bPouzit = True Then
                rUdaj = TableUdaje.NewRow

                rUdaj.Item("PriezMeno") = rSum.Item("PriezMeno")
                rUdaj.Item("OsCislo") = rSum.Item("OsCislo")
                rUdaj.Item("PD") = rSum.Item("PocetDniOdpracSum")

                rUdaj.Item("PH") = HMTime.StringToDesCislo(rSum.Item("OdpracovaneSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)

                For i = 0 To DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                    strw = "OsCislo='" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, i, Me.ObdobieOd) & "' AND " & "Trvanie=1"
                    rows = Me.mTableZoznamCD.Select(strw)

                    datDen = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
                    sStlpDMY = "DEN" & DateAndTime.Day(datDen) & "_" & DateAndTime.Month(datDen)

                    ' A whole-day entry is always noted. Computed interruptions are noted only
                    ' when non-empty, so days without any interruption get no note.
                    If rows.Length > 0 Then
                        strPreruseni = rows(0).Item("Prerusenie")
                        PridajPoznamku(sStlpDMY, rSum.Item("OsCislo"), strPreruseni)
                    Else
                        strPreruseni = VratTrvaniaPreruseni(datDen, frmZPre.TableZoznam, Nothing, rSum.Item("OsCislo"), -1D, -1D, -1D)
                        If strPreruseni <> "" Then
                            PridajPoznamku(sStlpDMY, rSum.Item("OsCislo"), strPreruseni)
                        End If
                    End If

                    ' This runs for every day whichever branch ran above, so each day cell ends up
                    ' with the worked value.
                    strw = "OsCislo='" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, i, Me.ObdobieOd) & "'"
                    rows = Me.mTableDennyPrehlad.Select(strw)
                    desFPD = HMTime.StringToDesCislo(rows(0).Item(mDochZam.KodStlpcaOdprac) & "", pocetRiadokUdajov)
                    ' KodKal is taken from the first day with a non-empty calendar code and is
                    ' never overwritten. For example, days with '', K1, K2 leave K1.
                    If rUdaj.Item("KodKal") & "" = "" Then rUdaj.Item("KodKal") = rows(0).Item("KodKal") & ""
                    rUdaj.Item(sStlpDMY) = desFPD
                Next
                TableUdaje.Rows.Add(rUdaj)

            End If
        Next
        frmZPre.Dispose()
        frmZPre = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Export 21 gives, for each selected employee, one row per code (Doba) that applies to them.
    ''' Only the first row carries the sequence number, name and employee number. ObdOd/ObdDo bound
    ''' only the correction lookup; the day columns still follow ObdobieOd..ObdobieDo.
    ''' </summary>
    Private Function Export_21(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByVal ObdOd As Date, ByVal ObdDo As Date) As Boolean
        Dim rSum As DataRow
        Dim rUdaj As DataRow
        Dim iDen As Integer
        Dim sStlpDMY As String
        Dim bPouzit As Boolean
        Dim i As Integer
        Dim pocetRiadokUdajov As Integer
        Dim datDen As Date
        Dim rDesDni As DataRow
        Dim rows() As DataRow
        Dim strw As String

        Dim sKodyDni, sKodyDniNovy, sKodyDoba, sKodyDoba_1 As String
        Dim dobyKal As DobyKalOp
        Dim rowDoba As DataRow
        Dim bVytvoritNovyRiadok As Boolean
        Dim splitKodyDoba As String()


        'najprv predpripravime tabulku s vysledkami
        pocetRiadokUdajov = Main.GlobalLib.Nastavenia.ExcelPocDesM

        ' PlatTr, PFPD and the trailing total columns are not written by this method; any values
        ' there come from DoplnDniExp21.
        TableUdaje.Columns.Add("PC", GetType(System.Int32))
        TableUdaje.Columns.Add("PlatTr", GetType(System.String))
        TableUdaje.Columns.Add("OsCislo", GetType(System.String))
        TableUdaje.Columns.Add("PriezMeno", GetType(System.String))
        TableUdaje.Columns.Add("PFPD", GetType(System.String))
        TableUdaje.Columns.Add("Doba", GetType(System.String))

        For i = 0 To DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
            datDen = DateAdd(DateInterval.Day, i, Me.ObdobieOd)
            sStlpDMY = "DEN" & DateAndTime.Day(datDen) & "_" & DateAndTime.Month(datDen)
            TableUdaje.Columns.Add(sStlpDMY, GetType(System.String))
        Next i
        TableUdaje.Columns.Add("HodDoby", GetType(System.Decimal))
        TableUdaje.Columns.Add("SoNe", GetType(System.Decimal))
        TableUdaje.Columns.Add("SoNeSum", GetType(System.Decimal))
        TableUdaje.Columns.Add("Sv", GetType(System.Decimal))
        TableUdaje.Columns.Add("SvSum", GetType(System.Decimal))
        TableUdaje.Columns.Add("OdpracSum", GetType(System.Decimal))
        TableUdaje.Columns.Add("NadcasSum", GetType(System.Decimal))

        ' iDen is the running number written to PC and counts only employees that pass the filter,
        ' e.g. 1, 2, 3 for three selected employees.
        iDen = 0

        For Each rSum In Me.mTableSumarDoch.Rows

            ' The code lists start empty for each employee.
            sKodyDoba = ""
            sKodyDniNovy = ""
            sKodyDoba_1 = ""

            'most nacitame riadok so sumarnymi udajmi
            If sOsCislo = "" Then
                bPouzit = True
            ElseIf sOsCislo = rSum.Item("OsCislo") Then
                bPouzit = True
            Else
                bPouzit = False
            End If
            If bPouzit = True Then
                iDen = iDen + 1

                ' These are all daily-overview rows of the employee. They feed both the
                ' calendar-code scan and DoplnDniExp21.
                rows = Me.mTableDennyPrehlad.Select("OsCislo = '" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "'")

                If rows.Length > 0 Then

                    'preskumavame vsetky riadky s dennym prehladom daneho zamestnanca 
                    'zistujeme, ci existuju nejake doby, ktore sa museli v danych kalendarnych dnoch nachadzat
                    ' ak ano, hladame dni, v ktorych sa riadok vyskytoval
                    'potom zoznam dni doplnime do tabulky vysledkov
                    For Each rDesDni In rows

                        ' Collects the distinct non-empty KodKal values into a ';'-separated list,
                        ' appending a code only when no entry already equals it, ignoring case.
                        ' Days K1, K1, K2 yield "K1;K2". Splitting the initial empty list gives
                        ' one empty element, which never matches a non-empty code.
                        If rDesDni.Item("KodKal") & "" <> "" Then
                            bVytvoritNovyRiadok = True
                            splitKodyDoba = Split(sKodyDniNovy, ";")
                            For i = 0 To splitKodyDoba.Length - 1
                                If splitKodyDoba(i) = rDesDni.Item("KodKal") Then
                                    bVytvoritNovyRiadok = False
                                    Exit For
                                End If
                            Next
                            If bVytvoritNovyRiadok = True Then
                                If sKodyDniNovy <> "" Then sKodyDniNovy = sKodyDniNovy & ";"
                                sKodyDniNovy = sKodyDniNovy & rDesDni.Item("KodKal")
                            End If
                        End If
                    Next

                    'tu mame v sKodyDniNovy kody kalendarov, ktore sa u zamestnanca vyskytli
                    'zoznam kodov oddelime podla bodkociarky

                    splitKodyDoba = Split(sKodyDniNovy, ";")

                    ' A single DobyKalOp instance runs every query below, and only its
                    ' cisDataTable is read after the LoadData calls.
                    Dim objDobyKal As DobyKalOp = New DobyKalOp
                    objDobyKal.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    For i = 0 To splitKodyDoba.Length - 1
                        strw = "SELECT distinct KodDoba from dsDobyKal WHERE KodKal = '" & Replace(splitKodyDoba(i), "'", "''") & "'"
                        objDobyKal.LoadData(strw)
                    Next
                    ' The codes reached through the calendars become a quoted, comma-separated
                    ' list such as 'A','B' for the NOT IN clause, with embedded quotes doubled.
                    For Each rowDoba In objDobyKal.cisDataTable.Rows
                        If sKodyDoba_1 <> "" Then sKodyDoba_1 = sKodyDoba_1 & ","
                        sKodyDoba_1 = sKodyDoba_1 & "'" & Replace(rowDoba.Item("KodDoba") & "", "'", "''") & "'"
                    Next

                    ' Adds codes from corrections for this employee dated within ObdOd..ObdDo
                    ' inclusive, excluding codes already found through the calendars.
                    strw = "SELECT distinct KodDoba FROM dsKorekciaDoba " & " WHERE OsCislo = '" & Replace(rSum.Item("OsCislo") & "", "'", "''") & "' "

                    Dim whereDatDoba As String = " (" & _
                                                            "dsKorekciaDoba.DatKorekciaDoba >='" & CGlobalLibrary.MakeSQLDateFormat(ObdOd) & "' " & _
                                                            " AND dsKorekciaDoba.DatKorekciaDoba <='" & CGlobalLibrary.MakeSQLDateFormat(ObdDo) & "'" & _
                                                        ")"

                    strw = strw & " AND " & whereDatDoba
                    ' With no calendar codes the NOT IN clause is left out, since an empty IN list
                    ' is not valid SQL.
                    If sKodyDoba_1 <> "" Then strw = strw & " AND KodDoba NOT IN (" & sKodyDoba_1 & ")"
                    objDobyKal.LoadData(strw)


                    Dim zoznamDob As String
                    ' The optional parameter ZoznamDobExp21 holds a comma-separated preferred
                    ' order of codes; when it is empty the codes keep the order of cisDataTable.
                    Main.GlobalLib.ReadDBParam("ZoznamDobExp21", zoznamDob, False, False)
                    If zoznamDob = "" Then
                        For Each rowDoba In objDobyKal.cisDataTable.Rows
                            If sKodyDoba <> "" Then sKodyDoba = sKodyDoba & ";"
                            sKodyDoba = sKodyDoba & rowDoba.Item("KodDoba")
                        Next
                    Else
                        ' The first pass appends codes in parameter order, matched ignoring case,
                        ' and skips parameter entries missing from the table. The second pass
                        ' appends the remaining table codes in table order. Parameter "B,A" with
                        ' table rows A, C, B gives "B;A;C".
                        Dim splitedZoznamDob As String() = Split(zoznamDob, ",")
                        Dim pocetDobVTabulke As Integer = splitedZoznamDob.Length
                        For j As Integer = 0 To splitedZoznamDob.Length - 1
                            For Each rowDoba In objDobyKal.cisDataTable.Rows
                                If splitedZoznamDob(j).ToUpper = UCase(rowDoba.Item("KodDoba")) Then
                                    If sKodyDoba <> "" Then sKodyDoba = sKodyDoba & ";"
                                    sKodyDoba = sKodyDoba & rowDoba.Item("KodDoba")
                                End If
                            Next
                        Next
                        Dim splitedKodyDoba As String() = Split(sKodyDoba, ";")
                        pocetDobVTabulke = splitedKodyDoba.Length
                        For Each rowDoba In objDobyKal.cisDataTable.Rows
                            Dim found As Boolean = False
                            For j As Integer = 0 To pocetDobVTabulke - 1
                                If splitedKodyDoba(j).ToUpper = UCase(rowDoba.Item("KodDoba")) Then
                                    found = True
                                    Exit For
                                End If
                            Next
                            If found = False Then
                                If sKodyDoba <> "" Then sKodyDoba = sKodyDoba & ";"
                                sKodyDoba = sKodyDoba & rowDoba.Item("KodDoba")
                            End If

                        Next
                    End If
                    objDobyKal = Nothing
                End If

                ' Split on an empty string returns one empty element, so Length is at least 1.
                ' Every selected employee therefore gets at least one row, with an empty Doba when
                ' no code was found.
                splitKodyDoba = Split(sKodyDoba, ";")
                rUdaj = TableUdaje.NewRow
                rUdaj.Item("PC") = iDen
                rUdaj.Item("PriezMeno") = rSum.Item("PriezMeno")
                rUdaj.Item("OsCislo") = rSum.Item("OsCislo")

                ' True tells DoplnDniExp21 it is filling the employee's first row, the only one
                ' given PC, name and employee number.
                If splitKodyDoba.Length > 0 Then
                    rUdaj.Item("Doba") = splitKodyDoba(0)
                    DoplnDniExp21(rUdaj, rows, rSum, splitKodyDoba(0), True)
                End If
                TableUdaje.Rows.Add(rUdaj)

                ' Each further code gets its own row; only Doba is set here, and DoplnDniExp21
                ' fills the rest with False.
                If splitKodyDoba.Length > 1 Then
                    For i = 1 To splitKodyDoba.Length - 1
                        rUdaj = TableUdaje.NewRow
                        rUdaj.Item("Doba") = splitKodyDoba(i)
                        DoplnDniExp21(rUdaj, rows, rSum, splitKodyDoba(i), False)
                        TableUdaje.Rows.Add(rUdaj)
                    Next
                End If

            End If
        Next

        Return True
    End Function

#End Region


End Class
