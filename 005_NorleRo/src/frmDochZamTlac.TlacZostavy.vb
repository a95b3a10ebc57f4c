' Builds and prints the attendance report picked by Index from tables the form already holds: the
' daily overview mTableDennyPrehlad, the interruption list mTPrerusenia and several per-employee
' summaries. Some layouts hand those tables to a dedicated printer class (CPrintDZ1a, CPrintDZ1b,
' CPrintDZ1c, CPrintDZ1d) and pass it OsCislo and TableZamPreTlac instead of selecting rows here.
' The other layouts build a table t of text cells and a one-column header table whose rows caption
' t's columns in the same order. They fill one row per selected employee or day. Most of them then
' read font and size from frmParamPrintDZ2, set the printer's properties, call Init and only then
' TlacZostavy. Option Compare Text makes the =, <> and Select Case string comparisons in this file
' case-insensitive, so "ab1" and "AB1" count as the same personal number.
Option Compare Text

Imports CalriTro


Partial Public Class frmDochZamTlac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index picks the layout, and each Case below is self-contained: it builds its own tables,
    ''' shows its own dialogs and ends with its own print call. Layouts with a selection dialog
    ''' return early with nothing printed when it is not confirmed, and an Index with no Case only
    ''' shows a message.
    ''' </summary>
    Private Sub TlacZostavy(ByVal sOsCislo As String, ByVal Index As Integer)
        Dim xNazov As String = ""

        ' Loaded only for layouts 7 and 8, and read only under that same Index test further down,
        ' so for other layouts it stays Nothing without being touched.
        Dim dt As CalriTro.SviatokOp

        Dim t As DataTable
        Dim tHlava As DataTable
        Dim r As DataRow
        Dim rSumar As DataRow
        Dim rSumar1 As DataRow
        Dim rHlava As DataRow

        ' These column lists start as Nothing and grow through VytvorZoznamStlpcov, which gets the
        ' list so far and returns the list that replaces it. They end up in the printer's
        ' SkryteStlpce and SirsieStlpce... properties.
        Dim sSkrytStlpce As String
        Dim sSirokStlpce0dm As String
        Dim sSirokStlpce1dm As String
        Dim sSirokStlpceCas As String
        Dim sDochZam As String

        '' načítaj nadpis zostavy
        sDochZam = Strings.Right("00" & lstSablony.SelectedIndex, 3)
        ' The title stored under "TLZNadpis" plus that suffix goes into xNazov. Each layout below
        ' uses it when it is not empty and otherwise falls back to its own translated default
        ' title.
        GlobalLib.ReadDBParam("TLZNadpis" & sDochZam, xNazov, False, False)


        Select Case Index

            ' These five layouts share CPrintDZ1a. It receives the shared tables as they are, and
            ' the employee selection (OsCislo, TableZamPreTlac) is passed to its TlacZostavy call
            ' rather than applied here.
            Case 0, 24, 25, 26, 28
                ' rozpis a evidencia dochádzky
                Dim p As CPrintDZ1a

                p = New CPrintDZ1a
                Dim xZoznam As DataTable
                xZoznam = New DataTable
                Dim s1 As String = ""
                Dim s2 As String = ""

                ' Only layout 26 asks for a choice of interruptions. The dialog fills xZoznam
                ' (code, abbreviation, name columns) and hands back two strings. If the dialog is
                ' not confirmed, the method exits and nothing is printed. The other layouts pass
                ' empty strings.
                If Index = 26 Then '' vytvorenie EVD-DZ
                    Dim frm As New frmDochZamTlacZozPrer2
                    xZoznam.Columns.Add("KodPrerus", GetType(String))
                    xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                    xZoznam.Columns.Add("NazovPrerus", GetType(String))
                    frm.TableZoznam = xZoznam
                    frm.Init(frmDochZamTlacZozPrer2.eModZoznam3.Tlac26)
                    If frm.ShowDialog(Me) <> DialogResult.OK Then
                        Exit Sub
                    Else
                        s1 = frm.ZoznamPreruseni
                        s2 = frm.ZoznamParam
                    End If
                End If
                p.ZoznamPreruseniDennyPrehlad = s1
                p.ZoznamParamDennyPrehlad = s2

                p.IndexZostavy = Index
                ' Position of the first interruption column in the daily overview. The printer
                ' needs it to tell the fixed columns from the per-interruption columns.
                p.cIndexStlpecPrerus = mDochZam.mIndexColPrerusDennyPrehlad
                p.xTableDennyPrehlad = mTableDennyPrehlad
                p.xTablePrerusenie = mTPrerusenia
                p.xTableSumarDoch = mTableSumarDoch
                p.xTableSumarPrer = mTableSumarPrer
                p.xTableSumarCD = mTableSumarCD
                p.xTableSumarPripl = mTableSumarPripl

                ' The same header label object mHlavDZ1a is also given to the CPrintDZ1b and
                ' CPrintDZ1d layouts further down.
                p.xHlavLabel = mHlavDZ1a
                If xNazov <> "" Then
                    p.xNazovZostavy = xNazov
                Else
                    p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                p.xKodStlpcaOdprac = mDochZam.KodStlpcaOdprac
                ' The organisational unit name is printed only when the TLZ2 setting TlacOrgUtvar
                ' is "1". Every layout in this method repeats this check.
                If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                    p.xNazovOrg = NazovOrgUtvar
                End If
                p.owner = Me
                ' Init runs only after every property has been assigned, and TlacZostavy follows
                ' it. The same set-then-Init-then-print order is kept for every printer in this
                ' method.
                p.Init()

                p.TlacZostavy(OsCislo, TableZamPreTlac)

                p = Nothing

            ' Layouts 1 and 3 to 8 build their own table here. They differ in which interruption
            ' columns exist, in how the worked and holiday cells are composed and in which columns
            ' are hidden at print time.
            Case 1, 3, 4, 5, 6, 7, 8
                ' evidencia dochádzky
                Dim p As CPrintDZ2
                Dim frm As frmParamPrintDZ2

                ' Every cell is text because the printer only places strings. Each column added to
                ' t must get a matching caption row in tHlava in the same position.
                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("Sv", GetType(String))
                t.Columns.Add("Fond", GetType(String))
                t.Columns.Add("OdpracovaneSum", GetType(String))
                t.Columns.Add("OdpracNahradaSum", GetType(String))
                t.Columns.Add("RozdielSum", GetType(String))
                t.Columns.Add("PpPripl", GetType(String))
                t.Columns.Add("NoPripl", GetType(String))
                t.Columns.Add("Nadcas", GetType(String))
                t.Columns.Add("NadcasPD", GetType(String))
                t.Columns.Add("NadcasPP", GetType(String))
                t.Columns.Add("NadcasSV", GetType(String))
                t.Columns.Add("NadcasPPSV", GetType(String))
                ' The meal-voucher column is controlled by the same StravneListky setting at three
                ' points: when the column is created, when its caption is added and when its value
                ' is written. All three must stay in step.
                If GlobalLib.Nastavenia.StravneListky = "1" Then
                    t.Columns.Add("StrListky", GetType(String))
                End If

                ' Layouts 7 and 8 get columns only for full-day interruptions (CelodenneAN) whose
                ' TypPrerus is not "0". The other layouts get a column for every TypPrerus other
                ' than "0". Column names are the interruption codes, so a repeated code would make
                ' Columns.Add throw a DuplicateNameException.
                Select Case Index
                    Case 7, 8  ' tiskopis - dochádzkový list, dochádzkový list zákonná norma
                        For Each r In mTPrerusenia.Rows
                            If r("TypPrerus") <> "0" AndAlso
                                r("CelodenneAN") = True Then
                                t.Columns.Add(r("KodPrerus"), GetType(String))
                            End If
                        Next
                    Case Else
                        For Each r In mTPrerusenia.Rows
                            If r("TypPrerus") <> "0" Then
                                t.Columns.Add(r("KodPrerus"), GetType(String))
                            End If
                        Next
                End Select

                ' The header table has a single column, Stlpec. Row n holds the printed caption of
                ' column n of t, so the captions below follow exactly the order in which t's
                ' columns were added.
                tHlava = New DataTable
                tHlava.Columns.Add("Stlpec", GetType(String))

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Sviatky"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Fond"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Odprac."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Náhr."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Rozdiel"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Po.príp."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "No.pr."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Nadčas"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "N-PD"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "N-PP"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "N-Sv"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "N-Sv,PP"
                tHlava.Rows.Add(rHlava)
                If GlobalLib.Nastavenia.StravneListky = "1" Then
                    rHlava = tHlava.NewRow
                    rHlava("Stlpec") = "Str.lis."
                    tHlava.Rows.Add(rHlava)
                End If


                ' Adds the interruption captions under the same conditions that created the
                ' interruption columns, so captions and columns line up. The abbreviation is used
                ' when present, otherwise the code.
                For Each rSumar In mTPrerusenia.Rows

                    Select Case Index
                        Case 7, 8  ' tiskopis - dochádzkový list, dochádzkový list zákonná norma
                            If rSumar("TypPrerus") <> "0" AndAlso
                                    rSumar("CelodenneAN") = True Then
                                rHlava = tHlava.NewRow()
                                ' Appending "" turns a DBNull abbreviation into an empty string,
                                ' so a null abbreviation also falls back to the code instead of
                                ' failing the comparison.
                                If rSumar("SkratkaPrerus") & "" <> "" Then
                                    rHlava("Stlpec") = rSumar("SkratkaPrerus")
                                Else
                                    rHlava("Stlpec") = rSumar("KodPrerus")
                                End If
                                tHlava.Rows.Add(rHlava)

                            End If
                        Case Else
                            If rSumar("TypPrerus") <> "0" Then
                                rHlava = tHlava.NewRow()
                                If rSumar("SkratkaPrerus") & "" <> "" Then
                                    rHlava("Stlpec") = rSumar("SkratkaPrerus")
                                Else
                                    rHlava("Stlpec") = rSumar("KodPrerus")
                                End If
                                tHlava.Rows.Add(rHlava)

                            End If
                    End Select


                Next

                ' With SledNadcasPripl set to "1", the two supplement columns join the list of
                ' wider time columns.
                If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                    sSirokStlpceCas = VytvorZoznamStlpcov("PpPripl", sSirokStlpceCas)
                    sSirokStlpceCas = VytvorZoznamStlpcov("NoPripl", sSirokStlpceCas)
                End If

                ' Layouts 3 and 5 to 8 add every full-day interruption code to the 0dm list of
                ' wider columns.
                Select Case Index
                    Case 3, 5, 6, 7, 8  '' 5, 6, 7 - dochádzkový list
                        '' 8-dochádzkový list zákonná norma
                        If Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Then
                            ' This is a direct assignment rather than a VytvorZoznamStlpcov call.
                            ' It happens before OsCislo is appended to the same list at print
                            ' time, so both names end up in it.
                            sSirokStlpce1dm = "OdpracovaneSum"
                        End If
                        For Each r In mTPrerusenia.Rows
                            If r("TypPrerus") <> "0" AndAlso
                                    r("CelodenneAN") = True Then
                                sSirokStlpce0dm = VytvorZoznamStlpcov(r("KodPrerus"), sSirokStlpce0dm)
                            End If
                        Next
                End Select

                ' NumDodInt counts holidays that fall on a weekday in the period, and NumSvodDeny
                ' counts those that fall on Saturday or Sunday. They are company-wide and are the
                ' same for every employee row.
                Dim NumDodInt As Integer
                Dim NumSvodDeny As Integer
                NumSvodDeny = 0
                NumDodInt = 0

                If Index = 7 Or Index = 8 Then '' 7, 8 - dochádzkový list upravená verzia, dochádzkový list zákonná norma
                    dt = New CalriTro.SviatokOp
                    ' Loads the holiday table through SviatokOp and filters it to DatumSV between
                    ' the period bounds, both inclusive, with the dates formatted by
                    ' MakeSQLDateFormat.
                    dt.Init(GlobalLib.DBConnection, False, "", "", False)
                    dt.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "' AND " & _
                    "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"
                    dt.LoadData()
                    If dt.cisDataTable.Rows.Count > 0 Then
                        Dim xDatum As Date
                        For Each r In dt.cisDataTable.Rows
                            xDatum = r("DatumSv")
                            ' Example: holidays on a Friday and a Saturday in the period give
                            ' NumDodInt = 1 and NumSvodDeny = 1.
                            If xDatum.DayOfWeek = DayOfWeek.Sunday Or xDatum.DayOfWeek = DayOfWeek.Saturday Then
                                NumSvodDeny = NumSvodDeny + 1
                            Else
                                NumDodInt = NumDodInt + 1
                            End If
                        Next
                    End If
                End If

                ' One output row is produced per row of the attendance summary that passes the
                ' employee filter, in the summary's row order.
                For Each rSumar In mTableSumarDoch.Rows

                    Dim LenZdrav As Boolean
                    Dim sOdprac As String
                    Dim floNormOdpr As Decimal

                    LenZdrav = False

                    sOdprac = ""
                    floNormOdpr = 0

                    ' Employee filter shared by every layout below. When TableZamPreTlac is set,
                    ' an employee is included only if exactly one of its rows carries that number,
                    ' so zero or duplicate matches both exclude. Otherwise, when the form's
                    ' OsCislo is non-empty only that employee is included. When it is empty,
                    ' everyone is included.
                    If TableZamPreTlac IsNot Nothing Then
                        ' Single quotes are doubled because the number is embedded in a quoted
                        ' DataTable filter expression. A number such as O'1 would otherwise end
                        ' the literal early.
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        r = t.NewRow
                        r("PriezMeno") = rSumar("PriezMeno")
                        r("OsCislo") = rSumar("OsCislo")
                        Dim NumDeny As Integer
                        NumDeny = 0
                        Dim r1 As DataRow

                        ' For layouts 7 and 8 the Sviatky cell reads "weekday holidays - weekend
                        ' holidays - days this employee has on those dates". For example, 2
                        ' weekday holidays, 1 weekend holiday and 2 matching daily rows give
                        ' "2-1-2".
                        If Index = 7 Or Index = 8 Then '' dochádzkový list upravená verzia, dochádzkový list zákonná norma
                            For Each r1 In dt.cisDataTable.Rows
                                Dim Filter As String
                                Dim arSviatok() As DataRow

                                ' A holiday date counts for the employee when the daily overview
                                ' has a row for that employee and date with both DobaPreDen and
                                ' KodKal non-empty. The date is inserted as the text that
                                ' concatenation gives DatumSv, so it must match how Datum is
                                ' compared in the filter.
                                Filter = "OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "' AND " & _
                                "Datum='" & r1("DatumSv") & "' AND " & _
                                "(DobaPreDen<>'' AND KodKal <>'')"
                                arSviatok = mTableDennyPrehlad.Select(Filter)

                                NumDeny = NumDeny + arSviatok.Length
                            Next
                            r("Sv") = NumDodInt & "-" & NumSvodDeny & "-" & NumDeny

                        End If

                        r("Fond") = rSumar("Fond")

                        Dim rrSum As DataRow

                        ' Layouts 5 to 8 append a day ratio to the worked total. The cell becomes
                        ' the summary's worked total, " - ", and the sum over the employee's
                        ' scheduled days of worked time divided by that day's fund.
                        If Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Then '' dochádzkový list upravená verzia, dochádzkový list zákonná norma
                            Dim strOdpr As String

                            strOdpr = rSumar("OdpracovaneSum")

                            Dim xDodatInt As Integer
                            Dim xNahrada As Integer

                            ' Scans the whole daily overview for each printed employee and keeps
                            ' only that employee's rows with DobaPreDen set. Processing time
                            ' therefore grows with employees multiplied by daily rows.
                            For Each rrSum In mTableDennyPrehlad.Rows
                                If rrSum("OsCislo") = rSumar("OsCislo") AndAlso rrSum("DobaPreDen") & "" <> "" Then
                                    ' Both values are converted to seconds by HMTime.StringToSek.
                                    ' Appending "" keeps a DBNull cell from breaking the
                                    ' conversion.
                                    xDodatInt = HMTime.StringToSek(rrSum("Fond") & "")
                                    xNahrada = HMTime.StringToSek(rrSum(mDochZam.KodStlpcaOdprac) & "")

                                    ' Example: fund 28800 s (8 h) and worked 21600 s (6 h) add
                                    ' 0.75. A day with zero fund but some worked time adds a whole
                                    ' 1, but only in layouts 6 and 8; layouts 5 and 7 add nothing
                                    ' for it.
                                    If xDodatInt > 0 Then
                                        floNormOdpr = floNormOdpr + CDec(xNahrada) / xDodatInt
                                    ElseIf xNahrada > 0 AndAlso Not (Index = 5 Or Index = 7) Then
                                        floNormOdpr = floNormOdpr + 1

                                    End If
                                End If
                            Next

                            ' Decimal.Round rounds halves to even, so a sum of 19.75 shows as 19.8
                            ' and 19.65 shows as 19.6.
                            If sOdprac = "" Then sOdprac = CStr(Decimal.Round(floNormOdpr, 1))
                            r("OdpracovaneSum") = strOdpr & " - " & sOdprac
                        Else
                            r("OdpracovaneSum") = rSumar("OdpracovaneSum")
                        End If

                        r("OdpracNahradaSum") = rSumar("OdpracNahradaSum")

                        r("RozdielSum") = rSumar("RozdielSum")
                        ' The names in t differ from the summary's column names (PopolPrip into
                        ' PpPripl, NadcasPracDni into NadcasPD and so on), so these pairs have to
                        ' be kept matched by hand.
                        r("PpPripl") = rSumar("PopolPrip")
                        r("NoPripl") = rSumar("NocnyPrip")
                        r("Nadcas") = rSumar("Nadcas")
                        r("NadcasPD") = rSumar("NadcasPracDni")
                        r("NadcasPP") = rSumar("NadcasPp")
                        r("NadcasSV") = rSumar("NadcasSv")
                        r("NadcasPPSV") = rSumar("NadcasSvPp")

                        ' Layouts 1 and 4 write the plain summary into every TypPrerus column
                        ' other than "0". Layouts 3 and 5 to 8 also combine full-day interruptions
                        ' with a second summary from VratSumarizaciuCD.
                        Select Case Index
                            Case 1, 4
                                For Each rSumar1 In mTPrerusenia.Rows
                                    If rSumar1("TypPrerus") <> "0" Then
                                        r(rSumar1("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(rSumar("OsCislo"), rSumar1("KodPrerus"))
                                    End If
                                Next
                            Case 3, 5, 6, 7, 8
                                For Each rSumar1 In mTPrerusenia.Rows
                                    If rSumar1("TypPrerus") <> "0" Then
                                        Dim bTyp As Boolean

                                        If rSumar1("CelodenneAN") = True Then
                                            bTyp = True
                                        Else
                                            bTyp = False
                                        End If

                                        Dim strText As String
                                        Dim strText2 As String

                                        strText = mDochZam.VratSumarizaciuPrerus(rSumar("OsCislo"), rSumar1("KodPrerus"))

                                        If bTyp Then
                                            strText2 = mDochZam.VratSumarizaciuCD(rSumar("OsCislo"), rSumar1("KodPrerus"))
                                            If strText2 <> "" Then
                                                ' Gives "first summary - second summary" when
                                                ' VratSumarizaciuCD returns text, and just the first
                                                ' summary when it returns an empty string.
                                                r(rSumar1("KodPrerus")) = strText & " - " & strText2
                                            Else
                                                r(rSumar1("KodPrerus")) = strText
                                            End If
                                        Else
                                            Select Case Index
                                                ' Layouts 7 and 8 leave non-full-day interruptions
                                                ' out. Their columns were never created for those
                                                ' layouts, so writing to them would throw.
                                                Case 7, 8
                                                Case Else
                                                    r(rSumar1("KodPrerus")) = strText
                                            End Select
                                        End If

                                    End If
                                Next

                        End Select

                        If GlobalLib.Nastavenia.StravneListky = "1" Then
                            ' The voucher count gets an "N" prefix, so a summary value of 12 is
                            ' printed as N12.
                            r("StrListky") = "N" & rSumar("StrListky")
                        End If


                        t.Rows.Add(r)
                    End If
                Next

                ' Print-parameter dialog, the same in the following layouts. When Init returns
                ' False the dialog is not shown (OrElse short-circuits) and printing goes ahead
                ' with whatever Pismo and Velkost the form holds. When the dialog is shown,
                ' anything except Cancel prints.
                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                    p = New CPrintDZ2
                    p.owner = Me
                    p.Pismo = frm.Pismo
                    p.Velkost = frm.Velkost
                    p.xTableShow = t
                    p.xTableHlav = tHlava
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    ' Each display setting set to "0" hides its column. The columns stay in t and
                    ' only the hidden list changes.
                    If GlobalLib.Nastavenia.ZobrazPripl = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("PpPripl", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.ZobrazPriplNo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("NoPripl", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.ZobrazNahr = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("OdpracNahradaSum", sSkrytStlpce)
                    End If
                    ' The personal number is hidden when TlacOsCislo is "0". Otherwise it joins
                    ' the wider-column list, after the OdpracovaneSum assignment made earlier for
                    ' layouts 5 to 8.
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("OsCislo", sSkrytStlpce)
                    Else
                        sSirokStlpce1dm = VytvorZoznamStlpcov("OsCislo", sSirokStlpce1dm)
                    End If
                    p.SirsieStlpceCasDni0dm = sSirokStlpce0dm
                    p.SirsieStlpceCasDni1dm = sSirokStlpce1dm
                    p.SirsieStlpceCasCas = sSirokStlpceCas
                    ' Sviatky is filled only for layouts 7 and 8, so the other layouts hide that
                    ' column instead of printing it empty.
                    If Not (Index = 7 Or Index = 8) Then '' dochádzkový list upravená verzia, dochádzkový list zákonná norma
                        sSkrytStlpce = VytvorZoznamStlpcov("Sv", sSkrytStlpce)
                    End If

                    ' The four overtime breakdown columns are filled for every layout in this
                    ' group but are shown only in layout 4.
                    If Index <> 4 Then
                        sSkrytStlpce = VytvorZoznamStlpcov("NadcasPD", sSkrytStlpce)
                        sSkrytStlpce = VytvorZoznamStlpcov("NadcasPP", sSkrytStlpce)
                        sSkrytStlpce = VytvorZoznamStlpcov("NadcasSV", sSkrytStlpce)
                        sSkrytStlpce = VytvorZoznamStlpcov("NadcasPPSV", sSkrytStlpce)
                    End If

                    p.SkryteStlpce = sSkrytStlpce
                    p.Init()

                    p.TlacZostavy()

                    p = Nothing
                End If
                ' This dialog is disposed whether or not anything was printed.
                frm.Dispose()
                frm = Nothing

            ' Layout 9 counts days rather than times. The worked and compensated columns receive
            ' day counts, and only full-day interruptions get columns.
            Case 9
                ' suhrn neodpracovaného času - prehľad neprítomnosti
                Dim p As CPrintDZ2
                Dim frm As frmParamPrintDZ2

                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("Sv", GetType(String))
                t.Columns.Add("Fond", GetType(String))
                t.Columns.Add("OdpracovaneSum", GetType(String))
                t.Columns.Add("OdpracNahradaSum", GetType(String))

                For Each r In mTPrerusenia.Rows
                    If r("TypPrerus") <> "0" AndAlso
                            r("CelodenneAN") = True Then
                        t.Columns.Add(r("KodPrerus"), GetType(String))
                    End If
                Next


                tHlava = New DataTable
                tHlava.Columns.Add("Stlpec", GetType(String))

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Sviatky"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Fond"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Odprac."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Náhr."
                tHlava.Rows.Add(rHlava)

                For Each rSumar In mTPrerusenia.Rows
                    If rSumar("TypPrerus") <> "0" AndAlso
                            rSumar("CelodenneAN") = True Then
                        rHlava = tHlava.NewRow()
                        If rSumar("SkratkaPrerus") & "" <> "" Then
                            rHlava("Stlpec") = rSumar("SkratkaPrerus")
                        Else
                            rHlava("Stlpec") = rSumar("KodPrerus")
                        End If
                        tHlava.Rows.Add(rHlava)
                    End If
                Next

                ' Same weekday and weekend holiday counts as in layouts 7 and 8. Here the holiday
                ' table is loaded every time, because the Sviatky cell is always filled.
                Dim NumDodInt As Integer
                Dim NumSvodDeny As Integer

                NumSvodDeny = 0
                NumDodInt = 0

                Dim dt2 As New CalriTro.SviatokOp
                dt2.Init(GlobalLib.DBConnection, False, "", "", False)
                dt2.WhereString = "DatumSV >='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "' AND " & _
                "DatumSV <='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"
                dt2.LoadData()
                If dt2.cisDataTable.Rows.Count > 0 Then
                    Dim xDatum As Date
                    For Each rSumar In dt2.cisDataTable.Rows
                        xDatum = rSumar("DatumSv")
                        If xDatum.DayOfWeek = DayOfWeek.Sunday Or xDatum.DayOfWeek = DayOfWeek.Saturday Then
                            NumSvodDeny = NumSvodDeny + 1
                        Else
                            NumDodInt = NumDodInt + 1
                        End If
                    Next
                End If

                Dim rrSum As DataRow

                For Each rSumar In mTableSumarDoch.Rows
                    Dim LenZdrav As Boolean
                    LenZdrav = False

                    Dim NumDodatInt As Integer
                    Dim VratenyCas As Integer
                    NumDodatInt = 0
                    VratenyCas = 0

                    ' VratenyCas is the number of the employee's daily rows with DobaPreDen
                    ' non-empty, that is, the scheduled days. It is worked out for every summary
                    ' row, before the employee filter is applied.
                    VratenyCas = mTableDennyPrehlad.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "' AND " & _
                        "DobaPreDen <> ''").Length

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        r = t.NewRow
                        r("PriezMeno") = rSumar("PriezMeno")
                        r("OsCislo") = rSumar("OsCislo")

                        Dim NumDeny As Integer
                        NumDeny = 0

                        Dim r1 As DataRow

                        For Each r1 In dt2.cisDataTable.Rows
                            Dim Filter As String
                            Dim arSviatok() As DataRow

                            Filter = "OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "' AND " & _
                            "Datum='" & r1("DatumSv") & "' AND " & _
                            "(DobaPreDen<>'' AND KodKal <>'')"
                            arSviatok = mTableDennyPrehlad.Select(Filter)

                            NumDeny = NumDeny + arSviatok.Length
                        Next
                        r("Sv") = NumDodInt & "-" & NumSvodDeny & "-" & NumDeny

                        r("Fond") = rSumar("Fond")


                        ' Each full-day interruption cell gets the VratSumarizaciuCD result as
                        ' text. Interruptions whose PracDoba is "3" also add that value to
                        ' NumDodatInt.
                        For Each rrSum In mTPrerusenia.Rows
                            If rrSum("TypPrerus") <> "0" Then
                                Dim bTyp As Boolean

                                If rrSum("CelodenneAN") = True Then
                                    bTyp = True
                                Else
                                    bTyp = False
                                End If

                                If bTyp Then
                                    Dim strText As String

                                    strText = mDochZam.VratSumarizaciuCD(rSumar("OsCislo"), rrSum("KodPrerus"))

                                    r(rrSum("KodPrerus")) = strText

                                    ' IsNumeric guards the implicit string-to-integer addition.
                                    ' For example, "2" adds 2, and an empty or non-numeric text is
                                    ' skipped.
                                    If rrSum("PracDoba") = "3" AndAlso IsNumeric(strText) Then
                                        NumDodatInt = NumDodatInt + strText
                                    End If
                                End If
                            End If
                        Next


                        ' The compensated column shows the total of the PracDoba "3"
                        ' interruptions.
                        r("OdpracNahradaSum") = NumDodatInt
                        ' Scheduled days minus weekday holidays minus those interruption days. For
                        ' example, 22 scheduled days with 1 weekday holiday and 2 such days gives
                        ' 19.
                        r("OdpracovaneSum") = VratenyCas - NumDodInt - NumDodatInt

                        t.Rows.Add(r)
                    End If
                Next

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                    p = New CPrintDZ2
                    p.owner = Me

                    ' This layout only decides on the personal-number column. It sets no other
                    ' hidden or wider columns.
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("OsCislo", sSkrytStlpce)
                    Else
                        sSirokStlpce1dm = VytvorZoznamStlpcov("OsCislo", sSirokStlpce1dm)
                    End If
                    p.SirsieStlpceCasDni1dm = sSirokStlpce1dm
                    p.SkryteStlpce = sSkrytStlpce

                    p.Pismo = frm.Pismo
                    p.Velkost = frm.Velkost
                    p.xTableShow = t
                    p.xTableHlav = tHlava
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    p.Init()

                    p.TlacZostavy()

                    p = Nothing
                    frm = Nothing
                End If

            ' Layout 2 makes one column per full-day interruption, whatever its TypPrerus, plus
            ' two day counts. It uses no print-parameter dialog and prints in portrait.
            Case 2
                '' Tlač neodpr z dovodu celodennej neprítomnosti
                Dim p As CPrintDZ2

                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))

                For Each rSumar In mTPrerusenia.Rows
                    If rSumar("CelodenneAN") = True Then
                        t.Columns.Add(rSumar("KodPrerus"), GetType(String))
                    End If
                Next

                ' V4H counts days with worked time over four hours. M4H counts scheduled days with
                ' a fund and worked time of four hours or less.
                t.Columns.Add("V4H", GetType(String))
                t.Columns.Add("M4H", GetType(String))

                tHlava = New DataTable
                tHlava.Columns.Add("Stlpec", GetType(String))

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlava.Rows.Add(rHlava)

                For Each rSumar In mTPrerusenia.Rows
                    If rSumar("CelodenneAN") = True Then
                        rHlava = tHlava.NewRow()
                        If rSumar("SkratkaPrerus") & "" <> "" Then
                            rHlava("Stlpec") = rSumar("SkratkaPrerus")
                        Else
                            rHlava("Stlpec") = rSumar("KodPrerus")
                        End If
                        tHlava.Rows.Add(rHlava)
                    End If
                Next
                rHlava = tHlava.NewRow()
                rHlava("Stlpec") = ">4 hod."
                tHlava.Rows.Add(rHlava)
                rHlava = tHlava.NewRow()
                rHlava("Stlpec") = "<=4 hod."
                tHlava.Rows.Add(rHlava)



                Dim xC As DataColumn

                ' Reads its rows from mTableSumarCD rather than the attendance summary. The name
                ' column therefore comes from that table's own PriezMeno column.
                For Each rSumar In mTableSumarCD.Rows
                    Dim LenZdrav As Boolean
                    LenZdrav = False

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        r = t.NewRow

                        ' Copies every column of mTableSumarCD except OsCislo, which t does not
                        ' have. Every other column name in mTableSumarCD must also exist in t, or
                        ' the DataRow indexer throws.
                        For Each xC In mTableSumarCD.Columns
                            If xC.ColumnName.ToUpper <> "OSCISLO" Then
                                r(xC.ColumnName) = rSumar(xC.ColumnName)
                            End If
                        Next

                        Dim arSumar() As DataRow
                        Dim V4H As Integer
                        Dim M4H As Integer
                        V4H = 0
                        M4H = 0

                        ' All daily rows of the employee are examined, whether or not the day is
                        ' scheduled.
                        arSumar = mTableDennyPrehlad.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'")

                        For i As Integer = 0 To arSumar.Length - 1

                            Dim xCas4h As Integer

                            ' Worked time of the day in seconds, read from the column
                            ' mStlpecPreOdprac names.
                            xCas4h = HMTime.StringToSek(arSumar(i)(mStlpecPreOdprac) & "")

                            ' Four hours is 4*60*60 = 14400 s. For example, 5 h (18000 s) counts
                            ' toward V4H, while 3.5 h (12600 s) on a day with 8 h of fund counts
                            ' toward M4H.
                            If xCas4h > 4 * 60 * 60 Then
                                V4H = V4H + 1
                            End If

                            ' A day with no DobaPreDen or with zero fund never counts toward M4H,
                            ' even with zero worked time, but V4H itself does not check
                            ' DobaPreDen.
                            If arSumar(i)("DobaPreDen") & "" <> "" AndAlso
                                    HMTime.StringToSek(arSumar(i)("Fond") & "") > 0 AndAlso xCas4h <= 4 * 60 * 60 Then
                                M4H = M4H + 1
                            End If

                        Next

                        r("V4H") = V4H
                        r("M4H") = M4H
                        t.Rows.Add(r)
                    End If
                Next

                p = New CPrintDZ2
                p.owner = Me


                p.xTableShow = t
                p.xTableHlav = tHlava
                If xNazov <> "" Then
                    p.xNazovZostavy = xNazov
                Else
                    p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Celodenné prerušenia", "")
                End If
                p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString
                If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                    p.xNazovOrg = NazovOrgUtvar
                End If

                p.Init()
                ' Portrait orientation is set after Init and before printing.
                p.TlacNaVysku = True
                p.TlacZostavy()

                p = Nothing

            ' Layout 10 is the short attendance list. It has no Sviatky column and adds worked and
            ' unworked holiday time plus every TypPrerus interruption other than "0".
            Case 10
                ' tlač skráteného dochádzkového listu
                Dim p As CPrintDZ2
                Dim frm As frmParamPrintDZ2

                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("Fond", GetType(String))
                t.Columns.Add("OdpracovaneSum", GetType(String))
                t.Columns.Add("SvOdpr", GetType(String))
                t.Columns.Add("SvNeodpr", GetType(String))
                t.Columns.Add("RozdielSum", GetType(String))
                t.Columns.Add("Nadcas", GetType(String))
                t.Columns.Add("PpPripl", GetType(String))
                t.Columns.Add("NoPripl", GetType(String))

                For Each r In mTPrerusenia.Rows
                    If r("TypPrerus") <> "0" Then
                        t.Columns.Add(r("KodPrerus"), GetType(String))
                    End If
                Next


                tHlava = New DataTable
                tHlava.Columns.Add("Stlpec", GetType(String))

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Fond"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Odprac."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Od.sv."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Ne.sv."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Rozdiel"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Nadčas"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Po.príp."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "No.pr."
                tHlava.Rows.Add(rHlava)

                For Each rSumar In mTPrerusenia.Rows
                    If rSumar("TypPrerus") <> "0" Then
                        rHlava = tHlava.NewRow()
                        If rSumar("SkratkaPrerus") & "" <> "" Then
                            rHlava("Stlpec") = rSumar("SkratkaPrerus")
                        Else
                            rHlava("Stlpec") = rSumar("KodPrerus")
                        End If
                        tHlava.Rows.Add(rHlava)
                    End If
                Next

                ' Same supplement widening rule as the full attendance list.
                If GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                    sSirokStlpceCas = VytvorZoznamStlpcov("PpPripl", sSirokStlpceCas)
                    sSirokStlpceCas = VytvorZoznamStlpcov("NoPripl", sSirokStlpceCas)
                End If

                For Each rSumar In mTableSumarDoch.Rows

                    Dim LenZdrav2 As Boolean
                    LenZdrav2 = False

                    Dim strCas As String
                    strCas = ""

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav2 = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav2 = True
                            End If
                        Else
                            LenZdrav2 = True
                        End If
                    End If

                    If LenZdrav2 Then
                        r = t.NewRow
                        r("PriezMeno") = rSumar("PriezMeno")
                        r("OsCislo") = rSumar("OsCislo")
                        r("Fond") = rSumar("Fond")
                        r("OdpracovaneSum") = rSumar("OdpracovaneSum")

                        ' Worked holiday time is the sum of the two holiday sums in seconds,
                        ' turned back to text. For example, 3600 s plus 1800 s gives
                        ' SekToString(5400).
                        strCas = HMTime.SekToString( _
                                HMTime.StringToSek(rSumar("OdpracSvSum") & "") + HMTime.StringToSek(rSumar("OdpracSvPpSum") & ""))
                        r("SvOdpr") = strCas

                        r("SvNeodpr") = rSumar("NeodpracSvSum") '' suma sviatočných
                        r("RozdielSum") = rSumar("RozdielSum")
                        r("Nadcas") = rSumar("Nadcas")
                        r("PpPripl") = rSumar("PopolPrip")
                        r("NoPripl") = rSumar("NocnyPrip")

                        ' Every TypPrerus interruption other than "0" gets the plain summary, with
                        ' no full-day second part.
                        For Each rSumar1 In mTPrerusenia.Rows
                            If rSumar1("TypPrerus") <> "0" Then
                                r(rSumar1("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(rSumar("OsCislo"), rSumar1("KodPrerus"))
                            End If
                        Next

                        t.Rows.Add(r)
                    End If
                Next

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                    p = New CPrintDZ2
                    p.owner = Me
                    p.Pismo = frm.Pismo
                    p.Velkost = frm.Velkost
                    p.xTableShow = t
                    p.xTableHlav = tHlava
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString

                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    If GlobalLib.Nastavenia.ZobrazPripl = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("PpPripl", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.ZobrazPriplNo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("NoPripl", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("OsCislo", sSkrytStlpce)
                    Else
                        sSirokStlpce1dm = VytvorZoznamStlpcov("OsCislo", sSirokStlpce1dm)
                    End If
                    p.SirsieStlpceCasDni0dm = sSirokStlpce0dm
                    p.SirsieStlpceCasDni1dm = sSirokStlpce1dm
                    p.SirsieStlpceCasCas = sSirokStlpceCas
                    If Not (Index = 7 Or Index = 8) Then
                        sSkrytStlpce = VytvorZoznamStlpcov("Sv", sSkrytStlpce)
                    End If

                    p.SkryteStlpce = sSkrytStlpce
                    p.Init()
                    p.TlacZostavy()

                    p = Nothing
                    frm = Nothing
                End If

            ' Layout 11 prints one row per employee for worked time and one row per chosen
            ' interruption, with one column per day of the period.
            Case 11
                ' denný prehľad prerušení po dňoch
                Dim p As CPrintDZ3
                ' The period has to lie within a single month, otherwise message "311" is shown
                ' and nothing prints. Day columns are named by day of month, and a second month
                ' would repeat names such as D1, making Columns.Add throw.
                If Not HMTime.JeObdobieVJednomMesiaci(ObdobieOd, ObdobieDo) Then
                    CMsgText.MessageWDS("311", "", "", "")
                    Exit Sub
                End If

                Dim frm As frmParamPrintDZ2
                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("KodOrg", GetType(String))
                t.Columns.Add("Prerus", GetType(String))

                Dim poz As Integer
                Dim xPocetDni As Integer
                Dim str As String

                ' DateDiff gives the day distance, so 1st to 31st of a month gives 30, and the
                ' loop from 0 to 30 creates 31 columns.
                xPocetDni = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(ObdobieOd), CDate(ObdobieDo))

                For poz = 0 To xPocetDni
                    Dim d As Date

                    d = DateAdd(DateInterval.Day, poz, ObdobieOd)

                    str = d.Day.ToString
                    ' Columns are named "D" plus the day of month, so "D1" to "D31". The same name
                    ' is rebuilt from each date when the cells are written.
                    t.Columns.Add("D" + str, GetType(String))
                Next

                tHlava = New DataTable
                Dim rHl As DataRow

                ' Three empty captions cover the name, number and unit columns, "Preruš." covers
                ' the row-kind column, and each day is captioned with its number and a dot, such
                ' as "5.".
                tHlava.Columns.Add("Stlpec", GetType(String))
                rHl = tHlava.NewRow
                rHl("Stlpec") = ""
                tHlava.Rows.Add(rHl)
                rHl = tHlava.NewRow
                rHl("Stlpec") = ""
                tHlava.Rows.Add(rHl)
                rHl = tHlava.NewRow
                rHl("Stlpec") = ""
                tHlava.Rows.Add(rHl)
                rHl = tHlava.NewRow
                rHl("Stlpec") = "Preruš."
                tHlava.Rows.Add(rHl)
                For poz = 0 To xPocetDni
                    Dim d As Date

                    d = DateAdd(DateInterval.Day, poz, ObdobieOd)

                    str = d.Day.ToString & "."
                    rHl = tHlava.NewRow
                    rHl("Stlpec") = str
                    tHlava.Rows.Add(rHl)
                Next

                ' The dialog fills xZoznam with the interruptions to list. Anything other than
                ' Cancel continues, and Cancel skips printing entirely.
                Dim frm1 As New frmDochZamExpZozPrer
                Dim xZoznam As DataTable
                xZoznam = New DataTable
                xZoznam.Columns.Add("KodPrerus", GetType(String))
                xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                xZoznam.Columns.Add("NazovPrerus", GetType(String))
                frm1.TableZoznam = xZoznam
                frm1.Init(frmDochZamExpZozPrer.eModZoznam.TlacA, "")
                If frm1.ShowDialog(Me) <> DialogResult.Cancel Then

                    Dim xPod As String

                    Dim sKodPrerusSkr As String

                    Dim PridatRiadok As Boolean

                    Dim NumSkupin As Integer


                    For Each r In mTableSumarDoch.Rows

                        ' NumSkupin is incremented for every summary row, before the employee
                        ' filter is applied, and is later handed to the printer as PocetSkupin.
                        NumSkupin = NumSkupin + 1

                        Dim p1 As Integer

                        ' Looks up the employee's organisational unit in aZam. If no entry
                        ' matches, xPod keeps the value it already had.
                        For p1 = 0 To aZam.Count - 1
                            If aZam(p1).OsCislo = r("OsCislo") Then
                                xPod = aZam(p1).KodOrg
                                Exit For
                            End If
                        Next


                        Dim LenZdrav As Boolean
                        LenZdrav = False

                        If TableZamPreTlac IsNot Nothing Then
                            If TableZamPreTlac.Select("OsCislo='" & Replace(r("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                                LenZdrav = True
                            End If
                        Else
                            If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                                If OsCislo = r("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                    LenZdrav = True
                                End If
                            Else
                                LenZdrav = True
                            End If
                        End If

                        If LenZdrav Then

                            If LenZdrav Then
                                Dim rr As DataRow
                                rr = t.NewRow
                                rr("PriezMeno") = r("PriezMeno")
                                rr("OsCislo") = r("OsCislo")
                                rr("KodOrg") = xPod
                                ' The first row of each employee shows worked time, captioned with
                                ' the abbreviation VratSkratkuPrerusenia gives for the worked
                                ' column.
                                rr("Prerus") = mDochZam.VratSkratkuPrerusenia(mStlpecPreOdprac, False)
                                For i As Integer = 0 To xPocetDni
                                    Dim xDatum As String
                                    Dim xObsah As String
                                    ' The date is kept as text and inserted into the filter.
                                    ' Select(...)(0) expects a daily row for every printed
                                    ' employee on every day of the period, otherwise it throws
                                    ' IndexOutOfRangeException.
                                    xDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
                                    xObsah = HMTime.StringToDesCisloStr(mTableDennyPrehlad.Select("OsCislo='" & Replace(r("OsCislo") & "", "'", "''") & "' AND Datum = '" & xDatum & "'")(0)(mStlpecPreOdprac) & "", 1, False, False)

                                    Dim d As Date

                                    d = DateAdd(DateInterval.Day, i, ObdobieOd)

                                    str = d.Day.ToString

                                    rr("D" + str) = xObsah

                                Next
                                t.Rows.Add(rr)
                                ' One extra row per chosen interruption. PridatRiadok is reset for
                                ' each one, so a row is added only when at least one day has a
                                ' non-empty value, and empty interruptions are dropped.
                                If frm1.TableZoznam IsNot Nothing Then
                                    For Each rDod As DataRow In frm1.TableZoznam.Rows
                                        Dim r2 As DataRow
                                        r2 = t.NewRow
                                        r2("PriezMeno") = r("PriezMeno")
                                        r2("OsCislo") = r("OsCislo")
                                        r2("KodOrg") = xPod
                                        PridatRiadok = False
                                        sKodPrerusSkr = rDod("KodPrerus")
                                        r2("Prerus") = mDochZam.VratSkratkuPrerusenia(sKodPrerusSkr, False)
                                        For i As Integer = 0 To xPocetDni
                                            Dim xDatum As String
                                            Dim xObsah As String
                                            xDatum = DateAdd(DateInterval.Day, i, ObdobieOd)
                                            ' The daily overview has to contain a column named
                                            ' exactly like each chosen interruption code, because
                                            ' the code is used directly as the column name.
                                            xObsah = HMTime.StringToDesCisloStr(mTableDennyPrehlad.Select("OsCislo='" & Replace(r("OsCislo") & "", "'", "''") & "' AND Datum = '" & xDatum & "'")(0)(sKodPrerusSkr) & "", 1, False, False)
                                            If xObsah <> "" Then
                                                Dim d As Date

                                                d = DateAdd(DateInterval.Day, i, ObdobieOd)

                                                str = d.Day.ToString
                                                r2("D" + str) = xObsah
                                                PridatRiadok = True
                                            End If
                                        Next
                                        If PridatRiadok Then
                                            t.Rows.Add(r2)
                                        Else
                                            r2 = Nothing
                                        End If

                                    Next
                                End If
                            End If

                        End If
                    Next
                    frm = New frmParamPrintDZ2
                    If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                        p = New CPrintDZ3
                        p.owner = Me
                        p.Pismo = frm.Pismo
                        p.Velkost = frm.Velkost
                        p.xTableShow = t
                        p.xTableHlav = tHlava
                        ' Besides the built table, this printer also gets the attendance and
                        ' interruption summaries.
                        p.xTableSumarDoch = mTableSumarDoch
                        p.xTableSumarPrer = mTableSumarPrer

                        If xNazov <> "" Then
                            p.xNazovZostavy = xNazov
                        Else
                            p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                        End If
                        p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString
                        If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                            p.xNazovOrg = NazovOrgUtvar
                        End If

                        p.PocetSkupin = NumSkupin

                        p.Init()
                        p.TlacZostavy()
                        p = Nothing
                        frm = Nothing
                    End If

                End If


            ' Layout 12 lists the employee days whose error code is "2" or "13", together with the
            ' entries recorded on those days.
            Case 12 '' prehled chybne zadanych prerušení
                Dim p As CPrintDZ4
                Dim frm As frmParamPrintDZ2

                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("Datum", GetType(String))
                t.Columns.Add("PrerusSkratka", GetType(String))
                t.Columns.Add("PrerusCas", GetType(String))

                tHlava = New DataTable
                tHlava.Columns.Add("Stlpec", GetType(String))

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Dátum"
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Preruš."
                tHlava.Rows.Add(rHlava)

                rHlava = tHlava.NewRow
                rHlava("Stlpec") = "Čas"
                tHlava.Rows.Add(rHlava)


                Dim d1 As New CalriTro.VstupOp
                ' VstupOp is read from dbConn, which is a different object from the
                ' GlobalLib.DBConnection used elsewhere in this method.
                d1.Init(dbConn, False, "", "", False)
                Dim Filter As String
                ' Filter starts as Nothing. In Visual Basic, Nothing compares equal to "", so "
                ' AND " is inserted only when the OsCislo condition was written first.
                If OsCislo <> "" Then
                    Filter = "OsCislo = '" & OsCislo.Replace("'", "''") & "'"
                End If
                If Filter <> "" Then
                    Filter = Filter & " AND "
                End If
                Filter = Filter & " VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "' AND " & _
                " VstupDat>='" & CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'"
                ' Entries whose KodSposobSnim is 'D' are excluded. The rest are loaded in date,
                ' time and ID order.
                Filter = Filter & " AND KodSposobSnim <>'D'"
                d1.WhereString = Filter
                d1.OrderString = " VstupDat ASC, VstupCas ASC, IDVstup ASC "
                d1.LoadData()

                ' Sorting by OsCislo puts each employee's error rows next to each other, which the
                ' blank-name grouping below depends on.
                mTableChyby = CalriTro.CGlobalLibrary.TriedenieTableCezDV(mTableChyby, "OsCislo ASC")

                Dim prem_DLM As String '' os. číslo práve spracovaného zamestnanca
                Dim NovyDLMzam As Boolean = False '' indikácia prechodu na ďalšieho zamestnanca
                Dim rChyba As DataRow

                For Each rChyba In mTableChyby.Rows

                    ' Only the two codes compared here produce output, and every other error row
                    ' is skipped. Appending "" turns a null code into "".
                    If rChyba("Chyba") & "" = "2" Or rChyba("Chyba") & "" = "13" Then

                        Dim LenZdrav As Boolean
                        LenZdrav = False

                        If TableZamPreTlac IsNot Nothing Then
                            If TableZamPreTlac.Select("OsCislo='" & Replace(rChyba("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                                LenZdrav = True
                            End If
                        Else
                            If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                                If OsCislo = rChyba("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                    LenZdrav = True
                                End If
                            Else
                                LenZdrav = True
                            End If
                        End If


                        ' Trace: the first row of A sets prem_DLM to A and leaves NovyDLMzam
                        ' False, so the name is printed and NovyDLMzam becomes True. A later A row
                        ' keeps it True, so the name is blank. The first B row resets it to False,
                        ' so B's name is printed.
                        If prem_DLM = "" Then
                            prem_DLM = rChyba("OsCislo")
                        ElseIf prem_DLM <> rChyba("OsCislo") Then
                            prem_DLM = rChyba("OsCislo")
                            NovyDLMzam = False
                        Else
                            NovyDLMzam = True
                        End If

                        If LenZdrav Then
                            r = t.NewRow

                            ' Only the first printed row of an employee shows the number and the
                            ' name built by CeleMenoZam from aZam. The following rows leave both
                            ' blank.
                            If Not NovyDLMzam Then
                                r("OsCislo") = prem_DLM
                                Dim xi As Integer
                                For xi = 0 To aZam.Count - 1
                                    If aZam(xi).OsCislo = rChyba("OsCislo") Then

                                        r("PriezMeno") = GlobalLib.CeleMenoZam(aZam(xi))
                                        Exit For
                                    End If
                                Next
                                NovyDLMzam = True
                            Else
                                r("OsCislo") = ""
                                r("PriezMeno") = ""
                            End If

                            r("Datum") = CDate(rChyba("Datum")).ToShortDateString


                            If rChyba("Chyba") & "" = "2" Then

                                Dim ar() As DataRow

                                ' Collects that employee's loaded entries on the error date. The
                                ' date is embedded as the text form of the Datum value.
                                ar = d1.cisDataTable.Select("VstupDat = '" & rChyba("Datum") & "' AND " & _
                                    "OsCislo ='" & Replace(prem_DLM, "'", "''") & "'")

                                ' The first entry fills the main row. If there are none, the row
                                ' is still added with only name and date. Every further entry goes
                                ' on its own row with blank name, number and date.
                                If ar.Length > 0 Then
                                    r("PrerusSkratka") = mDochZam.VratSkratkuPrerusenia(ar(0)("Prerusenie") & "", True)
                                    r("PrerusCas") = CalriTro.HMTime.FormatHHMM(ar(0)("VstupCas"))
                                End If
                                t.Rows.Add(r)
                                If ar.Length > 1 Then
                                    Dim xj As Integer
                                    For xj = 1 To ar.Length - 1
                                        r = t.NewRow
                                        r("OsCislo") = ""
                                        r("PriezMeno") = ""
                                        r("Datum") = ""
                                        r("PrerusSkratka") = mDochZam.VratSkratkuPrerusenia(ar(xj)("Prerusenie") & "", True)
                                        r("PrerusCas") = CalriTro.HMTime.FormatHHMM(ar(xj)("VstupCas"))
                                        t.Rows.Add(r)
                                    Next
                                End If
                            Else
                                ' For the other code, the time column carries a fixed text in
                                ' place of entries.
                                r("PrerusCas") = "Žiadne zaevidované prerušenia"
                                t.Rows.Add(r)
                            End If
                        End If
                    End If
                Next

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                    p = New CPrintDZ4
                    p.owner = Me
                    p.Pismo = frm.Pismo
                    p.Velkost = frm.Velkost
                    p.xTableShow = t
                    p.xTableHlav = tHlava
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Prehľad chybne zaevidovaných prerušení", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    p.Init()
                    p.TlacNaVysku = True
                    p.TlacZostavy()

                    p = Nothing
                    frm = Nothing
                    d1 = Nothing
                End If

            ' Layouts 13 and 15 print a summary per employee with closed overtime figures. Layout
            ' 15 adds minimum-wage columns, and the interruption columns can be narrowed by the
            ' Tlac2ZoznPrer parameter.
            Case 13, 15
                ' súhrnný prehľad času zamestnanca - zoznam prerušení z parametra Tlac2ZoznPrer

                Dim p As CPrintDZ2
                t = New DataTable
                Dim tHlavy As DataTable
                tHlavy = New DataTable
                tHlavy.Columns.Add("Stlpec", GetType(String))

                ' Each column is added together with its caption row, which keeps the column and
                ' caption positions equal by construction.
                t.Columns.Add("PriezMeno", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Priezvisko, meno, titul"
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("OsCislo", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Os. číslo"
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("FondSum", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Fond"
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("OdpracSum", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Odprac."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("NahradaSum", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Náhr."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("NeodSoZapFondSum", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Ospr."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("NahrSvSum", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Náhr.sv."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("Rozdiel", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Rozdiel"
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("PrPop", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Po.príp."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("PrNoc", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "No.pr."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("Nadcas", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "Nadčas"
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("NadcasPreplatUzav", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "N.prepl."
                tHlavy.Rows.Add(rHlava)

                t.Columns.Add("NadcasPrenosUzav", GetType(String))

                rHlava = tHlavy.NewRow
                rHlava("Stlpec") = "N.pren."
                tHlavy.Rows.Add(rHlava)

                ' Layout 15 only. ZobrazMZPSN "1" shows separate Saturday and Sunday columns,
                ' otherwise a single one. The holiday column follows in both cases.
                If Index = 15 Then
                    If GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then
                        t.Columns.Add("MzZvSoSum", GetType(String))

                        rHlava = tHlavy.NewRow
                        rHlava("Stlpec") = "MZ So"
                        tHlavy.Rows.Add(rHlava)

                        t.Columns.Add("MzZvNeSum", GetType(String))

                        rHlava = tHlavy.NewRow
                        rHlava("Stlpec") = "MZ Ne"
                        tHlavy.Rows.Add(rHlava)
                    Else
                        t.Columns.Add("MzZvPpSum", GetType(String))

                        rHlava = tHlavy.NewRow
                        rHlava("Stlpec") = "MZ p.p."
                        tHlavy.Rows.Add(rHlava)
                    End If

                    t.Columns.Add("MzZvSvSum", GetType(String))

                    rHlava = tHlavy.NewRow
                    rHlava("Stlpec") = "MZ sv."
                    tHlavy.Rows.Add(rHlava)

                End If
                Dim xTypStlpec As Integer

                ' Marks where the interruption columns begin. Layout 13 has 13 fixed columns, and
                ' layout 15 has 16 or 15 depending on ZobrazMZPSN.
                xTypStlpec = t.Columns.Count

                Dim cSkupPrer As String ''' skupiny prerušení
                ' Tlac2ZoznPrer holds interruption codes separated by "|". When it is empty, every
                ' TypPrerus interruption other than "0" gets a column.
                GlobalLib.ReadDBParam("Tlac2ZoznPrer", cSkupPrer, False, False)

                Dim ar() As String
                ar = Split(cSkupPrer, "|")
                For Each r In mTPrerusenia.Rows
                    If r("TypPrerus") <> "0" Then
                        Dim index1 As Integer
                        Dim p3 As Boolean
                        p3 = False
                        If cSkupPrer <> "" Then
                            For index1 = 0 To ar.Length - 1
                                ' Codes are matched case-insensitively. For example, "a|B" selects
                                ' codes A and b, and the columns follow the order of mTPrerusenia,
                                ' not the order in the parameter.
                                If r("KodPrerus").ToUpper = ar(index1).ToUpper Then
                                    p3 = True
                                    Exit For
                                End If
                            Next
                        Else
                            p3 = True
                        End If

                        If p3 Then

                            t.Columns.Add(r("KodPrerus"), GetType(String))

                            rHlava = tHlavy.NewRow
                            If r("SkratkaPrerus") & "" <> "" Then
                                rHlava("Stlpec") = r("SkratkaPrerus")
                            Else
                                rHlava("Stlpec") = r("KodPrerus")
                            End If
                            tHlavy.Rows.Add(rHlava)

                        End If
                    End If
                Next


                For Each rSumar In mTableSumarDoch.Rows

                    Dim LenZdrav As Boolean
                    LenZdrav = False

                    Dim pozn As String
                    pozn = ""

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        r = t.NewRow
                        r("PriezMeno") = rSumar("PriezMeno")
                        r("OsCislo") = rSumar("OsCislo")
                        r("FondSum") = rSumar("Fond")
                        r("OdpracSum") = rSumar("OdpracovaneSum")
                        r("NahradaSum") = rSumar("OdpracNahradaSum")
                        r("NeodSoZapFondSum") = rSumar("NeodpracSoZapocSum")
                        r("NahrSvSum") = rSumar("NeodpracSvSum")
                        r("Rozdiel") = rSumar("RozdielSum")
                        r("PrPop") = rSumar("PopolPrip")
                        r("PrNoc") = rSumar("NocnyPrip")
                        ' Compares the closed overtime total with the computed overtime in
                        ' seconds. For example, 18000 against 16200 marks the cell by appending "
                        ' !" to the closed total.
                        If HMTime.StringToSek(rSumar("AktUzavNadcCelkSum") & "") <> _
                        HMTime.StringToSek(rSumar("Nadcas") & "") Then '' odkrytie diskrepancie
                            pozn = " !"
                        End If
                        r("Nadcas") = rSumar("AktUzavNadcCelkSum") & pozn
                        ' Trim strips surrounding blanks from the paid and carried-over overtime
                        ' texts before they are printed.
                        r("NadcasPreplatUzav") = Trim(rSumar("AktUzavNadcPreplatSum") & "")
                        r("NadcasPrenosUzav") = Trim(rSumar("AktUzavNadcPrenosSum") & "")

                        If Index = 15 Then
                            If GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then
                                r("MzZvSoSum") = rSumar("MzZvSoSum")
                                r("MzZvNeSum") = rSumar("MzZvNeSum")
                            Else
                                r("MzZvPpSum") = rSumar("MzZvPpSum")
                            End If
                            r("MzZvSvSum") = rSumar("MzZvSvSum")
                        End If
                        ' Both branches fill exactly the interruption columns created above.
                        ' Without a parameter that means every TypPrerus column other than "0",
                        ' and with one it means the columns from xTypStlpec onward.
                        If cSkupPrer = "" Then '' pôvodné
                            For Each rSumar1 In mTPrerusenia.Rows
                                If rSumar1("TypPrerus") <> "0" Then
                                    r(rSumar1("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(rSumar("OsCislo"), rSumar1("KodPrerus"))
                                End If
                            Next
                        Else '' zmena
                            For i As Integer = xTypStlpec To t.Columns.Count - 1
                                r(t.Columns(i).ColumnName) = mDochZam.VratSumarizaciuPrerus(rSumar("OsCislo"), t.Columns(i).ColumnName)
                            Next
                        End If

                        t.Rows.Add(r)

                    End If
                Next

                Dim frm As frmParamPrintDZ2


                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then

                    p = New CPrintDZ2
                    p.owner = Me
                    p.Pismo = frm.Pismo
                    p.Velkost = frm.Velkost
                    p.xTableShow = t
                    p.xTableHlav = tHlavy
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString

                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    ' This layout's supplement columns are named PrPop and PrNoc, so the hide
                    ' lists use those names instead of PpPripl and NoPripl.
                    If GlobalLib.Nastavenia.ZobrazPripl = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("PrPop", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.ZobrazPriplNo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("PrNoc", sSkrytStlpce)
                    End If
                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOsCislo = "0" Then
                        sSkrytStlpce = VytvorZoznamStlpcov("OsCislo", sSkrytStlpce)
                    Else
                        sSirokStlpce1dm = VytvorZoznamStlpcov("OsCislo", sSirokStlpce1dm)
                    End If
                    p.SirsieStlpceCasDni0dm = sSirokStlpce0dm
                    p.SirsieStlpceCasDni1dm = sSirokStlpce1dm
                    p.SirsieStlpceCasCas = sSirokStlpceCas
                    p.SkryteStlpce = sSkrytStlpce

                    p.Init()

                    p.TlacZostavy()

                    p = Nothing
                    frm = Nothing
                End If


            ' Layout 14 prints one row per employee and day, grouped by date, with each day's
            ' interruptions joined into one text cell.
            Case 14
                ' tlač dochádzky - denný prehľad

                t = New DataTable
                t.Columns.Add("Datum", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("ODPR", GetType(String))
                t.Columns.Add("Prichod", GetType(String))
                t.Columns.Add("Odchod", GetType(String))
                t.Columns.Add("Prerus", GetType(String))

                Dim tHlavy As DataTable

                tHlavy = New DataTable
                tHlavy.Columns.Add("Stlpec", GetType(String))
                r = tHlavy.NewRow
                r("Stlpec") = "Dátum"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Os. číslo"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Priezvisko, meno, titul"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Odpr."
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Príchod"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Odchod"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Prerušenia"
                tHlavy.Rows.Add(r)
                ' Loads every employee for the name lookup. The p below is a PrerusenieOp used for
                ' abbreviations, not a printer.
                Dim z As New CalriTro.ZamestnanecOp
                z.Init(GlobalLib.DBConnection, False, "", "", False)
                z.LoadData()

                Dim p As New CalriTro.PrerusenieOp
                p.Init(GlobalLib.DBConnection, False, "", "", False)
                p.LoadData()

                Dim xSkp As String
                Dim xSkupinaPre As Boolean
                Dim i1 As Integer
                Dim dDatum As Date

                ' DateDiff plus one gives the number of days in the period, so the 1st to the 3rd
                ' gives 3 iterations.
                For i0 As Integer = 0 To CInt(DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo) + 1) - 1
                    '' načítanie dní
                    dDatum = DateAdd(DateInterval.Day, i0, ObdobieOd)

                    Dim ar() As DataRow
                    ' All employees' daily rows for that date. The date is matched as
                    ' ToShortDateString text.
                    ar = mTableDennyPrehlad.Select("Datum='" & CStr(dDatum.ToShortDateString) & "'")

                    For i1 = 0 To ar.Length - 1


                        Dim LenZdrav As Boolean
                        LenZdrav = False

                        If TableZamPreTlac IsNot Nothing Then
                            If TableZamPreTlac.Select("OsCislo='" & Replace(ar(i1)("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                                LenZdrav = True
                            End If
                        Else
                            If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                                If OsCislo = ar(i1)("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                    LenZdrav = True
                                End If
                            Else
                                LenZdrav = True
                            End If
                        End If

                        If LenZdrav Then
                            ' The date is printed only on the first printed row of each date.
                            ' xSkupinaPre starts as False, becomes True while the date repeats and
                            ' goes back to False when the date changes.
                            If xSkp = "" Then
                                xSkp = ar(i1)("Datum")
                            Else
                                If xSkp <> ar(i1)("Datum") Then
                                    xSkp = ar(i1)("Datum")
                                    xSkupinaPre = False
                                Else
                                    xSkupinaPre = True
                                End If
                            End If
                            r = t.NewRow
                            If Not xSkupinaPre Then
                                r("Datum") = dDatum.ToShortDateString
                            Else
                                r("Datum") = ""
                            End If

                            r("OsCislo") = ar(i1)("OSCISLO")
                            ' The worked cell is taken by position (column 15) rather than by
                            ' name, so it depends on the column order of the daily overview.
                            r("ODPR") = ar(i1)(15)

                            r("Prichod") = ar(i1)("PRICHOD")
                            r("Odchod") = ar(i1)("ODCHOD")
                            Dim ar1() As DataRow
                            ar1 = z.cisDataTable.Select("OsCislo='" & Replace(ar(i1)("OSCISLO") & "", "'", "''") & "'")
                            ' The name is filled only when exactly one employee record has the
                            ' number. Otherwise the cell stays empty.
                            If ar1.Length = 1 Then
                                r("PriezMeno") = GlobalLib.CeleMenoZam(ar1(0))
                            End If


                            Dim xPrer As String

                            xPrer = ""
                            ' Every non-empty cell from the first interruption column to the last
                            ' becomes "abbreviation: time". Entries are separated by ", ", for
                            ' example "A: t1, B: t2".
                            For i2 As Integer = mDochZam.mIndexColPrerusDennyPrehlad To mTableDennyPrehlad.Columns.Count - 1
                                If ar(i1)(i2) & "" <> "" Then

                                    Dim ar2() As DataRow
                                    If xPrer <> "" Then
                                        xPrer = xPrer & ", "
                                    End If
                                    Dim filter As String
                                    filter = "KodPrerus='" & mTableDennyPrehlad.Columns(i2).ColumnName & "'"
                                    ' The daily-overview column name is looked up as an
                                    ' interruption code. The abbreviation is used when present,
                                    ' otherwise the code, and the time is formatted by
                                    ' FormatujHMTimePreTlac1.
                                    ar2 = p.cisDataTable.Select(filter)
                                    If ar2.Length = 1 Then
                                        If ar2(0)("SkratkaPrerus") & "" <> "" Then
                                            xPrer = xPrer & ar2(0)("SkratkaPrerus") & ": " & HMTime.FormatujHMTimePreTlac1(ar(i1)(i2) & "")
                                        Else
                                            xPrer = xPrer & ar2(0)("KodPrerus") & ": " & HMTime.FormatujHMTimePreTlac1(ar(i1)(i2) & "")
                                        End If
                                    End If


                                End If
                            Next
                            r("Prerus") = xPrer
                            t.Rows.Add(r)

                        End If
                    Next
                Next
                Dim frm As frmParamPrintDZ2

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then
                    ' CPrintDZ5 prints this layout in portrait, with orientation set after Init.
                    Dim p1 As CPrintDZ5

                    p1 = New CPrintDZ5
                    p1.owner = Me
                    p1.Pismo = frm.Pismo
                    p1.Velkost = frm.Velkost
                    p1.xTableShow = t
                    p1.xTableHlav = tHlavy
                    If xNazov <> "" Then
                        p1.xNazovZostavy = xNazov
                    Else
                        p1.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Prehľad dochádzky", "")
                    End If
                    p1.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString


                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p1.xNazovOrg = NazovOrgUtvar
                    End If

                    p1.Init()
                    p1.TlacNaVysku = True
                    p1.TlacZostavy()

                    p1 = Nothing
                    frm = Nothing
                End If

            ' These four layouts share CPrintDZ1b, which, unlike CPrintDZ1a, also receives
            ' mTableSumHZM. The employee selection is passed to its TlacZostavy call.
            Case 16, 17, 18, 19
                ' tlač vyhodnotenie pre vedenie, vyhodnotenie pre personalistu, suhrnný prehľad času zamestnanca za obdobie
                Dim p As CPrintDZ1b

                p = New CPrintDZ1b
                p.cIndexStlpecPrerus = mDochZam.mIndexColPrerusDennyPrehlad
                p.xTableDennyPrehlad = mTableDennyPrehlad
                p.xTablePrerusenie = mTPrerusenia
                p.xTableSumarDoch = mTableSumarDoch
                p.xTableSumarPrer = mTableSumarPrer

                p.xTableSumHZM = mTableSumHZM

                p.xHlavLabel = mHlavDZ1a
                If xNazov <> "" Then
                    p.xNazovZostavy = xNazov
                Else
                    p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Vyhodnotenie dochádzky", "")
                End If
                p.xKodStlpcaOdprac = mDochZam.KodStlpcaOdprac
                If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                    p.xNazovOrg = NazovOrgUtvar
                End If
                p.IndexZostavy = Index
                p.owner = Me
                p.Init()

                p.TlacZostavy(OsCislo, TableZamPreTlac)
                p = Nothing

            ' Layout 20 prints, for each employee, one row per day of the dialog period followed
            ' by a total row. Columns come from the interruptions chosen in the dialog.
            Case 20
                Dim p As frmDochZamTlacZozPrer1

                p = New frmDochZamTlacZozPrer1
                p.ObdOd = ObdobieOd
                p.ObdDo = ObdobieDo
                Dim xZoznam As DataTable

                xZoznam = New DataTable
                xZoznam.Columns.Add("KodPrerus", GetType(String))
                xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                xZoznam.Columns.Add("NazovPrerus", GetType(String))

                p.TableZoznam = xZoznam
                p.Init(frmDochZamTlacZozPrer1.eModZoznam3.Tlac20)
                ' Leaving the dialog any other way than OK ends the method. From here on, the
                ' dialog's period (ObdOd, ObdDo) is used instead of the form's period.
                If p.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                Dim tPrehlad As DataTable
                Dim rPrehlad As DataRow

                tPrehlad = New DataTable
                tPrehlad.Columns.Add("Datum", GetType(String))
                tPrehlad.Columns.Add("OsCislo", GetType(String))
                tPrehlad.Columns.Add("PriezMeno", GetType(String))

                tPrehlad.Columns.Add("Prichod", GetType(String))
                tPrehlad.Columns.Add("Odchod", GetType(String))
                tPrehlad.Columns.Add("Fond", GetType(String))
                tPrehlad.Columns.Add("Odpr", GetType(String))
                tPrehlad.Columns.Add("Tol", GetType(String))
                tPrehlad.Columns.Add("Neodpr", GetType(String))

                ' One column per chosen interruption, named by its code. Their captions use
                ' SkratkaPrerus directly, without the fallback to the code used elsewhere.
                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    tPrehlad.Columns.Add(rPrerus("KodPrerus"), GetType(String))
                Next

                tPrehlad.Columns.Add("NeodprRozdiel", GetType(String))
                ' SUMAR marks the row kind: "" for day rows and "S" for total rows.
                tPrehlad.Columns.Add("SUMAR", GetType(String))


                tHlava = New DataTable

                tHlava.Columns.Add("Stlpec", GetType(String))

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Dátum"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Priezvisko, meno"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Príchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Fond"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odpr."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Upl.tol."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Neod."
                tHlava.Rows.Add(rPrehlad)

                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    rPrehlad = tHlava.NewRow
                    rPrehlad("Stlpec") = rPrerus("SkratkaPrerus")
                    tHlava.Rows.Add(rPrehlad)
                Next

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Rozdiel"
                tHlava.Rows.Add(rPrehlad)

                Dim z As New CalriTro.ZamestnanecOp
                z.Init(GlobalLib.DBConnection, False, "", "", False)
                z.LoadData()

                Dim p1 As New CalriTro.PrerusenieOp
                p1.Init(GlobalLib.DBConnection, False, "", "", False)
                p1.LoadData()
                Dim NumDni As Integer
                ' Inclusive day count. A dialog period from the 1st to the 30th gives 30.
                NumDni = DateDiff(DateInterval.Day, p.ObdOd, p.ObdDo) + 1

                Dim xSkp As String
                Dim xSkupinaPre As Boolean
                Dim xSum As String = ""
                Dim xTolSuma As String = ""
                Dim i1 As Integer
                Dim dDatum As Date

                ' Goes through the summary by position, so the total row can read Fond,
                ' OdpracovaneSum and RozdielSum from the same summary row.
                For i1 = 0 To mTableSumarDoch.Rows.Count - 1
                    xSum = ""
                    xTolSuma = ""
                    Dim xTlacSumar As Boolean = False
                    For i0 As Integer = 0 To NumDni - 1
                        '' načítanie dní
                        dDatum = DateAdd(DateInterval.Day, i0, p.ObdOd)

                        Dim ar() As DataRow
                        ' ar(0) expects a daily row for this employee on every day of the dialog
                        ' period. An empty result throws before the filter is even checked.
                        ar = mTableDennyPrehlad.Select("Datum='" & CStr(dDatum.ToShortDateString) & "' AND OsCislo='" & Replace(mTableSumarDoch.Rows(i1)("OsCislo") & "", "'", "''") & "'")

                        ' The date is blanked only when two consecutive day rows share a date.
                        ' With a period longer than one day the dates keep changing, so in
                        ' practice only a one-day period has blank dates.
                        If xSkp = "" Then
                            xSkp = ar(0)("Datum")
                        Else
                            If xSkp <> ar(0)("Datum") Then
                                xSkp = ar(0)("Datum")
                                xSkupinaPre = False
                            Else
                                xSkupinaPre = True
                            End If
                        End If

                        Dim LenZdrav As Boolean
                        LenZdrav = False

                        ' The filter is checked per day. xTlacSumar records whether any day of the
                        ' employee passed and decides whether the total row is added.
                        If TableZamPreTlac IsNot Nothing Then
                            If TableZamPreTlac.Select("OsCislo='" & Replace(ar(0)("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                                LenZdrav = True
                            End If
                        Else
                            If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                                If OsCislo = ar(0)("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                    LenZdrav = True
                                End If
                            Else
                                LenZdrav = True
                            End If
                        End If

                        If LenZdrav Then
                            xTlacSumar = True
                            rPrehlad = tPrehlad.NewRow
                            rPrehlad("SUMAR") = ""
                            If Not xSkupinaPre Then
                                rPrehlad("Datum") = Format(dDatum, "dd.MM.yyyy")
                            Else
                                rPrehlad("Datum") = ""
                            End If

                            rPrehlad("OsCislo") = ar(0)("OSCISLO")

                            rPrehlad("Fond") = ar(0)("Fond")

                            rPrehlad("Odpr") = ar(0)(mStlpecPreOdprac)

                            rPrehlad("Prichod") = ar(0)("PRICHOD")

                            rPrehlad("Odchod") = ar(0)("ODCHOD")

                            Dim ar1() As DataRow
                            ar1 = z.cisDataTable.Select("OsCislo='" & Replace(ar(0)("OSCISLO") & "", "'", "''") & "'")
                            If ar1.Length = 1 Then
                                rPrehlad("PriezMeno") = GlobalLib.CeleMenoZam(ar1(0))
                            End If

                            ' The unworked time is copied and added to xSum with HMTime.TimeAdd,
                            ' starting from an empty total for each employee.
                            rPrehlad("Neodpr") = ar(0)("NeodpracBezZapoc") & ""


                            xSum = HMTime.TimeAdd(xSum, rPrehlad("Neodpr") & "")


                            ' Tolerance and difference are filled only when both arrival and
                            ' departure are present, and only those days add to xTolSuma.
                            If rPrehlad("Prichod") & "" <> "" And rPrehlad("Odchod") & "" <> "" Then
                                rPrehlad("Tol") = ar(0)("PripocitaneKOdpr") & ""
                                xTolSuma = HMTime.TimeAdd(xTolSuma, ar(0)("PripocitaneKOdpr") & "")

                                rPrehlad("NeodprRozdiel") = ar(0)("PM") & ""
                            End If
                            ' Copies each chosen interruption's daily value as text. The daily
                            ' overview needs a column for each chosen code.
                            For Each rPrerus As DataRow In p.TableZoznam.Rows
                                rPrehlad(rPrerus("KodPrerus")) = ar(0)(rPrerus("KodPrerus")) & ""

                            Next
                            tPrehlad.Rows.Add(rPrehlad)
                        End If
                    Next
                    ' The total row is added only for employees that pass the employee
                    ' filter. Fond, Odpr and NeodprRozdiel come from the
                    ' summary, while Neodpr and Tol come from the day sums.
                    If xTlacSumar Then
                        rPrehlad = tPrehlad.NewRow
                        rPrehlad("SUMAR") = "S"
                        rPrehlad("Fond") = mTableSumarDoch.Rows(i1)("Fond")
                        rPrehlad("Odpr") = mTableSumarDoch.Rows(i1)("OdpracovaneSum")
                        rPrehlad("Neodpr") = xSum
                        rPrehlad("NeodprRozdiel") = mTableSumarDoch.Rows(i1)("RozdielSum")
                        rPrehlad("Tol") = xTolSuma
                        tPrehlad.Rows.Add(rPrehlad)
                    End If
                Next
                Dim frm As frmParamPrintDZ2

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then
                    Dim p3 As CPrintDZ7

                    p3 = New CPrintDZ7
                    p3.owner = Me

                    ' CPrintDZ7 gets the layout index and the unworked-time breakdown table
                    ' besides the built rows.
                    p3.indexzostavy = Index

                    p3.Pismo = frm.Pismo
                    p3.Velkost = frm.Velkost
                    p3.xTableShow = tPrehlad
                    p3.xTableHlav = tHlava
                    p3.xTableRozpisNeod = mTableRozpisNeod
                    If xNazov <> "" Then
                        p3.xNazovZostavy = xNazov
                    Else
                        p3.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Prehľad dochádzky", "")
                    End If
                    ' The subtitle shows the dialog's period, which can differ from the form's
                    ' period.
                    p3.xNazovZostavy2 = p.ObdOd.ToShortDateString & " - " & p.ObdDo.ToShortDateString


                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p3.xNazovOrg = NazovOrgUtvar
                    End If

                    p3.Init()
                    p3.TlacNaVysku = True
                    p3.TlacZostavy()

                    p3 = Nothing
                    frm = Nothing
                End If

            ' Layout 21 uses the same dialog and cells as layout 20, but rows are grouped by
            ' employee. Number and name are printed only on the first row of each employee, and
            ' the date is printed on every row.
            Case 21
                Dim p As frmDochZamTlacZozPrer1

                p = New frmDochZamTlacZozPrer1
                p.ObdOd = ObdobieOd
                p.ObdDo = ObdobieDo
                Dim xZoznam As DataTable

                xZoznam = New DataTable
                xZoznam.Columns.Add("KodPrerus", GetType(String))
                xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                xZoznam.Columns.Add("NazovPrerus", GetType(String))

                p.TableZoznam = xZoznam
                p.Init(frmDochZamTlacZozPrer1.eModZoznam3.Tlac20)
                If p.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                Dim tPrehlad As DataTable
                Dim rPrehlad As DataRow

                tPrehlad = New DataTable
                tPrehlad.Columns.Add("OsCislo", GetType(String))
                tPrehlad.Columns.Add("PriezMeno", GetType(String))
                tPrehlad.Columns.Add("Datum", GetType(String))

                tPrehlad.Columns.Add("Prichod", GetType(String))
                tPrehlad.Columns.Add("Odchod", GetType(String))
                tPrehlad.Columns.Add("Fond", GetType(String))
                tPrehlad.Columns.Add("Odpr", GetType(String))
                tPrehlad.Columns.Add("Tol", GetType(String))
                tPrehlad.Columns.Add("Neodpr", GetType(String))

                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    tPrehlad.Columns.Add(rPrerus("KodPrerus"), GetType(String))
                Next

                tPrehlad.Columns.Add("NeodprRozdiel", GetType(String))
                tPrehlad.Columns.Add("SUMAR", GetType(String))


                tHlava = New DataTable

                tHlava.Columns.Add("Stlpec", GetType(String))

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Priezvisko, meno"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Dátum"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Príchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Fond"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odpr."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Upl.tol."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Neod."
                tHlava.Rows.Add(rPrehlad)

                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    rPrehlad = tHlava.NewRow
                    rPrehlad("Stlpec") = rPrerus("SkratkaPrerus")
                    tHlava.Rows.Add(rPrehlad)
                Next

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Rozdiel"
                tHlava.Rows.Add(rPrehlad)

                Dim z As New CalriTro.ZamestnanecOp
                z.Init(GlobalLib.DBConnection, False, "", "", False)
                z.LoadData()

                Dim p1 As New CalriTro.PrerusenieOp
                p1.Init(GlobalLib.DBConnection, False, "", "", False)
                p1.LoadData()
                Dim NumDni As Integer
                NumDni = DateDiff(DateInterval.Day, p.ObdOd, p.ObdDo) + 1

                Dim xSkp As String
                Dim xSkupinaPre As Boolean
                Dim i1 As Integer
                Dim dDatum As Date
                Dim ar() As DataRow
                Dim xSumarNeodpr As String = ""
                Dim xTolSuma As String = ""

                ' The filter is checked once per employee, before any day rows are made, so
                ' skipped employees never touch the grouping state.
                For Each rSumar In mTableSumarDoch.Rows
                    xSumarNeodpr = ""
                    xTolSuma = ""

                    Dim LenZdrav As Boolean
                    LenZdrav = False

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = rSumar("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        For i0 As Integer = 0 To NumDni - 1
                            '' načítanie dní
                            dDatum = DateAdd(DateInterval.Day, i0, p.ObdOd)

                            ar = mTableDennyPrehlad.Select("Datum='" & CStr(dDatum.ToShortDateString) & "' and OsCislo='" & Replace(rSumar("OsCislo") & "", "'", "''") & "'")

                            For i1 = 0 To ar.Length - 1
                                ' Trace: the first row sets xSkp to the employee and shows number
                                ' and name. Further rows of the same employee set xSkupinaPre to
                                ' True and blank them. The next employee's first row differs from
                                ' xSkp and shows them again.
                                If xSkp = "" Then
                                    xSkp = rSumar("Oscislo")
                                Else
                                    If xSkp <> ar(i1)("Oscislo") Then
                                        xSkp = ar(i1)("Oscislo")
                                        xSkupinaPre = False
                                    Else
                                        xSkupinaPre = True
                                    End If
                                End If


                                rPrehlad = tPrehlad.NewRow
                                rPrehlad("SUMAR") = ""
                                If Not xSkupinaPre Then
                                    rPrehlad("OsCislo") = ar(i1)("OSCISLO")
                                    Dim ar1() As DataRow
                                    ar1 = z.cisDataTable.Select("OsCislo='" & Replace(ar(i1)("OSCISLO") & "", "'", "''") & "'")
                                    If ar1.Length = 1 Then
                                        rPrehlad("PriezMeno") = GlobalLib.CeleMenoZam(ar1(0))
                                    End If
                                Else
                                    rPrehlad("OsCislo") = ""
                                    rPrehlad("PriezMeno") = ""

                                End If

                                rPrehlad("Datum") = Format(dDatum, "dd.MM.yyyy")

                                rPrehlad("Fond") = ar(i1)("Fond")

                                rPrehlad("Prichod") = ar(i1)("PRICHOD")

                                rPrehlad("Odchod") = ar(i1)("ODCHOD")

                                rPrehlad("Odpr") = ar(0)(mStlpecPreOdprac)

                                rPrehlad("Neodpr") = ar(i1)("NeodpracBezZapoc") & ""


                                ' Running total of unworked time for the total row, reset for each
                                ' employee.
                                xSumarNeodpr = HMTime.TimeAdd(xSumarNeodpr, rPrehlad("Neodpr") & "")


                                If rPrehlad("Prichod") & "" <> "" And rPrehlad("Odchod") & "" <> "" Then
                                    rPrehlad("Tol") = ar(0)("PripocitaneKOdpr") & ""
                                    xTolSuma = HMTime.TimeAdd(xTolSuma, ar(0)("PripocitaneKOdpr") & "")

                                    rPrehlad("NeodprRozdiel") = ar(0)("PM") & ""
                                End If
                                For Each rPrerus As DataRow In p.TableZoznam.Rows
                                    rPrehlad(rPrerus("KodPrerus")) = ar(i1)(rPrerus("KodPrerus")) & ""

                                Next

                                tPrehlad.Rows.Add(rPrehlad)

                            Next
                        Next
                        ' As in layout 20, the total row is added only for employees that
                        ' pass the employee filter.
                        rPrehlad = tPrehlad.NewRow


                        rPrehlad("SUMAR") = "S"


                        rPrehlad("Fond") = rSumar("Fond")
                        rPrehlad("Odpr") = rSumar("OdpracovaneSum")
                        rPrehlad("Tol") = xTolSuma
                        rPrehlad("Neodpr") = xSumarNeodpr
                        rPrehlad("NeodprRozdiel") = rSumar("RozdielSum")
                        tPrehlad.Rows.Add(rPrehlad)
                    End If
                Next

                Dim frm As frmParamPrintDZ2

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then
                    Dim p3 As CPrintDZ7b

                    p3 = New CPrintDZ7b
                    p3.owner = Me

                    p3.indexzostavy = Index

                    p3.Pismo = frm.Pismo
                    p3.Velkost = frm.Velkost
                    p3.xTableShow = tPrehlad
                    p3.xTableHlav = tHlava
                    p3.xTableRozpisNeod = mTableRozpisNeod
                    If xNazov <> "" Then
                        p3.xNazovZostavy = xNazov
                    Else
                        p3.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Prehľad dochádzky", "")
                    End If
                    p3.xNazovZostavy2 = p.ObdOd.ToShortDateString & " - " & p.ObdDo.ToShortDateString


                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p3.xNazovOrg = NazovOrgUtvar
                    End If

                    p3.Init()
                    p3.TlacNaVysku = True
                    p3.TlacZostavy()

                    p3 = Nothing
                    frm = Nothing
                End If

            ' Layout 22 hands the daily overview, summary, unworked breakdown, chosen
            ' interruptions and dialog period to CPrintDZ1c, together with the employee selection.
            Case 22
                ' tlač prehledu od zamestnanca
                Dim p As frmDochZamTlacZozPrer1

                p = New frmDochZamTlacZozPrer1
                p.ObdOd = ObdobieOd
                p.ObdDo = ObdobieDo
                Dim xZoznam As DataTable

                xZoznam = New DataTable
                xZoznam.Columns.Add("KodPrerus", GetType(String))
                xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                xZoznam.Columns.Add("NazovPrerus", GetType(String))

                p.TableZoznam = xZoznam
                p.Init(frmDochZamTlacZozPrer1.eModZoznam3.Tlac20)
                If p.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If


                Dim p2 As New CPrintDZ1c

                p2.xTableDennyPrehlad = mTableDennyPrehlad
                p2.xTableSumarDoch = mTableSumarDoch
                p2.xTableRozpisNeod = mTableRozpisNeod

                p2.xTableZoznamPrerus = p.TableZoznam
                If xNazov <> "" Then
                    p2.xNazovZostavy = xNazov
                Else
                    p2.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Dochádzka - denný prehľad", "")
                End If

                p2.DatumOd = p.ObdOd
                p2.DatumDo = p.ObdDo
                p2.owner = Me
                p2.Init()

                p2.TlacZostavy(OsCislo, TableZamPreTlac)

                p2 = Nothing

            ' Layout 23 prints day rows grouped by date with the chosen interruption columns and
            ' no total rows.
            Case 23
                Dim p As frmDochZamTlacZozPrer1

                p = New frmDochZamTlacZozPrer1
                p.ObdOd = ObdobieOd
                p.ObdDo = ObdobieDo
                Dim xZoznam As DataTable

                xZoznam = New DataTable
                xZoznam.Columns.Add("KodPrerus", GetType(String))
                xZoznam.Columns.Add("SkratkaPrerus", GetType(String))
                xZoznam.Columns.Add("NazovPrerus", GetType(String))

                p.TableZoznam = xZoznam
                p.Init(frmDochZamTlacZozPrer1.eModZoznam3.Tlac20)
                If p.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                Dim tPrehlad As DataTable
                Dim rPrehlad As DataRow

                tPrehlad = New DataTable
                tPrehlad.Columns.Add("Datum", GetType(String))
                tPrehlad.Columns.Add("OsCislo", GetType(String))
                tPrehlad.Columns.Add("PriezMeno", GetType(String))

                tPrehlad.Columns.Add("Prichod", GetType(String))
                tPrehlad.Columns.Add("Odchod", GetType(String))
                tPrehlad.Columns.Add("ODPR", GetType(String))
                tPrehlad.Columns.Add("DoplnOdpr", GetType(String))
                tPrehlad.Columns.Add("Neodpr", GetType(String))

                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    tPrehlad.Columns.Add(rPrerus("KodPrerus"), GetType(String))
                Next

                tHlava = New DataTable

                tHlava.Columns.Add("Stlpec", GetType(String))

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Dátum"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Os. číslo"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Priezvisko, meno"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Príchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odchod"
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Odpr."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Upl.tol."
                tHlava.Rows.Add(rPrehlad)

                rPrehlad = tHlava.NewRow()
                rPrehlad("Stlpec") = "Neodpr."
                tHlava.Rows.Add(rPrehlad)

                For Each rPrerus As DataRow In p.TableZoznam.Rows
                    rPrehlad = tHlava.NewRow
                    rPrehlad("Stlpec") = rPrerus("SkratkaPrerus")
                    tHlava.Rows.Add(rPrehlad)
                Next

                Dim z As New CalriTro.ZamestnanecOp
                z.Init(GlobalLib.DBConnection, False, "", "", False)
                z.LoadData()

                Dim p1 As New CalriTro.PrerusenieOp
                p1.Init(GlobalLib.DBConnection, False, "", "", False)
                p1.LoadData()
                Dim NumDni As Integer
                NumDni = DateDiff(DateInterval.Day, p.ObdOd, p.ObdDo) + 1

                Dim xSkp As String

                Dim xSkupinaPre As Boolean

                Dim i1 As Integer
                Dim dDatum As Date

                For i0 As Integer = 0 To NumDni - 1
                    '' načítanie dní
                    dDatum = DateAdd(DateInterval.Day, i0, p.ObdOd)

                    Dim ar() As DataRow
                    ar = mTableDennyPrehlad.Select("Datum='" & CStr(dDatum.ToShortDateString) & "'")

                    For i1 = 0 To ar.Length - 1
                        Dim LenZdrav As Boolean
                        LenZdrav = False

                        If TableZamPreTlac IsNot Nothing Then
                            If TableZamPreTlac.Select("OsCislo='" & Replace(ar(i1)("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                                LenZdrav = True
                            End If
                        Else
                            If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                                If OsCislo = ar(i1)("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                    LenZdrav = True
                                End If
                            Else
                                LenZdrav = True
                            End If
                        End If

                        ' Skipped employees continue before the grouping step, so they cannot hide
                        ' the date on the next printed row.
                        If Not LenZdrav Then Continue For

                        If xSkp = "" Then
                            xSkp = ar(i1)("Datum")
                        Else
                            If xSkp <> ar(i1)("Datum") Then
                                xSkp = ar(i1)("Datum")
                                xSkupinaPre = False
                            Else
                                xSkupinaPre = True
                            End If
                        End If


                        rPrehlad = tPrehlad.NewRow
                        If Not xSkupinaPre Then
                            rPrehlad("Datum") = dDatum.ToShortDateString
                        Else
                            rPrehlad("Datum") = ""
                        End If
                        rPrehlad("OsCislo") = ar(i1)("OSCISLO")

                        ' The worked cell is read by position (column 15), as in layout 14.
                        rPrehlad("ODPR") = ar(i1)(15)
                        rPrehlad("Prichod") = ar(i1)("PRICHOD")
                        rPrehlad("Odchod") = ar(i1)("ODCHOD")
                        Dim ar1() As DataRow
                        ar1 = z.cisDataTable.Select("OsCislo='" & Replace(ar(i1)("OSCISLO") & "", "'", "''") & "'")
                        If ar1.Length = 1 Then
                            rPrehlad("PriezMeno") = GlobalLib.CeleMenoZam(ar1(0))
                        End If

                        ' DoplnOdpr shows PripocitaneKOdpr for every row, without the arrival and
                        ' departure check used in layouts 20 and 21.
                        rPrehlad("DoplnOdpr") = ar(i1)("PripocitaneKOdpr") & ""
                        rPrehlad("Neodpr") = ar(i1)("NeodpracBezZapoc") & ""

                        For Each rPrerus As DataRow In p.TableZoznam.Rows
                            rPrehlad(rPrerus("KodPrerus")) = ar(i1)(rPrerus("KodPrerus")) & ""

                        Next
                        tPrehlad.Rows.Add(rPrehlad)
                    Next

                Next
                Dim frm As frmParamPrintDZ2

                frm = New frmParamPrintDZ2

                If Not frm.Init() OrElse frm.ShowDialog(Me) <> DialogResult.Cancel Then
                    Dim p3 As CPrintDZ7povVer22

                    p3 = New CPrintDZ7povVer22
                    p3.owner = Me

                    p3.Pismo = frm.Pismo
                    p3.Velkost = frm.Velkost
                    p3.xTableShow = tPrehlad
                    p3.xTableHlav = tHlava
                    If xNazov <> "" Then
                        p3.xNazovZostavy = xNazov
                    Else
                        p3.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Prehľad dochádzky", "")
                    End If
                    p3.xNazovZostavy2 = p.ObdOd.ToShortDateString & " - " & p.ObdDo.ToShortDateString

                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p3.xNazovOrg = NazovOrgUtvar
                    End If

                    p3.Init()
                    p3.TlacNaVysku = True
                    p3.TlacZostavy()

                    p3 = Nothing
                    frm = Nothing
                End If

            ' Layouts 27 and 31 share CPrintDZ1d, which also receives the form's period bounds and
            ' mTableSumHZM.
            Case 27, 31
                ' vytlačenie protokolu - čisto denný prehľad

                Dim p As CPrintDZ1d
                p = New CPrintDZ1d

                p.cIndexStlpecPrerus = mDochZam.mIndexColPrerusDennyPrehlad
                p.xTableDennyPrehlad = mTableDennyPrehlad
                p.xTablePrerusenie = mTPrerusenia
                p.xTableSumarDoch = mTableSumarDoch
                p.xTableSumarPrer = mTableSumarPrer
                p.xTableSumHZM = mTableSumHZM
                p.ObdobieOd = ObdobieOd
                p.ObdobieDo = ObdobieDo
                p.xHlavLabel = mHlavDZ1a
                If xNazov <> "" Then
                    p.xNazovZostavy = xNazov
                Else
                    p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("DOCHÁDZKOVÝ LIST", "")
                End If
                p.xKodStlpcaOdprac = mDochZam.KodStlpcaOdprac
                If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                    p.xNazovOrg = NazovOrgUtvar
                End If
                p.IndexZostavy = Index
                p.owner = Me
                p.Init()

                p.TlacZostavy(OsCislo, TableZamPreTlac)

                p = Nothing


            ' Layouts 29 and 30 print decimal-hour summaries per employee with chosen interruption
            ' and supplement columns, a signature column and a final total row.
            Case 29, 30 '' kópia z prehľadu súhrnu - prehľad neprítomnosti

                Dim frm As frmDochZamTlacZozPrer30
                frm = New frmDochZamTlacZozPrer30
                ' The list form is set up with the index plus one as text (29 gives "30", 30 gives
                ' "31"), and its two tables supply the extra columns. It is not shown as a dialog
                ' here.
                frm.Init(CStr(Index + 1))


                Dim tHlavy As DataTable

                t = New DataTable
                t.Columns.Add("PriezMeno", GetType(String))
                t.Columns.Add("OsCislo", GetType(String))
                t.Columns.Add("Fond", GetType(String))
                t.Columns.Add("OdpracovaneSum", GetType(String))
                t.Columns.Add("NeodpracSvSum", GetType(String))
                ' The difference column exists only in layout 30. The same test guards its caption
                ' and its value.
                If Index = 30 Then
                    t.Columns.Add("RozdielSum", GetType(String))
                End If
                t.Columns.Add("NadcasZaAktMesiac", GetType(String))
                t.Columns.Add("MzZvSoSum", GetType(String))
                t.Columns.Add("MzZvNeSum", GetType(String))
                t.Columns.Add("MzZvSvSum", GetType(String))
                t.Columns.Add("PopolPrip", GetType(String))
                t.Columns.Add("NocnyPrip", GetType(String))

                For Each r In frm.TableZoznamPrerus.Rows
                    ' The prefixes keep interruption columns ("XXXXX") and supplement columns
                    ' ("YYYYY") apart from the fixed ones. For example, code K1 becomes XXXXXK1,
                    ' and the totals step recovers K1 with Mid from position 6.
                    t.Columns.Add("XXXXX" & r("KodPrerus"), GetType(String))
                Next

                For Each r In frm.TableZoznamSumPripl.Rows
                    t.Columns.Add("YYYYY" & r("InePriplKod"), GetType(String))
                Next

                ' The signature column is always last and stays empty, both on employee rows and
                ' on the total row.
                t.Columns.Add("PPPODPIS", GetType(String))

                tHlavy = New DataTable
                tHlavy.Columns.Add("Stlpec", GetType(String))

                r = tHlavy.NewRow
                r("Stlpec") = "Priezvisko, meno, titul"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Os. číslo"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Fond"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Odprac."
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Náhr.sv"
                tHlavy.Rows.Add(r)

                If Index = 30 Then
                    r = tHlavy.NewRow
                    r("Stlpec") = "Rozdiel"
                    tHlavy.Rows.Add(r)
                End If

                r = tHlavy.NewRow
                r("Stlpec") = "Nadčas"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "MZ so"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "MZ ne"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "MZ sv"
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "Po.pr."
                tHlavy.Rows.Add(r)
                r = tHlavy.NewRow
                r("Stlpec") = "No.pr."
                tHlavy.Rows.Add(r)


                For Each r In frm.TableZoznamPrerus.Rows
                    Dim rHlavyTab As DataRow
                    rHlavyTab = tHlavy.NewRow

                    If r("SkratkaPrerus") & "" <> "" Then
                        rHlavyTab("Stlpec") = r("SkratkaPrerus")
                    Else
                        rHlavyTab("Stlpec") = r("KodPrerus")
                    End If
                    tHlavy.Rows.Add(rHlavyTab)
                Next

                For Each r In frm.TableZoznamSumPripl.Rows
                    Dim rHlavyTab As DataRow
                    rHlavyTab = tHlavy.NewRow

                    ' A supplement caption uses InePriplParS1 when present, otherwise the
                    ' supplement code.
                    If r("InePriplParS1") & "" <> "" Then
                        rHlavyTab("Stlpec") = r("InePriplParS1")
                    Else
                        rHlavyTab("Stlpec") = r("InePriplKod")
                    End If
                    tHlavy.Rows.Add(rHlavyTab)
                Next

                r = tHlavy.NewRow
                r("Stlpec") = "Podpis"
                tHlavy.Rows.Add(r)

                For Each r In mTableSumarDoch.Rows

                    Dim LenZdrav As Boolean
                    LenZdrav = False

                    If TableZamPreTlac IsNot Nothing Then
                        If TableZamPreTlac.Select("OsCislo='" & Replace(r("OsCislo") & "", "'", "''") & "'").Length = 1 Then '' zamestnanec je v pozadovanej komponente (setri sa cas spracovania)
                            LenZdrav = True
                        End If
                    Else
                        If OsCislo <> "" Then '' zamestnanec je akurat v prechadzanom radku 
                            If OsCislo = r("OsCislo") Then '' zamestnanec je akurat v prechadzanom radku 
                                LenZdrav = True
                            End If
                        Else
                            LenZdrav = True
                        End If
                    End If

                    If LenZdrav Then
                        Dim row As DataRow
                        row = t.NewRow
                        row("PriezMeno") = r("PriezMeno")
                        row("OsCislo") = r("OsCislo")

                        ' Every time value is turned into a decimal string by
                        ' HMTime.StringToDesCisloStr with 2 as its second argument.
                        row("Fond") = HMTime.StringToDesCisloStr(r("Fond") & "", 2, False, False)

                        row("OdpracovaneSum") = HMTime.StringToDesCisloStr(r("OdpracovaneSum") & "", 2, False, False)
                        row("NeodpracSvSum") = HMTime.StringToDesCisloStr(r("NeodpracSvSum") & "", 2, False, False)
                        If Index = 30 Then
                            row("RozdielSum") = HMTime.StringToDesCisloStr(r("RozdielSum") & "", 2, False, False)
                        End If
                        row("NadcasZaAktMesiac") = HMTime.StringToDesCisloStr(r("NadcasZaAktMesiac") & "", 2, False, False)
                        row("MzZvSoSum") = HMTime.StringToDesCisloStr(r("MzZvSoSum") & "", 2, False, False)
                        row("MzZvNeSum") = HMTime.StringToDesCisloStr(r("MzZvNeSum") & "", 2, False, False)
                        row("MzZvSvSum") = HMTime.StringToDesCisloStr(r("MzZvSvSum") & "", 2, False, False)
                        row("PopolPrip") = HMTime.StringToDesCisloStr(r("PopolPrip") & "", 2, False, False)
                        row("NocnyPrip") = HMTime.StringToDesCisloStr(r("NocnyPrip") & "", 2, False, False)
                        For Each r1 As DataRow In frm.TableZoznamPrerus.Rows
                            row("XXXXX" & r1("KodPrerus")) = HMTime.StringToDesCisloStr(mDochZam.VratSumarizaciuPrerus(r("OsCislo"), r1("KodPrerus")), 2, False, False)

                        Next

                        For Each r1 As DataRow In frm.TableZoznamSumPripl.Rows
                            Dim typPripl As String
                            Dim hodnota As String
                            ' The call returns the value and also sets typPripl. An empty value
                            ' leaves the cell empty whatever the type.
                            hodnota = mDochZam.VratSumarizaciuInePripl(r("OsCislo"), r1("InePriplKod"), typPripl)
                            If hodnota <> "" Then
                                ' typPripl decides the format. CA is converted like the time columns,
                                ' CC to an integer, and DC is rounded to two decimals. TX is kept
                                ' as text, and any other code leaves the cell empty.
                                Select Case typPripl
                                    Case "CA"
                                        row("YYYYY" & r1("InePriplKod")) = HMTime.StringToDesCisloStr(hodnota, 2, False, False)
                                    Case "CC"
                                        ' CInt rounds halves to even, so a value of 2.5 becomes 2.
                                        row("YYYYY" & r1("InePriplKod")) = CInt(hodnota)
                                    Case "DC"
                                        ' DC values are rounded to two decimals with the
                                        ' matematicky rounding mode of zaokruhlenie2.
                                        row("YYYYY" & r1("InePriplKod")) = CGlobalLibrary.zaokruhlenie2(CDec(hodnota), CalriTro.CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                                    Case "TX"
                                        row("YYYYY" & r1("InePriplKod")) = hodnota
                                End Select

                            End If
                        Next

                        t.Rows.Add(row)
                    End If
                Next
                Dim row1 As DataRow
                Dim r2 As DataColumn

                ' The total row goes through every column of t and, for each one, decides whether
                ' to write a caption, leave the cell empty or write a sum.
                row1 = t.NewRow
                For Each r2 In t.Columns
                    Dim SucetJe As Boolean

                    SucetJe = False

                    Dim cSuma As Decimal
                    Dim cPrisp As Decimal
                    cSuma = 0
                    cPrisp = 0

                    ' OsCislo and PPPODPIS stay empty, and the name cell gets the indented "Suma:"
                    ' label. Every other column is summed.
                    Select Case r2.ColumnName.ToUpper
                        Case "OSCISLO"
                        Case "PPPODPIS"  '' suma v tej zostave nie je podpis
                        Case "PRIEZMENO"
                            row1(r2.ColumnName) = "     " & "Suma:"
                        Case Else
                            SucetJe = True
                            If Mid(r2.ColumnName.ToUpper, 1, 5) = "YYYYY" Then

                                For Each r In mTableSumarDoch.Rows

                                    ' Which employees count toward a total is decided by MaPridat,
                                    ' not by the employee filter used for the rows above.
                                    If MaPridat(r("OsCislo")) Then
                                        Dim hodnota As String, typPripl As String

                                        hodnota = mDochZam.VratSumarizaciuInePripl(r("OsCislo"), Mid(r2.ColumnName, 6), typPripl)

                                        If hodnota <> "" Then
                                            Select Case typPripl
                                                Case "CA"
                                                    ' CA values are parsed with HMTime.StringToDesCislo
                                                    ' to two places. CC and DC values are rounded to two
                                                    ' decimals before being added.
                                                    cPrisp = CalriTro.HMTime.StringToDesCislo(hodnota, 2)
                                                Case "CC", "DC"
                                                    cPrisp = CGlobalLibrary.zaokruhlenie2(CDec(hodnota), CalriTro.CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                                                Case "TX"
                                            End Select

                                            cSuma = cSuma + cPrisp
                                        End If
                                    End If
                                Next
                            ElseIf Mid(r2.ColumnName.ToUpper, 1, 5) = "XXXXX" Then
                                For Each r In mTableSumarDoch.Rows
                                    If MaPridat(r("OsCislo")) Then
                                        ' Interruption totals are requeried per employee from
                                        ' VratSumarizaciuPrerus rather than read back from t's
                                        ' cells.
                                        cPrisp = CalriTro.HMTime.StringToDesCislo(mDochZam.VratSumarizaciuPrerus(r("OsCislo"), Mid(r2.ColumnName, 6)), 2)
                                        cSuma = cSuma + cPrisp
                                    End If
                                Next
                            Else
                                For Each r In mTableSumarDoch.Rows
                                    If MaPridat(r("OsCislo")) Then
                                        ' Fixed columns are summed from the summary column of the
                                        ' same name. This works only because t's fixed columns use
                                        ' the summary's own column names, and a renamed column
                                        ' would make the DataRow indexer throw.
                                        cPrisp = CalriTro.HMTime.StringToDesCislo((r(r2.ColumnName) & ""), 2)
                                        cSuma = cSuma + cPrisp
                                    End If
                                Next
                            End If
                    End Select

                    If SucetJe Then
                        ' Each total is rounded to two decimals and formatted with "#0.00", so 7.5
                        ' prints as 7.50 and 12 as 12.00.
                        row1(r2.ColumnName) = Format(CGlobalLibrary.zaokruhlenie2(cSuma, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2), "#0.00")
                    End If

                Next
                ' The total row is added last, after all employee rows.
                t.Rows.Add(row1)

                Dim p As CPrintDZ2
                Dim f As frmParamPrintDZ2

                f = New frmParamPrintDZ2
                If Not f.Init OrElse f.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then

                    p = New CPrintDZ2
                    p.owner = Me
                    p.Pismo = f.Pismo
                    p.Velkost = f.Velkost

                    p.IndexZostavy = Index

                    ' The personal number always joins the wider time columns here, and layout 29
                    ' also widens the signature column.
                    sSirokStlpceCas = VytvorZoznamStlpcov("OsCislo", sSirokStlpceCas)
                    If Index = 29 Then
                        sSirokStlpceCas = VytvorZoznamStlpcov("PPPODPIS", sSirokStlpceCas)
                    End If
                    p.SirsieStlpceCasCas = sSirokStlpceCas

                    p.xTableShow = t
                    p.xTableHlav = tHlavy
                    If xNazov <> "" Then
                        p.xNazovZostavy = xNazov
                    Else
                        p.xNazovZostavy = GlobalLib.PrelozTextSlovnik("Evidencia dochádzky", "")
                    End If
                    p.xNazovZostavy2 = ObdobieOd.ToShortDateString & " - " & ObdobieDo.ToShortDateString


                    If GlobalLib.Nastavenia.NastaveniaTLZ2.TlacOrgUtvar = "1" Then
                        p.xNazovOrg = NazovOrgUtvar
                    End If

                    p.Init()

                    p.TlacZostavy()
                    p = Nothing
                End If

            Case Else
                ' An index with no layout shows a message that the report is not available in this
                ' version, and nothing prints.
                MsgBox("V tejto verzii neprístupné.", MsgBoxStyle.Information)
                Exit Sub

        End Select

    End Sub


End Class
