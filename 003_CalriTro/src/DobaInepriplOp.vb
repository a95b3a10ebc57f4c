' Keeps a list of rows per shift code in the dsParam key/value table, one dsParam row per list
' row. The key is "XR_" + shift code + "|" + break code + "|" + ordinal, and the value holds eight
' pipe-separated fields. UpdateInePripl replaces a shift's rows by deleting every key with that
' shift's prefix and inserting the table rows again, numbered from 1 in table order.
' NacitajInePripl reads them back, sorted by that number through the order set in the constructor,
' into a DataTable shaped by VytvorTablePreInePripl. CreateCisObj and CreateTableRow convert
' between such rows and DobaInepripl objects, rethrowing every failure as CDSException.
Imports System.Data.SqlClient

Public Class DobaInepriplOp
    Inherits CBaseClass

    Private Const CN As String = "DobaInepriplOp"
    '---------------------------------------------------------------------------
    Public Function NacitajInePripl(ByVal KodDoby As String, ByRef t As DataTable)
        If t Is Nothing Then
            VytvorTablePreInePripl(t)
        End If
        Dim oOp As New DobaInepriplOp, dr As DataRow, zdr As DataRow, par As String()
        Dim vp() As String, hp As String
        ' A separate instance keeps this object's WhereString unchanged; it is handed its own
        ' order, as Init sets the order it is given.
        oOp.Init(mDbConn, False, "", oOp.OrderString)
        ' An empty code loads the rows of every shift.
        If KodDoby <> "" Then
            ' The trailing "|" keeps shift "D1" from matching keys of shift "D10"; quotes are
            ' doubled because the code is concatenated into the filter, and "[", "_" and "%" are
            ' bracketed so that they match only themselves.
            oOp.WhereString = "KodParam like 'XR_" & Replace(Replace(Replace(Replace(KodDoby, "'", "''"), "[", "[[]"), "_", "[_]"), "%", "[%]") & "|%'"
        Else
            oOp.WhereString = "KodParam like 'XR_%'"
        End If
        oOp.LoadData()
        If oOp.cisDataTable.Rows.Count > 0 Then
            For Each dr In oOp.cisDataTable.Rows
                ' Mid is 1-based, so starting at 4 drops the "XR_" prefix: "XR_D1|P|2" gives
                ' "D1|P|2", split into shift "D1", break "P" and ordinal "2".
                hp = CStr(dr.Item("KodParam"))
                If Len(hp) > 4 Then
                    hp = Mid(hp, 4)
                    par = Split(hp, "|")
                    ' Appending "" turns a DBNull value into an empty string before splitting;
                    ' fields are taken by position in the order UpdateInePripl writes them: from,
                    ' to, min and max times, then three text fields and an optional eighth.
                    vp = Split(CStr(dr.Item("HodnotaParam") & ""), "|")
                    zdr = t.NewRow
                    zdr.Item("KodDoba") = par(0)
                    zdr.Item("KodPrerus") = par(1)
                    ' A non-numeric ordinal falls back to 1, and the PC column is Int16, so a
                    ' stored ordinal must fit that type.
                    If IsNumeric(par(2)) Then zdr.Item("PC") = par(2) Else zdr.Item("PC") = 1
                    zdr.Item("PriplOd") = HMTime.StringToTime2(vp(0))
                    zdr.Item("PriplDo") = HMTime.StringToTime2(vp(1))
                    zdr.Item("PriplMin") = HMTime.StringToTime2(vp(2))
                    zdr.Item("PriplMax") = HMTime.StringToTime2(vp(3))
                    zdr.Item("PriplVyhDen") = vp(4)
                    zdr.Item("PriplTyp") = vp(5)
                    zdr.Item("PriplZaok") = vp(6)
                    ' Values stored with only seven fields leave PriplPovPrest as DBNull.
                    If vp.Length > 7 Then zdr.Item("PriplPovPrest") = vp(7)
                    t.Rows.Add(zdr)
                End If
            Next
        End If
        oOp = Nothing
    End Function
    '---------------------------------------------------------------------------
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        '---------------------------------------------------
        'naplni entitu datami z rowsetu
        '---------------------------------------------------
        Dim o As DobaInepripl
        Dim sqlEx As SqlException
        Dim cdsEx As CDSException, FN As String
        Try
            o = New DobaInepripl
            o.KodDoba = r.Item("KodDoba") & ""
            o.KodPrerus = r.Item("KodPrerus") & ""
            o.PriplOd = CDate(r.Item("PriplOd"))
            o.PriplDo = CDate(r.Item("PriplDo"))
            ' The minimum and maximum may be null and then become Nothing.
            If r.Item("PriplMin") IsNot DBNull.Value Then
                o.PriplMin = CDate(r.Item("PriplMin"))
            Else
                o.PriplMin = Nothing
            End If
            If r.Item("PriplMax") IsNot DBNull.Value Then
                o.PriplMax = CDate(r.Item("PriplMax"))
            Else
                o.PriplMax = Nothing
            End If
            o.PriplTyp = r.Item("PriplTyp") & ""
            o.PriplVyhDen = r.Item("PriplVyhDen") & ""
            o.PriplZaok = r.Item("PriplZaok") & ""
            o.PriplPovPrest = r.Item("PriplPovPrest") & ""
        Catch sqlEx
            FN = "DobaInepriplOp-CreateCisObj"
            cdsEx = New CDSException(sqlEx.Message, sqlEx, FN)
            Throw cdsEx
        Catch ex As Exception
            FN = "DobaInepriplOp-CreateCisObj"
            cdsEx = New CDSException(ex.Message, ex, FN)
            Throw cdsEx
        End Try
        Return o
    End Function
    '---------------------------------------------------------------------------
    Public Function UpdateInePripl(ByVal KodDoba As String, ByVal TableInePripl As DataTable) As Boolean
        Dim isc As New SqlCommand
        Dim sc As SqlCommand
        Dim ss As String
        Dim out As Boolean = False
        Dim vt As String, kl As String
        Dim dr As DataRow
        Dim ce As DobaInepripl
        Dim k As Integer

        Dim sqlEx As SqlException
        Dim cdsEx As CDSException, FN As String

        isc.Connection = mDbConn.DBConnMSS
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                isc.Transaction = mDbConn.DBTransMSS
            End If
            '------------- zmazee vsetky riadky pre dany kluc do tabulky dsParam
            ss = "DELETE FROM dsParam WHERE LEFT(KodParam, LEN(@KodParamZaciatok)) = @KodParamZaciatok"
            ' LEFT and LEN compare the prefix literally, unlike LIKE, so the code needs no
            ' escaping, and the trailing "|" keeps shift "D1" from deleting the rows of "D10".
            isc.CommandText = ss
            isc.Parameters.AddWithValue("@KodParamZaciatok", "XR_" & KodDoba & "|")
            isc.ExecuteNonQuery()

            '---------------------------------------------
            '-------------ulozia sa vsetky riadky tabulky
            If TableInePripl.Rows.Count > 0 Then
                ss = "INSERT INTO dsParam (KodParam, HodnotaParam ) " & _
                    "VALUES(@KodParam, @HodnotaParam)"
                ' The ordinal is renumbered from 1 in table order and the PC column is ignored, so
                ' rows loaded with PC 2 and 5 are saved as 1 and 2; because NacitajInePripl sorts
                ' by this number, the table order survives a reload.
                k = 0
                For Each dr In TableInePripl.Rows
                    k += 1
                    ce = New DobaInepripl
                    ce = CreateCisObj(dr)
                    kl = KodDoba & "|" & ce.KodPrerus & "|" & CStr(k)
                    ' The field order here must match the split positions read in NacitajInePripl;
                    ' adding a field means appending it at the end, as the reader treats the
                    ' eighth field as optional.
                    vt = HMTime.FormatHHMM2(ce.PriplOd) & "|" & HMTime.FormatHHMM2(ce.PriplDo) & _
                        "|" & HMTime.FormatHHMM2(ce.PriplMin) & _
                        "|" & HMTime.FormatHHMM2(ce.PriplMax) & "|" & ce.PriplVyhDen & _
                        "|" & ce.PriplTyp & "|" & ce.PriplZaok & "|" & ce.PriplPovPrest
                    ce = Nothing
                    '------------------------------------------------------
                    sc = New SqlCommand
                    sc.Connection = mDbConn.DBConnMSS
                    sc.CommandText = ss
                    If Not mDbConn.DBTransMSS Is Nothing Then
                        sc.Transaction = mDbConn.DBTransMSS
                    End If
                    sc.Parameters.Add("@KodParam", "XR_" & kl)
                    sc.Parameters.Add("@HodnotaParam", vt)
                    sc.ExecuteNonQuery()
                    sc = Nothing
                Next
            End If
            out = True
        Catch sqlEx
            FN = "DobaInepriplOp-UpdatePauza"
            cdsEx = New CDSException(sqlEx.Message, sqlEx, FN)
            Throw cdsEx
        Catch ex As Exception
            FN = "DobaInepriplOp-UpdatePauza"
            cdsEx = New CDSException(ex.Message, ex, FN)
            Throw cdsEx
        End Try
        Return out
    End Function
    '---------------------------------------------------------------------------
    Public Shared Sub VytvorTablePreInePripl(ByRef t As DataTable)
        t = New DataTable
        t.Columns.Add("KodDoba", GetType(System.String))
        t.Columns.Add("KodPrerus", GetType(System.String))
        t.Columns.Add("PC", GetType(System.Int16))
        t.Columns.Add("PriplOd", GetType(System.DateTime))
        t.Columns.Add("PriplDo", GetType(System.DateTime))
        t.Columns.Add("PriplMin", GetType(System.DateTime))
        t.Columns.Add("PriplMax", GetType(System.DateTime))
        t.Columns.Add("PriplVyhDen", GetType(System.String))
        t.Columns.Add("PriplTyp", GetType(System.String))
        t.Columns.Add("PriplZaok", GetType(System.String))
        t.Columns.Add("PriplPovPrest", GetType(System.String))
    End Sub
    '---------------------------------------------------------------------------
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Dim sqlEx As SqlException
        Dim cdsEx As CDSException, FN As String
        Try
            r.Item("KodDoba") = o.KodDoba
            r.Item("KodPrerus") = o.KodPrerus
            r.Item("PC") = o.PC
            r.Item("PriplOd") = o.PriplOd
            r.Item("PriplDo") = o.PriplDo
            r.Item("PriplMin") = o.PriplMin
            r.Item("PriplMax") = o.PriplMax
            r.Item("PriplVyhDen") = o.PriplVyhDen
            r.Item("PriplTyp") = o.PriplTyp
            r.Item("PriplZaok") = o.PriplZaok
            r.Item("PriplPovPrest") = o.PriplPovPrest
        Catch sqlEx
            FN = "DobaInepriplOp-CreateTableRow"
            cdsEx = New CDSException(sqlEx.Message, sqlEx, FN)
            Throw cdsEx
        Catch ex As Exception
            FN = "DobaInepriplOp-CreateTableRow"
            cdsEx = New CDSException(ex.Message, ex, FN)
            Throw cdsEx
        End Try
        Return r
    End Function
    '---------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        ' LoadData reads dsParam ordered by the position after the last "|" of KodParam, by its
        ' length and then its digits, so "|2" comes before "|10" whatever the break code.
        mTableName = "dsParam"
        mOrderString = "CHARINDEX('|', REVERSE(KodParam)), RIGHT(KodParam, CHARINDEX('|', REVERSE(KodParam)))"
        ' No filter by default; NacitajInePripl sets its own filter on a separate instance for
        ' each call.
        mWhereString = ""
    End Sub


End Class
