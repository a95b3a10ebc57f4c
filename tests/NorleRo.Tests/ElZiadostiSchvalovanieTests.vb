Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Schvaľovanie elektronických žiadostí (frmVstupElZiadostiSchvalovanie) behind the licence
''' check, against the database of the SQL Server stand-in. Needs a screen (xvfb-run).
''' </summary>
Public Class ElZiadostiSchvalovanieTests

    ' the requests of one employee are shown and approving them all gives no error; the employee
    ' box is then changed without OK, and "Odstrániť zobrazené" answered Yes deletes the shown
    ' requests only
    <Fact>
    Public Sub OdstranitZobrazene_ZmazeLenZobrazeneZiadosti()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsVstupEZiadost WHERE OsCisloZiadost IN ('T-EZ1', 'T-EZ2')")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-EZ1', 'T-EZ2')")
        For Each oc In {"T-EZ1", "T-EZ2"}
            Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES (@p0, 'Žiadateľ', 'Ján', '20200101', 1, 1, 0, '0', 25, 0)", oc)
            Sql(gl, "INSERT INTO dsVstupEZiadost (OsCisloZiadost, NovyDatum, NovyKodPrerus, DatumZiadost, TypZiadost) VALUES (@p0, @p1, 'D', @p1, '1')", oc, Date.Today)
        Next
        ' the question is answered Yes
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If o.Visible AndAlso o.Modal Then o.DialogResult = DialogResult.Yes
                                     Next
                                 End Sub
        Dim f As New frmVstupElZiadostiSchvalovanie
        Try
            obsluha.Start()
            Pole(f, "eZam").tbText = "T-EZ1"
            Assert.True(f.Init())
            f.Show()
            Application.DoEvents()
            Dim grid = CType(Pole(f, "NetBrowseDet1"), ControlLib.netBrowseDet)
            grid.SelectAll()
            grid.OpravitClick()
            Pole(f, "eZam").tbText = "T-EZ2"
            CType(grid.Controls.Find("cmdButton2", True)(0), Button).PerformClick()
            Dim zostali As New DataTable
            Using da As New SqlClient.SqlDataAdapter("SELECT OsCisloZiadost FROM dsVstupEZiadost WHERE OsCisloZiadost IN ('T-EZ1', 'T-EZ2')", gl.DBConnection.DBConnMSS)
                da.Fill(zostali)
            End Using
            Assert.Equal({"T-EZ2"}, zostali.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray)
        Finally
            obsluha.Stop()
            f.Close()
            Sql(gl, "DELETE FROM dsVstupEZiadost WHERE OsCisloZiadost IN ('T-EZ1', 'T-EZ2')")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-EZ1', 'T-EZ2')")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
