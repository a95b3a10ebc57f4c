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

    ' by employee (SpracujZakazkyZam) with the previous day's last entry carried over: night shifts
    ' from the evening before the period and inside it count on the day they end
    <Fact>
    Public Sub SpracujZakazkyZam_NocnaZmenaZPredchDna()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim cas = Function(h As Integer, m As Integer) New DateTime(1899, 12, 30, h, m, 0)
            Dim vstup = Sub(d As Date, c As Date, kod As Object) DatabaseTests.Vloz(db, "dsVstupSZ", "OsCislo", "T-ZS2", "KartaZam", "78", "KodSposobSnim", "T", "VstupDat", d, "VstupCas", c, "KodZak01", kod)
            DatabaseTests.Vloz(db, "dsZakazka", "KodZakazka", "T-Z2", "NazovZakazka", "Údržba")
            vstup(#3/4/2024#, cas(22, 0), "T-Z2")
            vstup(#3/5/2024#, cas(6, 0), DBNull.Value)
            vstup(#3/5/2024#, cas(22, 0), "T-Z2")
            vstup(#3/6/2024#, cas(5, 0), DBNull.Value)

            gl.Nastavenia.PrerZPredchDna = "1"
            Dim zs As New ZakazkySprac With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AktualnyCas = #3/10/2024#}
            zs.InitA()
            Assert.True(zs.InitB())
            zs.SpracujZakazkyZam(#3/5/2024#, #3/6/2024#, New Zamestnanec With {.OsCislo = "T-ZS2", .DatNastup = #1/1/2020#})
            Dim r = zs.TableRozpisZakDen.Select("OsCislo = 'T-ZS2'", "Datum")
            Assert.Equal({"22:00-06:00 08:00", "22:00-05:00 07:00"}, r.Select(Function(x) x("CasOd") & "-" & x("CasDo") & " " & x("HodinyZakazka")))
            Assert.Equal("15:00", zs.TableSumarZakObd.Select("OsCislo = 'T-ZS2'")(0)("HodinyZakazka"))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
