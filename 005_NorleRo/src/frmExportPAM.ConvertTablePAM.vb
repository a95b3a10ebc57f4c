' Builds four caller-supplied output tables for the PAM export from a month's summary rows
' (zdrojSum) and interruption rows (zdrojPrer). ConvertTablePAM first creates the output tables
' and fills the employee table using WhereZam, then loads the interruption codes that carry a
' KodPAM. After that it takes one of two paths. A closing call (eUzav) copies the closed-month
' columns for every summary row. Any other call copies only employees found in cielTableZam, may
' take overtime values from the month's closing records, and may expand interruption intervals.
' Option Compare Text makes the string comparisons below, such as temp <> "" and the OsCislo
' match, ignore case.
Option Compare Text

Imports CalriTro


Partial Public Class frmExportPAM
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Returns True when every row was processed and False after an exception has been shown. The
    ''' ByRef tables are set up by the Vytvor helpers at the start, so whatever the caller passes in
    ''' is replaced.
    ''' </summary>
    Private Function ConvertTablePAM(ByVal Index As CalriTro.CPaM.TypPAM, ByVal Mesiac As Int32, ByVal Rok As Int32, ByVal eVolanie As CGlobalFrm.eVolanie _
                                     , ByVal zdrojSum As DataTable, ByVal zdrojPrer As DataTable _
                                     , ByRef cielSum As DataTable, ByRef cielPrerSum As DataTable, ByRef cielTableZam As DataTable, ByRef cielPrerusRozpis As DataTable _
                                     , ByVal SpracujIntervalyPreruseni As Boolean, ByVal WhereZam As String) As Boolean
        ' The output tables are created before any row is added, because the loops below call
        ' NewRow on them and look up employees in cielTableZam.
        Try
            VytvorTableCielSum(cielSum)
            VytvorNaplnTableCielTableZam(cielTableZam, WhereZam)
            VytvorTableCielPrerusSum(cielPrerSum)
            VytvorTableCielPrerusRozpis(cielPrerusRozpis)
            Dim opPrerus As New CalriTro.PrerusenieOp
            opPrerus.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            ' Only interruption codes with a non-empty KodPAM are loaded. Any source interruption
            ' whose KodPrerus has no match here is left out of cielPrerSum on both paths.
            opPrerus.WhereString = "KodPAM IS NOT NULL AND KodPAM <> ''"
            opPrerus.TableName = "dsPrerusenie"
            opPrerus.LoadData()


            ' vyplnit vsetky informacie
            Dim DR As DataRow
            Dim r As DataRow
            ' On the closing path every zdrojSum row is copied without checking cielTableZam, so
            ' WhereZam does not limit these rows, and the values come from the closed-month
            ' columns (FondUzav, OdpracUzav, and so on).
            If eVolanie = CGlobalFrm.eVolanie.eUzav Then
                For Each DR In zdrojSum.Rows
                    r = cielSum.NewRow
                    r("OsCislo") = DR("OsCislo") & ""
                    r("PAMFond") = DR("FondUzav") & ""
                    r("PAMOdpracovane") = DR("OdpracUzav") & ""
                    r("PAMNocnyPrip") = DR("PrNocUzav") & ""
                    r("PAMPopolPrip") = DR("PrPopUzav") & ""
                    r("PAMOdpracSv") = DR("SvUzav") & ""
                    r("PAMOdpracSvPp") = DR("SvPpUzav") & ""
                    r("PAMOdpracPp") = DR("PpUzav") & ""
                    Dim kladnyCas As Boolean
                    ' kladnyCas is filled by the call but not used here.
                    r("PAMNadcasUzav") = HMTime.VratZapCasUzavBrowse(DR("NadcasUzav") & "", kladnyCas)
                    r("PAMNadcasPrepl") = DR("NadcasPreplatUzav") & ""
                    cielSum.Rows.Add(r)
                Next DR

                For Each DR In zdrojPrer.Rows
                    ' ak najdem taky prerus bez fondu, tak to sa prepise do cielovej
                    If opPrerus.cisDataTable.Select("KodPrerus='" & DR("KodPrerus") & "" & "'").Length > 0 Then
                        r = cielPrerSum.NewRow
                        r("OsCislo") = DR("OsCislo") & ""
                        r("KodPrerus") = DR("KodPrerus") & ""
                        r("Trvanie") = DR("DlzkaUzavPrer") & ""
                        cielPrerSum.Rows.Add(r)
                    End If
                Next DR

                ' Exit Try skips the regular path below and carries on past the Catch blocks to
                ' Return True.
                Exit Try
            End If
            ' bolo pravidelne alebo preklac alebo priprava alebo kontr balicek

            ' ak je nadcas presunuty do preplatu tak sa upravia nektore ukazovatle a pre preplatok sa sprav zaznam v tom PAM-e
            ' POZOR zamest. mohli mat par nadcasov v tom mesiaci MUSI sa to premietnut do predosleho a pridat noveho zamestnanca

            Dim tableZamPrid As DataTable
            ' The month's closing rows are loaded only when PAMNadcPrepl or PAMNadcCel is set. Otherwise
            ' tableZamPrid stays Nothing and both overtime columns below stay empty.
            If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl <> "" OrElse Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel <> "" Then
                Dim opUzav As New CalriTro.UzavOp(False)
                opUzav.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' The filter limits closing records to the requested month. For example, Mesiac 3
                ' gives "RokUzav = <Rok> AND MesiacUzav = 3".
                Dim whereS As String = "RokUzav = " & Rok & " AND MesiacUzav = " & Mesiac
                opUzav.WhereString = whereS
                opUzav.LoadData()
                tableZamPrid = opUzav.cisDataTable
            End If
            Dim UzavRowsZam As DataRow()
            Dim ExistujeZam As Boolean
            Dim zoSumrRow As DataRow
            Dim temp As String
            For Each zoSumrRow In zdrojSum.Rows

                ExistujeZam = False
                ' An employee is kept only when exactly one row in cielTableZam matches. Zero
                ' matches or duplicates skip both the summary and the interruption rows. Single
                ' quotes are doubled, so O'Neil is searched as 'O''Neil'.
                If cielTableZam.Select("OsCislo='" & Replace(zoSumrRow("OsCislo") & "", "'", "''") & "'").Length = 1 Then
                    ExistujeZam = True
                End If

                If ExistujeZam Then
                    r = cielSum.NewRow
                    r("OsCislo") = zoSumrRow("OsCislo") & ""
                    r("PAMFond") = zoSumrRow("Fond") & ""
                    ' Only the exact value "1" selects the worked time from OdpracSDNadcasPAMSum.
                    ' Any other setting uses OdpracovaneSum.
                    If (Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMZnizOdprNadcUzav = "1") Then
                        r("PAMOdpracovane") = zoSumrRow("OdpracSDNadcasPAMSum") & ""
                    Else
                        r("PAMOdpracovane") = zoSumrRow("OdpracovaneSum") & ""
                    End If
                    ' sporne vybrat package kde sa to zmenilo
                    If Main.GlobalLib.Nastavenia.SledNadcasPripl = "1" Then
                        temp = zoSumrRow("PopolPrip") & ""
                        If temp <> "" Then
                            ' This keeps the text before the first space, so "12:30 x" becomes
                            ' "12:30". With no space, InStr returns 0 and Mid with length 0
                            ' returns "", so the bonus is written as empty.
                            temp = Trim(Mid(temp, 1, InStr(temp, " ")))
                        End If
                        r("PAMPopolPrip") = temp
                        temp = zoSumrRow("NocnyPrip") & ""
                        If temp <> "" Then
                            temp = Trim(Mid(temp, 1, InStr(temp, " ")))
                        End If
                        r("PAMNocnyPrip") = temp
                    Else
                        r("PAMNocnyPrip") = zoSumrRow("NocnyPrip") & ""
                        r("PAMPopolPrip") = zoSumrRow("PopolPrip") & ""
                    End If
                    r("PAMMzSv") = zoSumrRow("MzZvSvSum") & ""
                    r("PAMMzPp") = zoSumrRow("MzZvPpSum") & ""
                    r("PAMMzSo") = zoSumrRow("MzZvSoSum") & ""
                    r("PAMMzNe") = zoSumrRow("MzZvNeSum") & ""
                    r("PAMOdprCezSv") = zoSumrRow("OdprCezSvSum") & ""

                    r("PAMOdpracSv") = zoSumrRow("OdpracSvSum") & ""
                    r("PAMOdpracSvPp") = zoSumrRow("OdpracSvPpSum") & ""
                    r("PAMOdpracPp") = zoSumrRow("OdpracPpSum") & ""
                    r("PAMOdpracPracDni") = zoSumrRow("OdpracPracDniSum") & ""
                    r("PAMOdpracSo") = zoSumrRow("OdpracPpSoSum") & ""
                    r("PAMOdpracNe") = zoSumrRow("OdpracPpNeSum") & ""

                    r("PAMNadcasUzav") = zoSumrRow("Nadcas") & ""   ' mohol sa zmenit


                    ' PAMNadcasPrepl stays empty unless PAMNadcPrepl is set and exactly one
                    ' closing row matches the employee. In that case the closing value is copied
                    ' as it stands, without appending "".
                    r("PAMNadcasPrepl") = "" ' mohol sa zmenit
                    If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcPrepl <> "" Then
                        If tableZamPrid IsNot Nothing Then
                            UzavRowsZam = tableZamPrid.Select("OsCislo='" & Replace(zoSumrRow("OsCislo") & "", "'", "''") & "'")
                            If UzavRowsZam.Length = 1 Then
                                r("PAMNadcasPrepl") = UzavRowsZam(0)("NadcasPreplatUzav")
                            End If
                        End If
                    End If

                    ' This reset overrides the Nadcas value assigned above. PAMNadcasUzav ends up
                    ' holding NadcasUzav from the closing record only when PAMNadcCel is set and
                    ' exactly one closing row matches the employee; otherwise it stays empty.
                    r("PAMNadcasUzav") = "" '  mohol sa zmenit
                    If Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMNadcCel <> "" Then
                        If tableZamPrid IsNot Nothing Then
                            UzavRowsZam = tableZamPrid.Select("OsCislo='" & Replace(zoSumrRow("OsCislo") & "", "'", "''") & "'")
                            If UzavRowsZam.Length = 1 Then
                                r("PAMNadcasUzav") = UzavRowsZam(0)("NadcasUzav")
                            End If
                        End If
                    End If

                    r("PAMNadcasPracDni") = zoSumrRow("NadcasPracDni") & ""
                    r("PAMNadcasSv") = zoSumrRow("NadcasSv") & ""
                    r("PAMNadcasPp") = zoSumrRow("NadcasPp") & ""

                    r("PAMNadcasSvPp2") = zoSumrRow("NadcasSvPp2") & ""
                    r("PAMNadcasNe") = zoSumrRow("NadcasNedelaSum") & ""
                    r("PAMNadcasSo") = zoSumrRow("NadcasSobotaSum") & ""
                    r("PAMNadcasNoPrip") = zoSumrRow("NadcasNoPripSum") & ""
                    r("PAMNadcasAktMes") = zoSumrRow("NadcasZaAktMesiac") & ""
                    r("PAMNeodpSv") = zoSumrRow("NeodpracSvSum") & ""
                    cielSum.Rows.Add(r)


                    ' vyplnit informacie o prerusoch

                    For Each z As DataRow In zdrojPrer.Rows
                        ' ak najdem taky prerus bez fondu, tak to sa prepise do cielovej
                        If z("OsCislo") = zoSumrRow("OsCislo") Then
                            If opPrerus.cisDataTable.Select("KodPrerus='" & z("KodPrerus") & "" & "'").Length > 0 Then
                                r = cielPrerSum.NewRow
                                r("OsCislo") = z("OsCislo") & ""
                                r("KodPrerus") = z("KodPrerus") & ""
                                ' On this path the duration comes from SumarPrerus, while the
                                ' closing path uses DlzkaUzavPrer.
                                r("Trvanie") = z("SumarPrerus") & ""
                                cielPrerSum.Rows.Add(r)
                            End If
                        End If
                    Next

                    ' 15.08. vyrobit intervaly na detail prerusenia
                    If SpracujIntervalyPreruseni Then
                        ' This runs once for each kept employee, after that employee's summary and
                        ' interruption rows are added. It receives the KodPAM-filtered code table
                        ' and adds its detail rows to cielPrerusRozpis.
                        SpracujIntervalyPreruseniStd(Index, zoSumrRow("OsCislo"), opPrerus.cisDataTable, TableDennyPrehlad, cielPrerusRozpis)
                    End If

                End If
            Next zoSumrRow


        Catch ex As CDSException
            ' Rows added before the failure stay in the output tables, so callers should rely on
            ' the False result and not on the tables being empty.
            ex.InfoText = "ConvPAM"
            MessageException(ex)
            Return False
        Catch ex As Exception
            ' Other exceptions are wrapped in a CDSException whose info text is the form's Name
            ' followed by "-ConvPAM", so MessageException receives a single exception type.
            MessageException(New CDSException(ex.Message, ex, Me.Name & "-ConvPAM"))
            Return False
        End Try
        Return True
    End Function

End Class
