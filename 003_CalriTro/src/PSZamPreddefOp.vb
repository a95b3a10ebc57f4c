' Manages the PSZamPreddef table, which links an OsCislo to an IDDEF. SQLop builds the read query,
' joined to psPreddef for NazovDef. DeleteInsertRecord replaces the links for one OsCislo.
' CreateCisCollection maps cisDataTable rows into PSZamPreddef objects.
Imports Microsoft.Win32

Public Class PSZamPreddefOp
  Inherits CBaseClass
  Const CN As String = "PSZamPreddefOp"

  ''' <summary>
  ''' Callers pass only the condition and the column list, because the keywords are added here. For
  ''' example, where "IDDEF = 3" and order "OsCislo" append " WHERE IDDEF = 3 ORDER BY OsCislo". An
  ''' empty argument adds nothing.
  ''' </summary>
  Public Function SQLop(Optional ByVal where As String = "", Optional ByVal order As String = "") As String
    Dim strSQL As String
    strSQL = "Select PSZamPreddef.*, psPreddef.NazovDef from PSZamPreddef " &
             " LEFT JOIN psPreddef on PSZamPreddef.IDDEF = psPreddef.IDDEF"
    If where <> "" Then strSQL = strSQL & " WHERE " & where
    If order <> "" Then strSQL = strSQL & " ORDER BY " & order

    Return strSQL
  End Function
  ''' <summary>
  ''' Deletes every row for o.OsCislo, then inserts one row only when IDDEF is positive or exactly
  ''' -1. IDDEF 0 or any other negative value leaves no row. This method opens no transaction
  ''' itself, so without a caller's transaction the delete stays if the insert fails.
  ''' </summary>
  Public Function DeleteInsertRecord(ByVal o As PSZamPreddef) As Boolean
    Dim strSQL As String
    Dim cmd As SqlClient.SqlCommand
    Dim cmd2 As SqlClient.SqlCommand
    Dim vysl As Boolean
    vysl = False

    Try
      cmd = New SqlClient.SqlCommand
      cmd.Connection = mDbConn.DBConnMSS
      If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
      strSQL = "DELETE FROM " & "PSZamPreddef" & " WHERE OsCislo = @OsCislo"
      cmd.CommandText = strSQL
      cmd.Parameters.AddWithValue("@OsCislo", If(o.OsCislo, ""))

      cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
      cmd.ExecuteNonQuery()

      'insert
      If o.IDDEF > 0 Or o.IDDEF = -1 Then
        strSQL = "INSERT INTO " & mTableName & " (IDDEF, OsCislo) VALUES(@IDDEF, @OsCislo)"
        cmd2 = New SqlClient.SqlCommand
        cmd2.Connection = mDbConn.DBConnMSS
        cmd2.CommandText = strSQL
        cmd2.Parameters.Add("@IDDEF", o.IDDEF)
        cmd2.Parameters.Add("@OsCislo", o.OsCislo)
        If mDbConn.DBTransMSS IsNot Nothing Then cmd2.Transaction = mDbConn.DBTransMSS
        cmd2.ExecuteNonQuery()
      End If
      vysl = True

    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "PSZamPreddefOp-InsertDeleteRecord")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "PSZamPreddefOp-InsertDeleteRecord")
    Finally
      cmd2 = Nothing
      cmd = Nothing
    End Try
    Return vysl
  End Function

  Public Overrides Function CreateCisCollection() As Collection
    Dim hodn As PSZamPreddef
    Dim vysl As Collection
    vysl = New Collection
    For Each dr As DataRow In cisDataTable.Rows
      hodn = CreateCisObj(dr)
      vysl.Add(hodn)
    Next
    Return vysl
  End Function

  Sub New()
    mTableName = "PSZamPreddef"
    mOrderString = "IDMaster ASC"
    mWhereString = ""
  End Sub
End Class
