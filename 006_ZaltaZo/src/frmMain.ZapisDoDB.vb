' Writes terminal readings to SQL Server: attendance entries, access-system entries and photo
' entries. Before writing, each reading is matched to an employee in dsZamestnanec, searched first
' in the primary connection and then, if one is given, in the secondary. Each found row is tagged
' PRI or SEC so the write goes to the database that knows the employee. Results follow one
' convention: 0 success, -2 error already logged, -3 connection missing or not open, and -99 from
' a write, which triggers one retry after a 30 second pause. The shared counters mPlatneKarty and
' mNeplatneKarty count every reading handled as valid or invalid.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Security.Permissions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ' **********************************************************************************
    ' zapis do DB
    ' **********************************************************************************
    Private Function ZapisDoDB(ByVal typTerminalu As eTypTerminaluTMN, riadok As String, zaznam As CZaznam, ByRef PriezMeno As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection, PlanCDpovolPRI As Boolean, PlanCDpovolSEC As Boolean,
                            ZoznamPlanPrichodPrerusPRI As String, ZoznamPlanPrichodPrerusSEC As String, CezSMS As Boolean, ZoznamKoniecZakPRI As String, ZoznamKoniecZakSEC As String) As Integer Implements IZapisVstupov.ZapisDoDB

        Dim SqlString As String
        Dim HladanaHodnota As String
        Dim tblZam As DataTable
        Dim TextChyby As String = ""
        Dim TextUdalosti As String = ""
        Dim Vysledok As Integer = 0

        ' Holds the connection queried last, so on a lookup error the state check below tests the
        ' database that actually failed. It stays Nothing if the failure happens before the first
        ' adapter is set up, and that case is treated as a lost connection.
        Dim DBConn As SqlClient.SqlConnection
        ' načítanie zamestnanca
        Try
            tblZam = New DataTable
            ' Chooses the search key. SMS readings match on Telefon, ePF terminals on OsCislo, and
            ' every other terminal on the card number. Appending "" turns a Nothing field into an
            ' empty string, so the parameter is never null.
            If Not (CezSMS) Then
                If (typTerminalu = eTypTerminaluTMN.ePF) Then
                    ' The constant empty DBCONN column gives each row a slot for recording which
                    ' database it came from.
                    SqlString = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE OsCislo = @Hodnota"
                    HladanaHodnota = zaznam.OsCislo & ""
                Else
                    SqlString = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE CisloKartyZam = @Hodnota"
                    HladanaHodnota = zaznam.CisloKarty & ""
                End If
            Else
                SqlString = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE Telefon = @Hodnota"
                HladanaHodnota = zaznam.Telefon & ""
            End If
            Dim DARpri As New SqlClient.SqlDataAdapter(SqlString, DBConnPRI)
            DARpri.SelectCommand.Parameters.AddWithValue("@Hodnota", HladanaHodnota)
            DBConn = DBConnPRI
            DARpri.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            ' Rows from the primary database are loaded first.
            DARpri.Fill(tblZam)
            DARpri.Dispose()

            Dim i As Integer
            ' Primary rows are tagged before the secondary fill, so the loop below can recognise
            ' secondary rows by their still-empty tag.
            For i = 0 To tblZam.Rows.Count - 1
                tblZam.Rows(i)("DBCONN") = "PRI"
            Next

            If Not (DBConnSEC Is Nothing) Then
                DBConn = DBConnSEC
                Dim DARsec As New SqlClient.SqlDataAdapter(SqlString, DBConnSEC)
                DARsec.SelectCommand.Parameters.AddWithValue("@Hodnota", HladanaHodnota)
                DARsec.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
                ' Fill appends to the same table. The table has no primary key, so an employee
                ' present in both databases yields two rows and ends up in the duplicate branch
                ' below.
                DARsec.Fill(tblZam)
                DARsec.Dispose()

                For i = 0 To tblZam.Rows.Count - 1
                    If ((tblZam.Rows(i)("DBCONN") & "") = "") Then
                        tblZam.Rows(i)("DBCONN") = "SEC"
                    End If
                Next
            End If

        Catch ex As SqlClient.SqlException
            TextChyby = ex.Number & " - " & ex.Message & ""
        Catch ex As Exception
            TextChyby = ex.Message
        End Try

        ' ak nastala chyba pri zápise, tak vrátim z funkcie 
        If Not (TextChyby = "") Then
            ' A missing or non-open connection returns -3 without logging, and the caller sees a
            ' connection problem. Any other lookup error is logged and returns -2.
            If (DBConn Is Nothing) Then
                Return -3
            ElseIf (DBConn.State <> ConnectionState.Open) Then
                Return -3
            End If

            TextUdalosti = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbCrLf & "[" & TextChyby & "]"
            Main.ZapisDoProtokolSuboru("#err(lz)# " & TextUdalosti, "", False)
            Return -2
        End If


        ' ak chcem signalizovat neplatnost karty
        Select Case tblZam.Rows.Count

            ' No employee matched. The reading is stored as an invalid entry and the raw line goes
            ' to the invalid-card or invalid-SMS backup. The result of ZapisDBNeplatnyVstup
            ' becomes the return value.
            Case 0
                Vysledok = ZapisDBNeplatnyVstup(zaznam, DBConnPRI, DBConnSEC)
                If Not (CezSMS) Then
                    ZapisDoBackupNeplKarta(riadok)
                Else
                    ZapisDoBackupNeplatnaSMS(riadok)
                End If

                ' PriezMeno is ByRef, so the caller receives this marker instead of a name.
                PriezMeno = "Nepl.karta"
                mNeplatneKarty = mNeplatneKarty + 1

            Case 1
                Dim dr As DataRow
                dr = tblZam.Rows(0)

                ' The personal number is written back into zaznam, so later writes carry it even
                ' when the match was by card or phone.
                zaznam.OsCislo = dr("OsCislo") & ""
                ' Only when VerziaDB_SZ is "1" are the cost-centre and organisation codes copied
                ' as well.
                If (Main.gParamXMLConfig.VerziaDB_SZ = "1") Then
                    zaznam.KodHospodStred = dr("KodHospodStred") & ""
                    zaznam.KodOrg = dr("KodOrg") & ""
                End If

                ' Builds the display name from the first character of Meno, a dot and Priezvisko
                ' with no space. For example, Meno "A..." and Priezvisko "B..." give "A.B...".
                PriezMeno = Strings.Left(CStr(dr("Meno")), 1) & "." & dr("Priezvisko")

                ' Master terminals use ZapisDBPlatnyVstup only when EvidDochMaster is "0", and
                ' ZapisDBPlatnyVstup2 otherwise. Other terminal types always use
                ' ZapisDBPlatnyVstup. Each call gets the connection, plan flag and lists that
                ' match the row's DBCONN tag.
                If (typTerminalu = eTypTerminaluTMN.eMaster) Then
                    If (Main.gParamXMLConfig.EvidDochMaster = "0") Then
                        If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                            Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                        Else
                            Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                        End If
                    Else
                        If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                            Vysledok = ZapisDBPlatnyVstup2(zaznam, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI)
                        Else
                            Vysledok = ZapisDBPlatnyVstup2(zaznam, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC)
                        End If
                    End If
                Else
                    If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                        Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                    Else
                        Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                    End If
                End If

                ' A -99 result is retried exactly once after Main.Pauza(30000). A second -99 is
                ' reported as -2, so the caller never receives -99 from here.
                If Vysledok = -99 Then

                    Main.Pauza(30000)
                    If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                        Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                    Else
                        Vysledok = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                    End If
                    If Vysledok = -99 Then
                        Vysledok = -2
                    Else
                    End If
                Else

                End If

                ' Counted as a valid card whatever the write result was.
                mPlatneKarty = mPlatneKarty + 1

            ' Several employees share the key. The reading is only logged and counted as invalid;
            ' nothing is written and Vysledok stays 0, so the function returns 0.
            Case Else
                Main.ZapisDoProtokolSuboru("#err(dk)# Karta s číslom " & zaznam.CisloKarty & " je priradená " & tblZam.Rows.Count & " zamestnancom.", "", False)
                PriezMeno = "Nepl.karta"
                mNeplatneKarty = mNeplatneKarty + 1

        End Select

        tblZam = Nothing
        ' Both branches return Vysledok's value.
        If (Vysledok <> 0) Then
            Return Vysledok
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' The access-system variant always searches by card number. Unlike the attendance path, it
    ''' stores a record for unknown and ambiguous cards too, with OsCislo set only when exactly one
    ''' employee matches.
    ''' </summary>
    Private Function ZapisDoDBPristupSystem(riadok As String, zaznamPS As CZaznamPS, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        Dim SqlString As String
        Dim tblZam As DataTable
        Dim TextChyby As String = ""
        Dim TextUdalosti As String = ""
        Dim Vysledok As Integer = 0
        ' načítanie zamestnanca


        Dim DBConn As SqlClient.SqlConnection
        ' načítanie zamestnanca
        Try
            tblZam = New DataTable
            SqlString = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE CisloKartyZam = @Hodnota"
            Dim DARpri As New SqlClient.SqlDataAdapter(SqlString, DBConnPRI)
            DARpri.SelectCommand.Parameters.AddWithValue("@Hodnota", zaznamPS.CisloKarty & "")
            DBConn = DBConnPRI
            DARpri.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            DARpri.Fill(tblZam)
            DARpri.Dispose()

            Dim i As Integer
            For i = 0 To tblZam.Rows.Count - 1
                tblZam.Rows(i)("DBCONN") = "PRI"
            Next

            If Not (DBConnSEC Is Nothing) Then
                DBConn = DBConnSEC
                Dim DARsec As New SqlClient.SqlDataAdapter(SqlString, DBConnSEC)
                DARsec.SelectCommand.Parameters.AddWithValue("@Hodnota", zaznamPS.CisloKarty & "")
                DARsec.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
                DARsec.Fill(tblZam)
                DARsec.Dispose()
                For i = 0 To tblZam.Rows.Count - 1
                    If ((tblZam.Rows(i)("DBCONN") & "") = "") Then
                        tblZam.Rows(i)("DBCONN") = "SEC"
                    End If
                Next
            End If

        Catch ex As SqlClient.SqlException
            TextChyby = ex.Number & " - " & ex.Message & ""
        Catch ex As Exception
            TextChyby = ex.Message
        End Try
        ' ak nastala chyba pri zápise, tak vrátim z funkcie 
        If Not (TextChyby = "") Then
            If (DBConn Is Nothing) Then
                Return -3
            ElseIf (DBConn.State <> ConnectionState.Open) Then
                Return -3
            End If

            TextUdalosti = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbCrLf & "[" & TextChyby & "]"
            Main.ZapisDoProtokolSuboru("#err(lzps)# " & TextUdalosti, "", False)
            Return -2
        End If

        ' ak chcem signalizovat neplatnost karty
        Select Case tblZam.Rows.Count

            Case 0
                ' An unknown card is written to both databases. ZapisDBPristupSystem returns 0 for
                ' a Nothing connection, so a missing secondary is skipped. Both results are
                ' ignored, so this branch returns 0.
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                mNeplatneKarty = mNeplatneKarty + 1


            ' Exactly one match: the record is written to the database where the employee was
            ' found.
            Case 1
                Dim dr As DataRow
                dr = tblZam.Rows(0)
                zaznamPS.OsCislo = dr("OsCislo") & ""
                If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                    Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                Else
                    Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                End If

                ' Same single retry as in ZapisDoDB: wait 30 seconds, try again, and turn a
                ' repeated -99 into -2.
                If Vysledok = -99 Then
                    Main.Pauza(30000)
                    If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                        Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If

                    If Vysledok = -99 Then
                        Vysledok = -2
                    End If
                End If
                mPlatneKarty = mPlatneKarty + 1
            Case Else
                ' An empty string is not Nothing, so the insert stores an empty OsCislo rather
                ' than NULL. The record goes to the database tagged on the first row.
                zaznamPS.OsCislo = ""
                If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                    Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                Else
                    Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                End If

                ' Same single retry rule as the single-match branch.
                If Vysledok = -99 Then
                    Main.Pauza(30000)
                    If ((tblZam.Rows(0)("DBCONN") & "") <> "SEC") Then
                        Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        Vysledok = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If

                    If Vysledok = -99 Then
                        Vysledok = -2
                    End If
                End If
                ' Ambiguous cards are counted as invalid even though a record was written.
                mNeplatneKarty = mNeplatneKarty + 1
        End Select

        tblZam = Nothing
        If (Vysledok <> 0) Then
            Return Vysledok
        Else
            Return 0
        End If

    End Function

    ' *****************************************************************************************
    ' zapíšku do DB vstup
    ' *****************************************************************************************
    Private Function ZapisDoDBFoto(zaznam As CZaznamF, ByRef DBConnPRI As SqlConnection) As Integer

        ' The photo path searches only the primary connection, and inserts only when exactly one
        ' employee has the card number.
        Dim SqlString As String
        Dim tblZamF As DataTable
        Dim existChybaF As Boolean = False
        Dim TextChybyF As String = ""
        Dim Vysledok As Integer = 0

        ' načítanie zamestnanca
        Dim DBConn As SqlClient.SqlConnection

        ' Lookup errors are logged here, before the connection check, unlike ZapisDoDB. Both
        ' connection problems and other errors are therefore logged.
        Try

            tblZamF = New DataTable

            SqlString = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec WHERE CisloKartyZam = @Hodnota"
            Dim DARpri As New SqlClient.SqlDataAdapter(SqlString, DBConnPRI)
            DARpri.SelectCommand.Parameters.AddWithValue("@Hodnota", zaznam.KartaZamF & "")
            DBConn = DBConnPRI
            DARpri.SelectCommand.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            DARpri.Fill(tblZamF)
            DARpri.Dispose()

            Dim i As Integer
            For i = 0 To tblZamF.Rows.Count - 1
                tblZamF.Rows(i)("DBCONN") = "PRI"
            Next


        Catch ex As SqlClient.SqlException
            existChybaF = True
            TextChybyF = ex.Number & " - " & ex.Message & ""
        Catch ex As Exception
            existChybaF = True
            TextChybyF = ex.Message
        End Try

        ' ak nastala chyba pri nacitani zam., tak vrátim z funkcie chybový stav
        If (existChybaF) Then
            Main.ZapisDoProtokolSuboru("#err(zd)# " & TextChybyF, "", False)
            ' A missing or non-open connection returns -3; any other lookup error returns -2.
            If (DBConn Is Nothing) Then
                Return -3
            ElseIf (DBConn.State <> ConnectionState.Open) Then
                Return -3
            End If

            Return -2

        End If

        ' Zero or several matches only log the row count, and the function returns 0.
        Select Case tblZamF.Rows.Count

            Case 1
                Dim dr As DataRow
                dr = tblZamF.Rows(0)
                zaznam.OsCisloF = dr("OsCislo") & ""

                ' New Byte(1) creates two zero bytes, which are stored in FotoF as the binary
                ' value instead of image content.
                Dim foto() As Byte = New Byte(1) {}
                foto(0) = 0
                Dim subor As String = zaznam.SuborF

                ' The batch inserts the row and then selects SCOPE_IDENTITY(). ExecuteScalar
                ' returns the first column of the first row, which is the new identity.
                SqlString = "INSERT INTO dsVstupFoto (OsCisloF, VstupDatF, VstupCasF, KartaZamF, PrerusenieF,  SuborF, FotoF) " &
                            "VALUES(@OsCisloF, @VstupDatF, @VstupCasF,  @KartaZamF, @PrerusenieF, @SuborF, @FotoF);SELECT SCOPE_IDENTITY() FROM dsVstupFoto"
                Dim cmd As New SqlCommand
                cmd.Connection = DBConnPRI
                cmd.CommandText = SqlString
                cmd.Parameters.Add("@OsCisloF", zaznam.OsCisloF)
                cmd.Parameters.Add("@VstupDatF", zaznam.DatumF)
                cmd.Parameters.Add("@VstupCasF", OnlyTimeDB(zaznam.CasF))
                cmd.Parameters.Add("@KartaZamF", zaznam.KartaZamF)
                cmd.Parameters.Add("@PrerusenieF", zaznam.PrerusenieF)
                cmd.Parameters.Add("@SuborF", zaznam.SuborF)
                cmd.Parameters.Add("@FotoF", foto)
                Dim noveId As Integer
                Try
                    cmd.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
                    noveId = CInt(cmd.ExecuteScalar())
                Catch ex As Exception
                    ' The log line joins the row count and the exception message with no
                    ' separator, for example "1Timeout expired...".
                    Main.ZapisDoProtokolSuboru("#inf(ip)# " & tblZamF.Rows.Count & ex.Message, "", False)
                    TextChybyF = ex.Message
                    Vysledok = -2
                End Try
                cmd = Nothing

            Case Else
                Main.ZapisDoProtokolSuboru("#inf(ir)# " & tblZamF.Rows.Count, "", False)
                ' ak chcem signalizovat neplatnost karty
        End Select

        tblZamF = Nothing

        ' A failed insert is logged a second time under #err(zd)#, and Vysledok is returned, which
        ' can only be -2 here.
        If (Vysledok <> 0) Then
            Cursor.Current = Cursors.Default
            Main.ZapisDoProtokolSuboru("#err(zd)# " & TextChybyF, "", False)
            Return Vysledok
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Inserts one access-system record into psVstupPS on the given connection. A Nothing
    ''' connection returns 0 immediately, so callers can pass an absent secondary without checking
    ''' it.
    ''' </summary>
    Private Function ZapisDBPristupSystem(riadok As String, zaznamPS As CZaznamPS, ByRef DBConn As SqlConnection) As Integer
        Dim cmd As SqlCommand
        Dim SqlString As String
        Dim TextChyby As String = ""
        Dim TextUdalosti As String
        Dim existChyba As Boolean = False

        If (DBConn Is Nothing) Then
            Return 0
        End If

        ' zapis zaznamu 
        SqlString = "INSERT INTO psVstupPS (OsCislo, Master, Access, Snimac, KartaZam, VstupDat, VstupCas, Type, FullType ) " &
                    "VALUES  (@OsCislo, @Master, @Access, @Snimac, @KartaZam, @VstupDat, @VstupCas, @Type, @FullType) "
        cmd = New SqlCommand(SqlString, DBConn)

        ' Only a Nothing OsCislo becomes NULL; an empty string is stored as is.
        If (zaznamPS.OsCislo Is Nothing) Then
            cmd.Parameters.Add("@OsCislo", DBNull.Value)
        Else
            cmd.Parameters.Add("@OsCislo", zaznamPS.OsCislo)
        End If
        cmd.Parameters.Add("@Master", zaznamPS.Master)
        cmd.Parameters.Add("@Access", zaznamPS.Access)
        cmd.Parameters.Add("@Snimac", zaznamPS.Snimac)

        ' A Nothing card number is stored as NULL.
        If (zaznamPS.CisloKarty Is Nothing) Then
            cmd.Parameters.Add("@KartaZam", DBNull.Value)
        Else
            cmd.Parameters.Add("@KartaZam", zaznamPS.CisloKarty)
        End If

        cmd.Parameters.Add("@VstupDat", zaznamPS.Datum)
        cmd.Parameters.Add("@VstupCas", OnlyTimeDB(zaznamPS.Cas))

        ' The comparison uses = Nothing rather than Is Nothing, so Type's default value is also
        ' stored as NULL. For a string that default is the empty string; for a number it is 0.
        If (zaznamPS.Type = Nothing) Then
            cmd.Parameters.Add("@Type", DBNull.Value)
        Else
            cmd.Parameters.Add("@Type", zaznamPS.Type)
        End If

        cmd.Parameters.Add("@FullType", zaznamPS.FullType)


        ' On success the method returns 0 right away; the code after the Try runs only on failure.
        Try
            cmd.CommandTimeout = Main.gParamXMLConfig.CmdTimeout
            cmd.ExecuteNonQuery()
            cmd = Nothing
            Return 0
        Catch ex As SqlException
            existChyba = True
            TextChyby = ex.Number & " - " & ex.Message & ""
        Catch ex As Exception
            existChyba = True
            TextChyby = ex.Message
        End Try
        cmd = Nothing
        If (existChyba) Then
            Main.ZapisDoProtokolSuboru("#err(pvps)# [" & riadok & "]" & TextChyby, "", False)
            If (DBConn Is Nothing) Then
                Return -3

            ElseIf (DBConn.State = ConnectionState.Closed) Then
                Return -3

            Else
                Cursor.Current = Cursors.Default
                ' The error text is matched case-insensitively against "TIMEOUT EXPIRED". A match
                ' returns -99, which makes the callers wait and retry once. All other errors
                ' return -2 after the error has been logged above.
                If (InStr(TextChyby.ToUpper(), "TIMEOUT EXPIRED") > 0) Then
                    Return -99
                Else
                    TextUdalosti = "Chyba pri zápise údajov do databázy!" & vbCrLf & "[" & TextChyby & "]" & vbCrLf & "[" & riadok & "]"
                    Return -2
                End If
            End If
        End If
    End Function

End Class
