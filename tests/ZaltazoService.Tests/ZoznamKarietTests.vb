Imports ZaltazoService

''' <summary>
''' Where the card lists for Timeprox terminals go: beside the saldo scripts that name them, in
''' Phantom\ (the service writes them as TimeproxKonf when AUTUPLOAD asks, ZaltaZo as Timeprox).
''' </summary>
Public Class ZoznamKarietTests

    <Fact>
    Public Sub VratDirFile_ZoznamKarietTimeproxVedlaSkriptuSaldo()
        Dim skript As String = Module1.VratDirFile(Module1.eTypTerminalu.eTimeprox, "saldo.cmd", "01")
        Assert.EndsWith("Phantom\saldo01.cmd", skript)
        For Each t As Module1.eTypTerminalu In {Module1.eTypTerminalu.TimeproxKonf, Module1.eTypTerminalu.eTimeprox}
            Assert.Equal(skript.Replace("saldo01.cmd", "saldo01.dat"), Module1.VratDirFile(t, "saldo.dat", "01"))
        Next
        Assert.EndsWith("PhantomMaster\cards01.dat", Module1.VratDirFile(Module1.eTypTerminalu.MasterKonf, "cards.dat", "01"))
    End Sub

End Class
