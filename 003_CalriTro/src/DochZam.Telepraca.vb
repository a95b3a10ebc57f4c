' Builds per-month telework rows in TableTelepraca for one employee row and stores a yearly
' telework percentage in that row's TelepSumRok column. Closed months come from closure records
' and their telework interruption records. The month in which telework starts can be rebuilt from
' a daily overview. The current period comes either from TableDennyPrehlad or from the employee's
' summary columns and TableSumarPrer. Each row gets worked time, overtime, their difference,
' telework time and a rounded percentage of telework over worked time without overtime, while
' contributing months feed two running totals whose ratio becomes TelepSumRok.
Imports CalriTro.HMTime
Imports CalriTro.CGlobalLibrary

Partial Public Class DochZam


    ''' <summary>
    ''' drSD must carry OsCislo, OdpracovaneSum and Nadcas, and it receives TelepSumRok; its OsCislo
    ''' keys every row added and every filter used.
    ''' </summary>
    Private Sub X1VypocetTelepraca(ByVal drSD As DataRow)

        ' Every year and month comparison below is made against this start date. A period before
        ' it yields no closed-month rows and no current-month row, so TelepSumRok ends as 0.
        Const DatumZaciatkuTP As Date = CKonstLib.cDatumTelepOd

        Dim DTUzavPrer As UzavPrerOp
        Dim strWhere As String

        Dim DTUzav As UzavOp
        Dim DTdennyPrehlad As DataTable

        Dim drA As DataRow
        Dim drPP() As DataRow

        Dim drNew As DataRow

        Dim i As Integer

        Dim strSumOdpracBezNadcas As String
        Dim strTPkalRez As String

        Dim intSumUpravTimeSec As Integer
        Dim intSumTimeSec As Integer
        Dim intDenOdprac As Integer
        Dim intPomer As Integer

        Dim drDennyNocna As DataRow

        ' Set only when the period lies in the start year after the start month. It then makes the
        ' start month itself, which both closure queries exclude, be rebuilt from daily data.
        Dim bTelepracovalZamNaUzaver As Boolean
        Dim strSumOdpracTime As String
        Dim strSumNadcas As String
        Dim strSumTeleprac As String
        Dim strTPDen As String
        Dim strPolozka As String
        Dim arrProb() As String

        Dim strSelect As String
        Dim drObdobie() As DataRow
        Dim strSumUP As String
        Dim strSumTime As String
        Dim strSumIn As String
        Dim strSumTimeD As String

        Dim strOsCislo As String
        Dim strKodTelep As String


        bTelepracovalZamNaUzaver = False

        '*********** načitanie prerušenia ***********
        DTUzavPrer = New UzavPrerOp
        DTUzavPrer.Init(DBConn, False, "", "", False)

        ' Single quotes are doubled so these values can sit inside the quoted literals of the
        ' filter strings.
        strOsCislo = CStr(drSD("OsCislo") & "").Replace("'", "''")
        strKodTelep = CStr(GlobalLibX.Nastavenia.PrerusTELEP & "").Replace("'", "''")

        ' In DatumZaciatkuTP's year, "0=1" matches no row while the period is still at or before
        ' the start month. Otherwise only closed months after the start month and before the
        ' period are read. An earlier year also uses "0=1". In a later year, every closed month of
        ' ObdobieOd's year before its month is read.
        If DatumZaciatkuTP.Year = ObdobieOd.Year Then
            If ObdobieOd.Month <= DatumZaciatkuTP.Month Then
                strWhere = "0=1"
            Else
                strWhere = "OsCislo ='" & strOsCislo &
                    "' AND " & "RokUzav =" & ObdobieOd.Year &
                    " AND " & "MesiacUzav>" & DatumZaciatkuTP.Month &
                    " AND " & "MesiacUzav<" & ObdobieOd.Month &
                     " AND " & "KodPrerus='" & strKodTelep & "'"
                bTelepracovalZamNaUzaver = True
            End If
        ElseIf ObdobieOd.Year < DatumZaciatkuTP.Year Then
            strWhere = "0=1"
        Else
            strWhere = "OsCislo ='" & strOsCislo &
                "' AND " & "RokUzav =" & ObdobieOd.Year &
                " AND " & "MesiacUzav<" & ObdobieOd.Month &
                " AND " & "KodPrerus='" & strKodTelep & "'"
        End If
        DTUzavPrer.WhereString = strWhere
        DTUzavPrer.LoadData()

        '**********************************

        '*************načitam UZAVORKY ***************

        DTUzav = New UzavOp(False)
        DTUzav.Init(DBConn, False, "", "", False)


        ' Same period rules as the interruption query but without the telework code, so every
        ' closed month in range gets a row even when it has no telework record.
        If DatumZaciatkuTP.Year = ObdobieOd.Year Then
            If ObdobieOd.Month <= DatumZaciatkuTP.Month Then
                strWhere = "0=1"
            Else
                strWhere = "OsCislo ='" & strOsCislo &
                    "' AND " & "RokUzav =" & ObdobieOd.Year &
                    " AND " & "MesiacUzav>" & DatumZaciatkuTP.Month &
                    " AND " & "MesiacUzav<" & ObdobieOd.Month
            End If
        ElseIf ObdobieOd.Year < DatumZaciatkuTP.Year Then
            strWhere = "0=1"
        Else
            strWhere = "OsCislo ='" & strOsCislo &
                "' AND " & "RokUzav =" & ObdobieOd.Year &
                " AND " & "MesiacUzav<" & ObdobieOd.Month
        End If

        DTUzav.WhereString = strWhere
        ' Ascending month order makes the closed-month rows follow the start-month row in calendar
        ' order.
        DTUzav.OrderString = "MesiacUzav ASC"
        DTUzav.LoadData()

        '*************načitam UZAVORKY ***************

        If bTelepracovalZamNaUzaver Then
            Dim DochZamOA As New DochZamOAx

            DochZamOA.Nastavenia = Me.Nastavenia
            DochZamOA.DBConn = Me.DBConn
            ' Reads the daily overview from the start date to the last day of its month, using
            ' DateSerial with DaysInMonth; a start on 15 March, for example, covers 15 to 31
            ' March. The loop below reads the DTdennyPrehlad filled by this call.
            DochZamOA.NacitajTableDennyPrehlad2(drSD("OsCislo"), DatumZaciatkuTP, DateSerial(DatumZaciatkuTP.Year, DatumZaciatkuTP.Month, Date.DaysInMonth(DatumZaciatkuTP.Year, DatumZaciatkuTP.Month)), DTdennyPrehlad)

        End If


        strSumOdpracBezNadcas = ""
        strTPkalRez = ""

        '*********** nacitanie DP pre aktualne obdobie **************
        If bTelepracovalZamNaUzaver Then

            ' Empty strings are the starting sums handed to TimeAdd.
            strSumOdpracTime = "" : strSumNadcas = "" : strSumTeleprac = ""

            For Each drDennyNocna In DTdennyPrehlad.Rows

                strSumOdpracTime = HMTime.TimeAdd(strSumOdpracTime, drDennyNocna("Odprac") & "")
                strSumNadcas = HMTime.TimeAdd(strSumNadcas, drDennyNocna("NadcasDenny") & "")

                ' Quick test that the day's ZoznamPrerus contains the telework code followed by a
                ' semicolon, before splitting it.
                If InStr(drDennyNocna("ZoznamPrerus") & "", GlobalLibX.Nastavenia.PrerusTELEP & ";") > 0 Then

                    ' Entries are separated by "|" and each begins with an interruption code, then
                    ' ";" and a time. Only the first entry starting with the telework code is
                    ' added for the day, because Exit For stops the scan.
                    arrProb = Split(drDennyNocna("ZoznamPrerus") & "", "|")
                    For Each strPolozka In arrProb
                        If InStr(strPolozka, GlobalLibX.Nastavenia.PrerusTELEP & ";") = 1 Then
                            strTPDen = HMTime.VratCasBezKorekcie(Mid(strPolozka, InStr(strPolozka, ";") + 1))
                            strSumTeleprac = HMTime.TimeAdd(strSumTeleprac, strTPDen)
                            Exit For
                        End If
                    Next

                End If
            Next

            drNew = TableTelepraca.NewRow

            drNew.Item("OsCislo") = drSD("OsCislo")
            drNew.Item("Rok") = DatumZaciatkuTP.Year
            drNew.Item("Mesiac") = DatumZaciatkuTP.Month

            ' Worked time and overtime are assigned only when positive, so zero sums leave these
            ' columns unassigned.
            If StringToSek(strSumOdpracTime) > 0 Then _
                drNew.Item("OdpracSum") = HMTime.VratCasBezKorekcie(strSumOdpracTime)

            If StringToSek(strSumNadcas) > 0 Then _
                drNew.Item("Nadcas") = HMTime.VratCasBezKorekcie(strSumNadcas)
            drNew.Item("OdpracBezNadcas") = HMTime.TimeDiff(strSumOdpracTime, strSumNadcas)
            drNew.Item("TP") = strSumTeleprac

            ' The ratio's base is worked time minus overtime, and the positive check avoids
            ' dividing by zero. If StringToSek gives 144000 for telework and 576000 for the base,
            ' Pomer is 25%. Math.Round rounds halves to even, so 62.5 becomes 62.
            intDenOdprac = StringToSek(strSumOdpracTime) - StringToSek(strSumNadcas)
            If intDenOdprac > 0 Then
                drNew.Item("Pomer") = Math.Round(StringToSek(strSumTeleprac) / intDenOdprac * 100) & "%"
            End If


            TableTelepraca.Rows.Add(drNew)

            ' The start-month row always feeds the year totals, unlike closed months, which feed
            ' them only with one telework record and a positive base.
            strSumOdpracBezNadcas = HMTime.TimeAdd(strSumOdpracBezNadcas, drNew("OdpracBezNadcas") & "")
            strTPkalRez = HMTime.TimeAdd(strTPkalRez, drNew("TP") & "")

        End If


        ' One row per closed month, with worked time and overtime copied from the closure and
        ' their difference as the base.
        For i = 0 To DTUzav.cisDataTable.Rows.Count - 1
            drNew = TableTelepraca.NewRow

            drNew.Item("OsCislo") = drSD("OsCislo")
            drNew.Item("Rok") = DTUzav.cisDataTable.Rows(i)("RokUzav")
            drNew.Item("Mesiac") = DTUzav.cisDataTable.Rows(i)("MesiacUzav")

            drNew.Item("OdpracSum") = DTUzav.cisDataTable.Rows(i)("OdpracUzav")
            drNew.Item("Nadcas") = DTUzav.cisDataTable.Rows(i)("NadcasUzav")

            drNew.Item("OdpracBezNadcas") = HMTime.TimeDiff(DTUzav.cisDataTable.Rows(i)("OdpracUzav") & "", DTUzav.cisDataTable.Rows(i)("NadcasUzav") & "")

            'BEZ prerusenia, 09.06.10
            drPP = DTUzavPrer.cisDataTable.Select("OsCislo ='" & drSD("OsCislo") & "' AND " & "RokUzav =" & DTUzav.cisDataTable.Rows(i)("RokUzav") & " AND " & "MesiacUzav=" & DTUzav.cisDataTable.Rows(i)("MesiacUzav"))
            ' Exactly one matching telework record is required. None or several leave TP and Pomer
            ' empty and keep the month out of the year totals.
            If drPP.Length = 1 Then
                drNew.Item("TP") = drPP(0)("DlzkaUzavPrer")
                If StringToSek(drNew("OdpracBezNadcas") & "") > 0 Then
                    drNew.Item("Pomer") = Math.Round(StringToSek(drPP(0)("DlzkaUzavPrer") & "") / StringToSek(drNew("OdpracBezNadcas") & "") * 100) & "%"
                    strSumOdpracBezNadcas = HMTime.TimeAdd(strSumOdpracBezNadcas, drNew("OdpracBezNadcas") & "")
                    strTPkalRez = HMTime.TimeAdd(strTPkalRez, drPP(0)("DlzkaUzavPrer") & "")
                End If
            End If
            'BEZ prerusenia, 09.06.10 - KONIEC

            TableTelepraca.Rows.Add(drNew)
        Next i

        'BEZ prerusenia, 09.06.10
        'DODANIE AKTUALNEHO MESACA
        If ObdobieOd.Year > DatumZaciatkuTP.Year Or _
            (ObdobieOd.Year = DatumZaciatkuTP.Year And ObdobieOd.Month >= DatumZaciatkuTP.Month) Then

            ' Added for any period in or after the start month, keyed by ObdobieOd's year and
            ' month.
            drNew = TableTelepraca.NewRow

            drNew.Item("OsCislo") = drSD("OsCislo")
            drNew.Item("Rok") = ObdobieOd.Year
            drNew.Item("Mesiac") = ObdobieOd.Month

            ' Chosen when the start month falls between ObdobieOd's and ObdobieDo's months in the
            ' start year, so only days from the start date onward count. Otherwise the whole
            ' period's sums are used.
            If DatumZaciatkuTP.Year = ObdobieOd.Year And _
                DatumZaciatkuTP.Month >= ObdobieOd.Month And _
                DatumZaciatkuTP.Month <= ObdobieDo.Month Then

                'ZISTI SA rozdiel medzi PRED/0PO a OD/PO

                strSelect = "OsCislo='" & drSD("OsCislo") & "' and Datum>='" & Format(DatumZaciatkuTP, "dd.MM.yyyy") & "'"

                ' Selects daily rows whose Datum is on or after the start date, with the
                ' dd.MM.yyyy text as the comparison value.
                drObdobie = TableDennyPrehlad.Select(strSelect)

                Dim strMesOdprac As String = ""
                Dim strMesNadcas As String = ""
                Dim strMesTeleprac As String = ""
                Dim strMesBezNadcas As String = ""

                For Each drA In drObdobie
                    strSumUP = drA(KodStlpcaOdprac) & ""
                    strSumTime = drA("NadcasDenny") & ""
                    strSumIn = drA(GlobalLibX.Nastavenia.PrerusTELEP) & ""
                    strSumTimeD = HMTime.TimeDiff(strSumUP, strSumTime)
                    intSumUpravTimeSec = StringToSek(strSumIn)
                    intSumTimeSec = StringToSek(strSumTimeD)
                    If intSumTimeSec > 0 And intSumUpravTimeSec > 0 Then
                        ' Each day also gets its own PomerTelep, written back into
                        ' TableDennyPrehlad, but only when both its telework and its
                        ' worked-minus-overtime are positive.
                        drA("PomerTelep") = Math.Round(intSumUpravTimeSec / intSumTimeSec * 100) & "%"
                    End If

                    strMesOdprac = HMTime.TimeAdd(strMesOdprac, strSumUP)
                    strMesNadcas = HMTime.TimeAdd(strMesNadcas, strSumTime)
                    strMesTeleprac = HMTime.TimeAdd(strMesTeleprac, strSumIn)
                    ' TP is overwritten on every pass with the running total, so after the loop it
                    ' holds the whole month's telework. With no selected days it stays unassigned.
                    drNew.Item("TP") = HMTime.VratCasBezKorekcie(strMesTeleprac)

                    strMesBezNadcas = HMTime.TimeDiff(strMesOdprac, strMesNadcas)
                Next


                drNew.Item("OdpracSum") = HMTime.VratCasBezKorekcie(strMesOdprac)

                drNew.Item("Nadcas") = HMTime.VratCasBezKorekcie(strMesNadcas)
                drNew.Item("OdpracBezNadcas") = HMTime.VratCasBezKorekcie(strMesBezNadcas)

                ' Same ratio as for other months, computed from this month's running sums.
                If HMTime.StringToSek(strMesBezNadcas) > 0 Then
                    drNew.Item("Pomer") = Math.Round(HMTime.StringToSek(strMesTeleprac) / HMTime.StringToSek(strMesBezNadcas) * 100) & "%"
                End If

                strSumOdpracBezNadcas = HMTime.TimeAdd(strSumOdpracBezNadcas, strMesBezNadcas)
                strTPkalRez = HMTime.TimeAdd(strTPkalRez, strMesTeleprac)
            Else

                'ZISTI sa celkovy sucet
                For Each drA In TableDennyPrehlad.Select("OsCislo='" & drSD("OsCislo") & "'")
                    ' Only the per-day PomerTelep is computed here; the month row itself takes its
                    ' totals from drSD and TableSumarPrer.
                    strSumUP = drA(KodStlpcaOdprac) & ""
                    strSumTime = drA("NadcasDenny") & ""
                    strSumIn = drA(GlobalLibX.Nastavenia.PrerusTELEP) & ""
                    strSumTimeD = HMTime.TimeDiff(strSumUP, strSumTime)
                    intSumUpravTimeSec = StringToSek(strSumIn)
                    intSumTimeSec = StringToSek(strSumTimeD)
                    If intSumUpravTimeSec > 0 And intSumTimeSec > 0 Then
                        drA("PomerTelep") = Math.Round(intSumUpravTimeSec / intSumTimeSec * 100) & "%"
                    End If
                Next


                drNew.Item("OdpracSum") = drSD("OdpracovaneSum")
                drNew.Item("Nadcas") = drSD("Nadcas")

                drNew.Item("OdpracBezNadcas") = HMTime.TimeDiff(drSD("OdpracovaneSum") & "", drSD("Nadcas") & "")

                'BEZ prerusenia, 09.06.10
                drPP = TableSumarPrer.Select("OsCislo ='" & drSD("OsCislo") & "' AND " & "KodPrerus ='" & GlobalLibX.Nastavenia.PrerusTELEP & "' ")
                ' As with closed months, only a single telework summary row fills TP and Pomer and
                ' adds the month to the year totals.
                If drPP.Length = 1 Then
                    drNew.Item("TP") = drPP(0)("SumarPrerus")
                    If StringToSek(drNew("OdpracBezNadcas") & "") > 0 Then
                        drNew.Item("Pomer") = Math.Round(StringToSek(drPP(0)("SumarPrerus") & "") / StringToSek(drNew("OdpracBezNadcas") & "") * 100) & "%"
                        strSumOdpracBezNadcas = HMTime.TimeAdd(strSumOdpracBezNadcas, drNew("OdpracBezNadcas") & "")
                        strTPkalRez = HMTime.TimeAdd(strTPkalRez, drPP(0)("SumarPrerus") & "")
                    End If
                End If
                'BEZ prerusenia, 09.06.10 - KONIEC
            End If


            TableTelepraca.Rows.Add(drNew)
        End If

        ' Year ratio of summed telework over summed base, left at 0 when the base is not positive.
        ' CInt also rounds halves to even, so 30000 over 80000 seconds gives 37.5 and then 38.
        intPomer = 0
        If StringToSek(strSumOdpracBezNadcas) > 0 Then
            intPomer = CInt(StringToSek(strTPkalRez) / StringToSek(strSumOdpracBezNadcas) * 100)
        End If
        drSD("TelepSumRok") = intPomer

    End Sub


End Class
