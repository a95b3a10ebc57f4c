' Lets the user store or delete values keyed by an InePriplKod code, a month and a year, either
' for the current employee in gridZam or for every employee that is multi-selected there. Init
' must run first. It fills the period combos, loads the code catalogue valid today into
' mTableInePripl (bound to gridPripl) with an added client-side Hodnota column, and loads
' employees into mTableZam through FormSQL. Moving in gridZam re-filters the catalogue by the
' employee's org unit and refills Hodnota from the database for the chosen period. cmdAdd and
' cmdDel write through mInePriplZam. The filter buttons change the WHERE clause that FormSQL
' builds, and cmdExport builds one spreadsheet row per loaded employee.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmInePriplZamZoznam

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Used as the column index for every SetAutoColWidth call on gridZam: in Init, after a
    ''' refresh, on first paint and after the filter is cleared.
    ''' </summary>
    Const cGridZamAC As Int32 = 1 'pre browsdetail nastavuje autoszirku stlpca

    Public Zam As Zamestnanec
    ''' <summary>
    ''' Read from the global library when the form instance is created. Init checks it for Nothing
    ''' and for its connection state before anything uses it.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    Private mUlozenyPreddef As Boolean

    Dim mCisZam As ZamestnanecOp
    Dim mTableZam As DataTable
    ''' <summary>
    ''' Nothing means no filter has been set. cmdFilterOn creates it and hands it to the filter
    ''' dialog, so the dialog reopens with the previous criteria.
    ''' </summary>
    Dim mPamatFilter As ZamestnanecFilter 'slúži na uchovanie filtrovacej podmienky
    ''' <summary>
    ''' Nothing or empty means no user filter. In VB string comparison Nothing equals "", so FormSQL
    ''' skips it in both cases.
    ''' </summary>
    Dim mWhereStringPoFiltri As String 'slúži na vyčlenenie filtrovacej podmienky
    ''' <summary>
    ''' Set once in Init before the first load, and appended by FormSQL to every employee query.
    ''' </summary>
    Dim mWhereDatVystup As String 'obsahuje podmienku pre platnost zamestnanca (ide o výber zamestnanca, ktorý pasuje do aktuálneho obdobia niekedy január až jún-- preto SQLAktMesiac)

    Dim mCisInePripl As InePriplCisOp
    ''' <summary>
    ''' This is the same DataTable object that gridPripl is bound to. Changes to its
    ''' DefaultView.RowFilter and to its Hodnota cells therefore show directly in the grid.
    ''' </summary>
    Dim mTableInePripl As DataTable
    ''' <summary>
    ''' The single operation object used for all inserts and deletes made from cmdAdd and cmdDel.
    ''' </summary>
    Dim mInePriplZam As InePriplZamOp

    ''' <summary>
    ''' Makes the layout work in the Paint handler run only on the first paint.
    ''' </summary>
    Dim mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Holds the handle returned by TransBegin. Commit and rollback act only when it is greater
    ''' than -1, and a successful rollback sets it back to -1.
    ''' </summary>
    Dim mTransNumber As Integer

    ''' <summary>
    ''' True while Init runs. It is reset only on the successful path, so it stays True when Init
    ''' returns False.
    ''' </summary>
    Dim mInit As Boolean

    ''' <summary>
    ''' Returns False, after the message has already been shown, when the connection is missing or
    ''' closed or when loading throws. If the state is neither Closed nor Open, the load block is
    ''' skipped and True is still returned with the grids empty.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstylesGDMas As Collection

        mInit = True
        Main.Global.JazykovaVerzia(Me)

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110") 'DataCenter nie je pripojený
            Return False
        End If
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110") 'DataCenter nie je pripojený
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                'naplnenie cbo vyber mesiaca a cbo rok vyberu
                Dim colItems As New ArrayList
                Dim rok As Integer
                Dim Obj As CStringInt
                Dim s As String
                ' The year range runs from four years before the current year to one year after
                ' it, six entries in all. For current year Y the entries are Y-4 through Y+1.
                For rok = Date.Today.Year - 4 To Date.Today.Year + 1
                    s = rok
                    Obj = New CStringInt(s, rok)
                    colItems.Add(Obj)
                Next
                ' XString is displayed and XInt is the value. SelectedValue therefore yields the
                ' integer year, which goes into SQL text and into records.
                cboRok.DataSource = colItems
                cboRok.DisplayMember = "XString"
                cboRok.ValueMember = "XInt"

                Dim colItems2 As New ArrayList
                ' The same loop variable is reused here as the month counter, 1 to 12.
                For rok = 1 To 12
                    ' Pads the month to two characters for display only: 3 gives "03", and 12
                    ' gives "012", which Right cuts to "12". The value stays the plain integer.
                    s = Microsoft.VisualBasic.Right("0" & rok, 2)
                    Obj = New CStringInt(s, rok)
                    colItems2.Add(Obj)
                Next
                cboMesiac.DataSource = colItems2
                cboMesiac.DisplayMember = "XString"
                cboMesiac.ValueMember = "XInt"


                '-------------------priplatky -----------------------------
                mInePriplZam = New InePriplZamOp
                mInePriplZam.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                mCisInePripl = New InePriplCisOp
                ' Loads only catalogue rows whose InePriplOd/InePriplDo range covers today, sorted
                ' by InePriplText.
                mCisInePripl.Init(dbConn, False, CGlobalLibrary.WherePlatneDatumSQL(Date.Today, "InePriplOd", "InePriplDo"), "InePriplText ASC")
                mCisInePripl.LoadData()
                mTableInePripl = mCisInePripl.cisDataTable
                ' Hodnota does not come from the database. It holds the current employee's stored
                ' value for the chosen period, which the handlers fill and clear.
                mTableInePripl.Columns.Add("Hodnota", Type.GetType("System.String"))

                ' colstylesGDMas is passed ByRef and is created inside the call.
                NastavGridSumarnePriplatky(colstylesGDMas)

                gridPripl.EnableMultiSelection = False
                gridPripl.Init(eBrowseDetailMod.modEditacia, mCisInePripl.cisDataTable, colstylesGDMas)

                ' mWhereDatVystup must be read before the LoadData call below, because FormSQL
                ' adds it to the query.
                mCisZam = New ZamestnanecOp(True, Date.Today)
                mWhereDatVystup = mCisZam.WhereAktivnyVAktMesiaciDatVystup

                mCisZam.Nastavenia = Main.GlobalLib.Nastavenia
                mCisZam.Init(Main.GlobalLib.DBConnection)

                ' At this point no user filter exists, so the first load is limited only by the
                ' active-employment condition.
                mCisZam.LoadData(FormSQL)
                mTableZam = mCisZam.cisDataTable

                ePocet.Text = mTableZam.Rows.Count


                'naplnenie cbo vyber mesiaca a cbo rok vyberu

                cboMesiac.SelectedValue = Date.Today.Month
                ' The current month and year are always in the lists built above, so both
                ' selections succeed.
                cboRok.SelectedValue = Date.Today.Year


                gridZam.EnableMultiSelection = True
                ' The row buttons of the employee grid are hidden. Values are changed only through
                ' cmdAdd and cmdDel.
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOdstranit, False)

                Dim colstylesGDMasZam As Collection

                NastavGridZam(colstylesGDMasZam)
                gridZam.EnableMultiSelection = True
                gridZam.Init(eBrowseDetailMod.modEditacia, mTableZam, colstylesGDMasZam)

                gridZam.SetAutoColWidth(cGridZamAC, True)


                '-------------end priplatky---------------------------
            Catch ex As CDSException
                ' A CDSException is shown as it is. Any other exception is first wrapped with the
                ' form name as context.
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-InitDoby"))
                Return False
            End Try
        End If

        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Builds five column styles for the catalogue grid. Typ and Skr get width 0, so they stay
    ''' bound and readable from the row but are not seen. Hodnota is displayed through
    ''' FormatujSkratkaInepripl.
    ''' </summary>
    Private Sub NastavGridSumarnePriplatky(ByRef colstylesDP As Collection)
        colstylesDP = New Collection
        Dim CDataG As CDataGridAColumn

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "InePriplKod"
        CDataG.HeaderText = "Kód"
        CDataG.Width = 40
        CDataG.NullText = ""

        colstylesDP.Add(CDataG)
        CDataG = Nothing
        CDataG = New CDataGridAColumn
        CDataG.MappingName = "InePriplText"
        CDataG.HeaderText = "Názov"
        CDataG.Width = 400
        CDataG.NullText = ""

        colstylesDP.Add(CDataG)
        CDataG = Nothing
        CDataG = New CDataGridAColumn
        CDataG.MappingName = "InePriplTYP"
        CDataG.HeaderText = "Typ"
        ' A width of 0 hides the column while keeping InePriplTYP in the row, where
        ' NastavPodlaTypu reads it.
        CDataG.Width = 0
        CDataG.NullText = ""

        colstylesDP.Add(CDataG)
        CDataG = Nothing

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "InePriplSkr"
        CDataG.HeaderText = "Skr"
        CDataG.Width = 0
        CDataG.NullText = ""

        colstylesDP.Add(CDataG)
        CDataG = Nothing


        CDataG = New CDataGridAColumn
        CDataG.MappingName = "Hodnota"
        CDataG.HeaderText = "Hodnota"
        CDataG.DataFormatter = AddressOf FormatujSkratkaInepripl
        CDataG.Width = 250
        CDataG.NullText = ""

        colstylesDP.Add(CDataG)
        CDataG = Nothing

    End Sub

    ''' <summary>
    ''' Formats a Hodnota cell. DBNull or empty gives "". Otherwise the row's InePriplSkr is
    ''' appended after a space when it is not empty. For example, value "12.5" with Skr "X" gives
    ''' "12.5 X", and with an empty Skr it gives "12.5". imgIndex is not touched.
    ''' </summary>
    Private Function FormatujSkratkaInepripl(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim text As String = ""

        If o IsNot System.DBNull.Value Then
            text = o
            If text <> "" Then
                ' Concatenating with "" turns a DBNull Skr into an empty string, so the comparison
                ' does not fail.
                If CelyObjekt.item("InePriplSkr") & "" <> "" Then
                    text = text & " " & CelyObjekt.item("InePriplSkr") & ""
                End If
            End If
        End If

        Return text
    End Function

    ''' <summary>
    ''' Stores the transaction handle for FrmTransCommit or FrmTransRollBack. On failure the error
    ''' is shown and False is returned.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' When no handle is held, the function falls through and returns the default False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Resetting the handle makes a second rollback call do nothing and return False.
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows of TableName that match the where text. Any error is shown, and False is
    ''' returned instead of throwing.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    Private Sub frmInePriplZamZoznam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the icon from frmMain's resources, so this form shows the main window's icon.
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))

        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

    End Sub

    ''' <summary>
    ''' Reloads the employee list and tries to return to the same employee. The current row is
    ''' turned into an object before the refresh and looked up again by trimmed OsCislo afterwards.
    ''' With an empty table, or if no object came back, it goes to the first row. If creating the
    ''' object fails, the error is shown and no refresh happens.
    ''' </summary>
    Private Sub OnObnovitGridZam()
        Dim newObj
        ' OrElse keeps CurrentObject from being read when the table has no rows.
        If mCisZam.cisDataTable.Rows.Count <= 0 OrElse FrmCreateCisObj(Me.gridZam.CurrentObject.Row, newObj, mCisZam) Then
            ZamCisAndControlRefresh()
            If newObj IsNot Nothing Then
                ' Column 0 is OsCislo because NastavGridZam adds it first.
                gridZam.FindRow(0, Trim(newObj.OsCislo), 0)
            Else
                gridZam.SetGridPosition(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the employee grid columns with headers translated by PrelozTextSlovnik. OsCislo must
    ''' stay first, because OnObnovitGridZam searches column 0.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim CDataG As CDataGridAColumn

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "OsCislo"
        CDataG.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo")
        CDataG.Width = 80
        colstyles.Add(CDataG, Nothing, Nothing, Nothing)

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "Priezvisko"
        CDataG.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko")
        CDataG.Width = 150
        colstyles.Add(CDataG, Nothing, Nothing, Nothing)

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "Meno"
        CDataG.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno")
        CDataG.Width = 100
        colstyles.Add(CDataG, Nothing, Nothing, Nothing)

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "KodOrg"
        CDataG.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar")
        CDataG.NullText = ""
        CDataG.Width = 100
        colstyles.Add(CDataG, Nothing, Nothing, Nothing)

        CDataG = New CDataGridAColumn
        CDataG.MappingName = "KodSkup"
        CDataG.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina")
        CDataG.NullText = ""
        CDataG.Width = 100
        colstyles.Add(CDataG, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on whatever operation object is passed in. NewObj is assigned
    ''' only when the call succeeds.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Suspends binding, reloads employees with the current FormSQL and updates the count. The
    ''' Finally block rebinds mTableZam, the table reference taken in Init, and turns auto width
    ''' back on even when the reload fails, so the grid is never left suspended.
    ''' </summary>
    Private Function ZamCisAndControlRefresh() As Boolean
        Dim Vysledok As Boolean = False
        gridZam.SuspendBinding()
        Try
            mCisZam.Refresh(FormSQL)
            ePocet.Text = mTableZam.Rows.Count
            gridZam.SetAutoColWidth(cGridZamAC, False)
            Vysledok = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Vysledok = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ZamCisAndControlRefresh"))
            Vysledok = False
        Finally
            gridZam.SetDataBinding(mTableZam)
            gridZam.SetAutoColWidth(cGridZamAC, True)
        End Try
        Return Vysledok
    End Function

    ''' <summary>
    ''' Builds the employee query: SQLBrowse, then an optional WHERE joining the user filter and the
    ''' active-employment condition with AND, then a fixed sort by surname. With filter F and
    ''' condition D the result is "&lt;SQLBrowse&gt; WHERE F AND D ORDER BY Priezvisko ASC". With
    ''' neither, only the ORDER BY is added.
    ''' </summary>
    Private Function FormSQL() As String
        Dim vysl As String = mCisZam.SQLBrowse

        ' where starts as Nothing, which VB string comparison treats as "", so the first part is
        ' never preceded by AND.
        Dim where As String
        'pribudli filtre
        If mWhereStringPoFiltri <> "" Then
            If where <> "" Then
                where &= " AND "
            End If
            where = where & mWhereStringPoFiltri
        End If
        If mWhereDatVystup <> "" Then 'zamestnanec musi byt uz v aktualnom roku pracovnhy pomer-
            If where <> "" Then
                where &= " AND "
            End If
            where = where & mWhereDatVystup
        End If

        If where <> "" Then
            vysl = vysl & " WHERE " & where
        End If

        vysl = vysl & " ORDER BY Priezvisko ASC"

        Return vysl
    End Function

    Private Sub frmInePriplZamZoznam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Column widths and focus are set on the first paint, once the controls have their final
        ' size, and then the flag stops this from repeating on later repaints.
        If mPaintPrvyKrat Then
            gridPripl.SetLastColWidth()
            gridZam.SetAutoColWidth(cGridZamAC, False)
            gridZam.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the multi-selection and then puts back the row position read before clearing. The
    ''' refresh redraws the selection marks.
    ''' </summary>
    Private Sub cmdUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnselectAll.Click
        Dim pos As Integer
        pos = gridZam.GetGridPosition()
        gridZam.UnSelectAll()
        gridZam.DataGrid.Refresh()
        gridZam.SetGridPosition(pos)
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        gridZam.SelectAll()
        gridZam.DataGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Opens the employee filter dialog with the remembered criteria. OK stores the new WHERE text,
    ''' reloads the list and enables cmdFilterOff. If the user cancels and the filter object was
    ''' only just created, it is dropped, so the state stays "no filter".
    ''' </summary>
    Private Sub cmdFilterOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOn.Click
        Dim urovFilter As Boolean

        If mPamatFilter Is Nothing Then
            mPamatFilter = New ZamestnanecFilter
            urovFilter = False
        Else
            urovFilter = True
        End If

        Dim FormFilter As New frmZamestnanciFilter()
        FormFilter.Pamat = mPamatFilter
        FormFilter.Init()
        If FormFilter.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            mWhereStringPoFiltri = FormFilter.WhereStringFilter

            Me.OnObnovitGridZam()
            cmdFilterOff.Enabled = True

            FormFilter = Nothing
        Else
            If urovFilter = False Then
                mPamatFilter = Nothing
            End If
            FormFilter = Nothing
            Return
        End If
    End Sub

    ''' <summary>
    ''' Drops both the remembered criteria and the WHERE text, then reloads so that only the
    ''' active-employment condition applies.
    ''' </summary>
    Private Sub cmdFilterOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOff.Click
        mPamatFilter = Nothing
        mWhereStringPoFiltri = ""
        cmdFilterOff.Enabled = False

        Me.OnObnovitGridZam()
        gridZam.SetAutoColWidth(cGridZamAC, True)
    End Sub

    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        ' Incremental search on the Priezvisko column, run on every keystroke.
        gridZam.IncHladanie(eHladaj.Text(), "Priezvisko")
    End Sub

    Private Sub eHladaj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Enter, Up and Down all move focus from the search box to the employee grid, so the user
        ' can continue moving through rows there.
        If e.KeyCode = Keys.Enter Then
            gridZam.GridFocus()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            gridZam.GridFocus()
        End If
    End Sub

    ''' <summary>
    ''' When the catalogue row changes, the value editor is reshaped for that row's type and the
    ''' row's Skr text is shown next to it.
    ''' </summary>
    Private Sub gridPripl_OnShowDetail(ByVal current As Object) Handles gridPripl.OnShowDetail
        If current IsNot Nothing Then
            NastavPodlaTypu(current.row.item("InePriplTyp") & "")
            lblSkr.Text = current.row.item("InePriplSkr") & ""

        End If
    End Sub

    ''' <summary>
    ''' Selects the editor by type. CA shows the time editor. TX shows a left-aligned text box of up
    ''' to 500 characters. DC shows a numeric box with 10 integer and 3 decimal places. CC shows a
    ''' numeric box with 10 integer and 0 decimal places. lblSkr is placed 5 pixels right of the
    ''' visible editor. Any other type leaves the previous layout unchanged.
    ''' </summary>
    Private Sub NastavPodlaTypu(ByVal typ As String)
        Select Case typ
            Case "CA"
                eHodnText.Visible = False
                eHodnCas.Visible = True
                lblSkr.Left = eHodnCas.Left + eHodnCas.Width + 5
            Case "TX"
                eHodnText.Visible = True
                eHodnCas.Visible = False
                eHodnText.TextBoxMaxLength = 500
                eHodnText.Width = 160
                eHodnText.TextBoxWidth = 160
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = False
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Left
                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5
            Case "DC"
                eHodnText.Visible = True
                eHodnCas.Visible = False
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = True
                eHodnText.IntPlaces = 10
                eHodnText.DecimalPlaces = 3
                eHodnText.Width = 100
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Right
                eHodnText.TextBoxWidth = 100
                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5
            Case "CC"
                eHodnText.Visible = True
                eHodnCas.Visible = False
                eHodnText.AcceptableChars = ""
                eHodnText.NumericValue = True
                eHodnText.IntPlaces = 10
                eHodnText.DecimalPlaces = 0
                eHodnText.Width = 100
                eHodnText.TextBox.TextAlign = HorizontalAlignment.Right
                eHodnText.TextBoxWidth = 100
                lblSkr.Left = eHodnText.Left + eHodnText.Width + 5
        End Select

    End Sub

#Region "RowSelected"
    ''' <summary>
    ''' With a multi-selection, the bulk panel and count are shown, the catalogue panel is
    ''' highlighted and the org filter is removed, because the selected employees can belong to
    ''' different units. cmdAdd then checks each employee's unit separately. Without a selection,
    ''' the catalogue is filtered by the given row's KodOrg.
    ''' </summary>
    Private Sub gridZam_OnRowSelected(ByRef row As Object, ByVal selected As Boolean) Handles gridZam.OnRowSelected
        If gridZam.SelectedRows.Count > 0 Then
            pnlHrom.Visible = True
            lblHromPocet.Text = gridZam.SelectedRows.Count
            pnlPripl.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            cmdAdd.BackColor = System.Drawing.SystemColors.Control
            cmdDel.BackColor = System.Drawing.SystemColors.Control

            mTableInePripl.DefaultView.RowFilter = ""
        Else
            pnlHrom.Visible = False
            pnlPripl.BackColor = Color.Transparent

            If row IsNot Nothing AndAlso mCisZam.cisDataTable.Rows.Count > 0 Then
                Dim OrgUtvar As String
                OrgUtvar = row.item("KodOrg") & ""
                If OrgUtvar <> "" Then
                    ' InePriplOrgW lists org codes wrapped in pipes, and NULL means the code is
                    ' open to every unit. For example, KodOrg "A1" matches "|A1|B2|" but not
                    ' "|A10|".
                    mTableInePripl.DefaultView.RowFilter = "InePriplOrgW like '%|" & OrgUtvar & "|%' OR InePriplOrgW is NULL"
                Else
                    mTableInePripl.DefaultView.RowFilter = ""
                End If
            End If
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Runs when the current employee changes. It applies the same org filter as the selection
    ''' handler, then reloads that employee's stored values for the selected month and year into
    ''' Hodnota. With no current row, the catalogue is emptied through a filter that is always
    ''' false.
    ''' </summary>
    Private Sub gridZam_OnShowDetail(ByVal current As Object) Handles gridZam.OnShowDetail
        If current IsNot Nothing Then
            Dim cisOrg As String = ""
            Dim osc As String
            If mCisZam.cisDataTable.Rows.Count > 0 Then
                cisOrg = current.row.item("KodOrg") & ""
                osc = current.row.item("OsCislo") & ""
            End If

            If gridZam.SelectedRows Is Nothing OrElse gridZam.SelectedRows.Count <= 0 Then

                If cisOrg <> "" Then
                    mTableInePripl.DefaultView.RowFilter = "InePriplOrgW like '%|" & cisOrg & "|%' OR InePriplOrgW is NULL"
                Else
                    mTableInePripl.DefaultView.RowFilter = ""
                End If
            Else
                mTableInePripl.DefaultView.RowFilter = ""
            End If

            Dim mCisInePriplZam As New InePriplZamOp
            mCisInePriplZam.Init(Main.GlobalLib.DBConnection, False, "", "")
            ' Single quotes in OsCislo are doubled so the SQL literal stays valid. Year and month
            ' are the integer combo values.
            mCisInePriplZam.WhereString = "OsCislo='" & Replace(osc, "'", "''") & "' AND InePriplRok=" & Me.cboRok.SelectedValue & " AND InePriplMesiac=" & Me.cboMesiac.SelectedValue
            mCisInePriplZam.LoadData()
            Dim tabIneInePripl As DataTable
            tabIneInePripl = mCisInePriplZam.cisDataTable
            Dim rIneInePripl As DataRow
            Dim res() As DataRow
            ' All Hodnota cells are cleared first, so codes with no stored record do not keep the
            ' previous employee's value.
            For Each rIneInePripl In mTableInePripl.Rows
                rIneInePripl("Hodnota") = ""
            Next

            For Each rIneInePripl In mTableInePripl.Rows
                ' The loop walks all catalogue rows, not only the filtered view. When several
                ' records share a code, the first one found is used.
                res = tabIneInePripl.Select("InePriplKod='" & rIneInePripl("InePriplKod") & "'")
                If res.Length > 0 Then
                    rIneInePripl("Hodnota") = Trim(res(0).Item("InePriplHodn"))
                End If
            Next
        Else

            mTableInePripl.DefaultView.RowFilter = "0=1"
        End If

    End Sub

    ''' <summary>
    ''' Saves the entered value for the selected code and period. With a multi-selection, one record
    ''' is written per selected employee whose unit is allowed for the code. Otherwise one record is
    ''' written for the current employee. Each record carries the logged-in user's OsCislo, the
    ''' current time and the note.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim hod As String = ""

        ' A missing selection gives a Nothing SelectedValue, which converts to 0 here, so it also
        ' triggers the message.
        If cboMesiac.SelectedValue <= 0 Or cboRok.SelectedValue <= 0 Then
            MsgBox("Zadajte obdobie", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If gridZam.SelectedRows IsNot Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
            If gridPripl.CurrentObject IsNot Nothing Then
                Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim rowInePripl As DataRow
                rowInePripl = gridPripl.CurrentObject.Row()

                If rowInePripl("InePriplTyp") = "CA" Then
                    hod = eHodnCas.TimeValueText
                    ' A time editor that yields only ":" is stored as an empty value.
                    If Trim(hod) = ":" Then
                        hod = ""
                    End If
                Else
                    hod = eHodnText.tbText
                End If
                ' The catalogue row is updated at once, so the grid shows the new value without
                ' reloading.
                rowInePripl("Hodnota") = Trim(hod)


                Dim objZam
                Dim resPriplat() As DataRow
                Dim jegranted As Boolean
                Dim nInePripl As InePriplZam
                For Each objZam In gridZam.SelectedRows
                    jegranted = True

                    ' Finds whether the code is limited to certain units. For example, if
                    ' InePriplOrgW is "|A|B|" and the employee's KodOrg is "C", InStr returns 0
                    ' and that employee is skipped without a message.
                    resPriplat = mTableInePripl.Select("InePriplKod='" & rowInePripl("InePriplKod") & "' AND InePriplOrgW is not null")
                    If resPriplat.Length > 0 Then
                        If InStr(resPriplat(0).Item("InePriplOrgW"), "|" & objZam.item("KodOrg") & "|") = 0 Then
                            jegranted = False
                        End If
                    End If

                    If jegranted Then


                        nInePripl = New InePriplZam
                        nInePripl.OsCislo = objZam.Item("OsCislo")
                        nInePripl.InePriplKod = rowInePripl("InePriplKod")
                        nInePripl.InePriplMesiac = cboMesiac.SelectedValue
                        nInePripl.InePriplRok = cboRok.SelectedValue
                        nInePripl.InePriplHodn = hod

                        With Main.GlobalLib
                            nInePripl.InePriplEvidOsCislo = .Nastavenia.NastaveniaPrihlasZam.OsCislo
                        End With

                        nInePripl.InePriplEvidDC = Date.Now
                        nInePripl.InePriplPozn = ePozn.Text
                        mInePriplZam.InsertUpdateDeleteRecord(nInePripl)
                        nInePripl = Nothing
                    End If
                Next
                Cursor.Current = Windows.Forms.Cursors.Default
            End If
        Else
            If gridPripl.CurrentObject IsNot Nothing AndAlso gridZam.CurrentObject IsNot Nothing Then
                Dim rowInePripl As DataRow
                rowInePripl = gridPripl.CurrentObject.Row()
                If rowInePripl IsNot Nothing Then

                    ' No unit check is done here, because the catalogue shown for a single
                    ' employee is already filtered by that employee's unit.
                    If rowInePripl("InePriplTyp") = "CA" Then
                        hod = eHodnCas.TimeValueText
                        If Trim(hod) = ":" Then
                            hod = ""
                        End If
                    Else
                        hod = eHodnText.tbText
                    End If
                    ' Appending a space before Trim gives the same text as Trim(hod).
                    rowInePripl("Hodnota") = Trim(hod & " ")


                    Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Dim nInePripl As New InePriplZam
                    nInePripl.OsCislo = gridZam.CurrentObject.Row.Item("OsCislo")
                    nInePripl.InePriplKod = rowInePripl("InePriplKod")
                    nInePripl.InePriplMesiac = cboMesiac.SelectedValue
                    nInePripl.InePriplRok = cboRok.SelectedValue
                    nInePripl.InePriplHodn = hod

                    With Main.GlobalLib
                        nInePripl.InePriplEvidOsCislo = .Nastavenia.NastaveniaPrihlasZam.OsCislo
                    End With

                    nInePripl.InePriplEvidDC = Date.Now
                    nInePripl.InePriplPozn = ePozn.Text
                    mInePriplZam.InsertUpdateDeleteRecord(nInePripl)

                    Cursor.Current = Windows.Forms.Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the record identified by OsCislo, code, month and year. With a multi-selection this
    ''' is done for every selected employee, without a unit check. Otherwise it is done for the
    ''' current employee. Unlike cmdAdd, the period is not validated first.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If gridZam.SelectedRows IsNot Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
            If gridPripl.CurrentObject IsNot Nothing Then
                Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim rowInePripl As DataRow
                rowInePripl = gridPripl.CurrentObject.Row()
                ' Hodnota is cleared at once so the grid matches the deletion.
                rowInePripl("Hodnota") = ""


                Dim objZam
                Dim nInePripl As InePriplZam
                For Each objZam In gridZam.SelectedRows
                    nInePripl = New InePriplZam
                    nInePripl.OsCislo = objZam.Item("OsCislo")
                    nInePripl.InePriplKod = rowInePripl("InePriplKod")
                    nInePripl.InePriplMesiac = cboMesiac.SelectedValue
                    nInePripl.InePriplRok = cboRok.SelectedValue

                    mInePriplZam.DeleteRecord(nInePripl)
                    nInePripl = Nothing
                Next
                Cursor.Current = Windows.Forms.Cursors.Default
            End If
        Else
            If gridPripl.CurrentObject IsNot Nothing AndAlso gridZam.CurrentObject IsNot Nothing Then
                Dim rowInePripl As DataRow
                rowInePripl = gridPripl.CurrentObject.Row()
                If rowInePripl IsNot Nothing Then
                    rowInePripl("Hodnota") = ""
                    Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Dim nInePripl As New InePriplZam
                    nInePripl.OsCislo = gridZam.CurrentObject.Row.Item("OsCislo")
                    nInePripl.InePriplKod = rowInePripl("InePriplKod")
                    nInePripl.InePriplMesiac = cboMesiac.SelectedValue
                    nInePripl.InePriplRok = cboRok.SelectedValue
                    mInePriplZam.DeleteRecord(nInePripl)
                    nInePripl = Nothing
                    Cursor.Current = Windows.Forms.Cursors.Default
                End If
            End If
        End If

    End Sub

#Region "Export"
    ''' <summary>
    ''' Builds an export table with OsCislo, full name, org unit, group and one column per catalogue
    ''' code, then fills one row per employee currently loaded in mTableZam. Each employee needs its
    ''' own query for the selected period. Codes without a record leave the cell DBNull.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim mTableSave As New DataTable
        mTableSave.Columns.Add("OsCislo", Type.GetType("System.String"))
        mTableSave.Columns.Add("PriezMeno", Type.GetType("System.String"))
        mTableSave.Columns.Add("KodOrg", Type.GetType("System.String"))
        mTableSave.Columns.Add("KodSkup", Type.GetType("System.String"))

        Dim rIneInePripl As DataRow
        For Each rIneInePripl In mTableInePripl.Rows
            ' Column names are the codes from all catalogue rows, whatever the current view
            ' filter. A repeated InePriplKod would make Columns.Add throw, because DataTable
            ' column names must be unique.
            mTableSave.Columns.Add(rIneInePripl("InePriplKod"), Type.GetType("System.String"))
        Next

        Dim newtab As New DataTable
        newtab = mTableInePripl.Clone()

        newtab.DefaultView.RowFilter = ""

        Dim rInePripl As DataRow
        Dim exportRow As DataRow
        For Each rInePripl In mTableZam.Rows
            exportRow = mTableSave.NewRow()
            exportRow("OsCislo") = rInePripl("OsCislo")
            exportRow("PriezMeno") = Main.GlobalLib.CeleMenoZam(rInePripl)
            exportRow("KodOrg") = rInePripl("KodOrg") & ""
            exportRow("KodSkup") = rInePripl("KodSkup") & ""

            Dim mInePriplZamOp As InePriplZamOp
            Dim rInePriplZam As DataRow

            mInePriplZamOp = New InePriplZamOp
            mInePriplZamOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            mInePriplZamOp.WhereString = "OsCislo='" & Replace(rInePripl("OsCislo") & "", "'", "''") & "' AND InePriplRok=" & Me.cboRok.SelectedValue & " AND InePriplMesiac=" & Me.cboMesiac.SelectedValue
            mInePriplZamOp.LoadData()

            Dim res() As DataRow
            For Each rInePriplZam In mTableInePripl.Rows
                res = mInePriplZamOp.cisDataTable.Select("InePriplKod='" & rInePriplZam("InePriplKod") & "'")
                If res.Length > 0 Then
                    ' The value and Skr are joined with one space and trimmed. For example, "8"
                    ' with Skr "X" gives "8 X", and "8" with an empty Skr gives "8".
                    exportRow.Item(rInePriplZam("InePriplKod")) = Trim((res(0).Item("InePriplHodn") & " ") & rInePriplZam("InePriplSkr"))
                End If
            Next
            mInePriplZamOp = Nothing

            mTableSave.Rows.Add(exportRow)
        Next
        Dim mNazovSuboru As String
        mNazovSuboru = "PrehladSumarnychPriplatkov"


        ' The whole table is handed to the shared export helper with the fixed base file name.
        CGlobalFrm.ExportTableToXLS(Me, mNazovSuboru, mTableSave, 0, 0)

    End Sub
#End Region

    Private Sub eHodnText_OnTextBoxKeyDown(ByVal key As System.Windows.Forms.Keys) Handles eHodnText.OnTextBoxKeyDown
        ' Pressing Enter in the value box saves through the same path as the Add button.
        If key = Keys.Enter Then

            cmdAdd.PerformClick()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub

    Private mToolTipGrid As New System.Windows.Forms.ToolTip
    Private hitRow As Int32 = -1
    Private hitColumn As Int32 = -1

End Class
