' Converts rows of the dsInePriplCis table to InePriplCis objects and back, and writes the objects
' to SQL Server with parameterized INSERT, UPDATE and DELETE commands. CreateCisObj reads a row
' into an object, and CreateTableRow copies an object into a DataRow. InsertRecord and
' UpdateRecord both build their parameters through DoplnenieParametrov. Absent values use
' sentinels: Date.MinValue means no end date and Decimal.MinValue means no numeric value. These
' become DBNull on the way out and come back as sentinels on the way in. All three commands run on
' mDbConn's connection, join its transaction when one is open, and rethrow errors as CDSException
' tagged with the class and method name.
Imports System.Data.SqlClient
Public Class InePriplCisOp
    Inherits CBaseClass
    ''' <summary>
    ''' Prefix of the procedure name given to CDSException, for example
    ''' "InePriplCisOp-CreateCisObj".
    ''' </summary>
    Private Const CN As String = "InePriplCisOp"

    ''' <summary>
    ''' r is an Object, so r.Item is a late-bound call by column name. Appending "" to a text column
    ''' turns a null column into an empty string.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim cis As InePriplCis = New InePriplCis
            cis.InePriplKod = r.Item("InePriplKod") & ""
            cis.InePriplText = r.Item("InePriplText") & ""
            ' The start date is converted with CDate without a null check, so a null InePriplOd
            ' fails here and is rethrown as CDSException.
            cis.InePriplOd = CDate(r.Item("InePriplOd"))
            ' A null end date becomes the Date.MinValue sentinel, which CreateTableRow and
            ' DoplnenieParametrov turn back into DBNull.
            If r.Item("InePriplDo") Is DBNull.Value Then
                cis.InePriplDo = Date.MinValue
            Else
                cis.InePriplDo = CDate(r.Item("InePriplDo"))
            End If
            cis.InePriplTyp = r.Item("InePriplTyp") & ""
            cis.InePriplSkr = r.Item("InePriplSkr") & ""
            cis.InePriplPozn = r.Item("InePriplPozn") & ""
            cis.InePriplKodPAM = r.Item("InePriplKodPAM") & ""
            cis.InePriplOrgW = r.Item("InePriplOrgW") & ""
            cis.InePriplSkupW = r.Item("InePriplSkupW") & ""
            cis.InePriplParS1 = r.Item("InePriplParS1") & ""
            ' A null number becomes Decimal.MinValue. The writers send only values greater than
            ' that, so the sentinel goes back out as DBNull.
            If (r.Item("InePriplParD1") IsNot DBNull.Value) Then
                cis.InePriplParD1 = CDec(r.Item("InePriplParD1"))
            Else
                cis.InePriplParD1 = Decimal.MinValue
            End If
            Return cis
        Catch ExSql As SqlException
            Dim strErrorMsg As String = ExSql.Message
            Dim strProcName As String = CN & "-CreateCisObj"
            Throw New CDSException(strErrorMsg, ExSql, strProcName)
        Catch ExG As Exception
            Dim strerrormsg As String = ExG.Message
            Dim strProcName As String = CN & "-CreateCisObj"
            Throw New CDSException(strerrormsg, ExG, strProcName)
        End Try
    End Function
    ''' <summary>
    ''' All twelve columns are written. Date.MinValue in InePriplDo and Decimal.MinValue in
    ''' InePriplParD1 are written as DBNull.
    ''' </summary>
    Public Overloads Function CreateTableRow(ByVal o As InePriplCis, ByRef r As DataRow) As DataRow
        Try
            r("InePriplKod") = o.InePriplKod
            r("InePriplText") = o.InePriplText
            r("InePriplOd") = o.InePriplOd
            ' An entry with no end date (Date.MinValue) puts DBNull here.
            If o.InePriplDo = Date.MinValue Then
                r("InePriplDo") = DBNull.Value
            Else
                r("InePriplDo") = o.InePriplDo
            End If
            ' Text fields are copied as they are, unlike DoplnenieParametrov, so an empty
            ' InePriplTyp stays "" in the DataRow instead of becoming DBNull.
            r("InePriplTyp") = o.InePriplTyp
            r("InePriplSkr") = o.InePriplSkr
            r("InePriplPozn") = o.InePriplPozn
            r("InePriplKodPAM") = o.InePriplKodPAM
            r("InePriplOrgW") = o.InePriplOrgW
            r("InePriplSkupW") = o.InePriplSkupW
            r("InePriplParS1") = o.InePriplParS1
            ' Any real value passes this test: 0 is written as 0, and only the sentinel itself
            ' gives DBNull.
            If (o.InePriplParD1 > Decimal.MinValue) Then
                r("InePriplParD1") = o.InePriplParD1
            Else
                r("InePriplParD1") = DBNull.Value
            End If

            Return r
        Catch ExSql As SqlException
            Dim strErrorMsg As String = ExSql.Message
            Dim strProcName As String = CN & "-CreateTableRow"
            Throw New CDSException(strErrorMsg, ExSql, strProcName)
        Catch ExG As Exception
            Dim strerrormsg As String = ExG.Message
            Dim strProcName As String = CN & "-CreateTableRow"
            Throw New CDSException(strerrormsg, ExG, strProcName)
        End Try
    End Function
    ''' <summary>
    ''' The parameters are built before the Try, so an error raised while adding them is not wrapped
    ''' in CDSException. A failed execute throws instead of returning False.
    ''' </summary>
    Public Overloads Function InsertRecord(ByVal o As InePriplCis) As Boolean
        Dim strSql As String = "INSERT INTO " & mTableName & " (InePriplKod, InePriplText, InePriplPozn, InePriplOd, InePriplDo, InePriplTyp,InePriplSkr,InePriplKodPAM,InePriplOrgW,InePriplSkupW,InePriplParS1,InePriplParD1) VALUES(@InePriplKod, @InePriplText, @InePriplPozn, @InePriplOd, @InePriplDo, @InePriplTyp,@InePriplSkr, @InePriplKodPAM,@InePriplOrgW, @InePriplSkupW,@InePriplParS1,@InePriplParD1)"
        Dim blnRet As Boolean = False
        Dim sqlCm As SqlCommand
        sqlCm = New SqlCommand
        sqlCm.Connection = Me.mDbConn.DBConnMSS
        sqlCm.CommandText = strSql
        ' Passing True makes the helper add @InePriplKod as well, since INSERT needs the key.
        DoplnenieParametrov(sqlCm, o, True)
        Try
            ' A command on a connection with a pending local transaction must be enlisted in it,
            ' or ADO.NET refuses to execute it.
            If (Me.mDbConn.DBTransMSS IsNot Nothing) Then sqlCm.Transaction = Me.mDbConn.DBTransMSS
            sqlCm.ExecuteNonQuery()
            blnRet = True
        Catch ExSql As SqlException
            Dim strErrorMsg As String = ExSql.Message
            Dim strProcName As String = CN & "-InsertRecord"
            Throw New CDSException(strErrorMsg, ExSql, strProcName)
        Catch exG As Exception
            Dim strerrormsg As String = exG.Message
            Dim strProcName As String = CN & "-InsertRecord"
            Throw New CDSException(strerrormsg, exG, strProcName)
        End Try
        sqlCm = Nothing
        Return blnRet
    End Function

    Public Overloads Function UpdateRecord(ByVal o As InePriplCis) As Boolean
        ' The key is only matched, never changed. A code that matches no row updates nothing and
        ' still returns True, because the row count from ExecuteNonQuery is ignored.
        Dim strSql As String = "UPDATE " & mTableName & " SET InePriplText=@InePriplText,InePriplPozn=@InePriplPozn,InePriplOd=@InePriplOd,InePriplDo=@InePriplDo,InePriplTyp=@InePriplTyp, InePriplSkr=@InePriplSkr, InePriplOrgW=@InePriplOrgW, InePriplSkupW=@InePriplSkupW, InePriplParS1=@InePriplParS1, InePriplParD1=@InePriplParD1, InePriplKodPAM = @InePriplKodPAM   WHERE InePriplKod = @InePriplKod"
        Dim blnRet As Boolean = False
        Dim sqlCmd As SqlCommand
        sqlCmd = New SqlCommand(strSql, Me.mDbConn.DBConnMSS)
        DoplnenieParametrov(sqlCmd, o, False)
        ' The helper was called with False, so the key is added here instead. A Nothing code is
        ' sent as "". Parameters are matched by name, so adding this one last is fine.
        sqlCmd.Parameters.AddWithValue("@InePriplKod", If(o.InePriplKod, ""))
        Try
            If (Me.mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            sqlCmd.ExecuteNonQuery()
            blnRet = True
        Catch ExSql As SqlException
            Dim strErrorMsg As String = ExSql.Message
            Dim strProcName As String = CN & "-UpdateRecord"
            Throw New CDSException(strErrorMsg, ExSql, strProcName)
        Catch exG As Exception
            Dim strerrormsg As String = exG.Message
            Dim strProcName As String = CN & "-UpdateRecord"
            Throw New CDSException(strerrormsg, exG, strProcName)
        End Try
        sqlCmd = Nothing
        Return blnRet

    End Function
    ''' <summary>
    ''' Adds one named parameter per column. Empty strings in Pozn, Typ, Skr, KodPAM, OrgW, SkupW
    ''' and ParS1 are sent as NULL, while Kod and Text are sent unchanged. For example, Skr "" is
    ''' stored as NULL and reads back through CreateCisObj as "" again.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As InePriplCis, ByVal Insert As Boolean)

        If Insert Then cmd.Parameters.Add("@InePriplKod", o.InePriplKod)
        cmd.Parameters.Add("@InePriplText", o.InePriplText)
        If (o.InePriplPozn = "") Then
            cmd.Parameters.Add("@InePriplPozn", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplPozn", o.InePriplPozn)
        End If
        cmd.Parameters.Add("@InePriplOd", o.InePriplOd)
        ' The same no-end-date sentinel rule as in CreateTableRow: Date.MinValue is stored as
        ' NULL.
        If o.InePriplDo = Date.MinValue Then
            cmd.Parameters.Add("@InePriplDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplDo", o.InePriplDo)
        End If
        If (o.InePriplTyp = "") Then
            cmd.Parameters.Add("@InePriplTyp", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplTyp", o.InePriplTyp)
        End If
        If (o.InePriplSkr = "") Then
            cmd.Parameters.Add("@InePriplSkr", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplSkr", o.InePriplSkr)
        End If
        If (o.InePriplKodPAM = "") Then
            cmd.Parameters.Add("@InePriplKodPAM", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplKodPAM", o.InePriplKodPAM)
        End If
        If (o.InePriplOrgW = "") Then
            cmd.Parameters.Add("@InePriplOrgW", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplOrgW", o.InePriplOrgW)
        End If
        If (o.InePriplSkupW = "") Then
            cmd.Parameters.Add("@InePriplSkupW", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplSkupW", o.InePriplSkupW)
        End If
        If (o.InePriplParS1 = "") Then
            cmd.Parameters.Add("@InePriplParS1", DBNull.Value)
        Else
            cmd.Parameters.Add("@InePriplParS1", o.InePriplParS1)
        End If
        ' Decimal.MinValue is stored as NULL. Every other value, including negatives above the
        ' minimum, is stored as given.
        If (o.InePriplParD1 > Decimal.MinValue) Then
            cmd.Parameters.Add("@InePriplParD1", o.InePriplParD1)
        Else
            cmd.Parameters.Add("@InePriplParD1", DBNull.Value)
        End If

    End Sub
    ''' <summary>
    ''' o is typed Object, so o.InePriplKod is resolved late, and &amp; "" sends "" when the code is
    ''' Nothing. Every row with that code is deleted, and finding no match still returns True.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim blnRet As Boolean = False
        Dim sqlCmd As SqlCommand
        sqlCmd = New SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        Try
            If (Me.mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            ' Unlike insert and update, the SQL and the parameter are set up inside the Try, so
            ' errors there are also wrapped in CDSException.
            Dim strSql As String = "DELETE FROM " & mTableName & " WHERE InePriplKod = @InePriplKod"
            sqlCmd.CommandText = strSql
            sqlCmd.Parameters.AddWithValue("@InePriplKod", o.InePriplKod & "")
            sqlCmd.ExecuteNonQuery()
            blnRet = True
        Catch ExSql As SqlException
            Dim strErrorMsg As String = ExSql.Message
            Dim strProcName As String = CN & "-DeleteRecord"
            Throw New CDSException(strErrorMsg, ExSql, strProcName)
        Catch exG As Exception
            Dim strerrormsg As String = exG.Message
            Dim strProcName As String = CN & "-DeleteRecord"
            Throw New CDSException(strerrormsg, exG, strProcName)
        End Try
        sqlCmd = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' Sets dsInePriplCis as the table used by every command here. mOrderString and mWhereString
    ''' are inherited fields that this class sets but does not read.
    ''' </summary>
    Public Sub New()
        mTableName = "dsInePriplCis"
        mOrderString = "InePriplText"
        mWhereString = ""
    End Sub
End Class
