' Builds the data tables that the attendance export form writes out, and picks column widths for
' two of its exports. Export_0 and Export_66 first add a fixed set of columns plus one column per
' interruption code to TableUdaje, then add one row per matching employee from mTableSumarDoch.
' Export_0 copies the summary values as text, while Export_66 converts them to decimals. Export_73
' lets DochZam define the table and then adds one row per day with overtime, taken from
' mTableDennyPrehlad. Option Compare Text makes the string = comparisons here ignore case, so an
' employee number filter of "ab1" also matches "AB1".
Option Compare Text
Imports CalriTro
Imports ControlLib

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form
    '----------------------------------
    '----------------------------------

    Private Function SirkaStlpcaExport29(ByRef OldS As String, ByRef Sirka As Integer) As String
        ' The width is returned only through ByRef Sirka, and only for the listed names, so any
        ' other name leaves the caller's value unchanged. For example, "PriezMeno" becomes
        ' "PRIEZMENO" after ToUpper and gets width 20.
        Select Case OldS.ToUpper
            Case "OSCISLO" : Sirka = 15
            Case "PRIEZMENO" : Sirka = 20
            Case "NAZOVORG" : Sirka = 15
            Case "NAZOVSKUP" : Sirka = 15
            Case "ODPRACOVANE" : Sirka = 12
            Case "NADCAS" : Sirka = 12
        End Select
    End Function
    '----------------------------------
    Private Function SirkaStlpcaExport36(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "PC" : Sirka = 4
            ' Names listed in one Case share a width, so both "UA" and "Funkcia" give 20.
            Case "UA", "FUNKCIA" : Sirka = 20
            Case "OSCISLO", "KODORG" : Sirka = 14
            Case "PRIEZMENO" : Sirka = 22
            Case "PSL", "PGL" : Sirka = 13
            Case "POZNAMKA" : Sirka = 70
            Case "SLC5H" : Sirka = 70
            Case "DATUM", "PRICHOD", "ODCHOD" : Sirka = 15
            Case "DNISVPRACA" : Sirka = 30
        End Select
    End Function
    '----------------------------------
    Private Function Export_0(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim rPrv As DataRow, rPrerusenie As DataRow, rNew As DataRow
        Dim i As Integer
        Dim stlpec As DataColumn
        Dim bAdd As Boolean
        '---------------------
        With TableUdaje
            ' The column names must not already exist in TableUdaje, or Columns.Add throws
            ' DuplicateNameException, so the table passed in should have no columns yet.
            .Columns.Add("OsCislo", GetType(String))
            .Columns.Add("PriezMeno", GetType(String))
            .Columns.Add("Fond", GetType(String))
            .Columns.Add("OdpracovaneSum", GetType(String))
            .Columns.Add("OdpracPracDniSum", GetType(String))
            .Columns.Add("OdpracSvSum", GetType(String))
            .Columns.Add("OdpracPpSum", GetType(String))
            .Columns.Add("OdpracSvPpSum", GetType(String))
            .Columns.Add("OdpracNahradaSum", GetType(String))
            .Columns.Add("RozdielSum", GetType(String))
            .Columns.Add("PpPripl", GetType(String))
            .Columns.Add("NoPripl", GetType(String))
            .Columns.Add("Nadcas", GetType(String))
            .Columns.Add("NadcasPracDni", GetType(String))
            .Columns.Add("NadcasSv", GetType(String))
            .Columns.Add("NadcasPp", GetType(String))
            .Columns.Add("NadcasSvPp", GetType(String))
            ' Adds one extra column for each interruption type whose TypPrerus is not "0", named
            ' by its KodPrerus. The fill loop below uses the same test, so each of these columns
            ' gets a value. Two rows with the same KodPrerus would make Columns.Add throw.
            For Each rPrerusenie In mTPrerusenia.Rows
                If rPrerusenie("TypPrerus") <> "0" Then
                    .Columns.Add(CStr(rPrerusenie("KodPrerus")), GetType(String))
                End If
            Next
        End With
        '---------------------
        For Each rPrv In mTableSumarDoch.Rows
            ' An empty sOsCislo exports every employee; otherwise only the summary row with that
            ' personal number is exported.
            If sOsCislo = "" Then
                bAdd = True
            ElseIf sOsCislo = rPrv("OsCislo") Then
                bAdd = True
            Else
                bAdd = False
            End If
            If bAdd Then
                rNew = TableUdaje.NewRow
                rNew("PriezMeno") = rPrv("PriezMeno")
                rNew("OsCislo") = rPrv("OsCislo")
                rNew("Fond") = rPrv("Fond")
                rNew("OdpracovaneSum") = rPrv("OdpracovaneSum")
                rNew("OdpracPracDniSum") = rPrv("OdpracPracDniSum")
                rNew("OdpracSvSum") = rPrv("OdpracSvSum")
                rNew("OdpracPpSum") = rPrv("OdpracPpSum")
                rNew("OdpracSvPpSum") = rPrv("OdpracSvPpSum")
                rNew("OdpracNahradaSum") = rPrv("OdpracNahradaSum")
                rNew("RozdielSum") = rPrv("RozdielSum")
                ' The allowance columns are renamed on the way: PopolPrip goes to PpPripl and
                ' NocnyPrip goes to NoPripl.
                rNew("PpPripl") = rPrv("PopolPrip")
                rNew("NoPripl") = rPrv("NocnyPrip")
                rNew("Nadcas") = rPrv("Nadcas")
                rNew("NadcasPracDni") = rPrv("NadcasPracDni")
                rNew("NadcasSv") = rPrv("NadcasSv")
                rNew("NadcasPp") = rPrv("NadcasPp")
                rNew("NadcasSvPp") = rPrv("NadcasSvPp")
                For Each rPrerusenie In mTPrerusenia.Rows
                    If rPrerusenie("TypPrerus") <> "0" Then
                        ' Each interruption column gets the total that mDochZam reports for this
                        ' employee and that interruption code.
                        rNew.Item(rPrerusenie("KodPrerus")) = mDochZam.VratSumarizaciuPrerus(CStr(rPrv("OsCislo")), CStr(rPrerusenie("KodPrerus")))
                    End If
                Next
                ' Rows are added in the same order as the rows of mTableSumarDoch.
                TableUdaje.Rows.Add(rNew)
            End If
        Next
        '-------------------------------------------------------
        Return True
    End Function
    '----------------------------------
    Private Function Export_73(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim rPrv As DataRow, rNew As DataRow, rDen As DataRow
        Dim bAdd As Boolean
        Dim rDenne As DataRow()
        Dim i As Integer
        Dim dmpDate As Date
        Dim sVeduci As String
        Dim sTypDna As String
        Dim sOldOsCisloAT As String
        '---------------------
        Dim obDochZam As New CalriTro.DochZam
        ' DochZam defines the columns, so every column name set below must exist in the table it
        ' builds, or the assignment throws.
        obDochZam.VytvorTableExportNadcas73(TableUdaje)
        '-------------------------------------------------------
        For Each rPrv In mTableSumarDoch.Rows
            sVeduci = ""
            If sOsCislo = "" Then
                bAdd = True
            ElseIf sOsCislo = rPrv("OsCislo") Then
                bAdd = True
            Else
                bAdd = False
            End If
            If bAdd Then
                ' Apostrophes in the number are doubled so the filter expression stays valid.
                rDenne = mTableDennyPrehlad.Select("OsCislo='" & Replace(rPrv("OsCislo") & "", "'", "''") & "'")
                ' Walks every daily row of the employee. A new row is created for each day, but it
                ' is only added to the table when the day has overtime, and the other rows are
                ' dropped.
                For i = 0 To rDenne.Length - 1
                    rDen = rDenne(i)
                    rNew = TableUdaje.NewRow
                    If rDen("NadcasDenny") & "" <> "" Then
                        rNew("PriezMeno") = rPrv("PriezMeno") & ""
                        rNew("OsCislo2") = rPrv("OsCislo2") & ""
                        rNew("UtilizationLevel") = rDen("KodKal") & ""
                        ' The date is written as two-digit day, two-digit month and four-digit
                        ' year, separated by dots.
                        rNew("Date") = Format(rDen("Datum"), "dd.MM.yyyy")
                        dmpDate = CDate(rDen("Datum"))
                        sTypDna = rDen("Sviatok") & ""
                        ' The Sviatok code picks the label: "0" is a working day, "2" a public
                        ' holiday, "1" a weekend day named by the real weekday, and "3" a holiday
                        ' that falls on a weekend. A code of "1" or "3" on a weekday, or any other
                        ' code, leaves TypeOfDay empty.
                        Select Case sTypDna
                            Case "0" : rNew("TypeOfDay") = "working day"
                            Case "2" : rNew("TypeOfDay") = "public holiday"
                            Case "1"
                                If dmpDate.DayOfWeek = DayOfWeek.Saturday Then
                                    rNew("TypeOfDay") = "Saturday"
                                ElseIf dmpDate.DayOfWeek = DayOfWeek.Sunday Then
                                    rNew("TypeOfDay") = "Sunday"
                                End If
                            Case "3"
                                If dmpDate.DayOfWeek = DayOfWeek.Saturday Then
                                    rNew("TypeOfDay") = "public holiday/Saturday"
                                ElseIf dmpDate.DayOfWeek = DayOfWeek.Sunday Then
                                    rNew("TypeOfDay") = "public holiday/Sunday"
                                End If
                        End Select
                        ' StartingTime comes from HMTime.TimeDiff, given the departure time and
                        ' the day's overtime. Without a departure time it is shown as "???".
                        If rDen("Odchod") & "" <> "" Then
                            rNew("StartingTime") = HMTime.TimeDiff(rDen("Odchod") & "", rDen("NadcasDenny") & "")
                        Else
                            rNew("StartingTime") = "???"
                        End If
                        rNew("EndingTime") = rDen("Odchod") & ""
                        ' TotalTime is the day's overtime formatted by HMTime.FormatHHMM.
                        rNew("TotalTime") = HMTime.FormatHHMM(rDen("NadcasDenny") & "")
                        sVeduci = ""
                        Dim zoznamVeducich As New List(Of Zamestnanec)
                        ' The supervisor list is fetched again for every overtime day, even though
                        ' the employee is the same. Two supervisors A and B give "A, B", and an
                        ' empty list leaves the field empty.
                        zoznamVeducich = Main.GlobalLib.VratVeduci2(rPrv("OsCislo") & "", True)
                        If zoznamVeducich.Count > 0 Then
                            For Each obVeduci As Zamestnanec In zoznamVeducich
                                ' The separator goes before every name except the first, so there
                                ' is no trailing comma.
                                If sVeduci <> "" Then sVeduci &= ", "
                                sVeduci &= Main.GlobalLib.CeleMenoZam(obVeduci)
                            Next
                        End If
                        rNew("DirectSupervisor") = sVeduci
                        TableUdaje.Rows.Add(rNew)
                    End If
                Next
            End If
        Next
        '-------------------------------------------------------
        Return True
    End Function
    '----------------------------------
    Private Function Export_66(ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        Dim rPrv As DataRow, rPrerusenie As DataRow, rNew As DataRow
        Dim i As Integer
        Dim stlpec As DataColumn
        Dim bAdd As Boolean
        '---------------------
        With TableUdaje
            .Columns.Add("OsCislo", GetType(String))
            .Columns.Add("PriezMeno", GetType(String))
            ' Unlike Export_0, the time columns here are Decimal, so every value is converted with
            ' HMTime.StringToDesCislo when filled.
            .Columns.Add("FondSum", GetType(Decimal))
            .Columns.Add("OdpracSum", GetType(Decimal))
            .Columns.Add("NahradaSum", GetType(Decimal))
            .Columns.Add("NeodSoZapFondSum", GetType(Decimal))
            .Columns.Add("NahrSvSum", GetType(Decimal))
            .Columns.Add("Rozdiel", GetType(Decimal))
            .Columns.Add("PrPop", GetType(Decimal))
            .Columns.Add("PrNoc", GetType(Decimal))
            .Columns.Add("Nadcas", GetType(Decimal))
            .Columns.Add("NadcasPreplatUzav", GetType(Decimal))
            .Columns.Add("NadcasPrenosUzav", GetType(Decimal))
            ' When the ZobrazMZPSN setting is "1", MzZvSoSum and MzZvNeSum are added in place of
            ' MzZvPpSum. The fill step checks the same setting, so it only assigns columns that
            ' exist.
            If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then
                .Columns.Add("MzZvSoSum", GetType(Decimal))
                .Columns.Add("MzZvNeSum", GetType(Decimal))
            Else
                .Columns.Add("MzZvPpSum", GetType(Decimal))
            End If
            .Columns.Add("MzZvSvSum", GetType(Decimal))
            For Each rPrerusenie In mTPrerusenia.Rows
                If rPrerusenie("TypPrerus") <> "0" Then
                    .Columns.Add(CStr(rPrerusenie("KodPrerus")), GetType(Decimal))
                End If
            Next
        End With
        '---------------------
        For Each rPrv In mTableSumarDoch.Rows
            If sOsCislo = "" Then
                bAdd = True
            ElseIf sOsCislo = rPrv("OsCislo") Then
                bAdd = True
            Else
                bAdd = False
            End If
            If bAdd Then
                rNew = TableUdaje.NewRow
                rNew("PriezMeno") = rPrv("PriezMeno")
                rNew("OsCislo") = rPrv("OsCislo")
                ' Appending "" turns a DBNull cell into an empty string before it is converted to
                ' a decimal with two places.
                rNew("FondSum") = CalriTro.HMTime.StringToDesCislo(rPrv("Fond") & "", 2)
                rNew("OdpracSum") = CalriTro.HMTime.StringToDesCislo(rPrv("OdpracovaneSum") & "", 2)
                rNew("NahradaSum") = CalriTro.HMTime.StringToDesCislo(rPrv("OdpracNahradaSum") & "", 2)
                rNew("NeodSoZapFondSum") = CalriTro.HMTime.StringToDesCislo(rPrv("NeodpracSoZapocSum") & "", 2)
                rNew("NahrSvSum") = CalriTro.HMTime.StringToDesCislo(rPrv("NeodpracSvSum") & "", 2)
                rNew("Rozdiel") = CalriTro.HMTime.StringToDesCislo(rPrv("RozdielSum") & "", 2)
                rNew("PrPop") = CalriTro.HMTime.StringToDesCislo(rPrv("PopolPrip") & "", 2)
                rNew("PrNoc") = CalriTro.HMTime.StringToDesCislo(rPrv("NocnyPrip") & "", 2)
                ' Nadcas here comes from AktUzavNadcCelkSum, not from the Nadcas column that
                ' Export_0 copies.
                rNew("Nadcas") = CalriTro.HMTime.StringToDesCislo(rPrv("AktUzavNadcCelkSum") & "", 2)
                ' Surrounding spaces are trimmed before the conversion.
                rNew("NadcasPreplatUzav") = CalriTro.HMTime.StringToDesCislo(Trim(rPrv("AktUzavNadcPreplatSum") & "") & "", 2)
                rNew("NadcasPrenosUzav") = CalriTro.HMTime.StringToDesCislo(Trim(rPrv("AktUzavNadcPrenosSum") & "") & "", 2)
                If Main.GlobalLib.Nastavenia.ZobrazMZPSN = "1" Then
                    rNew("MzZvSoSum") = CalriTro.HMTime.StringToDesCislo(rPrv("MzZvSoSum") & "", 2)
                    rNew("MzZvNeSum") = CalriTro.HMTime.StringToDesCislo(rPrv("MzZvNeSum") & "", 2)
                Else
                    rNew("MzZvPpSum") = CalriTro.HMTime.StringToDesCislo(rPrv("MzZvPpSum") & "", 2)
                End If
                rNew("MzZvSvSum") = CalriTro.HMTime.StringToDesCislo(rPrv("MzZvSvSum") & "", 2)
                For Each rPrerusenie In mTPrerusenia.Rows
                    If rPrerusenie("TypPrerus") <> "0" Then
                        ' These are the same interruption totals that Export_0 writes, here
                        ' converted to decimals with two places so they fit the Decimal columns.
                        rNew.Item(rPrerusenie("KodPrerus")) = CalriTro.HMTime.StringToDesCislo(mDochZam.VratSumarizaciuPrerus(CStr(rPrv("OsCislo")), CStr(rPrerusenie("KodPrerus"))) & "", 2)
                    End If
                Next
                ' Only rows that pass the employee filter reach the table, in the same order as
                ' mTableSumarDoch.
                TableUdaje.Rows.Add(rNew)
            End If
        Next
        '-------------------------------------------------------
        Return True
    End Function
    '----------------------------------
End Class
