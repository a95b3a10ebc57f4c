' Builds and fills the DataTables behind monthly attendance views: the daily overview, closing
' summaries with overtime balances, overtime draws, supplements and per-break sums. The Vytvor
' functions load with the filter "0=1" to get an empty table with the right columns. The matching
' Nacitaj functions then fill that table, and ImportRow places values by column name. The daily
' overview table gets one extra string column per break code, starting at IndexStlpcaPrerus, and
' NacitajTableDennyPrehlad writes break values into those columns by code. DBConn and Nastavenia
' must be assigned before any call, because every query and several branches read them.
Option Explicit On
Imports System
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlTypes


Public Class DochZamOAx


    ''' <summary>
    ''' Settings read by NacitajTableUzavSum (RozsNadcasNV picks how the overtime balance is
    ''' computed) and by VytvorTableDennyPrehlad (PrerusPrechod and PrerusStrSys widen the
    ''' break-type filter).
    ''' </summary>
    Public Nastavenia As CNastavenia
    ''' <summary>
    ''' Connection passed to every data-access object's Init, so it must be set before any load.
    ''' </summary>
    Public DBConn As CDBConnection
    Public GlobalLibX As CGlobalLibrary


    ''' <summary>
    ''' Number of base attendance columns, recorded by VytvorTableDennyPrehlad just before the
    ''' per-break columns are appended, so it is the ordinal of the first break column.
    ''' </summary>
    Private mIndexStlpcaPrerus As Integer

    ''' <summary>
    ''' Valid only after VytvorTableDennyPrehlad has run; before that it is 0. Example: if the
    ''' archive table has 20 columns, break columns start at index 20.
    ''' </summary>
    Public ReadOnly Property IndexStlpcaPrerus() As Integer
        Get
            Return mIndexStlpcaPrerus
        End Get
    End Property

    Public Sub New()


    End Sub


    ''' <summary>
    ''' Fills t with one row per archived attendance day of the employee in the given month, then
    ''' spreads the packed break list of each day into the per-break columns. t must come from
    ''' VytvorTableDennyPrehlad, because base values are copied by ordinal and break values by
    ''' column name. Always returns True; load errors are not caught here.
    ''' </summary>
    Public Function NacitajTableDennyPrehlad(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean
        If vymazat Then
            t.Clear()
        End If


        ' Month bounds, both inclusive: DaysInMonth gives the last day, for example 29 for month 2
        ' of a leap year.
        Dim od As Date = DateSerial(Rok, Mesiac, 1)
        Dim do_ As Date = DateSerial(Rok, Mesiac, DateTime.DaysInMonth(Rok, Mesiac))


        Dim doch As New DochZamOAOp("dsDochZamA")
        doch.Init(DBConn, False, "", "", False)
        ' The employee number has single quotes doubled so it stays a single SQL string literal.
        doch.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(od) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(do_) & "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        doch.LoadData()

        Dim i As Integer = 0

        Dim p As Integer
        Dim pocStlpcov As Integer = doch.cisDataTable.Columns.Count
        Dim r As DataRow

        For p = 0 To doch.cisDataTable.Rows.Count - 1
            r = t.NewRow
            'pre kazdy riadok dokumentu zamestnanca
            For i = 0 To pocStlpcov - 1
                ' Copies by position, which assumes t's leading columns are in the same order as
                ' the loaded archive table.
                r.Item(i) = doch.cisDataTable.Rows(p).Item(i)
            Next

            ' ZOZNAMPRERUS packs breaks as code;value pairs separated by "|". For example
            ' "A1;2|B2;5" sets column A1 to "2" and column B2 to "5"; a piece without exactly one
            ' ";" is skipped.
            If doch.cisDataTable.Rows(p).Item("ZOZNAMPRERUS") & "" <> "" Then
                Dim poleText() As String = Split("" & doch.cisDataTable.Rows(p).Item("ZOZNAMPRERUS"), "|")
                Dim pocPrerusenie As Integer
                Dim poleTextItem() As String
                Dim KodPrerusX As String
                For pocPrerusenie = 0 To poleText.Length - 1
                    Try
                        poleTextItem = Split(poleText(pocPrerusenie), ";")
                        If poleTextItem.Length = 2 Then
                            ' The code is captured before the column write so the handler below
                            ' still knows which code failed.
                            KodPrerusX = poleTextItem(0)
                            ' Throws when t has no column for this code, meaning the code was not
                            ' in the month's break archive when the columns were built; control
                            ' then moves to the handler.
                            r.Item(poleTextItem(0)) = poleTextItem(1)
                        End If
                    Catch
                        'v archive sa nenasiel kopirujeme ho tam z akt.cisielnika

                        Try
                            ' Looks the code up in the break archive for this month and year; only
                            ' when it is missing there is it copied from the current break
                            ' catalogue.
                            Dim prerusAOp As New PrerusenieAOp()
                            prerusAOp.Init(DBConn, False, "", "", False)
                            prerusAOp.WhereString = "KodPrerus ='" & Replace(KodPrerusX, "'", "''") & "' AND PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok
                            prerusAOp.LoadData()
                            If prerusAOp.cisDataTable.Rows.Count = 0 Then
                                Dim prerusA As PrerusenieA
                                Dim prerusOp As New PrerusenieOp()
                                prerusOp.Init(DBConn, False, "", "", False)
                                prerusOp.WhereString = "KodPrerus ='" & Replace(KodPrerusX, "'", "''") & "'"
                                prerusOp.LoadData()
                                If prerusOp.cisDataTable.Rows.Count > 0 Then
                                    Dim Prerusen As New Prerusenie
                                    Prerusen = prerusOp.CreateCisObj(prerusOp.cisDataTable.Rows(0))
                                    prerusA = New PrerusenieA
                                    ' Builds the archive record for this month and year from the
                                    ' current catalogue entry, then inserts it and writes a
                                    ' database log line. The value for this day is not written to
                                    ' r, so it only shows once the table is rebuilt.
                                    PrerusenieAOp.CopyPrerusPrerusA(Prerusen, prerusA, Mesiac, Rok)
                                    prerusAOp.InsertRecord(prerusA)
                                    prerusA = Nothing
                                    Dim g As New CGlobalLibrary
                                    g.DBConnection = DBConn
                                    g.ZapisDBLog("Doplnenie prerušenia " & Prerusen.KodPrerus & " - " & Prerusen.NazovPrerus & " do archívu číselníka prerušení", True)
                                    g = Nothing
                                    Prerusen = Nothing
                                End If

                                prerusOp = Nothing
                            End If
                            prerusAOp = Nothing

                        Catch

                        End Try

                    End Try
                Next
            End If



            t.Rows.Add(r)
        Next

        Return True

    End Function

    ''' <summary>
    ''' Replaces t with the raw archived attendance rows for an arbitrary inclusive date range, with
    ''' no break columns and no break parsing.
    ''' </summary>
    Public Function NacitajTableDennyPrehladBezPrerus(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef t As DataTable) As Boolean

        Dim doch As New DochZamOAOp("dsDochZamA")
        doch.Init(DBConn, False, "", "", False)
        doch.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        doch.LoadData()

        t = doch.cisDataTable
        Return True

    End Function

    ''' <summary>
    ''' Same as the version without breaks, but it reads the dsDochZamO table instead of dsDochZamA.
    ''' </summary>
    Public Function NacitajTableDennyPrehladOffline(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef t As DataTable) As Boolean

        Dim doch As New DochZamOAOp("dsDochZamO")
        doch.Init(DBConn, False, "", "", False)
        doch.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        doch.LoadData()

        t = doch.cisDataTable

        Return True

    End Function

    ''' <summary>
    ''' Same load as NacitajTableDennyPrehladBezPrerus, but any exception becomes a False result
    ''' instead of propagating; on failure t is left as it was.
    ''' </summary>
    Public Function NacitajTableDennyPrehlad2(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef t As DataTable) As Boolean

        Try
            Dim doch As New DochZamOAOp("dsDochZamA")
            doch.Init(DBConn, False, "", "", False)
            doch.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            doch.LoadData()

            t = doch.cisDataTable
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same load and error handling as NacitajTableDennyPrehlad2; the range check is identical.
    ''' </summary>
    Public Function NacitajTableDennyPrehladChybneDni(ByVal OsCislo As String, ByVal DatumOd As Date, ByVal DatumDo As Date, ByRef t As DataTable) As Boolean

        Try
            Dim doch As New DochZamOAOp("dsDochZamA")
            doch.Init(DBConn, False, "", "", False)
            doch.WhereString = "Datum >= '" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "' AND Datum <= '" & CGlobalLibrary.MakeSQLDateFormat(DatumDo) & "' AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            doch.LoadData()

            t = doch.cisDataTable
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function
    ''' <summary>
    ''' Appends closing (dsUzav) rows for a year or a single month, optionally for one employee, and
    ''' fills NadcasMinMesiac on each appended row. t must have that column, as created by
    ''' VytvorTableSumUzav. Any error is rethrown wrapped in CDSException.
    ''' </summary>
    Public Function NacitajTableUzavSum(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        Try

            If vymazat Then
                t.Clear()
            End If

            Dim WhereStr As String

            ' An empty employee number leaves out the employee filter, so all employees of the
            ' period are returned.
            If OsCislo <> "" Then
                WhereStr = " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            Else
                WhereStr = ""
            End If


            Dim uzaven As New UzavOp(True)
            uzaven.Init(DBConn, False, "", "", False)
            uzaven.TableName = "dsUzav WITH (nolock)"
            uzaven.WhereString = "RokUzav=" & Rok & WhereStr
            ' Mesiac 0 means the whole year, sorted by month.
            If Mesiac > 0 Then
                uzaven.WhereString &= " AND MesiacUzav=" & Mesiac
            End If
            If Mesiac = 0 Then
                uzaven.OrderString = "RokUzav ASC, MesiacUzav ASC"
            End If
            uzaven.LoadData()

            Dim uzaven_newX As UzavOp
            Dim NadcasPrenosUzav As String
            Dim NadcasMinMesiac As String
            ' In mode "0" the balance is the carry-over recorded in the previous month's closing.
            ' Month 1 wraps to month 12 of the year before, and that closing is loaded once for
            ' all employees of the period.
            If Nastavenia.RozsNadcasNV = "0" Then
                If Mesiac = 1 Then
                    Rok = Rok - 1
                    Mesiac = 12
                Else
                    Mesiac = Mesiac - 1
                End If
                uzaven_newX = New UzavOp(False)
                uzaven_newX.Init(DBConn, False, "", "", False)
                uzaven_newX.WhereString = "RokUzav=" & Rok & " AND MesiacUzav=" & Mesiac & WhereStr
                uzaven_newX.LoadData()
                If uzaven_newX.cisDataTable.Rows.Count > 0 Then
                    NadcasPrenosUzav = HMTime.ConvertCasUzavNormCas(CStr(uzaven_newX.cisDataTable.Rows(0)("NadcasPrenosUzav") & ""))
                End If
            End If

            For Each r As DataRow In uzaven.cisDataTable.Rows
                ' ImportRow appends at the end, so t.Rows(t.Rows.Count - 1) below is the row just
                ' imported.
                t.ImportRow(r)

                If Nastavenia.RozsNadcasNV = "1" Then

                    ' In mode "1" the balance is rebuilt for a single month only; for a whole year
                    ' it stays empty.
                    If Mesiac > 0 Then

                        NadcasMinMesiac = Nothing

                        Dim uzaven_newX2 As New UzavOp(True)
                        uzaven_newX2.Init(DBConn, False, "", "", False)
                        ' Sums Pol6Uzav over the history rows that SQLUzavHistZostatokNadcas
                        ' returns for this employee up to the first day of the month.
                        uzaven_newX2.LoadData(uzaven_newX2.SQLUzavHistZostatokNadcas(CStr(r("OsCislo")), DateSerial(Rok, Mesiac, 1), False, False, False))
                        For Each r2 As DataRow In uzaven_newX2.cisDataTable.Rows

                            NadcasMinMesiac = HMTime.TimeAdd(NadcasMinMesiac, HMTime.ConvertCasUzavNormCas(CStr(r2("Pol6Uzav") & "")))

                        Next


                        'nadcas za aktualny mesiac

                        Dim nacDt As New DataTable
                        VytvorTableNadcasCerpanie(nacDt)
                        ' Adds overtime draws recorded in earlier months that are still open in
                        ' this month; reductions of recorded overtime (ZNIZENIEZAPNADCAS) are
                        ' negated before being added.
                        Me.NacitajTableNadcasCerpanie2(True, CStr(r("OsCislo")), Mesiac, Rok, nacDt)
                        Dim nacS As String
                        For Each r3 As DataRow In nacDt.Rows

                            If r3("TypCerp") = "ZNIZENIEZAPNADCAS" Then
                                nacS = "-" & r3("Cerpanie")
                            Else
                                nacS = r3("Cerpanie")
                            End If
                            NadcasMinMesiac = HMTime.TimeAdd(NadcasMinMesiac, nacS)
                        Next

                    Else

                        NadcasMinMesiac = ""
                    End If


                    t.Rows(t.Rows.Count - 1).Item("NadcasMinMesiac") = NadcasMinMesiac
                Else
                    ' Finds this employee's previous-month closing among the rows loaded above; if
                    ' there is none, NadcasMinMesiac stays unset.
                    Dim riadokuNX As DataRow() = uzaven_newX.cisDataTable.Select("OsCislo='" & r("OsCislo") & "'")
                    If riadokuNX.Length > 0 Then
                        NadcasPrenosUzav = HMTime.ConvertCasUzavNormCas(CStr(riadokuNX(0).Item("NadcasPrenosUzav") & ""))
                        t.Rows(t.Rows.Count - 1).Item("NadcasMinMesiac") = NadcasPrenosUzav
                    End If

                End If
            Next

            uzaven = Nothing

            uzaven_newX = Nothing

        Catch ex As SqlClient.SqlException

            Dim msg As String = ex.Message
            Dim Context As String = "DochZamOAx-CreateCisObj"
            Throw (New CDSException(msg, ex, Context))
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim Context As String = "DochZamOAx-CreateCisObj"
            Throw (New CDSException(msg, ex, Context))

        End Try

        Return True

    End Function
    ''' <summary>
    ''' Appends the overtime-draw rows closed in exactly the given month for one employee, ordered
    ''' by the month they originate from.
    ''' </summary>
    Public Function NacitajTableNadcasCerpanie(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        If vymazat Then
            t.Clear()
        End If

        Dim od As Date = DateSerial(Rok, Mesiac, 1)
        Dim do_ As Date = DateSerial(Rok, Mesiac, DateTime.DaysInMonth(Rok, Mesiac))

        Dim uzavCerpOp As New UzavCerpanieOp
        uzavCerpOp.Init(DBConn, False, "", "", False)
        uzavCerpOp.WhereString = " RokUzav=" & Rok & " AND MesiacUzav=" & Mesiac & " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        uzavCerpOp.OrderString = " RokZ, MesiacZ"
        uzavCerpOp.LoadData()
        For Each r1 As DataRow In uzavCerpOp.cisDataTable.Rows
            t.ImportRow(r1)
        Next

    End Function

    ''' <summary>
    ''' Appends the overtime-draw rows for one employee that originate before the given month and
    ''' are closed in it or later. Only the types PREPLAT, NV, ZAPNADCAS and ZNIZENIEZAPNADCAS are
    ''' included.
    ''' </summary>
    Public Function NacitajTableNadcasCerpanie2(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        If vymazat Then
            t.Clear()
        End If

        Dim od As Date = DateSerial(Rok, Mesiac, 1)
        Dim do_ As Date = DateSerial(Rok, Mesiac, DateTime.DaysInMonth(Rok, Mesiac))

        Dim uzavCerpOp As New UzavCerpanieOp
        uzavCerpOp.Init(DBConn, False, "", "", False)
        ' Year and month are packed as Rok*100+Mesiac so that periods compare as one number. For
        ' month 4 of 2023 the key is 202304, so a row that originates in 202302 and is closed in
        ' 202305 qualifies.
        uzavCerpOp.WhereString = " OsCislo='" & Replace(OsCislo, "'", "''") & "' AND (RokZ*100) + MesiacZ <" & ((Rok * 100) + Mesiac) & " AND (RokUzav*100) + MesiacUzav >=" & ((Rok * 100) + Mesiac) & " AND (TypCerp = 'PREPLAT' OR TypCerp = 'NV' or TypCerp ='ZAPNADCAS' or TypCerp ='ZNIZENIEZAPNADCAS')"
        uzavCerpOp.OrderString = " RokZ, MesiacZ"
        uzavCerpOp.LoadData()
        For Each r1 As DataRow In uzavCerpOp.cisDataTable.Rows
            t.ImportRow(r1)
        Next


    End Function
    ''' <summary>
    ''' Appends the employee's closed supplements for the month using the query built by
    ''' SQLInePriplUzavA.
    ''' </summary>
    Public Function NacitajTableSumPriplatky(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        If vymazat Then
            t.Clear()
        End If

        Dim q As String
        Dim inepriplop As New InePriplZamUzavOp
        inepriplop.Init(DBConn, False, "", "", False)

        q = inepriplop.SQLInePriplUzavA(OsCislo, Rok, Mesiac)
        inepriplop.LoadData(q)


        For Each r As DataRow In inepriplop.cisDataTable.Rows
            t.ImportRow(r)
        Next


    End Function


    ''' <summary>
    ''' Appends break totals from closings for a year or a single month, optionally for one employee
    ''' and optionally limited to the codes in dtzoznamprerus.
    ''' </summary>
    Public Function NacitajTableUzavPrerSum(ByVal vymazat As Boolean, ByVal OsCislo As String, ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable, Optional ByVal dtzoznamprerus As DataTable = Nothing) As Boolean

        If vymazat Then
            t.Clear()
        End If
        Dim q As String
        Dim CisPrerusUzavOp As UzavPrerOp
        Dim WhereStr As String = ""

        If Not dtzoznamprerus Is Nothing Then
            ' Builds a quoted, comma-separated code list for the IN clause. For example, codes A
            ' and B give 'A','B'.
            For Each r2 As DataRow In dtzoznamprerus.Rows
                If WhereStr <> "" Then WhereStr &= ","
                WhereStr &= "'" & Replace("" & r2("KodPrerus"), "'", "''") & "'"
            Next
        End If

        CisPrerusUzavOp = New UzavPrerOp(True)
        CisPrerusUzavOp.Init(DBConn, False, "", "", False)
        ' The filter is appended starting with WHERE, so the text returned by SQLUzavPrerusA has
        ' to end before any WHERE clause.
        q = CisPrerusUzavOp.SQLUzavPrerusA(Rok, Mesiac) & " WHERE RokUzav=" & Rok

        If Mesiac > 0 Then q &= " AND MesiacUzav=" & Mesiac

        If OsCislo <> "" Then q &= " AND OsCislo='" & Replace(OsCislo, "'", "''") & "'"
        ' Only a non-empty code list adds the IN filter; a missing or empty dtzoznamprerus returns
        ' all codes.
        If WhereStr <> "" Then q &= " AND dsUzavPrer.KodPrerus IN (" & WhereStr & ")"


        CisPrerusUzavOp.LoadData(q)


        For Each r As DataRow In CisPrerusUzavOp.cisDataTable.Rows
            t.ImportRow(r)
        Next


    End Function


    ''' <summary>
    ''' Creates the empty daily-overview schema and the list of breaks whose codes become extra
    ''' columns. tPrerusA is also returned so callers know which codes the columns hold.
    ''' </summary>
    Public Function VytvorTableDennyPrehlad(ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef tDP As DataTable, ByRef tPrerusA As DataTable) As Boolean


        Dim dochZam As New DochZamOAOp("dsDochZamA")
        dochZam.Init(DBConn, False, "", "", False)
        dochZam.TableName = "dsDochZamA WITH (nolock)"
        ' "0=1" matches no row, so only the column structure is loaded.
        dochZam.WhereString = "0=1"
        dochZam.LoadData()


        tDP = dochZam.cisDataTable
        mIndexStlpcaPrerus = tDP.Columns.Count
        ' With a zero year or month only the base schema is returned, and tPrerusA is not
        ' assigned.
        If Rok = 0 Or Mesiac = 0 Then
            Exit Function
        End If

        Dim WhereStr As String
        WhereStr = ""
        ' Either setting adds break type 3 to the archive filter.
        If Nastavenia.PrerusPrechod <> "" Then
            WhereStr = " OR TypPrerus ='3' "
        End If

        If Nastavenia.PrerusStrSys <> "" Then
            WhereStr = " OR TypPrerus ='3' "
        End If

        Dim sysPrerusA As New PrerusenieAOp()
        sysPrerusA.Init(DBConn, False, "", "", False)
        sysPrerusA.WhereString = "PrerusMesiac=" & Mesiac & " AND PrerusRok=" & Rok & " AND  PrichodAN=0 AND (TypPrerus ='1' OR  TypPrerus ='2' " & WhereStr & ")"
        sysPrerusA.OrderString = "PoradCislo ASC"
        sysPrerusA.TableName = "dsPrerusenieA WITH (nolock)"
        sysPrerusA.LoadData()
        tPrerusA = sysPrerusA.cisDataTable
        ' When the month has no archived breaks, the current catalogue is used instead, with types
        ' 0, 1 and 2.
        If tPrerusA.Rows.Count = 0 Then
            Dim sysPrerus As New PrerusenieOp()
            sysPrerus.Init(DBConn, False, "", "", False)
            sysPrerus.WhereString = " PrichodAN=0 AND (TypPrerus ='1' OR  TypPrerus ='2' or  TypPrerus ='0')"
            sysPrerus.OrderString = "PoradCislo ASC"
            sysPrerus.LoadData()
            tPrerusA = sysPrerus.cisDataTable
        End If

        For Each r As DataRow In tPrerusA.Rows
            ' Each code becomes a string column named after the code and captioned "|", in
            ' PoradCislo order. The "|" caption marks it as a break column next to the base
            ' attendance columns.
            Dim Col As DataColumn = New DataColumn(CStr(r("KodPrerus")), GetType(String))
            Col.Caption = "|"
            tDP.Columns.Add(Col)
        Next

        sysPrerusA = Nothing


    End Function

    ''' <summary>
    ''' Empty closing schema plus NadcasMinMesiac, which NacitajTableUzavSum fills, and KodOrg and
    ''' PriezviskoMeno, which nothing here fills.
    ''' </summary>
    Public Function VytvorTableSumUzav(ByRef t As DataTable) As Boolean


        Dim uzaven As New UzavOp(True)
        uzaven.Init(DBConn, False, "", "", False)
        uzaven.TableName = "dsUzav WITH (nolock)"
        uzaven.WhereString = "0=1"
        uzaven.LoadData()
        t = uzaven.cisDataTable

        t.Columns.Add("NadcasMinMesiac", GetType(String))
        t.Columns.Add("KodOrg", GetType(String))
        t.Columns.Add("PriezviskoMeno", GetType(String))

    End Function

    ''' <summary>
    ''' Builds a fixed nine-column string table with display captions. Each caption is set by index,
    ''' so it depends on the order of the Add calls above it.
    ''' </summary>
    Public Sub xxxxxVytvorTableNadcasNV(ByRef t As DataTable)

        t = New DataTable
        Dim r As New Uzav

        t.Columns.Add("OsCislo", GetType(String))
        t.Columns(0).Caption = "Osobné číslo"

        t.Columns.Add("PriezMeno", GetType(String))
        t.Columns(1).Caption = "Zamestnanec"

        t.Columns.Add("Obdobie", GetType(String))
        t.Columns(2).Caption = "Obdobie"

        t.Columns.Add("NadcasMesiac", GetType(String))
        t.Columns(3).Caption = "Nadčas celkom"

        t.Columns.Add("NadcasAktMesiac", GetType(String))
        t.Columns(4).Caption = "Nadčas Akt. mesiac"

        t.Columns.Add("NV", GetType(String))
        t.Columns(5).Caption = "Náhr. voľno"

        t.Columns.Add("NadcasPreplatUzav", GetType(String))
        t.Columns(6).Caption = "Preplatený nadčas"

        t.Columns.Add("PrenosNadcas", GetType(String))
        t.Columns(7).Caption = "Prenos do násl."

        t.Columns.Add("Zostatok", GetType(String))
        t.Columns(8).Caption = "Zostatok nadčasu"

    End Sub


    ''' <summary>
    ''' Empty overtime-draw schema used as the target of NacitajTableNadcasCerpanie and
    ''' NacitajTableNadcasCerpanie2.
    ''' </summary>
    Public Function VytvorTableNadcasCerpanie(ByRef t As DataTable) As Boolean

        Dim nadcCerp As New UzavCerpanieOp()
        nadcCerp.Init(DBConn, False, "", "", False)
        nadcCerp.TableName = "dsUzavCerpanie WITH (nolock)"
        nadcCerp.WhereString = "0=1"
        nadcCerp.LoadData()


        t = nadcCerp.cisDataTable

    End Function

    ''' <summary>
    ''' Empty schema built from the same SQLUzavPrerusA query as NacitajTableUzavPrerSum, so
    ''' imported rows line up by column name.
    ''' </summary>
    Public Function VytvorTableSumUzavPrer(ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        Dim uzavprerop As New UzavPrerOp(True)
        Dim q As String

        uzavprerop.Init(DBConn, False, "", "", False)
        q = uzavprerop.SQLUzavPrerusA(Rok, Mesiac) & " WHERE 0=1"
        uzavprerop.LoadData(q)
        t = uzavprerop.cisDataTable

    End Function
    Public Function VytvorTableSumPripl(ByVal Mesiac As Integer, ByVal Rok As Integer, ByRef t As DataTable) As Boolean

        Dim uzavripl As New InePriplZamUzavOp()
        uzavripl.Init(DBConn, False, "", "", False)
        ' The left join includes the supplement catalogue columns, matching what
        ' NacitajTableSumPriplatky imports.
        Dim q As String = "Select * from dsInePriplZamUzav left join dsInePriplCis on (dsInePriplZamUzav.InePriplKod  = dsInePriplCis.InePriplKod)   WHERE 0=1 "
        uzavripl.LoadData(q)
        t = uzavripl.cisDataTable

    End Function


End Class

''' <summary>
''' Holds a note for an electronic request: its id, the break code it belongs to and its text.
''' </summary>
Public Class ElZiadostPozn

    Private mIDpozn As Integer
    Public Property IDpozn() As Integer
        Get
            Return mIDpozn
        End Get
        Set(ByVal Value As Integer)
            mIDpozn = Value
        End Set
    End Property
    Private mKodPrerus As String
    Public Property KodPrerus() As String
        Get
            Return mKodPrerus
        End Get
        Set(ByVal Value As String)
            mKodPrerus = Value
        End Set
    End Property
    Private mPopisPozn As String
    Public Property PopisPozn() As String
        Get
            Return mPopisPozn
        End Get
        Set(ByVal Value As String)
            mPopisPozn = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings start empty rather than Nothing, so they can be read and compared before anything is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        mIDpozn = 0
        PopisPozn = ""
        KodPrerus = ""
    End Sub

End Class
