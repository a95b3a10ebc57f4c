' Checks CGlobalLibrary helpers that build SQL text and round decimals, using exact expected
' strings and values for normal, quoted and empty inputs.
Imports CalriTro

Public Class CGlobalLibraryTests

    <Fact>
    Public Sub MakeSQLDateFormat_RRRRMMDDaPrazdnyPred1900()
        ' The time of day is dropped and the month and day keep their leading zeros.
        Assert.Equal("20240305", CGlobalLibrary.MakeSQLDateFormat(#3/5/2024 10:20:00 PM#))
        ' Nothing is the default Date, and it gives an empty string instead of a formatted date.
        Assert.Equal("", CGlobalLibrary.MakeSQLDateFormat(Nothing))
    End Sub

    <Fact>
    Public Sub SqlText_ZdvojujeApostrofVPodmienke()
        Dim lib1 As New CGlobalLibrary
        lib1.Nastavenia = New CNastavenia
        lib1.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4"
        ' With access right "4" the condition is a LIKE prefix match on the aliased KodOrg, with
        ' the apostrophe doubled.
        Assert.Equal("z.KodOrg like 'O''Neil%'", lib1.WherePrePristupKZamestnancomNaUtvare("O'Neil", True, "z"))
        lib1.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0"
        ' With right "0" the condition is 0=1, which matches no row.
        Assert.Equal("0=1", lib1.WherePrePristupKZamestnancomNaUtvare("O'Neil", True, "z"))
    End Sub

    <Fact>
    Public Sub VratWhereIn_NotInAPrazdnyZoznam()
        ' The "#" item is dropped, items are trimmed, and each value is quoted with its
        ' apostrophes doubled.
        Assert.Equal("KodOrg NOT IN ('A','B''C')", CGlobalLibrary.VratWhereIn("#,A, B'C", "KodOrg", True))
        ' An empty list gives 0=1, so nothing matches even though NOT IN was asked for.
        Assert.Equal(" 0=1 ", CGlobalLibrary.VratWhereIn("", "KodOrg", True))
    End Sub

    <Fact>
    Public Sub Zaokruhlenie2_MatematickyHoreDole()
        ' matematicky rounds half away from zero (2.345 becomes 2.35, -2.345 becomes -2.35), hore
        ' always goes up (2.341 becomes 2.35) and dole always cuts (2.349 becomes 2.34).
        Assert.Equal(2.35D, CGlobalLibrary.zaokruhlenie2(2.345D, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2))
        Assert.Equal(-2.35D, CGlobalLibrary.zaokruhlenie2(-2.345D, CGlobalLibrary.eSposobZaokruhlovania.matematicky, 2))
        Assert.Equal(2.35D, CGlobalLibrary.zaokruhlenie2(2.341D, CGlobalLibrary.eSposobZaokruhlovania.hore, 2))
        Assert.Equal(2.34D, CGlobalLibrary.zaokruhlenie2(2.349D, CGlobalLibrary.eSposobZaokruhlovania.dole, 2))
    End Sub

End Class
