' Maps rows of the dsZakazka2Cis table to Zakazka2Cis objects and writes such objects back through
' the CBaseClass overrides in Zakazka2CisOp. Each command runs on the shared connection and joins
' its open transaction when one exists, and every failure is rethrown as CDSException tagged with
' the method. Records are identified by IDZak. NULL text and date columns become empty strings and
' Nothing when read, and they are written back as NULL. ChangedObject lets the caller find out
' before saving whether the stored row was deleted or now differs from the object in code or name.
Imports System.Data.SqlClient

''' <summary>
''' Holds the data of one row; ZakOd and ZakDo hold Nothing, the default Date, when the column is
''' NULL.
''' </summary>
Public Class Zakazka2Cis

    Public Property IDZak As Integer
    Public Property KodZak As String
    Public Property KodPrerus As String
    Public Property NazovZak As String
    Public Property PoznZak As String
    Public Property ZakOd As Date
    Public Property ZakDo As Date

End Class

Public Class Zakazka2CisOp
    Inherits CBaseClass

    Private Const CN = "Zakazka2CisOp"
    Private mNacitatDoplneneStlpce As Boolean

    '***********************
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object

        Const cp = "Zakazka2CisOp-CreateCisObj"

        Try
            Dim cc As New Zakazka2Cis

            ' KodZak and KodPrerus are converted without the empty-string append, so a NULL in
            ' either raises an error that is wrapped as CDSException, while NazovZak and PoznZak
            ' become empty strings.
            cc.IDZak = CInt(r("IDZak"))
            cc.KodZak = CStr(r("KodZak"))
            cc.KodPrerus = CStr(r("KodPrerus"))
            cc.NazovZak = CStr(r("NazovZak") & "")
            cc.PoznZak = CStr(r("PoznZak") & "")
            ' A NULL date becomes Nothing. InsertRecord and UpdateRecord map a Nothing ZakOd or
            ' ZakDo back to NULL.
            If r("ZakOd") Is System.DBNull.Value Then
                cc.ZakOd = Nothing
            Else
                cc.ZakOd = CDate(r("ZakOd"))
            End If
            If r("ZakDo") Is System.DBNull.Value Then
                cc.ZakDo = Nothing
            Else
                cc.ZakDo = CDate(r("ZakDo"))
            End If

            Return cc

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, cp)
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, cp)
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 when the stored row matches, -1 when its KodZak or NazovZak differs from obj, and
    ''' -2 when no row with obj.IDZak exists; the other columns are not compared.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

        Dim ch As Integer = 0

        Dim Sql As String = "SELECT * FROM dsZakazka2Cis WHERE IDZak=@IDZak"
        Dim sqlComm As New SqlCommand(Sql, mDbConn.DBConnMSS)
        sqlComm.Parameters.AddWithValue("@IDZak", obj.IDZak)
        If Not (mDbConn.DBTransMSS Is Nothing) Then sqlComm.Transaction = mDbConn.DBTransMSS

        Try

            Using sqlDR As SqlDataReader = sqlComm.ExecuteReader

            If sqlDR.Read = False Then
                '***** Objekt, s ktorym pracuje TabCtl je uz zmazany
                ch = -2
            Else
                If sqlDR("KodZak") <> obj.KodZak Then ch = -1
                ' A NULL name reads as an empty string, so it matches an object whose NazovZak is
                ' empty; either field differing on its own is enough to give -1.
                If sqlDR("NazovZak") & "" <> obj.NazovZak Then ch = -1
            End If

            sqlDR.Close()
            End Using
            sqlComm = Nothing

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-ChangedValues")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-ChangedValues")
        End Try

        Return ch

    End Function


    '***********************
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean

        Dim ret As Boolean = False
        ' Deletes by key only; the method reports success even when no row had that IDZak, since
        ' the affected row count is not checked.
        Dim cmdDel As New SqlCommand("DELETE FROM dsZakazka2Cis WHERE IDZak = @IDZak", mDbConn.DBConnMSS)
        cmdDel.Parameters.AddWithValue("@IDZak", o.IDZak)

        Try

            If mDbConn.DBTransMSS IsNot Nothing Then cmdDel.Transaction = mDbConn.DBTransMSS
            ' This command uses the configured timeout, while the insert and update commands keep
            ' the default.
            cmdDel.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmdDel.ExecuteNonQuery()

            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-DeleteRecord")
        End Try

        cmdDel = Nothing

        Return ret

    End Function

    '***********************
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean

        ' IDZak is not among the inserted columns and is not read back, so o.IDZak is unchanged
        ' after the insert.
        Dim insCmd As String = "INSERT INTO dsZakazka2Cis (KodPrerus, KodZak, NazovZak, PoznZak, ZakOd, ZakDo )   " & _
            "VALUES (@KodPrerus, @KodZak, @NazovZak, @PoznZak, @ZakOd, @ZakDo) "

        Dim ret As Boolean = False

        Dim myCommand As New SqlCommand()
        myCommand.Connection = mDbConn.DBConnMSS
        myCommand.CommandText = insCmd

        myCommand.Parameters.AddWithValue("@KodPrerus", o.KodPrerus)
        myCommand.Parameters.AddWithValue("@KodZak", o.KodZak)
        myCommand.Parameters.AddWithValue("@NazovZak", o.NazovZak)
        ' The comparison with "" is also true for Nothing, so a missing or empty note is stored as
        ' NULL, and CreateCisObj turns that NULL back into an empty string.
        If o.PoznZak = "" Then
            myCommand.Parameters.AddWithValue("@PoznZak", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@PoznZak", o.PoznZak)
        End If
        ' A Nothing ZakOd or ZakDo is stored as NULL.
        If o.ZakOd = Nothing Then
            myCommand.Parameters.AddWithValue("@ZakOd", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@ZakOd", o.ZakOd)
        End If
        If o.ZakDo = Nothing Then
            myCommand.Parameters.AddWithValue("@ZakDo", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@ZakDo", o.ZakDo)
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then myCommand.Transaction = mDbConn.DBTransMSS
            myCommand.ExecuteNonQuery()
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-InsertRecord")
        End Try

        myCommand = Nothing

        Return ret

    End Function

    '***********************
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        ' Every column except IDZak is overwritten from o, so the caller must pass a fully loaded
        ' object; fields left empty become NULL.
        Dim updCmd As String = "UPDATE dsZakazka2Cis SET KodPrerus=@KodPrerus, KodZak=@KodZak, " & _
            " NazovZak=@NazovZak, PoznZak=@PoznZak, ZakOd=@ZakOd, ZakDo=@ZakDo "
        updCmd = updCmd + " WHERE IDZak = @IDZak"

        Dim ret As Boolean = False

        Dim myCommand As New SqlCommand(updCmd, mDbConn.DBConnMSS)
        myCommand.Parameters.AddWithValue("@KodPrerus", o.KodPrerus)
        myCommand.Parameters.AddWithValue("@NazovZak", o.NazovZak)
        ' SqlClient binds parameters by name, so the order in which they are added does not have
        ' to follow the statement.
        myCommand.Parameters.AddWithValue("@KodZak", o.KodZak)
        If o.PoznZak = "" Then
            myCommand.Parameters.AddWithValue("@PoznZak", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@PoznZak", o.PoznZak)
        End If
        If o.ZakOd = Nothing Then
            myCommand.Parameters.AddWithValue("@ZakOd", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@ZakOd", o.ZakOd)
        End If
        If o.ZakDo = Nothing Then
            myCommand.Parameters.AddWithValue("@ZakDo", DBNull.Value)
        Else
            myCommand.Parameters.AddWithValue("@ZakDo", o.ZakDo)
        End If
        myCommand.Parameters.AddWithValue("@IDZak", o.IDZak)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then myCommand.Transaction = mDbConn.DBTransMSS
            myCommand.ExecuteNonQuery()
            ' True only means that the statement ran; if no row matched, for example because the
            ' record was already deleted, it still returns True, and ChangedObject reports -2 in
            ' that case.
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "Zakazka2CisOp-UpdateRecord")
        End Try

        myCommand = Nothing

        Return ret

    End Function

    Public Sub New()
        MyBase.New()
        ' Configures the base class for dsZakazka2Cis, sorted by NazovZak, with no filter.
        mTableName = "dsZakazka2Cis"
        mOrderString = "NazovZak"
        mWhereString = ""
    End Sub

End Class
