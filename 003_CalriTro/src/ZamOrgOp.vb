' Stores and reads links between an OsCislo and a KodOrg, with a Podriad value, in the dsZamOrg
' table. Rows become ZamOrg objects through CreateCisObj, and objects become rows through
' CreateTableRow. The insert, update and delete methods each build a parameterised SqlCommand on
' the shared mDbConn.DBConnMSS connection and join mDbConn.DBTransMSS when one is open, so several
' calls can be committed or rolled back together. Any error is rethrown as CDSException tagged
' with the method name.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ZamOrgOp
    Inherits CBaseClass
    Const CN As String = "ZamOrgOp"


    ''' <summary>
    ''' Builds one ZamOrg from a row or reader item. Appending "" turns a DBNull in OsCislo or
    ''' Podriad into an empty string, but KodOrg is copied as it stands.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As ZamOrg

        Try
            o = New ZamOrg
            With o
                ' nastav hodnotu objektu v poradi v akom stlpce "sorted" v Edit masku
                .KodOrg = r.Item("KodOrg")
                .OsCislo = r.Item("OsCislo") & ""
                .Podriad = r.Item("Podriad") & ""
            End With
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-CreateCisObj")
        End Try
        Return o
    End Function
    ''' <summary>
    ''' Writes the object's three fields into the given row and returns that same row.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As System.Data.DataRow) As System.Data.DataRow
        Try
            With o
                r.Item("OsCislo") = .OsCislo
                r.Item("KodOrg") = .KodOrg
                r.Item("Podriad") = .Podriad
            End With
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-CreateTableRow")
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Deletes by the full key KodOrg plus OsCislo. It returns True whenever the command runs
    ''' without an exception, even if no row matched. A failure throws instead of returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim xStrSQL As String

        DeleteRecord = False
        sqlCmd = New SqlClient.SqlCommand() ' treba. nebude fungovat
        sqlCmd.Connection = mDbConn.DBConnMSS
        Try
            ' Without this, a command run while a transaction is open on the connection would
            ' fail, so every write method sets it.
            If mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            xStrSQL = "DELETE FROM dsZamOrg " & _
            " WHERE KodOrg = @KodOrg AND OsCislo = @OsCislo"
            ' vytvor prikaz
            sqlCmd.CommandText = xStrSQL
            sqlCmd.Parameters.Add("@KodOrg", o.KodOrg & "")
            sqlCmd.Parameters.Add("@OsCislo", o.osCislo & "")
            sqlCmd.ExecuteNonQuery()
            DeleteRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-DeleteRecord")
        End Try
        sqlCmd = Nothing
        Return DeleteRecord
    End Function
    ''' <summary>
    ''' Removes every dsZamOrg row for the given OsCislo, whatever its KodOrg. For example, a person
    ''' linked to three units loses all three links in one call.
    ''' </summary>
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim xStrSQL As String

        DeleteRecordPodlaOSCisla = False
        sqlCmd = New SqlClient.SqlCommand() ' treba. nebude fungovat
        sqlCmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            xStrSQL = "DELETE FROM dsZamOrg " & _
            " WHERE OsCislo = @OsCislo"
            ' vytvor prikaz
            sqlCmd.CommandText = xStrSQL
            sqlCmd.Parameters.Add("@OsCislo", OsCislo & "")
            sqlCmd.ExecuteNonQuery()
            DeleteRecordPodlaOSCisla = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-DeleteRecordPodlaOSCisla")
        End Try
        sqlCmd = Nothing
        Return DeleteRecordPodlaOSCisla
    End Function
    ''' <summary>
    ''' The table name comes from mTableName, set in New. Parameters are added before the Try block,
    ''' so an error there escapes without being wrapped in CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim xStrSQL As String

        xStrSQL = "INSERT INTO " & mTableName & _
                    " (KodOrg, OsCislo, Podriad" & _
                    " ) VALUES(@KodOrg, @OsCislo, @Podriad)"

        InsertRecord = False
        sqlCmd = New SqlClient.SqlCommand()
        sqlCmd.Connection = mDbConn.DBConnMSS
        sqlCmd.CommandText = xStrSQL

        'Doplnenie parametrov
        DoplnenieParametrov(sqlCmd, o, True)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()
            InsertRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-InsertRecord")
        End Try
        sqlCmd = Nothing
        Return InsertRecord
    End Function
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim xStrSQL As String
        Dim SqlCmd As SqlCommand

        xStrSQL = "UPDATE " & mTableName & " SET Podriad=@Podriad " & _
        " WHERE KodOrg = @WhereKodOrg AND " & _
        "OsCislo = @WhereOsCislo"

        UpdateRecord = False
        SqlCmd = New SqlClient.SqlCommand(xStrSQL, mDbConn.DBConnMSS)

        'Doplnenie parametrov
        DoplnenieParametrov(SqlCmd, o, False)
        SqlCmd.Parameters.Add("@WhereKodOrg", o.KodOrg & "")
        SqlCmd.Parameters.Add("@WhereOsCislo", o.osCislo & "")

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                SqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            SqlCmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamOrgOp-UpdateRecord")
        End Try
        SqlCmd = Nothing
        Return UpdateRecord
    End Function
    ''' <summary>
    ''' Shared by insert and update so both send the same parameter names. Only Podriad is coerced
    ''' with "", so a null OsCislo or KodOrg is passed to the parameter as it is.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As System.Data.SqlClient.SqlCommand, ByVal o As ZamOrg, ByVal Insert As Boolean)
        If Insert = True Then cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@KodOrg", o.KodOrg)
        cmd.Parameters.Add("@Podriad", o.Podriad & "")
    End Sub
    ''' <summary>
    ''' Converts each row of the base class's cisDataTable, in table order, into a ZamOrg through
    ''' CreateCisObj.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim collCis As Collection
        Dim rowCis As DataRow
        Dim objCis As ZamOrg

        collCis = New Collection
        For Each rowCis In cisDataTable.Rows()
            objCis = CreateCisObj(rowCis)
            collCis.Add(objCis)
        Next
        Return collCis
    End Function
    ''' <summary>
    ''' The left join keeps links whose KodOrg has no dsOrgStrukt row; their NazovOrg comes back
    ''' null. The zmena and novy columns are always 0 in the result.
    ''' </summary>
    Public Function SQLop() As String
        Return ("Select dsZamOrg.*, dsOrgStrukt.KodOrg, dsOrgStrukt.NazovOrg, 0 as zmena, 0 as novy " & _
                     "from dsZamOrg left join dsOrgStrukt on (dsZamOrg.KodOrg = dsOrgStrukt.KodOrg)")
    End Function

    Public Sub New()
        MyBase.New()

        ' Only InsertRecord and UpdateRecord read mTableName. Both delete methods name dsZamOrg
        ' directly.
        mTableName = "dsZamOrg"
        mOrderString = ""

        mWhereString = ""
    End Sub
End Class
