Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Nadčasy with time off in lieu: the closing dialogs that frmDochZam opens by its
''' settings (frmDochZamNadcasNVrozs, NVrozs2, NVrozs3), given the values frmDochZam hands over and
''' confirmed, against the SVYDO database of the SQL Server stand-in. Needs a screen (xvfb-run).
''' </summary>
Public Class NadcasNVTests

    ' A month without overtime clears the carry a saved closing holds: Confirm saves no carry and
    ' asks nothing, in both dialogs that split one overtime balance.
    <Fact>
    Public Sub MesiacBezNadcasu_NeuloziStaryPrenos()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Try
            For Each f As Form In {New frmDochZamNadcasNVrozs With {.OsCislo = "T-NV", .ZaciatokObd = New Date(2029, 10, 1), .NadcasCelkovy = "", .NadcasAktMesiac = "00:00", .NadcasMinMesiac = "", .CerpanieNV = ""},
                                   New frmDochZamNadcasNVrozs3 With {.OsCislo = "T-NV", .ZaciatokObd = New Date(2029, 10, 1), .NadcasCelkovy = "", .NadcasAktMesiac = "00:00", .NadcasMinMesiac = "", .CerpanieNV = ""}}
                Pripravit(gl, "03:00")
                Assert.Empty(Potvrdit(f))
                Assert.Equal("", Prenos(gl))
            Next
        Finally
            Upratat(gl)
        End Try
    End Sub

    ' With positive and negative balances (NVrozs2): a month's 01:00 less 03:00 of time off is a
    ' maximum of -02:00; carried whole, it is saved as a negative carry.
    <Fact>
    Public Sub ZapornyMaximumPrenesenyCely_UlozisaZaporny()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Try
            Pripravit(gl, "")
            Assert.Empty(Potvrdit(New frmDochZamNadcasNVrozs2 With {.OsCislo = "T-NV", .ZaciatokObd = New Date(2029, 10, 1), .NadcasCelkovy = "01:00", .NadcasAktMesiac = "01:00",
                                                                     .NadcasKladny = "01:00", .NadcasZaporny = "", .NadcasMinMesiac = "", .CerpanieNV = "03:00"}, "cmdVsetkoPreniest"))
            Assert.Equal("-02:00", CalriTro.HMTime.ConvertCasUzavNormCas(Prenos(gl)))
        Finally
            Upratat(gl)
        End Try
    End Sub

    Private Sub Pripravit(ByVal gl As CalriTro.CGlobalLibrary, ByVal prenos As String)
        Upratat(gl, False)
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-NV', 'Voľná', 'Eva', '20200101', 1, 1, 0, '0', 25, 0)")
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, NadcasPrenosUzav, PriznOpravaUzav, UzavDat, UzavOC) VALUES ('T-NV', 2029, 10, @p0, '1', '20291105', 'XXXXXX')", prenos)
    End Sub

    ' Init as frmDochZam calls it, the buttons clicked in turn, then Confirm; a message box that
    ' opens meanwhile is noted and closed
    Private Function Potvrdit(ByVal f As Form, ParamArray tlacidla() As String) As List(Of String)
        Dim spravy As New List(Of String)
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If o IsNot f AndAlso o.Visible AndAlso o.Modal Then spravy.Add(String.Join(" ", o.Controls.Cast(Of Control).Select(Function(c) c.Text))) : o.Close()
                                     Next
                                 End Sub
        Try
            obsluha.Start()
            Assert.True(CBool(f.GetType.GetMethod("Init").Invoke(f, {"", ""})))
            f.Show()
            Application.DoEvents()
            For Each meno In tlacidla.Concat({"cmdPotvrd"})
                CType(Pole(f, meno), Button).PerformClick()
            Next
        Finally
            obsluha.Stop()
            f.Close()
        End Try
        Return spravy
    End Function

    Private Function Prenos(ByVal gl As CalriTro.CGlobalLibrary) As String
        Using cmd As New SqlClient.SqlCommand("SELECT NadcasPrenosUzav FROM dsUzav WHERE OsCislo = 'T-NV' AND RokUzav = 2029 AND MesiacUzav = 10", gl.DBConnection.DBConnMSS)
            Return cmd.ExecuteScalar() & ""
        End Using
    End Function

    Private Sub Upratat(ByVal gl As CalriTro.CGlobalLibrary, Optional ByVal zavriet As Boolean = True)
        Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-NV'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-NV'")
        If zavriet Then gl.CloseDBConnection()
    End Sub

End Class
