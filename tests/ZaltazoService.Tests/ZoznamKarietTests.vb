Imports ZaltazoService

''' <summary>
''' Where the card lists for Timeprox terminals go: beside the saldo scripts that name them, in
''' Phantom\ (the service when AUTUPLOAD asks, and ZaltaZo).
''' </summary>
Public Class ZoznamKarietTests

    <Fact>
    Public Sub VratDirFile_ZoznamKarietTimeproxVedlaSkriptuSaldo()
        Dim skript As String = Module1.VratDirFile(Module1.eTypTerminalu.eTimeprox, "saldo.cmd", "01")
        Assert.EndsWith("Phantom\saldo01.cmd", skript)
        Assert.Equal(skript.Replace("saldo01.cmd", "saldo01.dat"), Module1.VratDirFile(Module1.eTypTerminalu.eTimeprox, "saldo.dat", "01"))
        Assert.EndsWith("PhantomMaster\cards01.dat", Module1.VratDirFile(Module1.eTypTerminalu.eMaster, "cards.dat", "01"))
    End Sub

End Class
