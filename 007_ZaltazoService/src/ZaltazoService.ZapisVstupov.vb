' Reads a master terminal's text file of card passages and turns each line into an attendance
' record and an access-system record, written to a primary and, if one is given, a secondary SQL
' Server database. NacitanieRepMaster drives the loop: it parses each line, looks up the shared
' gTablePrerusMaster table and reads gParamXMLConfig switches, then passes records to ZapisDoDB
' and sends bad lines to the error writers. ZapisDoDB matches the card to exactly one employee
' across both connections and calls the valid or invalid entry writers. Its return codes tell the
' reader whether to go on or stop. After a clean pass the source file is deleted, unless it was
' read as an external file.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Configuration.Install
Imports System.ServiceProcess
Imports System.Threading
Imports CalriTro

Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Returns 0 on success or when the file does not exist. It returns -3 when ZapisDoDB reports a
    ''' lost connection, which ends reading at that line. It returns -2 when reading throws or the
    ''' file cannot be deleted afterwards. ZExtSuboru marks an external file: it is never deleted
    ''' and collects no mail lines.
    ''' </summary>
    Private Function NacitanieRepMaster(ByVal SuborREP As String, ByVal ZExtSuboru As Boolean, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Integer
        Dim ZoznamOsoby As String
        Dim mZoznamOdcho As String
        Dim Zaznam As CZaznam
        Dim ZaznamPS As CZaznamPS
        Dim reader As StreamReader = Nothing
        Dim mystr As String
        Dim retDat As Date
        Dim mVstup As String()
        Dim mNotValid As Boolean
        Dim DatStr As String
        Dim mPocetOk As Integer = 0
        Dim mChybaMsg As String
        Dim mZapis As Boolean
        Dim mObsahuDoch As Boolean
        Dim mRetCode As Integer = 0
        Dim mRetZapis As Integer
        Dim mPovolPlanCDPRI As Boolean = False
        Dim mPovolPlanCDSEC As Boolean = False
        Dim mZoznamPlanPrichodPrerusPRI As String = ""
        Dim mZoznamPlanPrichodPrerusSEC As String = ""
        Dim mSendMail As Boolean
        Dim mRowMastPrer() As DataRow
        Dim mTypeDB As String
        Dim mFullTypeDB As String
        Dim mTypeStr As String
        Dim mFullTypeStr As String
        Dim mPosledneProvKod As String
        Dim mPosledneProvCas As DateTime

        ' The delete step below is outside the NoTransDB check. With NoTransDB set to "1", a
        ' non-external file is deleted without being read.
        If File.Exists(SuborREP) Then
            If gParamXMLConfig.NoTransDB <> "1" Then

                ' Loads, once per file, the plan permissions and interruption lists for both
                ' connections. Every ZapisDoDB call in the loop reuses them.
                ZistiPovolPlanCD(DBConnPRI, DBConnSEC, mPovolPlanCDPRI, mPovolPlanCDSEC, mZoznamPlanPrichodPrerusPRI, mZoznamPlanPrichodPrerusSEC)

                'otvorime subor
                Try
                    reader = File.OpenText(SuborREP)

                    mystr = reader.ReadLine
                    While Not mystr Is Nothing
                        Zaznam = New CZaznam
                        ZaznamPS = New CZaznamPS
                        mNotValid = False
                        mZapis = True

                        ' Lines starting with "---" are separators and are skipped completely,
                        ' including the access-system write.
                        If Mid(mystr, 1, 3) <> "---" Then
                            mVstup = Split(mystr, " ")
                            ' There are two layouts. Seven fields means reader, access, head,
                            ' card, date/time, time/date, type. Five fields means a packed
                            ' six-character address, then card, date/time, time/date, type.
                            If mVstup.Length = 7 Or mVstup.Length = 5 Then
                                ' DIF is 0 for seven fields and 2 for five, so index 3-DIF lands
                                ' on the card field in both layouts. For example, 5-DIF gives
                                ' index 3 in the five-field layout.
                                Dim DIF As Integer = (7 - mVstup.Length)
                                mObsahuDoch = False
                                If mVstup.Length = 7 Then
                                    ' Reader ids longer than two characters are kept as they are.
                                    ' Shorter ones are left-padded to two digits, so "7" becomes
                                    ' "07".
                                    If Len(Trim(mVstup(0))) > 2 Then
                                        Zaznam.Snimac = Trim(mVstup(0))
                                    Else
                                        Zaznam.Snimac = Right("0" & Trim(mVstup(0)), 2)
                                    End If
                                Else
                                    ' In the packed form, characters 1-2 are the reader, 3-4 the
                                    ' access and 5-6 the head. For example, "010203" gives reader
                                    ' 01, access 02, head 03.
                                    Zaznam.Snimac = Mid(mVstup(0), 1, 2)
                                End If
                                If mVstup.Length = 7 Then
                                    Zaznam.Access = Right("0" & Trim(mVstup(1)), 2)
                                    Zaznam.Head = Right("0" & Trim(mVstup(2)), 2)
                                Else
                                    Zaznam.Access = Mid(mVstup(0), 3, 2)
                                    Zaznam.Head = Mid(mVstup(0), 5, 2)
                                End If
                                ' Only the rightmost CardNum characters of the card field are
                                ' kept. With CardNum 8, "0012345678" becomes "12345678".
                                Zaznam.CisloKarty = Right(Trim(mVstup(3 - DIF)), gParamXMLConfig.CardNum)
                                ZaznamPS.CisloKarty = Zaznam.CisloKarty
                                DatStr = Trim(mVstup(4 - DIF))

                                ' Date and time may come in either order. If the first field
                                ' parses as a date, the second must be a time; otherwise the first
                                ' must be a time and the second a date. Any failure marks the line
                                ' invalid, but parsing still continues.
                                If Not TransJeDatum(DatStr, retDat, False) Then
                                    If Not TransJeCas(DatStr, retDat, False) Then
                                        mNotValid = True
                                    Else
                                        Zaznam.Cas = retDat
                                        ZaznamPS.Cas = retDat
                                    End If
                                Else
                                    Zaznam.Datum = retDat
                                    ZaznamPS.Datum = retDat
                                    mObsahuDoch = True
                                End If

                                ' If the first field was neither a date nor a time, mObsahuDoch is
                                ' still False, so this second field is tested as a date.
                                DatStr = Trim(mVstup(5 - DIF))

                                If mObsahuDoch Then
                                    If Not TransJeCas(DatStr, retDat, False) Then
                                        mNotValid = True
                                    Else
                                        Zaznam.Cas = retDat
                                        ZaznamPS.Cas = retDat
                                    End If
                                Else
                                    If Not TransJeDatum(DatStr, retDat, False) Then
                                        mNotValid = True
                                    Else
                                        Zaznam.Datum = retDat
                                        ZaznamPS.Datum = retDat
                                    End If
                                End If


                                ' The interruption mapping is searched with the trimmed, unpadded
                                ' seven-field values or the packed substrings. Only rows with EI
                                ' 'DS' count.
                                If mVstup.Length = 7 Then
                                    mRowMastPrer = gTablePrerusMaster.Select("EI='DS' AND Master='" & Trim(mVstup(0)) & "' AND Access='" & Trim(mVstup(1)) & "' AND Head='" & Trim(mVstup(2)) & "'")
                                    ZaznamPS.Master = Trim(mVstup(0))
                                    ZaznamPS.Access = Trim(mVstup(1))
                                    ZaznamPS.Snimac = Trim(mVstup(2))
                                ElseIf mVstup.Length = 5 Then
                                    mRowMastPrer = gTablePrerusMaster.Select("EI='DS' AND Master='" & Mid(mVstup(0), 1, 2) & "' AND Access='" & Mid(mVstup(0), 3, 2) & "' AND Head='" & Mid(mVstup(0), 5, 2) & "'")
                                    ZaznamPS.Master = Mid(mVstup(0), 1, 2)
                                    ZaznamPS.Access = Mid(mVstup(0), 3, 2)
                                    ZaznamPS.Snimac = Mid(mVstup(0), 5, 2)
                                End If

                                'TYPE
                                mFullTypeDB = Trim(mVstup(6 - DIF))
                                ' Strips the literal "type", "=" and spaces, so "type=05" becomes
                                ' "05". FullType keeps the raw text.
                                mTypeDB = Replace(mFullTypeDB, "type", "")
                                mTypeDB = Replace(mTypeDB, "=", "")
                                mTypeDB = Replace(mTypeDB, " ", "")
                                ZaznamPS.FullType = mFullTypeDB
                                ZaznamPS.Type = mTypeDB

                                ' With attendance by master switched off ("0"), only passages from
                                ' a mapped reader/access/head reach the attendance write.
                                If gParamXMLConfig.EvidDochMaster = "0" Then
                                    If mRowMastPrer.Length = 0 Then
                                        mZapis = False
                                    End If
                                End If
                                ' Master2Timeprox "0" blocks all attendance writes from this file.
                                ' Access-system rows can still be written below.
                                If gParamXMLConfig.Master2Timeprox = "0" Then
                                    mZapis = False
                                End If
                                If gParamXMLConfig.Master2Timeprox = "1" Then
                                    ' Only passage types 0, 00 or pass, compared
                                    ' case-insensitively, become attendance records. Every other
                                    ' type is blocked when Master2Timeprox is "1".
                                    If mFullTypeDB.ToUpper = UCase("type=0") Or mFullTypeDB.ToUpper = UCase("type=00") Or mFullTypeDB.ToUpper = UCase("type=pass") Then
                                        If mRowMastPrer.Length > 0 Then
                                            If mRowMastPrer(0)("KodPrerus") & "" <> "" Then
                                                Dim Prer As String = ""
                                                Dim Prer1 As String
                                                Dim Prer2 As String
                                                Prer1 = mRowMastPrer(0)("KodPrerus") & ""
                                                Prer = Prer1
                                                ' If a second code is mapped, the code toggles: when
                                                ' the card's last recorded interruption equals the
                                                ' first code, the second is used. For example, with
                                                ' codes IN/OT and last code IN, the record gets OT.
                                                If mRowMastPrer(0)("KodPrerus2") & "" <> "" Then
                                                    Prer2 = mRowMastPrer(0)("KodPrerus2")
                                                    ZistiPoslednePrerus(Zaznam.CisloKarty, Zaznam.Datum, Zaznam.Cas, DBConnPRI, DBConnSEC, mPosledneProvKod, mPosledneProvCas)
                                                    If mPosledneProvKod = Prer1 Then
                                                        Prer = Prer2
                                                    End If
                                                End If
                                                Zaznam.Prerusenie = Prer

                                            Else
                                                Zaznam.Prerusenie = ""
                                                Zaznam.KodSposobSnim = "P"
                                            End If
                                        Else
                                            ' Unmapped readers, and mapped ones without a code,
                                            ' produce a plain passage. The interruption code is
                                            ' empty and the capture method is "P".
                                            Zaznam.Prerusenie = ""
                                            Zaznam.KodSposobSnim = "P"
                                        End If
                                    Else
                                        mZapis = False
                                    End If
                                End If
                                ' Counts every line with a valid field count, even when its
                                ' date/time failed to parse or its write is blocked.
                                mPocetOk = mPocetOk + 1
                            Else
                                ' A non-separator line with a wrong field count is never written
                                ' as attendance. It can still reach the access-system write below
                                ' with an empty record.
                                mZapis = False
                            End If

                            ' The access-system row is written for every non-empty, non-separator
                            ' line when either switch is "1". This happens whatever mZapis or
                            ' mNotValid say.
                            If gParamXMLConfig.VerziaDB_PS = "1" Or gParamXMLConfig.Master2TabMaster = "1" Then
                                If mystr <> "" Then ' ak je MyStr prazdna tak sa nezapisuje
                                    ZapisDoDBPristupSystem(mystr, ZaznamPS, DBConnPRI, DBConnSEC)
                                End If
                            End If

                            If mZapis Then
                                If Not mNotValid Then
                                    ' ZoznamOsoby receives the employee's short name, or
                                    ' "Nepl.karta" for an unknown or duplicated card. The mail
                                    ' line below uses it.
                                    mRetZapis = ZapisDoDB(eTypTerminaluTMN.eMaster, mystr, Zaznam, ZoznamOsoby, DBConnPRI, DBConnSEC, mPovolPlanCDPRI, mPovolPlanCDSEC, mZoznamPlanPrichodPrerusPRI, mZoznamPlanPrichodPrerusSEC, False, "", "")
                                    ' -3 means the connection is gone, so the loop stops and the
                                    ' file is kept because mRetCode is not 0. -2 only logs this
                                    ' line to the master DB error file, and reading continues.
                                    If mRetZapis = -3 Then
                                        mRetCode = -3
                                        Exit While
                                    ElseIf mRetZapis = -2 Then
                                        ZapisChybnyVstupZapisuDoDB(eTypTerminalu.eMaster, mystr)
                                    End If
                                    ' Mail lines are collected only for non-external files and
                                    ' only when a mail recipient is configured.
                                    If Not ZExtSuboru Then
                                        If gParamXMLConfig.PrerMailMail <> "" Then

                                            mSendMail = False
                                            ' With PrerMailSN "1", a passage dated Saturday or
                                            ' Sunday qualifies regardless of the time window.
                                            If gParamXMLConfig.PrerMailSN = "1" Then
                                                If Zaznam.Datum.DayOfWeek = DayOfWeek.Saturday Or Zaznam.Datum.DayOfWeek = DayOfWeek.Sunday Then
                                                    mSendMail = True
                                                End If
                                            End If
                                            If Not mSendMail Then
                                                If gParamXMLConfig.PrerMailOd <> "" Then
                                                    Dim DD1 = CDate(gParamXMLConfig.PrerMailOd)
                                                    Dim DD2 = CDate(gParamXMLConfig.PrerMailDo)
                                                    ' A window whose start is later than its end wraps
                                                    ' past midnight. With 22:00 to 06:00, a 23:00
                                                    ' passage passes the first test and 05:00 passes the
                                                    ' second.
                                                    If DD1 > DD2 Then
                                                        If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) Or Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                            mSendMail = True
                                                        End If
                                                    Else
                                                        ' Normal window, both ends inclusive. With 08:00 to
                                                        ' 16:00, exactly 16:00 qualifies.
                                                        If Zaznam.Cas >= CDate(gParamXMLConfig.PrerMailOd) And Zaznam.Cas <= CDate(gParamXMLConfig.PrerMailDo) Then
                                                            mSendMail = True
                                                        End If
                                                    End If
                                                Else
                                                    ' With no start time configured, every passage
                                                    ' qualifies.
                                                    mSendMail = True
                                                End If
                                            End If
                                            If mSendMail Then
                                                mTypeStr = Zaznam.Prerusenie
                                                Select Case Zaznam.Prerusenie.ToUpper
                                                    Case "IN"
                                                    Case "OT"
                                                End Select
                                                ' Builds "name D.M H:MM code", with day and month
                                                ' not zero-padded. Entries are joined with ";".
                                                mFullTypeStr = ZoznamOsoby & " " & Zaznam.Datum.Day & "." & Zaznam.Datum.Month & " " & FormatHMM(Zaznam.Cas.Hour, Zaznam.Cas.Minute) & " " & mTypeStr
                                                If mZoznamOdcho = "" Then
                                                    mZoznamOdcho = mFullTypeStr
                                                Else
                                                    mZoznamOdcho = mZoznamOdcho & ";" & mFullTypeStr
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Lines whose date or time failed to parse go to the master
                                    ' format-error file and the dsVstupChyba table.
                                    ZapisChybnyFormatVstupu(eTypTerminalu.eMaster, mystr, DBConnPRI, DBConnSEC)
                                End If
                            End If
                        End If
                        Zaznam = Nothing

                        mystr = reader.ReadLine
                    End While
                Catch eOtvor As Exception
                    ' Any exception while reading ends the loop. mRetCode -2 then keeps the file
                    ' from being deleted.
                    mChybaMsg = "Pri načítavaní údajov zo súboru '" & SuborREP & "' došlo k chybe." & vbNewLine & vbNewLine & vbNewLine & "[" & eOtvor.Message & "]"
                    ZapisLogFile("#err(nrm1)# " & mChybaMsg, False, EventLogEntryType.Error, "")
                    mRetCode = -2
                Finally
                    If reader IsNot Nothing Then
                        reader.Close()
                    End If
                End Try
            End If

            ' The file is removed only after a fully successful pass. A read error or lost
            ' connection leaves it for a later run.
            If Not ZExtSuboru Then
                If mRetCode = 0 Then
                    ' The read-only flag is cleared first because the delete fails on read-only
                    ' files. A delete error is only logged here, and the existence check below
                    ' decides the result.
                    If File.Exists(SuborREP) Then
                        Try
                            'ak ma subor nastaveny priznak read-only, odstranime ho
                            If (File.GetAttributes(SuborREP) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                                File.SetAttributes(SuborREP, FileAttributes.Normal)
                            End If
                            ' Vymaz subor.
                            Kill(SuborREP)
                        Catch eOpen As Exception
                            mChybaMsg = eOpen.Message
                            ZapisLogFile("#err(xkm)# " & mChybaMsg, False, EventLogEntryType.Error, "")
                        End Try
                    End If
                    ' A file that still exists after the delete attempt returns -2 and logs the
                    ' last error text.
                    If File.Exists(SuborREP) Then
                        ZapisLogFile("#err(xrm)# - súbor '" & SuborREP & "' sa nepodarilo odstrániť." & mChybaMsg, False, EventLogEntryType.Error, "")
                        NacitanieRepMaster = -2
                        Exit Function
                    End If
                End If
            End If
        End If
        NacitanieRepMaster = mRetCode
    End Function

    ''' <summary>
    ''' Logs the bad line, appends it to Error.txt for internal terminals or ErrorMaster.txt for
    ''' others, then inserts it into dsVstupChyba. Only the primary connection is used. Errors
    ''' writing the text file are swallowed so the database insert is still tried.
    ''' </summary>
    Private Function ZapisChybnyFormatVstupu(ByVal TypTerm As eTypTerminalu, ByVal text As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection) As Boolean Implements IZapisVstupov.ZapisChybnyFormatVstupu
        Dim ErrorFile As TextWriter
        ZapisLogFile("CHYBA - chybne zaznamenané prerušenie v termináli - " & text, False, EventLogEntryType.Error, "")
        Try
            If TypTerm = eTypTerminalu.eInterny Then
                ErrorFile = File.AppendText(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "Error.txt")
            Else
                ErrorFile = File.AppendText(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ErrorMaster.txt")
            End If
            ErrorFile.WriteLine(text)
        Catch e1 As Exception
        Finally
            If ErrorFile IsNot Nothing Then
                ErrorFile.Close()
            End If
        End Try

        Dim mSQLstr As String
        Dim mChybaPri As Boolean
        Dim mExecute As SqlCommand
        Dim mChybaPom As String


        mChybaPom = ""
        mChybaPri = False
        mSQLstr = "INSERT INTO dsVstupChyba (VstupChText) VALUES (@VstupChText) "

        ' Returns True after a successful insert. An SQL or other error is logged with its number
        ' where available, and False is returned.
        mExecute = New SqlCommand(mSQLstr, DBConnPRI)

        mExecute.Parameters.AddWithValue("@VstupChText", text)

        Try
            mExecute.CommandTimeout = gParamXMLConfig.CmdTimeout
            mExecute.ExecuteNonQuery()
            mExecute = Nothing
            Return True

        Catch mSQLExcepZapPom As SqlException
            mChybaPri = True
            mChybaPom = mSQLExcepZapPom.Number & " - " & mSQLExcepZapPom.Message
        Catch mExcepZapPom As Exception
            mChybaPri = True
            mChybaPom = mExcepZapPom.Message
        End Try

        If mChybaPri Then
            Dim ChybaMsg As String
            ChybaMsg = "Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & mChybaPom & "]"
            ZapisLogFile("#err(ch)# " & mChybaPom, False, EventLogEntryType.Error, "")
            Return False
        Else
            mExecute = Nothing
        End If

    End Function

    ''' <summary>
    ''' Appends the raw line to ErrorDB.txt for internal terminals or ErrorMasterDB.txt for others,
    ''' in the application directory. A failure to write is logged rather than thrown.
    ''' </summary>
    Private Function ZapisChybnyVstupZapisuDoDB(ByVal TypTerm As eTypTerminalu, ByVal text As String) As Boolean Implements IZapisVstupov.ZapisChybnyVstupZapisuDoDB
        Dim ErrorFile As TextWriter
        Try
            If TypTerm = eTypTerminalu.eInterny Then
                ErrorFile = File.AppendText(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ErrorDB.txt")
            Else
                ErrorFile = File.AppendText(VratAdresarLomitko(AppDomain.CurrentDomain.BaseDirectory) & "ErrorMasterDB.txt")
            End If
            ErrorFile.WriteLine(text)
        Catch e1 As Exception
            ZapisLogFile("#err(ed)# " & e1.Message, False, EventLogEntryType.Error, "")
        Finally
            If ErrorFile IsNot Nothing Then
                ErrorFile.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Resolves the record to an employee and writes it to the database that employee belongs to.
    ''' It returns 0 or the writer's code. -3 and -2 come from a failed lookup, and -2 also replaces
    ''' a writer timeout that repeats after the retry.
    ''' </summary>
    Private Function ZapisDoDB(ByVal typTerminalu As eTypTerminaluTMN, ByVal riadok As String, ByVal zaznam As CZaznam, ByRef PriezMeno As String, ByRef DBConnPRI As SqlConnection, ByRef DBConnSEC As SqlConnection,
                               ByVal PlanCDpovolPRI As Boolean, ByVal PlanCDpovolSEC As Boolean, ByVal ZoznamPlanPrichodPrerusPRI As String, ByVal ZoznamPlanPrichodPrerusSEC As String,
                               ByVal CezSMS As Boolean, ByVal ZoznamKoniecZakPRI As String, ByVal ZoznamKoniecZakSEC As String) As Integer Implements IZapisVstupov.ZapisDoDB

        'PlanCDpovol - znamena ze zamestnanec ma povolene zapisy cez PlanQ 
        'ZoznamPlanPrichodPrerusPRI - zoznam zapisov cez PlanCD na priemysle
        'ZoznamPlanPrichodPrerusSEC - zoznam zapisov cez PlanCD na sekretariate


        Dim mSQLstr As String
        Dim mHodnota As String
        Dim dtZam As DataTable
        Dim mChybaMsg As String = ""
        Dim mChybaPom As String = ""
        Dim mRetCode As Integer = 0
        Dim DbConnPosledne As SqlConnection
        Try
            dtZam = New DataTable

            ' SMS entries are matched by phone number, and terminal entries by card number.
            If Not CezSMS Then
                mSQLstr = "SELECT dsZamestnanec.*, '' as DBCONN" & " FROM dsZamestnanec" & " WHERE CisloKartyZam = @Hodnota"
                mHodnota = zaznam.CisloKarty & ""
            Else
                mSQLstr = "SELECT dsZamestnanec.*, '' as DBCONN" & " FROM dsZamestnanec" & " WHERE Telefon = @Hodnota"
                mHodnota = zaznam.Telefon & ""
            End If

            ' The primary is always searched. DbConnPosledne follows whichever connection was
            ' tried last, so the error branch checks that connection's state.
            Dim mSQLDaP = New SqlDataAdapter(mSQLstr, DBConnPRI)
            DbConnPosledne = DBConnPRI
            mSQLDaP.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            mSQLDaP.SelectCommand.Parameters.AddWithValue("@Hodnota", mHodnota)
            mSQLDaP.Fill(dtZam)
            mSQLDaP.Dispose()

            ' Tags primary rows as "PRI" before the secondary fill. Any row still untagged
            ' afterwards must therefore come from the secondary.
            For m As Integer = 0 To dtZam.Rows.Count - 1
                dtZam.Rows(m)("DBCONN") = "PRI"
            Next

            ' Both results are appended into one table. A card present in both databases gives two
            ' rows and falls into the duplicate case below.
            If DBConnSEC IsNot Nothing Then
                DbConnPosledne = DBConnSEC
                Dim mSQLDaS = New SqlDataAdapter(mSQLstr, DBConnSEC)
                mSQLDaS.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                mSQLDaS.SelectCommand.Parameters.AddWithValue("@Hodnota", mHodnota)
                mSQLDaS.Fill(dtZam)
                mSQLDaS.Dispose()

                For m As Integer = 0 To dtZam.Rows.Count - 1
                    If dtZam.Rows(m)("DBCONN") & "" = "" Then
                        dtZam.Rows(m)("DBCONN") = "SEC"
                    End If
                Next
            End If
        Catch eNacitajSQL As SqlException
            mChybaMsg = eNacitajSQL.Number & " - " & eNacitajSQL.Message
        Catch eNacitaj As Exception
            mChybaMsg = eNacitaj.Message
        End Try

        If mChybaMsg <> "" Then
            ' DbConnPosledne holds the connection tried last. A missing or closed one returns -3,
            ' which stops the whole file. Any other lookup error returns -2, and the caller logs
            ' only that line.
            If DbConnPosledne Is Nothing Then
                Return -3
            ElseIf (DbConnPosledne.State <> ConnectionState.Open) Then
                Return -3
            Else
                Dim ChybaMsg As String
                ChybaMsg = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbNewLine & "[" & mChybaMsg & "]"
                ZapisLogFile("#err(lz)# " & ChybaMsg, False, EventLogEntryType.Error, "")
                Return -2
            End If
        End If

        'select zamestnanca podla hlavnej karty - hladame v databaze
        Select Case dtZam.Rows.Count
            ' Unknown card: writes the invalid-entry record, stores the line in the backup, and
            ' counts it as invalid.
            Case 0
                mRetCode = ZapisDBNeplatnyVstup(zaznam, DBConnPRI, DBConnSEC)

                ZapisDoBackupNeplKarta(riadok)
                PriezMeno = "Nepl.karta"
                mNeplatneKarty = mNeplatneKarty + 1

            ' Exactly one match: the personal number is copied into the record, and the DBCONN tag
            ' picks the connection and settings used.
            Case 1 '- zapisujeme standardny vstup
                Dim row As DataRow
                row = dtZam.Rows(0)
                zaznam.OsCislo = row("OsCislo") & ""
                ' Short name is the first letter of Meno, a dot, then Priezvisko.
                PriezMeno = Left(row("Meno"), 1) & "." & row("Priezvisko")

                ' Master passages use ZapisDBPlatnyVstup2 when attendance by master is switched
                ' on, and ZapisDBPlatnyVstup otherwise. Other terminal types always use
                ' ZapisDBPlatnyVstup.
                If typTerminalu = eTypTerminaluTMN.eMaster Then
                    If gParamXMLConfig.EvidDochMaster = "0" Then
                        If dtZam.Rows(0)("DBCONN") & "" <> "SEC" Then
                            mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                        Else
                            mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                        End If
                    Else
                        If dtZam.Rows(0)("DBCONN") & "" <> "SEC" Then
                            mRetCode = ZapisDBPlatnyVstup2(zaznam, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI)
                        Else
                            mRetCode = ZapisDBPlatnyVstup2(zaznam, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC)
                        End If
                    End If
                Else
                    If dtZam.Rows(0)("DBCONN") & "" <> "SEC" Then
                        mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                    Else
                        mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                    End If
                End If

                ' -99 signals a timeout. The write is retried once after 30 seconds, always
                ' through ZapisDBPlatnyVstup.
                If mRetCode = -99 Then
                    Thread.Sleep(30000)

                    'uz nezistujeme ci je Pri alebo Sec je to ten isty - uz sme to zistili
                    If dtZam.Rows(0)("DBCONN") & "" <> "SEC" Then
                        mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnPRI, PlanCDpovolPRI, ZoznamPlanPrichodPrerusPRI, ZoznamKoniecZakPRI)
                    Else
                        mRetCode = ZapisDBPlatnyVstup(typTerminalu, riadok, zaznam, PriezMeno, DBConnSEC, PlanCDpovolSEC, ZoznamPlanPrichodPrerusSEC, ZoznamKoniecZakSEC)
                    End If
                    ' A second timeout becomes -2. The caller then logs the line instead of
                    ' stopping the file.
                    If mRetCode = -99 Then
                        mRetCode = -2
                    End If
                End If

                ' Counts the card as valid even when the write returned an error code.
                mPlatneKarty = mPlatneKarty + 1
            ' Several employees share the card: only logged and counted as invalid. Nothing is
            ' written, and 0 is returned.
            Case Else
                ZapisLogFile("#err(dk)# Karta s číslom " & zaznam.CisloKarty & " je priradená " & dtZam.Rows.Count & " zamestnancom.", False, EventLogEntryType.Error, "")
                PriezMeno = "Nepl.karta"
                mNeplatneKarty = mNeplatneKarty + 1
        End Select
        dtZam = Nothing
        If mRetCode <> 0 Then
            Return mRetCode
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Inserts one access-system passage. Returns 0 on success, or immediately without writing when
    ''' no connection is given. On failure it logs the line and returns -3 for a closed connection,
    ''' -99 for a timeout message, and -2 otherwise.
    ''' </summary>
    Private Function ZapisDBPristupSystem(ByVal riadok As String, ByVal zaznamPS As CZaznamPS, ByRef DBConn As SqlConnection) As Integer
        Dim mSQLstr As String
        Dim mExecute As SqlCommand
        Dim mChybaPom As String = ""
        Dim mChybaPri As Boolean = False

        If DBConn Is Nothing Then
            Return 0
        End If
        mSQLstr = "INSERT INTO psVstupPS (OsCislo, Master, Access, Snimac, KartaZam, VstupDat, VstupCas, Type, FullType ) VALUES " &
                  " (@OsCislo, @Master, @Access, @Snimac, @KartaZam, @VstupDat, @VstupCas, @Type, @FullType) "

        mExecute = New SqlCommand(mSQLstr, DBConn)

        ' A missing personal number or card number is sent as database NULL, not as an empty
        ' string.
        If zaznamPS.OsCislo Is Nothing Then
            mExecute.Parameters.AddWithValue("@OsCislo", DBNull.Value)
        Else
            mExecute.Parameters.AddWithValue("@OsCislo", zaznamPS.OsCislo)
        End If

        mExecute.Parameters.AddWithValue("@Master", zaznamPS.Master)
        mExecute.Parameters.AddWithValue("@Access", zaznamPS.Access)
        mExecute.Parameters.AddWithValue("@Snimac", zaznamPS.Snimac)
        If zaznamPS.CisloKarty Is Nothing Then
            mExecute.Parameters.AddWithValue("@KartaZam", DBNull.Value)
        Else
            mExecute.Parameters.AddWithValue("@KartaZam", zaznamPS.CisloKarty)
        End If
        mExecute.Parameters.AddWithValue("@VstupDat", zaznamPS.Datum)
        ' OnlyTimeDB converts the passage time before it goes into the separate time column, while
        ' the date goes into VstupDat.
        mExecute.Parameters.AddWithValue("@VstupCas", OnlyTimeDB(zaznamPS.Cas))
        ' For a String, comparing to Nothing is also true for "", so an empty type is stored as
        ' NULL.
        If zaznamPS.Type = Nothing Then
            mExecute.Parameters.AddWithValue("@Type", DBNull.Value)
        Else
            mExecute.Parameters.AddWithValue("@Type", zaznamPS.Type)
        End If
        mExecute.Parameters.AddWithValue("@FullType", zaznamPS.FullType)

        Try
            mExecute.CommandTimeout = gParamXMLConfig.CmdTimeout
            mExecute.ExecuteNonQuery()
            mExecute = Nothing
            Return 0

        Catch mSQLExcepZapPom As SqlException
            mChybaPri = True
            mChybaPom = mSQLExcepZapPom.Number & " - " & mSQLExcepZapPom.Message
        Catch mExcepZapPom As Exception
            mChybaPri = True
            mChybaPom = mExcepZapPom.Message
        End Try

        mExecute = Nothing
        If mChybaPri Then
            ZapisLogFile("#err(pvps)# [" & riadok & "]" & mChybaPom, False, EventLogEntryType.Error, "")
            If DBConn Is Nothing Then
                Return -3
            ElseIf (DBConn.State = ConnectionState.Closed) Then
                Return -3
            ElseIf InStr(mChybaPom.ToUpper, "TIMEOUT EXPIRED") > 0 Then
                Return -99
            Else
                Dim ChybaMsg As String
                ChybaMsg = "Chyba pri zápise údajov do databázy!" & vbNewLine & "[" & mChybaPom & "]" & vbNewLine & "[" & riadok & "]"
                Return -2
            End If
        End If
    End Function

End Class
