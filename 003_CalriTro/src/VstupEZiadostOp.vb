' Reads, inserts and resolves requests stored in dsVstupEZiadost, joined to employee names, the
' linked entry and the old and new interruption codes. Rows from the joined SELECT in SQLOp become
' VstupEZiadost objects through CreateCisObj. Approval branches on TypZiadost and writes entries,
' deletes them or writes an interruption correction before marking the request approved. Every
' write joins mDbConn.DBTransMSS when one is open, so the caller can commit or roll back the
' several writes of an approval together. The PoznamkaZ1 to PoznamkaZ5 columns are read and
' written only while Nastavenia.DB_ElZiadosti2 is set, and every error is rethrown as a
' CDSException tagged with class and method name.
Imports System.Data.SqlClient
Public Class VstupEZiadostOp
  Inherits CBaseClass

  ''' <summary>
  ''' Prefix for the method tags passed to CDSException, for example "VstupEZiadostOp-InsertRecord".
  ''' </summary>
  Private Const CN As String = "VstupEZiadostOp"
  Private mNacitatDoplneneStlpce As Boolean
  ''' <summary>
  ''' Joined SELECT with no WHERE clause; callers append one, as UpdateZamietnut does with " WHERE
  ''' IDZiadost=...".
  ''' </summary>
  Public SQLOp As String

  Sub New()
    mTableName = "dsVstupEZiadost"
    mOrderString = ""
    mWhereString = ""
    SQLOp = ClassSQL()
  End Sub

  ''' <summary>
  ''' All joins are left joins, so a request whose employees, entry or interruption codes have no
  ''' matching row is still returned, with NULL names. PRERUS resolves the code of the linked entry
  ''' and PRERUS2 the requested new code. CreateCisObj reads the MenoZiadost, MenoOdpoved, PrerNazN,
  ''' PrerNazO and EmailZiadost aliases, so renaming one here requires renaming it there too.
  ''' </summary>
  Private Function ClassSQL() As String
    Return "select d.*, VST.VstupDat, VST.VstupCas, " &
      " PRERUS.SkratkaPrerus PRERSKRO, PRERUS.NazovPrerus as PRERNAZO, " &
      " PRERUS2.SkratkaPrerus as PRERSKRN, PRERUS2.NazovPrerus as PRERNAZN, " &
      "  LTRIM(RTRIM(ZAM1.Priezvisko + ' ' + ZAM1.Meno)) as MenoZiadost, " &
      "  LTRIM(RTRIM(ZAM2.Priezvisko + ' ' + ZAM2.Meno)) as MenoOdpoved, " &
      "  LTRIM(RTRIM(ZAM3.Priezvisko + ' ' + ZAM3.Meno)) as MenoSchvalil, " &
      "  ZAM1.eMail as EmailZiadost, '' as PovUdaje, '' as NoveUdaje " &
      "  from dsVstupEZiadost d " &
      " left join dsZamestnanec ZAM1 on (d.OsCisloZiadost = ZAM1.OsCislo) " &
      "  left join dsZamestnanec ZAM2 on (d.OsCisloOdpoved = ZAM2.OsCislo) " &
      "  left join dsZamestnanec ZAM3 on (d.OsCisloSchvalil = ZAM3.OsCislo) " &
      "  left join dsVstup VST on (d.IDVstup = VST.IDVstup) " &
      "  left join dsPrerusenie PRERUS on (VST.Prerusenie = PRERUS.KodPrerus) " &
      "  left join dsPrerusenie PRERUS2 on (d.NovyKodPrerus = PRERUS2.KodPrerus)"
  End Function

  ''' <summary>
  ''' Expects a row of the SQLOp query, because it reads the joined alias columns as well as the
  ''' table's own. Text columns use &amp; "" so that DBNull becomes "", nullable dates become
  ''' Nothing and a NULL IDVstup becomes 0. IDZiadost and DatumZiadost are assigned directly, so a
  ''' NULL there throws and comes back as a CDSException.
  ''' </summary>
  Public Overrides Function CreateCisObj(r As Object) As Object
    Const CS As String = CN & "-CreateCisObj"
    Dim xEZ As VstupEZiadost
    Try
      xEZ = New VstupEZiadost
      xEZ.IDZiadost = r("IDZiadost")
      xEZ.DatumZiadost = r("DatumZiadost")
      xEZ.OsCisloZiadost = r("OsCisloZiadost") & ""
      If (r("IDVstup") Is DBNull.Value) Then
        xEZ.IDVstup = 0
      Else
        xEZ.IDVstup = r("IDVstup")
      End If

      xEZ.TypZiadost = r("TypZiadost") & ""

      xEZ.PoznamkaZiadost = r("PoznamkaZiadost") & ""
      If (r("NovyCas") Is DBNull.Value) Then
        xEZ.NovyCas = Nothing
      Else
        xEZ.NovyCas = r("NovyCas")
      End If
      If (r("NovyDatum") Is DBNull.Value) Then
        xEZ.NovyDatum = Nothing
      Else
        xEZ.NovyDatum = r("NovyDatum")
      End If
      xEZ.NovyKodPrerus = r("NovyKodPrerus") & ""
      xEZ.PoznamkaOdpoved = r("PoznamkaOdpoved") & ""
      If (r("DatumOdpoved") Is DBNull.Value) Then
        xEZ.DatumOdpoved = Nothing
      Else
        xEZ.DatumOdpoved = r("DatumOdpoved")
      End If
      xEZ.OsCisloOdpoved = r("OsCisloOdpoved") & ""
      xEZ.TypOdpoved = r("TypOdpoved") & ""
      If (r("DatumSchvalil") Is DBNull.Value) Then
        xEZ.DatumSchvalil = Nothing
      Else
        xEZ.DatumSchvalil = r("DatumSchvalil")
      End If
      xEZ.OsCisloSchvalil = r("OsCisloSchvalil") & ""

      xEZ.xMenoOdpoved = r("MenoOdpoved") & ""
      xEZ.xMenoZiadost = r("MenoZiadost") & ""
      xEZ.xPrerNazN = r("PrerNazN") & ""
      xEZ.xPrerNazO = r("PrerNazO") & ""

      xEZ.xEmailZiadost = r("EmailZiadost") & ""

      ' These columns come only through d.*, so they are read only when the setting says the table
      ' carries them.
      If (Nastavenia.DB_ElZiadosti2) Then
        xEZ.PoznamkaZ1 = r("PoznamkaZ1") & ""
        xEZ.PoznamkaZ2 = r("PoznamkaZ2") & ""
        xEZ.PoznamkaZ3 = r("PoznamkaZ3") & ""
        xEZ.PoznamkaZ4 = r("PoznamkaZ4") & ""
        xEZ.PoznamkaZ5 = r("PoznamkaZ5") & ""
      End If

    Catch ex As SqlException
      Throw New CDSException(ex.Message, ex, CS)
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, CS)
    End Try
    ' Reached only when no exception was thrown, so an unassigned xEZ is never returned.
    Return xEZ
  End Function

  ''' <summary>
  ''' On success ID receives the identity of the new row. The empty and default values that
  ''' CreateCisObj produces for NULL are written back here as NULL, so a request round-trips
  ''' unchanged.
  ''' </summary>
  Public Overloads Function InsertRecord(o As VstupEZiadost, ByRef ID As Integer) As Boolean
    Const CS As String = CN & "-InsertRecord"
    Dim cmd As SqlCommand
    Dim strSQL As String
    Dim uspech As Boolean = False
    Dim mI1 As String = ""
    Dim mI2 As String = ""
    ' mI1 and mI2 extend the column list and the VALUES list in the same order, so the optional
    ' columns line up with their parameters.
    If (Not Nastavenia Is Nothing) Then
      If (Nastavenia.DB_ElZiadosti2) Then
        mI1 = ", PoznamkaZ1, PoznamkaZ2, PoznamkaZ3, PoznamkaZ4, PoznamkaZ5"
        mI2 = ", @PoznamkaZ1, @PoznamkaZ2, @PoznamkaZ3, @PoznamkaZ4, @PoznamkaZ5"
      End If
    End If

    ' "SELECT SCOPE_IDENTITY() FROM table" yields the new identity once for each table row, and
    ' ExecuteScalar keeps only the first cell.
    strSQL = "INSERT INTO " & mTableName &
      " (OsCisloZiadost, NovyDatum, NovyCas, NovyKodPrerus, " &
      "DatumZiadost, PoznamkaZiadost, TypZiadost, " &
      "OsCisloOdpoved, DatumOdpoved, IDVstup " & mI1 & ")" &
      " VALUES(@OsCisloZiadost, @NovyDatum, @NovyCas, @NovyKodPrerus, " &
      "@DatumZiadost, @PoznamkaZiadost, @TypZiadost, " &
      "@OsCisloOdpoved, @DatumOdpoved, @IDVstup" & mI2 & ")" &
      ";SELECT SCOPE_IDENTITY() FROM " & mTableName


    cmd = New SqlCommand()
    cmd.Connection = mDbConn.DBConnMSS
    cmd.CommandText = strSQL
    cmd.Parameters.AddWithValue("@OsCisloZiadost", o.OsCisloZiadost)
    ' Comparing a Date with Nothing tests for the default Date, so an unset date is stored as
    ' NULL, matching what CreateCisObj produces for NULL.
    If (o.NovyDatum = Nothing) Then
      cmd.Parameters.AddWithValue("@NovyDatum", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@NovyDatum", o.NovyDatum)
    End If
    If (o.NovyCas = Nothing) Then
      cmd.Parameters.AddWithValue("@NovyCas", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@NovyCas", CGlobalLibrary.OnlyTimeDB(o.NovyCas))
    End If
    ' An empty string is stored as NULL, and reading it back with & "" gives "" again.
    If (o.NovyKodPrerus = "") Then
      cmd.Parameters.AddWithValue("@NovyKodPrerus", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@NovyKodPrerus", o.NovyKodPrerus)
    End If
    cmd.Parameters.AddWithValue("@DatumZiadost", o.DatumZiadost)
    If (o.PoznamkaZiadost = "") Then
      cmd.Parameters.AddWithValue("@PoznamkaZiadost", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@PoznamkaZiadost", o.PoznamkaZiadost)
    End If
    If (o.TypZiadost = "") Then
      cmd.Parameters.AddWithValue("@TypZiadost", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@TypZiadost", o.TypZiadost)
    End If
    ' Zero or a negative IDVstup means no linked entry and is stored as NULL, the inverse of the 0
    ' that CreateCisObj gives for NULL.
    If (o.IDVstup > 0) Then
      cmd.Parameters.AddWithValue("@IDVstup", o.IDVstup)
    Else
      cmd.Parameters.AddWithValue("@IDVstup", DBNull.Value)
    End If
    If (o.DatumOdpoved = Nothing) Then
      cmd.Parameters.AddWithValue("@DatumOdpoved", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@DatumOdpoved", o.DatumOdpoved)
    End If
    ' In VB a String compared with Nothing is also equal when it is "", so an empty responder
    ' number is stored as NULL too.
    If (o.OsCisloOdpoved = Nothing) Then
      cmd.Parameters.AddWithValue("@OsCisloOdpoved", DBNull.Value)
    Else
      cmd.Parameters.AddWithValue("@OsCisloOdpoved", o.OsCisloOdpoved)
    End If

    If (Not Nastavenia Is Nothing) Then
      If (Nastavenia.DB_ElZiadosti2) Then
        If (o.PoznamkaZ1 = "") Then
          cmd.Parameters.AddWithValue("@PoznamkaZ1", DBNull.Value)
        Else
          cmd.Parameters.AddWithValue("@PoznamkaZ1", o.PoznamkaZ1)
        End If
        If (o.PoznamkaZ2 = "") Then
          cmd.Parameters.AddWithValue("@PoznamkaZ2", DBNull.Value)
        Else
          cmd.Parameters.AddWithValue("@PoznamkaZ2", o.PoznamkaZ2)
        End If
        If (o.PoznamkaZ3 = "") Then
          cmd.Parameters.AddWithValue("@PoznamkaZ3", DBNull.Value)
        Else
          cmd.Parameters.AddWithValue("@PoznamkaZ3", o.PoznamkaZ3)
        End If
        If (o.PoznamkaZ4 = "") Then
          cmd.Parameters.AddWithValue("@PoznamkaZ4", DBNull.Value)
        Else
          cmd.Parameters.AddWithValue("@PoznamkaZ4", o.PoznamkaZ4)
        End If
        If (o.PoznamkaZ5 = "") Then
          cmd.Parameters.AddWithValue("@PoznamkaZ5", DBNull.Value)
        Else
          cmd.Parameters.AddWithValue("@PoznamkaZ5", o.PoznamkaZ5)
        End If
      End If
    End If

    Try

      ' The command joins the caller's open transaction, if there is one, so the insert commits or
      ' rolls back with it.
      If (mDbConn.DBTransMSS Is Nothing) Then
      Else
        cmd.Transaction = mDbConn.DBTransMSS
      End If

      ' SCOPE_IDENTITY returns a decimal that is converted on assignment to Integer, for example
      ' 42D becomes 42.
      ID = cmd.ExecuteScalar
      uspech = True
    Catch ex As SqlException
      Throw New CDSException(ex.Message, ex, CS)
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, CS)
    End Try
    cmd = Nothing
    ' Failures surface as CDSException, so the value returned here is True.
    Return uspech
  End Function

  ''' <summary>
  ''' Rejects a request after reloading its stored row through a second instance, so the check uses
  ''' the database state rather than the object passed in. It returns 1 when the stored row is
  ''' already approved ('1'). Otherwise it sets TypOdpoved to '0' with the approver and date taken
  ''' from ez and returns 0. When no single row matches the ID, nothing is updated and it still
  ''' returns 0.
  ''' </summary>
  Public Function UpdateZamietnut(ez As VstupEZiadost) As Integer
    Const CS As String = CN & "-UpdateZamietnut"
    Dim cmd As SqlCommand
    Dim strSQL As String
    Dim chyba As Integer = 0
    Dim ezOP As New VstupEZiadostOp
    Dim o As VstupEZiadost

    ezOP.Init(mDbConn)
    ezOP.Nastavenia = Nastavenia
    strSQL = ezOP.SQLOp & " WHERE IDZiadost=" & ez.IDZiadost
    ezOP.LoadData(strSQL)
    If (ezOP.cisDataTable.Rows.Count = 1) Then
      o = New VstupEZiadost
      o = ezOP.CreateCisObj(ezOP.cisDataTable.Rows(0))

      ' An approved request cannot be turned into a rejected one.
      If (o.TypOdpoved = "1") Then
        Return 1
      End If

      strSQL = "UPDATE " & mTableName &
        " SET TypOdpoved='0', OsCisloSchvalil=@10, DatumSchvalil=@20 " &
        " WHERE IDZiadost=" & ez.IDZiadost

      chyba = 0
      cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
      cmd.Parameters.AddWithValue("@10", ez.OsCisloSchvalil)
      cmd.Parameters.AddWithValue("@20", ez.DatumSchvalil)
      Try

        If (mDbConn.DBTransMSS Is Nothing) Then
        Else
          cmd.Transaction = mDbConn.DBTransMSS
        End If

        cmd.ExecuteNonQuery()
        chyba = 0
      Catch ex As SqlException
        Throw New CDSException(ex.Message, ex, CS)
      Catch ex As Exception
        Throw New CDSException(ex.Message, ex, CS)
      End Try

      cmd = Nothing
    End If
    Return chyba
  End Function

  ''' <summary>
  ''' The Nastavenia parameter hides the member of the same name. ezOP receives Me.Nastavenia, but
  ''' the branches below read DelVstDeakt and FondZPracDoby from the parameter. It returns 1 when ez
  ''' is already approved and 0 otherwise, including for an unknown TypZiadost, which changes
  ''' nothing.
  ''' </summary>
  Public Function UpdateSchvalit(ez As VstupEZiadost, Nastavenia As CNastavenia) As Integer
    Const CS As String = CN & "-UpdateSchvalit"
    Dim cmd As SqlCommand
    Dim strSQL As String
    Dim chyba As Integer = 0
    Dim opVST As VstupOp
    Dim vstp As Vstup
    Dim ezOP As New VstupEZiadostOp

    ezOP.Init(mDbConn)
    ezOP.Nastavenia = Me.Nastavenia

    ' The check uses the passed object, not a reloaded row as UpdateZamietnut does.
    If (ez.TypOdpoved = "1") Then
      Return 1
    End If

    Select Case ez.TypZiadost
      Case "1", "4"  'zmena prichodu / odchodu

        Try


          '-zapis vstupu
          opVST = New VstupOp
          opVST.Init(mDbConn)
          vstp = New Vstup
          vstp.OsCislo = ez.OsCisloZiadost
          vstp.KodSposobSnim = "M"
          vstp.ZmenaVstup = ez.OsCisloSchvalil
          vstp.Prerusenie = ez.NovyKodPrerus
          ' Type "1" takes the requested time, while type "4" always writes 23:59:00 on the
          ' requested date.
          If (ez.TypZiadost = "1") Then
            vstp.VstupCas = ez.NovyCas
          Else
            vstp.VstupCas = TimeSerial(23, 59, 0)
          End If
          vstp.VstupDat = ez.NovyDatum
          vstp.KartaZam = "000000"
          opVST.InsertRecord(vstp, vstp.IDVstup)

          ' The request is marked approved only after the entry has been written. If an earlier
          ' step throws, this update is skipped, and inside a transaction the caller can roll back
          ' both.
          strSQL = "UPDATE " & mTableName &
            " SET TypOdpoved='1', OsCisloSchvalil=@10, DatumSchvalil=@20 " &
            " WHERE IDZiadost=" & ez.IDZiadost

          chyba = 0


          cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
          cmd.Parameters.AddWithValue("@10", ez.OsCisloSchvalil)
          cmd.Parameters.AddWithValue("@20", ez.DatumSchvalil)
          If (mDbConn.DBTransMSS Is Nothing) Then
          Else
            cmd.Transaction = mDbConn.DBTransMSS
          End If
          cmd.ExecuteNonQuery()
          chyba = 0
        Catch ex As SqlException
          Throw New CDSException(ex.Message, ex, CS)
        Catch ex As Exception
          Throw New CDSException(ex.Message, ex, CS)
        End Try
        cmd = Nothing
      Case "3"  'zmena celodenne

        Try

          Dim opVST2 As New VstupOp
          opVST2.Init(mDbConn)
          ' The linked entry ez.IDVstup is deleted using the parameter's DelVstDeakt setting, and
          ' no replacement is written.
          opVST2.DeleteRecordID(ez.IDVstup, Nastavenia.DelVstDeakt, ez.OsCisloSchvalil)

          strSQL = "UPDATE " & mTableName &
            " SET TypOdpoved='1', OsCisloSchvalil=@10, DatumSchvalil=@20 " &
            " WHERE IDZiadost=" & ez.IDZiadost

          chyba = 0
          cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
          cmd.Parameters.AddWithValue("@10", ez.OsCisloSchvalil)
          cmd.Parameters.AddWithValue("@20", ez.DatumSchvalil)
          If (mDbConn.DBTransMSS Is Nothing) Then
          Else
            cmd.Transaction = mDbConn.DBTransMSS
          End If
          cmd.ExecuteNonQuery()
          chyba = 0

        Catch ex As SqlException
          Throw New CDSException(ex.Message, ex, CS)
        Catch ex As Exception
          Throw New CDSException(ex.Message, ex, CS)
        End Try
        cmd = Nothing

      Case "2"  'zmena previazaneho prichodu

        Try

          Dim opVST2 As New VstupOp
          opVST2.Init(mDbConn)
          ' Type "2" replaces the linked entry: it deletes the old one first, then inserts a new
          ' one with the requested date, time and interruption code.
          opVST2.DeleteRecordID(ez.IDVstup, Nastavenia.DelVstDeakt, ez.OsCisloSchvalil)


          '-zapis vstupu
          vstp = New Vstup
          vstp.OsCislo = ez.OsCisloZiadost
          vstp.KodSposobSnim = "M"
          vstp.ZmenaVstup = ez.OsCisloSchvalil
          vstp.Prerusenie = ez.NovyKodPrerus
          vstp.VstupCas = ez.NovyCas
          vstp.VstupDat = ez.NovyDatum
          vstp.KartaZam = "000000"
          opVST2.InsertRecord(vstp, vstp.IDVstup)

          strSQL = "UPDATE " & mTableName &
            " SET TypOdpoved='1', OsCisloSchvalil=@10, DatumSchvalil=@20 " &
            " WHERE IDZiadost=" & ez.IDZiadost

          chyba = 0
          cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
          cmd.Parameters.AddWithValue("@10", ez.OsCisloSchvalil)
          cmd.Parameters.AddWithValue("@20", ez.DatumSchvalil)
          If (mDbConn.DBTransMSS Is Nothing) Then
          Else
            cmd.Transaction = mDbConn.DBTransMSS
          End If
          cmd.ExecuteNonQuery()
          chyba = 0

        Catch ex As SqlException
          Throw New CDSException(ex.Message, ex, CS)
        Catch ex As Exception
          Throw New CDSException(ex.Message, ex, CS)
        End Try
        cmd = Nothing
      Case "5"  'zmena previazaneho prichodu na jeden vstup

        ' Type "5" writes an interruption correction instead of an entry. Its length xTLen is
        ' found from the calendar assigned to the employee on NovyDatum. It stays Nothing when any
        ' lookup does not find exactly one row.
        Dim xKAL As Kalendar
        Dim xD As Doba
        Dim xTLen As Date = Nothing
        Dim xVlozit As Boolean = True
        Dim KorPrerOp As New KorekciaPrerOp


        Try

          Dim ZamKalOp As New ZamKalOp

          ZamKalOp.Init(mDbConn)
          ' The calendar is looked up for NovyDatum, the same day the correction below is written
          ' for. A NULL DatZamKalDo counts as open-ended. Exactly one matching assignment is
          ' required, otherwise no length is found.
          ZamKalOp.WhereString = "OsCislo='" & Replace(ez.OsCisloZiadost, "'", "''") & "' AND DatZamKalOd <='" & CGlobalLibrary.MakeSQLDateFormat(ez.NovyDatum) & "' " & " AND (DatZamKalDo >='" & CGlobalLibrary.MakeSQLDateFormat(ez.NovyDatum) & "' " & " OR DatZamKalDo IS NULL)"
          ZamKalOp.LoadData()
          If ZamKalOp.cisDataTable.Rows.Count = 1 Then

            Dim KalOp As New KalendarOp
            KalOp.Init(mDbConn)
            ' The calendar code comes from the single assignment row found above.
            KalOp.WhereString = "KodKal='" & Replace(ZamKalOp.cisDataTable.Rows(0)("KodKal") & "", "'", "''") & "'"
            KalOp.LoadData()
            If KalOp.cisDataTable.Rows.Count = 1 Then
              xKAL = KalOp.CreateCisObj(KalOp.cisDataTable.Rows(0))
              If Not xKAL Is Nothing Then


                ' With FondZPracDoby "0", the length is taken from the calendar's DlzkaCelodenne.
                ' Any other value goes through the day's schedule instead.
                If (Nastavenia.FondZPracDoby = "0") Then
                  xTLen = xKAL.DlzkaCelodenne
                  xTLen = HMTime.VratPolCas(xTLen)
                Else

                  'kontrola, ci korekcia doby nie je rovnaka ako zaznam v dennom fonde pracovnych dob
                  Dim KorDobaOp As New KorekciaDobaOp
                  KorDobaOp.Init(mDbConn)
                  KorDobaOp.WhereString = "OsCislo='" & Replace(ez.OsCisloZiadost, "'", "''") & "' AND DatKorekciaDoba='" & CGlobalLibrary.MakeSQLDateFormat(ez.NovyDatum) & "' "
                  KorDobaOp.LoadData()
                  If KorDobaOp.cisDataTable.Rows.Count = 1 Then
                    ' A manual duration correction for that day leaves xTLen at Nothing, so no
                    ' interruption correction is written.
                    xVlozit = False
                  End If

                  'len ak nie je opravena vstupom natvrdo
                  If (xVlozit) Then
                    Dim PomDobyKalOp As New DobyKalOp
                    PomDobyKalOp.Init(mDbConn)
                    PomDobyKalOp.WhereString = "KodKal='" & Replace(ZamKalOp.cisDataTable.Rows(0)("KodKal") & "", "'", "''") & "' AND DatVRoku='" & CGlobalLibrary.MakeSQLDateFormat(ez.NovyDatum) & "' "
                    PomDobyKalOp.LoadData()
                    ' The day's schedule row must exist and carry a non-empty KodDoba before the
                    ' daily fund is looked up.
                    If PomDobyKalOp.cisDataTable.Rows.Count = 1 AndAlso (PomDobyKalOp.cisDataTable.Rows(0)("KodDoba") & "" <> "") Then
                      Dim DoOp As New DobaOp
                      DoOp.Init(mDbConn)
                      DoOp.WhereString = "KodDoba='" & Replace(PomDobyKalOp.cisDataTable.Rows(0)("KodDoba") & "", "'", "''") & "" & "'"
                      DoOp.LoadData()
                      If DoOp.cisDataTable.Rows.Count = 1 Then
                        xD = DoOp.CreateCisObj(DoOp.cisDataTable.Rows(0))
                        If Not xD Is Nothing Then
                          xTLen = HMTime.VratPolCas(xD.DennyFond)
                        End If
                      End If
                    ElseIf (PomDobyKalOp.cisDataTable.Rows.Count = 0) Then
                      Dim prioritaKal As Boolean = False
                      If (xKAL.PrioritaKalAN) Then
                        prioritaKal = False
                      End If
                    End If
                  End If

                End If

              End If
            End If

          End If

          ' When no length was found, xTLen is the default Date, whose time part is midnight. In
          ' that case nothing is written, the request stays open and 0 is still returned. For
          ' example, an existing duration correction for that day leads here with no change.
          If HMTime.TimeToSek(xTLen, False) > 0 Then
            KorPrerOp.Init(mDbConn)
            ' Existing corrections for the same employee, date and interruption code are removed
            ' first, so repeating the approval leaves a single correction.
            KorPrerOp.DeleteRecordPodlaOsCisla(ez.OsCisloZiadost, ez.NovyDatum, ez.NovyKodPrerus)

            Dim xKP As New KorekciaPrer
            xKP.OsCislo = ez.OsCisloZiadost
            xKP.ZmenaKorekciaPrer = ez.OsCisloSchvalil
            xKP.KodPrerus = ez.NovyKodPrerus
            xKP.TrvaniePrer = xTLen
            xKP.DatKorekciaPrer = ez.NovyDatum
            KorPrerOp.InsertRecord(xKP, xKP.IDKorekciaPrer)
            KorPrerOp = Nothing

            '--- zapis prerusenia


            strSQL = "UPDATE " & mTableName &
            " SET TypOdpoved='1', OsCisloSchvalil=@10, DatumSchvalil=@20 " &
            " WHERE IDZiadost=" & ez.IDZiadost

            chyba = 0
            cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
            cmd.Parameters.AddWithValue("@10", ez.OsCisloSchvalil)
            cmd.Parameters.AddWithValue("@20", ez.DatumSchvalil)
            If (mDbConn.DBTransMSS Is Nothing) Then
            Else
              cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            chyba = 0
          End If

        Catch ex As SqlException
          Throw New CDSException(ex.Message, ex, CS)
        Catch ex As Exception
          Throw New CDSException(ex.Message, ex, CS)
        End Try
        cmd = Nothing
      Case Else

    End Select

    Return chyba
  End Function

  ''' <summary>
  ''' Deletes a request only while it is unanswered. When the passed object shows it approved ('1')
  ''' or rejected ('0'), nothing is deleted and 1 is returned; otherwise the row is deleted and 0 is
  ''' returned.
  ''' </summary>
  Public Function DeleteZiadost(ez As VstupEZiadost)
    Const CS As String = CN & "-DeleteZiadost"
    Dim cmd As SqlCommand
    Dim strSQL As String
    Dim chyba As Integer = 0
    Dim o As VstupEZiadostOp = New VstupEZiadostOp

    o.Init(mDbConn)
    o.Nastavenia = Nastavenia

    If ez.TypOdpoved = "1" Or ez.TypOdpoved = "0" Then
      Return 1
    End If

    Try
      ' Deletes by ID alone, whatever the stored row currently holds.
      strSQL = "DELETE FROM " & mTableName &
               " WHERE IDZiadost=" & ez.IDZiadost

      chyba = 0


      cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
      If (mDbConn.DBTransMSS Is Nothing) Then
      Else
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      cmd.ExecuteNonQuery()
      chyba = 0
    Catch ex As SqlException
      Throw New CDSException(ex.Message, ex, CS)
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, CS)
    End Try

    cmd = Nothing
    Return chyba
  End Function

  ''' <summary>
  ''' The where text is appended verbatim and may refer to the aliases d, ZAM1, ZAM2, VST, PRERUS
  ''' and PRERUS2; ZAM3 is not joined here. An empty string leaves a bare WHERE, which fails as a
  ''' SqlException. Only rows of d are deleted.
  ''' </summary>
  Public Function DeleteZiadostiWhere(where As String) As Integer
    Const CS As String = CN & "-DeleteZiadostiWhere"
    Dim cmd As SqlCommand
    Dim strSQL As String
    Dim chyba As Integer
    Dim ezOP As New VstupEZiadostOp

    ezOP.Init(mDbConn)
    ezOP.Nastavenia = Nastavenia

    Try
      strSQL = "DELETE d from dsVstupEZiadost d " &
      " left join dsZamestnanec ZAM1 on (d.OsCisloZiadost = ZAM1.OsCislo) " &
      "  left join dsZamestnanec ZAM2 on (d.OsCisloOdpoved = ZAM2.OsCislo) " &
      "  left join dsVstup VST on (d.IDVstup = VST.IDVstup) " &
      "  left join dsPrerusenie PRERUS on (VST.Prerusenie = PRERUS.KodPrerus) " &
      "  left join dsPrerusenie PRERUS2 on (d.NovyKodPrerus = PRERUS2.KodPrerus) " &
      " WHERE " & where


      cmd = New SqlCommand(strSQL, mDbConn.DBConnMSS)
      If (mDbConn.DBTransMSS Is Nothing) Then
      Else
        cmd.Transaction = mDbConn.DBTransMSS
      End If
      ' Returns the number of rows that ExecuteNonQuery reports as affected, which is 0 when the
      ' filter matches nothing.
      chyba = cmd.ExecuteNonQuery()
    Catch ex As SqlException
      Throw New CDSException(ex.Message, ex, CS)
    Catch ex As Exception
      Throw New CDSException(ex.Message, ex, CS)
    End Try
    cmd = Nothing
    Return chyba
  End Function

End Class
