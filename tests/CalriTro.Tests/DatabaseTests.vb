Imports CalriTro

''' <summary>
''' CalriTro's database jobs against the SVYDO database of database/schema.sql, served by the SQL
''' Server stand-in (stubs/start-db starts it before the tests).
''' </summary>
Public Class DatabaseTests

    ' the connection settings as the login form fills them (Pwd in SvydoDB.xml needs the real key), then OpenDBConnection
    Private Shared Function Pripoj(Optional heslo As String = "svydo") As CGlobalLibrary
        Dim gl As New CGlobalLibrary
        gl.Nastavenia = New CNastavenia
        gl.Nastavenia.NastaveniaConn.Server = "127.0.0.1"
        gl.Nastavenia.NastaveniaConn.Databaza = "SVYDO"
        gl.Nastavenia.NastaveniaConn.DBUser = "sa"
        gl.Nastavenia.NastaveniaConn.DBPassword = heslo
        gl.Nastavenia.NastaveniaConn.WinAut = False
        Dim chyba As String = ""
        gl.OpenDBConnection(chyba, "20060511", True)
        If heslo = "svydo" Then Assert.Equal("", chyba) Else Assert.Contains("Login failed", chyba)
        Return gl
    End Function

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
        gl.DBConnection.CloseConnection()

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
        Assert.True(op.InsertRecord(a, id))
        Assert.True(id > 0)

        Dim dt = Absencia(gl, "IDAbsen = " & id)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("IDAbsen", dt.Columns(0).ColumnName)
        Dim nacitana = CType(op.CreateCisObj(dt.Rows(0)), Absencia)
        Assert.Equal(#3/5/2024#, nacitana.DatumAbsen)
        Assert.Equal(New DateTime(1899, 12, 30, 8, 30, 0), nacitana.CasAbsen)
        Assert.Equal("lekár", nacitana.PoznamkaAbsen)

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

    <Fact>
    Public Sub Transakcia_RollbackASavepointVratiaZmeny()
        Dim gl = Pripoj()
        Dim db = gl.DBConnection
        Dim op As New AbsenciaOp
        op.Init(db)
        Dim t = db.TransBegin()
        Dim id1, id2 As Integer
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
        gl.NacitajDBNastavenia2()
        ' dsVstupFoto is in the schema, dsVstup.Foto is not: that probe must fail
        Assert.True(gl.Nastavenia.DB_Foto)
        Assert.False(gl.Nastavenia.DB_Foto2)
        Assert.True(gl.Nastavenia.DB_ElZiadosti2)
        gl.DBConnection.CloseConnection()
    End Sub

End Class
