' Builds SQL WHERE fragments that limit which employee rows and which organizational-unit rows the
' logged-in user can reach, reading everything from the shared Nastavenia settings and its
' NastaveniaPrihlasZam object rather than from parameters. Each function first checks the
' PristPrava code for early exits, then uses an organizational-unit or group branch chosen by
' PPVedOS. When PrPZoznam is "1", the DataTables of assigned codes become IN lists for exact codes
' and LIKE prefix tests for rows whose Podriad is "1". Every embedded value passes through
' SqlText, and those settings and tables must be filled before any call, since they are read at
' call time.
Partial Public Class CGlobalLibrary

    'Private Shared Function SqlText(Hodnota As Object) As String   'deklarovane v CGlobalLibrary.PristupNaUtvareASkupiny.vb
        '' Doubles every single quote so the value stays inside its SQL literal: O'Neil becomes
        '' O''Neil. A null value becomes an empty literal.
        'Return Convert.ToString(Hodnota).Replace("'", "''")
    'End Function

#Region "Filtrovacie podmienky pre prístup k zamestnancom Buď priamo alebo na základe potvrdeného oprávnenia"
    ''' <summary>
    ''' Returns the filter for reading employee rows; for every PristPrava value other than "4", "5"
    ''' and "6" the result is non-empty, because each remaining path assigns a prefix test or, in
    ''' list mode, always adds the user's own OsCislo.
    ''' </summary>
    Function WherePrePristupKZamestnancom(Optional TableName As String = "") As String
        ' A non-empty TableName gets a dot appended so every column is qualified: "z" yields
        ' "z.OsCislo", while the default empty name leaves columns unqualified.
        If TableName <> "" Then
            TableName = TableName & "."
        End If

        ' Rights "4", "5" and "6" return an empty string, which adds no condition at all.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then WherePrePristupKZamestnancom = "" : Exit Function
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then WherePrePristupKZamestnancom = "" : Exit Function
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then WherePrePristupKZamestnancom = "" : Exit Function

        ' Rights "0" and "Z" narrow the result to the user's own employee row only.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            WherePrePristupKZamestnancom = TableName & "OsCislo = '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            Exit Function
        End If

        ' These locals start as Nothing, and VB string comparison treats Nothing as equal to "",
        ' so the <> "" tests below work before any assignment.
        Dim Where, WhereOrg, WhereOrgPod, WhereSkup, WhereSkupPod, WhereOS As String
        If Nastavenia.PPVedOS = "1" Then
            If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
                ' A missing or empty org table leaves Where unassigned here; the list-mode block
                ' further down still adds the user's own OsCislo.
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg Is Nothing Then

                Else
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows.Count > 0 Then
                        'WhereOrg
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            ' Rows not marked Podriad "1" are collected as exact codes for an IN
                            ' list; the second loop handles the marked rows as prefixes.
                            If r("Podriad") <> "1" Then
                                If WhereOrg <> "" Then
                                    WhereOrg = WhereOrg & ","
                                End If
                                WhereOrg = WhereOrg & "'" & SqlText(r("KodOrg")) & "'"
                            End If
                        Next
                        If WhereOrg <> "" Then
                            WhereOrg = TableName & "KodOrg IN (" & WhereOrg & ")"
                        End If
                        'WhereOrgPod
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            If r("Podriad") = "1" Then
                                If WhereOrgPod <> "" Then
                                    WhereOrgPod = WhereOrgPod & " OR "
                                End If
                                ' A marked row with code C becomes KodOrg like 'C%', so C itself
                                ' and every code starting with C match; several such rows are
                                ' joined with OR.
                                WhereOrgPod = WhereOrgPod & TableName & "KodOrg like '" & SqlText(r("KodOrg")) & "%'"
                            End If
                        Next
                        If WhereOrgPod <> "" Then
                            WhereOrgPod = "(" & WhereOrgPod & ")"
                        End If
                        ' With rows A1 and B2 unmarked and C marked, and TableName "z", Where
                        ' becomes (z.KodOrg IN ('A1','B2')) OR (z.KodOrg like 'C%').
                        If WhereOrg <> "" Then Where = WhereOrg
                        If WhereOrgPod <> "" Then
                            If Where <> "" Then
                                Where = "(" & Where & ") OR " & WhereOrgPod
                            Else
                                Where = WhereOrgPod
                            End If
                        End If
                    End If
                End If
            Else
                ' Outside list mode the user's own OrgClen is used as a prefix, so OrgClen "12"
                ' matches codes 12, 120 and 1234.
                Where = TableName & "KodOrg like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OrgClen) & "%'"
            End If
        Else
            If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
                ' In the group branch a missing or empty group table falls back to the user's own
                ' OsCislo, which the list-mode block later ORs in a second time.
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup Is Nothing Then
                    Where = TableName & "OsCislo = '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                Else
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows.Count = 0 Then
                        Where = TableName & "OsCislo = '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                    Else
                        'WhereSkup
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            If r("Podriad") <> "1" Then
                                If WhereSkup <> "" Then
                                    WhereSkup = WhereSkup & ","
                                End If
                                WhereSkup = WhereSkup & "'" & SqlText(r("KodSkup")) & "'"
                            End If
                        Next
                        If WhereSkup <> "" Then
                            WhereSkup = TableName & "KodSkup IN (" & WhereSkup & ")"
                        End If
                        'WhereSkupPod
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            ' Same split as the org branch: unmarked groups go into an IN list,
                            ' groups marked Podriad "1" become KodSkup prefix tests.
                            If r("Podriad") = "1" Then
                                If WhereSkupPod <> "" Then
                                    WhereSkupPod = WhereSkupPod & " OR "
                                End If
                                WhereSkupPod = WhereSkupPod & TableName & "KodSkup like '" & SqlText(r("KodSkup")) & "%'"
                            End If
                        Next
                        If WhereSkupPod <> "" Then
                            WhereSkupPod = "(" & WhereSkupPod & ")"
                        End If
                        If WhereSkup <> "" Then Where = WhereSkup
                        If WhereSkupPod <> "" Then
                            If Where <> "" Then
                                Where = "(" & Where & ") OR " & WhereSkupPod
                            Else
                                Where = WhereSkupPod
                            End If
                        End If
                    End If
                End If
            Else
                ' Outside list mode the group filter uses the user's own KodSkup as a code prefix.
                Where = TableName & "KodSkup like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.KodSkup) & "%'"
            End If
        End If

        ' List mode adds individually listed employees (column OsCisloL) and the user's own number
        ' to whatever org or group filter was built above.
        If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
            'WhereOS
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamList Is Nothing Then
            Else
                For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                    If WhereOS <> "" Then
                        WhereOS = WhereOS & ","
                    End If
                    ' Every row of TableZoznamList is added with no Podriad check.
                    WhereOS = WhereOS & "'" & SqlText(r("OsCisloL")) & "'"
                Next
            End If
            If WhereOS <> "" Then
                WhereOS = TableName & "OsCislo IN (" & WhereOS & ")"
                If Where <> "" Then
                    ' Both parts are parenthesized so the OR cannot bind into the IN list or the
                    ' prefix alternatives.
                    Where = "(" & Where & ") OR (" & WhereOS & ")"
                Else
                    Where = WhereOS
                End If
            End If
            If Where <> "" Then
                ' The user's own OsCislo is always ORed in here, so in list mode the user always
                ' sees their own row.
                Where = "(" & Where & ") OR (" & TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "')"
            Else
                Where = TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            End If
            ' The outer parentheses let callers join the result with AND without breaking the OR
            ' chain.
            If Where <> "" Then Where = "(" & Where & ")"
        End If

        ' Outside list mode this is the bare prefix test; in list mode it is the fully
        ' parenthesized OR expression.
        WherePrePristupKZamestnancom = Where

    End Function

    ''' <summary>
    ''' Returns the stricter filter used by this second variant: several rights that allow reading
    ''' here yield "0=1", and the user's own row is included only for rights "Z" and "3".
    ''' </summary>
    Function WherePrePristupKZamestnancomPreOpravu(Optional TableName As String = "") As String
        If TableName <> "" Then
            TableName = TableName & "."
        End If

        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then WherePrePristupKZamestnancomPreOpravu = "" : Exit Function
        ' Unlike the read filter, rights "5" returns "0=1", a condition no row satisfies, while
        ' "4" and "6" still add no condition.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then WherePrePristupKZamestnancomPreOpravu = "0=1" : Exit Function
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then WherePrePristupKZamestnancomPreOpravu = "" : Exit Function

        ' Rights "0" allows no rows in this variant, although the read filter gives it the user's
        ' own row.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
            WherePrePristupKZamestnancomPreOpravu = "0=1"
            Exit Function
        End If

        ' Rights "Z" keeps access to the user's own row only, exactly as in the read filter.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            WherePrePristupKZamestnancomPreOpravu = TableName & "OsCislo = '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            Exit Function
        End If

        ' Rights "1" also allows no rows here; it reaches the list logic only in the read filter.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
            WherePrePristupKZamestnancomPreOpravu = "0=1"
            Exit Function
        End If

        Dim Where, WhereOrg, WhereOrgPod, WhereSkup, WhereSkupPod, WhereOS As String
        If Nastavenia.PPVedOS = "1" Then
            If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg Is Nothing Then

                Else
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows.Count > 0 Then
                        'WhereOrg
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            If r("Podriad") <> "1" Then
                                If WhereOrg <> "" Then
                                    WhereOrg = WhereOrg & ","
                                End If
                                WhereOrg = WhereOrg & "'" & SqlText(r("KodOrg")) & "'"
                            End If
                        Next
                        If WhereOrg <> "" Then
                            WhereOrg = TableName & "KodOrg IN (" & WhereOrg & ")"
                        End If
                        'WhereOrgPod
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            If r("Podriad") = "1" Then
                                If WhereOrgPod <> "" Then
                                    WhereOrgPod = WhereOrgPod & " OR "
                                End If
                                WhereOrgPod = WhereOrgPod & TableName & "KodOrg like '" & SqlText(r("KodOrg")) & "%'"
                            End If
                        Next
                        If WhereOrgPod <> "" Then
                            WhereOrgPod = "(" & WhereOrgPod & ")"
                        End If
                        If WhereOrg <> "" Then Where = WhereOrg
                        If WhereOrgPod <> "" Then
                            If Where <> "" Then
                                ' Joined without extra parentheses around Where; an IN test is a
                                ' single predicate and WhereOrgPod is already parenthesized, so OR
                                ' precedence is unaffected.
                                Where = Where & " OR " & WhereOrgPod
                            Else
                                Where = WhereOrgPod
                            End If
                        End If
                    End If
                End If
            Else
                Where = TableName & "KodOrg like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OrgClen) & "%'"
            End If
        Else
            If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
                ' Unlike the read filter, a missing or empty group table leaves Where empty
                ' instead of falling back to the user's own OsCislo.
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup Is Nothing Then

                Else
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows.Count > 0 Then
                        'WhereSkup
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            If r("Podriad") <> "1" Then
                                If WhereSkup <> "" Then
                                    WhereSkup = WhereSkup & ","
                                End If
                                WhereSkup = WhereSkup & "'" & SqlText(r("KodSkup")) & "'"
                            End If
                        Next
                        If WhereSkup <> "" Then
                            WhereSkup = TableName & "KodSkup IN (" & WhereSkup & ")"
                        End If
                        'WhereSkupPod
                        For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            If r("Podriad") = "1" Then
                                If WhereSkupPod <> "" Then
                                    WhereSkupPod = WhereSkupPod & " OR "
                                End If
                                WhereSkupPod = WhereSkupPod & TableName & "KodSkup like '" & SqlText(r("KodSkup")) & "%'"
                            End If
                        Next
                        If WhereSkupPod <> "" Then
                            WhereSkupPod = "(" & WhereSkupPod & ")"
                        End If
                        If WhereSkup <> "" Then Where = WhereSkup
                        If WhereSkupPod <> "" Then
                            If Where <> "" Then
                                Where = Where & " OR " & WhereSkupPod
                            Else
                                Where = WhereSkupPod
                            End If
                        End If
                    End If
                End If
            Else
                Where = TableName & "KodSkup like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.KodSkup) & "%'"
            End If
        End If

        ' In list mode the individually listed employees are ORed in, but the user's own number is
        ' not added unconditionally as in the read filter.
        If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
            'WhereOS
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamList Is Nothing Then
            Else
                For Each r As System.Data.DataRow In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                    If WhereOS <> "" Then
                        WhereOS = WhereOS & ","
                    End If
                    WhereOS = WhereOS & "'" & SqlText(r("OsCisloL")) & "'"
                Next
            End If
            ' Only rights "3" appends the user's own OsCislo to the IN list: with listed 123 and
            ' own 007 the list becomes OsCislo IN ('123','007').
            If Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                If WhereOS <> "" Then
                    WhereOS = WhereOS & ","
                End If
                WhereOS = WhereOS & "'" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            End If
            If WhereOS <> "" Then
                WhereOS = TableName & "OsCislo IN (" & WhereOS & ")"
                If Where <> "" Then
                    Where = "(" & Where & ") OR (" & WhereOS & ")"
                Else
                    Where = WhereOS
                End If
            End If
            ' Wrapped so the AND added for rights "2" below applies to the whole OR expression.
            If Where <> "" Then Where = "(" & Where & ")"
        End If

        ' Rights "2" excludes the user's own row from whatever was built; if nothing was built,
        ' "0=1" is returned so the filter does not become unrestricted.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
            If Where <> "" Then
                Where = "(" & Where & ") AND " & TableName & "OsCislo<>'" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            Else
                Where = "0=1"
            End If
        End If

        ' For rights other than "2", Where may still be Nothing when list mode found no tables,
        ' and callers receive it unchanged.
        WherePrePristupKZamestnancomPreOpravu = Where

    End Function

    ''' <summary>
    ''' Returns a filter on KodOrg for organizational-unit rows, with unqualified column names since
    ''' there is no TableName parameter.
    ''' </summary>
    Function WherePrePristupNaOrgUtvar() As String
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then WherePrePristupNaOrgUtvar = "" : Exit Function
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then WherePrePristupNaOrgUtvar = "" : Exit Function
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then WherePrePristupNaOrgUtvar = "" : Exit Function

        ' Rights "0" and "Z" see only their own unit, matched exactly by OrgClen rather than as a
        ' prefix.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            WherePrePristupNaOrgUtvar = "KodOrg = '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OrgClen) & "'"
            Exit Function
        End If

        Dim Where, WherePriame, WhereOrgPod, WherePriameZam As String
        If Nastavenia.PrPZoznam = "1" Then      'uplatňovat zoznamy pod kt. zaradený zamestnanec nadriadeného
            ' bNijaký records that the org table gives nothing; only when the table of units in
            ' TableZoznamOrgZam is also missing or empty does the function return "0=1".
            Dim bNijaký As Boolean = False
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg Is Nothing Then
                bNijaký = True
            Else
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows.Count = 0 Then
                    bNijaký = True
                End If
            End If
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrgZam Is Nothing Then
                If bNijaký = True Then
                    WherePrePristupNaOrgUtvar = "0=1"
                    Exit Function
                End If
            Else
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrgZam.Rows.Count = 0 Then
                    If bNijaký = True Then
                        WherePrePristupNaOrgUtvar = "0=1"
                        Exit Function
                    End If
                Else
                    Dim r As System.Data.DataRow
                    'WherePriameZam
                    For Each r In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrgZam.Rows
                        If WherePriameZam <> "" Then
                            WherePriameZam = WherePriameZam & ","
                        End If
                        WherePriameZam = WherePriameZam & "'" & SqlText(r("KodOrg")) & "'"
                    Next
                    If WherePriameZam <> "" Then
                        WherePriameZam = "KodOrg IN (" & WherePriameZam & ")"
                    End If
                End If
            End If
            'WherePriame
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg Is Nothing Then
            Else
                Dim r As System.Data.DataRow
                ' Unmarked rows of TableZoznamOrg become further exact codes in a separate IN
                ' list.
                For Each r In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                    If r("Podriad") <> "1" Then
                        If WherePriame <> "" Then
                            WherePriame = WherePriame & ","
                        End If
                        WherePriame = WherePriame & "'" & SqlText(r("KodOrg")) & "'"
                    End If
                Next
                If WherePriame <> "" Then
                    WherePriame = "KodOrg IN (" & WherePriame & ")"
                End If
            End If
            ' The two IN lists are joined with OR: TableZoznamOrgZam code X and unmarked
            ' TableZoznamOrg code A give KodOrg IN ('A') OR KodOrg IN ('X').
            If WherePriameZam <> "" Then
                If WherePriame <> "" Then WherePriame = WherePriame & " OR "
                WherePriame = WherePriame & WherePriameZam
            End If

            'WhereOrgPod
            If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg Is Nothing Then
            Else
                Dim r As System.Data.DataRow
                ' Rows marked Podriad "1" become KodOrg prefix tests, as in the employee filters.
                For Each r In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                    If r("Podriad") = "1" Then
                        If WhereOrgPod <> "" Then
                            WhereOrgPod = WhereOrgPod & " OR "
                        End If
                        WhereOrgPod = WhereOrgPod & "KodOrg like '" & SqlText(r("KodOrg")) & "%'"
                    End If
                Next
                If WhereOrgPod <> "" Then
                    WhereOrgPod = "(" & WhereOrgPod & ")"
                End If
            End If
            If WherePriame <> "" Then Where = WherePriame
            If WhereOrgPod <> "" Then
                If Where <> "" Then
                    ' The exact-code part is parenthesized before the OR so the two IN lists and
                    ' the prefix group form one alternative chain.
                    Where = "(" & Where & ") OR " & WhereOrgPod
                Else
                    Where = WhereOrgPod
                End If
            End If
        Else
            ' Outside list mode the user's OrgClen is a prefix, so the user's unit and every code
            ' starting with it match.
            Where = "KodOrg like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OrgClen) & "%'"
        End If

        ' In list mode, if either table had rows but neither produced a code, Where stays Nothing
        ' and is returned as such.
        WherePrePristupNaOrgUtvar = Where

    End Function
#End Region

End Class
