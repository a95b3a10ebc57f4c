' Loads the data an attendance evaluation run needs from the database into DochZam's in-memory
' tables: interruption and allowance corrections and absences for the chosen scope, entries and
' assigned allowances for one employee, and the last qualifying entry before a date. Each loader
' builds SQL text, passes it to LoadData of a matching loader object (mCisKorekciaPrer,
' mCisKorekciaPripl, mCisVstupy, mCisPriplZam, mCisAbsen) and then points the corresponding memT
' field at that object's cisDataTable. Scope comes from the shared SpracovaniePodla mode unless a
' single-employee refresh is requested, and extra filters come from Nastavenia settings. Failures
' are reported through OnMessageException instead of being thrown.
Imports System.Collections
Imports CalriTro.CGlobalLibrary


Partial Public Class DochZam

    'CisObj

    'memtables
#Region "Nacitanie potrebnych tabuliek"


    ''' <summary>
    ''' Loads interruption corrections for the scope and period into memTKorekciaPrer, adding the
    ''' employee's display name, the interruption's name and abbreviation, and the display name of
    ''' the employee whose personal number is stored in ZmenaKorekciaPrer. Returns True on success
    ''' and False after raising OnMessageException; a CDSException is passed on unchanged, any other
    ''' exception is wrapped with the tag DZ-NacitajPTKorekciePrer.
    ''' </summary>
    Public Function NacitajPTKorekciePrer(ByVal sDatOd As DateTime, ByVal sDatDo As DateTime, ByVal sOsCislo As String,
                                        ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList,
                                        ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean
        Dim sql As String
        Dim sqlWhere As String
        Dim WhereDatum As String
        Dim sDatumOd As DateTime

        ' The lower bound is moved one day back, so for a period starting on the 10th, corrections
        ' dated from the 9th are loaded too; the upper bound sDatDo is not extended.
        sDatumOd = DateAdd(DateInterval.Day, -1, sDatOd)

        sqlWhere = ""
        ' Each name column joins title, surname, name and suffix title with single spaces, with
        ' isnull turning missing parts into empty strings and rtrim/ltrim dropping the outer
        ' spaces left by an empty title. All joins are LEFT, so a correction with no matching
        ' employee or interruption still comes back, with NULL in those columns.
        sql = "SELECT dsKorekciaPrer.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " &
        "rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + " &
        "isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, z.KodOrg as KodOrg, p.NazovPrerus, p.SkratkaPrerus, " &
        "  rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + " &
        "isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,''))) as PriezviskoMenoEvid " &
        "FROM  dsKorekciaPrer  " &
        "LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaPrer.OsCislo) " &
        " LEFT JOIN dsPrerusenie p on (p.KodPrerus = dsKorekciaPrer.KodPrerus) " &
        " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaPrer.ZmenaKorekciaPrer)"


        ' In refresh mode only the one employee is queried regardless of SpracovaniePodla.
        ' Otherwise the mode picks the filter; a mode not listed leaves sqlWhere empty, so only
        ' the date condition applies. Single quotes are doubled, so 12'3 becomes the literal
        ' '12''3'; org and group codes use LIKE, so % and _ in them act as wildcards.
        If Not sRefreshJednehoZam Then  'ak nie je refresh jedneho zamestnanca
            Select Case SpracovaniePodla
                Case eSpracovaniePodla.eJedenZam
                    sqlWhere = "(dsKorekciaPrer.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
                Case eSpracovaniePodla.eOrg
                    sqlWhere = "(z.KodOrg like '" & Replace(sKodOrg, "'", "''") & "')"
                Case eSpracovaniePodla.eZoznamOrg
                    ' The list filters come from CGlobalLibrary helpers written against the alias
                    ' z, so they depend on the dsZamestnanec join above.
                    sqlWhere = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "z")
                Case eSpracovaniePodla.eZoznamSkup
                    sqlWhere = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "z")
                Case eSpracovaniePodla.eSkup
                    sqlWhere = "(z.KodSkup like '" & Replace(sKodSkup, "'", "''") & "')"
            End Select
        Else 'je refresh jedneho zamestnanca
            sqlWhere = "(dsKorekciaPrer.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
        End If

        ' Both bounds are inclusive and formatted by MakeSQLDateFormat for embedding in the SQL
        ' text.
        WhereDatum = " (dsKorekciaPrer.DatKorekciaPrer >='" & CGlobalLibrary.MakeSQLDateFormat(sDatumOd) & "' " &
            " AND dsKorekciaPrer.DatKorekciaPrer <='" & CGlobalLibrary.MakeSQLDateFormat(sDatDo) & "')"

        If sqlWhere <> "" Then
            sqlWhere = sqlWhere & " AND " & WhereDatum
        Else
            sqlWhere = WhereDatum
        End If

        ' WhereDatum is never empty, so a WHERE clause is always appended here.
        If sqlWhere <> "" Then
            sql = sql & " WHERE " & sqlWhere
        End If
        ' Sorting by personal number and then date keeps each employee's corrections together and
        ' in date order.
        sql = sql & " ORDER BY dsKorekciaPrer.OsCislo ASC, dsKorekciaPrer.DatKorekciaPrer ASC"

        Try
            ' In refresh mode only the rows of sOsCislo are taken out of the current table and
            ' other employees' rows stay; in full mode the whole table is cleared before loading.
            If sRefreshJednehoZam = True Then
                If memTKorekciaPrer IsNot Nothing Then
                    Dim bZmena As Boolean
                    ' Removing a row shifts the indexes, so the scan stops after each removal and
                    ' restarts from index 0; the Do loop ends after a pass that removes nothing,
                    ' so n matching rows take n+1 passes.
                    Do
                        bZmena = False
                        For i As Integer = 0 To memTKorekciaPrer.Rows.Count - 1
                            If memTKorekciaPrer.Rows(i).Item("OsCislo") = sOsCislo Then
                                memTKorekciaPrer.Rows.Remove(memTKorekciaPrer.Rows(i))
                                bZmena = True
                                Exit For
                            End If
                        Next
                    Loop Until Not bZmena
                    If memTKorekciaPrer.Rows.Count = 0 Then
                        memTKorekciaPrer.Clear()
                    End If
                End If
            Else
                If memTKorekciaPrer IsNot Nothing Then
                    memTKorekciaPrer.Clear()
                End If
            End If
            ' After loading, memTKorekciaPrer refers to the loader's cisDataTable.
            mCisKorekciaPrer.LoadData(sql)
            memTKorekciaPrer = mCisKorekciaPrer.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajPTKorekciePrer"))
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Same flow as NacitajPTKorekciePrer, for allowance corrections in dsKorekciaPripl and
    ''' memTKorekciaPripl; there is no interruption join, so only the employee's name and the name
    ''' of the employee stored in ZmenaKorekciaPripl are added.
    ''' </summary>
    Public Function NacitajPTKorekciePripl(ByVal sDatOd As DateTime, ByVal sDatDo As DateTime, ByVal sOsCislo As String,
                                        ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList,
                                        ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean
        Dim sql As String
        Dim sqlWhere As String
        Dim WhereDatum As String
        Dim sDatumOd As DateTime

        ' As for interruption corrections, the period is widened by one day at the start only.
        sDatumOd = DateAdd(DateInterval.Day, -1, sDatOd)

        sqlWhere = ""
        sql = "SELECT dsKorekciaPripl.*, z.Titul_p, z.Meno, z.Priezvisko, z.Titul_z, " &
        "rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + " &
        "isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno, z.KodOrg as KodOrg, " &
        " rtrim(ltrim(isnull(ze.Titul_p,'') + ' ' +  isnull(ze.Priezvisko,'') + ' ' + " &
        "isnull(ze.Meno,'') + ' ' + isnull(ze.Titul_z,''))) as PriezviskoMenoEvid " &
        "FROM  dsKorekciaPripl  " &
        "LEFT JOIN dsZamestnanec z on (z.OsCislo = dsKorekciaPripl.OsCislo) " &
        " LEFT JOIN dsZamestnanec ze on (ze.OsCislo = dsKorekciaPripl.ZmenaKorekciaPripl)"


        If Not sRefreshJednehoZam Then  'ak nie je refresh jedneho zamestnanca
            Select Case SpracovaniePodla
                Case eSpracovaniePodla.eJedenZam
                    sqlWhere = "(dsKorekciaPripl.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
                Case eSpracovaniePodla.eOrg
                    sqlWhere = "(z.KodOrg like '" & Replace(sKodOrg, "'", "''") & "')"
                Case eSpracovaniePodla.eZoznamOrg
                    sqlWhere = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "z")
                Case eSpracovaniePodla.eZoznamSkup
                    sqlWhere = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "z")
                Case eSpracovaniePodla.eSkup
                    sqlWhere = "(z.KodSkup like '" & Replace(sKodSkup, "'", "''") & "')"
            End Select
        Else 'je refresh jedneho zamestnanca
            sqlWhere = "(dsKorekciaPripl.OsCislo='" & Replace(sOsCislo, "'", "''") & "')"
        End If

        WhereDatum = " (dsKorekciaPripl.DatKorekciaPripl >='" & CGlobalLibrary.MakeSQLDateFormat(sDatumOd) & "' " &
            " AND dsKorekciaPripl.DatKorekciaPripl <='" & CGlobalLibrary.MakeSQLDateFormat(sDatDo) & "')"

        If sqlWhere <> "" Then
            sqlWhere = sqlWhere & " AND " & WhereDatum
        Else
            sqlWhere = WhereDatum
        End If

        If sqlWhere <> "" Then
            sql = sql & " WHERE " & sqlWhere
        End If
        sql = sql & " ORDER BY dsKorekciaPripl.OsCislo ASC, dsKorekciaPripl.DatKorekciaPripl ASC"

        Try
            If sRefreshJednehoZam = True Then
                If memTKorekciaPripl IsNot Nothing Then
                    Dim bZmena As Boolean
                    ' Restart-from-zero removal of the refreshed employee's rows, as in
                    ' NacitajPTKorekciePrer.
                    Do
                        bZmena = False
                        For i As Integer = 0 To memTKorekciaPripl.Rows.Count - 1
                            If memTKorekciaPripl.Rows(i).Item("OsCislo") = sOsCislo Then
                                memTKorekciaPripl.Rows.Remove(memTKorekciaPripl.Rows(i))
                                bZmena = True
                                Exit For
                            End If
                        Next
                    Loop Until Not bZmena
                    If memTKorekciaPripl.Rows.Count = 0 Then
                        memTKorekciaPripl.Clear()
                    End If
                End If
            Else
                If memTKorekciaPripl IsNot Nothing Then
                    memTKorekciaPripl.Clear()
                End If
            End If
            mCisKorekciaPripl.LoadData(sql)
            memTKorekciaPripl = mCisKorekciaPripl.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajPTKorekciePripl"))
            Return False
        End Try
        Return True
    End Function

