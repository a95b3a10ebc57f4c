' Maps rows of the dsAbsencia table to Absencia objects and writes them back through the
' connection held by the base class, joining its transaction when one is open. Both constructors
' fill SQLOp with a query that left-joins dsZamestnanec on OsCislo, and ChangedObject adds a WHERE
' clause to that query to reload one record. CreateCisObj is the row-to-object mapping used by
' ChangedObject and CreateCisCollection. InsertRecord and UpdateRecord share DoplnenieParametrov
' to bind the same four columns, and errors inside each method's Try block are rethrown as
' CDSException tagged with the class and method name.
Imports System.Data
Imports System.Data.SqlClient

Public Class AbsenciaOp
  Inherits CBaseClass

  Private Const CN = "AbsenciaOp"
  ''' <summary>
  ''' Set only by the constructors; when True, CreateCisObj also reads the employee columns that
  ''' come from the join in SQLOp.
  ''' </summary>
  Private mNacitatDoplneneStlpce As Boolean
  Public SQLOp As String

  ''' <summary>
  ''' r is read by column name, so it works both for a DataRow from CreateCisCollection and for the
  ''' SqlDataReader in ChangedObject. Appending "" turns a DBNull into an empty string for text
  ''' fields; the date and time columns get no such conversion.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim o As Absencia
    Dim err As SqlException
    Dim errMsg As String

    Try
      o = New Absencia
      o.IDAbsen = r("IDAbsen") & ""
      o.OsCislo = r("OsCislo") & ""
      o.DatumAbsen = r("DatumAbsen")
      o.CasAbsen = r("CasAbsen")
      o.PoznamkaAbsen = r("PoznamkaAbsen") & ""
      ' These columns exist only in rows produced by the joined query, and a row lacking them
      ' raises an error that is wrapped below.
      If mNacitatDoplneneStlpce Then
        o.Priezvisko = r("Priezvisko") & ""
        o.Meno = r("Meno") & ""
        o.Titul_p = r("Titul_p") & ""
        o.Titul_z = r("Titul_z") & ""
        o.KodOrg = r("KodOrg") & ""
      End If
    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-CreateCisObj")
    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-CreateCisObj")
    End Try
    Return o
  End Function

  ''' <summary>
  ''' Returns 0 when the stored row has the same date, time and note as obj, -1 when any of the
  ''' three differ, and -2 when no row has that IDAbsen. OsCislo is not compared, so a changed
  ''' employee alone still gives 0.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim strSQL As String
    Dim cmd As SqlCommand
    Dim dr As SqlDataReader
    Dim out As Object
    Dim ret As Integer = 0
    Dim err As SqlException
    Dim errMsg As String

    ' SQLOp is set by both constructors.
    strSQL = SQLOp & "  WHERE IDAbsen=" & obj.IDAbsen()
    cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)

    If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

    Try
      dr = cmd.ExecuteReader()
      If dr.Read() = False Then
        ret = -2
      Else
        out = CreateCisObj(dr)
        ' Each check can only set -1, so a later matching field never resets an earlier
        ' difference.
        If out.DatumAbsen <> obj.DatumAbsen Then ret = -1
        If out.CasAbsen <> obj.CasAbsen Then ret = -1
        If out.PoznamkaAbsen <> obj.PoznamkaAbsen Then ret = -1

      End If
      dr.Close()
      cmd = Nothing
    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-ChangedValues")

    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-ChangedValues")
    Finally
      ' Closes the reader when an exception left it open; if ExecuteReader itself failed, dr is
      ' still Nothing.
      If Not dr Is Nothing AndAlso Not dr.IsClosed Then dr.Close()
    End Try
    Return ret
  End Function


  ''' <summary>
  ''' Returns True once the DELETE runs, even when no row matched; a failure throws instead of
  ''' returning False.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim strDel As String
    Dim cmd As SqlCommand
    Dim ret As Boolean = False
    Dim err As SqlException
    Dim errMsg As String

    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

      strDel = "DELETE FROM dsAbsencia " & "WHERE IDAbsen = " & o.IDAbsen
      cmd.CommandText = strDel

      cmd.ExecuteNonQuery()
      ret = True

    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-DeleteRecord")

    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-DeleteRecord")
    End Try

    cmd = Nothing

    Return ret
  End Function

  ''' <summary>
  ''' Removes every absence of one employee; a Nothing OsCislo is bound as an empty string.
  ''' </summary>
  Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean
    Dim strDel As String
    Dim cmd As SqlCommand
    Dim ret As Boolean = False
    Dim err As SqlException
    Dim errMsg As String

    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

      strDel = "DELETE FROM dsAbsencia " & "WHERE OsCislo = @OsCislo"
      cmd.CommandText = strDel
      cmd.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))

      cmd.ExecuteNonQuery()
      ret = True

    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-DeleteRecordPodlaOsCisla")

    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-DeleteRecordPodlaOsCisla")
    End Try

    cmd = Nothing

    Return ret
  End Function

  Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
    Dim strIns As String
    Dim cmd As SqlCommand
    Dim ret As Boolean = False
    Dim err As SqlException
    Dim errMsg As String

    ' After the INSERT, the SELECT returns SCOPE_IDENTITY() once per table row, all with the same
    ' value, and ExecuteScalar takes the first one as the new ID.
    strIns = "INSERT INTO " & mTableName & " (OsCislo, DatumAbsen, CasAbsen, PoznamkaAbsen) " & "VALUES(" & "@OsCislo, " & "@DatumAbsen, " & "@CasAbsen, " & "@PoznamkaAbsen);" & "SELECT SCOPE_IDENTITY() FROM " & mTableName

    cmd = New SqlCommand
    cmd.Connection = mDbConn.DBConnMSS
    cmd.CommandText = strIns

    DoplnenieParametrov(cmd, o, True)

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

      ID = cmd.ExecuteScalar()

      ret = True
    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-InsertRecord")
    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-InsertRecord")
    End Try
    cmd = Nothing

    Return ret
  End Function

  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim strUpdate As String
    Dim cmd As SqlCommand
    Dim ret As Boolean = False
    Dim err As SqlException
    Dim errMsg As String

    ' OsCislo is written as well, so an update can move the absence to another employee.
    strUpdate = "UPDATE " & mTableName & " SET OsCislo=@OsCislo,DatumAbsen=@DatumAbsen,CasAbsen=@CasAbsen,PoznamkaAbsen=@PoznamkaAbsen " & " WHERE IDAbsen = " & o.IDAbsen()
    cmd = New SqlCommand(strUpdate, mDbConn.DBConnMSS)

    DoplnenieParametrov(cmd, o, False)

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS
      cmd.ExecuteNonQuery()

      ret = True
    Catch err
      errMsg = err.Message
      Throw New CDSException(errMsg, err, "AbsenciaOp-UpdateRecord")
    Catch ex As Exception
      errMsg = ex.Message
      Throw New CDSException(errMsg, ex, "AbsenciaOp-UpdateRecord")
    End Try

    cmd = Nothing

    Return ret
  End Function
  ''' <summary>
  ''' Binds the four parameters both statements use. CasAbsen is passed through OnlyTimeDB first. An
  ''' empty note is stored as NULL, which CreateCisObj reads back as "", so an empty note survives a
  ''' save and reload.
  ''' </summary>
  Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As Absencia, ByVal Insert As Boolean)
    cmd.Parameters.Add("@OsCislo", o.OsCislo)
    cmd.Parameters.Add("@DatumAbsen", o.DatumAbsen)
    cmd.Parameters.Add("@CasAbsen", CalriTro.CGlobalLibrary.OnlyTimeDB(o.CasAbsen))
    If o.PoznamkaAbsen = "" Then cmd.Parameters.Add("@PoznamkaAbsen", DBNull.Value) Else cmd.Parameters.Add("@PoznamkaAbsen", o.PoznamkaAbsen)

  End Sub

  ''' <summary>
  ''' Builds one Absencia per row of cisDataTable, in row order.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim col As New Collection
    Dim r As DataRow
    Dim o As Absencia

    For Each r In cisDataTable.Rows
      o = CType(CreateCisObj(r), Absencia)
      col.Add(o)
    Next
    Return col
  End Function


  Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
    mTableName = "dsAbsencia"
    mWhereString = ""

    mNacitatDoplneneStlpce = NacitatDoplneneStlpce

    SQLOp = ClassSQL()
  End Sub


  Public Function ClassSQL() As String
    Dim sql As String

    ' PriezviskoMeno joins title, surname, name and second title with spaces, with NULL parts
    ' replaced by ''. Trimming removes only outer spaces: with both titles empty, ' Surname Name '
    ' becomes 'Surname Name'. Because the join is a LEFT JOIN, an absence with no matching
    ' employee still appears, with NULL employee columns.
    sql = "SELECT dsAbsencia.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " & "rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, " & "z.KodOrg as KodOrg " & " FROM  dsAbsencia " & " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsAbsencia.OsCislo)"
    Return sql
  End Function
  ''' <summary>
  ''' The default constructor never reads the joined employee columns.
  ''' </summary>
  Public Sub New()
    mTableName = "dsAbsencia"
    mWhereString = ""
    mNacitatDoplneneStlpce = False

    SQLOp = ClassSQL()
  End Sub

End Class
