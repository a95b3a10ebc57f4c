''' <summary>
''' Appends card-issue entries to dsKartaLog. InsertRecordLog binds a KartaLog object's fields as
''' parameters and runs the insert on the shared DBConnMSS connection. It joins DBTransMSS when a
''' transaction is open, so the entry commits or rolls back together with the caller's other work,
''' such as a KartaFotoOp photo replacement. Errors are wrapped in CDSException.
''' </summary>
Public Class KartaLogOp
    Inherits CBaseClass
    Private Const CN As String = "KartaLogOp"

    Public Sub New()
        mTableName = "dsKartaLog"
        mOrderString = ""
        mWhereString = ""
    End Sub

    ''' <summary>
    ''' The method returns True whenever the insert runs. Any failure throws instead of returning
    ''' False.
    ''' </summary>
    Function InsertRecordLog(ByVal o As KartaLog) As Boolean
        Dim strInsCmd As String
        Dim sqlInsCmd As SqlClient.SqlCommand
        Dim Vysledok As Boolean = True

        strInsCmd = "INSERT INTO dsKartaLog " & _
                    "(OsCisloVydal,OsCisloKarta,MenoPriezVydal,UdajeKarta,Vydana,IDKartaFoto) VALUES(@OsCisloVydal,@OsCisloKarta,@MenoPriezVydal,@UdajeKarta,@Vydana, @IDKartaFoto)"

        Try
            sqlInsCmd = New SqlClient.SqlCommand
            sqlInsCmd.Connection = Me.mDbConn.DBConnMSS
            sqlInsCmd.CommandText = strInsCmd

            ' The parameters are bound by name, so the order in which they are added does not have
            ' to match the column list.
            sqlInsCmd.Parameters.AddWithValue("@OsCisloVydal", o.OsCisloVydal)
            sqlInsCmd.Parameters.AddWithValue("@MenoPriezVydal", o.MenoPriezVydal)
            sqlInsCmd.Parameters.AddWithValue("@OsCisloKarta", o.OsCisloKarta)
            sqlInsCmd.Parameters.AddWithValue("@UdajeKarta", o.UdajeKarta)
            sqlInsCmd.Parameters.AddWithValue("@Vydana", o.Vydana)
            ' An ID of 0 or less, for example an unset KartaLog, stores NULL instead of pointing
            ' to a photo row.
            If o.IDKartaFoto > 0 Then
                sqlInsCmd.Parameters.AddWithValue("@IDKartaFoto", o.IDKartaFoto)
            Else
                sqlInsCmd.Parameters.AddWithValue("@IDKartaFoto", DBNull.Value)
            End If
            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlInsCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            ' The insert has no SELECT, so no identity value comes back here.
            Dim id As Integer = sqlInsCmd.ExecuteScalar

            Vysledok = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KartaLogOp-InsertRecordLog")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KartaLogOp-InsertRecordLog")
        End Try

        sqlInsCmd = Nothing

        Return Vysledok

    End Function

End Class
