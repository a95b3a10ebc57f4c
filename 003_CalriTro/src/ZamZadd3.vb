' Maps rows of the dsZamZaradenie3 table to ZamZaradenie3 objects and writes them back over
' SqlClient. ZamZaradenie3Op fills in CBaseClass by setting its table and ordering fields and
' overriding the row-to-object, change-check, delete, insert and update methods. Every command
' runs on mDbConn.DBConnMSS and joins DBTransMSS when one is open, so several writes can share a
' transaction. Failures inside each command block are rethrown as CDSException tagged with the
' class and method.
Imports System.Data.SqlClient

''' <summary>
''' Holds one row; each property mirrors the column of the same name and does no validation.
''' </summary>
Public Class ZamZaradenie3
  Private mKodZaradenie3 As String
  Private mNazovZaradenie3 As String
  Private mPoznamkaZaradenie3 As String
  Private mParam1 As String

  Public Property Param1() As String
    Get
      Return mParam1
    End Get
    Set(ByVal value As String)
      mParam1 = value
    End Set
  End Property

  Public Property KodZaradenie3() As String
    Get
      Return mKodZaradenie3
    End Get
    Set(ByVal value As String)
      mKodZaradenie3 = value
    End Set
  End Property

  Public Property NazovZaradenie3() As String
    Get
      Return mNazovZaradenie3
    End Get
    Set(ByVal value As String)
      mNazovZaradenie3 = value
    End Set
  End Property

  Public Property PoznamkaZaradenie3() As String
    Get
      Return mPoznamkaZaradenie3
    End Get
    Set(ByVal value As String)
      mPoznamkaZaradenie3 = value
    End Set
  End Property

End Class


''' <summary>
''' Data access for dsZamZaradenie3 keyed by KodZaradenie3; record arguments arrive as Object and
''' their properties are reached by late binding.
''' </summary>
Public Class ZamZaradenie3Op
  Inherits CBaseClass
  Private Const CN As String = "ZamZaradenie3Op"
  Private mNacitatDoplneneStlpce As Boolean

  ''' <summary>
  ''' Hands the base class the table name, the ordering column and an empty where string.
  ''' </summary>
  Public Sub New()
    mTableName = "dsZamZaradenie3"
    mOrderString = "NazovZaradenie3"
    mWhereString = ""
  End Sub

  ''' <summary>
  ''' Copies the four columns of the current row r into a new ZamZaradenie3; appending "" turns a
  ''' DBNull name, note or Param1 into an empty string.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim Obj As New ZamZaradenie3
    Dim ErrTxt As String

    Try
      ' The key gets no "" append, so a NULL key fails conversion here and surfaces as
      ' CDSException.
      Obj.KodZaradenie3 = r.Item("KodZaradenie3")
      Obj.NazovZaradenie3 = r.Item("NazovZaradenie3") & ""
      Obj.PoznamkaZaradenie3 = r.Item("PoznamkaZaradenie3") & ""
      Obj.Param1 = r.Item("Param1") & ""
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie3Op-CreateCisObj"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie3Op-CreateCisObj"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try

    Return Obj
  End Function

  ''' <summary>
  ''' Rereads the stored row by key and returns 0 when it matches obj, -1 when the code or name
  ''' differs, and -2 when no row has that key; for example, a stored name "A" against an obj name
  ''' "B" gives -1.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim qstring As String
    Dim Cmd As SqlCommand
    Dim r As SqlDataReader
    Dim ErrTxt As String
    Dim RetVal As Integer = 0

    qstring = "SELECT * FROM dsZamZaradenie3 WHERE KodZaradenie3=@KodZaradenie3"
    Cmd = New SqlCommand(qstring, mDbConn.DBConnMSS)
    Cmd.Parameters.Add("@KodZaradenie3", obj.KodZaradenie3 & "")
    ' A command on a connection with an open local transaction must be given that transaction,
    ' otherwise SqlClient refuses to run it.
    If Not mDbConn.DBTransMSS Is Nothing Then
      Cmd.Transaction = mDbConn.DBTransMSS
    End If

    Try
      r = Cmd.ExecuteReader()
      If Not r.Read() Then
        RetVal = -2
      Else
        ' Only code and name are compared, so a changed note or Param1 still yields 0; a NULL
        ' stored name equals an empty obj name because of the "" append.
        If r.Item("KodZaradenie3") <> obj.KodZaradenie3 Then
          RetVal = -1
        End If
        If r.Item("NazovZaradenie3") & "" <> obj.NazovZaradenie3 Then
          RetVal = -1
        End If
      End If
      r.Close()
      Cmd = Nothing
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie3Op-ChangedValues"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie3Op-ChangedValues"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Finally
      ' Closes the reader when an exception skipped the Close above; closing an already closed
      ' reader has no effect.
      If Not r Is Nothing Then
        r.Close()
      End If
    End Try

    Return RetVal
  End Function

  ''' <summary>
  ''' Returns True once the delete runs, even when no row matched, or throws CDSException.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim QueryString As String
    Dim DelCMD As SqlCommand
    Dim ErrTxt As String
    Dim retval As Boolean = False

    QueryString = "DELETE FROM dsZamZaradenie3 WHERE KodZaradenie3 = @KodZaradenie3"
    DelCMD = New SqlCommand(QueryString, mDbConn.DBConnMSS)
    DelCMD.Parameters.Add("@KodZaradenie3", o.KodZaradenie3 & "")

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        DelCMD.Transaction = mDbConn.DBTransMSS
      End If
      ' Only the delete takes its timeout from the settings; the other commands keep the
      ' SqlCommand default.
      DelCMD.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
      DelCMD.ExecuteNonQuery()
      retval = True
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie3Op-DeleteRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie3Op-DeleteRecord"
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

    QueryString = "INSERT INTO dsZamZaradenie3 (KodZaradenie3, NazovZaradenie3, PoznamkaZaradenie3, Param1) " & _
                  "  VALUES (@KodZaradenie3, @NazovZaradenie3, @PoznamkaZaradenie3, @Param1) "
    RetVal = False

    InsCMD = New SqlCommand
    InsCMD.Connection = mDbConn.DBConnMSS
    InsCMD.CommandText = QueryString

    InsCMD.Parameters.Add("@KodZaradenie3", o.KodZaradenie3)
    InsCMD.Parameters.Add("@NazovZaradenie3", o.NazovZaradenie3)
    ' An empty note or Param1 is written as NULL; CreateCisObj maps NULL back to "", so the object
    ' reads back unchanged.
    If (o.PoznamkaZaradenie3 = "") Then
      InsCMD.Parameters.Add("@PoznamkaZaradenie3", DBNull.Value)
    Else
      InsCMD.Parameters.Add("@PoznamkaZaradenie3", o.PoznamkaZaradenie3)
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
      ErrTxt = "ZamZaradenie3Op-InsertRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie3Op-InsertRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try

    InsCMD = Nothing

    Return RetVal
  End Function

  ''' <summary>
  ''' Rewrites the name, note and Param1 of the row whose key is o.KodZaradenie3; the key itself is
  ''' never changed here.
  ''' </summary>
  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim QueryString As String
    Dim UpdCmd As SqlCommand
    Dim RetVal As Boolean
    Dim ErrTxt As String

    QueryString = "UPDATE dsZamZaradenie3 SET " & _
                  " NazovZaradenie3=@NazovZaradenie3," & _
                  " PoznamkaZaradenie3=@PoznamkaZaradenie3," & _
                  " Param1=@Param1 " & _
                  " "
    QueryString += "  WHERE KodZaradenie3 = @KodZaradenie3"

    RetVal = False

    UpdCmd = New SqlCommand(QueryString, mDbConn.DBConnMSS)
    UpdCmd.Parameters.Add("@NazovZaradenie3", o.NazovZaradenie3)
    If (o.PoznamkaZaradenie3 = "") Then
      UpdCmd.Parameters.Add("@PoznamkaZaradenie3", DBNull.Value)
    Else
      UpdCmd.Parameters.Add("@PoznamkaZaradenie3", o.PoznamkaZaradenie3)
    End If
    If (o.Param1 = "") Then
      UpdCmd.Parameters.Add("@Param1", DBNull.Value)
    Else
      UpdCmd.Parameters.Add("@Param1", o.Param1)
    End If
    UpdCmd.Parameters.Add("@KodZaradenie3", o.KodZaradenie3 & "")

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        UpdCmd.Transaction = mDbConn.DBTransMSS
      End If
      UpdCmd.ExecuteNonQuery()
      RetVal = True
    Catch ex As SqlException
      ErrTxt = "ZamZaradenie3Op-UpdateRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    Catch ex As Exception
      ErrTxt = "ZamZaradenie3Op-UpdateRecord"
      Throw New CDSException(ex.Message, ex, ErrTxt)
    End Try
    UpdCmd = Nothing

    Return RetVal
  End Function
End Class
