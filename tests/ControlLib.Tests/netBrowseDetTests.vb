' Drives the netBrowseDet list control on a real shown Form and checks which command buttons each
' mode enables or shows. It also checks the insert/confirm flow through the OnPotvrdit and
' OnEnableDetail events, and redrawing after a DataView filter. Two builders differ in order:
' Zoznam shows the form before Init, while ZoznamPredZobrazenim calls Init and leaves the form
' hidden, as forms do when they set a row before showing. Each test closes mForm.
Imports System.Windows.Forms
Imports ControlLib

Public Class netBrowseDetTests
    ''' <summary>
    ''' Holds the form of the most recently built list, so each test can close it.
    ''' </summary>
    Private mForm As Form

    ''' <summary>
    ''' Builds a one-column table of rows "1" to riadkov and passes no column definitions.
    ''' </summary>
    Private Function Zoznam(ByVal pMod As eBrowseDetailMod, ByVal riadkov As Integer) As netBrowseDet
        Dim t As New DataTable("dsTest")
        t.Columns.Add("Kod")
        For i As Integer = 1 To riadkov
            t.Rows.Add(CStr(i))
        Next
        Dim b As New netBrowseDet
        mForm = New Form
        mForm.Controls.Add(b)
        ' The form is shown before Init here, unlike in ZoznamPredZobrazenim.
        mForm.Show()
        b.Init(pMod, t, Nothing)
        Return b
    End Function

    <Fact>
    Public Sub ZobrazenieNepovoliZiadnyPrikaz()
        ' View mode leaves no command available: insert, edit and OK are disabled and select is
        ' hidden.
        Dim b As netBrowseDet = Zoznam(eBrowseDetailMod.modZobraz, 2)
        Assert.False(b.ButtonVlozit.Enabled)
        Assert.False(b.ButtonOpravit.Enabled)
        Assert.False(b.ButtonVybrat.Visible)
        Assert.False(b.ButtonOK.Enabled)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub EditaciaNaPrazdnomZoznameDovoliLenVlozit()
        ' With rows, edit mode enables insert, edit and delete.
        Dim b As netBrowseDet = Zoznam(eBrowseDetailMod.modEditacia, 2)
        Assert.True(b.ButtonVlozit.Enabled)
        Assert.True(b.ButtonOpravit.Enabled)
        Assert.True(b.ButtonOdstranit.Enabled)
        mForm.Close()
        ' On an empty list only insert stays enabled, because there is no row to edit or delete.
        b = Zoznam(eBrowseDetailMod.modEditacia, 0)
        Assert.True(b.ButtonVlozit.Enabled)
        Assert.False(b.ButtonOpravit.Enabled)
        Assert.False(b.ButtonOdstranit.Enabled)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub VyberUkazeVybratLenKedJeCoVybrat()
        ' The modes are flags combined with Or; select appears only while there is a row to pick.
        Dim b As netBrowseDet = Zoznam(eBrowseDetailMod.modVyber Or eBrowseDetailMod.modFilterEnabled, 1)
        Assert.True(b.ButtonVybrat.Visible AndAlso b.ButtonVybrat.Enabled)
        Assert.True(b.ButtonFilterOn.Visible)
        Assert.False(b.ButtonVlozit.Enabled)
        mForm.Close()
        b = Zoznam(eBrowseDetailMod.modVyber, 0)
        Assert.False(b.ButtonVybrat.Visible)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub VlozenieZapneDetailAOdmietnutePotvrdenieHoNecha()
        Dim b As netBrowseDet = Zoznam(eBrowseDetailMod.modEditacia, 1)
        Dim detail As Boolean = False
        AddHandler b.OnEnableDetail, Sub(e As Boolean) detail = e
        ' The host refuses a new record (pokracuj is False when novy is True) but accepts edits.
        AddHandler b.OnPotvrdit, Sub(novy As Boolean, ByRef pokracuj As Boolean) pokracuj = Not novy
        b.VlozitClick()
        Assert.True(detail)
        Assert.True(b.NovyZaznam)
        Assert.True(b.ButtonOK.Enabled)
        Assert.False(b.ButtonVlozit.Enabled)
        ' OK raises OnPotvrdit; because it was refused, the detail stays in edit mode.
        b.ButtonOK.PerformClick()
        ' The host refused the new record, so the detail stays open.
        Assert.True(b.EnableEdit)
        ' Editing the existing row is accepted, so OK closes the detail and re-enables the list
        ' commands.
        b.OpravitClick()
        b.ButtonOK.PerformClick()
        Assert.False(b.EnableEdit)
        Assert.False(detail)
        Assert.True(b.ButtonOpravit.Enabled)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub ZuzenieZoznamuFiltromSaPrekresliBezChyby()
        Dim t As New DataTable("dsTest")
        t.Columns.Add("Kod")
        For i As Integer = 1 To 4
            t.Rows.Add(CStr(i))
        Next
        Dim v As New DataView(t)
        Dim stlpce As New Collection
        stlpce.Add(New CDataGridAColumn("Kod", "Kód", 50))
        Dim chyba As Exception = Nothing
        ' Exceptions raised during WinForms event and paint processing go to
        ' Application.ThreadException instead of failing the test, so they are captured here.
        Dim h As New Threading.ThreadExceptionEventHandler(Sub(s, e) chyba = e.Exception)
        AddHandler Application.ThreadException, h
        Dim b As New netBrowseDet
        mForm = New Form
        mForm.Controls.Add(b)
        mForm.Show()
        ' The list is bound to a DataView, so later RowFilter changes reach the grid directly.
        b.Init(eBrowseDetailMod.modZobraz, v, stlpce)
        Application.DoEvents()
        ' The text comparison leaves "1" and "2", narrowing four rows to two while the grid is
        ' shown.
        v.RowFilter = "Kod < '3'"
        mForm.Refresh()
        Application.DoEvents()
        mForm.Close()
        ' The event is static, so the handler is removed to keep it from catching other tests'
        ' errors.
        RemoveHandler Application.ThreadException, h
        Assert.Null(chyba)
    End Sub

    ' a code list as NorleRo's forms build it: Init, then the row is set before the form shows
    Private Function ZoznamPredZobrazenim(ByVal riadkov As Integer) As netBrowseDet
        Dim t As New DataTable("dsTest")
        t.Columns.Add("Kod")
        For i As Integer = 1 To riadkov
            t.Rows.Add(CStr(i))
        Next
        Dim stlpce As New Collection
        stlpce.Add(New CDataGridAColumn("Kod", "Kód", 50))
        Dim b As New netBrowseDet
        mForm = New Form
        mForm.Controls.Add(b)
        ' Init runs while the form is still hidden, so the grid has not yet been laid out.
        b.Init(eBrowseDetailMod.modEditacia, t, stlpce)
        Return b
    End Function

    <Fact>
    Public Sub PrazdnyZoznamSaOtvoriAPrevezmeFokusBezChyby()
        ' a code list of a new database: no row to set or to open when the grid gets the focus
        Dim b As netBrowseDet = ZoznamPredZobrazenim(0)
        ' On an empty list position 0 points at no row, and neither this nor the focus below may
        ' fail.
        b.SetGridPosition(0)
        mForm.Show()
        b.GridFocus()
        Application.DoEvents()
        Assert.Null(b.CurrentObject)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub PrvyRiadokNacitanyPredZobrazenimSaUkaze()
        ' the attendance overview fills its table after Init, before its form shows
        Dim b As netBrowseDet = ZoznamPredZobrazenim(0)
        ' A row added to the bound table after Init shows once the form appears.
        b.DataTable.Rows.Add("1")
        mForm.Show()
        b.GridFocus()
        Application.DoEvents()
        Assert.Equal(1, b.DataGrid.VisibleRowCount)
        mForm.Close()
    End Sub

    <Fact>
    Public Sub HladanyRiadokSaNastaviAjPredZobrazenim()
        Dim b As netBrowseDet = ZoznamPredZobrazenim(3)
        Assert.True(b.FindRow("Kod", "3"))
        ' The position is zero-based, so "3", the third row, is at 2, even before the form is
        ' shown.
        Assert.Equal(2L, b.GetPosition())
        mForm.Show()
        mForm.Close()
    End Sub
End Class
