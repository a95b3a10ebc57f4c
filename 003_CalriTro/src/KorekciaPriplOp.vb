' Reads and writes rows of the dsKorekciaPripl table as KorekciaPripl objects, through the
' connection and optional transaction held in mDbConn from CBaseClass. CreateCisObj turns a data
' row or reader into an object and serves both CreateCisCollection and ChangedObject. InsertRecord
' and UpdateRecord share DoplnenieParametrov for their values, while ChangedObject, DeleteRecord
' and UpdateRecord find their row through WhereKorekcia. The Boolean constructor turns on reading
' of the joined name and break columns and puts the joined query from ClassSQL in SQLOp, so rows
' from that query fill those extra fields. Failures inside the Try blocks are rethrown as
' CDSException tagged "KorekciaPriplOp-" plus the method's tag.
Imports System.Data.SqlClient
Imports CalriTro.CGlobalLibrary

Public Class KorekciaPriplOp
  Inherits CBaseClass

  Private Const CN As String = "KorekciaPriplOp"
  ''' <summary>
  ''' When True, CreateCisObj also reads the columns that only the ClassSQL joins supply; only the
  ''' Boolean constructor can set it.
  ''' </summary>
  Private mNacitatDoplneneStlpce As Boolean
  ''' <summary>
  ''' Holds the joined query from ClassSQL after the Boolean constructor, and stays Nothing after
  ''' the parameterless one.
  ''' </summary>
  Public SQLOp As String

  ''' <summary>
  ''' r is read by column name through late binding, so a DataRow or an open SqlDataReader both
  ''' work.
  ''' </summary>
  Public Overrides Function CreateCisObj(ByVal r As Object) As Object
    Dim O As KorekciaPripl
    Dim ex As SqlException
    Const CT As String = "CreateCisObj"

    Try
      O = New KorekciaPripl
      O.IDKorekciaPripl = r("IDKorekciaPripl")
      ' Appending "" turns a DBNull column into an empty string, so text fields are never DBNull.
      O.OsCislo = r("OsCislo") & ""
      O.DatKorekciaPripl = r("DatKorekciaPripl")
      O.KorekciaPripl = r("KorekciaPripl")
      O.TypKorekciaPripl = r("TypKorekciaPripl")
      O.ZmenaKorekciaPripl = r("ZmenaKorekciaPripl") & ""
      O.PoznKorekciaPripl = r("PoznKorekciaPripl") & ""
      O.Kladna = ""
      ' A note starting with "Z|" marks the correction: for example "Z|abc" gives Kladna "-" and
      ' note "abc", while any other note leaves Kladna empty and the note unchanged.
      If Mid(O.PoznKorekciaPripl, 1, 2) = "Z|" Then
        O.Kladna = "-"
        O.PoznKorekciaPripl = Mid(O.PoznKorekciaPripl, 3)
      End If
      ' These columns exist only in rows from the ClassSQL query, so this must stay False when
      ' reading plain table rows.
      If mNacitatDoplneneStlpce Then
        O.Priezvisko = r("Priezvisko") & ""
        O.Meno = r("Meno") & ""
        O.Titul_p = r("Titul_p") & ""
        O.Titul_z = r("Titul_z") & ""
        O.KodOrg = r("KodOrg") & ""
        O.NazovPrerus = r("NazovPrerus") & ""
      End If
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    Return O
  End Function

  ''' <summary>
  ''' Builds the row filter from the object's ID alone; for ID 42 it gives "IDKorekciaPripl =42".
  ''' </summary>
  Public Function WhereKorekcia(ByVal KO As KorekciaPripl) As String
    Dim SQLString As String

    SQLString = "IDKorekciaPripl =" & KO.IDKorekciaPripl

    Return SQLString
  End Function

  ''' <summary>
  ''' Returns -2 when no row with the object's ID remains, otherwise 0.
  ''' </summary>
  Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
    Dim KO As KorekciaPripl
    Dim ChangedValues As Integer = 0
    Dim SQLString As String
    Dim SQLInfo As SqlCommand
    Dim SQLData As SqlDataReader = Nothing

    Dim ex As SqlException
    Const CT As String = "ChangedValues"

    SQLString = "SELECT * FROM dsKorekciaPripl WHERE " & WhereKorekcia(CType(obj, KorekciaPripl))

    SQLInfo = New SqlCommand(SQLString, mDbConn.DBConnMSS)
    ' Commands join the current transaction when there is one, so they see that transaction's
    ' uncommitted changes.
    If Not mDbConn.DBTransMSS Is Nothing Then
      SQLInfo.Transaction = mDbConn.DBTransMSS
    End If

    Try
      SQLData = SQLInfo.ExecuteReader()
      If SQLData.Read = False Then
        ChangedValues = -2
      Else
        ' The parameterless constructor keeps the extended columns off, which matches the plain
        ' SELECT * row read here.
        KO = New KorekciaPriplOp().CreateCisObj(SQLData)
      End If
      SQLData.Close()
      SQLInfo = Nothing
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    Finally
      ' Closes the reader if an exception was thrown before the Close in the Try block ran.
      If Not SQLData Is Nothing AndAlso Not SQLData.IsClosed Then
        SQLData.Close()
      End If
    End Try

    Return ChangedValues
  End Function

  ''' <summary>
  ''' Deletes the row with the object's ID and returns True whenever no exception occurs, even if no
  ''' row matched.
  ''' </summary>
  Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
    Dim SQLDelete As SqlCommand
    Dim RetVal As Boolean = False
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "DeleteRecord"

    SQLDelete = New SqlCommand
    SQLDelete.Connection = mDbConn.DBConnMSS
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLDelete.Transaction = mDbConn.DBTransMSS
      End If
      SQLString = "DELETE FROM dsKorekciaPripl WHERE " & WhereKorekcia(CType(o, KorekciaPripl))
      SQLDelete.CommandText = SQLString
      SQLDelete.ExecuteNonQuery()
      RetVal = True
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    SQLDelete = Nothing

    Return RetVal
  End Function

  ''' <summary>
  ''' Deletes every correction of one employee number; a Nothing number is sent as an empty string.
  ''' </summary>
  Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String) As Boolean
    Dim SQLDelete As SqlCommand
    Dim RetVal As Boolean = False
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "DeleteRecord"

    SQLDelete = New SqlCommand
    SQLDelete.Connection = mDbConn.DBConnMSS
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLDelete.Transaction = mDbConn.DBTransMSS
      End If
      SQLString = "DELETE FROM dsKorekciaPripl WHERE OsCislo= @OsCislo"
      SQLDelete.CommandText = SQLString
      SQLDelete.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))
      SQLDelete.ExecuteNonQuery()
      RetVal = True
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    SQLDelete = Nothing

    Return RetVal
  End Function

  ''' <summary>
  ''' Deletes the employee's corrections of one type on one date; the date goes into the SQL text as
  ''' a quoted literal from MakeSQLDateFormat, the other values as parameters.
  ''' </summary>
  Public Function DeleteRecordPodlaOsCisla(ByVal OsCislo As String, ByVal Datum As Date, ByVal Typ As String) As Boolean
    Dim SQLDelete As SqlCommand
    Dim RetVal As Boolean = False
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "DeleteRecord"

    SQLDelete = New SqlCommand
    SQLDelete.Connection = mDbConn.DBConnMSS
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLDelete.Transaction = mDbConn.DBTransMSS
      End If
      SQLString = "DELETE FROM dsKorekciaPripl WHERE OsCislo= @OsCislo AND DatKorekciaPripl='" & MakeSQLDateFormat(Datum) & "' AND TypKorekciaPripl=@TypKorekciaPripl"
      SQLDelete.CommandText = SQLString
      SQLDelete.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))
      SQLDelete.Parameters.AddWithValue("@TypKorekciaPripl", If(Typ, ""))
      SQLDelete.ExecuteNonQuery()
      RetVal = True
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    SQLDelete = Nothing

    Return RetVal
  End Function

  Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
    Dim SQLInsert As SqlCommand
    Dim RetVal As Boolean
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "InsertRecord"

    ' The INSERT and the SELECT run as one batch, so SCOPE_IDENTITY returns the new row's
    ' identity; it repeats for each table row, and ExecuteScalar takes the first.
    SQLString = "INSERT INTO " & mTableName & " (OsCislo, DatKorekciaPripl, KorekciaPripl, TypKorekciaPripl, ZmenaKorekciaPripl, PoznKorekciaPripl) " &
                "VALUES(@OsCislo, @DatKorekciaPripl, @KorekciaPripl, @TypKorekciaPripl, @ZmenaKorekciaPripl, @PoznKorekciaPripl)" &
                "SELECT SCOPE_IDENTITY() FROM " & mTableName

    RetVal = False
    SQLInsert = New SqlCommand
    SQLInsert.Connection = mDbConn.DBConnMSS
    SQLInsert.CommandText = SQLString
    ' Parameters are added before the Try, so errors while filling them are not wrapped in
    ' CDSException.
    DoplnenieParametrov(SQLInsert, CType(o, KorekciaPripl), True)

    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLInsert.Transaction = mDbConn.DBTransMSS
      End If
      ID = SQLInsert.ExecuteScalar()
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
  ''' Overwrites all six data columns of the row whose ID matches the object.
  ''' </summary>
  Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
    Dim SQLUpdate As SqlCommand
    Dim RetVal As Boolean
    Dim SQLString As String

    Dim ex As SqlException
    Const CT As String = "UpdateRecord"

    SQLString = "UPDATE " & mTableName & " SET OsCislo=@OsCislo,DatKorekciaPripl=@DatKorekciaPripl,KorekciaPripl=@KorekciaPripl,TypKorekciaPripl=@TypKorekciaPripl,ZmenaKorekciaPripl=@ZmenaKorekciaPripl,PoznKorekciaPripl=@PoznKorekciaPripl " &
                " WHERE " & WhereKorekcia(CType(o, KorekciaPripl))

    RetVal = False
    SQLUpdate = New SqlCommand(SQLString, mDbConn.DBConnMSS)
    DoplnenieParametrov(SQLUpdate, CType(o, KorekciaPripl), False)
    Try
      If Not mDbConn.DBTransMSS Is Nothing Then
        SQLUpdate.Transaction = mDbConn.DBTransMSS
      End If
      SQLUpdate.ExecuteNonQuery()
      RetVal = True
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    SQLUpdate = Nothing

    Return RetVal
  End Function

  Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, o As KorekciaPripl, Insert As Boolean)
    cmd.Parameters.Add("@OsCislo", o.OsCislo)
    cmd.Parameters.Add("@DatKorekciaPripl", o.DatKorekciaPripl)
    ' The column read back raw into KorekciaPripl is written only through OnlyTimeDB.
    cmd.Parameters.Add("@KorekciaPripl", OnlyTimeDB(o.KorekciaPripl))
    cmd.Parameters.Add("@TypKorekciaPripl", o.TypKorekciaPripl)
    cmd.Parameters.Add("@ZmenaKorekciaPripl", o.ZmenaKorekciaPripl)
    ' An empty note is stored as NULL, and CreateCisObj reads that NULL back as an empty string.
    If o.PoznKorekciaPripl = "" Then
      cmd.Parameters.Add("@PoznKorekciaPripl", DBNull.Value)
    Else
      cmd.Parameters.Add("@PoznKorekciaPripl", o.PoznKorekciaPripl)
    End If
  End Sub

  ''' <summary>
  ''' Returns True if another correction with the same employee number, date and type exists.
  ''' </summary>
  Public Function KontrolaDuplicity(ByVal OsCislo As String, Datum As Date, TypPripl As String, ID As Integer) As Boolean
    Dim SQLString As String
    Dim SQLQuery As SqlCommand
    Dim SQLData As SqlDataReader
    Dim RetValue As Boolean = True

    Dim ex As SqlException
    Const CT As String = "KontrolaDuplicity"

    SQLString = "SELECT * FROM dsKorekciaPripl  WHERE OsCislo=@OsCislo AND DatKorekciaPripl ='" & MakeSQLDateFormat(Datum) & "' AND TypKorekciaPripl = @TypKorekciaPripl"
    ' A positive ID leaves out the record being edited; for ID 42 the filter gains "AND
    ' IDKorekciaPripl <> 42", and ID 0 checks against all rows.
    If ID > 0 Then
      SQLString = SQLString + " AND IDKorekciaPripl <> " & ID
    End If

    SQLQuery = New SqlCommand(SQLString, mDbConn.DBConnMSS)
    SQLQuery.Parameters.AddWithValue("@OsCislo", If(OsCislo, ""))
    SQLQuery.Parameters.AddWithValue("@TypKorekciaPripl", If(TypPripl, ""))
    If Not mDbConn.DBTransMSS Is Nothing Then
      SQLQuery.Transaction = mDbConn.DBTransMSS
    End If

    Try
      SQLData = SQLQuery.ExecuteReader()
      ' One matching row is enough, so the reader is not read further.
      If SQLData.Read = False Then
        RetValue = False
      Else
        RetValue = True
      End If
      SQLData.Close()
      SQLQuery = Nothing
    Catch ex
      Throw New CDSException(ex.Message, ex, CN & "-" & CT)
    Catch e As Exception
      Throw New CDSException(e.Message, e, CN & "-" & CT)
    End Try

    Return RetValue
  End Function

  ''' <summary>
  ''' Maps each row of the base class's cisDataTable through CreateCisObj, keeping the table's row
  ''' order.
  ''' </summary>
  Public Overrides Function CreateCisCollection() As Collection
    Dim cisCollection As New Collection
    Dim row As DataRow
    Dim Q As KorekciaPripl

    For Each row In cisDataTable.Rows
      Q = CreateCisObj(row)
      cisCollection.Add(Q)
    Next row
    Return cisCollection
  End Function

  ''' <summary>
  ''' Unlike the parameterless constructor, this one sets no order string.
  ''' </summary>
  Public Sub New(ByVal NacitatDoplneneStlpce As Boolean)
    mTableName = "dsKorekciaPripl"
    mWhereString = ""
    mNacitatDoplneneStlpce = NacitatDoplneneStlpce
    SQLOp = ClassSQL()
  End Sub

  ''' <summary>
  ''' Rows are ordered by correction date; extended columns are off and SQLOp is not set.
  ''' </summary>
  Public Sub New()
    mTableName = "dsKorekciaPripl"
    mOrderString = "DatKorekciaPripl"
    mWhereString = ""
    mNacitatDoplneneStlpce = False
  End Sub

  ''' <summary>
  ''' The LEFT JOINs keep corrections whose employee is missing; their name columns are then NULL,
  ''' as is NazovPrerus where no break has the correction's type as its code.
  ''' Parts are joined with spaces and the ends trimmed. For example, NULL titles with "X" and "Y"
  ''' give "X Y".
  ''' </summary>
  Public Function ClassSQL() As String
    Dim SQLQuery As String

    ' dsKorekciaPripl.* supplies the base columns CreateCisObj reads, and PriezviskoMenoEvid is
    ' built from the employee whose OsCislo equals ZmenaKorekciaPripl.
    SQLQuery = "SELECT dsKorekciaPripl.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " &
               "rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno," &
               " z.KodOrg as KodOrg, p.NazovPrerus, " &
               " rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,''))) as PriezviskoMenoEvid" &
               " FROM " & " dsKorekciaPripl " &
               " LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaPripl.OsCislo) " &
               " LEFT JOIN dsPrerusenie p on (p.KodPrerus = dsKorekciaPripl.TypKorekciaPripl) " &
               " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaPripl.ZmenaKorekciaPripl)"
    Return SQLQuery
  End Function


End Class
