' For each recorded pass, finds the picture that a terminal's IP camera stored in an FTP
' directory, records its name in the photo table and copies it into a dated archive folder.
' PrenosObrazZaznamovIPkamera resolves the terminal's camera settings from gTableConfigT, builds
' the search location according to gParamXMLConfig.CamIPtype, and hands the time-window search to
' NajdiIPcamFotoHIKVISION or NajdiIPcamFotoDAHUA. ZapisDoDBFoto then ties the picture name to the
' employee who owns the card, and only after that is the file copied. Progress and failures go to
' the camera log, and database problems go to ZapisLogFile.
Imports System
Imports System.IO
Imports CalriTro
Imports System.Data.SqlClient

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    Private Function NajdiIPcamFotoHIKVISION(DirFTP As String, dirCAM As String, prefixSubor As String, datum As Date, cas As Date,
                                             ByRef suborPreDB As String, formatHik As String, riadok As String) As String
        ' Stays empty when no picture is found within the window, and the caller treats that as
        ' not found.
        NajdiIPcamFotoHIKVISION = ""
        Dim dir As String
        ' Format "3" reads straight from the camera folder. Any other format adds a per-day
        ' subfolder named yyyy_MM_dd-yyyy_MM_dd, with the same day on both sides. DirFTP must
        ' already end with a backslash, which the caller ensures through VratAdresarLomitko.
        If formatHik = "3" Then
            dir = DirFTP
            If dirCAM <> "" Then
                dir = dir & dirCAM & "\"
            End If
        Else
            dir = DirFTP
            If dirCAM <> "" Then
                dir = dir & dirCAM & "\"
            End If
            dir = dir &
                  Format(datum, "yyyy_MM_dd") & "-" & Format(datum, "yyyy_MM_dd") & "\"
        End If
        Dim postCas As Date
        Dim hladanySubor As String
        ' Probes outward from cas one second at a time, first later and then earlier, up to 120
        ' seconds either way. The nearest picture therefore wins, and a later one beats an equally
        ' distant earlier one. For cas 08:15:30 and i = 2 it tries 080532 and then 080528; at i =
        ' 0 the same second is probed twice. The date part always comes from datum, so a time
        ' shifted past midnight still carries the original day.
        For i As Integer = 0 To 120
            postCas = DateAdd(DateInterval.Second, i, cas)
            ' Matches names made of the prefix, an underscore, any text, an underscore,
            ' yyyyMMddHHmmss, then any text and .jpg. Only the first file GetFiles returns is
            ' used.
            hladanySubor = prefixSubor & "_*_" & Format(datum, "yyyyMMdd") & Format(postCas, "HHmmss") & "*.jpg"
            If gParamXMLConfig.CamIPlogNP = "1" Then
                Call ZapisDoCamIPProtokolSuboru(" - ?: " & hladanySubor, False)
            End If
            ' Throws if dir does not exist, and the caller's handler turns that into a log entry.
            Dim pole As String() = Directory.GetFiles(dir, hladanySubor)
            If pole.Length > 0 Then
                ' The stored name keeps only the matched time, e.g. 080532.jpg, and the caller may
                ' add a prefix to it.
                suborPreDB = Format(postCas, "HHmmss") & ".jpg"
                Call ZapisDoCamIPProtokolSuboru(" -   ok+ " & hladanySubor, False)
                Return pole(0)
            End If
            postCas = DateAdd(DateInterval.Second, i * (-1), cas)
            hladanySubor = prefixSubor & "_*_" & Format(datum, "yyyyMMdd") & Format(postCas, "HHmmss") & "*.jpg"
            If gParamXMLConfig.CamIPlogNP = "1" Then
                Call ZapisDoCamIPProtokolSuboru(" - ?: " & hladanySubor, False)
            End If
            Dim pole2 As String() = Directory.GetFiles(dir, hladanySubor)
            If pole2.Length > 0 Then
                suborPreDB = Format(postCas, "HHmmss") & ".jpg"
                Call ZapisDoCamIPProtokolSuboru(" -   ok- " & hladanySubor, False)
                Return pole2(0)
            End If
        Next
    End Function

    Private Sub PrenosObrazZaznamovIPkamera(ByRef DBConnPRI As SqlConnection, ByRef zaznam As CZaznam,
                                            typTerminalu As eTypTerminaluTMN, riadok As String) Implements IZapisVstupov.PrenosObrazZaznamovIPkamera 'ako premenna terminalu sa berie ClockFunction
        Dim dbRow As DataRow() = Nothing
        Try
            ' Both the FTP source and the archive directory must be configured before any record
            ' is looked at.
            If gParamXMLConfig.CamFTPdir = "" Then
                ZapisDoCamIPProtokolSuboru("Nenastavený adresár FTP servera.", True)
                Exit Sub
            End If
            If gParamXMLConfig.CamIPPhotoDirArch = "" Then
                ZapisDoCamIPProtokolSuboru("Nenastavený adresár pre ukladanie videozáznamov IP kamery.", True)
                Exit Sub
            End If
            Dim dbFoto As String = ""
            Dim suborPreDB As String = ""
            Dim td As String = zaznam.Snimac
            ' Only Timeprox terminals are looked up. For any other type, dbRow stays Nothing and
            ' the record is rejected as unknown below. With the internal clock enabled the match
            ' is on INTCLOCK, otherwise on CLOCK. td, used as a file-name prefix, defaults to
            ' Snimac.
            If (typTerminalu = eTypTerminaluTMN.eTimeprox) Then
                If gParamXMLConfig.UseInternalClock = "1" Then
                    dbRow = gTableConfigT.Select("INTCLOCK='" & zaznam.Snimac & "'")
                    If dbRow.Length = 1 Then
                        td = dbRow(0).Item("INTCLOCK") & ""
                    End If
                Else
                    dbRow = gTableConfigT.Select("CLOCK='" & zaznam.Snimac & "'")
                End If
            End If
            If dbRow Is Nothing OrElse dbRow.Length = 0 Then
                Call ZapisDoCamIPProtokolSuboru("ID terminálu nebolo nájdené v konfigurácií terminálov. " & riadok, True)
                Exit Sub
            End If
            ' Param1 holds the camera's FTP folder, and Param2 holds either its subfolder or its
            ' file-name prefix; only the first matching row counts.
            Dim adrKam As String = CType(dbRow(0).Item("Param1"), String)
            Dim podrkam As String = CType(dbRow(0).Item("Param2"), String)
            Call ZapisDoCamIPProtokolSuboru(" ZAZNAM: " & riadok, False)
            ' Type 3 searches the FTP root itself when Param1 is empty, so that type alone may
            ' leave it blank. Types 4 and 5 likewise accept an empty Param2.
            If gParamXMLConfig.CamIPtype <> 3 Then
                If adrKam = "" Then
                    ZapisDoCamIPProtokolSuboru("Nenastavený FTP adresár kamery pre ukladanie záznamov (Parameter 1 v konfigurácii terminálu). ", True)
                    Exit Sub
                End If
            End If
            If podrkam = "" Then
                Select Case gParamXMLConfig.CamIPtype
                    Case 1
                        ZapisDoCamIPProtokolSuboru("Nenastavený FTP podadresár kamery pre ukladanie záznamov (Parameter 2 v konfigurácii terminálu). ", True)
                        Exit Sub
                    Case 2, 3
                        ZapisDoCamIPProtokolSuboru("Nenastavený prefix názvu súboru kamery (Parameter 2 v konfigurácii terminálu).", True)
                        Exit Sub
                End Select
            End If
            Dim suborFtpPath As String
            ' Any type outside 1 to 5 leaves dbFoto empty and ends at the not-found check.
            Select Case gParamXMLConfig.CamIPtype
                Case 1, 4
                    Dim pp As String = ""
                    If podrkam <> "" Then
                        pp = podrkam & "\"
                    End If
                    ' For types 1 and 4 the path is FTP root, Param1, optional Param2, the day as
                    ' yyyy-MM-dd, then 001. The name returned by the search is then prefixed with
                    ' Param2, or with the terminal ID when Param2 is empty.
                    suborFtpPath = VratAdresarLomitko(gParamXMLConfig.CamFTPdir) &
                                   adrKam & "\" &
                                   pp &
                                   Format(zaznam.Datum, "yyyy-MM-dd") & "\001\"
                    dbFoto = NajdiIPcamFotoDAHUA(suborFtpPath, zaznam.Cas, zaznam.Datum, suborPreDB, podrkam)
                    If podrkam <> "" Then
                        suborPreDB = podrkam & "_" & suborPreDB
                    Else
                        suborPreDB = td & "_" & suborPreDB
                    End If

                Case 5
                    suborFtpPath = VratAdresarLomitko(gParamXMLConfig.CamFTPdir) &
                                   adrKam & "\" &
                                   Format(zaznam.Datum, "yyyy-MM-dd") & "\"
                    dbFoto = NajdiIPcamFotoDAHUA(suborFtpPath, zaznam.Cas, zaznam.Datum, suborPreDB, podrkam)
                    suborPreDB = td & "_" & suborPreDB
                Case 2, 3 'hik
                    dbFoto = NajdiIPcamFotoHIKVISION(VratAdresarLomitko(gParamXMLConfig.CamFTPdir), adrKam, podrkam,
                                                     zaznam.Datum, zaznam.Cas, suborPreDB, CType(gParamXMLConfig.CamIPtype, String), riadok)
                    ' Type 2 adds the camera prefix to the name, while type 3 keeps the bare
                    ' HHmmss.jpg name.
                    If gParamXMLConfig.CamIPtype = 2 Then
                        suborPreDB = podrkam & "_" & suborPreDB
                    End If
            End Select
            If dbFoto = "" Then
                Call ZapisDoCamIPProtokolSuboru(riadok & " - Nenájdený videozáznam na FTP serveri.", False)
                Exit Sub
            End If
            Call ZapisDoCamIPProtokolSuboru(" ZAPIS PRE " & riadok, False)
            Call ZapisDoCamIPProtokolSuboru(" - SuborPreDB " & suborPreDB, False)
            Call ZapisDoCamIPProtokolSuboru(" - SuborFTP " & dbFoto, False)
            ' The database row is written before the file is copied. The return code of
            ' ZapisDoDBFoto is ignored, so a lookup failure does not stop the copy.
            Dim zf As New CZaznamF
            zf.DatumF = zaznam.Datum
            zf.CasF = zaznam.Cas
            zf.KartaZamF = zaznam.CisloKarty
            zf.PrerusenieF = zaznam.Prerusenie
            zf.SuborF = suborPreDB
            Call ZapisDoDBFoto(zf, DBConnPRI)
            zf = Nothing  'do priemyselnej db

            Dim suborArchPath As String
            Dim rok As String = CType(zaznam.Datum.Year, String)
            ' Right pads to two digits: month 3 gives "03", and month 12 gives "12" out of "012".
            Dim mesiacStr As String = Right("0" & CType(zaznam.Datum.Month, String), 2)
            Dim denStr As String = Right("0" & CType(zaznam.Datum.Day, String), 2)

            suborArchPath = VratAdresarLomitko(gParamXMLConfig.CamIPPhotoDirArch)
            suborArchPath = suborArchPath & rok & "_" & mesiacStr & "_" & denStr
            Call ZapisDoCamIPProtokolSuboru(" - Arch " & suborArchPath, False)
            If Not Directory.Exists(suborArchPath) Then
                Call ZapisDoCamIPProtokolSuboru(" - ArchCD " & suborArchPath, False)
                Directory.CreateDirectory(suborArchPath)
            End If
            Call ZapisDoCamIPProtokolSuboru(" - dest " & VratAdresarLomitko(suborArchPath) & suborPreDB, False)
            ' Overwrites an existing archive file of the same name.
            File.Copy(dbFoto, VratAdresarLomitko(suborArchPath) & suborPreDB, True)
        Catch ex As Exception
            Call ZapisDoCamIPProtokolSuboru(riadok & " - Chyba pri prenose kamerového záznamu: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns -3 when the employee lookup fails and the connection is missing or not open, and -2
    ''' when it fails on an open connection. It returns 0 in every other case, including when no
    ''' single employee matches or the insert fails; those cases are only logged.
    ''' </summary>
    Private Function ZapisDoDBFoto(ByVal zaznam As CZaznamF, ByRef DBConnPRI As SqlConnection) As Integer
        Dim sqlText As String
        Dim i As Integer
        Dim dtZam As DataTable = Nothing
        Dim ChybovaSprava As String
        Dim SQLerr As Boolean = False
        Dim connectionError As Integer
        Dim recordsConut As Integer
        ChybovaSprava = ""
        connectionError = 0
        Dim conn As SqlConnection = Nothing
        Try
            dtZam = New DataTable()

            sqlText = "SELECT dsZamestnanec.*, '' as DBCONN FROM dsZamestnanec" & " " & _
                        "WHERE CisloKartyZam = @CisloKartyZam"
            Dim sqlDA As New SqlDataAdapter(sqlText, DBConnPRI)
            sqlDA.SelectCommand.Parameters.AddWithValue("@CisloKartyZam", zaznam.KartaZamF & "")
            conn = DBConnPRI
            sqlDA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout

            sqlDA.Fill(dtZam)
            sqlDA.Dispose()

            ' Tags each employee row with the connection it came from, which here is always PRI.
            For i = 0 To dtZam.Rows.Count - 1 ' Zápis connection stringu ku každému riadku
                dtZam.Rows(i).Item("DBCONN") = "PRI"
            Next
        Catch ex As SqlException
            SQLerr = True
            ChybovaSprava = ex.Number & " - " & ex.Message
        Catch ex As Exception
            SQLerr = True
            ChybovaSprava = ex.Message
        End Try

        If SQLerr Then
            Call ZapisLogFile("#err(zd)# " & ChybovaSprava, False, EventLogEntryType.Error, "")
            If conn Is Nothing Then
                ZapisDoDBFoto = -3
            Else
                If conn.State <> ConnectionState.Open Then
                    ZapisDoDBFoto = -3
                Else
                    ZapisDoDBFoto = -2
                End If
            End If
            Exit Function
        End If

        recordsConut = dtZam.Rows.Count

        ' Only an unambiguous card match is recorded. Zero or several matches only log the count
        ' under #inf(ir)#.
        If recordsConut = 1 Then
            Dim zamestnanec As DataRow
            'ak sme našli zamestnanca, vykoná zápis
            zamestnanec = dtZam.Rows(0)
            zaznam.OsCisloF = zamestnanec.Item("OsCislo") & ""
            ' New Byte(1) holds two zero bytes as the FotoF value, while the picture itself stays
            ' a file referenced by SuborF.
            Dim fotosubor() As Byte = New Byte(1) {}
            fotosubor(0) = 0
            Dim fotoPath As String = zaznam.SuborF
            sqlText = "INSERT INTO dsVstupFoto" & _
                    " (OsCisloF, VstupDatF, VstupCasF, KartaZamF, PrerusenieF, " & _
                    " SuborF, FotoF)" & _
                    " VALUES(@OsCisloF, @VstupDatF, @VstupCasF,  @KartaZamF, @PrerusenieF, @SuborF, @FotoF)" & _
                    ";SELECT SCOPE_IDENTITY() FROM dsVstupFoto"
            Dim sqlCI As New SqlCommand
            Dim ID As Integer

            sqlCI.Connection = DBConnPRI
            sqlCI.CommandText = sqlText

            sqlCI.Parameters.Add("@OsCisloF", zaznam.OsCisloF)
            sqlCI.Parameters.Add("@VstupDatF", zaznam.DatumF)
            sqlCI.Parameters.Add("@VstupCasF", OnlyTimeDB(zaznam.CasF))
            sqlCI.Parameters.Add("@KartaZamF", zaznam.KartaZamF)
            sqlCI.Parameters.Add("@PrerusenieF", zaznam.PrerusenieF)
            sqlCI.Parameters.Add("@SuborF", zaznam.SuborF)
            sqlCI.Parameters.Add("@FotoF", fotosubor)
            ' Unlike the adapter's Fill, ExecuteScalar does not open a closed connection, so the
            ' insert needs DBConnPRI to be open already. A failure is logged with the match count
            ' written in front of the message.
            Try
                sqlCI.CommandTimeout = gParamXMLConfig.CmdTimeout
                ID = CInt(sqlCI.ExecuteScalar())
            Catch ex As Exception
                Call ZapisLogFile("#inf(ip)# " & dtZam.Rows.Count & ex.Message, False, EventLogEntryType.Error, "")
            End Try

            sqlCI = Nothing
        Else
            Call ZapisLogFile("#inf(ir)# " & dtZam.Rows.Count, False, EventLogEntryType.Error, "")
        End If

        dtZam = Nothing
        If connectionError <> 0 Then
            Call ZapisLogFile("#err(zd)# " & ChybovaSprava, False, EventLogEntryType.Error, "")
            ZapisDoDBFoto = connectionError
        Else
            ZapisDoDBFoto = 0
        End If
    End Function
End Class
