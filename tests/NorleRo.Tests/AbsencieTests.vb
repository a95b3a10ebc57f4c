Imports NorleRo
Imports System.Reflection

''' <summary>
''' Evidencia > Absencie (frmAbsencie) behind the licence check, the administrator logged in as
''' frmLogin does it. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class AbsencieTests

    ' an absence saved, then the form closed while another form's transaction is open on the shared
    ' connection: closing leaves that transaction's work alone
    <Fact>
    Public Sub UlozenieAZatvorenie_NevratiCuduTransakciu()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim den As New Date(2032, 6, 7)
        Sql(gl, "DELETE FROM dsAbsencia WHERE OsCislo = 'T-AB'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-AB'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-AB', 'Test', 'Absencia', '2020-01-01', 0, 0, 0, 1)")

        Dim f As New frmAbsencie With {.OsCislo = "T-AB", .Datum = den, .ModFormulara = ControlLib.eBrowseDetailMod.modEditacia}
        Try
            Assert.True(f.Init())
            f.Show()
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            grid.VlozitClick()
            CType(Pole(f, "eZam"), ControlLib.netEditBox).tbText = "T-AB"
            CType(Pole(f, "eDatumAbsen"), ControlLib.netDateBox).DateValue = den
            CType(Pole(f, "eCasAbsen"), ControlLib.netTimeBox).TimeValue = #8:00:00 AM#
            GetType(ControlLib.netBrowseDet).GetMethod("PotvrditClick", Skryte).Invoke(grid, Nothing)

            ' another form's edit, still open when this form closes
            Dim trans As Integer = gl.DBConnection.TransBegin()
            Dim op As New CalriTro.AbsenciaOp
            op.Init(gl.DBConnection, False, "", "", False)
            op.InsertRecord(New CalriTro.Absencia With {.OsCislo = "T-AB", .DatumAbsen = den, .CasAbsen = #2:00:00 PM#, .PoznamkaAbsen = "iný formulár"}, 0)
            f.Close()
            gl.DBConnection.TransCommit(trans)

            op.LoadData("SELECT * FROM dsAbsencia WHERE OsCislo = 'T-AB' ORDER BY CasAbsen")
            Assert.Equal({"08:00", "14:00"}, op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) Format(r("CasAbsen"), "HH:mm")).ToArray)
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsAbsencia WHERE OsCislo = 'T-AB'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-AB'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
