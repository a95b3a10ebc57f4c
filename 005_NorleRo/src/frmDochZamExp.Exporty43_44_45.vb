' Fills a DataTable supplied by the caller for three exports, with one row per employee in aZam,
' read from the summary rows in mTableSumarDoch. Export_43 first loads the HospodStredOp code
' list. It adds four columns per code and writes matching header cells into TableAdresData, then
' sums each employee's HZM records between ObdobieOd and ObdobieDo for each code. Export_44 copies
' the summary values as strings, and Export_45 turns the same values into decimals. Option Compare
' Text makes the OsCislo match and the empty-string tests below case-insensitive. TableUdaje must
' arrive without these columns, because DataColumnCollection.Add throws on a duplicate name.
Option Compare Text

Imports CalriTro
Imports CalriTro.CGlobalLibrary

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a message and returns False at the first HZM record without TrvanieHZM or Pol4HZM. It
    ''' does the same at the first code-list entry without XCasJednotka or with Pol4HospodStred
    ''' &lt;= 0. Rows and columns already added to TableUdaje and TableAdresData stay there when it
    ''' returns early.
    ''' </summary>
    Private Function Export_43(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim TableHospDat As DataTable = New DataTable
        Dim HospodStredOp As HospodStredOp = New HospodStredOp()

        HospodStredOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ' Sorting by code fixes the order of both the per-code column groups and their header
        ' cells, so the two stay aligned.
        HospodStredOp.OrderString = "KodHospodStred ASC"
        HospodStredOp.LoadData()

        TableHospDat = HospodStredOp.cisDataTable

        Dim Zam As Zamestnanec, ZamOk As Boolean, Row As DataRow, RowHospDat As DataRow
        Dim Rows() As DataRow
        Dim ColumnHospDat As Integer = 1
        Dim RowAdr As DataRow

        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("ODPRACOVANE", GetType(Decimal))
        TableUdaje.Columns.Add("HODMZDA", GetType(Decimal))
        TableUdaje.Columns.Add("CASVREZII", GetType(Decimal))      'PC_4
        TableUdaje.Columns.Add("VARZLOZKAMZDY", GetType(Decimal))  'PC_5

        TableUdaje.Columns.Add("HSCELKOMCAS", GetType(Decimal))
        TableUdaje.Columns.Add("HSCELKOMMZDA", GetType(Decimal))

        ' The first per-code group starts at sheet column 9, and each code takes four columns. So
        ' the second code starts at 13 and the third at 17.
        ColumnHospDat = 9

        'Hospodarske strediska
        For Each RowHospDat In TableHospDat.Rows
            RowAdr = TableAdresData.NewRow()
            ' The header address is the column text from VratRange joined with "7", and its value
            ' is the code that sits above that code's four data columns.
            RowAdr("Range") = CGlobalFrm.VratRange(ColumnHospDat) + "7"
            RowAdr("Hodnota") = RowHospDat("KodHospodStred")
            TableAdresData.Rows.Add(RowAdr)

            'Stlpec PC_6
            TableUdaje.Columns.Add(RowHospDat("KodHospodStred") & "_ODPR", GetType(Decimal))
            'Stlpec PC_7
            TableUdaje.Columns.Add(RowHospDat("KodHospodStred") & "_VYKON", GetType(Decimal))
            'Stlpec PC_8
            TableUdaje.Columns.Add(RowHospDat("KodHospodStred") & "_PLPLAN", GetType(Decimal))
            'Stlpec PC_9
            TableUdaje.Columns.Add(RowHospDat("KodHospodStred") & "_MZDA", GetType(Decimal))

            ' Steps past the four columns (_ODPR, _VYKON, _PLPLAN, _MZDA) just added for this
            ' code.
            ColumnHospDat += 4
        Next

        For Each Zam In aZam
            CGlobalFrm.NacitajZamCelyObj(Zam.OsCislo, Zam)

            ' Zam is tested only after NacitajZamCelyObj has run, so an employee left as Nothing
            ' gets no row.
            If Not Zam Is Nothing Then
                ' An empty sOsCislo selects every loaded employee. Otherwise only the employee
                ' whose OsCislo matches is exported.
                If sOsCislo = "" Then
                    ZamOk = True
                ElseIf sOsCislo = Zam.OsCislo Then
                    ZamOk = True
                Else
                    ZamOk = False
                End If

                If ZamOk Then
                    Dim HospodStredCasPL As Decimal = 0
                    Dim HospodStredMzdaPL As Decimal = 0

                    'Vytvorim riadek udajov
                    Row = TableUdaje.NewRow()
                    Row.Item("OsCislo") = Zam.OsCislo
                    Row.Item("PriezMeno") = Main.GlobalLib.CeleMenoZam(Zam)

                    ' Apostrophes are doubled so that an OsCislo containing one does not break the
                    ' filter expression. When there is no summary row, or more than one,
                    ' ODPRACOVANE stays 0.
                    Rows = mTableSumarDoch.Select("OsCislo='" + Replace(Zam.OsCislo, "'", "''") + "'")
                    Row.Item("ODPRACOVANE") = 0
                    If Rows.Length = 1 Then
                        Row.Item("ODPRACOVANE") = HMTime.StringToDesCislo(Rows(0).Item("OdpracovaneSum") & "", 1)
                    End If

                    Row.Item("HODMZDA") = Zam.MzdaHod

                    Dim Hodiny As Decimal, HZM_Pol4 As Decimal, VykPodlaPlanuPercento As Decimal, VykPodlaPlanuMzda As Decimal
                    Dim PodZam As New ZamHZMOp
                    Dim RowHZM As DataRow
                    Dim HospodStred As HospodStred

                    'Nacitanie hodinovych zmien zamestnanca
                    PodZam.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    ' Both date bounds are inclusive, so records dated ObdobieOd or ObdobieDo are
                    ' counted.
                    PodZam.WhereString = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'" &
                   " AND DatumHZM>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'" &
                   " AND DatumHZM<='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"
                    PodZam.LoadData()

                    'Prejdem vsetky zaznamy
                    For Each RowHZM In PodZam.cisDataTable.Rows
                        ' This first pass checks every record before any per-code sums are built.
                        ' It also totals TrvanieHZM across all records, whatever their code, into
                        ' HospodStredCasPL.
                        If RowHZM("TrvanieHZM") IsNot DBNull.Value Then
                            HospodStredCasPL += HMTime.TimeToHodinyDesCislo(RowHZM("TrvanieHZM"))
                        Else
                            MsgBox("Nevyplnené trvanie (" & Main.GlobalLib.CeleMenoZam(Zam) & " " & RowHZM("DatumHZM") & ")")
                            Return False
                        End If

                        If RowHZM("Pol4HZM") Is DBNull.Value Then
                            MsgBox("Nevyplnený výkon (" & Main.GlobalLib.CeleMenoZam(Zam) & " " & RowHZM("DatumHZM") & ")")
                            Return False
                        End If
                    Next

                    'Prejdem vsetky hospodarske strediska
                    For Each RowHospDat In TableHospDat.Rows
                        'Nacitam jeden hospodarske stredisko
                        HospodStred = HospodStredOp.CreateCisObj(RowHospDat)

                        'Nacitam vsetky HZM
                        Hodiny = 0
                        HZM_Pol4 = 0
                        VykPodlaPlanuPercento = 0
                        VykPodlaPlanuMzda = 0

                        ' Picks only this employee's records for the current code. A code with no
                        ' records leaves Hodiny and HZM_Pol4 at 0, yet still runs the checks below
                        ' and fills its four cells.
                        Rows = PodZam.cisDataTable.Select("KodHospodStred='" & RowHospDat("KodHospodStred") & "'")
                        For Each RowHZM In Rows
                            Hodiny += HMTime.TimeToHodinyDesCislo(RowHZM.Item("TrvanieHZM"))

                            ' Pol4HZM cannot be DBNull here, because the first pass returns False
                            ' on any such record.
                            HZM_Pol4 += RowHZM.Item("Pol4HZM")
                        Next

                        ' These checks run for every code and every selected employee. A bad
                        ' code-list entry therefore stops the export at the first selected
                        ' employee, even if no record uses that code.
                        If HospodStred.XCasJednotka = "" Then
                            MsgBox("Nevyplnená časová jednotka v číselníku hospodárskych stredísk pri stredisku s kódom " & HospodStred.KodHospodStred)
                            Return False
                        End If

                        If HospodStred.Pol4HospodStred <= 0 Then
                            MsgBox("Nevyplnená norma v číselníku hospodárskych stredísk pri stredisku s kódom " & HospodStred.KodHospodStred)
                            Return False
                        End If

                        ' HSPlneniePlanu takes the summed performance, the hours, the code's
                        ' Pol4HospodStred and its XCasJednotka. Its result is used as a percentage
                        ' in the wage formula below.
                        VykPodlaPlanuPercento = HSPlneniePlanu(HZM_Pol4, Hodiny, _
                                                               HospodStred.Pol4HospodStred, HospodStred.XCasJednotka)

                        ' For example, Hodiny 8, Pol5HospodStred 5 and a percentage of 110 give 8
                        ' * 5 * 1.1 = 44.
                        VykPodlaPlanuMzda = Hodiny * HospodStred.Pol5HospodStred * (VykPodlaPlanuPercento / 100)


                        ' Each cell is rounded to one decimal with mode matematicky.
                        ' HospodStredMzdaPL adds the unrounded wages, so HSCELKOMMZDA can differ
                        ' slightly from the sum of the rounded _MZDA cells.
                        Row.Item(RowHospDat("KodHospodStred") & "_ODPR") = zaokruhlenie2(Hodiny, eSposobZaokruhlovania.matematicky, 1)
                        Row.Item(RowHospDat("KodHospodStred") & "_VYKON") = zaokruhlenie2(HZM_Pol4, eSposobZaokruhlovania.matematicky, 1)
                        Row.Item(RowHospDat("KodHospodStred") & "_PLPLAN") = zaokruhlenie2(VykPodlaPlanuPercento, eSposobZaokruhlovania.matematicky, 1)
                        Row.Item(RowHospDat("KodHospodStred") & "_MZDA") = zaokruhlenie2(VykPodlaPlanuMzda, eSposobZaokruhlovania.matematicky, 1)

                        HospodStredMzdaPL += VykPodlaPlanuMzda
                    Next

                    Row.Item("HSCELKOMCAS") = zaokruhlenie2(HospodStredCasPL, eSposobZaokruhlovania.matematicky, 1)
                    Row.Item("HSCELKOMMZDA") = zaokruhlenie2(HospodStredMzdaPL, eSposobZaokruhlovania.matematicky, 1)

                    ' For example, ODPRACOVANE 160 and 150.5 HZM hours give CASVREZII 9.5. It
                    ' reads ODPRACOVANE back from the row, so that value must be set before this
                    ' line.
                    Row.Item("CASVREZII") = zaokruhlenie2(Row.Item("ODPRACOVANE") - HospodStredCasPL, eSposobZaokruhlovania.matematicky, 1)

                    ' Uses the already rounded CASVREZII. For example, 9.5 with MzdaHod 6 gives
                    ' 57.
                    Row.Item("VARZLOZKAMZDY") = zaokruhlenie2(Row.Item("CASVREZII") * Zam.MzdaHod, eSposobZaokruhlovania.matematicky, 1)

                    PodZam = Nothing

                    ' The row is added only after every code has passed its checks. An early
                    ' return leaves the current employee out of TableUdaje.
                    TableUdaje.Rows.Add(Row)
                End If
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Keeps the time values from the summary as strings. UdajeNadcasUZab adds three more overtime
    ''' columns, and these are filled only when it is True. The function has no failure path and
    ''' always returns True.
    ''' </summary>
    Private Function Export_44(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByVal UdajeNadcasUZab As Boolean) As Boolean
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("KODORG", GetType(String))
        TableUdaje.Columns.Add("FOND", GetType(String))
        TableUdaje.Columns.Add("NADCASMINMES", GetType(String))
        TableUdaje.Columns.Add("ODPRACOVANE", GetType(String))
        TableUdaje.Columns.Add("NAHRADA", GetType(String))
        TableUdaje.Columns.Add("ROZDIEL", GetType(String))
        TableUdaje.Columns.Add("ROZDIELAKTMES", GetType(String))
        TableUdaje.Columns.Add("AKTDOVD", GetType(Decimal))
        TableUdaje.Columns.Add("AKTDOVH", GetType(String))
        TableUdaje.Columns.Add("CERPANIEDOVD", GetType(Decimal))
        TableUdaje.Columns.Add("CERPANIEDOVH", GetType(String))
        TableUdaje.Columns.Add("ZOSTATOKDOVD", GetType(Decimal))

        If UdajeNadcasUZab Then
            'Doplňujúce udaje
            TableUdaje.Columns.Add("NADCASUZAV", GetType(String))
            TableUdaje.Columns.Add("NADCASPRENOS", GetType(String))
            TableUdaje.Columns.Add("NADCASPREPLAT", GetType(String))
        End If

        Dim Zam As Zamestnanec, ZamOk As Boolean, Row As DataRow
        Dim Rows() As DataRow
        Dim sDovStav As String()

        For Each Zam In aZam
            CGlobalFrm.NacitajZamCelyObj(Zam.OsCislo, Zam)

            If Not Zam Is Nothing Then
                If sOsCislo = "" Then
                    ZamOk = True
                ElseIf sOsCislo = Zam.OsCislo Then
                    ZamOk = True
                Else
                    ZamOk = False
                End If

                If ZamOk Then
                    'Vytvorim riadek udajov
                    Row = TableUdaje.NewRow()
                    Row.Item("OsCislo") = Zam.OsCislo
                    Row.Item("PriezMeno") = Main.GlobalLib.CeleMenoZam(Zam)
                    ' DataColumnCollection looks names up case-insensitively when they are unique,
                    ' so "KodOrg" reaches the KODORG column.
                    Row.Item("KodOrg") = Zam.KodOrg

                    ' These string columns receive "0". Without exactly one summary row, FOND,
                    ' NADCASMINMES, NAHRADA and ROZDIELAKTMES stay DBNull.
                    Row.Item("ODPRACOVANE") = 0
                    Row.Item("ROZDIEL") = 0

                    Rows = mTableSumarDoch.Select("OsCislo='" + Replace(Zam.OsCislo, "'", "''") + "'")
                    If Rows.Length = 1 Then
                        Row.Item("FOND") = Rows(0).Item("Fond") & ""
                        Row.Item("NADCASMINMES") = HMTime.ConvertCasUzavNormCas(Rows(0).Item("NadcasMinMesiac") & "")

                        Row.Item("ODPRACOVANE") = Rows(0).Item("OdpracovaneSum") & ""
                        Row.Item("NAHRADA") = Rows(0).Item("OdpracNahradaSum") & ""
                        Row.Item("ROZDIEL") = Rows(0).Item("RozdielSum") & ""
                        ' TimeDiff reads the ROZDIEL and NADCASMINMES values just written to the
                        ' row, so both assignments must come first.
                        Row.Item("ROZDIELAKTMES") = HMTime.TimeDiff(Row.Item("ROZDIEL"), Row.Item("NADCASMINMES"))

                        'Cerpanie dovolenky
                        Row.Item("CERPANIEDOVD") = 0
                        Row.Item("CERPANIEDOVH") = ""
                        Row.Item("ZOSTATOKDOVD") = 0
                        ' Defaults are set before parsing so that an empty DovolDniSum still
                        ' exports 0 days and an empty hours text.
                        If (Rows(0).Item("DovolDniSum") & "") <> "" Then
                            ' The value is expected as days followed by hours in parentheses. For
                            ' example, "3 (24:00)" splits into "3 " and "24:00)", which gives 3
                            ' days and the hours text "24:00". Any other number of parts leaves
                            ' the defaults.
                            sDovStav = Split(Rows(0).Item("DovolDniSum") & "", "(")
                            If sDovStav.Length = 2 Then
                                Row.Item("CERPANIEDOVD") = CDec(Trim(sDovStav(0)))
                                Row.Item("CERPANIEDOVH") = Trim(sDovStav(1).Replace(")", ""))
                            End If
                        End If
                        'Zostatok dovolenky
                        If (Rows(0).Item("DovolDniZostSum") & "") <> "" Then
                            ' Only the text before any "(" is kept as the remaining days.
                            sDovStav = Split(Rows(0).Item("DovolDniZostSum") & "", "(")
                            If sDovStav.Length > 0 Then
                                Row.Item("ZOSTATOKDOVD") = CDec(Trim(sDovStav(0)))
                            Else
                                Row.Item("ZOSTATOKDOVD") = CDec(Trim(Rows(0).Item("DovolDniZostSum") & ""))
                            End If
                        End If

                        If UdajeNadcasUZab Then 'Doplňujúce udaje
                            ' Filled only when the three overtime columns were added above,
                            ' because writing to a missing column would throw.
                            Row.Item("NADCASUZAV") = HMTime.ConvertCasUzavNormCas(Rows(0).Item("AktUzavNadcCelkSum") & "")
                            Row.Item("NADCASPRENOS") = HMTime.ConvertCasUzavNormCas(Rows(0).Item("AktUzavNadcPrenosSum") & "")
                            Row.Item("NADCASPREPLAT") = HMTime.ConvertCasUzavNormCas(Rows(0).Item("AktUzavNadcPreplatSum") & "")
                        End If
                    End If


                    'Skutočne čerpanie dovolenky
                    Row.Item("AKTDOVD") = 0
                    ' AKTDOVD is set apart from the block above. It stays 0 when there is not
                    ' exactly one summary row or DovolDniAktMesiac is DBNull.
                    If Rows.Length = 1 AndAlso Rows(0)("DovolDniAktMesiac") IsNot DBNull.Value Then
                        Row.Item("AKTDOVD") = Rows(0)("DovolDniAktMesiac")
                    End If

                    ' Filled from mDochZam for the PrerusDOV setting even when the employee has no
                    ' summary row.
                    Row.Item("AKTDOVH") = mDochZam.VratSumarizaciuPrerus(Zam.OsCislo, Main.GlobalLib.Nastavenia.PrerusDOV)

                    TableUdaje.Rows.Add(Row)
                End If
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Exports the same summary values as Export_44, converted to decimals by
    ''' HMTime.StringToDesCislo with argument 2, and without the overtime columns. Always returns
    ''' True.
    ''' </summary>
    Private Function Export_45(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("KODORG", GetType(String))
        TableUdaje.Columns.Add("FOND", GetType(Decimal))
        TableUdaje.Columns.Add("NADCASMINMES", GetType(Decimal))
        TableUdaje.Columns.Add("ODPRACOVANE", GetType(Decimal))
        TableUdaje.Columns.Add("NAHRADA", GetType(Decimal))
        TableUdaje.Columns.Add("ROZDIEL", GetType(Decimal))
        TableUdaje.Columns.Add("ROZDIELAKTMES", GetType(Decimal))
        TableUdaje.Columns.Add("AKTDOVD", GetType(Decimal))
        TableUdaje.Columns.Add("AKTDOVH", GetType(Decimal))
        TableUdaje.Columns.Add("CERPANIEDOVD", GetType(Decimal))
        TableUdaje.Columns.Add("CERPANIEDOVH", GetType(Decimal))
        TableUdaje.Columns.Add("ZOSTATOKDOVD", GetType(Decimal))

        Dim Zam As Zamestnanec, ZamOk As Boolean, Row As DataRow
        Dim Rows() As DataRow, sDovCast As String()

        For Each Zam In aZam
            CGlobalFrm.NacitajZamCelyObj(Zam.OsCislo, Zam)

            If Not Zam Is Nothing Then
                If sOsCislo = "" Then
                    ZamOk = True
                ElseIf sOsCislo = Zam.OsCislo Then
                    ZamOk = True
                Else
                    ZamOk = False
                End If

                If ZamOk Then
                    'Vytvorim riadek udajov
                    Row = TableUdaje.NewRow()
                    Row.Item("OsCislo") = Zam.OsCislo
                    Row.Item("PriezMeno") = Main.GlobalLib.CeleMenoZam(Zam)
                    Row.Item("KodOrg") = Zam.KodOrg

                    Rows = mTableSumarDoch.Select("OsCislo='" + Replace(Zam.OsCislo, "'", "''") + "'")
                    Row.Item("ODPRACOVANE") = 0
                    Row.Item("ROZDIEL") = 0
                    ' Without exactly one summary row, only ODPRACOVANE and ROZDIEL get 0. FOND,
                    ' NADCASMINMES, NAHRADA, ROZDIELAKTMES, CERPANIEDOVD, CERPANIEDOVH and
                    ' ZOSTATOKDOVD stay DBNull.
                    If Rows.Length = 1 Then
                        Row.Item("FOND") = HMTime.StringToDesCislo(Rows(0).Item("Fond") & "", 2)
                        Row.Item("NADCASMINMES") = HMTime.StringToDesCislo(Rows(0).Item("NadcasMinMesiac") & "", 2)

                        Row.Item("ODPRACOVANE") = HMTime.StringToDesCislo(Rows(0).Item("OdpracovaneSum") & "", 2)
                        Row.Item("NAHRADA") = HMTime.StringToDesCislo(Rows(0).Item("OdpracNahradaSum") & "", 2)
                        Row.Item("ROZDIEL") = HMTime.StringToDesCislo(Rows(0).Item("RozdielSum") & "", 2)

                        ' Plain decimal subtraction, for example ROZDIEL 12.5 minus NADCASMINMES 4
                        ' gives 8.5. It depends on both values being written to the row first.
                        Row.Item("ROZDIELAKTMES") = Row.Item("ROZDIEL") - Row.Item("NADCASMINMES")

                        'Cerpanie dovolenky
                        Row.Item("CERPANIEDOVD") = 0
                        Row.Item("CERPANIEDOVH") = 0
                        Row.Item("ZOSTATOKDOVD") = 0
                        If (Rows(0).Item("DovolDniSum") & "") <> "" Then
                            sDovCast = Split(Rows(0).Item("DovolDniSum") & "", "(")

                            If sDovCast.Length = 2 Then
                                Row.Item("CERPANIEDOVD") = CDec(Trim(sDovCast(0)))
                                ' The hours inside the parentheses are converted the same way as
                                ' the other time values. For example, "3 (24:00)" gives
                                ' CERPANIEDOVD 3 and CERPANIEDOVH from "24:00".
                                Row.Item("CERPANIEDOVH") = HMTime.StringToDesCislo(Trim(sDovCast(1).Replace(")", "")), 2)
                            End If
                        End If
                        'Zostatok dovolenky
                        If (Rows(0).Item("DovolDniZostSum") & "") <> "" Then
                            sDovCast = Split(Rows(0).Item("DovolDniZostSum") & "", "(")
                            If sDovCast.Length > 0 Then
                                Row.Item("ZOSTATOKDOVD") = CDec(Trim(sDovCast(0)))
                            Else
                                Row.Item("ZOSTATOKDOVD") = CDec(Trim(Rows(0).Item("DovolDniZostSum") & ""))
                            End If
                        End If
                    End If

                    'Skutočne čerpanie dovolenky
                    Row.Item("AKTDOVD") = 0
                    If Rows.Length = 1 AndAlso Rows(0)("DovolDniAktMesiac") IsNot DBNull.Value Then
                        Row.Item("AKTDOVD") = Rows(0)("DovolDniAktMesiac")
                    End If

                    ' Converts the string summary from mDochZam into the decimal AKTDOVH column.
                    ' It runs even when there is no summary row.
                    Row.Item("AKTDOVH") = HMTime.StringToDesCislo(mDochZam.VratSumarizaciuPrerus(Zam.OsCislo, Main.GlobalLib.Nastavenia.PrerusDOV), 2)

                    TableUdaje.Rows.Add(Row)
                End If
            End If

        Next

        Return True
    End Function
End Class
