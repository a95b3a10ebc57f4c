' Builds per-employee export tables for templates 48, 64 and 65 from the form's summary table
' mTableSumarDoch and daily table mTableDennyPrehlad. It also checks whether a closed interruption
' fills a whole month's fund, maps export column names to widths and headings, and opens template
' settings dialogs. Each Export_ function adds its own columns to the caller's table, walks the
' summary rows (optionally only one OsCislo), loads the employee through NacitajZam, scans that
' employee's daily rows and appends one result row of counts and comma-separated day numbers.
' Option Compare Text makes the string comparisons and InStr calls below case-insensitive.
Option Compare Text
Option Explicit On

Imports CalriTro


Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills TableUdaje with one row per matching employee and returns False without adding rows
    ''' when either the PrerusSC or the PrerusNV setting is empty. The columns are added to the
    ''' table passed in, so it must not already hold columns with these names, or DataTable raises a
    ''' duplicate-name error.
    ''' </summary>
    Private Function Export_48(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim Zam As Zamestnanec
        Dim VyhovFiltr As Boolean
        Dim Row As DataRow
        Dim A As Integer

        TableUdaje.Columns.Add("PC", GetType(Int16))
        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("Priezvisko", GetType(String))
        TableUdaje.Columns.Add("Meno", GetType(String))
        TableUdaje.Columns.Add("PSL", GetType(Int16))
        TableUdaje.Columns.Add("SLC5H", GetType(String))

        TableUdaje.Columns.Add("PoznamkaDen", GetType(String))
        TableUdaje.Columns.Add("DniSvPraca", GetType(String))
        TableUdaje.Columns.Add("NV", GetType(String))

        Dim Row1 As DataRow
        Dim ICasOdprac As Integer
        Dim ICasSC As Integer
        Dim ICasVoUcte As Integer
        Dim SablCasSC As Integer
        Dim SablCasVoUcte As Integer
        Dim bVymenOs As Boolean
        Dim DatumVym As Date
        Dim SDenPC As String

        Dim PoznackaDen As String
        Dim Slc5H As String
        Dim PocSlc5 As Integer
        Dim DniSvPraca As String
        Dim KodPrerusNV As String


        ' Both settings name columns of mTableDennyPrehlad read below, so an empty one would make
        ' those row lookups fail.
        If Main.GlobalLib.Nastavenia.PrerusSC = "" Then
            MsgBox("V okne Nastavenia nie je zadané prerušenie pre služobnú cestu.", MsgBoxStyle.Exclamation)
            Export_48 = False
            Exit Function
        ElseIf Main.GlobalLib.Nastavenia.PrerusNV = "" Then
            MsgBox("V okne Nastavenia nie je zadané prerušenie pre náhradné voľno.", MsgBoxStyle.Exclamation)
            Export_48 = False
            Exit Function
        End If

        ' Both thresholds go through the same StringToSek conversion as the row values, so the
        ' comparisons below work in the same units.
        SablCasSC = HMTime.StringToSek("04:00")
        SablCasVoUcte = HMTime.StringToSek("05:00")

        ' A counts only employees that pass the filter, so PC runs 1, 2, 3 … over the exported
        ' rows, not over the summary rows.
        A = 0
        For Each Row In mTableSumarDoch.Rows

            ' The per-employee accumulators are reset at the start of each summary row, so one
            ' employee's days never leak into the next row.
            PoznackaDen = ""
            Slc5H = ""
            PocSlc5 = 0
            DniSvPraca = ""
            KodPrerusNV = ""


            ' An empty sOsCislo exports everyone; otherwise only the matching OsCislo, compared
            ' case-insensitively under Option Compare Text.
            If sOsCislo = "" Then
                VyhovFiltr = True
            ElseIf sOsCislo = Row("OsCislo") Then
                VyhovFiltr = True
            Else
                VyhovFiltr = False
            End If

            If VyhovFiltr Then


                A = A + 1
                Main.GlobalLib.NacitajZam(Row("OsCislo"), Zam)


                ' Doubling single quotes keeps an OsCislo that contains an apostrophe valid inside
                ' the Select filter expression.
                For Each Row1 In mTableDennyPrehlad.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    bVymenOs = False
                    DatumVym = Row1("Datum")
                    ' Appending "" turns an empty or null cell into a string before conversion;
                    ' the column read depends on mDochZam.KodStlpcaOdprac and on the two settings.
                    ICasOdprac = HMTime.StringToSek(Row1(mDochZam.KodStlpcaOdprac) & "")
                    ICasSC = HMTime.StringToSek(Row1(Main.GlobalLib.Nastavenia.PrerusSC) & "")
                    ICasVoUcte = HMTime.StringToSek(Row1(Main.GlobalLib.Nastavenia.PrerusNV) & "")



                    ' Holiday days of type "2" with any worked time are listed in DniSvPraca.
                    If Row1("Sviatok") = "2" AndAlso ICasOdprac > 0 Then
                        If DniSvPraca <> "" Then DniSvPraca = DniSvPraca & ","
                        DniSvPraca = DniSvPraca & DatumVym.Day.ToString
                    End If


                    ' Days whose PrerusSC time exceeds the 05:00 threshold go to SLC5H. On those
                    ' days only the worked time left after subtracting that time is tested against
                    ' 04:00. For example, 11:00 worked with 06:00 in PrerusSC leaves 05:00, which
                    ' is over 04:00 and flags the day. On other days the full worked time is
                    ' tested against 04:00.
                    If ICasSC > SablCasVoUcte Then
                        If Slc5H <> "" Then Slc5H = Slc5H & ","
                        Slc5H = Slc5H & CStr(DatumVym.Day)


                        If ICasOdprac - ICasSC > SablCasSC Then
                            bVymenOs = True
                        End If
                    Else
                        If ICasOdprac > SablCasSC Then
                            bVymenOs = True
                        End If
                    End If

                    ' Any nonzero PrerusNV time lists the day in NV, independently of the checks
                    ' above.
                    If ICasVoUcte > 0 Then
                        If KodPrerusNV <> "" Then KodPrerusNV = KodPrerusNV & ","
                        KodPrerusNV = KodPrerusNV & CStr(DatumVym.Day)
                    End If


                    ' Each flagged day adds its day number to PoznamkaDen and adds 1 to PSL, so
                    ' PSL always equals the count of entries in PoznamkaDen.
                    If bVymenOs Then

                        If PoznackaDen <> "" Then PoznackaDen = PoznackaDen & ","
                        PoznackaDen = PoznackaDen & CStr(DatumVym.Day)

                        PocSlc5 = PocSlc5 + 1
                    End If

                Next

                ' Row1 is reused here for the output row once the daily loop is done with it.
                Row1 = TableUdaje.NewRow
                Row1("PC") = A
                Row1("KodOrg") = Zam.KodOrg
                Row1("OsCislo") = Row("OsCislo")
                Row1("Priezvisko") = Zam.Priezvisko
                Row1("Meno") = Zam.Meno
                Row1("PSL") = PocSlc5
                Row1("SLC5H") = Slc5H
                Row1("PoznamkaDen") = PoznackaDen
                Row1("DniSvPraca") = DniSvPraca
                Row1("NV") = KodPrerusNV
                TableUdaje.Rows.Add(Row1)

            End If

        Next

        Export_48 = True
    End Function

    ''' <summary>
    ''' Requires only the PrerusSC setting. It produces PDBSL as a count of day entries and two day
    ''' lists, SLC and ODPRM4.
    ''' </summary>
    Private Function Export_64(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim Zam As Zamestnanec
        Dim VyhovFiltr As Boolean
        Dim Row As DataRow
        Dim A As Integer

        TableUdaje.Columns.Add("PC", GetType(Int16)) '1
        TableUdaje.Columns.Add("KodOrg", GetType(String))  '2
        TableUdaje.Columns.Add("OsCislo", GetType(String)) '3
        TableUdaje.Columns.Add("Priezvisko", GetType(String)) '4
        TableUdaje.Columns.Add("Meno", GetType(String))  '5
        TableUdaje.Columns.Add("PDBSL", GetType(Int16))  '6
        TableUdaje.Columns.Add("SLC", GetType(String))   '7
        TableUdaje.Columns.Add("ODPRM4", GetType(String))   '8


        Dim Row1 As DataRow
        Dim ICasOdprac As Integer
        Dim ICasSC As Integer
        Dim Slc5H As String
        Dim PocPLSL As Integer
        Dim ODPRM4 As String
        Dim PLGrav As Integer
        Dim SablCasPNSL As Integer
        Dim DatumVym As Date


        If Main.GlobalLib.Nastavenia.PrerusSC = "" Then
            MsgBox("V okne Nastavenia nie je zadané prerušenie pre služobnú cestu.", MsgBoxStyle.Exclamation)
            Export_64 = False
            Exit Function
        End If


        ' Threshold for the short-worked-time test, converted like the row values.
        SablCasPNSL = HMTime.StringToSek("04:00")

        A = 0
        For Each Row In mTableSumarDoch.Rows

            PLGrav = 0
            PocPLSL = 0
            Slc5H = ""
            ODPRM4 = ""

            If sOsCislo = "" Then
                VyhovFiltr = True
            ElseIf sOsCislo = Row("OsCislo") Then
                VyhovFiltr = True
            Else
                VyhovFiltr = False
            End If

            If VyhovFiltr Then

                A = A + 1
                Main.GlobalLib.NacitajZam(Row("OsCislo"), Zam)


                ' Same escaped per-employee filter as in Export_48.
                For Each Row1 In mTableDennyPrehlad.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    DatumVym = Row1("Datum")
                    ICasOdprac = HMTime.StringToSek(Row1(mDochZam.KodStlpcaOdprac) & "")
                    ICasSC = HMTime.StringToSek(Row1(Main.GlobalLib.Nastavenia.PrerusSC) & "")

                    ' Only days with a positive Fond are examined, so days with no fund never
                    ' count, whatever their times.
                    If HMTime.StringToSek(Row1("Fond") & "") > 0 Then

                        ' A single day can add to both lists and count twice. With PrerusSC time
                        ' above zero and under 04:00 worked, PDBSL rises by 2.
                        If ICasSC > 0 Then
                            If Slc5H <> "" Then Slc5H = Slc5H & ","
                            Slc5H = Slc5H & CStr(DatumVym.Day)
                            PocPLSL = PocPLSL + 1
                        End If

                        If ICasOdprac < SablCasPNSL Then
                            If ODPRM4 <> "" Then ODPRM4 = ODPRM4 & ","
                            ODPRM4 = ODPRM4 & CStr(DatumVym.Day)
                            PocPLSL = PocPLSL + 1
                        End If


                    End If

                Next

                Row1 = TableUdaje.NewRow
                Row1("PC") = A
                Row1("KodOrg") = Zam.KodOrg
                Row1("OsCislo") = Row("OsCislo")
                Row1("Priezvisko") = Zam.Priezvisko
                Row1("Meno") = Zam.Meno
                ' PLGrav is reset to 0 for each employee and is not changed in the loop, so PDBSL
                ' equals PocPLSL.
                Row1("PDBSL") = PocPLSL + PLGrav
                Row1("SLC") = Slc5H
                Row1("ODPRM4") = ODPRM4
                TableUdaje.Rows.Add(Row1)
            End If

        Next

        Export_64 = True
    End Function

    ''' <summary>
    ''' Needs no settings check because it reads only the worked-time column and Sviatok. SVPP4 and
    ''' ODPR11 are string columns, so the integer counts are stored as text.
    ''' </summary>
    Private Function Export_65(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim Zam As Zamestnanec
        Dim VyhovFiltr As Boolean
        Dim Row As DataRow
        Dim A As Integer

        TableUdaje.Columns.Add("PC", GetType(Int16)) '1
        TableUdaje.Columns.Add("KodOrg", GetType(String))  '2
        TableUdaje.Columns.Add("OsCislo", GetType(String)) '3
        TableUdaje.Columns.Add("Priezvisko", GetType(String)) '4
        TableUdaje.Columns.Add("Meno", GetType(String))  '5
        TableUdaje.Columns.Add("SVPP4", GetType(String))
        TableUdaje.Columns.Add("SVPP4ZOZNAM", GetType(String))
        TableUdaje.Columns.Add("ODPR11", GetType(String))
        TableUdaje.Columns.Add("ODPR11ZOZNAM", GetType(String))


        Dim Row1 As DataRow
        Dim ICasOdprac As Integer
        Dim SablCasSC As Integer
        Dim SablCasSC2 As Integer
        Dim TypDna As String
        Dim SvPP4 As Integer
        Dim SvPP4Zoznam As String
        Dim ODPR11 As Integer
        Dim ODPR11Zoznam As String
        Dim DatumVym As Date

        ' SablCasSC (04:00) applies only to day types 1, 2 and 3; SablCasSC2 (11:00) applies to
        ' every day.
        SablCasSC = HMTime.StringToSek("04:00")
        SablCasSC2 = HMTime.StringToSek("11:00")

        A = 0
        For Each Row In mTableSumarDoch.Rows

            SvPP4 = 0
            ODPR11 = 0
            SvPP4Zoznam = ""
            ODPR11Zoznam = ""

            If sOsCislo = "" Then
                VyhovFiltr = True
            ElseIf sOsCislo = Row("OsCislo") Then
                VyhovFiltr = True
            Else
                VyhovFiltr = False
            End If

            If VyhovFiltr Then

                A = A + 1
                Main.GlobalLib.NacitajZam(Row("OsCislo"), Zam)


                For Each Row1 In mTableDennyPrehlad.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    DatumVym = Row1("Datum")
                    ' The worked-time column is checked here, not the trip column.
                    ICasOdprac = HMTime.StringToSek(Row1(mDochZam.KodStlpcaOdprac) & "")
                    ' Appending "" lets a null Sviatok fall into the Else branch instead of
                    ' failing the comparison.
                    TypDna = Row1("Sviatok") & ""

                    ' On day types 1, 2 or 3 the thresholds are inclusive and independent. A 12:00
                    ' day is counted in both SVPP4 and ODPR11, while a 05:00 day is counted only
                    ' in SVPP4.
                    If TypDna = "2" OrElse TypDna = "1" OrElse TypDna = "3" Then

                        If ICasOdprac >= SablCasSC Then
                            If SvPP4Zoznam <> "" Then SvPP4Zoznam = SvPP4Zoznam & ","
                            SvPP4Zoznam = SvPP4Zoznam & DatumVym.Day.ToString
                            SvPP4 = SvPP4 + 1
                        End If

                        If ICasOdprac >= SablCasSC2 Then
                            If ODPR11Zoznam <> "" Then ODPR11Zoznam = ODPR11Zoznam & ","
                            ODPR11Zoznam = ODPR11Zoznam & DatumVym.Day.ToString
                            ODPR11 = ODPR11 + 1
                        End If

                    Else

                        ' Other day types can only reach the 11:00 list.
                        If ICasOdprac >= SablCasSC2 Then
                            If ODPR11Zoznam <> "" Then ODPR11Zoznam = ODPR11Zoznam & ","
                            ODPR11Zoznam = ODPR11Zoznam & DatumVym.Day.ToString
                            ODPR11 = ODPR11 + 1
                        End If

                    End If

                Next

                Row1 = TableUdaje.NewRow
                Row1("PC") = A
                Row1("KodOrg") = Zam.KodOrg
                Row1("OsCislo") = Row("OsCislo")
                Row1("Priezvisko") = Zam.Priezvisko
                Row1("Meno") = Zam.Meno
                Row1("SVPP4") = SvPP4
                Row1("SVPP4ZOZNAM") = SvPP4Zoznam
                Row1("ODPR11") = ODPR11
                Row1("ODPR11ZOZNAM") = ODPR11Zoznam
                TableUdaje.Rows.Add(Row1)

            End If


        Next

        Export_65 = True
    End Function

    ''' <summary>
    ''' Returns True only when exactly one closing record exists for the employee and month, exactly
    ''' one closed interruption record exists for KodPrerus, and its DlzkaUzavPrer equals FondUzav.
    ''' Both values are converted by StringToDesCislo with 2 as the second argument before
    ''' comparison. Zero or multiple records give False.
    ''' </summary>
    Private Function TrvaniePrerusUzavCelyMesiac(OsCislo As String, Rok As Integer, Mesiac As Integer, KodPrerus As String) As Boolean
        Dim UzavOp As UzavOp
        Dim UzavPrerOp As UzavPrerOp
        Dim DesCisloFond As Decimal
        Dim DesCisloDlzkaUzav As Decimal

        UzavOp = New UzavOp(False)
        UzavOp.Init(Main.GlobalLib.DBConnection, False)
        ' Quotes in OsCislo are doubled before being placed in the WhereString; Rok and Mesiac are
        ' numeric and inserted directly.
        UzavOp.WhereString = "OsCislo='" & Replace(OsCislo & "", "'", "''") & "' AND RokUzav=" & CStr(Rok) & " AND MesiacUzav=" & CStr(Mesiac)
        UzavOp.LoadData()
        ' The fund is read only when the month has a single closing record, so an unclosed month
        ' returns False.
        If UzavOp.cisDataTable.Rows.Count = 1 Then

            DesCisloFond = HMTime.StringToDesCislo(UzavOp.cisDataTable.Rows(0).Item("FondUzav") & "", 2)

            UzavPrerOp = New UzavPrerOp()
            UzavPrerOp.Init(Main.GlobalLib.DBConnection, False)
            UzavPrerOp.WhereString = "OsCislo='" & Replace(OsCislo & "", "'", "''") & "' AND RokUzav=" & CStr(Rok) & " AND MesiacUzav=" & CStr(Mesiac) &
                                     " AND KodPrerus='" & Replace(KodPrerus & "", "'", "''") & "'"
            UzavPrerOp.LoadData()
            If UzavPrerOp.cisDataTable.Rows.Count = 1 Then

                DesCisloDlzkaUzav = HMTime.StringToDesCislo(UzavPrerOp.cisDataTable.Rows(0).Item("DlzkaUzavPrer") & "", 2)
                UzavPrerOp = Nothing

                ' Exact Decimal equality is used, so an interruption shorter than the fund by any
                ' amount returns False.
                If DesCisloDlzkaUzav = DesCisloFond Then
                    TrvaniePrerusUzavCelyMesiac = True
                    Exit Function
                End If
            End If

        End If
        TrvaniePrerusUzavCelyMesiac = False

    End Function

    ''' <summary>
    ''' The width is delivered through the ByRef Sirka argument, chosen by the upper-cased column
    ''' name, with 20 for any unlisted name.
    ''' </summary>
    Private Function SirkaStlpcaExport22(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "OSCISLO" : Sirka = 13
            Case "PRIEZMENO" : Sirka = 21
            Case "DATUM" : Sirka = 10
            Case "CAS" : Sirka = 6
            Case "KODPRERUS" : Sirka = 4
            Case "SKRATKAPRERUS" : Sirka = 8
            Case "NAZOVPRERUS" : Sirka = 19
            Case "SPOSOBSNIM" : Sirka = 8
            Case "UPRAVIL" : Sirka = 22
            Case Else : Sirka = 20
        End Select
    End Function

    ''' <summary>
    ''' Every column of export 25 gets width 20, whatever its name.
    ''' </summary>
    Private Function SirkaStlpcaExport25(ByRef OldS As String, ByRef Sirka As Integer) As String
        Sirka = 20
    End Function

    ''' <summary>
    ''' Names that start with "DEN" and are not listed get width 4. InStr returning 1 means a prefix
    ''' match, so a name merely containing DEN later gets 20.
    ''' </summary>
    Private Function SirkaStlpcaExport21(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "PC" : Sirka = 4
            Case "PLATTR" : Sirka = 6
            Case "OSCISLO" : Sirka = 8
            Case "PRIEZMENO" : Sirka = 20
            Case "PFPD" : Sirka = 6
            Case "DOBA" : Sirka = 6
            Case "HODDOBY" : Sirka = 8
            Case "SONE" : Sirka = 8
            Case "SONESUM" : Sirka = 8
            Case "SV" : Sirka = 8
            Case "SVSUM" : Sirka = 8
            Case "ODPRACSUM" : Sirka = 8
            Case "NADCASSUM" : Sirka = 8
            Case "HODSUM" : Sirka = 8
            Case "DNISUM" : Sirka = 8
            Case Else
                If InStr(OldS.ToUpper, "DEN") = 1 Then
                    Sirka = 4
                Else
                    Sirka = 20
                End If
        End Select

    End Function

    ''' <summary>
    ''' Same scheme as export 21 with fewer named columns; DEN-prefixed columns get width 6.
    ''' </summary>
    Private Function SirkaStlpcaExport52(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "PC" : Sirka = 4
            Case "OSCISLO" : Sirka = 8
            Case "PRIEZMENO" : Sirka = 25
            Case "HODSUM" : Sirka = 6
            Case "DNISUM" : Sirka = 6
            Case Else
                If InStr(OldS.ToUpper, "DEN") = 1 Then
                    Sirka = 6
                Else
                    Sirka = 20
                End If
        End Select

    End Function

    ''' <summary>
    ''' Only OSCISLO and PRIEZMENO have their own widths; all other columns get 12.
    ''' </summary>
    Private Function SirkaStlpcaExport53(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "OSCISLO" : Sirka = 10
            Case "PRIEZMENO" : Sirka = 25
            Case Else : Sirka = 12
        End Select

    End Function

    ''' <summary>
    ''' Sets the heading through ByRef NewS; unlisted names are passed through unchanged.
    ''' </summary>
    Private Function NazovStlpcaExp21(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "PC" : NewS = "P.č."
            Case "PLATTR" : NewS = "Plat. tr."
            Case "PFPD" : NewS = "PFPD"
            Case "OSCISLO" : NewS = "Os. číslo"
            Case "PRIEZMENO" : NewS = "Priezvisko, meno, titul"
            Case "DOBA" : NewS = "Zmena"
            Case "HODDOBY" : NewS = "Počet. odpr. hodín v zmenách"
            Case "SONE" : NewS = "Sobota, nedeľa"
            Case "SONESUM" : NewS = "Sobota, nedeľa spolu"
            Case "SV" : NewS = "Sviatok"
            Case "SVSUM" : NewS = "Sviatok spolu"
            Case "ODPRACSUM" : NewS = "Počet hodín spolu"
            Case "NADCASSUM" : NewS = "Nadčas spolu"
            Case "HODSUM" : NewS = "Sum. hod."
            Case "DNISUM" : NewS = "Dní"
            Case Else
                ' For a name like "DEN12_SO", Mid from position 4 gives "12_SO", and cutting
                ' before the last underscore gives "12". Because the name starts with DEN, any
                ' underscore lies in the remaining part, so the cut never goes negative; "DEN_X"
                ' yields an empty heading.
                If InStr(OldS.ToUpper, "DEN") = 1 AndAlso InStr(OldS, "_") > 0 Then
                    Dim S As String
                    S = Mid(OldS, 4)
                    S = Mid(S, 1, InStrRev(S, "_") - 1)
                    NewS = S
                Else
                    NewS = OldS
                End If
        End Select

    End Function

    ''' <summary>
    ''' Same heading rules as NazovStlpcaExp21, limited to the columns of export 52.
    ''' </summary>
    Private Function NazovStlpcaExp52(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "PC" : NewS = "P.č."
            Case "OSCISLO" : NewS = "Os. číslo"
            Case "PRIEZMENO" : NewS = "Priezvisko, meno, titul"
            Case "HODSUM" : NewS = "Sum. hod."
            Case "DNISUM" : NewS = "Dní"
            Case Else
                If InStr(OldS.ToUpper, "DEN") = 1 AndAlso InStr(OldS, "_") > 0 Then
                    Dim S As String
                    S = Mid(OldS, 4)
                    S = Mid(S, 1, InStrRev(S, "_") - 1)
                    NewS = S
                Else
                    NewS = OldS
                End If
        End Select
    End Function

    ''' <summary>
    ''' Opens a modal settings dialog owned by this form for the selected template index. Index 60
    ''' passes "60", and both 63 and 69 pass "63" to the same dialog type. Any other index does
    ''' nothing.
    ''' </summary>
    Private Sub cmdNastav_Click(sender As Object, e As EventArgs) Handles cmdNastav.Click
        Dim Frm As frmDochZamExp21
        Dim Frm60 As frmDochZamExpZozPrer60
        Select Case lstSablony.SelectedIndex
            Case 21
                Frm = New frmDochZamExp21
                Frm.Init()
                Frm.ShowDialog(Me)
            Case 60
                Frm60 = New frmDochZamExpZozPrer60
                Frm60.Init("60")
                Frm60.ShowDialog(Me)
            Case 63, 69
                Frm60 = New frmDochZamExpZozPrer60
                Frm60.Init("63")
                Frm60.ShowDialog(Me)

        End Select

    End Sub

End Class
