' Reads rows of the psTypyZaz table into PSTypyZaz objects: CreateCisCollection walks the
' inherited cisDataTable and passes each row to CreateCisObj, whose failures are rethrown as
' CDSException. The constructor sets the table name and default ordering by KodTyp.
Imports System.Data.SqlClient

Public Class PSTypyZazOp
  Inherits CBaseClass

  Const CN As String = "PSTypyZazOp"

  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim c As PSTypyZaz
    Dim myErrTxt As String

    Try
      c = New PSTypyZaz
      ' KodTyp is assigned without the appended "", so unlike NazovTyp a NULL code is not turned
      ' into an empty string.
      c.KodTyp = r.Item("KodTyp")
      c.NazovTyp = r.Item("NazovTyp") & ""

    Catch ex As SqlException
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTypyZazOp-CreateCisObj")
    Catch ex As Exception
      myErrTxt = ex.Message
      Throw New CDSException(myErrTxt, ex, "PSTypyZazOp-CreateCisObj")
    End Try

    Return c

  End Function

  Public Overrides Function CreateCisCollection() As Collection
    Dim c As New Collection
    Dim r As DataRow
    Dim ts As PSTypyZaz

    For Each r In cisDataTable.Rows
      ts = CreateCisObj(r)
      c.Add(ts)
    Next

    Return c
  End Function

  'default konstruktor
  Sub New()
    MyBase.New()
    mTableName = "psTypyZaz"
    mOrderString = "KodTyp"
    mWhereString = ""
  End Sub

End Class
