Imports CalriTro

Public Class SlovnikTests

    <Fact>
    Public Sub PrelozTextSlovnik_BezPrekladuVratiSlovenskyText()
        ' Main.vb necha jazyk CZ, ked slovnik ma tabulku; text, ktory v slovniku nie je, ostane slovensky
        Dim lib1 As New CGlobalLibrary
        lib1.NacitajSlovnik()
        Assert.Equal(1, lib1.dsSlovnik.Tables.Count)
        lib1.Nastavenia.Language = "CZ"
        Assert.Equal("Denná pracovná doba nebola ukončená prerušením 'ODCHOD' z pracoviska.",
                     lib1.PrelozTextSlovnik("Denná pracovná doba nebola ukončená prerušením 'ODCHOD' z pracoviska.", ""))
    End Sub

End Class
