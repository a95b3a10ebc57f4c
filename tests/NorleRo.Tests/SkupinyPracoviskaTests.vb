Imports NorleRo
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Evidencia › Skupiny zamestnancov (frmSkupiny over SkupinaOp) and Evidencia › Pracoviská
''' (frmPracoviska over PracoviskoOp), opened behind the licence check as the menu opens them, against
''' the SVYDO database of the SQL Server stand-in. A message box that a form shows meanwhile is closed
''' and counts as a failure.
''' </summary>
Public Class SkupinyPracoviskaTests

    Private Const Mod_ As ControlLib.eBrowseDetailMod = ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled

    Private ReadOnly mGl As CalriTro.CGlobalLibrary
    Private ReadOnly mSpravy As New List(Of String)
    Private ReadOnly mZatvor As New Timer With {.Interval = 200}

    ' as lw does, then the connection of frmLogin; a timer closes every message box and notes its text
    Public Sub New()
        mGl = Start()
        AddHandler mZatvor.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If f.Visible AndAlso f.Modal Then mSpravy.Add(f.GetType.Name & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text))) : f.Close()
                                     Next
                                 End Sub
        mZatvor.Start()
    End Sub

    Private Function Hodnota(ByVal prikaz As String, ByVal ParamArray hodnoty() As Object) As Object
        Dim cmd As New SqlClient.SqlCommand(prikaz, mGl.DBConnection.DBConnMSS)
        For i As Integer = 0 To hodnoty.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, hodnoty(i))
        Next
        Return cmd.ExecuteScalar()
    End Function

    Private Shared Sub Potvrd(ByVal grid As ControlLib.netBrowseDet)
        GetType(ControlLib.netBrowseDet).GetMethod("PotvrditClick", Skryte).Invoke(grid, Nothing)
    End Sub

    ' An unchanged group ("colour|note" stored, split in the form) opens for editing and keeps its
    ' colour; a group changed meanwhile reads as changed (-1, message 111), a deleted one as deleted
    ' (-2, message 112).
    <Fact>
    Public Sub Skupiny_OpravaNezmenenejSkupinyAZmenenaAZmazana()
        Sql(mGl, "DELETE FROM dsSkupina WHERE KodSkup = 'T18G'")
        Sql(mGl, "INSERT INTO dsSkupina (KodSkup, NazovSkup, PoznamkaSkup) VALUES ('T18G', 'Ranná', '-256|prvá zmena')")
        Dim f As New frmSkupiny With {.ModFormulara = Mod_, .WhereString = "KodSkup = 'T18G'"}
        Try
            Assert.True(f.Init("", "", False))
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            Dim op = CType(Pole(f, "mCisM"), CalriTro.SkupinaOp)
            ' netBrowseDetail1_OnBeforeOpravit: the current row's object against the stored row
            Assert.Equal(0, op.ChangedObject(op.CreateCisObj(grid.CurrentObject.Row)))

            grid.OpravitClick()
            CType(Pole(f, "eNazovSkup"), ControlLib.netEditBox).tbText = "Ranná A"
            Potvrd(grid)
            Assert.Empty(mSpravy)
            Assert.Equal("Ranná A", Hodnota("SELECT NazovSkup FROM dsSkupina WHERE KodSkup = 'T18G'"))
            Assert.Equal("-256|prvá zmena", Hodnota("SELECT PoznamkaSkup FROM dsSkupina WHERE KodSkup = 'T18G'"))

            Dim skup = op.CreateCisObj(op.cisDataTable.Rows(0))
            Sql(mGl, "UPDATE dsSkupina SET PoznamkaSkup = '-256|iná' WHERE KodSkup = 'T18G'")
            Assert.Equal(-1, op.ChangedObject(skup))
            Sql(mGl, "DELETE FROM dsSkupina WHERE KodSkup = 'T18G'")
            Assert.Equal(-2, op.ChangedObject(skup))
        Finally
            mZatvor.Stop()
            f.Dispose()
            Sql(mGl, "DELETE FROM dsSkupina WHERE KodSkup = 'T18G'")
            mGl.CloseDBConnection()
        End Try
    End Sub

    ' A group copied to a new code leaves the employees of the original group where they are.
    <Fact>
    Public Sub Skupiny_KopiaNepresunieZamestnancovPovodnejSkupiny()
        Sql(mGl, "DELETE FROM dsSkupina WHERE KodSkup LIKE 'T18%'")
        Sql(mGl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T18Z'")
        Sql(mGl, "INSERT INTO dsSkupina (KodSkup, NazovSkup, PoznamkaSkup) VALUES ('T18G', 'Ranná', '-256|')")
        Sql(mGl, "INSERT INTO dsZamestnanec (OsCislo, Priezvisko, Meno, KodSkup, DatNastup, AktivnyAN, SledNadcasAN, Tolerancia, AutDoplnanie, DovolenkaNarok, DovolenkaNarokMinRok) VALUES ('T18Z', 'Skupinová', 'Eva', 'T18G', '2020-01-01', 1, 0, 0, '0', 25, 0)")
        Dim f As New frmSkupiny With {.ModFormulara = Mod_, .WhereString = "KodSkup LIKE 'T18%'"}
        Try
            Assert.True(f.Init("", "", False))
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            grid.VlozitKopiouClick()
            CType(Pole(f, "eKodSkup"), ControlLib.netEditBox).tbText = "T18H"
            Potvrd(grid)
            Assert.Empty(mSpravy)
            Assert.Equal("Ranná", Hodnota("SELECT NazovSkup FROM dsSkupina WHERE KodSkup = 'T18H'"))
            Assert.Equal("T18G", Hodnota("SELECT KodSkup FROM dsZamestnanec WHERE OsCislo = 'T18Z'"))
        Finally
            mZatvor.Stop()
            f.Dispose()
            Sql(mGl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T18Z'")
            Sql(mGl, "DELETE FROM dsSkupina WHERE KodSkup LIKE 'T18%'")
            mGl.CloseDBConnection()
        End Try
    End Sub

    ' The list opens with rows, and after a workplace is saved it loads again, each row with its
    ' KodNazov (PracoviskoOp.SQLop).
    <Fact>
    Public Sub Pracoviska_ZoznamSRiadkamiAPoUlozeni()
        Sql(mGl, "DELETE FROM dsPracovisko WHERE KodPrac LIKE 'T18%'")
        Sql(mGl, "INSERT INTO dsPracovisko (KodPrac, NazovPrac) VALUES ('T18A', 'Hala')")
        Dim f As New frmPracoviska With {.ModFormulara = Mod_, .WhereString = "KodPrac LIKE 'T18%'"}
        Try
            Assert.True(f.Init("", ""))
            Dim grid = CType(Pole(f, "netBrowseDetail1"), ControlLib.netBrowseDet)
            Dim op = CType(Pole(f, "mCisM"), CalriTro.PracoviskoOp)
            Assert.Equal("T18A      (Hala)", op.CreateCisObj(grid.CurrentObject.Row).KodNazov)

            grid.VlozitClick()
            CType(Pole(f, "eKodPrac"), ControlLib.netEditBox).tbText = "T18B"
            CType(Pole(f, "eNazovPrac"), ControlLib.netEditBox).tbText = "Sklad"
            Potvrd(grid)
            Assert.Empty(mSpravy)
            Dim riadky = op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) op.CreateCisObj(r).KodNazov).OrderBy(Function(s) s)
            Assert.Equal({"T18A      (Hala)", "T18B      (Sklad)"}, riadky)
        Finally
            mZatvor.Stop()
            f.Dispose()
            Sql(mGl, "DELETE FROM dsPracovisko WHERE KodPrac LIKE 'T18%'")
            mGl.CloseDBConnection()
        End Try
    End Sub

End Class
