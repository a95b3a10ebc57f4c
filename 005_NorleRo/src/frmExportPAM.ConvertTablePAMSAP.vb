' Turns closed monthly attendance totals and a per-day overview into SAP export tables: one
' summary row per employee, a day-by-day breakdown of interruptions with their PAM codes, and
' monthly totals for interruption codes whose PAM code starts with "+". It loads the calendar,
' working-time and interruption code lists once and reuses them for every employee. For each
' employee it walks that employee's daily rows, collects interruption rows for each day and adds a
' fallback working-day row when no interruption covers the day's fund. It then writes the "+"
' totals and the summary row. With Option Compare Text, plain string comparisons such as the "+"
' prefix test and the "XXXX    " test ignore case.
Option Compare Text

Imports CalriTro
Imports System.Web

Partial Public Class frmExportPAM
    Inherits System.Windows.Forms.Form

    'Spolocne pre export mesacnych suctov aj denneho rozpisu

    Private Function ConvertTablePAM_SAP_RozsUzav(ByVal Mesiac As Integer, ByVal Rok As Integer, ByVal zdrojSum As DataTable, ByVal zdrojDennyPrehlad As DataTable, ByVal zdrojSumPrerus As DataTable, _
       ByRef cielSum As DataTable, ByRef cielPrerusRozpis As DataTable, ByRef cielPrerSum As DataTable, _
       ByRef cielTableZam As DataTable, ByVal WhereZam As String) As Boolean

        ' Any exception shows a message and returns False, but target rows already added for
        ' earlier employees stay in the ByRef tables.
        Try
            ' All target tables are created before any rows are added to them; cielTableZam is
            ' also filled using the WhereZam filter.
            VytvorTableCielSum(cielSum)

            VytvorNaplnTableCielTableZam(cielTableZam, WhereZam)

            VytvorTableCielPrerusSum(cielPrerSum)
            VytvorTableCielPrerusRozpis(cielPrerusRozpis)

            Dim kalOp As New KalendarOp
            ' The loaded calendars are looked up later by KodKal through cisDataTable.Select.
            kalOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            kalOp.LoadData()

            Dim dobaOp As New DobaOp
            dobaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Working-time codes are used by the fallback row to map a day's DobaPreDen to its
            ' KodSAP.
            dobaOp.LoadData()

            Dim nRowSum As DataRow
            Dim nRowPrerDetail As DataRow
            Dim nRowPrerSum As DataRow
            Dim nRowCielSum As DataRow

            ' Per-day buffer of interruption rows; its contents are imported into cielPrerusRozpis
            ' after the day's fallback row and cleared, so each day's fallback row comes before
            ' that day's interruptions.
            Dim pomRozpis As New DataTable
            pomRozpis.Columns.Add("OsCislo", GetType(String))
            pomRozpis.Columns.Add("KodPAM", GetType(String))
            pomRozpis.Columns.Add("DatumOd", GetType(DateTime))
            pomRozpis.Columns.Add("DatumDo", GetType(DateTime))
            pomRozpis.Columns.Add("Sumar", GetType(String))
            pomRozpis.Columns.Add("SumarDni", GetType(Int16))

            Dim prerusOp As New PrerusenieAOp
            prerusOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Only interruption types with a non-empty PAM code, TypPrerus other than '0' and
            ' PrichodAN=0 are exported; the list is loaded once for all employees.
            prerusOp.WhereString = "(KodPAM IS NOT NULL AND KodPAM <> '')  AND TypPrerus <> '0' AND PrichodAN=0"
            prerusOp.TableName = "dsPrerusenie"
            prerusOp.LoadData()

            For Each nRowSum In zdrojSum.Rows
                ' Apostrophes are doubled so the personal number is a valid literal in the
                ' DataTable filter; the neighbour checks below treat the order of this array as
                ' day order.
                Dim radySource() As DataRow = zdrojDennyPrehlad.Select("OsCislo='" & Replace(nRowSum.Item("OsCislo") & "", "'", "''") & "'")

                Dim pc As Integer
                For pc = 0 To radySource.Length - 1
                    Dim nRowSrcDay As DataRow
                    Dim ro As Integer


                    nRowSrcDay = radySource(pc)
                    Dim zaznamPrerOk As Boolean = False
                    Dim radyKal() As DataRow
                    Dim kalVzor As Kalendar = Nothing
                    ' A calendar object is built only when exactly one calendar row matches the
                    ' day's KodKal; otherwise kalVzor stays Nothing.
                    Dim kodKal As String = nRowSrcDay.Item("KodKal") & ""
                    If kodKal <> "" Then
                        radyKal = kalOp.cisDataTable.Select("KodKal = '" & kodKal & "'")
                        If radyKal.Length = 1 Then
                            kalVzor = New Kalendar
                            kalVzor = kalOp.CreateCisObj(radyKal(0))
                        End If
                    End If

                    Dim pracDoba As Integer = HMTime.StringToSek(nRowSrcDay.Item("Fond") & "")
                    Dim fondNepret As Integer
                    ' fondNepret is the full-day threshold: the day's own fund when the setting is
                    ' "1", otherwise the calendar's full-day length, otherwise 0. For example,
                    ' Fond "7:30" gives 27000 s, and an interruption of 7:30 then marks the day as
                    ' fully covered.
                    If Main.GlobalLib.Nastavenia.FondZPracDoby = "1" Then
                        fondNepret = pracDoba
                    ElseIf kalVzor IsNot Nothing Then
                        fondNepret = HMTime.TimeToSek(kalVzor.DlzkaCelodenne, False)
                    Else
                        fondNepret = 0
                    End If

                    For ro = 0 To prerusOp.cisDataTable.Rows.Count - 1
                        Dim sumarPrerus As String
                        ' Codes whose PAM code starts with "+" are skipped per day, because they
                        ' are exported as monthly totals after the day loop.
                        If Mid(prerusOp.cisDataTable.Rows(ro).Item("KodPAM"), 1, 1) = "+" Then
                            Continue For
                        End If
                        ' The daily row has a column named after each interruption code that holds
                        ' its duration for that day; an empty or zero value adds no row.
                        sumarPrerus = nRowSrcDay.Item(prerusOp.cisDataTable.Rows(ro).Item("KodPrerus")) & ""
                        If HMTime.StringToSek(sumarPrerus) > 0 Then
                            nRowPrerDetail = pomRozpis.NewRow
                            nRowPrerDetail.Item("OsCislo") = nRowSum.Item("OsCislo") & ""
                            ' The code's type decides the padding: type "2" codes get four leading
                            ' spaces and other codes four trailing spaces. A PAM code "AB" becomes
                            ' "    AB" in the first case and "AB    " in the second.
                            If prerusOp.cisDataTable.Rows(ro).Item("TypPrerus") & "" = "2" Then
                                'odpracovane zozmenom
                                nRowPrerDetail.Item("KodPAM") = "    " & prerusOp.cisDataTable.Rows(ro).Item("KodPAM")
                            Else
                                'OK, nie je to odpr. zo zmenou = prerusenie
                                Dim prvyDeposit As Boolean = True

                                ' The deposit case applies only on days with Sviatok "2" or "3", a
                                ' configured PAMSAPInyDov code, a calendar with XNepretrzitaPrev
                                ' "1" and the code equal to PrerusDOV.
                                If (nRowSrcDay.Item("Sviatok") = "2" Or nRowSrcDay.Item("Sviatok") = "3") _
                                            AndAlso Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMSAPInyDov <> "" Then
                                    'Deposit - vytvorenie inych prerusenie pre dny
                                    '         ak neplati, rozhadzovat kody prerus. dovolenka na viac PAM kodov

                                    If kalVzor IsNot Nothing AndAlso kalVzor.XNepretrzitaPrev = "1" AndAlso _
                                        prerusOp.cisDataTable.Rows(ro).Item("KodPrerus") = Main.GlobalLib.Nastavenia.PrerusDOV Then

                                        Dim bolAdeposit As Boolean = False

                                        ' For the employee's first daily row, the previous
                                        ' calendar month decides. A January date looks at December
                                        ' of the year before, from the 1st to the 31st.
                                        If pc = 0 Then
                                            Dim dochOp As New DochZamOAOp("dsDochZamA")
                                            dochOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                                            Dim mesPred As Integer
                                            Dim rokPred As Integer
                                            If CDate(nRowSrcDay.Item("Datum")).Month = 1 Then
                                                rokPred = CDate(nRowSrcDay.Item("Datum")).Year - 1
                                                mesPred = 12
                                            Else
                                                rokPred = CDate(nRowSrcDay.Item("Datum")).Year
                                                mesPred = CDate(nRowSrcDay.Item("Datum")).Month - 1
                                            End If

                                            dochOp.WhereString = "Datum >= '" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateSerial(rokPred, mesPred, 1)) & _
                                                            "' AND Datum <= '" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateSerial(rokPred, mesPred, Date.DaysInMonth(rokPred, mesPred))) & _
                                                            "' AND OsCislo='" & Replace(nRowSum.Item("OsCislo") & "", "'", "''") & "'"
                                            ' Rows are read newest first, so the first row with a
                                            ' positive fund is the last working day of the
                                            ' previous month.
                                            dochOp.OrderString = "Datum Desc "
                                            dochOp.LoadData()
                                            If dochOp.cisDataTable.Rows.Count > 0 Then
                                                Dim nDayRow As DataRow
                                                For Each nDayRow In dochOp.cisDataTable.Rows
                                                    ' Only the first working day found decides. Its
                                                    ' ZoznamPrerus entries are split on "|", and an
                                                    ' entry starting with the PrerusDOV code must split
                                                    ' on ";" into exactly two parts whose duration
                                                    ' equals that day's whole fund. With a fund of 8:00,
                                                    ' a duration of 8:00 qualifies and 4:00 does not.
                                                    If HMTime.StringToSek(nDayRow.Item("Fond") & "") > 0 Then
                                                        'predcha posledny prac den v mesiaci bol
                                                        Dim pomZoznamPrer() As String = Split(nDayRow.Item("ZoznamPrerus") & "", "|")
                                                        Dim pomstr As String
                                                        For Each pomstr In pomZoznamPrer
                                                            If InStr(pomstr, Main.GlobalLib.Nastavenia.PrerusDOV) = 1 Then
                                                                Dim pomPrerDOV() As String = Split(pomstr, ";")
                                                                If pomPrerDOV.Length <> 2 OrElse HMTime.StringToSek(pomPrerDOV(1)) <> HMTime.StringToSek(nDayRow.Item("Fond") & "") Then
                                                                    'lebo to nie je cely den
                                                                    'lebo sviatok v dohodnutom dni pripadne este nezarátalo
                                                                    GoTo nieje_A_DOV
                                                                End If
                                                                bolAdeposit = True
                                                                GoTo jeA_DOV
                                                            End If
                                                        Next
                                                        ' If that working day has no PrerusDOV entry, no
                                                        ' deposit is taken from the previous month and no
                                                        ' older rows are examined.
                                                        GoTo nieje_A_DOV
                                                    End If
                                                Next
                                            End If
