Imports CalriTro

''' <summary>
''' The saves of 005's code-list forms through their Op classes, reached as CBaseClass's methods,
''' against the SQL Server stand-in (stubs/start-db).
''' </summary>
Public Class OpZapisTests

    ' frmZamIneZalCis: insert, edit and delete of a personnel-card tab, each in the form's transaction
    <Fact>
    Public Sub ZamIneZalCisOp_VlozZmenZmaz()
        Dim gl As New CGlobalLibrary
        gl.Nastavenia = New CNastavenia
        With gl.Nastavenia.NastaveniaConn
            .Server = "127.0.0.1" : .Databaza = "SVYDO" : .DBUser = "sa" : .DBPassword = "svydo" : .WinAut = False
        End With
        Dim chyba As String = ""
        gl.OpenDBConnection(chyba, "20060511", True)
        Assert.Equal("", chyba)
        Dim db = gl.DBConnection
        Dim op As CBaseClass = New ZamIneZalCisOp
        op.Init(db, False, "ZamIneZalKod = 'T-ZAL'", "ZamIneZalPor ASC", False)
        Dim t = db.TransBegin()
        Try
            Dim o As New ZamIneZalCis With {.ZamIneZalKod = "T-ZAL", .ZamIneZalText = "Školenia", .ZamIneZalPor = "3",
                                            .ZamIneZalTypObd = "", .ZamIneSkupKodZoznam = "", .ZamIneZalUtaj = "", .ZamIneZalRiadok = True}
            Assert.True(op.InsertRecord(o))
            op.LoadData()
            Assert.Equal(1, op.cisDataTable.Rows.Count)
            ' an empty group list is NULL, so frmZamEvidKarta shows the tab to every group
            Assert.Equal(DBNull.Value, op.cisDataTable.Rows(0)("ZamIneSkupKodZoznam"))
            Dim n = CType(op.CreateCisObj(op.cisDataTable.Rows(0)), ZamIneZalCis)
            Assert.Equal("Školenia", n.ZamIneZalText)
            Assert.True(n.ZamIneZalRiadok)
            Assert.False(n.ZamIneZalSubor)

            ' the list written to an XML file twice, then read back from the file and written again
            Dim xml = IO.Path.GetTempFileName()
            Assert.True(op.SaveDataToXML(xml))
            Assert.True(op.SaveDataToXML(xml))
            Dim zXml As New ZamIneZalCisOp With {.DataSourceType = CGlobalLibrary.eDataSourceType.XML}
            zXml.Init(xml)
            zXml.LoadData()
            Assert.Equal("Školenia", zXml.cisDataTable.Rows(0)("ZamIneZalText"))
            Assert.True(zXml.SaveDataToXML(xml))
            IO.File.Delete(xml)

            n.ZamIneZalText = "Kurzy" : n.ZamIneSkupKodZoznam = "01,02" : n.ZamIneZalRiadok = False
            Assert.True(op.UpdateRecord(n))
            op.Refresh()
            n = CType(op.CreateCisObj(op.cisDataTable.Rows(0)), ZamIneZalCis)
            Assert.Equal("Kurzy", n.ZamIneZalText)
            Assert.Equal("01,02", n.ZamIneSkupKodZoznam)
            Assert.False(n.ZamIneZalRiadok)

            Assert.True(op.DeleteRecord(n))
            op.Refresh()
            Assert.Equal(0, op.cisDataTable.Rows.Count)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' frmKalendare: a new calendar is saved, checked against the stored row and saved again; the list reloads
    <Fact>
    Public Sub KalendarOp_VlozKontrolaZmenyZmenNacitaj()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New KalendarOp
        op.Init(db, False, "KodKal = 'T-KAL2'", "KodKal", False)
        Dim t = db.TransBegin()
        Try
            Dim k As New Kalendar With {.KodKal = "T-KAL2", .NazovKal = "Test", .PoznamkaKal = "od marca", .DatPlatKalOd = #1/1/2024#,
                                        .OrezanieDoba = "0", .KratenieDoba = "0", .DlzkaCelodenne = New DateTime(1899, 12, 30, 8, 0, 0)}
            Assert.True(op.InsertRecord(k))
            Assert.Equal(0, op.ChangedObject(k))
            Assert.True(op.UpdateRecord(k))
            Assert.True(op.LoadData())
            Assert.True(op.LoadData())
            Assert.Equal("od marca", CType(op.CreateCisObj(op.cisDataTable.Rows(0)), Kalendar).PoznamkaKal)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' an employee's predefined allowance changed by its row ID
    <Fact>
    Public Sub InePriplZamPreddefOp_ZmenPodlaID()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New InePriplZamPreddefOp
        op.Init(db, False, "OsCislo = 'T-PD1'", "InePriplKod", False)
        Dim t = db.TransBegin()
        Try
            Dim p As New InePriplZamPreddef With {.OsCislo = "T-PD1", .InePriplKod = "T-PRP", .InePriplHodn = "12"}
            Assert.True(op.InsertRecord(p))
            op.LoadData()
            p.IDInePripl = op.cisDataTable.Rows(0)("IDInePripl")
            p.InePriplHodn = "15"
            Assert.True(op.UpdateRecordID(p))
            op.Refresh()
            Assert.Equal("15", CType(op.CreateCisObj(op.cisDataTable.Rows(0)), InePriplZamPreddef).InePriplHodn)
            ' and deleted by the ID of the object loaded from its row
            Assert.True(op.DeleteRecordID(op.CreateCisObj(op.cisDataTable.Rows(0))))
            op.Refresh()
            Assert.Equal(0, op.cisDataTable.Rows.Count)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' frmPSAutomod: a band of an automatic mode is checked against its stored row
    <Fact>
    Public Sub PSAutomodPasmaOp_KontrolaZmeny()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New PSAutomodPasmaOp
        op.Init(db, False, "", "", False)
        Dim t = db.TransBegin()
        Try
            Dim p As New PSAutomodPasma With {.IDAM = 9901, .CasOd = "06:00", .CasDo = "14:00", .Dni = "1111100", .Pristup = "1"}
            Assert.True(op.InsertRecord(p))
            p.Riadok = 1
            Assert.Equal(0, op.ChangedObject(p))
            p.CasDo = "22:00"
            Assert.Equal(-1, op.ChangedObject(p))
            p.Riadok = 2
            Assert.Equal(-2, op.ChangedObject(p))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' frmPSPreddefPasma: an access point's zone in a predefined set is saved and checked against the stored row
    <Fact>
    Public Sub PSPreddefPasmaOp_VlozKontrolaZmeny()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New PSPreddefPasmaOp
        op.Init(db, False, "", "", False)
        Dim t = db.TransBegin()
        Try
            Dim p As New PSPreddefPasma With {.IDDEF = -7, .IDTZ = 3, .IDMaster = "T-M", .Access = "01"}
            Assert.True(op.InsertRecord(p))
            Assert.Equal(0, op.ChangedObject(p))
            p.IDTZ = 4
            Assert.Equal(-1, op.ChangedObject(p))
            p.Access = "02"
            Assert.Equal(-2, op.ChangedObject(p))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' frmSkupiny: a group with its colour is saved, then the same object is saved again
    <Fact>
    Public Sub SkupinaOp_VlozZmenTenIstyObjekt()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New SkupinaOp
        op.Init(db, False, "KodSkup = 'T-SK1'", "", False)
        Dim t = db.TransBegin()
        Try
            Dim s As New Skupina With {.KodSkup = "T-SK1", .NazovSkup = "Ranná", .PoznamkaSkup = "prvá zmena", .FarbaSkup = "-256"}
            Assert.True(op.InsertRecord(s))
            Assert.Equal("prvá zmena", s.PoznamkaSkup)
            Assert.True(op.UpdateRecord(s))
            op.LoadData()
            Assert.Equal("-256|prvá zmena", op.cisDataTable.Rows(0)("PoznamkaSkup"))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' issued meals loaded with a filter and an order, then loaded again as Refresh does
    <Fact>
    Public Sub OSVydajOp_NacitajDvakrat()
        Dim gl = DatabaseTests.Pripoj()
        Try
            Dim op As New OSVydajOp
            op.Init(gl.DBConnection, False, "osVydaj.OsCisloVyd = 'T-OS1'", "DatumVyd", False)
            op.LoadData()
            op.Refresh()
            Assert.Equal(0, op.cisDataTable.Rows.Count)
        Finally
            gl.DBConnection.CloseConnection()
        End Try
    End Sub

    ' frmKalendare: a plan row's note is loaded, so saving the row again keeps it
    <Fact>
    Public Sub KalPlanOp_NacitaPoznamku()
        Dim t As New DataTable
        For Each c In {"KodKal", "PlanKalRok", "PlanKalMesiac", "PlanKalFond", "PlanKalPozn"}
            t.Columns.Add(c)
        Next
        Dim r = t.Rows.Add("K1", 2026, 3, "160:00", "Inventúra")
        Assert.Equal("Inventúra", CType(New KalPlanOp().CreateCisObj(r), KalPlan).PlanKalPozn)
    End Sub

    ' allowance corrections loaded with the employees' names by the query of the instance built with True
    <Fact>
    Public Sub KorekciaPriplOp_ZbierkaSMenami()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim op As New KorekciaPriplOp(True)
        op.Init(db, False, "", "", False)
        Dim t = db.TransBegin()
        Try
            DatabaseTests.Vloz(db, "dsZamestnanec", "OsCislo", "T-KP1", "Priezvisko", "Malá", "Meno", "Eva")
            Assert.True(op.InsertRecord(New KorekciaPripl With {.OsCislo = "T-KP1", .DatKorekciaPripl = #3/2/2026#, .KorekciaPripl = #1:30:00 AM#,
                                                                .TypKorekciaPripl = "NA", .ZmenaKorekciaPripl = "Admin", .PoznKorekciaPripl = ""}, 0))
            op.LoadData(op.SQLOp & " WHERE dsKorekciaPripl.OsCislo = 'T-KP1'")
            Dim zbierka = op.CreateCisCollection()
            Assert.Equal(1, zbierka.Count)
            Assert.Equal("Malá", CType(zbierka(1), KorekciaPripl).Priezvisko)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
