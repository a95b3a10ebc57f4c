' Loads the monthly closing rows into a read-only grid through UzavOp and lets the user refilter,
' refresh, summarise interruptions or export them. Init fills in the year and month, builds
' mWhereFiltra with WhereMesiaca and loads the rows with NacitajUzavierky. Only then does it bind
' mTableM to the grid, so Init must run before any handler. The filter handlers swap mWhereFiltra
' and reload. The list, the summary and the export all add that same WHERE to their own queries,
' so all three show the same closings.
Option Compare Text

Imports CalriTro

''' <summary>
''' Overview of the monthly closings (dsUzav) with the employee's name and unit (UzavOp.SQLClass):
''' one month at a start (ZobrazRok/ZobrazMesiac, else the current month), other months, employees,
''' units or groups through the filter (frmUzavFilter), the summary with the interruptions per
''' closing (frmUzavSumar) and the export to MS Excel (UzavOp.SQLExportXLS). Closings are made in
''' frmDochZam and changed in frmDochZamA; this list only shows them.
''' </summary>
Public Class frmUzav
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared application connection; Init returns False when it is missing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Loads the rows; mTableM is its cisDataTable. mTableM stays Nothing until the first load
    ''' ends, and NacitajUzavierky uses that to choose LoadData over Refresh.
    ''' </summary>
    Protected mCisM As UzavOp
    Protected mTableM As DataTable
    ''' <summary>
    ''' The WHERE of the shown closings, over dsUzav and dsZamestnanec z as frmUzavFilter builds it.
    ''' </summary>
    Protected mWhereFiltra As String
    ''' <summary>
    ''' Lets the first Paint, and only that one, move focus to the grid.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Search column and value kept from Init; the grid's Load handler uses them to move to the
    ''' matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' The last filter, offered again the next time the filter opens.
    ''' </summary>
    Private Shared mPamat As UzavFilter

    ''' <summary>
    ''' frmDochZam opens the overview without setting it, so it starts with the filter on.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod = ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled
    ''' <summary>
    ''' Set by OnVybrat from the current row just before the form closes.
    ''' </summary>
    Public VybranyObjekt As Object
    Public WhereString As String
    ''' <summary>
    ''' Zero means the current year or month; callers set these before Init.
    ''' </summary>
    Public ZobrazRok As Integer
    Public ZobrazMesiac As Integer
    ''' <summary>
    ''' Raised only after Close, so handlers can read VybranyObjekt.
    ''' </summary>
    Event OnVybranyZaznam()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns False when the connection is unusable or the first load fails, and True once the
    ''' grid is bound.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colStyles As Collection

        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        ' An empty column name keeps any earlier search values.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing OrElse dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        ' Both parts are filled in separately, so a caller may set only the month and the current
        ' year is used.
        If ZobrazRok = 0 Then ZobrazRok = Date.Today.Year
        If ZobrazMesiac = 0 Then ZobrazMesiac = Date.Today.Month
        ' Must be set before the first load, because SQLUzavierky appends it unchecked.
        mWhereFiltra = WhereMesiaca()

        ' Lets pending messages run before the wait cursor is shown for the load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' The property is passed into the constructor, so a derived form can turn off the extra
        ' name columns.
        mCisM = New UzavOp(NacitatDoplneneStlpce)
        mCisM.Init(dbConn, False, "", "", False)
        If Not NacitajUzavierky() Then
            Cursor.Current = Cursors.Default
            Return False
        End If
        ' The table is taken only after a successful first load, which is why NacitajUzavierky
        ' used LoadData rather than Refresh.
        mTableM = mCisM.cisDataTable

        ' colStyles is created inside NastavGrid through ByRef.
        NastavGrid(colStyles)
        ' Single selection, since OnVybrat reads only CurrentObject.
        netBrowseDetail1.EnableMultiSelection = False
        netBrowseDetail1.Init(ModFormulara, mTableM, colStyles)
        ' Closings are written by the monthly closing itself, never in this list.
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButtonOK, False)
        netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnButtonZrusit, False)

        Return True
    End Function

    ''' <summary>
    ''' True for SQLClass, which also brings the names of the one who closed the month.
    ''' </summary>
    Protected Overridable ReadOnly Property NacitatDoplneneStlpce() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The starting month; employees (rights "0" and "Z") see only their own closings until they
    ''' filter.
    ''' </summary>
    Private Function WhereMesiaca() As String
        ' Year and month are folded into one integer: month 3 of year Y gives Y*100 + 3. Month 12
        ' of one year therefore stays below month 1 of the next.
        Dim w As String = "((RokUzav * 100) + MesiacUzav = " & CStr(ZobrazRok * 100 + ZobrazMesiac) & ")"
        ' Any other access level sees every employee's closing for the month.
        Select Case Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0", "Z"
                ' Apostrophes are doubled so an OsCislo that contains one stays inside the SQL
                ' literal.
                w &= " AND z.OsCislo = '" & Replace(Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
        End Select
        Return w
    End Function

    Protected Overridable Function SQLUzavierky() As String
        ' The WHERE is appended after SQLClass, so SQLClass must end without its own WHERE and
        ' must expose dsZamestnanec as z for the ORDER BY.
        Return mCisM.SQLClass() & " WHERE " & mWhereFiltra & " ORDER BY z.Priezvisko, z.Meno, dsUzav.OsCislo, RokUzav, MesiacUzav"
    End Function

    Protected Function NacitajUzavierky() As Boolean
        Try
            If mTableM Is Nothing Then
                mCisM.LoadData(SQLUzavierky())
            Else
                ' Binding is suspended only on reloads. The Finally resumes it only when mTableM
                ' exists, which matches that: the first load neither suspends nor resumes.
                netBrowseDetail1.SuspendBinding()
                mCisM.Refresh(SQLUzavierky())
            End If
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            ' Other errors are wrapped with the form and method name so that MessageException
            ' reports them the same way.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-NacitajUzavierky"))
        Finally
            If mTableM IsNot Nothing Then
                netBrowseDetail1.ResumeBinding()
                netBrowseDetail1.SetLastColWidth()
            End If
            Cursor.Current = Cursors.Default
        End Try
        ' Reached only after an exception was shown.
        Return False
    End Function

    ''' <summary>
    ''' Column, header and width of each grid column; the last one fills the grid.
    ''' </summary>
    Protected Overridable Function StlpceGridu() As String(,)
        ' Each row holds the mapping name, the untranslated header and the width, and the width
        ' must parse with CInt in NastavGrid.
        Return {{"OsCislo", "Os. číslo", "70"}, {"PriezviskoMeno", "Priezvisko, meno, titul", "150"},
                                    {"KodOrg", "Útvar", "60"}, {"RokUzav", "Rok", "40"}, {"MesiacUzav", "Mesiac", "45"},
                                    {"FondUzav", "Fond", "55"}, {"OdpracUzav", "Odpracované", "75"}, {"AbsenUzav", "Absencie", "55"},
                                    {"SvUzav", "Sviatky", "55"}, {"NadcasUzav", "Nadčas", "55"},
                                    {"NadcasPrenosUzav", "Prenos nadčasu", "55"}, {"NadcasPreplatUzav", "Preplatenie nadčasu", "2"}}
    End Function

    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim oCol As ControlLib.CDataGridAColumn
        Dim stlpce(,) As String = StlpceGridu()

        ' GetUpperBound(0) is the last row index, so every entry becomes one column, in order.
        For i As Integer = 0 To stlpce.GetUpperBound(0)
            oCol = New ControlLib.CDataGridAColumn
            oCol.MappingName = stlpce(i, 0)
            ' Headers pass through the translation dictionary.
            oCol.HeaderText = Main.GlobalLib.PrelozTextSlovnik(stlpce(i, 1))
            oCol.Width = CInt(stlpce(i, 2))
            oCol.NullText = ""
            colstyles.Add(oCol)
        Next
    End Sub

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        ' Runs after the grid has loaded, because positioning needs the bound rows.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        ' With no rows, VybranyObjekt keeps its previous value (Nothing unless set earlier) and
        ' the form still closes.
        If mTableM.Rows.Count > 0 Then
            Try
                VybranyObjekt = mCisM.CreateCisObj(netBrowseDetail1.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                ' When the row cannot be converted, the form stays open and no event is raised.
                Exit Sub
            End Try
        End If
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnFilterOn(ByRef zapnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOn
        Dim frm As New frmUzavFilter
        ' mPamat is Shared, so the last filter outlives this instance and is offered to the next
        ' frmUzav too.
        frm.Pamat = mPamat
        frm.Init()
        If frm.ShowDialog(Me) = DialogResult.OK Then
            mPamat = frm.Pamat
            ' The filter's WHERE replaces the starting one rather than being added to it.
            mWhereFiltra = frm.WhereStringFilter
            NacitajUzavierky()
            ' Tells the grid whether the filter is now on; on Cancel nothing is reloaded.
            zapnutFilter = True
        Else
            zapnutFilter = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnFilterOff(ByRef vypnutFilter As Boolean) Handles netBrowseDetail1.OnFilterOff
        ' Turning the filter off returns to the starting month and its access restriction; mPamat
        ' is kept for the next filter.
        mWhereFiltra = WhereMesiaca()
        NacitajUzavierky()
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        NacitajUzavierky()
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        NacitajUzavierky()
    End Sub

    ''' <summary>
    ''' The closings shown, each with one column per interruption code holding its duration from
    ''' dsUzavPrer, in frmUzavSumar.
    ''' </summary>
    Private Sub mnuSumar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSumar.Click
        ' A DataTable copy, so the interruption columns added below never reach the grid's table.
        Dim TableUzavPrer As DataTable = mTableM.Copy()
        Dim TablePrerus As DataTable

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim PrerOp As New UzavPrerOp
            PrerOp.Init(dbConn, False, "", "", False)
            ' Uses the list's WHERE, joined through dsUzav and z, so that only interruptions of
            ' the shown closings are read.
            PrerOp.LoadData("SELECT dsUzavPrer.* FROM dsUzavPrer JOIN dsUzav ON (dsUzav.OsCislo = dsUzavPrer.OsCislo AND dsUzav.RokUzav = dsUzavPrer.RokUzav AND dsUzav.MesiacUzav = dsUzavPrer.MesiacUzav)" &
                            " LEFT JOIN dsZamestnanec z ON (z.OsCislo = dsUzav.OsCislo) WHERE " & mWhereFiltra)

            Dim Prerus As New PrerusenieOp
            ' Only codes used in some closing are read. They are ordered by PoradCislo and then
            ' KodPrerus, which sets the order of the added columns.
            Prerus.Init(dbConn, False, "KodPrerus IN (SELECT DISTINCT KodPrerus FROM dsUzavPrer)", "PoradCislo, KodPrerus", False)
            Prerus.LoadData()
            TablePrerus = Prerus.cisDataTable

            For Each p As DataRow In TablePrerus.Rows
                ' One string column per code, named by the code; a name the copy already has is
                ' not added twice.
                If Not TableUzavPrer.Columns.Contains(p("KodPrerus")) Then TableUzavPrer.Columns.Add(CStr(p("KodPrerus")), GetType(String))
            Next
            For Each r As DataRow In PrerOp.cisDataTable.Rows
                ' Finds the copy's row for this interruption by OsCislo, RokUzav and MesiacUzav.
                ' For example, a dsUzavPrer row with DlzkaUzavPrer 8 puts 8 in that closing's
                ' column for its KodPrerus.
                For Each u As DataRow In TableUzavPrer.Select("OsCislo = '" & Replace(r("OsCislo"), "'", "''") & "' AND RokUzav = " & r("RokUzav") & " AND MesiacUzav = " & r("MesiacUzav"))
                    ' Codes without a PrerusenieOp row have no column and are skipped; for a
                    ' repeated key and code, the last row read wins.
                    If TableUzavPrer.Columns.Contains(r("KodPrerus")) Then u(CStr(r("KodPrerus"))) = r("DlzkaUzavPrer")
                Next
            Next
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            ' On any error the summary form is not opened.
            Exit Sub
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-mnuSumar_Click"))
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Dim frm As New frmUzavSumar
        frm.TableUzavPrer = TableUzavPrer
        frm.TablePrerus = TablePrerus
        ' The summary is shown only when its Init succeeds.
        If frm.Init() Then frm.ShowDialog(Me)
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' A separate UzavOp without the extra columns, so the grid's table is untouched; it still
        ' borrows the export SQL from mCisM.
        Dim Exp As New UzavOp(False)
        Exp.Init(dbConn, False, "", "", False)
        Try
            ' Same WHERE as the list; the ORDER BY relies on SQLExportXLS providing
            ' PriezviskoMeno.
            Exp.LoadData(mCisM.SQLExportXLS() & " WHERE " & mWhereFiltra & " ORDER BY PriezviskoMeno, RokUzav, MesiacUzav")
            CGlobalFrm.ExportTableToXLS(Me, "Uzavierky", Exp.cisDataTable)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-mnuExpExcel_Click"))
        End Try
    End Sub

    Private Sub frmUzav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            NacitajUzavierky()
        ElseIf e.KeyCode = Keys.F1 Then
            Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmUzav.htm")
        End If
    End Sub

    Private Sub frmUzav_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' GridFocus runs once, after the form is first drawn.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

End Class
