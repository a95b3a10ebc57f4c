Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Export (frmDochZamExp) behind the licence check: a report picked in the list and
''' confirmed as the user does, over the tables frmDochZam hands the form (filled here for two
''' employees, 4 to 6 March 2030), against the SVYDO database of the SQL Server stand-in. The
''' report's dialogs are answered and its workbook saved through the save dialog, then read back
''' with ClosedXML. Needs a screen (xvfb-run).
''' </summary>
Public Class DochZamExpTests

    Private Shared ReadOnly D1 As New Date(2030, 3, 4)
    Private Shared ReadOnly Mazanie As String() = {"DELETE FROM dsVstup WHERE OsCislo IN ('T-E1', 'T-E2')", "DELETE FROM dsDoba WHERE KodDoba = 'T-P'",
        "DELETE FROM dsDobyKal WHERE KodKal IN ('T-K1', 'T-K2')", "DELETE FROM dsKorekciaDoba WHERE OsCislo = 'T-E2'", "DELETE FROM dsPrerusenie WHERE KodPrerus = 'T-D'"}

    ' T-E1 (the only one in aZam): a fixed schedule T-P on day 1, a holiday with a full-day absence
    ' TD on day 2, schedule T-A (calendar T-K1) on day 3. T-E2: schedule T-B of calendar T-K2 and a
    ' correction to T-A on day 2. Punches: T-E1 leaves for T-L on day 1 and does not return, day 2
    ' arrives, leaves for T-L and returns.
    Private Shared Function Formular(ByVal gl As CalriTro.CGlobalLibrary) As frmDochZamExp
        For Each s In Mazanie
            Sql(gl, s)
        Next
        Sql(gl, "INSERT INTO dsPrerusenie (KodPrerus, SkratkaPrerus, PracDoba) VALUES ('T-D', 'TD', '0')")
        Sql(gl, "INSERT INTO dsDoba (KodDoba, NazovDoba, NocnaAN, TypDoba, CasPritOd, CasPritDo) VALUES ('T-P', 'Pevná', 0, 'P', '18991230 07:00', '18991230 15:00')")
        Sql(gl, "INSERT INTO dsDobyKal (DatVRoku, KodKal, KodDoba) VALUES (@p0, 'T-K1', 'T-A')", D1)
        Sql(gl, "INSERT INTO dsDobyKal (DatVRoku, KodKal, KodDoba) VALUES (@p0, 'T-K2', 'T-B')", D1)
        Sql(gl, "INSERT INTO dsKorekciaDoba (OsCislo, KodDoba, DatKorekciaDoba) VALUES ('T-E2', 'T-A', @p0)", D1.AddDays(1))
        For Each v In {({0, 10, 0, "T-L"}), ({1, 7, 0, ""}), ({1, 12, 0, "T-L"}), ({1, 12, 30, ""})}
            Sql(gl, "INSERT INTO dsVstup (OsCislo, VstupDat, VstupCas, Prerusenie) VALUES ('T-E1', @p0, @p1, @p2)", D1.AddDays(v(0)), New Date(1899, 12, 30, v(1), v(2), 0), v(3))
        Next

        Dim f As New frmDochZamExp With {.ObdobieOd = D1, .ObdobieDo = D1.AddDays(2), .PrerusPreOdprac = "ODPR", .aZam = New ArrayList,
                                         .mDochZam = New CalriTro.DochZam With {.KodStlpcaOdprac = "ODPR"}, .mTPrerusenia = New DataTable,
                                         .mTableSumarDoch = New DataTable, .mTableDennyPrehlad = New DataTable, .mTableZoznamCD = New DataTable, .mTableSumarPrer = New DataTable}
        f.aZam.Add(New CalriTro.Zamestnanec With {.OsCislo = "T-E1", .Priezvisko = "Prvý"})
        For Each c In {"OsCislo", "PriezMeno", "Fond", "OdpracovaneSum", "NadcasSvPp", "RozdielSum", "NeodpracSvSum", "OdpracPracDniSum", "OdpracSvSum", "OdpracPpSum", "OdpracSvPpSum",
                       "OdpracNahradaSum", "PopolPrip", "NocnyPrip", "Nadcas", "NadcasPracDni", "NadcasSv", "NadcasPp", "NadcasNoPripSum", "MzZvSvSum", "MzZvPpSum", "MzZvSoSum", "MzZvNeSum", "StrListky"}
            f.mTableSumarDoch.Columns.Add(c, GetType(String))
        Next
        f.mTableSumarDoch.Rows.Add("T-E1", "Prvý", "24:00", "16:00", "2:00")
        f.mTableSumarDoch.Rows.Add("T-E2", "Druhý", "24:00", "24:00", "3:00")
        For Each c In {"OsCislo", "KodKal", "DobaPreDen", "Fond", "Sviatok", "NeodpracSv", "ODPR", "Prichod", "Odchod", "PM"}
            f.mTableDennyPrehlad.Columns.Add(c, GetType(String))
        Next
        f.mTableDennyPrehlad.Columns.Add("Datum", GetType(Date))
        For Each d In {({"T-E1", "T-K1", "T-P", "8:00", "0", "", "8:00", "6:30", "14:00", "0:00", 0}), ({"T-E1", "T-K1", "T-X", "8:00", "2", "8:00", "", "6:30", "14:00", "0:00", 1}),
                       ({"T-E1", "T-K1", "T-A", "8:00", "0", "", "8:00", "7:00", "15:00", "0:00", 2}), ({"T-E2", "T-K2", "T-B", "8:00", "0", "", "8:00", "7:30", "15:30", "0:00", 0}),
                       ({"T-E2", "T-K2", "T-A", "8:00", "0", "", "6:00", "7:30", "13:30", "0:00", 1}), ({"T-E2", "T-K2", "T-B", "8:00", "0", "", "8:00", "7:30", "15:30", "0:00", 2})}
            f.mTableDennyPrehlad.Rows.Add(d.Take(10).Concat({CObj(D1.AddDays(d(10)))}).ToArray)
        Next
        For Each c In {"OsCislo", "Datum", "Prerusenie", "Trvanie", "KodPrerus"}
            f.mTableZoznamCD.Columns.Add(c, If(c = "Datum", GetType(Date), If(c = "Trvanie", GetType(Double), GetType(String))))
        Next
        f.mTableZoznamCD.Rows.Add("T-E1", D1.AddDays(1), "TD", 1.0, "T-D")
        f.mTPrerusenia.Columns.Add("KodPrerus") : f.mTPrerusenia.Columns.Add("TypPrerus")
        For Each c In {"OsCislo", "KodPrerus", "SumarPrerus"}
            f.mTableSumarPrer.Columns.Add(c)
        Next
        Assert.True(f.Init())
        Return f
    End Function

    ' The report at index in the list, confirmed in Excel format: the absence lists are confirmed
    ' empty, report 17's with T-L, report 29's with fixed schedules and 0:15 margins, the file is
    ' saved under a temporary name; any other window (a message) fails the test. Gives the sheet's
    ' rows, the headings first.
    Private Shared Function Zostava(ByVal f As frmDochZamExp, ByVal index As Integer) As List(Of String())
        Dim subor As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-dochexp-" & Guid.NewGuid.ToString("N") & ".xls")
        Dim vsetky As Func(Of Control, IEnumerable(Of Control)) = Function(c) {c}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(d) vsetky(d)))
        Dim spravy As New List(Of String)
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not o.Visible OrElse Not o.Modal Then Continue For
                                         If TypeOf o Is frmDochZamExpZozPrer Then
                                             CType(o, frmDochZamExpZozPrer).TableZoznam.Rows.Clear()
                                         ElseIf TypeOf o Is frmDochZamExpFPrer Then
                                             CType(o, frmDochZamExpFPrer).ZoznamPrer = "T-L"
                                         ElseIf TypeOf o Is frmDochZamExp28 Then
                                             CType(o, frmDochZamExp28).Param28 = New CalriTro.Export28 With {.PevnaAno = True, .PevnaPred = TimeSerial(0, 15, 0), .PevnaPo = TimeSerial(0, 15, 0)}
                                         ElseIf o.Text = "Save As" Then
                                             vsetky(o).OfType(Of ComboBox).First(Function(c) c.Text.Contains("2030")).Text = subor
                                             vsetky(o).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                             Continue For
                                         Else
                                             spravy.Add(o.Text & ": " & String.Join(" ", vsetky(o).Select(Function(c) c.Text))) : o.Close()
                                             Continue For
                                         End If
                                         o.DialogResult = DialogResult.OK
                                     Next
                                 End Sub
        f.Show()
        obsluha.Start()
        CType(Pole(f, "lstSablony"), ListBox).SelectedIndex = index
        CType(Pole(f, "opExcel"), RadioButton).Checked = True
        CType(Pole(f, "cmdPotvrd"), Button).PerformClick()
        obsluha.Stop()
        Assert.Empty(spravy)
        Dim riadky As New List(Of String())
        Using kniha As New ClosedXML.Excel.XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(subor)))
            For Each r In kniha.Worksheet(1).RowsUsed()
                riadky.Add(r.Cells(1, kniha.Worksheet(1).LastColumnUsed().ColumnNumber).Select(Function(c) c.GetString()).ToArray)
            Next
        End Using
        IO.File.Delete(subor)
        Return riadky
    End Function

    ' the values of the column with that heading, below the heading
    Private Shared Function Stlpec(ByVal riadky As List(Of String()), ByVal nadpis As String) As String()
        Dim i As Integer = Array.IndexOf(riadky(0), nadpis)
        Assert.True(i >= 0, nadpis)
        Return riadky.Skip(1).Select(Function(r) r(i)).ToArray
    End Function

    Private Shared Sub Koniec(ByVal f As frmDochZamExp, ByVal gl As CalriTro.CGlobalLibrary)
        f.Dispose()
        For Each s In Mazanie
            Sql(gl, s)
        Next
        gl.CloseDBConnection()
    End Sub

    ' 22 - Prehľad dochádzky B: a later employee's schedule correction gets its row although an
    ' earlier employee's calendar holds that schedule.
    <Fact>
    Public Sub Zostava22_KorekciaDobyDalsiehoZamestnancaMaRiadok()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Dim riadky = Zostava(f, 21)
            Assert.Equal({"T-A", "T-B", "T-A"}, Stlpec(riadky, "Zmena"))
            Assert.Equal({"", "", "6"}, Stlpec(riadky, "5"))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

    ' 21 - Prehľad dní, odpracovanej doby a pracovnej doby: an employee missing from the list gets
    ' no name, not the previous row's.
    <Fact>
    Public Sub Zostava21_ZamestnanecMimoZoznamuBezCudziehoMena()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Assert.Equal({"Prvý", "Prvý", "Prvý", "", "", ""}, Stlpec(Zostava(f, 20), "Priezvisko, meno, titul"))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

    ' 24 - Prepočet odpracovaného času na pracovné dni: a full-day absence on a holiday moves back
    ' to a worked day and the holiday keeps "Sv"; each employee's worked days count only his own.
    <Fact>
    Public Sub Zostava24_SviatokPoPresuneADniKazdehoZamestnanca()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Dim riadky = Zostava(f, 23)
            Assert.Equal({"TD", "Sv", "/"}, riadky(1).Skip(2).Take(3).ToArray)
            Assert.Equal({"1", "3"}, Stlpec(riadky, "Odpr."))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

    ' 10 - Prehľad odpr. hodín počas dní (čas): the overtime on holidays and days of rest is filled.
    <Fact>
    Public Sub Zostava10_NadcasSviatkyADniPracPokoja()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Assert.Equal({"2:00", "3:00"}, Stlpec(Zostava(f, 9), "Nadčas (sviatky a dni prac. pokoja)"))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

    ' 17 - Prehľad príchodov, odchodov a vybraných prerušení: an interruption left open at the end of
    ' a day does not take the next day's arrival as its end.
    <Fact>
    Public Sub Zostava17_OtvorenePrerusenieKonciDnom()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Assert.Equal({"T-L 10:00", "T-L 12:00 -  12:30"}, Stlpec(Zostava(f, 16), "Zoznam prerušení"))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

    ' 29 - Prehľad skorších príchodov a neskorých odchodov: a day whose schedule is not found is not
    ' checked against the previous day's schedule.
    <Fact>
    Public Sub Zostava29_DenBezNajdenejDobyNekontroluje()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim f = Formular(gl)
        Try
            Assert.Equal({"04.03.2030"}, Stlpec(Zostava(f, 28), "Dátum"))
        Finally
            Koniec(f, gl)
        End Try
    End Sub

End Class
