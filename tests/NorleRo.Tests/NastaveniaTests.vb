Imports NorleRo

''' <summary>
''' Servis > Nastavenia (frmNastavenia) behind the licence check, the administrator logged in as
''' frmLogin does it. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class NastaveniaTests

    ' the PAM page lists the interruptions that have a PAM code, and not those whose code is empty
    <Fact>
    Public Sub PAM_ZoznamLenPreruseniaSKodomPAM()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus IN ('T-PA', 'T-PB')")
        Sql(gl, "INSERT INTO dsPrerusenie (KodPrerus, NazovPrerus, KodPAM) VALUES ('T-PA', 'S kódom', 'P1')")
        Sql(gl, "INSERT INTO dsPrerusenie (KodPrerus, NazovPrerus, KodPAM) VALUES ('T-PB', 'Bez kódu', '')")
        Dim frm As New frmNastavenia
        Try
            Assert.True(frm.Init())
            Dim tab = CType(Pole(frm, "mTablePAM"), DataTable)
            Assert.Single(tab.Select("KodPrerus = 'T-PA'"))
            Assert.Empty(tab.Select("KodPrerus = 'T-PB'"))
        Finally
            frm.Dispose()
            Sql(gl, "DELETE FROM dsPrerusenie WHERE KodPrerus IN ('T-PA', 'T-PB')")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
