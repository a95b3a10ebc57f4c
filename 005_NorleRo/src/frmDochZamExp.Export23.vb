' Builds a per-employee, per-day grid from the attendance summary for export, after the user
' confirms an interruption list in a dialog. Each employee row gets one text cell for every day
' from ObdobieOd to ObdobieDo. A cell holds "/" for a counted worked day, an interruption mark,
' "Sv" or nothing, and the row also carries decimal totals converted from hours to 8-hour days.
' Worked hours are first reduced by whole-day interruptions that the codebook counts toward
' working time. The remainder is then spent greedily on eligible days from the start of the
' period. A whole-day interruption that falls on a day with no fund, or with Sviatok "2", is moved
' to a nearby worked day.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits Form

#Region "Export_23"
    ''' <summary>
    ''' Returns False if the dialog is cancelled, or if a whole-day interruption's code does not
    ''' match exactly one codebook row. Otherwise it appends one row per selected employee to
    ''' TableUdaje and returns True. An empty sOsCislo exports every row of mTableSumarDoch.
    ''' TableUdaje must arrive without these columns, because Columns.Add throws on a duplicate
    ''' name.
    ''' </summary>
    Private Function Export_23(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim DaPouzivat As Boolean
        Dim formPrer As New frmDochZamExpZozPrer
        Dim tablePrer As New DataTable


        ' Whatever rows tablePrer holds after the dialog closes decide which PRER_ columns exist
        ' and which summaries are exported; formPrer.TableZoznam is later handed to
        ' VratTrvaniaPreruseni.
        tablePrer.Columns.Add("KodPrerus", GetType(String))
        tablePrer.Columns.Add("SkratkaPrerus", GetType(String))
        tablePrer.Columns.Add("NazovPrerus", GetType(String))
        formPrer.TableZoznam = tablePrer
        formPrer.Init(frmDochZamExpZozPrer.eModZoznam.Export23, "")

        ' Cancelling disposes the dialog and returns before TableUdaje is touched.
        If formPrer.ShowDialog(Me) = DialogResult.Cancel Then
            formPrer.Dispose()
            Export_23 = False
            Exit Function
        End If

        ' Must run before the day loop, where PridajPoznamku attaches a note to each day without a
        ' whole-day interruption.
        VytvorTablePoznamky()
        Dim desatinne_miesta As Integer = Main.GlobalLib.Nastavenia.ExcelPocDesM
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        ' DateDiff gives the day count between the bounds, so the loop is inclusive: 1 to 3 March
        ' gives i = 0..2 and columns DEN1_3, DEN2_3, DEN3_3. The name has no year, so the period
        ' must stay under a year or names repeat and Add throws.
        For i As Integer = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
            Dim datum_den As Date = DateAdd(DateInterval.Day, i, ObdobieOd)
            Dim celname As String = "DEN" & DateAndTime.Day(datum_den) & "_" & Month(datum_den)
            TableUdaje.Columns.Add(celname, GetType(String))
        Next
        TableUdaje.Columns.Add("Fondd", GetType(Decimal))
        TableUdaje.Columns.Add("OdprPd", GetType(Decimal))
        TableUdaje.Columns.Add("OdprSd", GetType(Decimal))
        TableUdaje.Columns.Add("Rozdiel", GetType(Decimal))
        TableUdaje.Columns.Add("NahrSv", GetType(Decimal))

        ' Filled per employee from mTableSumarPrer further down; a code with no summary row leaves
        ' its cell DBNull.
        For Each rowPrer As DataRow In tablePrer.Rows
            TableUdaje.Columns.Add("PRER_" & rowPrer("KodPrerus"), GetType(Decimal))
        Next

        TableUdaje.Columns.Add("Premie", GetType(Decimal))
        TableUdaje.Columns.Add("Celkom", GetType(Decimal))

        Dim pocet_dni As Integer = 0

        ' Hours per day used in every hours-to-days conversion, and the fixed amount removed for
        ' each whole-day interruption that counts as working time.
        Dim fondH As New Decimal
        fondH = 8

        Dim cisprerObj As CBaseClass
        Dim table_cisprer As DataTable
        ' The interruption codebook is loaded once for all employees; the first day pass looks up
        ' each whole-day interruption's KodPrerus here to read PracDoba.
        cisprerObj = New PrerusenieOp
        cisprerObj.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        cisprerObj.LoadData()
        table_cisprer = cisprerObj.cisDataTable

        ' Same inclusive bound as the column loop, so both day passes visit exactly the DEN
        ' columns created above.
        Dim dni_obdobia As Integer = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
        For Each riadok As DataRow In mTableSumarDoch.Rows
            Dim riadok_export As DataRow
            Dim FondSum As Decimal = 0
            Dim OdpracovaneSum As Decimal = 0
            Dim OdpracovaneFond As Decimal = 0
            Dim NeodpracSvSum As Decimal = 0
            Dim RozdielSum As Decimal = 0
            Dim OdpracovanePremie As Decimal = 0
            Dim NemocnicaZam As Boolean = False
            ' pocet_dni counts this employee's "/" days and becomes OdprPd; OdpracovaneFond is the
            ' fund already spent on those days.
            pocet_dni = 0

            If sOsCislo = "" Then
                DaPouzivat = True
            ElseIf sOsCislo = riadok("OsCislo") Then
                DaPouzivat = True
            Else
                DaPouzivat = False
            End If

            If DaPouzivat = True Then
                riadok_export = TableUdaje.NewRow()


                riadok_export("OsCislo") = riadok("OsCislo")
                riadok_export("PriezMeno") = riadok("PriezMeno")

                FondSum = HMTime.StringToDesCislo(riadok("Fond") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                ' Hours become days at 8 hours each, rounded down (dole) to ExcelPocDesM
                ' decimals; a fund of 168 hours gives 21.
                riadok_export("Fondd") = CGlobalLibrary.zaokruhlenie2(FondSum / fondH, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)
                ' Rozdiel and NahrSv use the same divide-by-8, round-down conversion as Fondd.
                ' OdpracovaneSum stays in hours because the next pass reduces it before
                ' conversion.
                RozdielSum = HMTime.StringToDesCislo(riadok("RozdielSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                riadok_export("Rozdiel") = CGlobalLibrary.zaokruhlenie2(RozdielSum / fondH, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)
                OdpracovaneSum = HMTime.StringToDesCislo(riadok("OdpracovaneSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                NeodpracSvSum = HMTime.StringToDesCislo(riadok("NeodpracSvSum") & "", Main.GlobalLib.Nastavenia.ExcelPocDesM)
                riadok_export("NahrSv") = CGlobalLibrary.zaokruhlenie2(NeodpracSvSum / fondH, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)
                ' First pass: each day with a whole-day (Trvanie=1) interruption whose codebook
                ' PracDoba is "1" or "2" removes 8 hours from OdpracovaneSum. Those hours are then
                ' not spent on "/" days. Example: 168 worked hours with two such days leaves 152,
                ' which is 19 in OdprSd.
                For i As Integer = 0 To dni_obdobia
                    Dim datumDen As Date = DateAdd(DateInterval.Day, i, ObdobieOd)
                    Dim podmienka As String = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                            "Datum='" & datumDen & "' AND " &
                            "Trvanie=1"
                    Dim vyr() As DataRow = mTableZoznamCD.Select(podmienka)
                    If vyr.Length > 0 Then
                        Dim vyrCiselnik() As DataRow
                        vyrCiselnik = table_cisprer.Select("KodPrerus='" & vyr(0)("KodPrerus") & "'")
                        ' Zero or several codebook matches abort the whole export; rows already
                        ' added for earlier employees stay in TableUdaje.
                        If vyrCiselnik.Length <> 1 Then
                            MsgBox("Chyba pri načítaní prerušenia.", MsgBoxStyle.Exclamation)
                            formPrer.Dispose()
                            Return False
                        End If
                        If vyrCiselnik(0)("PracDoba") = "1" Or vyrCiselnik(0)("PracDoba") = "2" Then

                            OdpracovaneSum -= fondH
                        End If
                    End If

                Next

                ' Second pass fills the day cells in date order; later steps read cells written
                ' for earlier days, so the order matters.
                For i As Integer = 0 To dni_obdobia
                    NemocnicaZam = False
                    Dim datumDen As Date = DateAdd(DateInterval.Day, i, ObdobieOd)
                    Dim nazov_stlpca As String = "DEN" & DateAndTime.Day(datumDen) & "_" & Month(datumDen)
                    Dim podmienka As String = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                            "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "'"
                    Dim dennyVyr() As DataRow
                    dennyVyr = mTableDennyPrehlad.Select(podmienka)

                    ' Expects mTableDennyPrehlad to have a row for every employee and day of the
                    ' period; an empty result throws on dennyVyr(0).
                    Dim dennyFond As Decimal = HMTime.StringToDesCislo(dennyVyr(0)("Fond") & "", desatinne_miesta)

                    ' A day with fund, Sviatok "2" and unworked-holiday hours shows "Sv".
                    ' NemocnicaZam records this so that a moved interruption leaves "Sv" behind
                    ' instead of an empty cell.
                    If dennyFond > 0 AndAlso dennyVyr(0)("Sviatok") & "" = "2" _
                            AndAlso HMTime.StringToDesCislo(dennyVyr(0)("NeodpracSv") & "", desatinne_miesta) > 0 Then
                        riadok_export(nazov_stlpca) = "Sv"
                        NemocnicaZam = True
                    End If
                    podmienka = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                            "Datum='" & datumDen & "' AND " &
                            "Trvanie=1"
                    Dim vyr() As DataRow
                    vyr = mTableZoznamCD.Select(podmienka)
                    ' A whole-day interruption overwrites any "Sv" written above. When its text
                    ' matches PrerusPNS, compared case-insensitively, it always stays on this day.
                    If vyr.Length > 0 Then
                        riadok_export(nazov_stlpca) = vyr(0)("Prerusenie")
                        If vyr(0)("Prerusenie").toupper = Main.GlobalLib.Nastavenia.PrerusPNS Then
                            riadok_export(nazov_stlpca) = vyr(0)("Prerusenie")
                        ElseIf (dennyFond = 0 Or dennyVyr(0)("Sviatok") & "" = "2") Then
                            ' treba od tohoto dna doľava nájsť predchádzajúci výrobný deň a presunúť tam tento príchod
                            Dim dniPredchadzajuceDoNemoc As Integer
                            Dim ukoncenePresuvanie As Boolean = False
                            If i > 0 Then

                                ' Walks back to the nearest earlier day marked "/" and replaces
                                ' that mark with the interruption. It then undoes that day's
                                ' counting: its fund leaves OdpracovaneFond and pocet_dni drops by
                                ' one. Example: "/" on day 3 with fund 8 and an interruption on
                                ' day 4 with fund 0. Day 3 shows the interruption and
                                ' OdpracovaneFond falls by 8, so a later eligible day can still
                                ' take a "/".
                                For dniPredchadzajuceDoNemoc = i - 1 To 0 Step -1
                                    Dim datumPredchadzajuceDoNemoc As Date = DateAdd(DateInterval.Day, dniPredchadzajuceDoNemoc, ObdobieOd)
                                    Dim nazov_stlpcaPredchadzajuce As String = "DEN" & DateAndTime.Day(datumPredchadzajuceDoNemoc) &
                                        "_" & Month(datumPredchadzajuceDoNemoc)

                                    If riadok_export(nazov_stlpcaPredchadzajuce) & "" = "/" Then
                                        riadok_export(nazov_stlpcaPredchadzajuce) = vyr(0)("Prerusenie")
                                        If NemocnicaZam Then
                                            riadok_export(nazov_stlpca) = "Sv"
                                        Else
                                            riadok_export(nazov_stlpca) = ""
                                        End If

                                        podmienka = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                                   "Datum='" & datumPredchadzajuceDoNemoc & "'"
                                        Dim cd_denneVyrPredchadzajuce() As DataRow

                                        cd_denneVyrPredchadzajuce = mTableDennyPrehlad.Select(podmienka)
                                        Dim prechadzajucaVypracovane As Decimal = HMTime.StringToDesCislo(cd_denneVyrPredchadzajuce(0)("Fond") & "", desatinne_miesta)
                                        OdpracovaneFond -= prechadzajucaVypracovane
                                        pocet_dni -= 1
                                        ukoncenePresuvanie = True
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Runs when no earlier "/" exists, including on the first day. It
                            ' takes the first later day that has fund, Sviatok "0", an empty cell
                            ' and no whole-day interruption of its own. No budget change is
                            ' needed, since that day was not counted yet; its filled cell keeps it
                            ' from getting "/" when the loop reaches it. If no such day exists,
                            ' the mark stays on the current day.
                            If Not ukoncenePresuvanie Then
                                If i < dni_obdobia Then
                                    For dniBuduceDoNemoc As Integer = i + 1 To dni_obdobia
                                        Dim datumBuduceDoNemoc As Date = DateAdd(DateInterval.Day, dniBuduceDoNemoc, ObdobieOd)
                                        Dim nazov_stlpcaBuduce As String = "DEN" & DateAndTime.Day(datumBuduceDoNemoc) &
                                            "_" & Month(datumBuduceDoNemoc)

                                        podmienka = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                                        "Datum='" & datumBuduceDoNemoc & "'"
                                        Dim cd_denneVyrBuduce() As DataRow

                                        cd_denneVyrBuduce = mTableDennyPrehlad.Select(podmienka)
                                        Dim buducaVypracovane As Decimal = HMTime.StringToDesCislo(cd_denneVyrBuduce(0)("Fond") & "", desatinne_miesta)

                                        If buducaVypracovane > 0 And cd_denneVyrBuduce(0)("Sviatok") & "" = "0" AndAlso
                      riadok_export(nazov_stlpcaBuduce) & "" = "" Then
                                            podmienka = "OsCislo='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                               "Datum='" & datumBuduceDoNemoc & "' AND " &
                               "Trvanie=1"
                                            Dim vyrBuduce() As DataRow
                                            vyrBuduce = mTableZoznamCD.Select(podmienka)
                                            If vyrBuduce.Length = 0 Then
                                                riadok_export(nazov_stlpcaBuduce) = vyr(0)("Prerusenie")
                                                If NemocnicaZam Then
                                                    riadok_export(nazov_stlpca) = "Sv"
                                                Else
                                                    riadok_export(nazov_stlpca) = ""
                                                End If
                                                Exit For
                                            End If
                                        End If

                                    Next
                                End If
                            End If

                        End If
                    Else
                        ' musime načítať trvanie
                        Dim poznamka As String
                        ' Days without a whole-day interruption get a note built from the
                        ' durations of the listed interruptions, stored under this day's column
                        ' and employee.
                        poznamka = VratTrvaniaPreruseni(datumDen, formPrer.TableZoznam, Nothing, riadok("OsCislo"), -1, -1, -1)
                        PridajPoznamku(nazov_stlpca, riadok("OsCislo"), poznamka)
                        ' Greedy filling: an ordinary working day with an empty cell gets "/" only
                        ' while the counted funds stay within OdpracovaneSum. Example: 36 hours
                        ' worked and daily funds of 8. The first four such days get "/" (32), the
                        ' fifth would need 40 and is skipped, but a later 4-hour day still fits.
                        If dennyFond > 0 AndAlso dennyVyr(0)("Sviatok") & "" = "0" AndAlso
                riadok_export(nazov_stlpca) & "" = "" Then
                            If OdpracovaneFond + dennyFond <= OdpracovaneSum Then
                                OdpracovaneFond += dennyFond
                                riadok_export(nazov_stlpca) = "/"
                                pocet_dni += 1
                            End If
                        End If
                    End If

                Next

                ' Each listed interruption's summed hours are converted to days the same way; only
                ' the first matching summary row is used.
                For Each riadokPrer As DataRow In tablePrer.Rows
                    Dim prerSumar() As DataRow
                    prerSumar = mTableSumarPrer.Select("OsCislo ='" & Replace(riadok("OsCislo") & "", "'", "''") & "' AND " &
                                                       "KodPrerus='" & riadokPrer("KodPrerus") & "'")
                    If prerSumar.Length > 0 Then
                        Dim sumarPrer As Decimal = HMTime.StringToDesCislo(prerSumar(0)("SumarPrerus"), Main.GlobalLib.Nastavenia.ExcelPocDesM)
                        riadok_export("PRER_" & riadokPrer("KodPrerus")) = CGlobalLibrary.zaokruhlenie2(sumarPrer / fondH, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)
                    End If
                Next
                ' OdprPd is the count of "/" days; OdprSd is the reduced OdpracovaneSum in days,
                ' e.g. 152 hours gives 19.
                riadok_export("OdprPd") = CGlobalLibrary.zaokruhlenie2(pocet_dni, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)
                riadok_export("OdprSd") = CGlobalLibrary.zaokruhlenie2(OdpracovaneSum / fondH, CGlobalLibrary.eSposobZaokruhlovania.dole, Main.GlobalLib.Nastavenia.ExcelPocDesM)

                TableUdaje.Rows.Add(riadok_export)

            End If
        Next

        ' The dialog is disposed here or on an early return, after its TableZoznam was last used.
        formPrer.Dispose()
        formPrer = Nothing


        Export_23 = True
    End Function
#End Region

End Class
