' Reads and writes dsZamZaradenie1 rows, keyed by KodZaradenie1, as ZamZaradenie1 objects on the
' inherited mDbConn connection, and joins mDbConn.DBTransMSS whenever it is set. CreateCisObj
' turns NULL text columns into "", and InsertRecord and UpdateRecord turn an empty note or Param1
' back into NULL. Empty values are therefore NULL in the table and "" in the object. ChangedObject
' lets a caller check, before writing, whether the stored row was deleted or its code or name
' changed since loading. Failures are rethrown as CDSException, tagged with the class and method.
Imports System.Data.SqlClient
Public Class ZamZaradenie1Op
    Inherits CBaseClass

    Private Const CN As String = "ZamZaradenie1Op"
    Private mNacitatDoplneneStlpce As Boolean

#Region "Funkcia pre vytvorenie vykazu z datovej tabulky"
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim zam As New ZamZaradenie1()
        Dim strMessage As String
        Try
            ' The key is copied without & "", so a NULL key fails here and is rethrown as
            ' CDSException. The other three columns become "" when NULL.
            zam.KodZaradenie1 = r.Item("KodZaradenie1")
            zam.NazovZaradenie1 = r.Item("NazovZaradenie1") & ""
            zam.PoznamkaZaradenie1 = r.Item("PoznamkaZaradenie1") & ""
            zam.Param1 = r.Item("Param1") & ""

        Catch ex As SqlException
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-CreateCisObj")
        Catch ex As Exception
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-CreateCisObj")
        End Try
        Return zam
    End Function
#End Region

    ''' <summary>
    ''' Returns 0 when the row still has the same code and name, -1 when either differs, and -2 when
    ''' no row has this KodZaradenie1. Only these two columns are compared, so a change only to the
    ''' note or Param1 still gives 0. Example: a name loaded as "A" and now stored as "B" gives -1.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        ChangedObject = 0
        ' Funkcia overi ci zaznam este existuje
        ' a ci sa jeho udaje medzitym nezmenili

        Dim strCmd As String = "SELECT * FROM dsZamZaradenie1 " & _
                               "WHERE KodZaradenie1=@KodZaradenie1"

        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodZaradenie1", obj.KodZaradenie1 & "")
        If Not (mDbConn.DBTransMSS Is Nothing) Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If

        Try

            Dim rd As SqlDataReader = cmd.ExecuteReader
            ' No row read means the record is gone; the comparisons are skipped, so -2 is
            ' returned.
            If Not rd.Read Then
                ChangedObject = -2
                ' zaznam neexistuje
            Else
                If rd("KodZaradenie1") <> obj.KodZaradenie1 Then
                    ChangedObject = -1
                End If
                If rd("NazovZaradenie1") <> obj.NazovZaradenie1 Then
                    ChangedObject = -1
                End If
            End If
            ' The reader is closed before returning, because an open reader blocks further
            ' commands on the same connection unless multiple active result sets are enabled.
            rd.Close()
            cmd = Nothing

        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-ChangedValues")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-ChangedValues")
        End Try

    End Function


#Region "Funkcia pre zmazanie riadku z databazy"
    ''' <summary>
    ''' Deletes the single row with this KodZaradenie1 and returns True if the statement ran, even
    ''' when no row matched. Only this method applies the configured CmdTimeout; the others keep the
    ''' SqlCommand default of 30 seconds.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As New SqlCommand("DELETE FROM dsZamZaradenie1 " & _
                                  "WHERE KodZaradenie1 = @KodZaradenie1", mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodZaradenie1", o.KodZaradenie1 & "")
        Dim DelOK As Boolean = False
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            DelOK = True
        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-DeleteRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-DeleteRecord")
        End Try
        cmd = Nothing
        Return DelOK
    End Function
#End Region

#Region "Funkcia pre vlozenie zaznamu do databazy"
    ''' <summary>
    ''' The code and name are sent as they are, while an empty PoznamkaZaradenie1 or Param1 is
    ''' stored as NULL.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "INSERT INTO dsZamZaradenie1 " & _
                                "(KodZaradenie1, NazovZaradenie1, PoznamkaZaradenie1, Param1)  " & _
                                " VALUES (@KodZaradenie1, @NazovZaradenie1, @PoznamkaZaradenie1, @Param1) "
        Dim InsrOK As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strCmd

        cmd.Parameters.Add("@KodZaradenie1", o.KodZaradenie1)
        cmd.Parameters.Add("@NazovZaradenie1", o.NazovZaradenie1)
        ' In a late-bound VB comparison Nothing also equals "", so an unset note is stored as NULL
        ' as well.
        If o.PoznamkaZaradenie1 = "" Then
            cmd.Parameters.Add("@PoznamkaZaradenie1", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaZaradenie1", o.PoznamkaZaradenie1)
        End If
        If o.Param1 = "" Then
            cmd.Parameters.Add("@Param1", DBNull.Value)
        Else
            cmd.Parameters.Add("@Param1", o.Param1)
        End If
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            InsrOK = True

        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-InsertRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-InsertRecord")
        End Try
        cmd = Nothing
        Return InsrOK
    End Function
#End Region

    ''' <summary>
    ''' Rewrites all three non-key columns of the row found by KodZaradenie1, so the key itself
    ''' cannot change here. An empty note or Param1 becomes NULL as in InsertRecord, and True is
    ''' returned even if no row matched.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim strCmd As String = "UPDATE dsZamZaradenie1 SET  NazovZaradenie1=@NazovZaradenie1, " & _
                            "PoznamkaZaradenie1=@PoznamkaZaradenie1, Param1=@Param1  "
        strCmd += "  WHERE KodZaradenie1 = @KodZaradenie1"
        Dim OK As Boolean = False
        Dim cmd As New SqlCommand(strCmd, mDbConn.DBConnMSS)

        cmd.Parameters.Add("@NazovZaradenie1", o.NazovZaradenie1)
        If o.PoznamkaZaradenie1 = "" Then
            cmd.Parameters.Add("@PoznamkaZaradenie1", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaZaradenie1", o.PoznamkaZaradenie1)
        End If
        If o.Param1 = "" Then
            cmd.Parameters.Add("@Param1", DBNull.Value)
        Else
            cmd.Parameters.Add("@Param1", o.Param1)
        End If
        cmd.Parameters.Add("@KodZaradenie1", o.KodZaradenie1 & "")

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            OK = True
        Catch ex As SqlException
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-UpdateRecord")
        Catch ex As Exception
            Dim strMessage As String
            strMessage = ex.Message()
            Throw New CDSException(strMessage, ex, "ZamZaradenie1Op-UpdateRecord")
        End Try
        cmd = Nothing
        Return OK
    End Function
    Public Sub New()
        MyBase.New()
        mTableName = "dsZamZaradenie1"
        ' Unlike ZamSkupOp, the order string is set to the name column instead of being left
        ' empty.
        mOrderString = "NazovZaradenie1"
        mWhereString = ""
    End Sub

End Class
