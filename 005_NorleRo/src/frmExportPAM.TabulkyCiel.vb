' Builds the in-memory tables used by a PAM export and fills some of them from employee records
' and a per-day overview table. The VytvorTableCiel* routines each replace the caller's reference
' with a new empty table of fixed columns. VytvorNaplnTableCielTableZam also loads employees and
' fills its table. VytvorTableCielPrerusRozpis must run before SpracujIntervalyPreruseniStd and
' SpracujDenneFondy, because both add rows to that table by column name. Option Compare Text makes
' every string comparison here case-insensitive, including the equality tests between daily time
' strings.
Option Compare Text

Imports System.Data.Common
Imports System.Data.OleDb
Imports SelvelioCalc

Partial Public Class frmExportPAM
    Inherits Form

    ''' <summary>
    ''' One row per employee, keyed by OsCislo; every time-like value is held as a String and only
    ''' the two day counts at the end are Decimal.
    ''' </summary>
    Private Sub VytvorTableCielSum(ByRef cielsum As DataTable)
        cielsum = New DataTable

        cielsum.Columns.Add("OsCislo", GetType(String))
        cielsum.Columns.Add("PAMFond", GetType(String))
        cielsum.Columns.Add("PAMOdpracovane", GetType(String))
        cielsum.Columns.Add("PAMNocnyPrip", GetType(String))
        cielsum.Columns.Add("PAMPopolPrip", GetType(String))
        cielsum.Columns.Add("PAMMzPp", GetType(String))
        cielsum.Columns.Add("PAMMzSo", GetType(String))
        cielsum.Columns.Add("PAMMzNe", GetType(String))
        cielsum.Columns.Add("PAMMzSv", GetType(String))
        cielsum.Columns.Add("PAMOdprCezSv", GetType(String))
        cielsum.Columns.Add("PAMOdpracSv", GetType(String))
        cielsum.Columns.Add("PAMOdpracSvPp", GetType(String))
        cielsum.Columns.Add("PAMOdpracPp", GetType(String))
        cielsum.Columns.Add("PAMOdpracPracDni", GetType(String))
        cielsum.Columns.Add("PAMOdpracSo", GetType(String))
        cielsum.Columns.Add("PAMOdpracNe", GetType(String))
        cielsum.Columns.Add("PAMNadcasUzav", GetType(String))
        cielsum.Columns.Add("PAMNadcasPrepl", GetType(String))
        cielsum.Columns.Add("PAMNadcasPracDni", GetType(String))
        cielsum.Columns.Add("PAMNadcasPp", GetType(String))
        cielsum.Columns.Add("PAMNadcasSv", GetType(String))
        cielsum.Columns.Add("PAMNadcasSvPp2", GetType(String))
        cielsum.Columns.Add("PAMNadcasNe", GetType(String))
        cielsum.Columns.Add("PAMNadcasSo", GetType(String))
        cielsum.Columns.Add("PAMNadcasNoPrip", GetType(String))
        cielsum.Columns.Add("PAMNadcasAktMes", GetType(String))
        cielsum.Columns.Add("PAMNeodpSv", GetType(String))
        cielsum.Columns.Add("PAMNadcPreplPracDni", GetType(String))
        cielsum.Columns.Add("PAMNadcPreplPrPok", GetType(String))
        cielsum.Columns.Add("PAMOdpracovaneDni", GetType(Decimal))
        cielsum.Columns.Add("PAMFondDni", GetType(Decimal))
    End Sub
    ''' <summary>
    ''' Creates the employee table and fills it with one row per record loaded through
    ''' ZamestnanecOp. An empty WhereZam leaves the loader's WhereString as Init set it.
    ''' </summary>
    Private Sub VytvorNaplnTableCielTableZam(ByRef cielTableZam As DataTable, WhereZam As String)

        cielTableZam = New DataTable

        cielTableZam.Columns.Add("OsCislo", GetType(String))
        cielTableZam.Columns.Add("PriezMeno", GetType(String))
        cielTableZam.Columns.Add("MzdForma", GetType(String))
        cielTableZam.Columns.Add("NeodpSv", GetType(String))
        cielTableZam.Columns.Add("TypNadcas", GetType(String))
        cielTableZam.Columns.Add("DruhNadcas", GetType(String))
        cielTableZam.Columns.Add("KodOrg", GetType(String))
        cielTableZam.Columns.Add("KodSkup", GetType(String))


        Dim f As New CalriTro.ZamestnanecOp With {.TableName = "dsZamestnanec"}
        f.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        If WhereZam <> "" Then
            f.WhereString = WhereZam
        End If

        f.LoadData()

        Dim rowSrc, rowCiel As DataRow
        Dim Splitnute() As String

        For Each rowSrc In f.cisDataTable.Rows
            rowCiel = cielTableZam.NewRow

            rowCiel("OsCislo") = rowSrc("OsCislo")
            ' Appending "" turns a DBNull field into an empty string, so the String columns and
            ' the Trim calls below never receive a null.
            rowCiel("KodOrg") = rowSrc("KodOrg") & ""
            rowCiel("KodSkup") = rowSrc("KodSkup") & ""
            rowCiel("PriezMeno") = Main.GlobalLib.CeleMenoZam(rowSrc("Titul_P") & "", rowSrc("Priezvisko") & "", rowSrc("Meno") & "", rowSrc("Titul_Z") & "")

            ' These defaults stay in place when Zaradenie is empty or has too few pipe-separated
            ' parts.
            rowCiel("TypNadcas") = "0"
            rowCiel("MzdForma") = ""

            rowCiel("NeodpSv") = ""
            rowCiel("DruhNadcas") = ""

            If rowSrc("Zaradenie") & "" <> "" Then
                ' Zaradenie is split on "|" and read by position: 2 is MzdForma, 3 is TypNadcas, 5
                ' is DruhNadcas and 6 is NeodpSv; parts 0, 1 and 4 are not read. For example
                ' "a|b|M|2" gives MzdForma "M" and TypNadcas "2", while DruhNadcas and NeodpSv
                ' stay "".
                Splitnute = Split(rowSrc("Zaradenie") & "", "|")
                If Splitnute.Length >= 3 Then
                    rowCiel("MzdForma") = Trim(Splitnute(2))
                End If
                If Splitnute.Length >= 4 Then
                    rowCiel("TypNadcas") = Trim(Splitnute(3))
                End If
                If Splitnute.Length >= 6 Then
                    rowCiel("DruhNadcas") = Trim(Splitnute(5))
                End If
                If Splitnute.Length >= 7 Then
                    rowCiel("NeodpSv") = Trim(Splitnute(6))
                End If
            End If

            cielTableZam.Rows.Add(rowCiel)
        Next

    End Sub
    ''' <summary>
    ''' Per-employee totals for each interruption code, with its PAM code, duration and day count,
    ''' all kept as strings.
    ''' </summary>
    Private Sub VytvorTableCielPrerusSum(ByRef cielPrerusSum As DataTable)
        cielPrerusSum = New DataTable

        cielPrerusSum.Columns.Add("OsCislo", GetType(String))
        cielPrerusSum.Columns.Add("KodPrerus", GetType(String))
        cielPrerusSum.Columns.Add("KodPAM", GetType(String))
        cielPrerusSum.Columns.Add("Trvanie", GetType(String))
        cielPrerusSum.Columns.Add("PocetDni", GetType(String))
    End Sub
    ''' <summary>
    ''' Per-employee rows of other supplements: the internal code, its PAM code and the value, all
    ''' as strings.
    ''' </summary>
    Private Sub VytvorTableCielPriplSum(ByRef cielPrerusSum As DataTable)
        cielPrerusSum = New DataTable

        cielPrerusSum.Columns.Add("OsCislo", GetType(String))
        cielPrerusSum.Columns.Add("InePriplKod", GetType(String))
        cielPrerusSum.Columns.Add("InePriplKodPAM", GetType(String))
        cielPrerusSum.Columns.Add("InePriplHodn", GetType(String))
    End Sub
    ''' <summary>
    ''' Per-day calendar rows for an employee: date, time-period code, from/to times, length and a
    ''' day code.
    ''' </summary>
    Private Sub VytvorTableCielRozpisKalendar(ByRef cielRozpisKalendar As DataTable)

        cielRozpisKalendar = New DataTable
        cielRozpisKalendar.Columns.Add("OsCislo", GetType(String))
        cielRozpisKalendar.Columns.Add("Datum", GetType(String))
        cielRozpisKalendar.Columns.Add("KodDoba", GetType(String))
        cielRozpisKalendar.Columns.Add("DobaOd", GetType(String))
        cielRozpisKalendar.Columns.Add("DobaDo", GetType(String))
        cielRozpisKalendar.Columns.Add("DobaDlzka", GetType(String))
        cielRozpisKalendar.Columns.Add("KodDna", GetType(String))

    End Sub
    ''' <summary>
    ''' Target of both SpracujIntervalyPreruseniStd and SpracujDenneFondy. DatumOd and DatumDo are
    ''' DateTime and SumarDni is Decimal, so the values assigned to them are converted to those
    ''' types.
    ''' </summary>
    Private Sub VytvorTableCielPrerusRozpis(ByRef cielPrerusRozpis As DataTable)
        cielPrerusRozpis = New DataTable

        cielPrerusRozpis.Columns.Add("OsCislo", GetType(String))
        cielPrerusRozpis.Columns.Add("KodPrerus", GetType(String))
        cielPrerusRozpis.Columns.Add("KodPAM", GetType(String))
        cielPrerusRozpis.Columns.Add("DatumOd", GetType(DateTime))
        cielPrerusRozpis.Columns.Add("DatumDo", GetType(DateTime))
        cielPrerusRozpis.Columns.Add("Sumar", GetType(String))
        cielPrerusRozpis.Columns.Add("SumarDni", GetType(Decimal))
    End Sub

    ''' <summary>
    ''' Turns one employee's daily rows into interruption intervals, one output row per closed
    ''' interval, for each interruption in tablePrerus whose KodPAM is a period code. The per-code
    ''' accumulators hold the open interval. The TypPAM value in Index decides when an interval
    ''' closes and how its day count is computed. Consecutive rows from Select are treated as
    ''' consecutive days.
    ''' </summary>
    Private Function SpracujIntervalyPreruseniStd(Index As CalriTro.CPaM.TypPAM, OsCislo As String,
                                          tablePrerus As DataTable,
                                         zdrojDennyPrehlad As DataTable, ByRef cielPrerusRozpis As DataTable) As Boolean
        Dim rowRozpisCiel As DataRow

        Dim rows() As DataRow
        Dim f As Integer
        Dim g As Integer

        Dim JedinecnyIntervalPrerusenia As Boolean

        Dim SumarPrerusenia As String

        Dim PocetDniPrerus As Integer
        Dim SumarPrerusenyFondDni As Decimal

        Dim CasPrerusenia As String
        Dim PrerusenieDo As String
        Dim PrerusenieDoNasl As String

        Dim TeoretPrerusCasOd As DateTime
        Dim TeoretPrerusCasDo As DateTime

        ' Single quotes in OsCislo are doubled so the value stays one string literal inside the
        ' filter expression.
        rows = zdrojDennyPrehlad.Select("OsCislo='" & Replace(OsCislo, "'", "''") & "'")

        For f = 0 To tablePrerus.Rows.Count - 1
            SumarPrerusenia = ""
            PocetDniPrerus = 0
            SumarPrerusenyFondDni = 0
            CasPrerusenia = ""
            PrerusenieDo = ""
            PrerusenieDoNasl = ""

            If CalriTro.CPaM.JeKodPAMObdobie((tablePrerus.Rows(f)("KodPAM") & ""), Main.GlobalLib.Nastavenia) Then
                For g = 0 To rows.Length - 1
                    JedinecnyIntervalPrerusenia = False

                    ' The KodPrerus value of the interruption names the daily-overview column that
                    ' holds that interruption's time for the day.
                    PrerusenieDo = CalriTro.HMTime.VratCasBezKorekcie(rows(g).Item(tablePrerus.Rows(f)("KodPrerus")) & "")

                    If PrerusenieDo <> "" Then
                        ' Days whose fund is zero still extend the interval and its time total,
                        ' but add nothing to the day figures.
                        If CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") > 0 Then
                            If Index = CalriTro.CPaM.TypPAM.Anasoft Then
                                ' Anasoft counts fractional days: 4 hours interrupted against an
                                ' 8-hour fund adds 0.5. Other types count only days where the
                                ' interrupted time equals the whole fund.
                                SumarPrerusenyFondDni += CalriTro.HMTime.StringToSek(PrerusenieDo) / CalriTro.HMTime.StringToSek(rows(g)("Fond") & "")
                            ElseIf CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") = CalriTro.HMTime.StringToSek(PrerusenieDo) Then
                                PocetDniPrerus += 1
                            End If
                        End If

                        ' An empty CasPrerusenia means no interval is open, so this day sets both
                        ' ends of a new one; otherwise only the end date moves.
                        If CasPrerusenia = "" Then
                            CasPrerusenia = PrerusenieDo
                            TeoretPrerusCasOd = rows(g)("Datum")
                            TeoretPrerusCasDo = rows(g)("Datum")
                            SumarPrerusenia = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(SumarPrerusenia) + CalriTro.HMTime.StringToSek(PrerusenieDo))
                        Else
                            TeoretPrerusCasDo = rows(g)("Datum")
                            SumarPrerusenia = CalriTro.HMTime.SekToString(CalriTro.HMTime.StringToSek(SumarPrerusenia) + CalriTro.HMTime.StringToSek(PrerusenieDo))
                        End If
                    End If

                    ' A non-empty total means an interval is open after this day. The branches
                    ' below decide whether it closes here.
                    If SumarPrerusenia <> "" Then
                        'Preruseny Koniec
                        If Index = CalriTro.CPaM.TypPAM.Ecosun Then
                            JedinecnyIntervalPrerusenia = True
                        End If
                        ' KrosOlymp closes the interval on any day whose interrupted time differs
                        ' from the fund, so a partial day ends a run.
                        If Index = CalriTro.CPaM.TypPAM.KrosOlymp AndAlso CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") <> CalriTro.HMTime.StringToSek(PrerusenieDo) Then
                            JedinecnyIntervalPrerusenia = True
                        End If

                        If JedinecnyIntervalPrerusenia Then GoTo KoniecOpakovania

                        ' The employee's last day always closes the open interval.
                        If g = rows.Length - 1 Then
                            JedinecnyIntervalPrerusenia = True

                            ' Fenix blanks the time total when the interval spans more than one
                            ' full-fund day; the row is still written with its day count.
                            If Index = CalriTro.CPaM.TypPAM.Fenix AndAlso PocetDniPrerus > 1 Then
                                SumarPrerusenia = ""
                            End If

                            GoTo KoniecOpakovania
                        Else
                            ' The next day's value for the same interruption is read ahead to
                            ' decide whether the run continues.
                            PrerusenieDoNasl = CalriTro.HMTime.VratCasBezKorekcie(rows(g + 1).Item(tablePrerus.Rows(f)("KodPrerus")) & "")

                            'Pocet Prerusenych dni (Dni Neodpracovane)
                            If Index = CalriTro.CPaM.TypPAM.SAPces Then
                                ' SAPces closes when the next day's time differs or this day is
                                ' not a full-fund day, so only unbroken full days merge.
                                If CalriTro.HMTime.StringToSek(PrerusenieDoNasl) <> CalriTro.HMTime.StringToSek(PrerusenieDo) Or CalriTro.HMTime.StringToSek(PrerusenieDo) <> CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") Then
                                    JedinecnyIntervalPrerusenia = True
                                End If

                            ElseIf Index = CalriTro.CPaM.TypPAM.Wecko Then
                                ' Wecko uses the same closing rule as SAPces.
                                If CalriTro.HMTime.StringToSek(PrerusenieDoNasl) <> CalriTro.HMTime.StringToSek(PrerusenieDo) Or CalriTro.HMTime.StringToSek(PrerusenieDo) <> CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") Then
                                    JedinecnyIntervalPrerusenia = True
                                End If


                            ElseIf Index = CalriTro.CPaM.TypPAM.Softip3 Then
                                ' Softip3 writes every interrupted day as its own interval.
                                JedinecnyIntervalPrerusenia = True


                            ElseIf Index = CalriTro.CPaM.TypPAM.SAPmssr1 Then
                                ' SAPmssr1 closes under the same rule as SAPces. When this day's
                                ' time equals the fund, the total is blanked.
                                If CalriTro.HMTime.StringToSek(PrerusenieDoNasl) <> CalriTro.HMTime.StringToSek(PrerusenieDo) Or CalriTro.HMTime.StringToSek(PrerusenieDo) <> CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") Then
                                    JedinecnyIntervalPrerusenia = True
                                    If CalriTro.HMTime.StringToSek(PrerusenieDo) = CalriTro.HMTime.StringToSek(rows(g)("Fond") & "") Then
                                        'Vynulovanie mien. fondu pri odprac. v sobotu
                                        SumarPrerusenia = ""
                                    End If
                                End If
                            ElseIf PrerusenieDoNasl <> PrerusenieDo Then
                                ' Default rule: close when the next day's string differs. For
                                ' example, values 8:00, 8:00, 4:00 against an 8:00 fund give one
                                ' interval over the first two days with a day count of 2, followed
                                ' by a new interval starting on the third day.
                                JedinecnyIntervalPrerusenia = True
                                If Index = CalriTro.CPaM.TypPAM.Fenix AndAlso PocetDniPrerus > 1 Then
                                    SumarPrerusenia = ""
                                End If
                            End If
                        End If

