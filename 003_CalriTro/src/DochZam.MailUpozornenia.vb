' Builds the data behind attendance e-mail notices from the daily overview table
' `TableDennyPrehlad` that the rest of the class fills. One method gathers, for flagged rows, the
' supervisors who should be told about each employee. Another picks employees whose worked time
' has passed a configured threshold. Both keep the employees already handled in database
' parameters, together with a date, and start that list over once the stored date is no longer
' today. A third method renders one employee's daily rows plus a summary row from `TableSumarDoch`
' as an HTML page.
Imports System.Text


Partial Public Class DochZam

    ''' <summary>
    ''' Fills `dt` with one row per supervisor to notify about each employee and returns the rows
    ''' ordered by `VeduciOsCislo`. Employees already listed in `NepritMailZoznam` today are
    ''' skipped, so each is reported at most once per day.
    ''' </summary>
    Function SpracujZoznamNeskorychPrichodov(ByRef dt As DataTable) As Object
        Dim dDen As String = Nothing
        Dim povzoznam As String = ""

        ' `povzoznam` is a comma-separated list of `OsCislo` values already reported. `dDen` is
        ' the day that list belongs to.
        GlobalLibX.ReadDBParam("NepritMailZoznam", povzoznam, True, False)
        GlobalLibX.ReadDBParam("NepritMailDatum", dDen, False, False)

        ' All four lookup tables are loaded in full on every call and are then searched with
        ' `Select` filters.
        Dim oZam As New ZamestnanecOp
        oZam.Init(GlobalLibX.DBConnection, False, "", "", False)

        oZam.LoadData()
        Dim TableZamestnanec As DataTable = oZam.cisDataTable

        Dim oZamOrg As New ZamOrgOp
        oZamOrg.Init(GlobalLibX.DBConnection, False, "", "", False)

        oZamOrg.LoadData()
        Dim TableZamOrg As DataTable = oZamOrg.cisDataTable

        Dim oZamSkup As New ZamSkupOp
        oZamSkup.Init(GlobalLibX.DBConnection, False, "", "", False)

        oZamSkup.LoadData()
        Dim TableZamSkup As DataTable = oZamSkup.cisDataTable

        Dim oZamList As New ZamListOp

        oZamList.Init(GlobalLibX.DBConnection, False, "", "", False)
        oZamList.LoadData()
        Dim TableZamList As DataTable = oZamList.cisDataTable

        ' `dt` is passed `ByRef` and replaced here, so the caller always receives a fresh table
        ' with these four columns.
        dt = New DataTable
        dt.Columns.Add("VeduciOsCislo", GetType(String))
        dt.Columns.Add("VeduciMail", GetType(String))
        dt.Columns.Add("OsCisloZam", GetType(String))
        dt.Columns.Add("PriezviskoMenoZam", GetType(String))

        Dim novyzoznam As String
        Dim NepritZamList As String = ""

        ' The list is cleared only when the stored date parses and differs from today. An empty or
        ' unparsable date keeps the old list.
        If dDen <> "" Then
            If IsDate(dDen) Then
                If CDate(dDen) <> Date.Today() Then
                    povzoznam = ""
                    dDen = Date.Today()
                End If
            End If
        End If

        For Each r As DataRow In TableDennyPrehlad.Rows
            ' Appending `""` turns `DBNull` into an empty string, so rows with no value simply
            ' fail both comparisons.
            If r("GrVyhodnotPri") & "" = "7" Or r("GrVyhodnotPri") & "" = "2" Then

                ' An employee reported earlier today is not looked up again.
                If Not CGlobalLibrary.JeVPoli(r("OsCislo"), povzoznam, ",", -1) Then
                    Dim Prv As DataRow() = TableZamestnanec.Select("OsCislo='" & r("OsCislo") & "'")

                    ' An unknown employee only raises the event; the loop goes on with the next
                    ' row.
                    If Prv.Length() = 0 Then
                        RaiseEvent OnNeskPrichodNenasloZam("Nenaslo zamestnanca " & r("OsCislo"))
                    Else
                        ' Supervisors are resolved only when `PrPZoznam` is "1". `PPVedOS` "0"
                        ' takes them from the employee's group, any other value from the
                        ' employee's organisation unit. The list table at the end is searched in
                        ' either case.
                        If GlobalLibX.Nastavenia.PrPZoznam = "1" Then
                            If GlobalLibX.Nastavenia.PPVedOS = "0" Then
                                ' Every `TableZamSkup` row with the employee's `KodSkup` names one
                                ' supervisor through its `OsCislo`. Each supervisor found adds its
                                ' own output row.
                                Dim PrvSkup As DataRow() = TableZamSkup.Select("KodSkup='" & Prv(0)("KodSkup") & "'")
                                If PrvSkup.Length() > 0 Then
                                    For Each rSkup As DataRow In PrvSkup
                                        Dim Sk As DataRow() = TableZamestnanec.Select("OsCislo='" & rSkup("OsCislo") & "'")
                                        If Sk.Length() = 0 Then
                                            RaiseEvent OnNeskPrichodNenasloZam("Nenaslo veduceho zamestnanca (skup) " & rSkup("OsCislo"))
                                        Else
                                            Dim rNew As DataRow = dt.NewRow
                                            rNew("VeduciMail") = Sk(0)("Email") & ""
                                            rNew("OsCisloZam") = Prv(0)("OsCislo")
                                            rNew("PriezviskoMenoZam") = Prv(0)("Priezvisko") & " " & Prv(0)("Meno")
                                            rNew("VeduciOsCislo") = rSkup("OsCislo")
                                            dt.Rows.Add(rNew)
                                            ' An employee with several supervisors gets several
                                            ' rows in `dt` but enters `NepritZamList` once.
                                            If Not CGlobalLibrary.JeVPoli(r("OsCislo"), NepritZamList, ",", -1) Then
                                                If NepritZamList <> "" Then NepritZamList = NepritZamList & ","
                                                NepritZamList = NepritZamList & r("OsCislo")
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                ' Same as the group branch, but rows are matched on the employee's
                                ' `KodOrg` in `TableZamOrg`.
                                Dim PrvOrg As DataRow() = TableZamOrg.Select("KodOrg='" & Prv(0)("KodOrg") & "'")
                                If PrvOrg.Length() > 0 Then
                                    For Each rSkup As DataRow In PrvOrg
                                        Dim Sk As DataRow() = TableZamestnanec.Select("OsCislo='" & rSkup("OsCislo") & "'")
                                        If Sk.Length() = 0 Then
                                            RaiseEvent OnNeskPrichodNenasloZam("Nenaslo veduceho zamestnanca (org) " & rSkup("OsCislo"))
                                        Else
                                            Dim rNew As DataRow = dt.NewRow
                                            rNew("VeduciMail") = Sk(0)("Email") & ""
                                            rNew("OsCisloZam") = Prv(0)("OsCislo")
                                            rNew("PriezviskoMenoZam") = Prv(0)("Priezvisko") & " " & Prv(0)("Meno")
                                            rNew("VeduciOsCislo") = rSkup("OsCislo")
                                            dt.Rows.Add(rNew)
                                            If Not CGlobalLibrary.JeVPoli(r("OsCislo"), NepritZamList, ",", -1) Then
                                                If NepritZamList <> "" Then NepritZamList = NepritZamList & ","
                                                NepritZamList = NepritZamList & r("OsCislo")
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                            ' `TableZamList` rows whose `OsCisloL` is the employee name extra
                            ' supervisors in their `OsCislo`. These are added on top of the group
                            ' or organisation ones.
                            Dim PrvList As DataRow() = TableZamList.Select("OsCisloL='" & Prv(0)("OsCislo") & "'")
                            If PrvList.Length() > 0 Then
                                For Each rSkup As DataRow In PrvList
                                    Dim Sk As DataRow() = TableZamestnanec.Select("OsCislo='" & rSkup("OsCislo") & "'")
                                    If Sk.Length() = 0 Then
                                        RaiseEvent OnNeskPrichodNenasloZam("Nenaslo veduceho zamestnanca (list) " & rSkup("OsCislo"))
                                    Else
                                        Dim rNew As DataRow = dt.NewRow
                                        rNew("VeduciMail") = Sk(0)("Email") & ""
                                        rNew("OsCisloZam") = Prv(0)("OsCislo")
                                        rNew("PriezviskoMenoZam") = Prv(0)("Priezvisko") & " " & Prv(0)("Meno")
                                        rNew("VeduciOsCislo") = rSkup("OsCislo")
                                        dt.Rows.Add(rNew)
                                        If Not CGlobalLibrary.JeVPoli(r("OsCislo"), NepritZamList, ",", -1) Then
                                            If NepritZamList <> "" Then NepritZamList = NepritZamList & ","
                                            NepritZamList = NepritZamList & r("OsCislo")
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Employees reported in this run are appended to today's list, so a later call on the same
        ' day skips them.
        If NepritZamList <> "" Then
            If povzoznam <> "" Then povzoznam = povzoznam & ","
            povzoznam = povzoznam & NepritZamList
        End If

        GlobalLibX.WriteDBParam2("NepritMailZoznam", povzoznam, 80)
        ' Saving today's date makes the next call keep the list until the date changes.
        GlobalLibX.WriteDBParam("NepritMailDatum", Date.Today)

        ' Rows are read from a copy because `dt.Clear` would empty the table being sorted.
        ' Re-adding them in `Select` sort order leaves `dt` grouped by supervisor.
        Dim tt As DataTable = dt.Copy
        dt.Clear()
        For Each r As DataRow In tt.Select("", "VeduciOsCislo ASC")
            Dim rNew As DataRow = dt.NewRow
            rNew("VeduciMail") = r("VeduciMail")
            rNew("OsCisloZam") = r("OsCisloZam")
            rNew("PriezviskoMenoZam") = r("PriezviskoMenoZam")
            rNew("VeduciOsCislo") = r("VeduciOsCislo")
            dt.Rows.Add(rNew)
        Next
    End Function

    ''' <summary>
    ''' Returns `False` with an empty `dt` when no thresholds are configured, otherwise `True`.
    ''' `povzoznam` comes back as the stored list and `novyzoznam` as the list saved for the next
    ''' call. Entries have the form `OsCislo:index`, where index is the position in the threshold
    ''' list.
    ''' </summary>
    Function SpracovanieMailUpozPrekrocOdprDoba(AktCas As Date, ByRef dt As DataTable, ByRef povzoznam As String, ByRef novyzoznam As String) As Boolean
        Dim dDen As String = Nothing

        GlobalLibX.ReadDBParam("PrekrocOdprZoznam", povzoznam, True, False)
        GlobalLibX.ReadDBParam("PrekrocOdprDatum", dDen, False, False)

        novyzoznam = ""
        Dim novyitem As String = ""

        Dim oZam As New ZamestnanecOp
        oZam.Init(GlobalLibX.DBConnection, False, "", "", False)

        oZam.LoadData()
        Dim TableZamestnanec As DataTable = oZam.cisDataTable

        ' Same daily reset as for the flagged-row list: only a parsable date other than today
        ' clears it.
        If dDen <> "" Then
            If IsDate(dDen) Then
                If CDate(dDen) <> Date.Today() Then
                    povzoznam = ""
                    dDen = Date.Today()
                End If
            End If
        End If

        dt = New DataTable
        dt.Columns.Add("OsCisloZam", GetType(String))
        dt.Columns.Add("OsCisloMail", GetType(String))
        dt.Columns.Add("Odpracovane", GetType(String))
        dt.Columns.Add("AktCas", GetType(String))

        ' Returning here skips the writes at the end, so the stored list and date stay untouched.
        If GlobalLibX.Nastavenia.UpozOdprDobaCas = "" Then
            Return False
        End If

        ' `UpozOdprDobaCas` is a comma-separated list of times. Their order gives each threshold
        ' the index stored in the list.
        Dim PolePrekr() As String = Split(GlobalLibX.Nastavenia.UpozOdprDobaCas, ",")

        For Each r As DataRow In TableDennyPrehlad.Rows
            Dim Prv As DataRow() = TableZamestnanec.Select("OsCislo='" & r("OsCislo") & "'")
            ' Employees not found or without an e-mail address are never notified and never enter
            ' the new list.
            If Prv.Length() > 0 AndAlso Prv(0)("Email") & "" <> "" Then
                novyitem = ""

                Dim ipov As Integer
                ' `ipov` bounds the loop below. If `NajdiVPoli` leaves `novyitem` non-empty, that
                ' entry is carried into the new list unless a higher index replaces it.
                ipov = NajdiVPoli(r("OsCislo"), povzoznam, ",", ":", novyitem)

                ' Indexes are scanned from the last down to `ipov + 1`, and the first exceeded
                ' threshold wins. Example: thresholds "08:00,09:00,10:00", `ipov` = 0, worked
                ' 09:30. Index 2 fails, index 1 matches, one row is added and the item becomes
                ' "X:1". Only index 2 stays eligible later.
                For i As Integer = PolePrekr.Length - 1 To ipov + 1 Step -1
                    ' Entries that are not valid times are skipped without ending the scan.
                    If HMTime.IsTimeValue(PolePrekr(i)) Then
                        Dim PrekrCas As Integer = HMTime.StringToSek(PolePrekr(i))
                        Dim OdpracCas As Integer = HMTime.StringToSek((r(KodStlpcaOdprac) & ""))
                        If OdpracCas > PrekrCas Then
                            Dim rnew As DataRow = dt.NewRow
                            rnew("OsCisloZam") = r("OsCislo")
                            rnew("OsCisloMail") = Prv(0)("Email")
                            rnew("Odpracovane") = HMTime.FormatHHMM(r(KodStlpcaOdprac) & "")
                            rnew("AktCas") = HMTime.FormatHHMM(AktCas)
                            dt.Rows.Add(rnew)
                            ' The stored index marks the threshold already reported, so a notice
                            ' for it is not repeated.
                            novyitem = r("OsCislo") & ":" & i
                            Exit For
                        End If
                    End If
                Next
                If novyitem <> "" Then
                    If novyzoznam <> "" Then novyzoznam = novyzoznam & ","
                    novyzoznam = novyzoznam & novyitem
                End If
            End If

        Next

        ' The new list replaces the stored one. Employees not carried forward in this run lose
        ' their entries.
        GlobalLibX.WriteDBParam2("PrekrocOdprZoznam", novyzoznam, 80)
        GlobalLibX.WriteDBParam("PrekrocOdprDatum", Date.Today)

        Return True
    End Function

    ''' <summary>
    ''' Returns an HTML page for one employee. It has one line per daily row of `TableDennyPrehlad`
    ''' with that `OsCislo`, followed by a totals line from `TableSumarDoch`. `mp` is the bold
    ''' heading.
    ''' </summary>
    Public Function SpracovanieMailOdprDoba1(oscislo As String, mp As String) As String

        Dim dt As DataTable = New DataTable

        ' Captions set here become the header cells written by `GetHeader`.
        dt.Columns.Add("Datum", GetType(hf)).Caption = "Dátum"
        dt.Columns.Add("Fond", GetType(hf)).Caption = "Fond"
        dt.Columns.Add("Prichod", GetType(hf)).Caption = "Príchod"
        dt.Columns.Add("Odchod", GetType(hf)).Caption = "Odchod"
        dt.Columns.Add("Odprac", GetType(hf)).Caption = "Odprac."
        dt.Columns.Add("Nahrada", GetType(hf)).Caption = "Náhrada"
        dt.Columns.Add("NeodpSv", GetType(hf)).Caption = "Neodpr. sv."
        dt.Columns.Add("Rozdiel", GetType(hf)).Caption = "Rozdiel"
        dt.Columns.Add("Chyba", GetType(hf)).Caption = "Chyba"

        Dim x1 As DataRow() = TableDennyPrehlad.Select("OsCislo='" & oscislo & "'")

        For Each r As DataRow In x1

            Dim rNew As DataRow = dt.NewRow
            Dim Pozadie As String

            ' `Sviatok` codes 1, 3 and 2 each select a color for the date cell; any other value
            ' gives none.
            Select Case (r("Sviatok") & "")
                Case "1"
                    Pozadie = "#FAC8C8"
                Case "3"
                    Pozadie = "#FFDEB4"
                Case "2"
                    Pozadie = "#FFFFAA"
                Case Else
                    Pozadie = ""
            End Select


            Dim PozadieHodnota As String = ""
            Dim PozadieDatum As String = ""
            ' `CDate` throws if `Datum` is empty or not a date.
            Dim d As Date = CDate(r("Datum") & "")

            If d.DayOfWeek = DayOfWeek.Sunday Then
                PozadieDatum = "#e6e6e6"
            End If

            ' Assigned after the Sunday check, so a row with a non-"0" `Chyba` gets this color
            ' even on Sunday.
            If (r("Chyba") & "") <> "0" Then
                PozadieDatum = "#fa7878"
            End If

            ' DataRow column lookup is case-insensitive, so "datum" resolves to the `Datum`
            ' column.
            rNew("datum") = New hf(Format(r("Datum"), "dd.MM.yyyy"), Pozadie)
            rNew("Fond") = New hf(HMTime.FormatHHMM(r("Fond") & ""), "")
            rNew("Prichod") = New hf((r("Prichod") & ""), "")
            rNew("Odchod") = New hf((r("Odchod") & ""), "")
            rNew("Odprac") = New hf(HMTime.FormatHHMM(r(KodStlpcaOdprac) & ""), PozadieDatum)
            rNew("Nahrada") = New hf(HMTime.FormatHHMM(r("OdpracNahrada") & ""), PozadieDatum)
            rNew("NeodpSv") = New hf(HMTime.FormatHHMM(r("NeodpracSv") & ""), PozadieDatum)

            ' A leading minus sign on the formatted difference selects the first color, any other
            ' non-empty value the second. An empty difference gets none.
            Dim rozd As String = HMTime.FormatHHMM(r("PM") & "")

            If rozd <> "" Then
                If Mid(rozd, 1, 1) = "-" Then
                    PozadieHodnota = "#fa0000"
                Else
                    PozadieHodnota = "#006d00"
                End If
            End If

            ' Unlike the other cells, `Rozdiel` passes the sign-dependent color as a third
            ' argument to `hf`.
            rNew("Rozdiel") = New hf(rozd, "", PozadieHodnota)
            rNew("Chyba") = New hf((r("ChybaPopis") & ""), PozadieDatum)

            dt.Rows.Add(rNew)

        Next

        x1 = TableSumarDoch.Select("OsCislo='" & oscislo & "'")
        Dim PozadieSumar As String = "#51cafa"

        Dim rNew1 As DataRow = dt.NewRow
        ' `x1(0)` requires a summary row for `oscislo`; with none, an `IndexOutOfRangeException`
        ' is thrown. Datum, Prichod, Odchod and Chyba stay null in this row.
        rNew1("Fond") = New hf(x1(0)("Fond") & "", PozadieSumar)
        rNew1("Odprac") = New hf(x1(0)("OdpracovaneSum") & "", PozadieSumar)
        rNew1("Nahrada") = New hf(x1(0)("OdpracNahradaSum") & "", PozadieSumar)
        rNew1("NeodpSv") = New hf(x1(0)("NeodpracSvSum") & "", PozadieSumar)
        rNew1("Rozdiel") = New hf(x1(0)("RozdielSum") & "", PozadieSumar)
        dt.Rows.Add(rNew1)

        Return DataTableToHTMLTable(dt, mp)

    End Function

    ''' <summary>
    ''' Wraps the style, the bold `mp` line and the header in a page. `mp` is inserted without
    ''' encoding.
    ''' </summary>
    Public Function DataTableToHTMLTable(inTable As DataTable, mp As String) As String
        Dim sBuilder As StringBuilder = New StringBuilder()

        sBuilder.Append("<html>")
        sBuilder.Append("<head>")
        sBuilder.Append(GetStyle())
        sBuilder.Append("</head>")
        sBuilder.Append("<body>")
        sBuilder.Append("<p><b>" & mp & "</b></p>")
        sBuilder.Append("<table>")
        sBuilder.Append(GetHeader(inTable))
        ' Rows are written by `GetBodyDennyPrehladFormat`, not by `GetBody`.
        sBuilder.Append(GetBodyDennyPrehladFormat(inTable))
        sBuilder.Append("</table>")
        sBuilder.Append("</body>")
        sBuilder.Append("</html>")

        Return sBuilder.ToString()
    End Function

    Private Function GetStyle() As String
        Dim sBuilder As StringBuilder = New StringBuilder()
        sBuilder.Append("<style>")
        sBuilder.Append("table {")
        sBuilder.Append("  font-family: arial, sans-serif;")
        sBuilder.Append("  border-collapse: collapse;")
        sBuilder.Append("  width: 100%;")
        sBuilder.Append("}")
        sBuilder.Append("td, th {")
        sBuilder.Append("  border: 1px solid #dddddd;")
        sBuilder.Append("  text-align: left;")
        sBuilder.Append("  padding: 8px;")
        sBuilder.Append("}")
        sBuilder.Append("</style>")

        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Uses each column's `Caption`, which defaults to the column name when none was set.
    ''' </summary>
    Private Function GetHeader(dTable As DataTable) As String
        Dim sBuilder As StringBuilder = New StringBuilder()
        sBuilder.Append("<thead><tr>")
        For Each column As DataColumn In dTable.Columns
            sBuilder.AppendFormat("<th>{0}</th>", column.Caption)
        Next
        sBuilder.Append("</tr></thead>")

        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Treats the first column's text as the row's `bgcolor` and still prints it as an ordinary
    ''' cell. An empty or null first column gives no color attribute.
    ''' </summary>
    Private Function GetBody(dTable As DataTable) As String
        Dim sBuilder As StringBuilder = New StringBuilder()
        Dim Pozadie As String

        sBuilder.Append("<tbody>")
        For Each row As DataRow In dTable.Rows
            Pozadie = row(0) & ""

            If Pozadie <> "" Then Pozadie = " bgcolor=""" & Pozadie & """ "

            sBuilder.Append("<tr" & Pozadie & ">")
            For j As Integer = 0 To dTable.Columns.Count - 1 Step 1
                ' `AppendFormat` writes the value's text form, so a null cell comes out as an
                ' empty `<td>`.
                sBuilder.AppendFormat("<td>{0}</td>", row(j))
            Next
            sBuilder.Append("</tr>")
        Next
        sBuilder.Append("</tbody>")

        Return sBuilder.ToString()
    End Function

End Class
