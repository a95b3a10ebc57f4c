Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Spracovanie dochádzky through the filter with the employee list (frmDochZamFilter2,
''' FilterDoch "1") behind the licence check, against the SVYDO database of the SQL Server stand-in.
''' Needs a screen (xvfb-run).
''' </summary>
Public Class DochZamFilterTests

    ' A letter that matches nobody empties the employee list: OK on the individual tab asks for an
    ' employee, and the bulk tab's check lets all employees through.
    <Fact>
    Public Sub PrazdnyZoznamZamestnancov_JednotlivecZiadaZamestnancaHromadnePrejde()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f As New frmDochZamFilter2
        Dim okna As New List(Of String)
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If o IsNot f AndAlso o.Visible AndAlso o.Modal Then okna.Add(o.GetType.Name) : o.Close()
                                     Next
                                 End Sub
        Try
            Assert.True(f.Init())
            f.Show()
            Application.DoEvents()
            GetType(frmDochZamFilter2).GetMethod("PanelPismena1_StlacenePismeno", Skryte).Invoke(f, {"Q"})
            Assert.Empty(CType(Pole(f, "TableZoznamZam"), DataTable).Rows)
            obsluha.Start()

            Dim karty = CType(Pole(f, "TabControl1"), TabControl)
            karty.SelectedTab = CType(Pole(f, "TabInd"), TabPage)
            f.ButtonOK.PerformClick()
            Assert.Equal({"MessageBoxForm"}, okna.ToArray)

            okna.Clear()
            karty.SelectedTab = CType(Pole(f, "TabHrom"), TabPage)
            CType(Pole(f, "opVsZam"), ControlLib.CARadioButton).rbChecked = True
            Assert.True(CBool(GetType(frmDochZamFilter2).GetMethod("Kontrola", Skryte).Invoke(f, Nothing)))
            Assert.Empty(okna)
        Finally
            obsluha.Stop()
            f.Close()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