KoniecOpakovania:
                        ' The interval is written with the interruption's codes, its total and its
                        ' first and last dates.
                        If JedinecnyIntervalPrerusenia Then
                            rowRozpisCiel = cielPrerusRozpis.NewRow

                            rowRozpisCiel("OsCislo") = OsCislo
                            rowRozpisCiel("KodPrerus") = tablePrerus.Rows(f)("KodPrerus")
                            rowRozpisCiel("KodPAM") = tablePrerus.Rows(f)("KodPAM")
                            rowRozpisCiel("Sumar") = SumarPrerusenia

                            rowRozpisCiel("DatumOd") = TeoretPrerusCasOd.ToShortDateString
                            rowRozpisCiel("DatumDo") = TeoretPrerusCasDo.ToShortDateString
                            If Index = CalriTro.CPaM.TypPAM.Anasoft Then
                                ' Anasoft's fractional day sum is rounded mathematically to two
                                ' decimals; other types store the count of full-fund days.
                                rowRozpisCiel("SumarDni") = CalriTro.CGlobalLibrary.zaokruhlenie2(SumarPrerusenyFondDni, CalriTro.CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2)
                            Else
                                rowRozpisCiel("SumarDni") = PocetDniPrerus
                            End If

                            cielPrerusRozpis.Rows.Add(rowRozpisCiel)

                            ' Clearing the accumulators lets the next interrupted day start a
                            ' fresh interval. TeoretPrerusCasOd and TeoretPrerusCasDo are not
                            ' cleared because that new start overwrites them.
                            SumarPrerusenia = ""
                            PocetDniPrerus = 0
                            SumarPrerusenyFondDni = 0
                            CasPrerusenia = ""
                        End If
                    End If
                Next
            End If
        Next
    End Function
    ''' <summary>
    ''' Adds one row per day with a positive fund, under the PAM code set as PAMFondDen in the
    ''' settings, with the day's fund as Sumar. DatumDo and SumarDni are left unset on these rows.
    ''' </summary>
    Private Function SpracujDenneFondy(OsCislo As String, zdrojDennyPrehlad As DataTable,
                                       ByRef cielPrerusRozpis As DataTable) As Boolean
        Dim rowRozpisCiel As DataRow
        Dim rowDenny As DataRow

        Dim rows() As DataRow


        ' As in the interval routine, quotes are doubled so the employee number cannot break the
        ' filter literal.
        rows = zdrojDennyPrehlad.Select("OsCislo='" & Replace(OsCislo, "'", "''") & "'")

        For Each rowDenny In rows
            ' Days whose fund converts to zero seconds or less produce no row.
            If CalriTro.HMTime.StringToSek(rowDenny("Fond") & "") > 0 Then
                rowRozpisCiel = cielPrerusRozpis.NewRow

                rowRozpisCiel("OsCislo") = OsCislo
                rowRozpisCiel("KodPrerus") = ""
                rowRozpisCiel("KodPAM") = Main.GlobalLib.Nastavenia.NastaveniaPAM.PAMFondDen

                rowRozpisCiel("Sumar") = rowDenny("Fond")

                rowRozpisCiel("DatumOd") = rowDenny("Datum")
                cielPrerusRozpis.Rows.Add(rowRozpisCiel)
            End If
        Next
    End Function

End Class
