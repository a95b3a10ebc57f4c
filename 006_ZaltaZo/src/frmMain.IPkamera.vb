' Moves camera photos into the database and into archive folders sorted by day.
' PrenosObrazZaznamov scans a local photo folder and parses each file name into a CZaznamF record.
' It saves the record with ZapisDoDBFoto, then moves the file into a day folder, or into an error
' folder when the name does not parse. PrenosObrazZaznamovIPkamera handles one attendance record
' at a time. It finds the terminal's two parameters in gTableConfigT, has one of two search
' functions look for a photo within 120 seconds of the record time, saves the record and copies
' the photo into a day folder. Both routines first delete dsVstupFoto rows older than
' CamDeletePhotoDays when CamDeletePhoto is "1", and both log every step.
Imports WinSCP
Imports System.Data.SqlClient
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'generovanie velmi nahodneho retazca
    Private Function GenerateString(ByVal p As Integer) As String
        ' Builds a string of p characters, each drawn from the 26 uppercase letters and 10 digits.
        ' The search functions add four of them to archive file names, so that photos from the
        ' same second get different names. A p of zero or less leaves the loop unrun and returns
        ' an empty string.
        Dim strChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim strRand As New Random
        Dim sb As New System.Text.StringBuilder

        Try
            For cnt As Integer = 1 To p
                ' The upper bound of Next is exclusive, so intPos runs from 0 to 35 and Substring
                ' always stays within strChars.
                Dim intPos As Integer = strRand.Next(0, strChars.Length)
                sb.Append(strChars.Substring(intPos, 1))
            Next

        Catch ex As Exception
            ' On any failure the caller gets the characters built so far with "ERR1" appended, not
            ' an exception.
            sb.Append("ERR1")
        End Try
        Return sb.ToString
    End Function

