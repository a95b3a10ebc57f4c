''' <summary>
''' Maps rows of the dsKalPlan table to KalPlan objects and writes them back with parameterized
''' DELETE and INSERT commands. CreateCisCollection walks cisDataTable and passes each row to
''' CreateCisObj, so that table must already be filled before it is called. DeleteRecord and
''' InsertRecord run on the connection held in mDbConn and join its open transaction when there is
''' one, so several writes can commit or roll back together. Errors raised while running the
''' commands are rethrown as CDSException, tagged with the class and method name.
''' </summary>
Public Class KalPlanOp
    Inherits CBaseClass
    Private Const CN As String = "KalPlanOp"
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim kalPlanObj As KalPlan

        Try
            kalPlanObj = New KalPlan

            kalPlanObj.KodKal = r.Item("KodKal")
            kalPlanObj.PlanKalRok = r.Item("PlanKalRok")
            kalPlanObj.PlanKalMesiac = r.Item("PlanKalMesiac")
            ' The VB & operator treats DBNull as an empty string, so a NULL fond or note reaches
            ' the object as "". The key and period fields get no such guard.
            kalPlanObj.PlanKalFond = r.Item("PlanKalFond") & ""
            kalPlanObj.PlanKalPozn = r.Item("PlanKalPozn") & ""

        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KalPlanOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KalPlanOp-CreateCisObj")
        End Try

        Return kalPlanObj

    End Function


    Public Overrides Function DeleteRecord(o) As Boolean
        Dim strCmd As String
        Dim sqlCmd As SqlClient.SqlCommand
        Dim Vysledok As Boolean = False

        sqlCmd = New SqlClient.SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS

        Try
            ' With no active transaction, the command runs on its own against the connection.
            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            'bez WHERE daju zmazat vsetko a je to zle
            strCmd = "DELETE FROM dsKalPlan " & _
                     " WHERE KodKal = @KodKal AND " & _
                            "PlanKalMesiac = @PlanKalMesiac AND " & _
                              "PlanKalRok = @PlanKalRok"


            sqlCmd.CommandText = strCmd
            ' Appending "" sends an empty string rather than Nothing when the object's code is
            ' missing.
            sqlCmd.Parameters.AddWithValue("@KodKal", o.KodKal & "")
            sqlCmd.Parameters.AddWithValue("@PlanKalMesiac", o.PlanKalMesiac)
            sqlCmd.Parameters.AddWithValue("@PlanKalRok", o.PlanKalRok)

            sqlCmd.ExecuteNonQuery()
            ' The affected row count is not checked, so a delete that matches no row still returns
            ' True.
            Vysledok = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KalPlanOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KalPlanOp-DeleteRecord")
        End Try

        sqlCmd = Nothing

        Return Vysledok

    End Function

    Public Overrides Function InsertRecord(ByVal o) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim strInsCmd As String = "INSERT INTO " & mTableName & " (KodKal, " & _
                                  "PlanKalMesiac, PlanKalRok, PlanKalPozn, PlanKalFond " & _
                                            " ) VALUES(@KodKal, @PlanKalMesiac, @PlanKalRok, @PlanKalPozn, @PlanKalFond)"
        Dim Vysledok As Boolean = False


        sqlCmd = New SqlClient.SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        sqlCmd.CommandText = strInsCmd

        ' Binds the five placeholders in strInsCmd from the object, and the parameter names must
        ' match the SQL text exactly.
        DoplnenieParametrov(sqlCmd, o, True)

        Try
            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KalPlanOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KalPlanOp-InsertRecord")
        End Try

        sqlCmd = Nothing

        Return Vysledok

    End Function
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As KalPlan, ByVal Insert As Boolean)

        cmd.Parameters.Add("@KodKal", o.KodKal)
        cmd.Parameters.Add("@PlanKalMesiac", o.PlanKalMesiac)
        cmd.Parameters.Add("@PlanKalRok", o.PlanKalRok)
        ' A blank note is stored as NULL, for example "" becomes DBNull while "abc" is stored as
        ' "abc". This mirrors CreateCisObj, which turns NULL back into "".
        If o.PlanKalPozn = "" Then
            cmd.Parameters.Add("@PlanKalPozn", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlanKalPozn", o.PlanKalPozn)
        End If
        If o.PlanKalFond = "" Then
            cmd.Parameters.Add("@PlanKalFond", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlanKalFond", o.PlanKalFond)
        End If

    End Sub
    Public Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim rData As DataRow
        Dim c As Microsoft.VisualBasic.Collection
        Dim fo As KalPlan

        c = New Microsoft.VisualBasic.Collection

        ' An empty table gives an empty collection, and a row that fails to map stops the loop
        ' with a CDSException.
        For Each rData In cisDataTable.Rows
            fo = CType(CreateCisObj(rData), KalPlan)
            c.Add(fo)
        Next

        Return c
    End Function
    Public Sub New()
        MyBase.new()
        ' InsertRecord builds its SQL from mTableName, while DeleteRecord names dsKalPlan
        ' directly. The order string sorts rows by year and then by month.
        mTableName = "dsKalPlan"
        mOrderString = "PlanKalRok, PlanKalMesiac"
        mWhereString = ""
    End Sub

End Class
