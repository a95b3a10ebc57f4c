' These tests check two allowance forms against the database. The bulk entry writes records only
' for the employees of the chosen scope, and the single-employee form saves a record and later
' replaces its value. Each test deletes its T-HRP and T-HR* rows before seeding and again in
' Finally, so rows left by an aborted run cannot change the expected strings. Results are read
' back through Zapisane. Private confirm handlers are reached by reflection, and any message box
' that shows is closed by a timer so that modal waits do not block the test.
Imports NorleRo
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Dochádzka > Hromadná evidencia sumárnych príplatkov (frmInePriplHrom) behind the licence check,
''' the administrator logged in as frmLogin does it: the allowance reaches only the employees of the
''' chosen scope; one employee's allowance (frmInePriplZam) keeps what was entered. Needs a screen
''' (xvfb-run) and the database stand-in.
''' </summary>
Public Class InePriplHromTests

    ''' <summary>
    ''' Loads the dsInePriplZam rows of code T-HRP, sorted by employee and then month, and joins
    ''' them with spaces as "OsCislo/Mesiac=Hodn", for example "T-HR1/3=12 T-HR2/3=12". With no rows
    ''' the result is "".
    ''' </summary>
    Private Shared Function Zapisane(ByVal gl As CalriTro.CGlobalLibrary) As String
        Dim op As New CalriTro.InePriplZamOp
        op.Init(gl.DBConnection, False, "InePriplKod = 'T-HRP'", "OsCislo, InePriplMesiac", False)
        op.LoadData()
        Return String.Join(" ", op.cisDataTable.Rows.Cast(Of DataRow).Select(Function(r) r("OsCislo") & "/" & r("InePriplMesiac") & "=" & r("InePriplHodn")))
    End Function

    <Fact>
    Public Sub HromadnePriplatky_LenZvolenemuZamestnancoviAUtvaru()
        Dim gl = Start()
        PrihlasAdmin(gl)

        ' The parameters are @p0 employee number, @p1 surname and @p2 KodOrg. T-HR1 and T-HR3
        ' share unit T-HRO1, while T-HR2 alone is in T-HRO2.
        Const Zam As String = "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, KodOrg, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES (@p0, 'Test', @p1, @p2, '2020-01-01', 0, 0, 0, 1)"
        Dim upratat = Sub()
                          ' Deletes allowance records first, then predefined values, and employees
                          ' last.
                          Sql(gl, "DELETE FROM dsInePriplZam WHERE InePriplKod = 'T-HRP'")
                          Sql(gl, "DELETE FROM dsInePriplZamPreddef WHERE InePriplKod = 'T-HRP'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo IN ('T-HR1', 'T-HR2', 'T-HR3')")
                      End Sub
        upratat()
        Sql(gl, Zam, "T-HR1", "Prvý", "T-HRO1")
        Sql(gl, Zam, "T-HR2", "Druhý", "T-HRO2")
        Sql(gl, Zam, "T-HR3", "Tretí", "T-HRO1")
        ' All three employees get the predefined value 12, so each assertion below expects "=12",
        ' and whoever is absent from the string was excluded by scope.
        For Each oc In {"T-HR1", "T-HR2", "T-HR3"}
            Sql(gl, "INSERT INTO dsInePriplZamPreddef (InePriplKod, OsCislo, InePriplHodn) VALUES ('T-HRP', @p0, '12')", oc)
        Next

        ' the message with the count waits for an answer: it is closed as soon as it shows
        Dim zatvor As New Timer With {.Interval = 200}
        AddHandler zatvor.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Visible AndAlso f.GetType.Name.Contains("MessageBox") Then f.Close()
                                    Next
                                End Sub
        Dim frm As New frmInePriplHrom
        Try
            Assert.True(frm.Init())
            ' The assertions show month index 3 stored as month 3.
            CType(Pole(frm, "cboRok"), ComboBox).SelectedIndex = 2
            CType(Pole(frm, "cboMesiacOd"), ComboBox).SelectedIndex = 3
            CType(Pole(frm, "cboMesiacDo"), ComboBox).SelectedIndex = 3
            CType(Pole(frm, "ePrerus"), ControlLib.netEditBox).tbText = "T-HRP"
            Dim potvrd = GetType(frmInePriplHrom).GetMethod("frmInePriplHrom_OnPotvrdClick", Skryte)
            zatvor.Start()

            CType(Pole(frm, "opZam"), ControlLib.CARadioButton).rbChecked = True
            CType(Pole(frm, "eZam"), ControlLib.netEditBox).tbText = "T-HR1"
            ' The scope is the single employee T-HR1, so only T-HR1 gets a row although all three
            ' have a predefined value.
            potvrd.Invoke(frm, New Object() {False})
            Assert.Equal("T-HR1/3=12", Zapisane(gl))

            CType(Pole(frm, "opOrg"), ControlLib.CARadioButton).rbChecked = True
            CType(Pole(frm, "eOrg"), ControlLib.netEditBox).tbText = "T-HRO2"
            ' The scope is unit T-HRO2, which adds T-HR2 only. T-HR3 belongs to T-HRO1 and stays
            ' absent, and T-HR1's earlier row is kept.
            potvrd.Invoke(frm, New Object() {False})
            Assert.Equal("T-HR1/3=12 T-HR2/3=12", Zapisane(gl))
        Finally
            ' The timer is stopped before the form is disposed, and the cleanup runs even when an
            ' assertion failed.
            zatvor.Stop()
            frm.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

    ' Iné príplatky zamestnanca (frmInePriplZam): a new record keeps the chosen type, the value, the
    ' note and the month of the given date; opened again by its ID it shows its value, and an edit
    ' replaces it
    <Fact>
    Public Sub PriplatokZamestnanca_NovyZaznamSTypomHodnotouAPoznamkou()
        Dim gl = Start()
        PrihlasAdmin(gl)
        Dim upratat = Sub()
                          Sql(gl, "DELETE FROM dsInePriplZam WHERE InePriplKod = 'T-HRP'")
                          Sql(gl, "DELETE FROM dsInePriplCis WHERE InePriplKod = 'T-HRP'")
                          Sql(gl, "DELETE FROM dsZamestnanec WHERE OsCislo = 'T-HR1'")
                      End Sub
        upratat()
        Sql(gl, "INSERT INTO dsZamestnanec (OsCislo, Meno, Priezvisko, DatNastup, SledNadcasAN, DovolenkaNarok, DovolenkaNarokMinRok, AktivnyAN) VALUES ('T-HR1', 'Test', 'Prvý', '2020-01-01', 0, 0, 0, 1)")
        ' The type is valid from 2000 to 2099, which covers the date used below.
        Sql(gl, "INSERT INTO dsInePriplCis (InePriplKod, InePriplText, InePriplOd, InePriplDo, InePriplTyp) VALUES ('T-HRP', 'Test', '2000-01-01', '2099-12-31', 'CC')")
        ' IDinePripl = -1 makes a new record. The date 15 April 2031 is stored as month 4 and year
        ' 2031, which the asserts on the following lines check.
        Dim frm As New frmInePriplZam With {.IDinePripl = -1, .Datum = New Date(2031, 4, 15)}
        Dim oprava As frmInePriplZam = Nothing
        Dim zatvor = ZamestnanciDialogyTests.ZatvaracSprav()
        Try
            Assert.True(frm.Init())
            CType(Pole(frm, "eZam"), ControlLib.netEditBox).tbText = "T-HR1"
            CType(Pole(frm, "cboTyp"), ComboBox).SelectedValue = "T-HRP"
            CType(Pole(frm, "eHodnText"), ControlLib.netEditBox).tbText = "7"
            CType(Pole(frm, "ePoznamka"), TextBox).Text = "ranná"
            GetType(frmInePriplZam).GetMethod("frmInePriplZam_OnPotvrdClick", Skryte).Invoke(frm, New Object() {False})
            Assert.Equal("T-HR1/4=7", Zapisane(gl))
            Dim op As New CalriTro.InePriplZamOp
            ' Without a sort only the single stored row is expected, and Rows(0) reads it.
            op.Init(gl.DBConnection, False, "InePriplKod = 'T-HRP'", "", False)
            op.LoadData()
            Assert.Equal("2031 ranná", op.cisDataTable.Rows(0)("InePriplRok") & " " & op.cisDataTable.Rows(0)("InePriplPozn"))

            ' Reopening by the stored ID loads the saved value. The edit from 7 to 9 replaces that
            ' row, so Zapisane still shows one entry.
            oprava = New frmInePriplZam With {.IDinePripl = CInt(op.cisDataTable.Rows(0)("IDInePripl"))}
            Assert.True(oprava.Init())
            Dim hodnota = CType(Pole(oprava, "eHodnText"), ControlLib.netEditBox)
            Assert.Equal("7", hodnota.tbText)
            hodnota.tbText = "9"
            GetType(frmInePriplZam).GetMethod("frmInePriplZam_OnPotvrdClick", Skryte).Invoke(oprava, New Object() {False})
            Assert.Equal("T-HR1/4=9", Zapisane(gl))
        Finally
            zatvor.Stop()
            frm.Dispose()
            ' oprava stays Nothing if the test failed before it was created.
            If oprava IsNot Nothing Then oprava.Dispose()
            upratat()
            gl.CloseDBConnection()
        End Try
    End Sub

End Class
