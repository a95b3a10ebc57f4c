' Maps dsZamPlan rows to ZamPlan objects and writes them back with parameterized SQL. A row is
' identified by OsCislo, PlanZamMesiac and PlanZamRok together. Reads go from a DataRow through
' CreateCisObj, singly or for all of cisDataTable through CreateCisCollection. Writes use the
' shared SQL Server connection in mDbConn, joining its pending transaction when one exists, and
' each error is rethrown as CDSException tagged with the method. Empty note and fund strings are
' written as NULL and read back as empty strings, so they round-trip unchanged.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ZamPlanOp
    Inherits CBaseClass
    Const CN As String = "ZamPlanOp"

    ''' <summary>
    ''' The text columns are null-guarded by appending an empty string. Month and year are assigned
    ''' directly, so a NULL in either fails the Integer conversion and surfaces as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As ZamPlan

        Try
            o = New ZamPlan
            With o
                ' nastav hodnotu objektu v poradi v akom stlpce "sorted" v Edit masku
                .OsCislo = r.Item("OsCislo") & ""
                .PlanZamFond = r.Item("PlanZamFond") & ""
                .PlanZamPozn = r.Item("PlanZamPozn") & ""
                .PlanZamMesiac = r.Item("PlanZamMesiac")
                .PlanZamRok = r.Item("PlanZamRok")
            End With
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-CreateCisObj")
        End Try
        Return o
    End Function
    ''' <summary>
    ''' Deletes the single entry matching all three key columns. It returns True whenever no error
    ''' occurs, whether or not a row matched.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim xStrSQL As String

        DeleteRecord = False
        sqlCmd = New SqlClient.SqlCommand() ' treba. nebude fungovat
        sqlCmd.Connection = mDbConn.DBConnMSS
        Try
            ' A command on a connection with a pending transaction must carry that transaction or
            ' it cannot execute.
            If mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            xStrSQL = "DELETE FROM dsZamPlan " & _
            " WHERE OsCislo = @OsCislo AND " & _
            "PlanZamMesiac = @PlanZamMesiac AND " & _
            "PlanZamRok = @PlanZamRok"
            ' vytvor prikaz
            sqlCmd.CommandText = xStrSQL
            sqlCmd.Parameters.Add("@OsCislo", o.OsCislo & "")
            sqlCmd.Parameters.Add("@PlanZamMesiac", o.PlanZamMesiac)
            sqlCmd.Parameters.Add("@PlanZamRok", o.PlanZamRok)
            sqlCmd.ExecuteNonQuery()
            DeleteRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-DeleteRecord")
        End Try
        sqlCmd = Nothing
        Return DeleteRecord
    End Function
    ''' <summary>
    ''' Removes every month and year entry of one OsCislo.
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
            xStrSQL = "DELETE FROM " & mTableName & _
            "  WHERE OsCislo = @OsCislo"
            ' vytvor prikaz
            sqlCmd.CommandText = xStrSQL
            sqlCmd.Parameters.Add("@OsCislo", OsCislo & "")
            sqlCmd.ExecuteNonQuery()
            DeleteRecordPodlaOSCisla = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-DeleteRecordPodlaOSCisla")
        End Try
        sqlCmd = Nothing
        Return DeleteRecordPodlaOSCisla
    End Function
    ''' <summary>
    ''' All five columns come from DoplnenieParametrov, and they are built before the Try, so errors
    ''' there are not wrapped in CDSException.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim xStrSQL As String

        xStrSQL = "INSERT INTO " & mTableName & _
                    " (OsCislo, PlanZamMesiac, PlanZamRok, PlanZamPozn," & _
                    " PlanZamFond ) VALUES(@OsCislo, @PlanZamMesiac, @PlanZamRok, @PlanZamPozn, @PlanZamFond)"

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
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-InsertRecord")
        End Try
        sqlCmd = Nothing
        Return InsertRecord
    End Function
    ''' <summary>
    ''' Only PlanZamFond is rewritten, and the note keeps its stored value. The key parameters are
    ''' added here directly rather than through DoplnenieParametrov.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim xStrSQL As String
        Dim SqlCmd As SqlCommand

        xStrSQL = "UPDATE " & mTableName & " SET PlanZamFond=@PlanZamFond " & _
        " WHERE OsCislo = @OsCislo AND PlanZamRok  = @PlanZamRok AND PlanZamMesiac = @PlanZamMesiac"

        UpdateRecord = False
        SqlCmd = New SqlClient.SqlCommand(xStrSQL, mDbConn.DBConnMSS)
        SqlCmd.Parameters.Add("@OsCislo", o.OsCislo)
        SqlCmd.Parameters.Add("@PlanZamMesiac", o.PlanZamMesiac)
        SqlCmd.Parameters.Add("@PlanZamRok", o.PlanZamRok)
        ' An empty fund is stored as NULL: with PlanZamFond "" the column becomes NULL, and with
        ' "A" it becomes "A".
        If o.PlanZamFond = "" Then
            SqlCmd.Parameters.Add("@PlanZamFond", DBNull.Value)
        Else
            SqlCmd.Parameters.Add("@PlanZamFond", o.PlanZamFond)
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                SqlCmd.Transaction = mDbConn.DBTransMSS
            End If
            SqlCmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamPlanOp-UpdateRecord")
        End Try
        SqlCmd = Nothing
        Return UpdateRecord
    End Function
    ''' <summary>
    ''' The Insert argument is never read, so the same five parameters are added for every call.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As System.Data.SqlClient.SqlCommand, ByVal o As ZamPlan, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCislo", o.OsCislo)
        cmd.Parameters.Add("@PlanZamMesiac", o.PlanZamMesiac)
        cmd.Parameters.Add("@PlanZamRok", o.PlanZamRok)
        ' A note read back from NULL becomes "" in CreateCisObj, which maps back to NULL here, so
        ' saving an unedited object leaves the column NULL.
        If o.PlanZamPozn = "" Then
            cmd.Parameters.Add("@PlanZamPozn", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlanZamPozn", o.PlanZamPozn)
        End If
        If o.PlanZamFond = "" Then
            cmd.Parameters.Add("@PlanZamFond", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlanZamFond", o.PlanZamFond)
        End If
    End Sub
    ''' <summary>
    ''' Builds one ZamPlan per cisDataTable row, in row order. An empty table gives an empty
    ''' Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim collCis As Collection
        Dim rowCis As DataRow
        Dim objCis As ZamPlan

        collCis = New Collection
        For Each rowCis In cisDataTable.Rows()
            objCis = CreateCisObj(rowCis)
            collCis.Add(objCis)
        Next
        Return collCis
    End Function
    ''' <summary>
    ''' Targets dsZamPlan and orders by year and then month, so entries list chronologically
    ''' wherever the base class applies mOrderString.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        mTableName = "dsZamPlan"
        mOrderString = "PlanZamRok, PlanZamMesiac"

        mWhereString = ""
    End Sub
End Class
