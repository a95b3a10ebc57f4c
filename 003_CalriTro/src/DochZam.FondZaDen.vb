' Fills a day row (drDP) and a summary row (drSD) when evaluating one employee's attendance. The
' day's working-time fund comes from a single fund correction, from the calendar or from the work
' schedule; each call adds that fund to the summary's Fond, so a second call for the same day adds
' it again. Passages per interruption type and meals issued are counted and stored as "N" followed
' by the count, in columns named after the configured types. Small helpers trim arrays of passage
' rows and match a date against a day.month list.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class DochZam


#Region "Spracovanie prerusenych fondov"

    'Odstranenie prechodov na nevyhodnotenie spolu s predchadzajucim prechodom
    Private Function UpravaNevyhodnotit(ByVal Vstupy() As DataRow) As DataRow()
        Dim idx As Integer
        Dim vysledok() As DataRow
        Dim pocetZmaz As Integer = 0, zdroj As Integer, ciel As Integer = 0

        ' With fewer than two rows nothing is removed and the same array comes back, even if its
        ' only row is of the "do not evaluate" type.
        If Vstupy.Length < 2 Then
            UpravaNevyhodnotit = Vstupy
        Else
            vysledok = DirectCast(Vstupy.Clone(), DataRow())
            ' Each "do not evaluate" row is deleted along with the row just before it; the
            ' RowState checks stop a row being deleted or counted twice. Example: A, N, B gives
            ' two deletions, while A, N1, N2 gives three, because N1 is already deleted when N2 is
            ' handled. Delete acts on the rows themselves, so their table sees the change.
            For idx = 0 To Vstupy.Length - 1
                If Vstupy(idx)("Prerusenie") = GlobalLibX.Nastavenia.PrerusNevyhodnotit Then
                    If Vstupy(idx).RowState <> DataRowState.Deleted Then
                        Vstupy(idx).Delete()
                        pocetZmaz += 1
                    End If
                    If idx > 0 AndAlso Vstupy(idx - 1).RowState <> DataRowState.Deleted Then
                        Vstupy(idx - 1).Delete()
                        pocetZmaz += 1
                    End If
                End If
            Next

            zdroj = 0
            ' Sized for the surviving rows; if every row was deleted the upper bound is -1 and the
            ' array is empty. Kept rows stay in order, since zdroj follows idx and ciel advances
            ' only on kept rows.
            vysledok = New DataRow(Vstupy.Length - pocetZmaz - 1) {}
            For idx = 0 To Vstupy.Length - 1
                If Vstupy(idx).RowState <> DataRowState.Deleted Then
                    Array.Copy(Vstupy, zdroj, vysledok, ciel, 1)
                    ciel += 1
                End If
                zdroj += 1
            Next
            UpravaNevyhodnotit = vysledok
        End If
    End Function

    'Kopia pola od zadaneho indexu
    Private Function CopyArray(ByVal Vstupy() As DataRow, ByVal Index1 As Integer) As DataRow()
        ' An empty input is returned unchanged.
        If Vstupy.Length = 0 Then
            CopyArray = Vstupy
        Else
            Dim pocet As Integer = Vstupy.Length
            Dim novePole() As DataRow = DirectCast(Vstupy.Clone(), DataRow())
            ' Holds the rows from Index1 to the end: five rows with Index1 = 2 give three slots
            ' holding rows 2, 3 and 4, and Index1 equal to the length gives an empty array.
            novePole = New DataRow(pocet - Index1 - 1) {}
            Dim j As Integer
            For j = Index1 To pocet - 1
                Array.Copy(Vstupy, j, novePole, j - Index1, 1)
            Next
            CopyArray = novePole
        End If
    End Function

    'Nastavenie fondu za den
    Private Sub NastavFondZaDen(ByVal Datum As Date, _
                                ByVal sKalendar As Kalendar, _
                                ByRef sDoba As Doba, ByRef drDP As DataRow, _
                                ByRef drSD As DataRow, _
                                ByVal zam As Zamestnanec)
        Dim JeFond As Boolean

        'Korekcia priplatku
        If Nastavenia.DB_KorPripl Then
            Dim rEval() As DataRow
            ' A fund correction applies only when exactly one "FO" record matches the day's date
            ' and the employee; none or several fall through to the normal fund.
            rEval = memTKorekciaPripl.Select("DatKorekciaPripl='" & drDP("Datum") & "' AND " & _
                                             "OsCislo='" & zam.OsCislo & "' AND " & _
                                             "TypKorekciaPripl='" & "FO" & "'")
            If rEval.Length = 1 Then
                drDP("KorekciaDenPrehl") = "K"
                Dim sIdent As String = ""
                VyplnTabKorekcii(Datum, zam, DochZam.eTypKor.pripl, "", rEval(0)("TypKorekciaPripl"), rEval(0)("KorekciaPripl"), rEval(0)("ZmenaKorekciaPripl"), rEval(0)("PriezviskoMenoEvid"), "")
                ' The day row shows the corrected time with a leading "*" marker, while the
                ' summary adds the same time with the marker stripped by VratCasBezKorekcie. The
                ' schedule's DennyFond is overwritten too, so later use of sDoba sees the
                ' corrected fund.
                sIdent = "*" & CStr(rEval(0)("KorekciaPripl"))
                drDP("Fond") = sIdent
                drSD("Fond") = HMTime.TimeAdd(drSD("Fond") & "", HMTime.VratCasBezKorekcie(sIdent))
                If Not sDoba Is Nothing Then sDoba.DennyFond = rEval(0)("KorekciaPripl")
                RaiseEvent OnPridajProtokol(zam.OsCislo, " Korekcia fondu: " & HMTime.FormatHHMM(sIdent))
                Exit Sub 'Koniec, ak je korekcia fondu
            End If
        End If

        ' With FondPocetPdSv = "1" the summary gets the calendar's full-day length, only Monday to
        ' Friday and only when a calendar is given; with FondPocetPdSv2 = 0 a day whose Sviatok is
        ' "2" gets none. The day row still shows the schedule's DennyFond if a schedule is given.
        If Nastavenia.FondPocetPdSv = "1" Then
            JeFond = False
            If Not ((Datum.DayOfWeek = DayOfWeek.Saturday) Or (Datum.DayOfWeek = DayOfWeek.Sunday)) Then
                If Not sKalendar Is Nothing Then
                    JeFond = True
                    If (Nastavenia.FondPocetPdSv2 = 0) AndAlso (drDP.Item("Sviatok") & "" = "2") Then
                        JeFond = False
                    End If
                End If
            End If

            If JeFond Then
                drSD("Fond") = HMTime.TimeAdd(drSD("Fond") & "", sKalendar.DlzkaCelodenne)
            End If
            If Not sDoba Is Nothing Then drDP("Fond") = HMTime.FormatHHMM(sDoba.DennyFond)
        Else
            ' Otherwise both rows use the schedule's DennyFond; without a schedule neither row
            ' changes.
            If Not sDoba Is Nothing Then
                drSD("Fond") = HMTime.TimeAdd(drSD("Fond") & "", sDoba.DennyFond)
                drDP("Fond") = HMTime.FormatHHMM(sDoba.DennyFond)
            End If
        End If
    End Sub

