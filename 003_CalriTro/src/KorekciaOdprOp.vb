' Maps rows of dsKorekciaOdpr to KorekciaOdpr objects and writes them back through insert, update
' and delete commands on the shared connection in mDbConn. Every command joins mDbConn.DBTransMSS
' when one is open, so these calls commit or roll back with the caller's transaction. Single
' records are addressed by IDKorekcia through WhereKorekcia. ChangedObject rereads a record before
' it is saved, and KontrolaDuplicity looks for another row with the same OsCislo and date. The
' Boolean constructor also builds the joined SELECT in SQLOp, whose extra columns CreateCisObj
' reads only when that constructor asked for them.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class KorekciaOdprOp
  Inherits CBaseClass

  Const CN = "KorekciaOdprOp"



  ''' <summary>
  ''' When True, CreateCisObj also reads the joined employee columns, so the source rows must come
  ''' from the ClassSQL query or carry the same column names; otherwise the column lookup fails and
  ''' is rethrown as CDSException.
  ''' </summary>
  Private mNacitatDoplneneStlpce As Boolean
  ''' <summary>
  ''' Set only by the Boolean constructor; the parameterless constructor leaves it Nothing.
  ''' </summary>
  Public SQLOp As String

  ''' <summary>
  ''' r is late-bound and indexed by column name, so both a DataRow (CreateCisCollection) and an
  ''' open SqlDataReader (ChangedObject) work. Appending "" turns DBNull into an empty string for
  ''' the text columns, while the first four columns are assigned as read.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim KO As KorekciaOdpr
    Try
      KO = New KorekciaOdpr
      KO.IDKorekcia = r("IDKorekcia")
      KO.OsCislo = r("OsCislo")
      KO.DatKorekcia = r("DatKorekcia")
      KO.OdprKorekcia = r("OdprKorekcia")
      KO.ZmenaKorekcia = r("ZmenaKorekcia") & ""
      If mNacitatDoplneneStlpce = True Then
        KO.Priezvisko = r("Priezvisko") & ""
        KO.Meno = r("Meno") & ""
        KO.Titul_p = r("Titul_p") & ""
        KO.Titul_z = r("Titul_z") & ""
        KO.KodOrg = r("KodOrg") & ""
        KO.PriezviskoMenoEvid = r("PriezviskoMenoEvid") & ""
      End If

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-CreateCisObj")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-CreateCisObj")
    End Try
    Return KO
  End Function
  ''' <summary>
  ''' Builds the key filter from the numeric ID; for example, IDKorekcia 57 gives "IDKorekcia =57".
  ''' ChangedObject, DeleteRecord and UpdateRecord all use it.
  ''' </summary>
  Public Function WhereKorekcia(ByVal KO As KorekciaOdpr) As String
    WhereKorekcia = "IDKorekcia =" & KO.IDKorekcia
  End Function


  ''' <summary>
  ''' Returns 0 when the stored row still matches, -2 when no row has this IDKorekcia, and -1 when
  ''' the stored OdprKorekcia differs. Changes to any other column still return 0.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim KO As KorekciaOdpr = obj
    Dim strSQL As String
    Dim cmd As SqlCommand
    Dim R As SqlDataReader
    ' A separate instance built with the parameterless constructor does not read the joined
    ' columns, which this SELECT * does not return.
    Dim A As New KorekciaOdprOp
    Dim newKO As KorekciaOdpr


    ChangedObject = 0

    strSQL = "SELECT * FROM dsKorekciaOdpr WHERE " & WhereKorekcia(KO)
    cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
    If Not mDbConn.DBTransMSS Is Nothing Then
      cmd.Transaction = mDbConn.DBTransMSS
    End If

    Try
      R = cmd.ExecuteReader
      If R.Read = False Then
        ChangedObject = -2  ' zaznam bol vymazany
      Else
        newKO = A.CreateCisObj(R)
        If Not newKO.OdprKorekcia = obj.OdprKorekcia Then
          ChangedObject = -1  ' zaznam bol zmeneny
        End If
      End If
      R.Close()
      cmd = Nothing

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-ChangedValues")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-ChangedValues")
    Finally
      ' If an exception left the reader open, it is closed here so the shared connection can run
      ' its next command.
      If R IsNot Nothing AndAlso Not R.IsClosed Then R.Close()
    End Try
  End Function

  ''' <summary>
  ''' Returns True whenever the DELETE executes, even if no row matched; a failure is thrown as
  ''' CDSException rather than returned as False.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim cmd As SqlCommand
    Dim Result As Boolean = False
    Dim strSQL As String

    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      strSQL = "DELETE FROM dsKorekciaOdpr WHERE " & WhereKorekcia(o)
      cmd.CommandText = strSQL
      cmd.ExecuteNonQuery()
      Result = True

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-DeleteRecord")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-DeleteRecord")
    End Try

    cmd = Nothing
    DeleteRecord = Result
  End Function

  ''' <summary>
  ''' A Datum equal to Nothing (the Date default) deletes every row for the OsCislo; any other value
  ''' limits the delete to that DatKorekcia.
  ''' </summary>
  Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String, ByVal Datum As Date) As Boolean
    Dim cmd As SqlCommand
    Dim Result As Boolean = False
    Dim strSQL As String

    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      strSQL = "DELETE FROM dsKorekciaOdpr WHERE OsCislo =@OsCislo"
      ' Appending "" turns a Nothing OsCislo into an empty string, so the parameter always carries
      ' a value.
      cmd.Parameters.AddWithValue("@OsCislo", OsCislo & "")
      If Datum <> Nothing Then
        strSQL = strSQL & " AND DatKorekcia='" & MakeSQLDateFormat(Datum) & "'"
      End If
      cmd.CommandText = strSQL
      cmd.ExecuteNonQuery()
      Result = True

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-DeleteRecordPodlaOsCisla")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-DeleteRecordPodlaOsCisla")
    End Try

    cmd = Nothing
    DeleteRecordPodlaOsCisla = Result
  End Function


  ''' <summary>
  ''' The batch runs the INSERT and then selects SCOPE_IDENTITY(). ExecuteScalar takes the first
  ''' value, which is the new key, and it is returned to the caller through the ByRef ID.
  ''' </summary>
  Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
    Dim cmd As SqlCommand
    Dim Result As Boolean = False
    Dim strSQL As String = "INSERT INTO " & mTableName & _
    " (ZmenaKorekcia, OsCislo, DatKorekcia, OdprKorekcia) " & _
    " VALUES(@ZmenaKorekcia, @OsCislo, @DatKorekcia, @OdprKorekcia);SELECT SCOPE_IDENTITY() FROM " & mTableName


    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS
    cmd.CommandText = strSQL
    DoplnenieParametrov(cmd, o, True)

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      ID = CInt(cmd.ExecuteScalar)
      Result = True

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-InsertRecord")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-InsertRecord")
    End Try

    cmd = Nothing
    InsertRecord = Result
  End Function

  ''' <summary>
  ''' Overwrites all four data columns of the row picked by IDKorekcia without checking how many
  ''' rows changed; ChangedObject is the check for a concurrent delete or edit.
  ''' </summary>
  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim cmd As SqlCommand
    Dim Result As Boolean = False
    Dim strSQL As String = "UPDATE " & mTableName & " " & _
      "SET OsCislo=@OsCislo," & _
      "DatKorekcia=@DatKorekcia," & _
      "ZmenaKorekcia=@ZmenaKorekcia," & _
      "OdprKorekcia=@OdprKorekcia " & _
      " WHERE " & WhereKorekcia(o)


    cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
    DoplnenieParametrov(cmd, o, False)

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      cmd.ExecuteNonQuery()
      Result = True

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-UpdateRecord")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-UpdateRecord")
    End Try

    cmd = Nothing
    UpdateRecord = Result
  End Function

  ''' <summary>
  ''' Supplies the four parameters named in both the INSERT and the UPDATE; the names must stay in
  ''' step with those statements' placeholders.
  ''' </summary>
  Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As KorekciaOdpr, ByVal Insert As Boolean)
    Dim KO As KorekciaOdpr
    KO = o
    cmd.Parameters.Add("@OsCislo", KO.OsCislo)
    cmd.Parameters.Add("@DatKorekcia", KO.DatKorekcia)
    cmd.Parameters.Add("@ZmenaKorekcia", KO.ZmenaKorekcia)
    cmd.Parameters.Add("@OdprKorekcia", OnlyTimeDB(KO.OdprKorekcia))
  End Sub

  ''' <summary>
  ''' Returns True when another row has the same OsCislo and date. A positive ID excludes that
  ''' record, so editing row 57 does not match itself; new records pass 0 so every row counts.
  ''' </summary>
  Public Function KontrolaDuplicity(OsCislo As String, ByVal Datum As DateTime, ByVal ID As Integer) As Boolean
    Dim strSQL As String
    Dim cmd As SqlCommand
    Dim R As SqlDataReader
    KontrolaDuplicity = True
    strSQL = "SELECT * FROM dsKorekciaOdpr " & _
      " WHERE OsCislo=@OsCislo AND DatKorekcia ='" & MakeSQLDateFormat(Datum) & "'"
    If ID > 0 Then
      strSQL = strSQL + " AND IDKorekcia <> " & ID
    End If

    cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
    cmd.Parameters.AddWithValue("@OsCislo", OsCislo & "")
    If Not mDbConn.DBTransMSS Is Nothing Then
      cmd.Transaction = mDbConn.DBTransMSS
    End If

    Try
      R = cmd.ExecuteReader
      If R.Read = False Then
        KontrolaDuplicity = False  ' nie je duplicita
      Else
        KontrolaDuplicity = True
      End If
      R.Close()
      cmd = Nothing

    Catch e As SqlException
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-KontrolaDuplicity")
    Catch e As Exception
      Throw New CDSException(e.Message, e, "KorekciaOdprOp-KontrolaDuplicity")
    End Try
  End Function

  ''' <summary>
  ''' Converts each row currently in cisDataTable through CreateCisObj, so the joined columns must
  ''' be present when mNacitatDoplneneStlpce is True.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim col As New Collection
    Dim obj As KorekciaOdpr
    For Each row As System.Data.DataRow In cisDataTable.Rows
      obj = CreateCisObj(row)
      col.Add(obj)
    Next
    Return col

  End Function


  ''' <summary>
  ''' Unlike the parameterless constructor, this one sets no mOrderString and builds SQLOp.
  ''' </summary>
  Public Sub New(NacitatDoplneneStlpce As Boolean)
    mTableName = "dsKorekciaOdpr"
    mWhereString = ""
    mNacitatDoplneneStlpce = NacitatDoplneneStlpce

    SQLOp = ClassSQL()
  End Sub

  ''' <summary>
  ''' Reads only the base table columns, orders by DatKorekcia and leaves SQLOp unset.
  ''' </summary>
  Public Sub New()
    mTableName = "dsKorekciaOdpr"
    mOrderString = "DatKorekcia"
    mWhereString = ""
    mNacitatDoplneneStlpce = False
  End Sub

  ''' <summary>
  ''' The LEFT JOINs keep correction rows that have no matching employee; those columns then come
  ''' back NULL, and isnull turns each into ''. For example, Titul_p NULL, Priezvisko "A", Meno "B"
  ''' and Titul_z NULL give " A B ", which is trimmed to "A B". The second join matches
  ''' ZmenaKorekcia to an employee OsCislo to build PriezviskoMenoEvid.
  ''' </summary>
  Public Function ClassSQL() As String
    ClassSQL = "SELECT dsKorekciaOdpr.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " & _
               "rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, " & _
               "z.KodOrg as KodOrg, " & _
               "rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,''))) as PriezviskoMenoEvid " & _
               " FROM  dsKorekciaOdpr " & _
               " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaOdpr.OsCislo) " & _
               " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaOdpr.ZmenaKorekcia)"
  End Function

End Class
