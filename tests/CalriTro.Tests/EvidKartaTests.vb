Imports CalriTro

''' <summary>
''' The save of the personnel card (frmZamEvidKarta's OK) through its Op classes, against the SQL
''' Server stand-in (stubs/start-db): each item through ZamInePolOp.DeleteInsertRecord, whose
''' DELETE names no FROM as T-SQL allows, and the table rows through ZamIneGriOp.
''' </summary>
Public Class EvidKartaTests

    <Fact>
    Public Sub ZamEvidKarta_PolozkaARiadkyTabulky()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            ' an item saved twice keeps the one row of the second save
            Dim pol As New ZamInePolOp
            pol.Init(db, False, "OsCislo = 'T-EK1' AND ZamInePolKod = 'T-VZD'")
            For Each h In {"Stredoškolské", "Vysokoškolské"}
                Assert.True(pol.DeleteInsertRecord(New ZamInePol With {.ZamInePolKod = "T-VZD", .OsCislo = "T-EK1", .ZamInePolHodnota = h, .ZamInePolEvidDC = Now, .ZamInePolEvidZam = "Admin"}))
            Next
            pol.LoadData()
            Assert.Equal({"Vysokoškolské"}, pol.cisDataTable.Select().Select(Function(r) CStr(r("ZamInePolHodnota"))).ToArray())

            ' the item deleted for one employee stays with another employee
            Assert.True(pol.DeleteInsertRecord(New ZamInePol With {.ZamInePolKod = "T-VZD", .OsCislo = "T-EK2", .ZamInePolHodnota = "Základné", .ZamInePolEvidDC = Now, .ZamInePolEvidZam = "Admin"}))
            Assert.True(pol.DeleteRecord(pol.CreateCisObj(pol.cisDataTable.Rows(0))))
            pol.WhereString = "ZamInePolKod = 'T-VZD'"
            pol.Refresh()
            Assert.Equal({"T-EK2"}, pol.cisDataTable.Select().Select(Function(r) CStr(r("OsCislo"))).ToArray())

            ' an item stored with no date, loaded and saved again, stays with no date
            DatabaseTests.Vloz(db, "dsZamInePol", "ZamInePolKod", "T-POZ", "OsCislo", "T-EK1", "ZamInePolHodnota", "Vodič")
            pol.WhereString = "ZamInePolKod = 'T-POZ'"
            pol.Refresh()
            Dim bezDatumu = CType(pol.CreateCisObj(pol.cisDataTable.Rows(0)), ZamInePol)
            Assert.True(pol.UpdateRecord(bezDatumu))
            Assert.True(pol.DeleteInsertRecord(bezDatumu))
            pol.Refresh()
            Assert.Equal(DBNull.Value, pol.cisDataTable.Rows(0)("ZamInePolEvidDC"))

            ' two rows of the card's table, beside another employee's row of the same code
            Dim gri As New ZamIneGriOp
            gri.Init(db, False, "ZamIneGriKod = 'T-KURZ'", "ZamIneGriID")
            Dim idy As New List(Of Integer)
            For Each r In {({"T-EK1", "Zváranie", "2026"}), ({"T-EK1", "Prvá pomoc", "2025"}), ({"T-EK2", "BOZP", "2024"})}
                Dim id As Integer
                Assert.True(gri.InsertRecord(New ZamIneGri With {.ZamIneGriKod = "T-KURZ", .OsCislo = r(0), .ZamIneGriHodnota1 = r(1), .ZamIneGriObd = r(2),
                                                                  .ZamIneGriFileName = "", .ZamIneGriEvidDC = Now, .ZamIneGriDatumPoradie = Now}, id))
                idy.Add(id)
            Next
            gri.LoadData()
            Assert.Equal(idy, gri.cisDataTable.Select().Select(Function(r) CInt(r("ZamIneGriID"))).ToList())

            ' a row deleted on the card leaves the card's other row and the other employee's
            Assert.True(gri.DeleteRecord(gri.CreateCisObj(gri.cisDataTable.Rows(1))))
            gri.Refresh()
            Assert.Equal({"Zváranie", "BOZP"}, gri.cisDataTable.Select().Select(Function(r) CStr(r("ZamIneGriHodnota1"))).ToArray())
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

    ' a row of the card's table saved twice with no period (stored NULL) is replaced, not doubled
    <Fact>
    Public Sub ZamIneGri_RiadokBezObdobiaSaNahradi()
        Dim gl = DatabaseTests.Pripoj()
        Dim db = gl.DBConnection
        Dim t = db.TransBegin()
        Try
            Dim gri As New ZamIneGriOp
            gri.Init(db, False, "ZamIneGriKod = 'T-KURZ' AND OsCislo = 'T-EK3'")
            For Each h In {"Zváranie", "BOZP"}
                Assert.True(gri.DeleteInsertRecordRiadok(New ZamIneGri With {.ZamIneGriKod = "T-KURZ", .OsCislo = "T-EK3", .ZamIneGriHodnota1 = h, .ZamIneGriObd = "",
                                                                              .ZamIneGriEvidDC = Now, .ZamIneGriDatumPoradie = Now}, 0))
            Next
            gri.LoadData()
            Assert.Equal({"BOZP"}, gri.cisDataTable.Select().Select(Function(r) CStr(r("ZamIneGriHodnota1"))).ToArray())
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
