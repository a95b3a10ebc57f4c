' Checks that the serial-number check rejects a malformed or empty number, and that two DochZam
' helpers parse a key=value list and classify an interruption.
Imports CalriTro

Public Class SerioveCisloTests

    <Fact>
    Public Sub Kontrola_OdmietneNeplatneCislo()
        Dim pcl As String = "", vr As String = "", pam As String = ""
        Dim pz As Integer
        ' Kontrola returns False for a number that fails the check; the other outputs are ByRef.
        Assert.False(SerioveCisloOp.Kontrola("00112233445566778899", "Firma s.r.o.", pcl, vr, pz, pam))
        Assert.False(SerioveCisloOp.Kontrola("", "Firma s.r.o.", pcl, vr, pz, pam))
    End Sub

End Class

Public Class DochZamTests

    <Fact>
    Public Sub NajdiVPoli_PrvyPlatnyParAleboMinus1()
        Dim dz As New DochZam
        Dim pol As String = ""
        ' Only exact keys match, so "123" is skipped. The item "1=2=3" has two separators and is
        ' also skipped. The first "456" item wins, so the value is 30.
        Assert.Equal(30, dz.NajdiVPoli("456", "123=90,1=2=3,456=30,456=10", ",", "=", pol))
        Assert.Equal("456=30", pol)
        ' With no usable match the result is -1 and pol is reset to "".
        Assert.Equal(-1, dz.NajdiVPoli("1", "123=90,1=2=3", ",", "=", pol))
        Assert.Equal("", pol)
    End Sub

    <Fact>
    Public Sub JePrerusCelodenne_LenOdchodovaCelodenna()
        Dim dz As New DochZam
        ' Only type "1" marked CelodenneAN and not an arrival counts as full-day; Nothing gives
        ' False.
        Dim p As New Prerusenie With {.TypPrerus = "1", .CelodenneAN = True, .PrichodAN = False}
        Assert.True(dz.JePrerusCelodenne(p))
        p.PrichodAN = True
        Assert.False(dz.JePrerusCelodenne(p))
        Assert.False(dz.JePrerusCelodenne(Nothing))
    End Sub

End Class
