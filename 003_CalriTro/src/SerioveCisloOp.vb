''' <summary>
''' Keeps one Vlastnik and SerioveCislo pair in dsSC and checks a serial against a Vlastnik.
''' SerioveCisloOp maps rows into SerioveCislo objects and replaces the table's content. Kontrola
''' decrypts a serial, returns its fields by reference and compares an embedded checksum with one
''' computed from the Vlastnik text.
''' </summary>
Public Class SerioveCislo
  Private mSerioveCislo As String
  Private mVlastnik As String
  Public Property Vlastnik() As String
    Get
      Return mVlastnik
    End Get
    Set(ByVal Value As String)
      mVlastnik = Value
    End Set
  End Property
  Public Property SerioveCislo() As String
    Get
      Return mSerioveCislo
    End Get
    Set(ByVal Value As String)
      mSerioveCislo = Value
    End Set
  End Property
End Class

Public Class SerioveCisloOp
  Inherits CBaseClass
  Private Const CN As String = "SerioveCisloOp"

  ''' <summary>
  ''' SerioveCislo gets an empty string appended, so a DBNull becomes empty text. Vlastnik is
  ''' assigned as read.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim vysl As SerioveCislo

    Try
      vysl = New SerioveCislo
      vysl.Vlastnik = r.Item("Vlastnik")
      vysl.SerioveCislo = r.Item("SerioveCislo") & ""

    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "SerioveCisloOp-CreateCisObj")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "SerioveCisloOp-CreateCisObj")

    End Try
    Return vysl
  End Function
  ''' <summary>
  ''' Deletes every dsSC row, then inserts o, both inside one transaction opened with TransBegin. On
  ''' success o is the table's only row. On failure, TransRollBack is called with the same id before
  ''' CDSException is thrown.
  ''' </summary>
  Public Function InsertDeleteRecord(o As Object) As Boolean
    Dim strSQL, strDelSQL As String
    Dim cmd, cmdDelete As SqlClient.SqlCommand
    Dim vysl As Boolean
    strDelSQL = "DELETE FROM " & mTableName
    strSQL = "INSERT INTO " & mTableName & " (Vlastnik, SerioveCislo) VALUES(@Vlastnik, @SerioveCislo)"
    vysl = False
    cmdDelete = New SqlClient.SqlCommand
    cmdDelete.Connection = mDbConn.DBConnMSS
    cmdDelete.CommandText = strDelSQL

    cmd = New SqlClient.SqlCommand
    cmd.Connection = mDbConn.DBConnMSS
    cmd.CommandText = strSQL

    cmd.Parameters.Add("@Vlastnik", o.Vlastnik)
    cmd.Parameters.Add("@SerioveCislo", o.SerioveCislo)

    Dim transId As Integer
    Try
      transId = mDbConn.TransBegin

      If mDbConn.DBTransMSS IsNot Nothing Then
        cmdDelete.Transaction = mDbConn.DBTransMSS
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      cmdDelete.ExecuteNonQuery()
      cmd.ExecuteNonQuery()
      mDbConn.TransCommit(transId)
      vysl = True

    Catch SQLExcept As SqlClient.SqlException
      mDbConn.TransRollBack(transId)
      Throw New CDSException(SQLExcept.Message, SQLExcept, "SerioveCisloOp-DeleteRecord")
    Catch ex As Exception
      mDbConn.TransRollBack(transId)
      Throw New CDSException(ex.Message, ex, "SerioveCisloOp-DeleteRecord")
    End Try
    cmdDelete = Nothing
    cmd = Nothing
    Return vysl

  End Function
  ''' <summary>
  ''' Returns True only when the decrypted serial's characters 7–12 equal the checksum computed from
  ''' VL. Other fields are read by position: character 1 goes to PAM, 2–5 to PZ and 6 to VR, both of
  ''' which must be numeric or the result is False. Characters 13–15 go to PCL. A serial too short
  ''' to decrypt to those positions fails the numeric checks.
  ''' </summary>
  Public Shared Function Kontrola(ByVal SC As String, ByVal VL As String, ByRef PCL As String, ByRef VR As String, ByRef PZ As Integer, ByRef PAM As String) As Boolean
    ' placeholder weights
    Dim key As Double() = New Double(89) {}
    Dim PP As String = "PASSPHRASE_PLACEHOLDER"
    Dim vysl, x, zaklad As String, i, y As Integer
    Dim soucet As Object
    Kontrola = False

    Dim cr As New Crypto(PP)
    zaklad = cr.StringDecrypt(SC)
    PAM = Mid(zaklad, 1, 1)
    x = Mid(zaklad, 2, 4)
    If IsNumeric(x) Then
      PZ = Int(x)
    Else
      Kontrola = False
      Exit Function
    End If
    x = Mid(zaklad, 6, 1)
    If IsNumeric(x) Then
      VR = x
    Else
      Kontrola = False
      Exit Function
    End If
    x = Mid(zaklad, 13, 3)
    PCL = x
    vysl = Mid(zaklad, 7, 6)
    soucet = 0
    y = Len(VL)
    ' Each character code of VL is weighted by the entry at its position, so VL can be at most 90
    ' characters long.
    For i = 1 To y
      soucet = soucet + (Asc(Mid(VL, i, 1)) * key(i - 1))
    Next
    ' The total is multiplied by ten, left-padded with zeros and cut to its last six characters. A
    ' total of 432 gives "004320", and a total of 123456 keeps only "234560".
    soucet = soucet * 10
    x = Right("000000" & soucet.ToString, 6)
    If vysl <> x Then
      Kontrola = False
    Else
      Kontrola = True
    End If
  End Function

  ''' <summary>
  ''' Builds one SerioveCislo per cisDataTable row. An empty table gives an empty Collection.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim hodn As SerioveCislo
    Dim vysl As Collection
    vysl = New Collection
    For Each dr As DataRow In cisDataTable.Rows
      hodn = CreateCisObj(dr)
      vysl.Add(hodn)
    Next
    Return vysl
  End Function
  Sub New()
    mTableName = "dsSC"
    mOrderString = "Vlastnik"
    mWhereString = ""
  End Sub

End Class
