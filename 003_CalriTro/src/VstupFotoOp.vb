' Maps rows of the dsVstupFoto table to VstupFoto objects and writes such objects back through
' insert and delete commands. Every command runs on the shared connection in mDbConn and joins its
' open transaction when there is one. Any error is rethrown as a CDSException tagged with the
' class and method name, so callers see an exception rather than a False result.
' CreateCisCollection depends on cisDataTable having been filled beforehand, and it builds each
' object through CreateCisObj.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class VstupFotoOp
    Inherits CBaseClass
    Private Const CN As String = "VstupFotoOp"

    ''' <summary>
    ''' Option Strict Off lets r be late-bound, so each r.Item value is converted to the property's
    ''' type at run time. A NULL in any column except SnimacF makes that conversion fail, and the
    ''' failure is rethrown as a CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As VstupFoto
        Dim CurEx As SqlException
        Dim tmpstr As String
        Try
            o = New VstupFoto()
            o.IDVstupF = r.Item("IDVstupF")
            o.OsCisloF = r.Item("OsCisloF")
            o.VstupDatF = r.Item("VstupDatF")
            o.VstupCasF = r.Item("VstupCasF")
            ' Appending "" turns a DBNull into an empty string. DoplnenieParametrov turns an empty
            ' string back into NULL, so the round trip keeps the NULL.
            o.SnimacF = r.Item("SnimacF") & ""
            o.KartaZamF = r.Item("KartaZamF")
            o.PrerusenieF = r.Item("PrerusenieF")
            o.FotoF = r.Item("FotoF")
            o.SuborF = r.Item("SuborF")

        Catch CurEx
            Dim strMsg As String = CurEx.Message
            tmpstr = "VstupFotoOp-CreateCisObj"
            Throw New CDSException(strMsg, CurEx, tmpstr)
        Catch CEx As Exception
            Dim strMsg As String = CEx.Message
            tmpstr = "VstupFotoOp-CreateCisObj"
            Throw New CDSException(strMsg, CEx, tmpstr)
        End Try
        Return o
    End Function


    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim cmd As SqlCommand
        Dim CurEx As SqlException
        Dim tmpstr As String

        ' The SELECT SCOPE_IDENTITY() runs in the same batch, and ExecuteScalar returns the first
        ' cell of its result, which is the identity value of the row just inserted.
        Dim strSQL As String = "INSERT INTO " & mTableName & " " & _
        "(OsCisloF, VstupDatF, VstupCasF, SnimacF, KartaZamF, PrerusenieF, " & _
        " SuborF, FotoF) " & _
        "VALUES(@OsCisloF, @VstupDatF, @VstupCasF, " & _
            " @SnimacF, @KartaZamF, @PrerusenieF, " & _
            "@SuborF, @FotoF);SELECT SCOPE_IDENTITY() FROM " & mTableName
        InsertRecord = False
        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strSQL
        Call DoplnenieParametrov(cmd, o, True)
        Try
            ' When the connection has an open local transaction, SqlCommand refuses to run unless
            ' that transaction is assigned to the command.
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            ' ExecuteScalar returns the identity as an Object, and the late binding converts it to
            ' the Integer in ID.
            ID = cmd.ExecuteScalar()
            InsertRecord = True
        Catch CurEx
            Dim strMsg As String = CurEx.Message
            tmpstr = "VstupFotoOp-InsertRecord"
            Throw New CDSException(strMsg, CurEx, tmpstr)
        Catch CEx As Exception
            Dim strMsg As String = CEx.Message
            tmpstr = "VstupFotoOp-InsertRecord"
            Throw New CDSException(strMsg, CEx, tmpstr)
        End Try
        cmd = Nothing
    End Function


    ''' <summary>
    ''' This fills the eight parameters that the INSERT text names, and the names must match that
    ''' text exactly.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As VstupFoto, ByVal Insert As Boolean)
        cmd.Parameters.Add("@OsCisloF", o.OsCisloF)
        cmd.Parameters.Add("@VstupDatF", o.VstupDatF)
        cmd.Parameters.Add("@VstupCasF", CGlobalLibrary.OnlyTimeDB(o.VstupCasF))
        ' An empty scanner value is stored as NULL instead of an empty string.
        If o.SnimacF = "" Then
            cmd.Parameters.Add("@SnimacF", DBNull.Value)
        Else
            cmd.Parameters.Add("@SnimacF", o.SnimacF)
        End If
        cmd.Parameters.Add("@KartaZamF", o.KartaZamF)
        cmd.Parameters.Add("@PrerusenieF", o.PrerusenieF)
        cmd.Parameters.Add("@SuborF", o.SuborF)
        cmd.Parameters.Add("@FotoF", o.FotoF)
    End Sub


    Public Function xxxDeleteRecordID(ByVal IDVstup As Integer, ByVal PonechatPovodne As String, ByVal ZmenaOsCislo As String) As Boolean
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim CurEx As SqlException
        Dim tmpstr As String
        xxxDeleteRecordID = False

        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            ' With "1" the row is kept and marked instead of deleted: KodSposobSnim becomes "D"
            ' and ZmenaVstup receives ZmenaOsCislo. For any other value, the row is deleted.
            If PonechatPovodne = "1" Then
                strSQL = "UPDATE " & mTableName & " SET KodSposobSnim=@KodSposobSnim,ZmenaVstup=@ZmenaVstup " _
                    & " WHERE IDVstupF = " & IDVstup
                cmd.Parameters.Add("@KodSposobSnim", "D")
                cmd.Parameters.Add("@ZmenaVstup", ZmenaOsCislo)
            Else
                ' The table name is written into this statement, not taken from mTableName.
                strSQL = "DELETE FROM dsVstupFoto WHERE IDVstupF = " & IDVstup
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            xxxDeleteRecordID = True

        Catch CurEx
            Dim strMsg As String = CurEx.Message
            tmpstr = "VstupFotoOp-DeleteRecordID"
            Throw New CDSException(strMsg, CurEx, tmpstr)
        Catch CEx As Exception
            Dim strMsg As String = CEx.Message
            tmpstr = "VstupFotoOp-DeleteRecordID"
            Throw New CDSException(strMsg, CEx, tmpstr)
        End Try
        cmd = Nothing
    End Function

    Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim CurEx As SqlException
        Dim tmpstr As String
        DeleteRecordPodlaOsCisla = False

        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            strSQL = "DELETE FROM dsVstupFoto WHERE OsCisloF= @OsCisloF"
            ' A Nothing OsCislo is bound as an empty string, so the statement deletes rows whose
            ' OsCisloF is empty.
            cmd.Parameters.Add("@OsCisloF", If(OsCislo, ""))
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            DeleteRecordPodlaOsCisla = True

        Catch CurEx
            Dim strMsg As String = CurEx.Message
            tmpstr = "VstupFotoOp-DeleteRecord"
            Throw New CDSException(strMsg, CurEx, tmpstr)
        Catch CEx As Exception
            Dim strMsg As String = CEx.Message
            tmpstr = "VstupFotoOp-DeleteRecord"
            Throw New CDSException(strMsg, CEx, tmpstr)
        End Try
        cmd = Nothing
    End Function


    Public Overrides Function CreateCisCollection() As Collection
        Dim dr As DataRow
        Dim ds As VstupFoto

        CreateCisCollection = New Collection()
        ' cisDataTable belongs to the base class and must already hold the loaded rows. For
        ' example, a table with three rows gives a Collection of three VstupFoto objects.
        For Each dr In cisDataTable.Rows
            ds = CreateCisObj(dr)
            CreateCisCollection.Add(ds)
        Next
    End Function


    Public Sub New()
        ' INSERT and UPDATE build their SQL from mTableName, so the name has to be set here,
        ' before any command runs.
        Me.mTableName = "dsVstupFoto"
        Me.mOrderString = ""
        Me.mWhereString = ""
    End Sub

End Class
