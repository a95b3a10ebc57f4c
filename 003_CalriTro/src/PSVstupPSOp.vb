''' <summary>
''' Maps rows of the psVstupPS table to PSVstupPS objects and checks whether an edited object still
''' matches its stored row. CreateCisObj builds one object from either a data reader or a DataRow,
''' and both CreateCisCollection and ChangedObject reuse it. ChangedObject joins the connection's
''' open transaction when there is one. Only the constructor that takes the flag builds the joined
''' query kept in SQLOp; the parameterless one leaves SQLOp unset.
''' </summary>
Public Class PSVstupPSOp
  Inherits CBaseClass
  Private Const CN As String = "PSVstupPSOp"

  Private mNacitatDoplneneStlpce As Boolean
  Public SQLOp As String
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim hodn As PSVstupPS
    Try
      hodn = New PSVstupPS
      hodn.IDVstupPS = r.Item("IDVstupPS")
      hodn.OsCislo = r.Item("OsCislo")
      hodn.VstupDat = r.Item("VstupDat")
      hodn.VstupCas = r.Item("VstupCas")
      ' Appending an empty string turns a DBNull scanner code into "". The other columns are
      ' assigned as read, with no such conversion.
      hodn.Snimac = r.Item("Snimac") & ""
      hodn.KartaZam = r.Item("KartaZam")
      If mNacitatDoplneneStlpce Then

      End If

    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "PSVstupPSOp-CreateCisObj")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "PSVstupPSOp-CreateCisObj")
    End Try
    Return hodn
  End Function
  ''' <summary>
  ''' Returns 0 when every compared field matches, -1 if any differs, and -2 when no row with that
  ''' IDVstupPS exists. The key itself is not compared.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim vrat As Integer = 0
    Dim strSQL As String
    strSQL = "SELECT * FROM psVstupPS WHERE IDVstupPS=@IDVstupPS"

    Dim cmd As New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
    cmd.Parameters.AddWithValue("@IDVstupPS", obj.IDVstupPS)
    ' A command on a connection with a pending transaction must carry that transaction, or
    ' ExecuteReader throws.
    If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

    Dim dr As SqlClient.SqlDataReader = Nothing
    Try
      dr = cmd.ExecuteReader
      If dr.Read = False Then
        vrat = -2
      Else
        Dim dbObj As Object
        dbObj = CreateCisObj(dr)

        If dbObj.OsCislo <> obj.OsCislo Then vrat = -1
        If dbObj.VstupDat <> obj.VstupDat Then vrat = -1
        If dbObj.VstupCas <> obj.VstupCas Then vrat = -1
        If dbObj.Snimac <> obj.Snimac Then vrat = -1
        If dbObj.KartaZam <> obj.KartaZam Then vrat = -1

      End If
      dr.Close()
      cmd = Nothing

    Catch SQLExcept As SqlClient.SqlException
      Throw New CDSException(SQLExcept.Message, SQLExcept, "PSVstupPSOp-ChangedValues")
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, "PSVstupPSOp-ChangedValues")
    Finally
      ' Closes the reader when an exception skipped the normal close.
      If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
    End Try
    Return vrat
  End Function
  Public Overrides Function CreateCisCollection() As Collection
    Dim hodn As PSVstupPS
    Dim vysl As Collection
    vysl = New Collection
    ' Reads rows already held in the inherited cisDataTable and runs no query of its own.
    For Each dr As DataRow In cisDataTable.Rows
      hodn = CreateCisObj(dr)
      vysl.Add(hodn)
    Next
    Return vysl
  End Function
  Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
    mTableName = "psVstupPS"
    mOrderString = ""
    mWhereString = ""
    mNacitatDoplneneStlpce = NacitatDoplneneStlpce
    SQLOp = ClassSQL()
  End Sub
  Public Sub New()
    mTableName = "psVstupPS"
    mOrderString = ""
    mWhereString = ""
  End Sub

  Private Function ClassSQL() As String
    Dim st As String
    ' NAZOVSNIMAC takes AccessPar1 for scanner '00', AccessPar2 for '01', and "" otherwise. In
    ' SnimacMAS a null part becomes two spaces, so a null Master, Access 'A1' and Snimac '00' give
    ' "   A1 00".
    st = "SELECT d.*, p.NazovTyp as NazovTyp, " &
        " isnull(d.Master, '  ') + ' ' + " &
        " isnull(d.Access, '  ') + ' ' + isnull(d.Snimac,'  ') as SnimacMAS, " &
        "  z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " &
        " z.KodOrg, " &
        " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' +" &
        " isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, " &
        "  acc.NazovAccess, " &
        " ""NAZOVSNIMAC"" = CASE Snimac" &
        "  WHEN '00' THEN " &
        " AccessPar1 " &
        " WHEN '01' THEN " &
        " AccessPar2 " &
        " else ''    " &
        " End " &
        " FROM psVstupPS d " &
        "  left join psTypyZaz p on (p.KodTyp=d.Type) " &
        "  left join dsZamestnanec z on (z.OsCislo=d.OsCislo) " &
        "  left join psAccess acc on (acc.IDMaster=d.Master AND acc.Access=d.Access) "
    Return st
  End Function

  Public Overrides Function DeleteRecord(o As Object) As Boolean
  End Function
End Class