#End Region


#Region "vytvorenie tabuliek"


    ''' <summary>
    ''' Looks for the employee's last entry before sDatum and, when its interruption code is listed
    ''' in Nastavenia.PrerZPredchDnaZ, hands it back through the ByRef IDposlVstup and a copy in
    ''' PoslednyVstup made by VstupOp.CopyObj. The search runs only while IDposlVstup is -1 or
    ''' lower; otherwise both ByRef arguments come back untouched.
    ''' </summary>
    Public Function NacitajPoslVstup(ByVal sDatum As Date, ByVal sOsCislo As String, ByRef IDposlVstup As Integer, ByRef PoslednyVstup As Vstup) As DataTable
        Dim sqlSel As String
        Dim sqlWhere As String
        Dim sqlVstupKod As String = ""
        Dim sqlVstupKodL As String = ""
        'toto by po uprave malo byt nepotrebne
        'ak IDposlVstup uz bolo nejako nastavene, uz am viac nepotrebuje, pretoze mame aktualny vstup v memtable

        If Not IDposlVstup > -1 Then

            Try
                'nacitanie min, predch dna kvoli nastaveniu konca prerusenia- ak sa zmeni nastavenie prerusenia  v kart zamestnanca, ze je niekde to napr. o 24h nepotrebne
                If Nastavenia.SchvalPlanPrerus = "1" Then
                    ' With SchvalPlanPrerus set to "1", entries with KodSposobSnim L are excluded
                    ' too; the second variant carries the d alias used in the final query.
                    sqlVstupKod = " AND KodSposobSnim <> 'L' "
                    sqlVstupKodL = " AND d.KodSposobSnim <> 'L' "
                End If

                ' First step finds the latest date before sDatum with a qualifying entry: codes D
                ' and P are excluded, and so are entries whose interruption has TypPrerus 3. Since
                ' TypPrerus comes from a LEFT JOIN, an entry with no dsPrerusenie row yields NULL
                ' there, fails the <> '3' test and is excluded as well.
                sqlSel = "select max(VstupDat) as MaxDat from dsVstup "
                sqlSel = sqlSel & " LEFT JOIN dsPrerusenie on dsVstup.Prerusenie = dsPrerusenie.KodPrerus"
                sqlWhere = " VstupDat <'" & CGlobalLibrary.MakeSQLDateFormat(sDatum) & "' "
                sqlWhere = sqlWhere & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'" & sqlVstupKod
                sqlWhere = sqlWhere & " AND dsPrerusenie.TypPrerus <>'3'"
                sqlWhere = sqlWhere & " AND dsVstup.OsCislo ='" & Replace(sOsCislo, "'", "''") & "' "
                sqlSel = sqlSel & " WHERE " & sqlWhere

                Dim cisTemp As New CBaseClass
                cisTemp.Init(DBConn, False, "", "", False)
                cisTemp.LoadData(sqlSel)

                ' max() without GROUP BY returns one row even when nothing matches, with MaxDat
                ' NULL; IsDate rejects that DBNull, so no second query runs for an employee with
                ' no earlier entries.
                If cisTemp.cisDataTable.Rows.Count > 0 Then
                    Dim VstupDat As Object
                    VstupDat = cisTemp.cisDataTable.Rows(0).Item("MaxDat")
                    If IsDate(VstupDat) Then

                        ' Second step takes the entry with the latest VstupCas on that date: the
                        ' inner query finds the maximum time, the outer join fetches the full
                        ' dsVstup row with that time, re-applying the same filters and adding
                        ' TypPrerus.
                        sqlSel = "select d.*,  p.TypPrerus " _
                            & "from (select max(VstupCas) as Cas, OsCislo " _
                            & " from dsVstup " _
                            & "where VstupDat = '" & MakeSQLDateFormat(CDate(VstupDat)) & "' " _
                            & "AND KodSposobSnim <> 'D' AND KodSposobSnim <> 'P' " _
                            & "AND OsCislo = '" & Replace(sOsCislo, "'", "''") & "' " & sqlVstupKod _
                            & " Group by OsCislo) maxCas  " _
                            & "left join dsVstup d on d.VstupCas = maxCas.Cas and maxCas.OsCislo = d.OsCislo " _
                            & " left join dsPrerusenie p on d.Prerusenie = p.KodPrerus " _
                            & "where d.VstupDat = '" & MakeSQLDateFormat(CDate(VstupDat)) & "' AND d.KodSposobSnim <> 'D' " _
                            & "AND d.KodSposobSnim <> 'P' AND p.TypPrerus<>'3' AND d.OsCislo = '" & Replace(sOsCislo, "'", "''") & "' " & sqlVstupKodL

                        Dim cisVstupTemp As New VstupOp
                        cisVstupTemp.Init(DBConn, False, "", "", False)
                        cisVstupTemp.LoadData(sqlSel)
                        ' If two entries share the latest time, more than one row comes back and
                        ' nothing is handed back.
                        If cisVstupTemp.cisDataTable.Rows.Count = 1 Then
                            Dim Vstup As New Vstup
                            Vstup = cisVstupTemp.CreateCisObj(cisVstupTemp.cisDataTable.Rows(0))
                            Dim PrerZPredchDnaZoznam As String()
                            ' The comma list is compared exactly with Vstup.Prerusenie, without
                            ' trimming: with the setting "01,05" an entry with Prerusenie "05"
                            ' matches, with "01, 05" the element " 05" does not.
                            PrerZPredchDnaZoznam = Split(Nastavenia.PrerZPredchDnaZ, ",")
                            For i As Int32 = 0 To PrerZPredchDnaZoznam.Length - 1
                                If PrerZPredchDnaZoznam(i) = Vstup.Prerusenie Then
                                    'dam to posledne chodenie a do dalsieho dna ako vstup presuniem preruesenie, aj keby bolo k dispozicii posledne chodenie
                                    'a chodil by v dalsiom dni, poriesi sa to v spracovani
                                    Dim pom As New VstupOp
                                    IDposlVstup = Vstup.IDVstup
                                    PoslednyVstup = New Vstup
                                    pom.CopyObj(Vstup, PoslednyVstup)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As CDSException
                ' Exceptions are reported but not rethrown, so the caller continues with whatever
                ' its ByRef arguments held.
                RaiseEvent OnMessageException(ex)
            Catch ex As Exception
                RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajPoslVstup"))
            End Try

        End If
    End Function

    ''' <summary>
    ''' Loads one employee's entries for the period into memTVstupZam via mCisVstupy, with a reader
    ''' filter taken from the second |-separated part of zam.Zaradenie. Returns False after raising
    ''' OnMessageException on failure (tag DZ-NacitaniePrepojTabuliek3).
    ''' </summary>
    Public Function NacitajPTVstupy(ByVal sDatOd As DateTime, ByVal sDatDo As DateTime, ByVal zam As Zamestnanec) As Boolean

        Dim sqlWhere As String
        Dim sql As String
        Dim sqlSnimac As String = ""
        Dim sqlWhereSnimac As String = ""

        sqlWhere = ""                'prefix pre zamestnanca
        sql = "SELECT dsVstup.*, dsPrerusenie.TypPrerus FROM dsVstup "
        sql = sql & " LEFT JOIN dsPrerusenie on dsVstup.Prerusenie = dsPrerusenie.KodPrerus"
        sqlWhere = "(dsVstup.OsCislo ='" & Replace(zam.OsCislo, "'", "''") & "') "
        ' Same exclusions as in NacitajPoslVstup: TypPrerus 3 and codes D and P always, L only
        ' when SchvalPlanPrerus is "1"; entries without a dsPrerusenie row drop out through the
        ' NULL TypPrerus.
        sqlWhere = sqlWhere & " AND dsPrerusenie.TypPrerus <>'3'"
        sqlWhere = sqlWhere & " AND KodSposobSnim <>'D' AND KodSposobSnim <>'P'"
        If Nastavenia.SchvalPlanPrerus = "1" Then
            sqlWhere = sqlWhere & " AND KodSposobSnim <>'L'"
        End If
        ' Padded one day on each side: for a period from the 10th to the 20th, entries dated the
        ' 9th through the 21st are loaded.
        sqlWhere = sqlWhere & " AND (VstupDat >='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, sDatOd)) & "' " &
            " AND VstupDat <='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, sDatDo)) & "')"

        Dim sqlPrerus As String = ""
        Dim Prerus As String = ""

        'priprava podmienky snimacov pre prerusenia, ktore sa spracuvaju podla terminalov v zart. prerusenia 
        Dim zaradenie As String() = Split(zam.Zaradenie, "|")
        ' Only the second |-separated part is used; with no | or an empty second part no reader
        ' filter is added and entries from every reader are loaded.
        If zaradenie.Length > 1 Then
            Prerus = zaradenie(1)
            If Prerus <> "" Then            'test ci je nieco v parametri prerus
                RaiseEvent OnPridajProtokol(zam.OsCislo, " *** Spracovanie prerušení pre vyhodnotenie dochádzky z terminálov: " & Prerus)

                Dim pomArray As String()
                Dim pom As String
                pomArray = Split(Prerus, ",")
                If pomArray.Length > 0 Then
                    ' Each code is written in every form it may take in Snimac: padded to two
                    ' characters, plus the bare code when it has one character, plus the code
                    ' without its leading zero when it starts with 0. The list "5,07" gives
                    ' '05','5','07','7'; Right keeps only the last two characters, so 123 gives
                    ' only '23'.
                    For i As Int32 = 0 To pomArray.Length - 1

                        ' pom starts as Nothing, which VB compares equal to "", so no comma
                        ' precedes the first literal.
                        If pom <> "" Then
                            pom = pom & ","
                        End If
                        pom = pom & "'" & Right("0" & Trim(pomArray(i)), 2) & "'"

                        If Len(Trim(pomArray(i))) = 1 Then
                            If pom <> "" Then
                                pom = pom & ","
                            End If
                            pom = pom & "'" & Trim(pomArray(i)) & "'"
                        End If
                        If Mid(Trim(pomArray(i)), 1, 1) = "0" And Len(Trim(pomArray(i))) > 1 Then
                            If pom <> "" Then
                                pom = pom & ","
                            End If
                            pom = pom & "'" & Mid(Trim(pomArray(i)), 2) & "'"
                        End If
                    Next
                End If
                If pom <> "" Then
                    ' Entries with NULL or empty Snimac always pass the reader filter. pom is
                    ' never empty here, because every element adds at least its padded form.
                    pom = "(Snimac IN (" & pom & ") OR Snimac IS NULL" & " or Snimac='' )"
                    sqlSnimac = pom
                End If

                ' When PrerDochVsetTerm is set, entries with that interruption code and
                ' KodSposobSnim M, A or E pass regardless of reader; the setting is placed
                ' unchanged inside one pair of quotes.
                If Nastavenia.PrerDochVsetTerm <> "" Then
                    If sqlSnimac <> "" Then
                        sqlSnimac = "(" & sqlSnimac & ")"
                    End If
                    sqlSnimac = sqlSnimac & " OR " & "(dsVstup.Prerusenie IN ('" & Nastavenia.PrerDochVsetTerm & "') " &
                        "AND KodSposobSnim IN ('M', 'A', 'E')) "
                End If
            End If

        End If
        ' The reader condition is parenthesized so its ORs stay within the AND chain before it.
        If sqlSnimac <> "" Then
            sqlWhere = sqlWhere & " AND (" & sqlSnimac & ")"
        End If

        sql = sql & " WHERE " & sqlWhere
        ' IDVstup breaks ties between entries with the same date and time, so the order is the
        ' same on every load.
        sql = sql & " ORDER BY VstupDat ASC, VstupCas ASC, IDVstup ASC"
        Try
            ' The loader's table is cleared before LoadData, since each call loads the entries of
            ' one employee only.
            If mCisVstupy.cisDataTable IsNot Nothing Then mCisVstupy.cisDataTable.Clear()
            mCisVstupy.LoadData(sql)
            memTVstupZam = mCisVstupy.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitaniePrepojTabuliek3"))
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Loads the allowances assigned to one employee that overlap the period into memTPriplZam via
    ''' mCisPriplZam; returns False after raising OnMessageException on failure.
    ''' </summary>
    Public Function NacitajPTZamPripl(ByVal sDatOd As DateTime, ByVal sDatDo As DateTime, ByVal zam As Zamestnanec) As Boolean

        Dim sqlWhere As String
        Dim sql As String
        sqlWhere = ""
        sql = "SELECT dsZamPripl.* FROM dsZamPripl "
        sqlWhere = " dsZamPripl.OsCislo ='" & Replace(zam.OsCislo, "'", "''") & "' "
        ' This matches allowances that are running on sDatOd, allowances starting inside the
        ' period, and open-ended ones that start by sDatDo. No day padding is applied here.
        sqlWhere = sqlWhere & " AND ((DatZamPriplOd <='" & MakeSQLDateFormat(sDatOd) & "' AND DatZamPriplDo >='" & MakeSQLDateFormat(sDatOd) & "')" &
                      " OR (DatZamPriplOd >='" & MakeSQLDateFormat(sDatOd) & "' AND DatZamPriplOd <='" & MakeSQLDateFormat(sDatDo) & "')" &
                      " OR (DatZamPriplOd <='" & MakeSQLDateFormat(sDatDo) & "' AND DatZamPriplDo IS NULL))"

        ' For a period from the 10th to the 20th, an allowance from the 5th to the 15th matches
        ' through the first branch, one starting on the 12th through the second, and one that
        ' ended on the 8th is left out.
        sql = sql & " WHERE " & sqlWhere
        Try
            ' Cleared before loading, as in NacitajPTVstupy.
            If mCisPriplZam.cisDataTable IsNot Nothing Then mCisPriplZam.cisDataTable.Clear()
            mCisPriplZam.LoadData(sql)
            memTPriplZam = mCisPriplZam.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitajZamPripl"))
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Loads absences for the scope and period into memTAbsen via mCisAbsen, with the same
    ''' single-employee refresh handling as the correction loaders (tag
    ''' DZ-NacitaniePrepojTabuliek6). There is no ORDER BY, so row order is whatever the database
    ''' returns.
    ''' </summary>
    Public Function NacitajPTAbsencie(ByVal sDatOd As DateTime, ByVal sDatDo As DateTime,
                                      ByVal sOsCislo As String, ByVal sKodOrg As String, ByVal sZoznamOrgU As ArrayList,
                                      ByVal sZoznamSkupU As ArrayList, ByVal sKodSkup As String, ByVal sRefreshJednehoZam As Boolean) As Boolean
        Dim sqlWhere As String
        Dim sql As String
        Dim sqlWhereDatum As String
        sqlWhere = ""                'prefix pre zamestnanca
        sql = "SELECT * FROM dsAbsencia "

        If Not sRefreshJednehoZam Then 'nerefreshuje sa iba jeden zamestnanec
            Select Case SpracovaniePodla
                Case eSpracovaniePodla.eJedenZam
                    sqlWhere = "(dsAbsencia.OsCislo ='" & Replace(sOsCislo, "'", "''") & "') "
                Case eSpracovaniePodla.eOrg
                    ' The org and group filters need employee columns, so for these modes the
                    ' query is rebuilt with a LEFT JOIN to dsZamestnanec, and SELECT * then also
                    ' returns the employee's columns, including its own OsCislo. The one-employee
                    ' and refresh modes query dsAbsencia alone.
                    sqlWhere = "(dsZamestnanec.KodOrg like '" & Replace(sKodOrg, "'", "''") & "') "
                    sql = "SELECT * FROM dsAbsencia " &
                          " LEFT JOIN dsZamestnanec ON dsAbsencia.OsCislo = dsZamestnanec.OsCislo"
                Case eSpracovaniePodla.eZoznamOrg
                    sqlWhere = CGlobalLibrary.VratWhereOrg(sZoznamOrgU, "dsZamestnanec")
                    sql = "SELECT * FROM dsAbsencia " &
                        " LEFT JOIN dsZamestnanec ON dsAbsencia.OsCislo = dsZamestnanec.OsCislo"
                Case eSpracovaniePodla.eZoznamSkup
                    sqlWhere = CGlobalLibrary.VratWhereSkup(sZoznamSkupU, "dsZamestnanec")
                    sql = "SELECT * FROM dsAbsencia " &
                    " LEFT JOIN dsZamestnanec ON dsAbsencia.OsCislo = dsZamestnanec.OsCislo"
                Case (eSpracovaniePodla.eSkup)
                    sqlWhere = "(dsZamestnanec.KodSkup like '" & Replace(sKodSkup, "'", "''") & "') "
                    sql = "SELECT * FROM dsAbsencia " &
                    " LEFT JOIN dsZamestnanec ON dsAbsencia.OsCislo = dsZamestnanec.OsCislo"
            End Select
        Else
            sqlWhere = "(dsAbsencia.OsCislo ='" & Replace(sOsCislo, "'", "''") & "') "
        End If

        ' Unlike the correction loaders, both ends are padded: a period from the 10th to the 20th
        ' reads absences dated the 9th through the 21st.
        sqlWhereDatum = " (DatumAbsen >='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, -1, sDatOd)) & "' " &
            " AND DatumAbsen <='" & MakeSQLDateFormat(DateAdd(DateInterval.Day, 1, sDatDo)) & "')"

        If sqlWhere <> "" Then
            sqlWhere = sqlWhere & " AND " & sqlWhereDatum
        Else
            sqlWhere = sqlWhereDatum
        End If

        If sqlWhere <> "" Then
            sql = sql & " WHERE " & sqlWhere
        End If

        Try
            ' Same remove-and-restart loop as in NacitajPTKorekciePrer; other employees' absences
            ' stay loaded during a refresh.
            If sRefreshJednehoZam = True Then
                If memTAbsen IsNot Nothing Then
                    Dim bZmena As Boolean
                    Do
                        bZmena = False
                        For i As Integer = 0 To memTAbsen.Rows.Count - 1
                            If memTAbsen.Rows(i).Item("OsCislo") = sOsCislo Then
                                memTAbsen.Rows.Remove(memTAbsen.Rows(i))
                                bZmena = True
                                Exit For
                            End If
                        Next
                    Loop Until Not bZmena
                    If memTAbsen.Rows.Count = 0 Then
                        memTAbsen.Clear()
                    End If
                End If
            Else
                If memTAbsen IsNot Nothing Then
                    memTAbsen.Clear()
                End If
            End If
            mCisAbsen.LoadData(sql)
            memTAbsen = mCisAbsen.cisDataTable
        Catch ex As CDSException
            RaiseEvent OnMessageException(ex)
            Return False
        Catch ex As Exception
            RaiseEvent OnMessageException(New CDSException(ex.Message, ex, "DZ-NacitaniePrepojTabuliek6"))
            Return False
        End Try
        Return True
    End Function


#End Region

End Class
