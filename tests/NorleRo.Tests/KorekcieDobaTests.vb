Imports NorleRo

''' <summary>
''' Dochádzka > Korekcie dôb (frmKorekcieDoba) behind the licence check: the calendar time each day
''' of the grid starts from. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class KorekcieDobaTests

    ' an employee who changed calendars gets the time of the calendar that covers the day, though
    ' the former calendar has a row for that day too
    <Fact>
    Public Sub DvaKalendare_CasKalendaraPlatnehoVDen()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim den As New Date(2032, 6, 1)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsDobyKal WHERE KodKal IN ('T-KD1', 'T-KD2')")
                          Sql(gl, "DELETE FROM dsZamKal WHERE OsCislo = 'T-KD'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-KD'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-KD', 'Test', 'Kalendár', '2020-01-01', 0, 0, 0, 1)")
        Sql(gl, "INSERT INTO dsZamKal (OsCislo, KodKal, DatZamKalOd, DatZamKalDo) VALUES ('T-KD', 'T-KD1', '2030-01-01', '2031-12-31')")
        Sql(gl, "INSERT INTO dsZamKal (OsCislo, KodKal, DatZamKalOd) VALUES ('T-KD', 'T-KD2', '2032-01-01')")
        Sql(gl, "INSERT INTO dsDobyKal (KodKal, DatVRoku, KodDoba) VALUES ('T-KD1', @p0, 'T-R')", den)
        Sql(gl, "INSERT INTO dsDobyKal (KodKal, DatVRoku, KodDoba) VALUES ('T-KD2', @p0, 'T-N')", den)

        Dim f As New frmKorekcieDoba With {.OsCislo = "T-KD", .DatumOd = den, .DatumDo = den}
        Try
            Assert.True(f.Init())
            Dim riadky = CType(Pole(f, "mTableShow"), DataTable).Rows
            Assert.Equal(1, riadky.Count)
            Assert.Equal("T-KD2", riadky(0)("KodKal") & "")
            Assert.Equal("T-N", riadky(0)("KodDobaPov") & "")
        Finally
            f.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
