' Removes every row belonging to one employee from the in-memory attendance result tables, so that
' employee's attendance can be recomputed without touching other employees' rows. ClearTablesZam
' matches rows by the OsCislo column in each DataTable field of the class. Some tables are only
' cleared when the matching setting is on. RefreshDochadzkuZam runs the clearing first and only
' then calls SpracujDochadzkuZam for the given date range, so the employee's old rows are gone
' before processing starts again.
Imports System.Data.SqlClient

Partial Public Class DochZam


        ''' <summary>
        ''' Every table is handled the same way: it repeatedly scans for the first row whose OsCislo
        ''' equals the employee's and removes it. The scan continues until a full pass finds no
        ''' match, and then Clear() is called if the table ended up with no rows. Rows of other
        ''' employees and the order of the remaining rows are left as they were. The pracovnik
        ''' argument is only read, never reassigned.
        ''' </summary>
        Private Function ClearTablesZam(ByRef pracovnik As Zamestnanec) As Boolean
            Dim result As Boolean
            ' Set when a pass removed a row. That means the table has changed and must be scanned
            ' again from the start.
            Dim found As Boolean
            Dim i As Integer

            'vzmazem Zamestnanca z tabulky Protokol
            Do
                ' Reset before each pass, so the Do loop ends only after a pass in which no row of
                ' this employee was left to remove.
                found = False
                ' The upper bound Count - 1 is fixed when the For begins. Removing a row inside
                ' the loop shifts later rows down one index and shortens the table. If the loop
                ' went on, it would skip the next row and then index past the end, so each pass
                ' stops after one removal.
                For i = 0 To TableProtokol.Rows.Count - 1
                    If TableProtokol.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        ' Example for an employee with OsCislo 5 and rows [5, 7, 5]. Pass 1
                        ' removes index 0, giving [7, 5]. Pass 2 removes index 1, giving [7]. Pass
                        ' 3 matches nothing, so found stays False and the loop ends. The work
                        ' grows with the square of the table size when many rows match.
                        TableProtokol.Rows.Remove(TableProtokol.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            ' Runs only when this employee's rows were the last ones in the table. An already
            ' empty table also reaches this and is cleared again without harm.
            If TableProtokol.Rows.Count = 0 Then
                TableProtokol.Clear()
            End If

            'vzmazem Zamestnanca z Tabulky SumarDoch
            Do
                found = False
                For i = 0 To TableSumarDoch.Rows.Count - 1
                    If TableSumarDoch.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableSumarDoch.Rows.Remove(TableSumarDoch.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableSumarDoch.Rows.Count = 0 Then
                TableSumarDoch.Clear()
            End If

            'vzmazem Zamestnanca z Tabulky TableSumarPrer
            Do
                found = False
                For i = 0 To TableSumarPrer.Rows.Count - 1
                    If TableSumarPrer.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableSumarPrer.Rows.Remove(TableSumarPrer.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableSumarPrer.Rows.Count = 0 Then
                TableSumarPrer.Clear()
            End If

            'vzmazem Zamestnanca z Tabulky DennyPrehlad
            Do
                found = False
                For i = 0 To TableDennyPrehlad.Rows.Count - 1
                    If TableDennyPrehlad.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableDennyPrehlad.Rows.Remove(TableDennyPrehlad.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableDennyPrehlad.Rows.Count = 0 Then
                TableDennyPrehlad.Clear()
            End If

            'vzmazem Zamestnanca z Tabulky SumarCD
            Do
                found = False
                For i = 0 To TableSumarCD.Rows.Count - 1
                    If TableSumarCD.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableSumarCD.Rows.Remove(TableSumarCD.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableSumarCD.Rows.Count = 0 Then
                TableSumarCD.Clear()
            End If

            'vzmazem Zamestnanca z Tabulky ZoznamCD
            Do
                found = False
                For i = 0 To TableZoznamCD.Rows.Count - 1
                    If TableZoznamCD.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableZoznamCD.Rows.Remove(TableZoznamCD.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableZoznamCD.Rows.Count = 0 Then
                TableZoznamCD.Clear()
            End If

            'vzmazem Zamestnanca z tabulky SumarPrerUzav
            Do
                found = False
                For i = 0 To TableSumarPrerUzav.Rows.Count - 1
                    If TableSumarPrerUzav.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableSumarPrerUzav.Rows.Remove(TableSumarPrerUzav.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableSumarPrerUzav.Rows.Count = 0 Then
                TableSumarPrerUzav.Clear()
            End If

            'vzmazem Zamestnanca z tabulky TableIntervalNadcas
            If GlobalLibX.Nastavenia.SledNadcasPripl = "1" Then
                ' This table is only cleared when the global setting read through
                ' GlobalLibX.Nastavenia is "1". The setting is compared as the string "1", not as
                ' a Boolean.
                Do
                    found = False
                    For i = 0 To TableIntervalNadcas.Rows.Count - 1
                        If TableIntervalNadcas.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableIntervalNadcas.Rows.Remove(TableIntervalNadcas.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableIntervalNadcas.Rows.Count = 0 Then
                    TableIntervalNadcas.Clear()
                End If
            End If

            'vzmazem Zamestnanca z tabulky Tyzdenny dochadzkovy list
            If Nastavenia.ZobrazTyzdDoch = "1" Then
                ' Only cleared when the weekly attendance sheet setting is "1". When the setting
                ' is off, this table is left as it is.
                Do
                    found = False
                    For i = 0 To TableTyzdDoch.Rows.Count - 1
                        If TableTyzdDoch.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableTyzdDoch.Rows.Remove(TableTyzdDoch.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableTyzdDoch.Rows.Count = 0 Then
                    TableTyzdDoch.Clear()
                End If
            End If
            'vzmazem Zamestnanca z tabulky Rozpis neodouhlasenych dni
            If Nastavenia.ZobrazRozpisNeod = "1" Then
                ' Only cleared when the setting for the breakdown of unapproved days is "1".
                Do
                    found = False
                    For i = 0 To TableRozpisNeod.Rows.Count - 1
                        If TableRozpisNeod.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableRozpisNeod.Rows.Remove(TableRozpisNeod.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableRozpisNeod.Rows.Count = 0 Then
                    TableRozpisNeod.Clear()
                End If
            End If
            'vzmazem Zamestnanca z tabulky ZoznamOpravenychDni
            Do
                ' Always cleared, whatever the settings, as are the summary, overview, list and
                ' protocol tables above.
                found = False
                For i = 0 To TableZoznamKorekcii.Rows.Count - 1
                    If TableZoznamKorekcii.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableZoznamKorekcii.Rows.Remove(TableZoznamKorekcii.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableZoznamKorekcii.Rows.Count = 0 Then
                TableZoznamKorekcii.Clear()
            End If
            'vzmazem Zamestnanca z tabulky SumHZM
            If Nastavenia.VyhHZM = "1" Then
                ' Only cleared when the VyhHZM setting is "1".
                Do
                    found = False
                    For i = 0 To TableSumHZM.Rows.Count - 1
                        If TableSumHZM.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableSumHZM.Rows.Remove(TableSumHZM.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableSumHZM.Rows.Count = 0 Then
                    TableSumHZM.Clear()
                End If
            End If

            ' Unlike the other settings, DB_Zak2 is tested as a Boolean, not against the string
            ' "1".
            If Nastavenia.DB_Zak2 = True Then
                Do
                    found = False
                    For i = 0 To TableSumZak2.Rows.Count - 1
                        If TableSumZak2.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableSumZak2.Rows.Remove(TableSumZak2.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableSumZak2.Rows.Count = 0 Then
                    TableSumZak2.Clear()
                End If
            End If

            ' Only cleared when the TelepVypoc setting is "1".
            If Nastavenia.TelepVypoc = "1" Then
                Do
                    found = False
                    For i = 0 To TableTelepraca.Rows.Count - 1
                        If TableTelepraca.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                            TableTelepraca.Rows.Remove(TableTelepraca.Rows(i))
                            found = True
                            Exit For
                        End If
                    Next
                Loop Until Not found
                If TableTelepraca.Rows.Count = 0 Then
                    TableTelepraca.Clear()
                End If
            End If
            'vzmazem Zamestnanca z tabulky TableNadcasNV
            Do
                ' Always cleared, whatever the settings.
                found = False
                For i = 0 To TableNadcasNV.Rows.Count - 1
                    If TableNadcasNV.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableNadcasNV.Rows.Remove(TableNadcasNV.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableNadcasNV.Rows.Count = 0 Then
                TableNadcasNV.Clear()
            End If

            'vzmazem Zamestnanca z tabulky SumarPripl
            Do
                ' Always cleared. This is the last table handled before the function returns.
                found = False
                For i = 0 To TableSumarPripl.Rows.Count - 1
                    If TableSumarPripl.Rows(i).Item("OsCislo") = pracovnik.OsCislo Then
                        TableSumarPripl.Rows.Remove(TableSumarPripl.Rows(i))
                        found = True
                        Exit For
                    End If
                Next
            Loop Until Not found
            If TableSumarPripl.Rows.Count = 0 Then
                TableSumarPripl.Clear()
            End If

            ' result is never assigned in this method, so the function returns the Boolean
            ' default. Callers cannot tell from it whether any rows were removed.
            Return result
        End Function


        ''' <summary>
        ''' Recomputes attendance for a single employee over DatOd to DatDo. The tables shared with
        ''' all other employees stay filled, so only this employee's part of the results is rebuilt.
        ''' </summary>
        Public Function RefreshDochadzkuZam(DatOd As Date, DatDo As Date, ByRef Zam As Zamestnanec) As Boolean
            ' Must run before SpracujDochadzkuZam. That way the employee's rows from an earlier
            ' calculation are already removed from all cleared tables when processing starts
            ' again.
            ClearTablesZam(Zam)
            ' The final False argument is passed through unchanged to SpracujDochadzkuZam.
            SpracujDochadzkuZam(DatOd, DatDo, Zam, False)
        End Function


End Class
