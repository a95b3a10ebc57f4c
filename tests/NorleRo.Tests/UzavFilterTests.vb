Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' The filter of the monthly closings (frmUzavFilter, as frmUzav hands it its remembered filter)
''' behind the licence check. Needs a screen (xvfb-run).
''' </summary>
Public Class UzavFilterTests

    ' the filter remembered with a unit is confirmed again with an employee: the unit is no longer
    ' part of the WHERE
    <Fact>
    Public Sub ZapamatanyUtvar_PotomZamestnanec_FiltrujeLenZamestnanca()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f As New frmUzavFilter
        Try
            f.Pamat = New CalriTro.UzavFilter With {.RokOd = 2029, .MesiacOd = 1, .RokDo = 2029, .MesiacDo = 2, .KodOrg = "U1"}
            f.Init()
            f.Show()
            Application.DoEvents()
            Pole(f, "opZam").rbChecked = True
            Pole(f, "eZam").tbText = "XXXXXX"
            f.ButtonOK.PerformClick()
            Assert.Contains("z.OsCislo", f.WhereStringFilter)
            Assert.DoesNotContain("KodOrg", f.WhereStringFilter)
        Finally
            f.Close()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
