' Both tests check overtime processing from the monthly closings against the database, using
' seeded rows that each test deletes before it starts and again in Finally. The first opens
' frmUzavNadcas. A timer answers every modal dialog: it sets the filter to November 2029, collects
' any frmDochZamNadcas window and records any other dialog as a failure. The test then checks that
' only the November closing is listed and that Spracovať opens one overtime window for it. The
' second drives frmDochZamNadcas directly, transfers the summed overtime into a closing and reads
' the stored value back.
Imports NorleRo
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Spracovanie nadčasov z mesačných uzávierok (frmUzavNadcas over frmUzav) behind the
''' licence check, against the SVYDO database of the SQL Server stand-in: its Hľadať and Spracovať
''' stand inside the window, the filter (frmUzavFilter) lists another month's closings and Spracovať
''' opens frmDochZamNadcas for the chosen one. Needs a screen (xvfb-run).
''' </summary>
Public Class UzavNadcasTests

    <Fact>
    Public Sub FilterNaMesiac_SpracovatOtvoriNadcasyVybranejUzavierky()
        Dim gl = Start()
        gl.NacitajDBNastavenia()
        ' Closings go before the employee, here and in Finally, so rows left by an aborted run
        ' cannot collide with the inserts below.
        Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-UZN'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-UZN'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-UZN', 'Nadčasová', 'Eva', '20200101', 1, 1, 0, '0', 25, 0)")
        ' Two consecutive months are seeded so the filter has a December closing to exclude.
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, FondUzav, OdpracUzav, NadcasUzav, RozdielUzav, UzavDat, UzavOC) VALUES ('T-UZN', 2029, 11, '168:00', '185:30', '17:30', '17:30', '20291205', 'XXXXXX')")
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, FondUzav, OdpracUzav, NadcasUzav, RozdielUzav, UzavDat, UzavOC) VALUES ('T-UZN', 2029, 12, '184:00', '190:00', '6:00', '6:00', '20300105', 'XXXXXX')")

        ' the filter dialog is given November 2029 and confirmed; the overtime window is noted and
        ' closed; any other dialog (a message) is noted as a failure and closed
        Dim nadcasy As New List(Of frmDochZamNadcas), spravy As New List(Of String)
        ' ShowDialog blocks the test, but this WinForms timer still ticks inside the dialog's own
        ' message loop, so it can fill in and close each modal window.
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     ' The snapshot is needed because closing a form removes it
                                     ' from OpenForms while the loop runs.
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         ' The main window is shown with Show, not modally, so the
                                         ' handler leaves it alone.
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is frmUzavFilter Then
                                             For Each c In {"cboRokOd", "cboRokDo"}
                                                 ' Both bounds get the same year and, below, the same
                                                 ' month, so the period is exactly November 2029.
                                                 CType(Pole(o, c), ComboBox).SelectedValue = 2029
                                             Next
                                             For Each c In {"cboMesiacOd", "cboMesiacDo"}
                                                 CType(Pole(o, c), ComboBox).SelectedValue = 11
                                             Next
                                             CType(o, frmUzavFilter).ButtonOK.PerformClick()
                                         Else
                                             ' The overtime window is kept after it closes so the
                                             ' test can read the properties it was opened with.
                                             If TypeOf o Is frmDochZamNadcas Then nadcasy.Add(o) Else spravy.Add(o.GetType.Name & ": " & String.Join(" ", o.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                             o.Close()
                                         End If
                                     Next
                                 End Sub
        Dim f As New frmUzavNadcas
        Try
            obsluha.Start()
            Assert.True(f.Init("", ""))
            f.Show()
            Application.DoEvents()
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            Dim tlacidlo = Function(meno As String) CType(grid.Controls.Find(meno, True)(0), Button)
            Dim plocha = grid.RectangleToScreen(grid.ClientRectangle)
            ' Rectangle.Contains with a rectangle demands full containment, so a button that is
            ' even partly clipped by the grid fails.
            For Each meno In {"cmdFilterOn", "cmdOpravit"}
                Assert.True(tlacidlo(meno).Visible AndAlso plocha.Contains(tlacidlo(meno).RectangleToScreen(tlacidlo(meno).ClientRectangle)), meno)
            Next

            ' The filter dialog opened here is answered by the timer before the click returns, so
            ' mTableM is already reloaded.
            tlacidlo("cmdFilterOn").PerformClick()
            Dim uzavierky = CType(Pole(f, "mTableM"), DataTable).Select("OsCislo = 'T-UZN'")
            Assert.Equal({11}, uzavierky.Select(Function(r) CInt(r("MesiacUzav"))).ToArray)

            ' Selecting the employee's row makes cmdOpravit act on that closing.
            Assert.True(grid.FindRow("OsCislo", "T-UZN"))
            tlacidlo("cmdOpravit").PerformClick()
            Assert.Empty(spravy)
            Assert.Single(nadcasy)
            Assert.Equal("T-UZN", nadcasy(0).OsCislo)
            ' The period starts on the first day of the closing's month.
            Assert.Equal(New Date(2029, 11, 1), nadcasy(0).ZaciatokObd)
        Finally
            obsluha.Stop()
            f.Close()
            Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-UZN'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-UZN'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Nadčasy of one employee (frmDochZamNadcas as frmDochZam hands it over): the period's -2:00 with
    ' the previous month's 5:00 added goes into the closing as +3:00, the sign of the sum.
    <Fact>
    Public Sub PreniestDoUzavierky_ZnamienkoSuctuSMinulymMesiacom()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-UZS'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-UZS'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T-UZS', 'Súčtová', 'Eva', '20200101', 1, 0, 0, '0', 25, 0)")
        ' Sign handling is the point here: -2:00 for the period plus 5:00 from the previous month
        ' gives +3:00.
        Dim f As New frmDochZamNadcas With {.OsCislo = "T-UZS", .ZaciatokObd = New Date(2029, 11, 1), .Nadcas = "-2:00", .Rozdiel = "",
                                            .ZamSledNadcas = False, .NadcasMinMesiac = "5:00", .NadcasPracDni = "", .NadcasPracPokoja = ""}
        Try
            Assert.True(f.Init("", ""))
            f.Show()
            Application.DoEvents()
            CType(Pole(f, "cmdPreniestDoUzav"), Button).PerformClick()
            ' -2 h + 5 h = 3 h = 10800 seconds.
            Assert.Equal(3 * 3600, CalriTro.HMTime.StringToSek(CType(Pole(f, "eNadcasUzav"), ControlLib.netTimeBoxWC).TimeValue))
            Assert.True(CType(Pole(f, "PMNadcasUzav"), ControlLib.netPMButton).KladnaHodnota)

            ' No closing row was seeded for this employee, so the row read below must come from
            ' this confirmation.
            CType(Pole(f, "cmdPotvrd"), Button).PerformClick()
            Using cmd As New SqlClient.SqlCommand("SELECT NadcasUzav FROM dsUzav WHERE OsCislo = 'T-UZS' AND RokUzav = 2029 AND MesiacUzav = 11", gl.DBConnection.DBConnMSS)
                ' An empty result yields Nothing, which becomes "" here, so a missing row fails as
                ' a plain mismatch; the stored text is zero-padded to "03:00".
                Assert.Equal("03:00", cmd.ExecuteScalar() & "")
            End Using
        Finally
            f.Close()
            Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-UZS'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-UZS'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
