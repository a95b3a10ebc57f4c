Imports CalriTro

''' <summary>
''' The continuation of full-day absences as frmAutCD and ZaltazoService run it
''' (PokracovanieCD.DoplnPokracovanie), against the SQL Server stand-in (stubs/start-db).
''' </summary>
Public Class PokracovanieCDTests

    ' a commit that fails (the connection is lost before it) is reported, and the list written to
    ' the log says that nothing was saved
    <Fact>
    Public Sub DoplnPokracovanie_ChybaPriCommite()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim pc As New PokracovanieCD With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AutomatickeDoplnenie = True,
                                           .DatumOd = #3/5/2037#, .DatumDo = #3/5/2037#}
        Dim chyby As New List(Of CDSException)
        AddHandler pc.OnMessageException, Sub(e) chyby.Add(e)
        AddHandler pc.OnAfterStart, Sub(n) db.CloseConnection()
        Dim zoznam As String = ""
        Assert.False(pc.DoplnPokracovanie(zoznam))
        Assert.Equal("Pri zápise do databázy došlo k chybe.", zoznam)
        Assert.Single(chyby)
    End Sub

End Class
