' Works out which Kalendar and Doba apply to an employee (OsCislo) on a given day. It reads
' in-memory DataTables (memTZamKal, memTKalendar, memTDobyKal, memTDoba, memTKorekciaDoba) and
' turns the chosen rows into typed objects through FrmCreateCisObj. The Kalendar comes from the
' employee's assignment valid on the date, the Doba from that Kalendar's day plan, and a
' per-employee correction row replaces the planned Doba. VratKalendarPoslPrerusKuDnu can first
' take both from a per-day database record, and it hands the night-shift cases to
' VratKalendarPoslPrerusKuDnuPom to fill the last-interruption outputs. Failures are written
' through OnWriteLogFile and signalled by Nothing outputs, and the refresh routines reload the
' cached code lists that all of these lookups read.
Imports Microsoft.VisualBasic

Partial Public Class DochZam

    'tabuľky pre jednotlivé DB objekty


    '162 - Vráti Kalendár o ktorom sa zamestnanec zmenil v každom dni kde sa zmenil kalendar - kvoli prerusenie, zatial moda nemale vyuzitie
    Overloads Sub VratKalendarPoslPrerusKuDnu(ByVal OsCislo As String, ByVal AktDatum As Date, ByRef Kalendar As Kalendar,
                                              ByRef Doba As Doba,
                                              ByRef CasPoslednePrerusAkNocna As Date, ByRef PredchDenNocna As Boolean, ByRef IDPoslednePrerusAkNocna As Integer)
        ' The three interruption outputs are reset first, so any early exit leaves Nothing, False
        ' and -1 (no interruption found). Kalendar and Doba are not reset here, and the classic
        ' lookup below runs only when the caller passes Kalendar as Nothing.
        CasPoslednePrerusAkNocna = Nothing
        PredchDenNocna = False
        IDPoslednePrerusAkNocna = -1

        Dim FilterStr As String
        Dim pRow() As DataRow
        Dim DobaKodDoby As String

        ' With DB_RozsUzav on, a stored per-day record in dsDochZamA for this exact employee and
        ' date takes precedence. Quotes in OsCislo are doubled so the SQL string stays valid, and
        ' only the first returned row is used.
        If Nastavenia.DB_RozsUzav Then
            Dim DochZamAOp As New DochZamOAOp("dsDochZamA")
            DochZamAOp.Init(GlobalLibX.DBConnection)

            DochZamAOp.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "' AND Datum='" & CGlobalLibrary.MakeSQLDateFormat(AktDatum) & "'"
            DochZamAOp.LoadData()
            If DochZamAOp.cisDataTable.Rows.Count > 0 Then

                ' Appending "" turns a DBNull code into an empty string, so the filter matches
                ' nothing instead of throwing. Kalendar is set only when exactly one row matches,
                ' and zero or several matches leave it as it was.
                FilterStr = "KodKal='" & DochZamAOp.cisDataTable.Rows(0).Item("KodKal") & "" & "'"
                pRow = memTKalendar.Select(FilterStr)
                If pRow.Length = 1 Then
                    FrmCreateCisObj(pRow(0), Kalendar, mCisKalendar)
                End If

                FilterStr = "KodDoba='" & DochZamAOp.cisDataTable.Rows(0).Item("DobaPreDen") & "" & "'"
                pRow = memTDoba.Select(FilterStr)
                If pRow.Length = 1 Then
                    FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                End If

                ' The interruption search runs only when both objects were built and the day
                ' counts as night. That holds if either the Doba has NocnaAN set or the day
                ' record's NocnaDoba column is "1".
                If Not Kalendar Is Nothing And Not Doba Is Nothing Then
                    Dim NocnaPlanNa2Den As Boolean = False
                    If CObj(DochZamAOp.cisDataTable.Rows(0).Item("NocnaDoba") & "") = "1" Then
                        NocnaPlanNa2Den = True
                    End If

                   If (Doba.NocnaAN Or NocnaPlanNa2Den) = True Then
                    If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = False Then
                        Exit Sub
                    End If
                  End If

                End If

            End If
        End If

        ' This fallback runs whenever Kalendar is still Nothing: DB_RozsUzav off, no day record,
        ' or a day record whose Kalendar code did not resolve. A Doba set from the day record is
        ' then overwritten or cleared below.
        If Kalendar Is Nothing Then
            'clasicka moda ak neexistuje expresna

            FilterStr = "OsCislo='" & OsCislo & "' AND DatZamKalOd <='" & CStr(AktDatum) & "'  AND (DatZamKalDo >='" & CStr(AktDatum) & "'  OR DatZamKalDo IS NULL)"

            ' An assignment matches when its DatZamKalOd..DatZamKalDo range contains AktDatum, and
            ' a null DatZamKalDo counts as open-ended. The dates are compared as CStr text, which
            ' the DataTable expression parser must read back as dates.
            pRow = memTZamKal.Select(FilterStr)

            ' No assignment means no Kalendar and no Doba. More than one assignment is treated as
            ' ambiguous and logged in the last Else.
            If pRow.Length = 0 Then
                Kalendar = Nothing
                Doba = Nothing
                Exit Sub
            ElseIf pRow.Length = 1 Then
                ' DobaKodDoby holds the Kalendar code here only so the error messages further down
                ' can name it.
                DobaKodDoby = pRow(0).Item("KodKal") & ""
                FilterStr = "KodKal='" & pRow(0).Item("KodKal") & "" & "'"
                pRow = memTKalendar.Select(FilterStr)
                If pRow.Length = 1 Then
                    FrmCreateCisObj(pRow(0), Kalendar, mCisKalendar)
                    If Not Kalendar Is Nothing Then
                        FilterStr = "KodKal='" & Kalendar.KodKal & "' AND DatVRoku ='" & CStr(AktDatum) & "' "
                        ' The planned Doba for the day is taken only if the Kalendar has exactly
                        ' one plan row for the date. A night Doba sets PredchDenNocna.
                        pRow = memTDobyKal.Select(FilterStr)
                        If pRow.Length = 1 Then
                            FilterStr = "KodDoba='" & pRow(0).Item("KodDoba") & "" & "'"
                            pRow = memTDoba.Select(FilterStr)
                            If pRow.Length > 0 Then
                                FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                                If Doba.NocnaAN = True Then
                                    PredchDenNocna = True   'ak je predchadzajuci den nocny potom nacitam zaciatocnu dobu dnesneho dna
                                End If
                            End If
                        End If
                        Dim pracen As Boolean = False
                        ' A correction row for this employee and date replaces the planned Doba,
                        ' and pracen records that it did. A blank code or an unknown code in the
                        ' correction clears Doba and ends the method.
                        FilterStr = "OsCislo='" & OsCislo & "' AND DatKorekciaDoba ='" & CStr(AktDatum) & "' "
                        pRow = memTKorekciaDoba.Select(FilterStr)
                        If pRow.Length > 0 Then
                            If CObj(pRow(0).Item("KodDoba") & "") <> "" Then
                                FilterStr = "KodDoba='" & pRow(0).Item("KodDoba") & "" & "'"
                                pRow = memTDoba.Select(FilterStr)
                                If pRow.Length > 0 Then
                                    FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                                    If Doba Is Nothing Then
                                        RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                        Doba = Nothing
                                        Exit Sub
                                    Else
                                        pracen = True
                                    End If
                                Else
                                    Doba = Nothing
                                    Exit Sub
                                End If
                            Else
                                Doba = Nothing
                                Exit Sub
                            End If

                        End If

                        ' Without a correction, a Kalendar with PrioritaKalAN False goes straight
                        ' to the interruption search. Whatever Doba the plan lookup produced stays
                        ' as it is.
                        If pracen = False Then
                            'otestujem ci nem dolezity priznak KalendAN v kalendari - moze ist o nocny Kalendar - ak ano potom skontroluj aj predchadzajuci den

                            If Kalendar.PrioritaKalAN = False Then
                                'bez ohladu ci bola predchadzajuci den nocna neidem na extra vypocet 
                                If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = True Then Exit Sub

                            Else
                                ' With PrioritaKalAN set, the plan lookup is repeated strictly. No
                                ' plan row clears Doba, and several plan rows are logged as an
                                ' error.
                                FilterStr = "KodKal='" & Kalendar.KodKal & "' AND DatVRoku ='" & CStr(AktDatum) & "' "
                                pRow = memTDobyKal.Select(FilterStr)
                                If pRow.Length = 0 Then
                                    Doba = Nothing
                                    Exit Sub
                                ElseIf pRow.Length = 1 Then
                                    FilterStr = "KodDoba='" & pRow(0).Item("KodDoba") & "" & "'"
                                    pRow = memTDoba.Select(FilterStr)
                                    If pRow.Length > 0 Then
                                        FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                                        If Doba Is Nothing Then
                                            RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                            Doba = Nothing
                                            Exit Sub
                                        Else
                                            If Doba.NocnaAN = True Then
                                                PredchDenNocna = True   'ak je predchadzajuci den nocny potom nacitam zaciatocnu dobu dnesneho dna
                                            End If
                                        End If

                                        'kontroluje sa ci bola Dnešná Doba nočná
                                        If PredchDenNocna = False Then
                                            ' A day (non-night) Doba searches for the last
                                            ' interruption only when one of the DennaDo2Dna
                                            ' settings allows it. A night Doba, flagged through
                                            ' PredchDenNocna, always searches.
                                            If GlobalLibX.Nastavenia.DennaDo2Dna = "1" Or CBool(GlobalLibX.Nastavenia.DennaDo2DnaC) = True Then
                                                If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = True Then Exit Sub

                                            End If
                                        Else
                                            'ak doba včera čas od je väčši ako Zaciatok dnesnej Doby - potom nehladaj - vecer sa menil kalendar
                                            'ak iny cas tak hladaj - zmenil sa kalendar predtym
                                            If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = True Then Exit Sub

                                        End If
                                    Else
                                        ' Reached when the plan row names a KodDoba that is absent
                                        ' from memTDoba.
                                        RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                        Doba = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    RaiseEvent OnWriteLogFile(" Chyba - viac dôb pre kalendár na deň " & CStr(AktDatum) & " " & Kalendar.KodKal)
                                    Doba = Nothing
                                    Exit Sub
                                End If
                            End If
                        Else
                            'pre nocnu dobu vyrieseny PlanDoba MaRozpis vypocet bez testovania
                            If Doba.NocnaAN = True Then
                                'pre nocnu dobu priorita testovania posledneho vzniku kalendara aby returnol hodnotu manualy
                                If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = True Then Exit Sub
                            Else
                                ' For a Doba taken from a correction, a night Doba always
                                ' searches. A day Doba searches only when either setting equals
                                ' "1".
                                If GlobalLibX.Nastavenia.DennaDo2Dna = "1" Or GlobalLibX.Nastavenia.DennaDo2DnaC = "1" Then
                                    If VratKalendarPoslPrerusKuDnuPom(OsCislo, AktDatum, CasPoslednePrerusAkNocna, PredchDenNocna, IDPoslednePrerusAkNocna) = True Then Exit Sub
                                End If
                            End If
                            'ak treba hladat vznik kalendara v predchadzajucom dni tak sa hlada

                        End If
                    Else
                        ' The Kalendar row existed, but FrmCreateCisObj produced no object.
                        RaiseEvent OnWriteLogFile(" Chyba pri vytváraní objektu kalendár na deň " & CStr(AktDatum) & " " & DobaKodDoby)
                        Doba = Nothing
                        Kalendar = Nothing
                        Exit Sub
                    End If
                Else
                    RaiseEvent OnWriteLogFile(" Chyba - neexistuje kalendár " & DobaKodDoby & "" & " v číselníku kalendárov na deň " & CStr(AktDatum))
                    Doba = Nothing
                    Kalendar = Nothing
                    Exit Sub
                End If
            Else
                RaiseEvent OnWriteLogFile(" Chyba - viac kalendárov za deň " & CStr(AktDatum))
                Kalendar = Nothing
                Doba = Nothing
            End If
        End If
    End Sub

    'metoda vracia kalendar a dobu pre cloveka
    Sub VratKalendarDobaKuDnu(ByVal OsCislo As String, ByVal AktDatum As Date, ByRef Kalendar As Kalendar, ByRef Doba As Doba, ByRef KorekciaDoby As String,
                              ByRef PovDennyFond As Date,
                              Optional ByRef PovDobaPodlaPlanu As String = "")
        ' PovDennyFond and PovDobaPodlaPlanu always come from the planned Doba, even when a
        ' correction later replaces Doba. The caller can therefore compare the plan with the
        ' correction.
        PovDennyFond = Nothing

        Dim FilterStr As String

        FilterStr = "OsCislo='" & OsCislo & "' AND DatZamKalOd <='" & CStr(AktDatum) & "'  AND (DatZamKalDo >='" & CStr(AktDatum) & "'  OR DatZamKalDo IS NULL)"

        Dim pRow() As DataRow
        Dim DobaKodDoby As String

        ' This is the same assignment lookup as in VratKalendarPoslPrerusKuDnu: an open-ended or
        ' containing date range, with exactly one match required.
        pRow = memTZamKal.Select(FilterStr)

        If pRow.Length = 0 Then
            Kalendar = Nothing
            Doba = Nothing
            Exit Sub
        ElseIf pRow.Length = 1 Then
            DobaKodDoby = pRow(0).Item("KodKal") & ""

            FilterStr = "KodKal='" & DobaKodDoby & "'"
            pRow = memTKalendar.Select(FilterStr)
            If pRow.Length = 1 Then
                FrmCreateCisObj(pRow(0), Kalendar, mCisKalendar)
                If Not Kalendar Is Nothing Then
                    DobaKodDoby = Kalendar.KodKal
                    FilterStr = "KodKal='" & DobaKodDoby & "' AND DatVRoku ='" & CStr(AktDatum) & "' "
                    pRow = memTDobyKal.Select(FilterStr)
                    ' Doba is not cleared on entry. If the day has no single plan row and there is
                    ' no correction, Doba keeps the caller's value when PrioritaKalAN is False.
                    If pRow.Length = 1 Then
                        DobaKodDoby = pRow(0).Item("KodDoba") & ""   'zobrazujem kalendarovu Dobu!
                        PovDobaPodlaPlanu = DobaKodDoby

                        FilterStr = "KodDoba='" & DobaKodDoby & "'"
                        pRow = memTDoba.Select(FilterStr)
                        If pRow.Length > 0 Then
                            If FrmCreateCisObj(pRow(0), Doba, mCisDoba) = True AndAlso Not Doba Is Nothing Then
                                PovDennyFond = Doba.DennyFond
                            End If
                        End If
                    End If

                    Dim pracen As Boolean = False
                    ' Every correction row is scanned, matching on exact date equality and
                    ' OsCislo. The first usable match wins through Exit For. A match whose code is
                    ' blank or unknown clears Doba, resets KorekciaDoby to "" and exits.
                    For Each aRow As DataRow In memTKorekciaDoba.Rows
                        If (aRow.Item("DatKorekciaDoba") = AktDatum) And (aRow.Item("OsCislo") = OsCislo) Then
                            DobaKodDoby = aRow.Item("KodDoba") & ""
                            If DobaKodDoby <> "" Then
                                FilterStr = "KodDoba='" & DobaKodDoby & "'"
                                pRow = memTDoba.Select(FilterStr)
                                If pRow.Length > 0 Then
                                    FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                                    If Doba Is Nothing Then
                                        RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                        Doba = Nothing
                                        Exit Sub
                                    Else
                                        ' KorekciaDoby is set only here. Otherwise it keeps the
                                        ' caller's value unless a failed correction resets it.
                                        KorekciaDoby = "1"
                                        pracen = True
                                        Exit For
                                    End If
                                Else
                                    Doba = Nothing
                                    KorekciaDoby = ""
                                    Exit Sub
                                End If
                            Else
                                Doba = Nothing
                                KorekciaDoby = ""
                                Exit Sub
                            End If
                        End If
                    Next
                    ' Only a Kalendar with PrioritaKalAN re-reads the plan strictly, so zero plan
                    ' rows clear Doba and several plan rows are logged.
                    If pracen = False Then
                        DobaKodDoby = Kalendar.KodKal
                        If Kalendar.PrioritaKalAN = True Then
                            FilterStr = "KodKal='" & DobaKodDoby & "' AND DatVRoku ='" & CStr(AktDatum) & "' "
                            pRow = memTDobyKal.Select(FilterStr)
                            If pRow.Length = 0 Then
                                Doba = Nothing
                                Exit Sub
                            ElseIf pRow.Length = 1 Then
                                DobaKodDoby = pRow(0).Item("KodDoba") & ""
                                FilterStr = "KodDoba='" & DobaKodDoby & "'"
                                pRow = memTDoba.Select(FilterStr)
                                If pRow.Length > 0 Then
                                    FrmCreateCisObj(pRow(0), Doba, mCisDoba)
                                    If Doba Is Nothing Then
                                        RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                        Doba = Nothing
                                        Exit Sub
                                    End If
                                Else
                                    RaiseEvent OnWriteLogFile(" Chyba pri vytvárani objektu Doba na deň " & CStr(AktDatum) & " kalendára " & Kalendar.KodKal)
                                    Doba = Nothing
                                    Exit Sub
                                End If
                            Else
                                RaiseEvent OnWriteLogFile(" Chyba - viac dôb pre kalendár na deň " & CStr(AktDatum) & " " & Kalendar.KodKal)
                                Doba = Nothing
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    RaiseEvent OnWriteLogFile(" Chyba pri vytváraní objektu kalendár na deň " & CStr(AktDatum) & " " & DobaKodDoby)
                    Doba = Nothing
                    Kalendar = Nothing
                    Exit Sub
                End If
            Else
                RaiseEvent OnWriteLogFile(" Chyba - neexistuje kalendár " & DobaKodDoby & " v číselníku kalendárov na deň " & CStr(AktDatum))
                Doba = Nothing
                Kalendar = Nothing
                Exit Sub
            End If
        Else
            RaiseEvent OnWriteLogFile(" Chyba - viac kalendárov za deň " & CStr(AktDatum))
            Kalendar = Nothing
            Doba = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clamps an input to the current moment. The input's time is replaced by mAktualnyCas, with
    ''' True returned, only when checking is requested, the input date is today or later, and its
    ''' time of day is later than now. For example, with now at 14:30, an input at 16:00 today is
    ''' clamped, while an input at 12:00 returns False.
    ''' </summary>
    Private Function KontrolaNaAktDenACas(ByVal sVstupDo As Vstup, ByVal KontrolaPreAktDen As Boolean) As Boolean

        If KontrolaPreAktDen = True Then
            If sVstupDo.VstupDat >= mAktualnyCas.Date Then
                If HMTime.TimeToSek(sVstupDo.VstupCas, False) > HMTime.TimeToSek(mAktualnyCas, False) Then
                    'ak aktualny datum s aktualny cas tak realny cas nastavim na aktualny cas
                    sVstupDo.VstupCas = mAktualnyCas
                    KontrolaNaAktDenACas = True
                    Exit Function
                Else
                    KontrolaNaAktDenACas = False
                End If
            End If
        End If
        ' Every path that does not clamp ends here with False.
        KontrolaNaAktDenACas = False
    End Function

    ''' <summary>
    ''' The call is late-bound on CisOp, so any list object exposing CreateCisObj works. True only
    ''' means nothing threw, which is why callers also test the result for Nothing. On an exception
    ''' the ByRef target keeps its previous value.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The old table is emptied, the list is reloaded, and memTKalendar is pointed at the list
    ''' object's current table.
    ''' </summary>
    Public Sub RefreshKalendare()
        If memTKalendar Is Nothing = False Then memTKalendar.Clear()
        mCisKalendar.LoadData()
        memTKalendar = mCisKalendar.cisDataTable
    End Sub


    ''' <summary>
    ''' The order matters: NaplnTablePauzyDobAll reads both memTDoba and memTDobaPauzy, so both must
    ''' be reloaded before it runs.
    ''' </summary>
    Public Sub RefreshDoby()
        'ak sa zmenyl nejaky atribut doby napr. ExtrDoba tak treba spustit tuto metodu aj pre ostatne casti
        'a to doby podla rozvrhu

        If memTDoba Is Nothing = False Then memTDoba.Clear()
        mCisDoba.LoadData()
        memTDoba = mCisDoba.cisDataTable


        If memTDobaInePripl Is Nothing = False Then memTDobaInePripl.Clear()
        ' NacitajInePripl fills memTDobaInePripl directly, so the variable is not reassigned
        ' afterwards.
        mCisDobaInePripl.NacitajInePripl("", memTDobaInePripl)


        If memTDobaPauzy Is Nothing = False Then memTDobaPauzy.Clear()
        ' Only parameter rows whose KodParam starts with XPA_ are loaded, because those hold the
        ' extra breaks per Doba.
        mCisDobaPauzy.WhereString = "KodParam like 'XPA_%'"
        mCisDobaPauzy.Refresh("")
        memTDobaPauzy = mCisDobaPauzy.cisDataTable

        NaplnTablePauzyDobAll()

    End Sub

    ''' <summary>
    ''' Rebuilds TablePauzyDobAll with one row per break. The Doba's own break gets pc 1, and each
    ''' "|"-separated piece of its XPA_ parameter rows adds one more. For example, a Doba with its
    ''' own break and one parameter "a|b" yields pc 1, 2 and 3.
    ''' </summary>
    Private Sub NaplnTablePauzyDobAll()
        If memTDoba.Rows Is Nothing = False Then

            If TablePauzyDobAll Is Nothing = False Then TablePauzyDobAll.Clear()

            For Each Dobarow As DataRow In memTDoba.Rows

                Dim pc As Integer = 1
                Dim Doba As New Doba
                If FrmCreateCisObj(Dobarow, Doba, mCisDoba) = True Then
                    ' A Doba without its own break (PauzaDlzka at Date.MinValue) gets no rows at
                    ' all, even if XPA_ parameters exist for it.
                    If Doba.PauzaDlzka > Date.MinValue Then
                        Dim row1 As DataRow = TablePauzyDobAll.NewRow
                        row1.Item("KodDoba") = Doba.KodDoba
                        row1.Item("pc") = pc
                        row1.Item("PauzaDlzka") = Doba.PauzaDlzka
                        row1.Item("PauzaOd") = Doba.PauzaOd
                        row1.Item("PauzaDo") = Doba.PauzaDo
                        row1.Item("PauzaPrerus") = Doba.PauzaPrerus

                        TablePauzyDobAll.Rows.Add(row1)
                        Dim dvPauza As DataRow() = memTDobaPauzy.Select("KodParam='XPA_" & Doba.KodDoba & "'")
                        If dvPauza.Length > 0 Then
                            For i = 0 To dvPauza.Length - 1
                                Dim ch() As String = Split(dvPauza(i).Item("HodnotaParam"), "|")
                                If ch.Length > 0 Then
                                    For j = 0 To ch.Length - 1
                                        ' pc advances before the piece is parsed, so a piece that
                                        ' CreateHodnotaObj cannot turn into a break leaves a gap
                                        ' in the numbering.
                                        pc = pc + 1
                                        Dim Dpauza As New DobaPauza
                                        Dpauza = mCisDobaPauzy.CreateHodnotaObj(Doba.KodDoba, ch(j))
                                        If Dpauza Is Nothing = False Then
                                            row1 = TablePauzyDobAll.NewRow
                                            row1.Item("KodDoba") = Doba.KodDoba
                                            row1.Item("pc") = pc
                                            row1.Item("PauzaDlzka") = Dpauza.PauzaDlzka
                                            row1.Item("PauzaOd") = Dpauza.PauzaOd
                                            row1.Item("PauzaDo") = Dpauza.PauzaDo
                                            ' Extra breaks take PauzaPrerus from the Doba, not
                                            ' from the parsed piece.
                                            row1.Item("PauzaPrerus") = Doba.PauzaPrerus

                                            TablePauzyDobAll.Rows.Add(row1)
                                        End If
                                        Dpauza = Nothing
                                    Next
                                End If
                            Next

                        End If

                    End If

                End If
                Doba = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Caches the distinct KodDoba/KodKal pairs from dsDobyKal in memTDistDobyKal. The old contents
    ''' are cleared first, so a failed load leaves the cache empty rather than stale, and the
    ''' failure is reported through OnMessageException with False returned.
    ''' </summary>
    Private Function NacitajDistDobyKal() As Boolean
        Dim dobyKalOp As New DobyKalOp
        dobyKalOp.Init(DBConn)
        Dim SQLStr As String = "Select distinct KodDoba, KodKal from dsDobyKal"
        Try
            If memTDistDobyKal Is Nothing = False Then memTDistDobyKal.Clear()
            dobyKalOp.LoadData(SQLStr)
            memTDistDobyKal = dobyKalOp.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajDistDobyKal"))
            Return False
        End Try
        dobyKalOp = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Uses the same load pattern to cache the distinct KodPrerus values of dsZakazka2Cis in
    ''' memTZak2CisDistKodPrerus.
    ''' </summary>
    Private Function NacitajDistKodPrerusZak2() As Boolean
        Dim zakazka2CisOp As New Zakazka2CisOp
        zakazka2CisOp.Init(DBConn)
        Dim SQLStr As String = "Select distinct KodPrerus from dsZakazka2Cis"
        Try
            If memTZak2CisDistKodPrerus Is Nothing = False Then memTZak2CisDistKodPrerus.Clear()
            zakazka2CisOp.LoadData(SQLStr)
            memTZak2CisDistKodPrerus = zakazka2CisOp.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajDistKodPrerusZak2"))
            Return False
        End Try
        zakazka2CisOp = Nothing
        Return True
    End Function

End Class
