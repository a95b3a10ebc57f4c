Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dochádzka > Hromadná korekcia odpracovanej doby (frmHromKorOdpr) behind the licence check, the
''' administrator logged in as frmLogin does it. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class HromKorOdprTests

    ' a calendar day without a work-time code gets an empty correction, not the time of the day
    ' before it
    <Fact>
    Public Sub DenBezDoby_NepreberaCasPredoslehoDna()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim piatok As New Date(2032, 6, 4), sobota As New Date(2032, 6, 5)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsKorekciaOdpr WHERE OsCislo = 'T-HK'")
                          Sql(gl, "DELETE FROM dsDobyKal WHERE KodKal = 'T-HK'")
                          Sql(gl, "DELETE FROM dsDoba WHERE KodDoba = 'T-HK8'")
                          Sql(gl, "DELETE FROM dsZamKal WHERE OsCislo = 'T-HK'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HK'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HK', 'Test', 'Korekcia', '2020-01-01', 0, 0, 0, 1)")
        Sql(gl, "INSERT INTO dsZamKal (OsCislo, KodKal, DatZamKalOd) VALUES ('T-HK', 'T-HK', '2032-01-01')")
        Sql(gl, "INSERT INTO dsDoba (KodDoba, NazovDoba, DennyFond) VALUES ('T-HK8', 'Osem hodín', '1899-12-30 08:00')")
        Sql(gl, "INSERT INTO dsDobyKal (KodKal, DatVRoku, KodDoba) VALUES ('T-HK', @p0, 'T-HK8')", piatok)
        Sql(gl, "INSERT INTO dsDobyKal (KodKal, DatVRoku, KodDoba) VALUES ('T-HK', @p0, '')", sobota)

        ' the message with the result waits for an answer: it is closed as soon as it shows
        Dim zatvor As New Timer With {.Interval = 200}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible AndAlso f.GetType.Name.Contains("MessageBox") Then f.Close()
                                    Next
                                End Sub
        Dim frm As New frmHromKorOdpr
        Try
            Assert.True(frm.Init())
            CType(Pole(frm, "opZam"), ControlLib.CARadioButton).rbChecked = True
            CType(Pole(frm, "eZam"), ControlLib.netEditBox).tbText = "T-HK"
            CType(Pole(frm, "eDatum"), ControlLib.netDateBox).DateValue = piatok
            CType(Pole(frm, "eDatumDo"), ControlLib.netDateBox).DateValue = sobota
            zatvor.Start()
            GetType(frmHromKorOdpr).GetMethod("frmHromKorOdpr_OnPotvrdClick", Skryte).Invoke(frm, New Object() {False})

            Dim op As New CalriTro.KorekciaOdprOp
            op.Init(gl.DBConnection, False, "OsCislo = 'T-HK'", "DatKorekcia", False)
            op.LoadData()
            Dim zapisane = op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) Format(r("DatKorekcia"), "d.M") & "=" & Format(r("OdprKorekcia"), "HH:mm"))
            Assert.Equal({"4.6=08:00", "5.6=00:00"}, zapisane.ToArray)
        Finally
            zatvor.Stop()
            frm.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
