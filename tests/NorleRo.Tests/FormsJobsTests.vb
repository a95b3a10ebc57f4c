Imports NorleRo
Imports System.Reflection

''' <summary>
''' Jobs of the forms that the program opens and the first commit did not hold, each through its
''' Op class as the form joins it, against the SVYDO database of the SQL Server stand-in. Forms are
''' created behind the licence check, as after frmLogin.
''' </summary>
Public Class FormsJobsTests

    ' Evidencia > Sviatky: a holiday moved to another date in the detail leaves no row on the old date
    ' (SviatokOp updates by the former date).
    <Fact>
    Public Sub Sviatky_ZmenaDatumuVDetailePresunieSviatok()
        Dim gl = Start()
        Dim povodny As New Date(2032, 5, 1), novy As New Date(2032, 5, 8)
        Sql(gl, "DELETE FROM dsSviatok WHERE DatumSv IN (@p0, @p1)", povodny, novy)
        Sql(gl, "INSERT INTO dsSviatok (DatumSv, NazovSv) VALUES (@p0, @p1)", povodny, "Sviatok práce")

        Dim f As New frmSviatky
        f.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        f.WhereString = "DatumSv = '" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(povodny) & "'"
        Try
            Assert.True(f.Init())
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            grid.OpravitClick()
            CType(Pole(f, "eDatum"), ControlLib.netDateBox).DateValue = novy
            GetType(ControlLib.netBrowseDet).GetMethod("PotvrditClick", Skryte).Invoke(grid, Nothing)

            Dim op As New CalriTro.SviatokOp
            op.Init(gl.DBConnection, False, "", "", False)
            op.LoadData()
            Assert.Empty(op.cisDataTable.Select().Where(Function(r) CDate(r("DatumSv")) = povodny))
            Dim presunuty = op.cisDataTable.Select().Where(Function(r) CDate(r("DatumSv")) = novy).ToList
            Assert.Single(presunuty)
            Assert.Equal("Sviatok práce", presunuty(0)("NazovSv") & "")
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsSviatok WHERE DatumSv IN (@p0, @p1)", povodny, novy)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Denná prítomnosť > Štatistika: units added in list mode, then single-unit mode confirmed with one
    ' unit: the dialog hands back that unit alone.
    <Fact>
    Public Sub PritomnostStat_JedenUtvarPoZozname_LenTenUtvar()
        Dim gl = Start()
        Dim zoznam As New DataTable
        zoznam.Columns.Add("KodOrg")
        zoznam.Columns.Add("NazovOrg")
        zoznam.Rows.Add("01", "Výroba")
        zoznam.Rows.Add("02", "Sklad")
        Dim f As New frmPritomnostStat With {.ObdobieOd = New Date(2026, 3, 2), .ObdobieDo = New Date(2026, 3, 6), .TableZoznam = zoznam}
        Try
            f.Init()
            CType(Pole(f, "opJeden"), Windows.Forms.RadioButton).Checked = True
            CType(Pole(f, "eOrg"), ControlLib.netEditBox).tbText = "03"
            GetType(AfrmOkZrusit).GetMethod("cmdPotvrd_Click", Skryte).Invoke(f, {Nothing, EventArgs.Empty})
            Assert.Equal({"03"}, f.TableZoznam.Rows.Cast(Of DataRow).Select(Function(r) r("KodOrg") & ""))
        Finally
            f.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prístupový systém > Prerušenia: the punches of a holiday are all marked with their weekday and
    ' the holiday, also after the list is loaded again.
    <Fact>
    Public Sub PSVstupPrerusenia_VsetkyZaznamySviatkuOznacene()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim den As New Date(2031, 5, 1)
        Sql(gl, "DELETE FROM psVstupPS WHERE OsCislo = 'T-SV'")
        Sql(gl, "DELETE FROM dsSviatok WHERE DatumSv = @p0", den)
        Sql(gl, "INSERT INTO dsSviatok (DatumSv, NazovSv) VALUES (@p0, 'Sviatok práce')", den)
        For Each cas In {8, 16}
            Sql(gl, "INSERT INTO psVstupPS (OsCislo, VstupDat, VstupCas) VALUES ('T-SV', @p0, @p1)", den, New Date(1899, 12, 30, cas, 0, 0))
        Next
        Dim f As New frmPSVstupPrerusenia With {.ZaObdobie = True, .ZaObdobieOd = den, .ZaObdobieDo = den}
        Dim oznacenie = Function() String.Join(",", CType(Pole(f, "mTableM"), DataTable).Select("OsCislo = 'T-SV'").Select(Function(r) r("Den") & "/" & r("Sviatok")))
        Try
            Assert.True(f.Init())
            Assert.Equal("Št/1,Št/1", oznacenie())
            GetType(frmPSVstupPrerusenia).GetMethod("MyCisAndControlRefresh", Skryte).Invoke(f, {""})
            Assert.Equal("Št/1,Št/1", oznacenie())
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM psVstupPS WHERE OsCislo = 'T-SV'")
            Sql(gl, "DELETE FROM dsSviatok WHERE DatumSv = @p0", den)
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Evidencia > Mzdové formy / Druhy nadčasov: each list shows the dsParam codes of its own prefix
    ' without it, and the pick hands the code back as the employee form's box holds it.
    <Fact>
    Public Sub MzdoveFormy_ZoznamPodlaPrefixuAVyberBezPrefixu()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsParam WHERE KodParam IN ('PamMF98', 'PamNF98')")
        Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('PamMF98', @p0)", "Mesačná mzda")
        Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('PamNF98', @p0)", "Nadčas 25 %")

        Dim mf As New frmMzdoveFormy, nf As New frmDruhNadcasu
        Try
            mf.ModFormulara = ControlLib.eBrowseDetailMod.modVyber
            Assert.True(mf.Init("Kod", "PamMF98"))
            Dim tabMF = CType(Pole(mf, "mTableM"), DataTable)
            Assert.Single(tabMF.Select("Kod = 'PamMF98' AND KodMF = '98'"))
            Assert.Empty(tabMF.Select("Kod LIKE 'PamNF%'"))
            GetType(frmMzdoveFormy).GetMethod("netBrowseDetail1_OnVybrat", Skryte).Invoke(mf, Nothing)
            Assert.Equal("98", mf.VybranyObjekt.Kod)
            Assert.Equal("Mesačná mzda", mf.VybranyObjekt.Nazov)

            Assert.True(nf.Init())
            Dim tabNF = CType(Pole(nf, "mTableM"), DataTable)
            Assert.Single(tabNF.Select("Kod = 'PamNF98'"))
            Assert.Empty(tabNF.Select("Kod LIKE 'PamMF%'"))
        Finally
            mf.Dispose()
            nf.Dispose()
            Sql(gl, "DELETE FROM dsParam WHERE KodParam IN ('PamMF98', 'PamNF98')")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Zamestnanci > Kontrola duplicitného priradenia prístupových kariet lists the holders of a shared
    ' card and not the one with its own; the info panel finds an employee by the card read.
    <Fact>
    Public Sub DuplicitneKarty_ADohladanieZamestnancaPodlaKarty()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-K1', 'T-K2', 'T-K3')")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, CisloKartyZam) VALUES ('T-K1', 'Prvý', @p0)", "T-DUPL")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, CisloKartyZam) VALUES ('T-K2', 'Druhý', @p0)", "T-DUPL")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, CisloKartyZam) VALUES ('T-K3', 'Tretí', @p0)", "T-SAMA")
        Try
            Dim op As New CalriTro.ZamestnanecOp
            op.Init(gl.DBConnection, False, "", "", False)
            op.LoadData(frmZamestnanciKontrDuplKariet.SQLDuplKarty)
            Dim testovane = op.cisDataTable.Select("CisloKartyZam LIKE 'T-%'")
            Assert.Equal(New String() {"T-K1", "T-K2"}, testovane.Select(Function(r) CStr(r("OsCislo"))).ToArray)

            Assert.Equal("T-K3", frmInfoPanel.OsCisloKarty(gl.DBConnection, "T-SAMA"))
            Assert.Equal("", frmInfoPanel.OsCisloKarty(gl.DBConnection, "T-ZIADNA"))
        Finally
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-K1', 'T-K2', 'T-K3')")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prerušenia > Hromadná oprava (frmVstupHromOprava) keeping changed entries as deactivated: when
    ' one of the selected entries fails (the second, whose card is NULL, cannot be read), the entry
    ' changed before it is undone inside the caller's transaction, so none is half changed.
    <Fact>
    Public Sub VstupHromOprava_ChybaVratiSkorZmeneneZaznamy()
        Dim gl = Start()
        PrihlasAdmin(gl)
        gl.Nastavenia.DelVstDeakt = "1"
        Sql(gl, "DELETE FROM dsVstup WHERE OsCislo = 'T-HO'")
        For Each karta As Object In {"1", DBNull.Value}
            Sql(gl, "INSERT INTO dsVstup (OsCislo, KartaZam, VstupDat, VstupCas, Prerusenie, KodSposobSnim) VALUES ('T-HO', @p0, '2031-05-05', '1899-12-30 08:00', 'T-P1', 'A')", karta)
        Next
        Dim op As New CalriTro.VstupOp
        op.Init(gl.DBConnection, False, "OsCislo = 'T-HO'", "IDVstup", False)
        op.LoadData()
        Dim frm As New frmVstupHromOprava With {.ZoznamPrer = New ArrayList(op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("IDVstup"))).ToList), .KodPovPrer = "T-P1"}
        Dim zatvor = ZamestnanciDialogyTests.ZatvaracSprav()
        Dim trans = gl.DBConnection.TransBegin()
        Try
            Assert.True(frm.Init())
            CType(Pole(frm, "eNew"), ControlLib.netEditBox).tbText = "T-P2"
            Dim args As Object() = {True}
            GetType(frmVstupHromOprava).GetMethod("frmVstupHromOprava_OnPotvrdClick", Skryte).Invoke(frm, args)
            Assert.False(CBool(args(0)))
            op.cisDataTable.Clear()
            op.LoadData()
            Assert.Equal("A/T-P1 A/T-P1", String.Join(" ", op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) r("KodSposobSnim") & "/" & r("Prerusenie"))))
        Finally
            gl.DBConnection.TransRollBack(trans)
            zatvor.Stop()
            frm.Dispose()
            Sql(gl, "DELETE FROM dsVstup WHERE OsCislo = 'T-HO'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Zaradenie 3 (frmZamZaradenie3): a row another user deleted after the list was loaded is not
    ' opened for editing (the row is checked after it is locked).
    <Fact>
    Public Sub ZamZaradenie3_ZmazanyZaznamSaNeopravuje()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamZaradenie3 WHERE KodZaradenie3 = 'T-Z3'")
        Sql(gl, "INSERT INTO dsZamZaradenie3 (KodZaradenie3, NazovZaradenie3) VALUES ('T-Z3', 'Zmazané')")
        Dim f As New frmZamZaradenie3 With {.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia, .WhereString = "KodZaradenie3 = 'T-Z3'"}
        Dim zatvor = ZamestnanciDialogyTests.ZatvaracSprav()
        Try
            Assert.True(f.Init())
            Sql(gl, "DELETE FROM dsZamZaradenie3 WHERE KodZaradenie3 = 'T-Z3'")
            Dim args As Object() = {True}
            GetType(frmZamZaradenie3).GetMethod("netBrowseDetail1_OnBeforeOpravit", Skryte).Invoke(f, args)
            Assert.False(CBool(args(0)))
        Finally
            zatvor.Stop()
            f.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' frmLogin's export of the untranslated texts (1-export neprelozenych): a dictionary entry with no
    ' value in the language's column is listed as untranslated.
    <Fact>
    Public Sub ExportNeprelozenych_PolozkaBezHodnotyJazykaJeNeprelozena()
        Dim gl = Start()
        Dim f As New frmLogin
        Try
            gl.NacitajSlovnik()
            Dim polozka = gl.dsSlovnik.Tables(0).NewRow
            polozka("TSK") = "Text bez prekladu"
            gl.dsSlovnik.Tables(0).Rows.InsertAt(polozka, 0)
            Dim dt As New DataTable("PREKLAD")
            dt.Columns.Add("TSK", GetType(String))
            dt.Columns.Add("NOVY", GetType(String))
            GetType(frmLogin).GetMethod("ZapisDoDt2", Skryte).Invoke(f, New Object() {dt, "TNE", "Text bez prekladu"})
            Assert.Equal("Text bez prekladu", Assert.Single(dt.Select())("TSK"))
        Finally
            f.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prerušenia > Celodenné a poldenné prerušenia, a half-day absence on a day marked on the calendar
    ' tab: its correction lasts half of the employee's full-day length.
    <Fact>
    Public Sub VstupCelodenne_PoldenneVKalendariPolovicaDna()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim den As New Date(2032, 6, 15)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsKorekciaPrer WHERE OsCislo = 'T-VC'")
                          Sql(gl, "DELETE FROM dsDobyKal WHERE KodKal = 'T-VC'")
                          Sql(gl, "DELETE FROM dsKalendar WHERE KodKal = 'T-VC'")
                          Sql(gl, "DELETE FROM dsDoba WHERE KodDoba = 'T-VC8'")
                          Sql(gl, "DELETE FROM dsZamKal WHERE OsCislo = 'T-VC'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-VC'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-VC', 'Test', 'Poldenné', '2020-01-01', 0, 0, 0, 1)")
        Sql(gl, "INSERT INTO dsZamKal (OsCislo, KodKal, DatZamKalOd) VALUES ('T-VC', 'T-VC', '2032-01-01')")
        Sql(gl, "INSERT INTO dsKalendar (KodKal, NazovKal, DatPlatKalOd, PrioritaKalAN, DlzkaCelodenne) VALUES ('T-VC', 'Test', '2032-01-01', 0, '1899-12-30 08:00')")
        Sql(gl, "INSERT INTO dsDoba (KodDoba, NazovDoba, DennyFond) VALUES ('T-VC8', 'Osem hodín', '1899-12-30 08:00')")
        Sql(gl, "INSERT INTO dsDobyKal (KodKal, DatVRoku, KodDoba) VALUES ('T-VC', @p0, 'T-VC8')", den)
        Dim f As New frmVstupCelodenne With {.OsCislo = "T-VC"}
        Dim zatvor = ZamestnanciDialogyTests.ZatvaracSprav()
        Try
            Assert.True(f.Init())
            CType(Pole(f, "opZam"), ControlLib.CARadioButton).rbChecked = True
            CType(Pole(f, "ePrerus"), ControlLib.netEditBox).tbText = "T-PD"
            CType(Pole(f, "opPolDen"), Windows.Forms.RadioButton).Checked = True
            CType(Pole(f, "TabControl1"), Windows.Forms.TabControl).SelectedTab = CType(Pole(f, "TabKal"), Windows.Forms.TabPage)
            CType(Pole(f, "chbKalendar"), ControlLib.CheckboxCalendar).Datumy.Add(den)
            GetType(frmVstupCelodenne).GetMethod("frmVstupCelodenne_OnPotvrdClick", Skryte).Invoke(f, New Object() {False})

            Dim op As New CalriTro.KorekciaPrerOp
            op.Init(gl.DBConnection, False, "OsCislo = 'T-VC'", "", False)
            op.LoadData()
            Assert.Equal({"15.6 T-PD 04:00"}, op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) Format(r("DatKorekciaPrer"), "d.M") & " " & r("KodPrerus") & " " & Format(r("TrvaniePrer"), "HH:mm")).ToArray)
        Finally
            zatvor.Stop()
            f.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prístupový systém > Preddefinované prístupy zamestnancov: a profile assigned, then the list
    ' shown for everyone, is saved before the list is loaded again instead of being dropped while the
    ' form still counts as unsaved.
    <Fact>
    Public Sub PSZamPreddef_PriradenieSaPredObnovenimZoznamuUlozi()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM psZamPreddef WHERE OsCislo = 'T-PZ'")
                          Sql(gl, "DELETE FROM PSPredDef WHERE NazovDef = 'T-PZ vrátnica'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-PZ'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-PZ', 'Test', 'Prístup', '2020-01-01', 0, 0, 0, 1)")
        Sql(gl, "INSERT INTO PSPredDef (NazovDef) VALUES ('T-PZ vrátnica')")
        Dim f As New frmPSZamPreddef
        Dim zatvor = ZamestnanciDialogyTests.ZatvaracSprav()
        Try
            Assert.True(f.Init())
            f.Show()
            ' the list narrowed to the test's employee, as a filter leaves it
            GetType(frmPSZamPreddef).GetField("mWhereStringPoFiltri", Skryte).SetValue(f, "OsCislo = 'T-PZ'")
            GetType(frmPSZamPreddef).GetMethod("OnObnovitGridZam", Skryte).Invoke(f, Nothing)
            Assert.True(CType(Pole(f, "gridPreddef"), ControlLib.netBrowseDet).FindRow("NazovDef", "T-PZ vrátnica"))
            GetType(frmPSZamPreddef).GetMethod("cmdAdd_Click", Skryte).Invoke(f, {Nothing, EventArgs.Empty})
            Assert.False(CBool(Pole(f, "mUlozenyPreddef")))
            Dim vsetci = CType(Pole(f, "chkVsetci"), Windows.Forms.CheckBox)
            vsetci.Checked = Not vsetci.Checked

            Assert.True(CBool(Pole(f, "mUlozenyPreddef")))
            Using cmd As New SqlClient.SqlCommand("SELECT d.NazovDef FROM psZamPreddef z JOIN PSPredDef d ON d.IDDEF = z.IDDEF WHERE z.OsCislo = 'T-PZ'", gl.DBConnection.DBConnMSS)
                Assert.Equal("T-PZ vrátnica", cmd.ExecuteScalar() & "")
            End Using
            Assert.Equal("T-PZ vrátnica", CType(Pole(f, "mTableZam"), DataTable).Rows(0)("NazovDef") & "")
        Finally
            zatvor.Stop()
            f.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
