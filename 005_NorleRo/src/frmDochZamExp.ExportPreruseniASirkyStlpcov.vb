' Option Compare Text makes every = and Mid/InStr comparison in this part of the form
' case-insensitive. The code maps export column names to translated headings and column widths. It
' also loads a person's interruption records from the database and builds short text summaries of
' each day's interruptions. The summary functions read the form's daily overview table
' mTableDennyPrehlad, in which each interruption code is itself a column holding that day's
' duration. The mapping functions return their result through a ByRef parameter, so callers must
' read NewS or Sirka after the call.
Option Compare Text

Imports System.Web

Imports CalriTro.HPrace
Imports CalriTro

Imports ControlLib.GlobalForms
Imports ControlLib.GlobalFunctions
Imports ControlLib
Imports SvydoCalc

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets NewS to the heading for the column named OldS. The name is upper-cased and compared to
    ''' fixed names, and only OSCISLO and PRIEZMENO are translated through
    ''' GlobalLib.PrelozTextSlovnik; any other name becomes its own heading unchanged.
    ''' </summary>
    Private Function NazovStlpcaExp46(ByRef OldS As String, ByRef NewS As String) As String
        Dim Nazov As String
        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf Nazov = "PRIEZMENO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        Else
            NewS = OldS
        End If

    End Function

    ''' <summary>
    ''' Same mapping as NazovStlpcaExp46, with headings for attendance, overtime, vacation and fund
    ''' columns. ODPRACOVANESUM and ODPRACOVANE both map to the same "Odpracované" heading. Unknown
    ''' names pass through unchanged.
    ''' </summary>
    Private Function NazovStlpcaExp15(ByRef OldS As String, ByRef NewS As String) As String
        Dim Nazov As String
        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf Nazov = "PRIEZMENO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        ElseIf Nazov = "DATUM" Then
            NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
        ElseIf Nazov = "PRICHOD" Then
            NewS = GlobalLib.PrelozTextSlovnik("Príchod", "")
        ElseIf Nazov = "ODCHOD" Then
            NewS = GlobalLib.PrelozTextSlovnik("Odchod", "")
        ElseIf Nazov = "ZOZNAMPRER" Then
            NewS = GlobalLib.PrelozTextSlovnik("Zoznam prerušení", "")
        ElseIf Nazov = "ODPRACOVANESUM" Then
            NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
        ElseIf Nazov = "ODPRACOVANE" Then
            NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
        ElseIf Nazov = "NADCAS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Nadčas", "")
        ElseIf Nazov = "CAS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Čas", "")
        ElseIf Nazov = "KODPRERUS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Kód", "")
        ElseIf Nazov = "SKRATKAPRERUS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Skratka", "")
        ElseIf Nazov = "NAZOVPRERUS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        ElseIf Nazov = "SPOSOBSNIM" Then
            ' This column gets an empty heading rather than a translated one.
            NewS = ""
        ElseIf Nazov = "UPRAVIL" Then
            NewS = GlobalLib.PrelozTextSlovnik("Zaevidoval", "")
        ElseIf Nazov = "ZOSTATOKDOVD" Then
            NewS = GlobalLib.PrelozTextSlovnik("Zostatok dovolenky (dni)", "")
        ElseIf Nazov = "AKTDOVH" Then
            NewS = GlobalLib.PrelozTextSlovnik("Dovolenka v mesiaci (hod.)", "")
        ElseIf Nazov = "AKTDOVD" Then
            NewS = GlobalLib.PrelozTextSlovnik("Dovolenka v mesiaci (dni)", "")
        ElseIf Nazov = "CERPANIEDOVD" Then
            NewS = GlobalLib.PrelozTextSlovnik("Čerpanie dovolenky celkom (dni)", "")
        ElseIf Nazov = "CERPANIEDOVH" Then
            NewS = GlobalLib.PrelozTextSlovnik("Čerpanie dovolenky celkom (hod.)", "")
        ElseIf Nazov = "ROZDIEL" Then
            NewS = GlobalLib.PrelozTextSlovnik("Rozdiel", "")
        ElseIf Nazov = "ROZDIELAKTMES" Then
            NewS = GlobalLib.PrelozTextSlovnik("Rozdiel - aktuálny mesiac", "")
        ElseIf Nazov = "FOND" Then
            NewS = GlobalLib.PrelozTextSlovnik("Fond", "")
        ElseIf Nazov = "NADCASMINMES" Then
            NewS = GlobalLib.PrelozTextSlovnik("Nadčas z minulého mesiaca", "")
        ElseIf Nazov = "NAHRADA" Then
            NewS = GlobalLib.PrelozTextSlovnik("Náhrada", "")
        ElseIf Nazov = "KODORG" Then
            NewS = GlobalLib.PrelozTextSlovnik("Organizačný útvar", "")
        ElseIf Nazov = "NADCASUZAV" Then
            NewS = GlobalLib.PrelozTextSlovnik("Celkový nadčas v uzávierke", "")
        ElseIf Nazov = "NADCASPREPLAT" Then
            NewS = GlobalLib.PrelozTextSlovnik("Preplatený nadčas", "")
        ElseIf Nazov = "NADCASPRENOS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Prenos nadčasu do nasl. mesiaca", "")
        Else
            NewS = OldS
        End If

    End Function

    ''' <summary>
    ''' Besides the two common columns and POMERROK, month columns named "Mes" followed by a number
    ''' take only the number as heading. For example, "Mes07" gives "07". Because comparison is
    ''' case-insensitive, "MES3" also gives "3".
    ''' </summary>
    Private Function NazovStlpcaExp54(ByRef OldS As String, ByRef NewS As String) As String
        Dim Nazov As String
        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf Nazov = "PRIEZMENO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        ElseIf Nazov = "POMERROK" Then
            NewS = GlobalLib.PrelozTextSlovnik("Pomer za rok", "")
        ElseIf Mid(OldS, 1, 3) = "Mes" AndAlso IsNumeric(Mid(OldS, 4)) Then
            NewS = Mid(OldS, 4)
        Else
            NewS = OldS
        End If

    End Function

    ''' <summary>
    ''' Heading mapping for interruption-duration exports. TRVANIE and TRVANIECISLO are the time and
    ''' decimal forms of the same duration.
    ''' </summary>
    Private Function NazovStlpcaExp14(ByRef OldS As String, ByRef NewS As String) As String
        Dim Nazov As String
        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf Nazov = "PRIEZMENO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        ElseIf Nazov = "DATUM" Then
            NewS = GlobalLib.PrelozTextSlovnik("Dátum", "")
        ElseIf Nazov = "KODPRERUS" Then
            NewS = GlobalLib.PrelozTextSlovnik("Prerušenie", "")
        ElseIf Nazov = "SKRATKAPRERUS" Then
            NewS = GlobalLib.PrelozTextSlovnik("", "")
        ElseIf Nazov = "TRVANIE" Then
            NewS = GlobalLib.PrelozTextSlovnik("Trvanie", "")
        ElseIf Nazov = "TRVANIECISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Trvanie (des. č.)", "")
        Else
            NewS = OldS
        End If

    End Function

    ''' <summary>
    ''' There is no Else branch, so any column name not listed here leaves NewS exactly as the
    ''' caller passed it.
    ''' </summary>
    Private Function NazovStlpcaNeodprFond(ByRef OldS As String, ByRef NewS As String) As String
        Dim Nazov As String
        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ElseIf Nazov = "PRIEZMENO" Then
            NewS = GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        ElseIf Nazov = "FOND" Then
            NewS = GlobalLib.PrelozTextSlovnik("Fond", "")
        ElseIf Nazov = "ODPRACOVANESUM" Then
            NewS = GlobalLib.PrelozTextSlovnik("Odpracované", "")
        ElseIf Nazov = "NAHRADA" Then
            NewS = GlobalLib.PrelozTextSlovnik("Náhrada", "")
        ElseIf Nazov = "ROZDIELSUM" Then
            NewS = GlobalLib.PrelozTextSlovnik("RozdielSum", "")
        End If

    End Function

    ''' <summary>
    ''' Loads interruption records into DT, ordered by person, date and time, and returns False
    ''' after showing the error if loading fails. The query joins employee names twice: z1 for the
    ''' record's owner and z2 for the person in ZmenaVstup, returned as PRIEZMENOEVID. It also joins
    ''' the interruption catalogue for the abbreviation. WhereExt is appended verbatim as an extra
    ''' AND condition.
    ''' </summary>
    Private Function ExportPreruseni(ByRef DT As DataTable, OsCislo As String, WhereExt As String) As Boolean
        Dim Source As String
        Dim Where As String = ""
        Dim SQL As String

        ' With DB_RozsUzav set, the query also joins dsPoznamka and returns its TextPozn column,
        ' so the loaded table has one more column in this mode.
        If GlobalLib.Nastavenia.DB_RozsUzav Then
            Source = "SELECT dsVstup.OsCislo, (ltrim(rtrim(isnull(z1.Titul_p,'') + ' ' + z1.Priezvisko + ' ' + z1.Meno + ' ' + isnull(z1.Titul_z,'')))) as PRIEZMENO, dsVstup.VstupDat, dsVstup.VstupCas, dsVstup.KodSposobSnim, dsVstup.Prerusenie, p.SkratkaPrerus, (ltrim(rtrim(isnull(z2.Titul_p,'') + ' ' + z2.Priezvisko + ' ' + z2.Meno + ' ' + isnull(z2.Titul_z,'')))) as PRIEZMENOEVID,  dsPoznamka.TextPozn " &
    " FROM dsVstup LEFT JOIN dsZamestnanec z1 on dsVstup.OsCislo = z1.OsCislo " &
    "LEFT JOIN dsZamestnanec z2 on dsVstup.ZmenaVstup = z2.OsCislo " &
    "LEFT JOIN dsPrerusenie p on dsVstup.Prerusenie = p.KodPrerus " &
    "LEFT JOIN dsPoznamka on dsVstup.IDVstup = dsPoznamka.IDVStup "
        Else
            Source = "SELECT dsVstup.OsCislo, (ltrim(rtrim(isnull(z1.Titul_p,'') + ' ' + z1.Priezvisko + ' ' + z1.Meno + ' ' + isnull(z1.Titul_z,'')))) as PRIEZMENO, dsVstup.VstupDat, dsVstup.VstupCas, dsVstup.KodSposobSnim, dsVstup.Prerusenie, p.SkratkaPrerus, (ltrim(rtrim(isnull(z2.Titul_p,'') + ' ' + z2.Priezvisko + ' ' + z2.Meno + ' ' + isnull(z2.Titul_z,'')))) as PRIEZMENOEVID " &
