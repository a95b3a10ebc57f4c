''' <summary>
''' Maps rows of the dsZamPripl table to ZamPripl objects and writes them back, on the connection
''' and optional transaction held in mDbConn. Reading goes through CreateCisObj, which turns NULL
''' columns into sentinels: DateTime.MinValue, Double.MinValue, -1 or an empty string. Writing goes
''' through InsertRecord and UpdateRecord, which both fill their parameters with
''' DoplnenieParametrov, which turns those sentinels back into NULL. OpravaPriplatku chains a
''' delete, a bulk end-date update and an insert to place a new record into an employee's timeline.
''' SQLop and SQLZamop return joined SELECT texts that callers can load.
''' </summary>
Public Class ZamPriplOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix for the source tag of every CDSException thrown here, so a wrapped error names both
    ''' this class and the method it came from.
    ''' </summary>
    Private Const CN As String = "ZamPriplOp"

    'Create record
    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Create clasic Object 
    ''</summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        '--------------------------------------------------------------------------------------- 
        Dim ctmp As ZamPripl
        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception

        Try
            ctmp = New ZamPripl

            ' A NULL key becomes -1, so an object built from a row without an identity can still
            ' be told apart from a stored one.
            If r.Item("IDZamPripl") Is DBNull.Value Then
                ctmp.IDZamPripl = -1
            Else
                ctmp.IDZamPripl = r.Item("IDZamPripl")
            End If

            ' Appending an empty string turns a DBNull into "", so these text properties never
            ' hold a null after reading.
            ctmp.KodPrerus = r.Item("KodPrerus") & ""
            ctmp.OsCislo = r.Item("OsCislo") & ""

            ' NULL dates become DateTime.MinValue, and DoplnenieParametrov maps exactly that value
            ' back to NULL. A nullable date therefore survives a read and write round trip
            ' unchanged.
            If r.Item("DatZamPriplOd") Is DBNull.Value Then
                ctmp.DatZamPriplOd = DateTime.MinValue
            Else
                ctmp.DatZamPriplOd = r.Item("DatZamPriplOd")
            End If

            If r.Item("DatZamPriplDo") Is DBNull.Value Then
                ctmp.DatZamPriplDo = DateTime.MinValue
            Else
                ctmp.DatZamPriplDo = r.Item("DatZamPriplDo")
            End If

            If r.Item("ZamPriplOd") Is DBNull.Value Then
                ctmp.ZamPriplOd = DateTime.MinValue
            Else
                ctmp.ZamPriplOd = r.Item("ZamPriplOd")
            End If

            If r.Item("ZamPriplDo") Is DBNull.Value Then
                ctmp.ZamPriplDo = DateTime.MinValue
            Else
                ctmp.ZamPriplDo = r.Item("ZamPriplDo")
            End If

            If r.Item("ZamPriplMin") Is DBNull.Value Then
                ctmp.ZamPriplMin = DateTime.MinValue
            Else
                ctmp.ZamPriplMin = r.Item("ZamPriplMin")
            End If

            If r.Item("ZamPriplMax") Is DBNull.Value Then
                ctmp.ZamPriplMax = DateTime.MinValue
            Else
                ctmp.ZamPriplMax = r.Item("ZamPriplMax")
            End If

            ' Double.MinValue is negative, and DoplnenieParametrov sends any negative percentage
            ' as NULL, so a NULL percentage stays NULL when the object is saved again.
            If r.Item("ZamPriplPerc") Is DBNull.Value Then
                ctmp.ZamPriplPerc = Double.MinValue
            Else
                ctmp.ZamPriplPerc = r.Item("ZamPriplPerc")
            End If

            ' The first three characters of this column are split into three one-character flags.
            ' For "101", ZamPriplVyhNocna is "1", ZamPriplVyhPripocitatKOdpr is "0" and
            ' ZamPriplVyhOdpocitatOdpr is "1". For "10", the third flag is not assigned at all,
            ' and an empty string leaves all three untouched.
            ctmp.ZamPriplVyhDen = r.Item("ZamPriplVyhDen") & ""

            If Len(ctmp.ZamPriplVyhDen) > 0 Then
                ctmp.ZamPriplVyhNocna = Mid(ctmp.ZamPriplVyhDen, 1, 1)
            End If

            If Len(ctmp.ZamPriplVyhDen) > 1 Then
                ctmp.ZamPriplVyhPripocitatKOdpr = Mid(ctmp.ZamPriplVyhDen, 2, 1)
            End If

            If Len(ctmp.ZamPriplVyhDen) > 2 Then
                ctmp.ZamPriplVyhOdpocitatOdpr = Mid(ctmp.ZamPriplVyhDen, 3, 1)
            End If

            ctmp.ZamPriplTyp = r.Item("ZamPriplTyp") & ""
            ctmp.ZamPriplZaok = r.Item("ZamPriplZaok") & ""
            ctmp.ZamPriplPovPrest = r.Item("ZamPriplPovPrest") & ""
            ctmp.ZamPriplKodPAM = r.Item("ZamPriplKodPAM") & ""


        Catch LocExSql
            ' SQL errors are caught before the general Exception handler, but both are rethrown
            ' wrapped in CDSException with the same tag, so callers only ever see that type from
            ' this block.
            Throw New CDSException(LocExSql.Message, LocExSql, CN + "-CreateCisObj")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, CN + "-CreateCisObj")
        End Try

        ' ctmp is returned only when no exception occurred, because every failure above rethrows.
        Return ctmp
    End Function

    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Delete Record
    ''</summary>
    ''<param name="o">Object of CISTYP types</param> 
    ''<returns>
    ''    true if success
    ''</returns>
    '-------------------------------------------------------------------------------------------
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        '--------------------------------------------------------------------------------------- 
        Dim bolOK As Boolean = False
        Dim cmdDelete As New SqlClient.SqlCommand
        Dim strSQL As String
        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception

        ' The command always runs on the shared MSS connection. It joins the open transaction only
        ' when one exists, so a caller's rollback also undoes this delete.
        cmdDelete.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmdDelete.Transaction = mDbConn.DBTransMSS
            End If

            ' This statement names the table literally instead of using mTableName. The key is
            ' read late-bound from o, so any object exposing IDZamPripl is accepted.
            strSQL = "DELETE FROM dsZamPripl " _
                 & " WHERE IDZamPripl =" & o.IDZamPripl

            cmdDelete.CommandText = strSQL
            cmdDelete.ExecuteNonQuery()
            bolOK = True
        Catch LocExSql
            Throw New CDSException(LocExSql.Message, LocExSql, CN + "-DeleteRecord")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, CN + "-DeleteRecord")
        End Try

        cmdDelete = Nothing
        ' bolOK can only come back True, because every failure path throws instead of returning
        ' False.
        Return bolOK
    End Function

    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Delete Record podla OSCislo
    ''</summary>
    ''<returns>
    ''    true if success
    ''</returns>
    '-------------------------------------------------------------------------------------------
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        '--------------------------------------------------------------------------------------- 
        Dim bolOK As Boolean = False
        Dim cmdDelete As New SqlClient.SqlCommand
        Dim strSQL As String
        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception

        cmdDelete.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmdDelete.Transaction = mDbConn.DBTransMSS
            End If

            ' The delete removes every row of the employee, not just one record. If OsCislo is
            ' Nothing, it is sent as an empty string, so only rows with an empty OsCislo would
            ' match.
            strSQL = "DELETE FROM " & mTableName _
                 & "  WHERE OsCislo = @OsCislo"

            cmdDelete.CommandText = strSQL
            cmdDelete.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))
            cmdDelete.ExecuteNonQuery()
            bolOK = True
        Catch LocExSql
            Throw New CDSException(LocExSql.Message, LocExSql, CN + "-DeleteRecordPodlaOSCisla")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, CN + "-DeleteRecordPodlaOSCisla")
        End Try

        cmdDelete = Nothing
        Return bolOK
    End Function


    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Insert new record
    ''</summary>
    ''<param name="o">ZamPripl Object</param>
    ''<returns>
    ''   true if success
    ''</returns>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        '---------------------------------------------------------------------------------------
        Dim strSQL As String
        Dim bolOK As Boolean
        Dim cmdInsert As SqlClient.SqlCommand
        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception

        ' The identity produced by the INSERT is read back in the same batch with
        ' SCOPE_IDENTITY(), so no trigger or other session can change the value returned.
        strSQL = "INSERT INTO " & mTableName &
                 " ( KodPrerus, OsCislo, DatZamPriplOd, DatZamPriplDo, ZamPriplOd, ZamPriplDo, ZamPriplMin, ZamPriplMax, ZamPriplVyhDen," &
                 " ZamPriplTyp, ZamPriplZaok, ZamPriplPovPrest, ZamPriplPerc, ZamPriplKodPAM) VALUES(" &
                 " @KodPrerus, @OsCislo, @DatZamPriplOd, @DatZamPriplDo, @ZamPriplOd, @ZamPriplDo, @ZamPriplMin, @ZamPriplMax, @ZamPriplVyhDen," &
                 " @ZamPriplTyp, @ZamPriplZaok, @ZamPriplPovPrest, @ZamPriplPerc, @ZamPriplKodPAM);" _
                 & "SELECT SCOPE_IDENTITY() FROM " & mTableName

        bolOK = False
        cmdInsert = New SqlClient.SqlCommand
        cmdInsert.Connection = mDbConn.DBConnMSS
        cmdInsert.CommandText = strSQL

        ' Parameters are filled outside the Try block, so an error in DoplnenieParametrov, for
        ' example o not being a ZamPripl, reaches the caller unwrapped. Passing True adds the
        ' @OsCislo parameter, which only the INSERT text uses.
        DoplnenieParametrov(cmdInsert, o, True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmdInsert.Transaction = mDbConn.DBTransMSS
            End If

            ' ExecuteScalar returns the first column of the first result row, here the new
            ' identity. It is converted implicitly to Integer and written back to the caller
            ' through the ByRef ID.
            ID = cmdInsert.ExecuteScalar()

            bolOK = True
        Catch LocExSql
            Throw New CDSException(LocExSql.Message, LocExSql, CN + "-InsertRecord")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, CN + "-InsertRecord")
        End Try

        cmdInsert = Nothing
        Return bolOK
    End Function

    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Update record
    ''</summary>
    ''<returns>
    ''   true if success
    ''</returns>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        '---------------------------------------------------------------------------------------
        Dim strSQL As String
        Dim bolOK As Boolean
        Dim cmdInsert As SqlClient.SqlCommand

        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception

        ' OsCislo is not in the SET list, so an update never moves a record to another employee.
        ' The key is concatenated from o.IDZamPripl.
        strSQL = "UPDATE " & mTableName _
                 & " SET KodPrerus=@KodPrerus,DatZamPriplOd=@DatZamPriplOd,DatZamPriplDo=@DatZamPriplDo,ZamPriplOd=@ZamPriplOd," &
                 "ZamPriplDo=@ZamPriplDo,ZamPriplMin=@ZamPriplMin,ZamPriplMax=@ZamPriplMax,ZamPriplVyhDen=@ZamPriplVyhDen," &
                 "ZamPriplTyp=@ZamPriplTyp,ZamPriplZaok=@ZamPriplZaok,ZamPriplPovPrest=@ZamPriplPovPrest,ZamPriplPerc=@ZamPriplPerc," &
                  "ZamPriplKodPAM=@ZamPriplKodPAM " _
                 & "WHERE IDZamPripl =" & o.IDZamPripl

        bolOK = False
        cmdInsert = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        ' False skips @OsCislo, matching the UPDATE text, which has no such placeholder.
        DoplnenieParametrov(cmdInsert, o, False)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmdInsert.Transaction = mDbConn.DBTransMSS
            End If
            cmdInsert.ExecuteNonQuery()
            bolOK = True
        Catch LocExSql
            Throw New CDSException(LocExSql.Message, LocExSql, CN + "-UpdateRecord")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, CN + "-UpdateRecord")
        End Try

        cmdInsert = Nothing
        Return bolOK

    End Function

    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    DoplnenieParametrov
    ''</summary>
    ''<param name="o">ZamPripl Object</param>
    ''<returns>
    ''   none
    ''</returns>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As ZamPripl, ByVal Insert As Boolean)
        '---------------------------------------------------------------------------------------

        If Insert Then
            ' Only the INSERT statement has an @OsCislo placeholder, so the parameter is added
            ' only when Insert is True.
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
        End If

        cmd.Parameters.Add("@KodPrerus", o.KodPrerus)

        ' DateTime.MinValue is the "no value" sentinel set by CreateCisObj, and it is written as
        ' NULL. Any other date is sent whole.
        If o.DatZamPriplOd = DateTime.MinValue Then
            cmd.Parameters.Add("@DatZamPriplOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@DatZamPriplOd", o.DatZamPriplOd)
        End If
        If o.DatZamPriplDo = DateTime.MinValue Then
            cmd.Parameters.Add("@DatZamPriplDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@DatZamPriplDo", o.DatZamPriplDo)
        End If

        If o.ZamPriplOd = DateTime.MinValue Then
            cmd.Parameters.Add("@ZamPriplOd", DBNull.Value)
        Else
            ' The four time-of-day fields pass through CGlobalLibrary.OnlyTimeDB before being
            ' stored, while the two DatZamPripl dates are sent unchanged.
            cmd.Parameters.Add("@ZamPriplOd", CGlobalLibrary.OnlyTimeDB(o.ZamPriplOd))
        End If
        If o.ZamPriplDo = DateTime.MinValue Then
            cmd.Parameters.Add("@ZamPriplDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplDo", CGlobalLibrary.OnlyTimeDB(o.ZamPriplDo))
        End If

        If o.ZamPriplMin = DateTime.MinValue Then
            cmd.Parameters.Add("@ZamPriplMin", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplMin", CGlobalLibrary.OnlyTimeDB(o.ZamPriplMin))
        End If
        If o.ZamPriplMax = DateTime.MinValue Then
            cmd.Parameters.Add("@ZamPriplMax", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplMax", CGlobalLibrary.OnlyTimeDB(o.ZamPriplMax))
        End If

        ' An empty string is stored as NULL. CreateCisObj turns NULL back into "", so the pair is
        ' symmetric.
        If o.ZamPriplVyhDen = "" Then
            cmd.Parameters.Add("@ZamPriplVyhDen", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplVyhDen", o.ZamPriplVyhDen)
        End If

        If o.ZamPriplTyp = "" Then
            cmd.Parameters.Add("@ZamPriplTyp", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplTyp", o.ZamPriplTyp)
        End If

        If o.ZamPriplZaok = "" Then
            cmd.Parameters.Add("@ZamPriplZaok", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplZaok", o.ZamPriplZaok)
        End If

        If o.ZamPriplPovPrest = "" Then
            cmd.Parameters.Add("@ZamPriplPovPrest", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplPovPrest", o.ZamPriplPovPrest)
        End If

        ' Any negative percentage, including the Double.MinValue sentinel, is stored as NULL. Zero
        ' and positive values are stored as given.
        If o.ZamPriplPerc < 0.0 Then
            cmd.Parameters.Add("@ZamPriplPerc", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplPerc", o.ZamPriplPerc)
        End If

        If o.ZamPriplKodPAM = "" Then
            cmd.Parameters.Add("@ZamPriplKodPAM", DBNull.Value)
        Else
            cmd.Parameters.Add("@ZamPriplKodPAM", o.ZamPriplKodPAM)
        End If

    End Sub

    ''' <summary>
    ''' Inserts IP as a new record for employee OsCislo. When UkocIne is True, it first clears that
    ''' employee's overlapping records so the new one takes over from its start date. IP is
    ''' modified: OsCislo is overwritten and IDZamPripl receives the new key.
    ''' </summary>
    Public Function OpravaPriplatku(ByVal OsCislo As String, ByVal IP As ZamPripl, ByVal UkocIne As Boolean) As Boolean
        Dim temStr As String
        Dim tempComm As SqlClient.SqlCommand
        Dim obj As New ZamPriplOp
        Dim dtb As New DataTable
        Dim bOK As Boolean
        Dim LocExSql As SqlClient.SqlException
        Dim LocEx As Exception
        Dim IDzmen As Integer
        Dim cmd As SqlClient.SqlCommand
        Dim Row As DataRow

        ' A second ZamPriplOp is initialised on the same mDbConn, so its LoadData and InsertRecord
        ' share this connection and transaction.
        obj.TableName = "dsZamPripl"
        obj.Init(mDbConn, False)

        If UkocIne Then
            'ukoncit vsetko za dat od
            temStr = "DELETE dsZamPripl  WHERE OsCislo = @OsCislo" _
                                       & " AND (DatZamPriplOd>='" & CGlobalLibrary.MakeSQLDateFormat(IP.DatZamPriplOd) & "')"
            tempComm = New System.Data.SqlClient.SqlCommand
            tempComm.Connection = mDbConn.DBConnMSS
            Try
                If Not mDbConn.DBTransMSS Is Nothing Then
                    tempComm.Transaction = mDbConn.DBTransMSS
                End If

                tempComm.CommandText = temStr
                tempComm.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))
                tempComm.ExecuteNonQuery()
                bOK = True
            Catch LocExSql
                Throw New CDSException(LocExSql.Message, LocExSql, "ZamPriplOp-OpravaPriplatku1")
            Catch LocEx
                Throw New CDSException(LocEx.Message, LocEx, "ZamPriplOp-OpravaPriplatku1")
            End Try

            tempComm = Nothing

            'hladat aj datepo
            temStr = "SELECT IDZamPripl FROM dsZamPripl WHERE OsCislo = '" & Replace(OsCislo, "'", "''") _
                & "' AND  ((DatZamPriplDo IS NULL) OR (DatZamPriplDo IS NOT NULL  AND  DatZamPriplDo>='" & CGlobalLibrary.MakeSQLDateFormat(IP.DatZamPriplOd) & "'))"

            bOK = False
            Try
                obj.LoadData(temStr)
                dtb = obj.cisDataTable
                For Each Row In dtb.Rows()
                    IDzmen = Row.Item("IDZamPripl")
                    cmd = New SqlClient.SqlCommand
                    cmd.Connection = mDbConn.DBConnMSS
                    If Not mDbConn.DBTransMSS Is Nothing Then
                        cmd.Transaction = mDbConn.DBTransMSS
                    End If
                    temStr = "UPDATE dsZamPripl SET DatZamPriplDo=@DatZamPriplDo WHERE IDZamPripl =" & IDzmen
                    cmd.CommandText = temStr
                    ' Each found record is closed one day before the new start. If the new record
                    ' starts on day D, they now end on D minus one day, so no two records overlap.
                    cmd.Parameters.Add("@DatZamPriplDo", DateAdd(DateInterval.Day, -1, IP.DatZamPriplOd))
                    cmd.ExecuteNonQuery()
                    cmd = Nothing
                Next
                bOK = True
            Catch LocExSql
                Throw New CDSException(LocExSql.Message, LocExSql, "ZamPriplOp-OpravaPriplatku2")
            Catch LocEx
                Throw New CDSException(LocEx.Message, LocEx, "ZamPriplOp-OpravaPriplatku2")
            End Try
        End If

        Try
            ' OsCislo is copied into IP before the insert. IP.IDZamPripl is passed to a ByRef
            ' parameter, so Visual Basic writes the new identity back into the property once
            ' InsertRecord returns.
            IP.OsCislo = OsCislo
            obj.InsertRecord(IP, IP.IDZamPripl)
            bOK = True
        Catch LocExSql
            Throw New CDSException(LocExSql.Message, LocExSql, "ZamPriplOp-OpravaPriplatku3")
        Catch LocEx
            Throw New CDSException(LocEx.Message, LocEx, "ZamPriplOp-OpravaPriplatku3")
        End Try

        tempComm = Nothing

        ' The result is True whenever the insert was reached, because every failing step throws
        ' rather than leaving bOK False.
        Return bOK
    End Function

    ''---------------------------------------------------------------------------------------
    ''<summary>
    ''    Filling collection  
    ''</summary>
    ''<returns>
    ''   Filledcollection or nothing
    ''</returns>
    '-------------------------------------------------------------------------------------------
    Public Overrides Function CreateCisCollection() As Collection
        '--------------------------------------------------------------------------------------- 
        Dim ct As Collection = New Collection
        Dim row As DataRow
        Dim cisObj As ZamPripl

        ' Reads whatever cisDataTable currently holds, so data must be loaded first; an empty
        ' table yields an empty Collection. Each row goes through CreateCisObj, so the NULL
        ' sentinels apply here too.
        For Each row In cisDataTable.Rows
            cisObj = CType(CreateCisObj(row), ZamPripl)
            ct.Add(cisObj)
        Next

        Return ct
    End Function

    Public Function SQLop() As String
        ' The LEFT JOIN keeps records whose KodPrerus has no match in dsPrerusenie; their
        ' NazovPrerus and SkratkaPrerus come back as NULL.
        Return "SELECT dsZamPripl.*, dsPrerusenie.NazovPrerus, dsPrerusenie.SkratkaPrerus FROM dsZamPripl LEFT JOIN dsPrerusenie on dsZamPripl.KodPrerus = dsPrerusenie.KodPrerus "
    End Function

    Public Function SQLZamop() As String
        ' Titles, surname and first name are joined with spaces. isnull replaces missing parts
        ' with "", and the outer trims remove the spaces left at the ends when the outer parts are
        ' empty.
        Return "SELECT dsZamPripl.*, dsPrerusenie.NazovPrerus, dsPrerusenie.SkratkaPrerus, " _
            + " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno " _
            + "FROM dsZamPripl LEFT JOIN dsPrerusenie on dsZamPripl.KodPrerus = dsPrerusenie.KodPrerus " _
            + "LEFT JOIN dsZamestnanec z on dsZamPripl.OsCislo = z.OsCislo "
    End Function

    Public Sub New()
        ' mTableName set here is the table used by DeleteRecordPodlaOSCisla, InsertRecord and
        ' UpdateRecord. The ordering and filter strings start empty.
        mTableName = "dsZamPripl"
        mOrderString = ""
        mWhereString = ""
    End Sub

End Class
