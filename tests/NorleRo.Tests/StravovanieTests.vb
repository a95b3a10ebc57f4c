Imports NorleRo
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Stravovanie (canteen) jobs behind the licence check, the administrator logged in as frmLogin
''' does it. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class StravovanieTests

    ' the message boxes the job shows wait for an answer: each is closed as soon as it shows
    Private Shared Function ZatvarajSpravy() As Timer
        Dim zatvor As New Timer With {.Interval = 200}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible AndAlso f.GetType.Name.Contains("MessageBox") Then f.Close()
                                    Next
                                End Sub
        zatvor.Start()
        Return zatvor
    End Function

    ' Stravovanie > Jedálny lístok > Import > CSV: the seventh column of the file is the dish's
    ' maximum count, and the dish keeps it.
    <Fact>
    Public Sub JedalnyListok_ImportCSVBeriePocetZoSuboru()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM osJedalnyListok WHERE KodDruhStrava = 'T-DS'")
                          Sql(gl, "DELETE FROM osDruhStrava WHERE KodDruhStrava = 'T-DS'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO osDruhStrava (KodDruhStrava, NazovDruhStrava, PreddefObjedDen, PreddefObjedCas, MaxPocet, FarbaRGB) VALUES ('T-DS', 'Obed', 'P', @p0, 50, 0)", New Date(1900, 1, 1, 10, 0, 0))
        Dim subor = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-jl-" & Guid.NewGuid.ToString("N") & ".csv")
        IO.File.WriteAllText(subor, "Jedálny lístok" & vbCrLf & "DATUM;DRUH;CISLO;POPIS;OBJDEN;OBJCAS;MAXPOCET;ALERGENY" & vbCrLf &
                                    "4.5.2032;T-DS;1;Guláš;P;10:00;7;1,7" & vbCrLf, Text.Encoding.GetEncoding(1250))

        ' the open dialog gets the file as a user would type it and is confirmed
        Dim potvrdSubor As New Timer With {.Interval = 200}
        AddHandler potvrdSubor.Tick, Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                             If Not f.Visible OrElse TypeOf f Is frmOSJedalnyListok OrElse f.GetType.Name.Contains("MessageBox") Then Continue For
                                             f.AcceptButton.PerformClick()
                                         Next
                                     End Sub
        Dim zatvor = ZatvarajSpravy()
        Dim frm As New frmOSJedalnyListok
        Try
            frm.ModFormulara = ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled
            Assert.True(frm.Init())
            CType(Pole(frm, "dlgOpen"), OpenFileDialog).FileName = subor
            potvrdSubor.Start()
            CType(Pole(frm, "mnuImportCSV"), MenuItem).PerformClick()
            potvrdSubor.Stop()

            Dim op As New CalriTro.CBaseClass
            op.Init(gl.DBConnection, False, "", "", False)
            op.LoadData("SELECT MaxPocet FROM osJedalnyListok WHERE KodDruhStrava = 'T-DS'")
            Assert.Single(op.cisDataTable.Rows)
            Assert.Equal(7, CInt(op.cisDataTable.Rows(0)("MaxPocet")))
        Finally
            potvrdSubor.Stop()
            zatvor.Stop()
            frm.Dispose()
            IO.File.Delete(subor)
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Stravovanie > Prehľad objednávok > Výdaj: lowering an issued order with no quantity typed is
    ' refused with a message, not a crash, and nothing is written.
    <Fact>
    Public Sub VydajDetail_ZnizenieBezMnozstvaSaOdmietne()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM osVydaj WHERE CisloJedlaJL = 'T-VD'")
        Dim zatvor = ZatvarajSpravy()
        ' as frmOSObjednavky's Výdaj button hands an order with 2 portions already issued
        Dim frm As New frmOSVydajDetail
        Try
            frm.Datum = New Date(2032, 5, 4)
            frm.OsCislo = "T-VD"
            frm.CisloJedla = "T-VD"
            frm.IDObj = 987654
            frm.MnozstvoUzVydane = 2
            frm.Init()
            CType(Pole(frm, "pmVydaj"), ControlLib.netPMButton).KladnaHodnota = False
            Dim pokracuj As Object() = {True}
            GetType(frmOSVydajDetail).GetMethod("frmOSVydajDetail_OnPotvrdClick", Skryte).Invoke(frm, pokracuj)
            Assert.False(CBool(pokracuj(0)))

            Dim op As New CalriTro.CBaseClass
            op.Init(gl.DBConnection, False, "", "", False)
            op.LoadData("SELECT * FROM osVydaj WHERE CisloJedlaJL = 'T-VD'")
            Assert.Empty(op.cisDataTable.Rows)
        Finally
            zatvor.Stop()
            frm.Dispose()
            Sql(gl, "DELETE FROM osVydaj WHERE CisloJedlaJL = 'T-VD'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