" FROM dsVstup LEFT JOIN dsZamestnanec z1 on dsVstup.OsCislo = z1.OsCislo " &
  "LEFT JOIN dsZamestnanec z2 on dsVstup.ZmenaVstup = z2.OsCislo " &
    "LEFT JOIN dsPrerusenie p on dsVstup.Prerusenie = p.KodPrerus "
        End If

        ' Users whose access right is "0" or "Z" see only the given OsCislo, with quotes doubled
        ' for the SQL literal. Everyone else gets the shared access filter, built against alias z1
        ' so it applies to the record's owner.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Where = "(dsVstup.OsCislo ='" & Replace(OsCislo, "'", "''") & "') "
        Else
            Where = GlobalLib.WherePrePristupKZamestnancom("z1")
        End If

        ' The period bounds ObdobieOd and ObdobieDo are both inclusive.
        Dim c As String = " (VstupDat >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'  AND VstupDat <='" & _
                                 CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "')"
        ' The access filter may come back empty, in which case the date range alone forms the
        ' condition.
        If Where <> "" Then
            Where = Where & " AND " & c
        Else
            Where = c
        End If

        If WhereExt <> "" Then
            Where = Where & " AND " & WhereExt
        End If


        SQL = Source & " WHERE " & Where
        SQL = SQL & " ORDER BY dsVstup.OsCislo, VstupDat ASC, VstupCas ASC"

        Dim Vstup As New VstupOp
        Vstup.Init(dbConn, False, "", "", False)

        Try
            ' The old contents are cleared before loading, so after a failure the caller's table
            ' is left empty rather than holding stale rows.
            If DT IsNot Nothing Then
                DT.Clear()
            End If

            Vstup.LoadData(SQL)
            ' DT is ByRef, so the caller's variable is replaced by the loader's table instead of
            ' being filled in place.
            DT = Vstup.cisDataTable

        Catch ex1 As CalriTro.CDSException
            CGlobalFrm.MessageException(ex1)
            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-ExpPrer"))
            Cursor.Current = Cursors.Default
            Return False
        Finally
            Vstup = Nothing

        End Try

        Return True
    End Function


    ''' <summary>
    ''' Returns "*" if the person has any listed interruption recorded on the given date, otherwise
    ''' "". Each KodPrerus value in TableZoznam names a column of the daily overview row, and a
    ''' non-empty cell in that column counts as present.
    ''' </summary>
    Private Function VratPriznakExistPrer(datum As Date, ByRef TableZoznam As DataTable, ByVal OsCislo As String) As String
        Dim row1 As DataRow

        For Each row As DataRow In TableZoznam.Rows
            Dim ROWSPRER() As DataRow
            ' The day's row is found by person and date. A missing row or duplicate rows (any
            ' count other than one) count as no interruption.
            ROWSPRER = mTableDennyPrehlad.Select("OsCislo='" & Replace(OsCislo, "'", "''") & "' AND Datum='" & datum & "'")
            If ROWSPRER.Length = 1 Then
                row1 = ROWSPRER(0)
                If CStr(row1.Item(row.Item("KodPrerus")) & "") <> "" Then
                    VratPriznakExistPrer = "*"
                    Exit Function
                End If
            End If
        Next
        VratPriznakExistPrer = ""
    End Function


    ''' <summary>
    ''' Builds one line per interruption with a positive duration, as "abbreviation:  HH:MM", joined
    ''' with line breaks. Along the way it adds to three ByRef accumulators. A caller passes -1 for
    ''' pocetDniDov or pocetDniSc to switch that count off.
    ''' </summary>
    Private Function VratTrvaniaPreruseni(datum As Date, ByRef TableZoznamPrerus As DataTable, TableCisPrerus As DataTable, ByVal OsCislo As String, ByRef pocetDniDov As Decimal, ByRef pocetDniSc As Decimal, ByRef sumarPrerusNahrada As Decimal) As String
        Dim row As DataRow
        Dim ROWSPRER() As DataRow

        Dim s As String, TrvaniePrerus As String = ""
        Dim Skratka As String

        Dim fond As Decimal, trvanie As Decimal
        Dim prerusSC() As String = Nothing

        Dim i As Integer
        Dim bol As Boolean

        ' PrerusSC is a comma-separated list of codes. When the setting is empty, prerusSC stays
        ' Nothing and the SC day count below is skipped.
        If GlobalLib.Nastavenia.PrerusSC <> "" Then
            prerusSC = Split(GlobalLib.Nastavenia.PrerusSC, ",", -1, CompareMethod.Text)
        End If

        For Each row In TableZoznamPrerus.Rows
            bol = True
            ' When template 42 is selected, interruptions whose ZobrazPlus is "0" are left out of
            ' the text and out of all three totals.
            If lstSablony.SelectedIndex = 42 Then
                If row("ZobrazPlus") & "" = "0" Then
                    bol = False
                End If
            End If

            If bol Then


                ROWSPRER = mTableDennyPrehlad.Select("OsCislo='" & Replace(OsCislo, "'", "''") & "' AND Datum='" & datum & "'")
                If ROWSPRER.Length = 1 Then
                    Dim row1 = ROWSPRER(0)

                    s = row1.Item(row.Item("KodPrerus")) & ""
                    If s <> "" Then
                        ' Cells holding a zero duration are skipped, so "0:00" produces no line.
                        If HMTime.StringToSek(s) > 0 Then
                            ' The compensation total grows only for codes listed in
                            ' TableCisPrerus. If that table is Nothing, nothing is added.
                            If TableCisPrerus IsNot Nothing AndAlso TableCisPrerus.Select("KodPrerus='" & row.Item("KodPrerus") & "'").Length > 0 Then
                                sumarPrerusNahrada += HMTime.StringToDesCislo(s, -1)
                            End If
                            If TrvaniePrerus <> "" Then
                                TrvaniePrerus = TrvaniePrerus & vbNewLine
                            End If
                            Skratka = mDochZam.VratSkratkuPrerusenia(row("KodPrerus"), False)
                            TrvaniePrerus = TrvaniePrerus & Skratka & ":  " & HMTime.FormatHHMM(s)

                            ' Vacation days are the duration divided by that day's fund. For
                            ' example, a duration equal to half the fund adds 0.5 day, and one
                            ' equal to the whole fund adds 1.
                            If pocetDniDov > -1 Then
                                If row.Item("KodPrerus") = GlobalLib.Nastavenia.PrerusDOV Then
                                    fond = HMTime.StringToDesCislo(row1.Item("Fond") & "", -1)
                                    trvanie = HMTime.StringToDesCislo(s, -1)
                                    pocetDniDov += trvanie / fond
                                End If
                            End If

                            ' The inner loop has no early exit, so a code listed twice in PrerusSC
                            ' adds its days twice.
                            If pocetDniSc > -1 AndAlso prerusSC IsNot Nothing Then
                                For i = 0 To prerusSC.Length - 1
                                    If row.Item("KodPrerus") = prerusSC(i) Then
                                        fond = HMTime.StringToDesCislo(row1.Item("Fond") & "", -1)
                                        trvanie = HMTime.StringToDesCislo(s, -1)
                                        pocetDniSc += trvanie / fond
                                    End If
                                Next
                            End If

                        End If
                    End If
                End If
            End If
        Next

        VratTrvaniaPreruseni = TrvaniePrerus
    End Function

    ''' <summary>
    ''' Same lookup as VratTrvaniaPreruseni, but with no template filter and no totals. Entries are
    ''' joined with ", " on a single line, for example "abbreviation: HH:MM, abbreviation: HH:MM".
    ''' </summary>
    Private Function VratTrvaniaPreruseni2(datum As Date, ByRef TableZoznamPrerus As DataTable, ByVal OsCislo As String) As String
        Dim row As DataRow
        Dim ROWSPRER() As DataRow

        Dim s As String, TrvaniePrerus As String = ""
        Dim Skratka As String

        For Each row In TableZoznamPrerus.Rows
            ROWSPRER = mTableDennyPrehlad.Select("OsCislo='" & Replace(OsCislo, "'", "''") & "' AND Datum='" & datum & "'")
            If ROWSPRER.Length = 1 Then
                Dim row1 = ROWSPRER(0)

                s = row1.Item(row.Item("KodPrerus")) & ""
                If s <> "" Then
                    If HMTime.StringToSek(s) > 0 Then
                        If TrvaniePrerus <> "" Then
                            TrvaniePrerus = TrvaniePrerus & ", "
                        End If
                        Skratka = mDochZam.VratSkratkuPrerusenia(row("KodPrerus"), False)
                        TrvaniePrerus = TrvaniePrerus & Skratka & ": " & HMTime.FormatHHMM(s)

                    End If
                End If
            End If
        Next

        VratTrvaniaPreruseni2 = TrvaniePrerus
    End Function

    ''' <summary>
    ''' Sets Sirka to the width for a daily-overview column. Exact names are tested first, then any
    ''' name starting with "DEN" (the day columns) gets 6. Everything else gets 20.
    ''' </summary>
    Private Function SirkaStlpcaDennyPrehlad(ByRef OldS As String, ByRef Sirka As Integer) As String
        Dim Nazov As String

        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            Sirka = 15
        ElseIf Nazov = "PRIEZMENO" Then
            Sirka = 20
        ElseIf Nazov = "KODKAL" Then
            Sirka = 15
        ElseIf Nazov = "X1" Then
            Sirka = 10
        ElseIf Nazov = "X2" OrElse Nazov = "X3" Then
            Sirka = 5
        ElseIf Nazov = "PD" Then
            Sirka = 5
        ElseIf Nazov = "PH" Then
            Sirka = 5
        ElseIf InStr(OldS.ToUpper, "DEN") = 1 Then
            Sirka = 6
        Else
            Sirka = 20
        End If

    End Function
    ''' <summary>
    ''' Widths for this export: 15 for the personal number, 20 for the name, 4 for each DEN column,
    ''' 8 for any other column.
    ''' </summary>
    Private Function SirkaStlpcaExport23(ByRef OldS As String, ByRef Sirka As Integer) As String
        Dim Nazov As String

        Nazov = OldS.ToUpper

        If Nazov = "OSCISLO" Then
            Sirka = 15
        ElseIf Nazov = "PRIEZMENO" Then
            Sirka = 20
        ElseIf InStr(OldS.ToUpper, "DEN") = 1 Then
            Sirka = 4
        Else
            Sirka = 8
        End If

    End Function

    ''' <summary>
    ''' Same layout as SirkaStlpcaExport3341, except that day columns are 3 wide instead of 4.
    ''' </summary>
    Private Function SirkaStlpcaExport27(ByRef OldS As String, ByRef Sirka As Integer) As String
        Dim Nazov As String

        Nazov = OldS.ToUpper

        If Nazov = "PC" Then
            Sirka = 3
        ElseIf Nazov = "OSCISLO" Then
            Sirka = 5
        ElseIf Nazov = "PRIEZMENO" Then
            Sirka = 20
        ElseIf Nazov = "NAZOVORG" Then
            Sirka = 8
        ElseIf InStr(OldS.ToUpper, "DEN") = 1 Then
            Sirka = 3
        Else
            Sirka = 5
        End If

    End Function

    ''' <summary>
    ''' PC, OSCISLO, PRIEZMENO and NAZOVORG get fixed widths. DEN-prefixed day columns get 4, and
    ''' all remaining columns get 5.
    ''' </summary>
    Private Function SirkaStlpcaExport3341(ByRef OldS As String, ByRef Sirka As Integer) As String
        Dim Nazov As String

        Nazov = OldS.ToUpper

        If Nazov = "PC" Then
            Sirka = 3
        ElseIf Nazov = "OSCISLO" Then
            Sirka = 5
        ElseIf Nazov = "PRIEZMENO" Then
            Sirka = 20
        ElseIf Nazov = "NAZOVORG" Then
            Sirka = 8
        ElseIf InStr(OldS.ToUpper, "DEN") = 1 Then
            Sirka = 4
        Else
            Sirka = 5
        End If

    End Function

    ''' <summary>
    ''' Unlike the other width functions, there is no default branch, so an unlisted column leaves
    ''' Sirka as the caller passed it.
    ''' </summary>
    Private Function SirkaStlpcaExport34(ByRef OldS As String, ByRef Sirka As Integer) As String
        Dim Nazov As String

        Nazov = OldS.ToUpper

        If Nazov = "PC" Then
            Sirka = 3
        ElseIf Nazov = "OSCISLO" Then
            Sirka = 5
        ElseIf Nazov = "PRIEZMENO" Then
            Sirka = 20
        ElseIf Nazov = "NAZOVORG" Then
            Sirka = 8
        ElseIf InStr(OldS.ToUpper, "DEN") = 1 Then
            ' Day columns are 5 wide here, the widest of the day widths in these exports apart
            ' from the daily overview.
            Sirka = 5
        End If

    End Function

End Class
