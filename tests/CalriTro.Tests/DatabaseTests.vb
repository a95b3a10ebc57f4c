' Runs CalriTro's connection, record, transaction, settings and attendance-evaluation jobs against
' a live SVYDO database. Pripoj builds the connection settings and opens the connection; each test
' then works through gl.DBConnection and closes it at the end. Most tests that write rows begin a
' transaction first and roll it back, so their rows, inserted by the operation classes or by Vloz,
' do not stay in the database; the first AbsenciaOp test deletes its own row instead. Absencia
' reloads rows through a fresh AbsenciaOp and a WHERE text to check what actually reached the
' tables.
Imports CalriTro

''' <summary>
''' CalriTro's database jobs against the SVYDO database of database/schema.sql, served by the SQL
''' Server stand-in (stubs/start-db starts it before the tests).
''' </summary>
Public Class DatabaseTests

    ' the connection settings as the login form fills them, then OpenDBConnection
    Friend Shared Function Pripoj(Optional heslo As String = "svydo") As CGlobalLibrary
        ' The password decides what must happen. The default "svydo" must leave an empty error
        ' text, and any other must give text containing "Login failed". The library is returned
        ' either way, so a caller can inspect DBConnection after a failed login too.
        Dim gl As New CGlobalLibrary
        gl.Nastavenia = New CNastavenia
        gl.Nastavenia.NastaveniaConn.Server = "127.0.0.1"
        gl.Nastavenia.NastaveniaConn.Databaza = "SVYDO"
        gl.Nastavenia.NastaveniaConn.DBUser = "sa"
        gl.Nastavenia.NastaveniaConn.DBPassword = heslo
        gl.Nastavenia.NastaveniaConn.WinAut = False
        Dim chyba As String = ""
        ' Failure is judged from the text OpenDBConnection leaves in chyba, not from an exception.
        gl.OpenDBConnection(chyba, "20060511", True)
        If heslo = "svydo" Then Assert.Equal("", chyba) Else Assert.Contains("Login failed", chyba)
        Return gl
    End Function

    ''' <summary>
    ''' A separate AbsenciaOp reads the rows, so the check sees the database and not the state of
    ''' the operation object that wrote them.
    ''' </summary>
    Private Shared Function Absencia(gl As CGlobalLibrary, where As String) As DataTable
        Dim op As New AbsenciaOp
        op.Init(gl.DBConnection, False, where)
        op.LoadData()
        Return op.cisDataTable
    End Function

    <Fact>
    Public Sub Pripojenie_ZNastaveniZleHesloZlyha()
        Dim gl = Pripoj()
        Assert.Equal(ConnectionState.Open, gl.DBConnection.DBConnMSS.State)
        ' a failed local connection (frmOSObjednavanie's) leaves the main one open and in place
        gl.Nastavenia.NastaveniaConn.DBPassword = "zle"
        Assert.Null(gl.OpenLocalDBConnection("", "20060511"))
        Assert.Equal(ConnectionState.Open, gl.DBConnection.DBConnMSS.State)
        gl.DBConnection.CloseConnection()

        ' A new library with the wrong password; after the failed login its DBConnection must be
        ' Nothing.
        Dim zle = Pripoj("zle")
        Assert.Null(zle.DBConnection)
    End Sub

    <Fact>
    Public Sub AbsenciaOp_VlozNacitajZmenZmaz()
        Dim gl = Pripoj()
        Dim op As New AbsenciaOp
        op.Init(gl.DBConnection)
        Dim a As New Absencia With {.OsCislo = "T-DB1", .DatumAbsen = #3/5/2024#, .CasAbsen = #8:30:00 AM#, .PoznamkaAbsen = "lekár"}
        Dim id As Integer
        ' InsertRecord reports success and returns the new key through id.
        Assert.True(op.InsertRecord(a, id))
        Assert.True(id > 0)

        Dim dt = Absencia(gl, "IDAbsen = " & id)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("IDAbsen", dt.Columns(0).ColumnName)
        Dim nacitana = CType(op.CreateCisObj(dt.Rows(0)), Absencia)
        Assert.Equal(#3/5/2024#, nacitana.DatumAbsen)
        ' The time-only value comes back on 30 Dec 1899, the base date of stored times. That is
        ' why the later tests build every time with cas on that date.
        Assert.Equal(New DateTime(1899, 12, 30, 8, 30, 0), nacitana.CasAbsen)
        Assert.Equal("lekár", nacitana.PoznamkaAbsen)

        ' An empty note is saved as NULL, so the reread column holds DBNull.Value, not "".
        nacitana.PoznamkaAbsen = ""
        Assert.True(op.UpdateRecord(nacitana))
        Assert.Equal(DBNull.Value, Absencia(gl, "IDAbsen = " & id).Rows(0)("PoznamkaAbsen"))

        ' the class query: isnull, + and rtrim/ltrim over a LEFT JOIN
        Dim op2 As New AbsenciaOp(True)
        op2.Init(gl.DBConnection)
        op2.LoadData(op2.SQLOp & " WHERE IDAbsen = " & id)
        Assert.Equal("", op2.cisDataTable.Rows(0)("PriezviskoMeno"))

        Assert.True(op.DeleteRecord(nacitana))
        Assert.Equal(0, Absencia(gl, "IDAbsen = " & id).Rows.Count)
        gl.DBConnection.CloseConnection()
    End Sub

    ' the check before a save, with the parameterless AbsenciaOp as dochzam.vb builds it
    <Fact>
    Public Sub AbsenciaOp_KontrolaZmenyBezParametra()
        Dim gl = Pripoj()
        Dim db = gl.DBConnection
        Dim op As New AbsenciaOp
        op.Init(db)
        ' The insert runs inside this transaction, so the rollback in Finally removes it even when
        ' an assertion fails.
        Dim t = db.TransBegin()
        Try
            Dim a As New Absencia With {.OsCislo = "T-DB3", .DatumAbsen = #3/8/2024#, .CasAbsen = New DateTime(1899, 12, 30, 8, 0, 0)}
            Dim id As Integer
            Assert.True(op.InsertRecord(a, id))
            ' The object gets the stored key, and the check expects 0 for a record just inserted
            ' and not altered since.
            a.IDAbsen = id
            Assert.Equal(0, op.ChangedObject(a))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    <Fact>
    Public Sub Transakcia_RollbackASavepointVratiaZmeny()
        Dim gl = Pripoj()
        Dim db = gl.DBConnection
        Dim op As New AbsenciaOp
        op.Init(db)
        Dim t = db.TransBegin()
        Dim id1, id2 As Integer
        ' Trace: id1 goes in, savepoint "pred" is set, then id2 goes in. The lock on a nonexistent
        ' column throws. Rolling back to "pred" drops only id2, so one T-DB2 row remains, and it
        ' can still be locked. The full rollback then leaves none.
        op.InsertRecord(New Absencia With {.OsCislo = "T-DB2", .DatumAbsen = #3/6/2024#, .CasAbsen = #9:00:00 AM#}, id1)
        Assert.True(db.TransSave("pred"))
        op.InsertRecord(New Absencia With {.OsCislo = "T-DB2", .DatumAbsen = #3/7/2024#, .CasAbsen = #9:00:00 AM#}, id2)
        ' a failed statement leaves the transaction usable, as on SQL Server
        Assert.ThrowsAny(Of Exception)(Sub() db.LockRecord("dsAbsencia", "Neexistuje = 1"))
        Assert.True(db.TransRollBackToSave("pred"))
        Assert.Equal(1, db.LockRecordCount("dsAbsencia", "OsCislo = 'T-DB2'"))
        Assert.True(db.LockRecord("dsAbsencia", "IDAbsen = " & id1))
        Assert.True(db.TransRollBack(t))
        Assert.Equal(0, Absencia(gl, "OsCislo = 'T-DB2'").Rows.Count)
        db.CloseConnection()
    End Sub

    <Fact>
    Public Sub NacitajDBNastavenia_ProbyChybajucehoStlpcaATabulky()
        Dim gl = Pripoj()
        ' The probes depend on the schema: the dsVstupFoto table exists, giving DB_Foto True,
        ' while the Foto column of dsVstup does not, giving DB_Foto2 False.
        gl.NacitajDBNastavenia2()
        ' dsVstupFoto is in the schema, dsVstup.Foto is not: that probe must fail
        Assert.True(gl.Nastavenia.DB_Foto)
        Assert.False(gl.Nastavenia.DB_Foto2)
        Assert.True(gl.Nastavenia.DB_ElZiadosti2)
        gl.DBConnection.CloseConnection()
    End Sub

    ' a company setting written by WriteDBParam, its value then replaced through ParamOp.UpdateRecord and read by ReadDBParam
    <Fact>
    Public Sub ParamOp_ZapisZmenaNacitanie()
        Dim gl = Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            ' WriteDBParam stores "08:00". UpdateRecord, keyed by KodParam, replaces it with
            ' "09:00", which ReadDBParam must then return through hodnota.
            Assert.True(gl.WriteDBParam("T-PAR", "08:00"))
            Dim op As New ParamOp
            op.Init(db, False, "", "", False)
            Assert.True(op.UpdateRecord(New Param With {.KodParam = "T-PAR", .HodnotaParam = "09:00"}))
            Dim hodnota As String = ""
            gl.ReadDBParam("T-PAR", hodnota)
            Assert.Equal("09:00", hodnota)
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' a row of the test's own, its values as parameters, inside the connection's transaction
    Friend Shared Sub Vloz(db As CDBConnection, tabulka As String, ParamArray stlpceHodnoty() As Object)
        ' stlpceHodnoty alternates column name and value, so it must hold an even number of items.
        ' Names go into the SQL text, and values go in as parameters named after their column.
        Dim stlpce As New List(Of String)
        ' The command is given the connection's open transaction, so its rows join that
        ' transaction and vanish with the test's rollback.
        Dim cmd As New SqlClient.SqlCommand("", db.DBConnMSS, db.DBTransMSS)
        For i = 0 To stlpceHodnoty.Length - 1 Step 2
            stlpce.Add(stlpceHodnoty(i))
            cmd.Parameters.AddWithValue("@" & stlpceHodnoty(i), stlpceHodnoty(i + 1))
        Next
        ' For example, Vloz(db, "dsKalendar", "KodKal", "T-KAL", "NazovKal", "Test") runs INSERT
        ' INTO dsKalendar (KodKal, NazovKal) VALUES (@KodKal, @NazovKal).
        cmd.CommandText = "INSERT INTO " & tabulka & " (" & String.Join(", ", stlpce) & ") VALUES (@" & String.Join(", @", stlpce) & ")"
        cmd.ExecuteNonQuery()
    End Sub

    ' the evaluation job as 004's EmployeeAttendancePage.Spracuj and 005's frmDochZam call it: one day of one employee
    <Fact>
    Public Sub DochZam_SpracujDochadzkuZamZaDen()
        Dim gl = Pripoj()
        gl.NacitajDBNastavenia()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim den = #3/5/2024#
            Dim cas = Function(h As Integer, m As Integer) New DateTime(1899, 12, 30, h, m, 0)
            ' Three interruption codes: IN with PrichodAN True, and T-OUT and T-LEK with False.
            ' Only T-LEK has TypPrerus "1" and PracDoba "0".
            For Each p In {({"IN", "Príchod", True, "0", ""}), ({"T-OUT", "Odchod", False, "0", ""}), ({"T-LEK", "Lekár", False, "1", "0"})}
                Vloz(db, "dsPrerusenie", "KodPrerus", p(0), "NazovPrerus", p(1), "SkratkaPrerus", p(0), "PrichodAN", p(2), "TypPrerus", p(3), "PracDoba", p(4),
                     "PrioritaAN", False, "CelodenneAN", False, "PoradCislo", 1, "PrerusTerm", False)
            Next
            Vloz(db, "dsZamestnanec", "OsCislo", "T-DZ1", "Meno", "Jana", "Priezvisko", "Testová", "DatNastup", #1/1/2020#, "SledNadcasAN", False,
                 "Tolerancia", 0, "AktivnyAN", True, "AutDoplnanie", "0", "DovolenkaNarok", 25, "DovolenkaNarokMinRok", 0)
            Vloz(db, "dsKalendar", "KodKal", "T-KAL", "NazovKal", "Test", "DatPlatKalOd", #1/1/2024#, "PrioritaKalAN", False, "DlzkaCelodenne", cas(8, 0))
            Vloz(db, "dsDoba", "TypDoba", "P", "KodDoba", "T-R", "NazovDoba", "Ranná", "CasMoznyOd", cas(5, 0), "CasMoznyDo", cas(20, 0),
                 "CasPritOd", cas(7, 0), "CasPritDo", cas(15, 30), "DennyFond", cas(8, 0), "NocnaAN", False)
            Vloz(db, "dsDobyKal", "DatVRoku", den, "KodKal", "T-KAL", "KodDoba", "T-R")
            Vloz(db, "dsZamKal", "KodKal", "T-KAL", "OsCislo", "T-DZ1", "DatZamKalOd", #1/1/2024#)
            ' The day's passes: IN at 6:55, T-LEK at 9:00, IN at 10:30 and T-OUT at 15:40.
            For Each v In {({6, 55, "IN"}), ({9, 0, "T-LEK"}), ({10, 30, "IN"}), ({15, 40, "T-OUT"})}
                Vloz(db, "dsVstup", "OsCislo", "T-DZ1", "KartaZam", "77", "KodSposobSnim", "T", "VstupDat", den, "VstupCas", cas(v(0), v(1)), "Prerusenie", v(2))
            Next

            Dim zamOp As New ZamestnanecOp
            zamOp.Nastavenia = gl.Nastavenia
            zamOp.Init(db, True, "OsCislo='T-DZ1'", "", False)
            zamOp.LoadData()
            ' The job covers one employee over one day; AktualnyCas lies after that day.
            Dim dz As New DochZam With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AktualnyCas = #3/10/2024#, .ObdobieOd = den, .ObdobieDo = den,
                                        .SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam, .Zam = "T-DZ1", .OrgUtvar = ""}
            Dim chyby As New List(Of String)
            ' Every exception or message lands in chyby, which must stay empty after processing.
            AddHandler dz.OnMessageException, Sub(e) chyby.Add(e.ToString())
            AddHandler dz.OnShowMessage, Sub(m) chyby.Add(m)
            dz.InitA()
            Assert.True(dz.InitB())
            For Each zz As Zamestnanec In zamOp.Data()
                Assert.True(dz.SpracujDochadzkuZam(den, den, zz, False))
            Next
            Assert.Empty(chyby)

            ' 7:00-9:00 and 10:30-15:30 inside the shift; the unpaid doctor's visit is short of the 8:00 fund
            Dim d = dz.TableDennyPrehlad.Rows(0)
            ' Trace: arrival 6:55 counts from 7:00 and departure 15:40 counts to 15:30. That gives
            ' 2:00 plus 5:00, so 7:00 worked. The visit 9:00-10:30 is 1:30. Against the 8:00 fund,
            ' PM is -1:00.
            Assert.Equal({"06:55", "15:40", "07:00", "01:30", "-01:00"}, {d("Prichod"), d("Odchod"), d("T-OUT"), d("T-LEK"), d("PM")})
            Assert.Equal("07:00", dz.TableSumarDoch.Rows(0)("OdpracovaneSum"))
            Dim lek = dz.TableSumarPrer.Select("KodPrerus='T-LEK'")(0)
            ' The 1:30 visit over the 8:00 daily length is 0.1875 days, compared here as "0.19".
            Assert.Equal({"01:30", "0.19"}, {lek("SumarPrerus"), CDec(lek("SumarPrerusDni")).ToString(Globalization.CultureInfo.InvariantCulture)})
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' automatic fill (AutDoplnanie "2", arrival and departure shown as by default) on a weekday with no shift whose fund comes from a fund correction
    <Fact>
    Public Sub DochZam_AutomatickeDoplnenieDnaBezDoby()
        Dim gl = Pripoj()
        gl.NacitajDBNastavenia()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim den = #3/5/2024#
            Dim cas = Function(h As Integer, m As Integer) New DateTime(1899, 12, 30, h, m, 0)
            For Each p In {({"IN", "Príchod", True}), ({"T-OUT", "Odchod", False})}
                Vloz(db, "dsPrerusenie", "KodPrerus", p(0), "NazovPrerus", p(1), "SkratkaPrerus", p(0), "PrichodAN", p(2), "TypPrerus", "0", "PracDoba", "",
                     "PrioritaAN", False, "CelodenneAN", False, "PoradCislo", 1, "PrerusTerm", False)
            Next
            Vloz(db, "dsZamestnanec", "OsCislo", "T-DZ2", "Meno", "Jana", "Priezvisko", "Testová", "DatNastup", #1/1/2020#, "SledNadcasAN", False,
                 "Tolerancia", 0, "AktivnyAN", True, "AutDoplnanie", "2", "DovolenkaNarok", 25, "DovolenkaNarokMinRok", 0)
            Vloz(db, "dsKalendar", "KodKal", "T-KAL", "NazovKal", "Test", "DatPlatKalOd", #1/1/2024#, "PrioritaKalAN", False, "DlzkaCelodenne", cas(8, 0))
            Vloz(db, "dsZamKal", "KodKal", "T-KAL", "OsCislo", "T-DZ2", "DatZamKalOd", #1/1/2024#)
            ' No dsDobyKal row exists for this day. Its 8:00 fund comes only from this "FO"
            ' correction, which AutDoplnanie "2" must fill as 8:00 worked.
            Vloz(db, "dsKorekciaPripl", "OsCislo", "T-DZ2", "DatKorekciaPripl", den, "KorekciaPripl", cas(8, 0), "TypKorekciaPripl", "FO", "ZmenaKorekciaPripl", "Admin")

            Dim zamOp As New ZamestnanecOp
            zamOp.Nastavenia = gl.Nastavenia
            zamOp.Init(db, True, "OsCislo='T-DZ2'", "", False)
            zamOp.LoadData()
            Dim dz As New DochZam With {.GlobalLibX = gl, .DBConn = db, .Nastavenia = gl.Nastavenia, .AktualnyCas = #3/10/2024#, .ObdobieOd = den, .ObdobieDo = den,
                                        .SpracovaniePodla = CGlobalLibrary.eSpracovaniePodla.eJedenZam, .Zam = "T-DZ2", .OrgUtvar = ""}
            Dim chyby As New List(Of String)
            AddHandler dz.OnMessageException, Sub(e) chyby.Add(e.ToString())
            dz.InitA()
            Assert.True(dz.InitB())
            Assert.True(dz.SpracujDochadzkuZam(den, den, CType(zamOp.Data()(0), Zamestnanec), False))
            Assert.Empty(chyby)
            Assert.Equal("08:00", dz.TableSumarDoch.Rows(0)("OdpracovaneSum"))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' frmPlanCD's day table for a planned absence: one row per day, both ends included
    <Fact>
    Public Sub VstupPlanCDOp_InitShowTableDenNaRiadok()
        Dim gl = Pripoj()
        Try
            Dim op As New VstupPlanCDOp
            op.Init(gl.DBConnection, False, "", "", False)
            Dim tab As DataTable = Nothing
            ' The table comes back through tab. Its dates are compared in row order, 4 through 8
            ' March, both ends included.
            Assert.True(op.InitShowTable("T-PL1", #3/4/2024#, #3/8/2024#, tab))
            Assert.Equal({#3/4/2024#, #3/5/2024#, #3/6/2024#, #3/7/2024#, #3/8/2024#}, tab.Select().Select(Function(r) CDate(r("DatVRoku"))).ToArray())
        Finally
            ' Closing sits in Finally, so the connection closes even when an assertion fails.
            gl.DBConnection.CloseConnection()
        End Try
    End Sub

End Class
