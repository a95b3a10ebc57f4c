' Lets the user assign predefined access settings to employees and store those assignments in the
' database. Init loads two lists into two grids: the predefined settings, and an employee table
' whose query FormSQL builds from a filter-dialog clause and an optional leaving-date clause. The
' add and remove buttons change only the IDDEF and NazovDef values of the in-memory employee rows
' and clear mUlozenyPreddef. Saving writes every employee row inside one transaction and then
' reloads the table from the database. Cancelling, changing the filter and toggling the "all"
' checkbox also reload, so unsaved edits are saved or dropped first, and closing asks before
' unsaved edits are lost.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmPSZamPreddef
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Column index passed to SetAutoColWidth for the employee grid. In the column order built by
    ''' NastavGridZam, index 4 is the NazovOrg column.
    ''' </summary>
    Private Const cGridZamAC As Integer = 4

    Public Zam As Zamestnanec
    Private dbConn As CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection

    ''' <summary>
    ''' True while no unsaved assignment exists. Init, a successful save and cmdZrus_Click set it to
    ''' True; cmdAdd_Click and cmdDel_Click set it to False. The Closing handler and the reload
    ''' paths check it.
    ''' </summary>
    Private mUlozenyPreddef As Boolean
    Private mCisZam As ZamestnanecOp
    Private mTableZam As DataTable
    Private mPamatFilter As ZamestnanecFilter
    ''' <summary>
    ''' WHERE fragment returned by the filter dialog. It is empty when no filter is on, and FormSQL
    ''' joins it with AND.
    ''' </summary>
    Private mWhereStringPoFiltri As String
    ''' <summary>
    ''' Leaving-date clause that FormSQL currently applies. It is set only when the BezDatVyst
    ''' setting is "1", and chkVsetci clears or restores it.
    ''' </summary>
    Private mWhereDatVystup As String
    ''' <summary>
    ''' Copy of the leaving-date clause kept from Init, so that unchecking chkVsetci can put it back
    ''' into mWhereDatVystup.
    ''' </summary>
    Private mWhereDatVystupX As String
    Private mCisPreddef As PSPreddefOp
    Private mTablePreddef As DataTable
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Handle returned by TransBegin. FrmTransRollBack sets it to -1 after a rollback, and both
    ''' commit and rollback do nothing while it is -1 or lower.
    ''' </summary>
    Private mTransNumber As Integer
    ''' <summary>
    ''' True only while Init runs. Init does not reset it when it returns False early.
    ''' </summary>
    Private mInit As Boolean
    Private mSiroky As Boolean
    ''' <summary>
    ''' Grid cell whose tooltip is showing, with -1 meaning none. Keeping it lets the mouse-move
    ''' handler skip all work while the pointer stays in the same cell.
    ''' </summary>
    Private hitRow As Int32 = -1
    Private hitColumn As Int32 = -1
    Private mToolTipGrid As New ToolTip


    ''' <summary>
    ''' Must run before the form is shown. It returns False, after showing a message, when there is
    ''' no open connection or when loading fails. Init sets mSiroky before NastavGridZam reads it,
    ''' and it creates mCisZam before FormSQL uses it.
    ''' </summary>
    Public Function Init() As Boolean
        mInit = True

        'nastavenia textov v jazykovej mutacii
        Main.Global.JazykovaVerzia(Me)

        'skontroluje vlastnosti obrazovky
        Dim rec = Screen.AllScreens(0).WorkingArea
        ' Only the first screen in Screen.AllScreens is checked. If its working area is at least
        ' 1200 pixels wide, the form is widened and the access column later gets 290 pixels
        ' instead of 140.
        If rec.Width >= 1200 Then
            Me.Width = 1200
            mSiroky = True
        End If

        'kontrola otvorenia DB spojenia
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        ' A closed connection gets the same message as a missing one. If the state is neither
        ' Closed nor Open, the loading block below is skipped and Init still returns True.
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        ' Starts in the saved state, so a form that has just opened can be closed without a
        ' prompt.
        mUlozenyPreddef = True

        'nacitanie dat do tabuliek
        If dbConn.GetStateConn = ConnectionState.Open Then

            'tabulka defaultnych nastaveni
            Try
                mCisPreddef = New PSPreddefOp
                ' Predefined settings are loaded sorted by name, and this sorted order is the
                ' order of the left grid.
                mCisPreddef.Init(dbConn, False, "", "NazovDef ASC", False)
                mCisPreddef.LoadData()

                'formatovanie datagridu preddefinovanych prisupov
                Dim gridStylePreddef As Collection
                ' NastavGridPreddef creates the collection itself through ByRef, so the local
                ' variable stays Nothing until this call returns.
                NastavGridPreddef(gridStylePreddef)

                'inicializacia grid controla
                gridPreddef.EnableMultiSelection = True
                gridPreddef.Init(eBrowseDetailMod.modEditacia, mCisPreddef.cisDataTable, gridStylePreddef)

                'nacitanie tabulku zamestnancov
                mCisZam = New ZamestnanecOp(True, Date.Today)
                ' The clause is always computed and kept in mWhereDatVystupX. It is applied only
                ' when the setting below is "1".
                mWhereDatVystupX = mCisZam.WhereAktivnyVAktMesiaciDatVystup("")
                ' When BezDatVyst is "1", the active-employee clause is applied and chkVsetci is
                ' shown so the user can drop it. For any other value mWhereDatVystup stays empty
                ' and the checkbox stays hidden.
                If Main.GlobalLib.Nastavenia.BezDatVyst = "1" Then
                    chkVsetci.Visible = True
                    mWhereDatVystup = mWhereDatVystupX
                End If
                mCisZam.Nastavenia = Main.GlobalLib.Nastavenia
                mCisZam.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                ' FormSQL must be called at this point, after mCisZam exists and mWhereDatVystup
                ' is decided, because it reads both of them.
                mCisZam.LoadData(FormSQL)
                mTableZam = mCisZam.CisDataTable
                ' ePocet always shows the number of rows loaded. ZamCisAndControlRefresh updates
                ' it again after each reload.
                ePocet.Text = mTableZam.Rows.Count

                gridZam.EnableMultiSelection = True
                ' The employee grid is used only to select rows, so its insert, edit and delete
                ' buttons are hidden. Changes to rows happen only through this form's own buttons.
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOpravit, False)
                gridZam.ButtonVisible(netBrowseDet.eButtons.btnOdstranit, False)

                'formatovanie datagridu zamestnancov
                Dim gridStyle As Collection
                NastavGridZam(gridStyle)

                'inicializacia grid controla
                gridZam.EnableMultiSelection = True
                gridZam.Init(eBrowseDetailMod.modEditacia, mTableZam, gridStyle)
                gridZam.SetAutoColWidth(cGridZamAC, True)


            Catch ex As CDSException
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
    ''' Display formatter for the NazovDef column of the employee grid. A row whose IDDEF is -1
    ''' shows "Individuálny prístup" with image 1. Any other row shows its NazovDEF with no image
    ''' (index -1), and a null name becomes "" because of the &amp; "" concatenation.
    ''' </summary>
    Private Function FormatujIndPristup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim value As String
        imgIndex = -1

        value = CelyObjekt.ITEM("NazovDEF") & ""
        If CelyObjekt.ITEM("IDDEF") & "" = "-1" Then
            imgIndex = 1
            value = "Individuálny prístup"
        End If
        Return (value)
    End Function

    ''' <summary>
    ''' Colour formatter for the same column. It only changes brushB when a rule below applies.
    ''' </summary>
    Private Function FormatujColorIndPristup(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim IDDEF As String = CelyObjekt.ITEM("IDDEF") & ""

        ' A row with individual access (IDDEF "-1") is drawn on a lime-green background.
        If IDDEF = "-1" Then
            brushB = Brushes.LimeGreen
        End If

        ' A row that has an IDDEF and a leaving date before today is drawn red. This check runs
        ' after the green one, so a departed employee with individual access shows red. Rows with
        ' a null IDDEF are never coloured here.
        If IDDEF <> "" Then
            If CelyObjekt.ITEM("DatVystup") IsNot DBNull.Value Then
                If CDate(CelyObjekt.ITEM("DatVystup")) < Date.Today Then
                    brushB = Brushes.Red
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Shows the leaving date as a tooltip when the pointer is over the access column of the
    ''' employee grid.
    ''' </summary>
    Private Sub gridZam_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridZam.OnGridMouseMove
        Dim mygrid As DataGrid = gridZam.DataGrid
        Dim ht As DataGrid.HitTestInfo
        Dim p As Point = New Point(e.X, e.Y)
        ht = mygrid.HitTest(p)

        'recordset
        Dim rs = Me.BindingContext(mygrid.DataSource, mygrid.DataMember)
        'Tooltip
        Dim strToolTip As String = ""
        Try
            ' Work is done only when the pointer enters a different cell than the one remembered
            ' in hitRow and hitColumn. This stops the tooltip from being reset on every small
            ' movement inside one cell.
            If ht.Type = DataGrid.HitTestType.Cell And (ht.Row <> hitRow Or ht.Column <> hitColumn) Then
                If Not mToolTipGrid Is Nothing Then
                    If mToolTipGrid.Active Then mToolTipGrid.Active = False
                End If
                If ht.Column > -1 Then
                    ' Column 10 is NazovDef and column 7 is DatVystup, following the order in
                    ' NastavGridZam. The date is formatted as dd.MM.yyyy, and a null date gives no
                    ' tooltip.
                    If ht.Column = 10 Then
                        If Not gridZam.DataGrid.Item(ht.Row, 7) Is DBNull.Value Then
                            strToolTip = "Dátum výstupu: " & Format(gridZam.DataGrid.Item(ht.Row, 7), "dd.MM.yyyy")
                        End If
                    End If
                End If
                ' Only a cell that produced text is remembered. Any other cell resets the
                ' remembered position to -1, so returning to a date cell shows its tooltip again.
                ' Exceptions in this handler are ignored.
                If strToolTip <> "" Then
                    hitRow = ht.Row
                    hitColumn = ht.Column
                    mToolTipGrid.SetToolTip(gridZam.DataGrid, strToolTip)
                    mToolTipGrid.Active = True
                Else
                    hitRow = -1
                    hitColumn = -1
                    mToolTipGrid.Active = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the setting selected in gridPreddef to the employees. If the predefined table is
    ''' empty or the object cannot be created, preddefinovany stays Nothing and no row changes.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim row As DataRow
        Dim zamestnanec As Object
        Dim preddefinovany As PSPreddef

        'ziskanie aktualneho preddefinovaneho nastavenia z Readu
        If mCisPreddef.cisDataTable.Rows.Count > 0 Then
            Try
                preddefinovany = mCisPreddef.CreateCisObj(gridPreddef.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdAdd_Click"))
            End Try
        End If

        'priradenie selektovaneho preddefinovaneho nastavenia ku kazdemu zamestnancovi
        If Not preddefinovany Is Nothing Then
            ' Multi-selected rows take priority. The current row is used only when nothing is
            ' selected. Each changed row marks the form unsaved and enables Uložiť and Zrušiť.
            If Not gridZam.SelectedRows Is Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
                For Each zamestnanec In gridZam.SelectedRows
                    zamestnanec("IDDEF") = preddefinovany.IDDEF
                    zamestnanec("NazovDef") = preddefinovany.NazovDef
                    mUlozenyPreddef = False
                    cmdUlozit.Enabled = True
                    cmdZrus.Enabled = True
                Next
            ElseIf Not gridZam.CurrentObject Is Nothing Then
                row = gridZam.CurrentObject.Row
                If Not row Is Nothing Then
                    row("IDDEF") = preddefinovany.IDDEF
                    row("NazovDef") = preddefinovany.NazovDef
                    mUlozenyPreddef = False
                    cmdUlozit.Enabled = True
                    cmdZrus.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub gridPreddef_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridPreddef.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Removes the assignment by setting IDDEF to DBNull and NazovDef to "". On save, a DBNull
    ''' IDDEF is stored as Int32.MinValue by UlozeniePristupuPreZam. Selected rows take priority
    ''' over the current row, as in cmdAdd_Click.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim row As DataRow
        Dim zamestnanec As Object

        'odstranenie asociacie preddefinovaneho nastavenia pri vybranych zamestnancoch
        If Not gridZam.SelectedRows Is Nothing AndAlso gridZam.SelectedRows.Count > 0 Then
            For Each zamestnanec In gridZam.SelectedRows
                zamestnanec("IDDEF") = DBNull.Value
                zamestnanec("NazovDef") = ""
                mUlozenyPreddef = False
                cmdUlozit.Enabled = True
                cmdZrus.Enabled = True
            Next
        ElseIf Not gridZam.CurrentObject Is Nothing Then
            row = gridZam.CurrentObject.row
            If Not row Is Nothing Then
                row("IDDEF") = DBNull.Value
                row("NazovDef") = ""
                mUlozenyPreddef = False
                cmdUlozit.Enabled = True
                cmdZrus.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' If UlozeniePristupu returns False, because the user declined or a write failed, the handler
    ''' stops before the grid reload. The edits then stay in memory and the buttons stay enabled.
    ''' </summary>
    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        'kontrola existencie aspon jedneho zamestnanca
        If mCisZam.CisDataTable.Rows.Count <= 0 Then Exit Sub

        'update tabulky - aplikovanie preddefinovanych nastaveni
        If Not UlozeniePristupu() Then Exit Sub

        'znovu obnovenie gridu zamestnancov
        OnObnovitGridZam()

        'informacia uzivatelovi o ulozeni udaja/ov a zapis do param. tabulky
        If Main.GlobalLib.Nastavenia.PrenosKariet = "0" Then
            ' With PrenosKariet "0", only the plain saved message (240) is shown. Otherwise the
            ' AUTUPLOAD parameter is written, and message 241 is shown only if that write
            ' succeeds.
            CMsgText.MessageWDS("240", "", "", "")
        Else
            Dim upload As String = CGlobalFrm.PriznakAutUpload()
            If CGlobalFrm.WriteDBParamOznam("AUTUPLOAD", upload) Then
                CMsgText.MessageWDS("241", "", "", "")
            Else
                CMsgText.MessageWDS("240", "", "", "")
            End If
        End If

        'odznacenie zamestnancov v gride zamestnancov
        gridZam.UnSelectAll()
        gridZam.DataGrid.Refresh()

        cmdUlozit.Enabled = False
        cmdZrus.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the assignment of every row in the employee table, changed or not, inside one
    ''' transaction. Answering No to the question returns False through Exit Function, before any
    ''' transaction starts.
    ''' </summary>
    Private Function UlozeniePristupu() As Boolean
        If MsgBox("Uložiť nastavenie?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Function
        Dim ExitWithError As Boolean
        ' When the transaction cannot start, the error has already been shown by FrmTransBegin.
        ' The rollback that follows is a no-op unless mTransNumber still holds an earlier,
        ' non-negative handle.
        If Not FrmTransBegin() Then ExitWithError = True

        If ExitWithError Then
            FrmTransRollBack()
            Return False
        End If

        Try
            'prechadzanie vsetkych zamestnancov v tabulke
            Dim row As DataRow
            ' The first row that fails stops the loop. The rollback below then undoes the rows
            ' already written, so the database never keeps a partial save.
            For Each row In mCisZam.CisDataTable.Rows
                If Not UlozeniePristupuPreZam(row) Then
                    ExitWithError = True
                    Exit For
                End If
            Next

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            ExitWithError = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-UlozeniePristupu"))
            ExitWithError = True
        End Try

        If ExitWithError Then
            FrmTransRollBack()
            Return False
        End If

        ' Commit is reached only when every row was written; the unsaved flag is cleared only
        ' after the commit succeeds, so closing the form no longer prompts.
        If Not FrmTransCommit() Then
            FrmTransRollBack()
            Return False
        End If
        MsgBox("Nastavenie boli uložené.", MsgBoxStyle.Information)
        mUlozenyPreddef = True
        Return True
    End Function

    ''' <summary>
    ''' Builds a PSZamPreddef from one employee row and writes it with DeleteInsertRecord.
    ''' Exceptions are not caught here; they reach the Try in UlozeniePristupu, which rolls back.
    ''' </summary>
    Private Function UlozeniePristupuPreZam(ByVal dr As DataRow) As Boolean
        Dim ExitWithError As Boolean
        Dim PSZamPreddefOp As PSZamPreddefOp
        Dim PSZamPreddef As PSZamPreddef


        'zamestnanec - objekt individualneho nastavenia zamestnanca
        PSZamPreddefOp = New PSZamPreddefOp
        PSZamPreddefOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)


        PSZamPreddef = New PSZamPreddef
        ' A null IDDEF, meaning no assignment, is passed as Int32.MinValue. For example, a row
        ' cleared by cmdDel_Click is stored with IDDEF = -2147483648.
        If dr("IDDEF") Is DBNull.Value Then
            PSZamPreddef.IDDEF = Int32.MinValue
        Else
            PSZamPreddef.IDDEF = dr("IDDEF")
        End If

        PSZamPreddef.OsCislo = dr("OsCislo")

        ' A False result, not only an exception, counts as a failure and makes the caller roll
        ' back.
        If Not PSZamPreddefOp.DeleteInsertRecord(PSZamPreddef) Then
            ExitWithError = True
        End If

        PSZamPreddef = Nothing

        Return Not ExitWithError
    End Function

    ''' <summary>
    ''' Stores the transaction handle for the later commit or rollback. Errors are shown here, and
    ''' the caller only sees False.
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
        ' With no valid handle, the function returns the default False without touching the
        ' database, so UlozeniePristupu rolls back and reports failure.
        If mTransNumber <= -1 Then Exit Function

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
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber <= -1 Then Exit Function
        Try
            dbConn.TransRollBack(mTransNumber)
            ' The handle is reset only after a successful rollback, so later commit or rollback
            ' calls without a new TransBegin do nothing.
            mTransNumber = -1
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Locks a record through the connection and returns False after showing any error.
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

    ''' <summary>
    ''' While edits are unsaved, message 102 asks the user to confirm. Answering No cancels the
    ''' close, and any other answer lets the form close and drops the edits.
    ''' </summary>
    Private Sub frmPSZamPreedef_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not mUlozenyPreddef Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops unsaved edits by marking the form saved, clearing the selection and reloading the
    ''' employee table from the database.
    ''' </summary>
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        mUlozenyPreddef = True
        Me.cmdUnselectAll.PerformClick()
        OnObnovitGridZam()
        cmdUlozit.Enabled = False
        cmdZrus.Enabled = False
    End Sub

    ''' <summary>
    ''' Takes the window icon from frmMain's resources.
    ''' </summary>
    Private Sub frmPSZamPreedef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resXX As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resXX.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' F1 opens the help topic for this form.
    ''' </summary>
    Private Sub frmPSZamPreedef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmPSZamPreedef.htm")
    End Sub

    ''' <summary>
    ''' Double-click handler that runs cmdAdd_Click, like the other two row double-click handlers.
    ''' </summary>
    Private Sub gridZamPreddef_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer)
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens frmPSPreddef in edit mode on the predefined setting selected in gridPreddef. When none
    ''' can be created, it opens with an empty key instead. The dialog is shown only if its Init
    ''' returns True, and it is disposed in either case.
    ''' </summary>
    Private Sub cmdZobrazPreddef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZobrazPreddef.Click
        Dim preddefinovany As PSPreddef
        If mCisPreddef.cisDataTable.Rows.Count > 0 Then
            Try
                preddefinovany = mCisPreddef.CreateCisObj(gridPreddef.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdZobrazPreddef_Click"))
            End Try
        End If

        Dim frmPSPreddef As New frmPSPreddef
        frmPSPreddef.ModFormulara = eBrowseDetailMod.modEditacia
        If Not preddefinovany Is Nothing Then
            If frmPSPreddef.Init("IDDEF", preddefinovany.IDDEF) Then
                frmPSPreddef.ShowDialog(Me)
            End If
        ElseIf frmPSPreddef.Init("", "") Then
            frmPSPreddef.ShowDialog(Me)
        End If

        frmPSPreddef.Dispose()
        frmPSPreddef = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the employee table and keeps the cursor on the same employee by OsCislo. If the
    ''' table is empty, OrElse skips creating an object, zam stays Nothing and the grid goes to row
    ''' 0. If creating the object fails, no reload happens.
    ''' </summary>
    Private Sub OnObnovitGridZam()
        Dim zam As Object
        If mCisZam.CisDataTable.Rows.Count <= 0 OrElse FrmCreateCisObj(gridZam.CurrentObject.Row, zam, mCisZam) Then
            ZamCisAndControlRefresh()
            If zam Is Nothing Then
                gridZam.SetGridPosition(0)
            Else
                gridZam.FindRow(0, Trim(zam.OsCislo), 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SuspendBinding and the Finally block bracket the reload. The grid is rebound to mTableZam
    ''' and its column width reset even when Refresh throws, so the grid is never left without
    ''' binding.
    ''' </summary>
    Private Function ZamCisAndControlRefresh() As Boolean
        ZamCisAndControlRefresh = False

        gridZam.SuspendBinding()

        Try
            mCisZam.Refresh(FormSQL)
            ePocet.Text = mTableZam.Rows.Count
            gridZam.SetAutoColWidth(cGridZamAC, False)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-ZamCisAndControlRefresh"))
            Return False
        Finally
            gridZam.SetDataBinding(mTableZam)
            gridZam.SetAutoColWidth(cGridZamAC, True)
        End Try
    End Function

    ''' <summary>
    ''' Formatter for the card-number column. A non-empty value shows image 1, while an empty or
    ''' null value shows image 0. The displayed text is the value itself, or "" for null.
    ''' </summary>
    Private Function FormatujKartu(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            Dim hodnota As String = CStr(o)
            If hodnota = "" Then
                imgIndex = 0
                Return (hodnota)
            Else
                imgIndex = 1
                Return (hodnota)
            End If
        End If
        imgIndex = 0
        Return ("")
    End Function

    ''' <summary>
    ''' Builds the employee grid's columns, and their order fixes the column indexes used elsewhere.
    ''' Zero-width columns still count: DatVystup is index 7 and NazovDef index 10 in the tooltip
    ''' handler, and NazovOrg is index 4 for cGridZamAC.
    ''' </summary>
    Private Sub NastavGridZam(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn
        colstyles = New Collection

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "OsCislo"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        colstyle.Width = 80
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Priezvisko"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        colstyle.Width = 100
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "Meno"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Meno", "")
        colstyle.Width = 70
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodOrg"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("", "")
        colstyle.NullText = ""
        colstyle.Width = 0
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovOrg"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        colstyle.NullText = ""
        colstyle.Width = 20
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "KodSkup"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("", "")
        colstyle.NullText = ""
        colstyle.Width = 0
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovSkup"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        colstyle.NullText = ""
        colstyle.Width = 120
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "DatVystup"
        colstyle.HeaderText = ""
        colstyle.NullText = ""
        colstyle.Width = 0
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "IDDEF"
        colstyle.HeaderText = "IDDEF"
        colstyle.NullText = ""
        colstyle.Width = 0
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "CisloKartyZam"
        colstyle.HeaderText = ""
        colstyle.Width = 25
        colstyle.Alignment = HorizontalAlignment.Left
        colstyle.ImageAlignment = HorizontalAlignment.Center
        colstyle.DataFormatter = AddressOf FormatujKartu
        colstyle.ImageList = img2216
        colstyle.ImageIndex = 0
        colstyle.DrawImage = True
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovDef"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Prístup", "")
        colstyle.NullText = ""
        ' mSiroky comes from Init's screen check, so Init must set it before this method runs.
        If mSiroky Then
            colstyle.Width = 290
        Else
            colstyle.Width = 140
        End If
        colstyle.ImageList = ImageList1
        colstyle.DrawImage = True
        colstyle.ImageAlignment = HorizontalAlignment.Right
        ' The text and colour of this column come from FormatujIndPristup and
        ' FormatujColorIndPristup, which read IDDEF, NazovDEF and DatVystup from the whole row.
        colstyle.DataFormatter = AddressOf FormatujIndPristup
        colstyle.DataColorFormatter = AddressOf FormatujColorIndPristup
        colstyles.Add(colstyle)

    End Sub

    ''' <summary>
    ''' The predefined grid keeps IDDEF in a zero-width column and shows only the name. The name
    ''' column's small width is set at the first Paint through SetLastColWidth.
    ''' </summary>
    Private Sub NastavGridPreddef(ByRef colstyles As Collection)
        Dim colstyle As CDataGridAColumn
        colstyles = New Collection

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "IDDEF"
        colstyle.HeaderText = ""
        colstyle.Width = 0
        colstyle.NullText = ""
        colstyles.Add(colstyle)

        colstyle = New CDataGridAColumn
        colstyle.MappingName = "NazovDef"
        colstyle.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov prístupu", "")
        colstyle.Width = 2
        colstyle.NullText = ""
        colstyles.Add(colstyle)
    End Sub

    ''' <summary>
    ''' Creates a business object from a grid row through CisOp.CreateCisObj. It returns False,
    ''' after showing the error, instead of throwing, so callers can skip that row.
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
    ''' Builds the employee query from the SQLBrowsePristSys base and up to two clauses joined by
    ''' AND. For example, with a filter F and date clause D the result is base &amp; " WHERE F AND D
    ''' ORDER BY Priezvisko ASC". With neither clause it is base &amp; " ORDER BY Priezvisko ASC".
    ''' </summary>
    Private Function FormSQL() As String
        Dim sWhere As String
        FormSQL = Me.mCisZam.SQLBrowsePristSys

        ' sWhere starts as Nothing, which VB compares equal to "". So no leading AND is added
        ' before the first clause.
        If mWhereStringPoFiltri <> "" Then
            If sWhere <> "" Then sWhere &= " AND "
            sWhere &= mWhereStringPoFiltri
        End If

        If mWhereDatVystup <> "" Then
            If sWhere <> "" Then sWhere &= " AND "
            sWhere &= mWhereDatVystup
        End If

        If sWhere <> "" Then
            FormSQL = FormSQL & " WHERE " & sWhere
        End If

        FormSQL = FormSQL & " ORDER BY Priezvisko ASC"
    End Function

    ''' <summary>
    ''' Column widths and focus are set only on the first Paint, when the grids have their real
    ''' size. The flag stops this from running again on later repaints.
    ''' </summary>
    Private Sub frmPSZamPreddef_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat Then
            gridPreddef.SetLastColWidth()
            gridZam.SetAutoColWidth(cGridZamAC, False)
            gridZam.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' The grid is refreshed after the selection changes so the change is redrawn at once.
    ''' </summary>
    Private Sub cmdUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnselectAll.Click
        Me.gridZam.UnSelectAll()
        Me.gridZam.DataGrid.Refresh()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Me.gridZam.SelectAll()
        Me.gridZam.DataGrid.Refresh()
    End Sub

    ''' <summary>
    ''' mPamatFilter keeps the filter dialog's state between openings. A memory created for a first
    ''' opening is discarded if that dialog is cancelled, while an existing one is kept.
    ''' </summary>
    Private Sub cmdFilterOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOn.Click
        Dim znovuNacitaj As Boolean

        If mPamatFilter Is Nothing Then
            mPamatFilter = New ZamestnanecFilter
            znovuNacitaj = False
        Else
            znovuNacitaj = True
        End If

        Dim frmFilter As New frmZamestnanciFilter
        frmFilter.Pamat = mPamatFilter
        frmFilter.Init()
        If frmFilter.ShowDialog(Me) = DialogResult.OK Then
            ' The reload would drop unsaved assignments: they are offered for saving first, and
            ' dropped as by Zrušiť when the user declines.
            If Not mUlozenyPreddef Then cmdUlozit_Click(cmdUlozit, EventArgs.Empty)
            If Not mUlozenyPreddef Then cmdZrus_Click(cmdZrus, EventArgs.Empty)
            ' The new clause is stored before OnObnovitGridZam, because the reload reads it
            ' through FormSQL.
            Me.mWhereStringPoFiltri = frmFilter.WhereStringFilter
            Me.OnObnovitGridZam()
            cmdFilterOff.Enabled = True
        Else
            If Not znovuNacitaj Then mPamatFilter = Nothing
        End If
        frmFilter.Dispose()
        frmFilter = Nothing
    End Sub

    Private Sub cmdFilterOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterOff.Click
        ' Clearing both the memory and the clause makes the next filter dialog start empty.
        ' Unsaved assignments are offered for saving before the reload, as in cmdFilterOn_Click.
        If Not mUlozenyPreddef Then cmdUlozit_Click(cmdUlozit, EventArgs.Empty)
        If Not mUlozenyPreddef Then cmdZrus_Click(cmdZrus, EventArgs.Empty)
        mPamatFilter = Nothing
        mWhereStringPoFiltri = ""
        cmdFilterOff.Enabled = False

        OnObnovitGridZam()
        ' Width is reset again after the reload, because ZamCisAndControlRefresh ends with the
        ' same call and the grid may have been rebound.
        gridZam.SetAutoColWidth(cGridZamAC, True)
    End Sub

    Private Sub gridZam_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridZam.OnRowDoubleClick
        cmdAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens frmPSZamInd for individual access. With no selection, the current employee's IDDEF is
    ''' set to DBNull in memory, the dialog opens for that OsCislo, and the grid is reloaded
    ''' afterwards. With a selection, the OsCislo values are collected and passed as a list.
    ''' </summary>
    Private Sub cmdInd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInd.Click
        Dim zam As Zamestnanec
        Dim zamestnanec As Object
        Dim alZam As New ArrayList
        If gridZam.SelectedRows Is Nothing OrElse gridZam.SelectedRows.Count = 0 Then

            If gridZam.CurrentObject Is Nothing Then Exit Sub
            Dim row As DataRow = gridZam.CurrentObject.row
            If Not row Is Nothing Then
                row("IDDEF") = DBNull.Value
                Dim frmPSZam As New frmPSZamInd
                frmPSZam.OsCislo = row("OsCislo")
                frmPSZam.ShowDialog(Me)
                frmPSZam.Dispose()

                OnObnovitGridZam()
            End If
        Else
            For Each zamestnanec In gridZam.SelectedRows
                ' Rows whose object cannot be created are skipped after their error is shown, so
                ' the list can be shorter than the selection.
                If FrmCreateCisObj(zamestnanec, zam, mCisZam) Then
                    alZam.Add(zam.OsCislo)
                End If
            Next
            'Volanie formulara ZamInd a zastavenie moznosti pracovat s formulariom pod nim
            Dim frmPSZamInd As New frmPSZamInd
            frmPSZamInd.ZoznamZamestnancov = alZam
            ' Only an OK result clears the selection and reloads. Otherwise the selection stays
            ' and focus returns to the grid.
            If frmPSZamInd.ShowDialog(Me) = DialogResult.OK Then
                gridZam.UnSelectAll()
                OnObnovitGridZam()
            Else
                gridZam.GridFocus()
            End If
            frmPSZamInd.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke runs an incremental search on the Priezvisko column of the employee grid.
    ''' </summary>
    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        gridZam.IncHladanie(eHladaj.Text, "Priezvisko")
    End Sub

    ''' <summary>
    ''' Enter, Up and Down move focus from the search box to the grid, so the user can continue with
    ''' the arrow keys.
    ''' </summary>
    Private Sub eHladaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        If e.KeyCode = Keys.Enter Then
            gridZam.GridFocus()
        ElseIf (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Then
            gridZam.GridFocus()
        End If
    End Sub

    Private Sub chkVsetci_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVsetci.CheckedChanged
        ' Checked shows everyone by dropping the leaving-date clause; unchecked restores the
        ' clause kept at Init. Unsaved assignments are offered for saving before the reload, as in
        ' cmdFilterOn_Click.
        If Not mUlozenyPreddef Then cmdUlozit_Click(cmdUlozit, EventArgs.Empty)
        If Not mUlozenyPreddef Then cmdZrus_Click(cmdZrus, EventArgs.Empty)
        ' The active clause is switched before OnObnovitGridZam, which reads mWhereDatVystup
        ' through FormSQL.
        If Not chkVsetci.Checked Then
            mWhereDatVystup = mWhereDatVystupX
        Else
            mWhereDatVystup = ""
        End If
        OnObnovitGridZam()
    End Sub
End Class
