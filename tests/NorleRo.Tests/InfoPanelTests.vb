Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' The info-panel kiosk's month of one employee (frmDochZamIP2, as frmInfoPanel opens it for panel
''' type 2) from the punches in the SVYDO database of the SQL Server stand-in.
''' </summary>
Public Class InfoPanelTests

    ' A day of three arrivals with no departure between them shows the first as IN1 and the last as
    ' IN2.
    <Fact>
    Public Sub ViacPrichodovBezOdchodu_IN2JePoslednyPrichod()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        Sql(gl, "DELETE FROM dsVstup WHERE OsCislo = 'T-IP'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-IP'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-IP', 'Panelová', 'Eva', '20200101', 1, 1, 0, '0', 25, 0)")
        For Each cas In {"07:00", "12:00", "15:00"}
            Sql(gl, "INSERT INTO dsVstup (OsCislo, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('T-IP', @p0, @p1, 'IN', 'T')", New Date(2029, 10, 3), Date.Parse("1899-12-30 " & cas))
        Next
        Dim f As New frmDochZamIP2 With {.OsCislo = "T-IP", .ObdobieOd = New Date(2029, 10, 1), .ObdobieDo = New Date(2029, 10, 31)}
        Try
            Assert.True(f.Init())
            Dim den = CType(Pole(f, "mTableDennyPrehlad"), DataTable).Select().Single(Function(r) CDate(r("Datum")) = New Date(2029, 10, 3))
            Assert.Equal("07:00", den("IN1") & "")
            Assert.Equal("15:00", den("IN2") & "")
        Finally
            CType(Pole(f, "frmInfoPanelTmr"), Form)?.Close()
            f.Dispose()
            Sql(gl, "DELETE FROM dsVstup WHERE OsCislo = 'T-IP'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-IP'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
