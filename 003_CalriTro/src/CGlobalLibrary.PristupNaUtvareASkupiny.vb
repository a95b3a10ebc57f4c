' Builds SQL WHERE-clause fragments that limit employee queries to the org units (KodOrg) or
' employee groups (KodSkup) the logged-in employee may see. Each public method reads shared
' settings from Nastavenia: the access code PristPrava, the mode switch PPVedOS ("1" for org
' units, "0" for groups), the switch PrPZoznam for explicit permission lists, and the permission
' tables TableZoznamOrg, TableZoznamSkup and TableZoznamList. The result is a condition string,
' optionally qualified with a table alias, and "0=1" stands for "show nothing". Each code and
' personal number placed inside quotes goes through SqlText first.
Imports System.Data.SqlClient

Partial Public Class CGlobalLibrary

#Region "Select"
    ''' <summary>
    ''' Turns any value into text for a quoted SQL literal by doubling single quotes, so O'Neil
    ''' becomes O''Neil. Nothing and DBNull become an empty string. Percent and underscore are left
    ''' unchanged, so they still act as wildcards inside a LIKE.
    ''' </summary>
    Private Shared Function SqlText(ByVal hodnota As Object) As String
        Return Convert.ToString(hodnota).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Chooses the org or group filter from PPVedOS, so one selected code (VybranyKodOrgSkup) can
    ''' mean either kind. Unlike the two methods below, it narrows by the employee's own org unit
    ''' when no explicit list is used, excludes the employee's own record for code "2", and returns
    ''' "0=1" for code "1".
    ''' </summary>
    Public Function WherePrePristupKZamestnancomNaUtvarePreOpravu(ByVal VybranyKodOrgSkup As String, ByVal AjPodriadeneUtvary As Boolean, ByVal TableName As String) As String
        Dim rowZoznamOrg As DataRow
        Dim rowZoznamList As DataRow
        Dim Osobne_cisla As String
        Dim Skupiny_zamestnancov As String

        ' The alias gets its dot here, so "Z" yields conditions like Z.KodOrg. An empty alias
        ' leaves the column names bare. The alias itself is not escaped.
        If TableName <> "" Then TableName = TableName & "."
        Dim LenPodriadene As String
        LenPodriadene = ""
        ' With subordinates wanted, the LIKE becomes a prefix match. For example, "12" with "%"
        ' also matches "1201". Without it, the LIKE matches only the whole value.
        If AjPodriadeneUtvary Then
            LenPodriadene = "%"
        Else
            LenPodriadene = ""
        End If

        ' Codes "4", "5" and "6" skip all permission tables and filter on KodOrg even in group
        ' mode. For example, TableName "Z", code "12" and subordinates give Z.KodOrg like '12%'.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrgSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrgSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrgSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Return "0=1"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
            Return "0=1"
        End If


        ' Osobne_cisla and Skupiny_zamestnancov start as Nothing. VB compares Nothing equal to "",
        ' so the first appended number gets no leading comma.
        Dim str As String = ""
        If Nastavenia.PPVedOS = "1" Then
            If Nastavenia.PrPZoznam = "1" Then
                ' The org table takes priority. The employee list is used only when the org table
                ' is missing or empty.
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows.Count > 0 Then
                    For Each rowZoznamOrg In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                        If AjPodriadeneUtvary Then
                            ' Only the first row with exactly the selected code counts. Its
                            ' Podriad flag decides whether subordinates are really allowed:
                            ' anything other than "1" forces an exact match even if the caller
                            ' asked for subordinates.
                            If rowZoznamOrg.Item("KodOrg") = VybranyKodOrgSkup Then
                                If rowZoznamOrg.Item("Podriad") <> "1" Then
                                    str = TableName & "KodOrg = '" & SqlText(VybranyKodOrgSkup) & "'"
                                    Exit For
                                Else
                                    str = TableName & "KodOrg like '" & SqlText(VybranyKodOrgSkup) & LenPodriadene & "'"
                                    Exit For
                                End If
                            End If
                        Else
                            If rowZoznamOrg.Item("KodOrg") = VybranyKodOrgSkup Then
                                str = TableName & "KodOrg = '" & SqlText(VybranyKodOrgSkup) & "'"
                                Exit For
                            End If
                        End If
                    Next
                ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamList IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows.Count > 0 Then
                    ' Builds a comma-separated list of quoted personal numbers. For example, rows
                    ' with OsCisloL 101 and 102 yield Z.OsCislo in ('101','102').
                    For Each rowZoznamList In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                        If AjPodriadeneUtvary Then
                            ' InStr returning 1 means the row's KodOrg starts with the selected
                            ' code, so units below it are included. An empty selected code also
                            ' gives 1, so every row matches.
                            If InStr(rowZoznamList.Item("KodOrg"), VybranyKodOrgSkup) = 1 Then
                                If Osobne_cisla <> "" Then
                                    Osobne_cisla = Osobne_cisla & ","
                                End If
                                Osobne_cisla = Osobne_cisla & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                            End If
                        Else
                            If rowZoznamList.Item("KodOrg") = VybranyKodOrgSkup Then
                                If Osobne_cisla <> "" Then
                                    Osobne_cisla = Osobne_cisla & ","
                                End If
                                Osobne_cisla = Osobne_cisla & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                            End If

                        End If
                    Next
                    If Osobne_cisla <> "" Then
                        str = TableName & "OsCislo in (" & Osobne_cisla & ")"
                    End If
                End If
                ' Code "3" also lets the employees see their own record when the selected unit is
                ' their own. The OR is bracketed so it cannot merge with conditions the caller
                ' adds. An example result is (Z.OsCislo in ('101')) OR Z.OsCislo='7'.
                If Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                    If Nastavenia.NastaveniaPrihlasZam.OrgClen = VybranyKodOrgSkup Then
                        If str <> "" Then
                            str = "(" & str & ") OR "
                        End If
                        str = str & TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                    End If
                End If
                ' When neither table nor the own-record rule produced anything, the filter matches
                ' no rows rather than all rows.
                If str = "" Then str = "0=1"
            Else
                ' Without explicit lists, the filter ignores the selected code and uses the
                ' employee's own org unit (OrgClen) as a prefix.
                str = TableName & "KodOrg like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OrgClen) & "%'"
            End If
            ' Code "2" removes the employee's own record. str is never empty here, so the
            ' bracketed AND always applies. For example, (0=1) AND Z.OsCislo <> '7' still matches
            ' nothing.
            If Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                If str <> "" Then
                    str = "(" & str & ") AND "
                End If
                str = str & TableName & "OsCislo <> '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            End If
        ElseIf Nastavenia.PPVedOS = "0" Then
            ' Group mode mirrors the org branch above, with KodSkup and TableZoznamSkup in place
            ' of KodOrg and TableZoznamOrg. The employee list still contributes personal numbers,
            ' now matched on its KodSkup column.
            If Nastavenia.PrPZoznam = "1" Then
                If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows.Count > 0 Then
                    For Each rowZoznamOrg In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                        If AjPodriadeneUtvary Then
                            If rowZoznamOrg.Item("KodSkup") = VybranyKodOrgSkup Then
                                If rowZoznamOrg.Item("Podriad") <> "1" Then
                                    str = TableName & "KodSkup = '" & SqlText(VybranyKodOrgSkup) & "'"
                                    Exit For
                                Else
                                    str = TableName & "KodSkup like '" & SqlText(VybranyKodOrgSkup) & LenPodriadene & "'"
                                    Exit For
                                End If
                            End If
                        Else
                            If rowZoznamOrg.Item("KodSkup") = VybranyKodOrgSkup Then
                                str = TableName & "KodSkup = '" & SqlText(VybranyKodOrgSkup) & "'"
                                Exit For
                            End If
                        End If
                    Next
                ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamList IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows.Count > 0 Then
                    For Each rowZoznamList In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                        If AjPodriadeneUtvary Then
                            ' Prefix match on the group code, so subgroups whose codes start with
                            ' the selected code are included.
                            If InStr(rowZoznamList.Item("KodSkup"), VybranyKodOrgSkup) = 1 Then
                                If Skupiny_zamestnancov <> "" Then
                                    Skupiny_zamestnancov = Skupiny_zamestnancov & ","
                                End If
                                Skupiny_zamestnancov = Skupiny_zamestnancov & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                            End If
                        Else
                            If rowZoznamList.Item("KodSkup") = VybranyKodOrgSkup Then
                                If Skupiny_zamestnancov <> "" Then
                                    Skupiny_zamestnancov = Skupiny_zamestnancov & ","
                                End If
                                Skupiny_zamestnancov = Skupiny_zamestnancov & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                            End If
                        End If
                    Next
                    If Skupiny_zamestnancov <> "" Then
                        str = TableName & "OsCislo in (" & Skupiny_zamestnancov & ")"
                    End If
                End If
                ' Code "3" adds the employee's own record only when the selected group is the
                ' employee's own KodSkup.
                If Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                    If Nastavenia.NastaveniaPrihlasZam.KodSkup = VybranyKodOrgSkup Then
                        If str <> "" Then
                            str = "(" & str & ") OR "
                        End If
                        str = str & TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                    End If
                End If
                If str = "" Then str = "0=1"
            Else
                ' Without explicit lists, the employee's own group code is used as a prefix, and
                ' the selected group is ignored.
                str = TableName & "KodSkup like '" & SqlText(Nastavenia.NastaveniaPrihlasZam.KodSkup) & "%'"
            End If
            If Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                If str <> "" Then
                    str = "(" & str & ") AND "
                End If
                str = str & TableName & "OsCislo <> '" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
            End If
        Else
            ' A PPVedOS value other than "0" or "1" shows nothing.
            Return "0=1"
        End If
        Return str
    End Function

    ''' <summary>
    ''' Org-unit-only filter for codes "1" to "3". Unlike the method above, it works only in org
    ''' mode (PPVedOS "1"), never excludes the employee's own record, and filters on the selected
    ''' code itself when no explicit lists are used.
    ''' </summary>
    Public Function WherePrePristupKZamestnancomNaUtvare(ByVal VybranyKodOrg As String, ByVal AjPodriadeneUtvary As Boolean, ByVal TableName As String) As String
        Dim rowZoznamOrg As DataRow
        Dim rowZoznamList As DataRow
        Dim Osobne_cisla As String
        Dim ResultWherePre As String
        If TableName <> "" Then TableName = TableName & "."
        Dim LenPodriadene As String
        LenPodriadene = ""
        If AjPodriadeneUtvary Then
            LenPodriadene = "%"
        Else
            LenPodriadene = ""
        End If

        ' As above, codes "4", "5" and "6" bypass the permission tables. For example, code "12"
        ' without subordinates gives KodOrg like '12'.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrg) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrg) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
            Return TableName & "KodOrg like '" & SqlText(VybranyKodOrg) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Return "0=1"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            ' Group mode is not handled here, so any PPVedOS other than "1" shows nothing.
            If Nastavenia.PPVedOS = "1" Then
                If Nastavenia.PrPZoznam = "1" Then
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows.Count > 0 Then
                        For Each rowZoznamOrg In Nastavenia.NastaveniaPrihlasZam.TableZoznamOrg.Rows
                            If AjPodriadeneUtvary Then
                                If rowZoznamOrg.Item("KodOrg") = VybranyKodOrg Then
                                    If rowZoznamOrg.Item("Podriad") <> "1" Then
                                        ResultWherePre = TableName & "KodOrg = '" & SqlText(VybranyKodOrg) & "'"
                                        Exit For
                                    Else
                                        ResultWherePre = TableName & "KodOrg like '" & SqlText(VybranyKodOrg) & LenPodriadene & "'"
                                        Exit For
                                    End If
                                End If
                            Else
                                ' Without subordinates, a permitted unit whose Podriad is "1" also
                                ' grants any unit below it. The row matches when the selected code
                                ' starts with the row's code: row "12" grants selected "1205",
                                ' which is then filtered exactly.
                                If rowZoznamOrg.Item("Podriad") = "1" Then
                                    If InStr(VybranyKodOrg, rowZoznamOrg.Item("KodOrg") & "") = 1 Then
                                        ResultWherePre = TableName & "KodOrg = '" & SqlText(VybranyKodOrg) & "'"
                                        Exit For
                                    End If
                                ElseIf rowZoznamOrg.Item("KodOrg") = VybranyKodOrg Then
                                    ResultWherePre = TableName & "KodOrg = '" & SqlText(VybranyKodOrg) & "'"
                                    Exit For
                                End If
                            End If
                        Next
                        ' This branch returns at once, so the own-record rule below is applied
                        ' only on the employee-list path. No match gives "0 = 1".
                        If ResultWherePre = "" Then ResultWherePre = "0 = 1"
                        Return ResultWherePre
                    ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamList IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows.Count > 0 Then
                        For Each rowZoznamList In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                            If AjPodriadeneUtvary Then
                                If InStr(rowZoznamList.Item("KodOrg"), VybranyKodOrg) = 1 Then
                                    If Osobne_cisla <> "" Then
                                        Osobne_cisla = Osobne_cisla & ","
                                    End If
                                    Osobne_cisla = Osobne_cisla & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                                End If
                            Else
                                If rowZoznamList.Item("KodOrg") = VybranyKodOrg Then
                                    If Osobne_cisla <> "" Then
                                        Osobne_cisla = Osobne_cisla & ","
                                    End If
                                    Osobne_cisla = Osobne_cisla & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                                End If
                            End If
                        Next
                        If Osobne_cisla <> "" Then
                            ResultWherePre = TableName & "OsCislo in (" & Osobne_cisla & ")"
                        End If
                    End If
                    ' This test always holds here, because the outer ElseIf admits only "1", "2"
                    ' and "3". So for any of these codes, selecting one's own unit adds the
                    ' employee's own record.
                    If Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                        If Nastavenia.NastaveniaPrihlasZam.OrgClen = VybranyKodOrg Then
                            If ResultWherePre <> "" Then
                                ResultWherePre = "(" & ResultWherePre & ") OR "
                            End If
                            ResultWherePre = ResultWherePre & TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                        End If
                    End If
                    ' No list entry and no own-unit match means nothing is visible.
                    If ResultWherePre = "" Then
                        ResultWherePre = "0=1"
                    End If
                Else
                    ' Without explicit lists, the selected unit is trusted as given and filtered
                    ' by prefix or whole value, depending on AjPodriadeneUtvary.
                    ResultWherePre = TableName & "KodOrg like '" & SqlText(VybranyKodOrg) & LenPodriadene & "'"
                End If
            Else
                Return "0=1"
            End If

            Return ResultWherePre
        Else
            ' Codes outside "0" to "6" and "Z", including an empty code, show nothing.
            Return "0=1"
        End If
    End Function

    ''' <summary>
    ''' Group counterpart of the method above: the same rules on KodSkup, TableZoznamSkup and the
    ''' KodSkup column of the employee list. It applies only when PPVedOS is "0".
    ''' </summary>
    Public Function WherePrePristupKZamestnancomVSkupine(ByVal VybranyKodSkup As String, ByVal AjPodriadeneUtvary As Boolean, ByVal TableName As String) As String
        Dim rowZoznamOrg As DataRow
        Dim rowZoznamList As DataRow
        Dim Skupiny_zamestnancov As String
        Dim ResultWherePre As String
        If TableName <> "" Then TableName = TableName & "."
        Dim LenPodriadene As String
        LenPodriadene = ""
        If AjPodriadeneUtvary Then
            LenPodriadene = "%"
        Else
            LenPodriadene = ""
        End If

        ' Codes "4", "5" and "6" filter the selected group directly. For example, group "A1" with
        ' subordinates gives KodSkup like 'A1%'.
        If Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            Return TableName & "KodSkup like '" & SqlText(VybranyKodSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
            Return TableName & "KodSkup like '" & SqlText(VybranyKodSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" Then
            Return TableName & "KodSkup like '" & SqlText(VybranyKodSkup) & LenPodriadene & "'"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Return "0=1"
        ElseIf Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
            ' Org mode is not handled here, so PPVedOS "1" or any other value shows nothing.
            If Nastavenia.PPVedOS = "0" Then
                If Nastavenia.PrPZoznam = "1" Then
                    ' The group table wins over the employee list. A match returns immediately, so
                    ' the own-record rule does not apply on this path.
                    If Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows.Count > 0 Then
                        For Each rowZoznamOrg In Nastavenia.NastaveniaPrihlasZam.TableZoznamSkup.Rows
                            If AjPodriadeneUtvary Then
                                If rowZoznamOrg.Item("KodSkup") = VybranyKodSkup Then
                                    If rowZoznamOrg.Item("Podriad") <> "1" Then
                                        ResultWherePre = TableName & "KodSkup = '" & SqlText(VybranyKodSkup) & "'"
                                        Exit For
                                    Else
                                        ResultWherePre = TableName & "KodSkup like '" & SqlText(VybranyKodSkup) & LenPodriadene & "'"
                                        Exit For
                                    End If
                                End If
                            Else
                                If rowZoznamOrg.Item("KodSkup") = VybranyKodSkup Then
                                    ResultWherePre = TableName & "KodSkup = '" & SqlText(VybranyKodSkup) & "'"
                                    Exit For
                                End If
                            End If
                        Next
                        ' No permitted group matched the selection, so nothing is shown.
                        If ResultWherePre = "" Then ResultWherePre = "0=1"
                        Return ResultWherePre
                    ElseIf Nastavenia.NastaveniaPrihlasZam.TableZoznamList IsNot Nothing AndAlso Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows.Count > 0 Then
                        For Each rowZoznamList In Nastavenia.NastaveniaPrihlasZam.TableZoznamList.Rows
                            If AjPodriadeneUtvary Then
                                ' A prefix match lets the list include employees of subgroups
                                ' whose codes start with the selected code.
                                If InStr(rowZoznamList.Item("KodSkup"), VybranyKodSkup) = 1 Then
                                    If Skupiny_zamestnancov <> "" Then
                                        Skupiny_zamestnancov = Skupiny_zamestnancov & ","
                                    End If
                                    Skupiny_zamestnancov = Skupiny_zamestnancov & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                                End If
                            Else
                                If rowZoznamList.Item("KodSkup") = VybranyKodSkup Then
                                    If Skupiny_zamestnancov <> "" Then
                                        Skupiny_zamestnancov = Skupiny_zamestnancov & ","
                                    End If
                                    Skupiny_zamestnancov = Skupiny_zamestnancov & "'" & SqlText(rowZoznamList.Item("OsCisloL")) & "'"
                                End If
                            End If
                        Next
                        If Skupiny_zamestnancov <> "" Then
                            ResultWherePre = TableName & "OsCislo in (" & Skupiny_zamestnancov & ")"
                        End If
                    End If

                    ' Always true for the codes that reach this point. It adds the employee's own
                    ' record when the selected group equals the employee's KodSkup.
                    If Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Then
                        If Nastavenia.NastaveniaPrihlasZam.KodSkup = VybranyKodSkup Then
                            If ResultWherePre <> "" Then
                                ResultWherePre = "(" & ResultWherePre & ") OR "
                            End If
                            ResultWherePre = ResultWherePre & TableName & "OsCislo='" & SqlText(Nastavenia.NastaveniaPrihlasZam.OsCislo) & "'"
                        End If
                    End If

                    If ResultWherePre = "" Then
                        ResultWherePre = "0=1"
                    End If
                Else
                    ' Without explicit lists, the selected group code is used directly as the
                    ' filter.
                    ResultWherePre = TableName & "KodSkup like '" & SqlText(VybranyKodSkup) & LenPodriadene & "'"
                End If
            Else
                ' Only group mode is served here, so other modes get an always-false condition.
                Return "0=1"
            End If
            Return ResultWherePre
        Else
            ' Unknown or empty access codes fall through to "show nothing".
            Return "0=1"
        End If
    End Function
#End Region


End Class
