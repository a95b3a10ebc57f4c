' Option Compare Text makes every string comparison in these functions ignore case, including the
' matches against sOsCislo and "1". The Export functions add columns to a caller-supplied
' DataTable and then fill it with one row per employee or per day, taken from the form's tables
' mTableSumarDoch, mTableDennyPrehlad and mTPrerusenia and from the aZam list. An empty sOsCislo
' exports everyone; otherwise only that employee is exported. Export_67 first gets its code list
' from a dialog and also writes header cells into TableAdresData. Export_20 can also write its
' rows into a DBF table through OLE DB. The Poznamky helpers keep a note table keyed by a column
' and row identifier; VytvorTablePoznamky must run before PridajPoznamku.
Option Compare Text

Imports Main
Imports CalriTro

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

#Region "Member variables"

#End Region

#Region "Functions"
    ''' <summary>
    ''' The dialog fills TablePrer through frm.TableZoznam, and the rest of the function reads the
    ''' codes from it. On Cancel it returns False before TableUdaje is touched.
    ''' </summary>
    Private Function Export_67(sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
        Dim lists As String
        Dim datum As String
        Dim den As String

        Dim frm As New frmDochZamExpZozPrer
        Dim r, r1 As DataRow
        Dim j As Integer
        Dim prav As Boolean

        Dim TablePrer As New DataTable
        TablePrer.Columns.Add("KodPrerus", GetType(String))
        TablePrer.Columns.Add("SkratkaPrerus", GetType(String))
        TablePrer.Columns.Add("NazovPrerus", GetType(String))
        frm.TableZoznam = TablePrer
        frm.Init(frmDochZamExpZozPrer.eModZoznam.Export67, "")
        If frm.ShowDialog(Me) = DialogResult.Cancel Then Return False

        Dim PocetDesatin = Main.GlobalLib.Nastavenia.ExcelPocDesM


        ' naplnim tabulku udajmi
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("KodOrg", GetType(String))

        Dim Riadek As DataRow
        Dim j1() As DataRow

        Dim i As Integer
        Dim rAdr As DataRow
        ' Each code gets a header cell in row 4 of the next column, starting at column index 4.
        ' For example, the third code goes to column index 6.
        Dim StlpecAdr As Integer = 4
        Dim r2 As DataRow
        For i = 0 To TablePrer.Rows.Count - 1
            ' The count column is named "PRER_" plus the code, so a code cannot collide with the
            ' fixed columns such as OsCislo.
            TableUdaje.Columns.Add("PRER_" & TablePrer.Rows(i)("KodPrerus"), GetType(String))
            rAdr = TableAdresData.NewRow
            rAdr("Range") = CGlobalFrm.GetExcelColumnName(StlpecAdr) & "4"
            rAdr("Hodnota") = TablePrer.Rows(i)("SkratkaPrerus")
            TableAdresData.Rows.Add(rAdr)
            StlpecAdr += 1
        Next

        TableUdaje.Columns.Add("StrListky", GetType(String))
        TableUdaje.Columns.Add("Zoznam", GetType(String))
        For Each r In mTableSumarDoch.Rows
            ' When sOsCislo is empty, every summary row is exported. Otherwise only rows with that
            ' number are exported, compared without regard to case.
            If sOsCislo = "" Then
                prav = True
            Else
                If sOsCislo = r("OsCislo") Then
                    prav = True
                Else
                    prav = False
                End If
            End If

            If prav Then
                lists = ""
                Riadek = TableUdaje.NewRow
                Riadek("KodOrg") = r("KodOrg")
                Riadek("PriezMeno") = r("PriezMeno")
                Riadek("OsCislo") = r("OsCislo")
                ' This finds the first employee in aZam with the same number. If none is found,
                ' StrListky stays DBNull.
                For i = 0 To aZam.Count - 1
                    If aZam.Item(i).OsCislo = r("OsCislo") Then
                        If aZam.Item(i).ZaradenieObj.BezObjedStravy = "1" Then
                            Riadek("StrListky") = "Bez stravy"
                        Else
                            Riadek("StrListky") = ""
                        End If
                        Exit For
                    End If
                Next
                ' For each code, the text gets "abbreviation: " followed by the day numbers where
                ' the daily value is positive, and j counts those days. For example, days 3 and 5
                ' give "X: 3,5," with j = 2. The next code starts after three spaces.
                For Each r1 In TablePrer.Rows
                    j = 0
                    If lists <> "" Then lists = lists & "   "
                    ' This looks up the code in TablePrer itself, so for duplicate codes the first
                    ' row's abbreviation is used.
                    j1 = TablePrer.Select("KodPrerus='" & r1("KodPrerus") & "'")
                    If j1.Length > 0 Then
                        lists = lists & j1(0).Item("SkratkaPrerus") & ": "
                    Else
                        lists = lists & r1("KodPrerus") & ": "
                    End If
                    ' Apostrophes in the number are doubled so that the DataTable filter
                    ' expression stays valid.
                    Dim j0() As DataRow = mTableDennyPrehlad.Select("OsCislo = '" & Replace(r("OsCislo") & "", "'", "''") & "'")
                    If j0.Length > 0 Then
                        For Each r2 In j0
                            datum = r2("Datum")
                            ' Rows whose Datum is not a date are skipped. Only the day of the
                            ' month goes into the list, so days from different months would look
                            ' alike.
                            If IsDate(datum) Then
                                den = DateAndTime.Day(CDate(datum))
                                ' The cell in the daily column named by the code is converted with
                                ' the ExcelPocDesM decimal setting. An empty cell becomes ""
                                ' before conversion.
                                If HMTime.StringToDesCislo(r2(r1("KodPrerus")) & "", Main.GlobalLib.Nastavenia.ExcelPocDesM) > 0 Then
                                    j += 1
                                    lists = lists + den & ","
                                End If
                            End If
                        Next
                    End If
                    ' The count is stored in a String column.
                    Riadek("PRER_" & r1("KodPrerus")) = j
                Next
                Riadek("zoznam") = lists

                TableUdaje.Rows.Add(Riadek)
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' The fixed columns hold the summary values converted to decimals with two places. After them
    ''' comes one Decimal column per mTPrerusenia row whose TypPrerus is not "0", named by the raw
    ''' code.
    ''' </summary>
    Private Function Export_1(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        ' funkcia ziska udaje pre export
        Dim r, r1 As DataRow
        Dim s_tmp As String
        Dim prav As Boolean

        ' naplnim tabulku udajmi
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Fond", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracovaneSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracPracDniSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracSvSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracPpSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracSvPpSum", GetType(Decimal))
        TableUdaje.Columns.Add("OdpracNahradaSum", GetType(Decimal))
        TableUdaje.Columns.Add("RozdielSum", GetType(Decimal))
        TableUdaje.Columns.Add("PpPripl", GetType(Decimal))
        TableUdaje.Columns.Add("NoPripl", GetType(Decimal))
        TableUdaje.Columns.Add("Nadcas", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPracDni", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasSv", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasPp", GetType(Decimal))
        TableUdaje.Columns.Add("NadcasSvPp", GetType(Decimal))
        For Each r1 In mTPrerusenia.Rows
            ' The same TypPrerus filter is used when the row is filled below. Both places must
            ' stay in step so that every added column gets a value and no missing column is
            ' written.
            If r1("TypPrerus") <> "0" Then TableUdaje.Columns.Add(r1("KodPrerus"), GetType(Decimal))
        Next


        Dim r2 As DataRow
        For Each r1 In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                prav = True
            Else
                If sOsCislo = r1("OsCislo") Then
                    prav = True
                Else
                    prav = False
                End If
            End If

            If prav Then
                r = TableUdaje.NewRow
                r("PriezMeno") = r1("PriezMeno")
                r("OsCislo") = r1("OsCislo")
                r("Fond") = HMTime.StringToDesCislo(r1("Fond") & "", 2)
                r("OdpracovaneSum") = HMTime.StringToDesCislo(r1("OdpracovaneSum") & "", 2)
                r("OdpracPracDniSum") = HMTime.StringToDesCislo(r1("OdpracPracDniSum") & "", 2)
                r("OdpracSvSum") = HMTime.StringToDesCislo(r1("OdpracSvSum") & "", 2)
                r("OdpracPpSum") = HMTime.StringToDesCislo(r1("OdpracPpSum") & "", 2)
                r("OdpracSvPpSum") = HMTime.StringToDesCislo(r1("OdpracSvPpSum") & "", 2)
                r("OdpracNahradaSum") = HMTime.StringToDesCislo(r1("OdpracNahradaSum") & "", 2)
                r("RozdielSum") = HMTime.StringToDesCislo(r1("RozdielSum") & "", 2)

                ' With setting "1", each bonus field holds two values separated by a space, and
                ' only the text before the first space is used. For example, "a / b" gives "a". If
                ' there is no space, InStr returns 0 and Mid yields "", so the converted value
                ' comes from an empty string.
                If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                    ' ciselne (v ramci pripliacku) vo formate PP / NO
                    s_tmp = r1("PopolPrip") & ""                      ' PP / NO
                    s_tmp = Trim(Mid(s_tmp, 1, InStr(s_tmp, " ")))     ' PP 
                    r("PpPripl") = HMTime.StringToDesCislo(s_tmp, 2)
                    s_tmp = r1("NocnyPrip") & ""                     ' PP / NO
                    s_tmp = Trim(Mid(s_tmp, 1, InStr(s_tmp, " ")))     ' PP 
                    r("NoPripl") = HMTime.StringToDesCislo(s_tmp, 2)
                Else
                    ' explicitne samostatne
                    r("PpPripl") = HMTime.StringToDesCislo(r1("PopolPrip") & "", 2)
                    r("NoPripl") = HMTime.StringToDesCislo(r1("NocnyPrip") & "", 2)
                End If
                r("Nadcas") = HMTime.StringToDesCislo(r1("Nadcas") & "", 2)
                r("NadcasPracDni") = HMTime.StringToDesCislo(r1("NadcasPracDni") & "", 2)
                r("NadcasSv") = HMTime.StringToDesCislo(r1("NadcasSv") & "", 2)
                r("NadcasPp") = HMTime.StringToDesCislo(r1("NadcasPp") & "", 2)
                r("NadcasSvPp") = HMTime.StringToDesCislo(r1("NadcasSvPp") & "", 2)
                For Each r2 In mTPrerusenia.Rows
                    If r2("TypPrerus") <> "0" Then
                        ' Each code's total for this employee comes from
                        ' mDochZam.VratSumarizaciuPrerus and is converted to two decimals.
                        r(r2("KodPrerus")) = HMTime.StringToDesCislo(mDochZam.VratSumarizaciuPrerus(r1("OsCislo"), r2("KodPrerus")) & "", 2)
                    End If
                Next
                TableUdaje.Rows.Add(r)
            End If
        Next
        Return True

    End Function
    ''' <summary>
    ''' Subor is passed ByVal, so the path chosen in the dialog is only used inside this function.
    ''' OverwritePrompt is off because the existing file is written into, not replaced.
    ''' </summary>
    Private Function Export_20(sOsCislo As String, ByRef TableUdaje As DataTable, DBF As Boolean, Subor As String) As Boolean

        If DBF Then
            Dim dial = New SaveFileDialog
            dial.DefaultExt = "dbf"
            dial.Filter = "DBF súbory (*.dbf)|*.dbf"
            dial.FileName = Subor
            dial.InitialDirectory = Main.GlobalLib.Nastavenia.DirExport
            dial.OverwritePrompt = False
            If dial.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Subor = dial.FileName
            Else
                Return False
            End If
        End If

        ' naplnim tabulku udajmi
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))
        TableUdaje.Columns.Add("Datum", GetType(Date))
        TableUdaje.Columns.Add("Odpracovane", GetType(Decimal))  ' des.2; format: 17.25
        TableUdaje.Columns.Add("PracDoba", GetType(String))


        Dim r0, r As DataRow
        Dim ok As Boolean
        Dim pM As String
        ' Only daily rows with a non-empty DobaPreDen are exported.
        For Each r0 In mTableDennyPrehlad.Rows
            If sOsCislo = "" Then
                ok = True
            Else
                If sOsCislo = r0("OsCislo") Then
                    ok = True
                Else
                    ok = False
                End If
            End If

            If ok Then
                If r0("DobaPreDen") & "" <> "" Then
                    pM = ""
                    ' The full name comes from the first matching employee in aZam. If there is no
                    ' match, PriezMeno is an empty string.
                    For Each z As CalriTro.Zamestnanec In aZam
                        If z.OsCislo = r0("OsCislo") Then
                            pM = Main.GlobalLib.CeleMenoZam(z)
                            Exit For
                        End If
                    Next

                    r = TableUdaje.NewRow
                    r("OsCislo") = r0("OsCislo")
                    r("PriezMeno") = pM
                    r("Datum") = r0("Datum")
                    ' The worked-hours column is named by mDochZam.KodStlpcaOdprac rather than
                    ' fixed.
                    r("Odpracovane") = HMTime.StringToDesCislo(r0(mDochZam.KodStlpcaOdprac) & "", 2)
                    r("PracDoba") = r0("DobaPreDen")
                    TableUdaje.Rows.Add(r)
                End If
            End If
        Next

        If DBF Then
            Dim con As System.Data.OleDb.OleDbConnection = Nothing
            Try
                ' The Visual FoxPro provider uses only the directory of the chosen file as its
                ' data source. The table written is therefore always Export21 in that folder,
                ' whatever file name was picked.
                con = New System.Data.OleDb.OleDbConnection("Provider=VFPOLEDB.1;Data Source=" & CGlobalFrm.VratAdresarSuboru(Subor) & ";")
                Dim s_SQL As String
                con.Open()
                ' All existing rows are deleted first, so each export replaces the table contents.
                s_SQL = "DELETE FROM Export21"
                Dim cmdD As New OleDb.OleDbCommand(s_SQL, con)
                cmdD.ExecuteNonQuery()
                Dim s_OsCislo As String, s_PriezMeno As String, s_DenSQL As String, s_Odpracovane As String, s_PracDoba As String
                Dim dDatum As Date
                For Each r In TableUdaje.Rows
                    s_OsCislo = r("OsCislo")
                    s_PriezMeno = r("PriezMeno")
                    dDatum = r("Datum")
                    ' The date is written as a FoxPro Date(year,month,day) expression, so it does
                    ' not depend on regional date formats.
                    s_DenSQL = "Date(" & dDatum.Year & "," & dDatum.Month & "," & dDatum.Day & ")"
                    ' The decimal turns into a string using the current culture, and commas are
                    ' replaced by dots so it forms a valid numeric literal. For example, "17,25"
                    ' becomes "17.25".
                    s_Odpracovane = Replace(r("Odpracovane"), ",", ".")
                    s_PracDoba = r("PracDoba")
                    ' The text fields are passed as ? placeholders. OleDb binds them by position,
                    ' so the three parameters must be added in column order; their names are
                    ' ignored.
                    s_SQL = "Insert Into Export21 Values (" _
                       & "?,?," _
                       & s_DenSQL & "," _
                       & s_Odpracovane & ",?)"
                    Dim cmd As New OleDb.OleDbCommand(s_SQL, con)
                    cmd.Parameters.AddWithValue("p1", s_OsCislo)
                    cmd.Parameters.AddWithValue("p2", s_PriezMeno)
                    cmd.Parameters.AddWithValue("p3", s_PracDoba)
                    cmd.ExecuteNonQuery()
                Next
                con.Close()
            Catch ex As Exception
                MsgBox("Pri exporte do DBF súboru došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                If con IsNot Nothing Then con.Dispose()
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' This replaces the note table with an empty one, discarding earlier notes. PridajPoznamku
    ''' uses mTablePoznamky without a null check, so this must run first.
    ''' </summary>
    Private Sub VytvorTablePoznamky()

        mTablePoznamky = Nothing
        mTablePoznamky = New DataTable
        mTablePoznamky.Columns.Add("IdentRiadok", GetType(String))
        mTablePoznamky.Columns.Add("IdentStlpec", GetType(String))
        mTablePoznamky.Columns.Add("Poznamka", GetType(String))

    End Sub
    ''' <summary>
    ''' Arguments come in column-then-row order. Duplicates are accepted, and PoznamkaBunky reads
    ''' the first matching row.
    ''' </summary>
    Private Sub PridajPoznamku(IdentStlpec As String, IdentRiadok As String, poznamka As String)
        Dim r As DataRow = mTablePoznamky.NewRow

        r("IdentStlpec") = IdentStlpec
        r("IdentRiadok") = IdentRiadok
        r("Poznamka") = poznamka
        mTablePoznamky.Rows.Add(r)

    End Sub
    ''' <summary>
    ''' The result comes back through the ByRef Poznamka. It is reset to "" first, so a missing
    ''' table or no match leaves it empty.
    ''' </summary>
    Private Function PoznamkaBunky(ByRef IdentStlpca As String, ByRef IdentRiadku As String, ByRef Poznamka As String) As String

        Poznamka = ""

        If mTablePoznamky IsNot Nothing Then
            ' A note matches only when both the column and the row identifier are equal.
            Dim r() As DataRow = mTablePoznamky.Select("IdentStlpec ='" & IdentStlpca & "' AND IdentRiadok ='" & IdentRiadku & "'")
            If r.Length > 0 Then
                Poznamka = r(0)("Poznamka") & ""
            End If
        End If

    End Function

#End Region

End Class
