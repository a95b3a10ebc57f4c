' Writes PSZamInd records to the PSZamInd table through the shared connection, joining its
' transaction whenever one is open. DeleteRecordZam removes every row for one OsCislo, and
' InsertRecord adds a single row. InsertRecord uses DoplnenieParametrov to bind the object's
' properties. CreateCisCollection turns the base class's cisDataTable into PSZamInd objects.
Imports Microsoft.Win32

Public Class PSZamIndOp
  Inherits CBaseClass
  Const CN As String = "PSZamIndOp"

  ''' <summary>
  ''' A Nothing oc is sent as an empty string, so it matches only rows whose OsCislo is empty.
  ''' Returns True once the statement runs, even if it deleted no rows. A failure is rethrown as
  ''' CDSException rather than returning False.
  ''' </summary>
  Public Function DeleteRecordZam(ByVal oc As String) As Boolean
    Dim strSQL As String
    Dim cmd As SqlClient.SqlCommand
    Dim vysl As Boolean
    vysl = False
    Try
      cmd = New SqlClient.SqlCommand
      cmd.Connection = mDbConn.DBConnMSS
      If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
      strSQL = "DELETE FROM " & "PSZamInd" & " WHERE OsCislo = @OsCislo"
      cmd.CommandText = strSQL
      cmd.Parameters.AddWithValue("@OsCislo", If(oc, ""))

      cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
      cmd.ExecuteNonQuery()
      vysl = True
    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "PSZamIndOp-DeleteRecordZam")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "PSZamIndOp-DeleteRecordZam")
    Finally
      cmd = Nothing
    End Try
    Return vysl
  End Function
  ''' <summary>
  ''' DoplnenieParametrov takes a PSZamInd, so o must convert to one. The conversion runs before the
  ''' Try, so a cast failure reaches the caller unwrapped, not as CDSException.
  ''' </summary>
  Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
    Dim strSQL As String
    Dim cmd As SqlClient.SqlCommand
    strSQL = "INSERT INTO " & mTableName & " (IDMaster, OsCislo, TZ, PlatnostOd, PlatnostDo ) " &
            "VALUES(@IDMaster, @OsCislo, @TZ, @PlatnostOd, @PlatnostDo)"
    Dim vysl As Boolean = False

    cmd = New SqlClient.SqlCommand
    cmd.Connection = mDbConn.DBConnMSS
    cmd.CommandText = strSQL
    DoplnenieParametrov(cmd, o, True)
    Try
      If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
      cmd.ExecuteNonQuery()
      vysl = True

    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "PSZamIndOp-InsertRecord")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "PSZamIndOp-InsertRecord")
    End Try
    cmd = Nothing
    Return vysl
  End Function


  Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As PSZamInd, ByVal Insert As Boolean)

    If Insert Then
      cmd.Parameters.Add("@OsCislo", o.OsCislo)
    End If
    cmd.Parameters.Add("@IDMaster", o.IDMaster)
    cmd.Parameters.Add("@TZ", o.TZ)
    cmd.Parameters.Add("@PlatnostOd", o.PlatnostOd)
    cmd.Parameters.Add("@PlatnostDo", o.PlatnostDo)
  End Sub

  ''' <summary>
  ''' CreateCisObj is not defined in this class, so the base class's version builds each object.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim hodn As PSZamInd
    Dim vysl As Collection
    vysl = New Collection
    For Each dr As DataRow In cisDataTable.Rows
      hodn = CreateCisObj(dr)
      vysl.Add(hodn)
    Next
    Return vysl
  End Function

  Sub New()
    mTableName = "PSZamInd"
    mOrderString = "Oscislo ASC, IDMaster ASC"
    mWhereString = ""
  End Sub
End Class
