' Writes per-terminal card files from a table of valid cards and an employee table: saldo.dat for
' Timeprox terminals and cards.dat for Master terminals. Each file writer walks the card rows,
' keeps those assigned to the given terminal, and calls a row builder that formats one line using
' widths from gParamXMLConfig. The saldo writer can also mark a random daily sample of cards. That
' sample is kept across calls of the same day in dated files under the InspectedCards folder, and
' the first call of the day decides it. Both writers log the file path and line count; on error
' they show a message box and return False.
Imports System.IO
Imports System.Data.SqlClient


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes saldo.dat for one Timeprox terminal, returns True on success, and puts the path
    ''' chosen by VratDirFile into NazovSuboru. Each TablePlatKarta row that passes the terminal
    ''' filter becomes one line from VytvorRiadokTimeproxPreSaldo, and the file is padded with
    ''' zero-card lines up to the configured KARTY count. An empty IDSnimac takes every card
    ''' unfiltered. Marked cards get their Tsaldo changed in the caller's TablePlatKarta row itself,
    ''' so the change stays in that table after the call.
    ''' </summary>
    Private Function VytvorSuborTimeproxSALDO(ByVal IDSnimac As String, ByVal TableZam As DataTable, ByVal TablePlatKarta As DataTable, ByRef NazovSuboru As String, ByVal PocetZnKarty As Integer, ByVal TableKartaZarad As DataTable, Optional ByVal ExtDirectory As String = "") As Boolean
        Dim objStreamWriter As StreamWriter
        Dim sMessage As String
        Dim sMessage1 As String
        Dim sMessage2 As String

        Dim dr As DataRow
        Dim s As String

        Dim bolaChyba As Boolean
        Dim pol() As String
        Dim dr1() As DataRow
        Dim pole() As String
        Dim i As Integer
        Dim n As String
        Dim KodOrg As String

        ' True only on the first call of a day, when positions are drawn; later calls match by
        ' card number instead.
        Dim sUseInspectedCards As Boolean
        ' prinsp holds either drawn row positions (Integers) or card numbers read from today's
        ' file (Strings); ok holds card numbers from today's OK file, which are never marked.
        Dim prinsp As New ArrayList()
        Dim ok As New ArrayList()
        Dim r1 As Random


        ' InspectedCards is how many positions to draw per day; zero or less turns the whole
        ' marking off.
        If gParamXMLConfig.InspectedCards > 0 Then
            If Not System.IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\InspectedCards") Then
                Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\InspectedCards")
            End If

            ' The existence of today's yyyyMMdd.txt decides whether this is the first call of the
            ' day. The file is only created further down when a drawn card is actually written, so
            ' if no drawn position passes the terminal filter, the next call that day draws again.
            If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & ".txt") Then
                r1 = New Random()
                For i = 0 To gParamXMLConfig.InspectedCards - 1
                    ' Draws 1-based row positions from 1 to Rows.Count; the upper bound of
                    ' Random.Next is exclusive. The same position can be drawn twice. On
                    ' the first call of a day prinsp therefore holds Integers, which are matched
                    ' against ii below.
                    prinsp.Add(r1.Next(1, TablePlatKarta.Rows.Count() + 1))
                Next
                sUseInspectedCards = True
            Else
                ' Lines have the form position-card - surname name. Splitting on "-" gives three
                ' parts only when a name followed: "5-1234 - Novak Jan" gives "5", "1234 ", "
                ' Novak Jan", and the trimmed "1234" is kept. A line "5-" gives two parts and is
                ' skipped. A read error is only logged, and the method goes on with what was read.
                Dim objReader As New StreamReader(System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & ".txt")
                Try
                    Do
                        s = objReader.ReadLine
                        If s IsNot Nothing Then
                            pol = Split(s, "-")
                            If pol.Length > 2 Then
                                prinsp.Add(Trim(pol(1)))
                            End If
                        End If
                    Loop Until s Is Nothing
                Catch ex As System.Exception
                    Dim msgE = "Chyba pri nacitani údajov súboru " & System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & ".txt" & ChrW(13) & ChrW(10) & "[" & ex.Message & "]"
                    ZapisDoProtokolSuboru("#err(wric1)# " & msgE, "", False)
                Finally
                    If Not objReader Is Nothing Then objReader.Close()
                End Try
            End If

            ' The OK file lists one card number per line; these cards are skipped when marking on
            ' later calls.
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & "OK.txt") Then
                Dim objReader As New StreamReader(System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & "OK.txt")
                Try
                    Do
                        s = objReader.ReadLine
                        If s IsNot Nothing Then
                            ok.Add(Trim(s))
                        End If
                    Loop Until s Is Nothing
                Catch ex As System.Exception
                    Dim msgE = "Chyba pri nacitani údajov súboru " & System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & "OK.txt" & ChrW(13) & ChrW(10) & "[" & ex.Message & "]"
                    ZapisDoProtokolSuboru("#err(wric2)# " & msgE, "", False)
                Finally
                    If Not objReader Is Nothing Then objReader.Close()
                End Try
            End If
        End If

        ' A string of PocetZnKarty zeros, used below to left-pad card numbers.
        For i = 0 To PocetZnKarty - 1
            sMessage1 += "0"
        Next


        Try
            Dim PocetZam As Integer = 0
            NazovSuboru = VratDirFile(eTypTerminalu.eTimeprox, "saldo.dat", IDSnimac, ExtDirectory, "", "")
            objStreamWriter = New StreamWriter(NazovSuboru)
            Dim iRiadok As Integer
            ' SALDODAT format, defaulting to "KNB" when no single config row matches the terminal;
            ' its second and third characters pick the columns in VytvorRiadokTimeproxPreSaldo.
            Dim s1 As String = "KNB"

            Dim RS As Boolean
            ' The terminal is found by INTCLOCK or CLOCK depending on UseInternalClock. Only an
            ' exact single match supplies KARTY and SALDODAT; otherwise there is no line limit and
            ' s1 keeps its default.
            If gParamXMLConfig.UseInternalClock = "1" Then
                dr1 = gTableConfigT.Select("INTCLOCK='" & IDSnimac & "'")
            Else
                dr1 = gTableConfigT.Select("CLOCK='" & IDSnimac & "'")
            End If
            If dr1.Length = 1 Then
                Dim pocSaldo As String = dr1(0).Item("KARTY")
                ' A non-numeric KARTY leaves PocetZam at 0, meaning no limit and no padding lines.
                If IsNumeric(pocSaldo) Then
                    PocetZam = CInt(pocSaldo)
                End If
                s1 = dr1(0).Item("SALDODAT")
            End If

            iRiadok = 0
            ' 1-based position of the row in TablePlatKarta. It advances for every row, filtered
            ' or not, so drawn positions refer to the table and not to written lines.
            Dim ii As Integer = 1
            For Each dr In TablePlatKarta.Rows
                If IDSnimac = "" Then
                    RS = True
                Else
                    RS = False
                    n = Trim(dr.Item("TCisloKart"))
                    ' A non-numeric card number leaves RS False, so such cards are never written
                    ' for a named terminal.
                    If IsNumeric(n) Then
                        If PocetZnKarty > gParamXMLConfig.CardNum Then
                            ' Pads only when PocetZnKarty exceeds CardNum: with PocetZnKarty 10,
                            ' "12345" becomes "0000012345" before the TableZam lookup.
                            n = Strings.Right(sMessage1 + n, PocetZnKarty)
                        End If
                        ' The employee must have a KodOrg whose single TableKartaZarad row lists
                        ' this terminal in ZoznamTerm, compared exactly without trimming. A
                        ' missing employee, an empty KodOrg, or zero or several rows excludes the
                        ' card.
                        If gParamXMLConfig.VerziaDB_TO = "1" Then
                            dr1 = TableZam.Select("CisloKartyZam='" & n & "'")
                            If dr1.Length > 0 Then
                                KodOrg = dr1(0).Item("KodOrg") & ""
                                If KodOrg = "" Then
                                    RS = False
                                Else
                                    dr1 = TableKartaZarad.Select("KodOrg='" & KodOrg & "'")
                                    If dr1.Length = 1 Then
                                        Dim A() As String = Split(dr1(0).Item("ZoznamTerm") & "", ",")
                                        For Each i1 As String In A
                                            If i1 = IDSnimac Then
                                                RS = True
                                                Exit For
                                            End If
                                        Next
                                    ElseIf dr1.Length > 1 Then
                                        'chyba viacero org
                                    End If
                                End If
                            End If
                        Else
                            ' The first "|" part of zaradenie is a comma list of terminals. An
                            ' empty list or a missing employee includes the card unless
                            ' UploadSetClock is "1".
                            dr1 = TableZam.Select("CisloKartyZam ='" & n & "'")
                            If dr1.Length > 0 Then
                                pole = Split(dr1(0).Item("zaradenie") & "", "|")
                                If pole(0) = "" Then
                                    If gParamXMLConfig.UploadSetClock = "1" Then
                                        RS = False
                                    Else
                                        RS = True
                                    End If
                                Else
                                    pol = Split(pole(0), ",")
                                    If pol.Length > 0 Then
                                        For i = 0 To pol.Length - 1
                                            ' Compares only the last two characters after
                                            ' prefixing a zero, so "3" matches terminal "03", and
                                            ' "103" also matches "3".
                                            If Strings.Right("0" & Trim(pol(i)), 2) = Strings.Right("0" & IDSnimac, 2) Then
                                                RS = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Else
                                If gParamXMLConfig.UploadSetClock = "1" Then
                                    RS = False
                                Else
                                    RS = True
                                End If
                            End If
                        End If
                    End If


                End If
                If RS Then
                    If gParamXMLConfig.InspectedCards > 0 Then
                        If sUseInspectedCards Then
                            ' On the first call a drawn position is marked and recorded in today's
                            ' file, so later calls find it by card number.
                            If prinsp.Contains(ii) Then
                                REM nechame ako vstup do saldo.dat
                                Dim t As String
                                ' Pads with 20 spaces and keeps 15 characters, so "=" always lands
                                ' at character 16: "Saldo 12:30" becomes "Saldo 12:30    =". The
                                ' change is written into the DataRow, so it reaches the line built
                                ' below.
                                t = dr("Tsaldo") & "                    "
                                dr("Tsaldo") = Mid(t, 1, 15) & "="


                                ' Opened in append mode once per marked card; the first write
                                ' creates the file.
                                Dim objwriter As New StreamWriter(System.Windows.Forms.Application.StartupPath & "\InspectedCards\" & Format$(Date.Today(), "yyyyMMdd") & ".txt", True)
                                Try
                                    Dim dr3 As DataRow()
                                    ' Repeats the zero padding used by the terminal filter so the
                                    ' employee lookup finds the same row.
                                    n = Trim(dr.Item("TCisloKart"))
                                    If IsNumeric(n) AndAlso PocetZnKarty > gParamXMLConfig.CardNum Then
                                        n = Strings.Right(sMessage1 + n, PocetZnKarty)
                                    End If
                                    dr3 = TableZam.Select("CisloKartyZam='" & n & "'")

                                    t = ""
                                    If dr3.Length > 0 Then
                                        t = Trim(dr.Item("TCisloKart")) & " - " & dr3(0).Item("Priezvisko") & " " & dr3(0).Item("Meno")
                                    End If
                                    ' With no employee found t stays empty and the line is just
                                    ' position and "-", which the reader above skips on later
                                    ' calls.
                                    objwriter.WriteLine(ii & "-" & t)
                                Catch Ex As System.Exception
                                    Dim msgE = "Chyba pri zápise údajov do súboru InspectedCards." & ChrW(13) & ChrW(10) & "[" & Ex.Message & "]"
                                    ZapisDoProtokolSuboru("#err(wric)# " & msgE, "", False)
                                Finally
                                    If Not objwriter Is Nothing Then objwriter.Close()
                                End Try

                            End If


                        Else
                            ' Later calls mark a card only if today's file lists it and the OK
                            ' file does not, comparing trimmed card numbers as strings.
                            If Not ok.Contains(Trim(dr.Item("TCisloKart"))) Then
                                If prinsp.Contains(Trim(dr.Item("TCisloKart"))) Then
                                    Dim t As String
                                    t = dr("Tsaldo") & "                    "
                                    dr("Tsaldo") = Mid(t, 1, 15) & "="
                                End If
                            End If
                        End If

                    End If

                    ' iRiadok counts written lines for both the KARTY limit and the log entry.
                    iRiadok = iRiadok + 1
                    sMessage = VytvorRiadokTimeproxPreSaldo(dr, s1)
                    objStreamWriter.WriteLine(sMessage)
                End If
                ' Stops once KARTY lines are written, so cards beyond that count are left out.
                ' A PocetZam of 0 sets no limit.
                If PocetZam > 0 AndAlso iRiadok = PocetZam Then
                    Exit For
                End If
                ii = ii + 1
            Next
            ' Fills up to KARTY with placeholder lines whose card field is all zeros: with KARTY
            ' 50 and 47 cards written, three such lines are added.
            While iRiadok < PocetZam
                sMessage = VytvorRiadokTimeproxPreSaldo(Nothing, s1)
                objStreamWriter.WriteLine(sMessage)
                iRiadok = iRiadok + 1
            End While
            ' Logs the path and the line count, padding lines included.
            ZapisDoProtokolSuboru(VratSuborCesty(NazovSuboru) & " - " & CStr(iRiadok), "", False)
        Catch Ex As Exception
            ' Any exception, including a failed open of the output file, lands here; the message
            ' box and log entry follow only after Finally has closed the writer.
            sMessage = "Chyba pri zápise údajov zo súboru." & ChrW(13) & ChrW(10) & "[" & Ex.Message & "]"
            sMessage2 = Ex.Message
            bolaChyba = True
        Finally
            If Not objStreamWriter Is Nothing Then objStreamWriter.Close()
            TableZam = Nothing
        End Try
        If bolaChyba Then
            MessageBox.Show(sMessage, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ZapisDoProtokolSuboru("#err(wr)# " & sMessage2, "", False)
            VytvorSuborTimeproxSALDO = False
        Else
            VytvorSuborTimeproxSALDO = True
        End If
    End Function

    ''' <summary>
    ''' Builds one saldo.dat line from a TablePlatKarta row, or a zero-card placeholder when dr is
    ''' Nothing. The card number comes first, padded with spaces or cut to CardNum characters. The
    ''' columns after it, each preceded by ";", are chosen by characters 2 and 3 of FormatSaldoDat,
    ''' so a one-character format yields the card number only.
    ''' </summary>
    Private Function VytvorRiadokTimeproxPreSaldo(ByVal dr As DataRow, FormatSaldoDat As String) As String
        Dim s As String = ""
        Dim CisloKarty As String = ""
        Dim Saldo As String = ""
        Dim sSaldo As String = ""
        Dim parts As String()
        Dim i As Integer


        ' A placeholder line gets CardNum zeros here and blank other fields.
        For i = 1 To gParamXMLConfig.CardNum
            If dr IsNot Nothing Then
                s = s & " "
            Else
                s = s & "0"
            End If
        Next

        ' Name and Saldo set the fixed widths of the Tzam and Tsaldo fields; the Mid calls below
        ' pad each value with spaces and cut it to that width.
        For i = 1 To gParamXMLConfig.Name
            CisloKarty = CisloKarty & " "
            sSaldo = sSaldo & " "
        Next

        For i = 1 To gParamXMLConfig.Saldo
            Saldo = Saldo & " "
        Next

        If dr IsNot Nothing Then
            s = Mid(dr.Item("TCisloKart") & s, 1, gParamXMLConfig.CardNum)
            CisloKarty = Mid(dr.Item("Tzam") & CisloKarty, 1, gParamXMLConfig.Name)

            Saldo = Mid(dr.Item("Tsaldo") & Saldo, 1, gParamXMLConfig.Saldo)
            ' Splits the trimmed saldo on single spaces and keeps what follows the first word:
            ' "Saldo 12:30" gives "12:30". Only two or three parts are used. Any other count, such
            ' as runs of inner spaces, leaves sSaldo blank and then empty.
            parts = Split(Trim(Saldo), " ")
            If parts.Length = 2 Then
                sSaldo = parts(1)
            ElseIf parts.Length = 3 Then
                sSaldo = parts(1) & " " & parts(2)
            End If
            If Trim(sSaldo) = "" Then
                sSaldo = ""
            End If
            ' The combined field is the first word of Tzam, padded and cut so that it, a space and
            ' sSaldo fill exactly Name characters. With Name 16, Tzam "Novak Jan" and sSaldo
            ' "12:30": 16 - 6 = 10 characters "Novak     ", a space, then "12:30". sSaldo must be
            ' shorter than Name, or the Mid length turns negative and it throws.
            Dim vel As Integer = Len(sSaldo)
            Dim lll As Integer = vel + 1
            Dim pom As String
            pom = CisloKarty
            If InStr(pom, " ") > 0 Then
                pom = Mid(pom, 1, InStr(pom, " ") - 1)
            End If
            Dim e As String
            For i = 1 To gParamXMLConfig.Name
                e = e + " "
            Next
            pom = pom + e
            sSaldo = Mid(pom, 1, gParamXMLConfig.Name - lll) & " " & sSaldo
        End If


        Dim sMessage As String
        sMessage = s
        ' Character 2 "N" appends the padded Tzam field and "M" the combined name-and-saldo field;
        ' character 3 "B" appends the full padded Tsaldo. The default "KNB" yields
        ' card;Tzam;Tsaldo.
        If Len(FormatSaldoDat) > 1 Then
            If Mid(FormatSaldoDat, 2, 1) = "N" Then
                sMessage = sMessage & ";" & CisloKarty
            ElseIf Mid(FormatSaldoDat, 2, 1) = "M" Then
                sMessage = sMessage & ";" & sSaldo
            End If
        End If
        If Len(FormatSaldoDat) > 2 Then
            If Mid(FormatSaldoDat, 3, 1) = "B" Then
                sMessage = sMessage & ";" & Saldo
            End If
        End If

        VytvorRiadokTimeproxPreSaldo = sMessage
    End Function

    ''' <summary>
    ''' Builds one cards.dat line for a Master terminal, or an empty string when the card must be
    ''' left out. Fixed access, antipassback, count, PIN and expiry values are joined with MDZ
    ''' separators after the card number and a time zone group of 32 slots.
    ''' </summary>
    Private Function VytvorRiadokMasterPreCards(ByVal dr As DataRow, ByVal IDSnimac As String, ByVal tZam As DataTable, ByVal tZamPreddef As DataTable, ByVal tZamInd As DataTable, ByVal tTimezone As DataTable, ByVal tPreddefPasma As DataTable) As String
        Dim s As String = ""
        Dim dr1() As DataRow
        Dim IDDEF As Integer
        Dim i As Integer
        Dim PIN As String = "9857"
        Dim Expire As String = "31/12/50"
        Dim ExpireTime As String = "23:59"
        Dim pom As String
        Dim Access As String = "1"
        Dim Antipassback As String = "0"
        Dim Count As String = "0"
        Dim Time_Zone_Group As String
        Dim PovolY As Boolean
        Dim AktPasco As Integer
        Dim lNaPriechod As Boolean

        ' The card field is padded with spaces or cut to CardNum; the employee lookup below uses
        ' this padded value.
        For i = 1 To gParamXMLConfig.CardNum
            If dr IsNot Nothing Then
                s = s & " "
            Else
                s = s & "0"
            End If
        Next
        If dr IsNot Nothing Then
            s = Mid(dr.Item("TCisloKart") & s, 1, gParamXMLConfig.CardNum)
        End If

        PovolY = False
        ' The card is written only if exactly one employee and exactly one psZamPreddef row match;
        ' otherwise PovolY stays False and the empty string is returned.
        If gParamXMLConfig.VerziaDB_PS = "1" Then
            dr1 = tZam.Select("CisloKartyZam='" & s & "'")
            If dr1.Length = 1 Then
                dr1 = tZamPreddef.Select("OsCislo='" & dr1(0).Item("OsCislo") & "'")
                If dr1.Length() = 1 Then
                    AktPasco = 1
                    PovolY = True
                    lNaPriechod = False
                    IDDEF = dr1(0).Item("IDDEF")
                    ' IDDEF -1 takes the TZ value of the single psZamInd row for this terminal and
                    ' person, plus a space. With no single row, all 32 slots are "0". Either way
                    ' this path keeps the card.
                    If IDDEF = -1 Then
                        dr1 = tZamInd.Select("IDMaster='" & IDSnimac & "' AND OsCislo='" & dr1(0).Item("OsCislo") & "'")
                        If dr1.Length() = 1 Then
                            Time_Zone_Group = dr1(0).Item("TZ") & " "
                        Else
                            Time_Zone_Group = VytvorTime_Zone_Group("0")
                        End If
                    Else

                        ' Even positions 0 to 62 hold the 32 slots and odd positions a space. Slot
                        ' AktPasco 1 to 32 looks up psPreddefPasma with Access "01" to "32" and
                        ' takes PCZona from the linked psTimezone row. When either lookup doesn't
                        ' give exactly one row, the slot is "0".
                        i = 0
                        Do
                            Dim pom1 As String
                            pom1 = "0"
                            If i / 2 = i \ 2 Then
                                dr1 = tPreddefPasma.Select("IDMaster='" & IDSnimac & "' AND Access='" & Strings.Right("0" & AktPasco, 2) & "' AND IDDEF=" & IDDEF)
                                If dr1.Length() = 1 Then
                                    dr1 = tTimezone.Select("IDTZ=" & dr1(0).Item("IDTZ"))
                                    If dr1.Length = 1 Then
                                        pom1 = dr1(0).Item("PCZona")
                                        If pom1 <> "0" Then
                                            lNaPriechod = True
                                        End If
                                    End If
                                End If
                                Time_Zone_Group = Time_Zone_Group + pom1
                                AktPasco = AktPasco + 1
                            Else
                                Time_Zone_Group = Time_Zone_Group + " "
                            End If
                            i = i + 1
                        Loop While i <= 63

                        ' A predefined set whose slots are all "0" leaves the card out.
                        If lNaPriechod = False Then
                            PovolY = False
                        End If
                    End If
                End If
            End If
        Else
            ' Without VerziaDB_PS every card is written, with all 32 slots set to "1".
            PovolY = True
            Time_Zone_Group = VytvorTime_Zone_Group("1")
        End If

        If PovolY = True Then
            pom = s & MDZ(11) & Access & MDZ(9) & Antipassback & MDZ(8) & Count & MDZ(3) & Time_Zone_Group
            pom = pom & MDZ(2) & PIN & MDZ(8) & Expire & MDZ(2) & ExpireTime
            VytvorRiadokMasterPreCards = pom
        Else
            VytvorRiadokMasterPreCards = ""
        End If

    End Function

    ''' <summary>
    ''' Returns 32 copies of p, each followed by a space: 64 characters for a one-character p.
    ''' </summary>
    Private Function VytvorTime_Zone_Group(Optional ByVal p As String = "1") As String
        Dim i As Integer = 0
        Dim pom As String
        Do
            If i / 2 = i \ 2 Then
                pom = pom + p
            Else
                pom = pom + " "
            End If
            i = i + 1
        Loop While i <= 63
        VytvorTime_Zone_Group = pom
    End Function

    Private Function VytvorRiadokMasterPreCardsHlav(ByVal Riadok As Integer) As String
        Select Case Riadok
            Case 1
                VytvorRiadokMasterPreCardsHlav = "#Card_Number  Type      Code_Req  Cap-  Time_Zone_Group_numbers(32)                                       PIN/Count   Expire    Expire"
            Case 2
                VytvorRiadokMasterPreCardsHlav = "#BCD-7        0d/1r/2c    0no/1   ture  1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2   BCD4/Bin    Date      Time"
            Case 3
                VytvorRiadokMasterPreCardsHlav = ""
        End Select
    End Function

    ''' <summary>
    ''' Writes cards.dat for one Master terminal, returns True on success, and puts the path into
    ''' NazovSuboru. The four ps tables are read only when VerziaDB_PS is "1", the only case in
    ''' which VytvorRiadokMasterPreCards uses them.
    ''' </summary>
    Private Function VytvorSuborMasterCARDS(ByVal IDSnimac As String, ByVal TableZam As DataTable, ByVal TablePlatKarta As DataTable, ByRef NazovSuboru As String, ByVal DBConnPRI As SqlConnection) As Boolean
        Dim objStreamWriter As StreamWriter
        Dim sMessage As String
        Dim sMessage2 As String

        Dim dr As DataRow
        Dim s As String

        Dim bolaChyba As Boolean
        Dim pol() As String
        Dim dr1() As DataRow
        Dim pole() As String
        Dim i As Integer

        Dim tZamPreddef As DataTable
        Dim tZamInd As DataTable
        Dim tTimezone As DataTable
        Dim tPreddefPasma As DataTable
        Dim sSQL As String

        Try
            If gParamXMLConfig.VerziaDB_PS = "1" Then
                sSQL = "select * from psTimezone"
                DBRead2Datatable(DBConnPRI, sSQL, tTimezone)
                sSQL = "select * from psPreddefPasma"
                DBRead2Datatable(DBConnPRI, sSQL, tPreddefPasma)
                sSQL = "select * from psZamPreddef"
                DBRead2Datatable(DBConnPRI, sSQL, tZamPreddef)
                sSQL = "select * from psZamInd"
                DBRead2Datatable(DBConnPRI, sSQL, tZamInd)
            End If

            Dim PocetZam As Integer = 0
            NazovSuboru = VratDirFile(eTypTerminalu.eMaster, "cards.dat", IDSnimac, "", "", "")
            objStreamWriter = New StreamWriter(NazovSuboru)

            ' The three header lines are written before any card, even when TablePlatKarta is
            ' Nothing.
            s = VytvorRiadokMasterPreCardsHlav(1)
            objStreamWriter.WriteLine(s)
            s = VytvorRiadokMasterPreCardsHlav(2)
            objStreamWriter.WriteLine(s)
            s = VytvorRiadokMasterPreCardsHlav(3)
            objStreamWriter.WriteLine(s)

            Dim RS As Boolean
            If Not TablePlatKarta Is Nothing Then
                For Each dr In TablePlatKarta.Rows
                    ' This filter differs from the saldo one. An empty terminal list includes the
                    ' card, an employee missing from TableZam excludes it, and list entries must
                    ' equal IDSnimac exactly after trimming.
                    If IDSnimac = "" Then
                        RS = True
                    Else
                        RS = False
                        dr1 = TableZam.Select("CisloKartyZam ='" & Trim(dr.Item("TCisloKart") & "'"))
                        If dr1.Length > 0 Then
                            pole = Split(dr1(0).Item("zaradenie") & "", "|")
                            If pole(0) = "" Then
                                RS = True
                            Else
                                pol = Split(pole(0), ",")
                                If pol.Length > 0 Then
                                    For i = 0 To pol.Length - 1
                                        If Trim(pol(i)) = IDSnimac Then
                                            RS = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                    If RS Then
                        s = VytvorRiadokMasterPreCards(dr, IDSnimac, TableZam, tZamPreddef, tZamInd, tTimezone, tPreddefPasma)
                        ' Cards for which the builder returns an empty string are dropped and not
                        ' counted, so PocetZam is the number of cards actually written.
                        If s <> "" Then
                            objStreamWriter.WriteLine(s)
                            PocetZam = PocetZam + 1
                        End If
                    End If
                Next
            End If
            ZapisDoProtokolSuboru(VratSuborCesty(NazovSuboru) & " - " & CStr(PocetZam), "", False)
        Catch Ex As Exception
            sMessage = "Chyba pri zápise údajov do súboru." & ChrW(13) & ChrW(10) & "[" & Ex.Message & "]"
            sMessage2 = Ex.Message
            bolaChyba = True
        Finally
            If Not objStreamWriter Is Nothing Then objStreamWriter.Close()
            TableZam = Nothing
        End Try
        If bolaChyba Then
            MessageBox.Show(sMessage, "ZaltaZo", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ZapisDoProtokolSuboru("#err(wrm)# " & sMessage2, "", False)
            VytvorSuborMasterCARDS = False
        Else
            VytvorSuborMasterCARDS = True
        End If
    End Function


    ''' <summary>
    ''' All path helpers build locations under the application's startup folder.
    ''' </summary>
    Private Function PFVratTransDat() As String
        PFVratTransDat = Application.StartupPath & "\ZberPF\trans.dat"
    End Function
    Private Function PFVratTransXDat() As String
        PFVratTransXDat = Application.StartupPath & "\ZberPF\transx.dat"
    End Function
    Private Function Net2VratNet2CommExe() As String
        Net2VratNet2CommExe = IO.Path.Combine(Application.StartupPath, "Net2", "Net2Comm.exe")
    End Function
    Private Function Net2VratNet2CommErr() As String
        Net2VratNet2CommErr = Application.StartupPath & "\Net2\Net2Comm.err"
    End Function
    Private Function Net2VratNet2CommRep() As String
        Net2VratNet2CommRep = Application.StartupPath & "\Net2\Net2Comm.rep"
    End Function
    ''' <summary>
    ''' Ends with a directory separator so a file name can be appended directly.
    ''' </summary>
    Private Function Net2VratNet2CommDir() As String
        Net2VratNet2CommDir = IO.Path.Combine(Application.StartupPath, "Net2") & IO.Path.DirectorySeparatorChar
    End Function
    Private Function Net2VratNet2CommUsers() As String
        Net2VratNet2CommUsers = Application.StartupPath & "\Net2\Users.txt"
    End Function

End Class
