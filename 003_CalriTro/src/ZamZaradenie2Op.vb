' Reads and writes rows of dsZamZaradenie2, keyed by KodZaradenie2, through CBaseClass hooks.
' CreateCisObj builds ZamZaradenie2 objects from reader rows, ChangedObject checks an object
' against the stored row, and the delete, insert and update methods issue parameterized commands
' on mDbConn.DBConnMSS, joining DBTransMSS whenever it is set. Empty note and Param1 become NULL
' on write and come back as empty strings on read.
Imports System.Data.SqlClient

''' <summary>
''' Its methods take the record as Object and resolve its properties at run time, so any object
''' exposing the same property names works.
''' </summary>
Public Class ZamZaradenie2Op
  Inherits CBaseClass
  Private Const CN As String = "ZamZaradenie2Op"
  Private mNacitatDoplneneStlpce As Boolean

  ''' <summary>
  ''' Sets the base-class table, the ordering column NazovZaradenie2 and an empty filter.
  ''' </summary>
  Public Sub New()
    mTableName = "dsZamZaradenie2"
    mOrderString = "NazovZaradenie2"
    mWhereString = ""
  End Sub

  ''' <summary>
  ''' A NULL name, note or Param1 becomes "" through the "" append; the key is assigned as it
  ''' stands.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim Obj As New ZamZaradenie2
    Dim ErrTxt As String

    Try
      Obj.KodZaradenie2 = r.Item("KodZaradenie2")
      Obj.NazovZaradenie2 = r.Item("NazovZaradenie2") & ""
      Obj.PoznamkaZaradenie2 = r.Item("PoznamkaZaradenie2") & ""
      Obj.Param1 = r.Item("Param1") & ""
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie2Op-CreateCisObj"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie2Op-CreateCisObj"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try

    Return Obj
  End Function

  ''' <summary>
  ''' Returns -2 when the key has no row, -1 when the stored code or name differs from obj,
  ''' otherwise 0; a row that differs only in note or Param1 counts as unchanged.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim qstring As String
    Dim Cmd As SqlCommand
    ' Starting at Nothing lets the Finally block tell whether ExecuteReader ever produced a
    ' reader.
    Dim r As SqlDataReader = Nothing
    Dim ErrTxt As String
    Dim RetVal As Integer = 0

    qstring = "SELECT * FROM dsZamZaradenie2 WHERE KodZaradenie2=@KodZaradenie2"
    Cmd = New SqlCommand(qstring, mDbConn.DBConnMSS)
    Cmd.Parameters.Add("@KodZaradenie2", obj.KodZaradenie2 & "")
    ' SqlClient requires joining the open transaction, and doing so lets this read see uncommitted
    ' writes made within it.
    If Not mDbConn.DBTransMSS Is Nothing Then
      Cmd.Transaction = mDbConn.DBTransMSS
    End If

    Try
      r = Cmd.ExecuteReader()
      If Not r.Read() Then
        RetVal = -2
      Else
        If r.Item("KodZaradenie2") <> obj.KodZaradenie2 Then
          RetVal = -1
        End If
        ' With a stored name of NULL and an obj name of "", the append makes both "" and the check
        ' passes.
        If (r.Item("NazovZaradenie2") & "") <> obj.NazovZaradenie2 Then
          RetVal = -1
        End If
      End If
      r.Close()
      Cmd = Nothing
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie2Op-ChangedValues"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie2Op-ChangedValues"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Finally
      If Not r Is Nothing Then
        r.Close()
      End If
    End Try

    Return RetVal
  End Function

  ''' <summary>
  ''' Returns True after the delete runs, also when no row matched, since the affected count is not
  ''' read; failures come back as CDSException.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim QueryString As String
    Dim DelCMD As SqlCommand
    Dim ErrTxt As String
    Dim retval As Boolean = False

    QueryString = "DELETE FROM dsZamZaradenie2 WHERE KodZaradenie2 = @KodZaradenie2"
    DelCMD = New SqlCommand(QueryString, mDbConn.DBConnMSS)
    DelCMD.Parameters.Add("@KodZaradenie2", o.KodZaradenie2 & "")

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        DelCMD.Transaction = mDbConn.DBTransMSS
      End If
      ' The timeout comes from Nastavenia.CmdTimeout for this command only.
      DelCMD.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
      DelCMD.ExecuteNonQuery()
      retval = True
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie2Op-DeleteRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie2Op-DeleteRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try
    DelCMD = Nothing

    Return retval
  End Function

  Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
    Dim QueryString As String
    Dim InsCMD As SqlCommand
    Dim RetVal As Boolean
    Dim ErrTxt As String

    QueryString = "INSERT INTO dsZamZaradenie2 (KodZaradenie2, NazovZaradenie2, PoznamkaZaradenie2, Param1) " & _
                  "  VALUES (@KodZaradenie2, @NazovZaradenie2, @PoznamkaZaradenie2, @Param1) "
    RetVal = False

    InsCMD = New SqlCommand
    InsCMD.Connection = mDbConn.DBConnMSS
    InsCMD.CommandText = QueryString

    InsCMD.Parameters.Add("@KodZaradenie2", o.KodZaradenie2)
    InsCMD.Parameters.Add("@NazovZaradenie2", o.NazovZaradenie2)
    ' An empty note or Param1 is stored as NULL, while an empty name is stored as an empty string.
    If (o.PoznamkaZaradenie2 = "") Then
      InsCMD.Parameters.Add("@PoznamkaZaradenie2", DBNull.Value)
    Else
      InsCMD.Parameters.Add("@PoznamkaZaradenie2", o.PoznamkaZaradenie2)
    End If
    If (o.Param1 = "") Then
      InsCMD.Parameters.Add("@Param1", DBNull.Value)
    Else
      InsCMD.Parameters.Add("@Param1", o.Param1)
    End If
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        InsCMD.Transaction = mDbConn.DBTransMSS
      End If
      InsCMD.ExecuteNonQuery()
      RetVal = True
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie2Op-InsertRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie2Op-InsertRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try

    InsCMD = Nothing

    Return RetVal
  End Function

  ''' <summary>
  ''' Overwrites the name, note and Param1 for the given key; the key column is not in the SET list.
  ''' </summary>
  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim QueryString As String
    Dim UpdCmd As SqlCommand
    Dim RetVal As Boolean
    Dim ErrTxt As String

    QueryString = "UPDATE dsZamZaradenie2 SET " & _
                  " NazovZaradenie2=@NazovZaradenie2," & _
                  " PoznamkaZaradenie2=@PoznamkaZaradenie2," & _
                  " Param1=@Param1 " & _
                  " "
    QueryString += "  WHERE KodZaradenie2 = @KodZaradenie2"

    RetVal = False

    UpdCmd = New SqlCommand(QueryString, mDbConn.DBConnMSS)
    UpdCmd.Parameters.Add("@NazovZaradenie2", o.NazovZaradenie2)
    If (o.PoznamkaZaradenie2 = "") Then
      UpdCmd.Parameters.Add("@PoznamkaZaradenie2", DBNull.Value)
    Else
      UpdCmd.Parameters.Add("@PoznamkaZaradenie2", o.PoznamkaZaradenie2)
    End If
    If (o.Param1 = "") Then
      UpdCmd.Parameters.Add("@Param1", DBNull.Value)
    Else
      UpdCmd.Parameters.Add("@Param1", o.Param1)
    End If
    ' Parameters bind by name, so adding the key after the SET values is harmless.
    UpdCmd.Parameters.Add("@KodZaradenie2", o.KodZaradenie2 & "")

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        UpdCmd.Transaction = mDbConn.DBTransMSS
      End If
      ' Zero matched rows still counts as success here.
      UpdCmd.ExecuteNonQuery()
      RetVal = True
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie2Op-UpdateRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie2Op-UpdateRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try
    UpdCmd = Nothing

    Return RetVal
  End Function
End Class
