Imports CalriTro

''' <summary>
''' A working time's other allowances (frmDoby, gridInePripl) as the form keeps them: a row made by
''' DobaInepriplOp.CreateTableRow, saved to dsParam by UpdateInePripl and read back by
''' NacitajInePripl, against the SQL Server stand-in (stubs/start-db).
''' </summary>
Public Class DobaInepriplTests

    <Fact>
    Public Sub InyPriplatok_MinimumAMaximumOstanu()
        Dim gl As New CGlobalLibrary
        gl.Nastavenia = New CNastavenia
        With gl.Nastavenia.NastaveniaConn
            .Server = "127.0.0.1" : .Databaza = "SVYDO" : .DBUser = "sa" : .DBPassword = "svydo" : .WinAut = False
        End With
        Dim chyba As String = ""
        gl.OpenDBConnection(chyba, "20060511", True)
        Assert.Equal("", chyba)
        Dim db = gl.DBConnection
        Dim op As New DobaInepriplOp
        op.Init(db, False, "", "", False)
        Dim t = db.TransBegin()
        Try
            Dim tabulka As DataTable = Nothing
            DobaInepriplOp.VytvorTablePreInePripl(tabulka)
            Dim r = tabulka.NewRow
            op.CreateTableRow(New DobaInepripl With {.KodPrerus = "ZMEN", .PriplOd = #6:00:00 AM#, .PriplDo = #10:00:00 PM#,
                                                     .PriplMin = #12:30:00 AM#, .PriplMax = #2:00:00 AM#, .PriplVyhDen = "C",
                                                     .PriplTyp = "12345xx", .PriplZaok = "", .PriplPovPrest = ""}, r)
            tabulka.Rows.Add(r)
            Assert.True(op.UpdateInePripl("T-DOBA", tabulka))

            Dim nacitana As DataTable = Nothing
            op.NacitajInePripl("T-DOBA", nacitana)
            Assert.Equal(1, nacitana.Rows.Count)
            Dim p = CType(op.CreateCisObj(nacitana.Rows(0)), DobaInepripl)
            Assert.Equal("00:30", HMTime.FormatHHMM2(p.PriplMin))
            Assert.Equal("02:00", HMTime.FormatHHMM2(p.PriplMax))
            Assert.Equal("06:00", HMTime.FormatHHMM2(p.PriplOd))
            Assert.Equal("12345xx", p.PriplTyp)

            ' the "_" of shift "T_DOBA" is no wildcard: saving and loading it leave the rows of "T-DOBA" alone
            Assert.True(op.UpdateInePripl("T_DOBA", tabulka))
            nacitana = Nothing
            op.NacitajInePripl("T-DOBA", nacitana)
            Assert.Equal(1, nacitana.Rows.Count)
            nacitana = Nothing
            op.NacitajInePripl("T_DOBA", nacitana)
            Assert.Equal(1, nacitana.Rows.Count)

            ' ten rules of two break codes, stored in key order as SQL Server's key keeps them: they load by position
            Dim kluce = Enumerable.Range(1, 10).Select(Function(i) "XR_T-POR|" & If(i Mod 2 = 0, "DEN", "NOC") & "|" & i).OrderBy(Function(k) k, StringComparer.Ordinal)
            For Each k In kluce
                DatabaseTests.Vloz(db, "dsParam", "KodParam", k, "HodnotaParam", "06:00|22:00|00:00|00:00|C|1234567|")
            Next
            nacitana = Nothing
            op.NacitajInePripl("T-POR", nacitana)
            Assert.Equal(Enumerable.Range(1, 10), nacitana.Select().Select(Function(x) CInt(x("PC"))))
            Assert.Equal("NOC", nacitana.Rows(0)("KodPrerus"))
        Finally
            db.TransRollBack(t)
            db.CloseConnection()
        End Try
    End Sub

End Class
