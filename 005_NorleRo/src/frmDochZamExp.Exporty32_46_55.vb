' Builds three export tables for the attendance form, each filling the caller's TableUdaje with
' its own columns and one row per employee row of mTableSumarDoch, where an empty sOsCislo takes
' every employee and otherwise only rows with that personal number. Export_32 turns attendance
' sums into decimal hours, counts holidays in the period and works out vacation and sick days.
' Export_46 first asks through a dialog for two lists of interruption codes, then works out fund
' shares and splits absences into short and long term by looking back over closed months.
' Export_55 only numbers the chosen employees. All three read the form's summary tables and
' ObdobieOd/ObdobieDo, so those must be loaded before a call; Option Compare Text makes every
' string test here, such as the personal number match, ignore case.
Option Compare Text
Imports CalriTro
Imports CalriTro.CGlobalLibrary
Partial Public Class frmDochZamExp
    Inherits Form


#Region "export pre 32-servis"
    ''' <summary>
    ''' Adds its columns to TableUdaje before filling it, so the table must not already hold columns
    ''' of these names, since DataTable.Columns.Add rejects a duplicate name; the function returns
    ''' True once the loop ends.
    ''' </summary>
    Private Function Export_32(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))

        TableUdaje.Columns.Add("OdpracovaneSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracBezNadcas", GetType(Decimal))
        TableUdaje.Columns.Add("Nadcas", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPpSoSum", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPpNeSum", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPracDniSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracSvSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracSvPpSum", GetType(Decimal))

        TableUdaje.Columns.Add("NoPripl", GetType(Decimal))
        TableUdaje.Columns.Add("prerDOVdni", GetType(Decimal))
        TableUdaje.Columns.Add("prerPNSdni", GetType(Decimal))

        TableUdaje.Columns.Add("OdpracNahradaSum", GetType(Decimal))
        TableUdaje.Columns.Add("PocetDniSv", GetType(Decimal))
        TableUdaje.Columns.Add("Pozn", GetType(String))

        ' Counts the holidays whose DatumSv lies in the period, both ends included; the count is
        ' taken once and written as PocetDniSv for every exported employee.
        Dim sviatokObj As New SviatokOp
        sviatokObj.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        sviatokObj.WhereString = "DatumSv>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "' AND DatumSv<='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"
        sviatokObj.LoadData()
        Dim IntPocetSviatkov As Integer = 0
        IntPocetSviatkov = sviatokObj.cisDataTable.Rows.Count
        sviatokObj = Nothing

        For Each rowData As DataRow In mTableSumarDoch.Rows
            Dim bIsCurrentZam As Boolean
            ' An empty personal number selects every summary row; otherwise only rows whose
            ' OsCislo matches, case ignored.
            If sOsCislo = "" Then
                bIsCurrentZam = True
            Else
                If sOsCislo = rowData("OsCislo") Then
                    bIsCurrentZam = True
                Else
                    bIsCurrentZam = False
                End If
            End If
            If bIsCurrentZam Then
                Dim rowCalc As DataRow = TableUdaje.NewRow
                ' -1 marks that no daily working length was found yet; both fallback divisions
                ' below run only when DenFondy is above zero.
                Dim DenFondy As Decimal = -1
                Dim foundDenPrehlad() As DataRow = mTableDennyPrehlad.Select("OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "'")
                ' Takes the first daily row with a KodKal whose calendar loads exactly one record;
                ' that record's DlzkaCelodenne in decimal hours becomes DenFondy, and rows whose
                ' lookup gives no record or several are passed over.
                For Each rowDenPre As DataRow In foundDenPrehlad
                    If rowDenPre("KodKal") <> "" Then
                        Dim KalendarZaznam As New Kalendar
                        Dim KalendarZaznamOP As New KalendarOp
                        KalendarZaznamOP.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                        KalendarZaznamOP.WhereString = "KodKal='" & rowDenPre("KodKal") & "'"
                        KalendarZaznamOP.LoadData()
                        If KalendarZaznamOP.cisDataTable.Rows.Count = 1 Then
                            DenFondy = HMTime.TimeToHodinyDesCislo(KalendarZaznamOP.cisDataTable.Rows(0).Item("DlzkaCelodenne"))
                            Exit For
                        End If
                    End If
                Next
                ' Only warns; the employee is still exported, and any day counts that need
                ' DenFondy stay at 0.
                If DenFondy = -1 Then MsgBox("Pre zamestnanca " & rowData("PriezMeno") & " nebol zistený denný priemer platného pracovného kalendára.", MsgBoxStyle.Exclamation)
                rowCalc("PriezMeno") = rowData("PriezMeno")
                rowCalc("OsCislo") = rowData("OsCislo")
                rowCalc("OdpracovaneSum") = HMTime.StringToDesCislo(CStr(rowData("OdpracovaneSum") & ""), 1)
                rowCalc("Nadcas") = HMTime.StringToDesCislo(CStr(rowData("Nadcas") & ""), 1)
                ' Hours without overtime, e.g. 168.5 worked with 8.5 overtime gives 160.0.
                rowCalc("OdpracBezNadcas") = rowCalc("OdpracovaneSum") - rowCalc("Nadcas")
                rowCalc("NadcasPpSoSum") = HMTime.StringToDesCislo(CStr(rowData("NadcasSobotaSum") & ""), 1)
                rowCalc("NadcasPpNeSum") = HMTime.StringToDesCislo(CStr(rowData("NadcasNedelaSum") & ""), 1)
                rowCalc("NadcasPracDniSum") = HMTime.StringToDesCislo(CStr(rowData("NadcasPracDni") & ""), 1)
                rowCalc("OdpracSvSum") = HMTime.StringToDesCislo(CStr(rowData("OdpracSvSum") & ""), 1)
                rowCalc("OdpracSvPpSum") = HMTime.StringToDesCislo(CStr(rowData("OdpracSvPpSum") & ""), 1)
                rowCalc("NoPripl") = HMTime.StringToDesCislo(CStr(rowData("NocnyPrip") & ""), 1)

                Dim prerDOVhod As Decimal = 0
                ' Vacation hours are read only when exactly one summary row exists for the
                ' configured vacation code; otherwise prerDOVhod stays 0 and prerDOVdni is left
                ' empty.
                foundDenPrehlad = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                                                "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusDOV & "'")
                If foundDenPrehlad.Length = 1 Then
                    prerDOVhod = HMTime.StringToDesCislo(CStr(foundDenPrehlad(0).Item("SumarPrerus") & ""), 1)
                    rowCalc("prerDOVdni") = 0
                    ' The day count is first taken from mTableSumarCD, from the column named by
                    ' the vacation code; if that lookup throws, the catch works it out as hours
                    ' divided by the daily length instead.
                    Try
                        foundDenPrehlad = mTableSumarCD.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "'")
                        If foundDenPrehlad.Length = 1 Then
                            rowCalc("prerDOVdni") = foundDenPrehlad(0).Item(Main.GlobalLib.Nastavenia.PrerusDOV)
                        End If
                    Catch Exc As Exception
                        foundDenPrehlad = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                                                "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusDOV & "'")
                        If foundDenPrehlad.Length = 1 AndAlso DenFondy > 0 Then
                            ' Fallback day count, e.g. 16 vacation hours with an 8-hour day gives
                            ' 2 days.
                            rowCalc("prerDOVdni") = (HMTime.StringToDesCislo(CStr(foundDenPrehlad(0).Item("SumarPrerus") & ""), 1)) / DenFondy
                        End If
                    End Try
                End If
                ' Unlike vacation, the sick-leave day count is set to 0 first for every employee
                ' and then filled from mTableSumarCD, or, if that throws, from hours divided by
                ' DenFondy.
                Try
                    rowCalc("prerPNSdni") = 0
                    foundDenPrehlad = mTableSumarCD.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "'")
                    If foundDenPrehlad.Length = 1 Then
                        rowCalc("prerPNSdni") = foundDenPrehlad(0).Item(Main.GlobalLib.Nastavenia.PrerusPNS)
                    End If
                Catch Exc As Exception
                    foundDenPrehlad = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                                                "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusPNS & "'")
                    If foundDenPrehlad.Length = 1 AndAlso DenFondy > 0 Then
                        rowCalc("prerPNSdni") = (HMTime.StringToDesCislo(CStr(foundDenPrehlad(0).Item("SumarPrerus") & ""), 1)) / DenFondy
                    End If
                End Try

                ' prerDOVdni is filled only when the vacation block ran, so only then are the
                ' vacation hours taken off the compensated hours, e.g. 24 - 16 = 8; an empty value
                ' turns into an empty string and keeps the full sum.
                If rowCalc("prerDOVdni") & "" <> "" Then
                    rowCalc("OdpracNahradaSum") = HMTime.StringToDesCislo(CStr(rowData("OdpracNahradaSum") & ""), 1) - prerDOVhod
                Else
                    rowCalc("OdpracNahradaSum") = HMTime.StringToDesCislo(CStr(rowData("OdpracNahradaSum") & ""), 1)
                End If
                rowCalc("PocetDniSv") = IntPocetSviatkov
                rowCalc("Pozn") = ""
                TableUdaje.Rows.Add(rowCalc)
            End If
        Next
        Return True
    End Function

#End Region

#Region "export pre 46"
    Private Function Export_46(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        ' The dialog fills two code lists: the first becomes TableZoznamPrerKD and feeds STA/LTA,
        ' the second becomes TableZoznamIneOdprac and is summed into NPH.
        Dim fObj As New frmDochZamExpZozPrer46
        Dim TableZoznamPrerInt As New DataTable
        TableZoznamPrerInt.Columns.Add("KodPrerus", GetType(String))
        TableZoznamPrerInt.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznamPrerInt.Columns.Add("NazovPrerus", GetType(String))
        Dim TableZoznamPrerExt As New DataTable
        TableZoznamPrerExt.Columns.Add("KodPrerus", GetType(String))
        TableZoznamPrerExt.Columns.Add("SkratkaPrerus", GetType(String))
        TableZoznamPrerExt.Columns.Add("NazovPrerus", GetType(String))

        fObj.TableZoznamPrerKD = TableZoznamPrerInt
        fObj.TableZoznamIneOdprac = TableZoznamPrerExt
        fObj.Init()
        ' On Cancel the dialog is disposed and False is returned before any column is added, so
        ' TableUdaje is left as it came.
        If fObj.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then fObj.Dispose() : Return False

        Dim bIsCurrentZam As Boolean
        Dim GRWT_Value As Decimal = 0 'suma fondu
        Dim PTF_Hodnota As Decimal = 0 'PTF
        Dim NRWT_Hodnota As Decimal = 0 'wsp(Kalendar.dlzka celodenna)

        Dim OT_Hodnota As Decimal   'rozdiel pracovny fond a skutocny fond
        Dim AL_Hodnota As Decimal   'dovolenka
        Dim STA_Hodnota As Decimal  'ltd lekar
        Dim LTA_Hodnota As Decimal  'ttd nemocensky listok
        Dim STALTA_Hodnota As Decimal
        Dim HW_Hodnota As Decimal   'odpracovany cas

        Dim Dlzka_H_Celodenne As Decimal = 0
        Dim DenFondy As Decimal = 0 'denny fond
        Dim DenPriemer As Decimal 'denny priemer zamestnanca za vybrane obdobie
        Dim mKalData As Kalendar

        Dim exportFondPresky As Decimal = 0
        Dim pomValue As Decimal = 0 ' pomocna premenna
        Dim prerValue As Decimal ' hodnota prerusenia

        Dim rowCalc As DataRow
        Dim foundRowPomArray() As DataRow
        Dim foundDenPrehlad() As DataRow


        ' The configured number of decimals is used both when converting times and when rounding
        ' the results.
        Dim iPocetDesMiest As Integer = Main.GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("PUID", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("PTF", GetType(Decimal))
        TableUdaje.Columns.Add("GRWT", GetType(Decimal))
        TableUdaje.Columns.Add("NRWT", GetType(Decimal))
        TableUdaje.Columns.Add("OT", GetType(Decimal))
        TableUdaje.Columns.Add("AL", GetType(Decimal))
        TableUdaje.Columns.Add("STA", GetType(Decimal))
        TableUdaje.Columns.Add("LTA", GetType(Decimal))
        TableUdaje.Columns.Add("STALTA", GetType(Decimal))
        TableUdaje.Columns.Add("HW", GetType(Decimal))
        TableUdaje.Columns.Add("NPH", GetType(Decimal))

        For Each rowData As DataRow In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                bIsCurrentZam = True
            Else
                If sOsCislo = rowData("OsCislo") Then
                    bIsCurrentZam = True
                Else
                    bIsCurrentZam = False
                End If
            End If

            If bIsCurrentZam Then
                'vypocet denneho priemeru
                If DenFondy = 0 Then
                    Dim iKalDen As Integer
                    Dim iPracDni As Integer 'pocet pracovnych dni
                    Dim mDate As Date
                    For iKalDen = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                        mDate = DateAdd(DateInterval.Day, iKalDen, ObdobieOd)
                        Select Case mDate.DayOfWeek
                            Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                                foundDenPrehlad = mTableDennyPrehlad.Select("Datum='" & mDate.ToShortDateString & "'")
                                If foundDenPrehlad(0).Item("Sviatok") = "0" Then ' je to pracovy den a nie je sviatok
                                    iPracDni += 1
                                End If
                        End Select
                    Next
                    'Denny fond
                    DenFondy = iPracDni * 8
                    'GRWT mame
                End If
                '--------------------------------------------------------------------
                'treba zistit, kolko je skutocny fond
                'zistit vstup zamestnanca pre prislusny mesiac
                Dim za As Zamestnanec
                ' Loads the full employee record; its PoznamkaZam goes out as PUID and its
                ' DovolenkaNarok feeds NRWT.
                CGlobalFrm.NacitajZamCelyObj(CStr(rowData("OsCislo")), za)

                rowCalc = TableUdaje.NewRow
                rowCalc("PUID") = za.PoznamkaZam
                rowCalc("OsCislo") = rowData("OsCislo")
                rowCalc("PriezMeno") = rowData("PriezMeno")
                GRWT_Value = HMTime.StringToDesCislo(CStr(rowData("Fond") & ""), iPocetDesMiest)  'ulozeny fond
                rowCalc("GRWT") = GRWT_Value
                ' Share of the fund, e.g. a stored fund of 88 hours against 176 gives 0.5, rounded
                ' mathematically to the configured decimals.
                PTF_Hodnota = CGlobalLibrary.zaokruhlenie2(GRWT_Value / DenFondy, CGlobalLibrary.eSposobZaokruhlovania.matematicky, iPocetDesMiest)
                rowCalc("PTF") = PTF_Hodnota

                ' Uses the calendar valid on the first day of the period; when none is returned,
                ' NRWT is written as -1, the no-employment marker.
                Main.GlobalLib.VratKalendarKuDnu(CStr(rowData("OsCislo")), ObdobieOd, mKalData)
                If Not mKalData Is Nothing Then
                    Dlzka_H_Celodenne = HMTime.TimeToHodinyDesCislo(mKalData.DlzkaCelodenne) 'celodenna dlzka v hod.
                    ' Fund less a twelfth of the yearly vacation entitlement in hours, e.g. 176 -
                    ' (25 / 12) * 8 = 159.333, rounded to 159.33 with two decimals.
                    NRWT_Hodnota = CGlobalLibrary.zaokruhlenie2(GRWT_Value - (za.DovolenkaNarok / 12) * Dlzka_H_Celodenne, CGlobalLibrary.eSposobZaokruhlovania.matematicky, iPocetDesMiest)
                    rowCalc("NRWT") = NRWT_Hodnota
                Else
                    rowCalc("NRWT") = -1 'bez pracovneho pomeru
                End If
                ' OT is the difference sum less NadcasMinMesiac, both in decimal hours.
                OT_Hodnota = HMTime.StringToDesCislo(CStr(rowData("RozdielSum") & ""), iPocetDesMiest) - HMTime.StringToDesCislo(CStr(rowData("NadcasMinMesiac") & ""), iPocetDesMiest)
                rowCalc("OT") = OT_Hodnota

                ' AL is written only when a vacation code is configured and the employee has a
                ' summary row for it; otherwise the column stays empty for that row.
                If Main.GlobalLib.Nastavenia.PrerusDOV <> "" Then 'dovolenka
                    foundDenPrehlad = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                            "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusDOV & "'")
                    If foundDenPrehlad.Length > 0 Then
                        AL_Hodnota = HMTime.StringToDesCislo(CStr(foundDenPrehlad(0).Item("SumarPrerus")), iPocetDesMiest)
                        rowCalc("AL") = AL_Hodnota
                    End If
                End If
                HW_Hodnota = HMTime.StringToDesCislo(CStr(rowData("OdpracovaneSum") & ""), iPocetDesMiest)
                rowCalc("HW") = HW_Hodnota


                ' NPH is the sum of summary hours for every code in the second dialog list that
                ' the employee has; codes without a row add nothing.
                rowCalc("NPH") = 0
                exportFondPresky = 0
                If fObj.TableZoznamIneOdprac.Rows.Count > 0 Then
                    For Each rowPrerus As DataRow In fObj.TableZoznamIneOdprac.Rows
                        foundRowPomArray = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                                "KodPrerus='" & rowPrerus("KodPrerus") & "'")
                        If foundRowPomArray.Length > 0 Then
                            exportFondPresky += HMTime.StringToDesCislo(CStr(foundRowPomArray(0).Item("SumarPrerus")), iPocetDesMiest)
                        End If
                    Next
                    rowCalc("NPH") = exportFondPresky
                End If

                ' pomValue is the employee's fund for the period; an interruption equal to it
                ' means the whole period was absence.
                pomValue = HMTime.StringToDesCislo(CStr(rowData("Fond") & ""), iPocetDesMiest)
                rowCalc("STA") = 0
                rowCalc("LTA") = 0
                LTA_Hodnota = 0
                '---------------------
                exportFondPresky = 0
                If fObj.TableZoznamPrerKD.Rows.Count > 0 Then
                    Dim mesiac As Integer
                    Dim rok As Integer
                    Dim bPrerPredch2 As Boolean

                    For Each rowPrerus As DataRow In fObj.TableZoznamPrerKD.Rows
                        bPrerPredch2 = False
                        foundRowPomArray = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " & _
                                "KodPrerus='" & rowPrerus("KodPrerus") & "'")
                        If foundRowPomArray.Length > 0 Then
                            prerValue = HMTime.StringToDesCislo(CStr(foundRowPomArray(0).Item("SumarPrerus")), iPocetDesMiest)
                            ' When an interruption covers the whole fund, the two months before
                            ' the period are checked in turn, January rolling back to December of
                            ' the previous year, and both must be closed full-month absences for
                            ' the case to count as long term.
                            If prerValue = pomValue Then ' LTA ************
                                mesiac = ObdobieOd.Month
                                rok = ObdobieOd.Year
                                If mesiac = 1 Then
                                    mesiac = 12
                                    rok -= 1
                                Else
                                    mesiac -= 1
                                End If
                                If TrvaniePrerusUzavCelyMesiac(CStr(rowData("OsCislo")), rok, mesiac, CStr(rowPrerus("KodPrerus"))) Then
                                    If mesiac = 1 Then
                                        mesiac = 12
                                        rok -= 1
                                    Else
                                        mesiac -= 1
                                    End If
                                    If TrvaniePrerusUzavCelyMesiac(CStr(rowData("OsCislo")), rok, mesiac, CStr(rowPrerus("KodPrerus"))) Then
                                        bPrerPredch2 = True
                                    End If
                                End If
                            End If
                            ' An interruption below the fund, or a whole-fund one without two
                            ' previous full months, is added to the short-term sum.
                            If prerValue < pomValue Or Not bPrerPredch2 Then ' STA ************
                                exportFondPresky += prerValue
                            End If
                        End If
                        ' The first code found to be long term sets LTA to its hours and ends the
                        ' scan, so codes after it are not added to the short-term sum.
                        If bPrerPredch2 Then
                            rowCalc("LTA") = prerValue
                            Exit For
                        End If
                    Next
                    ' STA is written only when no long-term absence was found, so at most one of
                    ' STA and LTA is non-zero.
                    If rowCalc("LTA") = 0 Then
                        rowCalc("STA") = exportFondPresky
                    End If
                End If
                ' Both parts were set to 0 before the scan, so the sum is defined even when the
                ' first dialog list is empty.
                rowCalc("STALTA") = rowCalc("STA") + rowCalc("LTA")
                '---------------------
                TableUdaje.Rows.Add(rowCalc)
            End If
        Next

        ' The dialog is kept until here because its two code lists are read for every employee in
        ' the loop.
        fObj.Dispose()
        Return True
    End Function
#End Region

#Region "export pre 55 - servis"
    Private Function Export_55(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        ' PC is a running number and PSL takes the StrListky value of the summary row.
        TableUdaje.Columns.Add("PC", GetType(Short))
        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("PSL", GetType(Short))

        Dim bIsCurrentZam As Boolean
        Dim pcCounter As Integer = 0
        Dim rowCalc As DataRow
        For Each rowData As DataRow In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                bIsCurrentZam = True
            Else
                If sOsCislo = rowData("OsCislo") Then
                    bIsCurrentZam = True
                Else
                    bIsCurrentZam = False
                End If
            End If

            If bIsCurrentZam Then
                ' The counter grows only for rows that pass the filter, so the exported rows are
                ' numbered 1, 2, 3 in table order.
                pcCounter += 1
                rowCalc = TableUdaje.NewRow
                rowCalc("PC") = pcCounter
                rowCalc("KodOrg") = rowData("KodOrg") & ""
                rowCalc("OsCislo") = rowData("OsCislo")
                rowCalc("PriezMeno") = rowData("PriezMeno")
                ' StrListky goes into a Short column, so DataRow has to convert the value to Short
                ' when it is assigned.
                rowCalc("PSL") = rowData("StrListky")

                TableUdaje.Rows.Add(rowCalc)
            End If
        Next
        Return True
    End Function
#End Region

End Class
