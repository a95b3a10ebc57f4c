' Builds a small month inside a transaction: break codes, an employee, a calendar with one shift
' on March 2024 weekdays, and punches on the 5th and 6th. DochZam evaluates that month, VytvorUzav
' closes it, and the written tables are read back. The other two tests cover overtime drawings
' through UzavCerpanieOp and UzavOp. Each test opens its own connection through
' DatabaseTests.Pripoj and rolls back and closes it in Finally, so no test sees another's rows.
Imports CalriTro

''' <summary>
''' The monthly closing as /UZAV and frmDochZam's Uzávierka button run it: one employee's month
''' evaluated by DochZam, then CGlobalLibrary.VytvorUzav writes dsUzav, dsUzavPrer and a dsDochZamA
''' row for every day, against the SQL Server stand-in (stubs/start-db).
''' </summary>
Public Class UzavierkaTests

    <Fact>
    Public Sub VytvorUzav_MesiacZamestnancaDoDsDochZamA()
        Dim gl = DatabaseTests.Pripoj()
        ' Called before gl.Nastavenia is handed to zamOp and dz below.
        gl.NacitajDBNastavenia()
        Dim db = gl.DBConnection
        ' the closing is written by the signed-in administrator, as after frmLogin
        Dim admin As New ZamestnanecOp
        admin.Init(db, False, "Login='Admin'", "", False)
        admin.LoadData()
        Dim err As String = ""
        ' Rows(0) requires a row with Login 'Admin' in the database; err becomes the assert
        ' message when the sign-in fails.
        Assert.True(gl.NastavParamPrihlasZam(admin.CreateCisObj(admin.cisDataTable.Rows(0)), err), err)
        ' Begun after the sign-in, so every insert below and all of VytvorUzav's writes are undone
        ' by the rollback in Finally.
        Dim t = db.TransBegin()
        Try
            ' All time columns get times on 1899-12-30, so only hour and minute carry meaning.
            Dim cas = Function(h As Integer, m As Integer) New DateTime(1899, 12, 30, h, m, 0)
            ' Each array is code, name, PrichodAN, TypPrerus and PracDoba for one break code; "IN"
            ' is the only one marked as an arrival.
            For Each p In {({"IN", "Príchod", True, "0", ""}), ({"T-OUT", "Odchod", False, "0", ""}), ({"T-LEK", "Lekár", False, "1", "0"})}
                DatabaseTests.Vloz(db, "dsPrerusenie", "KodPrerus", p(0), "NazovPrerus", p(1), "SkratkaPrerus", p(0), "PrichodAN", p(2), "TypPrerus", p(3), "PracDoba", p(4),
                                   "PrioritaAN", False, "CelodenneAN", False, "PoradCislo", 1, "PrerusTerm", False)
            Next
            DatabaseTests.Vloz(db, "dsZamestnanec", "OsCislo", "T-UZ1", "Meno", "Jana", "Priezvisko", "Testová", "DatNastup", #1/1/2020#, "SledNadcasAN", False,
                               "Tolerancia", 0, "AktivnyAN", True, "AutDoplnanie", "0", "DovolenkaNarok", 25, "DovolenkaNarokMinRok", 0)
            DatabaseTests.Vloz(db, "dsKalendar", "KodKal", "T-KAL", "NazovKal", "Test", "DatPlatKalOd", #1/1/2024#, "PrioritaKalAN", False, "DlzkaCelodenne", cas(8, 0))
            DatabaseTests.Vloz(db, "dsDoba", "TypDoba", "P", "KodDoba", "T-R", "NazovDoba", "Ranná", "CasMoznyOd", cas(5, 0), "CasMoznyDo", cas(20, 0),
                               "CasPritOd", cas(7, 0), "CasPritDo", cas(15, 30), "DennyFond", cas(8, 0), "NocnaAN", False)
            DatabaseTests.Vloz(db, "dsZamKal", "KodKal", "T-KAL", "OsCislo", "T-UZ1", "DatZamKalOd", #1/1/2024#)
            ' March 2024 starts on a Friday, so 21 weekdays get shift T-R and the 10 weekend days
            ' get no calendar row.
            For d = 1 To 31
                Dim den As New Date(2024, 3, d)
                If den.DayOfWeek <> DayOfWeek.Saturday AndAlso den.DayOfWeek <> DayOfWeek.Sunday Then DatabaseTests.Vloz(db, "dsDobyKal", "DatVRoku", den, "KodKal", "T-KAL", "KodDoba", "T-R")
            Next
            ' On the 5th, T-LEK at 09:00 is followed by IN at 10:30, and dsUzavPrer later shows
            ' those 01:30 for T-LEK; the 6th has just an arrival and a departure.
            For Each v In {({5, 6, 55, "IN"}), ({5, 9, 0, "T-LEK"}), ({5, 10, 30, "IN"}), ({5, 15, 40, "T-OUT"}), ({6, 6, 50, "IN"}), ({6, 15, 35, "T-OUT"})}
                DatabaseTests.Vloz(db, "dsVstup", "OsCislo", "T-UZ1", "KartaZam", "77", "KodSposobSnim", "T", "VstupDat", New Date(2024, 3, v(0)), "VstupCas", cas(v(1), v(2)), "Prerusenie", v(3))
            Next

            Dim zamOp As New ZamestnanecOp
            zamOp.Nastavenia = gl.Nastavenia
            zamOp.Init(db, True, "OsCislo='T-UZ1'", "", False)
            zamOp.LoadData()
            Dim zam = CType(zamOp.Data()(0), Zamestnanec)
            ' AktualnyCas, 2 April, lies after the whole evaluated period of 1–31 March.
            Dim dz As New DochZam With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AktualnyCas = #4/2/2024#, .ObdobieOd = #3/1/2024#, .ObdobieDo = #3/31/2024#,
                                        .SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam, .Zam = "T-UZ1", .NaPozadi = True}
            ' InitA, then InitB, then SpracujDochadzkuZam: the last fills the tables and column
            ' indexes that VytvorUzav takes next.
            dz.InitA()
            Assert.True(dz.InitB())
            Assert.True(dz.SpracujDochadzkuZam(#3/1/2024#, #3/31/2024#, zam, False))
            Dim volby As New UzavVolby With {.SpracNadcas = True, .PreplatitNadcas = True}
            Dim chyba As String = ""
            ' Month 3 of 2024; chyba carries the failure text into the assert.
            Assert.True(gl.VytvorUzav(zam, 3, 2024, dz.TableDennyPrehlad, dz.TableSumarDoch, dz.TableSumarPrer, dz.KodStlpcaOdprac, dz.mIndexColPrerusDennyPrehlad, True, volby, "", chyba), chyba)

            ' every day of the month; the "HH:mm" arrival and departure are times on 1900-01-01, as SQL Server takes them
            Dim dni As New CBaseClass
            dni.Init(db, False)
            dni.LoadData("SELECT Datum, Prichod, Odchod FROM dsDochZamA WHERE OsCislo = 'T-UZ1' ORDER BY Datum")
            ' One row for each of the 31 days, weekends and days without punches included.
            Assert.Equal(31, dni.cisDataTable.Rows.Count)
            ' Index 4 is 5 March: arrival 06:55 is that day's first IN and departure 15:40 its
            ' T-OUT, not the 10:30 return.
            Dim piaty = dni.cisDataTable.Rows(4)
            Assert.Equal(New Date(2024, 3, 5), CDate(piaty("Datum")))
            Assert.Equal(New DateTime(1900, 1, 1, 6, 55, 0), CDate(piaty("Prichod")))
            Assert.Equal(New DateTime(1900, 1, 1, 15, 40, 0), CDate(piaty("Odchod")))
            ' 1 March has no punches, so its arrival stays NULL.
            Assert.Equal(DBNull.Value, dni.cisDataTable.Rows(0)("Prichod"))

            Dim uzav As New CBaseClass
            uzav.Init(db, False)
            uzav.LoadData("SELECT KodPrerus, DlzkaUzavPrer FROM dsUzavPrer WHERE OsCislo = 'T-UZ1' AND RokUzav = 2024 AND MesiacUzav = 3")
            ' The duration is stored as "HH:mm" text, so it is compared as a string.
            Assert.Equal("01:30", uzav.cisDataTable.Select("KodPrerus = 'T-LEK'")(0)("DlzkaUzavPrer"))

            ' the year's absences (month 0, frmDochZamATlac's year totals) are named by that year's archived codes
            DatabaseTests.Vloz(db, "dsPrerusenieA", "PrerusRok", 2024, "PrerusMesiac", 1, "KodPrerus", "T-LEK", "NazovPrerus", "Lekár 2024")
            Dim doa As New DochZamOAx With {.Nastavenia = gl.Nastavenia, .DBConn = db}
            Dim rok As DataTable = Nothing
            ' rok starts as Nothing, so the table must be created before NacitajTableUzavPrerSum
            ' fills it, both with month 0 and year 2024.
            doa.VytvorTableSumUzavPrer(0, 2024, rok)
            doa.NacitajTableUzavPrerSum(True, "T-UZ1", 0, 2024, rok)
            Assert.Equal("Lekár 2024", rok.Select("KodPrerus = 'T-LEK'")(0)("NazovPrerusX"))
            ' The same object is reused with new SQL: exactly one dsUzav row for the closed month.
            uzav.Refresh("SELECT OsCislo FROM dsUzav WHERE OsCislo = 'T-UZ1' AND RokUzav = 2024 AND MesiacUzav = 3")
            Assert.Equal(1, uzav.cisDataTable.Rows.Count)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' a drawing of a closing's overtime is saved and its amount then changed in place; the other month's row stays
    <Fact>
    Public Sub UzavCerpanieOp_VlozZmenCerpanie()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim op As New UzavCerpanieOp
            ' Ordered by MesiacZ, so the month-1 row loads before the month-2 row.
            op.Init(db, False, "OsCislo = 'T-UZ3'", "MesiacZ", False)
            Dim c As New UzavCerpanie With {.OsCislo = "T-UZ3", .RokUzav = 2024, .MesiacUzav = 3, .RokZ = 2024, .MesiacZ = 2,
                                            .Cerpanie = "02:00", .TypCerp = "NV", .SposobEvid = "", .Zaevidoval = "Admin"}
            Assert.True(op.InsertRecord(c))
            c.MesiacZ = 1
            ' The same object inserted again with MesiacZ changed from 2 to 1 gives a second row
            ' rather than replacing the first.
            Assert.True(op.InsertRecord(c))
            c.Cerpanie = "03:30"
            ' With MesiacZ now 1, only that row's Cerpanie becomes 03:30; the month-2 row keeps
            ' 02:00.
            Assert.True(op.UpdateRecord(c))
            op.LoadData()
            Assert.Equal({"03:30", "02:00"}, op.cisDataTable.Select().Select(Function(r) CStr(r("Cerpanie"))).ToArray())
            ' The collection is indexed from 1, so item 1 is the first row, month 1.
            Assert.Equal("03:30", CType(op.CreateCisCollection()(1), UzavCerpanie).Cerpanie)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' reversing a drawing with no amount (DeleteRecordUzavCerpanie) leaves the month's stored balance
    <Fact>
    Public Sub UzavOp_CerpanieInkrementBezSumyNechaZostatok()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            DatabaseTests.Vloz(db, "dsUzav", "OsCislo", "T-UZ2", "RokUzav", 2024, "MesiacUzav", 3, "Pol6Uzav", "12:30")
            Dim u As New UzavOp(False)
            u.Init(db, False, "", "", False)
            ' Pol6Uzav is passed as an empty string, the drawing with no amount.
            Assert.True(u.UpdateRecordPreCerpanieInkrement(New Uzav With {.OsCislo = "T-UZ2", .RokUzav = 2024, .MesiacUzav = 3, .Pol6Uzav = ""}))
            Dim uzav As New CBaseClass
            uzav.Init(db, False)
            uzav.LoadData("SELECT Pol6Uzav FROM dsUzav WHERE OsCislo = 'T-UZ2'")
            ' The & "" makes a NULL column compare as an empty string, so a cleared balance fails
            ' the assert and throws no cast error.
            Assert.Equal("12:30", uzav.cisDataTable.Rows(0)("Pol6Uzav") & "")
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
