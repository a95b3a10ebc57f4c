Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Uzávierky s denným prehľadom (frmDochZamA) behind the licence check, against the
''' SVYDO database of the SQL Server stand-in. Needs a screen (xvfb-run).
''' </summary>
Public Class UzavierkaDetailTests

    ' Zníženie zostatkov nadčasu draws from the oldest closing first: a negative balance of -3:00
    ' takes a reduction of 2:00 as far as -1:00, and the later balance of 5:00 stays as it was.
    <Fact>
    Public Sub ZnizenieZostatkov_ZapornyZostatokNezvysiDalsi()
        Dim gl = Start()
        PrihlasAdmin(gl)
        gl.Nastavenia.RozsNadcasNV = "1"
        Sql(gl, "DELETE FROM dsUzavCerpanie WHERE OsCislo = 'T-ZNZ'")
        Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-ZNZ'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-ZNZ'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-ZNZ', 'Zostatková', 'Ema', '20200101', 1, 1, 0, '0', 25, 0)")
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, FondUzav, OdpracUzav, Pol6Uzav, UzavDat, UzavOC) VALUES ('T-ZNZ', 2029, 10, '184:00', '181:00', '300', '20291105', 'XXXXXX')")
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, FondUzav, OdpracUzav, Pol6Uzav, UzavDat, UzavOC) VALUES ('T-ZNZ', 2029, 11, '168:00', '173:00', '5:00', '20291205', 'XXXXXX')")

        ' the reduction dialog is given 2:00 and confirmed; any other dialog is noted and closed
        Dim spravy As New List(Of String)
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is frmDochZamAZnizZostNadc Then
                                             CType(Pole(o, "eNadcasZniz"), ControlLib.netTimeBoxWC).TimeValue = "2:00"
                                             CType(o, frmDochZamAZnizZostNadc).ButtonOK.PerformClick()
                                         Else
                                             spravy.Add(o.GetType.Name & ": " & String.Join(" ", o.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                             o.Close()
                                         End If
                                     Next
                                 End Sub
        Dim f As New frmDochZamA With {.Rok = 2029, .Mesiac = 11, .ZobrazOsCislo = "T-ZNZ"}
        Try
            obsluha.Start()
            Assert.True(f.Init())
            f.Show()
            Application.DoEvents()
            GetType(frmDochZamA).GetMethod("mnuZnizZostNadc_Click", Skryte).Invoke(f, {Nothing, EventArgs.Empty})
            Assert.Empty(spravy)

            Dim op As New CalriTro.UzavOp(False)
            op.Init(gl.DBConnection, False, "OsCislo = 'T-ZNZ'", "MesiacUzav ASC", False)
            op.LoadData()
            Dim zostatky = op.cisDataTable.Select().Select(Function(r) CalriTro.HMTime.StringToDesCislo(CalriTro.HMTime.ConvertCasUzavNormCas(r("Pol6Uzav") & ""), -1)).ToArray
            Assert.Equal({-1D, 5D}, zostatky)
        Finally
            obsluha.Stop()
            f.Close()
            Sql(gl, "DELETE FROM dsUzavCerpanie WHERE OsCislo = 'T-ZNZ'")
            Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-ZNZ'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-ZNZ'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
