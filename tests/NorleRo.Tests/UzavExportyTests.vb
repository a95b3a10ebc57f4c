Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Uzávierky › Exporty (frmDochZamAExp): the reports' tables as each report builds
''' them behind its filter dialog (frmUzavExportFilter7), behind the licence check, against the
''' SVYDO database of the SQL Server stand-in. Needs a screen (xvfb-run).
''' </summary>
Public Class UzavExportyTests

    ' From 15.10. to 14.11.2029: the error days (report 9) list the active employee's day with an
    ' error and no day of an inactive one; the telework share (report 8) sums the daily records of
    ' both months.
    <Fact>
    Public Sub ChybneDniLenAktivnych_TelepracaZoSumyDvochMesiacov()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsDochZamA WHERE OsCislo IN ('T-EXA', 'T-EXN')")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-EXA', 'T-EXN')")
        For Each z In {"T-EXA", "T-EXN"}
            Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES (@p0, 'Exportná', 'Iva', '20200101', @p1, 1, 0, '0', 25, 0)", z, If(z = "T-EXA", 1, 0))
            Sql(gl, "INSERT INTO dsDochZamA (OsCislo, Datum, Odprac, NadcasDenny, Chyba) VALUES (@p0, '20291030', '8:00', '1:00', '3')", z)
        Next
        Sql(gl, "INSERT INTO dsDochZamA (OsCislo, Datum, Odprac, NadcasDenny, Chyba) VALUES ('T-EXA', '20291105', '8:00', '', '0')")

        ' the filter dialog is given the period for all employees and confirmed; any other dialog
        ' is noted and closed
        Dim spravy As New List(Of String)
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is frmUzavExportFilter7 Then
                                             CType(Pole(o, "eObdobieOd"), ControlLib.netDateBox).DateValue = New Date(2029, 10, 15)
                                             CType(Pole(o, "eObdobieDo"), ControlLib.netDateBox).DateValue = New Date(2029, 11, 14)
                                             CType(Pole(o, "opVsZam"), RadioButton).Checked = True
                                             CType(o, frmUzavExportFilter7).ButtonOK.PerformClick()
                                         Else
                                             spravy.Add(o.GetType.Name & ": " & String.Join(" ", o.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                             o.Close()
                                         End If
                                     Next
                                 End Sub
        Dim f As New frmDochZamAExp
        Dim zostava = Function(meno As String) As DataTable
                          Dim args() As Object = {"", Nothing, ""}
                          Assert.True(CBool(GetType(frmDochZamAExp).GetMethod(meno, Skryte).Invoke(f, args)), meno)
                          Return CType(args(1), DataTable)
                      End Function
        Try
            obsluha.Start()
            Dim chybne = zostava("Export_08").Select("OsCislo LIKE 'T-EX%'")
            Assert.Equal({"T-EXA"}, chybne.Select(Function(r) CStr(r("OsCislo"))).ToArray)

            Dim telepraca = zostava("Export_07").Select("OsCislo = 'T-EXA'")
            Assert.Single(telepraca)
            Assert.Equal({16D, 1D}, {CDec(telepraca(0)("Odprac")), CDec(telepraca(0)("Nadcas"))})
            Assert.Empty(spravy)
        Finally
            obsluha.Stop()
            f.Dispose()
            Sql(gl, "DELETE FROM dsDochZamA WHERE OsCislo IN ('T-EXA', 'T-EXN')")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-EXA', 'T-EXN')")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
