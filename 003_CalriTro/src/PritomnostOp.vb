' Decides, for one date and one time of day, whether each employee is present, absent or on an
' interruption, and fills a caller-supplied display table with one row per employee. FormSQL,
' built on SQLop, produces the day's entry query sorted by employee and time. SQLPoslednePrerus
' produces each employee's last entry of the previous day, and NacitajTabDob loads the calendar
' and working-time tables that VratDobuZam reads. SpracujPritomnost drives all of these: it walks
' the sorted rows one employee at a time, falls back to the previous day when today's rows settle
' nothing, applies the caller's display filters and can write per-day counts into a statistics
' table. The display table has to come from VytvorTablePritShow, and progress and totals are
' reported through the three events.
Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' Relies on CBaseClass for mDbConn, Init, LoadData and cisDataTable. Every query lands in the
''' cisDataTable of the instance that ran LoadData, which is why SpracujPritomnost uses separate
''' instances for the previous-day and meal-order data.
''' </summary>
Public Class PritomnostOp
    Inherits CBaseClass

    Private Const CN = "PritomnostOp"

    ''' <summary>
    ''' These three codes are what SpracujPritomnost stores in the PNP column. The statistics block
    ''' at the end of SpracujPritomnost compares against the literal strings "1", "0" and "2", so
    ''' the values must stay in step.
    ''' </summary>
    Public Const cPrit As String = "1" 'Prítomný
    Public Const cNeprit As String = "0" 'Neprítomný 
    Public Const cPrerus As String = "2" 'Prerusenie
    ''' <summary>
    ''' SpracujPritomnost uses this for full names, the present-or-absent settings and the
    ''' translated Stav texts. Name building falls back when it is Nothing, but the settings checks
    ''' and the Stav translation dereference it directly, so those paths need it set.
    ''' </summary>
    Public GlobalLibX As CGlobalLibrary

    Private mSQL As String

    ''' <summary>
    ''' UkazovatelSpracInic is raised once, with zero counts and the range 0 to the row count.
    ''' UkazovatelSprac is raised after each row with the number of rows processed so far, and with
    ''' 0 at the end. VysledokSprac is raised once with the final counts. When the query returns no
    ''' rows, only UkazovatelSpracInic is raised.
    ''' </summary>
    Public Event UkazovatelSprac(ByRef stav As Integer)
    Public Event UkazovatelSpracInic(ByRef PocetPrit As Integer, ByRef PocetNeprit As Integer, ByRef PocetNepritDoba As Integer, _
         ByRef prgStavMinimum As Integer, ByRef prgStavMaximum As Integer)

    Public Event VysledokSprac(ByRef PocetPrit As Integer, ByRef PocetNeprit As Integer, ByRef PocetNepritDoba As Integer)

    ''' <summary>
    ''' Maps one row of the attendance query to a Pritomnost. Text columns get &amp; "" so that
    ''' DBNull becomes an empty string, and missing times become the zero Date. OsCislo, the names,
    ''' PrichodAN and TypPrerus are assigned directly, so a DBNull in any of them fails the
    ''' conversion and surfaces as a CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim p As Pritomnost
        Dim ex As SqlException
        Dim nazovMetody As String


        Try
            p = New Pritomnost
            p.OsCislo = r.Item("OsCislo")
            p.Meno = r.Item("Meno")
            p.Priezvisko = r.Item("Priezvisko")

            p.KodOrg = r.Item("KodOrg") & ""
            p.KodSkup = r.Item("KodSkup") & ""
            ' The zero Date is the same value SpracujPritomnost uses to mean that no time was
            ' recorded.
            If Not (r.Item("VstupCas") Is DBNull.Value) Then
                p.VstupCas = r.Item("VstupCas")
            Else
                p.VstupCas = #12:00:00 AM#
            End If
            If Not (r.Item("VstupDat") Is DBNull.Value) Then
                p.VstupDat = r.Item("VstupDat")
            Else
                p.VstupDat = #12:00:00 AM#
            End If

            p.PrichodAN = r.Item("PrichodAN")
            p.TypPrerus = r.Item("TypPrerus")
            p.SkratkaPrerus = r.Item("SkratkaPrerus") & ""
            p.NazovPrerus = r.Item("NazovPrerus") & ""

        Catch ex 'WinNT4, SQL
            ' Both handlers wrap the error in a CDSException tagged with the class and method
            ' name. SqlException is caught by the first handler and every other exception by the
            ' second.
            nazovMetody = "PritomnostOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, nazovMetody)
        Catch ex1 As Exception 'Win98/SQL7
            nazovMetody = "PritomnostOp-CreateCisObj"
            Throw New CDSException(ex1.Message, ex1, nazovMetody)
        End Try
        Return p
    End Function

    ''' <summary>
    ''' Builds a Pritomnost for each row currently in cisDataTable, in row order, so LoadData must
    ''' have run first. Any row that CreateCisObj cannot map aborts the whole collection with its
    ''' CDSException.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim c As New Collection
        Dim r As DataRow
        Dim skup As Pritomnost
        For Each r In cisDataTable.Rows
            skup = CreateCisObj(r)
            c.Add(skup)
        Next
        Return c
    End Function

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Returns only the SELECT and joins; FormSQL appends the WHERE and ORDER BY. The query starts
    ''' from dsZamestnanec, so each employee passing the later WHERE appears once for every matching
    ''' dsVstup entry of Datum. The DB_PracCinn branch adds NazovPracCinn and its join, and
    ''' SpracujPritomnost reads that column only under the same setting.
    ''' </summary>
    Public Function SQLop(ByVal Datum As Date) As String
        Dim r As String
        Dim podmVstup As String = ""
        ' With SchvalPlanPrerus = "1", entries whose KodSposobSnim is 'L' are also kept out of the
        ' join. This is in addition to the 'D' and 'P' exclusions, which always apply.
        If Nastavenia.SchvalPlanPrerus = "1" Then
            podmVstup = " AND d.KodSposobSnim <> 'L' "
        End If
        If Nastavenia.DB_PracCinn Then
            ' The date and KodSposobSnim tests sit in the ON clause, not in WHERE. An employee
            ' without a matching entry therefore still yields one row whose d and p columns are
            ' NULL, and SpracujPritomnost sees a NULL PrichodAN for that row.
            r = "SELECT d.VstupDat,d.VstupCas,d.Prerusenie,d.Snimac, s.NazovSnimac, z.OsCislo,z.Priezvisko,z.Meno,z.Titul_p, z.Titul_z, z.KodOrg,z.KodSkup, z.Telefon, z.Zaradenie, " & _
                   "pc.NazovPracCinn, sku.PoznamkaSkup, p.SkratkaPrerus ,p.PrichodAN, p.TypPrerus, p.NazovPrerus, p.KodPrerus  " & _
                   "FROM dsZamestnanec z   " & _
                   "left join dsVstup d on (z.OsCislo = d.OsCislo AND d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "' AND d.KodSposobSnim <> 'D' AND d.KodSposobSnim <> 'P'" + podmVstup + ")   " & _
                   "left join dsPrerusenie p on (p.KodPrerus=d.Prerusenie)   " & _
                   "left join dsSnimac s on (d.Snimac=s.IDSnimac)   " & _
                   "left join dsSkupina sku on (z.KodSkup=sku.KodSkup)   " & _
                   "left join dsPracCinn pc on (pc.KodPracCinn=z.KodPracCinn) "
        Else
            r = "SELECT d.VstupDat,d.VstupCas,d.Prerusenie,d.Snimac, s.NazovSnimac, z.OsCislo,z.Priezvisko,z.Meno,z.Titul_p, z.Titul_z, z.KodOrg,z.KodSkup, z.Telefon, z.Zaradenie, " & _
                  "sku.PoznamkaSkup, p.SkratkaPrerus ,p.PrichodAN, p.TypPrerus, p.NazovPrerus, p.KodPrerus  " & _
                  "FROM dsZamestnanec z   " & _
                  "left join dsVstup d on (z.OsCislo = d.OsCislo AND d.VstupDat='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "' AND d.KodSposobSnim <> 'D' AND d.KodSposobSnim <> 'P'" + podmVstup + ")   " & _
                  "left join dsPrerusenie p on (p.KodPrerus=d.Prerusenie)   " & _
                  "left join dsSnimac s on (d.Snimac=s.IDSnimac)   " & _
                  "left join dsSkupina sku on (z.KodSkup=sku.KodSkup) "
        End If
        Return r
    End Function
    ''' <summary>
    ''' Returns a query for each employee's last entry on the day before Datum. SpracujPritomnost
    ''' reads it when today's rows leave the state open. The inner query finds the latest VstupCas
    ''' per OsCislo, and the join brings back the full entry; two entries sharing that latest time
    ''' both come back.
    ''' </summary>
    Public Function SQLPoslednePrerus(ByVal Datum As Date) As String
        Dim r As String
        Dim odPredchDni As Date
        Dim podmVstup As String

        ' DateAdd handles month and year boundaries; a Datum on the first of a month gives the
        ' last day of the previous month.
        odPredchDni = DateAdd(DateInterval.Day, -1, Datum)
        podmVstup = ""
        If Nastavenia.SchvalPlanPrerus = "1" Then
            podmVstup = " AND KodSposobSnim <> 'L'  "
        End If
        ' The outer WHERE repeats the date and KodSposobSnim tests and requires p.TypPrerus <>
        ' '3'. A NULL fails that test, so a last entry with no matching dsPrerusenie row is
        ' dropped rather than returned with empty columns.
        r = "select " & _
            "d.IDVstup, " & _
            "d.OsCislo, " & _
            "d.VstupCas, " & _
            "d.VstupDat, " & _
            "d.Prerusenie, " & _
            "p.PrichodAN, " & _
            "d.Snimac, " & _
            "s.NazovSnimac " & _
            "from (select max(VstupCas) as Cas, OsCislo from dsVstup " & _
            "where VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(odPredchDni) & "' AND KodSposobSnim <> 'D' AND KodSposobSnim <> 'P' " & podmVstup & " group by OsCislo) maxCas " & _
            " left join dsVstup d on d.VstupCas = maxCas.Cas and maxCas.OsCislo = d.OsCislo " & _
            " left join dsPrerusenie p on d.Prerusenie = p.KodPrerus " & _
            " left join dsSnimac s on (d.Snimac=s.IDSnimac) " & _
            "where VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(odPredchDni) & "' AND KodSposobSnim <> 'D' AND KodSposobSnim <> 'P' AND p.TypPrerus <> '3'"
        Return r
    End Function

    ''' <summary>
    ''' Fills mTableShow for the moment Cas on Datum. mTableM and mTableMLast are passed by value:
    ''' clearing them reaches the caller's objects, while the reassignments below stay local. The
    ''' four calendar tables are ByRef and come back loaded when PritZobrNepDoby = "1". mTableShow
    ''' must be a table from VytvorTablePritShow. TableStat, when given, needs a Kod column and a
    ''' column named DEN&lt;day&gt;_&lt;month&gt;.
    ''' </summary>
    Public Sub SpracujPritomnost( _
        ByVal Cas As Date, _
        ByVal Datum As Date, _
        ByVal OsCislo As String, _
        ByVal KodOrg As String, _
        ByVal Podriad As Boolean, _
        ByVal PrvePismenoPriez As String, _
        ByVal KodPracCinn As String, _
        ByVal KodDoba As String, _
        ByVal ZoznamSkup As String, _
        ByVal mTableM As DataTable, _
        ByVal mTableMLast As DataTable, _
        ByVal ZobrPrit As Boolean, _
        ByVal ZobrNeprit As Boolean, _
        ByVal VsetkyPrerusenia As Boolean, _
        ByVal VybranePreruseniaZoznam As String, _
        ByRef mTableZamKal As DataTable, _
        ByRef mTableKorekciaDoba As DataTable, _
        ByRef mTableDobyKal As DataTable, _
        ByRef mTableDoby As DataTable, _
         ByVal mTableShow As DataTable, _
         ByVal mTablePrerusenie As DataTable, _
         ByVal WherePristupZam As String, _
     Optional ByVal mKodIn As String = "", _
     Optional ByVal mKodOut As String = "", _
     Optional ByRef TableStat As DataTable = Nothing, _
     Optional ByVal ZnakPanelPismena As String = "-", _
     Optional ByVal ZistiPosledneAutPrerus As Boolean = False, _
     Optional ByRef PosledneAutPrerus As String = "" _
    )

        Dim n As Integer
        Dim PocetPrit As System.Int32
        Dim PocetNeprit As Integer
        Dim PocetNepritMimoPracDoby As Integer
        Dim CalcPritStat As Boolean
        Dim mTableOS As DataTable

        ' The output tables are emptied first, so a call that finds no rows leaves them empty.
        ' TableStat is not cleared; its day column is rewritten only when rows exist.
        If Not mTableM Is Nothing Then mTableM.Clear()
        If Not mTableMLast Is Nothing Then mTableMLast.Clear()

        If Not mTableZamKal Is Nothing Then mTableZamKal.Clear()
        If Not mTableKorekciaDoba Is Nothing Then mTableKorekciaDoba.Clear()
        If Not mTableDobyKal Is Nothing Then mTableDobyKal.Clear()
        If Not mTableDoby Is Nothing Then mTableDoby.Clear()

        If Not mTableShow Is Nothing Then mTableShow.Clear()

        ' On request, PosledneAutPrerus receives the time, as HH:mm:ss, of the latest entry of
        ' Datum with KodSposobSnim 'A'. Any failure is swallowed and leaves PosledneAutPrerus as
        ' the caller passed it.
        If ZistiPosledneAutPrerus Then
            Try
                Dim dta As CBaseClass
                Dim dt_last As DataTable
                dta = New CBaseClass()
                dt_last = New DataTable
                dta.Init(Me.mDbConn)
                dta.LoadData("select max(vstupcas) as MaxCas from dsVstup " & _
                        "  where VstupDat = '" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "' and KodSposobSnim = 'A' ")
                dt_last = dta.cisDataTable
                If dt_last.Rows.Count > 0 Then
                    PosledneAutPrerus = Format(dt_last.Rows(0).Item("MaxCas"), "HH:mm:ss")
                End If
            Catch ex As Exception
            End Try
        End If

        Dim sqlText As String
        If Not cisDataTable Is Nothing Then
            cisDataTable.Clear()
        End If
        ' The SQL ends with ORDER BY surname, first name, OsCislo and VstupCas. The loop below
        ' depends on this order: it treats each run of equal OsCislo as one employee and takes the
        ' last row at or before Cas as the current state.
        sqlText = FormSQL(Datum, OsCislo, KodOrg, Podriad, KodPracCinn, ZoznamSkup, PrvePismenoPriez, WherePristupZam)
        LoadData(sqlText)
        mTableM = cisDataTable
        Dim dtaLast As PritomnostOp
        ' A separate PritomnostOp loads the previous-day rows, so they do not overwrite this
        ' instance's cisDataTable, which mTableM still references.
        dtaLast = New PritomnostOp
        dtaLast.Init(Me.mDbConn)
        dtaLast.LoadData(Me.SQLPoslednePrerus(Datum))
        mTableMLast = dtaLast.cisDataTable

        'v tabuľke mTableM je str. ak boli vstupy pre zamestnancov ,
        'do tabuľky mTableShow sa vkladá na jeden rozný počet riadkov (str) pre jedného zamestnanca,
        'do tabuľky mTableZamKal sa vkladá na jeden riadok str. pre 1 zamestnanca. !!!!!

        If Nastavenia.PritZobrNepDoby = "1" Then
            ' Loads the calendar, correction and working-time tables once for the whole run.
            ' VratDobuZam later looks each employee up in these in-memory tables. The argument
            ' order here differs from VratDobuZam's parameter list.
            Me.NacitajTabDob(Datum, KodOrg, Podriad, mTableZamKal, mTableDobyKal, mTableKorekciaDoba, mTableDoby)

        End If

        ' Meal orders for Datum are loaded only when both settings are on. The query is
        ' OSObjedOp's mSQL with a WHERE on DatumObj appended. A failure is swallowed and leaves
        ' mTableOS as Nothing, which the per-employee step treats as no orders, so PocetObjJedal
        ' stays empty.
        If Nastavenia.DB_ObedSystem Then
            If Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "1" Then
                Dim SQLText_OS As String
                Try
                    Dim dtaOSObjed As New OSObjedOp
                    dtaOSObjed.Init(Me.mDbConn)
                    Dim Where As String
                    SQLText_OS = dtaOSObjed.mSQL
                    Where = " DatumObj='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "'"
                    SQLText_OS += " WHERE " + Where
                    dtaOSObjed.LoadData(SQLText_OS)
                    mTableOS = dtaOSObjed.cisDataTable
                Catch ex As Exception

                End Try
            End If
        End If

        ' Statistics are written at the end only when TableStat is supplied and the query returned
        ' rows.
        If Not TableStat Is Nothing Then
            CalcPritStat = True
        End If
        PocetPrit = 0
        PocetNeprit = 0
        PocetNepritMimoPracDoby = 0
        n = mTableM.Rows.Count
        ' The counts passed here are always zero; n sets the upper bound of the progress range.
        RaiseEvent UkazovatelSpracInic(PocetPrit, PocetNeprit, PocetNepritMimoPracDoby, 0, n)

        If n > 0 Then
            Dim i As Integer
            Dim Podm As Boolean
            Dim mPrichod As Boolean
            Dim mZaradenie As String
            Dim AktNastaveniaZaradenia() As String
            Dim VstupDoCasu As Boolean
            Dim ZoznamPrerusAuto As String
            Dim KodPrerus As String
            Dim CalcPrit As Boolean

            Dim mPritShow As PritomnostShow

            Dim PriezMeno As String

            i = 0
            Dim RiadokR As DataRow
            Dim DobaZam As String

            Dim StavDnesUrceny As Boolean

            Dim Prerusenie As Prerusenie
            Dim x As Integer
            Dim arrPoznamkaSkup() As String

            Dim ZobObjAN As Boolean

            ' Each pass of the outer loop handles one employee. The inner Do loop advances i over
            ' all of that employee's consecutive rows, so i already points at the next employee
            ' when the pass ends.
            While (i < n)
                ZoznamPrerusAuto = ""
                mPritShow = New PritomnostShow

                mPritShow.OsCislo = mTableM.Rows(i).Item("OsCislo")
                ' Without GlobalLibX, the name is built from Titul_p, Priezvisko, Meno and Titul_z
                ' joined by single spaces, leaving out empty titles. For example, Titul_p "Ing."
                ' with no Titul_z gives "Ing. <Priezvisko> <Meno>".
                If Not GlobalLibX Is Nothing Then
                    PriezMeno = GlobalLibX.CeleMenoZam(mTableM.Rows(i))
                Else
                    PriezMeno = ""
                    PriezMeno = mTableM.Rows(i).Item("Titul_p") & ""
                    If PriezMeno <> "" Then
                        PriezMeno = PriezMeno & " "
                    End If
                    PriezMeno = PriezMeno & mTableM.Rows(i).Item("Priezvisko") & " " & mTableM.Rows(i).Item("Meno")
                    If mTableM.Rows(i).Item("Titul_z") & "" <> "" Then
                        PriezMeno = PriezMeno & " " & mTableM.Rows(i).Item("Titul_z") & ""
                    End If
                End If
                mPritShow.PPPriez = Mid(mTableM.Rows(i).Item("Priezvisko") & "", 1, 1)
                mPritShow.FarbaPoz = ""
                ' FarbaPoz comes from PoznamkaSkup only when it contains '|'. The text before the
                ' last '|' is split on '|' and its first part is used. "a|b|c" gives "a|b" and
                ' then "a"; "a|note" gives "a"; "|x" gives an empty part, so FarbaPoz stays empty.
                If (mTableM.Rows(i).Item("PoznamkaSkup") & "") <> "" Then
                    If InStr(mTableM.Rows(i).Item("PoznamkaSkup") & "", "|") > 0 Then
                        arrPoznamkaSkup = Split(Mid(mTableM.Rows(i).Item("PoznamkaSkup") & "", 1, InStrRev(mTableM.Rows(i).Item("PoznamkaSkup") & "", "|") - 1), "|")
                        If arrPoznamkaSkup.Length > 0 Then
                            If arrPoznamkaSkup(0) <> "" Then
                                mPritShow.FarbaPoz = arrPoznamkaSkup(0)
                            End If
                        End If
                    End If
                End If

                mPritShow.PriezMeno = PriezMeno
                mPritShow.Telefon = mTableM.Rows(i).Item("Telefon") & ""
                mPritShow.KodOrg = mTableM.Rows(i).Item("KodOrg") & ""
                mPritShow.KodSkup = mTableM.Rows(i).Item("KodSkup") & ""
                If Nastavenia.DB_PracCinn Then
                    mPritShow.PrCinn = mTableM.Rows(i).Item("NazovPracCinn") & ""
                End If

                ' Sets the per-employee defaults: no arrival, no departure, PNP "0" (absent) and
                ' empty texts. Anything the inner loop does not overwrite reaches the display row
                ' with these values.
                mPrichod = False
                mPritShow.Prichod = #12:00:00 AM#
                mPritShow.Odchod = #12:00:00 AM#
                mPritShow.Snimac = ""
                mPritShow.NazovSnimac = ""

                mPritShow.KodPrerus = ""
                mPritShow.PNP = "0"
                mPritShow.Stav = ""
                mPritShow.Pritomny = False
                mPritShow.PrichodPredchDen = #12:00:00 AM#
                mPritShow.PocetObjJedal = ""

                StavDnesUrceny = False
                VstupDoCasu = False

                ' Array.Clear keeps the previous employee's array length and sets each element to
                ' Nothing. The array gets new contents only when this employee's Zaradenie yields
                ' a non-empty second part.
                If Not AktNastaveniaZaradenia Is Nothing Then
                    Array.Clear(AktNastaveniaZaradenia, 0, AktNastaveniaZaradenia.Length)
                End If
                ' Zaradenie is read as two parts separated by '|', the second being a comma list
                ' of Snimac codes; "x|01,02" gives {"01","02"}. When PritZobrPodlaVyh = "1", only
                ' these readers count for this employee.
                If Nastavenia.PritZobrPodlaVyh = "1" Then
                    mZaradenie = mTableM.Rows(i).Item("Zaradenie") & ""
                    If mZaradenie <> "" Then
                        Dim arr() As String
                        arr = Split(mZaradenie, "|")
                        If arr.Length > 1 Then
                            If Trim(arr(1)) <> "" Then
                                AktNastaveniaZaradenia = Split(Trim(arr(1)), ",")
                            End If
                        End If
                    End If
                End If
                If Nastavenia.DB_ObedSystem Then
                    If Nastavenia.NastaveniaOS.ZobrPocetObjVPrit = "1" Then
                        Dim sSQL As String
                        sSQL = "OsCislo='" & mPritShow.OsCislo & "'"
                        Dim VysObj As Object
                        If mTableOS IsNot Nothing Then
                            ' DataTable.Compute returns DBNull when no order row matches this
                            ' OsCislo, so PocetObjJedal keeps its empty default. Otherwise it gets
                            ' the sum of MnozstvoObj.
                            VysObj = mTableOS.Compute("SUM(MnozstvoObj)", sSQL)
                        Else
                            VysObj = DBNull.Value
                        End If
                        If VysObj IsNot DBNull.Value Then
                            mPritShow.PocetObjJedal = VysObj
                        End If
                    End If
                End If

                ' Walks this employee's rows in VstupCas order. Each row at or before Cas
                ' overwrites the state left by earlier rows, so the last such row decides the
                ' result.
                Do While mTableM.Rows(i).Item("OsCislo") = mPritShow.OsCislo
                    Podm = True
                    ' A row tied to a reader counts only if that reader is in this employee's
                    ' Snimac list. Rows with no Snimac always count, such as the NULL row of an
                    ' employee with no entry. So does every row when the list is empty.
                    If Nastavenia.PritZobrPodlaVyh = "1" Then
                        If (mTableM.Rows(i).Item("Snimac") & "") <> "" Then
                            If Not AktNastaveniaZaradenia Is Nothing Then
                                If AktNastaveniaZaradenia.Length > 0 Then
                                    Podm = False
                                    For Each KodS As String In AktNastaveniaZaradenia
                                        If KodS = (mTableM.Rows(i).Item("Snimac") & "") Then
                                            Podm = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    If Podm Then


                        ' PrichodAN is NULL when the row has no entry, or the entry's Prerusenie
                        ' has no dsPrerusenie row, or the matched type has no PrichodAN. Those
                        ' rows go to the last Else branch.
                        If Not IsDBNull(mTableM.Rows(i).Item("PrichodAN")) Then
                            '''''ZBER SCANOV MINIMALNE - KED PRISIEL
                            If HMTime.TimeToSek(mTableM.Rows(i).Item("VstupCas"), False) <= HMTime.TimeToSek(Cas, False) Then
                                ' POSTUP : prichod vystup
                                'POCET RIADKOV snimkov bude az kolko bude bud scany alebo prerusenia(automaticke), priblizne polovica
                                VstupDoCasu = True
                                ' Any counted entry up to Cas sets both flags, with times compared
                                ' through HMTime.TimeToSek. VstupDoCasu blocks the after-Cas
                                ' whole-day check below, and StavDnesUrceny skips the previous-day
                                ' fallback.
                                StavDnesUrceny = True

                                ' ZoznamPrerusAuto collects each counted entry up to Cas as the
                                ' HMTime.FormatHHMM2 time, a space and a code, separated by ", ".
                                ' Two entries give the shape "<time> <code>, <time> <code>". It
                                ' restarts empty for each employee.
                                If ZoznamPrerusAuto <> "" Then
                                    ZoznamPrerusAuto = ZoznamPrerusAuto & ", "
                                End If
                                ' Entries with TypPrerus "0" show their KodPrerus. Any other type
                                ' shows SkratkaPrerus when it is filled, and KodPrerus otherwise.
                                If (mTableM.Rows(i).Item("TypPrerus") & "") = "0" Then
                                    ' toto nie je autoprerusenie, ale vystup
                                    KodPrerus = mTableM.Rows(i).Item("KodPrerus") & ""
                                Else
                                    If (mTableM.Rows(i).Item("SkratkaPrerus") & "") <> "" Then
                                        KodPrerus = mTableM.Rows(i).Item("SkratkaPrerus") & ""
                                    Else
                                        KodPrerus = mTableM.Rows(i).Item("KodPrerus") & ""
                                    End If
                                End If
                                ZoznamPrerusAuto = ZoznamPrerusAuto & HMTime.FormatHHMM2(mTableM.Rows(i).Item("VstupCas")) & " " & KodPrerus

                                ' An entry with PrichodAN True marks the employee present and
                                ' clears any earlier departure time. Snimac and NazovSnimac follow
                                ' the latest counted entry.
                                If mTableM.Rows(i).Item("PrichodAN") = True Then
                                    mPritShow.Pritomny = True
                                    mPritShow.PNP = Me.cPrit
                                    mPritShow.Snimac = mTableM.Rows(i).Item("Snimac") & ""
                                    mPritShow.NazovSnimac = mTableM.Rows(i).Item("NazovSnimac") & ""
                                    mPritShow.Stav = ""
                                    ' Prichod keeps the first arrival of the day up to Cas; later
                                    ' arrivals, such as a return after a break, do not move it.
                                    If Not mPrichod Then
                                        mPrichod = True
                                        mPritShow.Prichod = mTableM.Rows(i).Item("VstupCas")
                                    End If
                                    'bolo by vhodne (ak je urceny cas prichodu ,
                                    'ktory je neskor ako cas sprac. tak odchod aj ked
                                    'je niekedy v minulosti nevyhodnotit ako Odchod(cize dát prázdne))
                                    mPritShow.Odchod = #12:00:00 AM#
                                Else
                                    ' An entry with PrichodAN False makes the employee absent,
                                    ' with this entry's time as Odchod. PNP starts as "0", and the
                                    ' TypPrerus "1" check below can raise it to "2".
                                    mPritShow.Odchod = mTableM.Rows(i).Item("VstupCas")
                                    mPritShow.Pritomny = False
                                    mPritShow.PNP = Me.cNeprit
                                    mPritShow.Snimac = mTableM.Rows(i).Item("Snimac") & ""

                                    mPritShow.NazovSnimac = mTableM.Rows(i).Item("NazovSnimac") & ""
                                    mPritShow.Stav = ""
                                    ' A TypPrerus "1" entry shows as an interruption (PNP "2",
                                    ' with Stav from NazovPrerus when filled), unless a
                                    ' present-or-absent-only setting matches the user's
                                    ' PristPrava. Those cases are PritLenPritNeprit with
                                    ' PristPrava "0" or "Z", and PritLenPritNepritVed with "1",
                                    ' "2" or "3"; the entry then stays a plain absence.
                                    If mTableM.Rows(i).Item("TypPrerus") & "" = "1" Then
                                        'prerušil bude (zatial) len pokial je nastaveny bud
                                        'prist.prava normalne - bez prerusenia -  alebo sa
                                        'prerusenie celodenne vykalkuluje

                                        If Not ((Me.GlobalLibX.Nastavenia.PritLenPritNeprit = "1" And (Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z")) _
                                            Or (Me.GlobalLibX.Nastavenia.PritLenPritNepritVed = "1" And (Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1")) _
                                    ) Then
                                            mPritShow.PNP = Me.cPrerus
                                            If mTableM.Rows(i).Item("NazovPrerus") & "" <> "" Then
                                                mPritShow.Stav = mTableM.Rows(i).Item("NazovPrerus") & ""
                                            End If
                                        End If
                                    ElseIf mTableM.Rows(i).Item("TypPrerus") = "2" Then
                                        'cize prerusenie nema vplyv na prit(a aj neprit)
                                        'pokial ma nastaveny prist.pr. norm.
                                        'mNeprit cize jeho kod(prerusenia) sa ma ulozit do tabulky mTableShow a kniznica ktora vyhodnocuje
                                        'prit. a neprit. sa na zaklade toho riadi (aj co sa tyka zobr. teda nezobr;
                                        ' Prerusi sa aj v tabulke, ktora sa zobrazuje ako zoznam. Ak neprerusi nezobrazi sa ani v zozname
                                        ' prerusenie. Kalkul. bude novy modul - kalkul.prerusenia - osustit (vsetky) vstupy v smere prichod-odch.
                                        '
                                    End If
                                End If

                                ' KodPrerus is set by every entry up to Cas, so it ends as the
                                ' code of the last one, whether arrival or departure. The
                                ' selected-interruption filter later compares against this value.
                                mPritShow.KodPrerus = mTableM.Rows(i).Item("KodPrerus")
                            Else
                                'StavDnesUrceny= True,
                                'neprepisala sa tabulka v prvej vetve, napr. po prichode prisiel neprisiel po obede
                                'vynechuje sa tu buď prerusenie celodenne koncom 2 alebo 3, alebo 4
                                '' ak prerusenie nema nastaveny prichod, t.j. je to vratane normalneho vystupu(napr. obed, sluz. cesta)
                                'potom je danu neprit. touto casticou
                                If Not VstupDoCasu Then
                                    ' Reached for an entry after Cas while no entry up to Cas has
                                    ' been seen. mTableM is sorted by time, so the lookup always
                                    ' takes the employee's last row of the day, and each such row
                                    ' repeats the same check.
                                    Dim SQLWhere As String = "OsCislo='" & mPritShow.OsCislo & "'"
                                    Dim r() As DataRow
                                    r = mTableM.Select(SQLWhere)
                                    If r.Length > 0 Then
                                        Dim r1 As DataRow
                                        Prerusenie = New Prerusenie
                                        r1 = r(r.Length - 1)
                                        Dim CheckPrerusenie As Boolean
                                        ' VratPrerusenie needs exactly one matching row in
                                        ' mTablePrerusenie. With none or several, the after-Cas
                                        ' entry is ignored and the previous-day fallback may still
                                        ' decide.
                                        CheckPrerusenie = VratPrerusenie(r1.Item("Prerusenie"), Prerusenie, mTablePrerusenie)
                                        If CheckPrerusenie Then
                                            ' A whole-day interruption counts even though its time
                                            ' is after Cas. Under the present-or-absent settings
                                            ' it shows as a plain absence with no code. Otherwise
                                            ' it shows as an interruption. Both set
                                            ' StavDnesUrceny, so the previous-day check is
                                            ' skipped.
                                            If (Me.JePrerusCelodenne(Prerusenie)) Then
                                                'ak ak prerusEnie ma nastaveny prichod, tak sa zvysi pocet prichodov
                                                'ked nema tak nie
                                                If (Me.GlobalLibX.Nastavenia.PritLenPritNeprit = "1" And (Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z")) _
                                                    Or (Me.GlobalLibX.Nastavenia.PritLenPritNepritVed = "1" And (Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "3" Or Me.GlobalLibX.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1")) _
                                            Then
                                                    'ak zamestnanec neprisiel a zaroven je v pristupovych pravach(prerusenie nema
                                                    'nastaveny prichod)
                                                    'prichod vynechavame (nestane sa prit(mPrichod zostane false))
                                                    'neprit v tejto vetve sa zobrazi ako vystup (naposledy) - s kodom a nazvom kodu prerusenia
                                                    'zobrazi sa v zozname ako stav (kod prerusenia) a aj v zozname preruseni vystupy
                                                    mPritShow.PNP = Me.cNeprit
                                                    mPritShow.Pritomny = False
                                                    mPritShow.Snimac = r(r.Length - 1).Item("Snimac") & ""
                                                    mPritShow.NazovSnimac = r(r.Length - 1).Item("NazovSnimac") & ""
                                                    mPritShow.KodPrerus = ""
                                                    mPritShow.Stav = ""
                                                    StavDnesUrceny = True
                                                Else
                                                    mPritShow.PNP = Me.cPrerus
                                                    mPritShow.Snimac = r(r.Length - 1).Item("Snimac") & ""
                                                    mPritShow.NazovSnimac = r(r.Length - 1).Item("NazovSnimac") & ""
                                                    mPritShow.KodPrerus = Prerusenie.KodPrerus
                                                    mPritShow.Stav = Prerusenie.NazovPrerus
                                                    StavDnesUrceny = True
                                                End If
                                            End If
                                        End If

                                    End If
                                End If
                            End If
                        Else
                            'a dalej uz je odchod
                            mPritShow.Odchod = #12:00:00 AM#
                            ' Rows with NULL PrichodAN clear Odchod and Pritomny but leave PNP,
                            ' KodPrerus and Prichod as earlier rows set them.
                            mPritShow.Pritomny = False
                        End If
                        ' Rows that fail the Snimac filter do not touch the list, so ZoznamPrerus
                        ' holds only entries from the allowed readers.
                        mPritShow.ZoznamPrerus = ZoznamPrerusAuto
                    End If

                    i = i + 1 'Increment 
                    RaiseEvent UkazovatelSprac(i)
                    ' The Do While condition reads Rows(i), so leaving here when i reaches n keeps
                    ' it from indexing past the last row.
                    If i = n Then
                        Exit Do
                    End If
                Loop

                ''ak prichodStav pre prip. zamestnanca prisiel a zaroven neprisiel do
                'aj zo str. pre prip zamestnanca vyselektujeme profil(tabulku) v
                'tabulke mTableM(ktora obsahuje zaroven aj vstupy z predchadzajuceho dna-
                '(vstupy od st. intervalu do kon. rozvrh. dna)-kvoli spravnej detekcii-
                'posl. prerusenie
                ''v novej verzii menime - namiesto
                'tab. mTableM pouzijeme tabulku s vol. max cas - tabulka
                'vo forme prerusenie/vystup z predchadzajuceho dna - mTableMLast
                'ak prip. zam. prisiel z predch. dna  a tento 'fakt nema pokryty pri vstupe v. r. dňa (spolu v prerusenie/vystup a v
                'prerusenie/vstupe) prichod nestane (napr. ostali tab. o 16.00: prichod,odchod. 16.30: prerusenie+odchod,
                '# 23.00: prerusenie+prichod(vratane prerusenia). poradovo)
                '
                If Not StavDnesUrceny Then
                    Dim r2() As DataRow
                    Dim r2row As DataRow
                    ' Only when nothing today settled the state, the employee's previous-day last
                    ' entries are checked with the same Snimac filter. The first arrival among
                    ' them makes the employee present since that day, and Prichod and
                    ' PrichodPredchDen are taken from it. A last entry that is a departure leaves
                    ' the defaults, so the employee stays absent.
                    r2 = mTableMLast.Select("OsCislo = '" & mPritShow.OsCislo & "'")
                    For x = 0 To r2.Length - 1 Step 1
                        r2row = r2(x)
                        CalcPrit = True
                        'ked je zadany Zoznam skupin
                        If Nastavenia.PritZobrPodlaVyh = "1" Then
                            If (r2row.Item("Snimac") & "") <> "" Then
                                If Not AktNastaveniaZaradenia Is Nothing Then
                                    If AktNastaveniaZaradenia.Length > 0 Then
                                        CalcPrit = False
                                        For Each KodS As String In AktNastaveniaZaradenia
                                            If KodS = (r2row.Item("Snimac") & "") Then
                                                CalcPrit = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                        If CalcPrit Then
                            If Not r2row.Item("PrichodAN") Is DBNull.Value Then
                                If r2row.Item("PrichodAN") = True Then
                                    mPritShow.Prichod = r2row.Item("VstupCas")
                                    mPritShow.Snimac = r2row.Item("Snimac") & ""
                                    mPritShow.NazovSnimac = r2row.Item("NazovSnimac") & ""
                                    mPritShow.Pritomny = True
                                    mPritShow.PNP = Me.cPrit

                                    mPritShow.PrichodPredchDen = r2row.Item("VstupDat")
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If

                ' ZobObjAN decides whether the employee is shown: absent with ZobrNeprit, present
                ' with ZobrPrit, or interrupted with VsetkyPrerusenia. Any one matching condition
                ' is enough.
                ZobObjAN = False

                'konkrétne nedodrzanie parametrov selektovania
                If mPritShow.PNP = cNeprit And ZobrNeprit Then
                    ZobObjAN = True
                End If
                If mPritShow.PNP = cPrit And ZobrPrit Then
                    ZobObjAN = True
                End If
                If VsetkyPrerusenia Then
                    If mPritShow.PNP = cPrerus Then
                        ZobObjAN = True
                    End If
                Else
                    ' Without VsetkyPrerusenia, a comma list of codes selects employees whose
                    ' KodPrerus equals a trimmed item, whatever their PNP; "A, B" matches
                    ' KodPrerus "A" or "B". An empty item, as from a trailing comma, matches every
                    ' employee whose KodPrerus is empty.
                    If VybranePreruseniaZoznam <> "" Then
                        Dim pol() As String
                        Dim k As Integer
                        pol = Split(VybranePreruseniaZoznam, ",")
                        For k = 0 To pol.Length - 1
                            If Trim(pol(k)) = mPritShow.KodPrerus Then
                                ZobObjAN = True
                            End If
                        Next
                    End If
                End If
                'požadované zobrazovanie
                If ZobObjAN Then
                    ' Podm is reused as the flag that decides whether this row is added and
                    ' counted. The KodDoba filter below can clear it after the row is filled.
                    Podm = True
                    RiadokR = mTableShow.NewRow
                    RiadokR.Item("OsCislo") = mPritShow.OsCislo
                    RiadokR.Item("PriezMeno") = mPritShow.PriezMeno
                    RiadokR.Item("PPPriez") = mPritShow.PPPriez
                    RiadokR.Item("KodOrg") = mPritShow.KodOrg
                    RiadokR.Item("KodSkup") = mPritShow.KodSkup


                    ' The zero Date stands for no time and becomes an empty cell; other times go
                    ' through HMTime.FormatHHMM.
                    If mPritShow.Prichod = #12:00:00 AM# Then
                        RiadokR.Item("Prichod") = ""
                    Else
                        RiadokR.Item("Prichod") = HMTime.FormatHHMM(mPritShow.Prichod)
                    End If
                    If mPritShow.Odchod = #12:00:00 AM# Then
                        RiadokR.Item("Odchod") = ""
                    Else
                        RiadokR.Item("Odchod") = HMTime.FormatHHMM(mPritShow.Odchod)
                    End If
                    RiadokR.Item("KodPrerus") = mPritShow.KodPrerus
                    RiadokR.Item("Snimac") = mPritShow.Snimac
                    RiadokR.Item("NazovSnimac") = mPritShow.NazovSnimac

                    RiadokR.Item("Telefon") = mPritShow.Telefon
                    RiadokR.Item("PNP") = mPritShow.PNP

                    If Nastavenia.PritZobrNepDoby = "1" Then
                        ' DobaZam is the employee's working-time code when Cas falls inside its
                        ' window, and empty otherwise. It feeds the KodDoba column, the KodDoba
                        ' filter, the FP flag and the count of absences during working time.
                        DobaZam = Me.VratDobuZam(mPritShow.OsCislo, Cas, Datum, mTableZamKal, mTableKorekciaDoba, mTableDobyKal, mTableDoby)
                        RiadokR.Item("KodDoba") = DobaZam
                        ' A non-empty KodDoba argument keeps only employees whose DobaZam equals
                        ' it; the others are neither added nor counted. It has no effect unless
                        ' PritZobrNepDoby = "1".
                        If KodDoba <> "" Then
                            If KodDoba <> DobaZam Then
                                Podm = False
                            End If
                        End If
                    End If

                    If mPritShow.Stav <> "" Then
                        RiadokR.Item("Stav") = mPritShow.Stav
                    Else
                        ' A filled Stav is an interruption name and is shown as is. Otherwise
                        ' Preklad = "1" marks the row, and the Stav text is chosen from the
                        ' presence state and passed through GlobalLibX.PrelozTextSlovnik.
                        RiadokR.Item("Preklad") = "1"
                        If Not mPritShow.Pritomny Then
                            RiadokR.Item("Stav") = GlobalLibX.PrelozTextSlovnik("Neprítomný", "")
                            'Ak je uzivatel NEprítomný a Body má doplniť DOBA tak
                            If Nastavenia.PritZobrNepDoby = "1" Then
                                If (RiadokR.Item("KodDoba") & "") <> "" Then
                                    ' FP = "R" marks an absent employee whose working time covers
                                    ' Cas, that is, one with a non-empty KodDoba.
                                    RiadokR.Item("FP") = "R"
                                End If
                            End If
                        Else

                            ' Only the previous-day fallback sets PrichodPredchDen, so a non-zero
                            ' value picks the text for being present since the previous day.
                            If mPritShow.PrichodPredchDen = #12:00:00 AM# Then
                                RiadokR.Item("Stav") = GlobalLibX.PrelozTextSlovnik("Prítomný", "")
                            Else
                                RiadokR.Item("Stav") = GlobalLibX.PrelozTextSlovnik("Prítomný od predchádzajúceho dňa", "")
                            End If
                        End If
                    End If
                    If Nastavenia.DB_PracCinn Then
                        RiadokR.Item("NazovPracCinn") = mPritShow.PrCinn
                    End If
                    RiadokR.Item("FarbaPoz") = mPritShow.FarbaPoz
                    RiadokR.Item("ZoznamPrerus") = mPritShow.ZoznamPrerus
                    RiadokR.Item("PocetObjJedal") = mPritShow.PocetObjJedal
                    RiadokR.Item("PPPriez") = mPritShow.PPPriez
                    If Podm Then
                        mTableShow.Rows.Add(RiadokR)
                    End If
                    RiadokR = Nothing
                    ' Only added rows are counted. Present rows raise PocetPrit. Every other row,
                    ' including interruptions, raises PocetNeprit, and also
                    ' PocetNepritMimoPracDoby when DobaZam is non-empty.
                    If Podm Then
                        If mPritShow.Pritomny Then
                            PocetPrit = PocetPrit + 1
                        Else
                            PocetNeprit = PocetNeprit + 1
                            If Nastavenia.PritZobrNepDoby = "1" Then
                                If DobaZam <> "" Then
                                    PocetNepritMimoPracDoby = PocetNepritMimoPracDoby + 1
                                End If
                            End If
                        End If
                    End If
                End If
            End While
            ' Resets the progress value before VysledokSprac reports the totals for the rows
            ' actually added.
            RaiseEvent UkazovatelSprac(0)
            RaiseEvent VysledokSprac(PocetPrit, PocetNeprit, PocetNepritMimoPracDoby)

            If CalcPritStat Then
                Dim Udaj As String
                Dim r1 As DataRow
                Dim r2 As DataRow

                ' Udaj names the TableStat column for Datum; the fifth day of the third month
                ' gives "DEN5_3". The counts come from mTableShow, so they reflect every display
                ' filter applied above.
                Udaj = "DEN" & Day(Datum) & "_" & Month(Datum)
                Dim cnt As Integer
                cnt = 0
                ' Rows with PNP "1" are counted into the TableStat row whose Kod equals mKodIn,
                ' and rows with PNP "0" into the row for mKodOut. Only the first matching Kod row
                ' is written, and nothing is written when none matches.
                For Each r1 In mTableShow.Rows
                    If r1.Item("PNP") = "1" Then
                        cnt = cnt + 1
                    End If
                Next
                For Each r2 In TableStat.Rows
                    If r2.Item("Kod") = mKodIn Then
                        r2.Item(Udaj) = CStr(cnt)
                        Exit For
                    End If
                Next

                cnt = 0
                For Each r1 In mTableShow.Rows
                    If r1.Item("PNP") = "0" Then
                        cnt = cnt + 1
                    End If
                Next
                For Each r2 In TableStat.Rows
                    If r2.Item("Kod") = mKodOut Then
                        r2.Item(Udaj) = CStr(cnt)
                        Exit For
                    End If
                Next
                Dim RowP As DataRow
                Dim Prerus As Prerusenie
                ' For each interruption type that passes JePrerusOdchod, rows with PNP "2" and
                ' that KodPrerus are counted into the TableStat row with the same Kod. A type with
                ' no shown rows writes "0" when such a Kod row exists.
                For Each RowP In mTablePrerusenie.Rows
                    Prerus = New Prerusenie
                    cnt = 0
                    If VratPrerusenie(RowP.Item("KodPrerus"), Prerus, mTablePrerusenie) Then
                        If Me.JePrerusOdchod(Prerus) Then
                            For Each r1 In mTableShow.Rows
                                If r1.Item("PNP") = "2" And r1.Item("KodPrerus") = Prerus.KodPrerus Then
                                    cnt = cnt + 1
                                End If
                            Next
                            For Each r2 In TableStat.Rows
                                If r2.Item("Kod") = Prerus.KodPrerus Then
                                    r2.Item(Udaj) = CStr(cnt)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                    Prerus = Nothing
                Next

            End If
        End If
    End Sub



    'nacitava doby zamestnanca
    Public Function VratDobuZam(ByVal OsCislo As String, ByVal Cas As Date, ByVal Datum As Date, _
        ByRef mTableZamKal As DataTable, ByRef mTableKorekciaDoba As DataTable, _
        ByRef mTableDobyKal As DataTable, ByRef mTableDoby As DataTable) As String

        ' Finds the working-time code for OsCislo on Datum and returns it only when Cas lies
        ' inside that time's window. The sources are the tables loaded by NacitajTabDob: the
        ' calendar from mTableZamKal, a correction from mTableKorekciaDoba overriding the calendar
        ' day in mTableDobyKal, and the time from mTableDoby. Without exactly one valid calendar
        ' row, the result is never assigned and the function returns Nothing, which VB string
        ' comparisons treat as an empty string.
        Dim WherePodm As String
        Dim KodKal As String
        Dim RowArr() As DataRow
        Dim Doba As Doba
        Dim CasPrit As Date
        Dim CasOdch As Date
        Dim DobaOp As DobaOp
        Dim DobaZamV As String

        ' A calendar row applies when DatZamKalOd <= Datum and DatZamKalDo is NULL or >= Datum.
        ' Datum enters the DataTable.Select expression in its string form.
        WherePodm = "OsCislo='" & OsCislo & "' AND DatZamKalOd <='" & Datum & "' AND (DatZamKalDo >='" & Datum & "' " & _
            " OR DatZamKalDo IS NULL)"
        RowArr = mTableZamKal.Select(WherePodm)
        If RowArr.Length = 1 Then
            'vysetrit korekciu dni-koregovana doba

            KodKal = RowArr(0).Item("KodKal")

            Dim maKorDoba As Boolean
            maKorDoba = False

            ' A correction for exactly this OsCislo and day replaces the calendar's code. The
            ' calendar day is read only when there is not exactly one correction row.
            WherePodm = "OsCislo='" & OsCislo & "' AND DatKorekciaDoba = '" & Datum & "'"
            RowArr = mTableKorekciaDoba.Select(WherePodm)
            If RowArr.Length = 1 Then
                DobaZamV = RowArr(0).Item("KodDoba")
                maKorDoba = True
            End If

            If Not maKorDoba Then
                WherePodm = "KodKal='" & KodKal & "' AND DatVRoku ='" & Datum & "' "
                'Doba viazana na dni v mesiaci
                RowArr = mTableDobyKal.Select(WherePodm)
                ' No calendar day gives no code, and more than one also gives no code rather than
                ' picking one.
                If RowArr.Length = 0 Then
                    'zamestanec nema zaevidovanu dobu
                    DobaZamV = ""
                ElseIf RowArr.Length = 1 Then
                    'zisteny vstup zamestnanca 1 riadok
                    DobaZamV = RowArr(0).Item("KodDoba") & ""
                Else
                    DobaZamV = ""
                    'chyba
                End If
            End If

            ' An empty code ends the lookup with an empty result before any working-time row is
            ' read.
            If DobaZamV = "" Then
                VratDobuZam = ""
                Exit Function
            End If
            Doba = New Doba
            DobaOp = New DobaOp

            WherePodm = "KodDoba='" & DobaZamV & "'"
            RowArr = mTableDoby.Select(WherePodm)

            DobaOp.Init(mDbConn)
            ' The code must match exactly one working-time row; otherwise the result is empty.
            If RowArr.Length = 1 Then
                Doba = DobaOp.CreateCisObj(RowArr(0))
                Dim platnyRozvrhDnaZam As Boolean

                ' TypDoba "P" uses the CasPritOd to CasPritDo window, and "R" and "K" use
                ' CasMoznyOd to CasMoznyDo. Any other type has no window and returns the code
                ' regardless of Cas.
                Select Case Doba.TypDoba

                    Case "P" 'PRacovna
                        CasPrit = Doba.CasPritOd
                        CasOdch = Doba.CasPritDo
                        platnyRozvrhDnaZam = True
                    Case "R", "K" 'Rezerva 
                        CasPrit = Doba.CasMoznyOd
                        CasOdch = Doba.CasMoznyDo
                        platnyRozvrhDnaZam = True
                    Case Else
                        platnyRozvrhDnaZam = False
                End Select
                If platnyRozvrhDnaZam Then
                    ' For a day time, Cas must lie between the two times inclusive. With a window
                    ' of 06:00 to 14:00, Cas 10:00 returns the code and Cas 15:00 returns empty.
                    If Not Doba.NocnaAN Then
                        'zistenie prítomnosti
                        If HMTime.TimeToSek(Cas, False) >= HMTime.TimeToSek(CasPrit, False) And _
                            HMTime.TimeToSek(Cas, False) <= HMTime.TimeToSek(CasOdch, False) Then
                            VratDobuZam = DobaZamV
                        Else
                            VratDobuZam = ""
                        End If
                    Else    'Nocna sluzba
                        ' A night time wraps past midnight. And binds tighter than Or, so Cas
                        ' qualifies when it is at or after both times, or at or before both. With
                        ' a window of 22:00 to 06:00, Cas 23:00 and 03:00 return the code, and Cas
                        ' 12:00 returns empty.
                        If HMTime.TimeToSek(Cas, False) >= HMTime.TimeToSek(CasPrit, False) And _
                            HMTime.TimeToSek(Cas, False) >= HMTime.TimeToSek(CasOdch, False) Or _
                            HMTime.TimeToSek(Cas, False) <= HMTime.TimeToSek(CasPrit, False) And _
                            HMTime.TimeToSek(Cas, False) <= HMTime.TimeToSek(CasOdch, False) Then
                            VratDobuZam = DobaZamV
                        Else
                            VratDobuZam = ""
                        End If
                    End If
                Else
                    VratDobuZam = DobaZamV
                End If
            Else
                VratDobuZam = ""
                'chyba
            End If


        End If


    End Function
    'Funkcia pre vratenie PRERUSENIA na zaklade kodu(klucoveho pola PK)
    'a vstupneho parametra Byref a tablky(memTable), v ktorej sa hlada
    'Vrati True ak operacia prebehla uspesne , inak False 
    Public Function VratPrerusenie(ByVal KodPrerus As String, ByRef Prerusenie As Prerusenie, ByRef memTPrerusenie As DataTable) As Boolean
        ' Only a single matching row counts; none or several set Prerusenie to Nothing and return
        ' False. The object is built from that row by PrerusenieOp.CreateCisObj, without Init.
        Dim r() As DataRow
        Dim WherePodm As String

        WherePodm = "KodPrerus='" & KodPrerus & "'"
        r = memTPrerusenie.Select(WherePodm)
        If r.Length = 1 Then
            Dim pDAOP As PrerusenieOp
            pDAOP = New PrerusenieOp
            Prerusenie = pDAOP.CreateCisObj(r(0))
            VratPrerusenie = True
        Else
            Prerusenie = Nothing
            VratPrerusenie = False
        End If
    End Function
    'Funkcia pre kontrolu ci je prerusenie celodenne (typ prerusenie = 1, bez prichodu)
    Public Function JePrerusCelodenne(ByVal Prer As Prerusenie) As Boolean
        ' A whole-day interruption is a JePrerusOdchod case with CelodenneAN set, so every type
        ' passing this check also passes JePrerusOdchod.
        If Not Prer Is Nothing Then
            If Prer.PrichodAN = False And Prer.TypPrerus = "1" And Prer.CelodenneAN = True Then
                JePrerusCelodenne = True
            Else
                JePrerusCelodenne = False
            End If
        Else
            JePrerusCelodenne = False
        End If
    End Function
    ''' <summary>
    ''' The four checks below classify a type by TypPrerus and PrichodAN. "0" with False is a
    ''' departure and "0" with True an arrival; "1" with False is an interruption-departure and "1"
    ''' with True an interruption-arrival. Nothing and other types give False for all four.
    ''' </summary>
    Public Function JeOdchod(ByVal Prer As Prerusenie) As Boolean
        If Not Prer Is Nothing Then
            If Prer.PrichodAN = False And Prer.TypPrerus = "0" Then
                JeOdchod = True
            Else
                JeOdchod = False
            End If
        Else
            JeOdchod = False
        End If
    End Function
    Public Function JePrichod(ByVal Prer As Prerusenie) As Boolean
        If Not Prer Is Nothing Then
            If Prer.PrichodAN = True And Prer.TypPrerus = "0" Then
                JePrichod = True
            Else
                JePrichod = False
            End If
        Else
            JePrichod = False
        End If
    End Function
    Public Function JePrerusOdchod(ByVal Prer As Prerusenie) As Boolean
        If Not Prer Is Nothing Then
            If Prer.PrichodAN = False And Prer.TypPrerus = "1" Then
                JePrerusOdchod = True
            Else
                JePrerusOdchod = False
            End If
        Else
            JePrerusOdchod = False
        End If
    End Function
    Public Function JePrerusPrichod(ByVal Prer As Prerusenie) As Boolean
        If Not Prer Is Nothing Then
            If Prer.PrichodAN = True And Prer.TypPrerus = "1" Then
                JePrerusPrichod = True
            Else
                JePrerusPrichod = False
            End If
        Else
            JePrerusPrichod = False
        End If
    End Function

    'NACITAVA vsetky dni v priestore : KodOrg

    Public Function NacitajTabDob( _
        ByVal Datum As Date, _
        ByVal KodOrg As String, _
        ByVal PodriadeneOrg As Boolean, _
        ByRef mTableZamKal As DataTable, _
        ByRef mTableDobyKal As DataTable, _
        ByRef mTableKorekciaDoba As DataTable, _
        ByRef mTableDoby As DataTable _
        ) As Boolean

        ' Reloads the four tables that VratDobuZam reads. Calendar assignments are limited by
        ' KodOrg, calendar days and corrections by Datum, and working times are read whole. Each
        ' ByRef table is first cleared or created, then replaced by the loader's cisDataTable, so
        ' the caller always ends up with the loader's table. Errors are rethrown as CDSException,
        ' so the function either returns True or throws.
        Dim s As String
        Dim t As String
        Dim DobaOp As DobaOp
        Dim ZamKalOp As ZamKalOp
        Dim DobyKalOp As DobyKalOp
        Dim KorekciaDoba As KorekciaDobaOp
        Dim Podm As String
        Dim ex As SqlException
        Dim nazovMetody As String
        'uprava kodOrg
        If KodOrg <> "" Then
            If PodriadeneOrg Then
                ' With PodriadeneOrg, the code becomes a LIKE prefix: "01" becomes "01%" and
                ' matches "01" as well as "012". An empty KodOrg stays empty and means no filter.
                KodOrg = KodOrg & "%"
            End If
        End If
        'Ak je kod zavodu zadany tak nacitavam ZamKal aj Doba pre tento zavod
        Try


            DobaOp = New DobaOp
            DobaOp.TableName = "dsDoba"
            DobaOp.Init(Me.mDbConn)

            ZamKalOp = New ZamKalOp
            ZamKalOp.TableName = "dsZamKal"
            ZamKalOp.Init(Me.mDbConn)

            DobyKalOp = New DobyKalOp
            DobyKalOp.TableName = "dsDobyKal"
            DobyKalOp.Init(Me.mDbConn)

            KorekciaDoba = New KorekciaDobaOp
            KorekciaDoba.TableName = "dsKorekciaDoba"
            KorekciaDoba.Init(Me.mDbConn)

            s = ""
            t = "SELECT * FROM dsZamKal "
            ' dsZamKal is joined to dsZamestnanec only when a KodOrg filter is needed, since the
            ' filtered column is in dsZamestnanec.
            If KodOrg <> "" Then
                s = "dsZamestnanec.KodOrg like '" & Replace(KodOrg, "'", "''") & "' "
                t = "SELECT * FROM dsZamKal " & _
                " LEFT JOIN dsZamestnanec ON dsZamKal.OsCislo = dsZamestnanec.OsCislo"
            End If
            Podm = s
            If Podm <> "" Then t = t & " WHERE " & Podm
            If Not mTableZamKal Is Nothing Then
                mTableZamKal.Clear()
            Else
                mTableZamKal = New DataTable
            End If
            ZamKalOp.LoadData(t)
            mTableZamKal = ZamKalOp.cisDataTable

            '''''''''''''''
            Podm = " (DatVRoku ='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "')"
            DobyKalOp.WhereString = Podm
            If Not mTableDobyKal Is Nothing Then
                mTableDobyKal.Clear()
            Else
                mTableDobyKal = New DataTable
            End If
            DobyKalOp.LoadData()
            mTableDobyKal = DobyKalOp.cisDataTable
            ''''''''
            Podm = " (DatKorekciaDoba ='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "')"
            KorekciaDoba.WhereString = Podm
            If Not mTableKorekciaDoba Is Nothing Then
                mTableKorekciaDoba.Clear()
            Else
                mTableKorekciaDoba = New DataTable

            End If
            KorekciaDoba.LoadData()
            mTableKorekciaDoba = KorekciaDoba.cisDataTable
            '''''''''''''
            If Not mTableDoby Is Nothing Then
                mTableDoby.Clear()
            Else
                mTableDoby = New DataTable
            End If
            DobaOp.LoadData()
            mTableDoby = DobaOp.cisDataTable


        Catch ex 'WinNT4, SQL
            nazovMetody = "PritomnostOp-NacitajTabDob"
            Throw New CDSException(ex.Message, ex, nazovMetody)
        Catch ex1 As Exception 'Win98/SQL7
            nazovMetody = "PritomnostOp-NacitajTabDob"
            Throw New CDSException(ex1.Message, ex1, nazovMetody)
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Builds the full attendance query from SQLop's SELECT and a WHERE. The WHERE holds the
    ''' caller's filters, the access and hidden-KodOrg settings, the employment dates and the
    ''' TypPrerus rule, followed by the ORDER BY that the processing loop depends on. Each piece is
    ''' joined with AND only when Podm already has text; a Podm that is still Nothing compares equal
    ''' to "" in VB.
    ''' </summary>
    Public Function FormSQL(ByVal Datum As Date, ByVal OsCislo As String, ByVal KodOrg As String, _
         ByVal Podriadene As Boolean, ByVal KodPracCinn As String, ByVal ZoznamSkup As String, ByVal PrvePismenoPriez As String, _
         ByVal WherePristupZam As String) As String
        Dim s As String
        Dim Podm As String

        ' OsCislo takes precedence: when it is given, KodOrg is not used as a filter here. With
        ' Podriadene, KodOrg is a LIKE prefix, otherwise an exact match. Quotes in the values are
        ' doubled.
        If OsCislo <> "" Then
            Podm = "z.OsCislo = '" & Replace(OsCislo, "'", "''") & "' "
        ElseIf KodOrg <> "" Then
            If Podriadene Then
                Podm = " z.KodOrg like '" & Replace(KodOrg, "'", "''") & "%' "
            Else
                Podm = " z.KodOrg = '" & Replace(KodOrg, "'", "''") & "' "
            End If
        End If
        ' A comma list becomes an IN list of quoted codes: "A,B" gives z.KodSkup IN ('A','B').
        ' Items are not trimmed, so "A, B" looks for ' B'.
        If ZoznamSkup <> "" Then
            Dim arr() As String
            arr = Split(ZoznamSkup, ",")
            Dim sSkup As String
            sSkup = ""
            For Each x As String In arr
                If sSkup <> "" Then
                    sSkup = sSkup & ","
                End If
                sSkup = sSkup & "'" & Replace(x, "'", "''") & "'"
            Next
            If sSkup <> "" Then
                If Podm <> "" Then
                    Podm = Podm & " AND "
                End If
                Podm = Podm & " z.KodSkup IN (" & sSkup & ") "
            End If
        End If
        If KodPracCinn <> "" Then
            If Podm <> "" Then
                Podm = Podm & " AND "
            End If
            Podm = Podm & " z.KodPracCinn='" & Replace(KodPracCinn, "'", "''") & "'"
        End If
        ' '*' means that WherePristupZam is used as the condition, and AND is added only if that
        ' text is non-empty. Any other value is reduced by VyhBezDiakritiky1Pismeno and used as a
        ' surname prefix.
        If PrvePismenoPriez <> "" Then
            If Podm <> "" And (PrvePismenoPriez <> "*" Or WherePristupZam <> "") Then
                Podm = Podm & " AND "
            End If
            If PrvePismenoPriez = "*" Then
                Podm = Podm & WherePristupZam
            Else
                PrvePismenoPriez = CGlobalLibrary.VyhBezDiakritiky1Pismeno(PrvePismenoPriez)
                Podm = Podm & " z.Priezvisko like '" & Replace(PrvePismenoPriez, "'", "''") & "%' "

            End If
        End If

        ' With PritVedLenPodr = "1" and PristPrava "1", "2" or "3", a non-empty WherePristupZam is
        ' always added. When PrvePismenoPriez is '*', it then appears twice, which leaves the
        ' result unchanged.
        If Nastavenia.PritVedLenPodr = "1" Then
            Select Case Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "1", "2", "3"
                    'Vedúci má prístupové práva - len podriadené org
                    If WherePristupZam <> "" Then
                        If Podm <> "" Then
                            Podm = Podm & " AND " & WherePristupZam
                        Else
                            Podm = WherePristupZam
                        End If
                    End If
            End Select
        End If


        ' The hidden KodOrg lists apply only when no KodOrg was passed. A request for a specific
        ' KodOrg, or an OsCislo request that also carries a KodOrg, can show those employees.
        If Nastavenia.NezobOrg <> "" Then
            If KodOrg = "" Then
                If Podm <> "" Then
                    Podm = Podm & " AND z.KodOrg not in (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.NezobOrg) & ") "
                Else
                    Podm = " z.KodOrg not in (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.NezobOrg) & ") "
                End If
            End If
        End If
        If Nastavenia.NezobOrgPrit <> "" Then
            If KodOrg = "" Then
                If Podm <> "" Then
                    Podm = Podm & " AND z.KodOrg not in (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.NezobOrgPrit) & ") "
                Else
                    Podm = " z.KodOrg not in (" & CGlobalLibrary.VratZoznamPreIn(Nastavenia.NezobOrgPrit) & ") "
                End If
            End If
        End If
        ' With PritZobrNeakt = "0", only employees with AktivnyAN = 1 are listed.
        If Nastavenia.PritZobrNeakt = "0" Then
            If Podm <> "" Then
                Podm = Podm & " AND z.AktivnyAN = 1 "
            Else
                Podm = " z.AktivnyAN = 1 "
            End If
        End If
        Dim s1 As String
        Dim s2 As String

        ' The employee's employment must cover Datum: started on or before it, and with no
        ' DatVystup or one on or after it.
        s2 = " (z.DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "') AND " & _
        " (z.DatVystup IS NULL OR z.DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(Datum) & "') "
        s2 = "(" & s2 & ")"
        If Podm <> "" Then
            Podm = Podm & " AND " & s2
        Else
            Podm = s2
        End If
        ' nacitanie len prerusenia pre pritomnost
        s1 = "(p.TypPrerus <> '3' OR p.TypPrerus IS NULL)"
        ' The TypPrerus test sits in WHERE, after the left join. Rows without an interruption type
        ' pass through the IS NULL test, while entries of type '3' are dropped. An employee whose
        ' every entry that day is of type '3' yields no row at all.
        If Podm <> "" Then
            Podm = Podm & " AND " & s1
        Else
            Podm = s1
        End If
        If Podm <> "" Then
            s = SQLop(Datum) & " WHERE " & Podm
        Else
            s = SQLop(Datum)
        End If
        ' Sorting by OsCislo after the names keeps each employee's rows together even when names
        ' are equal, and VstupCas orders the entries within them.
        s = s & " ORDER BY z.Priezvisko,z.Meno, z.OsCislo, d.VstupCas "
        Return s
    End Function
    ''' <summary>
    ''' Creates a new, empty display table with the string columns SpracujPritomnost writes. The
    ''' caller must pass this table as mTableShow, because rows are filled by column name.
    ''' </summary>
    Public Sub VytvorTablePritShow(ByRef TableShow As DataTable)
        TableShow = New DataTable
        TableShow.Columns.Add("PriezMeno", GetType(System.String))
        TableShow.Columns.Add("OsCislo", GetType(System.String))
        TableShow.Columns.Add("KodOrg", GetType(System.String))
        TableShow.Columns.Add("KodSkup", GetType(System.String))
        TableShow.Columns.Add("Prichod", GetType(System.String))
        TableShow.Columns.Add("Odchod", GetType(System.String))
        TableShow.Columns.Add("Snimac", GetType(System.String))
        TableShow.Columns.Add("NazovSnimac", GetType(System.String))
        TableShow.Columns.Add("Telefon", GetType(System.String))
        TableShow.Columns.Add("KodPrerus", GetType(System.String))
        ' PNP holds cPrit, cNeprit or cPrerus, that is "1", "0" or "2".
        TableShow.Columns.Add("PNP", GetType(System.String))
        TableShow.Columns.Add("KodDoba", GetType(System.String))
        TableShow.Columns.Add("Stav", GetType(System.String))
        TableShow.Columns.Add("FP", GetType(System.String))
        'indikator zapnutia prekladu cez moduľ slovník
        TableShow.Columns.Add("Preklad", GetType(System.String))
        TableShow.Columns.Add("NazovPracCinn", GetType(System.String))
        TableShow.Columns.Add("FarbaPoz", GetType(System.String))

        TableShow.Columns.Add("ZoznamPrerus", GetType(System.String))
        TableShow.Columns.Add("PocetObjJedal", GetType(System.String))
        TableShow.Columns.Add("PPPriez", GetType(System.String))
    End Sub


End Class
