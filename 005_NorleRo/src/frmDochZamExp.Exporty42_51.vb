' Builds two attendance exports for this form, each filling TableUdaje with one row per employee,
' one column per day and total columns, and TableAdresData with workbook cell addresses and their
' header texts. Both first show frmDochZamExpZozPrer so the user picks interruption types into
' TableZozPrer; cancelling returns False and builds nothing. They then read the form's shared
' tables mTableSumarDoch (one row per employee), mTableDennyPrehlad (daily totals) and
' mTableZoznamCD (interruption records) for ObdobieOd to ObdobieDo. Export_42 also records day
' notes through PridajPoznamku after calling VytvorTablePoznamky. Option Compare Text makes every
' string comparison here case-insensitive, including the employee number match and the "S" flag.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once rows are built. An empty sOsCislo exports every employee in
    ''' mTableSumarDoch; otherwise only rows whose OsCislo matches are exported.
    ''' </summary>
    Private Function Export_42(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim frmZozPrer As New frmDochZamExpZozPrer
        Dim TableZozPrer As New DataTable
        ' The dialog fills these columns. StrListky "S" lets a full-day interruption of that type
        ' earn a meal voucher; ZobrazPlus is not read in this method.
        TableZozPrer.Columns.Add("KodPrerus", GetType(String))
        TableZozPrer.Columns.Add("SkratkaPrerus", GetType(String))
        TableZozPrer.Columns.Add("NazovPrerus", GetType(String))
        TableZozPrer.Columns.Add("StrListky", GetType(String))
        TableZozPrer.Columns.Add("ZobrazPlus", GetType(String))

        frmZozPrer.TableZoznam = TableZozPrer
        frmZozPrer.Init(frmDochZamExpZozPrer.eModZoznam.Export42, "")

        ' On Cancel the dialog is released and TableUdaje and TableAdresData are left untouched.
        If frmZozPrer.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frmZozPrer.Dispose()
            Return False
        End If

        VytvorTablePoznamky()

        Dim i As Integer
        Dim rowPrerus As DataRow, rowAdr As DataRow, sCol As String
        Dim PocDesM As Decimal, iPocDesM As Integer
        Dim dDatum As Date
        Dim znakStlpca As Integer
        Dim rowData As DataRow
        Dim rowUdaje As DataRow
        Dim aFiltre() As DataRow, rowZdrojCD() As DataRow, rowZdrojSum() As DataRow
        Dim sPoznamka As String, sPrerusSkratka As String
        Dim sZobrazPlus As String
        Dim iPracovneDni As Integer
        Dim iSvatky As Integer
        Dim sSumarPrerus As String
        Dim iPocStrListky As Integer
        Dim i2 As Integer
        Dim PocDesMZam As Decimal
        Dim PocDesOdprac As Decimal
        Dim iPocDov As Integer
        Dim Vykonat As Boolean
        Dim sFilter As String

        iPocStrListky = 0
        ' Number of decimal places used when HMTime turns the daily time strings into decimals.
        iPocDesM = GlobalLib.Nastavenia.ExcelPocDesM

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        ' Always 31 day columns starting at ObdobieOd, named DEN{day}_{month}: a start of 1
        ' February gives DEN1_2 to DEN28_2, then DEN1_3 to DEN3_3. The day loop below writes to
        ' these names, so the period must not exceed 31 days; days past ObdobieDo stay empty.
        For i = 0 To 30
            dDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
            sCol = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)
            TableUdaje.Columns.Add(sCol, GetType(String))
        Next
        TableUdaje.Columns.Add("POD", GetType(String))
        TableUdaje.Columns.Add("FOND", GetType(String))
        TableUdaje.Columns.Add("ODPRACOVANE", GetType(String))
        TableUdaje.Columns.Add("NAHRADY", GetType(String))
        TableUdaje.Columns.Add("ROZDIEL", GetType(String))
        TableUdaje.Columns.Add("STRLISTKY", GetType(String))
        TableUdaje.Columns.Add("SV", GetType(String))


        ' Header addresses are "A" plus a letter plus row 8, the letter starting at O and moving
        ' one per selected interruption: the first goes to AO8, the second to AP8.
        znakStlpca = Asc("O")

        For Each rowPrerus In TableZozPrer.Rows
            TableUdaje.Columns.Add("PRER_" & rowPrerus("KodPrerus"), GetType(String))
            rowAdr = TableAdresData.NewRow

            rowAdr.Item("Range") = "A" & Chr(znakStlpca) & "8"
            rowAdr.Item("Hodnota") = rowPrerus("SkratkaPrerus")
            TableAdresData.Rows.Add(rowAdr)

            znakStlpca += 1
        Next

        rowAdr = TableAdresData.NewRow
        ' & binds looser than +, so the row number is added up first: with 20 employees the text
        ' goes to A30, two rows below the last data row that starts at row 8.
        rowAdr.Item("Range") = "A" & 8 + mTableSumarDoch.Rows.Count + 2
        rowAdr.Item("Hodnota") = "Schválil"
        rowAdr.Item("AkNieJe") = "1"
        TableAdresData.Rows.Add(rowAdr)


        Dim aPrerusSC As String()

        ' PrerusSC is a comma-separated list of interruption codes, each also used below as a
        ' column name of mTableDennyPrehlad. When the setting is empty, aPrerusSC stays Nothing
        ' and those columns are skipped.
        If GlobalLib.Nastavenia.PrerusSC <> "" Then
            aPrerusSC = Split(GlobalLib.Nastavenia.PrerusSC, ",")
        End If

        ' Loads the full codebook of interruption types; it is searched by KodPrerus to get the
        ' abbreviation shown in a day cell.
        Dim oPreru As CBaseClass = New PrerusenieOp
        oPreru.Init(GlobalLib.DBConnection, False, "", "", False)
        oPreru.LoadData()

        Dim TablePreru As DataTable
        TablePreru = oPreru.cisDataTable

        For Each rowData In mTableSumarDoch.Rows
            ' Working days, holidays and meal vouchers are counted per employee, so they restart
            ' for each row.
            iPracovneDni = 0
            iSvatky = 0
            iPocStrListky = 0

            If sOsCislo = "" Then
                Vykonat = True
            ElseIf sOsCislo = rowData("OsCislo") Then
                Vykonat = True
            Else
                Vykonat = False
            End If

            If Vykonat Then
                rowUdaje = TableUdaje.NewRow
                rowUdaje.Item("PriezMeno") = rowData("PriezMeno")
                rowUdaje.Item("OsCislo") = rowData("OsCislo")

                ' DateDiff is inclusive here through the 0-based loop: 1st to 31st gives 30, so 31
                ' days are processed.
                For i = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                    sPrerusSkratka = ""
                    sPoznamka = ""
                    PocDesM = 0
                    iPocDov = 0
                    PocDesOdprac = 0
                    PocDesMZam = 0

                    ' Single quotes in the employee number are doubled so they cannot end the
                    ' Select string early. rowZdrojCD(0) is read below without a length check, so
                    ' mTableDennyPrehlad must hold a row for every employee and day.
                    sFilter = "OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                         "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "'"
                    rowZdrojCD = mTableDennyPrehlad.Select(sFilter)

                    sFilter = "OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                         "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "' AND " &
                         "(Trvanie=1)"
                    ' Only full-day records (Trvanie=1) are taken; if several exist, the first one
                    ' decides the cell text.
                    aFiltre = mTableZoznamCD.Select(sFilter)

                    dDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
                    sCol = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)

                    If aFiltre.Length > 0 Then
                        If aFiltre(0).Item("Trvanie") = 1 Then
                            rowUdaje.Item(sCol) = aFiltre(0).Item("Prerusenie")

                            Dim aZamPrerus() As DataRow

                            ' A voucher is counted only when the day's interruption is one the
                            ' user selected and its StrListky flag is "S".
                            aZamPrerus = TableZozPrer.Select("KodPrerus='" & aFiltre(0).Item("KodPrerus") & "'")

                            If aZamPrerus.Length > 0 Then
                                If (aZamPrerus(0).Item("StrListky") & "") = "S" Then
                                    iPocStrListky += 1
                                End If
                            End If
                        End If

                        ' Even on a full-day interruption day, any worked time makes it a working
                        ' day, but it earns no voucher through worked time.
                        PocDesM = HMTime.StringToDesCislo(rowZdrojCD(0).Item(mDochZam.KodStlpcaOdprac) & "", iPocDesM)

                        If PocDesM > 0 Then
                            iPracovneDni += 1
                        End If
                    Else
                        ' Days without a full-day interruption get the text of their other
                        ' interruptions as a cell note; a non-empty note adds " +" to the cell
                        ' text.
                        sPoznamka = VratTrvaniaPreruseni(dDatum, frmZozPrer.TableZoznam, Nothing, rowData("OsCislo"), -1, -1, -1)

                        PridajPoznamku(sCol, rowData("OsCislo"), sPoznamka)

                        sZobrazPlus = ""

                        If sPoznamka <> "" Then
                            sZobrazPlus = " +"
                        End If

                        ' Sviatok "2" marks a holiday: the cell shows "s", the holiday count rises
                        ' and worked time is not evaluated.
                        If rowZdrojCD(0).Item("Sviatok") = "2" Then
                            iSvatky += 1
                            rowUdaje.Item(sCol) = "s"
                        Else
                            PocDesM = HMTime.StringToDesCislo(rowZdrojCD(0).Item(mDochZam.KodStlpcaOdprac) & "", iPocDesM)
                            PocDesMZam = PocDesM

                            ' PrerusDOV names another daily column. CInt rounds its value to a
                            ' whole number (2.5 becomes 2, 3.5 becomes 4), which is added to
                            ' worked time and kept for the voucher test.
                            If GlobalLib.Nastavenia.PrerusDOV <> "" Then
                                iPocDov = CInt(HMTime.StringToDesCislo(rowZdrojCD(0).Item(GlobalLib.Nastavenia.PrerusDOV) & "", iPocDesM))
                                PocDesM += iPocDov
                            End If


                            If PocDesM > 0 Then
                                PocDesOdprac = 0

                                ' Sums the hours of every PrerusSC column into PocDesOdprac. The
                                ' abbreviation comes from the last code with a positive value that
                                ' appears exactly once in the codebook.
                                If Not (aPrerusSC Is Nothing) Then
                                    If aPrerusSC.Length > 0 Then
                                        For i2 = 0 To aPrerusSC.Length - 1
                                            Dim decSC As Decimal
                                            Dim aCis() As DataRow

                                            decSC = HMTime.StringToDesCislo(rowZdrojCD(0).Item(aPrerusSC(i2)) & "", iPocDesM)
                                            PocDesOdprac += decSC

                                            If decSC > 0 Then
                                                aCis = TablePreru.Select("KodPrerus='" & aPrerusSC(i2) & "'")
                                                If aCis.Length = 1 Then
                                                    sPrerusSkratka = aCis(0).Item("SkratkaPrerus")
                                                End If
                                            End If
                                        Next
                                    End If
                                End If

                                ' PocDesMZam becomes worked time minus those interruption hours.
                                If PocDesOdprac > 0 Then
                                    PocDesMZam = Decimal.Subtract(PocDesMZam, PocDesOdprac)
                                End If
                                ' A voucher needs more than 4 hours after adding the rounded
                                ' PrerusDOV value back. Example: 6.5 worked and 2 in a PrerusSC
                                ' column leave 4.5, so a voucher is counted and the cell shows "/"
                                ' plus the abbreviation.
                                If PocDesMZam + iPocDov > 4 Then
                                    iPocStrListky += 1
                                End If
                                iPracovneDni += 1


                                ' Cell codes: "/" means more than 4 remaining hours; the
                                ' abbreviation is added only when PrerusSC hours exist; " +" flags
                                ' a note.
                                If PocDesOdprac > 0 Then
                                    If PocDesMZam > 4 Then
                                        rowUdaje.Item(sCol) = "/" & sPrerusSkratka & sZobrazPlus
                                    Else
                                        rowUdaje.Item(sCol) = sPrerusSkratka & sZobrazPlus
                                    End If
                                Else
                                    If PocDesMZam > 4 Then
                                        rowUdaje.Item(sCol) = "/" & sZobrazPlus
                                    Else
                                        ' "<4" appears only when there is no note; with a note the
                                        ' cell shows just " +". Example: 3 hours worked, no
                                        ' interruption and no note gives "<4".
                                        If sZobrazPlus = "" Then
                                            sZobrazPlus = "<4"
                                        End If

                                        rowUdaje.Item(sCol) = sZobrazPlus
                                    End If
                                End If


                            End If


                        End If


                    End If

                Next

                ' Totals are written after all days are processed.
                rowUdaje.Item("POD") = iPracovneDni
                rowUdaje.Item("STRLISTKY") = iPocStrListky

                ' With StravneListky set to "1", the voucher count computed above is replaced by
                ' the StrListky value from the employee's summary row.
                If GlobalLib.Nastavenia.StravneListky = "1" Then
                    rowUdaje.Item("STRLISTKY") = rowData("StrListky") & ""
                End If

                ' Summary times are converted with one decimal place, unlike the day values, which
                ' use ExcelPocDesM.
                rowUdaje.Item("FOND") = HMTime.StringToDesCislo(rowData("Fond") & "", 1)
                rowUdaje.Item("ODPRACOVANE") = HMTime.StringToDesCislo(rowData("OdpracovaneSum") & "", 1)
                rowUdaje.Item("NAHRADY") = HMTime.StringToDesCislo(rowData("OdpracNahradaSum") & "", 1)
                rowUdaje.Item("ROZDIEL") = HMTime.StringToDesCislo(rowData("RozdielSum") & "", 1)

                rowUdaje.Item("SV") = iSvatky

                ' Fills each PRER_ column from mTableSumarPrer; when no summary row exists for
                ' that code, the cell is never assigned.
                For Each rowPrerus In TableZozPrer.Rows
                    rowZdrojSum = mTableSumarPrer.Select("OsCislo ='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                                                     "KodPrerus='" & rowPrerus("KodPrerus") & "'")

                    If rowZdrojSum.Length > 0 Then
                        sSumarPrerus = rowZdrojSum(0).Item("SumarPrerus") & ""

                        If sSumarPrerus <> "" Then
                            rowUdaje.Item("PRER_" & rowPrerus("KodPrerus")) = HMTime.StringToDesCislo(sSumarPrerus, 1)
                        Else
                            rowUdaje.Item("PRER_" & rowPrerus("KodPrerus")) = ""
                        End If

                    End If
                Next

                TableUdaje.Rows.Add(rowUdaje)
            End If

        Next

        ' The dialog is kept open until here because TableZoznam was still passed to
        ' VratTrvaniaPreruseni in the day loop.
        frmZozPrer.Dispose()
        frmZozPrer = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Same period and employee filtering as Export_42, but day cells show the interruption, "sv"
    ''' or "X", and per-interruption columns hold counts of full-day records.
    ''' </summary>
    Private Function Export_51(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim frmZozPrer As New frmDochZamExpZozPrer
        Dim TableZozPrer As New DataTable
        TableZozPrer.Columns.Add("KodPrerus", GetType(String))
        TableZozPrer.Columns.Add("SkratkaPrerus", GetType(String))
        TableZozPrer.Columns.Add("NazovPrerus", GetType(String))

        frmZozPrer.TableZoznam = TableZozPrer
        frmZozPrer.Init(frmDochZamExpZozPrer.eModZoznam.Export51, "")

        If frmZozPrer.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            frmZozPrer.Dispose()
            Return False
        End If

        ' Only TableZozPrer is needed after the dialog closes, so the dialog is released at once.
        frmZozPrer.Dispose()

        VytvorTablePoznamky()

        Dim i As Integer
        Dim rowPrerus As DataRow, rowAdr As DataRow, sCol As String
        Dim iPocDesM As Integer
        Dim dDatum As Date
        Dim znakStlpca As Integer
        Dim rowData As DataRow
        Dim rowUdaje As DataRow
        Dim rowZdrojCD() As DataRow
        Dim PocetDni As Integer
        Dim PracDniOdpracovane As Integer
        Dim PocetSvatkov As Integer
        Dim TableZdrojZoz As DataTable
        Dim rowZdrojZoz As DataRow
        Dim Prerus As Prerusenie
        Dim OpPrerus As PrerusenieOp
        Dim rowZdrojFilter() As DataRow
        Dim rowZdrojCdFilter() As DataRow
        Dim PocetDniPrerus As Integer
        Dim PocDesM As Decimal
        Dim aFiltre() As DataRow
        Dim Vykonat As Boolean
        Dim sFilter As String

        iPocDesM = GlobalLib.Nastavenia.ExcelPocDesM

        Dim oPreru As CBaseClass = New PrerusenieOp
        oPreru.Init(GlobalLib.DBConnection, False, "", "", False)
        oPreru.LoadData()

        TableZdrojZoz = oPreru.cisDataTable

        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        For i = 0 To 30
            dDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
            sCol = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)
            TableUdaje.Columns.Add(sCol, GetType(String))
        Next
        TableUdaje.Columns.Add("POCETDNI", GetType(String))

        ' Headers go to row 5 starting at AI. Until the employee loop, PocetSvatkov serves as the
        ' column offset rather than a holiday count.
        znakStlpca = Asc("I")
        PocetSvatkov = 0
        OpPrerus = New PrerusenieOp

        ' First pass adds interruption types whose PracDoba is "1" or "2". rowZdrojFilter(0) is
        ' used unchecked, so every selected code must exist in the codebook.
        For Each rowPrerus In TableZozPrer.Rows
            rowZdrojFilter = TableZdrojZoz.Select("KodPrerus='" & rowPrerus("KodPrerus") & "'")
            Prerus = OpPrerus.CreateCisObj(rowZdrojFilter(0))

            If (Prerus.PracDoba = "1") Or (Prerus.PracDoba = "2") Then
                TableUdaje.Columns.Add("PRER_" & rowPrerus("KodPrerus"), GetType(String))

                rowAdr = TableAdresData.NewRow

                rowAdr.Item("Range") = "A" & Chr(znakStlpca + PocetSvatkov) & "5"
                rowAdr.Item("Hodnota") = rowPrerus("SkratkaPrerus")
                TableAdresData.Rows.Add(rowAdr)

                PocetSvatkov += 1
            End If
        Next

        ' The two count columns take the next two header positions without header texts. Example:
        ' two first-pass types get AI5 and AJ5, these counts occupy AK and AL, and later types
        ' start at AM5.
        TableUdaje.Columns.Add("POCETODPRACDNI", GetType(String))
        PocetSvatkov += 1

        TableUdaje.Columns.Add("POCETSV", GetType(String))
        PocetSvatkov += 1

        ' Second pass adds the remaining types after the count columns, keeping the same running
        ' offset.
        For Each rowPrerus In TableZozPrer.Rows
            rowZdrojFilter = TableZdrojZoz.Select("KodPrerus='" & rowPrerus("KodPrerus") & "'")
            Prerus = OpPrerus.CreateCisObj(rowZdrojFilter(0))

            If Not ((Prerus.PracDoba = "1") Or (Prerus.PracDoba = "2")) Then
                TableUdaje.Columns.Add("PRER_" & rowPrerus("KodPrerus"), GetType(String))

                rowAdr = TableAdresData.NewRow

                rowAdr.Item("Range") = "A" & Chr(znakStlpca + PocetSvatkov) & "5"
                rowAdr.Item("Hodnota") = rowPrerus("SkratkaPrerus")
                TableAdresData.Rows.Add(rowAdr)

                PocetSvatkov += 1

            End If
        Next

        For Each rowData In mTableSumarDoch.Rows
            PocetDni = 0
            PracDniOdpracovane = 0
            ' From here PocetSvatkov counts holidays for the current employee.
            PocetSvatkov = 0

            If sOsCislo = "" Then
                Vykonat = True
            ElseIf sOsCislo = rowData("OsCislo") Then
                Vykonat = True
            Else
                Vykonat = False
            End If

            If Vykonat Then
                rowUdaje = TableUdaje.NewRow
                rowUdaje.Item("PriezMeno") = rowData("PriezMeno")
                rowUdaje.Item("OsCislo") = rowData("OsCislo")

                For i = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                    sFilter = "OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                         "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "'"
                    rowZdrojCD = mTableDennyPrehlad.Select(sFilter)

                    sFilter = "OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                         "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "' AND " &
                         "(Trvanie=1)"
                    aFiltre = mTableZoznamCD.Select(sFilter)

                    dDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
                    sCol = "DEN" & DateAndTime.Day(dDatum) & "_" & Month(dDatum)

                    ' A full-day interruption day always counts in PocetDni. It counts in
                    ' PracDniOdpracovane only when time was also worked.
                    If aFiltre.Length > 0 Then
                        If aFiltre(0).Item("Trvanie") = 1 Then
                            rowUdaje.Item(sCol) = aFiltre(0).Item("Prerusenie")
                        End If

                        PocDesM = HMTime.StringToDesCislo(rowZdrojCD(0).Item(mDochZam.KodStlpcaOdprac) & "", iPocDesM)

                        If PocDesM > 0 Then
                            PracDniOdpracovane += 1
                        End If

                        PocetDni += 1
                    Else
                        ' Holidays show "sv" and are not counted in PocetDni.
                        If rowZdrojCD(0).Item("Sviatok") = "2" Then
                            rowUdaje.Item(sCol) = "sv"
                            PocetSvatkov += 1
                        Else
                            ' A plain day with worked time is marked "X" and counted twice; with
                            ' zero time the cell stays empty and nothing is counted.
                            PocDesM = HMTime.StringToDesCislo(rowZdrojCD(0).Item(mDochZam.KodStlpcaOdprac) & "", iPocDesM)
                            If PocDesM > 0 Then
                                PocetDni += 1
                                PracDniOdpracovane += 1
                                rowUdaje.Item(sCol) = "X"
                            End If
                        End If

                    End If

                Next

                rowUdaje.Item("POCETDNI") = PocetDni
                rowUdaje.Item("POCETODPRACDNI") = PracDniOdpracovane
                rowUdaje.Item("POCETSV") = PocetSvatkov

                ' For each selected type, counts the days that have a full-day record with that
                ' code. The column is written only when the count is above zero, so zero leaves it
                ' empty.
                For Each rowZdrojZoz In TableZozPrer.Rows
                    PocetDniPrerus = 0

                    For i = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                        sFilter = "OsCislo='" & Replace(rowData("OsCislo") & "", "'", "''") & "' AND " &
                             "Datum='" & DateAdd(DateInterval.Day, i, ObdobieOd) & "' AND " &
                             "(Trvanie=1) AND " &
                             "KodPrerus = '" & rowZdrojZoz("KodPrerus") & "'"
                        rowZdrojCdFilter = mTableZoznamCD.Select(sFilter)

                        If rowZdrojCdFilter.Length > 0 Then
                            If rowZdrojCdFilter(0).Item("Trvanie") = 1 Then
                                PocetDniPrerus += 1
                            End If
                        End If

                    Next

                    If PocetDniPrerus > 0 Then
                        rowUdaje.Item("PRER_" & rowZdrojZoz("KodPrerus")) = PocetDniPrerus
                    End If

                Next

                ' The row is added only after every day and interruption count is set.
                TableUdaje.Rows.Add(rowUdaje)
            End If

        Next

        Return True
    End Function


End Class
