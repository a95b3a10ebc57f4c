' Reads and writes rows of the dsVstup table and maps them to and from Vstup objects. Every
' command runs on mDbConn.DBConnMSS and joins mDbConn.DBTransMSS when one is open, so a caller's
' transaction covers all changes made here. Any error is rethrown as CDSException tagged with CN
' and the method name. The Boolean constructor sets mNacitatDoplneneStlpce, which decides whether
' CreateCisObj, CopyObj and ChangedObject also handle the joined dsPrerusenie columns. Several
' delete methods take PonechatPovodne: "1" keeps the row, sets KodSposobSnim to "D" and stores
' ZmenaOsCislo in ZmenaVstup, while any other value removes the row.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class VstupOp
    Inherits CBaseClass
    ''' <summary>
    ''' Prefix for the module tag passed to CDSException, for example "VstupOp-InsertRecord".
    ''' </summary>
    Const CN = "VstupOp"

    ''' <summary>
    ''' Only the Boolean constructor sets this flag. The parameterless constructor leaves it False,
    ''' so only plain dsVstup columns are read or copied.
    ''' </summary>
    Private mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' Filled with the ClassSQL text only by the Boolean constructor. After the parameterless
    ''' constructor it stays Nothing.
    ''' </summary>
    Public SQLOp As String
    ''' <summary>
    ''' Filled with the ClassSQLPS text only by the Boolean constructor, the same as SQLOp.
    ''' </summary>
    Public SQLPSOp As String

    ''' <summary>
    ''' r is late bound. It works with both a DataRow (CreateCisCollection, UpdateKodPrerus) and an
    ''' open SqlDataReader (ChangedObject), because both expose Item by column name.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            'premapovanie ruznych zdrojov a cieloveho objektu 
            Dim cisObj As New Vstup

            'naplni udajovu triedu datami z db
            cisObj.IDVstup = CInt(r.Item("IDVstup"))
            ' Columns read with a plain CStr or CDate (OsCislo, dates, KartaZam, Prerusenie) raise
            ' an error on NULL, and the error comes back wrapped in CDSException. Columns read
            ' with & "" turn NULL into "", because VB concatenation treats DBNull as empty.
            cisObj.OsCislo = CStr(r.Item("OsCislo"))
            cisObj.VstupDat = CDate(r.Item("VstupDat"))
            cisObj.VstupCas = CDate(r.Item("VstupCas"))
            cisObj.Snimac = CStr(r.Item("Snimac") & "")
            cisObj.KartaZam = CStr(r.Item("KartaZam"))
            cisObj.Prerusenie = CStr(r.Item("Prerusenie"))
            cisObj.KodSposobSnim = CStr(r.Item("KodSposobSnim") & "")
            cisObj.ZmenaVstup = CStr(r.Item("ZmenaVstup") & "")

            ' Foto is read only when the DB_Foto2 setting is on, and then the source must contain
            ' a Foto column.
            If mDbConn.Nastavenia.DB_Foto2 Then
                cisObj.Foto = CStr(r.Item("Foto") & "")
            End If

            ' These columns exist only in the ClassSQL result. With the flag on, every source
            ' passed here must come from that join, as ChangedObject ensures.
            If mNacitatDoplneneStlpce Then
                cisObj.NazovPrerus = CStr(r.Item("NazovPrerus") & "")
                ' CelodenneAN is NULL when the left join finds no dsPrerusenie row for the code,
                ' and that case maps to False.
                If Not r.Item("CelodenneAN") Is DBNull.Value Then
                    cisObj.CelodenneAN = CBool(r.Item("CelodenneAN"))
                Else
                    cisObj.CelodenneAN = False
                End If
                cisObj.DalsiDen = CStr(r.Item("DalsiDen") & "")
            End If

            Return cisObj

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-CreateCisObj"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-CreateCisObj"
            Throw New CDSException(strErrorText, Ex, strErrorMod)
        End Try

    End Function

    ''' <summary>
    ''' Copies field by field into the existing Ciel object. Foto is never copied, and NazovPrerus,
    ''' CelodenneAN and DalsiDen are copied only when the flag is on.
    ''' </summary>
    Public Function CopyObj(ByRef Zdroj As Vstup, ByRef Ciel As Vstup)
        Try
            'premapovanie ruznych zdrojov a cieloveho objektu 
            Ciel.IDVstup = Zdroj.IDVstup
            Ciel.OsCislo = Zdroj.OsCislo
            Ciel.VstupDat = Zdroj.VstupDat
            Ciel.VstupCas = Zdroj.VstupCas
            Ciel.Snimac = Zdroj.Snimac
            Ciel.KartaZam = Zdroj.KartaZam
            Ciel.Prerusenie = Zdroj.Prerusenie
            Ciel.KodSposobSnim = Zdroj.KodSposobSnim
            Ciel.ZmenaVstup = Zdroj.ZmenaVstup

            If mNacitatDoplneneStlpce Then
                Ciel.NazovPrerus = Zdroj.NazovPrerus
                Ciel.CelodenneAN = Zdroj.CelodenneAN
                Ciel.DalsiDen = Zdroj.DalsiDen
            End If

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-CopyObj"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-CopyObj"
            Throw New CDSException(strErrorText, Ex, strErrorMod)
        End Try

    End Function

    ''' <summary>
    ''' Reloads the stored row by IDVstup and compares it with obj. The result is 0 when nothing
    ''' differs, -1 when any compared field differs, and -2 when the row no longer exists. For
    ''' example, if the stored VstupCas is 08:05 and obj holds 08:00, the result is -1.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim strSQL As String
        Dim cmDB As SqlCommand

        Dim ChangedValues As Integer = 0


        ' With the flag on, the ClassSQL join is needed so that CreateCisObj finds NazovPrerus,
        ' CelodenneAN and DalsiDen. The alias d qualifies IDVstup there.
        If mNacitatDoplneneStlpce Then
            strSQL = ClassSQL() & " WHERE d.IDVstup=" & obj.IDVstup
        Else
            strSQL = "SELECT * FROM dsVstup WHERE IDVstup=" & obj.IDVstup
        End If
        cmDB = New SqlCommand(strSQL, mDbConn.DBConnMSS)
        If (Not mDbConn.DBTransMSS Is Nothing) Then
            cmDB.Transaction = mDbConn.DBTransMSS
        End If

        Dim dr As SqlDataReader = Nothing
        Try
            dr = cmDB.ExecuteReader

            ' No row means it was deleted since obj was loaded.
            If Not dr.Read Then
                ChangedValues = -2
            Else
                Dim cisObj As Object
                cisObj = CreateCisObj(dr)

                ' Each check can only set -1, so the result does not say which field differs.
                ' ZmenaVstup, Foto and the joined columns are not compared.
                If cisObj.OsCislo <> obj.OsCislo Then ChangedValues = -1
                If cisObj.VstupDat <> obj.VstupDat Then ChangedValues = -1
                If cisObj.VstupCas <> obj.VstupCas Then ChangedValues = -1
                If cisObj.Snimac <> obj.Snimac Then ChangedValues = -1
                If cisObj.KartaZam <> obj.KartaZam Then ChangedValues = -1
                If cisObj.Prerusenie <> obj.Prerusenie Then ChangedValues = -1
                If cisObj.KodSposobSnim <> obj.KodSposobSnim Then ChangedValues = -1

            End If
            dr.Close()
            cmDB = Nothing

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-ChangedValues"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-ChangedValues"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        Finally
            ' Closes the reader when an exception skipped the Close above.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try

        Return ChangedValues
    End Function

    ''' <summary>
    ''' IDVstup is left out of the column list, so the database assigns it. The batch's SELECT
    ''' SCOPE_IDENTITY() gives the new id, and ExecuteScalar takes the first value into ID.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim strSQL As String = "INSERT INTO " & mTableName & " (OsCislo, VstupDat, VstupCas, Snimac, KartaZam, Prerusenie, KodSposobSnim, ZmenaVstup) VALUES(@OsCislo, @VstupDat, @VstupCas, @Snimac, @KartaZam, @Prerusenie, @KodSposobSnim, @ZmenaVstup);SELECT SCOPE_IDENTITY() FROM " & mTableName
        Dim blnInsert As Boolean = False

        Dim cmDB As New SqlCommand
        cmDB.Connection = mDbConn.DBConnMSS
        cmDB.CommandText = strSQL
        ' Parameters are added before the Try, so an error while reading o's members here is not
        ' wrapped in CDSException.
        DoplnenieParametrov(cmDB, o, True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            ' Success returns True and every failure throws, so False is never returned.
            ID = CInt(cmDB.ExecuteScalar)
            blnInsert = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-InsertRecord"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-InsertRecord"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnInsert
    End Function

    ''' <summary>
    ''' Overwrites all eight data columns of the row with o.IDVstup. It still returns True when no
    ''' row matches.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim strSQL As String = "UPDATE " & mTableName & " SET OsCislo=@OsCislo,VstupDat=@VstupDat,VstupCas=@VstupCas,Snimac=@Snimac,KartaZam=@KartaZam,Prerusenie=@Prerusenie,KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " & _
                " WHERE IDVstup = " & o.IDVstup
        Dim blnUpdate As Boolean = False

        Dim cmDB As New SqlCommand(strSQL, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmDB, o, False)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            cmDB.ExecuteNonQuery()
            blnUpdate = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-UpdateRecord"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-UpdateRecord"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnUpdate
    End Function

    ''' <summary>
    ''' Adds the eight parameters shared by InsertRecord and UpdateRecord, with the same names used
    ''' in both SQL texts.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Object, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@VstupDat", o.VstupDat)
        ' VstupCas goes through OnlyTimeDB before binding instead of being bound as is.
        cmd.Parameters.Add("@VstupCas", OnlyTimeDB(o.VstupCas))
        ' VB treats a Nothing string as equal to "", so both an empty and a missing Snimac are
        ' stored as NULL. CreateCisObj reads that NULL back as "".
        If (o.snimac = "") Then
            cmd.Parameters.Add("@Snimac", DBNull.Value)
        Else
            cmd.Parameters.Add("@Snimac", o.Snimac)
        End If

        ' A missing KartaZam is stored as "" rather than NULL, and the "" is also written back
        ' into the caller's object.
        If o.KartaZam Is Nothing Then o.KartaZam = ""
        cmd.Parameters.Add("@KartaZam", o.KartaZam)
        cmd.Parameters.Add("@Prerusenie", o.Prerusenie)
        cmd.Parameters.Add("@KodSposobSnim", o.KodSposobSnim)
        ' Same rule as Snimac: an empty or missing ZmenaVstup becomes NULL.
        If (o.ZmenaVstup = "") Then
            cmd.Parameters.Add("@ZmenaVstup", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZmenaVstup", o.ZmenaVstup)
        End If
    End Sub

    ''' <summary>
    ''' Sets a new Prerusenie code on one row, marks it KodSposobSnim "M" and records ZmenaOsCislo.
    ''' It returns True only when the in-place UPDATE below runs. The copy path, or a row that is
    ''' not found, returns False.
    ''' </summary>
    Public Function UpdateKodPrerus(ByVal IDVstup As Integer, ByVal KodNovePrer As String, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean

        Dim strSQL As String
        Dim blnUpdate As Boolean = False
        Dim UpdateStandardom As Boolean



        ' With PonechatPovodne "1", a row whose code is "A" keeps its original: a copy with the
        ' new values is inserted, and the original is then marked "D". Any other value, or any
        ' other code, updates in place.
        If PonechatPovodne = "1" Then
            Try
                Dim v As New Vstup
                ' Uses a separate instance on the same mDbConn, so this object's WhereString and
                ' cisDataTable stay untouched. The insert and delete also share the caller's
                ' transaction.
                Dim voOp As New VstupOp
                voOp.Init(mDbConn, False)
                voOp.WhereString = "IDVstup = " & IDVstup

                ' The helper was built with the parameterless constructor, so CreateCisObj reads
                ' only the base dsVstup columns here.
                voOp.LoadData()
                ' If the row is missing, nothing changes, UpdateStandardom stays False and the
                ' method returns False.
                If voOp.cisDataTable.Rows.Count = 1 Then
                    v = voOp.CreateCisObj(voOp.cisDataTable.Rows.Item(0))
                    If v.KodSposobSnim = "A" Then
                        'aktualne zamestnanec je metoda a zmeni sa manualne potom ju vytvaram s metodou M a vymazem povodny zaznam
                        v.KodSposobSnim = "M"
                        v.ZmenaVstup = ZmenaOsCislo
                        v.Prerusenie = KodNovePrer
                        Dim newId As Integer
                        ' The copy keeps OsCislo, date, time, Snimac and KartaZam. INSERT ignores
                        ' v.IDVstup, so the copy gets a fresh id in newId.
                        voOp.InsertRecord(v, newId)
                        ' The original is marked only after the insert succeeded. If the insert
                        ' throws, the original stays unchanged.
                        voOp.DeleteRecordID(IDVstup, "1", ZmenaOsCislo)

                    Else
                        UpdateStandardom = True
                    End If


                End If
                voOp = Nothing

            Catch ExSql As SqlException
                Dim strErrorText As String = ExSql.Message
                Dim strErrorMod As String = CN & "-UpdateKodPrerusX"
                Throw New CDSException(strErrorText, ExSql, strErrorMod)

            Catch Ex As Exception
                Dim strErrorText As String = Ex.Message
                Dim strErrorMod As String = CN & "-UpdateKodPrerusX"
                Throw New CDSException(strErrorText, Ex, strErrorMod)

            End Try

        Else
            UpdateStandardom = True
        End If

        ' The in-place path sets KodSposobSnim to "M" whatever the previous code was.
        If UpdateStandardom Then
            strSQL = "UPDATE " & mTableName &
                 " SET Prerusenie=@Prerusenie,KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " &
                 " WHERE IDVstup = " & IDVstup
            Dim cmDB = New SqlCommand(strSQL, mDbConn.DBConnMSS)
            cmDB.Parameters.Add("@Prerusenie", KodNovePrer)
            cmDB.Parameters.Add("@KodSposobSnim", "M")
            cmDB.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            Try
                If (Not mDbConn.DBTransMSS Is Nothing) Then
                    cmDB.Transaction = mDbConn.DBTransMSS
                End If
                cmDB.ExecuteNonQuery()
                blnUpdate = True

            Catch ExSql As SqlException
                Dim strErrorText As String = ExSql.Message
                Dim strErrorMod As String = CN & "-UpdateKodPrerus"
                Throw New CDSException(strErrorText, ExSql, strErrorMod)

            Catch Ex As Exception
                Dim strErrorText As String = Ex.Message
                Dim strErrorMod As String = CN & "-UpdateKodPrerus"
                Throw New CDSException(strErrorText, Ex, strErrorMod)

            End Try
            cmDB = Nothing
        End If

        Return blnUpdate
    End Function

    ''' <summary>
    ''' Renames a Snimac code on every row that holds povodnyKod. Rows with a NULL Snimac never
    ''' match an equality test, and it returns True even when no row changes.
    ''' </summary>
    Public Function UpdateKodSnimac(ByVal povodnyKod As String, ByVal novyKod As String) As Boolean


        Dim strSQL As String
        Dim blnUpdate As Boolean = False


        strSQL = "UPDATE " & mTableName & " SET Snimac=@NovyKod  " & _
            " WHERE Snimac = @PovKod"

        Dim cmDB = New SqlCommand(strSQL, mDbConn.DBConnMSS)
        cmDB.Parameters.Add("@NovyKod", novyKod)
        cmDB.Parameters.Add("@PovKod", povodnyKod)


        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If
            cmDB.ExecuteNonQuery()
            blnUpdate = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-UpdateKodSnimac"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-UpdateKodSnimac"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnUpdate
    End Function

    ''' <summary>
    ''' Moves VstupCas by one hour on the given date for rows whose time lies strictly between CasOd
    ''' and CasDo. For example, with Vpred True, CasOd 02:00 and CasDo 03:00, 02:30 becomes 03:30,
    ''' while 02:00 and 03:00 stay put.
    ''' </summary>
    Public Function KorekciaZLcas(ByVal Datum As Date, ByVal CasOd As Date, ByVal CasDo As Date, ByVal Vpred As Boolean, ByVal Term As String) As Boolean

        Dim strSQL As String
        Dim cmDB As SqlCommand
        Dim blnUpdate As Boolean = False
        Dim VpredS As String

        ' The sign string goes straight into DATEADD: "1" moves forward and "-1" moves back.
        If Vpred Then VpredS = "1" Else VpredS = "-1"



        ' Each time bound pairs a fixed date prefix with the short time text of CasOd or CasDo.
        ' Rows stored as that prefix with 23:59:00 are never shifted.
        strSQL = "UPDATE " & mTableName & " SET VstupCas = DATEADD( hour, " & VpredS & " , VstupCas)  " & _
                 "where VstupDat = '" & MakeSQLDateFormat(Datum) & "' " & _
                 "and VstupCas > '" & _
                 "18991230 " & CasOd.ToShortTimeString & "' AND  VstupCas < '18991230 " & CasDo.ToShortTimeString & "' " & _
                 "AND  VstupCas <> '18991230 23:59:00' "
        ' An empty Term shifts rows from all readers. Otherwise Term is a comma list, for example
        ' "01,02" gives AND Snimac IN ('01','02'). Items are not trimmed, so "01, 02" would look
        ' for ' 02'.
        If Term <> "" Then
            Dim x() As String
            Dim str As String = ""
            Dim Zam As Integer

            x = Split(Term, ",")

            For Zam = 0 To x.Length - 1
                If str <> "" Then str = str & ","
                ' Doubling single quotes keeps each item inside its SQL string literal.
                str = str & "'" & x(Zam).Replace("'", "''") & "'"
            Next
            strSQL = strSQL & " AND Snimac IN (" & str & ")"
        End If


        cmDB = New SqlCommand(strSQL, mDbConn.DBConnMSS)
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If
            cmDB.ExecuteNonQuery()
            blnUpdate = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            ' Errors from this method carry the tag VstupOp-UpdateRecord.
            Dim strErrorMod As String = CN & "-UpdateRecord"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-UpdateRecord"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnUpdate
    End Function

    ''' <summary>
    ''' Handles one row by IDVstup. With PonechatPovodne "1" it marks the row "D" and stores
    ''' ZmenaOsCislo; with any other value it removes the row.
    ''' </summary>
    Public Function DeleteRecordID(ByVal IDVstup As Integer, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False

        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            ' The marked row stays in dsVstup, so any reader that must skip it has to filter on
            ' KodSposobSnim.
            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & _
                 " SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " & _
                 " WHERE IDVstup = " & IDVstup


                cmDB.Parameters.Add("@KodSposobSnim", "D")
                cmDB.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            Else
                strSQL = "DELETE FROM dsVstup WHERE IDVstup = " & IDVstup
            End If

            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-DeleteRecordID"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-DeleteRecordID"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function
    ''' <summary>
    ''' Sets one row to KodSposobSnim "M" and records ZmenaOsCislo, whatever its code was before. It
    ''' returns True even when no row matches.
    ''' </summary>
    Public Function SchvalPlanovaneID(ByVal IDVstup As Integer, ByVal ZmenaOsCislo As String) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False

        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If


            strSQL = "UPDATE " & mTableName &
                 " SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " &
                 " WHERE IDVstup = " & IDVstup


            cmDB.Parameters.Add("@KodSposobSnim", "M")
            cmDB.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)


            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-SchvalPlanovaneID"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-SchvalPlanovaneID"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function

    ''' <summary>
    ''' Works on every row of dVstup.OsCislo on dVstup.VstupDat whose code is "L". The time in
    ''' dVstup is ignored. PonechatPovodne chooses between marking "D" and deleting.
    ''' </summary>
    Public Function DeletePlanovanePodlaOsCisloDatum(ByVal dVstup As Vstup, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False
        Dim strWhere As String
        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            strWhere = "OsCislo = @OsCislo AND VstupDat = '" & MakeSQLDateFormat(dVstup.VstupDat) & "'"
            strWhere = strWhere & " AND KodSposobSnim='L'"
            ' OsCislo & "" turns a missing value into "", so the parameter always gets a string.
            cmDB.Parameters.Add("@OsCislo", dVstup.OsCislo & "")

            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName &
                 " SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " &
                 " WHERE " & strWhere


                cmDB.Parameters.Add("@KodSposobSnim", "D")
                cmDB.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            Else
                strSQL = "DELETE FROM dsVstup WHERE " & strWhere
            End If


            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            ' Errors here carry the tag VstupOp-DeleteRecordPodlaOsCisloDatumCas.
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumCas"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumCas"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function
    ''' <summary>
    ''' Matches a person and day, plus the exact time when one is given, with no filter on
    ''' KodSposobSnim. PonechatPovodne chooses between marking "D" and deleting.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisloDatumCas(ByVal dVstup As Vstup, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False
        Dim strWhere As String
        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If
            ' CDate(Nothing) is the default Date value. A Vstup whose VstupCas is left at that
            ' default hits every row of that person on that day.
            If (dVstup.VstupCas = CDate(Nothing)) Then
                strWhere = "OsCislo = @OsCislo AND VstupDat = '" & MakeSQLDateFormat(dVstup.VstupDat) & "'"
            Else
                ' The time text from OnlyTimeDB is placed inside quotes, so the stored VstupCas
                ' must equal it exactly.
                strWhere = "OsCislo = @OsCislo AND VstupDat = '" & MakeSQLDateFormat(dVstup.VstupDat) & "' AND VstupCas = '" & OnlyTimeDB(dVstup.VstupCas) & "'"
            End If
            cmDB.Parameters.Add("@OsCislo", dVstup.OsCislo & "")

            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & _
                " SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " & _
                " WHERE " & strWhere


                cmDB.Parameters.Add("@KodSposobSnim", "D")
                cmDB.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)

            Else
                strSQL = "DELETE FROM dsVstup WHERE " & strWhere
            End If


            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumCas"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumCas"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function

    ''' <summary>
    ''' Removes every dsVstup row of the person. There is no keep option and no date limit.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCislo(ByVal OsCislo As String) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False
        Dim strWhere As String
        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            strWhere = "OsCislo = @OsCislo"
            cmDB.Parameters.Add("@OsCislo", OsCislo & "")


            strSQL = "DELETE FROM dsVstup WHERE " & strWhere
            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCislo"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCislo"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function

    ''' <summary>
    ''' Removes one person's rows for one day, but only those with KodSposobSnim "C". Other codes on
    ''' that day stay.
    ''' </summary>
    Public Function DeleteRecordPodlaOsCisloDatumPokrCD(ByVal oscislo As String, ByVal datum As Date) As Boolean

        Dim strSQL As String
        Dim cmDB As New SqlCommand
        Dim blnDelete As Boolean = False
        Dim strWhere As String
        cmDB.Connection = mDbConn.DBConnMSS
        Try
            If (Not mDbConn.DBTransMSS Is Nothing) Then
                cmDB.Transaction = mDbConn.DBTransMSS
            End If

            strWhere = "OsCislo = @OsCislo AND VstupDat = '" & MakeSQLDateFormat(datum) & "' AND KodSposobSnim='C'"
            cmDB.Parameters.Add("@OsCislo", oscislo & "")

            strSQL = "DELETE FROM dsVstup WHERE " & strWhere
            cmDB.CommandText = strSQL
            cmDB.ExecuteNonQuery()
            blnDelete = True

        Catch ExSql As SqlException
            Dim strErrorText As String = ExSql.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumPokrCD"
            Throw New CDSException(strErrorText, ExSql, strErrorMod)

        Catch Ex As Exception
            Dim strErrorText As String = Ex.Message
            Dim strErrorMod As String = CN & "-DeleteRecordPodlaOsCisloDatumPokrCD"
            Throw New CDSException(strErrorText, Ex, strErrorMod)

        End Try

        cmDB = Nothing

        Return blnDelete
    End Function

    ''' <summary>
    ''' Builds a 1-based VB Collection with one Vstup per row of cisDataTable, filled by the base
    ''' class. CreateCisObj decides which columns each row must contain.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim c As New Collection
        For Each dr As DataRow In cisDataTable.Rows
            Dim vstupObj As Vstup = CType(CreateCisObj(dr), Vstup)
            c.Add(vstupObj)
        Next
        Return c
    End Function


    ''' <summary>
    ''' The flag is stored before ClassSQL runs, and the two SELECT texts are built once here.
    ''' </summary>
    Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
        'nastavenie SQL prikazov
        mTableName = "dsVstup"
        mOrderString = ""
        mWhereString = ""
        mNacitatDoplneneStlpce = NacitatDoplneneStlpce


        SQLOp = ClassSQL()
        SQLPSOp = ClassSQLPS()
    End Sub

    ''' <summary>
    ''' Leaves the flag False and SQLOp and SQLPSOp as Nothing. UpdateKodPrerus uses this form for
    ''' its helper instance.
    ''' </summary>
    Public Sub New()
        'nastavenie SQL prikazov
        mTableName = "dsVstup"
        mOrderString = ""
        mWhereString = ""

    End Sub

    ''' <summary>
    ''' Joins each dsVstup row (d) to its dsPrerusenie row (p), its person (z) and the person in
    ''' ZmenaVstup (zz). Left joins keep rows that have no match. PriezviskoMeno joins titles and
    ''' names with NULL read as "" and trims the ends, so Titul_p NULL, Priezvisko 'A', Meno 'B' and
    ''' Titul_z NULL give 'A B'. There is no WHERE clause, so callers append one.
    ''' </summary>
    Private Function ClassSQL() As String
        Return "SELECT d.*, p.NazovPrerus as NazovPrerus, p.CelodenneAN, p.DalsiDen, p.SkratkaPrerus, " &
                     "z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, z.KodOrg, z.KodSkup, " &
                      " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, " &
                         " rtrim(ltrim(isnull(zz.Titul_p,'') + ' ' +  isnull(zz.Priezvisko,'') + ' ' + isnull(zz.Meno,'') + ' ' + isnull(zz.Titul_z,''))) as PriezviskoMenoZmena " &
                " FROM dsVstup d  " &
                  " left join dsPrerusenie p on (p.KodPrerus=d.Prerusenie)  " &
                  " left join dsZamestnanec z on (z.OsCislo=d.OsCislo)  " &
                  " left join dsZamestnanec zz on (zz.OsCislo=d.ZmenaVstup) "
    End Function

    ''' <summary>
    ''' Extends the ClassSQL columns with psVstupPS (xd), matched on OsCislo, VstupCas and VstupDat,
    ''' and with psAccess. SnimacMAS puts two spaces for each NULL part. NAZOVSNIMAC takes
    ''' AccessPar1 for '00', AccessPar2 for '01' and '' otherwise. If several xd rows match, the d
    ''' row repeats.
    ''' </summary>
    Private Function ClassSQLPS() As String
        Return "SELECT d.*, p.NazovPrerus as NazovPrerus, p.CelodenneAN, p.DalsiDen, p.SkratkaPrerus, " &
                     "z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, z.KodOrg, z.KodSkup, " &
                      " isnull(xd.Master, '  ') + ' ' +  isnull(xd.Access, '  ') + ' ' + isnull(xd.Snimac,'  ') as SnimacMAS,  " &
                      " acc.NazovAccess, " &
                       " ""NAZOVSNIMAC"" = CASE xd.Snimac " &
                                  " WHEN '00' THEN  AccessPar1 " &
                                  " WHEN '01' THEN  AccessPar2 " &
                                  " else ''" &
                             "     End," &
                      "  rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, " &
                         " rtrim(ltrim(isnull(zz.Titul_p,'') + ' ' +  isnull(zz.Priezvisko,'') + ' ' + isnull(zz.Meno,'') + ' ' + isnull(zz.Titul_z,''))) as PriezviskoMenoZmena " &
                " FROM dsVstup d  " &
                  " left join dsPrerusenie p on (p.KodPrerus=d.Prerusenie)  " &
                  " left join dsZamestnanec z on (z.OsCislo=d.OsCislo)  " &
                  " left join dsZamestnanec zz on (zz.OsCislo=d.ZmenaVstup)  " &
                  " left join psVstupPS xd on (d.OsCislo=xd.OsCislo AND d.VstupCas=xd.VstupCas AND d.VstupDat=xd.VstupDat)  " &
                  " left join psAccess acc on (acc.IDMaster=xd.Master AND acc.Access=xd.Access) "
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

    End Function
End Class