' Both labels mark the same point, so every outcome of the previous-month check continues here
' with bolAdeposit as set above.
nieje_A_DOV:
jeA_DOV:
                                            dochOp = Nothing
                                            ' If the previous month did not qualify, the nearest
                                            ' later working day in this month decides: a deposit
                                            ' applies when its PrerusDOV column equals its fund.
                                            If Not bolAdeposit Then
                                                'Zisti v mesiaci resp. aktualne nastaveni sa mohol cerpat A_DOV pred prech. sviatkom

                                                Dim nRowday2 As DataRow
                                                For ro2 As Integer = pc + 1 To radySource.Length - 1
                                                    nRowday2 = radySource(ro2)
                                                    If HMTime.StringToSek(nRowday2.Item("Fond") & "") > 0 Then
                                                        'nasledoval pracovny den v mesiaci
                                                        If HMTime.StringToSek(nRowday2.Item(Main.GlobalLib.Nastavenia.PrerusDOV) & "") = HMTime.StringToSek(nRowday2.Item("Fond") & "") Then
                                                            bolAdeposit = True
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                        ElseIf pc <> radySource.Length - 1 Then
                                            ' This branch covers rows that are neither the first
                                            ' nor the last. It checks the nearest earlier working
                                            ' day first and then the nearest later one. On the
                                            ' last row of several, no neighbour is checked and no
                                            ' deposit is applied.
                                            Dim nRowday2 As DataRow
                                            For ro2 As Integer = pc - 1 To 0 Step -1
                                                nRowday2 = radySource(ro2)
                                                If HMTime.StringToSek(nRowday2.Item("Fond") & "") > 0 Then
                                                    'predchadzal pracovny den v mesiaci
                                                    If HMTime.StringToSek(nRowday2.Item(Main.GlobalLib.Nastavenia.PrerusDOV) & "") <> HMTime.StringToSek(nRowday2.Item("Fond") & "") Then
                                                        'nebol cely den ziaden A_DOV
                                                        Exit For
                                                    Else
                                                        'prechazal - ziadost DOV neoznacovat
                                                        bolAdeposit = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                            ' Reached only when the earlier working day had no
                                            ' full-day PrerusDOV; the first working day found
                                            ' after this row decides.
                                            If Not bolAdeposit Then
                                                'Zisti v mesiaci resp. aktualne nastaveni sa mohol cerpat A_DOV nasledujuci pracovny de  pred sviatkom
                                                For ro2 As Integer = pc + 1 To radySource.Length - 1
                                                    nRowday2 = radySource(ro2)
                                                    If HMTime.StringToSek(nRowday2.Item("Fond") & "") > 0 Then
                                                        'nasledoval pracovny den v mesiaci
                                                        If HMTime.StringToSek(nRowday2.Item(Main.GlobalLib.Nastavenia.PrerusDOV) & "") <> HMTime.StringToSek(nRowday2.Item("Fond") & "") Then
                                                            'nebol cely den ziaden A_DOV
                                                            Exit For
                                                        Else
                                                            'prechadzal - ziadost DOV neoznacovat
                                                            bolAdeposit = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If

                                        ' A deposit replaces the code with PAMSAPInyDov padded
                                        ' with trailing spaces. Clearing prvyDeposit stops the
                                        ' default code below from overwriting it.
                                        If bolAdeposit Then
                                            'Deposit
                                            nRowPrerDetail.Item("KodPAM") = Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMSAPInyDov & "    "
                                            prvyDeposit = False
                                        End If

                                    End If
                                End If

                                If prvyDeposit = True Then
                                    nRowPrerDetail.Item("KodPAM") = prerusOp.cisDataTable.Rows(ro).Item("KodPAM") & "    "
                                End If

                            End If
                            ' Sumar keeps the source duration string unchanged, and both dates are
                            ' the day itself.
                            nRowPrerDetail.Item("Sumar") = sumarPrerus
                            nRowPrerDetail.Item("DatumOd") = nRowSrcDay.Item("Datum")
                            nRowPrerDetail.Item("DatumDo") = nRowSrcDay.Item("Datum")
                            pomRozpis.Rows.Add(nRowPrerDetail)
                            ' A single interruption that reaches the full-day threshold is enough
                            ' to suppress the fallback row. With fondNepret 0, any positive
                            ' interruption suppresses it.
                            If HMTime.StringToSek(sumarPrerus) >= fondNepret Then
                                zaznamPrerOk = True
                            End If
                        End If
                    Next

                    ' The fallback row goes straight into cielPrerusRozpis, ahead of the buffered
                    ' interruption rows of the same day.
                    If zaznamPrerOk = False Then
                        nRowPrerDetail = cielPrerusRozpis.NewRow
                        nRowPrerDetail.Item("OsCislo") = nRowSrcDay.Item("OsCislo") & ""
                        If pracDoba > 0 Then
                            'prac. den
                            Dim pamKod As String = Nothing
                            Dim radyKod() As DataRow = dobaOp.cisDataTable.Select("KodDoba='" & nRowSrcDay.Item("DobaPreDen") & "'")
                            If radyKod.Length > 0 Then
                                ' An empty KodSAP is replaced with four spaces in dobaOp's loaded
                                ' table, so later lookups of the same code already see the padded
                                ' value.
                                If radyKod(0).Item("KodSAP") & "" = "" Then radyKod(0).Item("KodSAP") = "    "
                                pamKod = "XXXX" & radyKod(0).Item("KodSAP") & ""
                            End If
                            nRowPrerDetail.Item("KodPAM") = pamKod
                            ' When there is no SAP code ("XXXX" plus four spaces), hours actually
                            ' worked are exported; with a SAP code, the day's fund is exported. If
                            ' no working-time row matches, pamKod stays Nothing and the fund is
                            ' used.
                            If pamKod = "XXXX" & "    " Then
                                nRowPrerDetail.Item("Sumar") = nRowSrcDay.Item("Odprac")
                            Else
                                nRowPrerDetail.Item("Sumar") = nRowSrcDay.Item("Fond")
                            End If
                        Else
                            ' Days without a fund are exported as "XXXX----" with zero duration.
                            nRowPrerDetail.Item("KodPAM") = "XXXX" & "----"
                            nRowPrerDetail.Item("Sumar") = "0:00"
                        End If
                        nRowPrerDetail.Item("DatumOd") = nRowSrcDay.Item("Datum")
                        nRowPrerDetail.Item("DatumDo") = nRowSrcDay.Item("Datum")
                        cielPrerusRozpis.Rows.Add(nRowPrerDetail)


                    End If

                    ' ImportRow copies the buffered rows into the target table. The buffer is
                    ' cleared afterwards, so rows never carry over to the next day or employee.
                    For Each rowDet As DataRow In pomRozpis.Rows
                        cielPrerusRozpis.ImportRow(rowDet)
                    Next
                    pomRozpis.Clear()


                    'zrychleny fond
                    If (nRowSrcDay.Item("Sviatok") = "3" Or nRowSrcDay.Item("Sviatok") = "2") AndAlso nRowSrcDay.Item("DobaPreDen") & "" <> "" AndAlso _
                        HMTime.StringToSek(nRowSrcDay.Item("Fond") & "") > 0 Then
                        'vytvorit pracovny den VON - neodpracovany sviatok (polovicny lebo master pravila aj prerusenie je 0:00)
                        kodKal = nRowSrcDay.Item("KodKal") & ""
                        ' This part is reached only for holiday days (Sviatok "2" or "3") that
                        ' have a DobaPreDen and a positive fund; it looks the calendar up again
                        ' from KodKal.
                        If kodKal <> "" Then
                            radyKal = kalOp.cisDataTable.Select("KodKal = '" & kodKal & "'")
                            If radyKal.Length = 1 Then
                                kalVzor = New Kalendar
                                kalVzor = kalOp.CreateCisObj(radyKal(0))
                                ' Only calendars with XNahrSv "1" compensate an unworked holiday
                                ' with an extra negative row.
                                If kalVzor.XNahrSv = "1" Then
                                    'neodprac sviatok sa kompenzuje - vytvorit aj pracovny den von
                                    Dim nahNeodpracSv As Integer = HMTime.StringToSek(nRowSrcDay.Item("NeodpracSv") & "")
                                    ' The shortfall is the threshold minus the compensation. With
                                    ' fondNepret 27000 s and NeodpracSv 3:45 (13500 s), the row
                                    ' carries 13500 s formatted by SekToString, preceded by a
                                    ' minus sign.
                                    If nahNeodpracSv < fondNepret Then
                                        Dim rozdiel As Integer = fondNepret - nahNeodpracSv
                                        ' The negative row is written only when NeodpracSoZapoc is
                                        ' zero; its PAM code is PAMNeodpSv with four leading
                                        ' spaces.
                                        If HMTime.StringToSek(nRowSrcDay.Item("NeodpracSoZapoc") & "") = 0 Then
                                            'sviatok uz nepripada do minulosti, budu sa porovnavat len delvere
                                            nRowPrerDetail = cielPrerusRozpis.NewRow
                                            nRowPrerDetail.Item("OsCislo") = nRowSrcDay.Item("OsCislo") & ""
                                            nRowPrerDetail.Item("KodPAM") = "    " & Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNeodpSv
                                            nRowPrerDetail.Item("Sumar") = "-" & HMTime.SekToString(rozdiel)
                                            nRowPrerDetail.Item("DatumOd") = nRowSrcDay.Item("Datum")
                                            nRowPrerDetail.Item("DatumDo") = nRowSrcDay.Item("Datum")
                                            cielPrerusRozpis.Rows.Add(nRowPrerDetail)
                                        End If
                                    End If
                                End If
                                ' kalVzor is cleared here, but the next day rebuilds it from its
                                ' own KodKal anyway.
                                kalVzor = Nothing
                            End If
                        End If
                    End If

                Next


                ' Codes starting with "+" take the employee's closed monthly total from
                ' zdrojSumPrerus; only the first matching row is used, and codes with no row for
                ' the employee are left out.
                For i As Integer = 0 To prerusOp.cisDataTable.Rows.Count - 1
                    If Mid(prerusOp.cisDataTable.Rows(i).Item("KodPAM"), 1, 1) = "+" Then
                        Dim rady() As DataRow = zdrojSumPrerus.Select("OsCislo='" & Replace(nRowSum.Item("OsCislo") & "", "'", "''") & "' AND KodPrerus='" & prerusOp.cisDataTable.Rows(i).Item("KodPrerus") & "'")
                        If rady.Length > 0 Then
                            nRowPrerSum = cielPrerSum.NewRow
                            nRowPrerSum.Item("OsCislo") = nRowSum.Item("OsCislo") & ""
                            nRowPrerSum.Item("KodPrerus") = rady(0).Item("KodPrerus") & ""
                            nRowPrerSum.Item("KodPAM") = prerusOp.cisDataTable.Rows(i).Item("KodPAM") & ""
                            nRowPrerSum.Item("Trvanie") = rady(0).Item("DlzkaUzavPrer") & ""
                            cielPrerSum.Rows.Add(nRowPrerSum)
                        End If
                    End If
                Next

                ' Exactly one summary row is added per employee in zdrojSum, copied from its
                ' closed (Uzav) totals.
                nRowCielSum = cielSum.NewRow
                nRowCielSum.Item("OsCislo") = nRowSum.Item("OsCislo") & ""
                nRowCielSum.Item("PAMFond") = nRowSum.Item("FondUzav") & ""
                nRowCielSum.Item("PAMOdpracovane") = nRowSum.Item("OdpracUzav") & ""
                ' Night and afternoon supplements are filled only when SledNadcasPripl is not "1";
                ' otherwise those columns keep their default.
                If Main.GlobalLib.Nastavenia.SledNadcasPripl <> "1" Then
                    nRowCielSum.Item("PAMNocnyPrip") = nRowSum.Item("PrNocUzav") & ""
                    nRowCielSum.Item("PAMPopolPrip") = nRowSum.Item("PrPopUzav") & ""
                End If
                nRowCielSum.Item("PAMMzSv") = nRowSum.Item("MzSvUzav") & ""
                nRowCielSum.Item("PAMMzPp") = nRowSum.Item("MzPpUzav") & ""
                ' Saturday and Sunday wage columns are filled only when the DB_Rok2018 flag is
                ' set.
                If Main.GlobalLib.Nastavenia.DB_Rok2018 Then
                    nRowCielSum.Item("PAMMzSo") = nRowSum.Item("MzSoUzav") & ""
                    nRowCielSum.Item("PAMMzNe") = nRowSum.Item("MzNeUzav") & ""
                End If
                nRowCielSum.Item("PAMOdprCezSv") = nRowSum.Item("Pol1Uzav") & ""
                nRowCielSum.Item("PAMOdpracSv") = nRowSum.Item("SvUzav") & ""
                nRowCielSum.Item("PAMOdpracSvPp") = nRowSum.Item("SvPpUzav") & ""
                nRowCielSum.Item("PAMOdpracPp") = nRowSum.Item("PpUzav") & ""
                nRowCielSum.Item("PAMOdpracSo") = nRowSum.Item("OdpracSoUzav") & ""
                nRowCielSum.Item("PAMOdpracNe") = nRowSum.Item("OdpracNeUzav") & ""
                nRowCielSum.Item("PAMNadcasUzav") = nRowSum.Item("NadcasUzav") & ""
                ' Paid-out overtime is copied only when a PAM code for it is configured; otherwise
                ' the column gets an empty string.
                If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl <> "" Then
                    nRowCielSum.Item("PAMNadcasPrepl") = nRowSum.Item("NadcasPreplatUzav")
                Else
                    nRowCielSum.Item("PAMNadcasPrepl") = ""
                End If

                cielSum.Rows.Add(nRowCielSum)


            Next nRowSum


        Catch ex As CDSException
            ' Known CDSException errors are tagged with a fixed info text, while other exceptions
            ' are wrapped with the form name added; both cases return False after the message is
            ' shown.
            ex.InfoText = "ConvPAMSAP"
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ConvPAMSAP"))
            Return False
        End Try

        ' True is returned only after every employee in zdrojSum has been processed without an
        ' exception.
        Return True

    End Function
 
End Class