#End Region

#Region "Spracovanie mesacu po dnoch"

    'Spracovanie prechodov pre den Datum, V CasOd nasleduje platnost do CasDo
    Private Function SpracujDenPrechody1x(ByVal zam As Zamestnanec, _
                                          ByVal DatumOd As Date, _
                                          ByVal CasOd As Date, _
                                          ByVal CasDo As Date, _
                                          ByRef drDP As DataRow, _
                                          ByRef drSD As DataRow, _
                                          ByVal PredchDenNocna As Boolean, ByVal AktDenNocna As Boolean) As Boolean

        Dim DatumDo As Date

        If PredchDenNocna Then DatumDo = DateAdd(DateInterval.Day, 1, DatumOd)

        Dim strSQL, strSQL1 As String
        Dim dt As DataTable
        Dim TypPrer As String
        Dim r() As DataRow
        Dim srtCas As String

        ' Only the employee's passages whose Prerusenie is in PrerusPrechod are loaded, leaving
        ' out KodSposobSnim 'D'; apostrophes in the personal number are doubled for the filter.
        strSQL = "OsCislo='" & Replace(zam.OsCislo, "'", "''") & "' AND Prerusenie IN (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.PrerusPrechod) & ")"
        strSQL = strSQL & " AND KodSposobSnim <>'D'"

        ' Times are compared as hour*100+minute, so 22:30 becomes 2230. A start after midnight
        ' keeps only DatumOd passages later than it, and a start of exactly midnight takes all of
        ' DatumOd.
        If CasOd > #12:00:00 AM# Then
            RaiseEvent OnPridajProtokol(zam.OsCislo, " Nočná doba predchádzajúci deň - spracovanie prechodov od: " & CasOd)
            srtCas = " (VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND " & _
                     "  datepart(hour, VstupCas)*100 + datepart(minute,VstupCas)> " & CasOd.Hour * 100 + CasOd.Minute & ")"
        Else
            srtCas = " (VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "') "
        End If

        ' An end time adds, with OR, passages up to it: on DatumOd, or on the next day when the
        ' current day is a night shift (AktDenNocna).
        If CasDo > #12:00:00 AM# Then
            If AktDenNocna = False Then
                If Not srtCas = "" Then srtCas = srtCas & " OR ("
                srtCas = srtCas & " VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND " & _
                         "  datepart(hour, VstupCas)*100 + datepart(minute,VstupCas)<= " & CasDo.Hour * 100 + CasDo.Minute & ")"
            Else
                If Not srtCas = "" Then srtCas = srtCas & " OR ("
                srtCas = srtCas & " VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, DatumOd)) & "' AND " & _
                         "  datepart(hour, VstupCas)*100 + datepart(minute,VstupCas)<= " & CasDo.Hour * 100 + CasDo.Minute & ")"
            End If
        End If

        If Not srtCas = "" Then
            ' The outer parentheses keep the OR inside the time condition from escaping the
            ' preceding AND clauses.
            srtCas = "(" & srtCas & ")"
            strSQL = strSQL & " AND " & srtCas
        End If

        With New VstupOp
            .Init(GlobalLibX.DBConnection, False, "", "", False)
            .WhereString = strSQL
            .LoadData()
            dt = .cisDataTable
        End With


        'Kumulativne vyhodnotenie prerusenia
        Dim arr() As String
        ' Each configured type gets "N" plus its passage count, so three rows of a type give "N3";
        ' a type with no passages leaves its column untouched.
        arr = Split(Nastavenia.PrerusPrechod, ",")
        For Each TypPrer In arr
            r = dt.Select("Prerusenie='" & TypPrer & "'")
            If r.Length > 0 Then
                drDP(TypPrer) = "N" & r.Length
            End If
        Next

    End Function

    'Spracovanie stravneho systemu
    Private Function SpracujDenStrSys1x(ByVal zam As Zamestnanec, ByVal Datum As Date, ByRef drDP As DataRow, ByRef drSD As DataRow) As Boolean

        ' With the meal system off nothing is written and True is returned.
        If Not Nastavenia.DB_ObedSystem Then Return True
        Dim vydaj As Integer
        With New OSVydajOp
            .Init(GlobalLibX.DBConnection, False, "", "", False)
            vydaj = .VratMnozstvoVydane(zam.OsCislo, Datum)
        End With

        Dim arrStrSys() As String, TypPrer As String
        arrStrSys = Split(Nastavenia.PrerusStrSys, ",")
        ' Every column named in PrerusStrSys receives the same issued quantity, as "N" followed by
        ' the number.
        For Each TypPrer In arrStrSys
            drDP(TypPrer) = "N" & vydaj
        Next
    End Function

#End Region

#Region "Pomocne funkcie"

    'Pomocna funkcia - ekvivalent zrychlovaca
    Private Function JeSpecDatum(ByVal akt As Date, ByVal zoznam As String) As Boolean
        Dim den As Integer
        Dim mes As Integer
        den = akt.Day
        mes = akt.Month

        Dim arrZozDatum As String()
        ' zoznam is a comma-separated list of day.month entries, and the year of akt is ignored,
        ' so "1.1,24.12" matches 24 December of any year.
        arrZozDatum = Split(zoznam, ",")

        Dim arrDen As String()
        Dim ok As Boolean
        ok = False

        For Each sDen As String In arrZozDatum
            arrDen = Split(sDen, ".")
            ' Entries without a dot are skipped, parts after the second are ignored, and the first
            ' match ends the loop.
            If arrDen.Length > 1 AndAlso (CInt(arrDen(0)) = den And CInt(arrDen(1)) = mes) Then
                ok = True
                Exit For
            End If
        Next

        Return ok

    End Function

#End Region


End Class