#Region " Prenos obrazov do DB "

    ''' <summary>
    ''' Handles every file found in CamPhotoDir in one pass. DBConnPRI must already be open, because
    ''' the delete command and ZapisDoDBFoto use it directly.
    ''' </summary>
    Private Sub PrenosObrazZaznamov(ByRef DBConnPRI As SqlClient.SqlConnection)
        Dim CamPhotoDir, CamPhotoDirArch, CamPhotoDirArchErr As String
        Dim arrSubor As String()
        Dim arrPom As String()
        Dim i As Integer
        Dim subor As String

        CamPhotoDir = gParamXMLConfig.CamPhotoDir
        CamPhotoDirArch = gParamXMLConfig.CamPhotoDirArch
        CamPhotoDirArchErr = gParamXMLConfig.CamPhotoDirArchErr

        ' Creates any of the three folders that is missing. If any of them cannot be created, the
        ' whole transfer stops, because the later steps read from or write into all three.
        Try
            If Not System.IO.Directory.Exists(CamPhotoDir) Then
                ZapisDoProtokolSuboru(("CamPhotoDir neexistuje ... vytvorenie adresára"), "", False)
                System.IO.Directory.CreateDirectory(CamPhotoDir)
            End If
            If Not System.IO.Directory.Exists(CamPhotoDirArch) Then
                ZapisDoProtokolSuboru(("CamPhotoDirArch neexistuje ... vytvorenie adresára"), "", False)
                System.IO.Directory.CreateDirectory(CamPhotoDirArch)
            End If
            If Not System.IO.Directory.Exists(CamPhotoDirArchErr) Then
                ZapisDoProtokolSuboru(("CamPhotoDirArchErr neexistuje ... vytvorenie adresára"), "", False)
                System.IO.Directory.CreateDirectory(CamPhotoDirArchErr)
            End If

        Catch ex As Exception
            ZapisDoProtokolSuboru(("#err(xo)# " & ex.Message), "", False)
            Exit Sub
        End Try

        '*** Zmazanie stareho adresara JPG
        If gParamXMLConfig.CamDeletePhoto = "1" Then
            'zmazat stary adresar
            If gParamXMLConfig.CamDeletePhotoDays > 0 Then
                Try
                    ' The day count is negated so DateAdd moves backwards. For example, 30 gives a
                    ' cutoff 30 days before today. The query keeps rows dated on the cutoff day,
                    ' since it deletes only dates strictly earlier than it.
                    Dim Days As Integer = gParamXMLConfig.CamDeletePhotoDays * (-1)
                    Dim D1 As Date
                    Dim pPocet As Integer
                    D1 = Date.Today
                    D1 = DateAdd(DateInterval.Day, Days, D1)
                    Dim strSQL As String = "delete from dsVstupFoto WHERE VstupDatF<'" & MakeSQLDateFormat(D1) & "'"
                    ' A failed delete is only logged; the photo transfer below still runs.
                    pPocet = New SqlClient.SqlCommand(strSQL, DBConnPRI) With {.CommandTimeout = gParamXMLConfig.CmdTimeout}.ExecuteNonQuery()
                    If pPocet > 0 Then
                        ZapisDoProtokolSuboru(("Počet odstránených obr. záznamov z databázy: " & pPocet), "", False)
                    End If
                Catch ex As Exception
                    ZapisDoProtokolSuboru(("#err(do)# " & ex.Message), "", False)
                End Try
            End If
        End If
        '*** Zmazanie stareho adresara JPG

        Dim prerusenieP As String
        Dim zaznamF As CZaznamF
        Dim rok As Integer
        Dim strAdresarMesiac, fotoMesiacD, fotoMesiacM, fotoMesiacR As String
        Dim suborBez As String

        rok = 0

        ' GetFiles lists only the files directly inside CamPhotoDir, not subfolders. Each file has
        ' its own Try, so one bad file does not stop the rest of the list.
        arrSubor = System.IO.Directory.GetFiles(CamPhotoDir)
        For i = 0 To arrSubor.Length - 1
            Try
                subor = arrSubor(i)
                ' Strips the extension and then the folder (GetFileName: the listing joins folder
                ' and name with the system's separator, "/" under Mono). A full path with no "."
                ' gives Mid a negative length, which throws; the catch below logs it and the file
                ' stays in CamPhotoDir for the next run.
                suborBez = Mid(subor, 1, InStrRev(subor, ".") - 1)
                suborBez = System.IO.Path.GetFileName(suborBez)

                ' A name is accepted only if it splits on "_" into exactly four parts: YYMMDD,
                ' HHMMSS, card number and code. For example, "240315_081502_1234_A" gives
                ' fotoMesiacR "2024", fotoMesiacM "03" and fotoMesiacD "15". Any other part count
                ' sends the file to the error folder.
                arrPom = Split(suborBez, "_")
                If arrPom.Length = 4 Then
                    ' "20" is prefixed to the first two characters. An empty first part therefore
                    ' yields "20", which is numeric but below 2000, so rok becomes 0 and the file
                    ' goes to the error folder.
                    fotoMesiacR = "20" & Mid(arrPom(0), 1, 2)
                    fotoMesiacM = Mid(arrPom(0), 3, 2)
                    fotoMesiacD = Mid(arrPom(0), 5, 2)

                    rok = 0
                    If IsNumeric(fotoMesiacR) Then
                        rok = CInt(fotoMesiacR)
                        If rok < 2000 Then rok = 0
                    End If

                    If rok > 0 Then
                        zaznamF = New CZaznamF
                        ' CInt throws on non-digit date or time characters, for example "24AB15".
                        ' The catch below then logs the error and leaves the file in CamPhotoDir.
                        zaznamF.DatumF = DateSerial(CInt(Mid(arrPom(0), 1, 2)), CInt(Mid(arrPom(0), 3, 2)), CInt(Mid(arrPom(0), 5, 2)))
                        zaznamF.CasF = TimeSerial(CInt(Mid(arrPom(1), 1, 2)), CInt(Mid(arrPom(1), 3, 2)), CInt(Mid(arrPom(1), 5, 2)))
                        zaznamF.KartaZamF = arrPom(2)
                        prerusenieP = arrPom(3)
                        ' Maps the fourth part to the stored code. "A" becomes "IN" and "F"
                        ' becomes "OT". Anything else becomes "O" plus its last two characters,
                        ' zero-padded: "5" gives "O05", "12" gives "O12" and "123" gives "O23".
                        If prerusenieP = "A" Then
                            prerusenieP = "IN"
                        ElseIf prerusenieP = "F" Then
                            prerusenieP = "OT"
                        Else
                            prerusenieP = "O" & Microsoft.VisualBasic.Right("00" & prerusenieP, 2)
                        End If
                        zaznamF.PrerusenieF = prerusenieP
                        ' SuborF holds the file's full path in CamPhotoDir, not its archive path.
                        zaznamF.SuborF = subor
                        ' The database row is written before the file is moved. A failure while
                        ' writing therefore skips the move, and the file stays in CamPhotoDir.
                        ZapisDoDBFoto(zaznamF, DBConnPRI)
                        zaznamF = Nothing

                        ' Prenos do archivu
                        strAdresarMesiac = VratAdresarLomitko(CamPhotoDirArch)
                        ' The day folder name uses the four-digit year and the month and day from
                        ' the file name, e.g. "2024_03_15".
                        strAdresarMesiac = strAdresarMesiac & fotoMesiacR & "_" & fotoMesiacM & "_" & fotoMesiacD
                        If Not System.IO.Directory.Exists(strAdresarMesiac) Then
                            System.IO.Directory.CreateDirectory(strAdresarMesiac)
                        End If

                        ' Copying with overwrite and then deleting works as a move that replaces
                        ' any archive file with the same name. The target always gets ".jpg",
                        ' whatever the source extension was.
                        System.IO.File.Copy(subor, VratAdresarLomitko(strAdresarMesiac) & suborBez & ".jpg", True)
                        System.IO.File.Delete(subor)
                    Else
                        ' Prenos do archivu - chybny subor
                        System.IO.File.Copy(subor, VratAdresarLomitko(CamPhotoDirArchErr) & suborBez & ".jpg", True)
                        System.IO.File.Delete(subor)
                    End If
                Else
                    ' Prenos do archivu - chybny subor
                    System.IO.File.Copy(subor, VratAdresarLomitko(CamPhotoDirArchErr) & suborBez & ".jpg", True)
                    System.IO.File.Delete(subor)
                End If
            Catch ex As Exception
                ' Only the message is logged. The file stays in CamPhotoDir and is tried again on
                ' the next call.
                ZapisDoProtokolSuboru(("#err(po)# " & ex.Message), "", False)
            End Try
        Next
    End Sub

