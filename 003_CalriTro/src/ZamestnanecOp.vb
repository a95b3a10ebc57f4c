' Reads and writes employee rows of dsZamestnanec and the rows in other tables that refer to an
' employee, all through the SQL Server connection in mDbConn. CreateCisObj turns either a DataRow
' or an open SqlDataReader into a Zamestnanec, and the Kontrola* lookups and ChangedObject reuse
' it. InsertRecord and UpdateRecord build their optional column lists from the same Nastavenia
' DB_* flags that DoplnenieParametrov uses to bind parameters, so those three and CreateCisObj
' must change together. Each SqlCommand built here joins mDbConn.DBTransMSS when a transaction is
' open, so a caller can group several calls, such as the many UpdOC calls in OpravaOsCislo, into
' one unit. Many Oprava* methods rewrite a single field of the pipe-delimited Zaradenie string,
' and most methods rethrow failures as CDSException tagged with a ZamestnanecOp function name.
Imports System.Data.SqlClient

Public Class ZamestnanecOp
    Inherits CBaseClass
    ''' <summary>
    ''' Set to False by the parameterless constructor and to True by the two-argument constructor.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean
    Public xSQLOp As String
    ''' <summary>
    ''' Reference day for the dsZamKal joins in SQLBrowse, SQLBrowse2JKal, SQLBrowseEvidKarta and
    ''' SQLBrowsePristSys; only the two-argument constructor assigns it, so with the parameterless
    ''' one it keeps the Date default.
    ''' </summary>
    Private mDatum As Date
    Private Const CN As String = "ZamestnanecOp"

    ''' <summary>
    ''' Escapes a value for use inside a SQL string literal by doubling each single quote, so ab'c
    ''' becomes ab''c; appending an empty string first turns Nothing into an empty result. It is
    ''' used wherever an OsCislo is spliced into WHERE text instead of being bound as a parameter.
    ''' </summary>
    Private Shared Function SqlStr(ByVal s As String) As String
        Return (s & "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds a Zamestnanec from one record. r is late bound, so a DataRow (from
    ''' CreateCisCollection) and an SqlDataReader positioned on a row (from the Kontrola* lookups
    ''' and ChangedObject) both work, provided every column named here is present. Core columns are
    ''' always read; optional ones are read only when Nastavenia exists and the matching DB_* flag
    ''' is on, so a query lacking such a column fails only while its flag is set. Any error is
    ''' rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim cisObj As Zamestnanec
        Dim iVal As Integer
        Dim decVal As Decimal
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try
            cisObj = New Zamestnanec
            ' Appending an empty string turns a DBNull column into an empty string, so text
            ' properties never receive DBNull; the same idiom is used for every text column below.
            cisObj.OsCislo = r("OsCislo") & ""
            cisObj.KodSkup = r("KodSkup") & ""
            cisObj.KodOrg = r("KodOrg") & ""
            cisObj.Titul_p = r("Titul_p") & ""
            cisObj.Meno = r("Meno") & ""
            cisObj.Priezvisko = r("Priezvisko") & ""
            cisObj.Titul_z = r("Titul_z") & ""
            ' DatNastup is assigned without a DBNull check, so a row with no start date raises an
            ' error here that the Catch wraps into CDSException.
            cisObj.DatNastup = r("DatNastup")
            ' A NULL exit date becomes Nothing, which for a Date is its default value;
            ' DoplnenieParametrov maps that default back to NULL when writing.
            If r("DatVystup") Is System.DBNull.Value Then
                cisObj.DatVystup = Nothing
            Else
                cisObj.DatVystup = r("DatVystup")
            End If
            cisObj.Login = r("Login") & ""
            cisObj.Heslo = r("Heslo") & ""
            cisObj.PristupPrava = r("PristupPrava") & ""
            cisObj.AutDoplnanie = r("AutDoplnanie") & ""
            cisObj.Telefon = r("Telefon") & ""
            cisObj.Fax = r("Fax") & ""
            cisObj.Email = r("Email") & ""
            cisObj.PoznamkaZam = r("PoznamkaZam") & ""
            cisObj.Zaradenie = r("Zaradenie") & ""
            ' Hands the raw Zaradenie string just read to ZaradenieObj.CreateCisObj, so this call
            ' must stay after the Zaradenie assignment above.
            cisObj.ZaradenieObj.CreateCisObj(cisObj.Zaradenie)
            cisObj.Funkcia = r("Funkcia") & ""
            cisObj.SledNadcasAN = r("SledNadcasAN")
            ' A NULL tolerance is read as 0.
            If r("Tolerancia") Is System.DBNull.Value Then
                cisObj.Tolerancia = 0
            Else
                cisObj.Tolerancia = r("Tolerancia")
            End If
            ' The stored holiday entitlement is an integer that may carry a fraction scaled by
            ' 1000, as DovInt writes it: a stored 2500 is above 1000 and becomes 2.5, a stored 25
            ' stays 25, and exactly 1000 is not divided. CDec keeps the division in Decimal; a
            ' NULL here cannot convert to Integer and ends in CDSException.
            iVal = r("DovolenkaNarok")
            If iVal > 1000 Then
                decVal = CDec(iVal) / 1000
            Else
                decVal = iVal
            End If
            cisObj.DovolenkaNarok = decVal
            ' Same scaling rule as above for the minimum-year entitlement: 1500 becomes 1.5, 20
            ' stays 20.
            iVal = r("DovolenkaNarokMinRok")
            If iVal > 1000 Then
                decVal = CDec(iVal) / 1000
            Else
                decVal = iVal
            End If
            cisObj.DovolenkaNarokMinRok = decVal
            cisObj.CisloKartyZam = r("CisloKartyZam") & ""
            cisObj.AktivnyAN = r("AktivnyAN")

            ' Optional column groups are read only when Nastavenia is present; each DB_* flag
            ' checked here has a matching branch in InsertRecord, UpdateRecord and
            ' DoplnenieParametrov.
            If Not Nastavenia Is Nothing Then
                If Nastavenia.DB_PracCinn Then
                    cisObj.KodPracCinn = r("KodPracCinn") & ""
                End If
                If Nastavenia.DB_Zam2 Then
                    cisObj.OsCislo2 = r("OsCislo2") & ""
                End If
                If Nastavenia.DB_Zam3 Then
                    cisObj.CisloKarty2 = r("CisloKarty2") & ""
                End If
                If Nastavenia.DB_Zam4 Then
                    cisObj.Adresa = r("Adresa") & ""
                End If
                If Nastavenia.DB_HZM Then
                    cisObj.KodHospodStred = r("KodHospodStred") & ""
                    cisObj.KodZakazka = r("KodZakazka") & ""
                    ' When MzdaHod or MzdaPriem is NULL the property keeps the object's default;
                    ' on the way back DoplnenieParametrov writes NULL for any wage of zero or
                    ' below.
                    If Not (r("MzdaHod") Is System.DBNull.Value) Then
                        cisObj.MzdaHod = r("MzdaHod")
                    End If
                    If Not (r("MzdaPriem") Is System.DBNull.Value) Then
                        cisObj.MzdaPriem = r("MzdaPriem")
                    End If
                End If
                If Nastavenia.DB_ZaradKateg Then
                    cisObj.KodZaradenie1 = r("KodZaradenie1") & ""
                    cisObj.KodZaradenie2 = r("KodZaradenie2") & ""
                    cisObj.KodKategoria1 = r("KodKategoria1") & ""
                End If
                If Nastavenia.DB_ZamPrava2 Then
                    cisObj.PristupPrava2 = r("PristupPrava2") & ""
                    ' PristupPrava2Obj receives the raw PristupPrava2 string, in the same way
                    ' ZaradenieObj receives Zaradenie above, so the assignment must come first.
                    cisObj.PristupPrava2Obj.CreateCisObj(cisObj.PristupPrava2)
                End If
            End If
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-CreateCisObj"
            ' Both Catch branches rethrow a CDSException carrying the original message, the inner
            ' exception and a tag naming the method; the same pattern closes most methods in this
            ' class.
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-CreateCisObj"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        Return cisObj
    End Function
    ''' <summary>
    ''' Copies the core Zamestnanec properties into the given DataRow and returns that same row; the
    ''' optional Nastavenia columns are not copied. o is late bound, so any object exposing these
    ''' property names works. DatVystup is written as the Date value itself rather than DBNull, and
    ''' any failure, including a missing column, is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try
            r.Item("OsCislo") = o.OsCislo

            r.Item("KodSkup") = o.KodSkup
            r.Item("KodOrg") = o.KodOrg
            r.Item("Titul_p") = o.Titul_p
            r.Item("Meno") = o.Meno
            r.Item("Priezvisko") = o.Priezvisko
            r.Item("Titul_z") = o.Titul_z
            r.Item("DatNastup") = o.DatNastup
            r.Item("DatVystup") = o.DatVystup
            r.Item("Login") = o.Login
            r.Item("Heslo") = o.Heslo
            r.Item("PristupPrava") = o.PristupPrava
            r.Item("AutDoplnanie") = o.AutDoplnanie
            r.Item("Telefon") = o.Telefon
            r.Item("Fax") = o.Fax
            r.Item("Email") = o.Email
            r.Item("PoznamkaZam") = o.PoznamkaZam
            r.Item("Zaradenie") = o.Zaradenie
            r.Item("Funkcia") = o.Funkcia
            r.Item("SledNadcasAN") = o.SledNadcasAN
            r.Item("Tolerancia") = o.Tolerancia
            r.Item("DovolenkaNarok") = o.DovolenkaNarok
            r.Item("DovolenkaNarokMinRok") = o.DovolenkaNarokMinRok
            r.Item("cisloKartyZam") = o.cisloKartyZam
            r.Item("AktivnyAN") = o.AktivnyAN
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-CreateTableRow"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-CreateTableRow"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        Return r
    End Function
    ''' <summary>
    ''' Returns True when another employee already holds CisloKarty and fills ExistZam with that row
    ''' through CreateCisObj; returns False and leaves ExistZam untouched when none does. With a
    ''' non-empty OsCislo that employee's own row is excluded, so checking an existing record does
    ''' not match itself; with an empty OsCislo every row counts. Matching is SQL equality, so an
    ''' empty CisloKarty finds only rows holding an empty string, not rows whose card is NULL.
    ''' </summary>
    Public Function KontrolaCislaKarty(ByVal OsCislo As String, ByVal CisloKarty As String, ByRef ExistZam As Zamestnanec) As Boolean
        Dim sSql As String
        Dim myCmd As SqlCommand
        Dim dataReader As SqlDataReader
        Dim novyZamObj As Object
        Dim Result As Boolean = True
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        sSql = "SELECT * FROM dsZamestnanec WHERE CisloKartyZam=@CisloKarty"
        ' The exclusion clause is added only when a personal number is known; for a record without
        ' one every holder of the card counts.
        If Not OsCislo = "" Then
            sSql = sSql & " AND OsCislo<>@OsCislo"
        End If
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@CisloKarty", CisloKarty & "")
        ' @OsCislo is bound in both cases, including when the clause above was not added and the
        ' query does not reference it.
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")
        ' Joining the open transaction lets the check see rows written earlier in the same unit of
        ' work.
        If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
        Try
            dataReader = myCmd.ExecuteReader()

            ' Only the first matching row is read; further holders of the same value are not
            ' inspected.
            If Not dataReader.Read() Then
                'cislo karty nebolo obsadene
                Result = False
            Else
                novyZamObj = CreateCisObj(dataReader)
                ExistZam = CType(novyZamObj, Zamestnanec)
                novyZamObj = Nothing
                Result = True
            End If
            dataReader.Close()
            myCmd = Nothing
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaCislaKarty"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaCislaKarty"
            Throw New CDSException(newMsg, ex, funcName)
        Finally
            ' Closes the reader when an exception left it open; on the normal path it was already
            ' closed above and IsClosed makes this step a no-op.
            If Not dataReader Is Nothing AndAlso Not dataReader.IsClosed Then dataReader.Close()
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Returns True when a row with exactly this OsCislo exists and copies it into ExistZam through
    ''' CreateCisObj; returns False and leaves ExistZam unchanged when no row matches.
    ''' </summary>
    Public Function KontrolaOsCisla(ByVal OsCislo As String, ByRef ExistZam As Zamestnanec) As Boolean
        Dim sSql As String
        Dim myCmd As SqlCommand
        Dim dataReader As SqlDataReader
        Dim novyZamObj As Object
        Dim Result As Boolean = True
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        sSql = "SELECT * FROM dsZamestnanec WHERE OsCislo=@OsCislo"
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")
        If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
        Try
            dataReader = myCmd.ExecuteReader()
            If Not dataReader.Read() Then
                'OsCislo nebolo obsadene
                Result = False
            Else
                novyZamObj = CreateCisObj(dataReader)
                ExistZam = CType(novyZamObj, Zamestnanec)
                novyZamObj = Nothing
                Result = True
            End If
            dataReader.Close()
            myCmd = Nothing
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaOsCisla"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaOsCisla"
            Throw New CDSException(newMsg, ex, funcName)
        Finally
            If Not dataReader Is Nothing AndAlso Not dataReader.IsClosed Then dataReader.Close()
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Same pattern as KontrolaCislaKarty for the Login column: True with ExistZam filled when some
    ''' other employee, or any employee for an empty OsCislo, already uses Login. Because
    ''' DoplnenieParametrov stores an empty login as NULL, an empty Login matches only rows holding
    ''' an empty string.
    ''' </summary>
    Public Function KontrolaLoginu(ByVal OsCislo As String, ByVal Login As String, ByRef ExistZam As Zamestnanec) As Boolean
        Dim sSql As String
        Dim myCmd As SqlCommand
        Dim dataReader As SqlDataReader
        Dim novyZamObj As Object
        Dim Result As Boolean = True
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        sSql = "SELECT * FROM dsZamestnanec WHERE Login=@Login"
        If Not OsCislo = "" Then
            sSql = sSql & " AND OsCislo<>@OsCislo"
        End If
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@Login", Login & "")
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")
        If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
        Try
            dataReader = myCmd.ExecuteReader()
            If Not dataReader.Read() Then
                'login nebol obsadeny
                Result = False
            Else
                novyZamObj = CreateCisObj(dataReader)
                ExistZam = CType(novyZamObj, Zamestnanec)
                novyZamObj = Nothing
                Result = True
            End If
            dataReader.Close()
            myCmd = Nothing
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaLoginu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-KontrolaLoginu"
            Throw New CDSException(newMsg, ex, funcName)
        Finally
            If Not dataReader Is Nothing AndAlso Not dataReader.IsClosed Then dataReader.Close()
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Compares o with the row stored under o.OsCislo: returns 0 when every core field matches, -1
    ''' when at least one differs, and -2 when the row no longer exists. The stored row passes
    ''' through CreateCisObj, so holiday values are compared after the 1000 scaling and a NULL exit
    ''' date compares as Nothing. Optional Nastavenia columns are not compared, so differences only
    ''' there still give 0. Errors carry the ZamestnanecOp-ChangedValues tag.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sSql As String
        Dim myCmd As SqlCommand
        Dim dataReader As SqlDataReader
        Dim novyZamObj As Object
        Dim Result As Integer = 0
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        sSql = "SELECT * FROM dsZamestnanec WHERE OsCislo=@OsCislo"
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", obj.OsCislo & "")
        If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
        Try
            dataReader = myCmd.ExecuteReader()
            ' No row under this key yields -2, which callers can tell apart from a changed row.
            If Not dataReader.Read() Then
                'OsCislo nebolo obsadene
                Result = -2
            Else
                ' Each property is compared separately through late binding; once Result is -1 a
                ' later match cannot reset it, so the order of the checks does not affect the
                ' result.
                novyZamObj = CreateCisObj(dataReader)
                If novyZamObj.OsCislo <> obj.OsCislo Then
                    Result = -1
                End If
                If novyZamObj.KodSkup <> obj.KodSkup Then
                    Result = -1
                End If
                If novyZamObj.KodOrg <> obj.KodOrg Then
                    Result = -1
                End If
                If novyZamObj.Titul_p <> obj.Titul_p Then
                    Result = -1
                End If
                If novyZamObj.Meno <> obj.Meno Then
                    Result = -1
                End If
                If novyZamObj.Priezvisko <> obj.Priezvisko Then
                    Result = -1
                End If
                If novyZamObj.Titul_z <> obj.Titul_z Then
                    Result = -1
                End If
                If novyZamObj.DatNastup <> obj.DatNastup Then
                    Result = -1
                End If
                If novyZamObj.DatVystup <> obj.DatVystup Then
                    Result = -1
                End If
                If novyZamObj.Login <> obj.Login Then
                    Result = -1
                End If
                If novyZamObj.Heslo <> obj.Heslo Then
                    Result = -1
                End If
                If novyZamObj.PristupPrava <> obj.PristupPrava Then
                    Result = -1
                End If
                If novyZamObj.AutDoplnanie <> obj.AutDoplnanie Then
                    Result = -1
                End If
                If novyZamObj.Telefon <> obj.Telefon Then
                    Result = -1
                End If
                If novyZamObj.Fax <> obj.Fax Then
                    Result = -1
                End If
                If novyZamObj.Email <> obj.Email Then
                    Result = -1
                End If
                If novyZamObj.PoznamkaZam <> obj.PoznamkaZam Then
                    Result = -1
                End If
                If novyZamObj.Zaradenie <> obj.Zaradenie Then
                    Result = -1
                End If
                If novyZamObj.Funkcia <> obj.Funkcia Then
                    Result = -1
                End If
                If novyZamObj.SledNadcasAN <> obj.SledNadcasAN Then
                    Result = -1
                End If
                If novyZamObj.Tolerancia <> obj.Tolerancia Then
                    Result = -1
                End If
                If novyZamObj.DovolenkaNarok <> obj.DovolenkaNarok Then
                    Result = -1
                End If
                If novyZamObj.DovolenkaNarokMinRok <> obj.DovolenkaNarokMinRok Then
                    Result = -1
                End If
                If novyZamObj.CisloKartyZam <> obj.CisloKartyZam Then
                    Result = -1
                End If
                If novyZamObj.AktivnyAN <> obj.AktivnyAN Then
                    Result = -1
                End If
            End If
            dataReader.Close()
            myCmd = Nothing
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-ChangedValues"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-ChangedValues"
            Throw New CDSException(newMsg, ex, funcName)
        Finally
            If Not dataReader Is Nothing AndAlso Not dataReader.IsClosed Then dataReader.Close()
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' Deletes the dsZamestnanec row for o.OsCislo and returns True once the command ran. The
    ''' affected row count is not checked, so a missing row also gives True, and rows in dependent
    ''' tables are not touched here.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim myCmd As SqlCommand
        Dim sSql As String
        Dim Result As Boolean = False
        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        'delete datarecord
        myCmd = New SqlCommand()
        myCmd.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            sSql = "DELETE FROM dsZamestnanec WHERE OsCislo = @OsCislo"
            myCmd.CommandText = sSql
            myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-DeleteRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-DeleteRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing
        Return Result
    End Function
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        ' Both strings start as Nothing, and concatenating Nothing yields an empty string, so with
        ' no flags set the optional part simply disappears from the statement.
        Dim ColsString, ParamsString As String
        If Not Nastavenia Is Nothing Then
            If Nastavenia.DB_PracCinn Then
                ColsString = ColsString & "KodPracCinn,"
                ParamsString = ParamsString & "@KodPracCinn,"
            End If
            If Nastavenia.DB_Zam2 Then
                ColsString = ColsString & "OsCislo2,"
                ParamsString = ParamsString & "@OsCislo2,"
            End If
            If Nastavenia.DB_Zam3 Then
                ColsString = ColsString & "CisloKarty2,"
                ParamsString = ParamsString & "@CisloKarty2,"
            End If
            If Nastavenia.DB_Zam4 Then
                ColsString = ColsString & "Adresa,"
                ParamsString = ParamsString & "@Adresa,"
            End If
            If Nastavenia.DB_HZM Then
                ColsString = ColsString & "KodHospodStred,KodZakazka,MzdaHod,MzdaPriem,MzdaPriznak,"
                ParamsString = ParamsString & "@KodHospodStred,@KodZakazka,@MzdaHod,@MzdaPriem,@MzdaPriznak,"
            End If
            If Nastavenia.DB_ZaradKateg Then
                ColsString = ColsString & "KodZaradenie1,KodZaradenie2,KodKategoria1,"
                ParamsString = ParamsString & "@KodZaradenie1,@KodZaradenie2,@KodKategoria1,"
            End If
            If Nastavenia.DB_ZamPrava2 Then
                ColsString = ColsString & "PristupPrava2,"
                ParamsString = ParamsString & "@PristupPrava2,"
            End If
        End If

        ' Columns and placeholders must stay in the same positions: with DB_Zam2 set, for example,
        ' OsCislo2 follows Tolerancia in the column list and @OsCislo2 follows @Tolerancia in
        ' VALUES. Each optional fragment ends with a comma that CisloKartyZam and @CisloKartyZam
        ' complete.
        sSql = "INSERT INTO " & mTableName & " (OsCislo, KodSkup, KodOrg, Titul_p, Meno, Priezvisko, " & _
            " Titul_z, DatNastup, DatVystup, Login, Heslo, PristupPrava, " & _
            " AutDoplnanie, Telefon, Fax, Email, PoznamkaZam, Zaradenie, " & _
            " Funkcia, SledNadcasAN, Tolerancia, " & ColsString & _
            " CisloKartyZam, AktivnyAN, DovolenkaNarok, DovolenkaNarokMinRok) " & _
            "VALUES (@OsCislo, @KodSkup, @KodOrg, @Titul_p, @Meno, @Priezvisko, " & _
            " @Titul_z, @DatNastup, @DatVystup, @Login, @Heslo, @PristupPrava, " & _
            " @AutDoplnanie, @Telefon, @Fax, @Email, @PoznamkaZam, @Zaradenie, " & _
            " @Funkcia, @SledNadcasAN, @Tolerancia, " & _
            ParamsString & _
            " @CisloKartyZam, @AktivnyAN, @DovolenkaNarok, @DovolenkaNarokMinRok)"
        Result = False

        'insert datarecord
        myCmd = New SqlCommand()
        myCmd.Connection = mDbConn.DBConnMSS
        myCmd.CommandText = sSql
        ' Parameters are bound before the Try block, so an error raised while reading properties
        ' of o here is not wrapped in CDSException.
        DoplnenieParametrov(myCmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-InsertRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-InsertRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    Public Function UpdateRecordEvidKarta(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodOrg=@KodOrg,Titul_p=@Titul_p,Meno=@Meno,Priezvisko=@Priezvisko,Titul_z=@Titul_z,DatNastup=@DatNastup,DatVystup=@DatVystup,Telefon=@Telefon,Email=@Email  " & _
            " WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
        DoplnenieParametrov2(myCmd, o, False)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Rewrites every core column and the optional ones enabled in Nastavenia for the row keyed by
    ''' o.OsCislo; the key itself is never changed here, OpravaOsCislo handles renumbering. The row
    ''' count is ignored, so a missing row still returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        ' Each optional assignment ends with a comma; the statement places UpdString directly
        ' before DovolenkaNarokMinRok, which completes the list after the trailing comma.
        Dim UpdString As String = ""
        If Not Nastavenia Is Nothing Then
            If Nastavenia.DB_PracCinn Then
                UpdString = UpdString & "KodPracCinn = @KodPRacCinn,"
            End If
            If Nastavenia.DB_Zam2 Then
                UpdString = UpdString & "OsCislo2 = @OsCislo2,"
            End If
            If Nastavenia.DB_Zam3 Then
                UpdString = UpdString & "CisloKarty2 = @CisloKarty2,"
            End If
            If Nastavenia.DB_Zam4 Then
                UpdString = UpdString & "Adresa = @Adresa,"
            End If
            If Nastavenia.DB_HZM Then
                UpdString = UpdString & "KodHospodStred = @KodHospodStred,"
                UpdString = UpdString & "KodZakazka = @KodZakazka,"
                UpdString = UpdString & "MzdaHod = @MzdaHod,"
                UpdString = UpdString & "MzdaPriem = @MzdaPriem,"
                UpdString = UpdString & "MzdaPriznak = @MzdaPriznak,"
            End If

            If Nastavenia.DB_ZaradKateg Then
                UpdString = UpdString & "KodZaradenie1 = @KodZaradenie1,"
                UpdString = UpdString & "KodZaradenie2 = @KodZaradenie2,"
                UpdString = UpdString & "KodKategoria1 = @KodKategoria1,"
            End If

            If Nastavenia.DB_ZamPrava2 Then
                UpdString = UpdString & "PristupPrava2 = @PristupPrava2,"
            End If
        End If

        sSql = "UPDATE " & mTableName & _
            " SET KodSkup=@KodSkup,KodOrg=@KodOrg,Titul_p=@Titul_p,Meno=@Meno,Priezvisko=@Priezvisko,Titul_z=@Titul_z,DatNastup=@DatNastup,DatVystup=@DatVystup,Login=@Login,Heslo=@Heslo,PristupPrava=@PristupPrava" & _
            ",AutDoplnanie=@AutDoplnanie,Telefon=@Telefon,Fax=@Fax,Email=@Email,PoznamkaZam=@PoznamkaZam,Zaradenie=@Zaradenie,Funkcia=@Funkcia,SledNadcasAN=@SledNadcasAN,Tolerancia=@Tolerancia,CisloKartyZam=@CisloKartyZam, AktivnyAN = @AktivnyAN, DovolenkaNarok = @DovolenkaNarok, " & _
            UpdString & _
            "DovolenkaNarokMinRok = @DovolenkaNarokMinRok  " & _
            " WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        ' @OsCislo is bound here and DoplnenieParametrov is called with Insert False, so the key
        ' parameter is not added a second time.
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
        DoplnenieParametrov(myCmd, o, False)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Object, ByVal Insert As Boolean)
        If Insert Then cmd.Parameters.Add("@OsCislo", o.OsCislo)


        ' An empty KodSkup is stored as NULL; the same empty-to-NULL rule is applied to most text
        ' fields below.
        If o.KodSkup = "" Then
            cmd.Parameters.Add("@KodSkup", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodSkup", o.KodSkup)
        End If

        If o.KodOrg = "" Then
            cmd.Parameters.Add("@KodOrg", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodOrg", o.KodOrg)
        End If

        If o.Titul_p = "" Then
            cmd.Parameters.Add("@Titul_p", DBNull.Value)
        Else
            cmd.Parameters.Add("@Titul_p", o.Titul_p)
        End If

        ' First name and surname are bound as they are, so an empty name is stored as an empty
        ' string, not NULL.
        cmd.Parameters.Add("@Meno", o.Meno)
        cmd.Parameters.Add("@Priezvisko", o.Priezvisko)

        If o.Titul_z = "" Then
            cmd.Parameters.Add("@Titul_z", DBNull.Value)
        Else
            cmd.Parameters.Add("@Titul_z", o.Titul_z)
        End If

        cmd.Parameters.Add("@DatNastup", o.DatNastup)

        ' A Date of Nothing equals the Date default, so an unset exit date is stored as NULL;
        ' CreateCisObj turns NULL back into Nothing.
        If o.DatVystup = Nothing Then
            cmd.Parameters.Add("@DatVystup", System.DBNull.Value)
        Else
            cmd.Parameters.Add("@DatVystup", o.DatVystup)
        End If

        If o.Login = "" Then
            cmd.Parameters.Add("@Login", DBNull.Value)
        Else
            cmd.Parameters.Add("@Login", o.Login)
        End If

        If o.Heslo = "" Then
            cmd.Parameters.Add("@Heslo", DBNull.Value)
        Else
            cmd.Parameters.Add("@Heslo", o.Heslo)
        End If

        If o.PristupPrava = "" Then
            cmd.Parameters.Add("@PristupPrava", DBNull.Value)
        Else
            cmd.Parameters.Add("@PristupPrava", o.PristupPrava)
        End If

        cmd.Parameters.Add("@AutDoplnanie", o.AutDoplnanie)

        If o.Telefon = "" Then
            cmd.Parameters.Add("@Telefon", DBNull.Value)
        Else
            cmd.Parameters.Add("@Telefon", o.Telefon)
        End If

        If o.Fax = "" Then
            cmd.Parameters.Add("@Fax", DBNull.Value)
        Else
            cmd.Parameters.Add("@Fax", o.Fax)
        End If

        If o.Email = "" Then
            cmd.Parameters.Add("@Email", DBNull.Value)
        Else
            cmd.Parameters.Add("@Email", o.Email)
        End If

        If o.PoznamkaZam = "" Then
            cmd.Parameters.Add("@PoznamkaZam", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaZam", o.PoznamkaZam)
        End If

        If o.Zaradenie = "" Then
            cmd.Parameters.Add("@Zaradenie", DBNull.Value)
        Else
            cmd.Parameters.Add("@Zaradenie", o.Zaradenie)
        End If

        If o.Funkcia = "" Then
            cmd.Parameters.Add("@Funkcia", DBNull.Value)
        Else
            cmd.Parameters.Add("@Funkcia", o.Funkcia)
        End If

        cmd.Parameters.Add("@SledNadcasAN", o.SledNadcasAN)
        cmd.Parameters.Add("@Tolerancia", o.Tolerancia)

        ' Holiday values pass through DovInt, so a fractional 2.5 is stored as 2500 and a whole 20
        ' as 20.
        cmd.Parameters.Add("@DovolenkaNarok", DovInt(o.DovolenkaNarok))
        cmd.Parameters.Add("@DovolenkaNarokMinRok", DovInt(o.DovolenkaNarokMinRok))

        If o.CisloKartyZam = "" Then
            cmd.Parameters.Add("@CisloKartyZam", DBNull.Value)
        Else
            cmd.Parameters.Add("@CisloKartyZam", o.CisloKartyZam)
        End If

        cmd.Parameters.Add("@AktivnyAN", o.AktivnyAN)

        ' Optional parameters follow the same Nastavenia flags as the column lists in InsertRecord
        ' and UpdateRecord.
        If Not Nastavenia Is Nothing Then
            If Nastavenia.DB_PracCinn Then
                If o.KodPracCinn = "" Then
                    cmd.Parameters.Add("@KodPracCinn", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodPracCinn", o.KodPracCinn)
                End If
            End If
            If Nastavenia.DB_Zam2 Then
                If o.OsCislo2 = "" Then
                    cmd.Parameters.Add("@OsCislo2", DBNull.Value)
                Else
                    cmd.Parameters.Add("@OsCislo2", o.OsCislo2)
                End If
            End If
            If Nastavenia.DB_Zam3 Then
                If o.CisloKarty2 = "" Then
                    cmd.Parameters.Add("@CisloKarty2", DBNull.Value)
                Else
                    cmd.Parameters.Add("@CisloKarty2", o.CisloKarty2)
                End If
            End If
            If Nastavenia.DB_Zam4 Then
                If o.Adresa = "" Then
                    cmd.Parameters.Add("@Adresa", DBNull.Value)
                Else
                    cmd.Parameters.Add("@Adresa", o.Adresa)
                End If
            End If
            If Nastavenia.DB_HZM Then
                If o.KodHospodStred = "" Then
                    cmd.Parameters.Add("@KodHospodStred", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodHospodStred", o.KodHospodStred)
                End If

                If o.KodZakazka = "" Then
                    cmd.Parameters.Add("@KodZakazka", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodZakazka", o.KodZakazka)
                End If

                ' Wages of zero or below are stored as NULL; a positive wage is sent unchanged.
                If o.MzdaHod <= 0 Then
                    cmd.Parameters.Add("@MzdaHod", DBNull.Value)
                Else
                    cmd.Parameters.Add("@MzdaHod", o.MzdaHod)
                End If

                If o.MzdaPriem <= 0 Then
                    cmd.Parameters.Add("@MzdaPriem", DBNull.Value)
                Else
                    cmd.Parameters.Add("@MzdaPriem", o.MzdaPriem)
                End If
                If o.MzdaPriznak = "" Then
                    cmd.Parameters.Add("@MzdaPriznak", DBNull.Value)
                Else
                    cmd.Parameters.Add("@MzdaPriznak", o.MzdaPriznak)
                End If

            End If
            If Nastavenia.DB_ZaradKateg Then
                If o.KodZaradenie1 = "" Then
                    cmd.Parameters.Add("@KodZaradenie1", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodZaradenie1", o.KodZaradenie1)
                End If
                If o.KodZaradenie2 = "" Then
                    cmd.Parameters.Add("@KodZaradenie2", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodZaradenie2", o.KodZaradenie2)
                End If
                If o.KodKategoria1 = "" Then
                    cmd.Parameters.Add("@KodKategoria1", DBNull.Value)
                Else
                    cmd.Parameters.Add("@KodKategoria1", o.KodKategoria1)
                End If
            End If
            If Nastavenia.DB_ZamPrava2 Then
                If o.PristupPrava2 = "" Then
                    cmd.Parameters.Add("@PristupPrava2", DBNull.Value)
                Else
                    cmd.Parameters.Add("@PristupPrava2", o.PristupPrava2)
                End If
            End If
        End If
    End Sub
    Private Sub DoplnenieParametrov2(ByRef cmd As SqlCommand, ByVal o As Object, ByVal Insert As Boolean)
        If o.KodOrg = "" Then
            cmd.Parameters.Add("@KodOrg", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodOrg", o.KodOrg)
        End If

        If o.Titul_p = "" Then
            cmd.Parameters.Add("@Titul_p", DBNull.Value)
        Else
            cmd.Parameters.Add("@Titul_p", o.Titul_p)
        End If

        cmd.Parameters.Add("@Meno", o.Meno)
        cmd.Parameters.Add("@Priezvisko", o.Priezvisko)

        If o.Titul_z = "" Then
            cmd.Parameters.Add("@Titul_z", DBNull.Value)
        Else
            cmd.Parameters.Add("@Titul_z", o.Titul_z)
        End If

        cmd.Parameters.Add("@DatNastup", o.DatNastup)

        If o.DatVystup = Nothing Then
            cmd.Parameters.Add("@DatVystup", System.DBNull.Value)
        Else
            cmd.Parameters.Add("@DatVystup", o.DatVystup)
        End If

        If o.Telefon = "" Then
            cmd.Parameters.Add("@Telefon", DBNull.Value)
        Else
            cmd.Parameters.Add("@Telefon", o.Telefon)
        End If

        If o.Email = "" Then
            cmd.Parameters.Add("@Email", DBNull.Value)
        Else
            cmd.Parameters.Add("@Email", o.Email)
        End If
    End Sub
    ''' <summary>
    ''' Converts a holiday entitlement to the integer stored in the database: a whole number is
    ''' returned unchanged (20 stays 20) and a number with a fraction is multiplied by 1000 (2.5
    ''' becomes 2500). CreateCisObj reverses this by dividing values above 1000.
    ''' </summary>
    Private Function DovInt(ByVal dd As Decimal) As Integer
        If Fix(dd) = dd Then
            Return dd
        Else
            ' The conversion to Integer rounds, so only three decimal places survive: 2.5004
            ' becomes 2500.4 and then 2500.
            Return dd * 1000
        End If
    End Function
    ''' <summary>
    ''' Updates only the front title, first name, surname and card number of the row keyed by
    ''' o.OsCislo; an empty title or card number is stored as NULL while the names go in unchanged.
    ''' </summary>
    Public Function UpdateImportUF(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET Titul_p=@Titul_p,Meno=@Meno,Priezvisko=@Priezvisko,CisloKartyZam=@CisloKartyZam  " & _
            " WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
        If o.Titul_p = "" Then
            myCmd.Parameters.Add("@Titul_p", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Titul_p", o.Titul_p)
        End If
        myCmd.Parameters.Add("@Meno", o.Meno)
        myCmd.Parameters.Add("@Priezvisko", o.Priezvisko)

        If o.CisloKartyZam = "" Then
            myCmd.Parameters.Add("@CisloKartyZam", DBNull.Value)
        Else
            myCmd.Parameters.Add("@CisloKartyZam", o.CisloKartyZam)
        End If

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateImportUF"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateImportUF"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Sets KodSkup alone for o.OsCislo, storing an empty code as NULL; errors carry the
    ''' ZamestnanecOp-UpdateRecord tag.
    ''' </summary>
    Public Function UpdateSkupina(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodSkup=@KodSkup  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
        If o.KodSkup = "" Then
            myCmd.Parameters.Add("@KodSkup", DBNull.Value)
        Else
            myCmd.Parameters.Add("@KodSkup", o.KodSkup)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Writes surname and first name for o.OsCislo, leaving every other column unchanged.
    ''' </summary>
    Public Function UpdateCLN(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET Priezvisko=@Priezvisko, Meno=@Meno  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")

        ' An empty first name is replaced with NEZADANE both in the statement and on the passed
        ' object itself, so the caller sees the substituted name after the call.
        If o.meno = "" Then
            o.Meno = "NEZADANE"
        End If
        myCmd.Parameters.Add("@Meno", o.Meno)
        myCmd.Parameters.Add("@Priezvisko", o.Priezvisko)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateCLN"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateCLN"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets CisloKartyZam for o.OsCislo without the empty-to-NULL rule, so an empty card number is
    ''' stored as an empty string; OpravaCislaKarty is the variant that stores NULL.
    ''' </summary>
    Public Function UpdateCisloKartyZam(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET CisloKartyZam=@CisloKartyZam   WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")

        myCmd.Parameters.Add("@CisloKartyZam", o.CisloKartyZam)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateCisloKartyZam"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateCisloKartyZam"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets Login for o.OsCislo as given, so an empty login is stored as an empty string;
    ''' OpravaLogin stores NULL instead.
    ''' </summary>
    Public Function UpdateLogin(ByVal o As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET Login=@Login   WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")

        myCmd.Parameters.Add("@Login", o.Login)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateLogin"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateLogin"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets KodSkup and OsCislo2 together for o.OsCislo, both as given, without turning empty
    ''' values into NULL.
    ''' </summary>
    Public Function UpdateSkupOsCislo2(ByVal o As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodSkup=@KodSkup, OsCislo2=@OsCislo2  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")

        myCmd.Parameters.Add("@KodSkup", o.KodSkup)
        myCmd.Parameters.Add("@OsCislo2", o.OsCislo2)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateSkupOsCislo2"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateSkupOsCislo2"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Same as UpdateSkupOsCislo2 but for KodOrg; errors carry the ZamestnanecOp-UpdateSkupOsCislo2
    ''' tag.
    ''' </summary>
    Public Function UpdateOrgOsCislo2(ByVal o As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodOrg=@KodOrg, OsCislo2=@OsCislo2  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")

        myCmd.Parameters.Add("@KodOrg", o.KodOrg)
        myCmd.Parameters.Add("@OsCislo2", o.OsCislo2)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateSkupOsCislo2"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateSkupOsCislo2"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Writes both holiday entitlements for o.OsCislo through DovInt, so 2.5 days goes in as 2500;
    ''' errors carry the ZamestnanecOp-UpdateRecord tag.
    ''' </summary>
    Public Function UpdateNarokyDov(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET DovolenkaNarok=@DovolenkaNarok, DovolenkaNarokMinRok=@DovolenkaNarokMinRok  " & _
            " WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
        myCmd.Parameters.Add("@DovolenkaNarok", DovInt(o.DovolenkaNarok))
        myCmd.Parameters.Add("@DovolenkaNarokMinRok", DovInt(o.DovolenkaNarokMinRok))
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-UpdateRecord"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function


    ''' <summary>
    ''' Converts each row currently held in CisDataTable into a Zamestnanec through CreateCisObj and
    ''' returns them in a VB Collection in table order; an empty table gives an empty collection. A
    ''' conversion error surfaces as the CDSException thrown by CreateCisObj.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim c As New Collection
        Dim row As DataRow
        Dim cisZam As Zamestnanec

        For Each row In CisDataTable.Rows
            cisZam = CType(CreateCisObj(row), Zamestnanec)
            c.Add(cisZam)
        Next row

        Return c
    End Function

    ''' <summary>
    ''' Targets dsZamestnanec ordered by surname with no filter; mDatum keeps its default, so the
    ''' date-based browse queries rely on the other constructor.
    ''' </summary>
    Public Sub New()

        mTableName = "dsZamestnanec"
        mOrderString = "Priezvisko ASC"
        mWhereString = ""
        mNacitatDoplneneStlpce = False

    End Sub
    ''' <summary>
    ''' Same table, order and filter as the parameterless constructor, plus Datum as the reference
    ''' day for the calendar joins in the SQLBrowse queries.
    ''' </summary>
    Public Sub New(ByVal NacitajDoplneneStlpce As Boolean, ByVal Datum As Date)

        mTableName = "dsZamestnanec"
        mOrderString = "Priezvisko ASC"
        mWhereString = ""

        mDatum = Datum
        mNacitatDoplneneStlpce = True

    End Sub
    ''' <summary>
    ''' Returns a query for all employees with empty placeholder columns Obm and Vyh and, as
    ''' PlatnyKalendar, the KodKal of the dsZamKal row whose range from DatZamKalOd to DatZamKalDo,
    ''' open when NULL, contains mDatum. The left join keeps employees without such a row, with
    ''' PlatnyKalendar NULL, and an employee with several overlapping calendar rows appears once per
    ''' row. The date is formatted by CGlobalLibrary.MakeSQLDateFormat and spliced in as a literal.
    ''' </summary>
    Public Function SQLBrowse() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, '' as Obm, '' as Vyh, dsZamKal.KodKal as PlatnyKalendar" & _
        " FROM dsZamestnanec " & _
        " left join dsZamKal on (dsZamKal.OsCislo= dsZamestnanec.OsCislo AND  " & _
        "DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & _
        "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'  or DatZamKalDo is null)) "

        ' Wrapping the join in a derived table aliased dsZamestnanec lets the outer query, and any
        ' text appended to it, address the added columns with the dsZamestnanec prefix as if they
        ' belonged to the table.
        Return "Select dsZamestnanec.* from (" & sSelect & ") as dsZamestnanec"
    End Function
    ''' <summary>
    ''' Adds the organisation name from dsOrgStrukt by KodOrg plus the Obm and Vyh placeholders;
    ''' unlike the other browse queries it returns the bare SELECT without the wrapping derived
    ''' table and uses no date.
    ''' </summary>
    Public Function SQLBrowse2J() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, dsOrgStrukt.NazovOrg, '' as Obm, '' as Vyh" & _
        " FROM dsZamestnanec " & _
        " left join dsOrgStrukt on (dsOrgStrukt.KodOrg= dsZamestnanec.KodOrg) "

        Return sSelect
    End Function
    ''' <summary>
    ''' Combines the organisation name of SQLBrowse2J with the calendar valid on mDatum from
    ''' SQLBrowse, wrapped in the same derived table as SQLBrowse.
    ''' </summary>
    Public Function SQLBrowse2JKal() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, dsOrgStrukt.NazovOrg, '' as Obm, '' as Vyh, dsZamKal.KodKal as PlatnyKalendar" & _
        " FROM dsZamestnanec " & _
        " left join dsOrgStrukt on (dsOrgStrukt.KodOrg= dsZamestnanec.KodOrg) " & _
        " left join dsZamKal on (dsZamKal.OsCislo= dsZamestnanec.OsCislo AND  " & _
        "DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & _
        "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'  or DatZamKalDo is null)) "

        Return "Select dsZamestnanec.* from (" & sSelect & ") as dsZamestnanec"
    End Function
    ''' <summary>
    ''' Like SQLBrowse, plus ZamInePolHodnota from the dsZamInePol row with code KODSKUPINAUDAJ;
    ''' employees without that row get NULL, and several such rows for one employee would repeat
    ''' that employee.
    ''' </summary>
    Public Function SQLBrowseEvidKarta() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, '' as Obm, '' as Vyh, dsZamKal.KodKal as PlatnyKalendar, " & _
            " dsZamInePol.ZamInePolHodnota  " & _
            " FROM dsZamestnanec " & _
            " left join dsZamInePol on (dsZamestnanec.OsCislo = dsZamInePol.OsCislo AND dsZamInePol.ZamInePolKod='KODSKUPINAUDAJ' ) " & _
            " left join dsZamKal on (dsZamKal.OsCislo= dsZamestnanec.OsCislo AND  " & _
        "DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & _
        "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'  or DatZamKalDo is null)) "

        Return "Select dsZamestnanec.* from (" & sSelect & ") as dsZamestnanec"
    End Function
    ''' <summary>
    ''' Adds organisation and group names and the placeholder columns Obm and xzmena; there is no
    ''' date condition, so the result does not depend on mDatum.
    ''' </summary>
    Public Function SQLBrowseTerm() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, '' as Obm, dsOrgStrukt.NazovOrg, dsSkupina.NazovSkup, '' as xzmena " & _
            " FROM dsZamestnanec " & _
            " left join dsOrgStrukt on (dsZamestnanec.KodOrg=dsOrgStrukt.KodOrg)" & _
            " left join dsSkupina on (dsZamestnanec.KodSkup=dsSkupina.KodSkup)"

        Return "Select dsZamestnanec.* from (" & sSelect & ") as dsZamestnanec"
    End Function
    ''' <summary>
    ''' Adds the calendar valid on mDatum, the organisation and group names, and predefined entries
    ''' through psZamPreddef and psPreddef. Each psZamPreddef link produces its own row, so an
    ''' employee with several entries appears several times, and one with none appears once with
    ''' NULL IDDEF and NazovDef.
    ''' </summary>
    Public Function SQLBrowsePristSys() As String

        Dim sSelect As String = " SELECT dsZamestnanec.*, '' as Obm, '' as Vyh, dsZamKal.KodKal as PlatnyKalendar, " & _
            "dsOrgStrukt.NazovOrg, dsSkupina.NazovSkup, psZamPreddef.IDDEF, psPreddef.NazovDef " & _
            " FROM dsZamestnanec " & _
            " left join dsZamKal on (dsZamKal.OsCislo= dsZamestnanec.OsCislo AND  " & _
            "DatZamKalOd <= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & _
            "' and ( DatZamKalDo >= '" & CGlobalLibrary.MakeSQLDateFormat(mDatum) & "'  or DatZamKalDo is null)) " & _
            " left join dsOrgStrukt on (dsZamestnanec.KodOrg=dsOrgStrukt.KodOrg)" & _
            " left join dsSkupina on (dsZamestnanec.KodSkup=dsSkupina.KodSkup)" & _
            " left join psZamPreddef on (dsZamestnanec.OsCislo= psZamPreddef.OsCislo) " & _
            " left join psPreddef on (psZamPreddef.IDDEF= psPreddef.IDDEF) "

        Return "Select dsZamestnanec.* from (" & sSelect & ") as dsZamestnanec"
    End Function
    ''' <summary>
    ''' Sets KodOrg for one employee, storing an empty code as NULL, and returns True once the
    ''' command ran.
    ''' </summary>
    Public Function OpravaOrgUtvar(ByVal OsCislo As String, ByVal KodOrg As String)

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodOrg=@KodOrg  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        If KodOrg = "" Then
            myCmd.Parameters.Add("@KodOrg", DBNull.Value)
        Else
            myCmd.Parameters.Add("@KodOrg", KodOrg)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOrgUtvar"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOrgUtvar"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets KodPracCinn for one employee, storing an empty code as NULL.
    ''' </summary>
    Public Function OpravaPracCinn(ByVal OsCislo As String, ByVal KodPracCinn As String) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodPracCinn=@KodPracCinn  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        If KodPracCinn = "" Then
            myCmd.Parameters.Add("@KodPracCinn", DBNull.Value)
        Else
            myCmd.Parameters.Add("@KodPracCinn", KodPracCinn)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaPracCinn"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaPracCinn"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Clears the card number, login and password of one employee and, when a date is given, also
    ''' sets the exit date in the same statement.
    ''' </summary>
    Public Function OpravaDatVystupLoginHesloCisloKarty(ByVal OsCislo As String, ByVal DatVystup As Date) As Boolean
        Dim Result As Boolean = False
        Dim sSql As String
        Dim myCmd As SqlCommand
        ' Any real date is above Date.MinValue, while a DatVystup of Nothing equals it; in that
        ' case the exit date column is left as it is and only the three fields are cleared.
        If DatVystup > Date.MinValue Then
            sSql = "UPDATE " & mTableName & _
                " SET DatVystup=@datVystup, CisloKartyZam=NULL, Login=NULL, Heslo=NULL   WHERE OsCislo = @OsCislo"
            myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)

            myCmd.Parameters.Add("@datVystup", DatVystup)
        Else
            sSql = "UPDATE " & mTableName & _
                " SET CisloKartyZam=NULL, Login=NULL, Heslo=NULL   WHERE OsCislo = @OsCislo"
            myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        End If
        ' The key is bound after the branch because both statement variants use @OsCislo.
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaDatVystupLoginHesloCisloKarty"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaDatVystupLoginHesloCisloKarty"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Sets KodSkup by personal number, storing an empty code as NULL; it has the same effect as
    ''' UpdateSkupina but takes plain strings.
    ''' </summary>
    Public Function OpravaSkupiny(ByVal OsCislo As String, ByVal KodSkup As String) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET KodSkup=@KodSkup  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        If KodSkup = "" Then
            myCmd.Parameters.Add("@KodSkup", DBNull.Value)
        Else
            myCmd.Parameters.Add("@KodSkup", KodSkup)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaSkupiny"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaSkupiny"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Repoints OsCislo from povOsCislo to NoveOsCislo in the dependent tables switched on by the
    ''' DB_RozsUzav, DB_RozsNadcasNV, DB_ZamPlanFond, DB_Rozs2 and DB_PristSystem flags;
    ''' dsZamestnanec and the base attendance tables are not touched. Returns True when the chosen
    ''' updates all ran; otherwise the first failure is rethrown as CDSException, and updates
    ''' already executed remain unless the surrounding transaction is rolled back.
    ''' </summary>
    Public Function OpravaOsCisloXXX2(ByVal povOsCislo As String, ByVal NoveOsCislo As String) As Boolean

        ' The old number is escaped once with SqlStr because it is spliced into each WHERE text;
        ' the new number is bound as a parameter inside UpdOC.
        Dim povOc As String = SqlStr(povOsCislo)

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Dim result As Boolean = False
        Try
            If Nastavenia.DB_RozsUzav Then
                'dsDochZamA
                UpdOC("dsDochZamA", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_RozsNadcasNV Then
                'dsUzavCerpanie
                UpdOC("dsUzavCerpanie", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_ZamPlanFond Then
                'dsZamPlan
                UpdOC("dsZamPlan", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_Rozs2 Then
                'dsZamPripl
                UpdOC("dsZamPripl", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_PristSystem Then
                'psZamInd
                UpdOC("psZamInd", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC("psVstupPS", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC("psZamPreddef", "OsCislo = '" & povOc & "'", NoveOsCislo)

            End If

            result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Moves attendance data from PovOsCislo to NoveOsCislo without touching either dsZamestnanec
    ''' row or dsZamKal: the base tables always move, the others depending on Nastavenia flags, and
    ''' tables holding the number in several columns get one UpdOC2 call per column. OpravaOsCislo
    ''' moves the same tables but also creates the new employee row, moves dsZamKal and deletes the
    ''' old row.
    ''' </summary>
    Public Function PresunUdajovXXX(ByVal PovOsCislo As String, ByVal NoveOsCislo As String) As Boolean

        Dim result As Boolean = False
        ' PovOsCislo is overwritten with its escaped form at once, so every later use, including
        ' the UzavOp filters, gets the literal-ready value.
        PovOsCislo = SqlStr(PovOsCislo)
        Try
            'dsAbsencia
            UpdOC("dsAbsencia", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsVstup
            UpdOC("dsVstup", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaOdpr
            UpdOC("dsKorekciaOdpr", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaPrer
            UpdOC("dsKorekciaPrer", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaDoba
            UpdOC("dsKorekciaDoba", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsUzav
            Dim uzavOp As New UzavOp(False)
            ' dsUzav rows are not updated in place: they are loaded through a separate UzavOp on
            ' the same connection, copied under the new number, then dsUzavPrer is repointed, and
            ' only afterwards are the old dsUzav rows deleted with the same filter.
            uzavOp.Init(mDbConn, False)
            uzavOp.WhereString = "OsCislo='" & PovOsCislo & "'"
            uzavOp.LoadData()
            ' When the employee has no dsUzav rows, dsUzavPrer is not repointed either.
            If uzavOp.cisDataTable.Rows.Count > 0 Then
                For i As Integer = 0 To uzavOp.cisDataTable.Rows.Count - 1
                    ' Each loaded row becomes a Uzav object, receives the new number and is
                    ' inserted as a new record; the source rows stay in the database until
                    ' DeleteRecordUzav runs.
                    Dim zi As Uzav = CType(uzavOp.CreateCisObj(uzavOp.cisDataTable.Rows(i)), Uzav)
                    zi.OsCislo = NoveOsCislo
                    uzavOp.InsertRecord(zi)
                    zi = Nothing
                Next i
                'dsUzavPrer
                UpdOC("dsUzavPrer", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)

                uzavOp.WhereString = "OsCislo='" & PovOsCislo & "'"
                ' WhereString is set again to the old number before deleting, so only the original
                ' rows match and the copies just inserted survive.
                uzavOp.DeleteRecordUzav()

            End If
            If Nastavenia.DB_KorPripl Then
                'dsKorekciaPripl
                UpdOC("dsKorekciaPripl", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_RozsUzav Then
                'dsPoznamka
                UpdOC("dsPoznamka", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                'dsDochZamA
                UpdOC("dsDochZamA", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                'dsZamPrerNarok
                UpdOC("dsZamPrerNarok", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            ' dsVstupFoto holds the personal number in OsCisloF, so UpdOC2 names that column
            ' explicitly.
            If Nastavenia.DB_Foto Then
                'dsVstupFoto
                UpdOC2("dsVstupFoto", "OsCisloF", "OsCisloF = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_PracCinn Then
                'dsZamPrCinn
                UpdOC("dsZamPrCinn", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_HZM Then
                'dsZamHZM
                UpdOC("dsZamHZM", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            ' dsZamList holds the personal number in two columns, OsCisloL and OsCislo, and both
            ' are moved.
            If Nastavenia.DB_ZamPrava Then
                'dsZamList
                UpdOC2("dsZamList", "OsCisloL", "OsCisloL = '" & PovOsCislo & "'", NoveOsCislo)
                UpdOC("dsZamList", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                'dsZamOrg
                UpdOC("dsZamOrg", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_RozsNadcasNV Then
                'dsUzavCerpanie
                UpdOC("dsUzavCerpanie", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_ZamPlanFond Then
                'dsZamPlan
                UpdOC("dsZamPlan", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_Rozs2 Then
                'dsZamPripl
                UpdOC("dsZamPripl", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_PristSystem Then
                'psZamInd
                UpdOC("psZamInd", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                UpdOC("psVstupPS", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                UpdOC("psZamPreddef", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)

            End If
            ' In osObjed, osObjedLog, osVstup and osVydaj the number also appears in change and
            ' issue columns, each moved by its own UpdOC2 call.
            If Nastavenia.DB_ObedSystem Then
                'osObjed
                UpdOC("osObjed", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                UpdOC2("osObjed", "OsCisloPoslZmenaObj", "OsCisloPoslZmenaObj = '" & PovOsCislo & "'", NoveOsCislo)
                'osObjedLog
                UpdOC2("osObjedLog", "OsCisloZmeny", "OsCisloZmeny = '" & PovOsCislo & "'", NoveOsCislo)
                'osPristup
                UpdOC("osPristup", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                'osVstup
                UpdOC("osVstup", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
                UpdOC2("osVstup", "ZmenaVstup", "ZmenaVstup = '" & PovOsCislo & "'", NoveOsCislo)
                'osVydaj
                UpdOC2("osVydaj", "OsCisloVyd", "OsCisloVyd = '" & PovOsCislo & "'", NoveOsCislo)
                'osVydajVolne
                UpdOC("osVydajVolne", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)

            End If
            If Nastavenia.DB_KartyTlac Then
                'dsKartaFoto
                UpdOC("dsKartaFoto", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If
            ' All three personal-number columns of dsVstupEZiadost are moved, so requests,
            ' approvals and replies all follow the employee.
            If Nastavenia.DB_ElZiadosti Then
                'dsVstupEZiadost
                UpdOC2("dsVstupEZiadost", "OsCisloZiadost", "OsCisloZiadost='" & PovOsCislo & "'", NoveOsCislo)
                UpdOC2("dsVstupEZiadost", "OsCisloSchvalil", "OsCisloSchvalil='" & PovOsCislo & "'", NoveOsCislo)
                UpdOC2("dsVstupEZiadost", "OsCisloOdpoved", "OsCisloOdpoved='" & PovOsCislo & "'", NoveOsCislo)
            End If

            result = True

        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)

        End Try
        Return result
    End Function
    ''' <summary>
    ''' Narrower move: only dsVstup and the three correction tables, plus dsKorekciaPripl when
    ''' DB_KorPripl is set, are repointed from PovOsCislo to NoveOsCislo; no other table is touched.
    ''' </summary>
    Public Function PresunUdajovANJA(ByVal PovOsCislo As String, ByVal NoveOsCislo As String) As Boolean

        Dim result As Boolean = False
        PovOsCislo = SqlStr(PovOsCislo)
        Try
            'dsVstup
            UpdOC("dsVstup", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaOdpr
            UpdOC("dsKorekciaOdpr", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaPrer
            UpdOC("dsKorekciaPrer", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            'dsKorekciaDoba
            UpdOC("dsKorekciaDoba", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)

            If Nastavenia.DB_KorPripl Then
                'dsKorekciaPripl
                UpdOC("dsKorekciaPripl", "OsCislo = '" & PovOsCislo & "'", NoveOsCislo)
            End If

            result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-PresunUdajovANJA"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-PresunUdajovANJA"
            Throw New CDSException(newMsg, ex, funcName)

        End Try

        Return result
    End Function
    ''' <summary>
    ''' Renumbers an employee: inserts a copy of zam under NoveOsCislo, repoints the same dependent
    ''' tables as PresunUdajovXXX plus dsZamKal, then restores zam.OsCislo and deletes the row under
    ''' the old number. The new row must exist before the dependents move and the old one is removed
    ''' last, so the order of steps matters. All statements use the current transaction; without
    ''' one, a failure halfway leaves both employee rows and partly moved data.
    ''' </summary>
    Public Function OpravaOsCislo(ByVal zam As Zamestnanec, ByVal NoveOsCislo As String) As Boolean
        Dim povOsCislo As String = zam.OsCislo
        ' povOc is escaped once for the WHERE texts, while povOsCislo keeps the raw value for
        ' restoring zam at the end.
        Dim povOc As String = SqlStr(povOsCislo)
        Dim result As Boolean = False
        Try
            'dsZamestnanec
            zam.OsCislo = NoveOsCislo
            ' InsertRecord runs inside this Try, so a failing insert stops the method before any
            ' dependent row has moved.
            If Not InsertRecord(zam) Then
                Return False
            End If
            'dsAbsencia
            UpdOC("dsAbsencia", "OsCislo = '" & povOc & "'", NoveOsCislo)
            'dsVstup
            UpdOC("dsVstup", "OsCislo = '" & povOc & "'", NoveOsCislo)
            'dsKorekciaOdpr
            UpdOC("dsKorekciaOdpr", "OsCislo = '" & povOc & "'", NoveOsCislo)
            'dsKorekciaPrer
            UpdOC("dsKorekciaPrer", "OsCislo = '" & povOc & "'", NoveOsCislo)
            'dsKorekciaDoba
            UpdOC("dsKorekciaDoba", "OsCislo = '" & povOc & "'", NoveOsCislo)
            'dsUzav
            Dim uzavOp As New UzavOp(False)
            ' dsUzav is copied under the new number and the originals are deleted after dsUzavPrer
            ' is repointed, as in PresunUdajovXXX; dsZamKal is repointed right after this block.
            uzavOp.Init(mDbConn, False)
            uzavOp.WhereString = "OsCislo='" & povOc & "'"
            uzavOp.LoadData()
            If uzavOp.cisDataTable.Rows.Count > 0 Then
                For i As Integer = 0 To uzavOp.cisDataTable.Rows.Count - 1
                    Dim zi As Uzav = CType(uzavOp.CreateCisObj(uzavOp.cisDataTable.Rows(i)), Uzav)
                    zi.OsCislo = NoveOsCislo
                    uzavOp.InsertRecord(zi)
                    zi = Nothing
                Next i
                'dsUzavPrer
                UpdOC("dsUzavPrer", "OsCislo = '" & povOc & "'", NoveOsCislo)

                uzavOp.WhereString = "OsCislo='" & povOc & "'"
                uzavOp.DeleteRecordUzav()

            End If
            'dsZamKal
            UpdOC("dsZamKal", "OsCislo = '" & povOc & "'", NoveOsCislo)
            If Nastavenia.DB_KorPripl Then
                'dsKorekciaPripl
                UpdOC("dsKorekciaPripl", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_RozsUzav Then
                'dsPoznamka
                UpdOC("dsPoznamka", "OsCislo = '" & povOc & "'", NoveOsCislo)
                'dsDochZamA
                UpdOC("dsDochZamA", "OsCislo = '" & povOc & "'", NoveOsCislo)
                'dsZamPrerNarok
                UpdOC("dsZamPrerNarok", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_Foto Then
                'dsVstupFoto
                UpdOC2("dsVstupFoto", "OsCisloF", "OsCisloF = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_PracCinn Then
                'dsZamPrCinn
                UpdOC("dsZamPrCinn", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_HZM Then
                'dsZamHZM
                UpdOC("dsZamHZM", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_ZamPrava Then
                'dsZamList
                UpdOC2("dsZamList", "OsCisloL", "OsCisloL = '" & povOc & "'", NoveOsCislo)
                UpdOC("dsZamList", "OsCislo = '" & povOc & "'", NoveOsCislo)
                'dsZamOrg
                UpdOC("dsZamOrg", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_RozsNadcasNV Then
                'dsUzavCerpanie
                UpdOC("dsUzavCerpanie", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_ZamPlanFond Then
                'dsZamPlan
                UpdOC("dsZamPlan", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_Rozs2 Then
                'dsZamPripl
                UpdOC("dsZamPripl", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_PristSystem Then
                'psZamInd
                UpdOC("psZamInd", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC("psVstupPS", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC("psZamPreddef", "OsCislo = '" & povOc & "'", NoveOsCislo)

            End If
            If Nastavenia.DB_ObedSystem Then
                'osObjed
                UpdOC("osObjed", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC2("osObjed", "OsCisloPoslZmenaObj", "OsCisloPoslZmenaObj = '" & povOc & "'", NoveOsCislo)
                'osObjedLog
                UpdOC2("osObjedLog", "OsCisloZmeny", "OsCisloZmeny = '" & povOc & "'", NoveOsCislo)
                'osPristup
                UpdOC("osPristup", "OsCislo = '" & povOc & "'", NoveOsCislo)
                'osVstup
                UpdOC("osVstup", "OsCislo = '" & povOc & "'", NoveOsCislo)
                UpdOC2("osVstup", "ZmenaVstup", "ZmenaVstup = '" & povOc & "'", NoveOsCislo)
                'osVydaj
                UpdOC2("osVydaj", "OsCisloVyd", "OsCisloVyd = '" & povOc & "'", NoveOsCislo)
                'osVydajVolne
                UpdOC("osVydajVolne", "OsCislo = '" & povOc & "'", NoveOsCislo)

            End If
            If Nastavenia.DB_KartyTlac Then
                'dsKartaFoto
                UpdOC("dsKartaFoto", "OsCislo = '" & povOc & "'", NoveOsCislo)
            End If
            If Nastavenia.DB_ElZiadosti Then
                'dsVstupEZiadost
                UpdOC2("dsVstupEZiadost", "OsCisloZiadost", "OsCisloZiadost='" & povOc & "'", NoveOsCislo)
                UpdOC2("dsVstupEZiadost", "OsCisloSchvalil", "OsCisloSchvalil='" & povOc & "'", NoveOsCislo)
                UpdOC2("dsVstupEZiadost", "OsCisloOdpoved", "OsCisloOdpoved='" & povOc & "'", NoveOsCislo)
            End If

            ' The old number is put back so that DeleteRecord removes the original row; afterwards
            ' zam describes the old key again.
            zam.OsCislo = povOsCislo
            DeleteRecord(zam)

            result = True

        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)

        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaOsCislo"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Sets OsCislo to NoveOC in every row of sTable matching sWhere; matching no row is not an
    ''' error. sWhere is inserted verbatim, so callers escape the values in it with SqlStr. The
    ''' command takes DBTransMSS directly, which is Nothing when no transaction is open, and
    ''' exceptions are wrapped by the calling method, not here.
    ''' </summary>
    Private Sub UpdOC(ByVal sTable As String, ByVal sWhere As String, ByVal NoveOC As String)
        Dim sSql As String = "UPDATE " & sTable & " SET OsCislo=@OsCislo  WHERE " & sWhere
        Dim cmd As New SqlCommand(sSql, mDbConn.DBConnMSS)
        cmd.Transaction = mDbConn.DBTransMSS
        cmd.Parameters.Add("@OsCislo", NoveOC)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Same as UpdOC for tables whose personal-number column has another name, given in
    ''' UpdateColNameOsCislo and written verbatim into the SET clause.
    ''' </summary>
    Private Sub UpdOC2(ByVal sTable As String, ByVal UpdateColNameOsCislo As String, ByVal sWhere As String, ByVal NoveOC As String)
        Dim sSql As String = "UPDATE " & sTable & " SET " & UpdateColNameOsCislo & "=@OsCislo  WHERE " & sWhere
        Dim cmd As New SqlCommand(sSql, mDbConn.DBConnMSS)
        cmd.Transaction = mDbConn.DBTransMSS
        cmd.Parameters.Add("@OsCislo", NoveOC)
        cmd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Assigns calendar KodKal to an employee from DatumOd on in three steps: delete the employee's
    ''' dsZamKal rows starting on or after DatumOd, end each remaining row that is open or still
    ''' valid on DatumOd at the day before, then insert an open-ended row from DatumOd. Example: a
    ''' row valid from an earlier day with no end and DatumOd D end up as that row closed at D minus
    ''' one day followed by a new row from D with no end.
    ''' </summary>
    Public Function OpravaKalendara(ByVal OsCislo As String, ByVal KodKal As String, ByVal DatumOd As Date) As Boolean
        Dim sSql As String
        Dim myCmd As SqlCommand
        Dim Result As Boolean

        ' The start date is spliced as a formatted literal while OsCislo is a parameter. Removing
        ' later-starting rows first keeps them out of the end-date update below, which would
        ' otherwise give them an end before their start.
        sSql = "DELETE dsZamKal " & _
            " WHERE OsCislo = @OsCislo AND (DatZamKalOd>='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "')"
        myCmd = New SqlCommand()
        myCmd.Connection = mDbConn.DBConnMSS
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.CommandText = sSql
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        'query Zamkal - kde kalendare nemajuce platnost sa skonci  k datumu DatumOd-1
        sSql = "SELECT IDZamKal FROM dsZamKal" & _
            " WHERE OsCislo = '" & SqlStr(OsCislo) & "' AND " & _
            " ((DatZamKalDo IS NULL) OR (DatZamKalDo IS NOT NULL " & _
            " AND  DatZamKalDo>='" & CGlobalLibrary.MakeSQLDateFormat(DatumOd) & "'))"
        ' Rows with no end date or an end on or after DatumOd overlap the new assignment; their
        ' IDs are loaded through a ZamKalOp on the same connection and each is then updated by ID.
        Result = False

        Dim zamKalOp As New ZamKalOp

        Dim zamKalTable As New DataTable
        Try
            zamKalOp.TableName = "dsZamKal"
            zamKalOp.Init(mDbConn, False)
            zamKalOp.LoadData(sSql)
            zamKalTable = zamKalOp.cisDataTable

            ' Each overlapping assignment is ended individually by its IDZamKal, which is spliced
            ' into the statement as an integer.
            For Each row As DataRow In zamKalTable.Rows
                Dim IDZamKal As Integer = row("IDZamKal")
                Dim myUpdCmd As New SqlCommand
                myUpdCmd.Connection = mDbConn.DBConnMSS
                If Not mDbConn.DBTransMSS Is Nothing Then myUpdCmd.Transaction = mDbConn.DBTransMSS
                sSql = "UPDATE dsZamKal SET DatZamKalDo=@DatZamKalDo" & _
                    " WHERE IDZamKal =" & IDZamKal
                myUpdCmd.CommandText = sSql

                ' DateAdd subtracts one calendar day, so the old assignment ends the day before
                ' the new one starts and the two ranges do not overlap.
                myUpdCmd.Parameters.Add("@DatZamKalDo", DateAdd(DateInterval.Day, -1, DatumOd))
                myUpdCmd.ExecuteNonQuery()
                myUpdCmd = Nothing
            Next row
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara2"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara2"
            Throw New CDSException(newMsg, ex, funcName)
        End Try




        ' The new assignment starts on DatumOd; after the two steps above no other row of this
        ' employee reaches that day.
        sSql = "INSERT INTO dsZamKal (KodKal, OsCislo, DatZamKalOd, DatZamKalDo )" & _
            " VALUES(@KodKal, @OsCislo, @DatZamKalOd, @DatZamKalDo)"
        Result = False

        'insert datarecord
        myCmd = New SqlCommand()
        myCmd.Connection = mDbConn.DBConnMSS
        myCmd.CommandText = sSql

        Dim ZamKalO As New ZamKal
        ZamKalO.OsCislo = OsCislo
        ZamKalO.KodKal = KodKal
        ZamKalO.DatZamKalOd = DatumOd
        ' DatZamKalDo is set to Nothing, so the check below binds NULL and the new assignment has
        ' no end date.
        ZamKalO.DatZamKalDo = Nothing

        myCmd.Parameters.Add("@OsCislo", ZamKalO.OsCislo)
        myCmd.Parameters.Add("@KodKal", ZamKalO.KodKal)
        myCmd.Parameters.Add("@DatZamKalOd", ZamKalO.DatZamKalOd)
        If ZamKalO.DatZamKalDo = Nothing Then
            myCmd.Parameters.Add("@DatZamKalDo", DBNull.Value)
        Else
            myCmd.Parameters.Add("@DatZamKalDo", ZamKalO.DatZamKalDo)
        End If
        ZamKalO = Nothing

        'insert datarecord
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara3"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaKalendara3"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Sets SledNadcasAN for one employee; the Boolean passes through a temporary Zamestnanec and
    ''' is bound with whatever that property returns.
    ''' </summary>
    Public Function OpravaNadcas(ByVal OsCislo As String, ByVal Aktivovat As Boolean) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET SledNadcasAN=@SledNadcasAN  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Dim Zam As New Zamestnanec
        Zam.SledNadcasAN = Aktivovat
        myCmd.Parameters.Add("@SledNadcasAN", Zam.SledNadcasAN)
        Zam = Nothing
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaNadcas"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaNadcas"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets DatVystup for one employee. The value passes through a temporary Zamestnanec and,
    ''' unlike in DoplnenieParametrov, a Date of Nothing is bound as a Date rather than turned into
    ''' NULL.
    ''' </summary>
    Public Function OpravaDatVystup(ByVal OsCislo As String, ByVal DatVystup As Date) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET DatVystup=@DatVystup  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Dim Zam As New Zamestnanec
        Zam.DatVystup = DatVystup
        myCmd.Parameters.Add("@DatVystup", Zam.DatVystup)
        Zam = Nothing
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaDatVystup"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaDatVystup"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Sets AktivnyAN for one employee through a temporary Zamestnanec, in the same way as
    ''' OpravaNadcas.
    ''' </summary>
    Public Function OpravaAktivny(ByVal OsCislo As String, ByVal Aktivovat As Boolean) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET AktivnyAN=@AktivnyAN  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Dim Zam As New Zamestnanec
        Zam.AktivnyAN = Aktivovat
        myCmd.Parameters.Add("@AktivnyAN", Zam.AktivnyAN)
        Zam = Nothing
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaAktivny"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaAktivny"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Sets CisloKartyZam for one employee, storing an empty card number as NULL;
    ''' UpdateCisloKartyZam stores the empty string instead.
    ''' </summary>
    Public Function OpravaCislaKarty(ByVal OsCislo As String, ByVal CisloKarty As String) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET CisloKartyZam=@CisloKartyZam  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Dim Zam As New Zamestnanec
        Zam.CisloKartyZam = CisloKarty
        If Zam.CisloKartyZam <> "" Then
            myCmd.Parameters.Add("@CisloKartyZam", Zam.CisloKartyZam)
        Else
            myCmd.Parameters.Add("@CisloKartyZam", DBNull.Value)
        End If
        Zam = Nothing
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaCislaKarty"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaCislaKarty"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function
    ''' <summary>
    ''' Sets Tolerancia for one employee to Minuty, routed through the Tolerancia property of a
    ''' temporary Zamestnanec before binding.
    ''' </summary>
    Public Function OpravaTolerancia(ByVal OsCislo As String, ByVal Minuty As Integer) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET Tolerancia=@Tolerancia  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        Dim Zam As New Zamestnanec
        Zam.Tolerancia = Minuty
        myCmd.Parameters.Add("@Tolerancia", Zam.Tolerancia)
        Zam = Nothing
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaTolerancia"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaTolerancia"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Sets Heslo for one employee as given, storing NULL when it is empty.
    ''' </summary>
    Public Function OpravaHesla(ByVal OsCislo As String, ByVal Heslo As String) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET Heslo=@Heslo  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        If Heslo = "" Then
            myCmd.Parameters.Add("@Heslo", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Heslo", Heslo)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaHesla"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaHesla"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Sets Adresa for one employee, NULL when empty; InsertRecord and UpdateRecord write this
    ''' column only under DB_Zam4.
    ''' </summary>
    Public Function OpravaAdresy(ByVal OsCislo As String, ByVal Adresa As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        sSql = "UPDATE " & mTableName & _
            " SET Adresa=@Adresa  WHERE OsCislo = @OsCislo"
        Result = False
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")
        If Adresa = "" Then
            myCmd.Parameters.Add("@Adresa", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Adresa", Adresa)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaAdresy"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaAdresy"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Sets CisloKarty2 for one employee, NULL when empty; InsertRecord and UpdateRecord write this
    ''' column only under DB_Zam3.
    ''' </summary>
    Public Function OpravaCisloKarty2(ByVal OsCislo As String, ByVal CisloKarty2 As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        sSql = "UPDATE " & mTableName & _
            " SET CisloKarty2=@CisloKarty2  WHERE OsCislo = @OsCislo"
        Result = False
        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")
        If CisloKarty2 = "" Then
            myCmd.Parameters.Add("@CisloKarty2", DBNull.Value)
        Else
            myCmd.Parameters.Add("@CisloKarty2", CisloKarty2)
        End If
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaCisloKarty2"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaCisloKarty2"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Sets login and password of z in one statement, each stored as NULL when empty.
    ''' </summary>
    Public Function OpravaLoginPwd(ByVal z As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET  Heslo=@Heslo, Login=@Login  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", z.OsCislo & "")

        If z.Heslo = "" Then
            myCmd.Parameters.Add("@Heslo", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Heslo", z.Heslo)
        End If

        If z.Login = "" Then
            myCmd.Parameters.Add("@Login", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Login", z.Login)
        End If

        Try
            ' Transaction is assigned without a Nothing check; with no open transaction it stays
            ' Nothing, the same outcome as the checked form used elsewhere.
            myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaLoginPwd"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaLoginPwd"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Sets only the login, storing NULL when empty; errors carry the ZamestnanecOp-OpravaLoginPwd
    ''' tag.
    ''' </summary>
    Public Function OpravaLogin(ByVal z As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET  Login=@Login  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", z.OsCislo & "")

        If z.Login = "" Then
            myCmd.Parameters.Add("@Login", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Login", z.Login)
        End If

        Try
            myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaLoginPwd"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaLoginPwd"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function
    ''' <summary>
    ''' Writes both titles and both names for z in one statement; empty titles become NULL, names
    ''' are sent as they are.
    ''' </summary>
    Public Function OpravaTitPriezMenoTit(ByVal z As Zamestnanec) As Boolean

        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand

        sSql = "UPDATE " & mTableName & _
            " SET  Titul_p=@Titul_p, Meno=@Meno, Priezvisko=@Priezvisko, Titul_z=@Titul_z  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", z.OsCislo & "")

        If z.Titul_p = "" Then
            myCmd.Parameters.Add("@Titul_p", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Titul_p", z.Titul_p)
        End If

        myCmd.Parameters.Add("@Meno", z.Meno)
        myCmd.Parameters.Add("@Priezvisko", z.Priezvisko)

        If z.Titul_z = "" Then
            myCmd.Parameters.Add("@Titul_z", DBNull.Value)
        Else
            myCmd.Parameters.Add("@Titul_z", z.Titul_z)
        End If

        Try
            myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Dim hlavnaException As SqlException = ex
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaTitPriezMenoTit"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            Dim newMsg As String = ex.Message
            Dim funcName As String = "ZamestnanecOp-OpravaTitPriezMenoTit"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Replaces code PovodnyKod with NovyKod in the first two Zaradenie fields of every employee.
    ''' Each of those fields is a comma list, and an entry matches when it equals PovodnyKod after
    ''' trimming. Every row is rewritten, changed or not, with exactly twelve pipe-separated fields:
    ''' A, B,C|B with PovodnyKod B and NovyKod X becomes A,X,C|X||0||||||||. Rows are updated one by
    ''' one on the current transaction.
    ''' </summary>
    Public Function UpdateKodSnimac(ByVal PovodnyKod As String, ByVal NovyKod As String) As Boolean
        Dim sSql As String
        Dim sZar As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim FS, ListFS() As String
        Dim OZ, ListOZ() As String
        Dim StHc, KonHc, KonCislo As String
        Dim ISPOM, ISPOM1, ISPOM2, ISPOM3 As String
        Dim ISPOMA, ISPOM1A, ISPOM2A As String
        Dim i As Integer

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        ' Loads only OsCislo and Zaradenie of all employees, with no filter.
        sSql = "SELECT OsCislo, Zaradenie FROM " & mTableName

        Try
            ' A second ZamestnanecOp on the same connection only loads the raw rows through
            ' LoadData; the updates go through commands built in this method.
            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)


            For Each Z As DataRow In ZamOp.cisDataTable.Rows
                ' Per-row defaults for strings with fewer parts: KonHc, the fourth field, defaults
                ' to 0 and all the others to empty.
                OZ = "" : FS = "" : StHc = "" : KonHc = "0"
                ISPOM = "" : ISPOM1 = "" : ISPOM2 = "" : ISPOMA = "" : ISPOM1A = "" : ISPOM2A = "" : KonCislo = "" : ISPOM3 = ""

                sZar = Z("Zaradenie") & ""

                ' Zaradenie is pipe-delimited; the Length checks below let shorter strings
                ' through, with missing fields taking the defaults set above.
                ListFS = Split(sZar, "|")

                If ListFS.Length > 0 Then
                    OZ = ListFS(0)  'oddelovac kody operacnych zariadeni (OZ)
                End If
                If ListFS.Length > 1 Then
                    FS = ListFS(1)  'oddelovac kody fakturacnych skupin (FS)
                End If
                If ListFS.Length > 2 Then
                    StHc = ListFS(2)
                End If
                If ListFS.Length > 3 Then
                    KonHc = ListFS(3)
                End If

4:
                If ListFS.Length > 4 Then
                    ISPOM = ListFS(4)   'POMOCNY 1
                End If
                If ListFS.Length > 5 Then
                    ISPOM1 = ListFS(5)  'pomocny
                End If
                If ListFS.Length > 6 Then
                    ISPOM2 = ListFS(6)
                End If
                If ListFS.Length > 7 Then
                    ISPOMA = ListFS(7)   'POMOCNY A
                End If
                If ListFS.Length > 8 Then
                    ISPOM1A = ListFS(8) 'pomocny
                End If
                If ListFS.Length > 9 Then
                    ISPOM2A = ListFS(9)
                End If

                If ListFS.Length > 10 Then
                    KonCislo = ListFS(10)
                End If
                If ListFS.Length > 11 Then
                    ISPOM3 = ListFS(11)
                End If

                'prepis  v OC


                ListOZ = Split(OZ, ",")
                ' Matching compares trimmed entries, so a stored entry ' B' matches B; a replaced
                ' entry is written without its spaces, while other entries keep theirs.
                For i = 0 To ListOZ.Length - 1
                    If Trim(ListOZ(i)) = PovodnyKod Then
                        ListOZ(i) = NovyKod
                    End If
                Next

                OZ = ""

                ' Rejoins the list with commas; because a comma is added only once OZ is
                ' non-empty, leading empty entries disappear, so ,A rejoins as A.
                For i = 0 To ListOZ.Length - 1
                    If OZ <> "" Then
                        OZ = OZ & ","
                    End If
                    OZ = OZ & ListOZ(i)
                Next

                ListOZ = Split(FS, ",")
                For i = 0 To ListOZ.Length - 1
                    If Trim(ListOZ(i)) = PovodnyKod Then
                        ListOZ(i) = NovyKod
                    End If
                Next

                FS = ""

                For i = 0 To ListOZ.Length - 1
                    If FS <> "" Then
                        FS = FS & ","
                    End If
                    FS = FS & ListOZ(i)
                Next
                ' Reassembles exactly twelve fields; any part after the twelfth in the stored
                ' string is dropped.
                sZar = OZ & "|" & FS & "|" & StHc & "|" & KonHc & "|" & ISPOM & "|" & ISPOM1 & "|" & ISPOM2 & "|" _
                    & ISPOMA & "|" & ISPOM1A & "|" & ISPOM2A & "|" & KonCislo & "|" & ISPOM3


                sSql = "UPDATE " & mTableName & _
                    " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
                Result = False

                myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
                ' The key comes from the loaded row and is bound as a parameter, so each update
                ' touches only that employee.
                myCmd.Parameters.Add("@OsCislo", Z("OsCislo") & "")

                myCmd.Parameters.Add("@Zaradenie", sZar)

                If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
                myCmd.ExecuteNonQuery()
                myCmd = Nothing

            Next Z
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-UpdateKodSnimac"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-UpdateKodSnimac"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' Returns a WHERE fragment keeping employees whose exit date falls on or after the first day
    ''' of the current month, or who have none; the start date is not checked. tab defaults to
    ''' dsZamestnanec and must match the table name or alias used in the surrounding query.
    ''' </summary>
    Public Function WhereAktivnyVAktMesiaciDatVystup(Optional ByVal tab As String = "") As String
        If tab = "" Then
            tab = "dsZamestnanec"
        End If
        Return "(" & tab & ".DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(DateSerial(Date.Today.Year, Date.Today.Month, 1)) & "' OR " & tab & ".DatVystup IS NULL)"
    End Function
    ''' <summary>
    ''' Returns a WHERE fragment for employees employed at any time between the first day of
    ''' rokOd/mesiacOd and the last day of rokDo/mesiacDo: exit on or after the first day, or no
    ''' exit, and start on or before the last day. It is Shared, so it needs no instance.
    ''' </summary>
    Public Shared Function WhereAktivnyPreUzavInt(ByVal rokOd As Integer, ByVal mesiacOd As Integer, ByVal rokDo As Integer, ByVal mesiacDo As Integer, Optional ByVal tabprefix As String = "dsZamestnanec") As String
        Dim PrvyDatumOd As Date = DateSerial(rokOd, mesiacOd, 1)
        ' DaysInMonth supplies the last day of the end month, for example 30 for mesiacDo 4 and 28
        ' or 29 for February depending on rokDo.
        Dim PoslednyDatumDo As Date = DateSerial(rokDo, mesiacDo, Date.DaysInMonth(rokDo, mesiacDo))
        Return "((" & tabprefix & ".DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(PrvyDatumOd) _
            & "' OR " & tabprefix & ".DatVystup IS NULL)  AND (" & tabprefix & ".DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(PoslednyDatumDo) & "'))"
    End Function
    ''' <summary>
    ''' Single-month form of WhereAktivnyPreUzavInt: someone who left on the month's first day or
    ''' started on its last day still counts as active in that month.
    ''' </summary>
    Public Function WhereAktivnyPreUzav(ByVal rok As Integer, ByVal mesiac As Integer, Optional ByVal tabprefix As String = "dsZamestnanec") As String
        Dim PrvyDatum As Date = DateSerial(rok, mesiac, 1)
        Dim PoslednyDatum As Date = DateSerial(rok, mesiac, Date.DaysInMonth(rok, mesiac))
        Return "((" & tabprefix & ".DatVystup >='" & CGlobalLibrary.MakeSQLDateFormat(PrvyDatum) _
            & "' OR " & tabprefix & ".DatVystup IS NULL)  AND (" & tabprefix & ".DatNastup <='" & CGlobalLibrary.MakeSQLDateFormat(PoslednyDatum) & "'))"
    End Function

    ''' <summary>
    ''' Sets the twelfth Zaradenie field, index 11, to 1 when Aktivovat is True and to 0 otherwise,
    ''' keeping indexes 0 to 10; a missing fourth field is written as 0. The current string is read
    ''' through a separate ZamestnanecOp with an SqlStr-escaped literal, and the write binds
    ''' parameters. Errors carry the ZamestnanecOp-OpravaMzdFormy tags.
    ''' </summary>
    Public Function OpravaBezObjedStr(ByVal OsCislo As String, ByVal Aktivovat As Boolean) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, StrS As String
        Dim PolCis() As String
        Dim sZar As String
        Dim pl1, pl2, pl3, pl4, pl5, pl6, pl7, pl8, pl9, pl10 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            ' Zero or several matching rows both end the method with False and nothing is written.
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        ' Fields missing from the stored string keep the defaults set next; parts after the
        ' twelfth are lost when the string is rebuilt.
        PolCis = Split(StrCis, "|")

        StrS = "" : sZar = "" : pl1 = "" : pl3 = ""
        pl4 = "" : pl2 = "0" : pl5 = "" : pl6 = ""
        pl7 = "" : pl8 = "" : pl9 = "" : pl10 = "0"

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 1 Then
            sZar = PolCis(1)  '2.md
        End If
        If PolCis.Length > 2 Then
            pl1 = PolCis(2)  '3.md
        End If
        If PolCis.Length > 3 Then
            pl2 = PolCis(3)
        End If

        If PolCis.Length > 4 Then
            pl3 = PolCis(4)
        End If
        If PolCis.Length > 5 Then
            pl4 = PolCis(5)
        End If
        If PolCis.Length > 6 Then
            pl5 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl6 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl7 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl8 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl9 = PolCis(10)
        End If

        If Aktivovat Then
            pl10 = "1"
        End If

        ' Example: 1,2|3|x|5 with Aktivovat True becomes 1,2|3|x|5||||||||1, with indexes 4 to 10
        ' empty.
        StrCis = StrS & "|" & sZar & "|" & pl1 & "|" & pl2 & "|" & pl3 & "|" & pl4 & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8 & "|" & pl9 & "|" & pl10

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result
    End Function

    ''' <summary>
    ''' Writes MzdForma into the third Zaradenie field, index 2, and keeps the other eleven; a
    ''' missing fourth field becomes 0. Returns False without writing unless OsCislo matches exactly
    ''' one row.
    ''' </summary>
    Public Function OpravaMzdFormy(ByVal OsCislo As String, ByVal MzdForma As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, StrS As String
        Dim PolCis() As String
        Dim sZar As String
        Dim pl1, pl2, pl3, pl4, pl5, pl6, pl7, pl8, pl10 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        StrS = "" : sZar = "" : pl1 = ""
        pl2 = "" : pl10 = "0" : pl3 = ""
        pl4 = "" : pl5 = "" : pl6 = "" : pl7 = "" : pl8 = ""

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 1 Then
            sZar = PolCis(1)  '2.md
        End If
        ' The locals do not follow field order: pl10 carries index 3 and pl1 to pl8 carry indexes
        ' 4 to 11, which is the order the rebuild below uses.
        If PolCis.Length > 3 Then
            pl10 = PolCis(3)
        End If
        If PolCis.Length > 4 Then
            pl1 = PolCis(4)
        End If
        If PolCis.Length > 5 Then
            pl2 = PolCis(5)
        End If
        If PolCis.Length > 6 Then
            pl3 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl4 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl5 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl6 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl7 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl8 = PolCis(11)
        End If

        ' Example: a|b|c|d becomes a|b|M|d|||||||| with M standing for MzdForma and indexes 4 to
        ' 11 empty; the old index 2 value c is dropped.
        StrCis = StrS & "|" & sZar & "|" & MzdForma & "|" & pl10 & "|" & pl1 & "|" & pl2 & "|" & pl3 & "|" & pl4 & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaMzdFormy"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Writes DruhNadcasu into the sixth Zaradenie field, index 5, keeping indexes 0 to 4 and 6 to
    ''' 11; a missing fourth field becomes 0. Returns False without writing unless OsCislo matches
    ''' exactly one row.
    ''' </summary>
    Public Function OpravaDruhuNadcasu(ByVal OsCislo As String, ByVal DruhNadcasu As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, spom, StrS As String
        Dim PolCis() As String
        Dim sZar As String
        Dim pl1, pl2, pl5, pl6, pl7, pl9, pl10, pl11 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaDruhNadcasu1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaDruhNadcasu1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        StrS = "" : sZar = "" : pl2 = ""
        pl1 = "0" : pl5 = ""
        pl6 = "" : pl7 = "" : pl9 = ""
        pl10 = "" : pl11 = ""

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 1 Then
            sZar = PolCis(1)  '2.md
        End If
        ' spom has no initial value; when the stored string has fewer than three parts it stays
        ' Nothing, which the concatenation below treats as an empty field.
        If PolCis.Length > 2 Then
            spom = PolCis(2)
        End If
        If PolCis.Length > 3 Then
            pl1 = PolCis(3)
        End If
        If PolCis.Length > 4 Then
            pl2 = PolCis(4)
        End If

        If PolCis.Length > 6 Then
            pl5 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl6 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl7 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl9 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl10 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl11 = PolCis(11)
        End If

        ' Example: a|b|c|d|e|f|g becomes a|b|c|d|e|N|g||||| with N standing for DruhNadcasu; the
        ' old index 5 value f is dropped.
        StrCis = StrS & "|" & sZar & "|" & spom & "|" & pl1 & "|" & pl2 & "|" & DruhNadcasu & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl9 & "|" & pl10 & "|" & pl11

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaDruhNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaDruhNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Replaces the first Zaradenie field, index 0, with ZoznamTerm and keeps indexes 1 to 11; a
    ''' missing fourth field becomes 0. Returns False without writing unless OsCislo matches exactly
    ''' one row.
    ''' </summary>
    Public Function OpravaObmedzeniaPristupu(ByVal OsCislo As String, ByVal ZoznamTerm As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, strpom, StrS As String
        Dim PolCis() As String
        Dim pl3, pl4, pl5, pl6, pl7, pl8, pl9, pl10, pl11 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaObmedzeniaPristupu1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaObmedzeniaPristupu1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        strpom = ""
        StrS = "" : pl4 = "" : pl3 = "0"
        pl5 = "" : pl6 = "" : pl7 = "" : pl8 = ""
        pl9 = "" : pl10 = "" : pl11 = ""

        ' Reading starts at index 1 because index 0 is being replaced, so StrS here holds the
        ' second field, not the first.
        If PolCis.Length > 1 Then
            StrS = PolCis(1)  '2.md
        End If
        If PolCis.Length > 2 Then
            strpom = PolCis(2)  '3.md
        End If
        If PolCis.Length > 3 Then
            pl3 = PolCis(3)  '4.md
        End If
        If PolCis.Length > 4 Then
            pl4 = PolCis(4)
        End If

        If PolCis.Length > 5 Then
            pl5 = PolCis(5)
        End If
        If PolCis.Length > 6 Then
            pl6 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl7 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl8 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl9 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl10 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl11 = PolCis(11)
        End If

        ' Example: old|b|c becomes T|b|c|0|||||||| with T standing for ZoznamTerm and indexes 4 to
        ' 11 empty.
        StrCis = ZoznamTerm & "|" & StrS & "|" & strpom & "|" & pl3 & "|" & pl4 & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8 & "|" & pl9 & "|" & pl10 & "|" & pl11

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaObmedzeniaPristupu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaObmedzeniaPristupu"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Replaces the second Zaradenie field, index 1, with ZoznamTerm and keeps index 0 and indexes
    ''' 2 to 11; a missing fourth field becomes 0. Returns False without writing unless OsCislo
    ''' matches exactly one row.
    ''' </summary>
    Public Function OpravaVyhodnoteniaPristupu(ByVal OsCislo As String, ByVal ZoznamTerm As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, StrS, spom As String
        Dim PolCis() As String
        Dim pl3, pl4, pl5, pl6, pl7, pl8, pl9, pl10, pl11 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaVyhodnoteniaPristupu1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaVyhodnoteniaPristupu1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        StrS = ""
        spom = "" : pl3 = "0" : pl4 = ""
        pl5 = "" : pl6 = "" : pl7 = "" : pl8 = ""
        pl9 = "" : pl10 = "" : pl11 = ""

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 2 Then
            spom = PolCis(2)  '3.md
        End If
        If PolCis.Length > 3 Then
            pl3 = PolCis(3)  '4.md
        End If
        If PolCis.Length > 4 Then
            pl4 = PolCis(4)
        End If

        If PolCis.Length > 5 Then
            pl5 = PolCis(5)
        End If
        If PolCis.Length > 6 Then
            pl6 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl7 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl8 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl9 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl10 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl11 = PolCis(11)
        End If


        ' Example: a|old becomes a|T||0|||||||| with T standing for ZoznamTerm, index 2 empty and
        ' index 3 filled with the default 0.
        StrCis = StrS & "|" & ZoznamTerm & "|" & spom & "|" & pl3 & "|" & pl4 & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8 & "|" & pl9 & "|" & pl10 & "|" & pl11

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaVyhodnoteniaPristupu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaVyhodnoteniaPristupu"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Writes TypNadcasu into the fourth Zaradenie field, index 3, and keeps the other eleven;
    ''' fields missing from the stored string come out empty. Returns False without writing unless
    ''' OsCislo matches exactly one row.
    ''' </summary>
    Public Function OpravaExpNadcasu(ByVal OsCislo As String, ByVal TypNadcasu As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, StrS, spom As String
        Dim PolCis() As String
        Dim sZar As String
        Dim pl3, pl4, pl5, pl6, pl7, pl8, pl9, pl10 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        StrS = "" : sZar = "" : spom = ""
        pl3 = "" : pl4 = ""
        pl5 = "" : pl6 = "" : pl7 = "" : pl8 = ""
        pl9 = "" : pl10 = ""

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 1 Then
            sZar = PolCis(1)  '2.md
        End If
        If PolCis.Length > 2 Then
            spom = PolCis(2)  '3.md
        End If
        ' Index 3 is not read because TypNadcasu replaces it, so from here pl3 takes index 4 and
        ' each local number runs one behind its field index.
        If PolCis.Length > 4 Then
            pl3 = PolCis(4)  '5.md
        End If
        If PolCis.Length > 5 Then
            pl4 = PolCis(5)
        End If
        If PolCis.Length > 6 Then
            pl5 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl6 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl7 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl8 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl9 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl10 = PolCis(11)
        End If

        ' Example: a|b|c|d|e becomes a|b|c|T|e||||||| with T standing for TypNadcasu; the old
        ' index 3 value d is dropped.
        StrCis = StrS & "|" & sZar & "|" & spom & "|" & TypNadcasu & "|" & pl3 & "|" & pl4 & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8 & "|" & pl9 & "|" & pl10

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function


    ''' <summary>
    ''' Writes TypEmulator into the fifth Zaradenie field, index 4, and keeps the other eleven; a
    ''' missing fourth field becomes 0. Returns False without writing unless OsCislo matches exactly
    ''' one row. Errors carry ZamestnanecOp-OpravaEmulator1 for the read and
    ''' ZamestnanecOp-OpravaExpNadcasu for the write.
    ''' </summary>
    Public Function OpravaEmulator(ByVal OsCislo As String, ByVal TypEmulator As String) As Boolean
        Dim sSql As String
        Dim Result As Boolean
        Dim myCmd As SqlCommand
        Dim StrCis, StrS, StrSpom As String
        Dim PolCis() As String
        Dim sZar As String
        Dim pl3, pl5, pl6, pl7, pl8, pl9, pl10, pl11 As String

        sSql = "SELECT Zaradenie FROM " & mTableName & " WHERE OsCislo = '" & SqlStr(OsCislo) & "'"

        Dim hlavnaException As SqlException
        Dim newMsg As String
        Dim funcName As String

        Try

            Dim ZamOp As New ZamestnanecOp
            ZamOp.TableName = "dsZamestnanec"
            ZamOp.Init(mDbConn, False)

            ZamOp.LoadData(sSql)
            If ZamOp.cisDataTable.Rows.Count = 1 Then
                StrCis = ZamOp.cisDataTable.Rows(0)("Zaradenie") & ""
            Else
                Return False
            End If
            Result = True

        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaEmulator1"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaEmulator1"
            Throw New CDSException(newMsg, ex, funcName)
        End Try

        PolCis = Split(StrCis, "|")

        StrS = "" : sZar = "" : StrSpom = ""
        pl3 = "0"
        pl5 = "" : pl6 = "" : pl7 = "" : pl8 = ""
        pl9 = "" : pl10 = "" : pl11 = ""

        If PolCis.Length > 0 Then
            StrS = PolCis(0)  '1.md
        End If
        If PolCis.Length > 1 Then
            sZar = PolCis(1)  '2.md
        End If
        If PolCis.Length > 2 Then
            StrSpom = PolCis(2)  '3.md 
        End If
        If PolCis.Length > 3 Then
            pl3 = PolCis(3)
        End If

        ' Index 4 is not read because TypEmulator replaces it; reading resumes at index 5.
        If PolCis.Length > 5 Then
            pl5 = PolCis(5)  '6.md
        End If
        If PolCis.Length > 6 Then
            pl6 = PolCis(6)
        End If
        If PolCis.Length > 7 Then
            pl7 = PolCis(7)
        End If
        If PolCis.Length > 8 Then
            pl8 = PolCis(8)
        End If
        If PolCis.Length > 9 Then
            pl9 = PolCis(9)
        End If
        If PolCis.Length > 10 Then
            pl10 = PolCis(10)
        End If
        If PolCis.Length > 11 Then
            pl11 = PolCis(11)
        End If

        ' Example: a|b becomes a|b||0|E||||||| with E standing for TypEmulator, index 2 empty and
        ' index 3 filled with the default 0.
        StrCis = StrS & "|" & sZar & "|" & StrSpom & "|" & pl3 & "|" & TypEmulator & "|" & pl5 & "|" & pl6 & "|" & pl7 & "|" & pl8 & "|" & pl9 & "|" & pl10 & "|" & pl11

        sSql = "UPDATE " & mTableName & _
            " SET Zaradenie=@Zaradenie  WHERE OsCislo = @OsCislo"
        Result = False

        myCmd = New SqlCommand(sSql, mDbConn.DBConnMSS)
        myCmd.Parameters.Add("@OsCislo", OsCislo & "")

        myCmd.Parameters.Add("@Zaradenie", StrCis)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then myCmd.Transaction = mDbConn.DBTransMSS
            myCmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            hlavnaException = ex
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        Catch ex As Exception
            newMsg = ex.Message
            funcName = "ZamestnanecOp-OpravaExpNadcasu"
            Throw New CDSException(newMsg, ex, funcName)
        End Try
        myCmd = Nothing

        Return Result

    End Function

    Public Overrides Function InsertRecord(ByVal o As Object, ByRef iObject As Integer) As Boolean

    End Function

End Class
