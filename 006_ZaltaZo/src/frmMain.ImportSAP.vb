' Imports interruption records from a comma-separated file into the dsVstup table. ImportSAP2
' first loads the employees, interruption codes and holidays into memory over one primary
' connection. It then reads the file line by line and turns each valid row into one
' delete-then-insert pair for every working day it covers. Three further handlers sit on the form:
' one uploads a local file over FTP, one writes a single fixed record through ZapisDoDBFoto, and
' one opens the interruption export dialog.
Option Strict On
Imports System.IO
Imports System.Xml.XPath
Imports System.Text
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.Cryptography
Imports System.Net
Imports WinSCP

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private Enum eColor
        Black = 0
        Red = 1
        Green = 2
    End Enum

    Private Enum eInfo
        ConnPRI
        ConnSEC
        PocetZazn
        BackupTPRX
        FantLogTPRX
        BackupMSTR
        FantLogMSTR
        Protokol
        DoplnCD
        AutKoniec
        MailPrer
        MailChyby
        TranService
        ZhravMasman
        Net2ImpZam
    End Enum

#End Region

#Region " Import SAP "

    ''' <summary>
    ''' Returns True once the whole file has been read, even if rows were rejected; rejected rows
    ''' only raise PocetErr. It returns False when an exception escapes the per-day Try, such as a
    ''' missing file, a failed table load or a non-numeric date or time part. Rows inserted before
    ''' that point stay in the database.
    ''' </summary>
    Private Function ImportSAP2(ByVal subor As String) As Boolean

        ZapisDoProtokolSuboru("IMPORT SAP, subor: " & subor)

        Dim objReader As StreamReader
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim con As SqlClient.SqlConnection = Nothing

        ' This one connection serves the three lookup loads and every delete and insert, and it is
        ' closed on both the failure and the success path.
        DBConnectionOPEN(Me, con, eTypConn.PRIMARY)

        Try

            Dim SQLStr As String
            Dim DtA As SqlDataAdapter

            ' The file carries OsCislo2, and this table maps it to the OsCislo that dsVstup
            ' stores.
            SQLStr = "SELECT OsCislo, OsCislo2 FROM dsZamestnanec "
            DtA = New SqlDataAdapter(SQLStr, con)
            Dim dt As New DataTable()
            DtA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DtA.Fill(dt)
            DtA.Dispose()

            SQLStr = "SELECT * FROM dsPrerusenie "
            DtA = New SqlDataAdapter(SQLStr, con)
            Dim dtPrer As New DataTable()
            DtA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DtA.Fill(dtPrer)
            DtA.Dispose()

            SQLStr = "SELECT * FROM dsSviatok "
            DtA = New SqlDataAdapter(SQLStr, con)
            Dim dtSvia As New DataTable()
            DtA.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            DtA.Fill(dtSvia)
            DtA.Dispose()

            ' Code page 1250 is the Windows Central European encoding, so the file must be written
            ' in it for accented text to read correctly.
            objReader = New StreamReader(subor, System.Text.Encoding.GetEncoding(1250))
            Dim sLine As String = CStr(objReader.ReadLine)

            Dim Pocet As Integer = 0
            Dim PocetErr As Integer = 0

            While Not (sLine Is Nothing)

                Dim fields As String()

                ' The split ignores quoting, so a comma inside a value changes the field count.
                ' Fields are used as 0 personal number, 1 interruption code, 2 start date, 3 end
                ' date, 4 time as hhmmss and 7 full-day flag.
                fields = Split(sLine, ",")
                ' A row with any other field count is skipped without being counted in PocetErr.
                If fields.Length <> 8 Then

                    ' vadny format riadku

                Else

                    ' Any first field containing PERNR is taken as the header row and skipped.
                    If InStr(fields(0), "PERNR") <> 0 Then
                        ' hlavicka
                    Else

                        Dim ok As Boolean = True
                        Dim aDate As Date
                        Dim bDate As Date
                        Dim [cDate] As Date
                        Dim dni As Integer

                        ' os cislo

                        Dim rowsZaz() As DataRow
                        ' Doubling apostrophes keeps the value a valid literal inside the
                        ' DataTable filter. The row goes ahead only when exactly one employee
                        ' matches.
                        rowsZaz = dt.Select("OsCislo2='" & Replace(fields(0), "'", "''") & "'")
                        If rowsZaz.Length <> 1 Then
                            ' chyba cislo osoby nenajdeny alebo najdene viac
                            PocetErr = PocetErr + 1
                        Else

                            ' kod pamatky

                            Dim rowsPrer() As DataRow
                            ' The file's code is looked up by KodPAM, and the matching row's
                            ' KodPrerus is what gets stored.
                            rowsPrer = dtPrer.Select("KodPAM='" & Replace(fields(1), "'", "''") & "'")
                            If rowsPrer.Length <> 1 Then
                                ' chyba kod pamatky nenajdeny alebo najdeny viac
                                PocetErr = PocetErr + 1
                            Else

                                ' datum od 

                                Dim fd() As String
                                ' The date text is day.month.year, and the parts are passed to
                                ' DateSerial as year, month, day.
                                fd = Split(fields(2), ".")
                                If fd.Length = 3 Then
                                    aDate = DateSerial(CInt(fd(2)), CInt(fd(1)), CInt(fd(0)))
                                    ' Only years more than two past the current one are rejected.
                                    ' There is no lower bound and no check that the end date
                                    ' follows the start date.
                                    If Year(aDate) > DateTime.Today.Year + 2 Then
                                        ok = False
                                    End If
                                Else
                                    ok = False
                                End If

                                ' datum do

                                fd = Split(fields(3), ".")
                                If fd.Length = 3 Then
                                    bDate = DateSerial(CInt(fd(2)), CInt(fd(1)), CInt(fd(0)))
                                    If Year(bDate) > DateTime.Today.Year + 2 Then
                                        ok = False
                                    End If
                                Else
                                    ok = False
                                End If

                                ' celodenne

                                If fields(7).ToUpper = "X" Then

                                    ' Counts the days inclusively, so the first to the third of a
                                    ' month gives 3. If the end date comes before the start, dni
                                    ' is zero or less and the loop below still runs once.
                                    dni = CInt(DateDiff(DateInterval.Day, aDate, bDate, FirstDayOfWeek.Monday) + 1)
                                    ' A full-day interruption is stored at 23:59:00 on each day.
                                    [cDate] = TimeSerial(23, 59, 0)
                                    If dni > 60 Then
                                        ok = False
                                    End If

                                Else

                                    ' A partial-day row covers only its start day, and its time
                                    ' comes from field 4.
                                    dni = 1
                                    Dim s2 As String
                                    s2 = Trim(fields(4))
                                    If s2 = "" Then
                                        ok = False
                                    Else
                                        ' Reads hhmmss from fixed positions, so 083000 becomes
                                        ' 08:30:00. A shorter or non-numeric value makes CInt
                                        ' throw, which aborts the whole import.
                                        [cDate] = TimeSerial(CInt(Mid(s2, 1, 2)), CInt(Mid(s2, 3, 2)), CInt(Mid(s2, 5, 2)))
                                    End If

                                End If

                                If ok Then

                                    ' d3 is the start date plus di days. Each skipped weekend or
                                    ' holiday lowers dni, and cnt counts the days that were
                                    ' written or failed. For a full-day row from Friday to Monday,
                                    ' dni starts at 4: Friday is written (cnt 1), Saturday and
                                    ' Sunday lower dni to 2, and Monday is written (cnt 2), which
                                    ' ends the loop.
                                    Dim d3 As Date = aDate
                                    Dim di As Integer = 0
                                    Dim cnt As Integer = 0
                                    Dim sviatok As Boolean
                                    Do

                                        d3 = DateAdd(DateInterval.Day, di, aDate)
                                        ' sviatok is True when d3 is to be written; a listed
                                        ' holiday or a weekend sets it to False.
                                        sviatok = True
                                        If dtSvia.Select("DatumSv='" & d3 & "'").Length > 0 Then
                                            sviatok = False
                                        End If
                                        If d3.DayOfWeek = DayOfWeek.Saturday Or d3.DayOfWeek = DayOfWeek.Sunday Then
                                            sviatok = False
                                        End If
                                        If Not sviatok Then
                                            ' A partial-day row that falls on a weekend or holiday
                                            ' drops dni to 0, so the loop ends with nothing
                                            ' written and no error counted.
                                            dni = dni - 1
                                        End If
                                        If sviatok Then

                                            ' Deleting the same employee, code, date and time
                                            ' first means re-importing a file replaces earlier
                                            ' rows instead of duplicating them.
                                            Try
                                                ' vloz vstup
                                                SQLStr = "DELETE FROM dsVstup WHERE OsCislo=@OsCislo and Prerusenie=@KodPrerus and VstupDat=@VstupDat and VstupCas=@VstupCas"
                                                cmd = New SqlClient.SqlCommand(SQLStr, con)
                                                With cmd.Parameters
                                                    .Add("@OsCislo", rowsZaz(0)("OsCislo"))
                                                    .Add("@KodPrerus", rowsPrer(0)("KodPrerus"))
                                                    .Add("@VstupDat", d3)
                                                    ' The delete and the insert both pass [cDate]
                                                    ' through OnlyTimeDB, so they target the same stored
                                                    ' time.
                                                    .Add("@VstupCas", OnlyTimeDB([cDate]))
                                                End With
                                                cmd.ExecuteNonQuery()
                                                SQLStr = "INSERT INTO dsVstup (Snimac, OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie,KodSposobSnim) VALUES (@Snimac, @OsCislo, @KartaZam, @VstupDat, @VstupCas, @Prerusenie,@KodSposobSnim) "
                                                cmd = New SqlClient.SqlCommand(SQLStr, con)
                                                With cmd.Parameters
                                                    .Add("@Snimac", "SAP")
                                                    .Add("@OsCislo", rowsZaz(0)("OsCislo"))
                                                    .Add("@KartaZam", "")
                                                    .Add("@VstupDat", d3)
                                                    .Add("@VstupCas", OnlyTimeDB([cDate]))
                                                    .Add("@Prerusenie", rowsPrer(0)("KodPrerus"))
                                                    .Add("@KodSposobSnim", "A")
                                                End With
                                                cmd.CommandTimeout = gParamXMLConfig.CmdTimeout
                                                cmd.ExecuteNonQuery()
                                                ' Pocet totals inserted rows across the whole file.
                                                Pocet = Pocet + 1
                                                cnt = cnt + 1

                                            Catch ex As Exception
                                                ' A failed day is logged and still counted in cnt, and
                                                ' the loop goes on to the next day.
                                                ZapisDoProtokolSuboru("#err(sap2)# " & ex.Message)
                                                cnt = cnt + 1
                                            Finally
                                            End Try
                                        End If

                                        ' di grows on every pass, including skipped days, so d3
                                        ' steps through consecutive calendar days.
                                        di = di + 1

                                    Loop Until cnt >= dni

                                Else

                                    ' chyba
                                    PocetErr = PocetErr + 1
                                End If

                            End If

                        End If

                    End If

                End If

                sLine = CStr(objReader.ReadLine)

            End While

        Catch ex As Exception
            ' Logs the error and closes the connection before returning False. The Finally block
            ' still closes the reader.
            ZapisDoProtokolSuboru("#err(sap2-b)# " & ex.Message)
            DBConnectionCLOSE(con)
            Return False
        Finally
            ' objReader is still Nothing if the failure happened before the file was opened.
            If Not objReader Is Nothing Then
                objReader.Close()
            End If
        End Try

        DBConnectionCLOSE(con)
        Return True

    End Function


