' Collects attendance punches for the MASMAN and SVYDO exports and keeps the employee register in
' step with MASMAN's employee list. ZhranieUdajovMasman drives a run: it can first import new
' employees from a dated masmanzam.txt folder under MSDir, retrying with the previous day's folder
' when that import returns False. It then loads the interruption codes and the
' card-to-personal-number list from the primary and, when open, secondary database, and hands one
' or two day slices to ZhranieUdajovMasmanDen. ZhranieUdajovMasmanDoplnTablePrerus parses a punch
' file line by line into a caller's table with the six columns built in ZhranieUdajovMasman,
' keeping only lines for one day and time window whose card belongs to a known employee. The other
' helpers build export file names in the MSExp folder, sort tables, and mirror a checkbox into the
' configuration.
Imports ZaltaZo.Main
Imports System.Net.Mail
Imports System.Linq


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a not-yet-existing export file name in the MSExp folder for the given day: first
    ''' yyyyMMdd.txt, then yyyyMMdd_2.txt through yyyyMMdd_4.txt. Existing files are never
    ''' overwritten, and when all four names are taken the empty string is returned, so callers must
    ''' treat "" as no free slot.
    ''' </summary>
    Private Function ZhranieUdajovMasmanVratSubor(datum As Date) As String

        ' Format with "0000" and "00" zero-pads each part, so the suffix is always eight digits
        ' and the file names sort chronologically.
        Dim sSuffix As String = Format(datum.Year, "0000") & Format(datum.Month, "00") & Format(datum.Day, "00")
        Dim sSubor As String = VratAdresarLomitko(gParamXMLConfig.MSExp) & sSuffix & ".txt"

        If Not System.IO.File.Exists(sSubor) Then
            Return sSubor
        End If
        ' Only three numbered names are tried after the plain one; recomputing the suffix inside
        ' the loop yields the same value on each pass.
        For nCnt As Integer = 2 To 4
            sSuffix = Format(datum.Year, "0000") & Format(datum.Month, "00") & Format(datum.Day, "00")
            sSubor = VratAdresarLomitko(gParamXMLConfig.MSExp) & sSuffix & "_" & CStr(nCnt) & ".txt"
            If Not System.IO.File.Exists(sSubor) Then
                Return sSubor
            End If
        Next nCnt
        Return ""

    End Function

    ''' <summary>
    ''' Builds the export file name from the day plus the end time as formatted by FormatHHMMspolu.
    ''' Unlike ZhranieUdajovMasmanVratSubor, it reuses that name by deleting any existing file
    ''' first.
    ''' </summary>
    Private Function ZhranieUdajovMasmanVratSuborCaDo(datum As Date, CasDo As String) As String

        Dim sSuffix As String = Format(datum.Year, "0000") & Format(datum.Month, "00") & Format(datum.Day, "00")
        Dim sSubor As String = VratAdresarLomitko(gParamXMLConfig.MSExp) & sSuffix & FormatHHMMspolu(CasDo) & ".txt"

        If System.IO.File.Exists(sSubor) Then
            Try
                ' A read-only attribute would make the delete fail, so it is cleared before Kill.
                If (System.IO.File.GetAttributes(sSubor) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                    System.IO.File.SetAttributes(sSubor, System.IO.FileAttributes.Normal)
                End If
                Kill(sSubor)
            Catch ex As Exception
                ' On a failed delete the error is logged with the #err(dv)# prefix and "" is
                ' returned, so the caller gets no name and the old file is left in place.
                ZapisDoProtokolSuboru("#err(dv)# " & ex.Message, "", False)
                Return ""
            End Try
        End If

        ' After a successful delete the file no longer exists and its name is returned; Nothing
        ' comes back only if the file is present again at this check.
        If Not System.IO.File.Exists(sSubor) Then
            Return sSubor
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Imports employees from a comma-separated MASMAN file into dsZamestnanec, inserting only
    ''' personal numbers not yet in the table and leaving existing employees unchanged. Returns
    ''' False when the file is missing or the primary connection cannot be opened. Otherwise it
    ''' returns True, even if a line failed part-way, and ZhranieUdajovMasman uses that result to
    ''' decide whether to retry with the previous day's folder. The manualny flag chooses a message
    ''' box instead of the log file for errors.
    ''' </summary>
    Private Function MasmanImportZam(subor As String, manualny As Boolean, DatumNastupu As String) As Boolean

        Dim TableOrg As New DataTable
        If System.IO.File.Exists(subor) Then

            ' FileShare.ReadWrite lets the file be read while another process still has it open
            ' for writing.
            Dim fs As New System.IO.FileStream(subor, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim r As New System.IO.StreamReader(fs, System.Text.Encoding.GetEncoding(1250)) 'windows-1250

            Dim retazec As String
            Dim vzn As CZam
            Dim pole_hodnot() As String

            Dim SQLstr As String
            Dim cn As System.Data.SqlClient.SqlConnection

            Dim uspesne As Boolean
            Dim nPocet As Integer

            ' On connection failure the timer and buttons are reset, the reader is closed, and the
            ' function exits with its default value False.
            If Not DBConnectionOPEN(Me, cn, eTypConn.PRIMARY, True, True, "") Then
                InicializaciaTimerIne()
                StandardnePristupneTlacidla()
                r.Close()
                Exit Function
            End If

            Try
                Dim da As System.Data.SqlClient.SqlDataAdapter

                SQLstr = "SELECT * FROM dsOrgStrukt "
                da = New System.Data.SqlClient.SqlDataAdapter(SQLstr, cn)
                da.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                ' The whole organisation table is cached in TableOrg, so each line's organisation
                ' code can be checked in memory without a query per line.
                da.Fill(TableOrg)
                da.Dispose()

                ' Ensures the configured default organisation MSKodOrg exists, because employees
                ' without a valid code of their own fall back to it; the code also serves as its
                ' name.
                If TableOrg.Select("KodOrg='" & gParamXMLConfig.MSKodOrg & "'").Length = 0 Then
                    SQLstr = "INSERT INTO dsOrgStrukt (KodOrg, NazovOrg ) " &
                        "VALUES (@KodOrg, @NazovOrg) "
                    Dim o As New SqlClient.SqlCommand(SQLstr, cn)
                    o.Parameters.AddWithValue("@KodOrg", gParamXMLConfig.MSKodOrg)
                    o.Parameters.AddWithValue("@NazovOrg", gParamXMLConfig.MSKodOrg)
                    o.CommandTimeout = gParamXMLConfig.CmdTimeout
                    o.ExecuteNonQuery()
                End If

                nPocet = 0

                retazec = r.ReadLine
                Do Until retazec Is Nothing
                    vzn = New CZam
                    uspesne = True
                    ' Expected line layout is card, surname, first name, personal number and an
                    ' optional organisation code. For example "C1,Surname,Name,P1,ORG" gives card
                    ' C1 and personal number P1, with organisation ORG if ORG is in dsOrgStrukt
                    ' and MSKodOrg otherwise. Lines with fewer than four fields are skipped.
                    pole_hodnot = Split(retazec, ",", -1)
                    If pole_hodnot.Length > 3 Then
                        vzn.CisloKarty = Trim(pole_hodnot.GetValue(0))
                        vzn.Priezvisko = Trim(pole_hodnot.GetValue(1))
                        vzn.Meno = Trim(pole_hodnot.GetValue(2))
                        vzn.DatumOd = DatumNastupu
                        vzn.OsCislo = Trim(pole_hodnot.GetValue(3))
                        If pole_hodnot.Length > 4 Then
                            vzn.KodOrg = Trim(pole_hodnot.GetValue(4))
                            ' An organisation code unknown in dsOrgStrukt is replaced by the
                            ' default, so an employee is never inserted with a code that has no
                            ' organisation row.
                            If TableOrg.Select("KodOrg='" & vzn.KodOrg & "'").Length = 0 Then
                                vzn.KodOrg = gParamXMLConfig.MSKodOrg
                            End If
                        Else
                            vzn.KodOrg = gParamXMLConfig.MSKodOrg
                        End If

                        ' Every field must be non-empty after trimming. A blank field rejects that
                        ' line silently without stopping the import, and an empty DatumNastupu
                        ' therefore rejects every line.
                        If Not (vzn.CisloKarty <> "" And vzn.Priezvisko <> "" And vzn.Meno <> "" And vzn.DatumOd <> "" And vzn.OsCislo <> "" And vzn.KodOrg <> "") Then
                            uspesne = False
                        End If
                    Else
                        uspesne = False
                    End If

                    If uspesne Then

                        Dim TableZam As New DataTable
                        SQLstr = "SELECT dsZamestnanec.* " &
                                "FROM dsZamestnanec " &
                                "WHERE OsCislo = @OsCislo"
                        da = New System.Data.SqlClient.SqlDataAdapter(SQLstr, cn)
                        da.SelectCommand.Parameters.AddWithValue("@OsCislo", vzn.OsCislo)
                        da.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                        da.Fill(TableZam)
                        da.Dispose()
                        da = Nothing

                        ' Matching is by personal number only, so a known employee whose card or
                        ' name changed in the file is not updated.
                        If TableZam.Rows.Count = 0 Then
                            ' New employees start with zero in both leave-entitlement columns.
                            Dim nDovolenkaNarok As Integer = 0

                            SQLstr = "INSERT INTO dsZamestnanec (OsCislo, KodOrg, Priezvisko, Meno, DatNastup, CisloKartyZam, PristupPrava, AutDoplnanie," &
                                          "SledNadcasAN, AktivnyAN,DovolenkaNarok,DovolenkaNarokMinRok ) " &
                                        "VALUES (@OsCislo, @KodOrg, @Priezvisko, @Meno, @DatNastup, @CisloKartyZam, @PristupPrava, @AutDoplnanie," &
                                          "@SledNadcasAN, @AktivnyAN,@DovolenkaNarok,@DovolenkaNarokMinRok) "
                            Dim o As New SqlClient.SqlCommand(SQLstr, cn)
                            o.Parameters.AddWithValue("@OsCislo", vzn.OsCislo)
                            o.Parameters.AddWithValue("@KodOrg", vzn.KodOrg)
                            o.Parameters.AddWithValue("@Priezvisko", vzn.Priezvisko)
                            o.Parameters.AddWithValue("@Meno", vzn.Meno)
                            ' DatNastup comes from the dd.MM.yyyy string the caller builds, and
                            ' CDate parses it using the current culture.
                            o.Parameters.AddWithValue("@DatNastup", CDate(vzn.DatumOd))
                            o.Parameters.AddWithValue("@CisloKartyZam", vzn.CisloKarty)
                            o.Parameters.AddWithValue("@PristupPrava", "0")
                            o.Parameters.AddWithValue("@AutDoplnanie", True)
                            o.Parameters.AddWithValue("@SledNadcasAN", False)
                            o.Parameters.AddWithValue("@AktivnyAN", True)
                            o.Parameters.AddWithValue("@DovolenkaNarok", nDovolenkaNarok)
                            o.Parameters.AddWithValue("@DovolenkaNarokMinRok", nDovolenkaNarok)
                            o.CommandTimeout = gParamXMLConfig.CmdTimeout
                            o.ExecuteNonQuery()

                            nPocet += 1
                        End If
                    End If

                    vzn = Nothing

                    retazec = r.ReadLine
                Loop

            Catch ex As Exception
                ' Any exception ends the loop, so lines after the failing one are not imported.
                ' Rows inserted before it stay, and the function still returns True below.
                If manualny Then
                    MsgBox("Pri importe zamestnancov zo súboru '" & subor & "' došlo k chybe - " & ex.Message, MsgBoxStyle.Critical)
                Else
                    ZapisDoProtokolSuboru("Pri importe zamestnancov zo súboru '" & subor & "' došlo k chybe - " & ex.Message, "", False)
                End If
            Finally
                r.Close()
            End Try

            If nPocet > 0 Then
                ZapisDoProtokolSuboru(" Počet importovaných zamestnancov: " & nPocet, "", False)
            End If

            ' JednorazovyManualnyUp runs after each import that got past the connection, including
            ' one that ended in an error.
            JednorazovyManualnyUp(False, False)

            Return True
        Else
            If manualny Then
                MsgBox("Súbor '" & subor & "' nebol nájdený.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Else
                ZapisDoProtokolSuboru(" Súbor '" & subor & "' nebol nájdený", "", False)
            End If
            Return False
        End If


    End Function

    ''' <summary>
    ''' Runs one MASMAN/SVYDO export for the interval string, which must hold two comma pairs joined
    ''' by "-". A string without "-", or a half without ",", makes the indexing below throw. The
    ''' first items of the two halves choose the day or days, and the second items are passed on as
    ''' the start and end times.
    ''' </summary>
    Private Sub ZhranieUdajovMasman(Interval As String, Datum As Date, Optional ImportZam As Boolean = True)

        Dim arrInterval As String() = Split(Interval, "-", -1)

        '.....cas
        Dim arr As String() = Split(arrInterval(0), ",", -1)
        Dim CasOd As String = arr(0)
        Dim DatumOd As String = arr(1)

        arr = Split(arrInterval(1), ",", -1)
        Dim CasDo As String = arr(0)
        Dim DatumDo As String = arr(1)


        Dim DatumZac As String
        ' When both first items are equal, that value selects a single day: "P" means the day
        ' before Datum and anything else means Datum itself. When they differ, the interval is
        ' split at midnight into two slices. For example, "A,22:00:00-B,06:00:00" gives the
        ' previous day from 22:00:00 to "00:00:00", then Datum from "00:00:00" to 06:00:00.
        If CasOd = CasDo Then
            DatumZac = CasOd
        Else
            DatumZac = ""
        End If

        ZapisDoProtokolSuboru("EXPORT MASMAN SVYDO - interval: " & Interval, "", False)

        ' Employee import runs only when MSImpEmp is "1", ImportZam is set and MSDir exists. It
        ' reads MSDir\yyyyMMdd\masmanzam.txt for Datum and uses Datum as the start date of new
        ' employees.
        If gParamXMLConfig.MSImpEmp = "1" Then
            If ImportZam AndAlso System.IO.Directory.Exists(gParamXMLConfig.MSDir) Then
                ZapisDoProtokolSuboru(" MASMAN - IMPORT ZAMESTNANCOV", "", False)
                Dim sSuffix As String
                Dim sAdresarPoslDenZam As String
                Dim spolu_d As String
                Dim SuborZamMasman As String
                sSuffix = Format(Datum.Year, "0000") & Format(Datum.Month, "00") & Format(Datum.Day, "00")
                spolu_d = Format(Datum.Day, "00") & "." &
                          Format(Datum.Month, "00") & "." &
                          Format(Datum.Year, "0000")
                sAdresarPoslDenZam = VratAdresarLomitko(VratAdresarLomitko(gParamXMLConfig.MSDir) & sSuffix)
                If System.IO.Directory.Exists(gParamXMLConfig.MSDir) Then
                    SuborZamMasman = sAdresarPoslDenZam & "masmanzam.txt"
                    ' A False result (file missing or no connection) triggers one retry with the
                    ' previous day's folder and that day as the start date; the result of the
                    ' retry is ignored.
                    If Not MasmanImportZam(SuborZamMasman, False, spolu_d) Then
                        '.....skusane aj ine datumy
                        Dim DatumZas As Date = DateAdd(DateInterval.Day, -1, Datum)
                        sSuffix = Format(DatumZas.Year, "0000") & Format(DatumZas.Month, "00") & Format(DatumZas.Day, "00")
                        spolu_d = Format(DatumZas.Day, "00") & "." &
                                  Format(DatumZas.Month, "00") & "." &
                                  Format(DatumZas.Year, "0000")
                        sAdresarPoslDenZam = VratAdresarLomitko(VratAdresarLomitko(gParamXMLConfig.MSDir) & sSuffix)
                        If System.IO.Directory.Exists(gParamXMLConfig.MSDir) Then
                            SuborZamMasman = sAdresarPoslDenZam & "masmanzam.txt"
                            MasmanImportZam(SuborZamMasman, False, spolu_d)
                        End If
                    End If
                End If
            End If

        End If

        '---------------------------------------------------------------
        Dim TableSVYDO As New DataTable
        ' These six columns are the schema that ZhranieUdajovMasmanDoplnTablePrerus fills through
        ' rNew.
        TableSVYDO.Columns.Add("OsCislo", GetType(String))
        TableSVYDO.Columns.Add("CisloKarty", GetType(String))
        TableSVYDO.Columns.Add("Datum", GetType(DateTime))
        TableSVYDO.Columns.Add("Cas", GetType(DateTime))
        TableSVYDO.Columns.Add("TypZaznam", GetType(String))
        TableSVYDO.Columns.Add("Adresa", GetType(String))

        Dim cn As System.Data.SqlClient.SqlConnection
        Dim cnSEC As System.Data.SqlClient.SqlConnection
        ' And, rather than AndAlso, means both connections are attempted even when the first
        ' fails; the run is abandoned unless both calls report success.
        If DBConnectionOPEN(Me, cn, eTypConn.PRIMARY, False, False, "") And DBConnectionOPEN(Me, cnSEC, eTypConn.SECONDARY, False, False, "") Then
        Else
            ZapisDoProtokolSuboru("Export údajov z aplikácii MASMAN a SVYDO prerušený - pri načítaní zoznamu zamestnancov z databázy došlo k chybe.", "", False)
            Exit Sub
        End If

        Dim TablePrerus As DataTable
        Dim daPrerus As System.Data.SqlClient.SqlDataAdapter
        Dim SQLstr As String = "SELECT * FROM dsPrerusenie "
        daPrerus = New System.Data.SqlClient.SqlDataAdapter(SQLstr, cn)
        TablePrerus = New DataTable
        daPrerus.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        ' dsPrerusenie supplies each interruption code's PrichodAN and TypPrerus, which decide the
        ' record type given to a punch.
        daPrerus.Fill(TablePrerus)
        daPrerus.Dispose()

        Dim TableZam As DataTable
        Dim daZam As System.Data.SqlClient.SqlDataAdapter
        ' Only employees with a card number are loaded, since punches are matched to people by
        ' card.
        SQLstr = "SELECT OsCislo, CisloKartyZam " &
                 "FROM dsZamestnanec " &
                 "WHERE CisloKartyZam IS NOT NULL AND CisloKartyZam <> '' "
        daZam = New System.Data.SqlClient.SqlDataAdapter(SQLstr, cn)
        TableZam = New DataTable
        daZam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
        daZam.Fill(TableZam)
        daZam.Dispose()

        ' Rows from the secondary database are appended to the same TableZam. A card present in
        ' both databases therefore appears twice, and Select returns the primary row first.
        If Not cnSEC Is Nothing Then
            daZam = New System.Data.SqlClient.SqlDataAdapter(SQLstr, cnSEC)
            daZam.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            daZam.Fill(TableZam)
            daZam.Dispose()
        End If

        ' With no known card, no punch could be matched, so the export stops here.
        If TableZam.Rows.Count = 0 Then
            ZapisDoProtokolSuboru("Export údajov z aplikácii MASMAN a SVYDO prerušený - zoznam zamestnancov je prázdny.", "", False)
            Exit Sub
        End If

        ' The same nCntZaz is handed to each ZhranieUdajovMasmanDen call, and its value afterwards
        ' is written to the closing log line.
        Dim nCntZaz As Integer = 0
        If System.IO.Directory.Exists(gParamXMLConfig.MSDir) Then
            Dim DatumZas As Date
            If DatumZac <> "" Then
                If DatumZac = "P" Then
                    DatumZas = DateAdd(DateInterval.Day, -1, Datum)
                Else
                    DatumZas = Datum
                End If
                ZhranieUdajovMasmanDen(DatumZas, DatumOd, DatumDo, TableSVYDO, TableZam, TablePrerus, True, nCntZaz)
            Else
                DatumZas = DateAdd(DateInterval.Day, -1, Datum)
                ZhranieUdajovMasmanDen(DatumZas, DatumOd, "00:00:00", TableSVYDO, TableZam, TablePrerus, True, nCntZaz)

                DatumZas = Datum
                ZhranieUdajovMasmanDen(DatumZas, "00:00:00", DatumDo, TableSVYDO, TableZam, TablePrerus, True, nCntZaz)
            End If
        Else
            ZapisDoProtokolSuboru("Nedefinovaný adresár pre export z aplikácie MASMAN", "", False)
            Exit Sub
        End If

        ZapisDoProtokolSuboru("EMS - Export ukončený [" & nCntZaz & "]", "", False)

    End Sub

    ''' <summary>
    ''' Returns a sorted copy of T: the schema is cloned, T's default view is sorted by the Sort
    ''' expression (for example "Datum, Cas"), and rows are imported in view order. T's rows are
    ''' untouched, but its DefaultView keeps the new sort.
    ''' </summary>
    Private Function TriedenieTableDV(ByRef T As DataTable, Sort As String) As DataTable

        Dim Tnew As DataTable = T.Clone
        Dim v As New DataView
        v = T.DefaultView
        v.Sort = Sort
        For Each r As DataRowView In v
            Tnew.ImportRow(r.Row)
        Next
        Return Tnew

    End Function
    ''' <summary>
    ''' Copies T into a new table ordered ascending by the date-time column Col, using a selection
    ''' sort. Each pass finds the row with the smallest value, imports it into Tnew and removes it
    ''' from T. T is empty after the call, and the work grows with the square of the row count.
    ''' </summary>
    Private Function TriedenieTableNEPOUZIVAT(ByRef T As DataTable, Col As String) As DataTable

        Dim Tnew As DataTable = T.Clone

        Dim nRiadok As Integer
        Dim sMaxDatCas As DateTime = DateTime.MaxValue
        Dim nPosition As Integer

        If T.Rows.Count > 0 Then
            For nRow As Integer = 0 To T.Rows.Count - 1
                sMaxDatCas = DateTime.MaxValue
                For nRiadok = 0 To T.Rows.Count - 1
                    ' With <=, the last of several equal values wins each pass, so tied rows come
                    ' out in the reverse of their original order.
                    If CDate(T.Rows(nRiadok).Item(Col)) <= sMaxDatCas Then
                        sMaxDatCas = CDate(T.Rows(nRiadok).Item(Col))
                        nPosition = nRiadok
                    End If
                Next
                Tnew.ImportRow(T.Rows(nPosition))
                T.Rows.Remove(T.Rows(nPosition))
            Next
        End If

        Return Tnew

    End Function

    ''' <summary>
    ''' Reads the punch file suborBackup and adds one row to table for each punch that falls on
    ''' datum, lies between casOd and CasDo, and whose card is in tableZam. typ chooses between two
    ''' line layouts, and PristSystem chooses the EI value PS or DS used to look up reader codes in
    ''' gTablePrerusMaster. When SuborSVYDO is given, accepted lines are also copied to it verbatim.
    ''' </summary>
    Private Function ZhranieUdajovMasmanDoplnTablePrerus(ByRef table As DataTable,
                                                         typ As eTypTerminalu,
                                                         PristSystem As Boolean,
                                                         datum As Date,
                                                         casOd As String, CasDo As String,
                                                         tableZam As DataTable,
                                                         tablePrerus As DataTable,
                                                         suborBackup As String, Optional SuborSVYDO As String = "") As Boolean

        Dim Ts As System.IO.StreamWriter

        ' Both bounds are in seconds since midnight. An upper bound of 0 is not applied, so if
        ' StringTimeToSec maps "00:00:00" to 0, that end time means up to the end of the day.
        Dim timeMIN As Integer = StringTimeToSec(casOd, 0)
        Dim timeMAX As Integer = StringTimeToSec(CasDo, 0)

        Dim fs As New System.IO.FileStream(suborBackup, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
        Dim r As New System.IO.StreamReader(fs)

        Try
            If SuborSVYDO <> "" Then
                Ts = New System.IO.StreamWriter(SuborSVYDO)
            End If

            Dim sTypSystem As String
            If PristSystem Then
                sTypSystem = "PS"
            Else
                sTypSystem = "DS"
            End If

            Dim retazec As String
            retazec = r.ReadLine
            Do Until retazec Is Nothing
                Dim vzn As New CZaznam
                Dim uspesne As Boolean = True
                Dim pole_hodnot() As String
                Dim d_t As DateTime
                ' Shift-list layout: five space-separated fields for reader, card, date, time and
                ' interruption code. TypZaznam is not set in this branch, and lines starting with
                ' "---" are separators that are skipped.
                If typ = eTypTerminalu.eZmes Then
                    '.....zoznam zo zmeny
                    If Mid(retazec, 1, 3) = "---" Then
                        uspesne = False
                    Else
                        ' The line is split on single spaces, so two spaces in a row create an
                        ' empty field and the field-count check rejects the line.
                        pole_hodnot = Split(retazec, " ", -1)
                        If pole_hodnot.Length = 5 Then
                            vzn.Snimac = Trim(pole_hodnot.GetValue(0))
                            vzn.CisloKarty = Trim(pole_hodnot.GetValue(1))
                            If Not TransJeDatum(Trim(pole_hodnot.GetValue(2)), d_t, False) Then
                                uspesne = False
                            Else
                                vzn.Datum = d_t
                            End If
                            If CDate(d_t) = CDate(datum) Then
                                If Not TransJeCas(Trim(pole_hodnot.GetValue(3)), d_t, True) Then
                                    uspesne = False
                                Else
                                    vzn.Cas = d_t
                                    Dim CasSec As Integer = TimeToSec(vzn.Cas)
                                    ' A time equal to either bound is kept, so the window is
                                    ' inclusive at both ends.
                                    If timeMIN > CasSec Then uspesne = False
                                    If timeMAX > 0 Then
                                        If timeMAX < CasSec Then uspesne = False
                                    End If
                                End If
                                vzn.Prerusenie = Trim(pole_hodnot.GetValue(4))
                            Else
                                uspesne = False
                            End If
                        Else
                            uspesne = False
                        End If
                    End If
                Else
                    '.....zoznam zo DS
                    pole_hodnot = Split(retazec, " ", -1)
                    ' DS layout: seven fields, where the last must be type=00 in any letter case.
                    ' The first three (master, access, head) are joined into the reader address
                    ' and also used to look up the interruption code.
                    If Mid(retazec, 1, 3) = "---" Then
                        uspesne = False
                    Else
                        If pole_hodnot.Length = 7 Then
                            If Trim(pole_hodnot.GetValue(6)).ToUpper = UCase("type=00") Then
                                vzn.Snimac = Trim(pole_hodnot.GetValue(0)) & Trim(pole_hodnot.GetValue(1)) & Trim(pole_hodnot.GetValue(2))
                                vzn.CisloKarty = Trim(pole_hodnot.GetValue(3))
                                If Not TransJeDatum(Trim(pole_hodnot.GetValue(4)), d_t, False) Then
                                    uspesne = False
                                Else
                                    vzn.Datum = d_t
                                End If
                                If CDate(datum) = CDate(d_t) Then
                                    If Not TransJeCas(Trim(pole_hodnot.GetValue(5)), d_t, True) Then
                                        uspesne = False
                                    Else
                                        vzn.Cas = d_t
                                        Dim CasSec As Integer = TimeToSec(vzn.Cas)
                                        If timeMIN > CasSec Then uspesne = False
                                        If timeMAX > 0 Then
                                            If timeMAX < CasSec Then uspesne = False
                                        End If
                                    End If
                                    If Not gTablePrerusMaster Is Nothing Then
                                        ' The reader's interruption code comes from
                                        ' gTablePrerusMaster for this system type. A missing
                                        ' master table, no matching reader or an empty code leaves
                                        ' the punch with no code and type "X".
                                        Dim arrPrerus As DataRow() = gTablePrerusMaster.Select("EI='" & sTypSystem & "' AND Master='" & Trim(pole_hodnot.GetValue(0)) & "' AND Access='" & Trim(pole_hodnot.GetValue(1)) & "' AND Head='" & Trim(pole_hodnot.GetValue(2)) & "'")
                                        If arrPrerus.Length > 0 Then
                                            If arrPrerus(0)("KodPrerus") & "" <> "" Then
                                                vzn.Prerusenie = arrPrerus(0)("KodPrerus")
                                                Dim TrTable As DataRow() = tablePrerus.Select("KodPrerus='" & vzn.Prerusenie & "'")
                                                If TrTable.Length >= 1 Then
                                                    ' For codes with TypPrerus "0", PrichodAN False
                                                    ' gives "O" and True gives "I". Any other TypPrerus,
                                                    ' or a code absent from dsPrerusenie, gives "X".
                                                    If TrTable(0)("PrichodAN") = False And TrTable(0)("TypPrerus") = "0" Then
                                                        vzn.TypZaznam = "O"
                                                    ElseIf TrTable(0)("PrichodAN") = True And TrTable(0)("TypPrerus") = "0" Then
                                                        vzn.TypZaznam = "I"
                                                    Else
                                                        vzn.TypZaznam = "X"
                                                    End If
                                                Else
                                                    vzn.Prerusenie = ""
                                                    vzn.TypZaznam = "X"
                                                End If
                                            Else
                                                vzn.Prerusenie = ""
                                                vzn.TypZaznam = "X"
                                            End If
                                        Else
                                            vzn.Prerusenie = ""
                                            vzn.TypZaznam = "X"
                                        End If
                                    Else
                                        vzn.Prerusenie = ""
                                        vzn.TypZaznam = "X"
                                    End If

                                Else
                                    uspesne = False
                                End If
                            Else
                                uspesne = False
                            End If
                        Else
                            uspesne = False
                        End If
                    End If
                End If

                If uspesne Then

                    ' The copy is written before the card check, so SuborSVYDO also receives
                    ' punches from cards unknown to tableZam; write errors are ignored.
                    If SuborSVYDO <> "" Then
                        Try
                            Ts.WriteLine(retazec)
                        Catch ex As Exception

                        End Try
                    End If

                    '.....kontrola ci vlastnik karty je v evidencii
                    Dim arrZam As DataRow() = tableZam.Select("CisloKartyZam='" & vzn.CisloKarty & "'")
                    ' Cards not in the register are dropped, and when a card appears more than
                    ' once, the first row's personal number is used.
                    If arrZam.Length > 0 Then
                        Dim rNew As DataRow = table.NewRow
                        rNew("CisloKarty") = vzn.CisloKarty
                        rNew("OsCislo") = arrZam(0)("OsCislo")
                        rNew("Datum") = vzn.Datum
                        rNew("Cas") = vzn.Cas
                        rNew("TypZaznam") = vzn.TypZaznam
                        rNew("Adresa") = vzn.Snimac
                        table.Rows.Add(rNew)
                    End If
                End If

                vzn = Nothing

                retazec = r.ReadLine
            Loop

        Catch ex As Exception
            ' Any error stops reading the rest of the file and is shown in a message box, while
            ' rows already added to table remain.
            MsgBox("Pri načítavaní údajov zo súboru '" & suborBackup & "' došlo k chybe." & vbCrLf & vbCrLf & vbCrLf &
                   "[" & ex.Message & "]", MsgBoxStyle.Exclamation, "ZaltaZo")
        Finally
            ' Closing the reader also releases fs; the writer is closed only if it was created.
            If Not r Is Nothing Then
                r.Close()
            End If
            If Not Ts Is Nothing Then
                Ts.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the checkbox into the AutoStartDown setting as "1" or "0".
    ''' </summary>
    Private Sub chkAutoStartDown_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoStartDown.CheckedChanged

        If chkAutoStartDown.Checked Then
            gParamXMLConfig.AutoStartDown = "1"
        Else
            gParamXMLConfig.AutoStartDown = "0"
        End If

    End Sub

End Class
