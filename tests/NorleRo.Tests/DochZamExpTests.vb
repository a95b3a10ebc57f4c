Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka › Export (frmDochZamExp) behind the licence check, against the SVYDO database of the
''' SQL Server stand-in, over the tables frmDochZam hands the form. Either a report is picked in the
''' list and confirmed as the user does (two employees, 4 to 6 March 2030; its dialogs answered, its
''' workbook saved through the save dialog and read back with ClosedXML), or the chosen template's
''' table is built by the Export_ function that the form's VyberZostavyAExport calls for it (a list
''' dialog confirmed with the list it loaded, a message box closed as soon as each shows). Needs a
''' screen (xvfb-run).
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


    Private Const Prerusenie As String = "INSERT INTO dsPrerusenie (KodPrerus, NazovPrerus, SkratkaPrerus, PrichodAN, PrioritaAN, CelodenneAN, PrerusTerm, DalsiDen, TypPrerus, PracDoba, PoradCislo) VALUES (@p0, @p0, @p0, 0, 0, 0, 0, '0', @p1, '1', 900)"
    Private Const Zamestnanec As String = "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES (@p0, @p1, 'Test', '20200101', 1, 0, 0, '0', 25, 0)"

    ' the evaluation's tables hold times as text and the day as a date
    Private Shared Function Tabulka(ParamArray stlpce() As String) As DataTable
        Dim t As New DataTable
        For Each s In stlpce
            t.Columns.Add(s, If(s = "Datum", GetType(Date), GetType(String)))
        Next
        Return t
    End Function

    ' the export form with the period as frmDochZam's VyberZostavyAExport hands it over
    Private Shared Function Formular(gl As CalriTro.CGlobalLibrary, od As Date, do_ As Date, sumar As DataTable) As frmDochZamExp
        Dim f As New frmDochZamExp With {.ObdobieOd = od, .ObdobieDo = do_, .mTableSumarDoch = sumar, .aZam = New ArrayList, .OrgUtvar = "", .dbConn = gl.DBConnection}
        f.mDochZam = New CalriTro.DochZam With {.KodStlpcaOdprac = "Odprac"}
        f.mTableSumarPrer = Tabulka("OsCislo", "KodPrerus", "SumarPrerus")
        f.mTableSumarPrer.PrimaryKey = {f.mTableSumarPrer.Columns(0), f.mTableSumarPrer.Columns(1)}
        f.mDochZam.TableSumarPrer = f.mTableSumarPrer
        f.mTableZoznamCD = Tabulka("OsCislo", "Datum", "Trvanie", "Prerusenie", "KodPrerus")
        Return f
    End Function

    Private Shared Function Export(f As frmDochZamExp, meno As String, ParamArray argumenty() As Object) As Boolean
        Return CBool(GetType(frmDochZamExp).GetMethod(meno, Skryte).Invoke(f, argumenty))
    End Function

    Private Shared Function Obsluha() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If Not o.Visible OrElse Not o.Modal Then Continue For
                                   If TypeOf o Is AfrmOkZrusit Then o.DialogResult = DialogResult.OK Else o.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Stlpec(t As DataTable, meno As String) As String()
        Return t.Rows.Cast(Of DataRow).Select(Function(r) r(meno).ToString).ToArray
    End Function

    ' Export 30 for the one employee chosen: his row and his unit's sums, no colleague of the unit.
    <Fact>
    Public Sub Export30_JedenZamestnanec_JehoRiadokASuctyUtvaru()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsOrgStrukt WHERE KodOrg = 'T-EXO'")
        Sql(gl, "INSERT INTO dsOrgStrukt (KodOrg, NazovOrg) VALUES ('T-EXO', 'Expedícia')")
        Dim sumar = Tabulka("OsCislo", "PriezMeno", "KodOrg", "OdpracovaneSum", "RozdielSum", "Nadcas")
        sumar.Rows.Add("T-EX1", "Prvý Test", "T-EXO", "168:00", "08:00", "02:30")
        sumar.Rows.Add("T-EX2", "Druhý Test", "T-EXO", "150:00", "-10:00", "00:00")
        Dim f = Formular(gl, #3/1/2031#, #3/31/2031#, sumar)
        f.aZam.Add(New CalriTro.Zamestnanec With {.OsCislo = "T-EX1", .PriezMeno = "Prvý Test"})
        f.aZam.Add(New CalriTro.Zamestnanec With {.OsCislo = "T-EX2", .PriezMeno = "Druhý Test"})
        Dim dt As New DataTable
        Try
            Assert.True(Export(f, "Export_29", "T-EX1", dt))
            Assert.Equal({"T-EX1", "", " "}, Stlpec(dt, "OsCislo"))
            Assert.Equal({160D, 160D}, {CDec(dt.Rows(0)("Odpracovane")), CDec(dt.Rows(1)("Odpracovane"))})
            Assert.Equal(2.5D, CDec(dt.Rows(1)("Nadcas")))
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsOrgStrukt WHERE KodOrg = 'T-EXO'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 61 with ZoznamPrerExport60 naming a single group of allowances (nothing after ";"):
    ' count and amount of each, the employee's sum and the totals row.
    <Fact>
    Public Sub Export61_JednaSkupinaPriplatkov()
        Dim gl = Start()
        Dim povodny As String = ""
        gl.ReadDBParam("ZoznamPrerExport60", povodny)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsParam WHERE KodParam = 'ZoznamPrerExport60'")
                          Sql(gl, "DELETE FROM dsInePriplCis WHERE InePriplKod = 'T-P60'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EX1'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('ZoznamPrerExport60', 'T-P60')")
        Sql(gl, "INSERT INTO dsInePriplCis (InePriplKod, InePriplText, InePriplParD1) VALUES ('T-P60', 'Stravné', 10)")
        Sql(gl, Zamestnanec, "T-EX1", "Prvý")
        Dim sumar = Tabulka("OsCislo", "PriezMeno")
        sumar.Rows.Add("T-EX1", "Prvý Test")
        Dim f = Formular(gl, #3/1/2031#, #3/31/2031#, sumar)
        f.mTableSumarPripl = Tabulka("OsCislo", "InePriplKod", "InePriplHodn")
        f.mTableSumarPripl.Rows.Add("T-EX1", "T-P60", "30")
        Dim dt As New DataTable, adresy As DataTable = Nothing
        CExportXlsTxt.VytvorTableAdresnychUdajov(adresy)
        Try
            Assert.True(Export(f, "Export_60", "", dt, adresy))
            Assert.Equal({"T-EX1", ""}, Stlpec(dt, "OsCislo"))
            For Each r As DataRow In dt.Rows
                Assert.Equal({3D, 30D, 30D}, {CDec(r("T-P60_KS")), CDec(r("T-P60_EUR")), CDec(r("Spolu1"))})
            Next
        Finally
            f.Dispose()
            upratat()
            If povodny <> "" Then Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('ZoznamPrerExport60', @p0)", povodny)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 45 lists every chosen employee, also one the evaluation gave no summary row.
    <Fact>
    Public Sub Export45_ZamestnanecBezSumaru()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EX1'")
        Sql(gl, Zamestnanec, "T-EX1", "Prvý")
        Dim f = Formular(gl, #3/1/2031#, #3/31/2031#, Tabulka("OsCislo", "Fond", "OdpracovaneSum"))
        f.aZam.Add(New CalriTro.Zamestnanec With {.OsCislo = "T-EX1"})
        Dim dt As New DataTable
        Try
            Assert.True(Export(f, "Export_44", "", dt, False))
            Assert.Equal({"T-EX1"}, Stlpec(dt, "OsCislo"))
            Assert.Equal({"0", "0"}, {dt.Rows(0)("ODPRACOVANE") & "", dt.Rows(0)("AKTDOVD") & ""})
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EX1'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 28 numbers the exported employees from 1.
    <Fact>
    Public Sub Export28_PoradoveCislaOdJednej()
        Dim gl = Start()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        Dim sumar = Tabulka("OsCislo", "PriezMeno", "NocnyPrip", "Nadcas", "MzZvSvSum", "OdpracovaneSum")
        Dim f = Formular(gl, #3/3/2031#, #3/3/2031#, sumar)
        f.mTableDennyPrehlad = Tabulka("OsCislo", "Datum", "Fond", "Odprac")
        For Each oc In {"T-EX1", "T-EX2"}
            sumar.Rows.Add(oc, oc, "", "", "", "08:00")
            f.mTableDennyPrehlad.Rows.Add(oc, #3/3/2031#, "08:00", "08:00")
        Next
        Dim dt As New DataTable
        Dim obsluhaOkien = Obsluha()
        Try
            Assert.True(Export(f, "Export_27", "", dt))
            Assert.Equal({"1", "2"}, Stlpec(dt, "PC"))
        Finally
            obsluhaOkien.Stop()
            f.Dispose()
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 72: a column for each absence taken for whole days, with the employee's count of them.
    <Fact>
    Public Sub Export72_StlpecAPocetDniPrerusenia()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus = 'T-72'")
        Sql(gl, Prerusenie, "T-72", "1")
        Dim sumar = Tabulka("OsCislo", "PriezMeno")
        sumar.Rows.Add("T-EX1", "Prvý Test")
        Dim f = Formular(gl, #3/3/2031#, #3/4/2031#, sumar)
        f.mTableDennyPrehlad = Tabulka("OsCislo", "Datum", "Odprac", "Sviatok")
        f.mTableDennyPrehlad.Rows.Add("T-EX1", #3/3/2031#, "00:00", "0")
        f.mTableDennyPrehlad.Rows.Add("T-EX1", #3/4/2031#, "08:00", "0")
        f.mTableZoznamCD.Rows.Add("T-EX1", #3/3/2031#, "1", "T72", "T-72")
        Dim dt As New DataTable
        Try
            Assert.True(Export(f, "Export_72", "", dt))
            Assert.Equal({"1"}, Stlpec(dt, "PRER_T-72"))
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus = 'T-72'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' The export's list of absences (frmDochZamExpZozPrer) offers in its picker both the transfer
    ' and the system absences that the settings name (PrerusPrechod, PrerusStrSys).
    <Fact>
    Public Sub ZoznamPreruseni_PonukaPrechodAjStrSys()
        Dim gl = Start()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        gl.Nastavenia.PrerusPrechod = "T-PP"
        gl.Nastavenia.PrerusStrSys = "T-SS"
        Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus IN ('T-PP', 'T-SS')")
        For Each kod In {"T-PP", "T-SS"}
            Sql(gl, Prerusenie, kod, "3")
        Next
        ' the picker is read and closed as soon as it shows
        Dim ponuka As New List(Of String)
        Dim vyber As New Timer With {.Interval = 200}
        AddHandler vyber.Tick, Sub()
                                   For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not o.Visible OrElse Not TypeOf o Is frmPrerusenia Then Continue For
                                       ponuka.AddRange(Stlpec(CType(Pole(o, "mTableM"), DataTable), "KodPrerus"))
                                       o.Close()
                                   Next
                               End Sub
        Dim zoznam As New frmDochZamExpZozPrer With {.TableZoznam = Tabulka("KodPrerus", "SkratkaPrerus", "NazovPrerus")}
        Try
            zoznam.Init(frmDochZamExpZozPrer.eModZoznam.Export)
            vyber.Start()
            GetType(frmDochZamExpZozPrer).GetMethod("netBrowseDetail1_OnVlozit", Skryte).Invoke(zoznam, Nothing)
            Assert.Contains("T-PP", ponuka)
            Assert.Contains("T-SS", ponuka)
        Finally
            vyber.Stop()
            zoznam.Dispose()
            Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus IN ('T-PP', 'T-SS')")
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 59 (meal allowance) over a period that ends in the next month counts the working days
    ' of that period.
    <Fact>
    Public Sub Export59_ObdobieCezKoniecMesiacaPracovneDni()
        Dim gl = Start()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        Dim sumar = Tabulka("OsCislo", "PriezMeno", "KodOrg", "Fond", "OdpracovaneSum", "OdpracNahradaSum",
                              "NeodpracSvSum", "OdpracPracDniSum", "OdpracPpSoSum", "OdpracPpNeSum", "MzZvSvSum", "NadcasPracDni", "NocnyPrip",
                              "NadcasMinMesiac", "AktUzavNadcPreplatSum", "AktUzavNadcCelkSum", "AktUzavNadcPrenosSum", "DovolDniAktMesiac", "DovolDniSum", "DovolDniZostSum")
        sumar.Rows.Add("T-EX1", "Prvý Test")
        Dim f = Formular(gl, #2/28/2031#, #3/3/2031#, sumar)
        f.mTableSumarPrerUzav = Tabulka("OsCislo", "KodPrerus")
        f.mTableDennyPrehlad = Tabulka("OsCislo", "Datum", "Sviatok", "Fond", "Odprac")
        For Each d In {#2/28/2031#, #3/1/2031#, #3/2/2031#, #3/3/2031#}
            f.mTableDennyPrehlad.Rows.Add("T-EX1", d, "0", "08:00", "08:00")
        Next
        Dim dt As New DataTable, adresy As DataTable = Nothing
        CExportXlsTxt.VytvorTableAdresnychUdajov(adresy)
        Dim obsluhaOkien = Obsluha()
        Try
            Assert.True(Export(f, "Export_58", "", dt, adresy))
            Assert.Equal({"2"}, Stlpec(dt, "SOdpocetZal"))
        Finally
            obsluhaOkien.Stop()
            f.Dispose()
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Export 39 (meal vouchers from the previous month's closing): a day with two of the listed
    ' absences, each leaving under 4:00 worked, takes one voucher, not two.
    <Fact>
    Public Sub Export39_DenSDvomaPreruseniamiOdpocitaJedenListok()
        Dim gl = Start()
        gl.Nastavenia.SuborConfigXMLApp = IO.Path.GetTempFileName()
        IO.File.WriteAllText(gl.Nastavenia.SuborConfigXMLApp, "<cfg />")
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsParam WHERE KodParam = 'ZoznamPrerExport38'")
                          Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus IN ('T-SA', 'T-SB')")
                          Sql(gl, "DELETE FROM dsDochZamA WHERE OsCislo = 'T-EX1'")
                          Sql(gl, "DELETE FROM dsUzav WHERE OsCislo = 'T-EX1'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-EX1'")
                      End Sub
        upratat()
        Dim povodny As String = ""
        gl.ReadDBParam("ZoznamPrerExport38", povodny)
        Sql(gl, "DELETE FROM dsParam WHERE KodParam = 'ZoznamPrerExport38'")
        Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('ZoznamPrerExport38', 'T-SA|T-SB')")
        For Each kod In {"T-SA", "T-SB"}
            Sql(gl, Prerusenie, kod, "1")
        Next
        Sql(gl, Zamestnanec, "T-EX1", "Prvý")
        Sql(gl, "INSERT INTO dsUzav (OsCislo, RokUzav, MesiacUzav, UzavDat, UzavOC) VALUES ('T-EX1', 2031, 2, '20310305', 'XXXXXX')")
        Sql(gl, "INSERT INTO dsDochZamA (OsCislo, Datum, Sviatok, Fond, DobaPreDen, Odprac, NocnyPrip, ZoznamPrerus) VALUES ('T-EX1', '20310204', '0', '08:00', 'R', '06:00', '', 'T-SA;03:00|T-SB;03:00')")

        Dim sumar = Tabulka("OsCislo", "PriezMeno")
        sumar.Rows.Add("T-EX1", "Prvý Test")
        Dim f = Formular(gl, #3/3/2031#, #3/4/2031#, sumar)
        f.mTableDennyPrehlad = Tabulka("OsCislo", "Datum", "Sviatok")
        f.mTableDennyPrehlad.Rows.Add("T-EX1", #3/3/2031#, "0")
        f.mTableDennyPrehlad.Rows.Add("T-EX1", #3/4/2031#, "0")
        Dim dt As New DataTable
        Dim obsluhaOkien = Obsluha()
        Try
            Assert.True(Export(f, "Export_38", "", dt))
            Assert.Equal({"1"}, Stlpec(dt, "PSL"))
        Finally
            obsluhaOkien.Stop()
            f.Dispose()
            upratat()
            If povodny <> "" Then Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('ZoznamPrerExport38', @p0)", povodny)
            IO.File.Delete(gl.Nastavenia.SuborConfigXMLApp)
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