#End Region


#Region " Prenos obrazov z IP kamier "

    ''' <summary>
    ''' Looks for the photo closest to cas. The search widens one second at a time up to 120 seconds
    ''' on each side and checks +i before -i, so at i = 0 the same second is checked twice. On a
    ''' match it returns the full path and sets suborPreDB to "HHmmss_XXXX.jpg" from the matched
    ''' second. It returns "" and leaves suborPreDB unchanged if nothing is found or CamIPtype is
    ''' not 1, 4 or 5.
    ''' </summary>
    Private Function NajdiIPcamFotoDAHUA(ByVal StartDir As String, ByVal cas As Date, ByVal datum As Date, ByRef suborPreDB As String, ByVal param2 As String) As String
        '   cas=datum a cas zaznamu fotografie
        '   suborPreDB = subor, ktory sa bude pouzivat pri zapise do databazy
        '      StartDir\jpg\HH\MM\SS[A][0@0][0].jpg
        Dim i As Integer
        ' dd is the second being tried. Hour, minute and second come from dd, while the date part
        ' in types 4 and 5 always comes from datum.
        Dim dd As Date
        Dim filterFoto As String

        '****  DAHUA
        If gParamXMLConfig.CamIPtype = 1 Then ' povodne DAHUA MC06 - 17.5.2019
            '   SubdirJPG        -     StartDir + jpg \ HH \ MM \ SS[A][0@0][0].jpg

            For i = 0 To 120
                dd = DateAdd(DateInterval.Second, i, cas)
                ' Type 1 layout: StartDir\jpg\HH\mm\ss plus a fixed suffix. StartDir must end with
                ' a separator. For example, cas 08:00:05 with i = 7 checks second 12 in folder
                ' 08\00, then second 58 in folder 07\59.
                filterFoto = StartDir & "jpg\" & Format(dd, "HH") & "\" & Format(dd, "mm") & "\" & Format(dd, "ss") & "[A][0@0][0].jpg"
                ' In this function each attempted path is logged only when CamIPlogNP is "0".
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    ' The name stored for the database is built from the matched second, not from
                    ' cas, plus four random characters.
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok+ " & filterFoto), False)
                    Return (filterFoto)
                End If
                dd = DateAdd(DateInterval.Second, i * (-1), cas)
                filterFoto = StartDir & "jpg\" & Format(dd, "HH") & "\" & Format(dd, "mm") & "\" & Format(dd, "ss") & "[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok- " & filterFoto), False)
                    Return (filterFoto)
                End If
            Next
        ElseIf gParamXMLConfig.CamIPtype = 4 Then ' DAHUA nova
            For i = 0 To 120
                dd = DateAdd(DateInterval.Second, i, cas)
                ' Type 4 looks in StartDir itself for a file named "001_" + yyyyMMdd + HHmmss +
                ' "_" + param2 + fixed suffix, so the caller's param2 must match the camera's file
                ' names.
                filterFoto = StartDir & "001_" & Format(datum, "yyyyMMdd") & Format(dd, "HHmmss") & "_" & param2 & "_[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok+ " & filterFoto), False)
                    Return (filterFoto)
                End If
                dd = DateAdd(DateInterval.Second, i * (-1), cas)
                filterFoto = StartDir & "001_" & Format(datum, "yyyyMMdd") & Format(dd, "HHmmss") & "_" & param2 & "_[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok- " & filterFoto), False)
                    Return (filterFoto)
                End If
            Next
        ElseIf gParamXMLConfig.CamIPtype = 5 Then     ' 19.02.2021 DAHUA novy format
            For i = 0 To 120
                dd = DateAdd(DateInterval.Second, i, cas)
                ' Type 5 looks in StartDir for yyyyMMddHHmmss followed directly by the fixed
                ' suffix.
                filterFoto = StartDir & Format(datum, "yyyyMMdd") & Format(dd, "HHmmss") & "[A][0@0][0].jpg"   'VstupDAHUA-RC30.jpg-final\20210207184620[A][0@0][0].jpg
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok+ " & filterFoto), False)
                    Return (filterFoto)
                End If
                dd = DateAdd(DateInterval.Second, i * (-1), cas)
                filterFoto = StartDir & Format(datum, "yyyyMMdd") & Format(dd, "HHmmss") & "[A][0@0][0].jpg"
                If gParamXMLConfig.CamIPlogNP = "0" Then
                    ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
                End If
                If System.IO.File.Exists(filterFoto) Then
                    suborPreDB = Format(dd, "HH") & Format(dd, "mm") & Format(dd, "ss") & "_" & GenerateString(4) & ".jpg"
                    ZapisDoCamIPProtokolSuboru((" -   ok- " & filterFoto), False)
                    Return (filterFoto)
                End If
            Next
        End If

        ' Reached only when no candidate exists in the 241-second window, or CamIPtype is not 1, 4
        ' or 5.
        Return ("")
    End Function

    ''' <summary>
    ''' Looks for the photo closest to cas within 120 seconds on each side, checking +i before -i.
    ''' It matches files with a wildcard pattern, returns the first file listed and sets suborPreDB
    ''' to "HHmmss.jpg" with no random part. It returns "" when nothing matches. GetFiles throws if
    ''' the folder is missing, and that exception reaches the caller's catch.
    ''' </summary>
    Private Function NajdiIPcamFotoHIKVISION(ByVal DirFTP As String, ByVal dirCAM As String, ByVal prefixSubor As String, ByVal datum As Date, ByVal cas As Date, ByRef suborPreDB As String, ByVal formatHik As String, ByVal riadok As String) As String
        Dim i As Integer
        Dim tDate As Date
        Dim filterFoto As String
        Dim VsetkyFOTO As String()
        Dim dFTP As String

        ' Rozpracovat url do premennej a spravit ju (moze byt viac urovni kamier toho isteho systému)
        ' Priamy/Nadradeny digitalny vstup na kamere
        ' Priamy/Nadradeny terminal

        If formatHik = "3" Then
            ' dirCAM = \iso-nv\CH1\Main\
            dFTP = DirFTP
            ' For formatHik "3" the search folder is DirFTP, plus dirCAM when it is set. Other
            ' values also append a day folder named "yyyy_MM_dd-yyyy_MM_dd" built from datum.
            If dirCAM <> "" Then dFTP = dFTP & dirCAM & "\"
        Else
            ' dirCAM = \iso-nv\CH1\Main\2017_03_09-2017_03_09\
            dFTP = DirFTP
            If dirCAM <> "" Then dFTP = dFTP & dirCAM & "\"
            dFTP = dFTP & Format(datum, "yyyy_MM_dd") & "-" & Format(datum, "yyyy_MM_dd") & "\"
        End If

        ' dirCAM = \iso-nv\CH1\Main\
        ' dFTP   = DirFTP + \iso-nv\CH1\Main\ + 2017_03_09-2017_03_09\

        ' V1.43 - 10.4.2017 - * uprava pre HIKVISION
        For i = 0 To 120
            tDate = DateAdd(DateInterval.Second, i, cas)
            ' The pattern is prefixSubor, then any text between underscores, then the date and the
            ' tried second, then any text before ".jpg". The date comes from datum, so a search
            ' that crosses midnight still uses the record's date.
            filterFoto = prefixSubor & "_*_" & Format(datum, "yyyyMMdd") & Format(tDate, "HHmmss") & "*.jpg"
            ' In this function each pattern is logged only when CamIPlogNP is "1".
            If gParamXMLConfig.CamIPlogNP = "1" Then
                ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
            End If
            VsetkyFOTO = System.IO.Directory.GetFiles(dFTP, filterFoto)
            If VsetkyFOTO.Length > 0 Then
                suborPreDB = Format(tDate, "HHmmss") & ".jpg"
                ZapisDoCamIPProtokolSuboru((" -   ok+ " & filterFoto), False)
                ' If several files match the same second, the first entry GetFiles returns is
                ' used.
                Return (VsetkyFOTO(0))
            End If

            tDate = DateAdd(DateInterval.Second, i * (-1), cas)
            filterFoto = prefixSubor & "_*_" & Format(datum, "yyyyMMdd") & Format(tDate, "HHmmss") & "*.jpg"
            If gParamXMLConfig.CamIPlogNP = "1" Then
                ZapisDoCamIPProtokolSuboru((" - ?: " & filterFoto), False)
            End If
            VsetkyFOTO = System.IO.Directory.GetFiles(dFTP, filterFoto)
            If VsetkyFOTO.Length > 0 Then
                suborPreDB = Format(tDate, "HHmmss") & ".jpg"
                ZapisDoCamIPProtokolSuboru((" -   ok- " & filterFoto), False)
                Return (VsetkyFOTO(0))
            End If
        Next

        Return ("")
    End Function

    ''' <summary>
    ''' Runs once per attendance record. It finds the photo for zaznam, saves a CZaznamF row and
    ''' copies the photo into a day folder under CamIPPhotoDirArch. riadok is the record's text,
    ''' used in log lines.
    ''' </summary>
    Private Sub PrenosObrazZaznamovIPkamera(ByRef DBConnPRI As SqlClient.SqlConnection, ByRef zaznam As CZaznam, ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String) Implements IZapisVstupov.PrenosObrazZaznamovIPkamera
        Dim tr As DataRow() = Nothing
        Dim suborFTP, subor As String

        ' Prenos obrazov z IP kamier

        '*** Zmazanie stareho adresara JPG
        If gParamXMLConfig.CamDeletePhoto = "1" Then
            'zmazat stary adresar
            If gParamXMLConfig.CamDeletePhotoDays > 0 Then
                ' Unlike the local-folder transfer, this logs the delete count even when it is
                ' zero.
                ZapisDoProtokolSuboru("Odstránenie obr. záznamov z databázy (ip)", "", False)
                Try
                    Dim Days As Integer = gParamXMLConfig.CamDeletePhotoDays * (-1)
                    Dim D1 As Date
                    Dim pPocet As Integer
                    D1 = Date.Today
                    D1 = DateAdd(DateInterval.Day, Days, D1)
                    ZapisDoProtokolSuboru(" delDate:" & MakeSQLDateFormat(D1), "", False)
                    Dim strSQL As String = "delete from dsVstupFoto WHERE VstupDatF<'" & MakeSQLDateFormat(D1) & "'"
                    pPocet = New SqlClient.SqlCommand(strSQL, DBConnPRI) With {.CommandTimeout = gParamXMLConfig.CmdTimeout}.ExecuteNonQuery()
                    ZapisDoProtokolSuboru(("Počet odstránených obr. záznamov z databázy (ip): " & pPocet), "", False)
                Catch ex As Exception
                    ZapisDoProtokolSuboru(("#err(do-ip)# " & ex.Message), "", False)
                End Try
            End If
        End If
        '*** Zmazanie stareho adresara JPG

        Try
            ' Both settings are required. Without them the record is only logged, with the error
            ' flag, and skipped.
            If gParamXMLConfig.CamFTPdir = "" Then
                ZapisDoCamIPProtokolSuboru("Nenastavený adresár FTP servera.", True)
                Exit Sub
            End If
            If gParamXMLConfig.CamIPPhotoDirArch = "" Then
                ZapisDoCamIPProtokolSuboru("Nenastavený adresár pre ukladanie videozáznamov IP kamery.", True)
                Exit Sub
            End If
            suborFTP = ""
            subor = ""

            Dim kratkyNazovTerminalu As String
            kratkyNazovTerminalu = zaznam.Snimac

            ' The terminal row is looked up only for eTimeprox terminals. For any other type, tr
            ' stays Nothing and the check below ends the call. With UseInternalClock "1" the match
            ' is on INTCLOCK, otherwise on CLOCK.
            If typTerminalu = eTypTerminaluTMN.eTimeprox Then
                If gParamXMLConfig.UseInternalClock = "1" Then
                    tr = gTableConfigT.Select("INTCLOCK='" & zaznam.Snimac & "'")
                    If tr.Length = 1 Then
                        kratkyNazovTerminalu = tr(0).Item("INTCLOCK") & ""
                    End If
                Else
                    tr = gTableConfigT.Select("CLOCK='" & zaznam.Snimac & "'")
                End If
            End If

            ' With no matching terminal row there are no Param1 and Param2, so the record is
            ' logged and skipped.
            If tr Is Nothing OrElse tr.Length = 0 Then
                ZapisDoCamIPProtokolSuboru("ID terminálu nebolo nájdené v konfigurácií terminálov. " & riadok, True)
                Exit Sub
            End If

            Dim param1 As String = tr(0).Item("Param1")
            Dim param2 As String = tr(0).Item("Param2")
            Dim CamIPdirDHfinal As String

            ZapisDoCamIPProtokolSuboru((" ZAZNAM: " & riadok), False)

            ' Param1 is required for every type except 3. Param2 is required for types 1, 2 and 3,
            ' while types 4 and 5 accept an empty Param2.
            If gParamXMLConfig.CamIPtype <> 3 Then
                If param1 = "" Then
                    ZapisDoCamIPProtokolSuboru("Nenastavený FTP adresár kamery pre ukladanie záznamov (Parameter 1 v konfigurácii terminálu). ", True)
                    Exit Sub
                End If
            End If
            If param2 = "" Then
                Select Case gParamXMLConfig.CamIPtype
                    Case 1
                        ZapisDoCamIPProtokolSuboru("Nenastavený FTP podadresár kamery pre ukladanie záznamov (Parameter 2 v konfigurácii terminálu). ", True)
                        Exit Sub
                    Case 2, 3
                        ZapisDoCamIPProtokolSuboru("Nenastavený prefix názvu súboru kamery (Parameter 2 v konfigurácii terminálu).", True)
                        Exit Sub
                End Select
            End If

            Select Case gParamXMLConfig.CamIPtype
                Case 1, 4
                    Dim param2a As String
                    param2a = ""
                    ' DAHUA   -  Servis router
                    If param2 <> "" Then param2a = param2 & "\"
                    ' Types 1 and 4 search in CamFTPdir\Param1\[Param2\]yyyy-MM-dd\001\, where the
                    ' Param2 level is left out when Param2 is empty. For example, Param1 "cam"
                    ' with an empty Param2 gives "...\cam\yyyy-MM-dd\001\".
                    CamIPdirDHfinal = VratAdresarLomitko(gParamXMLConfig.CamFTPdir) & param1 & "\" & param2a & Format(zaznam.Datum, "yyyy-MM-dd") & "\001\"
                    suborFTP = NajdiIPcamFotoDAHUA(CamIPdirDHfinal, zaznam.Cas, zaznam.Datum, subor, param2)
                    If param2 <> "" Then
                        ' The archive name starts with Param2 when it is set, otherwise with the
                        ' terminal short name, e.g. "K1_081502_AB12.jpg". If no photo was found,
                        ' subor is still built here but is not used.
                        subor = param2 & "_" & subor
                    Else
                        subor = kratkyNazovTerminalu & "_" & subor
                    End If
                Case 5
                    ' DAHUA - The Original
                    CamIPdirDHfinal = VratAdresarLomitko(gParamXMLConfig.CamFTPdir) & param1 & "\" & Format(zaznam.Datum, "yyyy-MM-dd") & "\"
                    suborFTP = NajdiIPcamFotoDAHUA(CamIPdirDHfinal, zaznam.Cas, zaznam.Datum, subor, param2)
                    subor = kratkyNazovTerminalu & "_" & subor
                Case 2, 3
                    ' typ:
                    '   3 - HIKVISION KAMERA PC
                    '   2 - HIKVISION NVR
                    suborFTP = NajdiIPcamFotoHIKVISION(VratAdresarLomitko(gParamXMLConfig.CamFTPdir), param1, param2, zaznam.Datum, zaznam.Cas, subor, CStr(gParamXMLConfig.CamIPtype), riadok)
                    ' Only type 2 puts Param2 in front of the archive name; type 3 keeps the bare
                    ' "HHmmss.jpg".
                    If gParamXMLConfig.CamIPtype = 2 Then
                        subor = param2 & "_" & subor
                    End If
            End Select

            ' With no photo found, the log line has no error flag and no database row is written.
            If suborFTP = "" Then
                ZapisDoCamIPProtokolSuboru(riadok & " - Nenájdený videozáznam na FTP serveri.", False)
            Else
                ZapisDoCamIPProtokolSuboru((" ZAPIS PRE " & riadok), False)
                ZapisDoCamIPProtokolSuboru(" - SuborPreDB " & subor, False)
                ZapisDoCamIPProtokolSuboru(" - SuborFTP " & suborFTP, False)


                ' The row takes its date, time, card and code from zaznam. SuborF holds only the
                ' archive file name, not a path.
                Dim zaznamF As CZaznamF
                zaznamF = New CZaznamF()
                zaznamF.DatumF = zaznam.Datum
                zaznamF.CasF = zaznam.Cas
                zaznamF.KartaZamF = zaznam.CisloKarty
                zaznamF.PrerusenieF = zaznam.Prerusenie
                zaznamF.SuborF = subor
                ZapisDoDBFoto(zaznamF, DBConnPRI)
                zaznamF = Nothing

                ' Prenesenie do archivu - adresar dostane nove meno ako predchadzajuci
                Dim rok, mesiac, den As String
                Dim archDirFinal As String
                ' The month and day are zero-padded to two digits, e.g. month 3 becomes "03",
                ' giving a day folder "yyyy_MM_dd" that matches the local-folder transfer.
                rok = zaznam.Datum.Year
                mesiac = Microsoft.VisualBasic.Right("0" & zaznam.Datum.Month, 2)
                den = Microsoft.VisualBasic.Right("0" & zaznam.Datum.Day, 2)
                archDirFinal = VratAdresarLomitko(gParamXMLConfig.CamIPPhotoDirArch)
                archDirFinal = archDirFinal & rok & "_" & mesiac & "_" & den
                ZapisDoCamIPProtokolSuboru(" - Arch " & archDirFinal, False)
                If Not System.IO.Directory.Exists(archDirFinal) Then
                    ZapisDoCamIPProtokolSuboru(" - ArchCD " & archDirFinal, False)
                    Call System.IO.Directory.CreateDirectory(archDirFinal)
                End If
                ZapisDoCamIPProtokolSuboru(" - dest " & VratAdresarLomitko(archDirFinal) & subor, False)
                ' The photo is copied, not moved, so the source stays in the FTP folder. An
                ' archive file with the same name is overwritten.
                System.IO.File.Copy(suborFTP, VratAdresarLomitko(archDirFinal) & subor, True)
            End If

            ' Zmazanie starsich obrazkov
            If gParamXMLConfig.CamDeletePhoto = "1" Then
                'zmazat stary adresar
                If gParamXMLConfig.CamDeletePhotoDays > 0 Then
                    ' Builds the name of the archive folder for the cutoff day and writes log
                    ' lines. Any exception in this block is ignored.
                    Try
                        Dim Days As Integer = gParamXMLConfig.CamDeletePhotoDays * (-1)
                        Dim D1 As Date
                        D1 = Date.Today
                        D1 = DateAdd(DateInterval.Day, Days, D1)
                        If gParamXMLConfig.CamIPPhotoDirArch <> "" Then
                            Dim rok, mesiac, den As String
                            Dim archDirFinal As String
                            rok = D1.Year
                            mesiac = Microsoft.VisualBasic.Right("0" & D1.Month, 2)
                            den = Microsoft.VisualBasic.Right("0" & D1.Day, 2)
                            archDirFinal = VratAdresarLomitko(gParamXMLConfig.CamIPPhotoDirArch)
                            archDirFinal = archDirFinal & rok & "_" & mesiac & "_" & den
                            ZapisDoCamIPProtokolSuboru(" - VYMAZANIE ADRESÁRA " & archDirFinal, False)
                            If Not System.IO.Directory.Exists(archDirFinal) Then
                                ZapisDoCamIPProtokolSuboru(" - VYMAZANIE ADRESÁRA xx " & archDirFinal, False)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            '*** Zmazanie stareho adresara JPG

        Catch ex As Exception
            ' Any failure in the lookup, search, database write or copy is logged here with the
            ' error flag. If the copy is what failed, the database row has already been written.
            ZapisDoCamIPProtokolSuboru(riadok & " - Chyba pri prenose kamerového záznamu: " & ex.Message, True)
        End Try

    End Sub

#End Region


End Class
