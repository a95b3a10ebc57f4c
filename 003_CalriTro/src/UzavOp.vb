' Maps rows of the dsUzav table, one per OsCislo, RokUzav and MesiacUzav, to Uzav objects. It
' writes them back with parameterised INSERT, UPDATE and DELETE commands on the shared mDbConn
' connection, joining its DBTransMSS transaction whenever one is open. Four settings flags
' (DB_RozsUzav, DB_RozsUzav2, DB_RozsUzav3, DB_Rok2018) decide which column groups are read in
' CreateCisObj, named in the SQL text and bound in DoplnenieParametrov, so all three places must
' change together. Narrow Update methods rewrite only a few columns of one row. The SQL functions
' build SELECT text for pages, exports and the overtime history table.
Imports System.Data.SqlClient
Imports CalriTro.HMTime

''' <summary>
''' Trieda  pre pracu s D A T
''' </summary>
''' <remarks></remarks>
''' <history>
''' 16072010  doplnenie čiastkového intervalu pre výpočet prerušenia NV
''' </history>
Public Class UzavOp
    Inherits CalriTro.CBaseClass

    ''' <summary>
    ''' Prefix for the source tag of every CDSException raised in this class; a failure in
    ''' DeleteRecord, for example, is tagged "UzavOp-DeleteRecord".
    ''' </summary>
    Const CN As String = "UzavOp"

    ''' <summary>
    ''' Set once by the constructor. When True, CreateCisObj also reads KodOrg and the employee and
    ''' closer name and title columns, which only a query such as SQLClass supplies. Loading plain
    ''' dsUzav columns while this is True makes every row fail in CreateCisObj.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean   'nacitanie doplnených stĺpcov pre UI (ak to cíti)

    ''' <summary>
    ''' Klasa pre tabulku s uzavierkami
    ''' </summary>
    ''' <param name="NacitatDoplneneStlpce">True - pri načiatní načíta aj dalšie dava údaje do tabuľky.<br/>
    ''' Pri konečnom vypracovaní uzávierky (UI na výpočet nadčasu) je to False - aby sa neprepisovali hodnotami z tabuľky
    ''' </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        ' Every statement in this class names its table through mTableName, so this value decides
        ' which table all inserts, updates and deletes hit; HistoriaUzavZostatkyNadcas sets it
        ' again on its helper instance.
        mTableName = "dsUzav"
        ' An empty filter here means DeleteRecordUzav would build "DELETE FROM dsUzav WHERE " with
        ' nothing after it, which the server rejects and which comes back as a CDSException;
        ' WhereString has to be set before that call.
        mWhereString = ""

        mNacitatDoplneneStlpce = NacitatDoplneneStlpce

    End Sub

    ''' <summary>
    ''' Vytvorenie výstupnej collection z prečítaných údajov
    ''' </summary>
    ''' <returns>Collection načítaných objektov typu Uzav</returns>
    ''' <remarks></remarks>
    Public Overrides Function CreateCisCollection() As Collection
        ' Builds a fresh Collection from whatever cisDataTable currently holds, so the data must
        ' already be loaded. An empty table gives an empty collection. A row that fails conversion
        ' stops the loop with the CDSException thrown by CreateCisObj, and no partial collection
        ' is returned.
        Dim newCiselnikColl As New Collection
        Dim dRow As DataRow
        Dim newObj As Uzav

        For Each dRow In cisDataTable.Rows
            ' CreateCisObj is declared to return Object, so the cast to Uzav is needed; the order
            ' in the collection follows the row order of the table.
            newObj = CType(CreateCisObj(dRow), Uzav)
            newCiselnikColl.Add(newObj)
        Next

        ' Objects are added without keys, so the caller reaches them by position or by iterating.
        Return newCiselnikColl

    End Function
    ''' <summary>
    ''' Vytvorenie objektu (načítanie z DB) aktuálneho záznamu z cisDataTable
    ''' </summary>
    ''' <param name="r">Aktuálny riadok obsahujúci záznam načítaný z DB</param>
    ''' <returns>Objekt typu Uzav</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 16072010 doplnenie čiastkového intervalu pre výpočet prerušenia NV
    ''' </history>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim newOsoba As Uzav

        Try
            ' Each text column is read as CStr(value & ""), which turns a database NULL into an
            ' empty string. DoplnenieParametrov maps an empty string back to NULL, so NULL and ""
            ' round-trip the same way through read and write.
            newOsoba = New Uzav
            ' OsCislo, MesiacUzav, RokUzav, UzavDat and UzavOC are converted without the & ""
            ' guard. A NULL in any of them makes the conversion throw, and the whole row is
            ' rejected through the Catch blocks below.
            newOsoba.OsCislo = CStr(r.Item("OsCislo"))
            newOsoba.MesiacUzav = CInt(r.Item("MesiacUzav"))
            newOsoba.RokUzav = CInt(r.Item("RokUzav"))
            newOsoba.FondUzav = CStr(r.Item("FondUzav") & "")
            newOsoba.OdpracUzav = CStr(r.Item("OdpracUzav") & "")
            newOsoba.PrNocUzav = CStr(r.Item("PrNocUzav") & "")
            newOsoba.PrPopUzav = CStr(r.Item("PrPopUzav") & "")
            newOsoba.AbsenUzav = CStr(r.Item("AbsenUzav") & "")
            newOsoba.SvUzav = CStr(r.Item("SvUzav") & "")
            newOsoba.PpUzav = CStr(r.Item("PpUzav") & "")
            newOsoba.SvPpUzav = CStr(r.Item("SvPpUzav") & "")
            newOsoba.NadcasUzav = CStr(r.Item("NadcasUzav") & "")
            newOsoba.NadcasPrenosUzav = CStr(r.Item("NadcasPrenosUzav") & "")
            newOsoba.NadcasPreplatUzav = CStr(r.Item("NadcasPreplatUzav") & "")
            newOsoba.UzavDat = CDate(r.Item("UzavDat"))
            newOsoba.UzavOC = CStr(r.Item("UzavOC"))

            ' The extended column group is read only when this settings flag is on. Asking a row
            ' for a column the query did not return throws, so the flag has to match the columns
            ' the table really has.
            If mDbConn.Nastavenia.DB_RozsUzav = True Then
                newOsoba.UzavMeno = CStr(r.Item("UzavMeno") & "")

                newOsoba.NahradaSumUzav = CStr(r.Item("NahradaSumUzav") & "")
                newOsoba.NeodSoZapFondSumUzav = CStr(r.Item("NeodSoZapFondSumUzav") & "")
                newOsoba.NahrSvSumUzav = CStr(r.Item("NahrSvSumUzav") & "")
                newOsoba.RozdielUzav = CStr(r.Item("RozdielUzav") & "")

                newOsoba.OdpracNadcasPamUzav = CStr(r.Item("OdpracNadcasPamUzav") & "")
                newOsoba.OdpracSoUzav = CStr(r.Item("OdpracSoUzav") & "")
                newOsoba.OdpracNeUzav = CStr(r.Item("OdpracNeUzav") & "")
                newOsoba.MzPpUzav = CStr(r.Item("MzPpUzav") & "")

                newOsoba.MzSvUzav = CStr(r.Item("MzSvUzav") & "")
                newOsoba.MzSvPpUzav = CStr(r.Item("MzSvPpUzav") & "")

                ' Date columns cannot take the empty-string guard, so a NULL is kept as Nothing.
                ' DoplnenieParametrov tests for Nothing and writes NULL back, which keeps the
                ' three optional dates symmetric between read and write.
                If r.Item("DatumExportPamUzav") Is DBNull.Value Then
                    newOsoba.DatumExportPamUzav = Nothing
                Else
                    newOsoba.DatumExportPamUzav = CDate(r.Item("DatumExportPamUzav"))
                End If

                newOsoba.PriznExportPamUzav = CStr(r.Item("PriznExportPamUzav") & "")
                newOsoba.MenoExportPamUzav = CStr(r.Item("MenoExportPamUzav") & "")
                newOsoba.OsCisloExportPamUzav = CStr(r.Item("OsCisloExportPamUzav") & "")

                If r.Item("DatumKontr1Uzav") Is DBNull.Value Then
                    newOsoba.DatumKontr1Uzav = Nothing
                Else
                    newOsoba.DatumKontr1Uzav = CDate(r.Item("DatumKontr1Uzav"))
                End If

                newOsoba.PriznKontr1Uzav = CStr(r.Item("PriznKontr1Uzav") & "")
                newOsoba.MenoKontr1Uzav = CStr(r.Item("MenoKontr1Uzav") & "")
                newOsoba.OsCisloKontr1Uzav = CStr(r.Item("OsCisloKontr1Uzav") & "")

                If r.Item("DatumKontr2Uzav") Is DBNull.Value Then
                    newOsoba.DatumKontr2Uzav = Nothing
                Else
                    newOsoba.DatumKontr2Uzav = CDate(r.Item("DatumKontr2Uzav"))
                End If

                newOsoba.PriznKontr2Uzav = CStr(r.Item("PriznKontr2Uzav") & "")
                newOsoba.MenoKontr2Uzav = CStr(r.Item("MenoKontr2Uzav") & "")
                newOsoba.OsCisloKontr2Uzav = CStr(r.Item("OsCisloKontr2Uzav") & "")
                ' PriznOpravaUzav is the status flag that UpdateRecordPriznak,
                ' UpdateRecordPriznak2ORM and UpdateRecordPriznak5ORM rewrite on its own, without
                ' the rest of the row.
                newOsoba.PriznOpravaUzav = CStr(r.Item("PriznOpravaUzav") & "")

                newOsoba.Pol1Uzav = CStr(r.Item("Pol1Uzav") & "")
                newOsoba.Pol2Uzav = CStr(r.Item("Pol2Uzav") & "")
                newOsoba.Pol3Uzav = CStr(r.Item("Pol3Uzav") & "")
                newOsoba.Pol4Uzav = CStr(r.Item("Pol4Uzav") & "")
                newOsoba.Pol5Uzav = CStr(r.Item("Pol5Uzav") & "")
                newOsoba.Pol6Uzav = CStr(r.Item("Pol6Uzav") & "")
                newOsoba.Pol7Uzav = CStr(r.Item("Pol7Uzav") & "")
                newOsoba.Pol8Uzav = CStr(r.Item("Pol8Uzav") & "")

                newOsoba.NadcasCM = CStr(r.Item("NadcasCM") & "")
                newOsoba.NadcasPrPopUzav = CStr(r.Item("NadcasPrPopUzav") & "")
                newOsoba.NadcasPrNocUzav = CStr(r.Item("NadcasPrNocUzav") & "")
                newOsoba.NadcasSvUzav = CStr(r.Item("NadcasSvUzav") & "")
                newOsoba.NadcasPpUzav = CStr(r.Item("NadcasPpUzav") & "")
                newOsoba.NadcasSvPpUzav = CStr(r.Item("NadcasSvPpUzav") & "")
                newOsoba.NadcasNeUzav = CStr(r.Item("NadcasNeUzav") & "")
                newOsoba.PracDniUzav = CStr(r.Item("PracDniUzav") & "")
                newOsoba.OdpracBezNadcasUzav = CStr(r.Item("OdpracBezNadcasUzav") & "")
            End If

            'rozsirenie ....
            If mDbConn.Nastavenia.DB_RozsUzav2 = True Then
                ' This group and the two after it are read independently of DB_RozsUzav, so each
                ' flag can be on alone for reading. InsertRecord, however, appends their columns
                ' only inside its extended branch, so a write with DB_RozsUzav off leaves them
                ' out.
                newOsoba.NadcasKladny = CStr(r.Item("NadcasKladny") & "")
                newOsoba.NadcasKladnyPrenos = CStr(r.Item("NadcasKladnyPrenos") & "")
                newOsoba.NadcasZaporny = CStr(r.Item("NadcasZaporny") & "")
                newOsoba.NadcasZapornyPrenos = CStr(r.Item("NadcasZapornyPrenos") & "")
            End If

            'rozsirenie .... - 2018
            If mDbConn.Nastavenia.DB_RozsUzav3 = True Then
                ' NadcasPreplat2 to NadcasPreplat7 are all read here, including NadcasPreplat6,
                ' which InsertRecord writes but UpdateRecord never sets.
                newOsoba.NadcasPreplat2 = CStr(r.Item("NadcasPreplat2") & "")
                newOsoba.NadcasPreplat3 = CStr(r.Item("NadcasPreplat3") & "")
                newOsoba.NadcasPreplat4 = CStr(r.Item("NadcasPreplat4") & "")
                newOsoba.NadcasPreplat5 = CStr(r.Item("NadcasPreplat5") & "")
                newOsoba.NadcasPreplat6 = CStr(r.Item("NadcasPreplat6") & "")
                newOsoba.NadcasPreplat7 = CStr(r.Item("NadcasPreplat7") & "")
            End If

            'rozsirenie .... - 201801
            If mDbConn.Nastavenia.DB_Rok2018 = True Then
                ' MzSoUzav and MzNeUzav form the DB_Rok2018 group, which InsertRecord appends last
                ' and UpdateRecord sets last.
                newOsoba.MzSoUzav = CStr(r.Item("MzSoUzav") & "")
                newOsoba.MzNeUzav = CStr(r.Item("MzNeUzav") & "")
            End If

            ' These names come from the joins in SQLClass, where KodOrg and the Titul, Meno and
            ' Priezvisko columns of both the employee and the closer (the uz aliases) are
            ' selected. DataRow lookups ignore case, so uzTitul_z finds the UzTitul_z alias.
            If mNacitatDoplneneStlpce Then '<<<20160923
                newOsoba.KodOrg = CStr(r.Item("KodOrg") & "")
                newOsoba.uzTitul_z = CStr(r.Item("uzTitul_z") & "")
                newOsoba.Titul_z = CStr(r.Item("Titul_z") & "")
                newOsoba.uzPriezvisko = CStr(r.Item("uzPriezvisko") & "")
                newOsoba.Priezvisko = CStr(r.Item("Priezvisko") & "")
                newOsoba.uzMeno = CStr(r.Item("uzMeno") & "")
                newOsoba.Meno = CStr(r.Item("Meno") & "")
                newOsoba.uzTitul_p = CStr(r.Item("uzTitul_p") & "")
                newOsoba.Titul_p = CStr(r.Item("Titul_p") & "")
            End If

        Catch SystemE As SqlException
            ' Both catch blocks wrap the error in CDSException tagged "UzavOp-CreateCisObj". A
            ' missing column or failed conversion lands in the second one, since it is not a
            ' SqlException.
            Throw New CDSException(SystemE.Message, SystemE, CN + "-CreateCisObj")
        Catch SystemErr As Exception
            Throw New CDSException(SystemErr.Message, SystemErr, CN + "-CreateCisObj")
        End Try

        Return newOsoba

    End Function

    ''' <summary>
    ''' Obnoní objekt cisAct na základe aktuálnyho riadku dátovej tabulky cisDataTable
    ''' </summary>
    ''' <returns>Index aktuálneho objektu v kolekcií</returns>
    ''' <remarks></remarks>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        ' Always returns 0 whatever obj holds, and changes no state.
        Return 0
    End Function

    ''' <summary>
    ''' Zmazanie záznamu v DB podľa objektu cisObj
    ''' </summary>
    ''' <returns>Úspešnosť vymazania</returns>
    ''' <remarks></remarks>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        'vymazanie zaznamu
        Dim rc As Boolean = False
        ' The row is found by its three key columns. OsCislo goes in as a parameter, while month
        ' and year are concatenated into the text from the late-bound o, so o must expose
        ' MesiacUzav, RokUzav and OsCislo.
        Dim cmd As New SqlCommand

        cmd.Connection = mDbConn.DBConnMSS

        Try
            ' SqlClient rejects a command on a connection with a pending local transaction unless
            ' the command carries that transaction. Every write in this class therefore attaches
            ' DBTransMSS when it is set, so each write commits or rolls back with the caller's
            ' other work.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim wStr As String
            Dim StrSql As String

            ' For MesiacUzav 3 and RokUzav 2024 the filter reads "OsCislo=@OsCislo AND
            ' MesiacUzav=3 AND RokUZav=2024".
            wStr = "OsCislo=@OsCislo AND " & _
                   "MesiacUzav=" & o.MesiacUzav & " AND " & _
                   "RokUZav=" & o.RokUzav
            StrSql = "DELETE FROM " + mTableName + " WHERE " + wStr
            cmd.CommandText = StrSql
            ' Appending "" turns a Nothing OsCislo into an empty string, so the parameter always
            ' carries a value; such a value simply matches no row.
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.ExecuteNonQuery()
            ' rc becomes True once the statement runs, even when no row was deleted. Failures
            ' never return False but leave as CDSException, so the result cannot show whether a
            ' record existed.
            rc = True

        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-DeleteRecord")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-DeleteRecord")
        End Try

        cmd = Nothing
        Return rc
    End Function


    ''' <summary>
    ''' Zmazanie záznamov v DB podľa WhereString
    ''' </summary>
    ''' <returns>Úspešnosť vymazania</returns>
    ''' <remarks></remarks>
    Public Function DeleteRecordUzav() As Boolean
        'vymazanie zaznamu
        Dim rc As Boolean = False
        ' Deletes every row matching the caller-set WhereString, which goes into the SQL text
        ' unchanged. An empty filter yields invalid SQL and a CDSException, and a filter that
        ' matches many rows removes them all in one statement.
        Dim cmd As New SqlCommand

        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim StrSql As String

            StrSql = "DELETE FROM " + mTableName + " WHERE " + mWhereString
            cmd.CommandText = StrSql
            cmd.ExecuteNonQuery()
            rc = True

        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-DeleteRecordUzav")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-DeleteRecordUzav")
        End Try

        cmd = Nothing
        Return rc
    End Function


    ''' <summary>
    ''' Vloženie záznamu
    ''' </summary>
    ''' <history>
    ''' 09022011    doplnena možnosť založiť priemerný čás z mesiacov
    ''' </history>
    ''' <remarks></remarks>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim StrSql As String
        ' Without the extended schema only the sixteen base columns are inserted. The
        ' DB_RozsUzav2, DB_RozsUzav3 and DB_Rok2018 groups are left out even when those flags are
        ' on, although DoplnenieParametrov still binds their parameters.
        If Not mDbConn.Nastavenia.DB_RozsUzav = True Then
            StrSql = "INSERT INTO " + mTableName + " " &
                    "(OsCislo, " & _
                    "MesiacUzav, " & _
                    "RokUzav, " & _
                    "FondUzav, " & _
                    "OdpracUzav, " & _
                    "PrNocUzav, " & _
                    " PrPopUzav, " & _
                    "AbsenUzav, " & _
                    "SvUzav, " & _
                    "PpUzav, " & _
                    "SvPpUzav, " & _
                    "NadcasUzav, " & _
                    "NadcasPrenosUzav, " & _
                    "NadcasPreplatUzav, " & _
                    "UzavDat, " & _
                    "UzavOC" & _
                    ") VALUES(" & _
                    "@OsCislo, " & _
                    "@MesiacUzav, " & _
                    "@RokUzav, " & _
                    "@FondUzav, " & _
                    "@OdpracUzav, " & _
                    "@PrNocUzav, " & _
                    "@PrPopUzav, " & _
                    "@AbsenUzav, " & _
                    "@SvUzav, " & _
                    "@PpUzav, " & _
                    "@SvPpUzav, " & _
                    "@NadcasUzav, " & _
                    "@NadcasPrenosUzav, " & _
                    "@NadcasPreplatUzav, " & _
                    "@UzavDat, " & _
                    "@UzavOC" & _
                    ")"
        Else
            'Rozsirenie...
            Dim DopStrRoz21, DopParRoz21 As String
            ' Each optional group is built as a column fragment and a matching parameter fragment,
            ' both starting with a comma so they can follow OdpracBezNadcasUzav. The two fragments
            ' must list the same names in the same order.
            DopStrRoz21 = ""
            DopParRoz21 = ""
            If mDbConn.Nastavenia.DB_RozsUzav2 = True Then
                DopStrRoz21 = ",NadcasKladny, " & _
                          "NadcasKladnyPrenos, " & _
                          "NadcasZaporny, " & _
                          "NadcasZapornyPrenos"
                DopParRoz21 = ",@NadcasKladny, " & _
                         "@NadcasKladnyPrenos, " & _
                         "@NadcasZaporny, " & _
                         "@NadcasZapornyPrenos"
            End If

            Dim DopStrRoz22, DopParRoz22 As String
            DopStrRoz22 = ""
            DopParRoz22 = ""
            ' The insert includes NadcasPreplat6, unlike UpdateRecord. DoplnenieParametrov binds
            ' @NadcasPreplat6 only when its Insert argument is True, which matches this
            ' difference.
            If mDbConn.Nastavenia.DB_RozsUzav3 = True Then
                DopStrRoz22 = ",NadcasPreplat2, " & _
                          "NadcasPreplat3, " & _
                          "NadcasPreplat4, " & _
                          "NadcasPreplat5, " & _
                          "NadcasPreplat6, " & _
                          "NadcasPreplat7"
                DopParRoz22 = ",@NadcasPreplat2, " & _
                         "@NadcasPreplat3, " & _
                         "@NadcasPreplat4, " & _
                         "@NadcasPreplat5, " & _
                         "@NadcasPreplat6, " & _
                         "@NadcasPreplat7"
            End If

            Dim DopStrRok2018, DopParRok2018 As String
            DopStrRok2018 = ""
            DopParRok2018 = ""
            ' With only DB_Rok2018 among the three optional flags on, the column list ends
            ' "OdpracBezNadcasUzav  ,MzSoUzav, MzNeUzav" and the value list ends
            ' "@OdpracBezNadcasUzav,@MzSoUzav, @MzNeUzav".
            If mDbConn.Nastavenia.DB_Rok2018 = True Then
                DopStrRok2018 = _
                          ",MzSoUzav, " & _
                          "MzNeUzav"
                DopParRok2018 = ",@MzSoUzav, " & _
                         "@MzNeUzav"
            End If

            ' Columns and values are matched by position. A column added to one list must go in at
            ' the same place in the other, and it must also be bound in DoplnenieParametrov under
            ' the same flag. The " " pieces only add spaces.
            StrSql = "INSERT INTO " + mTableName + " " & _
                    "(OsCislo, " & _
                    "MesiacUzav, " & _
                    "RokUzav, " & _
                    "FondUzav, " & _
                    "OdpracUzav, " & _
                    "PrNocUzav, " & _
                    " PrPopUzav, " & _
                    "AbsenUzav, " & _
                    "SvUzav, " & _
                    "PpUzav, " & _
                    "SvPpUzav, " & _
                    "NadcasUzav, " & _
                    "NadcasPrenosUzav, " & _
                    "NadcasPreplatUzav, " & _
                    "UzavDat, " & _
                    "UzavOC, " & _
                    "UzavMeno, " & _
                    " " & _
                    "NahradaSumUzav, " & _
                    "NeodSoZapFondSumUzav, " & _
                    "NahrSvSumUzav, " & _
                    "RozdielUzav, " & _
                    " " & _
                    "OdpracNadcasPamUzav, " & _
                    "OdpracSoUzav, " & _
                    "OdpracNeUzav, " & _
                    "MzPpUzav, " & _
                    "MzSvUzav, " & _
                    "MzSvPpUzav, " & _
                    "DatumExportPamUzav, " & _
                    "PriznExportPamUzav, " & _
                    " " & _
                    "MenoExportPamUzav, " & _
                    "OsCisloExportPamUzav, " & _
                    "DatumKontr1Uzav, " & _
                    "PriznKontr1Uzav, " & _
                    "MenoKontr1Uzav, " & _
                    "OsCisloKontr1Uzav, " & _
                    " " & _
                    "DatumKontr2Uzav, " & _
                    "PriznKontr2Uzav, " & _
                    "MenoKontr2Uzav, " & _
                    "OsCisloKontr2Uzav, " & _
                    " " & _
                    "PriznOpravaUzav,  " & _
                    "Pol1Uzav, " & _
                    "Pol2Uzav, " & _
                    "Pol3Uzav, " & _
                    "Pol4Uzav, " & _
                    "Pol5Uzav, " & _
                    "Pol6Uzav, " & _
                    "Pol7Uzav, " & _
                    "Pol8Uzav, " & _
                    "NadcasCM, " & _
                    " " & _
                    "NadcasPrPopUzav, " & _
                    "NadcasPrNocUzav, " & _
                    "NadcasSvUzav, " & _
                    "NadcasPpUzav, " & _
                    "NadcasSvPpUzav, " & _
                    "NadcasNeUzav, " & _
                    "PracDniUzav, " & _
                    "OdpracBezNadcasUzav  " & _
                    DopStrRoz21 & _
                    DopStrRoz22 & _
                    DopStrRok2018 & _
                    ") VALUES(" & _
                    "@OsCislo, " & _
                    "@MesiacUzav, " & _
                    "@RokUzav, " & _
                    "@FondUzav, " & _
                    "@OdpracUzav, " & _
                    "@PrNocUzav, " & _
                    "@PrPopUzav, " & _
                    "@AbsenUzav, " & _
                    "@SvUzav, " & _
                    "@PpUzav, " & _
                    "@SvPpUzav, " & _
                    "@NadcasUzav, " & _
                    "@NadcasPrenosUzav, " & _
                    "@NadcasPreplatUzav, " & _
                    "@UzavDat, " & _
                    "@UzavOC, " & _
                    "@UzavMeno, " & _
                    "@NahradaSumUzav, " & _
                    "@NeodSoZapFondSumUzav, " & _
                    "@NahrSvSumUzav, " & _
                    "@RozdielUzav, " & _
                    "@OdpracNadcasPamUzav, " & _
                    "@OdpracSoUzav, " & _
                    "@OdpracNeUzav, " & _
                    "@MzPpUzav, " & _
                    "@MzSvUzav, " & _
                    "@MzSvPpUzav, " & _
                    "@DatumExportPamUzav, " & _
                    "@PriznExportPamUzav, " & _
                    "@MenoExportPamUzav, " & _
                    "@OsCisloExportPamUzav, " & _
                    "@DatumKontr1Uzav, " & _
                    "@PriznKontr1Uzav, " & _
                    "@MenoKontr1Uzav, " & _
                    "@OsCisloKontr1Uzav, " & _
                    "@DatumKontr2Uzav, " & _
                    "@PriznKontr2Uzav, " & _
                    "@MenoKontr2Uzav, " & _
                    "@OsCisloKontr2Uzav, " & _
                    "@PriznOpravaUzav, " & _
                    "@Pol1Uzav, " & _
                    "@Pol2Uzav, " & _
                    "@Pol3Uzav, " & _
                    "@Pol4Uzav, " & _
                    "@Pol5Uzav, " & _
                    "@Pol6Uzav, " & _
                    "@Pol7Uzav, " & _
                    "@Pol8Uzav, " & _
                    "@NadcasCM, " & _
                    "@NadcasPrPopUzav, " & _
                    "@NadcasPrNocUzav, " & _
                    "@NadcasSvUzav, " & _
                    "@NadcasPpUzav, " & _
                    "@NadcasSvPpUzav, " & _
                    "@NadcasNeUzav, " & _
                    "@PracDniUzav, " & _
                    "@OdpracBezNadcasUzav" & _
                    DopParRoz21 & _
                    DopParRoz22 & _
                    DopParRok2018 & _
                    ") "
        End If

        Dim rc As Boolean = False
        ' The command is built and its parameters bound before the Try. An error during binding,
        ' such as o not being a Uzav in the CType, therefore escapes as a plain exception rather
        ' than a CDSException.
        Dim cmd As New SqlCommand

        cmd.Connection = mDbConn.DBConnMSS

        cmd.CommandText = StrSql
        'nadefinovanie parametrov prikazu
        DoplnenieParametrov(cmd, CType(o, Uzav), True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            ' True only after ExecuteNonQuery returns. A duplicate key or an unknown column makes
            ' the server error surface as CDSException tagged "UzavOp-InsertRecord".
            rc = True

        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-InsertRecord")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-InsertRecord")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB podľa objektu cisObj v premennej cisAct
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 23072010 doplnenie čiastkového intervalu pre výpočet prerušenia NV
    ''' </history>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim rc As Boolean = False
        Dim StrSql As String
        Dim DopStrRoz1 As String

        DopStrRoz1 = ""
        ' The SET list starts with the base columns and appends the extended group only when
        ' DB_RozsUzav is on. This mirrors what DoplnenieParametrov binds when called with Insert
        ' False; the three key columns are never changed.
        If mDbConn.Nastavenia.DB_RozsUzav = True Then
            DopStrRoz1 = ",UzavMeno=@UzavMeno," & _
                         "NahradaSumUzav=@NahradaSumUzav," & _
                         "NeodSoZapFondSumUzav=@NeodSoZapFondSumUzav," & _
                         "NahrSvSumUzav=@NahrSvSumUzav," & _
                         "RozdielUzav=@RozdielUzav," & _
                         "OdpracNadcasPamUzav=@OdpracNadcasPamUzav," & _
                         "OdpracSoUzav=@OdpracSoUzav," & _
                         "OdpracNeUzav=@OdpracNeUzav," & _
                         "MzPpUzav=@MzPpUzav," & _
                         "MzSvUzav=@MzSvUzav," & _
                         "MzSvPpUzav=@MzSvPpUzav," & _
                         "DatumExportPamUzav=@DatumExportPamUzav," & _
                         "PriznExportPamUzav=@PriznExportPamUzav," & _
                         "MenoExportPamUzav=@MenoExportPamUzav," & _
                         "OsCisloExportPamUzav=@OsCisloExportPamUzav," & _
                         "DatumKontr1Uzav=@DatumKontr1Uzav," & _
                         "PriznKontr1Uzav=@PriznKontr1Uzav," & _
                         "MenoKontr1Uzav=@MenoKontr1Uzav," & _
                         "OsCisloKontr1Uzav=@OsCisloKontr1Uzav," & _
                         "DatumKontr2Uzav=@DatumKontr2Uzav," & _
                         "PriznKontr2Uzav=@PriznKontr2Uzav," & _
                         "MenoKontr2Uzav=@MenoKontr2Uzav," & _
                         "OsCisloKontr2Uzav=@OsCisloKontr2Uzav," & _
                         "PriznOpravaUzav=@PriznOpravaUzav," & _
                         "Pol1Uzav=@Pol1Uzav," & _
                         "Pol2Uzav=@Pol2Uzav," & _
                         "Pol3Uzav=@Pol3Uzav," & _
                         "Pol4Uzav=@Pol4Uzav," & _
                         "Pol5Uzav=@Pol5Uzav," & _
                         "Pol6Uzav=@Pol6Uzav," & _
                         "Pol7Uzav=@Pol7Uzav," & _
                         "Pol8Uzav=@Pol8Uzav," & _
                         "NadcasCM=@NadcasCM," & _
                         "NadcasPrPopUzav=@NadcasPrPopUzav," & _
                         "NadcasPrNocUzav=@NadcasPrNocUzav," & _
                         "NadcasSvUzav=@NadcasSvUzav," & _
                         "NadcasPpUzav=@NadcasPpUzav," & _
                         "NadcasSvPpUzav=@NadcasSvPpUzav," & _
                         "NadcasNeUzav=@NadcasNeUzav," & _
                         "PracDniUzav=@PracDniUzav," & _
                         "OdpracBezNadcasUzav=@OdpracBezNadcasUzav"
        End If

        Dim DopStrRoz21 As String
        DopStrRoz21 = ""
        If mDbConn.Nastavenia.DB_RozsUzav2 = True Then
            ' Only the current-month NadcasKladny and NadcasZaporny are set here. The carry-over
            ' columns NadcasKladnyPrenos and NadcasZapornyPrenos are bound by DoplnenieParametrov
            ' but keep their stored values; UpdateRecordNadcasRozs writes them.
            DopStrRoz21 = ",NadcasKladny=@NadcasKladny," & _
                          "NadcasZaporny=@NadcasZaporny"
        End If

        Dim DopStrRoz22 As String
        DopStrRoz22 = ""
        If mDbConn.Nastavenia.DB_RozsUzav3 = True Then
            ' NadcasPreplat6 is left out of this SET list, and DoplnenieParametrov with Insert
            ' False skips @NadcasPreplat6 to match. Adding the column here also means changing
            ' that guard.
            DopStrRoz22 = ",NadcasPreplat2=@NadcasPreplat2," & _
                          "NadcasPreplat3=@NadcasPreplat3," & _
                          "NadcasPreplat4=@NadcasPreplat4," & _
                          "NadcasPreplat5=@NadcasPreplat5," & _
                          "NadcasPreplat7=@NadcasPreplat7"
        End If

        Dim DopStrRoz2018 As String
        DopStrRoz2018 = ""
        If mDbConn.Nastavenia.DB_Rok2018 = True Then
            DopStrRoz2018 = ",MzSoUzav=@MzSoUzav," & _
                          "MzNeUzav=@MzNeUzav"
        End If

        ' For RokUzav 2024 and MesiacUzav 3 the statement ends "WHERE OsCislo=@OsCislo AND
        ' RokUzav=2024 AND MesiacUzav=3". It updates at most the one row for that person and
        ' month, and zero matched rows still return True.
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "FondUzav=@FondUzav," & _
                 "OdpracUzav=@OdpracUzav," & _
                 "PrNocUzav=@PrNocUzav," & _
                 "PrPopUzav=@PrPopUzav," & _
                 "AbsenUzav=@AbsenUzav," & _
                 "SvUzav=@SvUzav," & _
                 "PpUzav=@PpUzav," & _
                 "SvPpUzav=@SvPpUzav," & _
                 "NadcasUzav=@NadcasUzav," & _
                 "NadcasPrenosUzav=@NadcasPrenosUzav," & _
                 "NadcasPreplatUzav=@NadcasPreplatUzav," & _
                 "UzavDat=@UzavDat," & _
                 "UzavOC=@UzavOC" & _
                  DopStrRoz1 & _
                  DopStrRoz21 & _
                  DopStrRoz22 & _
                  DopStrRoz2018 & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "RokUzav=" & o.RokUzav & " AND " & _
                 "MesiacUzav=" & o.MesiacUzav
        'Update prikazu 
        rc = False
        ' The connection is passed in the constructor, and the transaction is attached only inside
        ' the Try, just before execution.
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        'parametre
        DoplnenieParametrov(cmd, CType(o, Uzav), False)
        ' @OsCislo is added here rather than in DoplnenieParametrov, because its Insert False path
        ' binds no key parameters.
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecord")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecord")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia nadcasu na vyplatenie (16072010 - pre prenos nadcasu)
    ''' </summary>
    ''' <history>
    ''' </history>
    ''' <remarks></remarks>
    Public Function UpdateRecordNadcasPrenos(ByVal o As Object) As Boolean
        Dim rc As Boolean = False
        Dim StrSql As String
        ' Rewrites only the carried-over overtime and the closing stamp, UzavDat and UzavOC, of
        ' one row; every other closing value stays as stored.
        StrSql = "UPDATE " + mTableName + " SET " & _
                  "NadcasPrenosUzav=@NadcasPrenosUzav," & _
                  "UzavDat=@UzavDat," & _
                  "UzavOC=@UzavOC" & _
                  " WHERE OsCislo=@OsCislo AND " & _
                  "MesiacUzav=" & o.MesiacUzav & " AND " & _
                  "RokUzav=" & o.RokUzav

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        'jeden parameter
        If o.NadcasPrenosUzav = "" Then
            ' An empty NadcasPrenosUzav clears the column to NULL rather than storing an empty
            ' string, the same rule DoplnenieParametrov applies.
            cmd.Parameters.Add("@NadcasPrenosUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPrenosUzav", o.NadcasPrenosUzav)
        End If

        ' UzavDat and UzavOC are bound as they are, with no empty-to-NULL mapping, so the caller
        ' must fill both.
        cmd.Parameters.Add("@UzavDat", o.UzavDat)
        cmd.Parameters.Add("@UzavOC", o.UzavOC)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordNadcasPrenos")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordNadcasPrenos")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB podľa objektu cisObj v premennej cisAct
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function UpdateRecordNadcasZakl(ByVal o As Object) As Boolean
        Dim rc As Boolean = False
        Dim StrSql As String
        ' With DB_RozsUzav3 on, NadcasPreplat2 and NadcasPreplat3 join the SET list. The same flag
        ' guards their parameters further down, which keeps the text and the bindings in step.
        Dim DopStrRoz3 As String = ""
        If mDbConn.Nastavenia.DB_RozsUzav3 = True Then
            DopStrRoz3 = ",NadcasPreplat2=@NadcasPreplat2," & _
                 "NadcasPreplat3=@NadcasPreplat3 "
        End If

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "NadcasUzav=@NadcasUzav," & _
                 "NadcasPrenosUzav=@NadcasPrenosUzav," & _
                 "NadcasPreplatUzav=@NadcasPreplatUzav," & _
                 "UzavDat=@UzavDat," & _
                 "UzavOC=@UzavOC" & _
                  DopStrRoz3 & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" & o.MesiacUzav & " AND " & _
                 "RokUzav=" & o.RokUzav

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        ' Each of the three overtime values follows the empty-means-NULL rule. For a NadcasUzav of
        ' "" the column becomes NULL, which CreateCisObj reads back as "".
        If o.NadcasUzav = "" Then
            cmd.Parameters.Add("@NadcasUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasUzav", o.NadcasUzav)
        End If

        If o.NadcasPrenosUzav = "" Then
            cmd.Parameters.Add("@NadcasPrenosUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPrenosUzav", o.NadcasPrenosUzav)
        End If

        If o.NadcasPreplatUzav = "" Then
            cmd.Parameters.Add("@NadcasPreplatUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPreplatUzav", o.NadcasPreplatUzav)
        End If

        If mDbConn.Nastavenia.DB_RozsUzav3 = True Then
            If o.NadcasPreplat2 = "" Then
                cmd.Parameters.Add("@NadcasPreplat2", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat2", o.NadcasPreplat2)
            End If

            If o.NadcasPreplat3 = "" Then
                cmd.Parameters.Add("@NadcasPreplat3", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat3", o.NadcasPreplat3)
            End If
        End If

        cmd.Parameters.Add("@UzavDat", o.UzavDat)
        cmd.Parameters.Add("@UzavOC", o.UzavOC)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecord")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecord")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB podľa objektu cisObj v premennej cisAct pre rozšírenie na NV
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 03022011    doplnena podmienka pre aktualizaciu pol6uzav (ak nie je nastavene previest tak nie)
    ''' </history>
    Public Function UpdateRecordNadcasZaklRozsNV(ByVal o As Object) As Boolean
        ' Like UpdateRecordNadcasZakl, but this method also writes Pol6Uzav. It never touches
        ' NadcasPreplat2 or NadcasPreplat3, whatever DB_RozsUzav3 says.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "NadcasUzav=@NadcasUzav," & _
                 "NadcasPrenosUzav=@NadcasPrenosUzav," & _
                 "NadcasPreplatUzav=@NadcasPreplatUzav," & _
                 "Pol6Uzav=@Pol6Uzav," & _
                 "UzavDat=@UzavDat," & _
                 "UzavOC=@UzavOC" & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" & o.MesiacUzav & " AND " & _
                 "RokUzav=" & o.RokUzav

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        If o.NadcasUzav = "" Then
            cmd.Parameters.Add("@NadcasUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasUzav", o.NadcasUzav)
        End If

        If o.NadcasPrenosUzav = "" Then
            cmd.Parameters.Add("@NadcasPrenosUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPrenosUzav", o.NadcasPrenosUzav)
        End If

        If o.NadcasPreplatUzav = "" Then
            cmd.Parameters.Add("@NadcasPreplatUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPreplatUzav", o.NadcasPreplatUzav)
        End If

        ' An empty Pol6Uzav writes NULL. SQLUzavHistZostatokNadcas treats NULL and '00:00' alike
        ' as no remaining balance when it decides which older months to show.
        If o.Pol6Uzav = "" Then
            cmd.Parameters.Add("@Pol6Uzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol6Uzav", o.Pol6Uzav)
        End If

        cmd.Parameters.Add("@UzavDat", o.UzavDat)
        cmd.Parameters.Add("@UzavOC", o.UzavOC)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordNadcasZaklRozsNV")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordNadcasZaklRozsNV")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB podľa objektu cisObj v premennej cisAct pre rozšírenie uzatvárky - 201412 
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 14012015      Update o kladný za záporný nadčas prenos
    ''' </history>
    Public Function UpdateRecordNadcasRozs(ByVal o As Uzav) As Boolean
        ' This method reads Nastavenia, where the rest of the class uses mDbConn.Nastavenia. If it
        ' is Nothing, a plain Exception is thrown before any command is built; this happens
        ' outside the Try, so it is not wrapped in CDSException.
        If Not Nastavenia Is Nothing Then
        Else
            Throw New System.Exception("Nenastavený objekt Nastavenia (UzavOp-UpdateRecordNadcasRozs)")
        End If

        Dim rc As Boolean = False
        Dim StrSql As String

        Dim strKladZaporPren As String = ""
        ' The carry-over pair is written only when the schema flag DB_RozsUzav2 is on and
        ' NadcasKladZap equals "1". AndAlso stops NadcasKladZap from being read when the schema
        ' flag is off.
        If Nastavenia.DB_RozsUzav2 AndAlso Nastavenia.NadcasKladZap = "1" Then
            strKladZaporPren = ",NadcasKladnyPrenos=@NadcasKladnyPrenos," & _
                             "NadcasZapornyPrenos=@NadcasZapornyPrenos "
        End If

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "NadcasUzav=@NadcasUzav," & _
                 "NadcasPrenosUzav=@NadcasPrenosUzav," & _
                 "NadcasPreplatUzav=@NadcasPreplatUzav," & _
                 "Pol6Uzav=@Pol6Uzav," & _
                 "Pol7Uzav=@Pol7Uzav," & _
                 "Pol8Uzav=@Pol8Uzav," & _
                 "UzavDat=@UzavDat," & _
                 "UzavOC=@UzavOC" & strKladZaporPren & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        ' Because o is typed Uzav here, month and year are turned into text with CStr. For
        ' MesiacUzav 12 and RokUzav 2023 the filter ends "MesiacUzav=12 AND RokUzav=2023".
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        If o.NadcasUzav = "" Then
            cmd.Parameters.Add("@NadcasUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasUzav", o.NadcasUzav)
        End If

        If o.NadcasPrenosUzav = "" Then
            cmd.Parameters.Add("@NadcasPrenosUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPrenosUzav", o.NadcasPrenosUzav)
        End If

        If o.NadcasPreplatUzav = "" Then
            cmd.Parameters.Add("@NadcasPreplatUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPreplatUzav", o.NadcasPreplatUzav)
        End If

        If o.Pol6Uzav = "" Then
            cmd.Parameters.Add("@Pol6Uzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol6Uzav", o.Pol6Uzav)
        End If

        If o.Pol7Uzav = "" Then
            cmd.Parameters.Add("@Pol7Uzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol7Uzav", o.Pol7Uzav)
        End If

        If o.Pol8Uzav = "" Then
            cmd.Parameters.Add("@Pol8Uzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol8Uzav", o.Pol8Uzav)
        End If

        cmd.Parameters.Add("@UzavDat", o.UzavDat)
        cmd.Parameters.Add("@UzavOC", o.UzavOC)

        ' The two carry-over parameters are added only when the SET list names their columns. The
        ' test uses the non-empty fragment, so the text and the bindings cannot drift apart.
        If strKladZaporPren <> "" Then
            If o.NadcasKladnyPrenos = "" Then
                cmd.Parameters.Add("@NadcasKladnyPrenos", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasKladnyPrenos", o.NadcasKladnyPrenos)
            End If
            If o.NadcasZapornyPrenos = "" Then
                cmd.Parameters.Add("@NadcasZapornyPrenos", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasZapornyPrenos", o.NadcasZapornyPrenos)
            End If
        End If
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecord")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecord")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB - Časová na časová zúčtovaná s prenosom - odpracúvacia
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 19102015 doplnený update pre odpracovacie
    ''' 22042015 doplnená update zo zúčtovateľnou časová predplatená s prenosom
    ''' </history>
    Public Function UpdateRecordPreCerpanie(ByVal o As Object) As Boolean
        ' Sets just Pol6Uzav for one person and month, mapping "" to NULL. The statement is the
        ' same as in UpdateRecordPol6Uzav, but here o is late bound and the Add overload is used.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "Pol6Uzav=@Pol6Uzav " & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" & o.MesiacUzav & " AND " & _
                 "RokUzav=" & o.RokUzav

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        If o.Pol6Uzav = "" Then
            cmd.Parameters.Add("@Pol6Uzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol6Uzav", o.Pol6Uzav)
        End If
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPreCerpanie")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPreCerpanie")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB - Časová na časová zúčtovaná s prenosom - odpracúvacia v režime PRIDAŤ
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 25092018 úprava update, aby mohol byť režime pridať
    ''' </history>
    Public Function UpdateRecordPreCerpanieInkrement(ByVal o As Uzav) As Boolean
        ' Adds the incoming Pol6Uzav to the stored one instead of replacing it. The current row is
        ' reread through a separate UzavOp, the two amounts are summed, and the total is written
        ' back. With no matching row, or more than one, nothing is written and False is returned.
        Dim rc As Boolean = False
        Dim StrSql As String
        Dim cas As String

        'Nacitam
        Dim u As New UzavOp(False)
        ' The helper is created with NacitatDoplneneStlpce False because only the plain dsUzav
        ' columns are needed. Its filter doubles single quotes in OsCislo, so a quote inside the
        ' value stays within the string literal.
        u.Init(mDbConn, False, "", "", False)
        u.WhereString = "OsCislo='" + Replace(o.OsCislo, "'", "''") + "' AND " & _
                        "RokUzav=" + CStr(o.RokUzav) + " AND " & _
                        "MesiacUzav=" + CStr(o.MesiacUzav)
        ' LoadData runs with the filter set above, and the stored value is then taken straight
        ' from the helper's cisDataTable rather than through a Uzav object.
        u.LoadData()

        ' Exactly one row is expected for a person, year and month. Zero rows mean there is
        ' nothing to add to, so the method skips the update and returns False.
        If u.cisDataTable.Rows.Count = 1 Then
            'Podla toho co bolo nacitane doplnim koncovy cas
            cas = HMTime.DesCisloToString(HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(u.cisDataTable.Rows(0)("Pol6Uzav") & ""), -1) + HMTime.StringToDesCislo(HMTime.ConvertCasUzavNormCas(o.Pol6Uzav), -1))
            ' A total of zero, for example when the incoming amount exactly cancels the stored
            ' one, is cleared so the column is written as NULL rather than as a zero time.
            If HMTime.StringToDesCislo(cas, -1) = 0 Then
                cas = ""
            End If

            'Update prikazu
            StrSql = "UPDATE " + mTableName + " SET " & _
                     "Pol6Uzav=@Pol6Uzav " & _
                     " WHERE OsCislo=@OsCislo AND " & _
                     "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                     "RokUzav=" + CStr(o.RokUzav)

            rc = False
            Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

            ' The NULL check tests the sum, not the incoming amount o.Pol6Uzav. When it is
            ' nonempty, the sum is converted back with ConvertNormCasCasUzav before it is stored.
            If cas = "" Then
                cmd.Parameters.Add("@Pol6Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol6Uzav", HMTime.ConvertNormCasCasUzav(cas))
            End If
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

            Try
                If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
                cmd.ExecuteNonQuery()

                rc = True
            Catch SQLExc As SqlException
                Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPreCerpanieInkrement")
            Catch SystemError As Exception
                Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPreCerpanieInkrement")
            End Try

            cmd = Nothing
        End If

        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB podľa objektu cisObj v premennej cisAct
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function UpdateRecordPriznak(ByVal o As Object) As Boolean
        ' Changes only PriznOpravaUzav for one row. The value is bound as given, so an empty flag
        ' is stored as an empty string rather than as the NULL that DoplnenieParametrov would
        ' produce.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "PriznOpravaUzav=@PriznOpravaUzav" & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" & o.MesiacUzav & " AND " & _
                 "RokUzav=" & o.RokUzav

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        'parametre
        cmd.Parameters.Add("@PriznOpravaUzav", o.PriznOpravaUzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPriznak")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPriznak")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB 
    ''' - prijazie na dalšiu kontrolu
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 230515  prijatie na dalsiu kontrolu
    ''' </history>
    Public Function UpdateRecordPriznak2ORM(ByVal o As Uzav) As Boolean
        ' Sets the status flag together with the first check's date, name and OsCislo in one
        ' statement, so the flag and the record of who set it change together. All four values are
        ' bound without empty-to-NULL mapping.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "PriznOpravaUzav=@PriznOpravaUzav," & _
                 "DatumKontr1Uzav=@DatumKontr1Uzav," & _
                 "MenoKontr1Uzav=@MenoKontr1Uzav," & _
                 "OsCisloKontr1Uzav=@OsCisloKontr1Uzav" & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        'parametre
        cmd.Parameters.Add("@PriznOpravaUzav", o.PriznOpravaUzav)
        cmd.Parameters.Add("@DatumKontr1Uzav", o.DatumKontr1Uzav)
        cmd.Parameters.Add("@MenoKontr1Uzav", o.MenoKontr1Uzav)
        cmd.Parameters.Add("@OsCisloKontr1Uzav", o.OsCisloKontr1Uzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPriznak2ORM")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPriznak2ORM")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB 
    ''' - exportovanie pamatove
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 230515  prijatie na dalsiu kontrolu
    ''' </history>
    Public Function UpdateRecordPriznak5ORM(ByVal o As Uzav) As Boolean
        ' Same pattern as UpdateRecordPriznak2ORM, but for the export columns: the flag plus the
        ' export date, name and OsCislo. PriznExportPamUzav itself is not changed.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "PriznOpravaUzav=@PriznOpravaUzav," & _
                 "DatumExportPamUzav=@DatumExportPamUzav," & _
                 "MenoExportPamUzav=@MenoExportPamUzav," & _
                 "OsCisloExportPamUzav=@OsCisloExportPamUzav" & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        'parametre
        cmd.Parameters.Add("@PriznOpravaUzav", o.PriznOpravaUzav)
        cmd.Parameters.Add("@DatumExportPamUzav", o.DatumExportPamUzav)
        cmd.Parameters.Add("@MenoExportPamUzav", o.MenoExportPamUzav)
        cmd.Parameters.Add("@OsCisloExportPamUzav", o.OsCisloExportPamUzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPriznak5ORM")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPriznak5ORM")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB
    ''' - Pol3Uzav
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 121015  update
    ''' </history>
    Public Function UpdateRecordPol3Uzav(ByVal o As Uzav) As Boolean
        ' Writes Pol3Uzav verbatim, so "" is stored as an empty string; UpdateRecordPol6Uzav, by
        ' contrast, maps "" to NULL.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "Pol3Uzav=@Pol3Uzav " & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@Pol3Uzav", o.Pol3Uzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPol3Uzav")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPol3Uzav")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB
    ''' - Pol5Uzav
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 
    ''' </history>
    Public Function UpdateRecordPol5Uzav(ByVal o As Uzav) As Boolean
        ' Same single-column update for Pol5Uzav, again without the empty-to-NULL mapping.
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "Pol5Uzav=@Pol5Uzav " & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@Pol5Uzav", o.Pol5Uzav)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPol5Uzav")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPol5Uzav")
        End Try

        cmd = Nothing
        Return rc
    End Function

    ''' <summary>
    ''' Aktualizacia záznamu v DB
    ''' - Pol6Uzav
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 
    ''' </history>
    Public Function UpdateRecordPol6Uzav(ByVal o As Uzav) As Boolean
        Dim rc As Boolean = False
        Dim StrSql As String

        'Update prikazu 
        StrSql = "UPDATE " + mTableName + " SET " & _
                 "Pol6Uzav=@Pol6Uzav " & _
                 " WHERE OsCislo=@OsCislo AND " & _
                 "MesiacUzav=" + CStr(o.MesiacUzav) + " AND " & _
                 "RokUzav=" + CStr(o.RokUzav)

        rc = False
        Dim cmd As New SqlCommand(StrSql, mDbConn.DBConnMSS)
        ' Unlike Pol3Uzav and Pol5Uzav, an empty Pol6Uzav is cleared to NULL. This matches the
        ' history filter, which treats NULL as no balance.
        If o.Pol6Uzav = "" Then
            cmd.Parameters.AddWithValue("@Pol6Uzav", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@Pol6Uzav", o.Pol6Uzav)
        End If
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()

            rc = True
        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-UpdateRecordPol6Uzav")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-UpdateRecordPol6Uzav")
        End Try

        cmd = Nothing
        Return rc
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Uzav, ByVal Insert As Boolean)
        If Insert Then
            ' OsCislo is bound without the & "" guard used in the other methods. A Nothing value
            ' leaves the parameter without a value, which SqlClient reports as not supplied.
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
            cmd.Parameters.Add("@RokUzav", o.RokUzav)
            cmd.Parameters.Add("@MesiacUzav", o.MesiacUzav)
        End If

        ' Every text value follows the same rule: "" is sent as DBNull, and any other string is
        ' sent as is. A property holding Nothing also compares equal to "" in VB, so it becomes
        ' NULL too.
        If o.FondUzav = "" Then
            cmd.Parameters.Add("@FondUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@FondUzav", o.FondUzav)
        End If

        If o.OdpracUzav = "" Then
            cmd.Parameters.Add("@OdpracUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@OdpracUzav", o.OdpracUzav)
        End If

        If o.PrNocUzav = "" Then
            cmd.Parameters.Add("@PrNocUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrNocUzav", o.PrNocUzav)
        End If

        If o.PrPopUzav = "" Then
            cmd.Parameters.Add("@PrPopUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@PrPopUzav", o.PrPopUzav)
        End If

        If o.AbsenUzav = "" Then
            cmd.Parameters.Add("@AbsenUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@AbsenUzav", o.AbsenUzav)
        End If

        If o.SvUzav = "" Then
            cmd.Parameters.Add("@SvUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@SvUzav", o.SvUzav)
        End If

        If o.PpUzav = "" Then
            cmd.Parameters.Add("@PpUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@PpUzav", o.PpUzav)
        End If

        If o.SvPpUzav = "" Then
            cmd.Parameters.Add("@SvPpUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@SvPpUzav", o.SvPpUzav)
        End If

        If o.NadcasUzav = "" Then
            cmd.Parameters.Add("@NadcasUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasUzav", o.NadcasUzav)
        End If

        If o.NadcasPrenosUzav = "" Then
            cmd.Parameters.Add("@NadcasPrenosUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPrenosUzav", o.NadcasPrenosUzav)
        End If

        If o.NadcasPreplatUzav = "" Then
            cmd.Parameters.Add("@NadcasPreplatUzav", DBNull.Value)
        Else
            cmd.Parameters.Add("@NadcasPreplatUzav", o.NadcasPreplatUzav)
        End If

        ' UzavDat and UzavOC are always bound and never turned into NULL.
        cmd.Parameters.Add("@UzavDat", o.UzavDat)
        cmd.Parameters.Add("@UzavOC", o.UzavOC)

        If mDbConn.Nastavenia.DB_RozsUzav = True Then
            ' UzavMeno is the one extended value not mapped to NULL. If(o.UzavMeno, "") replaces
            ' Nothing with "", so an empty closer name is stored as an empty string.
            cmd.Parameters.Add("@UzavMeno", If(o.UzavMeno, ""))

            If o.NahradaSumUzav = "" Then
                cmd.Parameters.Add("@NahradaSumUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NahradaSumUzav", o.NahradaSumUzav)
            End If

            If o.NeodSoZapFondSumUzav = "" Then
                cmd.Parameters.Add("@NeodSoZapFondSumUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NeodSoZapFondSumUzav", o.NeodSoZapFondSumUzav)
            End If

            If o.NahrSvSumUzav = "" Then
                cmd.Parameters.Add("@NahrSvSumUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NahrSvSumUzav", o.NahrSvSumUzav)
            End If

            If o.RozdielUzav = "" Then
                cmd.Parameters.Add("@RozdielUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@RozdielUzav", o.RozdielUzav)
            End If

            If o.OdpracNadcasPamUzav = "" Then
                cmd.Parameters.Add("@OdpracNadcasPamUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OdpracNadcasPamUzav", o.OdpracNadcasPamUzav)
            End If

            If o.OdpracSoUzav = "" Then
                cmd.Parameters.Add("@OdpracSoUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OdpracSoUzav", o.OdpracSoUzav)
            End If

            If o.OdpracNeUzav = "" Then
                cmd.Parameters.Add("@OdpracNeUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OdpracNeUzav", o.OdpracNeUzav)
            End If

            If o.MzPpUzav = "" Then
                cmd.Parameters.Add("@MzPpUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MzPpUzav", o.MzPpUzav)
            End If

            If o.MzSvUzav = "" Then
                cmd.Parameters.Add("@MzSvUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MzSvUzav", o.MzSvUzav)
            End If

            If o.MzSvPpUzav = "" Then
                cmd.Parameters.Add("@MzSvPpUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MzSvPpUzav", o.MzSvPpUzav)
            End If

            ' Dates use = Nothing as their empty test. This is the counterpart of CreateCisObj
            ' storing Nothing for a NULL date.
            If o.DatumExportPamUzav = Nothing Then
                cmd.Parameters.Add("@DatumExportPamUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@DatumExportPamUzav", o.DatumExportPamUzav)
            End If

            If o.PriznExportPamUzav = "" Then
                cmd.Parameters.Add("@PriznExportPamUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@PriznExportPamUzav", o.PriznExportPamUzav)
            End If

            If o.MenoExportPamUzav = "" Then
                cmd.Parameters.Add("@MenoExportPamUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MenoExportPamUzav", o.MenoExportPamUzav)
            End If

            If o.OsCisloExportPamUzav = "" Then
                cmd.Parameters.Add("@OsCisloExportPamUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OsCisloExportPamUzav", o.OsCisloExportPamUzav)
            End If

            If o.DatumKontr1Uzav = Nothing Then
                cmd.Parameters.Add("@DatumKontr1Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@DatumKontr1Uzav", o.DatumKontr1Uzav)
            End If

            If o.PriznKontr1Uzav = "" Then
                cmd.Parameters.Add("@PriznKontr1Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@PriznKontr1Uzav", o.PriznKontr1Uzav)
            End If

            If o.MenoKontr1Uzav = "" Then
                cmd.Parameters.Add("@MenoKontr1Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MenoKontr1Uzav", o.MenoKontr1Uzav)
            End If

            If o.OsCisloKontr1Uzav = "" Then
                cmd.Parameters.Add("@OsCisloKontr1Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OsCisloKontr1Uzav", o.OsCisloKontr1Uzav)
            End If

            If o.DatumKontr2Uzav = Nothing Then
                cmd.Parameters.Add("@DatumKontr2Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@DatumKontr2Uzav", o.DatumKontr2Uzav)
            End If

            If o.PriznKontr2Uzav = "" Then
                cmd.Parameters.Add("@PriznKontr2Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@PriznKontr2Uzav", o.PriznKontr2Uzav)
            End If

            If o.MenoKontr2Uzav = "" Then
                cmd.Parameters.Add("@MenoKontr2Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MenoKontr2Uzav", o.MenoKontr2Uzav)
            End If

            If o.OsCisloKontr2Uzav = "" Then
                cmd.Parameters.Add("@OsCisloKontr2Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OsCisloKontr2Uzav", o.OsCisloKontr2Uzav)
            End If

            If o.PriznOpravaUzav = "" Then
                cmd.Parameters.Add("@PriznOpravaUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@PriznOpravaUzav", o.PriznOpravaUzav)
            End If

            If o.Pol1Uzav = "" Then
                cmd.Parameters.Add("@Pol1Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol1Uzav", o.Pol1Uzav)
            End If

            If o.Pol2Uzav = "" Then
                cmd.Parameters.Add("@Pol2Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol2Uzav", o.Pol2Uzav)
            End If

            If o.Pol3Uzav = "" Then
                cmd.Parameters.Add("@Pol3Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol3Uzav", o.Pol3Uzav)
            End If

            If o.Pol4Uzav = "" Then
                cmd.Parameters.Add("@Pol4Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol4Uzav", o.Pol4Uzav)
            End If

            If o.Pol5Uzav = "" Then
                cmd.Parameters.Add("@Pol5Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol5Uzav", o.Pol5Uzav)
            End If

            If o.Pol6Uzav = "" Then
                cmd.Parameters.Add("@Pol6Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol6Uzav", o.Pol6Uzav)
            End If

            If o.Pol7Uzav = "" Then
                cmd.Parameters.Add("@Pol7Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol7Uzav", o.Pol7Uzav)
            End If

            If o.Pol8Uzav = "" Then
                cmd.Parameters.Add("@Pol8Uzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@Pol8Uzav", o.Pol8Uzav)
            End If

            If o.NadcasCM = "" Then
                cmd.Parameters.Add("@NadcasCM", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasCM", o.NadcasCM)
            End If

            If o.NadcasPrPopUzav = "" Then
                cmd.Parameters.Add("@NadcasPrPopUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPrPopUzav", o.NadcasPrPopUzav)
            End If

            If o.NadcasPrNocUzav = "" Then
                cmd.Parameters.Add("@NadcasPrNocUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPrNocUzav", o.NadcasPrNocUzav)
            End If

            If o.NadcasSvUzav = "" Then
                cmd.Parameters.Add("@NadcasSvUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasSvUzav", o.NadcasSvUzav)
            End If

            If o.NadcasPpUzav = "" Then
                cmd.Parameters.Add("@NadcasPpUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPpUzav", o.NadcasPpUzav)
            End If

            If o.NadcasSvPpUzav = "" Then
                cmd.Parameters.Add("@NadcasSvPpUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasSvPpUzav", o.NadcasSvPpUzav)
            End If

            If o.NadcasNeUzav = "" Then
                cmd.Parameters.Add("@NadcasNeUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasNeUzav", o.NadcasNeUzav)
            End If

            If o.PracDniUzav = "" Then
                cmd.Parameters.Add("@PracDniUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@PracDniUzav", o.PracDniUzav)
            End If

            If o.OdpracBezNadcasUzav = "" Then
                cmd.Parameters.Add("@OdpracBezNadcasUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@OdpracBezNadcasUzav", o.OdpracBezNadcasUzav)
            End If

        End If

        'rozsirenie ....
        If mDbConn.Nastavenia.DB_RozsUzav2 = True Then

            If o.NadcasKladny = "" Then
                cmd.Parameters.Add("@NadcasKladny", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasKladny", o.NadcasKladny)
            End If

            ' The carry-over values are bound for updates too, although UpdateRecord's SET list
            ' does not name them; only InsertRecord writes them from these parameters.
            If o.NadcasKladnyPrenos = "" Then
                cmd.Parameters.Add("@NadcasKladnyPrenos", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasKladnyPrenos", o.NadcasKladnyPrenos)
            End If

            If o.NadcasZaporny = "" Then
                cmd.Parameters.Add("@NadcasZaporny", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasZaporny", o.NadcasZaporny)
            End If

            If o.NadcasZapornyPrenos = "" Then
                cmd.Parameters.Add("@NadcasZapornyPrenos", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasZapornyPrenos", o.NadcasZapornyPrenos)
            End If

        End If

        'rozsirenie .... - 201510
        If mDbConn.Nastavenia.DB_RozsUzav3 = True Then

            If o.NadcasPreplat2 = "" Then
                cmd.Parameters.Add("@NadcasPreplat2", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat2", o.NadcasPreplat2)
            End If

            If o.NadcasPreplat3 = "" Then
                cmd.Parameters.Add("@NadcasPreplat3", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat3", o.NadcasPreplat3)
            End If

            If o.NadcasPreplat4 = "" Then
                cmd.Parameters.Add("@NadcasPreplat4", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat4", o.NadcasPreplat4)
            End If

            If o.NadcasPreplat5 = "" Then
                cmd.Parameters.Add("@NadcasPreplat5", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat5", o.NadcasPreplat5)
            End If

            ' Bound only on insert, because UpdateRecord's SET list leaves NadcasPreplat6 out; the
            ' two must change together.
            If Insert Then
                If o.NadcasPreplat6 = "" Then
                    cmd.Parameters.Add("@NadcasPreplat6", DBNull.Value)
                Else
                    cmd.Parameters.Add("@NadcasPreplat6", o.NadcasPreplat6)
                End If
            End If

            If o.NadcasPreplat7 = "" Then
                cmd.Parameters.Add("@NadcasPreplat7", DBNull.Value)
            Else
                cmd.Parameters.Add("@NadcasPreplat7", o.NadcasPreplat7)
            End If

        End If

        'rozsirenie .... - 201801
        If mDbConn.Nastavenia.DB_Rok2018 = True Then

            ' The DB_Rok2018 pair comes last in both statements and is bound last here. Order does
            ' not matter to SqlClient, which matches parameters by name.
            If o.MzSoUzav = "" Then
                cmd.Parameters.Add("@MzSoUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MzSoUzav", o.MzSoUzav)
            End If

            If o.MzNeUzav = "" Then
                cmd.Parameters.Add("@MzNeUzav", DBNull.Value)
            Else
                cmd.Parameters.Add("@MzNeUzav", o.MzNeUzav)
            End If

        End If

    End Sub

    ''' <summary>
    ''' SQL pre stránku s uzávierkami - kontrola uzávierky
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SQLKontrolaUzav() As String
        Dim DopString As String

        ' TitulyZaMenom "1" puts both titles after the names; otherwise the title Titul_p comes
        ' first. With Priezvisko A, Meno B, Titul_p T1 and Titul_z T2 this gives "A B T1 T2" or
        ' "T1 A B T2".
        If mDbConn.Nastavenia.TitulyZaMenom = "1" Then
            ' isnull turns missing parts into '', and rtrim(ltrim()) removes only outer spaces.
            ' With no Titul_p under the other setting, " A B T2" becomes "A B T2", but a missing
            ' Meno leaves a double space inside.
            DopString = " rtrim(ltrim(isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_p,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        Else
            DopString = " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        End If
        ' The LEFT JOIN keeps closing rows whose OsCislo has no employee record; those rows get an
        ' empty PriezviskoMeno and a NULL KodOrg.
        Return "SELECT " + DopString + ", dsUzav.OsCislo, z.KodOrg as KodOrg, dsUzav.* " & _
                "  FROM  dsUzav " & _
                " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsUzav.OsCislo)"

    End Function

    ''' <summary>
    ''' SQL pre stránku s uzávierkami
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SQLClass() As String
        Dim DopString As String

        If mDbConn.Nastavenia.TitulyZaMenom = "1" Then
            DopString = " rtrim(ltrim(isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_p,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        Else
            DopString = " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        End If
        ' A second join on UzavOC brings back the closer's name parts under the uz-prefixed
        ' aliases. These and KodOrg are the columns CreateCisObj reads when the instance was built
        ' with NacitatDoplneneStlpce True.
        Return "SELECT z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " + DopString + ", dsUzav.OsCislo, z.KodOrg as KodOrg, dsUzav.* , uz.Titul_p as uzTitul_P, uz.Meno as uzMeno, uz.Priezvisko as uzPriezvisko, uz.Titul_z as UzTitul_z " & _
                " FROM  dsUzav " & _
                " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsUzav.OsCislo)" & _
                " LEFT JOIN dsZamestnanec uz on (uz.OsCislo = dsUzav.UzavOC)"

    End Function

    ''' <summary>
    ''' SQL pre UI export do XLS
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SQLExportXLS() As String
        Dim DopString As String

        ' The export always puts Titul_p first and ignores TitulyZaMenom, unlike SQLKontrolaUzav
        ' and SQLClass.
        DopString = " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        ' Only base columns are exported, in a fixed order that puts SvPpUzav before PpUzav. The
        ' text has no WHERE or ORDER BY clause of its own.
        Return "SELECT dsUzav.OsCislo, " & _
                DopString & ", z.KodOrg as KodOrg, " & _
                "dsUzav.MesiacUzav, " & _
                "dsUzav.RokUzav, " & _
                "dsUzav.FondUzav, " & _
                "dsUzav.OdpracUzav, " & _
                "dsUzav.PrNocUzav, " & _
                "dsUzav.PrPopUzav, " & _
                "dsUzav.AbsenUzav, " & _
                "dsUzav.SvUzav, " & _
                "dsUzav.SvPpUzav, " & _
                "dsUzav.PpUzav, " & _
                "dsUzav.NadcasUzav, " & _
                "dsUzav.NadcasPrenosUzav, " & _
                "dsUzav.NadcasPreplatUzav " & _
                " FROM  dsUzav " & _
                " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsUzav.OsCislo)"

    End Function

    ''' <summary>
    ''' DataTable pre zobrazenie - 16072010 - ZostatkyNadcas
    ''' </summary>
    ''' <history>
    ''' </history>
    Public Sub HistoriaUzavZostatkyNadcas(ByVal LenInit As Boolean, ByVal OsCislo As String, ByVal zaciatokObd As Date, ByVal PrerusNV As String, ByVal AjAktMesiac As Boolean, ByVal DBRozsUzav2 As Boolean, ByRef mTableShowHistory As DataTable)
        ' Builds a display table of closing history for one person. Rows come from
        ' SQLUzavHistZostatokNadcas in year and month order, and each is copied into the fixed
        ' column layout below. When PrerusNV is given, the length of that interruption code in the
        ' same month is looked up for each row. The new table replaces whatever the caller passed
        ' in mTableShowHistory.
        mTableShowHistory = New DataTable
        mTableShowHistory.Columns.Add("Rok", GetType(Short))
        mTableShowHistory.Columns.Add("Mesiac", GetType(Short))
        mTableShowHistory.Columns.Add("OsCislo", GetType(String))
        mTableShowHistory.Columns.Add("PriezviskoMeno", GetType(String))
        mTableShowHistory.Columns.Add("Obdobie", GetType(String))
        mTableShowHistory.Columns.Add("FondUzav", GetType(String))
        mTableShowHistory.Columns.Add("OdpracUzav", GetType(String))
        mTableShowHistory.Columns.Add("RozdielUzav", GetType(String))
        mTableShowHistory.Columns.Add("NadcasUzav", GetType(String))
        mTableShowHistory.Columns.Add("NadcasAkt", GetType(String))
        mTableShowHistory.Columns.Add("NadcasPrenosUzav", GetType(String))
        mTableShowHistory.Columns.Add("NadcasPreplatUzav", GetType(String))
        mTableShowHistory.Columns.Add("CerpanieNV", GetType(String))
        mTableShowHistory.Columns.Add("ZostatokNadcas", GetType(String))

        ' The four positive and negative overtime columns are added only when the caller's
        ' DBRozsUzav2 is True. It must match the schema, because the loop then reads those columns
        ' from every row.
        If DBRozsUzav2 = True Then
            mTableShowHistory.Columns.Add("NadcasKladny", GetType(String))
            mTableShowHistory.Columns.Add("NadcasZaporny", GetType(String))
            mTableShowHistory.Columns.Add("NadcasKladnyPrenos", GetType(String))
            mTableShowHistory.Columns.Add("NadcasZapornyPrenos", GetType(String))
        End If

        'nacitanie udajov
        Dim u As New UzavOp(True)
        ' TableName is set before Init on the helper. With LenInit True the query filter becomes
        ' 0=1, so no rows return and the table keeps only its columns.
        u.TableName = "dsUzav"
        u.Init(mDbConn, False, "", "", False)

        Dim dv As DataTable
        Dim p As UzavPrerOp
        Dim newRadek As DataRow
        Dim radek As DataRow

        Try
            ' The query text goes straight to LoadData and the raw cisDataTable is read. AjZam
            ' True adds the employee's Priezvisko and Meno to each row.
            u.LoadData(SQLUzavHistZostatokNadcas(OsCislo, zaciatokObd, AjAktMesiac, LenInit, True))
            dv = u.cisDataTable

            For Each radek In dv.Rows
                newRadek = mTableShowHistory.NewRow

                'Vyplnim udajmi - uzaverka
                newRadek("rok") = radek("RokUzav")
                ' The DataRow indexer matches column names without regard to case, so "rok",
                ' "mesiac" and "obdobie" reach Rok, Mesiac and Obdobie.
                newRadek("mesiac") = radek("MesiacUzav")
                newRadek("OsCislo") = radek("OsCislo")
                ' The month is padded to two digits. MesiacUzav 3 gives Right("03", 2) = "03" and
                ' the text "03 / 2024"; 11 gives Right("011", 2) = "11".
                newRadek("obdobie") = Right("0" & radek("MesiacUzav"), 2) + " / " & radek("RokUzav")

                newRadek("FondUzav") = radek("FondUzav")
                newRadek("OdpracUzav") = radek("OdpracUzav")
                newRadek("RozdielUzav") = radek("RozdielUzav")

                newRadek("NadcasUzav") = radek("NadcasUzav")
                ' NadcasAkt shows Pol7Uzav and ZostatokNadcas shows Pol6Uzav, the same two columns
                ' UpdateRecordNadcasRozs writes together with the main overtime values.
                newRadek("NadcasAkt") = radek("Pol7Uzav")
                newRadek("NadcasPrenosUzav") = radek("NadcasPrenosUzav")
                newRadek("NadcasPreplatUzav") = radek("NadcasPreplatUzav")
                newRadek("ZostatokNadcas") = radek("Pol6Uzav")

                'rozsirenie ....
                If DBRozsUzav2 = True Then
                    newRadek("NadcasKladny") = radek("NadcasKladny")
                    newRadek("NadcasKladnyPrenos") = radek("NadcasKladnyPrenos")
                    newRadek("NadcasZaporny") = radek("NadcasZaporny")
                    newRadek("NadcasZapornyPrenos") = radek("NadcasZapornyPrenos")
                End If

                'Doplnenie udajov NV
                If PrerusNV <> "" Then
                    ' A fresh UzavPrerOp is loaded for every history row, so a thirteen-month
                    ' history issues thirteen extra queries. Quotes in PrerusNV and OsCislo are
                    ' doubled before they go into the filter.
                    p = New UzavPrerOp()
                    p.Init(mDbConn, False, "", "", False)
                    p.WhereString = "KodPrerus='" + Replace(PrerusNV, "'", "''") + "' AND OsCislo='" + Replace(OsCislo, "'", "''") + "' AND " & _
                                    "RokUzav=" & radek("RokUzav") & " AND " & _
                                    "MesiacUzav=" & radek("MesiacUzav")
                    p.LoadData()
                    ' Only the first matching row's DlzkaUzavPrer is shown; with no match,
                    ' CerpanieNV stays DBNull for that month.
                    If p.cisDataTable.Rows.Count > 0 Then
                        newRadek("CerpanieNV") = p.cisDataTable.Rows(0)("DlzkaUzavPrer") & ""
                    End If
                    p = Nothing
                End If

                'Pridanie riadku
                mTableShowHistory.Rows.Add(newRadek)
            Next

        Catch SQLExc As SqlException
            Throw New CDSException(SQLExc.Message, SQLExc, CN + "-HistoriaUzavZostatkyNadcas")
        Catch SystemError As Exception
            Throw New CDSException(SystemError.Message, SystemError, CN + "-HistoriaUzavZostatkyNadcas")
        End Try
    End Sub

    ''' <summary>
    ''' SQL pre DataTable pre zobrazenie - 16072010 - ZostatkyNadcas
    ''' </summary>
    ''' <history>
    ''' </history>
    Public Function SQLUzavHistZostatokNadcas(ByVal OsCislo As String, ByVal ZaciatokObd As Date, ByVal AjAktMesiac As Boolean, ByVal LenInit As Boolean, ByVal AjZam As Boolean) As String
        Dim StrSql, WhereStr As String
        Dim rok As Integer
        Dim mes As Integer
        Dim dStart As Date
        Dim dEnd As Date

        ' The window opens twelve months before ZaciatokObd. For 15 March 2024, dStart is 15 March
        ' 2023, so rok becomes 202303 and mes 202403, both in the year*100+month form the filter
        ' compares against.
        dStart = DateAdd(DateInterval.Month, -12, ZaciatokObd)
        dEnd = ZaciatokObd

        rok = dStart.Year * 100 + dStart.Month
        mes = dEnd.Year * 100 + dEnd.Month

        ' LenInit gives the always-false filter 0=1, which returns an empty result with the right
        ' columns.
        If LenInit = True Then
            WhereStr = "0=1"
        Else
            Dim wUzav As String

            ' AjAktMesiac decides whether the month of ZaciatokObd itself counts: with mes 202403,
            ' <= includes March 2024, while < stops at February 2024.
            If AjAktMesiac = True Then
                CGlobalLibrary.VytvorWhere(WhereStr, "((RokUzav * 100) + MesiacUzav ", "<=", CStr(mes), ")", False, "AND")
            Else
                CGlobalLibrary.VytvorWhere(WhereStr, "((RokUzav * 100) + MesiacUzav ", "<", CStr(mes), ")", False, "AND")
            End If

            ' The upper bound alone is kept in wUzav before the lower bound is added. This lets
            ' months older than the window still come back when they carry a balance.
            wUzav = WhereStr
            CGlobalLibrary.VytvorWhere(WhereStr, "((RokUzav * 100) + MesiacUzav ", ">=", CStr(rok), ")", False, "AND")
            ' With the example values, a row returns when its year*100+month lies between 202303
            ' and 202403. An older row also returns if its Pol6Uzav is neither NULL nor '00:00',
            ' and an older row holding 00:00 is skipped.
            WhereStr = "(" & WhereStr & " OR (Pol6Uzav IS NOT NULL AND Pol6Uzav <> '00:00' AND " & wUzav & " ))"

            ' The person filter uses LIKE with doubled quotes, so % or _ inside OsCislo act as
            ' wildcards. It is ANDed onto the whole parenthesised expression.
            CGlobalLibrary.VytvorWhere(WhereStr, "dsUzav.OsCislo", "like '", Replace(OsCislo, "'", "''"), "'", False, "AND")

        End If

        ' AjZam True adds dsZamestnanec.Priezvisko and Meno through a LEFT JOIN. The person filter
        ' names dsUzav.OsCislo, so it stays unambiguous in both forms of the query.
        If AjZam = True Then
            StrSql = "SELECT dsUzav.*" & _
                    ", dsZamestnanec.Priezvisko, dsZamestnanec.Meno" & _
                    " FROM dsUzav" & _
                    " LEFT JOIN dsZamestnanec on (dsUzav.OsCislo=dsZamestnanec.OsCislo)" & _
                    " WHERE " + WhereStr
        Else
            StrSql = "SELECT dsUzav.*" & _
                    " FROM dsUzav" & _
                    " WHERE " + WhereStr
        End If

        ' HistoriaUzavZostatkyNadcas copies rows in this order, so its table lists months from the
        ' oldest to the newest.
        StrSql = StrSql + " ORDER BY RokUzav ASC, MesiacUzav ASC "

        Return StrSql
    End Function

End Class
