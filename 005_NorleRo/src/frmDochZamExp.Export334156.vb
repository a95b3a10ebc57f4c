' Builds the row table for exports 33, 41 and 56. Once the user confirms a list of interruption
' codes in frmDochZamExpZozPrer2, it adds fixed, per-day and per-interruption columns to
' TableUdaje and fills one row per employee from mTableSumarDoch, optionally limited to one
' personal number. Each day cell is built from three sources: the employee's daily row in
' mTableDennyPrehlad, records in mTableZoznamCD with Trvanie of at least 1, and the interruption
' list from VratTrvaniaPreruseni, which also feeds PridajPoznamku after a single
' VytvorTablePoznamky call. Per-day counts are summed into OdprDni and StrListky, and the day
' thresholds differ by export. Option Compare Text makes string comparisons here, such as matching
' codes against the PrerusSC setting, case-insensitive.
Option Compare Text

Imports ControlLib
Imports CalriTro
Imports Main

Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' --------------------------------------------------------------------------

    ' export 33
    Private Function Export_334156(ByVal IndexExportu As Integer, ByVal sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
        ' The empty four-column table is handed to the dialog as TableZoznam. After the dialog
        ' closes, the loops below read interruption codes and VyhodnotitAkoDen flags from
        ' tablePrerus, and mTableZoznamPreruseni takes whatever TableZoznam then holds.
        Dim frmPrer As New frmDochZamExpZozPrer2
        Dim tablePrerus As New DataTable
        tablePrerus.Columns.Add("KodPrerus", GetType(String))
        tablePrerus.Columns.Add("SkratkaPrerus", GetType(String))
        tablePrerus.Columns.Add("NazovPrerus", GetType(String))
        tablePrerus.Columns.Add("VyhodnotitAkoDen", GetType(String))
        frmPrer.TableZoznam = tablePrerus
        ' Index 33 and index 41 each pick their own list mode; every other index, not only 56,
        ' falls back to the Export56 mode.
        If IndexExportu = 33 Then
            frmPrer.Init(frmDochZamExpZozPrer2.eModZoznam2.Export33)
        ElseIf IndexExportu = 41 Then
            frmPrer.Init(frmDochZamExpZozPrer2.eModZoznam2.Export41)
        Else
            frmPrer.Init(frmDochZamExpZozPrer2.eModZoznam2.Export56)
        End If

        Dim len As Integer
        Dim colNazvy() As String
        Dim index As Integer
        Dim NovyRiadok As DataRow
        Dim StlpecDenny As String
        Dim lenPrer As Integer
        Dim jePrer As Boolean
        Dim hod33 As Integer
        Dim den As Integer

        Dim denAktPoz As DateTime
        Dim drDochZam() As DataRow
        Dim ktdp As String
        Dim PrerTrvanieCD As String
        Dim zaokr As Integer

        Dim sTrvanie As Decimal
        Dim sHodiny As Decimal
        Dim pocDni As Integer
        Dim denXNnadcas As Boolean
        Dim JeXN As Boolean
        Dim sumarPrerusNahrada As Decimal
        Dim sDoplnokOdpracDennyPrac As String
        Dim sPocitatDen As String

        Dim tablePrerusenieOp As DataTable


        ' Cancel returns False before TableUdaje is touched, so the caller gets no columns; the
        ' dialog is disposed on this path as well as at the end.
        If frmPrer.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
            Export_334156 = False
            frmPrer.Dispose()
            Exit Function
        End If

        mTableZoznamPreruseni = frmPrer.TableZoznam

        Call VytvorTablePoznamky()

        ' PrerusSC is a comma-separated list of interruption codes; colNazvy stays Nothing when
        ' the setting is empty, which the later Is Nothing checks allow for.
        If Main.GlobalLib.Nastavenia.PrerusSC <> "" Then
            colNazvy = Split(Main.GlobalLib.Nastavenia.PrerusSC, ",", , CompareMethod.Text)
        End If

        ' zaokr is the number of decimal places passed to the StringToDesCislo conversions of time
        ' values below.
        zaokr = Main.GlobalLib.Nastavenia.ExcelPocDesM

        ' Columns are added without checks, so TableUdaje must arrive without any of these names,
        ' or Add fails on a duplicate.
        TableUdaje.Columns.Add("PC", GetType(String))
        TableUdaje.Columns.Add("OsCislo", GetType(String))
        TableUdaje.Columns.Add("NazovOrg", GetType(String))
        TableUdaje.Columns.Add("PriezMeno", GetType(String))

        ' One DEN column per calendar day, both ends included: a period from 30 Jan to 2 Feb gives
        ' len 3 and the columns DEN30_1, DEN31_1, DEN1_2 and DEN2_2.
        len = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
        den = 0
        Do While den <= len
            denAktPoz = DateAdd(DateInterval.Day, den, ObdobieOd)
            StlpecDenny = "DEN" & CStr(DateAndTime.Day(denAktPoz)) & "_" & CStr(Month(denAktPoz))
            TableUdaje.Columns.Add(StlpecDenny, GetType(String))
            den = den + 1
        Loop

        TableUdaje.Columns.Add("OdprHod", GetType(String))
        TableUdaje.Columns.Add("OdprDni", GetType(String))
        ' Codes from PrerusSC get their PRER_ columns first, in setting order, whether or not they
        ' were chosen in the dialog.
        If Main.GlobalLib.Nastavenia.PrerusSC <> "" Then
            If Not colNazvy Is Nothing Then
                If colNazvy.Length > 0 Then
                    lenPrer = colNazvy.Length - 1
                    For index = 0 To lenPrer
                        TableUdaje.Columns.Add("PRER_" & colNazvy(index), GetType(String))
                    Next
                End If
            End If
        End If

        ' NovyRiadok serves only as the loop variable here and later holds the output row. A
        ' chosen code already listed in PrerusSC is skipped because its PRER_ column already
        ' exists.
        For Each NovyRiadok In tablePrerus.Rows
            jePrer = True
            If Not colNazvy Is Nothing Then
                If colNazvy.Length > 0 Then
                    lenPrer = colNazvy.Length - 1
                    For index = 0 To lenPrer
                        If NovyRiadok("KodPrerus") = colNazvy(index) Then
                            jePrer = False
                            Exit For
                        End If
                    Next
                End If
            End If
            If jePrer = True Then
                TableUdaje.Columns.Add("PRER_" & NovyRiadok("KodPrerus"), GetType(String))
            End If
        Next

        TableUdaje.Columns.Add("Nadcas", GetType(String))
        TableUdaje.Columns.Add("MzdZvyhSo", GetType(String))
        TableUdaje.Columns.Add("MzdZvyhNe", GetType(String))
        TableUdaje.Columns.Add("NocPraca", GetType(String))
        TableUdaje.Columns.Add("StrListky", GetType(String))

        ' The counter is raised before each use, so the first exported row gets 1.
        Dim PcRadok As Integer = 0

        ' Interruption definitions with PracDoba '3' are loaded once and passed to
        ' VratTrvaniaPreruseni for every employee and day.
        Dim objPrerusenieOp As CBaseClass = New PrerusenieOp
        objPrerusenieOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        objPrerusenieOp.WhereString = "PracDoba='3'"
        objPrerusenieOp.LoadData()
        tablePrerusenieOp = objPrerusenieOp.cisDataTable

        Dim rowZam As DataRow
        For Each rowZam In mTableSumarDoch.Rows
            hod33 = 0
            pocDni = 0
            denXNnadcas = False
            ' The function's return variable doubles as the per-employee filter: an empty sOsCislo
            ' exports everyone, otherwise only the matching personal number is exported. The
            ' assignment after the loop sets it back to True.
            If sOsCislo = "" Then
                Export_334156 = True
            ElseIf sOsCislo = rowZam("OsCislo") Then
                Export_334156 = True
            Else
                Export_334156 = False
            End If

            If Export_334156 Then
                PcRadok = PcRadok + 1
                NovyRiadok = TableUdaje.NewRow
                NovyRiadok("PC") = PcRadok
                NovyRiadok("PriezMeno") = rowZam("PriezMeno")
                NovyRiadok("OsCislo") = rowZam("OsCislo")
                NovyRiadok("NazovOrg") = ""
                Dim frmZam As Object = Nothing
                Dim objZam As Zamestnanec
                ' NazovOrg stays empty when either the employee or the organisation unit cannot be
                ' loaded.
                CGlobalFrm.NacitajZam(frmZam, CStr(rowZam("OsCislo")), objZam)
                If Not objZam Is Nothing Then
                    Dim objOrg As OrgStrukt
                    Dim frmOrg As netEditBox = Nothing
                    Call CGlobalFrm.NacitajOrg(frmOrg, objZam.KodOrg, objOrg)
                    If Not objOrg Is Nothing Then
                        NovyRiadok("NazovOrg") = objOrg.NazovOrg
                    End If
                End If

                ''.........................................
                sTrvanie = HMTime.StringToDesCislo(CStr(rowZam("NocnyPrip") & ""), zaokr)
                ' Each summary time is written only when positive, so a zero leaves the cell empty
                ' rather than 0; the same pattern repeats for Nadcas and both MzZv sums.
                If sTrvanie > 0 Then
                    NovyRiadok("NocPraca") = sTrvanie
                End If

                sTrvanie = HMTime.StringToDesCislo(CStr(rowZam("Nadcas") & ""), zaokr)
                If sTrvanie > 0 Then
                    NovyRiadok("Nadcas") = sTrvanie
                End If

                sTrvanie = HMTime.StringToDesCislo(CStr(rowZam("MzZvSoSum") & ""), zaokr)
                If sTrvanie > 0 Then
                    NovyRiadok("MzdZvyhSo") = sTrvanie
                End If

                sTrvanie = HMTime.StringToDesCislo(CStr(rowZam("MzZvNeSum") & ""), zaokr)
                If sTrvanie > 0 Then
                    NovyRiadok("MzdZvyhNe") = sTrvanie
                End If
                ''...............

                len = DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
                ' The day loop repeats the column naming of the header loop, so each value lands
                ' in the DEN column created for that date.
                den = 0
                Do While den <= len
                    denAktPoz = DateAdd(DateInterval.Day, den, ObdobieOd)
                    StlpecDenny = "DEN" & CStr(DateAndTime.Day(denAktPoz)) & "_" & CStr(Month(denAktPoz))
                    denXNnadcas = False
                    JeXN = False
                    sumarPrerusNahrada = 0
                    sPocitatDen = ""

                    denAktPoz = DateAdd(DateInterval.Day, den, ObdobieOd)
                    ' Quotes in the personal number are doubled for the Select filter.
                    ' drDochZam(0) is read without a length check, so mTableDennyPrehlad must hold
                    ' a row for every exported employee and every day of the period.
                    ktdp = "OsCislo='" & Replace(rowZam("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & denAktPoz & "'"
                    drDochZam = mTableDennyPrehlad.Select(ktdp)
                    sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)(mDochZam.KodStlpcaOdprac) & ""), zaokr)
                    sDoplnokOdpracDennyPrac = CStr(drDochZam(0)(mDochZam.KodStlpcaOdprac) & "")
                    If sHodiny > 0 Then
                        ' hod33 counts the days taken as worked and ends up in OdprDni.
                        hod33 = hod33 + 1 ' natvrdo
                        ' A day with hours but zero Fond and zero daily overtime is taken back out
                        ' of the count, shown as '-', and kept out of StrListky through
                        ' denXNnadcas.
                        If HMTime.StringToSek(CStr(drDochZam(0)("Fond") & "")) = 0 AndAlso HMTime.StringToSek(CStr(drDochZam(0)("NadcasDenny") & "")) = 0 Then
                            denXNnadcas = True
                            hod33 = hod33 - 1
                            sPocitatDen = "-"
                        End If

                    ElseIf sHodiny = 0 And HMTime.StringToDesCislo(CStr(drDochZam(0)("NadcasDenny") & ""), -1) > 0 Then
                        ' With no worked hours, positive daily overtime still makes the day count
                        ' as worked.
                        hod33 = hod33 + 1
                    ElseIf sHodiny = 0 And HMTime.StringToDesCislo(CStr(drDochZam(0)("NadcasDenny") & ""), -1) = 0 And sDoplnokOdpracDennyPrac <> "" Then
                        ' A non-empty worked value that converts to zero, with no overtime, marks
                        ' the day '-' without counting it.
                        sPocitatDen = "-"
                    End If

                    Dim sPrerusenieCD As Decimal
                    Dim KodPrerusJe As Boolean = False

                    ' For each chosen code, a matching record in mTableZoznamCD writes its
                    ' Prerusenie text into the day cell, comma-joined when several codes match.
                    ' This also sets KodPrerusJe, which later stops the hours figure from being
                    ' written.
                    For Each rowPrer As DataRow In tablePrerus.Rows
                        sPrerusenieCD = 0
                        ktdp = "OsCislo='" & Replace(rowZam("OsCislo") & "", "'", "''") & "' AND " & _
                        "Datum='" & denAktPoz & "' AND " & _
                        "KodPrerus='" & rowPrer("KodPrerus") & "' AND " & _
                        "(Trvanie>=1)" 'inak je to cele prerusenie
                        Dim rowsZoznamCD() As DataRow = mTableZoznamCD.Select(ktdp)

                        If rowsZoznamCD.Length > 0 Then
                            If rowsZoznamCD(0)("Trvanie") >= 1 Then
                                If NovyRiadok(StlpecDenny) & "" <> "" Then
                                    NovyRiadok(StlpecDenny) = NovyRiadok(StlpecDenny) & ","
                                End If
                                NovyRiadok(StlpecDenny) = NovyRiadok(StlpecDenny) & rowsZoznamCD(0)("Prerusenie")
                                KodPrerusJe = True

                                sPrerusenieCD = rowsZoznamCD(0)("Trvanie")
                            End If
                        End If

                        ' The PRER_ total grows when such a record exists or when the daily row
                        ' has a value in the column named by the code, so the daily overview needs
                        ' a column for every chosen code. SumarPrerusHodDni receives the running
                        ' cell value and returns the new one.
                        If sPrerusenieCD > 0 Or drDochZam(0)(rowPrer("KodPrerus")) & "" <> "" Then
                            NovyRiadok("PRER_" & rowPrer("KodPrerus")) = SumarPrerusHodDni(CStr(NovyRiadok("PRER_" & rowPrer("KodPrerus")) & ""), _
                                                               CStr(drDochZam(0)(rowPrer("KodPrerus")) & ""), _
                                                               sPrerusenieCD, _
                                                               rowPrer("KodPrerus"), _
                                                               CStr(drDochZam(0)("KodKal") & ""), _
                                                               CStr(drDochZam(0)("DobaPreDen") & ""), _
                                                               CStr(rowPrer("VyhodnotitAkoDen") & ""))
                            If Not colNazvy Is Nothing Then
                                If colNazvy.Length > 0 Then
                                    lenPrer = colNazvy.Length - 1
                                    For index = 0 To lenPrer
                                        ' A PrerusSC code reached only through the daily value
                                        ' leaves sPrerusenieCD at 0 and exits. One with a CD
                                        ' record has a Trvanie of at least 1, so it sets
                                        ' denXNnadcas and keeps the day out of StrListky.
                                        If rowPrer("KodPrerus") = colNazvy(index) Then
                                            If sPrerusenieCD < 1 Then
                                                Exit For
                                            End If
                                            denXNnadcas = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If

                    Next


                    ''..............................................
                    ''..............................................
                    ''..............................................
                    Dim ZoznamVsetkychPrerDna As String = VratTrvaniaPreruseni(denAktPoz, frmPrer.TableZoznam, tablePrerusenieOp, CStr(rowZam("OsCislo")), -1, -1, sumarPrerusNahrada)
                    ''................................
                    Call PridajPoznamku(StlpecDenny, CStr(rowZam("OsCislo")), ZoznamVsetkychPrerDna)
                    ' sumarPrerusNahrada is reset to 0 at the start of each day before being
                    ' passed to VratTrvaniaPreruseni. A non-empty interruption list adds a note
                    ' for the cell and the ' +' suffix to its value.
                    PrerTrvanieCD = ""
                    If ZoznamVsetkychPrerDna <> "" Then PrerTrvanieCD = " +"


                    ' Hours are read again after the interruption step. sHodinyOrig keeps this
                    ' clock value unless export 33 adds overtime.
                    sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)(mDochZam.KodStlpcaOdprac) & ""), zaokr) 'vyvolac fond po uprave
                    Dim sHodinyOrig As Decimal = sHodiny
                    ' Export 33 shows planned hours rather than clock hours. With no interruption,
                    ' a worked day shows Fond. With interruptions, it shows Fond, or Fond minus
                    ' the rounded sumarPrerusNahrada when fewer hours than Fond were worked. For example,
                    ' Fond 8, 6 hours worked and sumarPrerusNahrada 2 give 8 - 2 = 6.
                    If IndexExportu = 33 Then
                        If ZoznamVsetkychPrerDna = "" Then
                            If sHodiny > 0 Then
                                sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)("Fond") & ""), zaokr)
                            End If
                        Else
                            If sHodiny > HMTime.StringToDesCislo(CStr(drDochZam(0)("Fond") & ""), zaokr) Then
                                sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)("Fond") & ""), zaokr)
                            Else
                                sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)("Fond") & ""), zaokr) - CGlobalLibrary.zaokruhlenie2(sumarPrerusNahrada, CGlobalLibrary.eSposobZaokruhlovania.Matematicky, zaokr)
                            End If
                        End If

                        ' When there is daily overtime, export 33 adds it to the planned figure,
                        ' and a total of 12 or more sets JeXN; for example, Fond 8 plus 4 hours of
                        ' overtime gives 12. On a day with Sviatok '2' and no overtime, the clock
                        ' hours replace the planned figure.
                        If drDochZam(0)("NadcasDenny") & "" <> "" Then
                            sHodiny = sHodiny + HMTime.StringToDesCislo(CStr(drDochZam(0)("NadcasDenny") & ""), zaokr)
                            sHodinyOrig = sHodiny
                            If sHodinyOrig >= 12 Then
                                JeXN = True
                            End If
                        ElseIf drDochZam(0)("Sviatok") & "" = "2" Then
                            sHodiny = HMTime.StringToDesCislo(CStr(drDochZam(0)(mDochZam.KodStlpcaOdprac) & ""), zaokr)
                        End If
                    End If


                    ' A '-' day overwrites any interruption text already in the cell. Otherwise
                    ' positive hours are written only when no CD record filled the cell.
                    If sPocitatDen = "-" Then
                        NovyRiadok(StlpecDenny) = ("-" & PrerTrvanieCD)
                    ElseIf sHodiny > 0 Then
                        If KodPrerusJe = False Then
                            NovyRiadok(StlpecDenny) = (CStr(sHodiny) & PrerTrvanieCD)

                        End If
                    End If

                    ' StrListky counts differ per export. Export 33 adds 2 for JeXN, otherwise 1
                    ' when sHodinyOrig is at least 4, so clock hours decide unless overtime was
                    ' added. Export 41 and every other index use sHodiny with a lower bound of
                    ' 3.75 and an upper bound of 11.5 or 11. For example, 11.25 hours give 1 in
                    ' export 41 but 2 in export 56.
                    If denXNnadcas = False Then
                        If IndexExportu = 33 Then
                            If JeXN = True Then
                                ' den X+N
                                pocDni = pocDni + 2
                            ElseIf sHodinyOrig >= 4 Then
                                pocDni = pocDni + 1
                            End If
                        ElseIf IndexExportu = 41 Then
                            If sHodiny >= 3.75 And sHodiny < 11.5 Then
                                ' den X+N
                                pocDni = pocDni + 1
                            ElseIf sHodiny >= 11.5 Then
                                ' den X+X
                                pocDni = pocDni + 2
                            End If
                        ElseIf sHodiny >= 3.75 And sHodiny < 11 Then
                            ' den X+N
                            pocDni = pocDni + 1
                        ElseIf sHodiny >= 11 Then
                            ' den X+X
                            pocDni = pocDni + 2
                        End If

                    End If
                    den = den + 1
                Loop

                ' OdprHod comes from the summary total rather than from the day loop, while
                ' OdprDni and StrListky are the counts gathered day by day.
                NovyRiadok("OdprHod") = HMTime.StringToDesCislo(CStr(rowZam("OdpracovaneSum") & ""), zaokr)
                NovyRiadok("OdprDni") = hod33
                NovyRiadok("StrListky") = pocDni
                TableUdaje.Rows.Add(NovyRiadok)
            End If
        Next

        frmPrer.Dispose()
        frmPrer = Nothing
        ' True is returned whenever the dialog was confirmed, even if no employee matched
        ' sOsCislo.
        Export_334156 = True
    End Function
End Class
