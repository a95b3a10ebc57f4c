' Maps rows of the dsZamSkup table, which pair a KodSkup with an OsCislo and a Podriad value, to
' ZamSkup objects and back, and runs parameterized DELETE, INSERT and UPDATE statements on the
' inherited mDbConn connection. Each write method joins the open transaction in mDbConn.DBTransMSS
' when one is set, so the caller can commit or roll back several writes together.
' CreateCisCollection turns every row of the inherited cisDataTable into an object through
' CreateCisObj. SQLop supplies a query that adds the group name from dsSkupina. Failures inside
' the Try blocks are rethrown as CDSException, tagged "ZamSkupOp-" plus the method name.
Imports System.Data.SqlClient

Public Class ZamSkupOp
    Inherits CBaseClass

    Private Const CN As String = "ZamSkupOp"

#Region "Funkcia pre vytvorenie vykazu z datovej tabulky"
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim zam As New ZamSkup
        Dim strMessage As String
        Try
            ' KodSkup is copied without coercion, so a NULL key fails here and surfaces as a
            ' CDSException. OsCislo and Podriad are concatenated with "", so NULL becomes an empty
            ' string.
            zam.KodSkup = r.Item("KodSkup")
            zam.OsCislo = r.Item("OsCislo") & ""
            zam.Podriad = r.Item("Podriad") & ""
        Catch ex As SqlException
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-CreateCisObj")
        Catch ex As Exception
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-CreateCisObj")
        End Try
        Return zam
    End Function
#End Region

#Region "      Funkcia pre vytvorenie riadku - Nahranie objektu do datasetu"
    ''' <summary>
    ''' Reverse of CreateCisObj: writes the three late-bound properties of o into the caller's row
    ''' and returns that same row.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Dim strMessage As String
        Try
            r("OsCislo") = o.OsCislo
            r("KodSkup") = o.KodSkup
            r("Podriad") = o.Podriad
        Catch ex As SqlException
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-CreateTableRow")
        Catch ex As Exception
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-CreateTableRow")
        End Try
        Return r
    End Function
#End Region

#Region "Funkcia pre zmazanie riadku z databazy"
    ''' <summary>
    ''' Deletes the assignment identified by the pair KodSkup and OsCislo. It returns True whenever
    ''' the statement runs, even if no row matched, and throws rather than returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim DelOK As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            ' A command on a connection with a pending local transaction must carry that
            ' transaction, or SqlClient refuses to execute it.
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim strCmd As String = "DELETE FROM dsZamSkup  WHERE KodSkup =@KodSkup AND " & _
                                   "OsCislo=@OsCislo"
            cmd.CommandText = strCmd
            ' Concatenating with "" turns a Nothing property into an empty string, so each
            ' parameter has a value and a missing key simply matches no rows.
            cmd.Parameters.Add("@KodSkup", o.KodSkup & "")
            cmd.Parameters.Add("@OsCislo", o.osCislo & "")
            cmd.ExecuteNonQuery()
            DelOK = True

        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-DeleteRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return DelOK
    End Function

#End Region
    ''' <summary>
    ''' Removes every group assignment of one OsCislo, whatever its KodSkup, with the same
    ''' transaction and error handling as DeleteRecord.
    ''' </summary>
    Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
        Dim DelOK As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim strCmd As String = "DELETE FROM dsZamSkup  WHERE OsCislo =@OsCislo"
            cmd.CommandText = strCmd
            cmd.Parameters.Add("@OsCislo", OsCislo & "")
            cmd.ExecuteNonQuery()
            DelOK = True

        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamSkupOp-DeleteRecordPodlaOSCisla")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-DeleteRecordPodlaOSCisla")
        End Try
        cmd = Nothing
        Return DelOK
    End Function

    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "INSERT INTO " & mTableName & " (KodSkup, OsCislo, Podriad " & _
                               ") VALUES(@KodSkup, @OsCislo, @Podriad)"
        Dim OK As Boolean = False
        Dim cmd As New SqlCommand
        Dim ZamSkup As ZamSkup
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strCmd
        ' The cast and the parameter filling run before the Try, so an object that is not a
        ' ZamSkup fails with an unwrapped InvalidCastException instead of a CDSException.
        ZamSkup = CType(o, ZamSkup)
        DoplnenieParametrov(cmd, ZamSkup, True)
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            OK = True
        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-InsertRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-InsertRecord")
        End Try
        cmd = Nothing
        Return OK
    End Function

    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "UPDATE " & mTableName & " SET Podriad=@Podriad " & _
                               "WHERE KodSkup =@WhereKodSkup AND " & _
                                "OsCislo=@WhereOsCislo"
        Dim OK As Boolean = False
        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        Dim ZamSkup As ZamSkup = CType(o, ZamSkup)
        DoplnenieParametrov(cmd, ZamSkup, False)
        cmd.Parameters.Add("@WhereKodSkup", o.KodSkup & "")
        cmd.Parameters.Add("@WhereOsCislo", o.osCislo & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            OK = True
        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-UpdateRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamSkupOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return OK
    End Function
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamSkup, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.Add("@OsCislo", o.OsCislo)
        End If
        cmd.Parameters.Add("@KodSkup", o.KodSkup)
        cmd.Parameters.Add("@Podriad", o.Podriad)
    End Sub
    ''' <summary>
    ''' Returns one ZamSkup per row of cisDataTable, in row order, in a 1-based VB Collection. An
    ''' empty table gives an empty collection, and a NULL KodSkup stops the loop with the exception
    ''' from CreateCisObj.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Microsoft.VisualBasic.Collection
        Dim Coll As New Collection
        Dim c As DataRow
        For Each c In cisDataTable.Rows
            Dim w As ZamSkup = CType(CreateCisObj(c), ZamSkup)
            Coll.Add(w)
        Next
        Return Coll
    End Function
    ''' <summary>
    ''' Only returns the query text and does not run it. The left join keeps assignments whose
    ''' KodSkup has no dsSkupina row, and for those NazovSkup is NULL. zmena and novy are constant 0
    ''' columns on every row.
    ''' </summary>
    Public Function SQLop() As String
        Dim s As String = ""
        s = "Select dsZamSkup.*, dsSkupina.NazovSkup, 0 as zmena, 0 as novy " & _
              "from dsZamSkup left join dsSkupina on (dsZamSkup.KodSkup = dsSkupina.KodSkup)"

        Return s

    End Function

    Public Sub New()
        MyBase.New()
        ' InsertRecord and UpdateRecord write to this table name.
        mTableName = "dsZamSkup"
        mOrderString = ""
        mWhereString = ""
    End Sub

End Class
