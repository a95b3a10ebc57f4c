' Drives employee-record dialogs and the record-card export through reflection against a live
' database connection. Each test seeds its own rows with Sql, opens a form, invokes a private
' confirm or click handler, and reads the stored result back. Every test calls Start and then
' PrihlasAdmin before it touches a form. It deletes the rows it creates both before seeding and
' again in Finally, so a run that stopped midway leaves nothing that trips the next one. Forms are
' disposed and the connection is closed in the same Finally blocks.
Imports NorleRo

''' <summary>
''' Zamestnanci > HZM and the employee record card's table items, behind the licence check with the
''' administrator logged in. Needs a screen (xvfb-run) and the database stand-in.
''' </summary>
Public Class ZamestnanciEvidTests

    ' an HZM record with a note, opened for editing and confirmed unchanged, keeps its note
    <Fact>
    Public Sub HZM_OpravaZaznamuPonechaPoznamku()
        Dim gl = Start()
        PrihlasAdmin(gl)
        ' HZM rows are removed before the employee they belong to, here and in Finally alike.
        Sql(gl, "DELETE FROM dsZamHZM WHERE OsCislo = 'T-HZM'")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HZM'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HZM', 'Test', 'HZM', '2020-01-01', 0, 0, 0, 1)")
        ' The duration goes in as a Date whose time part holds two hours. The note is the value
        ' the test expects to survive an unchanged edit.
        Sql(gl, "INSERT INTO dsZamHZM (OsCislo, DatumHZM, TrvanieHZM, PoznHZM) VALUES ('T-HZM', @p0, @p1, @p2)", New Date(2032, 6, 7), #1/1/1900 2:00:00 AM#, "oprava stroja")
        ' The row is loaded back only to learn its IDZamHZM, which the detail form needs to open
        ' this record.
        Dim op As New CalriTro.ZamHZMOp
        op.Init(gl.DBConnection, False, "OsCislo = 'T-HZM'", "", False)
        op.LoadData()

        ' modOprava opens an existing record for editing, and OsCislo with IDHZM pick which one.
        Dim f As New frmZamHZMDetail With {.modFrm = CGlobalFrm.eModFormulara.modOprava, .OsCislo = "T-HZM", .IDHZM = CLng(op.cisDataTable.Rows(0)("IDZamHZM"))}
        Try
            Assert.True(f.Init())
            ' The handler reports through arg(0). Starting it at False means the following assert
            ' passes only if the handler itself sets it to True.
            Dim arg() As Object = {False}
            GetType(frmZamHZMDetail).GetMethod("frmZamHZMDetail_OnPotvrdClick", Skryte).Invoke(f, arg)
            Assert.True(CBool(arg(0)))

            ' The table is cleared first, so Rows(0) after the reload is the row as stored after
            ' the edit.
            op.cisDataTable.Clear()
            op.LoadData()
            ' Appending "" turns a DBNull note into an empty string, so a lost note fails the
            ' comparison instead of throwing.
            Assert.Equal("oprava stroja", op.cisDataTable.Rows(0)("PoznHZM") & "")
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamHZM WHERE OsCislo = 'T-HZM'")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HZM'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' a computed item whose formula names item TV11 while an item TV1 comes before it takes TV11's value
    <Fact>
    Public Sub EvidKarta_VzorecPouzijeCelyKodPolozky()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod = 'T-VZ'")
        Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod = 'T-VZ'")
        Sql(gl, "INSERT INTO dsZamIneZalCis (ZamIneZalKod, ZamIneZalText, ZamIneZalTypObd, ZamIneZalRiadok) VALUES ('T-VZ', 'Vzorce', '2', 1)")
        ' TV1 is a prefix of TV11. A lookup that took the first code found in "TV11*2" would use
        ' TV1's 5 and give 10; the whole code gives 7*2 = 14.
        For Each pol In {({"TV1", "1", ""}), ({"TV11", "2", ""}), ({"TVS", "3", "TV11*2"})}
            Sql(gl, "INSERT INTO dsZamIneGriCis (ZamIneGriKod, ZamIneGriText, ZamIneGriPor, ZamIneZalKod, ZamIneGriVzorec) VALUES (@p0, @p0, @p1, 'T-VZ', @p2)", pol(0), pol(1), pol(2))
        Next

        Dim t As New DataTable
        ' The row given as UdajeRow has the three period columns and, for each item, its own
        ' column plus one with the suffix #####, all strings.
        For Each stlpec In {"STAV", "OBDOBIE", "OBDOBIEPORADIE", "TV1", "TV1#####", "TV11", "TV11#####", "TVS", "TVS#####"}
            t.Columns.Add(stlpec, GetType(String))
        Next
        ' NewRow only creates the row without adding it to t, so the form writes into a detached
        ' row that the test reads afterwards.
        Dim f As New frmZamEvidKartaGridRiaDetail With {.OsCislo = "XXXXXX", .KodZal = "T-VZ", .modFrm = CGlobalFrm.eModFormulara.modNovy, .UdajeRow = t.NewRow}
        Try
            Assert.True(f.Init())
            CType(Pole(f, "eObdobie"), ControlLib.netObdobie).SetObdobieZDatumu(New Date(2032, 1, 1))
            ' Each item's edit box is named e plus the item code plus hodnota, and Find searches
            ' nested controls as well.
            f.Controls.Find("eTV1hodnota", True)(0).Text = "5"
            f.Controls.Find("eTV11hodnota", True)(0).Text = "7"
            Dim arg() As Object = {True}
            GetType(frmZamEvidKartaGridRiaDetail).GetMethod("frmZamEvidKartaGridRiaDetail_OnPotvrdClick", Skryte).Invoke(f, arg)
            Assert.True(CBool(arg(0)))
            ' 14 is TV11's 7 doubled; 10 would show the formula had used TV1's 5.
            Assert.Equal("14", f.UdajeRow("TVS") & "")
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod = 'T-VZ'")
            Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod = 'T-VZ'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' two evaluation tabs with the same (empty) group list: OK on the second one reloads that tab
    <Fact>
    Public Sub Hodnotenie_OKNaDruhejZalozkeNacitaTuZalozku()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
        Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
        Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HOD'")
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HOD', 'Test', 'Hodnotenie', '2020-01-01', 0, 0, 0, 1)")
        For Each zal In {"T-H1", "T-H2"}
            ' Both tabs get identical settings and one item each, named after the tab plus P, so
            ' they differ only in their codes.
            Sql(gl, "INSERT INTO dsZamIneZalCis (ZamIneZalKod, ZamIneZalHodnotenie, ZamIneZalText, ZamIneZalTypObd) VALUES (@p0, 1, @p0, '2')", zal)
            Sql(gl, "INSERT INTO dsZamIneGriCis (ZamIneGriKod, ZamIneGriText, ZamIneGriPor, ZamIneZalKod) VALUES (@p0, @p0, '1', @p1)", zal & "P", zal)
        Next

        Dim f As New frmZamEvidKartaHodnotenie With {.Datum = New Date(2032, 1, 1)}
        Try
            f.Init()
            ' The tab, its grid and its OK button are named by prefix plus tab code, so the second
            ' tab's controls are found by its code.
            Dim tab = f.Controls.Find("tabT-H2", True)(0)
            Dim grid = CType(tab.Controls.Find("gridT-H2", False)(0), ControlLib.netBrowseDet)
            ' With the grid emptied first, a row for T-HOD can only come from the reload that the
            ' OK handler triggers.
            grid.DataTable.Clear()
            ' The second tab's OK button is passed as sender. The handler must reload that tab,
            ' not the first one with the same group list.
            GetType(frmZamEvidKartaHodnotenie).GetMethod("cmdFilterOk_Click", Skryte).Invoke(f, {tab.Controls.Find("cmdOKT-H2", False)(0), EventArgs.Empty})
            Assert.Single(grid.DataTable.Select("OSCISLO = 'T-HOD'"))
        Finally
            f.Dispose()
            Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
            Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod IN ('T-H1', 'T-H2')")
            Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HOD'")
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Možnosti > Export > Aktuálneho zamestnanca (ExportKartaZam with the filter that item makes): a
    ' section kept as a list gets the records of that employee only
    <Fact>
    Public Sub EvidKarta_ExportAktualnehoZamestnancaLenJehoZaznamy()
        Dim gl = Start()
        PrihlasAdmin(gl)
        ' The cleanup removes values, then items, then the tab. It runs before seeding and again
        ' in Finally.
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsZamIneGri WHERE ZamIneGriKod = 'T-EKP'")
                          Sql(gl, "DELETE FROM dsZamIneGriCis WHERE ZamIneZalKod = 'T-EK'")
                          Sql(gl, "DELETE FROM dsZamIneZalCis WHERE ZamIneZalKod = 'T-EK'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamIneZalCis (ZamIneZalKod, ZamIneZalText, ZamIneZalTypObd, ZamIneZalRiadok) VALUES ('T-EK', 'Zoznam', '2', 0)")
        Sql(gl, "INSERT INTO dsZamIneGriCis (ZamIneGriKod, ZamIneGriText, ZamIneGriPor, ZamIneZalKod) VALUES ('T-EKP', 'Kurz', '1', 'T-EK')")
        ' Both employees get a value for the item. Only T-EK1's may reach the export.
        For Each oc In {"T-EK1", "T-EK2"}
            Sql(gl, "INSERT INTO dsZamIneGri (ZamIneGriKod, OsCislo, ZamIneGriHodnota1) VALUES ('T-EKP', @p0, 'áno')", oc)
        Next
        ' The random part of the name keeps this file apart from any other run's output.
        Dim subor As String = IO.Path.Combine(IO.Path.GetTempPath(), "norlero-evidkarta-" & Guid.NewGuid.ToString("N") & ".xls")
        ' Mono's save dialog gets the file name and its Save button; a message is closed
        Dim zatvor As New Windows.Forms.Timer With {.Interval = 300}
        ' Tick runs on the UI thread while the export's modal save dialog waits. The dialog is
        ' reached through the private owner field of the visible DialogForm; its file-name box is
        ' filled and Save is clicked, and any message box is closed so the export can finish.
        AddHandler zatvor.Tick, Sub()
                                    For Each fo As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                        If Not fo.Visible Then Continue For
                                        If fo.GetType.Name = "DialogForm" Then
                                            Dim dlg = fo.GetType.GetField("owner", Skryte).GetValue(fo)
                                            CType(Pole(dlg, "fileNameComboBox"), Windows.Forms.ComboBox).Text = subor
                                            CType(Pole(dlg, "openSaveButton"), Windows.Forms.Button).PerformClick()
                                        ElseIf fo.GetType.Name.Contains("MessageBox") Then
                                            fo.Close()
                                        End If
                                    Next
                                End Sub
        zatvor.Start()
        Dim f As New frmZamestnanci
        Try
            GetType(frmZamestnanci).GetMethod("ExportKartaZam", Skryte).Invoke(f, {"dsZamIneGri.OsCislo='T-EK1"})
            Dim osCisla As New List(Of String)
            ' The file is read into memory first, so the workbook holds no handle on it and
            ' Finally can delete it.
            Using kniha As New ClosedXML.Excel.XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(subor)))
                ' The sheet carries the tab's code as its name.
                Dim harok = kniha.Worksheet("T-EK")
                ' Skip(1) passes over the header row, and the second cell of each later row is
                ' taken as the employee number.
                For Each r In harok.RowsUsed().Skip(1)
                    osCisla.Add(r.Cell(2).GetString())
                Next
            End Using
            ' A row for T-EK2, or a missing row for T-EK1, fails this comparison.
            Assert.Equal({"T-EK1"}, osCisla)
        Finally
            zatvor.Stop()
            f.Dispose()
            IO.File.Delete(subor)
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
