' Helpers for a workforce-tracking library: reading the database server's clock, rounding
' decimals, converting short dates, stripping Slovak and Czech diacritics, computing
' plan-fulfilment percentages, finding an employee's work calendar and translating interface texts
' through a loaded dictionary. Some calls chain inside the file: ZapisDBLog takes its timestamp
' from ServerDatumCas and passes the text through ZhodenieDiak before building a checksum.
' HSPlneniePlanu rounds its result with zaokruhlenie2, and VratDochPopisChyby translates each
' message through PrelozTextSlovnik. The instance methods depend on Nastavenia, DBConnection and
' dsSlovnik being set up on the CGlobalLibrary instance first.
Imports System
Imports System.Data
Imports System.IO
Imports System.Windows.Forms

Partial Public Class CGlobalLibrary

    ''' <summary>
    ''' Key handed to Crypto in ZapisDBLog to encrypt the log checksum; stored KSLog values were
    ''' produced with it.
    ''' </summary>
    Private Const cKYEL As String = "%8+ln31xfe1&89ke"

    '-------------------------------------------------------------------------------
    ' Globalne funkcie
    '-------------------------------------------------------------------------------

    Public Shared Function ServerDatumCas(ByVal conn As CDBConnection) As DateTime

        ' Starts with the local clock so that a fallback value exists if the server query fails.
        Dim dtAkt As DateTime = DateTime.Now
        Dim cmd = New SqlClient.SqlCommand
        cmd.Connection = conn.DBConnMSS

        Dim datumSQL As String = "SELECT GETDATE() as cas"
        Dim CasOp As ParamOp

        ' Reads GETDATE() through ParamOp and takes the cas column of the first row. Any failure,
        ' such as no connection or an empty result, is swallowed and the local time is returned
        ' instead.
        Try

            CasOp = New ParamOp()
            CasOp.Init(conn, False, "", "", False)
            CasOp.LoadData(datumSQL)

            dtAkt = CasOp.cisDataTable.Rows(0).Item("cas")

        Catch ex As Exception
            ' nepodarilo sa dopitovat sa na server, ostame na aktualnom PC

        End Try

        Return dtAkt

    End Function

    ''' <summary>
    ''' Rounds suma to PocDesMiest decimal places in the given mode. It works on the absolute value
    ''' and restores the sign at the end, so matematicky rounds halves away from zero, dole
    ''' truncates toward zero and hore moves any remainder away from zero.
    ''' </summary>
    Shared Function zaokruhlenie2(ByVal suma As Decimal, ByVal sposob As eSposobZaokruhlovania, ByVal PocDesMiest As Integer) As Decimal
        Dim i As Integer
        Dim vsuma As Decimal
        Dim cele As Decimal
        Dim desZm As Decimal = 1
        Dim desZv As Decimal
        Dim vzm As Decimal

        Dim persuma As Decimal
        Dim pers As Decimal
        Dim desS As Decimal

        Dim znamenko As Boolean

        ' desZm becomes 10^PocDesMiest. A zero or negative place count leaves it at 1, so the
        ' result is rounded to whole numbers.
        For i = 1 To PocDesMiest
            desZm = desZm * 10 '2
        Next

        desZv = 1 / desZm

        If desZv = 0 Then
            zaokruhlenie2 = suma
            Exit Function
        End If

        ' Handling the sign separately keeps the modes symmetric. For example, -12.35 rounds to
        ' -12.4 exactly as 12.35 rounds to 12.4.
        If suma < 0 Then
            persuma = -suma
            znamenko = True
        Else
            persuma = suma
            znamenko = False
        End If


        ' pers stays 1 unless the step desZv is 0.5. It multiplies the scaled value and is divided
        ' back out below, so with pers = 1 the scaled value is simply persuma * desS.
        pers = 1
        If desZv = 0.5 Then pers = 2
        desS = 1 / (pers * desZv)

        ' cele is the fractional part left after scaling. With 12.35 at one place, desS = 10, so
        ' 123.5 - 123 = 0.5, which reaches the matematicky threshold.
        cele = persuma * desS * pers - Fix(persuma * desS * pers)

        Select Case sposob
            Case eSposobZaokruhlovania.matematicky
                If cele < 0.5 Then
                    vzm = 0
                Else
                    vzm = 1 / desS
                End If
            Case eSposobZaokruhlovania.hore
                If cele > 0 Then
                    vzm = 1 / desS
                End If
            Case eSposobZaokruhlovania.dole
                vzm = 0
        End Select

        ' The truncated scaled value is scaled back and the step added if needed. In the example,
        ' 123 / 10 = 12.3 plus vzm 0.1 gives 12.4; with dole, vzm is 0 and the result is 12.3.
        vsuma = (Fix(persuma * desS * pers) / pers) / desS
        vsuma = vsuma + vzm / pers

        If znamenko Then
            zaokruhlenie2 = -vsuma
        Else
            zaokruhlenie2 = vsuma
        End If

    End Function

    ''' <summary>
    ''' When the license flag PAM is "1", the caption gets a "|" if it has none, then a second line
    ''' with the export code, so "Meno" with "X1" becomes "Meno|", a line break and "Export PAM:
    ''' X1". Otherwise the caption is returned unchanged.
    ''' </summary>
    Public Function DoplnCaptionColumnPAM(ByVal sCaption As String, ByVal KodPAM As String) As String

        If Nastavenia.NastaveniaLicenc.PAM = "1" Then
            If InStr(sCaption, "|") = 0 Then
                sCaption = sCaption & "|"
            End If
            Return (sCaption & vbCrLf & "Export PAM: " & KodPAM)
        Else
            Return sCaption
        End If

    End Function

    ''' <summary>
    ''' Writes one audit record through LogOp with server date and time, the text and an encrypted
    ''' checksum. Returns True on success; any exception along the way is caught and yields False,
    ''' so callers see no error.
    ''' </summary>
    Public Function ZapisDBLog(ByVal text As String, Optional ByVal ZaciatokOsCisloMenoPrihlas As Boolean = True) As Boolean

        Try
            Dim LogOp As New LogOp
            LogOp.Init(Me.DBConnection, False, "", "", False)

            ' The server clock is used so that records from different workstations share one time
            ' source. It falls back to local time as ServerDatumCas allows.
            Dim datumCasAkt As Date = ServerDatumCas(Me.DBConnection)

            Dim lLog As New Log

            lLog.DatumLog = DateSerial(datumCasAkt.Year, datumCasAkt.Month, datumCasAkt.Day)
            lLog.CasLog = TimeSerial(datumCasAkt.Hour, datumCasAkt.Minute, datumCasAkt.Second)

            If ZaciatokOsCisloMenoPrihlas Then
                ' Ak parameter <> True, tak nezapise prihlaseneho pouzivatela do textu, lebo je to uz zabezpecene v texte vo vola1ucej metode
                text = "[" & Me.Nastavenia.NastaveniaPrihlasZam.OsCislo & " - " & Me.Nastavenia.NastaveniaPrihlasZam.MenoPriez & "] " & text
            End If

            ' TextLog holds at most 300 characters, and the user prefix counts toward that limit.
            If Len(text) > 300 Then
                text = Mid(text, 1, 300)
            End If
            lLog.TextLog = text

            ' vypocet KS
            Dim KS As Integer

            ' The checksum covers the date and the time to the minute, not the seconds, followed
            ' by the text. Because the 12-character stamp comes first and the whole is cut to 300,
            ' only the first 288 characters of the text take part.
            Dim textZ As String = Format(datumCasAkt, "ddMMyyyy") & Format(datumCasAkt, "HHmm") & text
            If Len(textZ) > 300 Then
                textZ = Mid(textZ, 1, 300)
            End If
            Dim i As Integer
            Dim pzn As String

            Dim desPr As Integer
            desPr = Len(textZ)
            ' desPr is measured before ZhodenieDiak, which replaces each character with exactly
            ' one character, so the length still matches.
            textZ = ZhodenieDiak(textZ)

            ' Each position adds its index plus the character code. For example, a first character
            ' "0" contributes 1 + 48 = 49. The loop stops at desPr - 1, so the final character
            ' does not contribute, and any check must use the same range.
            For i = 1 To desPr - 1
                pzn = Mid(textZ, i, 1)
                KS = KS + (i + Asc(pzn))
            Next

            ' The integer sum is converted to text by StringEncrypt's String parameter before
            ' encryption with the class key.
            Dim crypto As New Crypto(cKYEL)
            lLog.KSLog = crypto.StringEncrypt(KS)

            LogOp.InsertRecord(lLog)
            crypto = Nothing
            LogOp = Nothing

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Repeats znak dlzka times. A dlzka of zero or less returns Nothing, not an empty string.
    ''' </summary>
    Public Shared Function VratRetazec(ByVal znak As String, ByVal dlzka As Integer) As String
        Dim i As Integer
        VratRetazec = Nothing
        For i = 1 To dlzka
            VratRetazec = VratRetazec & znak
        Next
    End Function

    ''' <summary>
    ''' Parses "dd/MM/yy" into a Date in the years 2000 to 2099. An empty string or a parse error
    ''' returns the default Date, and so does a string without exactly three parts separated by "/".
    ''' </summary>
    Public Shared Function xPSStrToDate(ByVal str As String) As Date

        Dim DatumPole() As String
        Dim RealDatum As Date
        ' Konverzia SK String -> Date

        If str = "" Then
            Return Nothing
        End If

        Try
            DatumPole = Split(str, "/")
            If DatumPole.Length = 3 Then
                ' DateSerial accepts out-of-range parts and rolls them over, so "31/02/24" gives 2
                ' March 2024 instead of failing.
                RealDatum = DateSerial(2000 + CInt(DatumPole(2)), CType(DatumPole(1), Integer), CType(DatumPole(0), Integer))
            End If
        Catch
            Return Nothing
        End Try

        Return RealDatum


    End Function

    ''' <summary>
    ''' Formats a date as "dd/MM/yy" with zero padding, so 5 March 2024 becomes "05/03/24". Only
    ''' years 2000 to 2099 survive a round trip through xPSStrToDate.
    ''' </summary>
    Public Shared Function xPSDateToStr(ByVal d As Date) As String

        ' Konverzia Date -> SK String
        Dim Pom As String
        Try
            Pom = Right("0" & d.Day, 2) & "/" & Right("0" & d.Month, 2) & "/" & Right(d.Year, 2)
        Catch
            Return ""
        End Try
        Return Pom

    End Function

    ''' <summary>
    ''' Returns plan fulfilment in percent, rounded to one decimal place. Zero output returns 0 at
    ''' once; "D" compares output with the norm directly, "H" compares output per hour with the
    ''' hourly norm, and "M" treats the norm as a per-minute rate.
    ''' </summary>
    Public Shared Function HSPlneniePlanu(ByVal vykon As Decimal, ByVal trvanieHodDesCislo As Decimal, ByVal norma As Decimal, ByVal casjedn As String) As Decimal

        If vykon = 0 Then Return 0

        Dim plnenie As Decimal = 0

        ' A norm of zero or less, or an unknown casjedn, leaves plnenie at 0. For "H" and "M",
        ' trvanieHodDesCislo must be nonzero, because Decimal division by zero throws.
        Select Case norma
            Case Is > 0
                Select Case casjedn
                    Case "D"
                        plnenie = (vykon / norma) * 100
                    Case "H"
                        plnenie = ((vykon / trvanieHodDesCislo) / norma) * 100
                    Case "M"
                        plnenie = ((vykon / trvanieHodDesCislo) / (norma * 60)) * 100
                End Select
        End Select

        ' Example: vykon 90, duration 8 and "M" with norm 0.2 give 90 / 8 = 11.25 and 0.2 * 60 =
        ' 12, so 11.25 / 12 * 100 = 93.75, which rounds to 93.8.
        HSPlneniePlanu = CGlobalLibrary.zaokruhlenie2(plnenie, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 1)

    End Function

    ''' <summary>
    ''' Two lookups: the employee's calendar assignment valid on AktDatum, then the calendar with
    ''' that code. Kalendar is set only when both find a row; otherwise the method returns False and
    ''' leaves Kalendar as passed in.
    ''' </summary>
    Public Function VratKalendarKuDnu(ByVal OsCislo As String, ByVal AktDatum As DateTime, ByRef Kalendar As Kalendar) As Boolean
        Dim filter As String
        Dim KodKal As String
        ' An assignment is valid if it starts on or before the date and either ends on or after it
        ' or has no end date. Apostrophes in the personal number are doubled for the SQL literal.
        filter = "OsCislo='" & Replace(OsCislo, "'", "''") & "' AND DatZamKalOd <='" & MakeSQLDateFormat(AktDatum) & "' " & _
                 " AND (DatZamKalDo >='" & MakeSQLDateFormat(AktDatum) & "' " & _
                 " OR DatZamKalDo IS NULL)"

        Dim ZamKalOp As New ZamKalOp
        ZamKalOp.Init(Me.DBConnection, False, "", "", False)
        ZamKalOp.TableName = "dsZamKal"
        ZamKalOp.WhereString = filter
        ZamKalOp.LoadData()

        If ZamKalOp.cisDataTable.Rows.Count > 0 Then
            ' Only the first row returned is used if several assignments cover the date; the & ""
            ' turns a null code into an empty string.
            KodKal = CStr(ZamKalOp.cisDataTable.Rows(0).Item("KodKal") & "")
        Else
            Return False
        End If

        filter = "KodKal='" & Replace(KodKal, "'", "''") & "'"
        Dim KalendarOp As New KalendarOp
        KalendarOp.Init(Me.DBConnection, False, "", "", False)
        KalendarOp.TableName = "dsKalendar"
        KalendarOp.WhereString = filter
        KalendarOp.LoadData()

        If KalendarOp.cisDataTable.Rows.Count > 0 Then
            ' CreateCisObj builds the Kalendar object from the first matching row.
            Kalendar = CType(KalendarOp.CreateCisObj(KalendarOp.cisDataTable.Rows(0)), Kalendar)
        Else
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns a copy of the same length with accented letters replaced by their base letters.
    ''' Unknown characters are kept unless AjSpecZnaky is True, in which case only digits, "." and
    ''' "-" survive and every other character becomes a space. "Žltý 5%" gives "Zlty 5%", or "Zlty 5
    ''' " with AjSpecZnaky. An empty input returns Nothing.
    ''' </summary>
    Public Shared Function ZhodenieDiak(ByVal Old As String, Optional ByVal AjSpecZnaky As Boolean = False) As String

        Dim Slovnik As String = "áäčďéěíĺľňóôőöřŕšťúůžýÁČĎÉĚÍĹĽŇÓÖŘŔŠŤÚUŮŽÝ"
        Dim ZoSlovnika As String = "aacdeeillnoooorrstuuzyACDEEILLNOORRSTUUUZY"
        Dim i As Integer
        Dim pzn As String
        Dim poz As Integer
        Dim ACis As Integer
        Dim PovolSlovnik As String
        Dim SpecZnakySlovnik As String
        Dim Zn As String

        ' slovnik a specialne znaky, ktore su povolene
        PovolSlovnik = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        SpecZnakySlovnik = "0123456789.-"

        For i = 1 To Len(Old)
            pzn = Mid(Old, i, 1)
            ACis = AscW(pzn)

            ' Plain ASCII letters always appear in PovolSlovnik, so they pass through unchanged.
            If (ACis >= 65 And ACis <= 90) Or _
               (ACis >= 97 And ACis <= 122) Then
                If InStr(PovolSlovnik, pzn) <= 0 Then
                    pzn = " "
                End If
            Else ' mimo velkych-malych pismen (diakritika)
                ' Slovnik and ZoSlovnika are aligned character by character, so the match position
                ' picks the replacement letter.
                poz = InStr(Slovnik, pzn)
                If poz > 0 Then
                    pzn = Mid(ZoSlovnika, poz, 1)
                Else
                    ' Takuto diakr. nepoznam - nahradim medzerou
                    ' aj specialny znak?
                    If AjSpecZnaky Then
                        ' Spaces are not in the special list, so with AjSpecZnaky they stay spaces
                        ' only because they are replaced by a space.
                        poz = InStr(SpecZnakySlovnik, pzn)
                        If poz <= 0 Then
                            pzn = " "
                        End If
                    End If
                End If
            End If
            ' Exactly one character is appended per input character, so ZapisDBLog can rely on the
            ' length not changing.
            Zn = Zn & pzn
        Next i
        ZhodenieDiak = Zn
    End Function


    ''' <summary>
    ''' Earlier variant of PrelozTextSlovnik. It escapes orig itself, so its untranslated results
    ''' come back with doubled apostrophes and without leading spaces.
    ''' </summary>
    Public Function PrelozTextSlovnikOld(ByVal orig As String, Optional ByVal InyOrig As String = "") As String
        Dim LogPreklad As Boolean = False
        Try
            ' prelozi string podla aktualne nastaveneho slovnika
            If Nastavenia.Language = "SK" Then
                Return orig
            End If
            If dsSlovnik Is Nothing Then
                Return orig
            End If
            Dim LenMedz As String
            Dim rows As Data.DataRow()
            Dim filter As String
            LenMedz = ""


            ' Leading spaces are counted and removed for the lookup, then put back only in front
            ' of a translated text.
            If LTrim(orig) <> orig Then ' jeMedzera
                Dim i As Integer
                For i = 1 To Len(orig)
                    If Mid(orig, i, 1) = " " Then
                        LenMedz = LenMedz & " "
                    Else
                        Exit For
                    End If
                Next
                orig = LTrim(orig)
            End If

            If InyOrig <> "" Then
                InyOrig = Replace(InyOrig, "'", "''")
                filter = "TSK like '" & InyOrig & "'"
            Else
                orig = Replace(orig, "'", "''")
                filter = "TSK like '" & orig & "'"
            End If
            ' The filter uses LIKE, so "*" or "%" in the text act as wildcards in
            ' DataTable.Select.
            rows = dsSlovnik.Tables(0).Select(filter)
            If rows.Length > 0 Then
                ' A matched row with a language other than CZ, NE or AN leaves the If without a
                ' Return, and the function then returns Nothing.
                If Nastavenia.Language = "CZ" Then
                    If rows(0).Item("TCZ") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TCZ") & "")
                    Else
                        If LogPreklad Then
                            Try
                                Dim sw As StreamWriter
                                sw = File.AppendText(Application.StartupPath & "\prelozit.txt")
                                sw.WriteLine(orig)
                                sw.Close()
                            Catch ex As Exception
                            End Try
                        End If
                        Return (orig)
                    End If
                ElseIf Nastavenia.Language = "NE" Then
                    If rows(0).Item("TNE") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TNE") & "")
                    Else
                        Return (orig)
                    End If
                ElseIf Nastavenia.Language = "AN" Then
                    If rows(0).Item("TAN") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TAN") & "")
                    Else
                        Return (orig)
                    End If
                End If
            Else
                Return (orig)
            End If

        Catch ex As Exception
            Return (orig)
        End Try
    End Function

    ''' <summary>
    ''' Translates Slovak text into the language in Nastavenia using the dictionary table columns
    ''' TSK, TCZ, TNE and TAN. InyOrig, when given, is the lookup key instead of orig, while orig
    ''' stays the fallback. Missing language, SK, no dictionary, no match, an empty translation or
    ''' any exception all return orig.
    ''' </summary>
    Public Function PrelozTextSlovnik(ByVal orig As String, Optional ByVal InyOrig As String = "") As String

        Dim LogPreklad As Boolean = False

        Try
            ' prelozi string podla aktualne nastaveneho slovnika
            If Nastavenia.Language Is Nothing Then
                Return orig
            End If
            If Nastavenia.Language = "SK" Then
                Return orig
            End If
            If dsSlovnik Is Nothing Then
                Return orig
            End If
            Dim LenMedz As String
            Dim rows As Data.DataRow()
            Dim filter As String
            LenMedz = ""


            If LTrim(orig) <> orig Then ' jeMedzera
                Dim i As Integer
                For i = 1 To Len(orig)
                    If Mid(orig, i, 1) = " " Then
                        LenMedz = LenMedz & " "
                    Else
                        Exit For
                    End If
                Next
                orig = LTrim(orig)
            End If

            If InyOrig <> "" Then
                InyOrig = Replace(InyOrig, "'", "''")
                filter = "TSK like '" & InyOrig & "'"
            Else
                ' The escaped copy is used only in the filter, so a fallback return keeps the
                ' caller's apostrophes, although leading spaces have already been trimmed.
                filter = "TSK like '" & Replace(orig, "'", "''") & "'"
            End If
            rows = dsSlovnik.Tables(0).Select(filter)
            If rows.Length > 0 Then
                If Nastavenia.Language = "CZ" Then
                    If rows(0).Item("TCZ") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TCZ") & "")
                    Else
                        If LogPreklad Then
                            Try
                                Dim sw As StreamWriter
                                sw = File.AppendText("c:\prelozitCZ.txt")
                                sw.WriteLine(orig)
                                sw.Close()
                            Catch ex As Exception
                            End Try
                        End If
                        Return (orig)
                    End If
                ElseIf Nastavenia.Language = "NE" Then
                    If rows(0).Item("TNE") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TNE") & "")
                    Else
                        If LogPreklad Then
                            Try
                                Dim sw As StreamWriter
                                sw = File.AppendText("c:\prelozitNE.txt")
                                sw.WriteLine(orig)
                                sw.Close()
                            Catch ex As Exception
                            End Try
                        End If
                        Return (orig)
                    End If
                ElseIf Nastavenia.Language = "AN" Then
                    If rows(0).Item("TAN") & "" <> "" Then
                        Return (LenMedz & rows(0).Item("TAN") & "")
                    Else
                        If LogPreklad Then
                            Try
                                Dim sw As StreamWriter
                                sw = File.AppendText("c:\prelozitAN.txt")
                                sw.WriteLine(orig)
                                sw.Close()
                            Catch ex As Exception
                            End Try
                        End If
                        Return (orig)
                    End If
                End If
            Else
                If LogPreklad Then
                    Try
                        Dim sw As StreamWriter
                        sw = File.AppendText("c:\prelozit" & Nastavenia.Language & ".txt")
                        sw.WriteLine(orig)
                        sw.Close()
                    Catch ex As Exception
                    End Try
                End If
                Return (orig)
            End If

        Catch ex As Exception
            Return (orig)
        End Try
    End Function

    ''' <summary>
    ''' Returns orig unchanged whatever the language setting.
    ''' </summary>
    Public Function PrelozTextID(ByVal ID As String, ByVal orig As String) As String
        If Me.Nastavenia.Language = "SK" Then
            PrelozTextID = orig
        Else
            PrelozTextID = orig
        End If
    End Function

    ''' <summary>
    ''' Turns an attendance error code such as "5" into a translated description. The Slovak
    ''' sentence is the dictionary key, and codes not listed, such as "1" or "4", are returned as
    ''' given.
    ''' </summary>
    Public Function VratDochPopisChyby(ByVal TipText As String) As String

        Select Case TipText
            Case "2"
                TipText = PrelozTextSlovnik("Chybné striedanie prerušení v rámci dňa.", "")
            Case "3"
                TipText = PrelozTextSlovnik("Neexistujúci kód prerušenia v číselníku.", "")
            Case "5"
                TipText = PrelozTextSlovnik("Nočná pracovná doba nebola ukončená prerušením 'ODCHOD' z pracoviska.", "")
            Case "6"
                TipText = PrelozTextSlovnik("Jediné prerušenie v rámci dňa s nočnou prac. dobou nie je 'PRÍCHOD' alebo celodenné prerušenie.", "")
            Case "7"
                TipText = PrelozTextSlovnik("Druhý deň s nočnou prac. dobou nemá žiadne prerušenia.", "")
            Case "8"
                TipText = PrelozTextSlovnik("Deň s pracovnou dobou 'VOĽNÁ' nemôže byť ukončený prerušením.", "")
            Case "9"
                TipText = PrelozTextSlovnik("Deň bez priradenej pracovnej doby môže mať len jedno celodenné prerušenie.", "")
            Case "10"
                TipText = PrelozTextSlovnik("Príchod na nočnú pracovnú dobu je až po polnoci - tento a následujúci deň nemusia byť správne vyhodnotené.", "")
            Case "11"
                TipText = PrelozTextSlovnik("Posledné prerušenie je zaevidované neskôr ako je aktuálny čas.", "")
            Case "12"
                TipText = PrelozTextSlovnik("Nevyhodnotenie trvania posledného prerušenia.", "")
            Case "13"
                TipText = PrelozTextSlovnik("Deň s nenulovým denným fondom nemá žiadne zaevidované prerušenia.", "")
            Case "14"
                TipText = PrelozTextSlovnik("Upravte trvanie prerušení korekciou - poldenné prerušenie upravilo odpracovanú dobu.", "")
        End Select

        Return TipText


    End Function

    ''' <summary>
    ''' Maps an overtime-distribution keyword, regardless of letter case, to a Slovak label and
    ''' returns any other value unchanged. The labels are not translated, and t must not be Nothing
    ''' because ToUpper is called on it.
    ''' </summary>
    Public Shared Function TextRozsNadcasyNV(ByVal t As String) As String
        Select Case t.ToUpper
            Case "ZNIZENIEZAPNADCAS"
                TextRozsNadcasyNV = "Zníženie záporného zostatku nadčasu"
            Case "ZAPNADCAS"
                TextRozsNadcasyNV = "Záporný nadčas v aktuálnom mesiaci"
            Case "PREPLAT"
                TextRozsNadcasyNV = "Preplatenie nadčasu"
            Case "NV"
                TextRozsNadcasyNV = "Náhradné voľno"
            Case "ZNIZENIENADCAS"
                TextRozsNadcasyNV = "Zníženie zostatku nadčasu"
            Case Else
                TextRozsNadcasyNV = t
        End Select
    End Function

End Class
