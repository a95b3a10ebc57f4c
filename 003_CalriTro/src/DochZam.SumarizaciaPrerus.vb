' Loads the dsPoznamka notes for a date range into memTPozn, and adds a day's interruption values
' into the day row and into the summary tables TableSumarCD, TableZoznamCD and TableSumarPrer.
' NacitajPTPoznamky builds its SQL from the processing mode in SpracovaniePodla, or from one
' OsCislo when only one employee is refreshed, and hands the SQL to mCisPozn.
' X1VypocetDennejSumPrerAkoOdprOdprspripNahr walks the interruption columns of a TableDennyPrehlad
' row, may round each value through ZaokruhliPrerus, and adds it to one of five totals chosen by
' the interruption's PracDoba. X1VypocetSumarizaciePrerus2 adds a day row's values to
' per-employee, per-code sums, and SpracujCDakoDni counts whole or partial days into the last
' summary row and logs each one as a detail row. Load errors and rounding steps are reported
' through the class events rather than thrown.
Partial Public Class DochZam

    '-----------------------------------

    'zamestnanca i celej skupiny
    'zamestnanca(ktorý bol posledny zobrazeny -
    'pri skok vyber)
    'zamestnanca(ktorý bol posledny zobrazeny -



    '--------------------------

    Public Function NacitajPTPoznamky(ByVal sDatOd As Date, ByVal sDatDo As Date, ByVal sOsCislo As String, ByVal sKodOrg As String, _
    ByVal sZoznamOrgU As ArrayList, ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean
        ' SubWhere stays empty when SpracovaniePodla matches none of the cases, and then only the
        ' date condition filters the notes.
        Dim SubWhere As String = ""
        Dim SQLSelect As String = "SELECT * FROM dsPoznamka "
        If Not sRefreshJednehoZam Then

            Select Case SpracovaniePodla
                Case CGlobalLibrary.eSpracovaniePodla.eJedenZam
                    ' Single quotes are doubled so that a code containing an apostrophe stays
                    ' inside the SQL string literal.
                    SubWhere = "(dsPoznamka.OsCislo ='" & Replace(sOsCislo, "'", "''") & "') "
                Case CGlobalLibrary.eSpracovaniePodla.eOrg
                    SubWhere = "(dsZamestnanec.KodOrg like '" & Replace(sKodOrg, "'", "''") & "') "
                    ' The org and group modes filter on dsZamestnanec columns, so they join that
                    ' table on OsCislo; LIKE lets a code carry wildcards.
                    SQLSelect = "SELECT * FROM dsPoznamka  LEFT JOIN dsZamestnanec ON dsPoznamka.OsCislo = dsZamestnanec.OsCislo"
                Case CGlobalLibrary.eSpracovaniePodla.eZoznamOrg
                    SubWhere = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "dsZamestnanec")
                    SQLSelect = "SELECT * FROM dsPoznamka  LEFT JOIN dsZamestnanec ON dsPoznamka.OsCislo = dsZamestnanec.OsCislo"
                Case CGlobalLibrary.eSpracovaniePodla.eZoznamSkup
                    SubWhere = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "dsZamestnanec")
                    SQLSelect = "SELECT * FROM dsPoznamka  LEFT JOIN dsZamestnanec ON dsPoznamka.OsCislo = dsZamestnanec.OsCislo"
                Case CGlobalLibrary.eSpracovaniePodla.eSkup
                    SubWhere = "(dsZamestnanec.KodSkup like '" & Replace(sKodSkup, "'", "''") & "') "
                    SQLSelect = "SELECT * FROM dsPoznamka  LEFT JOIN dsZamestnanec ON dsPoznamka.OsCislo = dsZamestnanec.OsCislo"

            End Select
        Else
            ' A single-employee refresh ignores the processing mode and always filters by that one
            ' OsCislo.
            SubWhere = "(dsPoznamka.OsCislo ='" & Replace(sOsCislo, "'", "''") & "') "
        End If

        Dim subWhereD As String
        ' The range is widened by one day at each end, so a request for days 1 to 30 loads notes
        ' from the day before day 1 through the day after day 30.
        subWhereD = " (DatumPozn >='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, sDatOd)) & _
            "'  AND DatumPozn <='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, sDatDo)) & "')"

        If SubWhere <> "" Then
            SubWhere = SubWhere & " AND " & subWhereD
        Else
            SubWhere = subWhereD
        End If

        If SubWhere <> "" Then
            SQLSelect = SQLSelect & " WHERE " & SubWhere
        End If

        Try
            ' On a single-employee refresh, only that employee's old notes are dropped from
            ' memTPozn; a full load clears the whole table.
            If sRefreshJednehoZam Then
                If memTPozn IsNot Nothing Then
                    Dim found As Boolean
                    ' The scan restarts after every removal because Remove shifts the remaining
                    ' row indexes, so the For loop cannot go on safely; the loop ends after a pass
                    ' that finds no match.
                    Do
                        found = False
                        For i = 0 To memTPozn.Rows.Count - 1
                            If memTPozn.Rows(i).Item("OsCislo") = sOsCislo Then
                                memTPozn.Rows.Remove(memTPozn.Rows(i))
                                found = True
                                Exit For
                            End If
                        Next
                    Loop While found

                    If memTPozn.Rows.Count = 0 Then
                        memTPozn.Clear()
                    End If
                End If
            Else
                If memTPozn IsNot Nothing Then memTPozn.Clear()  'Poznamky na kontrolu
            End If


            ' memTPozn is then pointed at the table that mCisPozn.LoadData filled.
            Call mCisPozn.LoadData(SQLSelect)
            memTPozn = mCisPozn.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            Dim m2 As New CDSException(ex.Message, ex, "DZ-NacitaniePrepojTabuliek9")
            RaiseEvent OnMessageException(m2)
            Return False
        End Try

        Return True
    End Function

    Private Sub SpracujCDakoDni(ByVal OsCislo As String, ByRef drDP As DataRow, ByVal KodPrerus As String, ByVal pripocitat As Double, ByVal Datum As Date, ByVal PriezMeno As String)
        Dim drP As DataRow
        Dim CasS As String
        Dim cas As Double

        ' A value of 1 means a full day. It is skipped when TableZoznamCD already holds exactly
        ' one full-day row for this employee and date, so the same day is not counted twice.
        If pripocitat = 1 Then
            'kontrola, ci neexistuje v tabulke plny den a k nemu v ten isty den existuje cast dna
            If TableZoznamCD.Select("OsCislo='" & OsCislo & "' AND Datum ='" & Datum & "' AND Trvanie = 1").Length = 1 Then
                Exit Sub
            End If
        End If

        Dim existuje As Boolean = False
        ' The code counts only when TableSumarCD has a column named after KodPrerus. The match
        ' ignores case, and an unknown code is ignored silently.
        For Each cCol As DataColumn In TableSumarCD.Columns
            If cCol.ColumnName.ToUpper = KodPrerus.ToUpper Then
                existuje = True
                Exit For
            End If
        Next
        If existuje = False Then
            Exit Sub
        End If

        ' The running total lives in the last row of TableSumarCD, so that table must have at
        ' least one row. An empty or non-numeric cell counts as 0, so "1.5" plus 0.5 is stored as
        ' "2".
        CasS = TableSumarCD.Rows(TableSumarCD.Rows.Count - 1).Item(KodPrerus) & ""
        If IsNumeric(CasS) Then
            cas = CasS
        Else
            cas = 0
        End If

        cas = cas + pripocitat

        TableSumarCD.Rows(TableSumarCD.Rows.Count - 1).Item(KodPrerus) = cas & ""


        ' Every counted day or part of a day is also logged as a detail row. These rows are what
        ' the full-day check above searches.
        drP = TableZoznamCD.NewRow
        drP.Item("OsCislo") = OsCislo
        drP.Item("PriezMeno") = PriezMeno
        drP.Item("Datum") = Datum
        drP.Item("Prerusenie") = VratSkratkuPrerusenia(KodPrerus, False)
        drP.Item("KodPrerus") = KodPrerus
        drP.Item("Trvanie") = pripocitat
        TableZoznamCD.Rows.Add(drP)

    End Sub

    Private Sub X1VypocetDennejSumPrerAkoOdprOdprspripNahr(ByVal OsCislo As String, ByVal drDP As DataRow, ByVal doba As Doba, ByRef kal As Kalendar)
        Dim prer As Prerusenie
        Dim i As Integer
        Dim s As String
        Dim RozdielMinuty As Integer
        'cyklus be v pocte stlpcov tabulky prerusenia
        For i = mIndexColPrerusDennyPrehlad To mTabDennyPrehladColsCount - 1
            If drDP.Item(TableDennyPrehlad.Columns(i).ColumnName) & "" <> "" Then
                ' A new Prerusenie is made for each column, so the PracDoba override below affects
                ' only this one column.
                prer = New Prerusenie
                If VratPrerusenie(TableDennyPrehlad.Columns(i).ColumnName, prer) Then
                    If JePrerusOdchod(prer) Then
                        ' s holds the time without its correction mark. The later buckets add s,
                        ' and after rounding s holds the rounded value.
                        s = HMTime.VratCasBezKorekcie(drDP.Item(prer.KodPrerus) & "")
                        'zaokruhlenie prerusenia
                        If s <> "" Then
                            If kal IsNot Nothing AndAlso kal.XZaokPrerus = "1" Then
                                ' Values carrying a correction are never rounded.
                                If HMTime.JeCasKorekcia(drDP.Item(prer.KodPrerus) & "") = False Then
                                    s = ZaokruhliPrerus(OsCislo, drDP.Item(prer.KodPrerus) & "", s, prer, RozdielMinuty)
                                    drDP.Item(prer.KodPrerus) = s
                                    If RozdielMinuty <> 0 AndAlso GlobalLibX.Nastavenia.KalZaokPrerUprOdp = "1" Then
                                        ' The minute difference is turned into negative seconds
                                        ' and added to the mPrerOdchod column. For example,
                                        ' RozdielMinuty 5 adds -300 seconds there.
                                        drDP.Item(mPrerOdchod.KodPrerus) = HMTime.TimeAdd(drDP.Item(mPrerOdchod.KodPrerus) & "", HMTime.SekToString(RozdielMinuty * 60 * -1))
                                        RaiseEvent OnPridajProtokol(OsCislo, " Pripočítanie rozdielu zaokrúhlenie prerušenia '" & prer.KodPrerus & "' - " & prer.SkratkaPrerus & ": " & RozdielMinuty & " minút k odpracovanej dobe")
                                    End If
                                End If
                            End If

                            If kal IsNot Nothing AndAlso kal.XPauzaOdprac = "1" Then
                                'Ak je prerušenie doba mimo dochádzky smerovaná ako doba prerušenia vtedy vloží prerušenie do odpracovanej doby
                                If doba IsNot Nothing AndAlso prer.KodPrerus = doba.PauzaPrerus Then
                                    prer.PracDoba = "2"
                                End If
                            End If


                            ' PracDoba picks one target column for the time: 1 goes to
                            ' OdpracPrerusenie, 3 to OdpracNahrada, 2 to OdpracPreruseniePrip, 4
                            ' to NeodpracSoZapoc and 0 to NeodpracBezZapoc. Any other value adds
                            ' nothing.
                            If prer.PracDoba = "1" Then    '1-vyvrhnute ako odpracovany cas
                                If s <> "" Then
                                    drDP.Item("OdpracPrerusenie") = HMTime.TimeAdd(s, drDP.Item("OdpracPrerusenie") & "")
                                End If
                            ElseIf prer.PracDoba = "3" Then '3-nahradny nahraden
                                If s <> "" Then
                                    drDP.Item("OdpracNahrada") = HMTime.TimeAdd(s, drDP.Item("OdpracNahrada") & "")
                                End If
                            ElseIf prer.PracDoba = "2" Then '2-odpracovany pripočítaný
                                If s <> "" Then
                                    drDP.Item("OdpracPreruseniePrip") = HMTime.TimeAdd(s, drDP.Item("OdpracPreruseniePrip") & "")
                                End If
                            ElseIf prer.PracDoba = "4" Then '4-zostava do dochadzky
                                If s <> "" Then
                                    drDP.Item("NeodpracSoZapoc") = HMTime.TimeAdd(s, drDP.Item("NeodpracSoZapoc") & "")
                                End If
                            ElseIf prer.PracDoba = "0" Then '0-neodpracovany
                                If s <> "" Then
                                    drDP.Item("NeodpracBezZapoc") = HMTime.TimeAdd(s, drDP.Item("NeodpracBezZapoc") & "")
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        Next
    End Sub

    Private Function ZaokruhliPrerus(ByVal OsCislo As String, ByVal dlzkaK As String, ByVal dlzka As String, ByVal prer As Prerusenie, ByRef RozdielMinuty As Integer) As String


        ' The difference is reset first, so the caller sees 0 whenever no rounding happens.
        RozdielMinuty = 0
        ' The length comes back unchanged when the interruption has no KodPAM or when dlzkaK
        ' carries a correction. An empty length comes back empty.
        If prer.KodPAM = "" Then
            Return dlzka
        ElseIf dlzka = "" Then
            Return ""
        Else
            If HMTime.JeCasKorekcia(dlzkaK) = True Then
                Return dlzka
            Else
                Dim lzmena As Boolean
                Dim TypZaokPAM As String
                Dim preObdobie As Boolean
                CPaM.VrakLenKodPAM(prer.KodPAM, TypZaokPAM, Nastavenia, preObdobie)
                ' Rounding runs only when the KodPAM lookup gives a non-empty rounding type.
                ' dlzkaP keeps the old value so the log can show old->new.
                If TypZaokPAM <> "" Then
                    'Zaokruhlenie prerusenia
                    lzmena = False
                    Dim dlzkaP As String = dlzka
                    dlzka = CPaM.ZaokruhleniePAM(dlzka, TypZaokPAM, lzmena, RozdielMinuty)

                    If lzmena = True Then
                        RaiseEvent OnPridajProtokol(OsCislo, " Zaokrúhlenie prerušenia '" & prer.KodPrerus & "' - " & prer.SkratkaPrerus & ": " & dlzkaP & "->" & dlzka)
                    End If
                End If
                Return dlzka
            End If
        End If
    End Function

    Private Sub X1VypocetSumarizaciePrerus2(ByVal drDP As DataRow)
        Dim drS() As DataRow
        Dim drP As DataRow
        Dim ss As String
        Dim fondHod As Decimal

        ' The day's Fond in hours is the base for turning interruption time into a fraction of a
        ' day.
        fondHod = HMTime.StringToHod(drDP("Fond") & "")


        For Each drP In mTablePrerusenia.Rows
            ' Each code defined in mTablePrerusenia needs a matching TableSumarPrer row for this
            ' employee; when none is found, only a log line is written. Only the first match is
            ' updated.
            drS = TableSumarPrer.Select("OsCislo='" & drDP("OsCislo") & "' AND KodPrerus='" & drP("KodPrerus") & "'")
            If drS.Length > 0 Then
                If drDP.Item(drP("KodPrerus")) & "" <> "" Then
                    ' Numeric values are added as plain numbers. A sum that comes to "0" is
                    ' blanked, and the day count is not touched.
                    If HMTime.JeCasCislo(drDP.Item(drP("KodPrerus")) & "") Then
                        ss = HMTime.VratCasBezKorekcie(drDP.Item(drP("KodPrerus")) & "")
                        drS(0).Item("SumarPrerus") = HMTime.NumberAdd(ss, drS(0).Item("SumarPrerus") & "")
                        If drS(0).Item("SumarPrerus") & "" = "0" Then drS(0).Item("SumarPrerus") = ""
                    Else
                        ss = HMTime.VratCasBezKorekcie(drDP.Item(drP("KodPrerus")) & "")
                        ' Time values are added as times. A zero total is blanked; otherwise
                        ' SumarPrerusDni grows by the day's hours divided by Fond, rounded to 2
                        ' decimals. For example, 4:00 against a Fond of 8:00 adds 0.5.
                        drS(0).Item("SumarPrerus") = HMTime.TimeAdd(ss, drS(0).Item("SumarPrerus") & "")

                        If HMTime.StringToSek(drS(0).Item("SumarPrerus") & "") = 0 Then
                            drS(0).Item("SumarPrerus") = ""
                        Else
                            ' With no Fond for the day, any non-zero time counts as one whole day.
                            If fondHod = 0 Then
                                drS(0).Item("SumarPrerusDni") = CGlobalLibrary.zaokruhlenie2(CDec(drS(0).Item("SumarPrerusDni") + 1), CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                            Else
                                drS(0).Item("SumarPrerusDni") = CGlobalLibrary.zaokruhlenie2(CDec(drS(0).Item("SumarPrerusDni") + (HMTime.StringToHod(ss) / fondHod)), CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                            End If
                        End If
                    End If
                End If
            Else
                RaiseEvent OnWriteLogFile(" Chyba pri sumarizácii prerušenia '" & drP("KodPrerus") & "'")

            End If
        Next
    End Sub

End Class
