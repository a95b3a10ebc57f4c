Imports ControlLib

Public Class ucObjDenTests

    ' With ordering for Monday due on Friday, the Monday meal stays locked on the Saturday after that deadline.
    <Fact>
    Public Sub PondelokJeVSobotuZamknuty()
        Dim d As New ucObjDen With {.Datum = #12/21/2026#, .ObjPondelokVPiatok = "1", .ObjDen = "", .ZrusDen = "",
                                    .ObjCas = #10:00:00 AM#, .AktCas = #12/19/2026 9:00:00 AM#}
        GetType(ucObjDen).GetMethod("KontrolaCasu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d, Nothing)
        Assert.True(d.StavZakazane)
    End Sub
End Class
