' Converts a month's summary, daily overview and interruption-sum tables into export tables in two
' variants. Each function creates its target tables, loads the interruption codes for the given
' month and year, and then walks the employees in zdrojSum. For each employee it writes per-day
' interruption rows, optionally one summary row per interruption code, and a copy of the
' employee's summary row. The SOMI variant also counts day fractions per interruption code, worked
' days and fund days. Option Compare Text makes the VB string comparisons here, such as the "+"
' prefix test, case-insensitive.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports SelvelioCalc
Imports NorleRo.cExportPamFiles
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmExportPAM
    Inherits Form

    ''' <summary>
    ''' Fills cielSum, cielPrerusRozpis, cielPrerSum and cielTableZam for the month and year given,
    ''' returning True on success and False after reporting any exception. The daily rows are
    ''' scanned before the interruption codes, so breakdown rows come out grouped by day.
    ''' </summary>
    Private Function ConvertTablePAM_MAGMA_RozsUzav(ByVal Mesiac As Integer, ByVal Rok As Integer, ByVal zdrojSum As DataTable, _
    ByVal zdrojDennyPrehlad As DataTable, ByVal zdrojSumPrerus As DataTable, ByRef cielSum As DataTable, ByRef cielPrerusRozpis As DataTable, ByRef cielPrerSum As DataTable, ByRef cielTableZam As DataTable, ByVal WhereZam As String, ByVal ExportSumPreruseni As Boolean) As Boolean

        Try
            Dim KalendarLib As New KalendarOp
            KalendarLib.Init(Main.GlobalLib.DBConnection, False)
            KalendarLib.LoadData()

            Dim DobaLib As CBaseClass = New DobaOp
            DobaLib.Init(Main.GlobalLib.DBConnection, False)
            DobaLib.LoadData()


            ' The target tables are created here and passed ByRef, so the caller receives the
            ' newly built tables; cielTableZam is also filled using the WhereZam filter.
            VytvorTableCielSum(cielSum)
            VytvorNaplnTableCielTableZam(cielTableZam, WhereZam)

            VytvorTableCielPrerusSum(cielPrerSum)
            VytvorTableCielPrerusRozpis(cielPrerusRozpis)

            Dim PrerusenieALib As New PrerusenieAOp
            PrerusenieALib.Init(Main.GlobalLib.DBConnection, False)
            ' Loads only codes with a non-empty KodPAM, TypPrerus other than '0' and PrichodAN=0,
            ' in the given month and year. Mesiac and Rok are Integers, so they are concatenated
            ' as plain numbers.
            PrerusenieALib.WhereString = "(KodPAM IS NOT NULL AND KodPAM <> '')  AND TypPrerus <> '0' AND PrichodAN=0 and PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok
            PrerusenieALib.TableName = "dsPrerusenieA"
            PrerusenieALib.LoadData()

            Dim pocpre As Integer = PrerusenieALib.cisDataTable.Rows.Count

            Dim zdrpre As DataRow()

            For Each nRow As DataRow In zdrojSum.Rows

                Dim nRowCiel As DataRow
                Dim nRowRozp As DataRow
                Dim ipre As Integer
                Dim nRowZasah As DataRow

                ' Picks this employee's daily rows. Apostrophes in OsCislo are doubled so the
                ' Select expression stays valid; for example A'1 becomes A''1.
                Dim TableZamZasah As DataRow() = zdrojDennyPrehlad.Select("OsCislo='" & Replace(nRow("OsCislo") & "", "'", "''") & "'")
                For iz As Integer = 0 To TableZamZasah.Length - 1
                    nRowZasah = TableZamZasah(iz)
                    For ipre = 0 To PrerusenieALib.cisDataTable.Rows.Count - 1
                        Dim trvrozpis As String
                        ' Codes whose KodPAM starts with "+" get no daily breakdown, but they can
                        ' still produce a summary row below.
                        If Mid(PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM"), 1, 1) <> "+" Then

                            ' KodPrerus is used as a column name of the daily table; a code with
                            ' no matching column produces no breakdown rows.
                            If nRowZasah.Table.Columns.Contains(PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")) Then

                                trvrozpis = nRowZasah(PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")) & ""

                                ' Empty or zero durations are skipped, so only days with time on
                                ' this code are exported.
                                If HMTime.StringToSek(trvrozpis) > 0 Then
                                    nRowRozp = cielPrerusRozpis.NewRow
                                    nRowRozp("OsCislo") = nRow("OsCislo") & ""
                                    nRowRozp("KodPrerus") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")
                                    nRowRozp("Sumar") = trvrozpis
                                    ' Each daily row becomes a one-day range, with DatumOd equal
                                    ' to DatumDo.
                                    nRowRozp("DatumOd") = nRowZasah("Datum")
                                    nRowRozp("DatumDo") = nRowZasah("Datum")
                                    nRowRozp("KodPAM") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM")
                                    cielPrerusRozpis.Rows.Add(nRowRozp)
                                End If

                            End If

                        End If
                    Next

                Next

                ' Only the first zdrojSumPrerus row matching the employee and code is used;
                ' further matches are ignored.
                If ExportSumPreruseni Then
                    For ipre = 0 To PrerusenieALib.cisDataTable.Rows.Count - 1
                        zdrpre = zdrojSumPrerus.Select("OsCislo='" & Replace(nRow("OsCislo") & "", "'", "''") & "' AND KodPrerus='" & PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus") & "'")

                        If zdrpre.Length > 0 Then
                            nRowCiel = cielPrerSum.NewRow
                            nRowCiel("OsCislo") = nRow("OsCislo") & ""
                            nRowCiel("KodPrerus") = zdrpre(0)("KodPrerus") & ""
                            nRowCiel("KodPAM") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM") & ""
                            nRowCiel("Trvanie") = zdrpre(0)("DlzkaUzavPrer") & ""
                            cielPrerSum.Rows.Add(nRowCiel)

                        End If

                    Next
                End If

                ' The employee's summary row is added after their interruption rows.
                nRowCiel = cielSum.NewRow
                CopyZdrojSumCielSumRozsUzav(nRow, nRowCiel)
                cielSum.Rows.Add(nRowCiel)

            Next

            Return True

        Catch ex As CDSException
            ' Before the error is shown, a CDSException from a callee is tagged with this
            ' InfoText. The function then returns False.
            ex.InfoText = "ConvPAMSAP"
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            ' Any other exception is wrapped in a CDSException labelled with the form name, so
            ' both failure paths are reported the same way.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ConvPAMMAG"))
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Builds the same targets as the MAGMA variant, but loops over interruption codes outermost
    ''' for each employee. This lets it total a day count per code into PocetDni and set
    ''' PAMOdpracovaneDni and PAMFondDni on the summary row.
    ''' </summary>
    Private Function ConvertTablePAM_SOMI_RozsUzav(ByVal Mesiac As Integer, ByVal Rok As Integer, ByVal zdrojSum As DataTable, _
    ByVal zdrojDennyPrehlad As DataTable, ByVal zdrojSumPrerus As DataTable, ByRef cielSum As DataTable, ByRef cielPrerusRozpis As DataTable, ByRef cielPrerSum As DataTable, ByRef cielTableZam As DataTable, ByVal WhereZam As String, ByVal ExportSumPreruseni As Boolean) As Boolean

        Try
            Dim KalendarLib As New KalendarOp
            KalendarLib.Init(Main.GlobalLib.DBConnection, False)
            KalendarLib.LoadData()

            Dim DobaLib As CBaseClass = New DobaOp
            DobaLib.Init(Main.GlobalLib.DBConnection, False)
            DobaLib.LoadData()


            VytvorTableCielSum(cielSum)
            VytvorNaplnTableCielTableZam(cielTableZam, WhereZam)

            VytvorTableCielPrerusSum(cielPrerSum)
            VytvorTableCielPrerusRozpis(cielPrerusRozpis)

            Dim PrerusenieALib As New PrerusenieAOp
            PrerusenieALib.Init(Main.GlobalLib.DBConnection, False)
            PrerusenieALib.WhereString = "(KodPAM IS NOT NULL AND KodPAM <> '')  AND TypPrerus <> '0' AND PrichodAN=0 and PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok
            PrerusenieALib.TableName = "dsPrerusenieA"
            PrerusenieALib.LoadData()


            Dim PrerusenieBLib As CBaseClass = New PrerusenieAOp
            PrerusenieBLib.Init(Main.GlobalLib.DBConnection, False)
            PrerusenieBLib.WhereString = "(KodPAM IS NOT NULL or KodPAM <> '')  AND TypPrerus = '0' AND PrichodAN=0 and PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok
            PrerusenieBLib.TableName = "dsPrerusenieA"
            PrerusenieBLib.LoadData()


            Dim zdrpre As DataRow()

            For Each nRow As DataRow In zdrojSum.Rows

                Dim nRowCiel As DataRow
                Dim nRowRozp As DataRow
                Dim ipre As Integer
                Dim nRowZasah As DataRow

                Dim TableZamZasah As DataRow() = zdrojDennyPrehlad.Select("OsCislo='" & Replace(nRow("OsCislo") & "", "'", "''") & "'")
                Dim pocdennyprehlad As Integer = TableZamZasah.Length
                For ipre = 0 To PrerusenieALib.cisDataTable.Rows.Count - 1


                    ' SumOd is reset for each code, so PocetDni holds that code's count only. For
                    ' "+" codes it stays 0.
                    Dim SumOd As Decimal = 0

                    If Mid(PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM"), 1, 1) <> "+" Then
                        Dim trvrozpis As String
                        Dim fondDna As String
                        For iz As Integer = 0 To pocdennyprehlad - 1
                            nRowZasah = TableZamZasah(iz)

                            If nRowZasah.Table.Columns.Contains(PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")) Then
                                trvrozpis = nRowZasah(PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")) & ""
                                fondDna = nRowZasah("Fond") & ""
                                ' Unlike the MAGMA variant, values that JeCasCislo accepts are
                                ' exported even when StringToSek does not give a positive result.
                                If HMTime.StringToSek(trvrozpis) > 0 Or HMTime.JeCasCislo(trvrozpis) Then
                                    nRowRozp = cielPrerusRozpis.NewRow
                                    nRowRozp("OsCislo") = nRow("OsCislo") & ""
                                    nRowRozp("KodPrerus") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus")
                                    nRowRozp("Sumar") = trvrozpis
                                    nRowRozp("DatumOd") = nRowZasah("Datum")
                                    nRowRozp("DatumDo") = nRowZasah("Datum")
                                    nRowRozp("KodPAM") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM")
                                    cielPrerusRozpis.Rows.Add(nRowRozp)
                                    ' Values accepted by JeCasCislo count as one whole day unless
                                    ' their decimal form is "0". Other values add duration divided
                                    ' by the day's fund. With both converted by the same
                                    ' StringToDesCislo call, a duration half the size of the fund
                                    ' adds 0.5.
                                    If HMTime.JeCasCislo(trvrozpis) Then
                                        If HMTime.StringToDesCisloStr(trvrozpis, -1, True, False) <> "0" Then
                                            SumOd += 1
                                        End If
                                    Else
                                        ' A fund of zero or less adds nothing, which avoids
                                        ' dividing by zero.
                                        If HMTime.StringToDesCislo(fondDna, -1) > 0 Then
                                            SumOd += HMTime.StringToDesCislo(trvrozpis, -1) / HMTime.StringToDesCislo(fondDna, -1)
                                        End If
                                    End If
                                End If

                            End If
                        Next

                    End If


                    ' The summary row is written inside the code loop, after that code's days have
                    ' been totalled, so PocetDni carries the finished SumOd.
                    If ExportSumPreruseni Then
                        zdrpre = zdrojSumPrerus.Select("OsCislo='" & Replace(nRow("OsCislo") & "", "'", "''") & "' AND KodPrerus='" & PrerusenieALib.cisDataTable.Rows(ipre)("KodPrerus") & "'")

                        If zdrpre.Length > 0 Then
                            nRowCiel = cielPrerSum.NewRow
                            nRowCiel("OsCislo") = nRow("OsCislo") & ""
                            nRowCiel("KodPrerus") = zdrpre(0)("KodPrerus") & ""
                            nRowCiel("KodPAM") = PrerusenieALib.cisDataTable.Rows(ipre)("KodPAM") & ""
                            nRowCiel("Trvanie") = zdrpre(0)("DlzkaUzavPrer") & ""
                            nRowCiel("PocetDni") = SumOd
                            cielPrerSum.Rows.Add(nRowCiel)

                        End If
                    End If
                Next

                nRowCiel = cielSum.NewRow
                CopyZdrojSumCielSumRozsUzav(nRow, nRowCiel)

                Dim SumFondDni As Decimal = 0
                Dim SumOdprac As Decimal = 0
                Dim trvrozpis1 As String
                Dim fondDna1 As String
                Dim odpracsek As Decimal

                ' Worked days are summed per day as (Odprac minus positive NadcasDenny) divided by
                ' Fond. For example, Odprac 9, overtime 1 and fund 8 add 1.0.
                For iz As Integer = 0 To pocdennyprehlad - 1
                    nRowZasah = TableZamZasah(iz)
                    trvrozpis1 = nRowZasah("Odprac") & ""
                    fondDna1 = nRowZasah("Fond") & ""
                    If HMTime.StringToSek(trvrozpis1) > 0 Then
                        odpracsek = HMTime.StringToDesCislo(trvrozpis1, -1)
                        Dim NadcasDenny As Decimal = HMTime.StringToDesCislo(nRowZasah("NadcasDenny") & "", -1)
                        Dim FondDenny As Decimal = HMTime.StringToDesCislo(nRowZasah("Fond") & "", -1)
                        ' Only positive overtime is subtracted; a zero or negative value leaves
                        ' the worked time unchanged.
                        If NadcasDenny > 0 Then odpracsek -= NadcasDenny
                        ' Days with no positive fund add nothing to the worked days, but their
                        ' worked time is still read.
                        If FondDenny > 0 Then SumOdprac += (odpracsek / FondDenny)
                    End If
                    ' Fund days are counted on their own, whether or not the employee worked that
                    ' day. A day with a positive fund adds one.
                    If HMTime.StringToSek(fondDna1) > 0 Then
                        SumFondDni += 1
                    End If


                Next
                ' Both totals are written before the row is added, so the copied summary row
                ' carries them.
                nRowCiel("PAMOdpracovaneDni") = SumOdprac
                nRowCiel("PAMFondDni") = SumFondDni

                cielSum.Rows.Add(nRowCiel)

            Next

            Return True

        Catch ex As CDSException
            ex.InfoText = "ConvPAMSAP"
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ConvPAMMAG"))
            Return False
        End Try


    End Function

End Class
