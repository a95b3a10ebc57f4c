Imports NorleRo

''' <summary>
''' The payroll export's split of period absences into intervals (frmExportPAM's
''' SpracujIntervalyPreruseniStd), which picks its rule by the chosen CPaM.TypPAM. It needs no
''' screen and no database: the form is not constructed, only its rule is called.
''' </summary>
Public Class PamTests

    ' SAP MS SR 1 exports empty values: a run of full-fund days goes without hours, a partial day
    ' is its own row with its hours.
    <Fact>
    Public Sub IntervalyPrerusenia_SAPmssr1_PlneDniBezHodin_CiastocnyDenSHodinami()
        Dim gl As New CalriTro.CGlobalLibrary
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, gl)
        gl.Nastavenia.NastaveniaPAM.PAMKodObd = "#"

        Dim prerusenia As New DataTable
        prerusenia.Columns.Add("KodPrerus", GetType(String))
        prerusenia.Columns.Add("KodPAM", GetType(String))
        prerusenia.Rows.Add("D", "#D01")
        Dim dni As New DataTable
        dni.Columns.Add("OsCislo", GetType(String))
        dni.Columns.Add("Datum", GetType(DateTime))
        dni.Columns.Add("Fond", GetType(String))
        dni.Columns.Add("D", GetType(String))
        dni.Rows.Add("7", #3/2/2026#, "08:00", "08:00")
        dni.Rows.Add("7", #3/3/2026#, "08:00", "08:00")
        dni.Rows.Add("7", #3/4/2026#, "08:00", "04:00")

        Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmExportPAM))
        Dim argumenty() As Object = {CalriTro.CPaM.TypPAM.SAPmssr1, "7", prerusenia, dni, Nothing}
        Dim vytvor = GetType(frmExportPAM).GetMethod("VytvorTableCielPrerusRozpis", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim ciel() As Object = {Nothing}
        vytvor.Invoke(f, ciel)
        argumenty(4) = ciel(0)
        GetType(frmExportPAM).GetMethod("SpracujIntervalyPreruseniStd", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, argumenty)

        Dim rozpis As DataTable = CType(argumenty(4), DataTable)
        Assert.Equal(2, rozpis.Rows.Count)
        Assert.Equal(#3/2/2026#, CDate(rozpis.Rows(0)("DatumOd")))
        Assert.Equal(#3/3/2026#, CDate(rozpis.Rows(0)("DatumDo")))
        Assert.Equal("", rozpis.Rows(0)("Sumar"))
        Assert.Equal(2D, rozpis.Rows(0)("SumarDni"))
        Assert.Equal(#3/4/2026#, CDate(rozpis.Rows(1)("DatumOd")))
        Assert.Equal(4 * 3600, CalriTro.HMTime.StringToSek(rozpis.Rows(1)("Sumar")))
    End Sub

    ' Every interval row carries the absence's payroll code, which the interval lines of the export
    ' write; here under the common rule (a run ends where the next day's value differs).
    <Fact>
    Public Sub IntervalyPrerusenia_KazdyIntervalNesieKodPAM()
        Dim gl As New CalriTro.CGlobalLibrary
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, gl)
        gl.Nastavenia.NastaveniaPAM.PAMKodObd = "#"

        Dim prerusenia As New DataTable
        prerusenia.Columns.Add("KodPrerus", GetType(String))
        prerusenia.Columns.Add("KodPAM", GetType(String))
        prerusenia.Rows.Add("D", "#D01")
        Dim dni As New DataTable
        dni.Columns.Add("OsCislo", GetType(String))
        dni.Columns.Add("Datum", GetType(DateTime))
        dni.Columns.Add("Fond", GetType(String))
        dni.Columns.Add("D", GetType(String))
        dni.Rows.Add("7", #3/2/2026#, "08:00", "08:00")
        dni.Rows.Add("7", #3/3/2026#, "08:00", "04:00")

        Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmExportPAM))
        Dim argumenty() As Object = {CalriTro.CPaM.TypPAM.SAPtxt, "7", prerusenia, dni, Nothing}
        Dim vytvor = GetType(frmExportPAM).GetMethod("VytvorTableCielPrerusRozpis", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim ciel() As Object = {Nothing}
        vytvor.Invoke(f, ciel)
        argumenty(4) = ciel(0)
        GetType(frmExportPAM).GetMethod("SpracujIntervalyPreruseniStd", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, argumenty)

        Dim rozpis As DataTable = CType(argumenty(4), DataTable)
        Assert.Equal(2, rozpis.Rows.Count)
        Assert.Equal({"#D01", "#D01"}, rozpis.Rows.Cast(Of DataRow).Select(Function(r) r("KodPAM") & "").ToArray)
    End Sub

    ' A closed monthly summary row goes to the export row with the Sunday overtime in its own column,
    ' apart from the time worked on Sundays.
    <Fact>
    Public Sub SumarUzavierky_NadcasNedelaZNadcasuNedele()
        GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main").GetField("GlobalLib").SetValue(Nothing, New CalriTro.CGlobalLibrary)
        Dim f As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmExportPAM))
        Dim ciel() As Object = {Nothing}
        GetType(frmExportPAM).GetMethod("VytvorTableCielSum", Skryte).Invoke(f, ciel)
        Dim uzav As New DataTable
        For Each stlpec In {"OsCislo", "FondUzav", "OdpracUzav", "PrNocUzav", "PrPopUzav", "Pol1Uzav", "SvUzav", "SvPpUzav", "PpUzav",
                            "NadcasUzav", "NadcasPreplatUzav", "NahrSvSumUzav", "OdpracSoUzav", "OdpracNeUzav", "Pol3Uzav", "NadcasSvUzav",
                            "NadcasPpUzav", "Pol5Uzav", "NadcasNeUzav", "Pol4Uzav", "Pol7Uzav", "MzSvUzav", "MzPpUzav"}
            uzav.Columns.Add(stlpec)
        Next
        Dim r = uzav.Rows.Add("7")
        r("OdpracNeUzav") = "10:00"
        r("NadcasNeUzav") = "02:00"
        Dim argumenty() As Object = {r, CType(ciel(0), DataTable).NewRow}
        GetType(frmExportPAM).GetMethod("CopyZdrojSumCielSumRozsUzav", Skryte).Invoke(f, argumenty)
        Assert.Equal("10:00", CType(argumenty(1), DataRow)("PAMOdpracNe"))
        Assert.Equal("02:00", CType(argumenty(1), DataRow)("PAMNadcasNe"))
    End Sub

    ' Hromadný export do PAM, tab of one employee with no employee listed: the confirm asks for an
    ' employee and the dialog stays open, instead of failing on the missing row.
    <Fact>
    Public Sub ExportFilter_JednotlivecBezZamestnancaZiadaZamestnanca()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim spravy As New List(Of String)
        Dim zatvor As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler zatvor.Tick, Sub()
                                    For Each o As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                        If o.Visible AndAlso o.Modal Then spravy.Add(o.GetType.Name) : o.Close()
                                    Next
                                End Sub
        Dim f As New frmExportPAMFilter With {.Rok = 2031, .Mesiac = 3}
        Try
            zatvor.Start()
            Assert.True(f.Init())
            f.Show()
            CType(Pole(f, "TabControl1"), Windows.Forms.TabControl).SelectedTab = CType(Pole(f, "TabInd"), Windows.Forms.TabPage)
            CType(Pole(f, "TableZoznamZam"), DataTable).Clear()
            Dim pokracuj() As Object = {True}
            GetType(frmExportPAMFilter).GetMethod("frmExportPAMFilter_OnPotvrdClick", Skryte).Invoke(f, pokracuj)
            Assert.False(CBool(pokracuj(0)))
            Assert.Single(spravy)
        Finally
            zatvor.Stop()
            f.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' A summary row whose employee is not among the exported employees (e.g. one gone since the
    ' closing) is exported to the end, the employee listed without a name in the control listing.
    <Fact>
    Public Sub ExportPam_SumarBezZamestnancaDobehneDoKonca()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim subor = IO.Path.Combine(IO.Path.GetTempPath(), "T-PAM-" & Guid.NewGuid.ToString("N") & ".txt")
        ' the save dialog gets the file's path in place of the proposed name and is confirmed
        Dim ulozit As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler ulozit.Tick, Sub()
                                    For Each o As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                        If Not o.Visible OrElse Not o.Modal Then Continue For
                                        Dim prvky As New List(Of Windows.Forms.Control) From {o}
                                        For i As Integer = 0 To Integer.MaxValue
                                            If i >= prvky.Count Then Exit For
                                            prvky.AddRange(prvky(i).Controls.Cast(Of Windows.Forms.Control))
                                        Next
                                        For Each meno In prvky.OfType(Of Windows.Forms.ComboBox).Where(Function(c) c.Text = "03_2031ExportPaM.txt")
                                            meno.Text = subor
                                        Next
                                        CType(o.AcceptButton, Windows.Forms.Button).PerformClick()
                                    Next
                                End Sub
        Dim f As New frmExportPAM
        Dim tabulka = Function(meno As String) As DataTable
                          Dim a() As Object = {Nothing}
                          GetType(frmExportPAM).GetMethod(meno, Skryte).Invoke(f, a)
                          Return CType(a(0), DataTable)
                      End Function
        Try
            ulozit.Start()
            Dim sumar = tabulka("VytvorTableCielSum")
            sumar.Rows.Add(sumar.NewRow)
            sumar.Rows(0)("OsCislo") = "T-NIKTO"
            Dim zamestnanci() As Object = {Nothing, "OsCislo = 'T-NIKTO'"}
            GetType(frmExportPAM).GetMethod("VytvorNaplnTableCielTableZam", Skryte).Invoke(f, zamestnanci)
            Dim argumenty() As Object = {CalriTro.CPaM.TypPAM.SoftipProfit, "", 3, 2031, sumar, tabulka("VytvorTableCielPrerusSum"),
                                         tabulka("VytvorTableCielPriplSum"), zamestnanci(0),
                                         tabulka("VytvorTableCielPrerusRozpis"), tabulka("VytvorTableCielRozpisKalendar"), False, "", "", ""}
            Assert.True(CBool(GetType(frmExportPAM).GetMethod("ExportPam", Skryte).Invoke(f, argumenty)))
            Assert.Equal(subor, argumenty(12))
            Assert.Contains("T-NIKTO", CStr(argumenty(11)))
        Finally
            ulozit.Stop()
            f.Dispose()
            IO.File.Delete(subor)
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
