' Builds the data for a spreadsheet export and supplies the header-naming and cell-format
' callbacks for several other export layouts. Export_47 reads the form's fields aZam,
' mTableDennyPrehlad, mTableSumarDoch and mDochZam. It writes one block of per-day rows per
' employee into TableUdaje. For each block it also adds label/value pairs, each with a sheet
' address, into TableAdresData. The NazovStlpcaExp* functions turn an internal column name into a
' header text, returned through the ByRef NewS, using the translation dictionary, interruption
' abbreviations or a table's column captions. With Option Compare Text, string "=" and Select Case
' comparisons here ignore case.
Option Compare Text
Imports CalriTro, ControlLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Math
Imports SelvelioCalc.HodnotaBunky
Imports SelvelioCalc

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True on every path; the caller receives the output through the two tables.
    ''' TableUdaje must not already hold any of the added column names, because
    ''' DataTable.Columns.Add throws on a duplicate. TableAdresData must already have "Range" and
    ''' "Hodnota" columns.
    ''' </summary>
    Private Function Export_47(ByVal sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean

        ' ColD, ColG, ColH and ColI are never assigned below, so they stay empty placeholder
        ' columns between the filled ones.
        TableUdaje.Columns.Add("Priezvisko", GetType(String))
        TableUdaje.Columns.Add("Meno", GetType(String))
        TableUdaje.Columns.Add("Datum", GetType(DateTime))
        TableUdaje.Columns.Add("ColD", GetType(String))
        TableUdaje.Columns.Add("Prichod", GetType(String))
        TableUdaje.Columns.Add("Odchod", GetType(String))
        TableUdaje.Columns.Add("ColG", GetType(String))
        TableUdaje.Columns.Add("ColH", GetType(String))
        TableUdaje.Columns.Add("ColI", GetType(String))
        TableUdaje.Columns.Add("Obed", GetType(String))
        TableUdaje.Columns.Add("Odpr", GetType(String))
        TableUdaje.Columns.Add("Fond", GetType(String))
        TableUdaje.Columns.Add("PrerMK", GetType(String))
        TableUdaje.Columns.Add("PrerMB", GetType(String))
        TableUdaje.Columns.Add("Rozdiel", GetType(String))

        Dim bPrac As Boolean
        Dim row, row0 As DataRow
        Dim Zam As Zamestnanec
        Dim ARows() As DataRow
        Dim row1 As DataRow
        Dim i As Integer
        ' RowCount tracks a sheet row number that starts at 2. Each daily row adds 1, and each
        ' employee block adds 1 + 8 more. That matches the n + 9 rows written per block, so at
        ' block boundaries RowCount − 2 equals the number of rows this method has added.
        Dim RowCount As Integer = 2
        Dim PracovneDni, PrerPracovneDni As Integer

        For Each Zam In aZam
            ' Refreshes Zam with the full employee record before the Nothing check and the name
            ' fields are used.
            NacitajZamCelyObj(Zam.OsCislo, Zam)
            If Zam Is Nothing = False Then
                ' An empty sOsCislo exports every employee; otherwise only the one whose personal
                ' number matches.
                If sOsCislo = "" Then
                    bPrac = True
                ElseIf sOsCislo = Zam.OsCislo Then
                    bPrac = True
                Else
                    bPrac = False
                End If
                If bPrac = True Then
                    ' Single quotes are doubled so the DataTable filter stays valid; for example,
                    ' a number containing O'1 becomes 'O''1' inside the expression.
                    ARows = mTableDennyPrehlad.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    i = 0
                    PracovneDni = 0
                    PrerPracovneDni = 0
                    For Each row0 In ARows
                        row = TableUdaje.NewRow
                        ' The surname and first name, with diacritics stripped, appear only on the
                        ' first row of each employee's block; later rows leave them empty.
                        If i = 0 Then
                            row("Priezvisko") = CGlobalLibrary.ZhodenieDiak(Zam.Priezvisko, False)
                            row("Meno") = CGlobalLibrary.ZhodenieDiak(Zam.Meno, False)
                        End If
                        row("Datum") = row0("Datum")
                        row("Prichod") = row0("Prichod")
                        row("Odchod") = row0("Odchod")

                        ' The break column is copied only when the PrerusPREST setting names one;
                        ' otherwise Obed stays empty.
                        If GlobalLib.Nastavenia.PrerusPREST <> "" Then
                            row("Obed") = row0(GlobalLib.Nastavenia.PrerusPREST)
                        End If
                        ' The worked-time column is chosen at runtime through
                        ' mDochZam.KodStlpcaOdprac, so the source table must contain a column with
                        ' that name.
                        row("Odpr") = row0(mDochZam.KodStlpcaOdprac)
                        row("Fond") = row0("Fond")
                        ' If the source table has no MK or MB column, the indexer throws and the
                        ' exception is swallowed, so PrerMK or PrerMB simply stays empty.
                        Try
                            row("PrerMK") = row0("MK")
                        Catch ex As Exception
                        End Try

                        Try
                            row("PrerMB") = row0("MB")
                        Catch ex As Exception
                        End Try
                        row("Rozdiel") = row0("PM")
                        ' A day counts as worked when its worked time converts to more than zero
                        ' seconds. Among those days, PrerPracovneDni also counts the ones whose
                        ' worked time is below the day's Fond.
                        If HMTime.StringToSek(row0(mDochZam.KodStlpcaOdprac) & "") > 0 Then
                            PracovneDni += 1
                            If HMTime.StringToSek(row0(mDochZam.KodStlpcaOdprac) & "") < HMTime.StringToSek(row0("Fond")) & "" Then
                                PrerPracovneDni += 1
                            End If
                        End If

                        TableUdaje.Rows.Add(row)
                        RowCount += 1
                        i += 1
                    Next
                    ' Nine empty rows follow each employee's days. The summary labels below are
                    ' written into sheet rows inside this gap, so they do not collide with the
                    ' next employee's data.
                    For i = 1 To 9
                        row = TableUdaje.NewRow
                        TableUdaje.Rows.Add(row)
                    Next
                    ' Skips one empty row before the summary. Example: with 3 daily rows from
                    ' sheet row 2, RowCount goes 2→5→6. Labels then land in rows 6, 7, 8, 10 and
                    ' 11. After the += 8, RowCount is 14, which is where the next employee's first
                    ' row falls after rows 5–13 are left blank.
                    RowCount += 1
                    ' Looks up the employee's totals row; the same quote doubling keeps the filter
                    ' valid.
                    ARows = mTableSumarDoch.Select("OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "'")
                    row1 = TableAdresData.NewRow
                    ' The address is the column text from VratRange(5) joined with the row number.
                    ' Labels go in that column and values in the one from VratRange(8).
                    row1("Range") = VratRange(5) & RowCount
                    row1("Hodnota") = "Required hours:"
                    TableAdresData.Rows.Add(row1)
                    ' A total is written only when exactly one summary row matches; with none or
                    ' several, the label appears without a value.
                    If ARows.Length = 1 Then
                        row1 = TableAdresData.NewRow
                        row1("Range") = VratRange(8) & RowCount
                        row1("Hodnota") = ARows(0)("Fond") & ""
                        TableAdresData.Rows.Add(row1)
                    End If

                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(5) & (RowCount + 1)
                    row1("Hodnota") = "Worked hours:"
                    TableAdresData.Rows.Add(row1)
                    If ARows.Length = 1 Then
                        row1 = TableAdresData.NewRow
                        row1("Range") = VratRange(8) & (RowCount + 1)
                        row1("Hodnota") = ARows(0)("OdpracovaneSum") & ""
                        TableAdresData.Rows.Add(row1)
                    End If

                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(5) & (RowCount + 2)
                    row1("Hodnota") = "Over/Under:"
                    TableAdresData.Rows.Add(row1)
                    If ARows.Length = 1 Then
                        row1 = TableAdresData.NewRow
                        row1("Range") = VratRange(8) & (RowCount + 2)
                        row1("Hodnota") = ARows(0)("RozdielSum") & ""
                        TableAdresData.Rows.Add(row1)
                    End If

                    ' Worked days and short days come from the counters above, not from the
                    ' summary table, so they are written even when no summary row exists.
                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(5) & (RowCount + 4)
                    row1("Hodnota") = "Worked days:"
                    TableAdresData.Rows.Add(row1)
                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(8) & (RowCount + 4)
                    row1("Hodnota") = PracovneDni
                    TableAdresData.Rows.Add(row1)

                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(5) & (RowCount + 5)
                    row1("Hodnota") = "Worked days < 8 hours:"
                    TableAdresData.Rows.Add(row1)
                    row1 = TableAdresData.NewRow
                    row1("Range") = VratRange(8) & (RowCount + 5)
                    row1("Hodnota") = PrerPracovneDni
                    TableAdresData.Rows.Add(row1)

                    ' Together with the earlier += 1, this advances RowCount past the nine blank
                    ' rows, so the next block's addresses start at its first data row.
                    RowCount += 8
                End If
            End If
        Next
        Return True

    End Function
    ''' <summary>
    ''' Every column name maps to an empty header, so this layout shows no header captions.
    ''' </summary>
    Private Function NazovStlpcaExp43(ByRef OldS As String, ByRef NewS As String) As String
        NewS = ""
    End Function

    ''' <summary>
    ''' Gives every column an empty header, just like the format-43 variant.
    ''' </summary>
    Private Function NazovStlpcaExp49(ByRef OldS As String, ByRef NewS As String) As String
        NewS = ""
    End Function
    ''' <summary>
    ''' Maps known column names to translated captions. Several keys share one caption:
    ''' FOND/FONDSUM, ODPRACOVANESUM/ODPRACSUM and ODPRACNAHRADASUM/NAHRADASUM. Any other name is
    ''' treated as an interruption code.
    ''' </summary>
    Private Function NazovStlpcaExp2(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
            Case "FOND"
                NewS = GlobalLib.PrelozTextSlovnik("Fond", "")
            Case "FONDSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Fond", "")
            Case "ODPRACOVANESUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case "NEODSOZAPFONDSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Neodpr. so započítaním", "")
            Case "ODPRACSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
            Case "ODPRACPRACDNISUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (prac. dni)", "")
            Case "ODPRACSVSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (sviatky)", "")
            Case "ODPRACPPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (dni prac. pokoja)", "")
            Case "ODPRACSVPPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (sviatky a dni prac. pokoja)", "")
            Case "ODPRACNAHRADASUM"
                NewS = GlobalLib.PrelozTextSlovnik("Náhrada", "")
            Case "NAHRADASUM"
                NewS = GlobalLib.PrelozTextSlovnik("Náhrada", "")
            Case "NAHRSVSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Náhrada za sv.", "")
            ' The dictionary key here is the literal "RozdielSum", so unless a translation exists
            ' the header shows that internal name.
            Case "ROZDIELSUM"
                NewS = GlobalLib.PrelozTextSlovnik("RozdielSum", "")
            Case "NADCASPREPLATUZAV"
                NewS = GlobalLib.PrelozTextSlovnik("Preplatený nadčas", "")
            Case "NADCASPRENOSUZAV"
                NewS = GlobalLib.PrelozTextSlovnik("Prenos nadčasu", "")
            Case "PPPRIPL"
                NewS = GlobalLib.PrelozTextSlovnik("Po.príp.", "")
            Case "PRPOP"
                NewS = GlobalLib.PrelozTextSlovnik("Popol.príp.", "")
            Case "NOPRIPL"
                NewS = GlobalLib.PrelozTextSlovnik("No.prác.", "")
            Case "PRNOC"
                NewS = GlobalLib.PrelozTextSlovnik("Nočná práca", "")
            Case "NADCAS"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas", "")
            Case "NADCASPRACDNI"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (prac. dni)", "")
            Case "NADCASSV"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (sviatky)", "")
            Case "NADCASPP"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (dni prac. pokoja)", "")
            Case "NADCASSVPP"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (sviatky a dni prac. pokoja)", "")
            Case "MZZVSVSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (sviatky)", "")
            Case "MZZVPPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (dni prac. pokoja)", "")
            Case "MZZVSOSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (soboty)", "")
            Case "MZZVNESUM"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (nedele)", "")
            ' The original-case name is passed on, so the abbreviation lookup decides how unknown
            ' names are rendered.
            Case Else
                NewS = mDochZam.VratSkratkuPrerusenia(OldS, False)
        End Select
    End Function

    ''' <summary>
    ''' Header mapping for a per-employee layout with separate surname and first-name columns;
    ''' unknown names fall back to interruption abbreviations.
    ''' </summary>
    Private Function NazovStlpcaExp59(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")

            Case "PRIEZVISKO"
                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko", "")

            Case "MENO"
                NewS = GlobalLib.PrelozTextSlovnik("Meno", "")

            Case "FOND"
                NewS = GlobalLib.PrelozTextSlovnik("Fond", "")

            Case "ODPRACOVANE"
                NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")

            Case "ROZDIEL"
                NewS = GlobalLib.PrelozTextSlovnik("Rozdiel", "")

            Case "NADCAS"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas", "")

            Case "OSTATNEPRERUS"
                NewS = GlobalLib.PrelozTextSlovnik("Ostatné prerušenia", "")
            Case Else
                NewS = mDochZam.VratSkratkuPrerusenia(OldS, False)
        End Select
    End Function


    ''' <summary>
    ''' Day columns named "DEN&lt;number&gt;_&lt;suffix&gt;" get alignment value -4108. Example:
    ''' "DEN15_1" gives "15_1" after the first three characters; cutting before the last underscore
    ''' leaves "15", which is numeric. For "DEN_X" the cut leaves "", which fails IsNumeric, so F is
    ''' left unchanged.
    ''' </summary>
    Private Function FormatStlpca23(ByRef ColName As String, ByRef CellValue As Object, ByRef F As ColFormat) As String
        If InStr(ColName.ToUpper, "DEN", CompareMethod.Text) = 1 AndAlso InStr(ColName, "_") > 0 Then
            Dim ss As String = Mid(ColName, 4)
            ss = Mid(ss, 1, InStrRev(ss, "_", , CompareMethod.Text) - 1)
            If IsNumeric(ss) Then
                F.Align = -4108
            End If
        End If

    End Function

    ''' <summary>
    ''' Turns on the border for every cell this callback is asked to format, whatever its column or
    ''' value.
    ''' </summary>
    Private Function FormatBunky42(ByRef ColName As String, ByRef CellValue As Object, ByRef F As NorleRo.CellFormat) As String
        F.Border = True
    End Function
    ''' <summary>
    ''' Header mapping for two related layouts: fixed summary columns get translated captions, and
    ''' the rest are derived below.
    ''' </summary>
    Private Function NazovStlpcaExp9_10(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")

            Case "KODKAL"
                NewS = GlobalLib.PrelozTextSlovnik("Kal.", "")

            Case "FOND"
                NewS = GlobalLib.PrelozTextSlovnik("Fond", "")

            Case "ODPRACOVANESUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")

            Case "ODPRACPRACDNISUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (prac. dni)", "")

            Case "ODPRACSVSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (sviatky)", "")

            Case "ODPRACPPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (dni prac. pokoja)", "")

            Case "ODPRACSVPPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Odprac. (sviatky a dni prac. pokoja)", "")

            Case "ODPRACNAHRADASUM"
                NewS = GlobalLib.PrelozTextSlovnik("Náhrada", "")

            Case "ROZDIELSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Rozdiel", "")

            Case "PPPRIPL"
                NewS = GlobalLib.PrelozTextSlovnik("Po.príp.", "")

            Case "NOPRIPL"
                NewS = GlobalLib.PrelozTextSlovnik("No.prác.", "")

            Case "NADCAS"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas", "")

            Case "NADCASPRACDNI"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (prac. dni)", "")

            Case "NADCASSV"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (sviatky)", "")

            Case "NADCASPP"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (dni prac. pokoja)", "")

            Case "NADCASSVPP"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas (sviatky a dni prac. pokoja)", "")

            Case "NADCASPPPRIP"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas s popol. príplatkom", "")

            Case "NADCASNOPRIPSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas s nočným príplatkom", "")

            Case "MZZVSV"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (sviatky)", "")

            Case "MZZVPP"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (dni prac. pokoja)", "")

            Case "MZZVSO"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (soboty)", "")

            Case "MZZVNE"
                NewS = GlobalLib.PrelozTextSlovnik("Mzd. zvýhodnenie (nedele)", "")

            Case "STRLISTKY"
                NewS = GlobalLib.PrelozTextSlovnik("Str. lístky", "")
            ' These three columns intentionally get a blank header.
            Case "X1", "X2", "X3"
                NewS = ""

            Case Else
                ' A day column shows only its day part; for example, "DEN7_2" becomes "7". Names
                ' that are not day columns fall back to interruption abbreviations.
                If InStr(OldS.ToUpper, "DEN", CompareMethod.Text) = 1 AndAlso InStr(OldS, "_") > 0 Then
                    Dim ss As String = Mid(OldS, 4)
                    ss = Mid(ss, 1, InStrRev(ss, "_", , CompareMethod.Text) - 1)
                    NewS = ss
                Else
                    NewS = mDochZam.VratSkratkuPrerusenia(OldS, False)
                End If

        End Select
    End Function
    ''' <summary>
    ''' All columns receive an empty header.
    ''' </summary>
    Private Function NazovStlpcaExp42(ByRef OldS As String, ByRef NewS As String) As String
        NewS = ""
    End Function
    ''' <summary>
    ''' Header mapping for a layout whose columns include fixed totals, "PRER_" interruption columns
    ''' and "DEN" day columns.
    ''' </summary>
    Private Function NazovStlpcaExp23(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
            Case "PRIEZMENO"
                NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec", "")

            Case "FONDD"
                NewS = GlobalLib.PrelozTextSlovnik("Fond", "")
            Case "ODPRPD"
                NewS = GlobalLib.PrelozTextSlovnik("Odpr.", "")
            Case "ODPRSD"
                NewS = GlobalLib.PrelozTextSlovnik("Odpr. SELVELIO", "")
            Case "NAHRSV"
                NewS = GlobalLib.PrelozTextSlovnik("Sv", "")
            Case "ROZDIEL"
                NewS = GlobalLib.PrelozTextSlovnik("+/-", "")
            Case "PREMIE"
                NewS = GlobalLib.PrelozTextSlovnik("Prémie", "")
            Case "CELKOM"
                NewS = GlobalLib.PrelozTextSlovnik("Celkom", "")
            Case "NADCSUM"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas", "")
            Case "NADCSUMUZAV"
                NewS = GlobalLib.PrelozTextSlovnik("Nadčas z uzávierky", "")
            Case "NADCPRENOS"
                NewS = GlobalLib.PrelozTextSlovnik("Prenos nadčasu", "")
            Case "NADCPREPLAT"
                NewS = GlobalLib.PrelozTextSlovnik("Preplatený nadčas", "")

            Case Else
                ' The five-character prefix is removed before the lookup; for example, "PRER_ABC"
                ' asks for the abbreviation of "ABC".
                If InStr(OldS.ToUpper, "PRER_") = 1 Then
                    NewS = mDochZam.VratSkratkuPrerusenia(Mid(OldS, 6), False)
                Else

                    If InStr(OldS.ToUpper, "DEN", CompareMethod.Text) = 1 AndAlso InStr(OldS, "_") > 0 Then
                        Dim ss As String = Mid(OldS, 4)
                        ss = Mid(ss, 1, InStrRev(ss, "_", , CompareMethod.Text) - 1)
                        NewS = ss
                    Else
                        ' Unrecognised names are shown unchanged rather than translated.
                        NewS = OldS
                    End If

                End If
        End Select
    End Function
    ''' <summary>
    ''' Uses the Caption of the mTableNadcasNV column whose name matches, ignoring case. If none
    ''' matches, NewS is set to the name itself.
    ''' </summary>
    Private Function NazovStlpcaExp25(ByRef OldS As String, ByRef NewS As String) As String

        For Each C As DataColumn In mTableNadcasNV.Columns
            If C.ColumnName.ToUpper = OldS.ToUpper Then
                NewS = C.Caption
                Return NewS
            End If
        Next
        NewS = OldS
    End Function
End Class
