' Maps rows of the psTimezonePasma table, keyed by the pair IDTZ and Riadok, to PSTimezonePasma
' objects and writes objects back. SQLop builds a select that also splits the Dni string into
' seven one-character columns PO to NE, and CreateTableRow fills those same columns from an
' object, so rows from either path have the same shape. CreateCisCollection turns each row of
' cisDataTable into an object through CreateCisObj. The write and check methods run on
' mDbConn.DBConnMSS and join mDbConn.DBTransMSS when it is set. InsertRecord numbers a new row one
' past GetMaxRiadok for its IDTZ, and errors caught in the Try blocks are rethrown as CDSException
' tagged with the method name.
Imports System.Data.SqlClient

Public Class PSTimezonePasmaOp
  Inherits CBaseClass

  Const CN As String = "PSTimezonePasmaOp"

  ''' <summary>
  ''' The where and order arguments are raw SQL fragments without their keywords, and an empty one
  ''' leaves its clause out. For example, where "IDTZ=3" and order "Riadok" give "... from
  ''' psTimezonePasma WHERE IDTZ=3 ORDER BY Riadok".
  ''' </summary>
  Public Function SQLop(Optional ByVal where As String = "", Optional ByVal order As String = "") As String
    Dim myS As String

    ' Each derived column is one character of Dni, taken by position 1 to 7. For example, Dni
    ' "1100000" yields PO='1', UT='1' and ST through NE '0'. A position past the end of a shorter
    ' Dni gives an empty string.
    myS = "Select psTimezonePasma.*, SUBSTRING(Dni,1,1) as PO, SUBSTRING(Dni,2,1) as UT, SUBSTRING(Dni,3,1) as ST" _
       & ", SUBSTRING(Dni,4,1) as SV, SUBSTRING(Dni,5,1) as PI, SUBSTRING(Dni,6,1) as SO, SUBSTRING(Dni,7,1) as NE" _
       & " from psTimezonePasma"
    If (where <> "") Then myS = myS & " WHERE " & where
    If (order <> "") Then myS = myS & " ORDER BY " & order
    Return myS

  End Function

  ''' <summary>
  ''' The row is read late-bound through Item by column name. Appending "" turns a DBNull into an
  ''' empty string for the text fields, while IDTZ and Riadok are assigned without that conversion.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim c As PSTimezonePasma
    Dim myErrTxt As String

    Try
      c = New PSTimezonePasma
      c.IDTZ = r.Item("IDTZ")
      c.Riadok = r.Item("Riadok")
      c.CasOd = r.Item("CasOd") & ""
      c.CasDo = r.Item("CasDo") & ""
      c.PlatnostOd = r.Item("PlatnostOd") & ""
      c.PlatnostDo = r.Item("PlatnostDo") & ""
      c.Dni = r.Item("Dni") & ""
      c.Pristup = r.Item("Pristup") & ""

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-CreateCisObj")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-CreateCisObj")
    End Try

    Return c

  End Function

  ''' <summary>
  ''' The row passed in must already have the PO to NE columns, as a row shaped by SQLop does. Each
  ''' of those columns gets one character of Dni, so Dni "10" gives PO "1", UT "0" and empty strings
  ''' for ST through NE.
  ''' </summary>
  Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
    Dim myErrTxt As String

    Try

      r.Item("IDTZ") = o.IDTZ
      r.Item("Riadok") = o.Riadok
      r.Item("PlatnostOd") = o.PlatnostOd
      r.Item("PlatnostDo") = o.PlatnostDo
      r.Item("CasOd") = o.CasOd
      r.Item("CasDo") = o.CasDo
      r.Item("Dni") = o.Dni
      r.Item("Pristup") = o.Pristup
      r.Item("PO") = Mid(o.Dni, 1, 1)
      r.Item("UT") = Mid(o.Dni, 2, 1)
      r.Item("ST") = Mid(o.Dni, 3, 1)
      r.Item("SV") = Mid(o.Dni, 4, 1)
      r.Item("PI") = Mid(o.Dni, 5, 1)
      r.Item("SO") = Mid(o.Dni, 6, 1)
      r.Item("NE") = Mid(o.Dni, 7, 1)

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-CreateTableRow")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-CreateTableRow")
    End Try

    Return r

  End Function

  ''' <summary>
  ''' Returns 0 when all data fields match the stored row at IDTZ and Riadok, -1 when any
  ''' differs, and -2 when no row is found. Only the first row read is compared.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim sqlSel As String
    Dim sqlCmd As SqlCommand
    Dim sqlDR As SqlDataReader
    Dim myErrTxt As String
    Dim ret As Integer = 0

    sqlSel = "SELECT * FROM pstimezonepasma WHERE IDTZ=@IDTZ AND Riadok=@Riadok"
    sqlCmd = New SqlCommand(sqlSel, mDbConn.DBConnMSS)
    sqlCmd.Parameters.AddWithValue("@IDTZ", obj.IDTZ)
    sqlCmd.Parameters.AddWithValue("@Riadok", obj.Riadok)
    ' SqlClient refuses to run a command on a connection with a pending local transaction unless
    ' the command is enlisted in it. This line, and the same line in the other methods, keeps the
    ' command inside the caller's transaction.
    If (mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = mDbConn.DBTransMSS

    Try
      sqlDR = sqlCmd.ExecuteReader()

      If sqlDR.Read = False Then 'ak nevrati navratovu hodnotu z databazy, takze nenasiel riadok
        ret = -2
      Else
        ' Any check sets -1 and none resets it, so a single differing field is enough.
        If (sqlDR("CasOd") & "" <> obj.CasOd) Then ret = -1
        ' Like the check above, this comparison appends "" to the stored value, so a NULL column
        ' counts as equal to an empty string on the object.
        If (sqlDR("CasDo") & "" <> obj.CasDo) Then ret = -1
        If (sqlDR("PlatnostOd") & "" <> obj.PlatnostOd) Then ret = -1
        If (sqlDR("PlatnostDo") & "" <> obj.PlatnostDo) Then ret = -1
        If (sqlDR("Dni") & "" <> obj.Dni) Then ret = -1
        If (sqlDR("Pristup") & "" <> obj.Pristup) Then ret = -1
      End If

      ' The reader is closed before returning because the connection cannot run another command
      ' while this reader is open.
      sqlDR.Close()
      sqlCmd = Nothing

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-ChangedValues")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-ChangedValues")
    End Try

    Return ret

  End Function

  ''' <summary>
  ''' Removes at most the one row matching both IDTZ and Riadok. The affected-row count is not
  ''' checked, so the result is True even when no row matched.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim sqlDel As String
    Dim sqlCmd As SqlCommand
    Dim myErrTxt As String

    DeleteRecord = False
    sqlCmd = New SqlCommand
    sqlCmd.Connection = mDbConn.DBConnMSS
    Try
      If (mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = mDbConn.DBTransMSS
      sqlDel = "DELETE FROM psTimezonePasma WHERE IDTZ = @IDTZ AND Riadok=@Riadok"
      sqlCmd.Parameters.AddWithValue("@IDTZ", o.IDTZ)
      sqlCmd.Parameters.AddWithValue("@Riadok", o.riadok)
      sqlCmd.CommandText = sqlDel
      ' Only this method applies the timeout from mDbConn.Nastavenia; the other commands here keep
      ' the SqlCommand default.
      sqlCmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
      sqlCmd.ExecuteNonQuery()
      DeleteRecord = True

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-DeleteRecord")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-DeleteRecord")
    End Try

    sqlCmd = Nothing
  End Function

  ''' <summary>
  ''' Any Riadok already on o is overwritten with the next free number for its IDTZ, and the number
  ''' is written back to o so the caller knows the new key. For example, existing rows 1, 2 and 5
  ''' give Riadok 6, and a zone with no rows gets 1. Gaps in the numbering are never refilled.
  ''' </summary>
  Public Overrides Function InsertRecord(ByVal o As Object) As Boolean 'PSTimezonePasma
    Dim sqlString As String
    Dim sqlInsertCmd As SqlCommand
    Dim myErrTxt As String
    Dim riadok As Integer = 0

    'ziskat riadok
    riadok = GetMaxRiadok(o.IDTZ) + 1
    o.Riadok = riadok

    ' mTableName is set to psTimezonePasma in the constructor.
    sqlString = "INSERT INTO " & mTableName & " (IDTZ, Riadok, PlatnostOd, PlatnostDo, CasOd, CasDo,Dni, Pristup)" _
    & " VALUES(@IDTZ, @Riadok, @PlatnostOd, @PlatnostDo, @CasOd, @CasDo, @Dni, @Pristup)"

    InsertRecord = False
    sqlInsertCmd = New SqlCommand
    sqlInsertCmd.Connection = mDbConn.DBConnMSS
    sqlInsertCmd.CommandText = sqlString

    sqlInsertCmd.Parameters.Add("@IDTZ", o.IDTZ)
    sqlInsertCmd.Parameters.Add("@Riadok", riadok)
    sqlInsertCmd.Parameters.Add("@PlatnostOd", o.PlatnostOd)
    sqlInsertCmd.Parameters.Add("@PlatnostDo", o.PlatnostDo)
    sqlInsertCmd.Parameters.Add("@CasOd", o.CasOd)
    sqlInsertCmd.Parameters.Add("@CasDo", o.CasDo)
    sqlInsertCmd.Parameters.Add("@Dni", o.Dni)
    sqlInsertCmd.Parameters.Add("@Pristup", o.Pristup)

    Try
      If (mDbConn.DBTransMSS IsNot Nothing) Then sqlInsertCmd.Transaction = mDbConn.DBTransMSS
      sqlInsertCmd.ExecuteNonQuery()
      InsertRecord = True

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-InsertRecord")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-InsertRecord")
    End Try

    sqlInsertCmd = Nothing
  End Function

  ''' <summary>
  ''' IDTZ and Riadok appear only in the WHERE clause, so an update can change a row's data but
  ''' never its key. The result is True even if no row matched.
  ''' </summary>
  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim sqlString As String
    Dim sqlUpdateCmd As SqlCommand
    Dim myErrTxt As String

    sqlString = "UPDATE " & mTableName & " SET CasOd=@CasOd,CasDo=@CasDo,PlatnostOd=@PlatnostOd,PlatnostDo=@PlatnostDo,Dni=@Dni,Pristup=@Pristup " _
             & " WHERE IDTZ = @IDTZ AND Riadok=@Riadok"

    UpdateRecord = False
    sqlUpdateCmd = New SqlCommand(sqlString, mDbConn.DBConnMSS)
    sqlUpdateCmd.Parameters.Add("@CasOd", o.CasOd)
    sqlUpdateCmd.Parameters.Add("@CasDo", o.CasDo)
    sqlUpdateCmd.Parameters.Add("@PlatnostOd", o.PlatnostOd)
    sqlUpdateCmd.Parameters.Add("@PlatnostDo", o.PlatnostDo)
    sqlUpdateCmd.Parameters.Add("@Dni", o.Dni)
    sqlUpdateCmd.Parameters.Add("@Pristup", o.Pristup)
    sqlUpdateCmd.Parameters.AddWithValue("@IDTZ", o.IDTZ)
    sqlUpdateCmd.Parameters.AddWithValue("@Riadok", o.Riadok)
    Try
      If (mDbConn.DBTransMSS IsNot Nothing) Then sqlUpdateCmd.Transaction = mDbConn.DBTransMSS
      sqlUpdateCmd.ExecuteNonQuery()
      UpdateRecord = True

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-UpdateRecord")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-UpdateRecord")
    End Try

    sqlUpdateCmd = Nothing
  End Function

  Public Function DeletePasmaZony(ByVal IDTZ As Integer) As Boolean
    Dim sqlString As String
    Dim sqlCmd As SqlCommand
    Dim myErrTxt As String

    DeletePasmaZony = False
    sqlCmd = New SqlCommand
    sqlCmd.Connection = mDbConn.DBConnMSS
    Try
      If (mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = mDbConn.DBTransMSS
      ' Removes every row of the zone whatever its Riadok. Because IDTZ is an Integer, the
      ' concatenation inserts a plain number.
      sqlString = "DELETE FROM " & mTableName & " WHERE IDTZ = " & IDTZ
      sqlCmd.CommandText = sqlString
      sqlCmd.ExecuteNonQuery()
      DeletePasmaZony = True

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-DeletePasmaZony")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-DeletePasmaZony")
    End Try
    sqlCmd = Nothing
  End Function

  ''' <summary>
  ''' Returns the highest Riadok for the zone, which InsertRecord uses to number new rows.
  ''' </summary>
  Public Function GetMaxRiadok(ByVal IDTZ As Integer) As Integer
    Dim sqlSel As String
    Dim sqlCmd As SqlCommand
    Dim myResult As Object
    Dim myErrTxt As String
    Dim m As Integer = 0

    sqlSel = "Select max(Riadok) FROM " & mTableName & " WHERE IDTZ=@IDTZ"
    sqlCmd = New SqlCommand(sqlSel, mDbConn.DBConnMSS)
    sqlCmd.Parameters.Add("@IDTZ", IDTZ)

    Try
      If (mDbConn.DBTransMSS IsNot Nothing) Then sqlCmd.Transaction = mDbConn.DBTransMSS
      myResult = sqlCmd.ExecuteScalar()
      ' MAX over no rows returns NULL, which reaches here as DBNull and leaves m at 0.
      If ((myResult IsNot Nothing) AndAlso (Not myResult Is System.DBNull.Value)) Then m = CInt(myResult)

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-GetMaxRiadok")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTimezonePasmaOp-GetMaxRiadok")
    End Try

    sqlCmd = Nothing
    Return m

  End Function

  ''' <summary>
  ''' Builds one object per row of cisDataTable, in row order, into a 1-based Visual Basic
  ''' Collection. It has no Try of its own because CreateCisObj already wraps its errors.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim c As New Collection
    Dim r As DataRow
    Dim ts As PSTimezonePasma

    For Each r In cisDataTable.Rows
      ts = CreateCisObj(r)
      c.Add(ts)
    Next

    Return c
  End Function

  'default konstruktor
  Sub New()
    MyBase.New()
    ' This name is used by the INSERT, UPDATE, DeletePasmaZony and MAX queries, while SQLop,
    ' ChangedObject and DeleteRecord spell the table name directly.
    mTableName = "psTimezonePasma"
    ' The default ordering sorts by zone first and then by row number within each zone.
    mOrderString = "IDTZ ASC, Riadok ASC"
    mWhereString = ""
  End Sub

End Class
