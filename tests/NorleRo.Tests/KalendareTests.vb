Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Evidencia > Kalendáre behind the licence check, against the database stand-in: the plan of the
''' funds (frmKalendarePlanFondu) and the generation of a calendar's days (frmKalGen with
''' frmKalGenInterval). Needs a screen (xvfb-run).
''' </summary>
Public Class KalendareTests

    ' any message that shows is noted and closed; frmKalGenInterval gets the target end and the
    ' skipping of weekends and is confirmed
    Private Shared Function Obsluha(ByVal spravy As List(Of String), ByVal generujDo As Date) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If Not o.Visible OrElse Not o.Modal Then Continue For
                                   If TypeOf o Is frmKalGenInterval Then
                                       CType(Pole(o, "eDatumDo"), ControlLib.netDateBox).DateValue = generujDo
                                       CType(Pole(o, "chkBezSoNe"), CheckBox).Checked = True
                                       CType(o, frmKalGenInterval).ButtonOK.PerformClick()
                                   Else
                                       spravy.Add(o.GetType.Name & ": " & o.Text & " " & String.Join(" ", o.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                       o.Close()
                                   End If
                               Next
                           End Sub
        Return t
    End Function

    ' Možnosti > Oprava plánu fondu with no plan row chosen shows the current year's stored months,
    ' so confirming it keeps them
    <Fact>
    Public Sub PlanFondu_BezVybranehoRiadkuPotvrdenieZachovaUlozeneMesiace()
        Dim gl = Start()
        Dim rok As Integer = Today.Year
        Sql(gl, "DELETE FROM dsKalPlan WHERE KodKal = 'T-KPF'")
        Sql(gl, "INSERT INTO dsKalPlan (KodKal, PlanKalMesiac, PlanKalRok, PlanKalFond) VALUES ('T-KPF', 3, @p0, '168:00')", rok)
        Dim spravy As New List(Of String)
        Dim obsluhaSprav = Obsluha(spravy, Nothing)
        Dim f As New frmKalendarePlanFondu
        f.Kalendar = New CalriTro.Kalendar With {.KodKal = "T-KPF", .NazovKal = "Test"}
        Try
            obsluhaSprav.Start()
            Assert.True(f.Init())
            Dim pokracuj() As Object = {True}
            GetType(frmKalendarePlanFondu).GetMethod("frmKalendarePlanFondu_OnPotvrdClick", Skryte).Invoke(f, pokracuj)
            Assert.Empty(spravy)
            Assert.True(CBool(pokracuj(0)))

            Dim op As New CalriTro.KalPlanOp
            op.Init(gl.DBConnection, False, "KodKal = 'T-KPF' AND PlanKalRok = " & rok, "PlanKalMesiac", False)
            op.LoadData()
            Assert.Equal(12, op.cisDataTable.Rows.Count)
            Assert.Equal(168 * 3600, CalriTro.HMTime.StringToSek(op.cisDataTable.Select("PlanKalMesiac = 3")(0)("PlanKalFond") & ""))
        Finally
            obsluhaSprav.Stop()
            f.Dispose()
            Sql(gl, "DELETE FROM dsKalPlan WHERE KodKal = 'T-KPF'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Generovanie: a pattern repeated without weekends up to a Saturday leaves the next Monday as it
    ' was
    <Fact>
    Public Sub Generovanie_BezSobotANedielKoncomVSobotuNeprepisePondelok()
        Dim gl = Start()
        Sql(gl, "DELETE FROM dsKalendar WHERE KodKal = 'T-KGE'")
        Sql(gl, "INSERT INTO dsKalendar (KodKal, NazovKal) VALUES ('T-KGE', 'Generovanie')")
        Dim spravy As New List(Of String)
        Dim obsluhaDialogov = Obsluha(spravy, #3/8/2031#)
        Dim f As New frmKalGen
        f.KodKalendara = "T-KGE"
        Try
            obsluhaDialogov.Start()
            Assert.True(f.Init())
            f.Show()
            CType(Pole(f, "eDatumOd"), ControlLib.netDateBox).DateValue = #3/3/2031#
            CType(Pole(f, "eDatumDo"), ControlLib.netDateBox).DateValue = #3/16/2031#
            GetType(frmKalGen).GetMethod("ZobrazKalendar", Skryte).Invoke(f, Nothing)
            Dim dni = CType(Pole(f, "mTableShow"), DataTable)
            Dim den = Function(d As Date) dni.Select().First(Function(r) CDate(r("DatVRoku")) = d)
            den(#3/3/2031#)("KodDoba") = "T-R"
            ' the generation runs from the current day, Tuesday, by Monday's pattern
            CType(Pole(f, "NetBrowseDet1"), ControlLib.netBrowseDet).SetGridPosition(1)
            Application.DoEvents()
            GetType(frmKalGen).GetMethod("cmdGen_Click", Skryte).Invoke(f, {Nothing, EventArgs.Empty})

            Assert.Empty(spravy)
            Assert.Equal("T-R", den(#3/7/2031#)("KodDoba") & "")
            Assert.Equal("", den(#3/8/2031#)("KodDoba") & "")
            Assert.Equal("", den(#3/10/2031#)("KodDoba") & "")
        Finally
            obsluhaDialogov.Stop()
            f.Dispose()
            Sql(gl, "DELETE FROM dsKalendar WHERE KodKal = 'T-KGE'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
