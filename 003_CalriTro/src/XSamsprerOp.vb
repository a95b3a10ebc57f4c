' Maps rows of the dsSamHRprer table, with the code column SHRprerKod and the text column
' SHRprerText1, to XSamsprer objects and back, overriding the data hooks that CBaseClass declares.
' Commands use mDbConn.DBConnMSS and enlist in mDbConn.DBTransMSS when it is set, which lets
' several changes commit or roll back together. Arguments are typed Object, so their members are
' bound at runtime. Every failure is rethrown as CDSException, carrying the message, the original
' exception and a class-and-method label.
Imports System.Data.SqlClient

Public Class XSamsprerOp
    Inherits CBaseClass

    Private Const CN As String = "XSamsprerOp"

    Dim mNacitatDoplneneStlpce As Boolean


    ''' <summary>
    ''' Builds the object from r by late-bound Item access. The text gets &amp; "" so that a NULL
    ''' becomes an empty string, and the code is assigned unchanged.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim [cObj] As XSamsprer
        Dim sc As String
        Try
            [cObj] = New XSamsprer

            [cObj].SHRprerKod =  r.Item("SHRprerKod")
            [cObj].SHRprerText1 =  r.Item("SHRprerText1") & ""

        Catch ex As SqlClient.SqlException

            Dim errt As String = ex.Message
            sc = "XSamsprerOp-CreateCisObj"
            Throw New CDSException(errt, ex, sc)

        Catch ex As Exception

            Dim errt As String = ex.Message
            sc = "XSamsprerOp-CreateCisObj"
            Throw New CDSException(errt, ex, sc)

        End Try

        Return [cObj]
    End Function

    ''' <summary>
    ''' Checks whether the stored row still equals obj. It returns 0 when both columns match, -1
    ''' when either differs and -2 when the code no longer exists. For example, stored text "X"
    ''' against object text "Y" yields -1. A missing row skips both tests, so -2 is never
    ''' overwritten.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim sc As String
        Dim cmd As SqlCommand
        Dim sel As String
        Dim ch As Integer = 0

        sel = "SELECT * FROM dsSamHRprer WHERE SHRprerKod=@SHRprerKod"

        cmd = New SqlClient.SqlCommand(sel, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@SHRprerKod", obj.SHRprerKod & "")

        ' When a local transaction is pending, SqlClient throws unless the command carries that
        ' transaction, so this enlistment is required.
        If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

        Try
            Using dr As SqlDataReader = cmd.ExecuteReader()

            If dr.Read = False Then
                ch = -2
            Else
                If dr.Item("SHRprerKod") <> obj.SHRprerKod Then ch = -1
                ' Concatenating "" maps a NULL text column to an empty string so the comparison
                ' does not meet DBNull.
                If dr.Item("SHRprerText1") & "" <> obj.SHRprerText1 Then ch = -1
            End If

            dr.Close()
            End Using

            cmd = Nothing

        Catch ex As SqlClient.SqlException
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-ChangedValues"
            Throw New CDSException(errt, ex, sc)

        Catch ex As Exception
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-ChangedValues"
            Throw New CDSException(errt, ex, sc)

        End Try

        Return ch
    End Function

    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim sc As String
        Dim cmd As SqlCommand
        Dim r As Boolean = False

        ' The row is chosen by code alone. Because the affected-row count is ignored, deleting a
        ' code that matches no row still reports True.
        cmd = New SqlCommand("DELETE FROM dsSamHRprer WHERE SHRprerKod = @SHRprerKod", mDbConn.DBConnMSS)
        cmd.Parameters.Add("@SHRprerKod", o.SHRprerKod & "")

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            ' This is the only statement here that takes its timeout from the connection settings.
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            r = True
        Catch ex As SqlClient.SqlException
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-DeleteRecord"
            Throw New CDSException(errt, ex, sc)

        Catch ex As Exception
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-DeleteRecord"
            Throw New CDSException(errt, ex, sc)

        End Try

        cmd = Nothing

        Return r
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim sc As String
        Dim cmd As SqlCommand
        ' Both values go in exactly as the object holds them, unlike the key in the other
        ' statements, which is first converted with & "".
        sc = "INSERT INTO dsSamHRprer (SHRprerKod, SHRprerText1)   VALUES (@SHRprerKod, @SHRprerText1) "

        InsertRecord = False

        cmd = New SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sc

        cmd.Parameters.Add("@SHRprerKod", o.SHRprerKod)
        cmd.Parameters.Add("@SHRprerText1", o.SHRprerText1)

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            ' A completed call always returns True; failures surface as CDSException rather than
            ' as a False result.
            InsertRecord = True
        Catch ex As SqlClient.SqlException
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-InsertRecord"
            Throw New CDSException(errt, ex, sc)

        Catch ex As Exception
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-InsertRecord"
            Throw New CDSException(errt, ex, sc)

        End Try

        cmd = Nothing

    End Function

    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sc As String
        Dim cmd As SqlCommand
        ' Rewrites only the text column for the given code. If no row has that code, nothing
        ' changes and no error is raised.
        sc = "UPDATE dsSamHRprer SET  SHRprerText1=@SHRprerText1  "
        sc += "  WHERE SHRprerKod = @SHRprerKod"
        UpdateRecord = False

        cmd = New SqlClient.SqlCommand(sc, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@SHRprerText1", o.SHRprerText1)
        cmd.Parameters.Add("@SHRprerKod", o.SHRprerKod & "")


        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            UpdateRecord = True
        Catch ex As SqlClient.SqlException
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-UpdateRecord"
            Throw New CDSException(errt, ex, sc)

        Catch ex As Exception
            Dim errt As String = ex.Message
            sc = "XSamsprerOp-UpdateRecord"
            Throw New CDSException(errt, ex, sc)

        End Try

        cmd = Nothing

    End Function

    ''' <summary>
    ''' Fills the inherited table name, ordering column and empty filter. The statements above spell
    ''' out the table name literally, so the two must be kept in step.
    ''' </summary>
    Public Sub New()
        mTableName = "dsSamHRprer"
        mOrderString = "SHRprerKod"
        mWhereString = ""
    End Sub
End Class
