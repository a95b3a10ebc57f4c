Imports NorleRo

''' <summary>
''' The period dialog (frmObd) as the attendance A export opens it, seeded with a month and year.
''' </summary>
Public Class ObdobieTests

    ' the previous-period button in January of the first listed year leaves the period as it is
    ' instead of handing back year 0
    <Fact>
    Public Sub Obdobie_PredchadzajuceZPrvehoRokuNedaRok0()
        Dim gl = Start()
        Dim frm As New frmObd
        Try
            frm.Mesiac = 1
            frm.Rok = 2008
            frm.Init()
            GetType(frmObd).GetMethod("cmdObdPred_Click", Skryte).Invoke(frm, {Nothing, EventArgs.Empty})
            GetType(frmObd).GetMethod("frmObd_OnPotvrdClick", Skryte).Invoke(frm, {True})
            Assert.Equal(2008, frm.Rok)
            Assert.Equal(1, frm.Mesiac)
        Finally
            frm.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
