Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Dialogs of Evidencia > Zamestnanci behind the licence check, the administrator logged in as
''' frmLogin does it. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class ZamestnanciDialogyTests

    ' a message that waits for an answer is closed as soon as it shows
    Friend Shared Function ZatvaracSprav() As Timer
        Dim zatvor As New Timer With {.Interval = 200}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible AndAlso f.GetType.Name.Contains("MessageBox") Then f.Close()
                                    Next
                                End Sub
        zatvor.Start()
        Return zatvor
    End Function

    Private Shared Function Potvrd(ByVal frm As Object) As Boolean
        Dim args As Object() = {True}
        frm.GetType.GetMethod(frm.GetType.Name & "_OnPotvrdClick", Spustenie.Skryte).Invoke(frm, args)
        Return CBool(args(0))
    End Function

    ' Hromadná oprava: "Dopracovanie fondu nadčasom - Zrušiť" turns the fill-up (tolerance -1) off.
    <Fact>
    Public Sub HromadnaOprava_ZrusenieDopracovaniaFonduVypnePrepinac()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-OPR1'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN, Tolerancia) VALUES ('T-OPR1', 'Test', 'Oprava', '2020-01-01', 0, 0, 0, 1, -1)")
        Dim frm As New frmZamestnanciOprava
        Try
            frm.ZoznamZamestnancov = New ArrayList From {"T-OPR1"}
            Assert.True(frm.Init())
            CType(Pole(frm, "chkDopracFondNadcas"), CheckBox).Checked = True
            CType(Pole(frm, "opDopracFondNadcasDeakt"), ControlLib.CARadioButton).rbChecked = True
            Assert.True(Potvrd(frm))

            Dim op As New CalriTro.ZamestnanecOp
            op.Init(gl.DBConnection, False, "OsCislo = 'T-OPR1'", "", False)
            op.LoadData()
            Assert.Equal(0, CInt(op.cisDataTable.Rows(0)("Tolerancia")))
        Finally
            frm.Dispose()
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-OPR1'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Ukončenie prerušenia: a new row starts with an empty duration, and confirming it empty keeps
    ' the dialog open instead of failing.
    <Fact>
    Public Sub UkonceniePrerusenia_PrazdneTrvanieNepotvrdi()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim frm As New frmZamestnanciPrerusKon
        Dim zatvor = ZatvaracSprav()
        Try
            frm.ZamPrerusKoniec = New CalriTro.ZamPrerusKon
            frm.modFrm = CGlobalFrm.eModFormulara.modNovy
            Assert.True(frm.Init())
            Dim trvanie = CType(Pole(frm, "eTrvanie"), ControlLib.netEditBox)
            Assert.Equal("", trvanie.tbText)
            CType(Pole(frm, "ePrerus"), ControlLib.netEditBox).tbText = "DOV"
            Assert.False(Potvrd(frm))
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
        Finally
            zatvor.Stop()
            frm.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Výber zamestnanca: confirming an empty list keeps the dialog open instead of failing.
    <Fact>
    Public Sub VyberZamestnanca_PrazdnyZoznamNepotvrdi()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim frm As New frmZamestnanciVyber
        Try
            Assert.True(frm.Init())
            CType(Pole(frm, "eKodOrg"), ControlLib.netEditBox).tbText = "T-ZIADNY"
            GetType(frmZamestnanciVyber).GetMethod("NacitajZamestnancov", Spustenie.Skryte).Invoke(frm, Nothing)
            Assert.False(Potvrd(frm))
            Assert.Null(frm.OsCislo)
        Finally
            frm.Dispose()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Import plánu fondov (SOFTIP): a line with a wrong count of fields, or a fund that is no number,
    ' keeps the dialog open, its buttons usable, and the stored plan as it was.
    <Fact>
    Public Sub ImportPlanuSoftip_ChybnyRiadokNepotvrdi()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim subor As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(subor, "T-PL1|Test|2030" & vbCrLf)
        Dim frm As New frmZamPlanImportSoftip
        Dim zatvor = ZatvaracSprav()
        Try
            CType(Pole(frm, "eSubor"), TextBox).Text = subor
            Assert.False(Potvrd(frm))
            Assert.True(frm.ButtonOK.Enabled AndAlso frm.ButtonZrusit.Enabled)

            ' a fund that is no number stops the import before any month is deleted or written
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-PL2'")
            Sql(gl, "DELETE FROM dsZamPlan WHERE OsCislo = 'T-PL2'")
            Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-PL2', 'Test', 'Plan', '2020-01-01', 0, 0, 0, 1)")
            Sql(gl, "INSERT INTO dsZamPlan (OsCislo, PlanZamMesiac, PlanZamRok, PlanZamFond) VALUES ('T-PL2', 1, 2030, '160:00')")
            IO.File.WriteAllText(subor, "T-PL2|Test|2030|168|||||||||||" & vbCrLf & "T-PL2|Test|2030|abc|||||||||||" & vbCrLf)
            Assert.False(Potvrd(frm))
            Dim op As New CalriTro.ZamPlanOp
            op.Init(gl.DBConnection, False, "OsCislo = 'T-PL2'", "", False)
            op.LoadData()
            Assert.Equal("160:00", op.cisDataTable.Rows(0)("PlanZamFond") & "")
        Finally
            zatvor.Stop()
            frm.Dispose()
            IO.File.Delete(subor)
            Sql(gl, "DELETE FROM dsZamPlan WHERE OsCislo = 'T-PL2'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-PL2'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