#End Region

    ''' <summary>
    ''' Reads the whole local file into memory and writes it in one call to the FTP upload request
    ''' stream.
    ''' </summary>
    Private Sub Button4_Click_1(sender As System.Object, e As System.EventArgs)

        Dim request As FtpWebRequest = CType(WebRequest.Create("ftp://192.168.1.241/test.txt"), FtpWebRequest)

        ' This example uploads a file to an FTP server.

        request.Credentials = New NetworkCredential("<ftp-user>", "<ftp-password>")
        ' UploadFile makes the request stream carry the file body to the target path.
        request.Method = WebRequestMethods.Ftp.UploadFile

        ' Copy the contents of the file to the request stream.
        Dim fileContents() As Byte = File.ReadAllBytes("C:\Temp\test.txt")

        ' The upload data is complete only once this stream is closed.
        Dim requestStream As Stream = request.GetRequestStream()
        requestStream.Write(fileContents, 0, fileContents.Length)
        requestStream.Close()
        requestStream.Dispose()

    End Sub

    ''' <summary>
    ''' Builds one CZaznamF with fixed date, time, card, code and path values and stores it through
    ''' ZapisDoDBFoto.
    ''' </summary>
    Private Sub Button4_Click_2(sender As System.Object, e As System.EventArgs)

        Dim zaznamF As New CZaznamF
        zaznamF.DatumF = Today
        zaznamF.CasF = TimeSerial(10, 5, 35)
        zaznamF.KartaZamF = "192229"
        zaznamF.PrerusenieF = "IN"
        zaznamF.SuborF = "c:\aaa\bbb\ccc"
        Dim connD As SqlClient.SqlConnection = Nothing
        ' The record is written only if the connection opened, but the close below runs either
        ' way.
        If DBConnectionOPEN(Me, connD, eTypConn.PRIMARY) Then
            ZapisDoDBFoto(zaznamF, connD)
        End If
        DBConnectionCLOSE(connD)

    End Sub

#Region "Export prerušení backup"


    ''' <summary>
    ''' Shows the export dialog modally with this form as its owner, so the menu action blocks until
    ''' the dialog closes.
    ''' </summary>
    Private Sub mnuExportPrerusT_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportPrerusT.Click

        Dim frm As New frmExportPrerusBackup2()
        frm.ShowDialog(Me)

    End Sub

#End Region

End Class
