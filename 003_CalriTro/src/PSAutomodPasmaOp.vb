' Maps rows of the psAutomodPasma table to PSAutomodPasma objects and back, and runs the select,
' insert, update, delete and change-check SQL for those rows through the connection held in
' mDbConn. Each row is keyed by IDAM plus Riadok, and InsertRecord numbers Riadok as one above the
' current maximum for that IDAM by calling GetMaxRiadok first. Every command joins
' mDbConn.DBTransMSS when it is set, so a caller can group several calls into one transaction. The
' Dni string is split into the single-character columns PO through NE, both in the SQL text and in
' CreateTableRow. Exceptions are rewrapped as CDSException tagged with the class and method name.
Imports System.Data.SqlClient

Public Class PSAutomodPasmaOp
    Inherits CBaseClass

    ''' <summary>
    ''' Prefix of the context string passed to each CDSException, for example
    ''' "PSAutomodPasmaOp-InsertRecord".
    ''' </summary>
    Const CN = "PSAutomodPasmaOp"

    ''' <summary>
    ''' Only builds the text; where and order are appended verbatim as SQL fragments, and an empty
    ''' string leaves out that clause. For example, SQLop("IDAM=5", "Riadok") yields the select
    ''' below followed by " WHERE IDAM=5 ORDER BY Riadok".
    ''' </summary>
    Public Function SQLop(Optional ByVal where As String = "", Optional ByVal order As String = "") As String
        Dim sSQL As String

        ' Each derived column is one character of Dni taken from positions 1 to 7. A Dni shorter
        ' than seven characters gives empty strings for the missing positions.
        sSQL = "Select psAutomodPasma.*, SUBSTRING(Dni,1,1) as PO, SUBSTRING(Dni,2,1) as UT, SUBSTRING(Dni,3,1) as ST, SUBSTRING(Dni,4,1) as SV, SUBSTRING(Dni,5,1) as PI, SUBSTRING(Dni,6,1) as SO, SUBSTRING(Dni,7,1) as NE from psAutomodPasma"

        If Not where = "" Then sSQL = sSQL & " WHERE " & where
        If Not order = "" Then sSQL = sSQL & " ORDER BY " & order

        Return sSQL
    End Function

    ''' <summary>
    ''' Copies one row, read by column name, into a new PSAutomodPasma; the derived PO to NE columns
    ''' are not read back.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim cisS As PSAutomodPasma
        Dim v_err As SqlException
        Dim CS As String

        Try
            cisS = New PSAutomodPasma
            cisS.IDAM = r("IDAM")
            cisS.Riadok = r("Riadok")
            ' Appending "" turns a DBNull into an empty string, so these text fields never hold
            ' DBNull. IDAM and Riadok are assigned as they are.
            cisS.CasOd = r("CasOd") & ""
            cisS.CasDo = r("CasDo") & ""
            cisS.Dni = r("Dni") & ""
            cisS.Pristup = r("Pristup") & ""

        Catch v_err
            'chyba SQL
            CS = CN & "-CreateCisObj"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-CreateCisObj"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        Return cisS
    End Function

    ''' <summary>
    ''' Fills the caller's row in place (r is ByRef and is also returned). PO to NE mirror the
    ''' SUBSTRING columns of SQLop, so an edited row has the same shape as a freshly loaded one.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Dim v_err As SqlException
        Dim CS As String

        Try

            r("IDAM") = o.IDAM
            r("Riadok") = o.Riadok
            r("CasOd") = o.CasOd
            r("CasDo") = o.CasDo
            r("Dni") = o.Dni
            r("Pristup") = o.Pristup
            ' Mid past the end of the string returns an empty string. For example, Dni "11" gives
            ' "1", "1" and then five empty strings.
            r("PO") = Mid(o.Dni, 1, 1)
            r("UT") = Mid(o.Dni, 2, 1)
            r("ST") = Mid(o.Dni, 3, 1)
            r("SV") = Mid(o.Dni, 4, 1)
            r("PI") = Mid(o.Dni, 5, 1)
            r("SO") = Mid(o.Dni, 6, 1)
            r("NE") = Mid(o.Dni, 7, 1)

        Catch v_err
            'chyba SQL
            CS = CN & "-CreateTableRow"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-CreateTableRow"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Returns 0 if unchanged, -1 if the times, days or access differ from the stored row, and -2 if
    ''' no row matches IDAM and Riadok.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        ' Starts at 0. Any differing field sets it to -1, and later matching fields never reset
        ' it.
        Dim ChangedV As Integer = 0
        'index
        '0 - unchanged
        '-1 - changed
        '-2 - record was deleted

        Dim CS, sSQL As String
        Dim v_err As SqlException
        Dim cmd As SqlCommand
        Dim rData As SqlDataReader

        sSQL = "SELECT * FROM psAutomodpasma WHERE IDAM=@IDAM AND Riadok=@Riadok"
        cmd = New SqlCommand(sSQL, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@IDAM", obj.IDAM)
        cmd.Parameters.AddWithValue("@Riadok", obj.Riadok)
        ' SqlClient requires a command on a connection with an open local transaction to carry
        ' that transaction; it also lets this read see changes made earlier in the same
        ' transaction.
        If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

        Try

            rData = cmd.ExecuteReader()

            ' No row for the key means the record is gone, so the result is -2 whatever the fields
            ' hold.
            If Not rData.Read Then
                ChangedV = -2
            Else
                ' Comparisons are on text, with DBNull read as "", so a null column matches an
                ' empty property. Only these four fields are compared.
                If (rData("CasOd") & "" <> obj.CasOd) Then ChangedV = -1
                If (rData("CasDo") & "" <> obj.CasDo) Then ChangedV = -1
                If (rData("Dni") & "" <> obj.Dni) Then ChangedV = -1
                If (rData("Pristup") & "" <> obj.Pristup) Then ChangedV = -1
            End If

            rData.Close()
            cmd = Nothing

        Catch v_err
            'chyba SQL
            CS = CN & "-ChangedValues"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-ChangedValues"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        Return ChangedV

    End Function

    ''' <summary>
    ''' Deletes the row matching IDAM and Riadok. It returns True once the command runs, even if no
    ''' row matched; errors surface as CDSException, not as False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim v_err As SqlException
        Dim CS, sSQL As String
        Dim iSQL As SqlCommand
        Dim DeletedV As Boolean = False

        iSQL = New SqlCommand
        iSQL.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then iSQL.Transaction = mDbConn.DBTransMSS
            sSQL = "DELETE FROM psAutomodPasma WHERE IDAM = @IDAM AND Riadok=@Riadok"
            iSQL.CommandText = sSQL
            iSQL.Parameters.AddWithValue("@IDAM", o.IDAM)
            iSQL.Parameters.AddWithValue("@Riadok", o.riadok)
            ' Of the commands in this class, only this one applies the configured timeout from
            ' mDbConn.Nastavenia.CmdTimeout.
            iSQL.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            iSQL.ExecuteNonQuery()
            DeletedV = True
        Catch v_err
            'chyba SQL
            CS = CN & "-DeleteRecord"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-DeleteRecord"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        iSQL = Nothing

        Return DeletedV
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sSQL As String
        Dim iSQL As SqlCommand
        Dim v_err As SqlException
        Dim CS As String
        Dim InsertedV As Boolean
        Dim MaxRiadok As Integer = 0

        ' Riadok comes from the table, not from o: existing rows 1, 2 and 5 give 6, and no rows
        ' give 1. The new number is not written back to o.
        MaxRiadok = GetMaxRiadok(o.IDAM) + 1
        ' mTableName is set to psAutomodPasma in the constructor.
        sSQL = "INSERT INTO " & mTableName & " (IDAM, Riadok, CasOd, CasDo,Dni, Pristup) VALUES(@IDAM, @Riadok, @CasOd, @CasDo, @Dni, @Pristup)"

        InsertedV = False

        iSQL = New SqlCommand
        iSQL.Connection = mDbConn.DBConnMSS

        iSQL.CommandText = sSQL
        iSQL.Parameters.Add("@IDAM", o.IDAM)
        iSQL.Parameters.Add("@Riadok", MaxRiadok)
        iSQL.Parameters.Add("@CasOd", o.CasOd)
        iSQL.Parameters.Add("@CasDo", o.CasDo)
        iSQL.Parameters.Add("@Dni", o.Dni)
        iSQL.Parameters.Add("@Pristup", o.Pristup)

        Try

            ' The maximum lookup above also joins this transaction, so both steps see the same
            ' pending rows.
            If Not mDbConn.DBTransMSS Is Nothing Then iSQL.Transaction = mDbConn.DBTransMSS
            iSQL.ExecuteNonQuery()

            InsertedV = True
        Catch v_err
            'chyba SQL
            CS = CN & "-InsertRecord"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-InsertRecord"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        iSQL = Nothing

        Return InsertedV
    End Function

    ''' <summary>
    ''' Overwrites the four data columns of the row matched by IDAM and Riadok; the key itself is
    ''' never changed here. It returns True even when no row matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSQL As String
        Dim iSQLU As SqlCommand
        Dim v_err As SqlException
        Dim CS As String
        Dim ZmenaV As Boolean

        sSQL = "UPDATE " & mTableName & " SET CasOd=@CasOd,CasDo=@CasDo,Dni=@Dni,Pristup=@Pristup " & _
                " WHERE IDAM = @IDAM AND Riadok=@Riadok"
        ZmenaV = False

        iSQLU = New SqlCommand(sSQL, mDbConn.DBConnMSS)

        iSQLU.Parameters.Add("@CasOd", o.CasOd)
        iSQLU.Parameters.Add("@CasDo", o.CasDo)
        iSQLU.Parameters.Add("@Dni", o.Dni)
        iSQLU.Parameters.Add("@Pristup", o.Pristup)
        iSQLU.Parameters.AddWithValue("@IDAM", o.IDAM)
        iSQLU.Parameters.AddWithValue("@Riadok", o.Riadok)

        Try

            If Not mDbConn.DBTransMSS Is Nothing Then iSQLU.Transaction = mDbConn.DBTransMSS
            iSQLU.ExecuteNonQuery()

            ZmenaV = True
        Catch v_err
            'chyba SQL
            CS = CN & "-UpdateRecord"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-UpdateRecord"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        iSQLU = Nothing

        Return ZmenaV
    End Function

    ''' <summary>
    ''' Removes every row of one IDAM in a single command, whatever their Riadok values.
    ''' </summary>
    Public Function DeletePasmaAutomodu(ByVal IDAM As Integer) As Boolean

        Dim sSQL As String
        Dim iSQL As SqlCommand
        Dim v_err As SqlException
        Dim CS As String
        Dim DeletedV As Boolean = False

        iSQL = New SqlCommand
        iSQL.Connection = mDbConn.DBConnMSS

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then iSQL.Transaction = mDbConn.DBTransMSS
            sSQL = "DELETE FROM " & mTableName & " WHERE IDAM = @IDAM"
            iSQL.CommandText = sSQL
            iSQL.Parameters.AddWithValue("@IDAM", IDAM)
            iSQL.ExecuteNonQuery()
            DeletedV = True
        Catch v_err
            'chyba SQL
            CS = CN & "-DeletePasmaZony"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-DeletePasmaZony"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        iSQL = Nothing

        Return DeletedV
    End Function

    ''' <summary>
    ''' Returns the largest Riadok for IDAM, or 0 when there is none. MAX over no rows yields NULL,
    ''' which ExecuteScalar returns as DBNull, so Result keeps its default of 0.
    ''' </summary>
    Public Function GetMaxRiadok(ByVal IDAM As Integer) As Integer

        'vystup : najvyss cislo riadka pre zadane idam

        Dim sSQL As String
        Dim iSQL As SqlCommand
        Dim v_err As SqlException
        Dim CS As String
        Dim ResObj As Object
        Dim Result As Integer = 0

        sSQL = "Select max(Riadok) FROM " & mTableName & " WHERE IDAM=@IDAM"
        iSQL = New SqlCommand(sSQL, mDbConn.DBConnMSS)
        iSQL.Parameters.Add("@IDAM", IDAM)

        Try

            If Not mDbConn.DBTransMSS Is Nothing Then iSQL.Transaction = mDbConn.DBTransMSS
            ResObj = iSQL.ExecuteScalar()

            If Not ResObj Is Nothing AndAlso ResObj IsNot System.DBNull.Value Then
                Result = CInt(ResObj)
            End If

        Catch v_err
            'chyba SQL
            CS = CN & "-GetMaxRiadok"
            Throw New CDSException(v_err.Message, v_err, CS)
        Catch s_err As Exception
            'chyba SYS
            CS = CN & "-GetMaxRiadok"
            Throw New CDSException(s_err.Message, s_err, CS)
        End Try

        iSQL = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Builds a Collection of PSAutomodPasma from the rows currently held in cisDataTable, in that
    ''' table's row order, through CreateCisObj.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cisC As New Collection
        Dim r As DataRow
        Dim cis As PSAutomodPasma

        For Each r In cisDataTable.Rows
            cis = CreateCisObj(r)
            cisC.Add(cis)
        Next

        Return cisC
    End Function

    ''' <summary>
    ''' Sets the table name and the default ordering by IDAM, then Riadok, with no default filter.
    ''' mTableName feeds InsertRecord, UpdateRecord, DeletePasmaAutomodu and GetMaxRiadok; the other
    ''' statements name the table directly.
    ''' </summary>
    Sub New()
        MyBase.New()

        mTableName = "psAutomodPasma"
        mOrderString = "IDAM ASC, Riadok ASC"
        mWhereString = ""

    End Sub

End Class
