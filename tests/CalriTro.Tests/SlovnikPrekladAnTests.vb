Imports CalriTro

Public Class SlovnikPrekladAnTests

    <Fact>
    Public Sub PrelozTextSlovnik_AnPrelozPolozkuMenu()
        ' Servis > Jazyk > AN: frmMain preklada polozku menu "Evidencia" podla slovnika
        Dim lib1 As New CGlobalLibrary
        lib1.NacitajSlovnik()
        lib1.Nastavenia.Language = "AN"
        Assert.Equal("Records", lib1.PrelozTextSlovnik("Evidencia", ""))
    End Sub

End Class
