' Database operations for the dsInePriplZamPreddef table, whose rows pair an OsCislo and an
' InePriplKod with a value InePriplHodn and also carry an IDInePripl. Loading comes from the base
' class, with CreateCisObj mapping each row into an InePriplZamPreddef. Writes are parameterized
' commands that join the connection's open transaction. InsertUpdateDeleteRecord saves in one
' call: an empty value deletes the pair, and otherwise a lookup on a separate instance decides
' between INSERT and UPDATE. The ID variants of update and delete match a row by IDInePripl
' instead of by the pair.
Imports CalriTro.CGlobalLibrary
Imports System.Data.SqlClient
Public Class InePriplZamPreddefOp
    Inherits CBaseClass
    Private Const CN As String = "InePriplZamPreddefOp"

    ''' <summary>
    ''' r is an SqlDataReader on the current row or a DataRow; both are indexed by column name
    ''' through late binding. Appending "" turns a database null in InePriplKod or OsCislo into an
    ''' empty string, while the other two columns are assigned as read.
    ''' </summary>
    Public Overrides Function CreateCisObj(r As Object) As Object
        Dim nobj As InePriplZamPreddef
        Try

            nobj = New InePriplZamPreddef

            nobj.InePriplKod = r("InePriplKod") & ""
            nobj.OsCislo = r("OsCislo") & ""
            nobj.InePriplHodn = r("InePriplHodn")
            nobj.IDInePripl = r("IDInePripl")

        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")

        Catch e As Exception

            Throw New CDSException(e.Message, e, CN & "-CreateCisObj")

        End Try
        Return nobj

    End Function
    ''' <summary>
    ''' Copies the three editable fields into r and returns the same row; IDInePripl is not written.
    ''' </summary>
    Public Function CreateTableRow(o As InePriplZamPreddef, ByRef r As DataRow) As DataRow

        Try

            r("InePriplKod") = o.InePriplKod
            r("OsCislo") = o.OsCislo
            r("InePriplHodn") = o.InePriplHodn

        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")

        Catch e As Exception

            Throw New CDSException(e.Message, e, CN & "-CreateTableRow")

        End Try

        Return r
    End Function

    ''' <summary>
    ''' An empty InePriplHodn means removal, so the pair is deleted. Otherwise a fresh instance
    ''' loads at most one row for the pair, which leaves this object's own table untouched. No row
    ''' leads to InsertRecord and a found row leads to UpdateRecord. This instance must already be
    ''' initialized, because its connection is handed on.
    ''' </summary>
    Public Function InsertUpdateDeleteRecord(o As InePriplZamPreddef) As Boolean
        Dim result As Boolean
        Dim pomOp As New InePriplZamPreddefOp

        pomOp.Init(mDbConn)
        If o.InePriplHodn = "" Then
            result = pomOp.DeleteRecord(o)
        Else
            ' Single quotes are doubled to keep the literals intact; for example, an OsCislo of
            ' AB'1 becomes 'AB''1'. pomOp was initialized in table mode, so the result lands in
            ' cisDataTable.
            pomOp.LoadData("Select top 1 * from dsInePriplZamPreddef where OsCislo='" & Replace(o.OsCislo, "'", "''") & "' AND InePriplKod='" & Replace(o.InePriplKod, "'", "''") & "' ")
            If pomOp.cisDataTable.Rows.Count = 0 Then
                result = pomOp.InsertRecord(o)

            Else
                result = pomOp.UpdateRecord(o)
            End If
            pomOp = Nothing
        End If
        Return result
    End Function

    ''' <summary>
    ''' Inserts the pair and its value; IDInePripl is not supplied. DoplnenieParametrov with Insert
    ''' True adds all three parameters.
    ''' </summary>
    Public Function InsertRecord(o As InePriplZamPreddef) As Boolean

        Dim sql As String

        sql = "INSERT INTO " &
              Me.mTableName &
              " (InePriplKod, OsCislo, InePriplHodn) VALUES(@InePriplKod, @OsCislo, @InePriplHodn)"
        Dim result As Boolean = False
        Dim sqlCmd As SqlCommand
        sqlCmd = New SqlCommand()
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        sqlCmd.CommandText = sql

        Call DoplnenieParametrov(sqlCmd, o, True)

        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()
            result = True
        Catch ex As SqlException

            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-InsertRecord")
        End Try
        sqlCmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Changes only InePriplHodn, on the row matched by OsCislo and InePriplKod.
    ''' </summary>
    Public Function UpdateRecord(o As InePriplZamPreddef) As Boolean


        Dim sql As String

        sql = "UPDATE " &
              Me.mTableName &
              " SET InePriplHodn=@InePriplHodn   WHERE InePriplKod = @InePriplKod " &
              " AND OsCislo = @OsCislo"

        Dim result As Boolean = False

        Dim sqlCmd As New SqlCommand(sql, Me.mDbConn.DBConnMSS)
        ' With Insert False, DoplnenieParametrov adds only @InePriplHodn, so the key parameters
        ' are added here.
        Call DoplnenieParametrov(sqlCmd, o, False)
        sqlCmd.Parameters.AddWithValue("@InePriplKod", o.InePriplKod)
        sqlCmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()

            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-UpdateRecord")
        End Try

        sqlCmd = Nothing
        Return result

    End Function

    ''' <summary>
    ''' Same value update, but the row is matched by IDInePripl instead of by the pair.
    ''' </summary>
    Public Function UpdateRecordID(o As InePriplZamPreddef) As Boolean

        Dim sql As String

        sql = "UPDATE " &
              Me.mTableName &
              " SET InePriplHodn=@InePriplHodn WHERE IDInePripl = @IDInePripl"

        Dim result As Boolean = False

        Dim sqlCmd As New SqlCommand(sql, Me.mDbConn.DBConnMSS)
        Call DoplnenieParametrov(sqlCmd, o, False)
        sqlCmd.Parameters.AddWithValue("@IDInePripl", o.IDInePripl)
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sqlCmd.ExecuteNonQuery()

            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-UpdateRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-UpdateRecord")
        End Try

        sqlCmd = Nothing
        Return result

    End Function

    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, o As InePriplZamPreddef, Insert As Boolean)

        If Insert Then
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
            cmd.Parameters.AddWithValue("@InePriplKod", o.InePriplKod)

        End If

        If o.InePriplHodn = "" Then
            cmd.Parameters.AddWithValue("@InePriplHodn", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@InePriplHodn", o.InePriplHodn)
        End If

    End Sub

    ''' <summary>
    ''' Removes the row for the object's OsCislo and InePriplKod. o is typed Object, so these
    ''' members are resolved at run time and o must expose them.
    ''' </summary>
    Public Overrides Function DeleteRecord(o As Object) As Boolean

        Dim sql As String

        Dim result As Boolean = False

        Dim sqlCmd As New SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sql = "DELETE FROM " &
                Me.mTableName &
                " WHERE OsCislo=@OsCislo AND InePriplKod=@InePriplKod "

            sqlCmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
            sqlCmd.Parameters.AddWithValue("@InePriplKod", o.InePriplKod)

            sqlCmd.CommandText = sql
            sqlCmd.ExecuteNonQuery()

            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-DeleteRecord")
        End Try
        sqlCmd = Nothing
        Return result

    End Function

    ''' <summary>
    ''' Removes the row by IDInePripl, read from o by late binding in the same way.
    ''' </summary>
    Public Function DeleteRecordID(o As Object) As Boolean

        Dim sql As String

        Dim result As Boolean = False

        Dim sqlCmd As New SqlCommand
        sqlCmd.Connection = Me.mDbConn.DBConnMSS
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                sqlCmd.Transaction = Me.mDbConn.DBTransMSS
            End If
            sql = "DELETE FROM " &
                       Me.mTableName &
                       " WHERE IDInePripl = @IDInePripl"
            sqlCmd.Parameters.AddWithValue("@IDInePripl", o.IDInePripl)
            sqlCmd.CommandText = sql
            sqlCmd.ExecuteNonQuery()

            result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch e As Exception
            Throw New CDSException(e.Message, e, CN & "-DeleteRecord")
        End Try

        sqlCmd = Nothing
        Return result

    End Function

    ''' <summary>
    ''' Sets the table name used by the base LoadData and by each command here, and orders default
    ''' loads by InePriplKod.
    ''' </summary>
    Public Sub New()
        mTableName = "dsInePriplZamPreddef"
        mOrderString = "InePriplKod"
        mWhereString = ""
    End Sub


End Class
