''' <summary>
''' Models a signed duration as hours, minutes and seconds plus a sign flag, and provides shared
''' helpers that parse, format, add, subtract, compare and round time strings. Time strings may
''' start with "*", which many routines strip before parsing and some add back; with "N", which
''' marks a plain count; or with "-" for a negative value. Arithmetic goes from string to HMTimeSek
''' (StringToHMTimeSek or StringSekToHMTimeSek), then to total seconds (HMTimeSekToSek), combines
''' the seconds, and comes back through SekToHMTimeSek and HMTimeSekToStringSek. The interval
''' routines turn Date values into seconds since midnight and add 86400 to ends that pass midnight
''' before VratPrienikPom compares them. The rounding helpers snap "H:MM" strings to grids of 5 to
''' 60 minutes, with letter codes choosing the step and an optional minute offset.
''' </summary>
Public Class HMTimeSek
    ''' <summary>
    ''' The sign is kept apart from the parts. When SekToHMTimeSek builds a value, Hod, Min and Sek
    ''' hold the absolute parts and this flag alone makes the value negative, which HMTimeSekToSek
    ''' and the formatters rely on.
    ''' </summary>
    Private mZaporny As Boolean
    Private mMin As Integer
    Private mHod As Integer
    Private mSek As Integer

    Public Property Sek() As Integer
        Get
            Return mSek
        End Get
        Set(ByVal value As Integer)
            mSek = value
        End Set
    End Property

    ''' <summary>
    ''' Hours are not limited to 0–23. They hold 24 for an end of day (DateToHMTimeSek) and any
    ''' total from SekToHMTimeSek, such as 125 for a long sum, which HMTimeSekToStringSek prints
    ''' with three digits.
    ''' </summary>
    Public Property Hod() As Integer
        Get
            Return mHod
        End Get
        Set(ByVal value As Integer)
            mHod = value
        End Set
    End Property

    Public Property Min() As Integer
        Get
            Return mMin
        End Get
        Set(ByVal value As Integer)
            mMin = value
        End Set
    End Property

    Public Property Zaporny() As Boolean
        Get
            Return mZaporny
        End Get
        Set(ByVal value As Boolean)
            mZaporny = value
        End Set
    End Property

    ''' <summary>
    ''' Adds two "H:MM:SS" strings through total seconds. If either operand carried the "*" prefix,
    ''' the result carries it too. Example: "*01:30:00" plus "00:45:20" is 5400 + 2720 = 8120 s,
    ''' which gives "*02:15:20".
    ''' </summary>
    Public Shared Function TimeAdd(ByVal cas1 As String, ByVal cas2 As String) As String

        Dim bol_Korekcia As Boolean = False

        ' The prefix is removed before parsing because StringSekToHMTimeSek would otherwise see
        ' it. It is only remembered here so it can be put back on the sum.
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
            bol_Korekcia = True
        End If
        If JeCasKorekcia(cas2) Then
            cas2 = Mid(cas2, 2)
            bol_Korekcia = True
        End If
        Dim tim1 As New HMTimeSek
        Dim tim2 As New HMTimeSek
        ' StringSekToHMTimeSek reads the seconds field, so both operands keep their seconds in
        ' this overload.
        tim1 = StringSekToHMTimeSek(cas1)
        tim2 = StringSekToHMTimeSek(cas2)
        Dim tim3 As String = HMTimeSekToStringSek(AddHMTimeSek(tim1, tim2))

        If bol_Korekcia Then
            tim3 = "*" & tim3
        End If
        Return tim3
    End Function

    ''' <summary>
    ''' Adds a Date's time of day to a string. The string goes through StringToHMTimeSek, which
    ''' reads only hours and minutes, so any seconds in cas1 are dropped while the Date's seconds
    ''' are kept.
    ''' </summary>
    Public Shared Function TimeAdd(ByVal cas1 As String, ByVal cas2 As Date) As String
        Dim bol_Korekcia As Boolean = False
        If JeCasKorekcia(cas1) Then
            cas1 = Mid(cas1, 2)
            bol_Korekcia = True
        End If
        Dim tim1 As New HMTimeSek
        Dim tim2 As New HMTimeSek
        tim1 = StringToHMTimeSek(cas1)
        ' PolnocAko0000 True makes an empty Date (Nothing, which also equals a time-only 00:00)
        ' add zero rather than 24 hours.
        tim2 = DateToHMTimeSek(cas2, True)
        Dim tim3 As String = HMTimeSekToStringSek(AddHMTimeSek(tim1, tim2))
        If bol_Korekcia Then
            tim3 = "*" & tim3
        End If
        Return tim3
    End Function
    ''' <summary>
    ''' Signed difference cas1 minus cas2. StringToSek reads hours and minutes only, so the result
    ''' always has ":00" seconds. Example: "01:00" minus "02:30" is 3600 − 9000 = −5400, which gives
    ''' "-01:30:00".
    ''' </summary>
    Public Shared Function TimeDiff(ByVal cas1 As String, ByVal cas2 As String) As String
        If JeCasKorekcia(cas1) Then cas1 = Mid(cas1, 2)
        If JeCasKorekcia(cas2) Then cas2 = Mid(cas2, 2)

        Dim nSek1 As Integer = StringToSek(cas1)
        Dim nSek2 As Integer = StringToSek(cas2)
        Return SekToString(nSek1 - nSek2)
    End Function
    ''' <summary>
    ''' Subtracts the smaller value from the larger and adds "-" when the Date is later, so the text
    ''' always comes from a non-negative HMTimeSek. Example: "08:00" against a Date at 09:15 gives
    ''' "-01:15:00".
    ''' </summary>
    Public Shared Function TimeDiff(ByVal cas1 As String, ByVal cas2 As Date) As String
        If JeCasKorekcia(cas1) Then cas1 = Mid(cas1, 2)
        Dim tim1 As New HMTimeSek
        Dim tim2 As New HMTimeSek
        Dim tim3 As New HMTimeSek
        Dim znamenko As String = ""
        tim1 = StringToHMTimeSek(cas1)
        ' An empty Date counts as 00:00 here, so the difference then equals cas1.
        tim2 = DateToHMTimeSek(cas2, True)
        If T1LessT2(tim1, tim2) Then
            tim3 = SubHMTimeSek(tim2, tim1)
            znamenko = "-"
        Else
            tim3 = SubHMTimeSek(tim1, tim2)
            znamenko = ""
        End If
        Return znamenko & HMTimeSekToStringSek(tim3)
    End Function

    ''' <summary>
    ''' True only when the first character is "*". An empty string gives "" from Mid and so returns
    ''' False.
    ''' </summary>
    Public Shared Function JeCasKorekcia(ByVal StrCas As String) As Boolean
        If Mid(StrCas, 1, 1) = "*" Then
            JeCasKorekcia = True
        Else
            JeCasKorekcia = False
        End If
    End Function

    ''' <summary>
    ''' Detects the "N" prefix that NumberAdd writes in front of plain counts. Such strings are not
    ''' times and other routines pass them through as text.
    ''' </summary>
    Public Shared Function JeCasCislo(ByVal StrCas As String) As Boolean
        If Mid(StrCas, 1, 1) = "N" Then
            JeCasCislo = True
        Else
            JeCasCislo = False
        End If
    End Function

    ''' <summary>
    ''' One leading "*" or "N" is removed first, so "*-01:00" counts as negative. A value with two
    ''' prefixes would not.
    ''' </summary>
    Public Shared Function JeCasZaporny(ByVal StrCas As String) As Boolean
        If Mid(VratCasBezKorekcie(StrCas), 1, 1) = "-" Then
            JeCasZaporny = True
        Else
            JeCasZaporny = False
        End If
    End Function

    ''' <summary>
    ''' Duration from CasOd to CasDo, added to OldTime when OldTime is not empty. A value in OldTime
    ''' that starts with "*" is returned unchanged, so such values are never recalculated from the
    ''' times.
    ''' </summary>
    Public Shared Function VypocetIntervalu(ByVal CasOd As Date, ByVal CasDo As Date, ByVal OldTime As String) As String

        If JeCasKorekcia(OldTime) Then
            VypocetIntervalu = OldTime
        Else
            Dim tmpKeep As HMTimeSek
            Dim tmpTimeOD As New HMTimeSek
            Dim tmpTimeDo As New HMTimeSek
            Dim tmpTimeOldTime As New HMTimeSek
            ' An empty start (Nothing, which also equals a time-only 00:00) counts as 0:00, but an
            ' empty end below counts as 24:00. Example: 22:00 to Nothing gives 24:00 − 22:00 =
            ' "02:00:00".
            tmpTimeOD = DateToHMTimeSek(CasOd, True)
            tmpTimeDo = DateToHMTimeSek(CasDo, False)
            tmpKeep = SubHMTimeSek(tmpTimeDo, tmpTimeOD)
            Dim znamienko As String = ""
            If OldTime <> "" Then
                ' OldTime is read with seconds, so sums built up over several calls keep their
                ' seconds.
                tmpTimeOldTime = StringSekToHMTimeSek(OldTime)
                tmpKeep = AddHMTimeSek(tmpKeep, tmpTimeOldTime)
                VypocetIntervalu = znamienko & HMTimeSekToStringSek(tmpKeep)
            Else
                VypocetIntervalu = HMTimeSekToStringSek(tmpKeep)
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles a span that passes midnight, where CasDo is a nonzero time earlier than CasOd. The
    ''' span is split into CasOd–24:00 and 00:00–CasDo, and the first partial sum is passed as
    ''' OldTime to the second call. Example: 22:00 to 06:00 gives "02:00:00" and then 02:00:00 +
    ''' 06:00:00 = "08:00:00".
    ''' </summary>
    Public Shared Function VypocetIntervaluCezPolnoc(ByVal CasOd As Date, ByVal CasDo As Date, ByVal OldTime As String) As String

        Dim uprCasOd As Boolean = False
        ' An end exactly at 00:00 makes TimeToSek return 0, so such spans take the direct path.
        ' There VypocetIntervalu treats the empty end as 24:00.
        If TimeToSek(CasDo, False) > 0 AndAlso TimeToSek(CasDo, False) < TimeToSek(CasOd, False) Then
            uprCasOd = True
        End If
        If Not uprCasOd Then
            VypocetIntervaluCezPolnoc = VypocetIntervalu(CasOd, CasDo, OldTime)
        Else
            ' Passing Nothing as CasDo makes the first piece end at 24:00. Passing Nothing as
            ' CasOd in the next call makes the second piece start at 0:00.
            Dim sTmp As String = VypocetIntervalu(CasOd, Nothing, OldTime)
            sTmp = VypocetIntervalu(Nothing, CasDo, sTmp)
            VypocetIntervaluCezPolnoc = sTmp
        End If

    End Function

    ''' <summary>
    ''' Returns an empty string for an empty Date. FormatHHMM(Date) below would instead print
    ''' "00:00", because it has no check.
    ''' </summary>
    Public Shared Function FormatHHMM2(ByVal cas As Date) As String
        If cas = Nothing Then
            FormatHHMM2 = ""
        Else
            FormatHHMM2 = Format(cas, "HH:mm")
        End If
    End Function

    Public Shared Function FormatHHMM(ByVal cas As Date) As String
        FormatHHMM = Format(cas, "HH:mm")
    End Function
    ''' <summary>
    ''' Normalizes a stored time string to "HH:mm" text. It drops "*", keeps a leading "-", shows
    ''' 23:59:59 as "24:00" and shows "-00:00" without the sign. Strings without ":" come back as
    ''' they are. Strings that IsDate rejects, such as "125:30:00", come back with only their sign
    ''' and prefix handling applied.
    ''' </summary>
    Public Shared Function FormatHHMM(ByVal cas As String) As String
        If cas = "" Then
            FormatHHMM = ""
        Else
            If Mid(cas, 1, 1) = "*" Then
                cas = Mid(cas, 2)
            End If
            If InStr(cas, ":") = 0 Then
                FormatHHMM = cas
            Else
                Dim znamienko As String = ""
                If Mid(cas, 1, 1) = "-" Then
                    znamienko = "-"
                    ' A lone "-" cannot be parsed, so it is returned as is instead of cutting it
                    ' down to an empty string.
                    If Len(cas) > 1 Then
                        cas = Mid(cas, 2)
                    Else
                        FormatHHMM = "-"
                        Exit Function
                    End If
                End If
                If IsDate(cas) Then
                    Dim dcas As Date = CDate(cas)
                    ' 23:59:59 is the end-of-day form that KonvKorekcie also turns into "24:00",
                    ' so both display it the same way.
                    If dcas.Hour = 23 And dcas.Minute = 59 And dcas.Second = 59 Then
                        FormatHHMM = znamienko & "24:00"
                    Else
                        ' A negative zero such as "-00:00:00" would print as "-00:00", so the sign
                        ' is dropped for it.
                        If znamienko = "-" AndAlso (dcas.Hour = 0 And dcas.Minute = 0 And dcas.Second = 0) Then
                            znamienko = ""
                        End If
                        FormatHHMM = znamienko & Format(dcas, "HH:mm")
                    End If
                Else
                    FormatHHMM = znamienko & cas
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Like FormatHHMM(String), but keeps the "*" prefix and cuts every result to 8 characters.
    ''' There is no "24:00" mapping and no removal of the sign on zero. Example: "*-125:30:00" fails
    ''' IsDate, so it builds "*-125:30:00" and cuts it to "*-125:30".
    ''' </summary>
    Public Shared Function FormatArchHviezdHHMM(ByVal cas As String) As String
        If cas = "" Then
            FormatArchHviezdHHMM = ""
        Else
            Dim corr As String = ""
            If Mid(cas, 1, 1) = "*" Then
                corr = "*"
                cas = Mid(cas, 2)
            End If
            If InStr(cas, ":") = 0 Then
                FormatArchHviezdHHMM = Mid(cas, 1, 8)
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
                    Dim dcas As Date = CDate(cas)
                    FormatArchHviezdHHMM = Mid(corr & znamienko & Format(dcas, "HH:mm"), 1, 8)
                Else
                    FormatArchHviezdHHMM = Mid(corr & znamienko & cas, 1, 8)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Formats signed seconds as "[-]HH:MM:SS". Example: −5400 gives "-01:30:00".
    ''' </summary>
    Public Shared Function SekToString(ByVal Sek As Long) As String
        SekToString = HMTimeSekToStringSek(SekToHMTimeSek(Sek))
    End Function

    ''' <summary>
    ''' Hours up to 99 are padded to two digits and larger hours use a "000" pattern. Minutes and
    ''' seconds are padded to two digits. Example: Hod 125, Min 5, Sek 0 gives "125:05:00".
    ''' </summary>
    Public Shared Function HMTimeSekToStringSek(ByVal cas As HMTimeSek) As String
        Dim uvodnaPoz As String = ""
        If cas.Zaporny Then
            uvodnaPoz = "-"
        End If
        If cas.Hod > 99 Then
            HMTimeSekToStringSek = uvodnaPoz & Format(cas.Hod, "000") & ":" & Format(cas.Min, "00") & ":" & Format(cas.Sek, "00")
        Else
            HMTimeSekToStringSek = uvodnaPoz & Format(cas.Hod, "00") & ":" & Format(cas.Min, "00") & ":" & Format(cas.Sek, "00")
        End If
    End Function

    ''' <summary>
    ''' Total signed seconds. The parts are taken as magnitudes and the flag is applied last.
    ''' Example: 1:30:15 marked negative gives −(3600 + 1800 + 15) = −5415.
    ''' </summary>
    Public Shared Function HMTimeSekToSek(ByVal cas As HMTimeSek) As Integer
        HMTimeSekToSek = cas.Hod
        HMTimeSekToSek = (HMTimeSekToSek * 3600) + (cas.Min * 60) + cas.Sek
        If cas.Zaporny Then
            HMTimeSekToSek = HMTimeSekToSek * -1
        End If
    End Function

    ''' <summary>
    ''' Total signed minutes. Seconds are ignored, so 0:00:59 gives 0.
    ''' </summary>
    Public Shared Function HMTimeSekToMin(ByVal cas As HMTimeSek) As Integer
        HMTimeSekToMin = cas.Hod
        HMTimeSekToMin = (HMTimeSekToMin * 60) + cas.Min
        If cas.Zaporny Then
            HMTimeSekToMin = HMTimeSekToMin * -1
        End If
    End Function

    ''' <summary>
    ''' Decimal hours from hours and minutes, ignoring seconds. Example: 1:45 gives 1.75 and, when
    ''' negative, −1.75.
    ''' </summary>
    Public Shared Function HMTimeSekToHod(ByVal cas As HMTimeSek) As Decimal
        HMTimeSekToHod = cas.Hod
        HMTimeSekToHod = HMTimeSekToHod + (cas.Min / 60)
        If cas.Zaporny Then
            HMTimeSekToHod = HMTimeSekToHod * -1
        End If
    End Function

    ''' <summary>
    ''' Seconds since midnight of the Date's time part; the date part is ignored. Exactly midnight
    ''' gives 0, or 86400 when AkPolnocTak2400 is set, so an end time of 00:00 can mean the end of
    ''' the day. Example: 13:20:05 gives 46800 + 1200 + 5 = 48005.
    ''' </summary>
    Public Shared Function TimeToSek(ByVal cas As Date, Optional ByVal AkPolnocTak2400 As Boolean = False) As Integer
        TimeToSek = (Hour(cas) * 3600) + (Minute(cas) * 60) + Second(cas)
        If TimeToSek = 0 Then
            If Not AkPolnocTak2400 Then
                TimeToSek = 0
            Else
                TimeToSek = 86400
            End If
        End If
    End Function

    ''' <summary>
    ''' Same as TimeToSek with seconds dropped first. So 00:00:45 also counts as midnight and
    ''' becomes 86400 when the flag is set.
    ''' </summary>
    Public Shared Function TimeToSekBezSek(ByVal cas As Date, Optional ByVal AkPolnocTak2400 As Boolean = False) As Integer
        TimeToSekBezSek = (Hour(cas) * 3600) + (Minute(cas) * 60) + 0
        If TimeToSekBezSek = 0 Then
            If Not AkPolnocTak2400 Then
                TimeToSekBezSek = 0
            Else
                TimeToSekBezSek = 86400
            End If
        End If
    End Function


    ''' <summary>
    ''' Decimal hours of the time of day with seconds ignored. Example: 07:30 gives 7.5.
    ''' </summary>
    Public Shared Function TimeToHodinyDesCislo(ByVal cas As Date) As Decimal
        TimeToHodinyDesCislo = Hour(cas) + (Minute(cas) / 60)
    End Function

    ''' <summary>
    ''' Splits signed seconds into a sign flag and non-negative parts. Hours are not wrapped at 24,
    ''' and minutes and seconds always end up in 0–59. Example: 90061 gives 25:01:01, and −90061
    ''' gives the same parts marked negative.
    ''' </summary>
    Public Shared Function SekToHMTimeSek(ByVal Sek As Long) As HMTimeSek
        Dim ht As New HMTimeSek
        Dim rest As Long
        If Sek < 0 Then
            Sek = Sek * -1
            ht.Zaporny = True
        End If
        ht.Hod = CInt(Sek \ 3600)
        ht.Hod = ht.Hod
        rest = Sek Mod 3600
        ht.Min = CInt(rest \ 60)
        ' Seconds are what is left after whole hours and minutes, which equals rest Mod 60.
        ht.Sek = CInt(Sek - ((ht.Hod * 3600) + (ht.Min * 60)))
        Return ht
    End Function
    ''' <summary>
    ''' Turns seconds into a time-of-day Date. Zero gives Nothing. One day is taken off values of
    ''' 86400 or more, and negative values lose their sign. Example: 90000 becomes 3600, which gives
    ''' 01:00:00. An input of exactly 86400 becomes 0 and so also gives midnight.
    ''' </summary>
    Public Shared Function SekToDate(ByVal Sek As Long) As Date
        If Sek = 0 Then
            SekToDate = Nothing
        Else
            If Sek >= 86400 Then
                Sek = Sek - 86400
            End If
            If Sek < 0 Then
                Sek = Sek * -1
            End If
            Dim secPerHour = 3600
            Dim secPerMinute = 60
            Dim hours = Sek \ secPerHour
            Dim remainder = Sek Mod secPerHour
            Dim minutes = remainder \ secPerMinute
            remainder = remainder Mod secPerMinute
            Dim seconds = remainder
            SekToDate = TimeSerial(hours, minutes, seconds)
        End If
    End Function

    ''' <summary>
    ''' Same mapping as DateToHMTimeSek. PolnocAko0000 decides whether an empty Date becomes 0:00:00
    ''' or 24:00:00.
    ''' </summary>
    Public Shared Function DateSekToHMTimeSek(ByVal d As Date, ByVal PolnocAko0000 As Boolean) As HMTimeSek
        Dim hms As New HMTimeSek
        If d = Nothing Then
            If Not PolnocAko0000 Then
                hms.Hod = 24
                hms.Min = 0
                hms.Sek = 0
            Else
                hms.Hod = 0
                hms.Min = 0
                hms.Sek = 0
            End If
        Else
            hms.Hod = DatePart("h", d)
            hms.Min = DatePart("n", d)
            hms.Sek = DatePart("s", d)
        End If
        Return hms
    End Function

    ''' <summary>
    ''' Takes the hour, minute and second of a Date into a non-negative HMTimeSek. An empty Date,
    ''' which also equals a time-only 00:00, becomes 24:00:00 unless PolnocAko0000 asks for 0:00:00,
    ''' so empty end times can stand for the end of the day.
    ''' </summary>
    Public Shared Function DateToHMTimeSek(ByVal d As Date, ByVal PolnocAko0000 As Boolean) As HMTimeSek
        Dim hms As New HMTimeSek
        If d = Nothing Then
            If Not PolnocAko0000 Then
                hms.Hod = 24
                hms.Min = 0
                hms.Sek = 0
            Else
                hms.Hod = 0
                hms.Min = 0
                hms.Sek = 0
            End If
        Else
            hms.Hod = DatePart("h", d)
            hms.Min = DatePart("n", d)
            hms.Sek = DatePart("s", d)

        End If
        Return hms
    End Function

    ''' <summary>
    ''' Parses "[-]H:MM" into hours and minutes. Any seconds field is ignored and Sek stays 0. Empty
    ''' input, or input with no ":", reads as 00:00. A non-numeric part reads as 0. Example:
    ''' "-05:30:20" gives Zaporny True, Hod 5, Min 30.
    ''' </summary>
    Public Shared Function StringToHMTimeSek(ByVal d As String) As HMTimeSek
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If

        Dim hms As New HMTimeSek
        If d = "" Then
            d = "00:00"
        End If
        If InStr(d, ":") = 0 Then
            d = "00:00"
        End If
        Dim fLoc() As String = Split(d, ":")
        hms.Zaporny = False
        ' The sign is taken from the text, not from the number, so "-00:30" stays negative (−1800
        ' s) even though its hour value is zero.
        If Mid(fLoc(0), 1, 1) = "-" Then
            hms.Zaporny = True
            If IsNumeric(fLoc(0)) Then
                ' Int of a negative hour string is negative, so it is multiplied by −1 to keep Hod
                ' a magnitude as the flag requires.
                hms.Hod = Int(fLoc(0)) * (-1)
            Else
                hms.Hod = 0
            End If
        Else
            If IsNumeric(fLoc(0)) Then
                hms.Hod = Int(fLoc(0))
            Else
                hms.Hod = 0
            End If
        End If
        If IsNumeric(fLoc(1)) Then
            hms.Min = Int(fLoc(1))
        Else
            hms.Min = 0
        End If
        Return hms
    End Function

    ''' <summary>
    ''' Same as StringToHMTimeSek, but also reads a third field as seconds when one is present.
    ''' Example: "01:02:03" gives 1, 2, 3 and "01:02" gives Sek 0.
    ''' </summary>
    Public Shared Function StringSekToHMTimeSek(ByVal d As String) As HMTimeSek
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If

        Dim hms As New HMTimeSek
        If d = "" Then
            d = "00:00:00"
        End If
        If InStr(d, ":") = 0 Then
            d = "00:00:00"
        End If
        Dim fLoc() As String = Split(d, ":")
        hms.Zaporny = False
        If Mid(fLoc(0), 1, 1) = "-" Then
            hms.Zaporny = True
            If IsNumeric(fLoc(0)) Then
                hms.Hod = Int(fLoc(0)) * (-1)
            Else
                hms.Hod = 0
            End If
        Else
            If IsNumeric(fLoc(0)) Then
                hms.Hod = Int(fLoc(0))
            Else
                hms.Hod = 0
            End If
        End If
        If IsNumeric(fLoc(1)) Then
            hms.Min = Int(fLoc(1))
        Else
            hms.Min = 0
        End If
        If fLoc.Length > 2 Then
            If IsNumeric(fLoc(2)) Then
                hms.Sek = Int(fLoc(2))
            Else
                hms.Sek = 0
            End If
        End If
        Return hms
    End Function

    ''' <summary>
    ''' Parses a time string into a Date. Empty input, or input with no ":", becomes "00:00", whose
    ''' Date equals Nothing, so those inputs look the same as unparseable ones to callers that test
    ''' against Nothing.
    ''' </summary>
    Public Shared Function StringToTime(ByVal d As String) As Date
        If d = "" Then
            d = "00:00"
        End If

        If InStr(d, ":") = 0 Then
            d = "00:00"
        End If
        ' The "*" is removed after the ":" check, which gives the same answer with or without the
        ' prefix.
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        If IsDate(d) Then
            StringToTime = CDate(d)
        Else
            StringToTime = Nothing
        End If
    End Function

    ''' <summary>
    ''' Like StringToTime, but keeps a real midnight apart from a missing value. Empty or colon-less
    ''' input gives Nothing.
    ''' </summary>
    Public Shared Function StringToTime2(ByVal d As String) As Date
        If d = "" Then
            StringToTime2 = Nothing
            Exit Function
        End If
        If InStr(d, ":") = 0 Then
            StringToTime2 = Nothing
            Exit Function
        End If
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        If IsDate(d) Then
            ' A parsed "00:00" equals Nothing, so it is replaced by a Date from a fixed nonzero
            ' tick count. That Date compares greater than Nothing, and IsTimeValue reports it as a
            ' value.
            If CDate(d) = Nothing Then
                StringToTime2 = New Date(599264352000000000)
            Else
                StringToTime2 = CDate(d)
            End If
        Else
            StringToTime2 = Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the "*" form from a Date. 23:59:59 is written as "*24:00" and any other value is
    ''' appended using the Date's default string conversion.
    ''' </summary>
    Public Shared Function KonvKorekcie(ByVal d As Date) As String
        If d.Hour = 23 And d.Minute = 59 And d.Second = 59 Then
            KonvKorekcie = "*24:00"
        Else
            KonvKorekcie = "*" & d
        End If
    End Function

    ''' <summary>
    ''' Whole minutes in text to seconds. CInt raises an exception on non-numeric text.
    ''' </summary>
    Public Shared Function MinutyToSek(ByVal d As String) As Integer
        MinutyToSek = CInt(d) * 60
    End Function

    ''' <summary>
    ''' Parses with StringToHMTimeSek, so seconds in the string are ignored. Example: "01:00:59"
    ''' gives 3600.
    ''' </summary>
    Public Shared Function StringToSek(ByVal d As String) As Integer
        Return HMTimeSekToSek(StringToHMTimeSek(d))
    End Function

    Public Shared Function StringToMin(ByVal d As String) As Integer
        StringToMin = HMTimeSekToMin(StringToHMTimeSek(d))
    End Function

    Public Shared Function StringToHod(ByVal d As String) As Decimal
        StringToHod = HMTimeSekToHod(StringToHMTimeSek(d))
    End Function

    ''' <summary>
    ''' Decimal hours to "[-]HH:MM". Minutes come from the fraction times 60, rounded by CInt, and
    ''' hours above 99 get three digits. Example: 7.75 gives "07:45" and −1.5 gives "-01:30".
    ''' </summary>
    Public Shared Function DesCisloToString(ByVal d As Decimal) As String
        Dim neg = False
        If d < 0 Then
            neg = True
            d = Math.Abs(d)
        End If
        Dim ch As Integer = CInt(Fix(d))
        Dim cm As Integer = CInt((d - ch) * CLng(60))
        Dim sch As String
        If ch > 99 Then
            sch = Right("000" & CStr(ch), 3)
        Else
            sch = Right("00" & CStr(ch), 2)
        End If
        Dim scm As String = Right("00" & CStr(cm), 2)
        If neg Then
            DesCisloToString = "-" & sch & ":" & scm
        Else
            DesCisloToString = sch & ":" & scm
        End If
    End Function

    ''' <summary>
    ''' Decimal hours from a time string, ignoring seconds. The sign is applied after adding
    ''' minutes/60. When PocDesMiest is given, the value is passed to CGlobalLibrary.zaokruhlenie2
    ''' in its matematicky mode with that many places. Example: "-01:20" gives −1.3333…
    ''' </summary>
    Public Shared Function StringToDesCislo(ByVal d As String, Optional ByVal PocDesMiest As Integer = -1) As Decimal
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If
        Dim hms As HMTimeSek = StringToHMTimeSek(d)
        Dim korekciaZnamienka As Integer = 1
        If hms.Zaporny Then
            korekciaZnamienka = -1
        End If
        If PocDesMiest = -1 Then
            StringToDesCislo = CDec((hms.Hod + (hms.Min / 60)) * korekciaZnamienka)
        Else
            StringToDesCislo = CGlobalLibrary.zaokruhlenie2(CDec((hms.Hod + (hms.Min / 60)) * korekciaZnamienka), CGlobalLibrary.eSposobZaokruhlovania.matematicky, PocDesMiest)
        End If
    End Function

    ''' <summary>
    ''' Text form of StringToDesCislo. "N" values come back as their digits with no conversion. When
    ''' ZobrazitNuly is False, zero hours and minutes, or a value that rounds to zero, give "". A
    ''' positive PocDesMiest pads the decimals. Example: "01:30" with 2 places gives 1.50 through
    ''' the format "0.00".
    ''' </summary>
    Public Shared Function StringToDesCisloStr(ByVal d As String, Optional ByVal PocDesMiest As Integer = -1, Optional ByVal ZobrazitNuly As Boolean = True, Optional ByVal VzdyZobrazitDesatinneNuly As Boolean = False) As String
        If JeCasCislo(d) Then
            d = Mid(d, 2)
            StringToDesCisloStr = d
        Else
            If JeCasKorekcia(d) Then
                d = Mid(d, 2)
            End If
            Dim hms As HMTimeSek = StringToHMTimeSek(d)
            If Not ZobrazitNuly AndAlso hms.Hod = 0 AndAlso hms.Min = 0 Then
                StringToDesCisloStr = ""
            Else
                Dim korekciaZnamienka As Integer = 1
                If hms.Zaporny Then
                    korekciaZnamienka = -1
                End If
                If PocDesMiest = -1 Then
                    StringToDesCisloStr = CDec((hms.Hod + (hms.Min / 60)) * korekciaZnamienka).ToString
                Else
                    Dim nZaokr As Decimal = CGlobalLibrary.zaokruhlenie2(CDec((hms.Hod + (hms.Min / 60)) * korekciaZnamienka), CGlobalLibrary.eSposobZaokruhlovania.matematicky, PocDesMiest)
                    If nZaokr = 0 And Not ZobrazitNuly Then
                        StringToDesCisloStr = ""
                    Else
                        ' The loop builds a zero for each decimal place, so 3 places gives the
                        ' pattern "0.000". Concatenation treats the starting Nothing as empty.
                        Dim dc As String = Nothing
                        For i As Integer = 0 To PocDesMiest - 1
                            dc &= "0"
                        Next
                        If PocDesMiest > 0 Then
                            StringToDesCisloStr = Format(nZaokr, "0." & dc)
                        Else
                            StringToDesCisloStr = CStr(nZaokr)
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds a Date from hours and minutes only. Seconds and the sign flag are dropped, and
    ''' TimeSerial carries hours of 24 or more into later days.
    ''' </summary>
    Public Shared Function HMTimeSekToDate(ByVal cas As HMTimeSek) As Date
        Return TimeSerial(cas.Hod, cas.Min, 0)
    End Function

    ''' <summary>
    ''' Sum through total seconds and then back again, so the parts come out normalized. Example:
    ''' 1:50:40 + 0:20:30 is 6640 + 1230 = 7870 s, which gives 2:11:10. The ByRef arguments are only
    ''' read.
    ''' </summary>
    Public Shared Function AddHMTimeSek(ByRef cas1 As HMTimeSek, ByRef cas2 As HMTimeSek) As HMTimeSek
        Dim num1 As Integer = HMTimeSekToSek(cas1)
        Dim num2 As Integer = HMTimeSekToSek(cas2)
        AddHMTimeSek = SekToHMTimeSek(num1 + num2)
    End Function

    ''' <summary>
    ''' cas1 minus cas2 through total seconds. A negative result comes back as magnitudes with
    ''' Zaporny set.
    ''' </summary>
    Public Shared Function SubHMTimeSek(ByRef cas1 As HMTimeSek, ByRef cas2 As HMTimeSek) As HMTimeSek
        Dim num1 As Integer = HMTimeSekToSek(cas1)
        Dim num2 As Integer = HMTimeSekToSek(cas2)
        SubHMTimeSek = SekToHMTimeSek(num1 - num2)
    End Function

    ''' <summary>
    ''' Compares signed totals in seconds, so −0:10 is less than 0:05.
    ''' </summary>
    Public Shared Function T1LessT2(ByVal T1 As HMTimeSek, ByVal T2 As HMTimeSek) As Boolean
        If HMTimeSekToSek(T1) < HMTimeSekToSek(T2) Then
            T1LessT2 = True
        Else
            T1LessT2 = False
        End If
    End Function

    ''' <summary>
    ''' Removes exactly one leading "*" or "N" and leaves an empty string as it is.
    ''' </summary>
    Public Shared Function VratCasBezKorekcie(ByVal Cas As String) As String
        If Cas <> "" Then
            If Mid(Cas, 1, 1) = "*" Then
                VratCasBezKorekcie = Mid(Cas, 2)
            ElseIf Mid(Cas, 1, 1) = "N" Then
                VratCasBezKorekcie = Mid(Cas, 2)
            Else
                VratCasBezKorekcie = Cas
            End If
        Else
            VratCasBezKorekcie = Cas
        End If
    End Function

    ''' <summary>
    ''' A Date counts as a value only when it is later than Nothing. So a time-only 00:00, which
    ''' equals Nothing, counts as no value.
    ''' </summary>
    Public Shared Function IsTimeValue(ByVal Cas As Date) As Boolean
        If Cas > Nothing Then
            IsTimeValue = True
        Else
            IsTimeValue = False
        End If
    End Function

    ''' <summary>
    ''' Checks that a string looks like a clock time. After a "*" is dropped it must contain ":",
    ''' its hour part must be numeric and not above 23, and its minute part must be numeric and not
    ''' above 59. Any seconds field is not checked. Example: "24:00" gives False and "23:59:99"
    ''' gives True.
    ''' </summary>
    Public Shared Function IsTimeValueStr(ByVal d As String) As Boolean
        If JeCasKorekcia(d) Then
            d = Mid(d, 2)
        End If

        If d = "" Then
            IsTimeValueStr = False
            Exit Function
        End If
        If InStr(d, ":") = 0 Then
            IsTimeValueStr = False
            Exit Function
        End If
        Dim tmp As String
        Dim fLoc() As String = Split(d, ":")
        tmp = fLoc(0)
        If IsNumeric(fLoc(0)) Then
            If Int(fLoc(0)) > 23 Then
                IsTimeValueStr = False
                Exit Function
            End If
        Else
            IsTimeValueStr = False
            Exit Function
        End If

        If IsNumeric(fLoc(1)) Then
            If Int(fLoc(1)) > 59 Then
                IsTimeValueStr = False
                Exit Function
            End If
        Else
            IsTimeValueStr = False
            Exit Function
        End If
        IsTimeValueStr = True
    End Function

    ''' <summary>
    ''' Half of a time of day, rounded up to a whole second. Midnight counts as 86400, so 00:00
    ''' gives 12:00. Example: 07:00:01 is 25201 s, and 12600.5 rounds up to 12601, which gives
    ''' 03:30:01.
    ''' </summary>
    Public Shared Function VratPolCas(ByVal Cas As Date) As Date
        If Cas > Nothing Then
            Dim TimeSek As Integer
            TimeSek = TimeToSek(Cas, True)
            ' The exact quotient equals the integer quotient only for even totals. For odd totals
            ' the integer quotient plus one gives the round-up.
            If TimeSek / 2 = TimeSek \ 2 Then
                TimeSek = CInt(TimeSek / 2)
            Else
                TimeSek = (TimeSek \ 2) + 1
            End If
            VratPolCas = SekToDate(TimeSek)
        Else
            VratPolCas = Nothing
        End If
    End Function

    ''' <summary>
    ''' Half of a time string's duration, with the sign kept. Example: "03:15" is 11700 s and gives
    ''' "01:37:30", while "-01:00" gives "-00:30:00".
    ''' </summary>
    Public Shared Function VratPolCas(ByVal Cas As String) As String
        Dim TimeSek As Integer = 0
        TimeSek = StringToSek(Cas)
        If (TimeSek / 2) = (TimeSek \ 2) Then
            TimeSek = CInt(TimeSek / 2)
        Else
            TimeSek = CInt((TimeSek / 2) + 1)
        End If
        VratPolCas = SekToString(TimeSek)
    End Function

    ''' <summary>
    ''' Drops the date part and keeps hour, minute and second as a time-only Date.
    ''' </summary>
    Public Shared Function VratCasZDatumu(ByVal DatumCas As Date) As Date
        Dim hor, min, sek As Integer
        hor = Hour(DatumCas)
        min = Minute(DatumCas)
        sek = Second(DatumCas)
        VratCasZDatumu = TimeSerial(hor, min, sek)
    End Function

    ''' <summary>
    ''' Intersection of two clock intervals that may pass midnight. Pieces come out through the
    ''' ByRef pairs. Returns 0 for no overlap, 1 for the main piece, 2 for only the piece after
    ''' midnight and 3 for both. The early exits fire only when both bounds of one interval are
    ''' empty.
    ''' </summary>
    Public Shared Function VratPrienikCasovSTARE(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Prienik1Od As Date, ByRef Prienik1Do As Date, ByRef Prienik2Od As Date, ByRef Prienik2Do As Date) As Integer

        Prienik1Od = Nothing
        Prienik1Do = Nothing
        Prienik2Od = Nothing
        Prienik2Do = Nothing

        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then
            VratPrienikCasovSTARE = 0
            Exit Function
        End If

        If Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then
            VratPrienikCasovSTARE = 0
            Exit Function
        End If

        Dim Pocet24hod As Integer = 86400     '24 hodin v sekundach

        Dim sInt1OdS As Integer = TimeToSek(Interval1Od, False)
        Dim sInt1DoS As Integer = TimeToSek(Interval1Do, False)
        Dim sInt2OdS As Integer = TimeToSek(Interval2Od, False)
        Dim sInt2DoS As Integer = TimeToSek(Interval2Do, False)

        Dim Int1CezPolnoc As Boolean = False
        Dim Int2CezPolnoc As Boolean = False

        ' An interval passes midnight when its start is later than its end. Its end then moves one
        ' day forward so that the numbers go up.
        If sInt1OdS > sInt1DoS Then
            Int1CezPolnoc = True
        End If
        If sInt2OdS > sInt2DoS Then
            Int2CezPolnoc = True
        End If

        If Int1CezPolnoc And Int2CezPolnoc Then
            sInt2DoS = sInt2DoS + Pocet24hod
            sInt1DoS = sInt1DoS + Pocet24hod
        ElseIf Int1CezPolnoc And Not Int2CezPolnoc Then
            sInt1DoS = sInt1DoS + Pocet24hod
        ElseIf Not Int1CezPolnoc And Int2CezPolnoc Then
            sInt2DoS = sInt2DoS + Pocet24hod
        End If

        ' 00:00–00:00 means a whole day, so its end becomes 86400.
        If sInt1OdS = 0 And sInt1DoS = 0 Then
            sInt1DoS = sInt1DoS + Pocet24hod
        End If
        If sInt2OdS = 0 And sInt2DoS = 0 Then
            sInt2DoS = sInt2DoS + Pocet24hod
        End If

        If sInt1OdS = sInt2OdS And sInt1DoS = sInt2DoS Then
            Prienik1Od = SekToDate(sInt1OdS)
            Prienik1Do = SekToDate(sInt1DoS)
            VratPrienikCasovSTARE = 1
            Exit Function
        Else
            Dim pocVetPrienikov As Integer = 0
            Dim pocMensPrienikov As Integer = 0

            Dim sPrienOdS As Integer = 0
            Dim sPrienDoS As Integer = 0

            ' Example: 22:00–06:00 and 05:00–23:00 become 79200–108000 and 18000–82800. The third
            ' overlap case gives 79200–82800, which is 22:00–23:00.
            If VratPrienikPom(sInt1OdS, sInt1DoS, sInt2OdS, sInt2DoS, sPrienOdS, sPrienDoS) Then
                pocVetPrienikov = 1
                If sPrienOdS > Pocet24hod Then
                    sPrienOdS = sPrienOdS - Pocet24hod
                End If
                If sPrienDoS > Pocet24hod Then
                    sPrienDoS = sPrienDoS - Pocet24hod
                End If
                Prienik1Od = SekToDate(sPrienOdS)
                Prienik1Do = SekToDate(sPrienDoS)
            End If

            ' The piece after midnight runs from the start of the interval that ends earlier to
            ' the other interval's end, moved back into 0–86400. In the example, end 108000
            ' becomes 21600 and starts at 18000, which gives 05:00–06:00. The result is 3.
            If Int1CezPolnoc Or Int2CezPolnoc Then
                Dim BodKonca As Integer
                Dim BodZaciatku As Integer
                If sInt1DoS > sInt2DoS Then
                    BodKonca = sInt1DoS
                    BodZaciatku = sInt2OdS
                Else
                    BodKonca = sInt2DoS
                    BodZaciatku = sInt1OdS
                End If
                If BodKonca >= Pocet24hod Then
                    BodKonca = BodKonca - Pocet24hod
                End If

                If BodKonca > BodZaciatku Then
                    Prienik2Od = SekToDate(BodZaciatku)
                    Prienik2Do = SekToDate(BodKonca)
                    pocMensPrienikov = 2
                End If
            End If

            VratPrienikCasovSTARE = pocVetPrienikov + pocMensPrienikov
        End If
    End Function

    ''' <summary>
    ''' Same result contract as VratPrienikCasovSTARE, with different normalization. Equal start and
    ''' end counts as passing midnight (a full-day span), and after midnight the overlap is found by
    ''' moving one interval a whole day instead of by picking an end point.
    ''' </summary>
    Public Shared Function VratPrienikCasov(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Prienik1Od As Date, ByRef Prienik1Do As Date, ByRef Prienik2Od As Date, ByRef Prienik2Do As Date) As Integer

        Prienik1Od = Nothing
        Prienik1Do = Nothing
        Prienik2Od = Nothing
        Prienik2Do = Nothing

        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then
            VratPrienikCasov = 0
            Exit Function
        End If

        If Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then
            VratPrienikCasov = 0
            Exit Function
        End If

        Dim Pocet24hod As Integer = 86400     '24 hodin v sekundach

        Dim sInt1OdS As Integer = TimeToSek(Interval1Od, False)
        Dim sInt1DoS As Integer = TimeToSek(Interval1Do, False)
        Dim sInt2OdS As Integer = TimeToSek(Interval2Od, False)
        Dim sInt2DoS As Integer = TimeToSek(Interval2Do, False)

        Dim Int1CezPolnoc As Boolean = False
        Dim Int2CezPolnoc As Boolean = False

        ' Uses >= so that an interval such as 08:00–08:00 is read as 24 hours, not as empty.
        If sInt1OdS >= sInt1DoS Then
            Int1CezPolnoc = True
        End If
        If sInt2OdS >= sInt2DoS Then
            Int2CezPolnoc = True
        End If

        Dim sInt1OdSnpt1 As Integer = 0         'mens prienik 1
        Dim sInt2OdSnpt1 As Integer = 0         'mens prienik 1
        Dim sInt1DoSnpt1 As Integer = 0         'mens prienik 1
        Dim sInt2DoSnpt1 As Integer = 0         'mens prienik 1

        ' The four branches set a fixed interval (the *1 variables) and a moving one (the *2
        ' variables). When only interval 2 passes midnight they are swapped, so the interval that
        ' passes midnight is always the fixed one and has its end moved to the next day.
        If Not Int1CezPolnoc And Not Int2CezPolnoc Then
            sInt1OdSnpt1 = sInt1OdS       ' begin a fixe
            sInt1DoSnpt1 = sInt1DoS       ' end a fixe
            sInt2OdSnpt1 = sInt2OdS       ' begin b moving
            sInt2DoSnpt1 = sInt2DoS       ' end b moving
        ElseIf Int1CezPolnoc And Not Int2CezPolnoc Then
            sInt1OdSnpt1 = sInt1OdS
            sInt1DoSnpt1 = sInt1DoS + Pocet24hod
            sInt2OdSnpt1 = sInt2OdS
            sInt2DoSnpt1 = sInt2DoS
        ElseIf Not Int1CezPolnoc And Int2CezPolnoc Then
            sInt1OdSnpt1 = sInt2OdS
            sInt1DoSnpt1 = sInt2DoS + Pocet24hod
            sInt2OdSnpt1 = sInt1OdS
            sInt2DoSnpt1 = sInt1DoS
        ElseIf Int1CezPolnoc And Int2CezPolnoc Then
            sInt1OdSnpt1 = sInt1OdS
            sInt1DoSnpt1 = sInt1DoS + Pocet24hod
            sInt2OdSnpt1 = sInt2OdS
            sInt2DoSnpt1 = sInt2DoS + Pocet24hod
        End If

        ' Identical intervals are tested on the raw seconds before any end was moved, so the whole
        ' interval is returned as a single piece.
        If sInt1OdS = sInt2OdS And sInt1DoS = sInt2DoS Then
            Prienik1Od = SekToDate(sInt1OdS)
            Prienik1Do = SekToDate(sInt1DoS)
            VratPrienikCasov = 1
            Exit Function
        Else
            Dim pocVetPrienikov As Integer = 0
            Dim pocMensPrienikov As Integer = 0

            Dim sPrienOdS As Integer = 0
            Dim sPrienDoS As Integer = 0

            If VratPrienikPom(sInt1OdSnpt1, sInt1DoSnpt1, sInt2OdSnpt1, sInt2DoSnpt1, sPrienOdS, sPrienDoS) Then

                Prienik1Od = SekToDate(sPrienOdS)
                Prienik1Do = SekToDate(sPrienDoS)
                pocVetPrienikov = 1
            End If

            ' When exactly one interval passes midnight, the other one is moved forward a day and
            ' intersected again. This finds the overlap after midnight. Example: 22:00–06:00 with
            ' 05:00–23:00 first gives 79200–82800 (22:00–23:00). Then 104400–169200 against
            ' 79200–108000 gives 104400–108000, which goes back by a day to 05:00–06:00, and the
            ' result is 3.
            If Int1CezPolnoc And Not Int2CezPolnoc Or Not Int1CezPolnoc And Int2CezPolnoc Then

                sInt2OdSnpt1 = sInt2OdSnpt1 + Pocet24hod
                sInt2DoSnpt1 = sInt2DoSnpt1 + Pocet24hod


                If VratPrienikPom(sInt1OdSnpt1, sInt1DoSnpt1, sInt2OdSnpt1, sInt2DoSnpt1, sPrienOdS, sPrienDoS) Then
                    pocMensPrienikov = 2
                    sPrienOdS = sPrienOdS - Pocet24hod
                    sPrienDoS = sPrienDoS - Pocet24hod

                    Prienik2Od = SekToDate(sPrienOdS)
                    Prienik2Do = SekToDate(sPrienDoS)
                End If
            ElseIf Int1CezPolnoc And Int2CezPolnoc Then
                ' When both pass midnight, the interval with the earlier moved end is intersected
                ' with the other interval's part after midnight, 0 to its end minus a day.
                Dim sb1 As Integer
                Dim se1 As Integer
                Dim sb2 As Integer
                Dim se2 As Integer
                If sInt1DoSnpt1 > sInt2DoSnpt1 Then
                    sb1 = sInt2OdSnpt1
                    se1 = sInt2DoSnpt1

                    sb2 = sInt1OdSnpt1
                    se2 = sInt1DoSnpt1
                Else
                    sb1 = sInt1OdSnpt1
                    se1 = sInt1DoSnpt1

                    sb2 = sInt2OdSnpt1
                    se2 = sInt2DoSnpt1

                End If
                sb2 = 0
                se2 = se2 - Pocet24hod
                If VratPrienikPom(sb1, se1, sb2, se2, sPrienOdS, sPrienDoS) Then
                    pocMensPrienikov = 2
                    Prienik2Od = SekToDate(sPrienOdS)
                    Prienik2Do = SekToDate(sPrienDoS)
                End If
            End If
            VratPrienikCasov = pocVetPrienikov + pocMensPrienikov

        End If
    End Function

    ''' <summary>
    ''' Overlap of two intervals on one number line, written to pomOd and pomDo. The first matching
    ''' case wins: 2 inside 1, 1 inside 2, 1 starts inside 2 and runs past its end, 1 starts before
    ''' 2 and ends inside it. Intervals that only touch give False. Example: 8–12 with 10–14 matches
    ''' the last case and gives 10–12.
    ''' </summary>
    Public Shared Function VratPrienikPom(ByVal Int1OdS As Integer, ByVal Int1DoS As Integer, ByVal Int2OdS As Integer, ByVal Int2DoS As Integer, ByRef pomOd As Integer, ByRef pomDo As Integer) As Boolean

        'zistenie typu prieniku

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
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Parts of interval 2 that interval 1 does not cover. Returns 0 (fully covered, empty input,
    ''' or no case matched), 1 for one remaining piece, or 2 for two pieces, where interval 1 sits
    ''' strictly inside interval 2. Midnight and full-day handling is the same as in
    ''' VratPrienikCasovSTARE.
    ''' </summary>
    Public Shared Function VratTrvanie2Bez1Casov(ByVal Interval1Od As Date, ByVal Interval1Do As Date, ByVal Interval2Od As Date, ByVal Interval2Do As Date, ByRef Trvanie2Bez1_Int1Od As Date, ByRef Trvanie2Bez1_Int1Do As Date, ByRef Trvanie2Bez1_Int2Od As Date, ByRef Trvanie2Bez1_Int2Do As Date) As Integer

        Trvanie2Bez1_Int1Od = Nothing
        Trvanie2Bez1_Int1Do = Nothing
        Trvanie2Bez1_Int2Od = Nothing
        Trvanie2Bez1_Int2Do = Nothing

        If Not IsTimeValue(Interval1Od) And Not IsTimeValue(Interval1Do) Then
            VratTrvanie2Bez1Casov = 0
            Exit Function
        End If

        If Not IsTimeValue(Interval2Od) And Not IsTimeValue(Interval2Do) Then
            VratTrvanie2Bez1Casov = 0
            Exit Function
        End If

        Dim Pocet24hod As Integer = 86400     '24 hodin v sekundach

        Dim sInt1OdS As Integer = TimeToSek(Interval1Od, False)
        Dim sInt1DoS As Integer = TimeToSek(Interval1Do, False)
        Dim sInt2OdS As Integer = TimeToSek(Interval2Od, False)
        Dim sInt2DoS As Integer = TimeToSek(Interval2Do, False)

        Dim Int1CezPolnoc As Boolean = False
        Dim Int2CezPolnoc As Boolean = False

        If sInt1OdS > sInt1DoS Then
            Int1CezPolnoc = True
        End If
        If sInt2OdS > sInt2DoS Then
            Int2CezPolnoc = True
        End If

        If Int1CezPolnoc And Int2CezPolnoc Then
            sInt2DoS = sInt2DoS + Pocet24hod
            sInt1DoS = sInt1DoS + Pocet24hod
        ElseIf Int1CezPolnoc And Not Int2CezPolnoc Then
            sInt1DoS = sInt1DoS + Pocet24hod
        ElseIf Not Int1CezPolnoc And Int2CezPolnoc Then
            sInt2DoS = sInt2DoS + Pocet24hod
        End If

        If sInt1OdS = 0 And sInt1DoS = 0 Then
            sInt1DoS = sInt1DoS + Pocet24hod
        End If
        If sInt2OdS = 0 And sInt2DoS = 0 Then
            sInt2DoS = sInt2DoS + Pocet24hod
        End If

        Dim Trvanie2Bez1_Int1OdS As Integer
        Dim Trvanie2Bez1_Int1DoS As Integer
        Dim Trvanie2Bez1_Int2OdS As Integer
        Dim Trvanie2Bez1_Int2DoS As Integer

        Dim Typ2Bez1 As Integer

        ' The cases are tested in order and the first match wins. The first two leave all of
        ' interval 2, because interval 1 lies wholly before or after it. Example: interval 1
        ' 10:00–12:00 inside 08:00–16:00 matches only the last case and gives 08:00–10:00 and
        ' 12:00–16:00.
        If sInt1OdS < sInt2OdS And sInt1DoS <= sInt2OdS Then
            Trvanie2Bez1_Int1OdS = sInt2OdS
            Trvanie2Bez1_Int1DoS = sInt2DoS
            Typ2Bez1 = 1
        ElseIf sInt1OdS >= sInt2DoS And sInt1DoS > sInt2DoS Then
            Trvanie2Bez1_Int1OdS = sInt2OdS
            Trvanie2Bez1_Int1DoS = sInt2DoS
            Typ2Bez1 = 1
        ElseIf sInt1OdS <= sInt2OdS And sInt1DoS >= sInt2DoS Then
            Typ2Bez1 = 0
        ElseIf sInt1OdS = sInt2OdS And sInt1DoS = sInt2DoS Then
            Typ2Bez1 = 0
        ElseIf sInt1OdS = sInt2OdS And sInt2DoS > sInt1DoS Then
            Trvanie2Bez1_Int1OdS = sInt1DoS
            Trvanie2Bez1_Int1DoS = sInt2DoS
            Typ2Bez1 = 1
        ElseIf sInt1DoS = sInt2DoS And sInt2OdS < sInt1OdS Then
            Trvanie2Bez1_Int1OdS = sInt2OdS
            Trvanie2Bez1_Int1DoS = sInt1OdS
            Typ2Bez1 = 1
        ElseIf sInt1OdS < sInt2OdS And sInt1DoS > sInt2OdS Then
            Trvanie2Bez1_Int1OdS = sInt1DoS
            Trvanie2Bez1_Int1DoS = sInt2DoS
            Typ2Bez1 = 1
        ElseIf sInt1OdS < sInt2DoS And sInt1DoS > sInt2DoS Then
            Trvanie2Bez1_Int1OdS = sInt2OdS
            Trvanie2Bez1_Int1DoS = sInt1OdS
            Typ2Bez1 = 1
        ElseIf sInt1OdS > sInt2OdS And sInt1OdS < sInt2DoS And sInt1DoS > sInt2OdS And sInt1DoS < sInt2DoS Then
            Trvanie2Bez1_Int1OdS = sInt2OdS
            Trvanie2Bez1_Int1DoS = sInt1OdS
            Trvanie2Bez1_Int2OdS = sInt1DoS
            Trvanie2Bez1_Int2DoS = sInt2DoS
            Typ2Bez1 = 2
        End If

        If Typ2Bez1 = 0 Then
            VratTrvanie2Bez1Casov = Typ2Bez1
            Exit Function
        End If

        If Typ2Bez1 > 0 Then
            ' Values moved into the next day are brought back. Exactly 86400 is kept here, and
            ' SekToDate then turns it into midnight.
            If Trvanie2Bez1_Int1OdS > Pocet24hod Then
                Trvanie2Bez1_Int1OdS = Trvanie2Bez1_Int1OdS - Pocet24hod
            End If
            If Trvanie2Bez1_Int1DoS > Pocet24hod Then
                Trvanie2Bez1_Int1DoS = Trvanie2Bez1_Int1DoS - Pocet24hod
            End If
            Trvanie2Bez1_Int1Od = SekToDate(Trvanie2Bez1_Int1OdS)
            Trvanie2Bez1_Int1Do = SekToDate(Trvanie2Bez1_Int1DoS)
            If Typ2Bez1 = 2 Then
                If Trvanie2Bez1_Int2OdS > Pocet24hod Then
                    Trvanie2Bez1_Int2OdS = Trvanie2Bez1_Int2OdS - Pocet24hod
                End If
                If Trvanie2Bez1_Int2DoS > Pocet24hod Then
                    Trvanie2Bez1_Int2DoS = Trvanie2Bez1_Int2DoS - Pocet24hod
                End If
                Trvanie2Bez1_Int2Od = SekToDate(Trvanie2Bez1_Int2OdS)
                Trvanie2Bez1_Int2Do = SekToDate(Trvanie2Bez1_Int2DoS)
            End If

        End If

        VratTrvanie2Bez1Casov = Typ2Bez1

    End Function

    ''' <summary>
    ''' True only when both dates fall in the same month and year and the span runs from day 1 to
    ''' the last day of that month, as DaysInMonth gives it. Example: day 1 to day 30 of a 30-day
    ''' month gives True, and day 1 to day 29 gives False.
    ''' </summary>
    Public Shared Function JeObdobieMesiac(ByVal ObdobieOd As Date, ByVal ObdobieDo As Date) As Boolean

        If ObdobieOd.Month <> ObdobieDo.Month Or ObdobieOd.Year <> ObdobieDo.Year Then
            JeObdobieMesiac = False
        ElseIf ObdobieOd.Day <> 1 Or ObdobieDo.Day <> DateTime.DaysInMonth(ObdobieDo.Year, ObdobieDo.Month) Then
            JeObdobieMesiac = False
        Else
            JeObdobieMesiac = True
        End If

    End Function

    ''' <summary>
    ''' Checks only that both dates share month and year. The days are not looked at.
    ''' </summary>
    Public Shared Function JeObdobieVJednomMesiaci(ByVal ObdobieOd As Date, ByVal ObdobieDo As Date) As Boolean
        If ObdobieOd.Month <> ObdobieDo.Month Or ObdobieOd.Year <> ObdobieDo.Year Then
            JeObdobieVJednomMesiaci = False
        Else
            JeObdobieVJednomMesiaci = True
        End If
    End Function

    ''' <summary>
    ''' True when the string has two or three numeric colon-separated parts that are all zero, such
    ''' as "00:00" or "0:00:00". "-00:00" also counts, because Val("-00") is 0. Any "*" or "N"
    ''' prefix makes IsNumeric fail and gives False.
    ''' </summary>
    Public Shared Function JeCasStringPolnoc(ByVal StrCAs As String) As Boolean
        If StrCAs <> "" Then
            Dim farray() As String = Split(StrCAs, ":")
            If farray.Length = 3 Then
                If IsNumeric(farray(0)) And IsNumeric(farray(1)) And IsNumeric(farray(2)) Then
                    If Val(farray(0)) = 0 And Val(farray(1)) = 0 And Val(farray(2)) = 0 Then
                        JeCasStringPolnoc = True
                    Else
                        JeCasStringPolnoc = False
                    End If
                Else
                    JeCasStringPolnoc = False
                End If
            Else
                If farray.Length = 2 Then
                    If IsNumeric(farray(0)) And IsNumeric(farray(1)) Then
                        If Val(farray(0)) = 0 And Val(farray(1)) = 0 Then
                            JeCasStringPolnoc = True
                        Else
                            JeCasStringPolnoc = False
                        End If
                    Else
                        JeCasStringPolnoc = False
                    End If
                Else
                    JeCasStringPolnoc = False
                End If
            End If
        Else
            JeCasStringPolnoc = False
        End If
    End Function


    ''' <summary>
    ''' Rounds a "H:MM" value up to the step chosen by TypOrez. A–E use steps of 5, 10, 15, 30
    ''' and 60 with no offset. K–O use the same steps on a grid moved by Posun minutes. Example:
    ''' "07:12" with "C" gives "07:15"; with "M" and Posun 5 it gives "07:20" (12−5=7, up to 15,
    ''' plus 5). Cas must contain ":" and carry no "*": casti(1) is read unconditionally, and
    ''' the hour part goes to CInt unchecked.
    ''' </summary>
    Public Shared Function ZaokruhliXNahor(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean, ByVal Posun As Integer, ByVal Nocna As Boolean) As String

        ' Each exit before the minute change leaves Zaokruhlenie as the caller passed it. It is
        ' set only once the rounding has run.
        Dim hor As Integer
        Dim min As Integer
        Dim minStr As String
        Dim hodStr As String
        Dim znamCas As String
        Dim bolKorCas As Boolean

        If Cas = "" Then
            ZaokruhliXNahor = Cas
            Exit Function
        End If
        ZaokruhliXNahor = Cas
        If TypOrez = "0" Or TypOrez = "" Then
            ZaokruhliXNahor = Cas
            Exit Function
        End If
        Dim MinuteSource As Integer
        ' The codes without an offset always use the plain grid, so any Posun passed with them is
        ' ignored.
        Select Case TypOrez
            Case "A", "B", "C", "D", "E"
                Posun = 0
        End Select

        Dim orezIntervVar As Integer
        bolKorCas = JeCasKorekcia(Cas)
        ' The "*" is removed before splitting and added back to the result at the end, so the
        ' prefix survives rounding.
        Dim casti() As String = Split(If(bolKorCas, Mid(Cas, 2), Cas), ":")
        hodStr = Trim(casti(0))
        minStr = Trim(casti(1))
        znamCas = ""
        ' The sign is kept apart and the rounding works on the magnitude, so a negative time is
        ' pushed further from zero. Example: "-01:10" with "C" gives "-01:15".
        If Mid(hodStr, 1, 1) = "-" Then
            znamCas = "-"
            hodStr = Mid(hodStr, 2)
        End If
        If IsNumeric(minStr) Then
            min = CInt(minStr)
            hor = CInt(hodStr)
            ' A minute equal to the offset already lies on the moved grid for every step, so the
            ' input is returned as it is.
            If Posun = min Then
                ZaokruhliXNahor = Cas
                Exit Function
            Else
                MinuteSource = min
                ' Taking off the offset moves the minute onto a grid that starts at zero. A borrow
                ' takes an hour, and hour −1 wraps to 23. Example: "00:03" with "K" and Posun 5
                ' becomes 23:58 before rounding.
                If Posun > 0 Then
                    min = min - Posun
                    If min < 0 Then
                        min = min + 60
                        hor = hor - 1
                        If hor < 0 Then
                            hor = 24 + hor
                        End If
                    End If
                End If
            End If
        Else
            ZaokruhliXNahor = Cas
            Exit Function
        End If

        Select Case TypOrez
            Case "A", "K"         'orez na 5 minut
                orezIntervVar = 5
            Case "B", "L"          'orez na 10 minut
                orezIntervVar = 10
            Case "C", "M"         'orez na 15 minut
                orezIntervVar = 15
            Case "D", "N"         'orez na 30 minut
                orezIntervVar = 30
            Case "E", "O"         'orez na 60 minut
                orezIntervVar = 60
            Case Else
                ZaokruhliXNahor = Cas
                Exit Function
        End Select

        ' Exact multiples stay and anything else goes to the next multiple. Example: minute 58
        ' with step 5 becomes 60.
        If min \ orezIntervVar = min / orezIntervVar Then
            min = (min \ orezIntervVar) * orezIntervVar
        Else
            min = ((min \ orezIntervVar) * orezIntervVar) + orezIntervVar
        End If
        min = min + Posun
        ' Carry into the hour wraps 24 to 0. Example: "23:58" with "A" becomes minute 60, and then
        ' "00:00".
        If min >= 60 Then
            min = min - 60
            hor = hor + 1
            If hor = 24 Then
                hor = 0
            End If
        End If

        ' Only the minute is compared with the input minute. Example: "07:00" with "E" stays 07:00
        ' and gives False.
        If min <> MinuteSource Then
            Zaokruhlenie = True
        Else
            Zaokruhlenie = False
        End If

        If bolKorCas Then
            ZaokruhliXNahor = "*" & znamCas & Format(hor, "00") & ":" & Format(min, "00")
        Else
            ZaokruhliXNahor = znamCas & Format(hor, "00") & ":" & Format(min, "00")
        End If

    End Function

    ''' <summary>
    ''' The direction follows the sign of the total seconds from StringToSek. Both helpers round the
    ''' magnitude after removing "-", so "01:10" with "C" goes down to "01:00", while "-01:10" goes
    ''' to "-01:15".
    ''' </summary>
    Public Shared Function ZaokruhliVyslednyCas(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean) As String

        'bude sa robit podla znamienka....do -nahor +nadol
        Dim nNumberSek As Integer = StringToSek(Cas)
        If nNumberSek < 0 Then
            ZaokruhliVyslednyCas = ZaokruhliXNahor(Cas, TypOrez, Zaokruhlenie, 0, False)
        Else
            ZaokruhliVyslednyCas = ZaokruhliXNadol(Cas, TypOrez, Zaokruhlenie, 0, False)
        End If
    End Function
    ''' <summary>
    ''' Sets Nahor by where the minute falls inside each half of the grid. For "S30", minutes 15–29
    ''' and 45–59 give True. For "S60", minutes 30–59 give True. Any other type leaves Nahor
    ''' unchanged. Strings that StringToTime cannot parse read as minute 0 and give False.
    ''' </summary>
    Public Shared Function TestZaokruhliVyslCasStred(ByVal Cas As String, ByVal typ As String, ByRef Nahor As Boolean)

        Dim nasCas As Date
        Select Case typ
            Case "S30"
                nasCas = StringToTime(Cas)
                If nasCas.Minute >= 0 And nasCas.Minute <= 14 Then
                    Nahor = False
                ElseIf nasCas.Minute >= 15 And nasCas.Minute <= 29 Then
                    Nahor = True
                ElseIf nasCas.Minute >= 30 And nasCas.Minute <= 44 Then
                    Nahor = False
                ElseIf nasCas.Minute >= 45 And nasCas.Minute <= 59 Then
                    Nahor = True
                End If
            Case "S60"
                nasCas = StringToTime(Cas)
                If nasCas.Minute >= 0 And nasCas.Minute <= 29 Then
                    Nahor = False
                ElseIf nasCas.Minute >= 30 And nasCas.Minute <= 59 Then
                    Nahor = True
                End If
            Case Else
                Exit Function
        End Select
    End Function
    ''' <summary>
    ''' Sets Nahor when the minute, after taking off the offset, lies at or past the middle of its
    ''' step. Nahor is cleared first, so minute 0 or an unknown code leaves it False. Example:
    ''' "07:22" with "C" leaves 7, which is under 7.5, so False, and "07:23" gives True.
    ''' </summary>
    Public Shared Function TestZaokruhliPrerusCasStred(ByVal Cas As String, ByRef Nahor As Boolean, ByVal TypOrez As String, ByVal Posun As Integer, ByVal Nocna As Boolean) As Boolean

        Dim orezIntervVar As Integer
        Dim min As Integer
        Dim ftim As HMTimeSek
        Nahor = False

        ftim = StringToHMTimeSek(Cas)
        Select Case TypOrez
            Case "A", "K"         'orez na 5 minut
                orezIntervVar = 5
            Case "B", "L"          'orez na 10 minut
                orezIntervVar = 10
            Case "C", "M"         'orez na 15 minut
                orezIntervVar = 15
            Case "D", "N"         'orez na 30 minut
                orezIntervVar = 30
            Case "E", "O"         'orez na 60 minut
                orezIntervVar = 60
            Case Else
                TestZaokruhliPrerusCasStred = False
                Exit Function
        End Select
        min = ftim.Min
        If min > 0 Then
            ' An offset equal to or larger than the minute wraps by adding 60. Example: "07:03"
            ' with "K" and Posun 5 gives 58, which leaves 3 of 5 (at least 2.5), so Nahor is True.
            If Posun < min Then
                min = min - Posun
            Else
                min = min + 60 - Posun
            End If
            Dim n As Integer = min \ orezIntervVar
            Dim ost As Decimal = CDec(min - (n * orezIntervVar))
            Dim stred As Decimal = (CDec(orezIntervVar) / CDec(2))

            If ost < stred Then
                Nahor = False
            Else
                Nahor = True
            End If

        End If

    End Function

    ''' <summary>
    ''' Turns a code without an offset into its step in minutes. Codes with an offset (K–O) and
    ''' unknown codes give 0, as "0" does.
    ''' </summary>
    Public Shared Function ConvertZaokr2Int(ByVal zaok As String) As Integer
        Select Case zaok
            Case "0"    'AK NENI ZADANY OREZ
                Return 0
            Case "A"
                Return 5
            Case "B"
                Return 10
            Case "C"
                Return 15
            Case "D"
                Return 30
            Case "E"
                Return 60
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' The reverse of ConvertZaokr2Int. Any step other than 0, 5, 10, 15, 30 or 60 gives "0".
    ''' </summary>
    Public Shared Function ConvertInt2Zaokr(ByVal minuty As Integer) As String
        Select Case minuty
            Case 0
                Return "0"
            Case 5
                Return "A"
            Case 10
                Return "B"
            Case 15
                Return "C"
            Case 30
                Return "D"
            Case 60
                Return "E"
            Case Else
                Return "0"
        End Select
    End Function
    ''' <summary>
    ''' Rounds a "H:MM" string down to the grid chosen by TypOrez, optionally moved by Posun
    ''' minutes, and keeps "*" and "-". The result starts as the input, so every early exit returns
    ''' Cas unchanged. Example: "07:12" with "M" and Posun 5 gives 7 → 0 → +5 = "07:05".
    ''' </summary>
    Public Shared Function ZaokruhliXNadol(ByVal Cas As String, ByVal TypOrez As String, ByRef Zaokruhlenie As Boolean, ByVal Posun As Integer, ByVal Nocna As Boolean) As String

        Dim hor As Integer
        Dim min As Integer
        Dim minStr As String
        Dim hodStr As String
        Dim znamCas As String
        Dim bolKorCas As Boolean
        Dim MinuteSource As Integer
        ZaokruhliXNadol = Cas
        If Cas = "" Then
            Exit Function
        End If
        If TypOrez = "0" Or TypOrez = "" Then
            Exit Function
        End If
        Select Case TypOrez
            Case "A", "B", "C", "D", "E"
                Posun = 0
        End Select
        Dim orezIntervVar As Integer
        Dim zapornyCas As Boolean = False
        bolKorCas = JeCasKorekcia(Cas)
        Dim casti() As String = Split(If(bolKorCas, Mid(Cas, 2), Cas), ":")
        hodStr = Trim(casti(0))
        minStr = Trim(casti(1))
        znamCas = ""
        If Mid(hodStr, 1, 1) = "-" Then
            znamCas = "-"
            hodStr = Mid(hodStr, 2)
        End If
        If IsNumeric(minStr) Then
            min = CInt(minStr)
            hor = CInt(hodStr)
            MinuteSource = min
            ' A borrow below hour 0 goes to 23 when Nocna is set. Otherwise the hour stays 0 and
            ' zapornyCas stops the later carry from adding it back. Example: "00:03" with "K" and
            ' Posun 5 gives "00:00", and with Nocna it gives 55 + 5 = 60, which makes "24:00".
            If Posun > 0 Then
                If Posun = min Then
                    ZaokruhliXNadol = Cas
                    Exit Function
                ElseIf Posun < min Then
                    min = min - Posun
                Else
                    min = min + 60 - Posun
                    hor = hor - 1
                    If hor < 0 Then
                        If Nocna Then
                            hor = 23
                        Else
                            hor = 0
                            zapornyCas = True
                        End If
                    End If
                End If
            End If
        Else
            Exit Function
        End If
        Select Case TypOrez
            Case "A", "K"         'orez na 5 minut
                orezIntervVar = 5
            Case "B", "L"          'orez na 10 minut
                orezIntervVar = 10
            Case "C", "M"         'orez na 15 minut
                orezIntervVar = 15
            Case "D", "N"         'orez na 30 minut
                orezIntervVar = 30
            Case "E", "O"         'orez na 60 minut
                orezIntervVar = 60
            Case Else
                Exit Function
        End Select

        ' Integer division drops to the grid line below. Example: minute 44 with step 15 becomes
        ' 30.
        min = (min \ orezIntervVar) * orezIntervVar
        min = min + Posun
        ' Unlike ZaokruhliXNahor, the hour is not wrapped at 24 here.
        If min >= 60 Then
            min = min - 60
            If Not zapornyCas Then
                hor = hor + 1
            End If
        End If

        If min <> MinuteSource Then
            Zaokruhlenie = True
        Else
            Zaokruhlenie = False
        End If

        If bolKorCas Then
            ZaokruhliXNadol = "*" & znamCas & Format(hor, "00") & ":" & Format(min, "00")
        Else
            ZaokruhliXNadol = znamCas & Format(hor, "00") & ":" & Format(min, "00")
        End If

    End Function

    ''' <summary>
    ''' Same mapping as ConvertInt2Zaokr, except that unmatched values leave the result unassigned,
    ''' so the function returns Nothing.
    ''' </summary>
    Public Shared Function ConvertNumberZaokToConst(ByVal zaok As Integer) As String
        Select Case zaok
            Case 0
                ConvertNumberZaokToConst = "0"
            Case 5
                ConvertNumberZaokToConst = "A"
            Case 10
                ConvertNumberZaokToConst = "B"
            Case 15
                ConvertNumberZaokToConst = "C"
            Case 30
                ConvertNumberZaokToConst = "D"
            Case 60
                ConvertNumberZaokToConst = "E"
        End Select
    End Function

    ''' <summary>
    ''' Splits a value into text without a sign and a positive flag. A value with no ":" and more
    ''' than two characters is always taken as negative, with its last two characters as minutes.
    ''' Example: "-130" gives "1:30" with KladnyCas False. Two characters or fewer, or an empty
    ''' string, give "" and True.
    ''' </summary>
    Public Shared Function VratZapCasUzav(ByVal Cas As String, ByRef KladnyCas As Boolean) As String

        If Cas = "" Then
            KladnyCas = True
            VratZapCasUzav = ""
        ElseIf InStr(Cas, ":") = 0 Then
            If Len(Cas) > 2 Then
                Dim minuty As String = Right(Cas, 2)
                Dim hodiny As String = Mid(Cas, 1, Len(Cas) - 2)
                If Mid(hodiny, 1, 1) = "-" Then
                    hodiny = Mid(hodiny, 2)
                End If
                Dim mcas As String = hodiny & ":" & minuty
                KladnyCas = False
                VratZapCasUzav = mcas
            Else
                KladnyCas = True
                VratZapCasUzav = ""
            End If
        Else
            If Mid(Cas, 1, 1) = "-" Then
                KladnyCas = False
                Cas = Mid(Cas, 2)
                VratZapCasUzav = Cas
            Else
                KladnyCas = True
                VratZapCasUzav = Cas
            End If
        End If
    End Function

    ''' <summary>
    ''' A value with no ":" becomes "-HH:MM" with each part padded or cut to two digits. Example:
    ''' "-130" gives "-01:30". Colon values are always marked positive. A three-digit hour that
    ''' starts with "0" loses it ("012:30" gives "12:30"), and other hour lengths are padded to two
    ''' ("5:7" gives "05:07").
    ''' </summary>
    Public Shared Function VratZapCasUzavBrowse(ByVal Cas As String, ByRef KladnyCas As Boolean) As String

        Dim pole() As String

        If Cas = "" Then
            KladnyCas = True
            VratZapCasUzavBrowse = ""
        ElseIf InStr(Cas, ":") = 0 Then
            If Len(Cas) > 2 Then
                Dim minuty As String = Right(Cas, 2)
                Dim hodiny As String = Mid(Cas, 1, Len(Cas) - 2)
                If Mid(hodiny, 1, 1) = "-" Then
                    hodiny = Mid(hodiny, 2)
                End If
                Dim mcas As String = "-" & Trim(Right("0" & Trim(hodiny), 2) & ":" & Right("0" & Trim(minuty), 2))
                KladnyCas = False
                VratZapCasUzavBrowse = mcas
            Else
                KladnyCas = True
                VratZapCasUzavBrowse = ""
            End If
        Else
            KladnyCas = True
            pole = Split(Cas, ":")
            If Len(Trim(pole(0))) = 3 Then
                If Mid(pole(0), 1, 1) = "0" Then
                    pole(0) = Mid(pole(0), 2)
                    Cas = Right("0" & Trim(pole(0)), 2) & ":" & Right("0" & Trim(pole(1)), 2)
                End If
            Else
                Cas = Right("0" & Trim(pole(0)), 2) & ":" & Right("0" & Trim(pole(1)), 2)
            End If

            VratZapCasUzavBrowse = Trim(Cas)
        End If
    End Function

    ''' <summary>
    ''' Turns the colon-less negative form into "-H:MM". Example: "0130" gives "-01:30". A value
    ''' that is zero ("000" gives "0:00") becomes "" instead of a negative zero. A six-character
    ''' colon value with a leading "0" loses it.
    ''' </summary>
    Public Shared Function ConvertCasUzavNormCas(ByVal Cas As String) As String

        Dim nCasMenu As String

        If Cas = "" Then
            ConvertCasUzavNormCas = ""
        ElseIf InStr(Cas, ":") = 0 Then        ' predsa len, tam bude hodnota v hodinach vr. znam. - minuty!!!!!!
            If Len(Cas) > 2 Then
                'prvy test ci je po konverzii cas 0, teda ci sa jedna o napr, "-00:00".....ak ano, tak nice sa tu nedeje, vratime ""
                Dim minuty As String = Right(Cas, 2)
                Dim hodiny As String = Trim(Mid(Cas, 1, Len(Cas) - 2) & ":" & minuty)
                If StringToSek(hodiny) = 0 Then
                    ConvertCasUzavNormCas = ""
                Else
                    nCasMenu = "-" & hodiny
                    ConvertCasUzavNormCas = nCasMenu
                End If
            Else
                ConvertCasUzavNormCas = ""
            End If
        Else        ' ide o normalny cas uzavierky. Pod.znamienko netreba riesit, kedze vzdy pojde o cas pod nulou.
            If Len(Cas) = 6 Then
                If Mid(Cas, 1, 1) = "0" Then
                    Cas = Mid(Cas, 2)
                End If
            End If

            ConvertCasUzavNormCas = Cas


        End If

    End Function

    ''' <summary>
    ''' The reverse of VratZapCasUzav. Positive values stay as they are. Negative ones lose "-" and
    ''' every ":", so "01:30" with KladnyCas False gives "0130".
    ''' </summary>
    Public Shared Function VratKladZapCasUzav(ByVal Cas As String, ByVal KladnyCas As Boolean) As String
        If KladnyCas Then
            VratKladZapCasUzav = Cas
        Else
            If Mid(Cas, 1, 1) = "-" Then
                Cas = Mid(Cas, 2)
            End If
            Cas = Replace(Cas, ":", "")
            VratKladZapCasUzav = Cas
        End If
    End Function

    Public Shared Function ConvertNormCasCasUzav(ByVal Cas As String) As String

        ' Any "-" anywhere triggers the change, and all dashes and colons are removed. Example:
        ' "-01:30" gives "0130".
        If InStr(Cas, "-") > 0 Then
            Cas = Replace(Cas, "-", "")
            Cas = Replace(Cas, ":", "")
            ConvertNormCasCasUzav = Cas
        Else
            ConvertNormCasCasUzav = Cas
        End If

    End Function

    ''' <summary>
    ''' Maps a combined code to the single rounding code that ZaokruhliXNahor and ZaokruhliXNadol
    ''' accept. PrePrichod chooses between two tables. "0", the empty string, A–E and K–O map to
    ''' themselves in both tables, and unknown codes give "". Other codes map differently per table.
    ''' Example: "g" gives "A" when PrePrichod is True and "B" when it is False.
    ''' </summary>
    Public Shared Function VratTypZaok(ByVal TypZaok As String, ByVal PrePrichod As Boolean) As String
        If PrePrichod Then
            Select Case TypZaok
                Case "", "0"
                    VratTypZaok = "0"
                Case "a"
                    VratTypZaok = "0"
                Case "b"
                    VratTypZaok = "0"
                Case "c"
                    VratTypZaok = "0"
                Case "d"
                    VratTypZaok = "0"
                Case "e"
                    VratTypZaok = "0"
                Case "A"
                    VratTypZaok = "A"
                Case "g"
                    VratTypZaok = "A"
                Case "h"
                    VratTypZaok = "A"
                Case "i"
                    VratTypZaok = "A"
                Case "j"
                    VratTypZaok = "A"
                Case "f"
                    VratTypZaok = "A"
                Case "B"
                    VratTypZaok = "B"
                Case "l"
                    VratTypZaok = "B"
                Case "m"
                    VratTypZaok = "B"
                Case "n"
                    VratTypZaok = "B"
                Case "o"
                    VratTypZaok = "B"
                Case "k"
                    VratTypZaok = "B"
                Case "C"
                    VratTypZaok = "C"
                Case "q"
                    VratTypZaok = "C"
                Case "r"
                    VratTypZaok = "C"
                Case "s"
                    VratTypZaok = "C"
                Case "t"
                    VratTypZaok = "C"
                Case "p"
                    VratTypZaok = "C"
                Case "D"
                    VratTypZaok = "D"
                Case "v"
                    VratTypZaok = "D"
                Case "z"
                    VratTypZaok = "D"
                Case "x"
                    VratTypZaok = "D"
                Case "y"
                    VratTypZaok = "D"
                Case "u"
                    VratTypZaok = "D"
                Case "E"
                    VratTypZaok = "E"
                Case "F"
                    VratTypZaok = "E"
                Case "G"
                    VratTypZaok = "E"
                Case "H"
                    VratTypZaok = "E"
                Case "I"
                    VratTypZaok = "E"
                Case "w"
                    VratTypZaok = "E"
                Case "J"
                    VratTypZaok = "0"
                Case "P"
                    VratTypZaok = "0"
                Case "Q"
                    VratTypZaok = "0"
                Case "R"
                    VratTypZaok = "0"
                Case "S"
                    VratTypZaok = "0"
                Case "K"
                    VratTypZaok = "K"
                Case "U"
                    VratTypZaok = "K"
                Case "V"
                    VratTypZaok = "K"
                Case "Z"
                    VratTypZaok = "K"
                Case "X"
                    VratTypZaok = "K"
                Case "T"
                    VratTypZaok = "K"
                Case "L"
                    VratTypZaok = "L"
                Case "W"
                    VratTypZaok = "L"
                Case "é"
                    VratTypZaok = "L"
                Case "1"
                    VratTypZaok = "L"
                Case "2"
                    VratTypZaok = "L"
                Case "Y"
                    VratTypZaok = "L"
                Case "M"
                    VratTypZaok = "M"
                Case "4"
                    VratTypZaok = "M"
                Case "5"
                    VratTypZaok = "M"
                Case "6"
                    VratTypZaok = "M"
                Case "7"
                    VratTypZaok = "M"
                Case "3"
                    VratTypZaok = "M"
                Case "N"
                    VratTypZaok = "N"
                Case "9"
                    VratTypZaok = "N"
                Case "ľ"
                    VratTypZaok = "N"
                Case "š"
                    VratTypZaok = "N"
                Case "č"
                    VratTypZaok = "N"
                Case "8"
                    VratTypZaok = "N"
                Case "O"
                    VratTypZaok = "O"
                Case "ž"
                    VratTypZaok = "O"
                Case "ý"
                    VratTypZaok = "O"
                Case "á"
                    VratTypZaok = "O"
                Case "í"
                    VratTypZaok = "O"
                Case "ť"
                    VratTypZaok = "O"
                Case Else
                    VratTypZaok = ""
            End Select
        Else
            Select Case TypZaok
                Case "", "0"
                    VratTypZaok = "0"
                Case "a"
                    VratTypZaok = "A"
                Case "b"
                    VratTypZaok = "B"
                Case "c"
                    VratTypZaok = "C"
                Case "d"
                    VratTypZaok = "D"
                Case "e"
                    VratTypZaok = "E"
                Case "f"
                    VratTypZaok = "0"
                Case "k"
                    VratTypZaok = "0"
                Case "p"
                    VratTypZaok = "0"
                Case "u"
                    VratTypZaok = "0"
                Case "w"
                    VratTypZaok = "0"
                Case "A"
                    VratTypZaok = "A"
                Case "l"
                    VratTypZaok = "A"
                Case "q"
                    VratTypZaok = "A"
                Case "v"
                    VratTypZaok = "A"
                Case "F"
                    VratTypZaok = "A"
                Case "B"
                    VratTypZaok = "B"
                Case "g"
                    VratTypZaok = "B"
                Case "r"
                    VratTypZaok = "B"
                Case "z"
                    VratTypZaok = "B"
                Case "G"
                    VratTypZaok = "B"
                Case "C"
                    VratTypZaok = "C"
                Case "h"
                    VratTypZaok = "C"
                Case "m"
                    VratTypZaok = "C"
                Case "x"
                    VratTypZaok = "C"
                Case "H"
                    VratTypZaok = "C"
                Case "D"
                    VratTypZaok = "D"
                Case "i"
                    VratTypZaok = "D"
                Case "n"
                    VratTypZaok = "D"
                Case "s"
                    VratTypZaok = "D"
                Case "I"
                    VratTypZaok = "D"
                Case "E"
                    VratTypZaok = "E"
                Case "j"
                    VratTypZaok = "E"
                Case "o"
                    VratTypZaok = "E"
                Case "t"
                    VratTypZaok = "E"
                Case "y"
                    VratTypZaok = "E"
                Case "T"
                    VratTypZaok = "0"
                Case "Y"
                    VratTypZaok = "0"
                Case "3"
                    VratTypZaok = "0"
                Case "8"
                    VratTypZaok = "0"
                Case "ť"
                    VratTypZaok = "0"
                Case "K"
                    VratTypZaok = "K"
                Case "W"
                    VratTypZaok = "K"
                Case "4"
                    VratTypZaok = "K"
                Case "9"
                    VratTypZaok = "K"
                Case "ž"
                    VratTypZaok = "K"
                Case "J"
                    VratTypZaok = "K"
                Case "L"
                    VratTypZaok = "L"
                Case "U"
                    VratTypZaok = "L"
                Case "5"
                    VratTypZaok = "L"
                Case "ľ"
                    VratTypZaok = "L"
                Case "ý"
                    VratTypZaok = "L"
                Case "P"
                    VratTypZaok = "L"
                Case "M"
                    VratTypZaok = "M"
                Case "V"
                    VratTypZaok = "M"
                Case "é"
                    VratTypZaok = "M"
                Case "š"
                    VratTypZaok = "M"
                Case "á"
                    VratTypZaok = "M"
                Case "Q"
                    VratTypZaok = "M"
                Case "N"
                    VratTypZaok = "N"
                Case "Z"
                    VratTypZaok = "N"
                Case "1"
                    VratTypZaok = "N"
                Case "6"
                    VratTypZaok = "N"
                Case "í"
                    VratTypZaok = "N"
                Case "R"
                    VratTypZaok = "N"
                Case "O"
                    VratTypZaok = "O"
                Case "X"
                    VratTypZaok = "O"
                Case "2"
                    VratTypZaok = "O"
                Case "7"
                    VratTypZaok = "O"
                Case "č"
                    VratTypZaok = "O"
                Case "S"
                    VratTypZaok = "O"
                Case Else
                    VratTypZaok = ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Adds two counts that may carry the "N" prefix and returns the sum with "N" in front. Empty
    ''' or non-numeric operands count as 0. Example: "N5" plus "3" gives "N8".
    ''' </summary>
    Public Shared Function NumberAdd(ByVal HodnNew As String, ByVal HodnOld As String) As String
        Dim NewHodn As Integer
        Dim OldHodn As Integer
        Dim SumHodn As Integer

        If JeCasCislo(HodnNew) Then
            HodnNew = Mid(HodnNew, 2)
        End If
        If HodnNew = "" Then
            NewHodn = 0
        Else
            If IsNumeric(HodnNew) Then
                NewHodn = CInt(HodnNew)
            End If
        End If

        If JeCasCislo(HodnOld) Then
            HodnOld = Mid(HodnOld, 2)
        End If
        If HodnOld = "" Then
            OldHodn = 0
        Else
            If IsNumeric(HodnOld) Then
                OldHodn = CInt(HodnOld)
            End If
        End If

        SumHodn = NewHodn + OldHodn
        NumberAdd = "N" & SumHodn
    End Function

    ''' <summary>
    ''' Print form of a stored value. An "N" count loses its prefix, a "*" value goes through
    ''' FormatHHMM, which removes the prefix and shortens it to HH:mm, and any other text is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function FormatujHMTimeSekPreTlac1(ByVal Cas As String) As String

        If Cas <> "" Then
            If Mid(Cas, 1, 1) = "N" Then
                FormatujHMTimeSekPreTlac1 = Mid(Cas, 2)
            Else
                If Mid(Cas, 1, 1) = "*" Then
                    Cas = FormatHHMM(Cas)
                End If
                FormatujHMTimeSekPreTlac1 = Cas
            End If

        Else
            FormatujHMTimeSekPreTlac1 = ""

        End If
    End Function

End Class
