''' <summary>
''' Reads and replaces photo rows in dsKartaFoto. CreateCisObj maps a data row to a KartaFoto
''' object, and DeleteInsertRecord swaps out a person's photo and reports the new row identity
''' through its ByRef argument. The commands use the shared DBConnMSS connection and join DBTransMSS
''' when it is set. All errors are wrapped in CDSException.
''' </summary>
Public Class KartaFotoOp
    Inherits CBaseClass
    Private Const CN As String = "KartaFotoOp"

    Public Sub New()
        mTableName = "dsKartaFoto"
        mOrderString = ""
        mWhereString = ""
    End Sub

    ''' <summary>
    ''' Only IDKartaFoto, OsCislo and FotoK are read. SuborK stays Nothing on the returned object.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim ac As KartaFoto

        Try
            ac = New KartaFoto
            ac.IDKartaFoto = r.Item("IDKartaFoto")
            ac.OsCislo = r.Item("OsCislo")
            ac.FotoK = r.Item("FotoK")
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KartaFotoOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KartaFotoOp-CreateCisObj")
        End Try

        Return ac

    End Function


    ''' <summary>
    ''' The method first deletes every photo row for o.OsCislo and then inserts the new one, so at
    ''' most one photo per code remains. The two statements share a transaction only when DBTransMSS
    ''' is open.
    ''' </summary>
    Function DeleteInsertRecord(ByVal o As KartaFoto, ByRef ID As Integer) As Boolean
        Dim strInsCmd As String
        Dim strDelCmd As String
        Dim sqlInsCmd As SqlClient.SqlCommand
        Dim sqlDelCmd As SqlClient.SqlCommand
        Dim Vysledok As Boolean = True

        ' The batched SELECT returns SCOPE_IDENTITY(), the identity of the row this INSERT
        ' created. ExecuteScalar takes the first column of the first row of that result.
        strInsCmd = "INSERT INTO dsKartaFoto (OsCislo, FotoK) VALUES(@OsCislo, @FotoK);" & _
                    "SELECT SCOPE_IDENTITY() FROM " & mTableName
        strDelCmd = "DELETE FROM dsKartaFoto WHERE OsCislo = @OsCislo"

        Try
            sqlDelCmd = New SqlClient.SqlCommand
            sqlDelCmd.Connection = Me.mDbConn.DBConnMSS
            sqlDelCmd.CommandText = strDelCmd
            sqlDelCmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")

            sqlInsCmd = New SqlClient.SqlCommand
            sqlInsCmd.Connection = Me.mDbConn.DBConnMSS
            sqlInsCmd.CommandText = strInsCmd

            sqlInsCmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
            sqlInsCmd.Parameters.AddWithValue("@FotoK", o.FotoK)

            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlInsCmd.Transaction = Me.mDbConn.DBTransMSS
                sqlDelCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlDelCmd.ExecuteNonQuery()

            ' The scalar is converted to Integer as it is assigned to the ByRef ID. Callers can
            ' store this value in KartaLog.IDKartaFoto.
            ID = sqlInsCmd.ExecuteScalar
            Vysledok = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KartaFotoOp-DeleteInsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KartaFotoOp-DeleteInsertRecord")
        End Try

        sqlInsCmd = Nothing
        sqlDelCmd = Nothing

        Return Vysledok

    End Function

End Class
