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
