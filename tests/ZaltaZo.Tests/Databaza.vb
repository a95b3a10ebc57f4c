Imports System.Data.SqlClient

''' <summary>The SQL the ZaltaZo tests send to the stand-in's SVYDO to set up and read back their rows.</summary>
Friend Module Databaza

    Friend Sub Sql(c As SqlConnection, prikaz As String)
        Using cmd As New SqlCommand(prikaz, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Function Pocet(c As SqlConnection, prikaz As String) As Integer
        Using cmd As New SqlCommand(prikaz, c)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

End Module
