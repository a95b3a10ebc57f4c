' Builds the meal-voucher export table. After the user picks interruption types in a dialog, it
' counts the weekday non-holiday days of the selected period. It then walks the summary table for
' every employee, or only the one whose personal number is given, and reads the daily overview
' from the previous month's closing. Days with too little work, or where a chosen interruption
' covers the daily fund or leaves 04:00 or less of work, are subtracted from that count; the
' result goes to PSL, with a note listing each such day. One TableSprac, with its columns built
' once, is reused and cleared for each employee, and Option Compare Text makes the string
' comparisons, including the personal-number match, case-insensitive.
Option Compare Text

Imports CalriTro
Imports System.Data
Imports CalriTro.HMTime

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns False only when the dialog is cancelled, before TableUdaje gets any columns;
    ''' otherwise it returns True after adding one row per matched employee. TableUdaje must not
    ''' already hold these column names, because Columns.Add throws on a duplicate.
    ''' </summary>
    Private Function Export_38(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim FrmPrerus As New frmDochZamExpZozPrer()
        Dim MesiacUzav As Integer
        Dim RokUzav As Integer
        Dim RowUdaje As DataRow
        Dim Zam As Zamestnanec
        Dim UzavOp As UzavOp
        Dim TableSprac As DataTable
        Dim RowSprac As DataRow
        Dim DochZamOAx As DochZamOAx
        Dim Datum As Date
        Dim PocetPracDni As Integer
        Dim sPoznamka As String
        Dim NajdenyZam As Boolean
        Dim PocetNevyplVyd As Integer
        Dim StrVysvetlivky As String
        Dim PocetNevyplPNS As Integer
        Dim RowPrerus As DataRow
        Dim PocPrac As Integer
        Dim PcRadok As Integer
        Dim rowCommonFields As DataRow
        Dim dtTableZoznamSc As DataTable

        '=== SPRACOVANIE VO FORME
        dtTableZoznamSc = New DataTable
        ' Whatever rows this table holds after the dialog are the interruptions checked for each
        ' day later; KodPrerus is used as a column name of the daily overview rows.
        dtTableZoznamSc.Columns.Add("KodPrerus", GetType(String))
        dtTableZoznamSc.Columns.Add("SkratkaPrerus", GetType(String))
        dtTableZoznamSc.Columns.Add("NazovPrerus", GetType(String))
        FrmPrerus.TableZoznam = dtTableZoznamSc
        StrVysvetlivky = "Prerušenia, ktorých trvanie v rozsahu denného fondu alebo dlhšom, znamená odpočítanie stravného lístka. Pri kratšom trvaní musí byť odpracované minimálne 04:00 okrem daného prerušenia, aby vznikol nárok na stravný lístok."
        FrmPrerus.Init(frmDochZamExpZozPrer.eModZoznam.Export38, StrVysvetlivky)

        ' Cancelling stops here, so the caller's table is left unchanged.
        If FrmPrerus.ShowDialog(Me) = DialogResult.Cancel Then
            Return False
        End If

        '=== Inicializacia tabulky pre vystup

        TableUdaje.Columns.Add("PC", GetType(Int16))
        TableUdaje.Columns.Add("UA", GetType(String))
        TableUdaje.Columns.Add("KodOrg", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("Priezvisko", GetType(String))
        TableUdaje.Columns.Add("Meno", GetType(String))
        TableUdaje.Columns.Add("PSL", GetType(Int16)) '== PSL (psľ)
        TableUdaje.Columns.Add("PPL", GetType(String))
        TableUdaje.Columns.Add("Podpis", GetType(String))
        TableUdaje.Columns.Add("Poznamka", GetType(String))

        '=== Kontrola analyza poctu dni v mesiaci pracovne a nepracovne

        PocetPracDni = 0
        PocPrac = 0
        ' Walks every calendar day from ObdobieOd to ObdobieDo inclusive; a span from the 1st to
        ' the 30th gives DateDiff 29, so there are 30 iterations.
        For i As Int32 = 0 To CInt(DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo) + 1) - 1 'pocet dni v mesiaci, pre jednotlive kalendarne dni
            Datum = DateAdd(DateInterval.Day, i, ObdobieOd)
            Select Case Datum.DayOfWeek

                Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                    ' Expects mTableDennyPrehlad to have a row for every weekday of the period,
                    ' matched by short date text; if Select finds none, the (0) index throws.
                    ' Sviatok "0" means the day is not a holiday.
                    If mTableDennyPrehlad.Select("Datum='" & Datum.ToShortDateString & "'")(0)("Sviatok") = "0" Then
                        PocetPracDni += 1
                    End If
                Case Else
                    ''neriesi

            End Select
        Next
        MsgBox("Počet pracovných dní vrátene dni sviatkov pripadajúcich na ne: " & PocetPracDni, MsgBoxStyle.Information)
        ' This is only a warning, and the export goes on.
        If Main.GlobalLib.Nastavenia.PrerusSC = "" Then MsgBox("V okne Nastavenia nie je zadané prerušenie pre služobnú cestu.", MsgBoxStyle.Exclamation)
        '=== Nacitanie uzavierky
        If ObdobieOd.Month = 1 Then
            MesiacUzav = 12
            RokUzav = ObdobieOd.Year - 1
        Else
            MesiacUzav = ObdobieOd.Month - 1
            RokUzav = ObdobieOd.Year
        End If
        '=== Inicializacia table dennych prehladov, lebo zamestnancov moze byt viac ako jeden a da sa na
        '=== musi krok priradi vzdy k novemu zametnancovi nanovo inicialiyovat
        TableSprac = New DataTable
        Dim opDochZamA As DochZamOAOp
        opDochZamA = New DochZamOAOp("dsDochZamA")
        opDochZamA.Nastavenia = Main.GlobalLib.Nastavenia


        DochZamOAx = New DochZamOAx
        DochZamOAx.Nastavenia = Main.GlobalLib.Nastavenia

        DochZamOAx.DBConn = Main.GlobalLib.DBConnection
        ' Builds the daily-overview column layout once; later loads only clear and refill the
        ' rows.
        DochZamOAx.VytvorTableDennyPrehlad(MesiacUzav, RokUzav, TableSprac, Nothing)

        PcRadok = 0
        For Each RowUdaje In mTableSumarDoch.Rows
            sPoznamka = ""
            PocetNevyplVyd = 0
            PocPrac = 0
            PocetNevyplPNS = 0

            ' Clear drops the previous employee's rows but keeps the columns.
            TableSprac.Clear()
            If sOsCislo = "" Then
                NajdenyZam = True
            ElseIf sOsCislo = RowUdaje("OsCislo") Then
                NajdenyZam = True
            Else
                NajdenyZam = False
            End If
            '=== Nacitanie dennych prehladov pre daneho zamestnanca
            '=== Vyplnie zoznam dennych prehladov zo zamestnancov spadajuceho pod org. pre ktory vystup robime

            If NajdenyZam = True Then
                ' PC counts only the employees that pass the filter, so numbering stays continuous
                ' when one personal number is requested.
                PcRadok = PcRadok + 1
                Main.GlobalLib.NacitajZam(RowUdaje("OsCislo"), Zam)

                '=== Overenie ci existuje v danom mesiaci a roku uzavierka
                UzavOp = New UzavOp(False)
                UzavOp.Init(Main.GlobalLib.DBConnection)
                ' Doubling apostrophes keeps the personal number a valid literal in the filter.
                UzavOp.WhereString = "OsCislo='" & Replace(Zam.OsCislo, "'", "''") & "' AND MesiacUzav=" & MesiacUzav & " AND RokUzav=" & RokUzav
                UzavOp.LoadData()

                ' Zero closing rows and several closing rows are both treated as missing.
                ' Integer.MinValue then marks the row so that PSL stays empty.
                If UzavOp.cisDataTable.Rows.Count <> 1 Then
                    sPoznamka = "neexistuje uzávierka za " & MesiacUzav & "/" & RokUzav
                    PocetNevyplVyd = Integer.MinValue
                ElseIf DochZamOAx.NacitajTableDennyPrehlad(False, RowUdaje("OsCislo"), MesiacUzav, RokUzav, TableSprac) = False Then
                    sPoznamka = "chyba pri načítaní dennej uzávierky za " & MesiacUzav & "/" & RokUzav
                    PocetNevyplVyd = Integer.MinValue
                Else

                    For Each RowSprac In TableSprac.Rows

                        Datum = RowSprac("Datum")
                        Select Case Datum.DayOfWeek

                            Case DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday
                                ' Only non-holiday weekdays can lower the count, which matches how
                                ' PocetPracDni was counted.
                                If RowSprac("Sviatok") = "0" Then

                                    'kontrola PNS pre upresnenie poznamky
                                    Try
                                        ' Counts weekdays with a value in the configured PNS
                                        ' interruption column; this feeds only the note, not
                                        ' PocPrac. Any error, such as the column being absent, is
                                        ' swallowed so the day is still judged.
                                        If Main.GlobalLib.Nastavenia.PrerusPNS <> "" Then
                                            If RowSprac(Main.GlobalLib.Nastavenia.PrerusPNS) & "" <> "" Then
                                                If StringToSek(RowSprac(Main.GlobalLib.Nastavenia.PrerusPNS) & "") >= 0 Then
                                                    PocetNevyplPNS = PocetNevyplPNS + 1
                                                End If
                                            End If
                                        End If
                                    Catch
                                    End Try
                                    ' PocPrac collects the days that lose the voucher. A day with
                                    ' zero fund loses it when work is 04:00 or less, a day with an
                                    ' empty DobaPreDen always loses it, and otherwise work of
                                    ' 04:00 or less loses it.
                                    If StringToSek(RowSprac("Fond") & "") = 0 Then
                                        If StringToSek(RowSprac("Odprac") & "") <= TimeToSek(TimeSerial(4, 0, 0), False) Then
                                            PocPrac = PocPrac + 1
                                        End If
                                    ElseIf RowSprac("DobaPreDen") & "" = "" Then
                                        PocPrac = PocPrac + 1
                                    ElseIf StringToSek(RowSprac("Odprac") & "") <= TimeToSek(TimeSerial(4, 0, 0), False) Then
                                        PocPrac = PocPrac + 1
                                    Else
                                        ' With a night surcharge of 04:00 or more, the day loses
                                        ' the voucher unless work minus night time exceeds 04:00.
                                        ' In that case it is only noted; for example, Odprac 10:00
                                        ' minus NocnyPrip 05:00 leaves 05:00.
                                        If StringToSek(RowSprac("NocnyPrip") & "") >= TimeToSek(TimeSerial(4, 0, 0), False) Then
                                            If StringToSek(RowSprac("Odprac") & "") - StringToSek(RowSprac("NocnyPrip") & "") > TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                If sPoznamka <> "" Then
                                                    sPoznamka &= ", "
                                                End If
                                                sPoznamka &= Format(RowSprac("Datum"), "dd.MM.") & " - celkom odpracované viac ako 04:00 oproti nočnej práci"
                                            Else
                                                PocPrac = PocPrac + 1
                                            End If
                                        Else
                                            ' bOdpocitany lets a day be deducted only once even if
                                            ' several chosen interruptions qualify, while each of
                                            ' them still adds its own note entry.
                                            Dim bOdpocitany As Boolean = False
                                            For Each RowPrerus In dtTableZoznamSc.Rows

                                                'kontrola prerusenia
                                                If StringToSek(RowSprac(RowPrerus("KodPrerus")) & "") > 0 AndAlso StringToSek(RowSprac("Fond") & "") > 0 Then

                                                    ' An interruption that covers the whole fund deducts
                                                    ' the day; for example, 08:00 of interruption
                                                    ' against an 08:00 fund.
                                                    If StringToSek(RowSprac(RowPrerus("KodPrerus")) & "") >= StringToSek(RowSprac("Fond") & "") Then
                                                        ' In this single-line If, both the increment and the
                                                        ' flag assignment belong to Then.
                                                        If Not bOdpocitany Then PocPrac = PocPrac + 1 : bOdpocitany = True
                                                        If sPoznamka <> "" Then
                                                            sPoznamka &= ", "
                                                        End If
                                                        sPoznamka = sPoznamka & RowPrerus("SkratkaPrerus") & " " & Format(RowSprac("Datum"), "dd.MM.") & " " & FormatHHMM(RowSprac(RowPrerus("KodPrerus")) & "")
                                                    Else
                                                        'Nie je odpracovane kolko by malo byt odpracovane ale je odpracovane vramci zmensenia pracovneho casu
                                                        'Výška prerušenia je v rozmedzí fondu. Treba kontrolovať, či je aspoň denný fond.
                                                        If StringToSek(RowSprac("Odprac") & "") - StringToSek(RowSprac(RowPrerus("KodPrerus")) & "") <= TimeToSek(TimeSerial(4, 0, 0), False) Then
                                                            ' Reached when work minus the interruption is 04:00
                                                            ' or less; for example, Odprac 05:30 minus 02:00
                                                            ' leaves 03:30, so the day is deducted and noted.
                                                            If Not bOdpocitany Then PocPrac = PocPrac + 1 : bOdpocitany = True
                                                            If sPoznamka <> "" Then
                                                                sPoznamka &= ", "
                                                            End If
                                                            sPoznamka = sPoznamka & RowPrerus("SkratkaPrerus") & " " & Format(RowSprac("Datum"), "dd.MM.") & " " & FormatHHMM(RowSprac(RowPrerus("KodPrerus")) & "") & " - odpracované menej ako 04:00"
                                                        End If
                                                    End If


                                                End If
                                            Next
                                        End If
                                    End If
                                End If

                            Case Else

                        End Select
                    Next

                    ' PSL is the period's working days minus the deducted days; for example, 21
                    ' working days with 3 deducted gives 18. The working days come from ObdobieOd
                    ' to ObdobieDo, while the deductions come from the previous month's closing
                    ' rows.
                    PocetNevyplVyd = PocetPracDni - PocPrac 'pocet mesiac dni retici napr.(pondelok, utorok,streda), ktore maju byt odpracovane
                    ' voci uz skutocne odpracovanym
                    If PocetNevyplPNS > 0 Then
                        ' The PNS count is appended after all the per-day notes.
                        If sPoznamka <> "" Then sPoznamka &= ", "
                        sPoznamka &= "PNS: " & PocetNevyplPNS
                    End If
                End If

                ' A row is added for every matched employee, including those with a missing or
                ' unreadable closing, so each numbered PC appears in the output.
                rowCommonFields = TableUdaje.NewRow()
                rowCommonFields("PC") = PcRadok
                rowCommonFields("UA") = Zam.PoznamkaZam
                rowCommonFields("KodOrg") = Zam.KodOrg
                rowCommonFields("Priezvisko") = Zam.Priezvisko
                rowCommonFields("Meno") = Zam.Meno
                rowCommonFields("OsCislo") = RowUdaje("OsCislo")
                ' Integer.MinValue marks a missing or unreadable closing. PSL then stays DBNull instead of
                ' holding a count.
                If PocetNevyplVyd <> Integer.MinValue Then
                    rowCommonFields("PSL") = PocetNevyplVyd
                End If
                rowCommonFields("Poznamka") = sPoznamka
                TableUdaje.Rows.Add(rowCommonFields)
            End If
        Next
        Return True
    End Function

End Class
