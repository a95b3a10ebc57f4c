Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Data access for the calendar assignments of employees in dsZamKal. A row is identified by
''' IDZamKal. Every command joins the connection's open transaction when there is one.
''' </summary>
Public Class ZamKalOp
    Inherits CBaseClass
    Private Const CN As String = "ZamKalOp"

    ''' <summary>
    ''' A NULL DatZamKalDo becomes Nothing (open-ended assignment).
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim obj As ZamKal
        Try
            obj = New ZamKal
            obj.IDZamKal = r("IDZamKal")
            obj.OsCislo = r("OsCislo") & ""
            obj.KodKal = r("KodKal") & ""
            obj.DatZamKalOd = r("DatZamKalOd")
            If IsDBNull(r("DatZamKalDo")) Then
                obj.DatZamKalDo = Nothing
            Else
                obj.DatZamKalDo = r("DatZamKalDo")
            End If
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' The row passed in is filled in place and returned. IDZamKal is left to the caller.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Try
            r("OsCislo") = o.OsCislo
            r("KodKal") = o.KodKal
            r("DatZamKalOd") = o.DatZamKalOd
            If o.DatZamKalDo = Nothing Then
                r("DatZamKalDo") = DBNull.Value
            Else
                r("DatZamKalDo") = o.DatZamKalDo
            End If
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        End Try
        Return r
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandText = "DELETE FROM dsZamKal WHERE IDZamKal =@IDZamKal"
            cmd.Parameters.Add("@IDZamKal", SqlDbType.Int).Value = o.IDZamKal
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Removes every calendar assignment of one employee, so zero, one or many rows may go.
    ''' </summary>
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandText = "DELETE FROM dsZamKal WHERE OsCislo =@OsCislo"
            cmd.Parameters.AddWithValue("@OsCislo", OsCislo & "")
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecordPodlaOSCisla")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' ID receives the new identity value.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim result As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = "INSERT INTO " & mTableName & " (KodKal, OsCislo, DatZamKalOd, DatZamKalDo)" & _
            " VALUES(@KodKal, @OsCislo, @DatZamKalOd, @DatZamKalDo);SELECT SCOPE_IDENTITY()"
        DoplnenieParametrov(cmd, o, True)
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ID = cmd.ExecuteScalar()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' OsCislo stays; the calendar and the dates change. The row is chosen by IDZamKal.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim result As Boolean = False
        Dim cmd As New SqlCommand("UPDATE " & mTableName & " SET KodKal=@KodKal, DatZamKalOd=@DatZamKalOd, DatZamKalDo=@DatZamKalDo" & _
            " WHERE IDZamKal =@IDZamKal", mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.Add("@IDZamKal", SqlDbType.Int).Value = o.IDZamKal
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        End Try
        cmd = Nothing
        Return result
    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamKal, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
        End If
        cmd.Parameters.AddWithValue("@KodKal", o.KodKal)
        cmd.Parameters.AddWithValue("@DatZamKalOd", o.DatZamKalOd)
        If o.DatZamKalDo = Nothing Then
            cmd.Parameters.AddWithValue("@DatZamKalDo", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@DatZamKalDo", o.DatZamKalDo)
        End If
    End Sub

    Public Overrides Function CreateCisCollection() As Collection
        Dim c As New Collection
        Dim r As DataRow
        For Each r In cisDataTable.Rows
            c.Add(CType(CreateCisObj(r), ZamKal))
        Next
        Return c
    End Function

    Sub New()
        MyBase.New()
        Me.mTableName = "dsZamKal"
        Me.mOrderString = "DatZamKalOd"
        Me.mWhereString = ""
    End Sub

End Class
