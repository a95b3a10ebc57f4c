Imports NorleRo
Imports System.Windows.Forms

''' <summary>
''' Snímače › Import (frmSnimaceImport) behind the licence check, against the database of the SQL
''' Server stand-in: the terminals of a .dat file replace those of dsSnimac; a terminal's backup file
''' (frmPrezerBackup) shows whose cards it read. Needs a screen (xvfb-run).
''' </summary>
Public Class SnimaceImportTests

    ' a line with only the seven required fields, so no description and no INTCLOCK: the terminal
    ' is kept under its CLOCK, with an empty name
    <Fact>
    Public Sub RiadokSoSiedmimiPolami_SnimacPodClockZostane()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim povodne As New DataTable
        Using da As New SqlClient.SqlDataAdapter("SELECT * FROM dsSnimac", gl.DBConnection.DBConnMSS)
            da.Fill(povodne)
        End Using
        Dim subor = IO.Path.GetTempFileName()
        IO.File.WriteAllText(subor, "# CLOCK|PEP|TYP|RYCHLOST|PORT|IP|KARTY" & vbCrLf & "T7|1|1|9600|3001|10.0.0.7|1" & vbCrLf)

        ' every message is closed
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If o.Visible AndAlso o.Modal AndAlso Not TypeOf o Is frmSnimaceImport Then o.Close()
                                     Next
                                 End Sub
        Dim f As New frmSnimaceImport
        Try
            obsluha.Start()
            f.Show()
            Application.DoEvents()
            CType(Pole(f, "eSubor"), TextBox).Text = subor
            f.ButtonOK.PerformClick()
            Assert.False(f.Chyba)
            Dim snimace As New DataTable
            Using da As New SqlClient.SqlDataAdapter("SELECT * FROM dsSnimac", gl.DBConnection.DBConnMSS)
                da.Fill(snimace)
            End Using
            Assert.Equal({"T7|" & "|T|"}, snimace.Rows.Cast(Of DataRow).Select(Function(r) r("IDSnimac") & "|" & r("NazovSnimac") & "|" & r("PoznamkaSnimac")).ToArray)
        Finally
            obsluha.Stop()
            f.Close()
            IO.File.Delete(subor)
            Sql(gl, "DELETE FROM dsSnimac")
            For Each r As DataRow In povodne.Rows
                Sql(gl, "INSERT INTO dsSnimac (IDSnimac, NazovSnimac, PoznamkaSnimac) VALUES (@p0, @p1, @p2)", r("IDSnimac"), r("NazovSnimac"), r("PoznamkaSnimac"))
            Next
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Prehliadanie zálohy snímača (frmPrezerBackup): a line of the backup file shows the personal
    ' number and the name of the employee who holds the card
    <Fact>
    Public Sub ZalohaSnimaca_RiadokUkazeZamestnancaKarty()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-PB1'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, CisloKartyZam) VALUES ('T-PB1', 'Test', 'Záloha', 'T-PBK1')")
        Dim subor = IO.Path.Combine(IO.Path.GetTempPath(), "Backup.txt")
        IO.File.WriteAllText(subor, "1 T-PBK1 7:05 15.03.24 P" & vbCrLf)

        ' the file dialog gets the file's whole path and is confirmed
        Dim obsluha As New Timer With {.Interval = 200}
        AddHandler obsluha.Tick, Sub()
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If o.Visible AndAlso o.Modal AndAlso o.AcceptButton IsNot Nothing Then
                                             o.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "Backup.txt").Text = subor
                                             o.AcceptButton.PerformClick()
                                         End If
                                     Next
                                 End Sub
        Dim f As New frmPrezerBackup
        Try
            Assert.True(f.Init())
            obsluha.Start()
            GetType(frmPrezerBackup).GetMethod("cmdSubor_Click", Skryte).Invoke(f, {Nothing, EventArgs.Empty})
            Dim zaloha = CType(Pole(f, "mTableZaloha"), DataTable)
            Assert.Equal({"T-PBK1 T-PB1 Záloha Test"}, zaloha.Rows.Cast(Of DataRow).Select(Function(r) r("CisloKarty") & " " & r("OsCislo") & " " & r("PriezMeno")).ToArray)
        Finally
            obsluha.Stop()
            f.Dispose()
            IO.File.Delete(subor)
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-PB1'")
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
