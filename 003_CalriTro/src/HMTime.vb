''' <summary>
''' Converts and computes hour:minute times held as text such as "08:30", "-01:15" or "125:40",
''' where a leading "*" marks a correction value and a leading "N" marks a plain count instead of a
''' time. Text is parsed into an HMTime, which keeps unsigned hours and minutes plus a separate sign
''' flag, and arithmetic goes through signed seconds (HMTimeToSek, SekToHMTime) before
''' HMTimeToString renders the result back as text. Date values enter through DateToHMTime and
''' TimeToSek, where a Date equal to Nothing stands for midnight read as either 00:00 or 24:00
''' depending on a flag. The interval overlap and difference routines turn times of day into seconds
''' and add 86400 to an end that lies before its start, so a span across midnight compares as one
''' straight range. Further shared helpers round minutes to step codes with an optional shift,
''' convert typed entries of negative times, and work with four-month periods of a year.
''' </summary>
Public Class HMTime
    ''' <summary>
    ''' The sign is held only in mZaporny while mHod and mMin stay non-negative, which lets a value
    ''' such as -00:30 exist (Hod 0, Min 30, flag set) even though its hours are zero.
    ''' </summary>
    Private mZaporny As Boolean
    ''' <summary>
    ''' mHod is not capped at 24 or 99, so totals like 125:40 are kept as they are, and
    ''' HMTimeToString widens the hours to three digits for them.
    ''' </summary>
    Private mMin, mHod As Integer
    Public Property Hod() As Integer
        Get
            Return mHod
        End Get
        Set(ByVal Value As Integer)
            mHod = Value
        End Set
    End Property
    Public Property Min() As Integer
        Get
            Return mMin
        End Get
        Set(ByVal Value As Integer)
            mMin = Value
        End Set
    End Property
    Public Property Zaporny() As Boolean
        Get
            Return mZaporny
        End Get
        Set(ByVal Value As Boolean)
            mZaporny = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds two time strings. A "*" on either input is stripped before parsing and put back on the
    ''' result, so a correction stays marked through the sum; e.g. "*01:30" plus "00:45" parses as
    ''' 1:30 and 0:45, sums to 5400 + 2700 = 8100 s and returns "*02:15". Negative inputs work
    ''' because AddHMTime adds signed seconds.
    ''' </summary>
    Public Shared Function TimeAdd(ByVal cas1 As String, ByVal cas2 As String) As String
        Dim Vratit_ako_cas_korekcia As Boolean = False
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
            Vratit_ako_cas_korekcia = True
        End If
        If JeCasKorekcia(cas2) Then
            cas2 = Mid(cas2, 2)
            Vratit_ako_cas_korekcia = True
        End If
        Dim time1 As New HMTime, time2 As New HMTime
        time1 = StringToHMTime(cas1)
        time2 = StringToHMTime(cas2)
        Dim time3 As String = HMTimeToString(AddHMTime(time1, time2))
        If Vratit_ako_cas_korekcia Then
            time3 = "*" + time3
        End If
        Return time3
    End Function
    ''' <summary>
    ''' Same as the string form, but the Date side goes through DateToHMTime with PolnocAko0000
    ''' True, so a Date equal to Nothing adds 00:00 and any seconds in the Date are ignored; only
    ''' the string can carry the "*" marker into the result.
    ''' </summary>
    Public Shared Function TimeAdd(ByVal cas1 As String, ByVal cas2 As Date) As String
        Dim Vratit_ako_cas_korekcia As Boolean = False
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
            Vratit_ako_cas_korekcia = True
        End If
        Dim time1 As New HMTime, time2 As New HMTime
        time1 = StringToHMTime(cas1)
        time2 = DateToHMTime(cas2, True)
        Dim time3 As String = HMTimeToString(AddHMTime(time1, time2))
        If Vratit_ako_cas_korekcia Then
            time3 = "*" + time3
        End If
        Return time3
    End Function

    ''' <summary>
    ''' Subtracts cas2 from cas1 in seconds and renders the signed result; unlike TimeAdd the "*"
    ''' marker is not put back. Example "01:00" minus "02:30" gives 3600 - 9000 = -5400, which
    ''' SekToHMTime turns into sign set, 1 hour, 30 minutes, returned as "-01:30".
    ''' </summary>
    Public Shared Function TimeDiff(ByVal cas1 As String, ByVal cas2 As String) As String
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
        End If
        If JeCasKorekcia(cas2) Then
            cas2 = Mid(cas2, 2)
        End If
        Dim sek1 As Integer = StringToSek(cas1)
        Dim sek2 As Integer = StringToSek(cas2)
        Return SekToString(sek1 - sek2)
    End Function

    ''' <summary>
    ''' Compares first and subtracts the smaller HMTime from the larger, then prefixes "-" when cas1
    ''' was the earlier one, so the magnitude comes from a non-negative difference. The Date is read
    ''' with Nothing as 00:00, e.g. "07:15" against a Nothing Date gives "07:15", and against 08:00
    ''' gives "-00:45".
    ''' </summary>
    Public Shared Function TimeDiff(ByVal cas1 As String, ByVal cas2 As Date) As String
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
        End If
        Dim t1 As New HMTime, t2 As New HMTime, t3 As New HMTime
        Dim v As String = ""
        t1 = StringToHMTime(cas1)
        t2 = DateToHMTime(cas2, True)
        If T1LessT2(t1, t2) Then
            t3 = SubHMTime(t2, t1)
            v = "-"
        Else
            t3 = SubHMTime(t1, t2)
            v = ""
        End If
        Return v + HMTimeToString(t3)
    End Function

    ''' <summary>
    ''' Only the first character is tested, so a "*" anywhere else does not count; an empty string
    ''' yields False because Mid returns "" for it.
    ''' </summary>
    Public Shared Function JeCasKorekcia(ByVal StrCas As String) As Boolean
        If Mid(StrCas, 1, 1) = "*" Then
            JeCasKorekcia = True
        Else : JeCasKorekcia = False
        End If
    End Function
    ''' <summary>
    ''' A leading "N" marks a count stored in the same kind of field as times; NumberAdd,
    ''' StringToDesCisloStr, VratCasBezKorekcie and FormatujHMTimePreTlac1 strip it and treat the
    ''' rest as a plain number or text.
    ''' </summary>
    Public Shared Function JeCasCislo(ByVal StrCas As String) As Boolean
        If Mid(StrCas, 1, 1) = "N" Then
            JeCasCislo = True
        Else : JeCasCislo = False
        End If
    End Function


    ''' <summary>
    ''' The sign is checked after VratCasBezKorekcie has removed a "*" or "N" marker and passed the
    ''' text through FormatHHMM, so "*-01:00" counts as negative. FormatHHMM drops the sign of a
    ''' "-00:00" that parses as a time, so that value reports False.
    ''' </summary>
    Public Shared Function JeCasZaporny(ByVal StrCas As String) As Boolean
        If Mid(VratCasBezKorekcie(StrCas), 1, 1) = "-" Then
            JeCasZaporny = True
        Else : JeCasZaporny = False
        End If
    End Function

    ''' <summary>
    ''' Computes the length of a day interval as HH:MM and can add it onto an existing total. A
    ''' "*"-marked OldTime is returned untouched, so a correction is kept instead of the computed
    ''' value. CasOd equal to Nothing is read as 00:00 and CasDo equal to Nothing as 24:00, so 08:00
    ''' to Nothing gives 24:00 - 08:00 = "16:00", and with OldTime "01:00" the result is "17:00".
    ''' </summary>
    Public Shared Function VypocetIntervalu(ByVal CasOd As Date, ByVal CasDo As Date, Optional ByVal OldTime As String = "") As String
        Dim interval, cas1, cas2, cas3 As New HMTime
        If JeCasKorekcia(OldTime) Then
            VypocetIntervalu = OldTime
        Else
            cas1 = DateToHMTime(CasOd, True)
            cas2 = DateToHMTime(CasDo, False)
            ' The end is not checked against the start; an end earlier than the start yields a
            ' negative time such as "-02:00", which VypocetIntervaluCezPolnoc avoids by splitting
            ' overnight spans in two.
            interval = SubHMTime(cas2, cas1)
            Dim strcas As String = ""
            ' A non-empty OldTime is parsed and added as a signed value, so a negative OldTime
            ' shortens the result.
            If OldTime <> "" Then
                cas3 = StringToHMTime(OldTime)
                interval = AddHMTime(interval, cas3)
                VypocetIntervalu = strcas + HMTimeToString(interval)
            Else
                VypocetIntervalu = HMTimeToString(interval)
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles a span that runs past midnight by splitting it into start-to-24:00 and 00:00-to-end
    ''' and chaining the two results through OldTime. Example 22:00 to 06:00: the first call gives
    ''' 24:00 - 22:00 = "02:00" plus any OldTime, the second gives 06:00 - 00:00 = 6:00 plus that
    ''' "02:00", returning "08:00".
    ''' </summary>
    Public Shared Function VypocetIntervaluCezPolnoc(ByVal CasOd As Date, ByVal CasDo As Date, ByVal OldTime As String) As String
        Dim bola_noc As Boolean = False
        ' The overnight test uses seconds with midnight as 0, so an end of exactly 00:00 is not
        ' treated as overnight and goes straight to VypocetIntervalu, which reads an end equal to
        ' Nothing as 24:00.
        If TimeToSek(CasDo, False) > 0 AndAlso TimeToSek(CasDo, False) < TimeToSek(CasOd, False) Then
            bola_noc = True
        End If
        If Not bola_noc Then
            VypocetIntervaluCezPolnoc = VypocetIntervalu(CasOd, CasDo, OldTime)
        Else
            ' A "*"-marked OldTime comes back unchanged from both calls, so the split never alters
            ' a correction.
            Dim t As String = VypocetIntervalu(CasOd, Nothing, OldTime)
            t = VypocetIntervalu(Nothing, CasDo, t)
            VypocetIntervaluCezPolnoc = t
        End If
    End Function

    ''' <summary>
    ''' Instance method, unlike the rest of the class; each part is padded to two digits by taking
    ''' the last two characters, so inputs are expected in 0–99 (123 would show as "23").
    ''' </summary>
    Public Function FormatHH2bMM2bSS(ByVal h As Integer, ByVal m As Integer, ByVal s As Integer) As String
        Return Right("00" & h, 2) & ":" & Right("00" & m, 2) & ":" & Right("00" & s, 2)
    End Function

    '******cas*******
    Public Shared Function FormatHHMM2(ByVal cas As Date) As String
        ' A Date equal to Nothing gives an empty string, whereas FormatHHMM would print "00:00"
        ' for it.
        If cas = Nothing Then
            FormatHHMM2 = ""
        Else : FormatHHMM2 = Format(cas, "HH:mm")
        End If
    End Function

    Public Shared Function FormatHHMM(ByVal cas As Date) As String
        Return Format(cas, "HH:mm")
    End Function

    ''' <summary>
    ''' Returns the hour without padding through implicit conversion to text, e.g. a time of 07:45
    ''' gives "7".
    ''' </summary>
    Public Shared Function FormatHH(ByVal cas As Date) As String
        Return cas.Hour
    End Function

    ''' <summary>
    ''' Normalises stored time text for display as HH:MM: a "*" marker is dropped, text without a
    ''' colon is returned as is, and a "-" is kept in front. Text that parses as a time of day is
    ''' reformatted without seconds, with 23:59:59 shown as "24:00"; longer totals such as "125:40"
    ''' do not parse and are returned with their sign unchanged.
    ''' </summary>
    Public Shared Function FormatHHMM(ByVal cas As String) As String
        If cas = "" Then
            FormatHHMM = ""
        Else
            If Mid(cas, 1, 1) = "*" Then
                cas = Mid(cas, 2)
            End If
            If InStr(cas, ":") = 0 Then
                Return cas
            Else
                Dim znamienko As String = ""
                If Mid(cas, 1, 1) = "-" Then
                    znamienko = "-"
                    ' A lone "-" has nothing left to format and is returned as it is.
                    If Len(cas) > 1 Then
                        cas = Mid(cas, 2)
                    Else
                        FormatHHMM = "-"
                        Exit Function
                    End If
                End If
                If IsDate(cas) Then
                    Dim d As Date = cas
                    If d.Hour = 23 And d.Minute = 59 And d.Second = 59 Then
                        FormatHHMM = znamienko & "24:00"
                    Else
                        ' A negative zero such as "-00:00" is printed as "00:00", since the sign
                        ' is cleared when hours, minutes and seconds are all zero.
                        If znamienko = "-" AndAlso (d.Hour = 0 And d.Minute = 0 And d.Second = 0) Then
                            znamienko = ""
                        End If
                        FormatHHMM = znamienko & Format(d, "HH:mm")
                    End If
                Else
                    FormatHHMM = znamienko & cas
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Like FormatHHMM but keeps the "*" marker, does not map 23:59:59 to "24:00", and cuts every
    ''' result to at most 8 characters, e.g. "*-08:30:15" becomes "*-08:30". Text without a colon
    ''' returns its first 8 characters after the marker was removed, so the "*" is not kept in that
    ''' branch.
    ''' </summary>
    Public Shared Function FormatArchHviezdHHMM(ByVal cas As String) As String
        If cas = "" Then
            FormatArchHviezdHHMM = ""
        Else
            Dim hviezdicka As String = ""
            If Mid(cas, 1, 1) = "*" Then
                hviezdicka = "*"
                cas = Mid(cas, 2)
            End If
            If InStr(cas, ":") = 0 Then
                Return Mid(cas, 1, 8)
            Else
                Dim znamienko As String = ""
                If Mid(cas, 1, 1) = "-" Then
                    znamienko = "-"
                    If Len(cas) > 1 Then
                        cas = Mid(cas, 2)
                    Else
                        FormatArchHviezdHHMM = "-"
                        Exit Function
                    End If
                End If
                If IsDate(cas) Then
                    Dim d As Date = cas
                    FormatArchHviezdHHMM = Mid(hviezdicka & znamienko & Format(d, "HH:mm"), 1, 8)
                Else
                    FormatArchHviezdHHMM = Mid(hviezdicka & znamienko & cas, 1, 8)
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Renders seconds as [-]HH:MM; leftover seconds below a minute are dropped by SekToHMTime, so
    ''' 3725 gives "01:02".
    ''' </summary>
    Public Shared Function SekToString(ByVal Sek As Long) As String
        Return HMTimeToString(SekToHMTime(Sek))
    End Function

    ''' <summary>
    ''' Converts seconds into decimal hours with one decimal place: 5400 s becomes "01:30", then
    ''' 1.5, formatted as "1.5" with the current culture's decimal separator; zero yields "" because
    ''' ZobrazitNuly is passed as False.
    ''' </summary>
    Public Shared Function SekToDesCislo1(ByVal Sek As Long) As String
        Return (StringToDesCisloStr(SekToString(Sek), 1, False, True))
    End Function
    ''' <summary>
    ''' Hours above 99 get three digits and the rest two, and the sign comes from the flag, e.g. Hod
    ''' 105, Min 5 with the flag set gives "-105:05". Hours above 999 print in full, since Format
    ''' pads but never cuts digits.
    ''' </summary>
    Public Shared Function HMTimeToString(ByVal cas As HMTime) As String
        Dim znamienko As String = ""
        If cas.Zaporny Then
            znamienko = "-"
        End If
        If cas.Hod > 99 Then
            Return znamienko & Format(cas.Hod, "000") & ":" & Format(cas.Min, "00")
        Else
            Return znamienko & Format(cas.Hod, "00") & ":" & Format(cas.Min, "00")
        End If
    End Function

    ''' <summary>
    ''' Hours and minutes are combined first and the sign applied last, matching how StringToHMTime
    ''' stores the magnitude; 1:30 with the flag set gives -(3600 + 1800) = -5400.
    ''' </summary>
    Public Shared Function HMTimeToSek(ByVal cas As HMTime) As Integer
        Dim sek As Integer = cas.Hod
        sek = sek * 3600 + cas.Min * 60
        If cas.Zaporny Then
            sek = sek * -1
        End If
        Return sek
    End Function

    ''' <summary>
    ''' Same scheme counted in minutes: -01:30 gives -(60 + 30) = -90.
    ''' </summary>
    Public Shared Function HMTimeToMin(ByVal cas As HMTime) As Integer
        Dim minuty As Integer = cas.Hod
        minuty = minuty * 60 + cas.Min
        If cas.Zaporny Then
            minuty = minuty * -1
        End If
        Return minuty
    End Function

    ''' <summary>
    ''' Minutes become a fraction of an hour before the sign is applied, so 2:45 gives 2.75 and 1:20
    ''' gives about 1.333.
    ''' </summary>
    Public Shared Function HMTimeToHod(ByVal cas As HMTime) As Decimal
        Dim hodiny As Decimal = cas.Hod
        hodiny = hodiny + cas.Min / 60
        If cas.Zaporny Then
            hodiny = hodiny * -1
        End If
        Return hodiny
    End Function
    ''' <summary>
    ''' Seconds since the start of the day; only an exact 00:00:00 is affected by AkPolnocTak2400,
    ''' which turns it into 86400 so that midnight can stand for the end of a day, for example as an
    ''' interval end.
    ''' </summary>
    Public Shared Function TimeToSek(ByVal cas As Date, Optional ByVal AkPolnocTak2400 As Boolean = False) As Integer
        Dim sek As Integer
        sek = cas.Hour * 3600 + cas.Minute * 60 + cas.Second
        If sek = 0 Then
            If Not AkPolnocTak2400 Then
                sek = 0
            Else : sek = 86400
            End If
        End If
        Return sek
    End Function
    ''' <summary>
    ''' Like TimeToSek but ignores seconds, so 00:00:45 also counts as midnight and becomes 86400
    ''' when AkPolnocTak2400 is set.
    ''' </summary>
    Public Shared Function TimeToSekBezSek(ByVal cas As Date, Optional ByVal AkPolnocTak2400 As Boolean = False) As Integer
        Dim sek As Integer
        sek = cas.Hour * 3600 + cas.Minute * 60 + 0
        If sek = 0 Then
            If Not AkPolnocTak2400 Then
                sek = 0
            Else : sek = 86400
            End If
        End If
        Return sek
    End Function
    ''' <summary>
    ''' Decimal hours of the time of day ignoring seconds, e.g. 14:45:30 gives 14.75; midnight gives
    ''' 0, never 24.
    ''' </summary>
    Public Shared Function TimeToHodinyDesCislo(ByVal cas As Date) As Decimal
        Dim hodiny As Decimal
        hodiny = cas.Hour
        hodiny = hodiny + cas.Minute / 60
        Return hodiny
    End Function

    ''' <summary>
    ''' Splits signed seconds into sign, whole hours and whole minutes; remaining seconds are
    ''' discarded and hours are not wrapped at 24. Example -3725: sign set, 3725 \ 3600 = 1, 125 \
    ''' 60 = 2, giving -01:02.
    ''' </summary>
    Public Shared Function SekToHMTime(ByVal Sek As Long) As HMTime
        Dim zvysok, hodiny As Long, cas As New HMTime
        If Sek < 0 Then
            Sek = Sek * -1
            cas.Zaporny = True
        End If
        cas.Hod = CInt(Sek \ 3600)
        cas.Hod = cas.Hod
        zvysok = Sek Mod 3600
        cas.Min = CInt(zvysok \ 60)
        Return cas
    End Function

    ''' <summary>
    ''' Turns seconds back into a time-of-day Date. Zero becomes Nothing, one day is taken off
    ''' values of 86400 or more, and negative values lose their sign, so 90000 becomes 3600 and thus
    ''' 01:00:00, while 86400 becomes TimeSerial(0, 0, 0).
    ''' </summary>
    Public Shared Function SekToDate(ByVal Sek As Long) As Date
        Dim hodiny, minuty, sec As Long
        Dim hodi, mini, seci As Integer
        If Sek = 0 Then
            SekToDate = Nothing
        Else
            ' Only a single day is subtracted, so the result stays within the day only for inputs
            ' below two days.
            If Sek >= 86400 Then
                Sek = Sek - 86400
            End If
            If Sek < 0 Then
                Sek = Sek * -1
            End If
            hodiny = Sek \ 3600
            minuty = Sek Mod 3600
            sec = minuty Mod 60
            minuty = minuty \ 60
            seci = sec
            hodi = hodiny
            mini = minuty
            SekToDate = TimeSerial(hodi, mini, seci)
        End If
    End Function
    ''' <summary>
    ''' A Date equal to Nothing carries no time to read, so PolnocAko0000 decides whether it stands
    ''' for the start (00:00) or the end (24:00) of a day; any other Date gives its hour and minute,
    ''' and seconds are dropped.
    ''' </summary>
    Public Shared Function DateToHMTime(ByVal d As Date, ByVal PolnocAko0000 As Boolean) As HMTime
        Dim cas As New HMTime
        If d = Nothing Then
            If Not PolnocAko0000 Then
                cas.Hod = 24
                cas.Min = 0
            Else
                cas.Hod = 0
                cas.Min = 0
            End If
        Else
            cas.Hod = DatePart("h", d)
            cas.Min = DatePart("n", d)
        End If
        Return cas
    End Function

    ''' <summary>
    ''' Parses [*][-]H:M text into an HMTime. Empty text or text without a colon becomes 00:00, a
    ''' non-numeric hour or minute part becomes 0, and any part after a second colon (seconds) is
    ''' ignored. The sign is read from the first character, not from the number, so "-00:30" keeps
    ''' the flag even though its hours parse as 0.
    ''' </summary>
    Public Shared Function StringToHMTime(ByVal d As String) As HMTime
        Dim s() As String, i As Integer, cas As New HMTime
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        If d = "" Then
            d = "00:00"
        End If
        If InStr(d, ":") = 0 Then
            d = "00:00"
        End If
        s = Split(d, ":")
        Dim hodinyS As String = s(0)
        cas.Zaporny = False
        If (Mid(hodinyS, 1, 1)) = "-" Then
            cas.Zaporny = True
            If IsNumeric(s(0)) Then
                ' Int of the text "-05" is -5, so multiplying by -1 stores the hours as 5 and
                ' leaves the sign only in Zaporny.
                cas.Hod = Int(s(0)) * -1
            Else : cas.Hod = 0
            End If
        Else
            If IsNumeric(s(0)) Then
                cas.Hod = Int(s(0))
            Else : cas.Hod = 0
            End If
        End If
        ' Minutes are not checked against 59, so "01:75" keeps Min 75 and HMTimeToSek counts it as
        ' 3600 + 4500 seconds.
        If IsNumeric(s(1)) Then
            cas.Min = Int(s(1))
        Else : cas.Min = 0
        End If
        Return cas
    End Function
    ''' <summary>
    ''' Converts time text to a Date: empty or colon-less text is replaced by "00:00", a "*" is
    ''' removed, and text that is not a valid time of day, such as "25:00", gives Nothing. The colon
    ''' test runs before the marker is removed.
    ''' </summary>
    Public Shared Function StringToTime(ByVal d As String) As Date
        If d = "" Then
            d = "00:00"
        End If
        If InStr(d, ":") = 0 Then
            d = "00:00"
        End If
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        If IsDate(d) Then
            StringToTime = d
        Else : StringToTime = Nothing
        End If
    End Function
    ''' <summary>
    ''' Unlike StringToTime, empty or colon-less text gives Nothing instead of midnight, and a
    ''' parsed midnight (which equals Nothing) is replaced by the minDate constant, so a caller can
    ''' tell an entered 00:00 apart from no value.
    ''' </summary>
    Public Shared Function StringToTime2(ByVal d As String) As Date
        Const minDate As Date = #12/30/1899#
        If d = "" Then
            StringToTime2 = Nothing
        Else
            If InStr(d, ":") = 0 Then
                StringToTime2 = Nothing
                Exit Function
            End If
            If JeCasKorekcia(d) Then
                d = Mid(d, 2)
            End If
            If IsDate(d) Then
                If CDate(d) = Nothing Then
                    Return minDate
                Else
                    Return d
                End If
            Else : Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds a correction text from a Date: 23:59:59 becomes "*24:00", anything else is "*"
    ''' followed by the Date's default string form under the current culture.
    ''' </summary>
    Public Shared Function KonvKorekcie(ByVal d As Date) As String
        If d.Hour = 23 And d.Minute = 59 And d.Second = 59 Then
            KonvKorekcie = "*24:00"
        Else : KonvKorekcie = "*" & d
        End If
    End Function
    ''' <summary>
    ''' The text must be a whole number of minutes that CInt can convert, e.g. "90" gives 5400;
    ''' empty or non-numeric text raises a conversion error.
    ''' </summary>
    Public Shared Function MinutyToSek(ByVal d As String) As Integer
        Return CInt(d) * 60
    End Function
    ''' <summary>
    ''' StringToSek, StringToMin and StringToHod all go through StringToHMTime, so they accept a "*"
    ''' marker, ignore seconds and treat empty or colon-less text as 0; e.g. "-01:30" gives -5400 s,
    ''' -90 min or -1.5 h.
    ''' </summary>
    Public Shared Function StringToSek(ByVal d As String) As Integer
        Return HMTimeToSek(StringToHMTime(d))
    End Function
    Public Shared Function StringToMin(ByVal d As String) As Integer
        Return HMTimeToMin(StringToHMTime(d))
    End Function
    Public Shared Function StringToHod(ByVal d As String) As Decimal
        Return HMTimeToHod(StringToHMTime(d))
    End Function
    '**********HMTime a DesCislo***********
    Public Shared Function DesCisloToString(ByVal d As Decimal) As String
        ' Converts decimal hours to [-]HH:MM: the integer part gives the hours and the fraction
        ' times 60 the minutes, with the implicit conversion to Integer rounding to a whole
        ' minute. Example -2.5: sign stored, 2 hours, 0.5 × 60 = 30, giving "-02:30"; hours above
        ' 99 get three digits.
        Dim zaporne As Boolean = False
        If d < 0 Then
            zaporne = True
            d = Math.Abs(d)
        End If
        Dim hodiny, minuty As Integer
        hodiny = Fix(d)
        minuty = (d - hodiny) * 60
        Dim hod1, min1 As String
        If hodiny > 99 Then
            hod1 = Right("000" & hodiny, 3)
        Else
            hod1 = Right("00" & hodiny, 2)
        End If
        min1 = Right("00" & minuty, 2)
        If zaporne = True Then
            DesCisloToString = "-" + hod1 + ":" + min1
        Else : DesCisloToString = hod1 + ":" + min1
        End If
    End Function

    Public Shared Function StringToDesCislo(ByVal d As String, Optional ByVal PocDesMiest As Integer = -1) As Decimal
        'pri PocDesMiest = -1 sa nevolá funkcia na zaokrúhlovanie, pri 0 a viac sa čislo uprav na požadovaný počet des.miest
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        ' The sign comes from the Zaporny flag, so "-00:45" gives -0.75 rather than 0.75; with
        ' PocDesMiest 2, "01:20" passes 1.333… to CGlobalLibrary.zaokruhlenie2 together with the
        ' two places.
        Dim cas As HMTime = StringToHMTime(d)
        Dim zn As Integer = 1
        If cas.Zaporny Then
            zn = -1
        End If
        If PocDesMiest = -1 Then
            Return (cas.Hod + cas.Min / 60) * zn
        Else
            Return CGlobalLibrary.zaokruhlenie2((cas.Hod + cas.Min / 60) * zn, CGlobalLibrary.eSposobZaokruhlovania.matematicky, PocDesMiest)
        End If
    End Function

    ''' <summary>
    ''' Returns decimal hours as text for display. An "N" value is returned as the bare number
    ''' behind the marker and a "*" marker is dropped. With PocDesMiest -1 the raw decimal is
    ''' printed; otherwise the rounded value is formatted with exactly PocDesMiest decimals, e.g.
    ''' "02:45" with 2 gives "2.75" in the current culture. With ZobrazitNuly False a 00:00 input,
    ''' or one that rounds to 0, gives "".
    ''' </summary>
    Public Shared Function StringToDesCisloStr(ByVal d As String, Optional ByVal PocDesMiest As Integer = -1, Optional ByVal ZobrazitNuly As Boolean = True, Optional ByVal VzdyZobrazitDesatinneNuly As Boolean = False) As String
        'pri PocDesMiest = -1 sa nevolá funkcia na zaokrúhlovanie, pri 0 a viac sa čislo uprav na požadovaný počet des.miest
        If JeCasCislo(d) Then
            d = Mid(d, 2)
            Return d
        End If
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        Dim cas As HMTime = StringToHMTime(d)
        If Not ZobrazitNuly AndAlso cas.Hod = 0 AndAlso cas.Min = 0 Then
            Return ""
        End If
        Dim zn As Integer = 1
        If cas.Zaporny Then
            zn = -1
        End If
        If PocDesMiest = -1 Then
            Return ((cas.Hod + cas.Min / 60) * zn).ToString
        Else
            Dim hodiny As Decimal = CGlobalLibrary.zaokruhlenie2((cas.Hod + cas.Min / 60) * zn, CGlobalLibrary.eSposobZaokruhlovania.matematicky, PocDesMiest)
            If hodiny = 0 And Not ZobrazitNuly Then
                Return ""
            End If
            ' The format string is "0." followed by PocDesMiest zeros, e.g. "0.00" for 2; with 0
            ' places the loop adds nothing and the Decimal is returned through implicit conversion
            ' to text instead.
            Dim f As String = ""
            For i As Integer = 0 To PocDesMiest - 1
                f = f & "0"
            Next
            If PocDesMiest > 0 Then
                Return Format(hodiny, "0." & f)
            Else
                Return hodiny
            End If

        End If
    End Function

    '******Operacie s casom******
    Public Shared Function HMTimeToDate(ByVal cas As HMTime) As Date
        ' TimeSerial builds a time of day from Hod and Min only; the sign flag is not used, so
        ' -01:30 and 01:30 give the same Date.
        Return TimeSerial(cas.Hod, cas.Min, 0)
    End Function
    ''' <summary>
    ''' Adds through signed seconds, so mixed signs and minute carries are handled in one step:
    ''' 01:45 plus -00:30 gives 6300 - 1800 = 4500 s, i.e. 01:15. The ByRef arguments are only read.
    ''' </summary>
    Public Shared Function AddHMTime(ByRef cas1 As HMTime, ByRef cas2 As HMTime) As HMTime
        Return SekToHMTime(HMTimeToSek(cas1) + HMTimeToSek(cas2))
    End Function

    ''' <summary>
    ''' Subtracts through signed seconds, so a larger subtrahend yields a negative time: 00:20 minus
    ''' 01:00 gives 1200 - 3600 = -2400 s, i.e. -00:40.
    ''' </summary>
    Public Shared Function SubHMTime(ByRef cas1 As HMTime, ByRef cas2 As HMTime) As HMTime
        Dim sek1, sek2 As Integer
        sek1 = HMTimeToSek(cas1)
        sek2 = HMTimeToSek(cas2)
        Return SekToHMTime(sek1 - sek2)
    End Function
    Public Shared Function T1LessT2(ByVal T1 As HMTime, ByVal T2 As HMTime) As Boolean
        ' The comparison uses signed seconds, so -00:10 is less than 00:00.
        If HMTimeToSek(T1) < HMTimeToSek(T2) Then
            T1LessT2 = True
        Else
            T1LessT2 = False
        End If
    End Function

    ''' <summary>
    ''' Returns display text without a marker: "*" values go through FormatHHMM, "N" values come
    ''' back as the bare number, and unmarked text also passes through FormatHHMM, so seconds are
    ''' dropped and 23:59:59 shows as "24:00". Empty text is returned unchanged.
    ''' </summary>
    Public Shared Function VratCasBezKorekcie(ByVal Cas As String) As String
        If Cas <> "" Then
            If Mid(Cas, 1, 1) = "*" Then
                VratCasBezKorekcie = FormatHHMM(Mid(Cas, 2))
                Exit Function
            ElseIf Mid(Cas, 1, 1) = "N" Then
                VratCasBezKorekcie = Mid(Cas, 2)
                Exit Function
            End If
            VratCasBezKorekcie = FormatHHMM(Cas)
        Else
            Return Cas
        End If
    End Function

    ''' <summary>
    ''' Any Date later than the default value counts as entered; a Date equal to Nothing, which
    ''' includes a bare 00:00 on the default day, does not.
    ''' </summary>
    Public Shared Function IsTimeValue(ByVal Cas As Date) As Boolean
        If Cas > Nothing Then
            IsTimeValue = True
        Else
            IsTimeValue = False
        End If
    End Function
    ''' <summary>
    ''' Checks that text is a time of day H:M: a "*" is allowed, a colon is required, both parts
    ''' must be numeric, and only upper limits are checked (hours to 23, minutes to 59), so "08:75"
    ''' and "24:00" both fail. Parts after a second colon are not examined.
    ''' </summary>
    Public Shared Function IsTimeValueStr(ByVal d As String) As Boolean
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        If d = "" Then
            Return False
        End If
        If InStr(d, ":") = 0 Then
            Return False
        End If
        Dim s() As String
        s = Split(d, ":")
        Dim hodinyS As String = s(0)
        If IsNumeric(s(0)) Then
            If Int(s(0)) > 23 Then
                Return False
            End If
        Else : Return False
        End If
        If IsNumeric(s(1)) Then
            If Int(s(1)) > 59 Then
                Return False
            End If
        Else : Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Half of a time of day as a Date, with midnight counted as 86400 so that it yields 12:00. An
    ''' odd number of seconds rounds up: 07:00:01 is 25201 s, 12600 plus 1 gives 12601 s, i.e.
    ''' 03:30:01. A Date equal to Nothing returns Nothing.
    ''' </summary>
    Public Shared Function VratPolCas(ByVal Cas As Date) As Date
        If Cas > Nothing Then
            Dim sek As Integer
            sek = TimeToSek(Cas, True)
            ' sek / 2 is a Double and sek \ 2 an integer, so the two are equal only for an even
            ' sek.
            If sek / 2 = sek \ 2 Then
                sek = sek / 2
            Else : sek = sek \ 2 + 1
            End If
            VratPolCas = SekToDate(sek)
        Else : VratPolCas = Nothing
        End If
    End Function
    ''' <summary>
    ''' Halves a HH:MM text. StringToSek always gives whole minutes, so sek is even and is halved
    ''' exactly; half a minute then falls away in SekToString, e.g. "01:05" is 3900 s, half is 1950
    ''' s, shown as "00:32".
    ''' </summary>
    Public Shared Function VratPolCas(ByVal Cas As String) As String
        Dim sek As Integer = 0
        sek = StringToSek(Cas)
        If sek / 2 = sek \ 2 Then
            sek = sek / 2
        Else : sek = sek / 2 + 1
        End If
        Return SekToString(sek)
    End Function

    ''' <summary>
    ''' Keeps hours, minutes and seconds and drops the date part by rebuilding the value with
    ''' TimeSerial.
    ''' </summary>
    Public Shared Function VratCasZDatumu(ByVal DatumCas As Date) As Date
        Dim Hour1 As Integer = Hour(DatumCas)
        Dim Minute1 As Integer = Minute(DatumCas)
        Dim Second1 As Integer = Second(DatumCas)
        VratCasZDatumu = TimeSerial(Hour1, Minute1, Second1)

    End Function
    ''' <summary>
    ''' Finds the overlap of two time-of-day intervals in seconds and returns 1 for a first overlap
    ''' plus 2 for a second one, summed. Unlike VratPrienikCasov, equal start and end counts as a
    ''' whole day only when both are 00:00, and the second span is built from the later end and the
    ''' other interval's start instead of a second VratPrienikPom call.
    ''' </summary>
    Public Shared Function VratPrienikCasovSTARE(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Prienik1Od As Date, ByRef Prienik1Do As Date, ByRef Prienik2Od As Date, ByRef Prienik2Do As Date) As Integer
        Prienik1Od = Nothing
        Prienik1Do = Nothing
        Prienik2Od = Nothing
        Prienik2Do = Nothing
        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then  'cas1 nie je zadany, preto nehlas ziadny prienik
            Return 0
        ElseIf Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then  'cas2 nie je zadany, preto nehlas ziadny prienik
            Return 0
        End If


        Dim Cely_Den As Integer = 86400
        Dim I1OdS, I1DoS, I2OdS, I2DoS As Integer

        I1OdS = TimeToSek(Interval1Od, False)
        I1DoS = TimeToSek(Interval1Do, False)
        I2OdS = TimeToSek(Interval2Od, False)
        I2DoS = TimeToSek(Interval2Do, False)
        Dim I1_od_do_PO_polnoci As Boolean = False
        Dim I2_od_do_PO_polnoci As Boolean = False
        ' A start after its end means the interval runs past midnight; its end is moved into the
        ' next day by adding 86400, e.g. 22:00–06:00 becomes 79200–108000.
        If I1OdS > I1DoS Then
            I1_od_do_PO_polnoci = True  'interval I1 ide cez polnoc
        End If
        If I2OdS > I2DoS Then
            I2_od_do_PO_polnoci = True  'interval I2 ide cez polnoc
        End If
        If I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            I2DoS = I2DoS + Cely_Den
            I1DoS = I1DoS + Cely_Den
        ElseIf I1_od_do_PO_polnoci And Not I2_od_do_PO_polnoci Then
            I1DoS = I1DoS + Cely_Den
        ElseIf Not I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            I2DoS = I2DoS + Cely_Den
        End If
        ' A 00:00–00:00 interval is read as the whole day, 0–86400.
        If I1OdS = 0 And I1DoS = 0 Then
            I1DoS = I1DoS + Cely_Den
        End If
        If I2OdS = 0 And I2DoS = 0 Then
            I2DoS = I2DoS + Cely_Den
        End If

        ' Identical intervals return their own bounds as the single overlap; an end of 86400 or
        ' more is brought back into the day by SekToDate.
        If I1OdS = I2OdS And I1DoS = I2DoS Then
            Prienik1Od = SekToDate(I1OdS)
            Prienik1Do = SekToDate(I1DoS)
            VratPrienikCasovSTARE = 1
            Exit Function
        End If

        Dim PomOdS, PomDoS As Integer
        Dim Prienik1 As Integer = 0
        Dim Prienik2 As Integer = 0
        ' Overlap bounds lying past one day are shifted back by 86400 before conversion; a value
        ' of exactly 86400 is left for SekToDate, which maps it to 00:00.
        If VratPrienikPom(I1OdS, I1DoS, I2OdS, I2DoS, PomOdS, PomDoS) Then
            Prienik1 = 1
            If PomOdS > Cely_Den Then
                PomOdS = PomOdS - Cely_Den
            End If
            If PomDoS > Cely_Den Then
                PomDoS = PomDoS - Cely_Den
            End If
            Prienik1Od = SekToDate(PomOdS)
            Prienik1Do = SekToDate(PomDoS)
        End If

        ' When a midnight crossing is involved, a second span runs from the other interval's start
        ' to the later of the two ends, is brought back into the day, and is reported only when
        ' its end after the shift lies after its start.
        If I1_od_do_PO_polnoci Or I2_od_do_PO_polnoci Then
            If I1DoS > I2DoS Then
                PomDoS = I1DoS
                PomOdS = I2OdS
            Else
                PomDoS = I2DoS
                PomOdS = I1OdS
            End If
            If PomDoS >= Cely_Den Then
                PomDoS = PomDoS - Cely_Den
            End If
            If PomDoS > PomOdS Then
                Prienik2Od = SekToDate(PomOdS)
                Prienik2Do = SekToDate(PomDoS)
                Prienik2 = 2
            End If
        End If
        Return Prienik1 + Prienik2
    End Function

    ''' <summary>
    ''' Intersects two time-of-day intervals given as Dates and returns 0 when they do not meet, 1
    ''' for an overlap found directly, 2 for one found only by moving an interval across midnight,
    ''' and 3 when both exist; bounds go to Prienik1Od/Do and Prienik2Od/Do. An interval with both
    ''' bounds unset means no overlap. Times become seconds with midnight as 0, and an interval
    ''' whose start is not before its end runs past midnight, so its end gets 86400 added and equal
    ''' start and end cover a full day.
    ''' </summary>
    Public Shared Function VratPrienikCasov(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Prienik1Od As Date, ByRef Prienik1Do As Date, ByRef Prienik2Od As Date, ByRef Prienik2Do As Date) As Integer
        Prienik1Od = Nothing
        Prienik1Do = Nothing
        Prienik2Od = Nothing
        Prienik2Do = Nothing
        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then  'cas1 nie je zadany, preto nehlas ziadny prienik
            Return 0
        ElseIf Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then  'cas2 nie je zadany, preto nehlas ziadny prienik
            Return 0
        End If


        Dim Cely_Den As Integer = 86400
        Dim I1OdS, I1DoS, I2OdS, I2DoS As Integer

        Dim I1OdS_pom, I1DoS_pom, I2OdS_pom, I2DoS_pom As Integer
        Dim PomOdS, PomDoS As Integer

        I1OdS_pom = TimeToSek(Interval1Od, False)
        I1DoS_pom = TimeToSek(Interval1Do, False)
        I2OdS_pom = TimeToSek(Interval2Od, False)
        I2DoS_pom = TimeToSek(Interval2Do, False)
        Dim I1_od_do_PO_polnoci As Boolean = False
        Dim I2_od_do_PO_polnoci As Boolean = False
        If I1OdS_pom >= I1DoS_pom Then
            I1_od_do_PO_polnoci = True  'interval I1 ide cez polnoc
        End If
        If I2OdS_pom >= I2DoS_pom Then
            I2_od_do_PO_polnoci = True  'interval I2 ide cez polnoc
        End If
        If Not I1_od_do_PO_polnoci And Not I2_od_do_PO_polnoci Then ' 07:00 až 16:00 a 08:00 až 09:00
            I1OdS = I1OdS_pom
            I1DoS = I1DoS_pom
            I2OdS = I2OdS_pom
            I2DoS = I2DoS_pom
        ElseIf I1_od_do_PO_polnoci And Not I2_od_do_PO_polnoci Then  '16:00 až 8:00 a 09:00 až 10:00
            I1OdS = I1OdS_pom
            I1DoS = I1DoS_pom + Cely_Den
            I2OdS = I2OdS_pom
            I2DoS = I2DoS_pom
        ElseIf Not I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            I1OdS = I2OdS_pom
            I1DoS = I2DoS_pom + Cely_Den
            I2OdS = I1OdS_pom
            I2DoS = I1DoS_pom
        ElseIf I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            I1OdS = I1OdS_pom
            I1DoS = I1DoS_pom + Cely_Den
            I2OdS = I2OdS_pom
            I2DoS = I2DoS_pom + Cely_Den
        End If
        ' Identical raw intervals short-circuit with code 1; this test uses the values before any
        ' end was moved.
        If I1OdS_pom = I2OdS_pom And I1DoS_pom = I2DoS_pom Then
            Prienik1Od = SekToDate(I1OdS_pom)
            Prienik1Do = SekToDate(I1DoS_pom)
            VratPrienikCasov = 1
            Exit Function
        End If
        Dim Prienik1 As Integer = 0, Prienik2 As Integer = 0
        ' Example: I1 22:00–06:00 becomes 79200–108000 and I2 05:00–23:00 stays 18000–82800; this
        ' call finds 79200–82800, i.e. 22:00–23:00, giving code 1.
        If VratPrienikPom(I1OdS, I1DoS, I2OdS, I2DoS, PomOdS, PomDoS) Then
            Prienik1Od = SekToDate(PomOdS)
            Prienik1Do = SekToDate(PomDoS)
            Prienik1 = 1
        End If

        ' With one crossing interval, the plain one is moved a day later to catch the part after
        ' midnight and the result is moved back. Continuing the example, I2 becomes 104400–169200,
        ' the overlap is 104400–108000, shifted back to 05:00–06:00, and the function returns 3.
        If I1_od_do_PO_polnoci And Not I2_od_do_PO_polnoci Or Not I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            I2OdS = I2OdS + Cely_Den
            I2DoS = I2DoS + Cely_Den
            If VratPrienikPom(I1OdS, I1DoS, I2OdS, I2DoS, PomOdS, PomDoS) Then
                Prienik2 = 2
                PomOdS = PomOdS - Cely_Den
                PomDoS = PomDoS - Cely_Den
                Prienik2Od = SekToDate(PomOdS)
                Prienik2Do = SekToDate(PomDoS)
            End If
        ElseIf I1_od_do_PO_polnoci And I2_od_do_PO_polnoci Then
            ' With both crossing, the interval with the later end supplies its after-midnight
            ' part, 0 to end - 86400, which is intersected with the other interval as moved. For
            ' 22:00–06:00 and 23:00–02:00 the first overlap is 82800–93600 (23:00–02:00); the
            ' second compares 82800–93600 with 0–21600, finds nothing and leaves the result at 1.
            Dim ITemp1Od, ITemp1Do, ITemp2Od, ITemp2Do As Integer
            If I1DoS > I2DoS Then
                ITemp1Od = I2OdS
                ITemp1Do = I2DoS
                ITemp2Od = I1OdS
                ITemp2Do = I1DoS
            Else
                ITemp1Od = I1OdS
                ITemp1Do = I1DoS
                ITemp2Od = I2OdS
                ITemp2Do = I2DoS
            End If
            ITemp2Od = 0
            ITemp2Do = ITemp2Do - Cely_Den
            If VratPrienikPom(ITemp1Od, ITemp1Do, ITemp2Od, ITemp2Do, PomOdS, PomDoS) Then
                Prienik2 = 2
                Prienik2Od = SekToDate(PomOdS)
                Prienik2Do = SekToDate(PomDoS)
            End If
        End If
        Return Prienik1 + Prienik2
    End Function

    ''' <summary>
    ''' Single-interval form: only one overlap is handed back. When the full form finds only the
    ''' second overlap (after midnight), that one is returned instead.
    ''' </summary>
    Public Shared Function VratPrienikCasov(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef PrienikOd As Date, ByRef PrienikDo As Date) As Integer
        Dim Prienik2Od, Prienik2Do As Date
        Dim Result As Integer = VratPrienikCasov(Interval1Od, Interval1Do, Interval2Od, Interval2Do, PrienikOd, PrienikDo, Prienik2Od, Prienik2Do)
        ' For a result of 3 the first overlap is kept and the second is discarded; only a result
        ' of 2 makes the second pair replace it.
        If Result = 2 Then
            PrienikOd = Prienik2Od
            PrienikDo = Prienik2Do
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Computes the overlap of two straight ranges in seconds and returns False when they do not
    ''' meet. The branches cover range 2 inside range 1, range 1 inside range 2, range 1 starting
    ''' inside range 2 and running past its end, and range 1 starting first and ending inside range
    ''' 2. Ranges that only touch, such as 8–10 and 10–12, give False because the last two branches
    ''' use strict comparisons; pomOd and pomDo are written only on success.
    ''' </summary>
    Public Shared Function VratPrienikPom(ByVal Int1OdS As Integer, ByVal Int1DoS As Integer, ByVal Int2OdS As Integer, ByVal Int2DoS As Integer, ByRef pomOd As Integer, ByRef pomDo As Integer) As Boolean
        If Int1OdS <= Int2OdS And Int1DoS >= Int2DoS Then
            pomOd = Int2OdS
            pomDo = Int2DoS
        ElseIf Int1OdS >= Int2OdS And Int1DoS <= Int2DoS Then
            pomOd = Int1OdS
            pomDo = Int1DoS
        ElseIf Int1OdS >= Int2OdS And Int1OdS < Int2DoS And Int1DoS >= Int2DoS Then
            pomOd = Int1OdS
            pomDo = Int2DoS
        ElseIf Int1OdS <= Int2OdS And Int1DoS > Int2OdS And Int1DoS <= Int2DoS Then
            pomOd = Int2OdS
            pomDo = Int1DoS
        Else : Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Finds the parts of interval 2 not covered by interval 1 and returns how many: 0 when
    ''' interval 1 covers it, an interval is unset or no case matches, 1 for a single remaining
    ''' piece, and 2 when interval 1 lies strictly inside and splits it. Times are seconds with
    ''' midnight as 0, an end before its start is moved a day later, and 00:00–00:00 means the whole
    ''' day. Example I1 10:00–12:00 and I2 08:00–16:00 gives 08:00–10:00 and 12:00–16:00 with result
    ''' 2.
    ''' </summary>
    Public Shared Function VratTrvanie2Bez1Casov(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Trvanie2Bez1_Int1Od As Date, ByRef Trvanie2Bez1_Int1Do As Date, ByRef Trvanie2Bez1_Int2Od As Date, ByRef Trvanie2Bez1_Int2Do As Date) As Integer
        Trvanie2Bez1_Int1Od = Nothing
        Trvanie2Bez1_Int1Do = Nothing
        Trvanie2Bez1_Int2Od = Nothing
        Trvanie2Bez1_Int2Do = Nothing
        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then  'cas1 nie je zadany, preto nehlas ziadny prienik
            Return 0
        ElseIf Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then  'cas2 nie je zadany, preto nehlas ziadny prienik
            Return 0
        End If
        Dim Cely_Den As Integer = 86400
        Dim I1OdS_pom, I1DoS_pom, I2OdS_pom, I2DoS_pom As Integer

        Dim I11_od_do_PO_polnoci As Boolean = False
        Dim I22_od_do_PO_polnoci As Boolean = False
        Dim Trvanie2Bez1_Int1OdS, Trvanie2Bez1_Int1DoS, Trvanie2Bez1_Int2OdS, Trvanie2Bez1_Int2DoS As Integer
        Dim T2_ind As Integer
        I1OdS_pom = TimeToSek(Interval1Od, False)
        I1DoS_pom = TimeToSek(Interval1Do, False)
        I2OdS_pom = TimeToSek(Interval2Od, False)
        I2DoS_pom = TimeToSek(Interval2Do, False)
        I11_od_do_PO_polnoci = False
        I22_od_do_PO_polnoci = False
        If I1OdS_pom > I1DoS_pom Then
            I11_od_do_PO_polnoci = True  'interval I1 ide cez polnoc
        End If
        If I2OdS_pom > I2DoS_pom Then
            I22_od_do_PO_polnoci = True  'interval I2 ide cez polnoc
        End If
        If I11_od_do_PO_polnoci And I22_od_do_PO_polnoci Then
            I2DoS_pom = I2DoS_pom + Cely_Den
            I1DoS_pom = I1DoS_pom + Cely_Den
        ElseIf I11_od_do_PO_polnoci And Not I22_od_do_PO_polnoci Then
            I1DoS_pom = I1DoS_pom + Cely_Den
        ElseIf Not I11_od_do_PO_polnoci And I22_od_do_PO_polnoci Then
            I2DoS_pom = I2DoS_pom + Cely_Den
        End If
        If I1OdS_pom = 0 And I1DoS_pom = 0 Then
            I1DoS_pom = I1DoS_pom + Cely_Den
        End If
        If I2OdS_pom = 0 And I2DoS_pom = 0 Then
            I2DoS_pom = I2DoS_pom + Cely_Den
        End If
        ' Branches are tried in order, so a later one only sees cases the earlier ones rejected:
        ' disjoint intervals return all of interval 2, a covering interval 1 returns 0, a shared
        ' start or end leaves one piece, and a partial overlap leaves the uncovered side. If none
        ' matches, T2_ind keeps its initial 0.
        If I1OdS_pom < I2OdS_pom And I1DoS_pom <= I2OdS_pom Then ' 1 ide pred 2 (nulovy prienik)
            Trvanie2Bez1_Int1OdS = I2OdS_pom
            Trvanie2Bez1_Int1DoS = I2DoS_pom
            T2_ind = 1
        ElseIf I1OdS_pom >= I2DoS_pom And I1DoS_pom > I2DoS_pom Then
            Trvanie2Bez1_Int1OdS = I2OdS_pom
            Trvanie2Bez1_Int1DoS = I2DoS_pom
            T2_ind = 1
        ElseIf I1OdS_pom <= I2OdS_pom And I1DoS_pom >= I2DoS_pom Then
            T2_ind = 0
        ElseIf I1OdS_pom = I2OdS_pom And I1DoS_pom = I2DoS_pom Then
            T2_ind = 0
        ElseIf I1OdS_pom = I2OdS_pom And I2DoS_pom > I1DoS_pom Then
            Trvanie2Bez1_Int1OdS = I1DoS_pom
            Trvanie2Bez1_Int1DoS = I2DoS_pom
            T2_ind = 1
        ElseIf I1DoS_pom = I2DoS_pom And I2OdS_pom < I1OdS_pom Then
            Trvanie2Bez1_Int1OdS = I2OdS_pom
            Trvanie2Bez1_Int1DoS = I1OdS_pom
            T2_ind = 1
        ElseIf I1OdS_pom < I2OdS_pom And I1DoS_pom > I2OdS_pom Then
            Trvanie2Bez1_Int1OdS = I1DoS_pom
            Trvanie2Bez1_Int1DoS = I2DoS_pom
            T2_ind = 1
        ElseIf I1OdS_pom < I2DoS_pom And I1DoS_pom > I2DoS_pom Then
            Trvanie2Bez1_Int1OdS = I2OdS_pom
            Trvanie2Bez1_Int1DoS = I1OdS_pom
            T2_ind = 1
        ElseIf I1OdS_pom > I2OdS_pom And I1OdS_pom < I2DoS_pom And I1DoS_pom > I2OdS_pom And I1DoS_pom < I2DoS_pom Then
            Trvanie2Bez1_Int1OdS = I2OdS_pom
            Trvanie2Bez1_Int1DoS = I1OdS_pom
            Trvanie2Bez1_Int2OdS = I1DoS_pom
            Trvanie2Bez1_Int2DoS = I2DoS_pom
            T2_ind = 2
        End If
        If T2_ind = 0 Then
            Return T2_ind
        End If
        ' Piece bounds past 86400 are moved back a day; exactly 86400 stays and SekToDate turns it
        ' into 00:00, while a bound of 0 turns into Nothing.
        If T2_ind > 0 Then
            If Trvanie2Bez1_Int1OdS > Cely_Den Then
                Trvanie2Bez1_Int1OdS = Trvanie2Bez1_Int1OdS - Cely_Den
            End If
            If Trvanie2Bez1_Int1DoS > Cely_Den Then
                Trvanie2Bez1_Int1DoS = Trvanie2Bez1_Int1DoS - Cely_Den
            End If
            Trvanie2Bez1_Int1Od = SekToDate(Trvanie2Bez1_Int1OdS)
            Trvanie2Bez1_Int1Do = SekToDate(Trvanie2Bez1_Int1DoS)
            If T2_ind = 2 Then '1 ide do 2
                If Trvanie2Bez1_Int2OdS > Cely_Den Then
                    Trvanie2Bez1_Int2OdS = Trvanie2Bez1_Int2OdS - Cely_Den
                End If
                If Trvanie2Bez1_Int2DoS > Cely_Den Then
                    Trvanie2Bez1_Int2DoS = Trvanie2Bez1_Int2DoS - Cely_Den
                End If
                Trvanie2Bez1_Int2Od = SekToDate(Trvanie2Bez1_Int2OdS)
                Trvanie2Bez1_Int2Do = SekToDate(Trvanie2Bez1_Int2DoS)

            End If
        End If
        Return T2_ind
    End Function

    ''' <summary>
    ''' True only for exactly one whole calendar month: same month and year, first day 1 and last
    ''' day equal to DaysInMonth, e.g. day 1 to day 29 of February in a leap year. Time of day is
    ''' not compared.
    ''' </summary>
    Public Shared Function JeObdobieMesiac(ByVal ObdobieOd As Date, ByVal ObdobieDo As Date) As Boolean
        If ObdobieOd.Month <> ObdobieDo.Month Or ObdobieOd.Year <> ObdobieDo.Year Then
            JeObdobieMesiac = False
        ElseIf ObdobieOd.Day <> 1 Or ObdobieDo.Day <> Date.DaysInMonth(ObdobieDo.Year, ObdobieDo.Month) Then
            JeObdobieMesiac = False
        Else : JeObdobieMesiac = True
        End If
    End Function

    Public Shared Function JeObdobieVJednomMesiaci(ByVal ObdobieOd As Date, ByVal ObdobieDo As Date) As Boolean
        ' Only month and year are compared, so any two days of the same month qualify, in either
        ' order.
        If ObdobieOd.Month <> ObdobieDo.Month Or ObdobieOd.Year <> ObdobieDo.Year Then
            JeObdobieVJednomMesiaci = False
        Else : JeObdobieVJednomMesiaci = True
        End If
    End Function
    '************************mzdove************************************
    Public Shared Function JeCasStringPolnoc(ByVal StrCAs As String) As Boolean
        ' True for text of two or three numeric colon-separated parts that are all zero, e.g.
        ' "00:00", "0:0:0" or "-0:00"; "24:00", empty text or a "*"-marked value give False.
        If StrCAs <> "" Then
            Dim StrCAs_rozd As String()
            StrCAs_rozd = Split(StrCAs, ":")
            If StrCAs_rozd.Length = 3 Then
                If IsNumeric(StrCAs_rozd(0)) And IsNumeric(StrCAs_rozd(1)) And IsNumeric(StrCAs_rozd(2)) Then
                    If Val(StrCAs_rozd(0)) = 0 And Val(StrCAs_rozd(1)) = 0 And Val(StrCAs_rozd(2)) = 0 Then
                        JeCasStringPolnoc = True
                    Else : JeCasStringPolnoc = False
                    End If
                Else : JeCasStringPolnoc = False
                End If
            ElseIf StrCAs_rozd.Length = 2 Then
                If IsNumeric(StrCAs_rozd(0)) And IsNumeric(StrCAs_rozd(1)) Then
                    If Val(StrCAs_rozd(0)) = 0 And Val(StrCAs_rozd(1)) = 0 Then
                        JeCasStringPolnoc = True
                    Else : JeCasStringPolnoc = False
                    End If
                Else : JeCasStringPolnoc = False
                End If
            Else
                JeCasStringPolnoc = False
            End If
        Else : JeCasStringPolnoc = False
        End If
    End Function
    ''' <summary>
    ''' Rounds the minutes of a time text up to the step picked by TypOrez: A/K 5, B/L 10, C/M 15,
    ''' D/N 30, E/O 60; "0" or "" returns the text unchanged. For A–E Posun is forced to 0; for K–O
    ''' the minutes are moved back by Posun, rounded and moved forward again, so the steps land
    ''' Posun minutes past each multiple. The "*" marker and "-" sign are kept and the rounding
    ''' works on the unsigned value, so "-01:52" with C becomes "-02:00".
    ''' </summary>
    Public Shared Function ZaokruhliXNahor(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean, ByVal Posun As Integer, ByVal Nocna As Boolean) As String
        '*********pri kazdom zaokruhleni sa skontroluje aj posun
        If Cas = "" Then
            ZaokruhliXNahor = Cas
            Exit Function
        End If
        Dim CasPom As String
        CasPom = Cas
        If TypOrez = "0" Or TypOrez = "" Then
            ZaokruhliXNahor = Cas
            Exit Function
        End If

        Dim minStr, hodStr, znam, CasBezKorekcie As String
        Dim Cas_hod, Cas_min, Cas_minOriginal, Zaok As Integer, casBezKor As Boolean
        Select Case TypOrez
            Case "A", "B", "C", "D", "E" 'K penzion, L prumerni hrubou mzdou,M mzda zo zdr.pois,N podnik.aktv,O zratok
                Posun = 0
        End Select
        ' Expects text with a colon. hodStr holds the part before the colon (the hours) and minStr
        ' the part after it.
        If JeCasKorekcia(Cas) Then
            casBezKor = True
            Cas = Mid(Cas, 2)
        End If
        Dim sCas() As String = Split(Cas, ":")
        hodStr = Trim(sCas(0))
        minStr = Trim(sCas(1))
        znam = ""
        If Mid(hodStr, 1, 1) = "-" Then  'cas je zaporny
            znam = "-"
            hodStr = Mid(hodStr, 2)
        End If


        If IsNumeric(minStr) Then
            Cas_min = CInt(minStr)
            Cas_hod = CInt(hodStr)
            ' When the minutes already equal Posun the original text is returned as passed, and
            ' Zaokruhlenie keeps the value the caller gave it, as on the other early exits.
            If Posun = Cas_min Then
                ZaokruhliXNahor = CasPom
                Exit Function
            Else
                Cas_minOriginal = Cas_min
                ' Minutes below Posun borrow an hour, e.g. K with Posun 2 turns "08:01" into 59
                ' minutes of hour 7; an hour below 0 wraps to 23.
                If Posun > 0 Then
                    Cas_min = Cas_min - Posun
                    If Cas_min < 0 Then
                        Cas_min = Cas_min + 60
                        Cas_hod = Cas_hod - 1
                        If Cas_hod < 0 Then
                            Cas_hod = 24 + Cas_hod
                        End If
                    End If
                End If
            End If
        Else
            ZaokruhliXNahor = CasPom
            Exit Function
        End If


        Select Case TypOrez
            Case "A", "K" '5 minut
                Zaok = 5
            Case "B", "L" ' 10 minut
                Zaok = 10
            Case "C", "M" ' 15 minut
                Zaok = 15
            Case "D", "N" ' 30 minut
                Zaok = 30
            Case "E", "O" ' 1 hodina
                Zaok = 60
            Case Else
                ZaokruhliXNahor = CasPom
                Exit Function
        End Select
        ' Rounding up keeps a multiple and moves anything else to the next multiple, e.g. 56 with
        ' step 5 gives 60; then Posun is added back and 60 or more carries an hour, with 24
        ' wrapping to 0. So K with Posun 2 turns "07:58" into 56, 60, 62 and finally "08:02".
        If Cas_min \ Zaok = Cas_min / Zaok Then
            Cas_min = (Cas_min \ Zaok) * Zaok
        Else : Cas_min = (Cas_min \ Zaok) * Zaok + Zaok
        End If
        Cas_min = Cas_min + Posun
        If Cas_min >= 60 Then
            Cas_min = Cas_min - 60
            Cas_hod = Cas_hod + 1
            If Cas_hod = 24 Then
                Cas_hod = 0
            End If
        End If
        ' Zaokruhlenie is set from a comparison of the minute values alone.
        If Cas_min <> Cas_minOriginal Then
            Zaokruhlenie = True
        Else : Zaokruhlenie = False
        End If
        If casBezKor Then
            ZaokruhliXNahor = "*" + znam + Format(Cas_hod, "00") + ":" + Format(Cas_min, "00")
        Else : ZaokruhliXNahor = znam + Format(Cas_hod, "00") + ":" + Format(Cas_min, "00")
        End If
    End Function

    ''' <summary>
    ''' Rounds a final total toward a larger magnitude when it is negative and toward a smaller one
    ''' otherwise, since both helpers work on the unsigned value: with C, "-00:52" becomes "-01:00"
    ''' and "00:52" becomes "00:45". Posun is 0 here.
    ''' </summary>
    Public Shared Function ZaokruhliVyslednyCas(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean) As String
        If StringToSek(Cas) < 0 Then
            ZaokruhliVyslednyCas = ZaokruhliXNahor(Cas, TypOrez, Zaokruhlenie, 0, False)
        Else : ZaokruhliVyslednyCas = ZaokruhliXNadol(Cas, TypOrez, Zaokruhlenie, 0, False)
        End If
    End Function

    ''' <summary>
    ''' Sets Nahor from where the minutes fall for typ S05, S30 or S60: S05 sets it for minutes
    ''' whose last digit is 3–4 or 8–9, S30 for minutes 15–29 and 45–59, S60 for 30–59. The time is
    ''' read with StringToTime, so text that is not a valid time of day reads as minute 0 and gives
    ''' False; any other typ leaves Nahor untouched. E.g. "08:47" with S30 sets True.
    ''' </summary>
    Public Shared Function TestZaokruhliVyslCasStred(ByVal Cas As String, ByVal typ As String, ByRef Nahor As Boolean)
        Dim Cas_cas As Date, cas_min As Integer
        Select Case typ
            Case "S05"
                Cas_cas = StringToTime(Cas)
                cas_min = Cas_cas.Minute Mod 10
                If cas_min >= 0 And cas_min <= 2 Then
                    Nahor = False
                ElseIf cas_min >= 3 And cas_min <= 4 Then
                    Nahor = True
                ElseIf cas_min >= 5 And cas_min <= 7 Then
                    Nahor = False
                ElseIf cas_min >= 8 And cas_min <= 9 Then
                    Nahor = True
                End If

            Case "S30"
                Cas_cas = StringToTime(Cas)
                If Cas_cas.Minute >= 0 And Cas_cas.Minute <= 14 Then
                    Nahor = False
                ElseIf Cas_cas.Minute >= 15 And Cas_cas.Minute <= 29 Then
                    Nahor = True
                ElseIf Cas_cas.Minute >= 30 And Cas_cas.Minute <= 44 Then
                    Nahor = False
                ElseIf Cas_cas.Minute >= 45 And Cas_cas.Minute <= 59 Then
                    Nahor = True
                End If
            Case "S60"
                Cas_cas = StringToTime(Cas)
                If Cas_cas.Minute >= 0 And Cas_cas.Minute <= 29 Then
                    Nahor = False
                ElseIf Cas_cas.Minute >= 30 And Cas_cas.Minute <= 59 Then
                    Nahor = True
                End If
        End Select
    End Function
    ''' <summary>
    ''' Decides whether a minute value lies in the upper half of its rounding step, setting Nahor
    ''' True when the remainder after Posun is half a step or more. Nahor starts False, minute 0
    ''' leaves it False, and unlike the rounding functions Posun is not cleared for A–E. Example
    ''' "07:38" with C and Posun 0: 38 \ 15 = 2, remainder 8, half step 7.5, so Nahor becomes True.
    ''' </summary>
    Public Shared Function TestZaokruhliPrerusCasStred(ByVal Cas As String, ByRef Nahor As Boolean, ByVal TypOrez As String, ByVal Posun As Integer, ByVal Nocna As Boolean) As Boolean
        Dim Priemer_min As Integer
        Nahor = False
        Dim Cas_cas As HMTime
        Cas_cas = StringToHMTime(Cas)
        Dim Zaok As Integer

        Select Case TypOrez
            Case "A", "K" '5 minut
                Zaok = 5
            Case "B", "L" ' 10 minut
                Zaok = 10
            Case "C", "M" ' 15 minut
                Zaok = 15
            Case "D", "N" ' 30 minut
                Zaok = 30
            Case "E", "O" ' 1 hodina
                Zaok = 60
            Case Else
                TestZaokruhliPrerusCasStred = False
                Exit Function
        End Select
        Dim pomPrerusCas As Integer
        pomPrerusCas = Cas_cas.Min
        If pomPrerusCas > 0 Then

            ' When Posun is not below the minutes, 60 is added before subtracting it, e.g. minutes
            ' 10 with Posun 12 give 58; minutes equal to Posun give 60, remainder 0, so Nahor
            ' stays False.
            If Posun < pomPrerusCas Then
                pomPrerusCas = pomPrerusCas - Posun
            Else
                pomPrerusCas = pomPrerusCas + 60 - Posun
            End If

            Dim mod1 As Integer = (pomPrerusCas \ Zaok)
            Dim rest As Decimal = pomPrerusCas - ((mod1) * Zaok)
            Dim polZaok As Decimal = Zaok / 2
            If rest < polZaok Then
                Nahor = False
            Else
                Nahor = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the A–E step codes to minutes; K–O and any other code give 0.
    ''' </summary>
    Public Shared Function ConvertZaokr2Int(ByVal zaok As String) As Integer
        Select Case zaok
            Case "0" : Return 0
            Case "A" : Return 5
            Case "B" : Return 10
            Case "C" : Return 15
            Case "D" : Return 30
            Case "E" : Return 60
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ConvertZaokr2Int for 0, 5, 10, 15, 30 and 60; any other number gives "0".
    ''' </summary>
    Public Shared Function ConvertInt2Zaokr(ByVal minuty As Integer) As String
        Select Case minuty
            Case 0 : Return "0"
            Case 5 : Return "A"
            Case 10 : Return "B"
            Case 15 : Return "C"
            Case 30 : Return "D"
            Case 60 : Return "E"
            Case Else : Return "0"
        End Select
    End Function

    ''' <summary>
    ''' Rounds the minutes down to the TypOrez step with the same codes and Posun rules as
    ''' ZaokruhliXNahor, keeping the "*" marker and "-" sign and working on the unsigned value;
    ''' "07:52" with C gives "07:45". With Posun the minutes are moved back, floored and moved
    ''' forward again: K with Posun 6 turns "08:04" into 58 minutes of hour 7, then 55, then 61,
    ''' which carries to "08:01".
    ''' </summary>
    Public Shared Function ZaokruhliXNadol(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean, ByVal Posun As Integer, ByVal Nocna As Boolean) As String
        'Vzdy kratit NADOL
        If Cas = "" Then
            ZaokruhliXNadol = Cas
            Exit Function
        End If
        Dim CasPom As String
        CasPom = Cas
        If TypOrez = "0" Or TypOrez = "" Then
            ZaokruhliXNadol = Cas
            Exit Function
        End If

        Dim minStr, hodStr, znam, CasBezKorekcie As String
        Dim Cas_hod, Cas_min, Cas_minOriginal, Zaok As Integer, casBezKor, polnoc As Boolean
        Select Case TypOrez
            Case "A", "B", "C", "D", "E" 'K penzion, L prumerni hrubou mzdou,M mzda zo zdr.pois,N podnik.aktv,O zratok
                Posun = 0
        End Select
        If JeCasKorekcia(Cas) Then
            casBezKor = True
            Cas = Mid(Cas, 2)
        End If
        Dim sCas() As String = Split(Cas, ":")
        hodStr = Trim(sCas(0))
        minStr = Trim(sCas(1))
        znam = ""
        If Mid(hodStr, 1, 1) = "-" Then  'cas je zaporny
            znam = "-"
            hodStr = Mid(hodStr, 2)
        End If

        If IsNumeric(minStr) Then
            Cas_min = CInt(minStr)
            Cas_hod = CInt(hodStr)
            Cas_minOriginal = Cas_min
            If Posun > 0 Then
                If Posun = Cas_min Then
                    ZaokruhliXNadol = CasPom
                    Exit Function
                ElseIf Posun < Cas_min Then
                    Cas_min = Cas_min - Posun
                Else
                    Cas_min = Cas_min + 60 - Posun
                    Cas_hod = Cas_hod - 1
                    ' An hour borrowed below 0 becomes 23 when Nocna is set; otherwise it is
                    ' clamped to 0 and polnoc is set so the later carry does not add the hour
                    ' back, e.g. "00:04" with K and Posun 6 ends as "00:01".
                    If Cas_hod < 0 Then 'zaporny cas
                        If Nocna Then
                            Cas_hod = 23
                        Else
                            Cas_hod = 0
                            polnoc = True
                        End If
                    End If

                End If
            End If

        Else
            ZaokruhliXNadol = CasPom
            Exit Function
        End If

        Select Case TypOrez
            Case "A", "K" '5 minut
                Zaok = 5
            Case "B", "L" ' 10 minut
                Zaok = 10
            Case "C", "M" ' 15 minut
                Zaok = 15
            Case "D", "N" ' 30 minut
                Zaok = 30
            Case "E", "O" ' 1 hodina
                Zaok = 60
            Case Else
                ZaokruhliXNadol = CasPom
                Exit Function
        End Select
        Cas_min = (Cas_min \ Zaok) * Zaok
        Cas_min = Cas_min + Posun
        ' Unlike ZaokruhliXNahor the hour is not wrapped at 24 after a carry.
        If Cas_min >= 60 Then
            Cas_min = Cas_min - 60
            If Not polnoc Then
                Cas_hod = Cas_hod + 1
            End If

        End If
        If Cas_min <> Cas_minOriginal Then
            Zaokruhlenie = True
        Else : Zaokruhlenie = False
        End If
        If casBezKor Then
            ZaokruhliXNadol = "*" + znam + Format(Cas_hod, "00") + ":" + Format(Cas_min, "00")
        Else : ZaokruhliXNadol = znam + Format(Cas_hod, "00") + ":" + Format(Cas_min, "00")
        End If
    End Function

    ''' <summary>
    ''' Same mapping as ConvertInt2Zaokr but without a Case Else, so any other value returns Nothing
    ''' instead of "0".
    ''' </summary>
    Public Shared Function ConvertNumberZaokToConst(ByVal zaok As Integer) As String
        Select Case zaok
            Case 0 : Return "0"
            Case 5 : Return "A"
            Case 10 : Return "B"
            Case 15 : Return "C"
            Case 30 : Return "D"
            Case 60 : Return "E"
        End Select
    End Function
    ''' <summary>
    ''' Reads a typed time whose sign travels in KladnyCas rather than in the result: text without a
    ''' colon is taken as negative with the last two characters as minutes, so "130" or "-130" gives
    ''' "1:30" with KladnyCas False, and two characters or fewer give "". Text with a colon is
    ''' negative only when it starts with "-", which is removed.
    ''' </summary>
    Public Shared Function VratZapCasUzav(ByVal Cas As String, ByRef KladnyCas As Boolean) As String
        If Cas = "" Then
            KladnyCas = True
            VratZapCasUzav = ""
        ElseIf InStr(Cas, ":") = 0 Then    'cas je zadany bez dvojbodky
            If Len(Cas) > 2 Then
                Dim Minuty As String = Right(Cas, 2)
                Dim Hodiny As String = Mid(Cas, 1, Len(Cas) - 2)
                If Mid(Hodiny, 1, 1) = "-" Then
                    Hodiny = Mid(Hodiny, 2)
                End If
                Dim s As String = Hodiny + ":" + Minuty
                KladnyCas = False
                VratZapCasUzav = s
            Else
                KladnyCas = True
                VratZapCasUzav = ""
            End If
        ElseIf Mid(Cas, 1, 1) = "-" Then   'cas je zadany s dvojbodkou a s minusom
            KladnyCas = False
            Cas = Mid(Cas, 2)
            VratZapCasUzav = Cas
        Else
            KladnyCas = True
            VratZapCasUzav = Cas
        End If
    End Function
    ''' <summary>
    ''' Formats the same kind of input for a list view. Colon-less text becomes a negative time with
    ''' a leading "-" and two-digit minutes, hours padded to two digits unless longer, e.g. "130"
    ''' gives "-01:30" and "12345" gives "-123:45". Text with a colon is positive: hours and minutes
    ''' are padded to two digits, and a three-character hour starting with "0" loses that zero, so
    ''' "7:5" gives "07:05" and "012:30" gives "12:30".
    ''' </summary>
    Public Shared Function VratZapCasUzavBrowse(ByVal Cas As String, ByRef KladnyCas As Boolean) As String
        If Cas = "" Then
            KladnyCas = True
            VratZapCasUzavBrowse = ""
        ElseIf InStr(Cas, ":") = 0 Then    'cas je zadany bez dvojbodky
            If Len(Cas) > 2 Then
                Dim Minuty As String = Right(Cas, 2)
                Dim Hodiny As String = Mid(Cas, 1, Len(Cas) - 2)
                If Mid(Hodiny, 1, 1) = "-" Then
                    Hodiny = Mid(Hodiny, 2)
                End If
                Dim s As String
                If Len(Trim(Hodiny)) > 2 Then
                    s = "-" + Trim(Trim(Hodiny) + ":" + Right("0" + Trim(Minuty), 2))
                Else
                    s = "-" + Trim(Right("0" + Trim(Hodiny), 2) + ":" + Right("0" + Trim(Minuty), 2))
                End If

                KladnyCas = False
                VratZapCasUzavBrowse = s
            Else
                KladnyCas = True
                VratZapCasUzavBrowse = ""
            End If
        Else    'cas je zadany s dvojbodkou
            KladnyCas = True
            Dim pom_rozd() As String = Split(Cas, ":")
            If Len(Trim(pom_rozd(0))) = 3 Then
                If Mid(pom_rozd(0), 1, 1) = "0" Then
                    pom_rozd(0) = Mid(pom_rozd(0), 2)
                    Cas = Right("0" + Trim(pom_rozd(0)), 2) + ":" + Right("0" + Trim(pom_rozd(1)), 2)
                End If
            Else
                Cas = Right("0" + Trim(pom_rozd(0)), 2) + ":" + Right("0" + Trim(pom_rozd(1)), 2)
            End If

            VratZapCasUzavBrowse = Trim(Cas)
        End If
    End Function
    ''' <summary>
    ''' Converts the typed form into the normal signed text: colon-less input longer than two
    ''' characters becomes "-H:MM", e.g. "0145" gives "-01:45", while input that reads as zero, such
    ''' as "000", gives "". Text with a colon is kept, except that a six-character value starting
    ''' with "0", such as "012:30", loses that zero.
    ''' </summary>
    Public Shared Function ConvertCasUzavNormCas(ByVal Cas As String) As String
        If Cas = "" Then
            ConvertCasUzavNormCas = ""
        ElseIf InStr(Cas, ":") = 0 Then    'cas je zadany bez dvojbodky
            If Len(Cas) > 2 Then
                Dim Minuty As String = Right(Cas, 2)
                Dim Hodiny As String = Mid(Cas, 1, Len(Cas) - 2)

                Dim s As String = Trim(Hodiny + ":" + Minuty)
                If StringToSek(s) = 0 Then
                    ConvertCasUzavNormCas = ""
                Else
                    Dim s_znam As String = "-" + s
                    ConvertCasUzavNormCas = s_znam
                End If
            Else
                ConvertCasUzavNormCas = ""
            End If
        Else    'cas je zadany s dvojbodkou
            If Len(Cas) = 6 AndAlso Mid(Cas, 1, 1) = "0" Then
                Cas = Mid(Cas, 2)
            End If
            ConvertCasUzavNormCas = Cas
        End If
    End Function
    ''' <summary>
    ''' Reverse direction for the entry field: a negative value loses its "-" and all colons, so
    ''' "-01:45" with KladnyCas False gives "0145"; a positive one is returned as is.
    ''' </summary>
    Public Shared Function VratKladZapCasUzav(ByVal Cas As String, ByVal KladnyCas As Boolean) As String
        If KladnyCas Then
            VratKladZapCasUzav = Cas
            Exit Function
        Else
            If Mid(Cas, 1, 1) = "-" Then
                Cas = Mid(Cas, 2)
            End If
            Cas = Replace(Cas, ":", "")
            VratKladZapCasUzav = Cas
        End If
    End Function
    ''' <summary>
    ''' Same reverse conversion decided from the text itself: a "-" anywhere removes every "-" and
    ''' ":", so "-01:45" gives "0145", which ConvertCasUzavNormCas turns back into "-01:45".
    ''' </summary>
    Public Shared Function ConvertNormCasCasUzav(ByVal Cas As String) As String
        If InStr(Cas, "-") > 0 Then
            Cas = Replace(Cas, "-", "")
            Cas = Replace(Cas, ":", "")
            ConvertNormCasCasUzav = Cas
        Else
            ConvertNormCasCasUzav = Cas
        End If
    End Function
    ''' <summary>
    ''' Normalises a stored rounding code into one of "0", "A"–"E" or "K"–"O", with separate tables
    ''' for PrePrichod True and False, so the same character can map differently, e.g. "a" gives "0"
    ''' in one and "A" in the other. The A–E and K–O results are the step codes read by
    ''' ZaokruhliXNahor and ZaokruhliXNadol; characters not in the table give "".
    ''' </summary>
    Public Shared Function VratTypZaok(ByVal TypZaok As String, ByVal PrePrichod As Boolean) As String
        If PrePrichod Then
            Select Case TypZaok
                Case "", "0", "a", "b", "c", "d", "e"
                    Return "0"
                Case "A", "g", "h", "i", "j", "f" '5
                    Return "A"
                Case "B", "l", "m", "n", "o", "k" '10
                    Return "B"
                Case "C", "q", "r", "s", "t", "p" '15
                    Return "C"
                Case "D", "v", "z", "x", "y", "u" '30
                    Return "D"
                Case "E", "F", "G", "H", "I", "w" '60
                    Return "E"
                Case "J", "P", "Q", "R", "S" 'penzion
                    Return "0"
                Case "K", "U", "V", "Z", "X", "T" 'prem. hrub. mzda
                    Return "K"
                Case "L", "W", "é", "1", "2", "Y" '1, '2 st.pois + vlastne
                    Return "L"
                Case "M", "4", "5", "6", "7", "3" 'mzda zo zdr. pois
                    Return "M"
                Case "N", "9", "ľ", "š", "č", "8" 'podnik.aktv2
                    Return "N"
                Case "O", "ž", "ý", "á", "í", "ť" ''zatok1, zrazka 2
                    Return "O"
                Case Else
                    Return ""
            End Select
        Else
            Select Case TypZaok
                Case "", "0", "f", "k", "p", "u", "w"
                    Return "0"
                Case "A", "l", "q", "v", "F", "a" '5
                    Return "A"
                Case "B", "g", "r", "z", "G", "b" '10
                    Return "B"
                Case "C", "h", "m", "x", "H", "c" '15
                    Return "C"
                Case "D", "i", "n", "s", "I", "d" '30
                    Return "D"
                Case "E", "j", "o", "t", "y", "e" '60
                    Return "E"
                Case "T", "Y", "3", "8", "ť" 'penzion
                    Return "0"
                Case "K", "W", "4", "9", "ž", "J" 'prem. hrub. mzda
                    Return "K"
                Case "L", "U", "5", "ľ", "ý", "P" '1, '2 st.pois + vlastne
                    Return "L"
                Case "M", "V", "é", "š", "á", "Q" 'mzda zo zdr. pois
                    Return "M"
                Case "N", "Z", "1", "6", "í", "R" 'podnik.aktv2
                    Return "N"
                Case "O", "X", "2", "7", "č", "S" ''zatok1, zrazka 2
                    Return "O"
                Case Else
                    Return ""
            End Select
        End If
    End Function
    ''' <summary>
    ''' Adds two "N"-marked counts and returns the sum with the marker, e.g. "N3" and "4" give "N7".
    ''' Empty text counts as 0, and non-numeric text also adds 0 because its Integer keeps its
    ''' default value.
    ''' </summary>
    Public Shared Function NumberAdd(ByVal HodnNew As String, ByVal HodnOld As String) As String
        Dim IntNew, IntOld As Integer
        If JeCasCislo(HodnNew) Then
            HodnNew = Mid(HodnNew, 2)
        End If
        If HodnNew = "" Then
            IntNew = 0
        ElseIf IsNumeric(HodnNew) Then
            IntNew = CInt(HodnNew)
        End If
        If JeCasCislo(HodnOld) Then
            HodnOld = Mid(HodnOld, 2)
        End If
        If HodnOld = "" Then
            IntOld = 0
        ElseIf IsNumeric(HodnOld) Then
            IntOld = CInt(HodnOld)
        End If
        Return "N" + CStr(IntNew + IntOld)

    End Function
    ''' <summary>
    ''' Prepares a stored value for printing: "N" counts lose the marker, "*" corrections go through
    ''' FormatHHMM (marker dropped, seconds cut, 23:59:59 shown as "24:00"), and unmarked text is
    ''' returned unchanged, including any seconds.
    ''' </summary>
    Public Shared Function FormatujHMTimePreTlac1(ByVal Cas As String) As String
        If Cas = "" Then
            Return ""
        ElseIf Mid(Cas, 1, 1) = "N" Then
            Return Mid(Cas, 2)
        Else
            If Mid(Cas, 1, 1) = "*" Then
                Cas = FormatHHMM(Cas)
            End If
            Return Cas
        End If

    End Function

    '-----------------------------------------------------------------------------------------------------------------------------------------
    Public Shared Function AddThird(ByVal originalDate As Date, ByVal thirds As Integer) As Date
        ' A third here is a block of four months; each step adds four calendar months, and
        ' AddMonths clamps the day to the length of the target month.
        Return originalDate.AddMonths(thirds * 4)
    End Function
    ''' <summary>
    ''' Months 1–4 give 1, 5–8 give 2 and 9–12 give 3, e.g. month 6: (6 - 1) \ 4 + 1 = 2.
    ''' </summary>
    Public Shared Function GetThird(ByVal fromDate As Date) As Integer
        Return (fromDate.Month - 1) \ 4 + 1
    End Function
    ''' <summary>
    ''' Counts from the first day of the year, so the result is the first day of month 1, 5 or 9.
    ''' </summary>
    Public Shared Function GetFirstDayOfThird(ByVal originalDate As Date) As Date
        Return AddThird(New Date(originalDate.Year, 1, 1), GetThird(originalDate) - 1)
    End Function
    ''' <summary>
    ''' The first day of the next third minus one day, i.e. the last day of month 4, 8 or 12; for
    ''' the last third the step lands in the next year and stepping back a day gives the last day of
    ''' the year.
    ''' </summary>
    Public Shared Function GetLastDayOfThird(ByVal originalDate As Date) As Date
        Return AddThird(New Date(originalDate.Year, 1, 1), GetThird(originalDate)).AddDays(-1)
    End Function
    ''' <summary>
    ''' Moves forward from the third's last day to the Sunday on or after it (DayOfWeek 0 is
    ''' Sunday), so the result can fall in the following third: a last day on a Wednesday (3) gains
    ''' 7 - 3 = 4 days.
    ''' </summary>
    Public Shared Function GetLastSundayOfThird(ByVal originalDate As Date) As Date
        Dim lastDayOfThird As Date = AddThird(New Date(originalDate.Year, 1, 1), GetThird(originalDate)).AddDays(-1)
        Dim dd As Integer = lastDayOfThird.DayOfWeek
        If dd > 0 Then dd = 7 - dd
        lastDayOfThird = lastDayOfThird.AddDays(dd)
        Return lastDayOfThird
    End Function
    ''' <summary>
    ''' A database null becomes TimeSerial(0, 0, 0), midnight on the default day; anything else goes
    ''' through CDate, which fails on values it cannot convert.
    ''' </summary>
    Public Shared Function ConvertNullTime(ByVal d As Object) As Date
        If IsDBNull(d) Then
            Return TimeSerial(0, 0, 0)
        Else : Return CDate(d)
        End If
    End Function
    ''' <summary>
    ''' Counts months inclusively from both ends and ignores the days, e.g. month 3 and month 5 of
    ''' the same year give |3 - 5| + 1 = 3; the order of the arguments does not change the result.
    ''' </summary>
    Public Shared Function MonthDifference(ByVal first As Date, ByVal second As Date) As Integer
        Return Math.Abs(first.Month - second.Month + 12 * (first.Year - second.Year)) + 1
    End Function
End Class
