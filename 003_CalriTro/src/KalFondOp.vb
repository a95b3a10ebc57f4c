''' <summary>
''' Inserts and deletes rows of the dsKalFond table, where a row is identified by KodKal plus a
''' month and a year. It also turns the rows of the base class's cisDataTable into a VB Collection.
''' InsertRecord builds its statement from mTableName, which the constructor sets, and binds values
''' through DoplnenieParametrov, while DeleteRecord binds the three key columns itself. Both
''' commands run on the shared DBConnMSS connection and join DBTransMSS when a transaction is open.
''' Every failure is rethrown as CDSException tagged with the class and method name.
''' </summary>
Public Class KalFondOp
    Inherits CBaseClass

    Private Const CN As String = "KalFondOp"

    ''' <summary>
    ''' The parameter o is late-bound, so any object exposing KodKal, FondKalMesiac and FondKalRok
    ''' is accepted. The method returns True once the statement has executed, even when no row
    ''' matched; on failure it throws and never returns False.
    ''' </summary>
    Public Overrides Function DeleteRecord(o) As Boolean
        Dim strCmd As String
        Dim sqlCmd As SqlClient.SqlCommand
        Dim Vysledok As Boolean = False

        sqlCmd = New SqlClient.SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS

        Try
            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            'bez WHERE daju zmazat vsetko a je to zle
            strCmd = "DELETE FROM dsKalFond " & _
                     " WHERE KodKal = @KodKal AND " & _
                            "FondKalMesiac = @FondKalMesiac AND " & _
                              "FondKalRok = @FondKalRok"


            sqlCmd.CommandText = strCmd
            ' Appending "" turns a Nothing code into an empty string, so the parameter always
            ' carries a value.
            sqlCmd.Parameters.AddWithValue("@KodKal", o.KodKal & "")
            sqlCmd.Parameters.AddWithValue("@FondKalMesiac", o.FondKalMesiac)
            sqlCmd.Parameters.AddWithValue("@FondKalRok", o.FondKalRok)

            sqlCmd.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlClient.SqlException
            ' SQL errors and all other errors are wrapped the same way, so callers only need to
            ' catch CDSException.
            Throw New CDSException(ex.Message, ex, "KalFondOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KalFondOp-DeleteRecord")
        End Try

        sqlCmd = Nothing

        Return Vysledok

    End Function

    Public Overrides Function InsertRecord(ByVal o) As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim strInsCmd As String = "INSERT INTO " & mTableName & " (KodKal, " & _
                                  "FondKalMesiac, FondKalRok, FondKalPozn, FondKalFond " & _
                                            " ) VALUES(@KodKal, @FondKalMesiac, @FondKalRok, @FondKalPozn, @FondKalFond)"
        Dim Vysledok As Boolean = False


        sqlCmd = New SqlClient.SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        sqlCmd.CommandText = strInsCmd

        ' The parameters are bound before the Try, so an object lacking a required member fails
        ' here unwrapped rather than as CDSException.
        DoplnenieParametrov(sqlCmd, o, True)

        Try
            If Not IsNothing(Me.mDbConn.DBTransMSS) Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()
            Vysledok = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "KalFondOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "KalFondOp-InsertRecord")
        End Try

        sqlCmd = Nothing

        Return Vysledok

    End Function
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As KalFond, ByVal Insert As Boolean)

        cmd.Parameters.Add("@KodKal", o.KodKal)
        cmd.Parameters.Add("@FondKalMesiac", o.FondKalMesiac)
        cmd.Parameters.Add("@FondKalRok", o.FondKalRok)
        If o.FondKalPozn = "" Then
            cmd.Parameters.Add("@FondKalPozn", DBNull.Value)
        Else
            cmd.Parameters.Add("@FondKalPozn", o.FondKalPozn)
        End If
        If o.FondKalFond = "" Then
            cmd.Parameters.Add("@FondKalFond", DBNull.Value)
        Else
            cmd.Parameters.Add("@FondKalFond", o.FondKalFond)
        End If
    End Sub
    Public Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim rData As DataRow
        Dim c As Microsoft.VisualBasic.Collection
        Dim fo As ZamKal

        c = New Microsoft.VisualBasic.Collection

        ' An empty cisDataTable yields an empty collection, and items are added in the table's row
        ' order.
        For Each rData In cisDataTable.Rows
            fo = CType(CreateCisObj(rData), ZamKal)
            c.Add(fo)
        Next

        Return c
    End Function
    Public Sub New()
        MyBase.new()
        mTableName = "dsKalFond"
        ' Sorting by year first and then month puts every month of one year ahead of the next
        ' year's months.
        mOrderString = "FondKalRok, FondKalMesiac"
        mWhereString = ""
    End Sub

End Class
