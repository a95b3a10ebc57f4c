' Checks HMTime's hour:minute text arithmetic and HMTimeSek's hour:minute:second variant against
' fixed inputs and expected strings, with no database and no shared state, so the tests run in any
' order. The expected values show a leading "*" carried through to the result, "-" for negative
' times, sums not wrapped at 24 hours, and intervals whose end is before their start taken as
' crossing midnight.
Imports CalriTro

Public Class HMTimeTests

    <Fact>
    Public Sub TimeAdd_ScitaCezPolnocAZachovaKorekciu()
        ' 23:30 + 01:45 = 25:15: the sum runs past 24:00 instead of wrapping.
        Assert.Equal("25:15", HMTime.TimeAdd("23:30", "01:45"))
        ' 01:30 − 02:00 = −00:30, and the "*" stays in front of the sign.
        Assert.Equal("*-00:30", HMTime.TimeAdd("*01:30", "-02:00"))
    End Sub

    <Fact>
    Public Sub TimeDiff_ZapornyRozdiel()
        ' The second time is taken from the first: 08:00 − 10:30 = −150 minutes, shown as
        ' "-02:30".
        Assert.Equal("-02:30", HMTime.TimeDiff("08:00", "10:30"))
    End Sub

    <Fact>
    Public Sub VypocetIntervalu_PripocitaStaryCasAKorekciuNechava()
        ' 16:30 − 08:00 = 08:30, plus the third argument 01:00 gives 09:30; with no third argument
        ' the bare 08:30 comes back, and a starred third argument is returned unchanged.
        Assert.Equal("09:30", HMTime.VypocetIntervalu(#8:00:00 AM#, #4:30:00 PM#, "01:00"))
        Assert.Equal("08:30", HMTime.VypocetIntervalu(#8:00:00 AM#, #4:30:00 PM#))
        Assert.Equal("*05:00", HMTime.VypocetIntervalu(#8:00:00 AM#, #4:30:00 PM#, "*05:00"))
    End Sub

    <Fact>
    Public Sub VypocetIntervaluCezPolnoc_NocnaZmena()
        ' An end before the start crosses midnight: 22:00 to 24:00 is 2 hours, and 00:00 to 06:00
        ' adds 6, giving 08:00.
        Assert.Equal("08:00", HMTime.VypocetIntervaluCezPolnoc(#10:00:00 PM#, #6:00:00 AM#, ""))
    End Sub

    <Fact>
    Public Sub VratPrienikCasov_DvaPrienikyCezPolnoc()
        Dim p1Od, p1Do, p2Od, p2Do As Date
        ' The overnight 22:00–06:00 and the same-day 05:00–23:00 overlap twice, 22:00–23:00 and
        ' 05:00–06:00, and the function returns 3 with both filled.
        Assert.Equal(3, HMTime.VratPrienikCasov(#10:00:00 PM#, #6:00:00 AM#, #5:00:00 AM#, #11:00:00 PM#, p1Od, p1Do, p2Od, p2Do))
        Assert.Equal("22:00-23:00", HMTime.FormatHHMM(p1Od) & "-" & HMTime.FormatHHMM(p1Do))
        Assert.Equal("05:00-06:00", HMTime.FormatHHMM(p2Od) & "-" & HMTime.FormatHHMM(p2Do))
        ' jeden prienik (DochZam.NacitanieTabuliek, DochZam.SpecAPpNoPriplatky): prienik len po polnoci sa vrati ako jediny
        Assert.True(HMTime.VratPrienikCasov(#10:00:00 PM#, #6:00:00 AM#, #2:00:00 AM#, #4:00:00 AM#, p1Od, p1Do) > 0)
        Assert.Equal("02:00-04:00", HMTime.FormatHHMM(p1Od) & "-" & HMTime.FormatHHMM(p1Do))
        ' Intervals that only touch at 12:00 return 0, so a shared endpoint is no overlap.
        Assert.Equal(0, HMTime.VratPrienikCasov(#8:00:00 AM#, #12:00:00 PM#, #12:00:00 PM#, #4:00:00 PM#, p1Od, p1Do))
    End Sub

    <Fact>
    Public Sub VratTrvanie2Bez1Casov_NadvazujuceAKryteIntervaly()
        Dim i1Od, i1Do, i2Od, i2Do As Date
        ' 08:00–12:00 less 06:00–08:00 keeps all of 08:00–12:00 as one piece (result 1); when the
        ' first interval covers the second, nothing is left (result 0).
        Assert.Equal(1, HMTime.VratTrvanie2Bez1Casov(#6:00:00 AM#, #8:00:00 AM#, #8:00:00 AM#, #12:00:00 PM#, i1Od, i1Do, i2Od, i2Do))
        Assert.Equal("08:00-12:00", HMTime.FormatHHMM(i1Od) & "-" & HMTime.FormatHHMM(i1Do))
        Assert.Equal(0, HMTime.VratTrvanie2Bez1Casov(#6:00:00 AM#, #12:00:00 PM#, #8:00:00 AM#, #12:00:00 PM#, i1Od, i1Do, i2Od, i2Do))
    End Sub

    <Fact>
    Public Sub Zaokruhli_KorekciaAPolnoc()
        Dim z As Boolean
        Assert.Equal("*01:00", HMTime.ZaokruhliVyslednyCas("*01:10", "C", z))
        ' "00:03" with "M", 5 and True gives "23:50", so the result wraps back past midnight.
        Assert.Equal("23:50", HMTime.ZaokruhliXNadol("00:03", "M", z, 5, True))
    End Sub

End Class

Public Class HMTimeSekTests

    <Fact>
    Public Sub TimeAdd_SekundyPrenasaDoMinut()
        ' 40 s + 30 s = 70 s, so 10 s remain and a minute carries; 30 + 45 + 1 = 76 min, so 16 min
        ' remain and an hour carries; 1 + 0 + 1 = 2 h, giving "*02:16:10".
        Assert.Equal("*02:16:10", HMTimeSek.TimeAdd("*01:30:40", "00:45:30"))
    End Sub

    <Fact>
    Public Sub VypocetIntervalu_SoSekundamiANocou()
        ' 16:30:00 − 08:00:15 = 08:29:45, with the seconds kept.
        Assert.Equal("08:29:45", HMTimeSek.VypocetIntervalu(#8:00:15 AM#, #4:30:00 PM#, ""))
        Assert.Equal("08:00:00", HMTimeSek.VypocetIntervaluCezPolnoc(#10:00:00 PM#, #6:00:00 AM#, ""))
    End Sub

    <Fact>
    Public Sub SekToString_Zaporne()
        ' −3661 s is −(3600 + 60 + 1), so "-01:01:01".
        Assert.Equal("-01:01:01", HMTimeSek.SekToString(-3661))
    End Sub

    <Fact>
    Public Sub VratTrvanie2Bez1Casov_KryteSoSpolocnymKoncom()
        Dim i1Od, i1Do, i2Od, i2Do As Date
        Assert.Equal(0, HMTimeSek.VratTrvanie2Bez1Casov(#6:00:00 AM#, #12:00:00 PM#, #8:00:00 AM#, #12:00:00 PM#, i1Od, i1Do, i2Od, i2Do))
    End Sub

End Class
