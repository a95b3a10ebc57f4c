' Maps Log entries to the dsLog table for CBaseClass. CreateCisObj and CreateCisCollection turn
' stored rows into Log objects. InsertRecord writes a new entry through parameters, joining the
' connection's open transaction when there is one. Errors inside those try blocks are rethrown as
' CDSException tagged with the class and method name.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class LogOp
  Inherits CBaseClass
  Private Const CN As String = "LogOp"


  ''' <summary>
  ''' Text columns are concatenated with an empty string so NULL arrives as empty; key, date and
  ''' time are assigned directly.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim o As Log
    Dim ex As SqlException
    Const CT As String = "CreateCisObj"

    Try
      o = New Log
      o.IDLog = r("IDLog")
      o.DatumLog = r("DatumLog")
      o.CasLog = r("CasLog")
      o.TextLog = r("TextLog") & ""
      o.KSLog = r("KSLog") & ""
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    Return o
  End Function

  ''' <summary>
  ''' IDLog is not in the column list, so the object's IDLog is never sent and no new key is
  ''' returned. Returns True or throws.
  ''' </summary>
  Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
    Dim SQLInsert As SqlCommand
    Dim RetVal As Boolean
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "InsertRecord"

    SQLString = "INSERT INTO " & mTableName & " (DatumLog, CasLog, TextLog, KSLog) " &
                "VALUES(@DatumLog, @CasLog, @TextLog, @KSLog)"
    RetVal = False
    SQLInsert = New SqlCommand
    SQLInsert.Connection = mDbConn.DBConnMSS
    SQLInsert.CommandText = SQLString
    DoplnenieParametrov(SQLInsert, CType(o, Log), True)
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLInsert.Transaction = mDbConn.DBTransMSS
      End If
      SQLInsert.ExecuteNonQuery()
      RetVal = True
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    SQLInsert = Nothing

    Return RetVal
  End Function

  ''' <summary>
  ''' Adds parameters only when Insert is True, which is how InsertRecord calls it. CasLog passes
  ''' through OnlyTimeDB, while DatumLog is sent as is.
  ''' </summary>
  Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, o As Log, Insert As Boolean)
    If Insert Then
      cmd.Parameters.Add("@DatumLog", o.DatumLog)
      cmd.Parameters.Add("@CasLog", OnlyTimeDB(o.CasLog))
      cmd.Parameters.Add("@TextLog", o.TextLog)
      cmd.Parameters.Add("@KSLog", o.KSLog)
    End If
  End Sub

  ''' <summary>
  ''' Builds a Collection of Log objects from the rows of cisDataTable, in table order.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim cisCollection As New Collection
    Dim row As DataRow
    Dim I As Log

    For Each row In cisDataTable.Rows
      I = CreateCisObj(row)
      cisCollection.Add(I)
    Next row
    Return cisCollection
  End Function

  Public Sub New()
    mTableName = "dsLog"
    mOrderString = ""
    mWhereString = ""
  End Sub

End Class
