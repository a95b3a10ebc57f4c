' Maps DobaPauza objects to and from rows of the dsParam table, on top of CBaseClass, which
' supplies mDbConn with its connection and optional transaction, and the loaded cisDataTable.
' CreateCisCollection walks cisDataTable and turns each row into a DobaPauza through CreateCisObj,
' while CreateHodnotaObj builds one from a dash-separated text instead. CreateTableRow copies an
' object back into a row, and DeleteRecord removes its dsParam entry by a key built from KodDoba.
' Failures are rethrown as CDSException with a source tag.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math

Public Class DobaPauzaOp
    Inherits CBaseClass
    Private Const CN As String = "DobaPauzaOp"

    ''' <summary>
    ''' r is late-bound, so any object that exposes Item by column name works here. Appending ""
    ''' turns a DBNull column into an empty string, so every property ends up as a non-null string.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim DobaPauza As DobaPauza
        Try
            DobaPauza = New DobaPauza
            DobaPauza.KodDoba = r.Item("KodDoba") & ""
            DobaPauza.PauzaDlzka = r.Item("PauzaDlzka") & ""
            DobaPauza.PauzaOd = r.Item("PauzaOd") & ""
            DobaPauza.PauzaDo = r.Item("PauzaDo") & ""
            DobaPauza.xPC = r.item("PC") & ""
            DobaPauza.xPauzaPrerus = r.item("PauzaPrerus") & ""
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        End Try
        Return DobaPauza
    End Function

    Public Function CreateHodnotaObj(ByVal KodDoba As String, ByVal Pauza As String) As Object
        Dim DobaPauza As DobaPauza
        Dim pa() As String
        Try
            ' Exactly three parts are expected, in the order length, from, to. For example,
            ' "30-12:00-12:30" gives PauzaDlzka "30", PauzaOd "12:00" and PauzaDo "12:30". Any
            ' other part count leaves DobaPauza unset, so the function returns Nothing.
            pa = Split(Pauza, "-")
            If pa.Length = 3 Then
                DobaPauza = New DobaPauza
                DobaPauza.KodDoba = KodDoba
                DobaPauza.PauzaDlzka = pa(0)
                DobaPauza.PauzaOd = pa(1)
                DobaPauza.PauzaDo = pa(2)
            End If
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateCisObj"
            Throw New CDSException(msg, ex, sSource)
        End Try
        Return DobaPauza
    End Function

    ''' <summary>
    ''' Only the KodDoba column and the three Pauza columns are written into the caller's row, so
    ''' xPC and xPauzaPrerus are not copied. The same row is also returned.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Try
            r.Item("KodDoba") = o.KodDoba
            r.Item("PauzaDlzka") = o.PauzaDlzka
            r.Item("PauzaOd") = o.PauzaOd
            r.Item("PauzaDo") = o.PauzaDo
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateTableRow"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-CreateTableRow"
            Throw New CDSException(msg, ex, sSource)
        End Try
        Return r
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim ret As Boolean = False
        Dim cmd As New SqlCommand
        Dim sqlstring As String

        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            sqlstring = "DELETE FROM dsParam WHERE KodParam = @KodParam"
            ' The dsParam key is KodDoba with the prefix "XPA_", so KodDoba "R1" deletes the row
            ' whose KodParam is "XPA_R1". ret is True even when no row matched.
            cmd.Parameters.AddWithValue("@KodParam", "XPA_" & o.KodDoba)
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            ret = True
        Catch ex As SqlException
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-DeleteRecord"
            Throw New CDSException(msg, ex, sSource)
        Catch ex As System.Exception
            Dim msg As String = ex.Message
            Dim sSource As String = "DobaPauzaOp-DeleteRecord"
            Throw New CDSException(msg, ex, sSource)
        End Try
        cmd = Nothing
        Return ret
    End Function

    Public Overrides Function CreateCisCollection() As Collection
        Dim Col As New Collection
        Dim pRow As DataRow
        Dim Doba As DobaPauza
        For Each pRow In cisDataTable.Rows
            Doba = CType(CreateCisObj(pRow), DobaPauza)
            Col.Add(Doba)
        Next
        Return Col
    End Function

    Public Sub New()
        mTableName = "dsParam"
        mOrderString = "KodParam"
        mWhereString = ""
    End Sub


End Class
