Imports NorleRo

''' <summary>
''' Evidencia > Pracovné doby (frmDoby) behind the licence check, against the database stand-in.
''' </summary>
Public Class DobyTests

    ' A new schedule started while one with breaks is shown starts without those breaks, which its
    ' confirm would otherwise store under the new code.
    <Fact>
    Public Sub NovaDoba_ZacinaBezPrestavokZobrazenejDoby()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsParam WHERE KodParam = 'XPA_T-DP'")
        Sql(gl, "DELETE FROM dsDoba WHERE KodDoba = 'T-DP'")
        Sql(gl, "INSERT INTO dsDoba (KodDoba, NazovDoba, TypDoba, NocnaAN) VALUES ('T-DP', 'S prestávkami', 'P', 0)")
        Sql(gl, "INSERT INTO dsParam (KodParam, HodnotaParam) VALUES ('XPA_T-DP', '0:30-12:00-12:30')")
        Dim f As New frmDoby
        f.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia
        f.WhereString = "KodDoba = 'T-DP'"
        Try
            Assert.True(f.Init())
            Dim pauzy = CType(Pole(f, "mTablePauzy"), DataTable)
            Assert.Equal(1, pauzy.Rows.Count)
            CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet).VlozitClick()
            Assert.Equal(0, pauzy.Rows.Count)
        Finally
            GetType(frmDoby).GetMethod("FrmTransRollBack", Skryte).Invoke(f, Nothing)
            f.Dispose()
            Sql(gl, "DELETE FROM dsParam WHERE KodParam = 'XPA_T-DP'")
            Sql(gl, "DELETE FROM dsDoba WHERE KodDoba = 'T-DP'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
