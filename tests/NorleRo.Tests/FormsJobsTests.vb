Imports NorleRo
Imports System.Reflection

''' <summary>
''' Jobs of the forms that the program opens and the first commit did not hold, each through its
''' Op class as the form joins it, against the SVYDO database of the SQL Server stand-in. Forms are
''' created behind the licence check, as after frmLogin.
''' </summary>
Public Class FormsJobsTests

    Private Const Skryte As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' as lw does: Main.GlobalLib and Main.Global with SvydoDB.xml from beside the program, then the
    ' connection of frmLogin
    Private Shared Function Start() As CalriTro.CGlobalLibrary
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sk-SK")
        Dim gl As New CalriTro.CGlobalLibrary
        Dim typMain = GetType(CGlobalFrm).Assembly.GetType("NorleRo.Main")
        typMain.GetField("GlobalLib").SetValue(Nothing, gl)
        typMain.GetField("Global").SetValue(Nothing, New CGlobalFrm)
        Dim t1 As String = "", t2 As String = "", t3 As String = ""
        Assert.True(gl.NacitajXMLNastavenia(True, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SvydoDB.xml"), t1, t2, t3), t1)
        Dim chyba As String = ""
        Assert.True(gl.OpenDBConnection(chyba, "20060511", False), chyba)
        Return gl
    End Function

    Private Shared Function Pole(ByVal f As Object, ByVal meno As String) As Object
        Dim t As Type = f.GetType()
        Do
            Dim fi = t.GetField(meno, Skryte Or BindingFlags.DeclaredOnly)
            If fi IsNot Nothing Then Return fi.GetValue(f)
            Dim pi = t.GetProperty(meno, Skryte Or BindingFlags.DeclaredOnly)
            If pi IsNot Nothing Then Return pi.GetValue(f)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingMemberException(meno)
    End Function

    Private Shared Sub Sql(ByVal gl As CalriTro.CGlobalLibrary, ByVal prikaz As String, ParamArray hodnoty() As Object)
        Dim cmd As New SqlClient.SqlCommand(prikaz, gl.DBConnection.DBConnMSS)
        For i As Integer = 0 To hodnoty.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
        Next
        cmd.ExecuteNonQuery()
    End Sub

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

End Class
