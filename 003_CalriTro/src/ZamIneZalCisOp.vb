Imports System.Data.SqlClient

''' <summary>
''' Reads the definitions of the extra items (ZamIneZalCis) from dsZamIneZalCis for the
''' personnel card. A NULL flag column reads as False and a NULL text as "".
''' </summary>
Public Class ZamIneZalCisOp
    Inherits CBaseClass

    Private Const CN As String = "ZamIneZalCisOp"

    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim um As ZamIneZalCis = New ZamIneZalCis()
            um.ZamIneZalKod = r.Item("ZamIneZalKod")
            um.ZamIneZalText = r.Item("ZamIneZalText") & ""
            um.ZamIneZalPor = r.Item("ZamIneZalPor") & ""
            um.ZamIneZalTypObd = r.Item("ZamIneZalTypObd") & ""
            um.ZamIneSkupKodZoznam = r.Item("ZamIneSkupKodZoznam") & ""
            um.ZamIneZalUtaj = r.Item("ZamIneZalUtaj") & ""
            um.ZamIneZalSubor = Not IsDBNull(r.Item("ZamIneZalSubor")) AndAlso CBool(r.Item("ZamIneZalSubor"))
            um.ZamIneZalHodnotenie = Not IsDBNull(r.Item("ZamIneZalHodnotenie")) AndAlso CBool(r.Item("ZamIneZalHodnotenie"))
            um.ZamIneZalRiadok = Not IsDBNull(r.Item("ZamIneZalRiadok")) AndAlso CBool(r.Item("ZamIneZalRiadok"))
            Return um
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-CreateCisObj"))
        End Try
    End Function

    Public Overrides Function CreateCisCollection() As Collection
        Dim coll As New Collection
        Dim riadok As DataRow
        For Each riadok In cisDataTable.Rows
            coll.Add(CType(CreateCisObj(riadok), ZamIneZalCis))
        Next
        Return coll
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "INSERT INTO " & mTableName & _
                               " (ZamIneZalKod, ZamIneZalText, ZamIneZalPor, ZamIneZalTypObd, ZamIneSkupKodZoznam, ZamIneZalUtaj, ZamIneZalSubor, ZamIneZalHodnotenie, ZamIneZalRiadok) " & _
                               "VALUES(@ZamIneZalKod, @ZamIneZalText, @ZamIneZalPor, @ZamIneZalTypObd, @ZamIneSkupKodZoznam, @ZamIneZalUtaj, @ZamIneZalSubor, @ZamIneZalHodnotenie, @ZamIneZalRiadok)"
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, CType(o, ZamIneZalCis), True)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-InsertRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' The code is the key and stays; every other column is written.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "UPDATE " & mTableName & _
                               " SET ZamIneZalText=@ZamIneZalText, ZamIneZalPor=@ZamIneZalPor, ZamIneZalTypObd=@ZamIneZalTypObd, " & _
                               " ZamIneSkupKodZoznam=@ZamIneSkupKodZoznam, ZamIneZalUtaj=@ZamIneZalUtaj, ZamIneZalSubor=@ZamIneZalSubor, " & _
                               " ZamIneZalHodnotenie=@ZamIneZalHodnotenie, ZamIneZalRiadok=@ZamIneZalRiadok " & _
                               " WHERE ZamIneZalKod = @ZamIneZalKod"
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, CType(o, ZamIneZalCis), False)
        cmd.Parameters.AddWithValue("@ZamIneZalKod", o.ZamIneZalKod & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-UpdateRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand("DELETE FROM " & mTableName & " WHERE ZamIneZalKod = @ZamIneZalKod", mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@ZamIneZalKod", o.ZamIneZalKod & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        Catch ex As Exception
            Throw (New CDSException(ex.Message, ex, CN & "-DeleteRecord"))
        End Try
        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' An empty order, period type, group list or secret flag is stored as NULL: frmZamEvidKarta
    ''' shows a tab to every group where ZamIneSkupKodZoznam IS NULL. The text is sent as it is.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamIneZalCis, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.AddWithValue("@ZamIneZalKod", o.ZamIneZalKod)
        End If
        cmd.Parameters.AddWithValue("@ZamIneZalText", o.ZamIneZalText & "")
        cmd.Parameters.AddWithValue("@ZamIneZalPor", IIf(o.ZamIneZalPor = "", System.DBNull.Value, o.ZamIneZalPor))
        cmd.Parameters.AddWithValue("@ZamIneZalTypObd", IIf(o.ZamIneZalTypObd = "", System.DBNull.Value, o.ZamIneZalTypObd))
        cmd.Parameters.AddWithValue("@ZamIneSkupKodZoznam", IIf(o.ZamIneSkupKodZoznam = "", System.DBNull.Value, o.ZamIneSkupKodZoznam))
        cmd.Parameters.AddWithValue("@ZamIneZalUtaj", IIf(o.ZamIneZalUtaj = "", System.DBNull.Value, o.ZamIneZalUtaj))
        cmd.Parameters.AddWithValue("@ZamIneZalSubor", o.ZamIneZalSubor)
        cmd.Parameters.AddWithValue("@ZamIneZalHodnotenie", o.ZamIneZalHodnotenie)
        cmd.Parameters.AddWithValue("@ZamIneZalRiadok", o.ZamIneZalRiadok)
    End Sub

    ''' <summary>
    ''' Binds this class to dsZamIneZalCis, ordered by ZamIneZalPor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsZamIneZalCis"
        mOrderString = "ZamIneZalPor"
        mWhereString = ""
    End Sub

End Class
