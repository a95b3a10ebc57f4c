' Builds one of many attendance reports for the period ObdobieOd to ObdobieDo and saves it, mostly
' through CGlobalFrm.ExportTableToXLS. The single method shows a progress window and picks the
' report by index. It then either assembles a DataTable from the form's tables, such as aZam,
' mTableDennyPrehlad, mTableSumarDoch and mTPrerusenia, or hands dt to an Export_ helper whose
' Boolean result usually decides whether a file is written. Some reports first ask for options in
' a dialog and leave early on cancel. Option Compare Text makes text comparisons and InStr ignore
' letter case, and Option Strict Off lets DataRow values be compared with strings without casts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ControlLib
Imports ICSharpCode.SharpZipLib.Zip
Imports SelvelioCalc
Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits Form

    ''' <summary>
    ''' Builds the report chosen by IndexZostavy for the period ObdobieOd to ObdobieDo and saves it
    ''' through CGlobalFrm.ExportTableToXLS. An empty sOsCislo takes all employees; otherwise only
    ''' rows with that personal number are used, matched without regard to case under Option Compare
    ''' Text. A progress window stays open for the whole run and is closed on every exit path.
    ''' </summary>
    Private Sub VyberZostavyAExport(ByVal sOsCislo As String, ByVal IndexZostavy As Integer)

        ' The locals are declared once for all cases, and several change role between reports.
        ' sDiff is a text buffer, an SQL filter or a personal number depending on the case. drNew
        ' and drNew2 swap between source and target rows. bExistPrer marks whether the current
        ' employee's number and name have already been written. Only one case runs per call, so no
        ' value passes from one report to another. Inside a case, a variable read before it is set
        ' holds its default (Nothing, 0 or False); a Nothing string concatenates as empty text.
        Dim infFrm As New frmInfoCL, bDatInFiltr As Boolean, dt As DataTable
        Dim sNazov As String, Cislo As Integer, mZam As Zamestnanec, dtDatum As Date, drNew As DataRow, dtTable As DataTable
        Dim pocWorkCol As Integer, w As Integer, kalend As Kalendar, oDoba As Doba, sKodDoba As String
        Dim bAdd As Boolean, bLimit As Boolean, sDiff As String
        Dim pom As String, mRow As DataRow, sPom2 As String
        Dim lRozdiel As Integer, lRozd2 As Integer, sVyhodnot As String, sPriezMeno As String, sRozdiel As String
        Dim dtNew As DataTable, drNew2 As DataRow, drFound As DataRow, sPom As String, bExistPrer As Boolean
        Dim sZoznamPrer As String, bVsetkyDni As Boolean, sZoznamPrer2() As String

        'create standard export table
        Try
            ' dt starts as an empty table, so helpers that receive it get a table rather than
            ' Nothing. Reports that build their own output use dtTable, dtNew or a table local to
            ' the case. Cases 3, 4, 5, 6, 7, 13, 15 and 18 replace dt with a fresh table before
            ' filling it.
            dt = New DataTable
            ' Setting Owner ties the progress window to this form, so Windows Forms keeps it above
            ' the form and minimises it together with the form.
            infFrm.Owner = Me
            infFrm.Init("Prebieha spracovanie údajov", True, False, False)
            ' DoEvents on both sides of Show lets the progress window paint before the long work
            ' keeps the UI thread busy.
            Application.DoEvents()
            infFrm.Show()
            Application.DoEvents()
            ' Cislo only carries the index into Select Case. Code inside the cases tests
            ' IndexZostavy directly, and both hold the same value for the whole call.
            Cislo = IndexZostavy
            Select Case Cislo
                Case 0
                    ' The Boolean result of Export_0 is not examined, so the file is saved
                    ' whatever the helper left in dt. Cases 1, 66 and 67 behave the same way,
                    ' while most helper-based cases test bAdd before saving.
                    Export_0(sOsCislo, dt)
                    ' File names carry the period bounds as ddMMyyyy, so exports for different
                    ' periods get different names.
                    sNazov = "SumarDoch_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' Cases 0 and 1 share the file-name prefix and the callback NazovStlpcaExp2.
                    ' The only difference in their save calls is the fourteenth argument, which is
                    ' False here and True in case 1.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp2, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 1
                    ' Export_1 receives the same inputs as Export_0, and the name built on the
                    ' next line is identical. Reports 0 and 1 for the same period therefore
                    ' produce the same file name.
                    Export_1(sOsCislo, dt)
                    sNazov = "SumarDoch_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp2, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 2
                    'create new table
                    dtTable = New DataTable
                    ' Every cell of this grid is text, including the first data row, which holds
                    ' headings instead of codes. Date cells get dd.MM.yyyy text rather than Date
                    ' values, so the column type has to stay String.
                    dtTable.Columns.Add("Datum", GetType(System.String))
                    'get number of columns
                    For Each mZam In aZam
                        If sOsCislo = "" Then
                            pocWorkCol = aZam.Count
                        Else
                            ' With a personal number one column is made before any match is known.
                            ' If nobody in aZam has that number, Z1 stays empty in the heading row
                            ' and in every day row.
                            pocWorkCol = 1
                        End If
                    Next
                    ' Columns are named Z1 to Zn. With three employees and no filter the table has
                    ' Datum, Z1, Z2 and Z3, in that order.
                    For w = 1 To pocWorkCol
                        dtTable.Columns.Add("Z" & w, GetType(System.String))
                    Next
                    'create header
                    w = 1
                    ' The first data row holds the headings: "Dátum" and each included employee's
                    ' full name, in the same order as the code columns filled below.
                    drNew = dtTable.NewRow()
                    drNew("Datum") = "Dátum"
                    For Each mZam In aZam
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mZam.OsCislo Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' The heading text comes from CeleMenoZam. The list reports further
                            ' down take the shorter aZam(w).PriezMeno instead.
                            drNew("Z" & w) = Main.GlobalLib.CeleMenoZam(mZam)
                            ' w advances only for included employees, so columns Z1..Zn line up
                            ' with the names in the heading row.
                            w += 1
                        End If
                    Next
                    ' The heading row is added before any date row, so it is always row 0. drNew
                    ' is cleared so the next NewRow starts from a fresh reference.
                    dtTable.Rows.Add(drNew) : drNew = Nothing
                    ' dtDatum walks from ObdobieOd one day at a time, and each pass of the loop
                    ' below writes exactly one row.
                    dtDatum = Me.ObdobieOd
                    ' Do ... Loop Until runs the body before testing. Every day of the period is
                    ' written with both ends included, and at least one date row appears even when
                    ' ObdobieOd is after ObdobieDo.
                    Do
                        ' w is reset for every date so each day row starts filling at Z1 and lines
                        ' up with the heading row. bDatInFiltr is reset as well, although the
                        ' inner loop sets it again for each employee.
                        w = 1 : bDatInFiltr = False
                        drNew = dtTable.NewRow()
                        ' Format with "dd.MM.yyyy" gives two-digit day and month separated by
                        ' dots. Day 5 of month 3 becomes 05.03. followed by the four-digit year.
                        drNew("Datum") = Format(dtDatum, "dd.MM.yyyy")
                        For Each mZam In aZam
                            If sOsCislo = "" Then
                                bDatInFiltr = True
                            Else
                                If sOsCislo = mZam.OsCislo Then
                                    bDatInFiltr = True
                                Else
                                    bDatInFiltr = False
                                End If
                            End If
                            If bDatInFiltr Then
                                ' A new Kalendar and Doba are created for each employee and day,
                                ' so no object filled for an earlier cell is handed to the next
                                ' call.
                                kalend = New Kalendar
                                oDoba = New Doba
                                ' Fills the calendar and schedule for this employee and day. A day
                                ' with no schedule gives an empty cell.
                                mDochZam.VratKalendarDobaKuDnu(mZam.OsCislo, dtDatum, kalend, oDoba, "", Date.MinValue, "")
                                If oDoba IsNot Nothing Then
                                    sKodDoba = oDoba.KodDoba
                                Else
                                    sKodDoba = ""
                                End If
                                ' The cell holds the schedule code KodDoba, so the grid shows
                                ' which working-time schedule applies to each employee on each
                                ' day.
                                drNew("Z" & w) = sKodDoba
                                w += 1
                                ' Both references are dropped after use. The next included
                                ' employee gets new objects at the top of this block.
                                kalend = Nothing
                                oDoba = Nothing
                            End If
                        Next
                        ' The row is added even when no employee was included, and then only its
                        ' date cell is filled.
                        dtTable.Rows.Add(drNew) : drNew = Nothing

                        ' DateAdd moves one day forward. The Loop Until test stops once dtDatum
                        ' has passed ObdobieDo, so a period from day 1 to day 3 writes three date
                        ' rows.
                        dtDatum = DateAdd(DateInterval.Day, 1, dtDatum)
                    Loop Until dtDatum > Me.ObdobieDo
                    ' The RozpisPracDob_ prefix keeps this grid apart from the SumarDoch_ files of
                    ' reports 0 and 1.
                    sNazov = "RozpisPracDob_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' Only this case passes NazovStlpcaExpRozpisDob as the callback. Every other
                    ' argument matches case 0.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtTable, 0, 0, Nothing, AddressOf NazovStlpcaExpRozpisDob, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 3
                    ' A new table replaces the one from the start of the method, so
                    ' ExportPreruseni is given an empty table.
                    dt = New DataTable
                    ' The filter is an SQL fragment on dsVstup.KodSposobSnim passed to
                    ' ExportPreruseni. The file is written only when that call returns True.
                    pom = " (dsVstup.KodSposobSnim IN ('E','M','L'))"
                    ' bAdd carries the result of ExportPreruseni. When it is False nothing is
                    ' saved, and the method runs on to the closing block, which closes the
                    ' progress window.
                    bAdd = ExportPreruseni(dt, sOsCislo, pom)
                    If bAdd Then
                        ' The file name is fixed and holds no period bounds, so repeated exports
                        ' of this report share one name.
                        CGlobalFrm.ExportTableToXLS(Me, "ManualEvidPrer", dt, 0, 0, Nothing, AddressOf NazovStlpcaExp1, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                    ' dt is released after the save. Nothing after the Select Case reads it.
                    dt = Nothing
                Case 4
                    dt = New DataTable
                    ' Adds the condition that excludes full-day interruptions to the same
                    ' capture-mode filter used by report 3.
                    pom = " p.CelodenneAN=0 "
                    ' The full filter becomes " p.CelodenneAN=0  AND (dsVstup.KodSposobSnim IN
                    ' ('E','M','L'))". It names columns through both the p. and dsVstup. aliases.
                    pom = pom & " AND (dsVstup.KodSposobSnim IN ('E','M','L'))"
                    bAdd = ExportPreruseni(dt, sOsCislo, pom)
                    If bAdd Then
                        ' Report 4 saves under its own fixed name but with the same callback
                        ' NazovStlpcaExp1 as reports 3 and 18.
                        CGlobalFrm.ExportTableToXLS(Me, "ManualEvidNecelodenne", dt, 0, 0, Nothing, AddressOf NazovStlpcaExp1, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                    dt = Nothing
                Case 5
                    dt = New DataTable
                    ' Five text columns are created. The table is saved with NazovStlpcaExpToler,
                    ' which report 13 also uses for a table with four of these columns.
                    dt.Columns.Add("OsCislo", GetType(System.String))
                    dt.Columns.Add("PriezMeno", GetType(System.String))
                    dt.Columns.Add("Datum", GetType(System.String))
                    dt.Columns.Add("Doba", GetType(System.String))
                    dt.Columns.Add("Tolerancia", GetType(System.String))
                    ' Each row of mTableDennyPrehlad that passes the filter and the tolerance test
                    ' gives one output row, in the order of the source table.
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            ' Under Option Strict Off the Object from the row is compared with the
                            ' string at run time. Option Compare Text makes the match ignore
                            ' letter case.
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' Only days with a tolerance value are listed.
                        If bDatInFiltr AndAlso (mRow("Tolerancia") & "" <> "") Then
                            ' NewRow only creates a detached row with this table's columns. It
                            ' becomes part of the table at Rows.Add further down.
                            drNew = dt.NewRow
                            drNew("OsCislo") = mRow("OsCislo")
                            sPom2 = ""
                            For w = 0 To aZam.Count - 1
                                ' Surname and name are looked up linearly in aZam. An employee
                                ' missing there gets an empty name.
                                If aZam(w).OsCislo = mRow("OsCislo") Then
                                    ' Exit For makes the first employee with this number win, so a
                                    ' later duplicate number in aZam is never reached.
                                    sPom2 = aZam(w).PriezMeno
                                    Exit For
                                End If
                            Next
                            drNew("PriezMeno") = sPom2
                            ' Format turns the Datum value into text such as 05.03. followed by
                            ' the year. The output column holds this text, not a Date.
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            ' The day's schedule code is copied unchanged from DobaPreDen into the
                            ' Doba column.
                            drNew("Doba") = mRow("DobaPreDen")
                            drNew("Tolerancia") = mRow("Tolerancia")
                            dt.Rows.Add(drNew)
                        End If
                    Next
                    sNazov = "Tolerancie_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The file name starts with Tolerancie_ and ends with both period bounds as
                    ' ddMMyyyy, separated by an underscore.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExpToler, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 6
                    ' frm6 collects this report's options before any data is read.
                    Dim frm6 As New frmDochZamExp6
                    ' Init prepares the dialog before ShowDialog. The values used later come from
                    ' frm6.Param6 after the dialog closes with anything other than Cancel.
                    frm6.Init()
                    If frm6.ShowDialog(Me) = DialogResult.Cancel Then
                        ' A cancelled option dialog closes the progress window before leaving, as the
                        ' Catch and the end of the method also do.
                        If infFrm IsNot Nothing Then
                            infFrm.Close()
                            infFrm = Nothing
                        End If
                        ' Exit Sub inside the Try skips the closing block at the end of the
                        ' method, so the progress window has to be closed before it.
                        frm6 = Nothing : Exit Sub
                    End If
                    dt = New DataTable
                    dt.Columns.Add("OsCislo", GetType(System.String))
                    dt.Columns.Add("PriezMeno", GetType(System.String))
                    dt.Columns.Add("Datum", GetType(System.String))
                    dt.Columns.Add("Prichod", GetType(System.String))
                    dt.Columns.Add("Odchod", GetType(System.String))
                    dt.Columns.Add("Vyhodnotenie", GetType(System.String))
                    ' Threshold in seconds. Shortfalls up to this size are not reported.
                    lRozdiel = HMTime.TimeToSek(frm6.Param6.RozdielMenej, False)
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' sVyhodnot starts empty for each row, so flags built for the previous
                            ' day never reach this one.
                            sVyhodnot = ""
                            drNew = dt.NewRow
                            drNew("OsCislo") = mRow("OsCislo")
                            sPriezMeno = ""
                            For w = 0 To aZam.Count - 1
                                If aZam(w).OsCislo = mRow("OsCislo") Then
                                    sPriezMeno = aZam(w).PriezMeno
                                    Exit For
                                End If
                            Next
                            drNew("PriezMeno") = sPriezMeno
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            ' Arrival and departure are copied from the overview row as they
                            ' stand, without reformatting.
                            drNew("Prichod") = mRow("Prichod")
                            drNew("Odchod") = mRow("Odchod")
                            ' GrVyhodnotPri "2" gives the late-arrival text and GrVyhodnotOdch "3"
                            ' the early-departure text. When both are set they are joined by a
                            ' comma.
                            If (mRow("GrVyhodnotPri") & "" = "2") Or (mRow("GrVyhodnotOdch") & "" = "3") Then
                                sVyhodnot = ""
                                If mRow("GrVyhodnotPri") & "" = "2" Then
                                    sVyhodnot = "neskorý príchod"
                                End If
                                If mRow("GrVyhodnotOdch") & "" = "3" Then
                                    If sVyhodnot = "" Then
                                        sVyhodnot = "skorý odchod"
                                    Else
                                        sVyhodnot = sVyhodnot & ", skorý odchod"
                                    End If
                                End If
                            End If
                            ' The balance check runs only when the dialog enabled it. Otherwise
                            ' only the late-arrival and early-departure flags decide whether the
                            ' day is listed.
                            If frm6.Param6.RozdielAno Then
                                ' PM is read as text and converted to seconds, so a negative
                                ' balance gives a negative number that the next test can check.
                                lRozd2 = HMTime.StringToSek(mRow("PM") & "")
                                ' Only a negative balance larger than the threshold counts. With
                                ' 0:30 (1800 s), a PM of -0:45 (-2700 s) is listed and -0:20 is
                                ' not.
                                If lRozd2 < 0 AndAlso (Math.Abs(lRozd2) > lRozdiel) Then
                                    ' A comma and space separate the balance text from an earlier
                                    ' flag. This gives, for example, "neskorý príchod, rozdiel: "
                                    ' followed by the PM text.
                                    If sVyhodnot <> "" Then sVyhodnot = sVyhodnot & ", "
                                    sVyhodnot = sVyhodnot & "rozdiel: " & mRow("PM") & ""
                                End If
                            End If
                            ' Days with nothing to report are dropped.
                            If sVyhodnot <> "" Then
                                drNew("Vyhodnotenie") = sVyhodnot
                                ' Only rows with some evaluation text join the table. The others
                                ' are dropped before Rows.Add.
                                dt.Rows.Add(drNew)
                            Else
                                drNew = Nothing
                            End If
                        End If
                    Next
                    sNazov = "PrichodOdchod_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExpInOut, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    ' frm6 is released once its options have been used and the file has been
                    ' saved.
                    frm6 = Nothing
                Case 7
                    dt = New DataTable
                    dt.Columns.Add("OsCislo", GetType(System.String))
                    dt.Columns.Add("PriezMeno", GetType(System.String))
                    dt.Columns.Add("Datum", GetType(System.String))
                    ' PracDoba receives the code of the looked-up schedule and Trvanie the
                    ' recorded pause time from the column named by PauzaPrerus.
                    dt.Columns.Add("PracDoba", GetType(System.String))
                    dt.Columns.Add("Trvanie", GetType(System.String))
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' Days without a schedule code are skipped before any schedule is looked
                        ' up, so VratDobu is never called with an empty code.
                        If (bDatInFiltr) AndAlso (mRow("DobaPreDen") & "" <> "") Then
                            oDoba = New Doba
                            ' VratDobu receives the code and the new Doba. The test below also
                            ' covers oDoba being Nothing afterwards.
                            mDochZam.VratDobu(mRow("DobaPreDen") & "", oDoba)
                            ' Lists days where the time in the pause interruption column exceeds
                            ' the schedule's allowed pause, and skips schedules with a zero pause
                            ' length. PauzaPrerus names the column of mTableDennyPrehlad that
                            ' holds this time. Example: allowed 0:30 (1800 s) and recorded 0:45
                            ' (2700 s) give a row.
                            If (oDoba IsNot Nothing) AndAlso (oDoba.PauzaDlzka > #12:00:00 AM#) AndAlso (HMTime.TimeToSek(oDoba.PauzaDlzka, False) < HMTime.StringToSek(mRow(oDoba.PauzaPrerus) & "")) Then
                                drNew = dt.NewRow
                                drNew("OsCislo") = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                drNew("PriezMeno") = sPriezMeno
                                drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                                ' The code of the looked-up schedule is written here, not the raw
                                ' DobaPreDen text.
                                drNew("PracDoba") = oDoba.KodDoba
                                ' The value shown comes from the same column, named by
                                ' PauzaPrerus, that the test above compared, turned into text with
                                ' & "".
                                drNew("Trvanie") = mRow(oDoba.PauzaPrerus) & ""
                                dt.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "PrekrocPovPauza_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' NazovStlpcaPovPrest is passed only by this report. The remaining arguments
                    ' match the other list reports.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaPovPrest, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 8
                    dtTable = New DataTable
                    dtTable.Columns.Add("OsCislo", GetType(System.String))
                    dtTable.Columns.Add("PriezMeno", GetType(System.String))
                    ' All six columns are text. Every time is passed through FormatHHMM before it
                    ' is stored.
                    dtTable.Columns.Add("Fond", GetType(System.String))
                    dtTable.Columns.Add("OdpracovaneSum", GetType(System.String))
                    dtTable.Columns.Add("Nahrada", GetType(System.String))
                    dtTable.Columns.Add("RozdielSum", GetType(System.String))
                    ' Report 8 reads the period summary mTableSumarDoch instead of the daily
                    ' overview, so its rows carry no date.
                    For Each mRow In mTableSumarDoch.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' A shortfall is recognised by a minus sign anywhere in the RozdielSum
                        ' text.
                        If bDatInFiltr AndAlso InStr(mRow("RozdielSum") & "", "-") > 0 Then
                            drNew = dtTable.NewRow
                            drNew("OsCislo") = mRow("OsCislo")
                            sPriezMeno = ""
                            For w = 0 To aZam.Count - 1
                                If aZam(w).OsCislo = mRow("OsCislo") Then
                                    sPriezMeno = aZam(w).PriezMeno
                                    Exit For
                                End If
                            Next
                            drNew("PriezMeno") = sPriezMeno
                            ' Fond and the sums go through FormatHHMM, so the cells hold formatted
                            ' time text.
                            drNew("Fond") = HMTime.FormatHHMM(mRow("Fond") & "")
                            drNew("OdpracovaneSum") = HMTime.FormatHHMM(mRow("OdpracovaneSum") & "")
                            ' Nahrada is filled from the source column OdpracNahradaSum, so the
                            ' output name differs from the source name.
                            drNew("Nahrada") = HMTime.FormatHHMM(mRow("OdpracNahradaSum") & "")
                            drNew("RozdielSum") = HMTime.FormatHHMM(mRow("RozdielSum") & "")
                            dtTable.Rows.Add(drNew)
                        End If
                    Next
                    sNazov = "NeodpracFond_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The file name uses the NeodpracFond_ prefix with the period bounds, and
                    ' NazovStlpcaNeodprFond is passed as the callback.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtTable, 0, 0, Nothing, AddressOf NazovStlpcaNeodprFond, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

                Case 9, 10, 11, 12
                    ' frmExp9 is created for all four reports, but only reports 11 and 12 show it.
                    ' Its TableZoznam is read later only by those two.
                    Dim frmExp9 As New frmDochZamExpZozPrer
                    Dim lPocDesMiest As Integer
                    Dim dPocty2 As Decimal, iPocetDni As Integer, sPomStlpec As String
                    Dim FoundRows() As DataRow, dtDatum2 As Date
                    ' dtNew first serves as the list of chosen interruptions that is handed to the
                    ' dialog, before it is replaced by the output table.
                    dtNew = New DataTable
                    ' Reports 11 and 12 first ask which interruptions to mark, and cancelling ends
                    ' the export. Reports 9 and 11 write times as HH:MM, 10 and 12 as decimal
                    ' numbers.
                    If IndexZostavy = 11 Or IndexZostavy = 12 Then
                        dtNew.Columns.Add("KodPrerus", GetType(System.String))
                        dtNew.Columns.Add("SkratkaPrerus", GetType(System.String))
                        dtNew.Columns.Add("NazovPrerus", GetType(System.String))
                        ' The dialog receives this three-column table through TableZoznam.
                        ' VratPriznakExistPrer later reads the same property.
                        frmExp9.TableZoznam = dtNew
                        frmExp9.Init(frmDochZamExpZozPrer.eModZoznam.Export, "")
                        If frmExp9.ShowDialog(Me) = DialogResult.Cancel Then
                            If infFrm IsNot Nothing Then
                                infFrm.Close()
                                infFrm = Nothing
                            End If
                            ' Exit Sub inside the Try bypasses the closing block at the end of the
                            ' method, which is why the progress window is closed just before it.
                            Exit Sub
                        End If
                    End If
                    ' Number of decimal places used when reports 10 and 12 convert times to
                    ' numbers.
                    lPocDesMiest = Main.GlobalLib.Nastavenia.ExcelPocDesM
                    ' From here dtNew is the output table. frmExp9.TableZoznam still refers to the
                    ' earlier list table, so the chosen codes remain available.
                    dtNew = New DataTable
                    ' The layout starts with OsCislo and PriezMeno. One column per day follows,
                    ' then the summary columns, then the optional columns, then one column per
                    ' interruption code.
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    ' One column per day with both ends included. A period from the 1st to the
                    ' 31st of month 3 gives 30, so w runs 0..30 and columns DEN1_3 to DEN31_3 are
                    ' made. Column names hold only day and month.
                    iPocetDni = DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                    For w = 0 To iPocetDni
                        dtDatum2 = DateAdd(DateInterval.Day, w, Me.ObdobieOd)
                        sPomStlpec = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(dtDatum2) & "_" & Microsoft.VisualBasic.DateAndTime.Month(dtDatum2)
                        dtNew.Columns.Add(sPomStlpec, GetType(System.String))
                    Next
                    ' The summary columns follow the day columns. Their values come from
                    ' mTableSumarDoch, as text in reports 9 and 11 and as decimals in reports 10
                    ' and 12.
                    dtNew.Columns.Add("Fond", GetType(System.String))
                    dtNew.Columns.Add("OdpracovaneSum", GetType(System.String))
                    dtNew.Columns.Add("OdpracPracDniSum", GetType(System.String))
                    dtNew.Columns.Add("OdpracSvSum", GetType(System.String))
                    dtNew.Columns.Add("OdpracPpSum", GetType(System.String))
                    dtNew.Columns.Add("OdpracSvPpSum", GetType(System.String))
                    dtNew.Columns.Add("OdpracNahradaSum", GetType(System.String))
                    dtNew.Columns.Add("RozdielSum", GetType(System.String))
                    ' PpPripl and NoPripl take their values from the source columns PopolPrip and
                    ' NocnyPrip, so output and source names differ.
                    dtNew.Columns.Add("PpPripl", GetType(System.String))
                    dtNew.Columns.Add("NoPripl", GetType(System.String))
                    dtNew.Columns.Add("Nadcas", GetType(System.String))
                    dtNew.Columns.Add("NadcasPracDni", GetType(System.String))
                    dtNew.Columns.Add("NadcasSv", GetType(System.String))
                    dtNew.Columns.Add("NadcasPp", GetType(System.String))
                    dtNew.Columns.Add("NadcasSvPp", GetType(System.String))
                    ' Optional columns depend on settings. The same conditions guard the
                    ' assignments below, since writing to a column that was not added throws.
                    If Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Then dtNew.Columns.Add("NadcasNoPripSum", GetType(System.String))
                    ' Each MzZv column is filled from the source column of the same name ending in
                    ' Sum, for example MzZvSv from MzZvSvSum.
                    dtNew.Columns.Add("MzZvSv", GetType(System.String))
                    dtNew.Columns.Add("MzZvPp", GetType(System.String))
                    dtNew.Columns.Add("MzZvSo", GetType(System.String))
                    dtNew.Columns.Add("MzZvNe", GetType(System.String))
                    ' The StravneListky setting decides whether StrListky exists. When it does,
                    ' its value is copied without conversion in all four reports.
                    If Main.GlobalLib.Nastavenia.StravneListky = "1" Then dtNew.Columns.Add("StrListky", GetType(System.String))
                    ' Interruption columns are added only for TypPrerus other than "0". Both fill
                    ' loops use the same test, so every row has values for exactly these columns.
                    For Each drNew2 In mTPrerusenia.Rows
                        ' Option Strict Off lets the Object value of TypPrerus be compared with
                        ' "0" at run time.
                        If drNew2("TypPrerus") <> "0" Then
                            ' The interruption code is used as the column name. A code that
                            ' repeats in mTPrerusenia or equals another column name makes
                            ' Columns.Add throw, and the Catch then reports it.
                            dtNew.Columns.Add(drNew2("KodPrerus"), GetType(System.String))
                        End If
                    Next
                    'export records
                    For Each drNew In mTableSumarDoch.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = drNew("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' Reports 9 and 11 fill text values. The Else branch handles reports
                            ' 10 and 12, which convert the same values to decimals.
                            If (IndexZostavy = 9) Or (IndexZostavy = 11) Then
                                If bDatInFiltr Then
                                    drNew2 = dtNew.NewRow
                                    drNew2("PriezMeno") = drNew("PriezMeno")
                                    drNew2("OsCislo") = drNew("OsCislo")
                                    ' The day count is taken again from the period for each
                                    ' employee. It gives the same value as when the day columns
                                    ' were created, so every DEN column is filled.
                                    iPocetDni = DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                                    For w = 0 To iPocetDni
                                        ' A full-day interruption (Trvanie=1) on that day takes
                                        ' precedence: its code fills the day cell instead of the
                                        ' worked time.
                                        sRozdiel = "OsCislo='" & Replace(drNew("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, w, Me.ObdobieOd) & "' AND " & "Trvanie=1"
                                        ' Select returns every matching row of mTableZoznamCD, but
                                        ' only FoundRows(0) is used. With several full-day
                                        ' interruptions on one day, the first one returned is
                                        ' shown.
                                        FoundRows = mTableZoznamCD.Select(sRozdiel)
                                        dtDatum2 = DateAdd(DateInterval.Day, w, Me.ObdobieOd)
                                        sPomStlpec = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(dtDatum2) & "_" & Microsoft.VisualBasic.DateAndTime.Month(dtDatum2)
                                        If FoundRows.Length > 0 Then
                                            ' The day cell receives the Prerusenie value of the
                                            ' full-day row instead of a worked time.
                                            drNew2(sPomStlpec) = FoundRows(0)("Prerusenie")
                                        Else
                                            If IndexZostavy = 11 Or IndexZostavy = 12 Then
                                                ' Only reports 11 and 12 append the marker from
                                                ' VratPriznakExistPrer to the worked time.
                                                sDiff = VratPriznakExistPrer(dtDatum2, frmExp9.TableZoznam, drNew("OsCislo"))
                                            End If
                                            ' Without the Trvanie condition, this filter locates
                                            ' the employee's row for the day in
                                            ' mTableDennyPrehlad.
                                            sRozdiel = "OsCislo='" & Replace(drNew("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, w, Me.ObdobieOd) & "'"
                                            FoundRows = mTableDennyPrehlad.Select(sRozdiel)
                                            ' Needs a daily-overview row for this employee and
                                            ' day. Without one, FoundRows(0) raises an exception,
                                            ' which the Catch below reports.
                                            drNew2(sPomStlpec) = HMTime.FormatHHMM(FoundRows(0)(mDochZam.KodStlpcaOdprac) & "") & sDiff
                                        End If
                                    Next
                                    ' For reports 9 and 11 the summary values are copied from the
                                    ' source row as text, with no conversion.
                                    drNew2("Fond") = drNew("Fond")
                                    drNew2("OdpracovaneSum") = drNew("OdpracovaneSum")
                                    drNew2("OdpracPracDniSum") = drNew("OdpracPracDniSum")
                                    drNew2("OdpracSvSum") = drNew("OdpracSvSum")
                                    drNew2("OdpracPpSum") = drNew("OdpracPpSum")
                                    drNew2("OdpracSvPpSum") = drNew("OdpracSvPpSum")
                                    drNew2("OdpracNahradaSum") = drNew("OdpracNahradaSum")
                                    drNew2("RozdielSum") = drNew("RozdielSum")
                                    drNew2("PpPripl") = drNew("PopolPrip")
                                    drNew2("NoPripl") = drNew("NocnyPrip")
                                    drNew2("Nadcas") = drNew("Nadcas")
                                    drNew2("NadcasPracDni") = drNew("NadcasPracDni")
                                    drNew2("NadcasSv") = drNew("NadcasSv")
                                    drNew2("NadcasPp") = drNew("NadcasPp")
                                    drNew2("NadcasSvPp") = drNew("NadcasSvPp")
                                    drNew2("MzZvSv") = drNew("MzZvSvSum")
                                    drNew2("MzZvPp") = drNew("MzZvPpSum")
                                    drNew2("MzZvSo") = drNew("MzZvSoSum")
                                    drNew2("MzZvNe") = drNew("MzZvNeSum")
                                    If Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Then drNew2("NadcasNoPripSum") = drNew("NadcasNoPripSum")
                                    If Main.GlobalLib.Nastavenia.StravneListky = "1" Then drNew2("StrListky") = drNew("StrListky")
                                    For Each drFound In mTPrerusenia.Rows
                                        If drFound("TypPrerus") <> "0" Then
                                            ' Reports 9 and 11 copy the interruption sums as text.
                                            ' Reports 10 and 12 convert the same sums to decimals
                                            ' below.
                                            drNew2(drFound("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(drNew("OsCislo"), drFound("KodPrerus"))
                                        End If
                                    Next
                                    ' The output row is added only after all day, summary and
                                    ' interruption cells are set.
                                    dtNew.Rows.Add(drNew2)
                                End If
                            Else
                                ' Reports 10 and 12 rebuild the same layout row by row and convert
                                ' times into decimal numbers.
                                If bDatInFiltr Then
                                    drNew2 = dtNew.NewRow
                                    drNew2("PriezMeno") = drNew("PriezMeno")
                                    drNew2("OsCislo") = drNew("OsCislo")
                                    iPocetDni = DateDiff(DateInterval.Day, Me.ObdobieOd, Me.ObdobieDo)
                                    For w = 0 To iPocetDni
                                        sRozdiel = "OsCislo='" & Replace(drNew("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, w, Me.ObdobieOd) & "' AND " & "Trvanie=1"
                                        FoundRows = mTableZoznamCD.Select(sRozdiel)
                                        dtDatum2 = DateAdd(DateInterval.Day, w, Me.ObdobieOd)
                                        sPomStlpec = "DEN" & Microsoft.VisualBasic.DateAndTime.Day(dtDatum2) & "_" & Microsoft.VisualBasic.DateAndTime.Month(dtDatum2)
                                        If FoundRows.Length > 0 Then
                                            drNew2(sPomStlpec) = FoundRows(0)("Prerusenie")
                                        Else
                                            If IndexZostavy = 11 Or IndexZostavy = 12 Then
                                                sDiff = VratPriznakExistPrer(dtDatum2, frmExp9.TableZoznam, drNew("OsCislo"))
                                            End If
                                            sRozdiel = "OsCislo='" & Replace(drNew("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, w, Me.ObdobieOd) & "'"
                                            FoundRows = mTableDennyPrehlad.Select(sRozdiel)
                                            ' StringToDesCislo turns the worked time from the
                                            ' column named by KodStlpcaOdprac into a decimal with
                                            ' lPocDesMiest places.
                                            dPocty2 = HMTime.StringToDesCislo(FoundRows(0)(mDochZam.KodStlpcaOdprac) & "", lPocDesMiest)
                                            ' A zero worked time leaves only the marker, so a day
                                            ' without work shows no number in reports 10 and 12.
                                            If dPocty2 = 0 Then
                                                drNew2(sPomStlpec) = sDiff & ""
                                            Else
                                                ' The decimal is concatenated with the marker, so
                                                ' the cell holds text made of the number followed by
                                                ' sDiff.
                                                drNew2(sPomStlpec) = dPocty2 & sDiff
                                            End If
                                        End If
                                    Next
                                    ' Each summary value is converted with the same number of
                                    ' decimal places as the day cells.
                                    drNew2("Fond") = HMTime.StringToDesCislo(drNew("Fond") & "", lPocDesMiest)
                                    drNew2("OdpracovaneSum") = HMTime.StringToDesCislo(drNew("OdpracovaneSum") & "", lPocDesMiest)
                                    drNew2("OdpracPracDniSum") = HMTime.StringToDesCislo(drNew("OdpracPracDniSum") & "", lPocDesMiest)
                                    drNew2("OdpracSvSum") = HMTime.StringToDesCislo(drNew("OdpracSvSum") & "", lPocDesMiest)
                                    drNew2("OdpracPpSum") = HMTime.StringToDesCislo(drNew("OdpracPpSum") & "", lPocDesMiest)
                                    drNew2("OdpracSvPpSum") = HMTime.StringToDesCislo(drNew("OdpracSvPpSum") & "", lPocDesMiest)
                                    drNew2("OdpracNahradaSum") = HMTime.StringToDesCislo(drNew("OdpracNahradaSum") & "", lPocDesMiest)
                                    drNew2("RozdielSum") = HMTime.StringToDesCislo(drNew("RozdielSum") & "", lPocDesMiest)
                                    ' With SledNadcasPripl set, each bonus text keeps only the
                                    ' part before its first space before conversion, so "2:30 xx"
                                    ' becomes "2:30". A text without a space gives an empty
                                    ' string.
                                    If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                                        sPom2 = drNew("PopolPrip") & ""
                                        sPom2 = Trim(Mid(sPom2, 1, InStr(sPom2, " ")))
                                        drNew2("PpPripl") = HMTime.StringToDesCislo(sPom2, lPocDesMiest)
                                        sPom2 = drNew("NocnyPrip") & ""
                                        sPom2 = Trim(Mid(sPom2, 1, InStr(sPom2, " ")))
                                        drNew2("NoPripl") = HMTime.StringToDesCislo(sPom2, lPocDesMiest)
                                    Else
                                        drNew2("PpPripl") = HMTime.StringToDesCislo(drNew("PopolPrip") & "", lPocDesMiest)
                                        drNew2("NoPripl") = HMTime.StringToDesCislo(drNew("NocnyPrip") & "", lPocDesMiest)
                                    End If
                                    drNew2("Nadcas") = HMTime.StringToDesCislo(drNew("Nadcas") & "", lPocDesMiest)
                                    drNew2("NadcasPracDni") = HMTime.StringToDesCislo(drNew("NadcasPracDni") & "", lPocDesMiest)
                                    drNew2("NadcasSv") = HMTime.StringToDesCislo(drNew("NadcasSv") & "", lPocDesMiest)
                                    drNew2("NadcasPp") = HMTime.StringToDesCislo(drNew("NadcasPp") & "", lPocDesMiest)
                                    drNew2("NadcasSvPp") = HMTime.StringToDesCislo(drNew("NadcasSvPp") & "", lPocDesMiest)
                                    If Main.GlobalLib.Nastavenia.SledNadcasNo = "1" Then drNew2("NadcasNoPripSum") = HMTime.StringToDesCislo(drNew("NadcasNoPripSum") & "", lPocDesMiest)
                                    ' StrListky is copied unconverted even in the decimal reports,
                                    ' unlike the time columns around it.
                                    If Main.GlobalLib.Nastavenia.StravneListky = "1" Then drNew2("StrListky") = drNew("StrListky")
                                    drNew2("MzZvSv") = HMTime.StringToDesCislo(drNew("MzZvSvSum") & "", lPocDesMiest)
                                    drNew2("MzZvPp") = HMTime.StringToDesCislo(drNew("MzZvPpSum") & "", lPocDesMiest)
                                    drNew2("MzZvSo") = HMTime.StringToDesCislo(drNew("MzZvSoSum") & "", lPocDesMiest)
                                    drNew2("MzZvNe") = HMTime.StringToDesCislo(drNew("MzZvNeSum") & "", lPocDesMiest)
                                    For Each drFound In mTPrerusenia.Rows
                                        If drFound("TypPrerus") <> "0" Then
                                            ' Interruption sums from VratSumarizaciuPrerus are
                                            ' converted to decimals in the same way as the summary
                                            ' columns.
                                            drNew2(drFound("KodPrerus")) = HMTime.StringToDesCislo(mDochZam.VratSumarizaciuPrerus(drNew("OsCislo"), drFound("KodPrerus")) & "", lPocDesMiest)
                                        End If
                                    Next
                                    dtNew.Rows.Add(drNew2)
                                End If
                            End If
                        End If
                    Next

                    ' frmExp9 is released once its list of chosen codes has been used.
                    frmExp9 = Nothing
                    sNazov = "PrehladDni_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' SirkaStlpcaDennyPrehlad in the tenth position is passed only here and in the
                    ' saves of reports 19, 71 and 72.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExp9_10, Nothing, TypSuboru, AddressOf SirkaStlpcaDennyPrehlad, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 13
                    dt = New DataTable
                    dt.Columns.Add("OsCislo", GetType(System.String))
                    dt.Columns.Add("PriezMeno", GetType(System.String))
                    dt.Columns.Add("Datum", GetType(System.String))
                    dt.Columns.Add("Doba", GetType(System.String))
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' Lists days whose KorDoba is "2" or "3".
                            If (mRow("KorDoba") & "" = "2") Or (mRow("KorDoba") & "" = "3") Then
                                drNew = dt.NewRow
                                drNew("OsCislo") = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                drNew("PriezMeno") = sPriezMeno
                                drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                                ' Doba receives DobaPreDen, the schedule code assigned to the day.
                                drNew("Doba") = mRow("DobaPreDen")
                                dt.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "AutPriradPracDob_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The save reuses NazovStlpcaExpToler, the callback of report 5, for this
                    ' four-column table.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExpToler, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 14
                    ' frm9 shows the same selection dialog that reports 11 and 12 use, in the same
                    ' Export mode.
                    Dim frm9 As New frmDochZamExpZozPrer
                    dtNew = New DataTable
                    dtNew.Columns.Add("KodPrerus", GetType(System.String))
                    dtNew.Columns.Add("SkratkaPrerus", GetType(System.String))
                    dtNew.Columns.Add("NazovPrerus", GetType(System.String))
                    frm9.TableZoznam = dtNew
                    frm9.Init(frmDochZamExpZozPrer.eModZoznam.Export, "")
                    If frm9.ShowDialog(Me) = DialogResult.Cancel Then
                        If infFrm IsNot Nothing Then
                            infFrm.Close()
                            infFrm = Nothing
                        End If
                        Exit Sub
                    End If
                    ' From here dtNew is the output table, while frm9.TableZoznam keeps the chosen
                    ' codes.
                    dtNew = New DataTable
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    dtNew.Columns.Add("Datum", GetType(System.String))
                    dtNew.Columns.Add("KodPrerus", GetType(System.String))
                    dtNew.Columns.Add("SkratkaPrerus", GetType(System.String))
                    dtNew.Columns.Add("Trvanie", GetType(System.String))
                    ' TrvanieCislo holds the same duration as Trvanie as a decimal with 2 places.
                    ' This count is fixed here and not taken from ExcelPocDesM.
                    dtNew.Columns.Add("TrvanieCislo", GetType(System.String))
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' For each day row the chosen codes are tested in list order, so the
                            ' rows written for one day follow that order.
                            For Each drNew2 In frm9.TableZoznam.Rows
                                ' Each chosen code names a column of mTableDennyPrehlad, and a
                                ' non-empty value there yields one row for that code and day. A
                                ' code without a matching column makes Item throw.
                                sDiff = mRow.Item(drNew2("KodPrerus") & "") & ""
                                If sDiff <> "" Then
                                    drFound = dtNew.NewRow
                                    drFound("OsCislo") = mRow("OsCislo")
                                    sPriezMeno = ""
                                    For w = 0 To aZam.Count - 1
                                        If aZam(w).OsCislo = mRow("OsCislo") Then
                                            sPriezMeno = aZam(w).PriezMeno
                                            Exit For
                                        End If
                                    Next
                                    drFound("PriezMeno") = sPriezMeno
                                    drFound("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                                    drFound("KodPrerus") = drNew2("KodPrerus") & ""
                                    ' The abbreviation comes from VratSkratkuPrerusenia, called
                                    ' with the code and False.
                                    drFound("SkratkaPrerus") = mDochZam.VratSkratkuPrerusenia(drNew2("KodPrerus") & "", False)
                                    ' FormatHHMM formats the raw column text for display, and the
                                    ' next line gives the same value as a number.
                                    drFound("Trvanie") = HMTime.FormatHHMM(sDiff)
                                    drFound("TrvanieCislo") = HMTime.StringToDesCislo(sDiff, 2)
                                    dtNew.Rows.Add(drFound)
                                End If
                            Next
                        End If
                    Next
                    frm9 = Nothing
                    sNazov = "ZoznamPrer_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExp14, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 15
                    dt = New DataTable
                    dt.Columns.Add("OsCislo", GetType(System.String))
                    dt.Columns.Add("PriezMeno", GetType(System.String))
                    dt.Columns.Add("Datum", GetType(System.String))
                    dt.Columns.Add("Prichod", GetType(System.String))
                    dt.Columns.Add("Odchod", GetType(System.String))
                    ' sPom2 holds the personal number of the last employee written. It starts
                    ' empty so the first listed row always gets number and name.
                    sPom2 = ""
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' Only days with a positive quota and a recorded arrival are listed.
                        If bDatInFiltr AndAlso (HMTime.StringToSek(mRow("Fond") & "") > 0) AndAlso (mRow("Prichod") & "" <> "") Then
                            drNew = dt.NewRow
                            ' Personal number and name go only on the first row of each employee,
                            ' and later rows leave them blank. Rows of one employee must be
                            ' consecutive in mTableDennyPrehlad, otherwise the name appears again
                            ' each time the number changes.
                            If (mRow("OsCislo") & "") <> sPom2 Then
                                drNew("OsCislo") = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                drNew("PriezMeno") = sPriezMeno
                                ' sPom2 is updated only here, so every later row with the same
                                ' number takes the Else branch.
                                sPom2 = mRow("OsCislo")
                                ' Reseeds the random generator once per employee, at that
                                ' employee's first listed row.
                                Randomize()
                            Else
                                ' Later rows of the same employee get empty number and name cells.
                                drNew("OsCislo") = ""
                                drNew("PriezMeno") = ""
                            End If
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            ' The arrival is always copied as recorded. Only the departure may be
                            ' generated.
                            drNew("Prichod") = mRow("Prichod") & ""
                            ' When less than the day's quota was worked, the recorded departure is
                            ' kept. Only days with the quota met get a generated departure time.
                            If HMTime.StringToSek(mRow(mDochZam.KodStlpcaOdprac) & "") < HMTime.StringToSek(mRow("Fond") & "") Then
                                drNew("Odchod") = mRow("Odchod") & ""
                            Else
                                ' Without a schedule code, or when VratDobu leaves oDoba as
                                ' Nothing, Odchod is never assigned and the cell stays empty.
                                If (mRow("DobaPreDen") & "" <> "") Then
                                    oDoba = New Doba
                                    mDochZam.VratDobu(mRow("DobaPreDen") & "", oDoba)
                                    If oDoba IsNot Nothing Then
                                        ' Type "P" bases the departure on the schedule's end time
                                        ' CasPritDo and does not use the recorded arrival.
                                        If oDoba.TypDoba = "P" Then
                                            ' Adds a random 1 to 10 minutes. Rnd returns a value
                                            ' in [0, 1), so Int(10 * Rnd() + 1) is 1..10, and
                                            ' times 60 gives 60..600 seconds. For a fixed schedule
                                            ' ending at 15:00 (54000 s) and a draw of 5, the
                                            ' departure is 54300 s, shown as 15:05.
                                            lRozd2 = Int(10 * Rnd() + 1) : lRozd2 = lRozd2 * 60
                                            lRozdiel = HMTime.TimeToSek(oDoba.PauzaDlzka, False)
                                            lRozd2 = HMTime.TimeToSek(oDoba.CasPritDo, False) + lRozd2
                                            ' A time past midnight wraps into the same day: 86700
                                            ' s becomes 300 s, shown as 00:05. Exactly 86400 is
                                            ' left as it is.
                                            If lRozd2 > 86400 Then lRozd2 = lRozd2 - 86400
                                            ' The seconds go through SekToDate and then
                                            ' FormatHHMM, giving HH:MM text.
                                            drNew("Odchod") = HMTime.FormatHHMM(HMTime.SekToDate(lRozd2))
                                        Else
                                            ' Other schedule types derive the departure from the
                                            ' actual arrival plus the allowed pause, the daily
                                            ' quota and the random minutes. Example: arrival 07:00
                                            ' (25200) + pause 0:30 (1800) + quota 7:30 (27000) + 5
                                            ' min (300) = 54300 s, shown as 15:05.
                                            lRozd2 = Int(10 * Rnd() + 1) : lRozd2 = lRozd2 * 60
                                            lRozdiel = HMTime.TimeToSek(oDoba.PauzaDlzka, False)
                                            lRozd2 = HMTime.StringToSek(mRow("Prichod") & "") + lRozdiel + lRozd2 + HMTime.TimeToSek(oDoba.DennyFond, False)
                                            If lRozd2 > 86400 Then lRozd2 = lRozd2 - 86400
                                            drNew("Odchod") = HMTime.FormatHHMM(HMTime.SekToDate(lRozd2))
                                        End If
                                    End If
                                End If
                            End If
                            ' The row is added whether or not Odchod received a value.
                            dt.Rows.Add(drNew)
                        End If
                    Next
                    sNazov = "GenerZoznamPrichodOdchod_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' NazovStlpcaExp15 also serves reports 16, 22, 39 and 40 and several
                    ' helper-based exports.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 16
                    dtTable = New DataTable
                    dtTable.Columns.Add("OsCislo", GetType(System.String))
                    dtTable.Columns.Add("PriezMeno", GetType(System.String))
                    dtTable.Columns.Add("Datum", GetType(System.String))
                    dtTable.Columns.Add("Prichod", GetType(System.String))
                    dtTable.Columns.Add("Odchod", GetType(System.String))
                    dtTable.Columns.Add("Odpracovane", GetType(System.String))
                    dtTable.Columns.Add("ZoznamPrer", GetType(System.String))
                    ' Each Case of a Select Case is its own block scope. Cases 16, 17, 22 and 39
                    ' can therefore each declare locals named sOsCislo2 and pTable.
                    Dim sOsCislo2 As String : sOsCislo2 = ""
                    Dim pTable As New DataTable
                    ' pVstup reads entries over Main.GlobalLib.DBConnection. It is created once
                    ' here and reloaded below only when the personal number changes.
                    Dim pVstup As New VstupOp
                    pVstup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    Dim frmVstupyExp As New frmDochZamExpFPrer
                    ' The dialog is shown only when Init returns True. Cancelling it ends the
                    ' export and closes the progress window.
                    If frmVstupyExp.Init(frmDochZamExpFPrer.eModZoznam3.Export16) = True Then
                        If Not frmVstupyExp.ShowDialog(Me) = DialogResult.OK Then
                            If infFrm IsNot Nothing Then
                                infFrm.Close()
                                infFrm = Nothing
                            End If
                            Exit Sub
                        End If
                    End If
                    ' When Init returns False the dialog is not shown. ZoznamPrer and VsetkyDni
                    ' are then read as the dialog object holds them.
                    sZoznamPrer = frmVstupyExp.ZoznamPrer
                    ' With bVsetkyDni True every day of the selected employees is written.
                    ' Otherwise only days with at least one chosen interruption appear.
                    bVsetkyDni = frmVstupyExp.VsetkyDni
                    ' The chosen interruption codes come from the dialog as one string separated
                    ' by "|".
                    sZoznamPrer2 = Split(sZoznamPrer, "|")
                    ' bOtvorPrer is True while a chosen interruption waits for its closing entry.
                    Dim bOtvorPrer As Boolean
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            sDiff = ""
                            ' A row is prepared for every day but joins the table only when the
                            ' test near the end of the loop passes.
                            drNew = dtTable.NewRow
                            ' The employee's entries for the whole period are loaded once, when
                            ' the personal number changes. Each day then picks its own rows from
                            ' that table, so rows of one employee must be consecutive.
                            If (mRow("OsCislo") & "") <> sOsCislo2 Then
                                ' bExistPrer restarts for each new employee, so that employee's
                                ' first written row carries the number and name.
                                bExistPrer = False
                                sPom2 = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                ' sOsCislo2 keeps the number whose entries are loaded, so later
                                ' rows with the same number skip the reload.
                                sOsCislo2 = mRow("OsCislo")
                                ' Clears the previous employee's rows before reloading, so the day
                                ' lookup sees only this employee's entries.
                                If pVstup.cisDataTable IsNot Nothing Then
                                    pVstup.cisDataTable.Clear()
                                End If
                                ' Apostrophes in the personal number are doubled so the SQL string
                                ' literal stays intact. The date bounds are inclusive at both
                                ' ends.
                                sDiff = "OsCislo='" & Replace(sOsCislo2, "'", "''") & "' AND VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieDo) & "' AND VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieOd) & "'"
                                pVstup.WhereString = sDiff
                                ' Ordering by date and time keeps each day's entries
                                ' chronological, which the pairing below depends on.
                                pVstup.OrderString = "VstupDat, VstupCas"
                                pVstup.LoadData()
                            End If
                            ' Arrival, departure and worked time are copied as they stand. Worked
                            ' time is not reformatted here, unlike in report 39.
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            drNew("Prichod") = mRow("Prichod") & ""
                            drNew("Odchod") = mRow("Odchod") & ""
                            drNew("Odpracovane") = mRow(mDochZam.KodStlpcaOdprac) & ""
                            ' sDiff is emptied again because the branch above may have left the
                            ' SQL filter in it. From here it collects the day's interruption text.
                            sDiff = ""
                            ' bOtvorPrer starts False for each day, so an interruption left open
                            ' at the end of a day is never paired with the next day's first entry.
                            bOtvorPrer = False
                            Dim aFound() As DataRow
                            ' Picks this day's entries from the cached table by comparing VstupDat
                            ' with the text of the day's date.
                            aFound = pVstup.cisDataTable.Select("VstupDat='" & mRow("Datum") & "'")
                            For w = 0 To aFound.Length - 1
                                ' Pairs entries. After an entry whose code is in the chosen list,
                                ' the next entry is appended after " - " as the end of that
                                ' interruption, whatever its own code. Entries that are neither
                                ' chosen nor follow a chosen one are skipped. Example: entries A
                                ' 10:00, B 10:30, C 11:00 with only A chosen give "A 10:00 - B
                                ' 10:30".
                                If bOtvorPrer Then
                                    If sDiff <> "" Then
                                        sDiff = sDiff & " - "
                                    End If
                                    ' The closing entry's code and HH:MM time follow the " - "
                                    ' separator, and the pair is then complete.
                                    sDiff = sDiff & aFound(w)("Prerusenie") & " " & HMTime.FormatHHMM(aFound(w)("VstupCas"))
                                    bOtvorPrer = False
                                Else
                                    ' A code counts only on an exact text match, which ignores
                                    ' letter case under Option Compare Text.
                                    For i As Integer = 0 To sZoznamPrer2.Length - 1
                                        ' Each entry is compared with the chosen codes one by one,
                                        ' and Exit For stops at the first match.
                                        If (aFound(w)("Prerusenie") & "") = sZoznamPrer2(i) Then
                                            If sDiff <> "" Then
                                                sDiff = sDiff & ", "
                                            End If
                                            sDiff = sDiff & aFound(w)("Prerusenie") & " " & HMTime.FormatHHMM(aFound(w)("VstupCas"))
                                            ' Setting bOtvorPrer makes the next entry of the same
                                            ' day close this interruption.
                                            bOtvorPrer = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                            ' ZoznamPrer receives the whole day's text, for example "A 10:00 - B
                            ' 10:30, A 12:00 - C 12:15" when A is chosen and appears twice.
                            drNew("ZoznamPrer") = sDiff
                            ' A day is written when all days were requested or when at least one
                            ' chosen interruption was found. The employee's number and name go
                            ' only on the first row written for that employee.
                            If bVsetkyDni = True OrElse sDiff <> "" Then
                                If Not bExistPrer Then
                                    drNew("OsCislo") = sPom2
                                    drNew("PriezMeno") = sPriezMeno
                                    bExistPrer = True
                                Else
                                    drNew("OsCislo") = ""
                                    drNew("PriezMeno") = ""
                                End If

                                dtTable.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "ZoznamPrichodOdchodPrer_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The save uses the callback NazovStlpcaExp15, the same as report 15.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtTable, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 17
                    ' dtSumarPrer is local to this case. Report 22 declares its own table under
                    ' the same name.
                    Dim dtSumarPrer As New DataTable
                    dtSumarPrer.Columns.Add("OsCislo", GetType(System.String))
                    dtSumarPrer.Columns.Add("PriezMeno", GetType(System.String))
                    dtSumarPrer.Columns.Add("Prerusenie", GetType(System.String))
                    dtSumarPrer.Columns.Add("Datum", GetType(System.String))
                    dtSumarPrer.Columns.Add("Sumar", GetType(System.String))
                    Dim sOsCislo2 As String : sOsCislo2 = ""
                    Dim pTable As New DataTable
                    ' Report 17 reads only mTableSumarPrerUzav and runs no database query.
                    For Each drNew In mTableSumarPrerUzav.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = drNew("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' Only rows whose PrekroceneTyp is "A" are listed. Number and name go
                            ' on the employee's first listed row.
                            If drNew("PrekroceneTyp") = "A" Then
                                drFound = dtSumarPrer.NewRow
                                ' Datum takes the Prekrocene value as it stands, without date
                                ' formatting.
                                drFound("Datum") = drNew("Prekrocene")
                                drFound("Prerusenie") = drNew("SkrPrerus")
                                drFound("Sumar") = drNew("SumarPrerusUzav")
                                ' When the personal number changes, the name is looked up again
                                ' and bExistPrer restarts. Rows of one employee must follow each
                                ' other for the number to appear only once.
                                If (drNew("OsCislo") & "") <> sOsCislo2 Then
                                    bExistPrer = False
                                    sPom2 = drNew("OsCislo")
                                    sPriezMeno = ""
                                    For w = 0 To aZam.Count - 1
                                        If aZam(w).OsCislo = drNew("OsCislo") Then
                                            sPriezMeno = aZam(w).PriezMeno
                                            Exit For
                                        End If
                                    Next
                                    sOsCislo2 = drNew("OsCislo")

                                End If

                                If Not bExistPrer Then
                                    drFound("OsCislo") = sPom2
                                    drFound("PriezMeno") = sPriezMeno
                                    bExistPrer = True
                                Else
                                    drFound("OsCislo") = ""
                                    drFound("PriezMeno") = ""
                                End If

                                dtSumarPrer.Rows.Add(drFound)
                            End If
                        End If
                    Next
                    sNazov = "ZoznamPrekrocPrerus_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The seventh argument, a callback in most cases, is Nothing here. The tenth
                    ' is Nothing as well.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtSumarPrer, 0, 0, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 18
                    dt = New DataTable
                    ' Same export as report 3, restricted to the single capture mode 'L'.
                    pom = " (dsVstup.KodSposobSnim = 'L')"
                    ' As in reports 3 and 4, bAdd decides whether anything is saved. The file name
                    ' PlanEvidPrer is fixed and carries no period.
                    bAdd = ExportPreruseni(dt, sOsCislo, pom)
                    If bAdd Then
                        CGlobalFrm.ExportTableToXLS(Me, "PlanEvidPrer", dt, 0, 0, Nothing, AddressOf NazovStlpcaExp1, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                    dt = Nothing
                Case 19
                    ' The result of Export_19 decides whether the file is saved. When it is False
                    ' the method ends without any message.
                    bAdd = Export_19(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDochA_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' This save also passes PoznamkaBunky in the fifteenth position, as
                        ' several later helper-based reports do.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp9_10, Nothing, TypSuboru, AddressOf SirkaStlpcaDennyPrehlad, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 20
                    ' With the DBF option, Export_20 writes the data to Export21.dbf and only a
                    ' message follows. Otherwise the table is saved as a spreadsheet.
                    If opDBF.Checked Then
                        sNazov = "Export21.dbf"
                        ' Export_20 receives True and the target name Export21.dbf. This branch
                        ' saves no spreadsheet.
                        bAdd = Export_20(sOsCislo, dt, True, sNazov)
                        If bAdd Then
                            ' The completion message appears only when Export_20 reports success.
                            MsgBox("Export údajov ukončený.", MsgBoxStyle.Information)
                        End If
                    Else
                        sNazov = "PrehladDochB_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' In the spreadsheet branch the result of Export_20 is stored in bAdd but
                        ' not tested, so the save always runs.
                        bAdd = Export_20(sOsCislo, dt, False, "")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp20, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 21
                    ' Export_21 is the only helper in this method that receives the period bounds
                    ' as arguments.
                    bAdd = Export_21(sOsCislo, dt, Me.ObdobieOd, Me.ObdobieDo)
                    If bAdd Then
                        sNazov = "PrehladDoch22_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp21, Nothing, TypSuboru, AddressOf SirkaStlpcaExport21, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 22
                    Dim dtSumarPrer As New DataTable
                    dtSumarPrer.Columns.Add("OsCislo", GetType(System.String))
                    dtSumarPrer.Columns.Add("PriezMeno", GetType(System.String))
                    dtSumarPrer.Columns.Add("Datum", GetType(System.String))
                    ' Cas holds the entry time, SposobSnim the capture mode and Upravil the person
                    ' recorded as changing the entry, all filled from the loaded entries.
                    dtSumarPrer.Columns.Add("Cas", GetType(System.String))
                    dtSumarPrer.Columns.Add("KodPrerus", GetType(System.String))
                    dtSumarPrer.Columns.Add("SkratkaPrerus", GetType(System.String))
                    dtSumarPrer.Columns.Add("NazovPrerus", GetType(System.String))
                    dtSumarPrer.Columns.Add("SposobSnim", GetType(System.String))
                    dtSumarPrer.Columns.Add("Upravil", GetType(System.String))
                    Dim sOsCislo2 As String : sOsCislo2 = ""
                    Dim pTable As New DataTable
                    ' This VstupOp is created with True and queried through its SQLOp text plus a
                    ' WHERE clause on the d. alias. Its rows supply the abbreviation, name,
                    ' capture mode and who changed each entry.
                    Dim pVstup As New VstupOp(True)
                    ' Init receives the same connection and arguments as the other VstupOp
                    ' instances in this method. Only the True passed to the constructor differs.
                    pVstup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    For Each drNew In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = drNew("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            ' A row is started for each day before its entries are known. A day
                            ' with no entries never adds it.
                            drFound = dtSumarPrer.NewRow
                            ' Entries are reloaded only when the personal number changes.
                            ' bExistPrer then restarts so the new employee's identity is written
                            ' on its first row.
                            If (drNew("OsCislo") & "") <> sOsCislo2 Then
                                bExistPrer = False
                                ' sPom2 keeps the number written on this employee's first row.
                                sPom2 = drNew("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = drNew("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                sOsCislo2 = drNew("OsCislo")
                                If pVstup.cisDataTable IsNot Nothing Then
                                    pVstup.cisDataTable.Clear()
                                End If
                                ' Columns carry the d. alias because this filter is appended to
                                ' the SQLOp text. The apostrophes in the number are doubled and
                                ' both date bounds are inclusive.
                                sDiff = "d.OsCislo='" & Replace(sOsCislo2, "'", "''") & "' AND d.VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "' AND d.VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'"
                                pVstup.WhereString = sDiff
                                ' WhereString is set, and the same filter is also appended after "
                                ' WHERE " to SQLOp in the text passed to LoadData.
                                pVstup.LoadData(pVstup.SQLOp & " WHERE " & sDiff)
                            End If
                            drFound("Datum") = Format(drNew("Datum"), "dd.MM.yyyy")
                            Dim aFound() As DataRow
                            ' The day's entries are picked from the cached table by comparing
                            ' VstupDat with the text of the Datum value.
                            aFound = pVstup.cisDataTable.Select("VstupDat='" & drNew("Datum") & "'")
                            ' The row created before this loop takes the day's first entry, and
                            ' further entries get new rows. The date therefore appears only on the
                            ' first row of each day, and a day without entries adds no row.
                            For i As Integer = 0 To aFound.Length - 1
                                If i > 0 Then
                                    drFound = dtSumarPrer.NewRow
                                End If
                                ' Each entry's time is formatted as HH:MM. Code, abbreviation,
                                ' name, capture mode and changer are copied from the loaded row.
                                drFound("Cas") = HMTime.FormatHHMM(aFound(i)("VstupCas"))
                                drFound("KodPrerus") = aFound(i)("Prerusenie")
                                drFound("SkratkaPrerus") = aFound(i)("SkratkaPrerus")
                                drFound("NazovPrerus") = aFound(i)("NazovPrerus")
                                drFound("SposobSnim") = aFound(i)("KodSposobSnim")
                                drFound("Upravil") = aFound(i)("PriezviskoMenoZmena")
                                If Not bExistPrer Then
                                    drFound("OsCislo") = sPom2
                                    drFound("PriezMeno") = sPriezMeno
                                    bExistPrer = True
                                Else
                                    drFound("OsCislo") = ""
                                    drFound("PriezMeno") = ""
                                End If

                                ' Every entry of the day adds its own row, so a day with three
                                ' entries gives three rows.
                                dtSumarPrer.Rows.Add(drFound)

                            Next

                        End If
                    Next
                    ' The ZoznamPrer_ prefix is also used by report 14, so both give the same file
                    ' name for the same period.
                    sNazov = "ZoznamPrer_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' SirkaStlpcaExport22 is passed only by this save.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtSumarPrer, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, AddressOf SirkaStlpcaExport22, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 23
                    ' The result of Export_23 decides the save. That save is the only one that
                    ' also passes FormatStlpca23, in the sixteenth position.
                    bAdd = Export_23(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch24_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp23, Nothing, TypSuboru, AddressOf SirkaStlpcaExport23, "", True, True, True, AddressOf PoznamkaBunky, AddressOf FormatStlpca23, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 24
                    ' Report 24 uses the same naming and width callbacks as report 23, without
                    ' FormatStlpca23 and with False as the fourteenth argument.
                    bAdd = Export_24(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch25_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp23, Nothing, TypSuboru, AddressOf SirkaStlpcaExport23, "", True, True, False, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 25
                    sNazov = "PrehladNadcasNV_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' mTableNadcasNV is saved directly, with no copy and no filtering, so sOsCislo
                    ' has no effect on report 25.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, mTableNadcasNV, 0, 0, Nothing, AddressOf NazovStlpcaExp25, Nothing, TypSuboru, AddressOf SirkaStlpcaExport25, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 26
                    ' Clone copies the columns without rows, so their DataType can still be
                    ' changed here. DataColumn does not allow that once the table holds data.
                    Dim dtNadcNV As DataTable : dtNadcNV = mTableNadcasNV.Clone
                    ' Columns from index 3 onwards become Decimal. The first three keep the types
                    ' they have in mTableNadcasNV.
                    For w = 3 To mTableNadcasNV.Columns.Count - 1
                        dtNadcNV.Columns(w).DataType = GetType(Decimal)
                    Next w
                    ' Every source row is copied. As in report 25, no personal-number filter
                    ' applies.
                    For Each drFound In mTableNadcasNV.Rows
                        drNew = dtNadcNV.NewRow
                        ' Columns 0 and 1 stay text, and column 2 is wrapped in brackets. From
                        ' column 3 on, values become decimals with 2 places, so the source table
                        ' needs at least three columns.
                        For w = 0 To 1
                            ' Appending "" turns a DBNull source value into an empty string before
                            ' it is stored.
                            drNew(w) = drFound(w) & ""
                        Next w
                        ' Column 2 is written with square brackets around its text, so a value X
                        ' becomes [X].
                        drNew(2) = "[" & drFound(2) & "]"
                        For w = 3 To dtNadcNV.Columns.Count - 1
                            ' Each value from column 3 onwards goes through StringToDesCislo with
                            ' 2 decimal places before it is stored in the Decimal column.
                            drNew(w) = HMTime.StringToDesCislo(drFound(w) & "", 2)
                        Next w
                        dtNadcNV.Rows.Add(drNew)
                    Next
                    sNazov = "PrehladNadcasNVdc_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The save uses the same callbacks as report 25, with True as the fourteenth
                    ' argument.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNadcNV, 0, 0, Nothing, AddressOf NazovStlpcaExp25, Nothing, TypSuboru, AddressOf SirkaStlpcaExport25, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 27
                    bAdd = Export_27(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch28_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp27, Nothing, TypSuboru, AddressOf SirkaStlpcaExport27, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 28
                    Dim frmParam As New frmDochZamExp28, lPevParam As Integer, lPruzParam As Integer
                    Dim dtMznShld As Date, dtMznShldDo As Date, dor As DobaOp, sHlasDoba As String
                    Dim sLimit As String
                    ' frmParam holds the margins and switches read below. Cancel leaves before any
                    ' table is built.
                    frmParam.Init()
                    If frmParam.ShowDialog(Me) = DialogResult.Cancel Then
                        If infFrm IsNot Nothing Then
                            infFrm.Close()
                            infFrm = Nothing
                        End If
                        Exit Sub
                    End If
                    dtNew = New DataTable
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    dtNew.Columns.Add("Datum", GetType(System.String))
                    dtNew.Columns.Add("DobaPopis", GetType(System.String))
                    dtNew.Columns.Add("Prichod", GetType(System.String))
                    dtNew.Columns.Add("Odchod", GetType(System.String))
                    dtNew.Columns.Add("Odpr", GetType(System.String))
                    dtNew.Columns.Add("RozdielVociFondu", GetType(System.String))
                    dtMznShld = TimeSerial(1, 0, 0) : dtMznShldDo = TimeSerial(1, 0, 0)
                    ' lPevParam is the margin before a fixed schedule's start and lPruzParam the
                    ' margin after its end. lRozdiel is the allowance above the daily quota for
                    ' "R" and "K" schedules.
                    lPevParam = HMTime.TimeToSek(frmParam.Param28.PevnaPred, False)
                    lPruzParam = HMTime.TimeToSek(frmParam.Param28.PevnaPo, False)
                    lRozdiel = HMTime.TimeToSek(frmParam.Param28.PruznaNad, False)
                    ' Each overview row is checked on its own, and the schedule is read again from
                    ' the database for every day.
                    For Each mRow In mTableDennyPrehlad.Rows
                        ' bLimit is reset for each day so that a flag never carries over.
                        bLimit = False
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' Days without a schedule code are not checked.
                        If (bDatInFiltr) AndAlso (mRow("DobaPreDen") & "" <> "") Then
                            ' sHlasDoba holds the day's schedule code used in the query.
                            sHlasDoba = mRow("DobaPreDen")
                            dor = New DobaOp
                            ' Each checked day reads its schedule from the database by code, so
                            ' the number of queries grows with the number of days.
                            dor.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                            ' Doubling apostrophes keeps the schedule code a single SQL string
                            ' literal.
                            dor.WhereString = "KodDoba='" & Replace(sHlasDoba, "'", "''") & "'"
                            dor.LoadData()
                            Dim dobaZam As Doba = Nothing
                            ' The schedule object is built only when exactly one DobaOp row
                            ' matches the code.
                            If dor.cisDataTable.Rows.Count = 1 Then
                                ' CreateCisObj builds the schedule from the single matched row.
                                ' With no match or several matches dobaZam stays Nothing and the
                                ' day is not flagged.
                                dobaZam = dor.CreateCisObj(dor.cisDataTable.Rows(0))
                            End If
                            If dobaZam IsNot Nothing Then
                                sPom = dobaZam.TypDoba
                                ' sPom now holds the schedule type, reused from its role as a
                                ' filter text in other cases.
                                If sPom = "P" Then
                                    If frmParam.Param28.PevnaAno Then
                                        ' sLimit describes the fixed schedule as "Pevná doba"
                                        ' followed by its start and end in HH:MM, for the
                                        ' DobaPopis column.
                                        sLimit = "Pevná doba " & HMTime.FormatHHMM(dobaZam.CasPritOd) & " - " & HMTime.FormatHHMM(dobaZam.CasPritDo)
                                        ' IsTimeValueStr screens the arrival text before
                                        ' StringToSek, so a non-time value is never converted.
                                        If mRow("Prichod") & "" <> "" AndAlso HMTime.IsTimeValueStr(mRow("Prichod") & "") Then
                                            ' Flags an early arrival. With a start at 07:00 (25200
                                            ' s) and a margin of 0:15 (900 s), an arrival at 06:40
                                            ' gives 24000 + 900 = 24900 < 25200 and is listed,
                                            ' while 06:50 is not.
                                            If HMTime.StringToSek(mRow("Prichod")) + lPevParam < HMTime.StringToSek(dobaZam.CasPritOd) Then
                                                bLimit = True
                                            End If
                                        End If
                                        ' Departure is checked only when arrival has not already
                                        ' flagged the day. It counts when later than the schedule
                                        ' end plus the margin.
                                        If Not bLimit AndAlso mRow("Odchod") & "" <> "" AndAlso HMTime.IsTimeValueStr(mRow("Odchod") & "") Then
                                            ' With an end at 15:30 (55800 s) and a margin of 0:15
                                            ' (900 s), a departure at 15:50 (57000 s) exceeds
                                            ' 56700 and is listed. 15:40 (56400 s) is not.
                                            If HMTime.StringToSek(mRow("Odchod")) > HMTime.StringToSek(dobaZam.CasPritDo) + lPruzParam Then
                                                bLimit = True
                                            End If
                                        End If
                                    End If
                                ElseIf sPom = "R" Then
                                    If frmParam.Param28.PruznaAno Then
                                        ' For a flexible schedule the description names its daily
                                        ' quota in HH:MM.
                                        sLimit = "Pružná doba s fondom " & HMTime.FormatHHMM(dobaZam.DennyFond)
                                        ' An "R" schedule is flagged when the time in the
                                        ' PrerusPreOdprac column exceeds the quota plus the
                                        ' allowance. With 8:00 + 0:30 = 30600 s, a value of 8:45
                                        ' (31500 s) is listed.
                                        If (HMTime.StringToSek(mRow(PrerusPreOdprac) & "") > HMTime.StringToSek(dobaZam.DennyFond) + lRozdiel) Then
                                            bLimit = True
                                        End If
                                    End If
                                ElseIf sPom = "K" Then
                                    If frmParam.Param28.PruznaAno Then
                                        ' A "K" schedule is tested exactly like an "R" schedule.
                                        ' Only the description text differs.
                                        sLimit = "Kĺzavá doba s fondom " & HMTime.FormatHHMM(dobaZam.DennyFond)
                                        If (HMTime.StringToSek(mRow(PrerusPreOdprac) & "") > HMTime.StringToSek(dobaZam.DennyFond) + lRozdiel) Then
                                            bLimit = True
                                        End If
                                    End If
                                Else
                                    ' Schedule types other than "P", "R" and "K" are never
                                    ' flagged.
                                    bLimit = False
                                End If
                            End If
                            ' sLimit is set in every branch that can make bLimit True, so a
                            ' flagged row never shows a description left from an earlier day.
                            If bLimit Then
                                drNew = dtNew.NewRow
                                drNew("OsCislo") = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                drNew("PriezMeno") = sPriezMeno
                                drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                                drNew("Prichod") = mRow("Prichod")
                                drNew("Odchod") = mRow("Odchod")
                                ' Odpr shows the value of the column named by PrerusPreOdprac, the
                                ' same column compared for "R" and "K" schedules.
                                drNew("Odpr") = mRow(PrerusPreOdprac)
                                drNew("DobaPopis") = sLimit
                                ' The balance against the quota is taken from PM as it stands and
                                ' is only reformatted.
                                drNew("RozdielVociFondu") = HMTime.FormatHHMM(mRow("PM"))
                                dtNew.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "PrichodOdchod2_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The save shares NazovStlpcaExpInOut with reports 6 and 31.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExpInOut, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 29
                    ' Reports 29 and 30 use different helpers but identical callbacks and
                    ' arguments in the save.
                    bAdd = Export_29(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch30_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp29, Nothing, TypSuboru, AddressOf SirkaStlpcaExport29, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 30
                    bAdd = Export_30(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch31_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp29, Nothing, TypSuboru, AddressOf SirkaStlpcaExport29, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 31
                    dtNew = New DataTable
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    dtNew.Columns.Add("Datum", GetType(System.String))
                    ' Den is copied unchanged from the overview row's Den column.
                    dtNew.Columns.Add("Den", GetType(System.String))
                    dtNew.Columns.Add("Prichod", GetType(System.String))
                    dtNew.Columns.Add("Odchod", GetType(System.String))
                    dtNew.Columns.Add("Vyhodnotenie", GetType(System.String))
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        ' Value "4" in GrVyhodnotPri or GrVyhodnotOdch selects the day. When both
                        ' are set, one combined text names both.
                        If bDatInFiltr AndAlso ((mRow("GrVyhodnotPri") & "" = "4") Or (mRow("GrVyhodnotOdch") & "" = "4")) Then
                            drNew = dtNew.NewRow
                            drNew("OsCislo") = mRow("OsCislo")
                            sPriezMeno = ""
                            For w = 0 To aZam.Count - 1
                                If aZam(w).OsCislo = mRow("OsCislo") Then
                                    sPriezMeno = aZam(w).PriezMeno
                                    Exit For
                                End If
                            Next
                            drNew("PriezMeno") = sPriezMeno
                            ' Den is copied as it stands, next to the formatted date.
                            drNew("Den") = mRow("Den")
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            drNew("Prichod") = mRow("Prichod")
                            drNew("Odchod") = mRow("Odchod")
                            sDiff = ""
                            If (mRow("GrVyhodnotPri") & "" = "4") Then
                                sDiff = "Fiktívny začiatok"
                            End If
                            If (mRow("GrVyhodnotOdch") & "" = "4") Then
                                If sDiff <> "" Then
                                    sDiff = Trim(sDiff & ", fiktívny koniec")
                                Else
                                    sDiff = "Fiktívny koniec"
                                End If
                            End If
                            drNew("Vyhodnotenie") = sDiff
                            dtNew.Rows.Add(drNew)
                        End If
                    Next
                    sNazov = "FiktivnyPrichodOdchod_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExpInOut, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 32
                    bAdd = Export_32(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch33_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' Report 32 and the group 33, 41 and 56 are the only saves with a callback
                        ' in the eighteenth position.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp32, Nothing, TypSuboru, AddressOf SirkaStlpcaExport32, "", True, True, True, Nothing, Nothing, Nothing, AddressOf NazovStlpcaExp32_2r, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 33, 41, 56
                    ' One helper serves indexes 33, 41 and 56 and receives the index to tell them
                    ' apart.
                    bAdd = Export_334156(IndexZostavy, sOsCislo, dt)
                    If bAdd Then
                        ' The number in the file name is one higher than IndexZostavy, so index 41
                        ' gives PrehladDoch42_. Most fixed names in other cases follow the same
                        ' offset.
                        sNazov = "PrehladDoch" & IndexZostavy + 1 & "_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' The group saves with NazovStlpcaExp27, SirkaStlpcaExport3341,
                        ' PoznamkaBunky and NazovStlpcaExp33_2r in the eighteenth position.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp27, Nothing, TypSuboru, AddressOf SirkaStlpcaExport3341, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, AddressOf NazovStlpcaExp33_2r, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 34
                    ' Export_3435 receives the index. Reports 34 and 35 differ only in it and in
                    ' the file name.
                    bAdd = Export_3435(sOsCislo, dt, IndexZostavy)
                    If bAdd Then
                        sNazov = "PrehladDoch35_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp27, Nothing, TypSuboru, AddressOf SirkaStlpcaExport34, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 35
                    bAdd = Export_3435(sOsCislo, dt, IndexZostavy)
                    If bAdd Then
                        sNazov = "PrehladDoch36_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp27, Nothing, TypSuboru, AddressOf SirkaStlpcaExport34, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 36
                    ' Reports 36 and 37 save with identical callbacks and arguments. Only the
                    ' helper and the file name differ.
                    bAdd = Export_36(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky1_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 37
                    bAdd = Export_37(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky2_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 38
                    bAdd = Export_38(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky3_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' Report 38 passes 2 as the fifth argument where reports 36 and 37 pass 0.
                        ' Reports 48, 55, 64 and 65 do the same.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 2, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 39
                    dtNew = New DataTable
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    dtNew.Columns.Add("Datum", GetType(System.String))
                    dtNew.Columns.Add("Prichod", GetType(System.String))
                    dtNew.Columns.Add("Odchod", GetType(System.String))
                    dtNew.Columns.Add("Odpracovane", GetType(System.String))
                    dtNew.Columns.Add("ZoznamPrer", GetType(System.String))
                    Dim sOsCislo2 As String : sOsCislo2 = ""
                    Dim pTable As New DataTable
                    Dim pVstup As New VstupOp
                    pVstup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    Dim frmVstupyExp As New frmDochZamExpFPrer
                    ' The same dialog class as report 16 is opened in mode Export39. Cancel ends
                    ' the export after closing the progress window.
                    If frmVstupyExp.Init(frmDochZamExpFPrer.eModZoznam3.Export39) = True Then
                        If Not frmVstupyExp.ShowDialog(Me) = DialogResult.OK Then
                            If infFrm IsNot Nothing Then
                                infFrm.Close()
                                infFrm = Nothing
                            End If
                            Exit Sub
                        End If
                    End If
                    sZoznamPrer = frmVstupyExp.ZoznamPrer
                    bVsetkyDni = frmVstupyExp.VsetkyDni
                    ' The chosen codes are split on "|" into sZoznamPrer2, exactly as in report
                    ' 16.
                    sZoznamPrer2 = Split(sZoznamPrer, "|")
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            sDiff = ""
                            drNew = dtNew.NewRow
                            If (mRow("OsCislo") & "") <> sOsCislo2 Then
                                bExistPrer = False
                                sPom2 = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                sOsCislo2 = mRow("OsCislo")
                                If pVstup.cisDataTable IsNot Nothing Then
                                    pVstup.cisDataTable.Clear()
                                End If
                                sDiff = "OsCislo='" & Replace(sOsCislo2, "'", "''") & "' AND VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieDo) & "' AND VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieOd) & "'"
                                pVstup.WhereString = sDiff
                                pVstup.OrderString = "VstupDat, VstupCas"
                                pVstup.LoadData()
                            End If
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            drNew("Prichod") = mRow("Prichod") & ""
                            drNew("Odchod") = mRow("Odchod") & ""
                            ' Worked time goes through FormatHHMM here, while report 16 copies it
                            ' unformatted.
                            drNew("Odpracovane") = HMTime.FormatHHMM(mRow(mDochZam.KodStlpcaOdprac) & "")
                            sDiff = ""
                            Dim aFound() As DataRow
                            aFound = pVstup.cisDataTable.Select("VstupDat='" & mRow("Datum") & "'")
                            For w = 0 To aFound.Length - 1
                                ' Unlike report 16, an entry is listed only when its own code is
                                ' chosen, with no pairing of a following entry.
                                For i As Integer = 0 To sZoznamPrer2.Length - 1
                                    If (aFound(w)("Prerusenie") & "") = sZoznamPrer2(i) Then
                                        If sDiff <> "" Then
                                            sDiff = sDiff & ", "
                                        End If
                                        sDiff = sDiff & aFound(w)("Prerusenie") & " " & HMTime.FormatHHMM(aFound(w)("VstupCas"))
                                        Exit For
                                    End If
                                Next
                            Next
                            drNew("ZoznamPrer") = sDiff
                            If bVsetkyDni = True OrElse sDiff <> "" Then
                                If Not bExistPrer Then
                                    drNew("OsCislo") = sPom2
                                    drNew("PriezMeno") = sPriezMeno
                                    bExistPrer = True
                                Else
                                    drNew("OsCislo") = ""
                                    drNew("PriezMeno") = ""
                                End If

                                dtNew.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "ZoznamPrichodOdchodPrer40_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    ' The file name carries the 40 suffix, and the save uses the same callback as
                    ' report 16.
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 40
                    Dim sZNazov As String, aZNazovy() As String, dtPrerusenia As DataTable, sPom3 As String, aRadky() As DataRow
                    Dim frmVstupyExp As New frmDochZamExpFPrer
                    ' Mode Export40 of the same dialog supplies the code list and the all-days
                    ' switch.
                    If frmVstupyExp.Init(frmDochZamExpFPrer.eModZoznam3.Export40) = True Then
                        If Not frmVstupyExp.ShowDialog(Me) = DialogResult.OK Then
                            If infFrm IsNot Nothing Then
                                infFrm.Close()
                                infFrm = Nothing
                            End If
                            Exit Sub
                        End If
                    End If
                    sZoznamPrer = frmVstupyExp.ZoznamPrer
                    bVsetkyDni = frmVstupyExp.VsetkyDni
                    ' aZNazovy holds the chosen codes. They serve both as column names and for
                    ' matching entries.
                    aZNazovy = Split(sZoznamPrer, "|")
                    ' With DB_RozsUzav the interruption definitions come from PrerusenieAOp for
                    ' the year and month of ObdobieOd only. Otherwise every row of PrerusenieOp is
                    ' loaded.
                    If Main.GlobalLib.Nastavenia.DB_RozsUzav Then
                        Dim opPrer As New PrerusenieAOp
                        opPrer.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        ' Year and month come from ObdobieOd only, so a period spanning two months
                        ' reads the definitions of its first month.
                        opPrer.WhereString = "PrerusRok=" & Me.ObdobieOd.Year &
                            " AND " & "PrerusMesiac=" & Me.ObdobieOd.Month
                        opPrer.LoadData()
                        ' In either branch dtPrerusenia supplies the PrichodAN flag for each code.
                        dtPrerusenia = opPrer.cisDataTable
                    Else
                        Dim opPrer As New PrerusenieOp
                        opPrer.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        opPrer.LoadData()
                        dtPrerusenia = opPrer.cisDataTable
                    End If
                    dtNew = New DataTable
                    dtNew.Columns.Add("OsCislo", GetType(System.String))
                    dtNew.Columns.Add("PriezMeno", GetType(System.String))
                    dtNew.Columns.Add("Datum", GetType(System.String))
                    dtNew.Columns.Add("Prichod", GetType(System.String))
                    dtNew.Columns.Add("Odchod", GetType(System.String))
                    dtNew.Columns.Add("Odpracovane", GetType(System.String))
                    ' Adds one column per chosen interruption code, named by the code itself. Each
                    ' code must appear once and must not equal another column name, since
                    ' Columns.Add throws on a duplicate name.
                    For Each sZNazov In aZNazovy
                        dtNew.Columns.Add(sZNazov, GetType(System.String))
                    Next
                    ' ZoznamPrer comes after the per-code columns, so the table layout varies with
                    ' the chosen codes.
                    dtNew.Columns.Add("ZoznamPrer", GetType(System.String))
                    ' In this report sDiff holds the personal number whose entries are loaded.
                    ' Starting it empty forces a load on the first row, and any change reloads.
                    sDiff = ""
                    Dim pVstup As New VstupOp
                    pVstup.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    For Each mRow In mTableDennyPrehlad.Rows
                        If sOsCislo = "" Then
                            bDatInFiltr = True
                        Else
                            If sOsCislo = mRow("OsCislo") Then
                                bDatInFiltr = True
                            Else
                                bDatInFiltr = False
                            End If
                        End If
                        If bDatInFiltr Then
                            sVyhodnot = ""
                            ' A fresh row is made for each day and added only if the test at the
                            ' end passes.
                            drNew = dtNew.NewRow
                            If (mRow("OsCislo") & "") <> sDiff Then
                                bExistPrer = False
                                sPom2 = mRow("OsCislo")
                                sPriezMeno = ""
                                For w = 0 To aZam.Count - 1
                                    If aZam(w).OsCislo = mRow("OsCislo") Then
                                        sPriezMeno = aZam(w).PriezMeno
                                        Exit For
                                    End If
                                Next
                                sDiff = mRow("OsCislo")
                                If pVstup.cisDataTable IsNot Nothing Then
                                    pVstup.cisDataTable.Clear()
                                End If
                                ' Entries with KodSposobSnim 'D' are left out of this report.
                                sPom3 = "OsCislo='" & Replace(sDiff, "'", "''") & "' AND VstupDat<='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieDo) & "' AND VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(Me.ObdobieOd) & "' AND KodSposobSnim <> 'D'"
                                pVstup.WhereString = sPom3
                                pVstup.OrderString = "VstupDat, VstupCas"
                                pVstup.LoadData()
                            End If
                            drNew("Datum") = Format(mRow("Datum"), "dd.MM.yyyy")
                            drNew("Prichod") = mRow("Prichod") & ""
                            drNew("Odchod") = mRow("Odchod") & ""
                            drNew("Odpracovane") = HMTime.FormatHHMM(mRow(mDochZam.KodStlpcaOdprac) & "")
                            ' The day's entries are picked from the cached table and keep the
                            ' VstupDat, VstupCas order of the load.
                            aRadky = pVstup.cisDataTable.Select("VstupDat='" & mRow("Datum") & "'")
                            For i As Integer = 0 To aRadky.Length - 1
                                ' Each entry is matched against the chosen codes, and Exit For
                                ' stops at the first match.
                                For j As Integer = 0 To aZNazovy.Length - 1
                                    If (aRadky(i)("Prerusenie") & "") = aZNazovy(j) Then
                                        ' bExistAll has an initializer, so it is False again for
                                        ' every matched entry.
                                        Dim aTyp() As DataRow, bExistAll As Boolean = False
                                        ' The code's definition is looked up in dtPrerusenia. If
                                        ' there is none, bExistAll stays False and the last time
                                        ' of that code wins.
                                        aTyp = dtPrerusenia.Select("KodPrerus='" & aRadky(i)("Prerusenie") & "'")
                                        ' For an interruption whose PrichodAN is False, only the
                                        ' day's first time is kept in its column. For other codes
                                        ' each later entry overwrites the column, so the last time
                                        ' wins. Every match is still added to the ZoznamPrer text.
                                        If aTyp.Length > 0 AndAlso aTyp(0)("PrichodAN") = False Then bExistAll = True
                                        If Not bExistAll Then
                                            ' The column named after the code receives this
                                            ' entry's time as HH:MM.
                                            drNew.Item(aRadky(i)("Prerusenie")) = HMTime.FormatHHMM(aRadky(i)("VstupCas"))
                                        ElseIf (drNew.Item(aRadky(i)("Prerusenie") & "") & "") = "" Then
                                            drNew.Item(aRadky(i)("Prerusenie")) = HMTime.FormatHHMM(aRadky(i)("VstupCas"))
                                        End If
                                        If sVyhodnot <> "" Then
                                            sVyhodnot = sVyhodnot & ", "
                                        End If
                                        sVyhodnot = sVyhodnot & aRadky(i)("Prerusenie") & " " & HMTime.FormatHHMM(aRadky(i)("VstupCas"))
                                        Exit For
                                    End If
                                Next j
                            Next i
                            ' ZoznamPrer lists every matched entry in time order, separated by
                            ' commas, whatever the per-code columns kept.
                            drNew("ZoznamPrer") = sVyhodnot
                            If bVsetkyDni = True OrElse sVyhodnot <> "" Then
                                If Not bExistPrer Then
                                    drNew("OsCislo") = sPom2
                                    drNew("PriezMeno") = sPriezMeno
                                    bExistPrer = True
                                Else
                                    drNew("OsCislo") = ""
                                    drNew("PriezMeno") = ""
                                End If
                                dtNew.Rows.Add(drNew)
                            End If
                        End If
                    Next
                    sNazov = "ZoznamPrichodOdchodPrer41_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 42
                    ' tAdresy and drAdr are local to this case. Reports 43, 47, 51 and others
                    ' declare their own.
                    Dim tAdresy As DataTable, drAdr As DataRow
                    ' tAdresy holds pairs of cell address and value that the export writes into
                    ' the template. Here C4 gets month / year of ObdobieOd and C5 the unit name.
                    CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy) : drAdr = tAdresy.NewRow
                    drAdr("Range") = "C4" : drAdr("Hodnota") = ObdobieOd.Month & " / " & ObdobieOd.Year
                    tAdresy.Rows.Add(drAdr)
                    drAdr = tAdresy.NewRow
                    drAdr("Range") = "C5" : drAdr("Hodnota") = OrgUtvarNazov
                    tAdresy.Rows.Add(drAdr)
                    ' tAdresy is passed to Export_42 and then, with Export43Template.xls, to the
                    ' save.
                    bAdd = Export_42(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "PrehladDoch43_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' Report 42 passes 7 as the fifth argument. It also passes FormatBunky42
                        ' in the seventeenth position, which only report 51 shares.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 7, Nothing, AddressOf NazovStlpcaExp42, Nothing, TypSuboru, Nothing, "", True, True, False, AddressOf PoznamkaBunky, Nothing, AddressOf FormatBunky42, Nothing, tAdresy, "Export43Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 43
                    Dim tAdresy As DataTable, drAdr As DataRow
                    CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy) : drAdr = tAdresy.NewRow
                    drAdr("Range") = "C4" : drAdr("Hodnota") = ObdobieOd.Month & " / " & ObdobieOd.Year
                    tAdresy.Rows.Add(drAdr)
                    ' Only C4 is filled before Export_43 runs. Unlike report 42, no unit name goes
                    ' into C5.
                    bAdd = Export_43(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "ExportHS2_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 7, Nothing, AddressOf NazovStlpcaExp43, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export44Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 44
                    ' Export_44 also serves report 62, which passes True instead of False.
                    bAdd = Export_44(sOsCislo, dt, False)
                    If bAdd Then
                        sNazov = "Export45_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 45
                    bAdd = Export_45(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export46_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 46
                    bAdd = Export_46(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export47_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp46, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 47
                    ' tAdresy is created empty and handed to Export_47 without any entries added
                    ' here.
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    bAdd = Export_47(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "Export48_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export48Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 48
                    bAdd = Export_48(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky4_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 2, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 49
                    ' Writes one file per employee into the chosen folder, starting from
                    ' DirExport. The closing message is shown even when the folder dialog is
                    ' cancelled.
                    Dim fr As New Windows.Forms.FolderBrowserDialog
                    ' The folder dialog opens at the DirExport path from the settings.
                    fr.SelectedPath = Main.GlobalLib.Nastavenia.DirExport
                    If fr.ShowDialog(Me) = DialogResult.OK Then
                        ' bZam starts False and becomes True on the first employee whenever a
                        ' personal number is given. It is then True for every file of that run.
                        Dim bZam As Boolean : bZam = False
                        For Each mZam In aZam
                            ' The inclusion flag is cleared for each employee before the filter
                            ' sets it.
                            bDatInFiltr = False
                            If sOsCislo = "" Then
                                bDatInFiltr = True
                            Else
                                ' bZam is True only when a single employee was chosen, and it is
                                ' passed on to the export.
                                bZam = True
                                If sOsCislo = mZam.OsCislo Then
                                    bDatInFiltr = True
                                Else
                                    bDatInFiltr = False
                                End If
                            End If
                            If bDatInFiltr Then
                                ' File names combine the personal number with surname and first
                                ' name passed through ZhodenieDiak with True.
                                sPom = mZam.OsCislo & "_" & CGlobalLibrary.ZhodenieDiak(mZam.Priezvisko & "_" & mZam.Meno, True)
                                ' Export_49 refills dtNew for each employee, and its result is not
                                ' tested.
                                Export_49(mZam.OsCislo, dtNew)
                                ' sNazov is a full path built from the chosen folder here, while
                                ' other cases pass a bare name.
                                sNazov = fr.SelectedPath & "\Export50_" & sPom & "_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                                ' Positions twelve and thirteen receive False and bZam here, where
                                ' the other cases pass True and True.
                                CGlobalFrm.ExportTableToXLS(Me, sNazov, dtNew, 0, 2, Nothing, AddressOf NazovStlpcaExp49, Nothing, TypSuboru, Nothing, "", False, bZam, True, Nothing, Nothing, Nothing, Nothing, Nothing, "Export50Template.xls", False, Nothing, "", Nothing, Nothing)
                            End If
                        Next
                    End If
                    ' The message is shown after the loop, and also when the folder dialog was not
                    ' confirmed.
                    MsgBox("Export ukončený.", MsgBoxStyle.Information)
                Case 50, 68
                    ' Export_50_68 receives the index and serves both 50 and 68.
                    bAdd = Export_50_68(sOsCislo, dt, IndexZostavy)
                    If bAdd Then
                        ' Index 50 gives Export51_ and index 68 gives Export69_.
                        sNazov = "Export" & (IndexZostavy + 1) & "_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExpInOut, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 51
                    Dim tAdresy As DataTable, drAdr As DataRow
                    CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy) : drAdr = tAdresy.NewRow
                    ' A1 receives the owner from the licence settings, and AG1 receives month /
                    ' year of ObdobieOd.
                    drAdr("Range") = "A1" : drAdr("Hodnota") = Main.GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik
                    tAdresy.Rows.Add(drAdr)
                    drAdr = tAdresy.NewRow
                    drAdr("Range") = "AG1" : drAdr("Hodnota") = ObdobieOd.Month & " / " & ObdobieOd.Year
                    tAdresy.Rows.Add(drAdr)
                    ' Both address rows go to Export_51 and then, with Export52Template.xls, to
                    ' the save.
                    bAdd = Export_51(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "Export52_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 5, Nothing, AddressOf NazovStlpcaExp42, Nothing, TypSuboru, Nothing, "", True, True, False, AddressOf PoznamkaBunky, Nothing, AddressOf FormatBunky42, Nothing, tAdresy, "Export52Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 52
                    ' Export_5270 serves reports 52 and 70. Their file names and templates differ:
                    ' Export53Template.xls here and Export71Template.xls for 70.
                    bAdd = Export_5270(IndexZostavy, sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export53_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp52, Nothing, TypSuboru, AddressOf SirkaStlpcaExport52, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "Export53Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 53
                    ' Export_53_76 serves reports 53 and 75. Both saves use NazovStlpcaExp15 and
                    ' SirkaStlpcaExport53.
                    bAdd = Export_53_76(IndexZostavy, sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export54_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, AddressOf SirkaStlpcaExport53, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 54
                    ' tDat starts as an empty table and lList as Nothing. Both go to Export_54 and
                    ' then into the save.
                    Dim tDat As New DataTable, lList As ArrayList
                    ' Export_54 also fills tDat and lList, which are passed to the export together
                    ' with a column-naming callback.
                    bAdd = Export_54(sOsCislo, dt, tDat, lList)
                    If bAdd Then
                        sNazov = "Export55_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        ' Reports 54 and 74 are the only saves with True in the twenty-first
                        ' position. This one also passes tDat, lList and NazovStlpcaExp54 as the
                        ' last arguments.
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", True, tDat, "", lList, AddressOf NazovStlpcaExp54)
                    End If
                Case 55
                    bAdd = Export_55(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky5_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 2, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 57
                    ' Export_24dc is saved with the callbacks of report 24 but with True as the
                    ' fourteenth argument.
                    bAdd = Export_24dc(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDoch58_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp23, Nothing, TypSuboru, AddressOf SirkaStlpcaExport23, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 58
                    ' tAdresy is created empty and filled, if at all, by Export_58 before the save
                    ' with Export59Template.xls.
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    bAdd = Export_58(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "PrehladDoch59_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 4, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, tAdresy, "Export59Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 59
                    bAdd = Export_59(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export60_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp59, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 60
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    bAdd = Export_60(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "Export61_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 4, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export61Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 61
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    bAdd = Export_61(sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "PrehladDoch62_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 3, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export62Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 62
                    ' Report 62 calls Export_44 with True, and report 44 calls it with False. The
                    ' two saves differ only in file name.
                    bAdd = Export_44(sOsCislo, dt, True)
                    If bAdd Then
                        sNazov = "Export63_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 63
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    ' Export_63_69 receives the index and serves reports 63 and 69, each with its
                    ' own template.
                    bAdd = Export_63_69(IndexZostavy, sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "Export64_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 4, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export64Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 64
                    bAdd = Export_64(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "StravneListky6_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 2, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 65
                    bAdd = Export_65(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "OdpracSvPp1_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 2, Nothing, AddressOf NazovStlpcaExp36, Nothing, TypSuboru, AddressOf SirkaStlpcaExport36, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 66
                    ' As in report 0, the helper's result is not tested, so the file is always
                    ' saved.
                    Export_66(sOsCislo, dt)
                    sNazov = "SumarDoch67_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp2, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                Case 67
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    ' Export_67's result is not tested either. The save passes tAdresy with
                    ' Export68Template.xls.
                    Export_67(sOsCislo, dt, tAdresy)
                    sNazov = "SumarDoch68_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                    CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 3, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export68Template.xls", False, Nothing, "", Nothing, Nothing)
                Case 69
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    bAdd = Export_63_69(IndexZostavy, sOsCislo, dt, tAdresy)
                    If bAdd Then
                        sNazov = "Export70_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 4, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export70Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 70
                    bAdd = Export_5270(IndexZostavy, sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export71_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp52, Nothing, TypSuboru, AddressOf SirkaStlpcaExport52, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "Export71Template.xls", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 71
                    bAdd = Export_71(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "PrehladDochAc_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp9_10, Nothing, TypSuboru, AddressOf SirkaStlpcaDennyPrehlad, "", True, True, True, AddressOf PoznamkaBunky, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 72
                    bAdd = Export_72(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "SumarZakaziek_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp9_10, Nothing, TypSuboru, AddressOf SirkaStlpcaDennyPrehlad, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 73
                    bAdd = Export_73(sOsCislo, dt)
                    If bAdd Then
                        sNazov = "ExportPayroll_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case 74
                    Dim tAdresy As DataTable : CExportXlsTxt.VytvorTableAdresnychUdajov(tAdresy)
                    ' sMenoZam is passed to Export_74 and read back to complete the file name.
                    Dim sMenoZam As String
                    bAdd = Export_74(sOsCislo, dt, tAdresy, sMenoZam)
                    If bAdd Then
                        ' The employee name returned by Export_74 is appended to the file name
                        ' after a space.
                        sNazov = "Export75_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy") & " " & sMenoZam
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 4, Nothing, Nothing, Nothing, TypSuboru, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, tAdresy, "Export75Template.xls", True, Nothing, "", Nothing, Nothing)
                    End If
                Case 75
                    bAdd = Export_53_76(IndexZostavy, sOsCislo, dt)
                    If bAdd Then
                        sNazov = "Export76_" & Format(Me.ObdobieOd, "ddMMyyyy") & "_" & Format(Me.ObdobieDo, "ddMMyyyy")
                        CGlobalFrm.ExportTableToXLS(Me, sNazov, dt, 0, 0, Nothing, AddressOf NazovStlpcaExp15, Nothing, TypSuboru, AddressOf SirkaStlpcaExport53, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
                    End If
                Case Else
                    ' Any index without a case here only shows this message.
                    MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)
            End Select
        Catch ex As Exception
            ' A failure in any report is shown as a message. The progress window is closed and
            ' nothing further runs.
            MsgBox(ex.Message)
            ' The window may already be closed by a cancel branch. The Nothing test guards against
            ' that.
            If infFrm IsNot Nothing Then
                infFrm.Close()
                infFrm = Nothing
            End If
            ' Exit Sub skips the closing block below, which would find infFrm already Nothing
            ' anyway.
            Exit Sub
        End Try

        ' Normal completion: the progress window is closed once the chosen report has been saved.
        If infFrm IsNot Nothing Then
            ' This block runs after every case that did not leave early, including Case Else and
            ' the DBF branch.
            infFrm.Close()
            infFrm = Nothing
        End If
    End Sub


End Class
