Imports NorleRo

''' <summary>
''' Zamestnanci > HZM and the employee record card's table items, behind the licence check with the
''' administrator logged in. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class ZamestnanciEvidTests

    ' an HZM record with a note, opened for editing and confirmed unchanged, keeps its note
    <Fact>
    Public Sub HZM_OpravaZaznamuPonechaPoznamku()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamHZM WHERE OsCislo = 'T-HZM'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HZM'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HZM', 'Test', 'HZM', '2020-01-01', 0, 0, 0, 1)")
        Sql(gl, "INSERT INTO dsZamHZM (OsCislo, DatumHZM, TrvanieHZM, PoznHZM) VALUES ('T-HZM', @p0, @p1, @p2)", New Date(2032, 6, 7), #1/1/1900 2:00:00 AM#, "oprava stroja")
        Dim op As New CalriTro.ZamHZMOp
        op.Init(gl.DBConnection, False, "OsCislo = 'T-HZM'", "", False)
        op.LoadData()

        Dim f As New frmZamHZMDetail With {.modFrm = CGlobalFrm.eModFormulara.modOprava, .OsCislo = "T-HZM", .IDHZM = CLng(op.cisDataTable.Rows(0)("IDZamHZM"))}
        Try
            Assert.True(f.Init())
            Dim arg() As Object = {False}
            GetType(frmZamHZMDetail).GetMethod("frmZamHZMDetail_OnPotvrdClick", Skryte).Invoke(f, arg)
            Assert.True(CBool(arg(0)))

            op.cisDataTable.Clear()
            op.LoadData()
            Assert.Equal("oprava stroja", op.cisDataTable.Rows(0)("PoznHZM") & "")
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamHZM WHERE OsCislo = 'T-HZM'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HZM'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' a computed item whose formula names item TV11 while an item TV1 comes before it takes TV11's value
    <Fact>
    Public Sub EvidKarta_VzorecPouzijeCelyKodPolozky()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod = 'T-VZ'")
        Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod = 'T-VZ'")
        Sql(gl, "INSERT INTO dsZamIneZalCis (ZamIneZalKod, ZamIneZalText, ZamIneZalTypObd, ZamIneZalRiadok) VALUES ('T-VZ', 'Vzorce', '2', 1)")
        For Each pol In {({"TV1", "1", ""}), ({"TV11", "2", ""}), ({"TVS", "3", "TV11*2"})}
            Sql(gl, "INSERT INTO dsZamIneGriCis (ZamIneGriKod, ZamIneGriText, ZamIneGriPor, ZamIneZalKod, ZamIneGriVzorec) VALUES (@p0, @p0, @p1, 'T-VZ', @p2)", pol(0), pol(1), pol(2))
        Next

        Dim t As New DataTable
        For Each stlpec In {"STAV", "OBDOBIE", "OBDOBIEPORADIE", "TV1", "TV1#####", "TV11", "TV11#####", "TVS", "TVS#####"}
            t.Columns.Add(stlpec, GetType(String))
        Next
        Dim f As New frmZamEvidKartaGridRiaDetail With {.OsCislo = "XXXXXX", .KodZal = "T-VZ", .modFrm = CGlobalFrm.eModFormulara.modNovy, .UdajeRow = t.NewRow}
        Try
            Assert.True(f.Init())
            CType(Pole(f, "eObdobie"), ControlLib.netObdobie).SetObdobieZDatumu(New Date(2032, 1, 1))
            f.Controls.Find("eTV1hodnota", True)(0).Text = "5"
            f.Controls.Find("eTV11hodnota", True)(0).Text = "7"
            Dim arg() As Object = {True}
            GetType(frmZamEvidKartaGridRiaDetail).GetMethod("frmZamEvidKartaGridRiaDetail_OnPotvrdClick", Skryte).Invoke(f, arg)
            Assert.True(CBool(arg(0)))
            Assert.Equal("14", f.UdajeRow("TVS") & "")
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod = 'T-VZ'")
            Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod = 'T-VZ'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' two evaluation tabs with the same (empty) group list: OK on the second one reloads that tab
    <Fact>
    Public Sub Hodnotenie_OKNaDruhejZalozkeNacitaTuZalozku()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
        Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HOD'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HOD', 'Test', 'Hodnotenie', '2020-01-01', 0, 0, 0, 1)")
        For Each zal In {"T-H1", "T-H2"}
            Sql(gl, "INSERT INTO dsZamIneZalCis (ZamIneZalKod, ZamIneZalHodnotenie, ZamIneZalText, ZamIneZalTypObd) VALUES (@p0, 1, @p0, '2')", zal)
            Sql(gl, "INSERT INTO dsZamIneGriCis (ZamIneGriKod, ZamIneGriText, ZamIneGriPor, ZamIneZalKod) VALUES (@p0, @p0, '1', @p1)", zal & "P", zal)
        Next

        Dim f As New frmZamEvidKartaHodnotenie With {.Datum = New Date(2032, 1, 1)}
        Try
            f.Init()
            Dim tab = f.Controls.Find("tabT-H2", True)(0)
            Dim grid = CType(tab.Controls.Find("gridT-H2", False)(0), ControlLib.netBrowseDet)
            grid.DataTable.Clear()
            GetType(frmZamEvidKartaHodnotenie).GetMethod("cmdFilterOk_Click", Skryte).Invoke(f, {tab.Controls.Find("cmdOKT-H2", False)(0), EventArgs.Empty})
            Assert.Single(grid.DataTable.Select("OSCISLO = 'T-HOD'"))
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
            Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HOD'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
