' Reads and writes work activities in dsPracCinn, where the caller-supplied string KodPracCinn is
' the key and NazovPracCinn the only other column. Every command is enlisted in mDbConn.DBTransMSS
' when that transaction is open, and failures are rethrown as CDSException. ChangedObject compares
' a held object with the stored row, and the key and name are always bound as parameters.
Imports System.Data.SqlClient
Public Class PracCinnOp
    Inherits CBaseClass

    Private Const CN As String = "PracCinnOp"

    Private mNacitatDoplneneStlpce As Boolean

    ''' <summary>
    ''' KodPracCinn is copied as read, while a NULL name becomes an empty string. Columns are read
    ''' by name, so r may be a DataRow or a SqlDataReader.
    ''' </summary>
    Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim p As New PracCinn
            p.KodPracCinn = r("KodPracCinn")
            p.NazovPracCinn = CStr(r("NazovPracCinn") & "")

            If Me.mNacitatDoplneneStlpce Then
            End If
            Return p
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PracCinnOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PracCinnOp-CreateCisObj")
        End Try
    End Function

    ''' <summary>
    ''' Returns -2 when the code no longer exists, -1 when the stored code or name differs from obj,
    ''' and 0 when both match. A NULL stored name counts as "", so an object named "" gets 0.
    ''' </summary>
    Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sSql As String
        Dim dbcomPom As SqlCommand
        Dim dbdr As SqlDataReader = Nothing
        Dim iRetCode As Integer
        iRetCode = 0
        sSql = "SELECT * FROM dsPracCinn WHERE KodPracCinn=@KodPracCinn"
        dbcomPom = New SqlCommand(sSql, mDbConn.DBConnMSS)
        ' Appending "" sends a Nothing code as an empty string instead of an unset parameter
        ' value.
        dbcomPom.Parameters.Add("@KodPracCinn", obj.KodPracCinn & "")
        If Not (mDbConn.DBTransMSS Is Nothing) Then  ' caka to na vykoannie prikazov v ramci 1 transakcie? 
            dbcomPom.Transaction = mDbConn.DBTransMSS
        End If
        Try
            dbdr = dbcomPom.ExecuteReader
            If Not dbdr.Read Then
                iRetCode = -2
            Else
                If dbdr("KodPracCinn") <> obj.KodPracCinn Then iRetCode = -1
                If dbdr("NazovPracCinn") & "" <> obj.NazovPracCinn Then iRetCode = -1
            End If
            dbdr.Close()
            dbcomPom = Nothing
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PracCinnOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PracCinnOp-ChangedValues")
        Finally
            If Not dbdr Is Nothing Then dbdr.Close()
        End Try
        Return iRetCode
    End Function

    ''' <summary>Used to delete a record.</summary>
    Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        ' Deletes the row by code and returns True whenever the statement runs, even if nothing
        ' matched. This is the only command here that takes its timeout from
        ' mDbConn.Nastavenia.CmdTimeout.
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean = False
        dbComm = New SqlCommand("DELETE FROM dsPracCinn WHERE KodPracCinn = @KodPracCinn", mDbConn.DBConnMSS)
        dbComm.Parameters.Add("@KodPracCinn", o.KodPracCinn & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            dbComm.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PracCinnOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PracCinnOp-DeleteRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Takes no ID output, because the key comes from the object rather than from the database.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean

        sSql = "INSERT INTO dsPracCinn (KodPracCinn, NazovPracCinn)  " & _
                " VALUES (@KodPracCinn, @NazovPracCinn) "
        bRetCode = False
        dbComm = New SqlCommand
        dbComm.Connection = mDbConn.DBConnMSS
        dbComm.CommandText = sSql
        dbComm.Parameters.Add("@KodPracCinn", o.KodPracCinn)
        dbComm.Parameters.Add("@NazovPracCinn", o.NazovPracCinn)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PracCinnOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PracCinnOp-InsertRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Only the name is rewritten, because the code locates the row, so a code cannot be changed
    ''' here. True is returned even when no row has that code.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        Dim dbComm As SqlCommand
        Dim bRetCode As Boolean

        sSql = "UPDATE dsPracCinn SET " & _
                " NazovPracCinn=@NazovPracCinn " & _
                " "
        sSql += "  WHERE KodPracCinn = @KodPracCinn"
        bRetCode = False
        dbComm = New SqlCommand(sSql, mDbConn.DBConnMSS)
        dbComm.Parameters.Add("@NazovPracCinn", o.NazovPracCinn)
        dbComm.Parameters.Add("@KodPracCinn", o.KodPracCinn & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                dbComm.Transaction = mDbConn.DBTransMSS
            End If
            dbComm.ExecuteNonQuery()
            bRetCode = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "PracCinnOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "PracCinnOp-UpdateRecord")
        End Try
        dbComm = Nothing
        Return bRetCode
    End Function

    ''' <summary>
    ''' Sets the table name, orders by KodPracCinn and leaves the filter empty for the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsPracCinn"
        mOrderString = "KodPracCinn"
        mWhereString = ""
    End Sub

End Class
