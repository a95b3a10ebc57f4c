Imports CalriTro

''' <summary>
''' The job hours as frmZakazkySprac runs them for one job (ZakazkySprac.SpracujZakazkyZak), against
''' the SQL Server stand-in (stubs/start-db).
''' </summary>
Public Class ZakazkySpracTests

    ' a late shift on the job that ends after midnight counts its hours up to the next day's end
    <Fact>
    Public Sub SpracujZakazkyZak_IntervalCezPolnoc()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim cas = Function(h As Integer, m As Integer) New DateTime(1899, 12, 30, h, m, 0)
            DatabaseTests.Vloz(db, "dsZamestnanec", "OsCislo", "T-ZS1", "Meno", "Jana", "Priezvisko", "Testová", "DatNastup", #1/1/2020#, "SledNadcasAN", False,
                               "Tolerancia", 0, "AktivnyAN", True, "AutDoplnanie", "0", "DovolenkaNarok", 25, "DovolenkaNarokMinRok", 0)
            DatabaseTests.Vloz(db, "dsZakazka", "KodZakazka", "T-Z1", "NazovZakazka", "Montáž")
            DatabaseTests.Vloz(db, "dsVstupSZ", "OsCislo", "T-ZS1", "KartaZam", "77", "KodSposobSnim", "T", "VstupDat", #3/5/2024#, "VstupCas", cas(22, 0), "KodZak01", "T-Z1")
            DatabaseTests.Vloz(db, "dsVstupSZ", "OsCislo", "T-ZS1", "KartaZam", "77", "KodSposobSnim", "T", "VstupDat", #3/6/2024#, "VstupCas", cas(2, 0), "PrerusKoniec", "P")

            Dim zs As New ZakazkySprac With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AktualnyCas = #3/10/2024#}
            zs.InitA()
            Assert.True(zs.InitB())
            zs.SpracujZakazkyZak("T-Z1")
            Dim r = zs.TableSumarZakObd.Select("OsCislo = 'T-ZS1'")
            Assert.Equal("04:00", r(0)("HodinyZakazka"))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
