' Shows meal orders for a date range, optionally narrowed to one employee and to an organisational
' unit code, in four grids: a detailed order list, totals per meal, totals per employee and the
' change log of the selected order. Each grid is fed by its own OSObjedOp loader on the shared
' connection, using SQL text built from the current filter controls. Init must run first: it sets
' the current week, loads all four tables, builds the column styles and binds the grids. Changing
' a filter only makes the confirm button blink; the confirm button, F5 or a grid refresh reloads
' the list and both summaries through MyCisAndControlRefresh, while selecting a row reloads only
' the log. Each grid's export button records which table to export in mTypExp and then opens one
' shared menu, whose CSV and XLS handlers read that choice; Option Compare Text makes every string
' comparison here case-insensitive.
Option Compare Text
Imports ControlLib
Imports CalriTro

Public Class frmOSObjednavky
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the export button of the grid that opened the shared export menu, and read by the CSV
    ''' and XLS menu handlers to decide which table to write.
    ''' </summary>
    Private mTypExp As eTypExp
    Private Enum eTypExp
        typMennyZozObj
        typSumarObj
        typSumarZam
    End Enum
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' ModFormulara is passed to Init of every grid in Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod, VybranyObjekt As Object, WhereString As String
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' mCisM feeds the detailed list, mCisM2 the per-meal summary, mCisM3 the change log and mCisM4
    ''' the per-employee summary; all four are initialised on the same dbConn.
    ''' </summary>
    Private mCisM As OSObjedOp, mCisM2 As OSObjedOp, mCisM3 As OSObjedOp, mCisM4 As OSObjedOp 'nosic dat pre mny prehlad zobjednavok
    ''' <summary>
    ''' Each table is taken from its loader's cisDataTable after loading; mTableM3 is replaced on
    ''' every history reload, and mTableM4 is also the source of the total labels and of the
    ''' per-employee export.
    ''' </summary>
    Private mTableM As DataTable, mTableM2 As DataTable, mTableM3 As DataTable, mTableM4 As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    ''' <summary>
    ''' mPaintPrvyKrat makes only the first paint move focus to the main grid; mColSearchName and
    ''' mSearchValue name the column and value that the main grid is positioned on once it has
    ''' loaded.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True, mColSearchName As String, mSearchValue As String
    'pre hladanie v gride
    Private mAutoGridMain As Integer = 2
    Private mAutoGridSum As Integer = 2
    Private mAutoGridSumZam As Integer = 1
  
    ''' <summary>
    ''' Returns True only after the connection check, the four loads, the column setup and the grid
    ''' binding have all succeeded; on a missing or closed connection or a load error it shows a
    ''' message, restores the cursor and returns False, leaving the grids unbound.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colStyles As Collection, colStyles2 As Collection, colStyles3 As Collection
        Dim colStylesLog As Collection
        Main.Global.JazykovaVerzia(Me)
        ' A search value is kept only together with a column name, so calling with no arguments
        ' leaves the grid on its default row.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        Else
            System.Windows.Forms.Application.DoEvents()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim mydateToday As Date = Today
            ' Finds the Monday of the current week: DayOfWeek gives Sunday as 0, which is turned
            ' into 7. On a Wednesday deI is 3, DeltaDay 2 and datOd the Monday two days back; on a
            ' Sunday deI is 7 and DeltaDay 6, so the week still starts on the Monday before it.
            ' The end date is Monday plus 6 days, the Sunday.
            Dim deI As Integer = mydateToday.DayOfWeek
            If deI < 1 Then deI = deI + 7
            Dim DeltaDay As Integer = deI - 1
            Dim datOd As DateTime = mydateToday.AddDays(-DeltaDay)
            eDatumOd.DateValue = datOd
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, datOd)
            ' The week was set by code rather than by the user, and the data is loaded with it
            ' straight away, so the confirm button must not flag a pending change.
            cmdPotvrd.StopBlik()
            mCisM = New OSObjedOp()
            mCisM.Init(dbConn, False)
            mCisM2 = New OSObjedOp()
            mCisM2.Init(dbConn, False)
            mCisM3 = New OSObjedOp()
            mCisM3.Init(dbConn, False)
            mCisM4 = New OSObjedOp()
            mCisM4.Init(dbConn, False)
            ' A user whose rights value is "0" gets the employee box filled with their own number
            ' and locked. Because this happens before the first load, every query built from eZam
            ' is already limited to that employee.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                DoplnPriezMenoKarta(eZam.tbText)
                eZam.EnableEdit = False
            End If
            '-načítanie dát do browsu
            If dbConn.GetStateConn = ConnectionState.Open Then
                Try
                    ' The detailed list, per-meal and per-employee queries all read the same date,
                    ' employee and org controls; the log query is built for ID 0 so the log grid
                    ' has a table to bind before any row is selected, and VyplnHistoriu replaces
                    ' it later.
                    mCisM.LoadData(FormSQL)
                    mTableM = mCisM.cisDataTable
                    mCisM2.LoadData(FormSQLSumJedla)

                    mTableM2 = mCisM2.cisDataTable
                    mCisM3.LoadData(FormSQLLogObj(0))

                    mTableM3 = mCisM3.cisDataTable
                    mCisM4.LoadData(FormSQLSumZam)
                    mTableM4 = mCisM4.cisDataTable
                Catch SelvelioEx As CDSException
                    CGlobalFrm.MessageException(SelvelioEx)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return False
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Return False
                End Try
            Else
                CMsgText.MessageWDS("110")
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            '-naplnenie objektu browse a data tabulkou
           
            NastavGrid(colStyles)
            NastavGridSum(colStyles2)
            NastavGridSumZam(colStyles3)
            NastavGridLog(colStylesLog)
            ''nastavenie standardnych buttonov
            gridMennyPrehlad.ButtonVlozit.Visible = False
            gridMennyPrehlad.ButtonOpravit.Visible = False
            gridMennyPrehlad.ButtonOdstranit.Visible = False
            gridMennyPrehlad.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export"))
            gridMennyPrehlad.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
            gridMennyPrehlad.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)
            gridMennyPrehlad.ButtonText(netBrowseDet.eButtons.btnButton2, Main.GlobalLib.PrelozTextSlovnik("Výdaj k objednávke"))
            gridMennyPrehlad.ButtonVisible(netBrowseDet.eButtons.btnButton2, True)
            gridMennyPrehlad.ButtonPosition(netBrowseDet.eButtons.btnButton2, 3)
            gridMennyPrehlad.Button2.Height = 60
            gridMennyPrehlad.ButtonText(netBrowseDet.eButtons.btnButton3, Main.GlobalLib.PrelozTextSlovnik("Výdaj bez objednávky"))
            gridMennyPrehlad.ButtonVisible(netBrowseDet.eButtons.btnButton3, True)
            gridMennyPrehlad.ButtonPosition(netBrowseDet.eButtons.btnButton3, 5)
            gridMennyPrehlad.Button3.Height = 60

            gridSumar.ButtonVlozit.Visible = False
            gridSumar.ButtonOpravit.Visible = False
            gridSumar.ButtonOdstranit.Visible = False
            gridSumar.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export"))
            gridSumar.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
            gridSumar.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)

            gridSumZam.ButtonVlozit.Visible = False
            gridSumZam.ButtonOpravit.Visible = False
            gridSumZam.ButtonOdstranit.Visible = False
            gridSumZam.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export"))
            gridSumZam.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
            gridSumZam.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)

            ' Binds every grid to its table and column styles, with multi-selection off so
            ' CurrentObject is always a single row.
            gridZmenyObj.EnableMultiSelection = False
            gridZmenyObj.Init(ModFormulara, mTableM3, colStylesLog)
            gridMennyPrehlad.EnableMultiSelection = False
            gridMennyPrehlad.Init(ModFormulara, mTableM, colStyles)
            gridSumar.EnableMultiSelection = False
            gridSumar.Init(ModFormulara, mTableM2, colStyles2)
            gridSumZam.EnableMultiSelection = False
            gridSumZam.Init(ModFormulara, mTableM4, colStyles3)
            ' Only the main and per-meal grids' export buttons are enabled by this call; the
            ' per-employee grid's button is set visible above and not touched here.
            NastavButtonExport()
            Init = True
        End If
    End Function

    Private Sub NastavButtonExport()
        gridMennyPrehlad.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        gridSumar.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
    End Sub

    ''' <summary>
    ''' Runs after the main grid has loaded, so it can move to the row named by the search arguments
    ''' given to Init, and it resets the wait cursor that the form's Load handler set.
    ''' </summary>
    Private Sub gridMennyPrehlad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMennyPrehlad.Load
        Main.Global.NastavGridNaRiadok(gridMennyPrehlad, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmOSObjednavky_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form takes its icon from frmMain's resources so it matches the main window.
        Dim resources As System.Resources.ResourceManager = New Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Column styles for the detailed list. IDObj gets width 0 so it is hidden while still present
    ''' in each row, where OnShowDetail, FindRow and the issue dialog read it. The visible columns
    ''' use FormatujRiadok so each cell gets the row's FarbaRGB background.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim ns As New CDataGridAColumn

        ns.MappingName = "IDObj"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        ns.Width = 0
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "DatumObj"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 70
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "PriezMeno"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 15
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "KodOrg"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org.")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 50
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "KodDruhStrava"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 20
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "PopisJL"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov jedla")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 330
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "CisloJedlaJL"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 70
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoObj"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Objednané")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.NullText = ""
        ns.Width = 70
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoVyd"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydané")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.NullText = ""
        ns.Width = 70

        colstyles.Add(ns)
    End Sub

    ''' <summary>
    ''' Column styles for the per-meal summary; mapping names match the aliases produced by
    ''' FormSQLSumJedla, which also returns FarbaRGB so FormatujRiadok can colour these rows even
    ''' though that column is not shown.
    ''' </summary>
    Private Sub NastavGridSum(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim ns As New CDataGridAColumn

        ns.MappingName = "DatumObj"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 70
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "KodDruhStrava"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 20
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "PopisJL"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov jedla")
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 200
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "CisloJedlaJL"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.Width = 70
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoObj"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Objednané")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.DataColorFormatter = AddressOf FormatujRiadok
        ns.NullText = ""
        ns.Width = 70
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoVyd"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydané")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.DataColorFormatter = AddressOf FormatujRiadok

        ns.NullText = ""
        ns.Width = 70

        colstyles.Add(ns)
    End Sub

    ''' <summary>
    ''' Column styles for the per-employee summary; no colour formatter is set because FormSQLSumZam
    ''' returns no FarbaRGB column.
    ''' </summary>
    Private Sub NastavGridSumZam(ByRef colstyles As Collection)

        colstyles = New Collection
        Dim ns As New CDataGridAColumn

        ns.MappingName = "OsCislo"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo")
        ns.Width = 100
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "PriezMeno"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno")
        ns.Width = 15
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "KodOrg"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org.")
        ns.Width = 50
        ns.NullText = ""
        colstyles.Add(ns)


        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoObj"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Objednané")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.NullText = ""
        ns.Width = 100
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoVyd"

        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydané")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.NullText = ""
        ns.Width = 100

        colstyles.Add(ns)
    End Sub

    ''' <summary>
    ''' Column styles for the change log of one order; the change time shows date and time to the
    ''' second, and the author column text comes from FormatujEvid.
    ''' </summary>
    Private Sub NastavGridLog(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim ns As New CDataGridAColumn

        ns.MappingName = "DatumZmeny"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        ns.Format = "dd.MM.yyyy HH:mm:ss"
        ns.Width = 150
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "TypZmena"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ zmeny")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 80
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoPov"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pôvodné množ.")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 100
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "MnozstvoNove"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nové množ.")
        ns.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ns.Width = 100
        ns.NullText = ""
        colstyles.Add(ns)

        ns = New CDataGridAColumn
        ns.MappingName = "PriezMeno"
        ns.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zmenil")
        ' The displayed text is computed from the whole row instead of this column's own value.
        ns.DataFormatter = AddressOf FormatujEvid
        ns.NullText = ""
        ns.Width = 200
        colstyles.Add(ns)

    End Sub

    ''' <summary>
    ''' Gives the author of a log entry: the joined surname and name when present, otherwise the
    ''' personal number stored in OsCisloZmeny. Appending "" turns a DBNull into an empty string, so
    ''' a log row whose OsCisloZmeny matches no employee still shows that number. With no row object
    ''' it returns an empty string.
    ''' </summary>
    Private Function FormatujEvid(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            Dim s As String

            s = CelyObjekt.ITEM("PriezMeno") & ""
            If s = "" Then
                s = CelyObjekt.ITEM("OsCisloZmeny") & ""
            End If

            Return s
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' One brush shared by all cells and all instances of this form; FormatujRiadok changes its
    ''' colour before handing it out, so it always carries the colour of the row last formatted.
    ''' </summary>
    Private Shared ReadOnly mBrushRiadok As New System.Drawing.SolidBrush(System.Drawing.Color.White)
    ''' <summary>
    ''' Paints a cell background with the row's FarbaRGB value, read as a 32-bit ARGB integer by
    ''' Color.FromArgb. When FarbaRGB is DBNull, brushB is left as the grid supplied it, so the row
    ''' keeps the default background.
    ''' </summary>
    Private Function FormatujRiadok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As System.Drawing.Rectangle) As String

        If CelyObjekt.ITEM("FarbaRGB") IsNot System.DBNull.Value Then
            Dim farba As Integer = CelyObjekt.ITEM("FarbaRGB")
            mBrushRiadok.Color = System.Drawing.Color.FromArgb(farba)
            brushB = mBrushRiadok
        End If
    End Function

    Private Sub gridMennyPrehlad_OnObnovit() Handles gridMennyPrehlad.OnObnovit

            OnObnovitNetBrowseDetail()

    End Sub

    ''' <summary>
    ''' Reloads the list and both summaries while keeping the selected order: it stores the current
    ''' row's IDObj, refreshes, then searches column 0, the hidden IDObj column, for that value.
    ''' With no rows the stored ID stays 0 and the search is still run with "0".
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()

        Dim aIDObj As Integer = 0
        Cursor.Current = Cursors.WaitCursor
        ' Reading CurrentObject is only done when the table has rows.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            aIDObj = gridMennyPrehlad.CurrentObject.Row.item("IDObj")
        End If
        MyCisAndControlRefresh()
        gridMennyPrehlad.FindRow(0, CStr(aIDObj))
        Cursor.Current = Cursors.Default
        NastavButtonExport()

    End Sub

    ''' <summary>
    ''' Escape closes the form only when the main grid is not in edit mode; F5 reloads as the grid's
    ''' refresh does, and F1 opens help.
    ''' </summary>
    Private Sub frmOSObjednavky_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If gridMennyPrehlad.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Focus is moved to the main grid on the first paint only, so later repaints do not take focus
    ''' away from the filter controls.
    ''' </summary>
    Private Sub frmOSObjednavky_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            gridMennyPrehlad.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can be placed inside a quoted SQL literal; for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SQLText(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the detailed-list query from the loader's base SQL. Each filter present adds one
    ''' condition, joined with AND only when whereStr already holds one: with both dates and
    ''' employee 123 it becomes the from-date test AND the to-date test AND osObjed.OsCislo='123'. A
    ''' date box holding Date.MinValue counts as empty, and with no filter at all no WHERE is added.
    ''' </summary>
    Private Function FormSQL() As String
        Dim strSQL As String, whereStr As String

        strSQL = mCisM.mSQL

        If eDatumOd.DateValue > Date.MinValue Then
            whereStr = " DatumObj>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If
        If eDatumDo.DateValue > Date.MinValue Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            whereStr = whereStr & "DatumObj<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If
        If eZam.tbText <> "" Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            whereStr = whereStr & "osObjed.OsCislo='" & SQLText(eZam.tbText) & "'"
        End If
        If eOrg.tbText <> "" Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            ' With the checkbox set the org code is matched as a prefix, so "12" also selects
            ' "123" and "12A"; otherwise only the exact code matches.
            If chkOrgPod.cbChecked Then
                whereStr = whereStr & " z.KodOrg like '" & SQLText(eOrg.tbText) & "%' "
            Else
                whereStr = whereStr & " z.KodOrg = '" & SQLText(eOrg.tbText) & "' "
            End If
        End If
        If whereStr <> "" Then
            strSQL = strSQL & " WHERE " & whereStr
        End If
        ' Sorting by employee, then date, then meal number keeps each person's orders together in
        ' the list.
        strSQL = strSQL & " ORDER BY PriezMeno, DatumObj, osObjed.CisloJedlaJL"

        FormSQL = strSQL
    End Function

    ''' <summary>
    ''' Builds the per-meal summary with the same filters as FormSQL. The inner query starts from
    ''' the menu table and left-joins orders, meal type colour and employee, plus per-order sums of
    ''' ordered and issued amounts taken from their own grouped subqueries, so each order
    ''' contributes one ordered and one issued total however many issue records it has.
    ''' </summary>
    Private Function FormSQLSumJedla() As String
        Dim whereStr As String

        If eDatumOd.DateValue > Date.MinValue Then
            whereStr = " DatumObj>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If
        If eDatumDo.DateValue > Date.MinValue Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            whereStr = whereStr & "DatumObj<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If
        If eZam.tbText <> "" Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            whereStr = whereStr & "osObjed.OsCislo='" & SQLText(eZam.tbText) & "'"
        End If
        If eOrg.tbText <> "" Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            If chkOrgPod.cbChecked Then
                whereStr = whereStr & " z.KodOrg like '" & SQLText(eOrg.tbText) & "%' "
            Else
                whereStr = whereStr & " z.KodOrg = '" & SQLText(eOrg.tbText) & "' "
            End If
        End If
        Dim strSQLSUm As String
        strSQLSUm = "select aa.DatumOBj, aa.FarbaRGB, aa.KodDruhStrava, aa.CisloJedlaJL, aa.PopisJL ,  sum(SumObjed) as MnozstvoObj, sum (SumVydaj) as MnozstvoVyd " _
            & " from ( SELECT DatumObj,osDruhStrava.FarbaRGB, osJedalnyListok.KodDruhStrava, osObjed.CisloJedlaJL, osJedalnyListok.PopisJL, z.KodOrg,   " _
            & " Objed.SumObjed, Vydaj.SumVydaj" _
            & " FROM osJedalnyListok left join osObjed  on (osObjed.DatumObj = osJedalnyListok.DatumJL and osObjed.CisloJedlaJL = osJedalnyListok.CisloJedlaJL )  left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava left join dsZamestnanec z on (z.OsCislo = osObjed.OsCislo) left join (select osVydaj.IDObj, sum(MnozstvoVyd) as SumVydaj " _
            & "           from osVydaj 			group by osVydaj.IDObj            ) Vydaj on (Vydaj.IDObj = osObjed.IDObj) left join (select osObjed.IDObj, sum(MnozstvoObj) as SumObjed " _
            & "           from osObjed 			group by osObjed.IDObj            ) Objed on (Objed.IDObj = osObjed.IDObj) "
        ' The filter goes inside the derived table, before grouping, so the sums count only orders
        ' that meet it.
        If whereStr <> "" Then
            strSQLSUm = strSQLSUm & " WHERE " & whereStr
        End If
        ' Grouping by date, colour, meal type, meal number and description gives one row per menu
        ' item, with the summed amounts in MnozstvoObj and MnozstvoVyd as the per-meal grid
        ' expects.
        strSQLSUm = strSQLSUm & ") aa " _
                    & "GROUP BY DatumObj, FarbaRGB, KodDruhStrava, CisloJedlaJL, PopisJL"
        FormSQLSumJedla = strSQLSUm
    End Function
    ''' <summary>
    ''' Builds the per-employee summary in two layers. Date conditions go into whereStr and filter
    ''' the orders being summed; employee and org conditions go into whereStrZam and filter the
    ''' outer employee table. An employee who meets those conditions but has no order in the range
    ''' still appears, with 0 ordered and 0 issued.
    ''' </summary>
    Private Function FormSQLSumZam() As String
        Dim whereStr As String

        If eDatumOd.DateValue > Date.MinValue Then
            whereStr = " osObjed.DatumObj>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If
        If eDatumDo.DateValue > Date.MinValue Then
            If whereStr <> "" Then
                whereStr = whereStr & " AND "
            End If
            whereStr = whereStr & " osObjed.DatumObj<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If
        Dim whereStrZam As String
        If eZam.tbText <> "" Then
            If whereStrZam <> "" Then
                whereStrZam = whereStrZam & " AND "
            End If
            whereStrZam = whereStrZam & " ZZZ.OsCislo='" & SQLText(eZam.tbText) & "'"
        End If
        If eOrg.tbText <> "" Then
            If whereStrZam <> "" Then
                whereStrZam = whereStrZam & " AND "
            End If
            If chkOrgPod.cbChecked Then
                whereStrZam = whereStrZam & " ZZZ.KodOrg like '" & SQLText(eOrg.tbText) & "%' "
            Else
                whereStrZam = whereStrZam & " ZZZ.KodOrg = '" & SQLText(eOrg.tbText) & "' "
            End If
        End If
        ' The active-employee clause from ZamestnanecOp is built for the alias ZZZ and followed by
        ' AktivnyAN = 1, so whereStrZam is never empty after these lines and the outer query
        ' always has a WHERE.
        Dim zam As New ZamestnanecOp
        If whereStrZam <> "" Then

            whereStrZam = whereStrZam & " AND "
        End If

        whereStrZam = whereStrZam & zam.WhereAktivnyVAktMesiaciDatVystup("ZZZ")
        whereStrZam = whereStrZam & " AND ZZZ.AktivnyAN = 1"
        If whereStrZam <> "" Then
            whereStrZam = " WHERE " & whereStrZam
        End If
        If whereStr <> "" Then
            whereStr = " WHERE " & whereStr
        End If
        Dim DelitelL As String = ""
        ' When the setting PocetVydajPolovica is "1", both summed amounts are divided by 2 in SQL;
        ' 4 ordered portions are then shown as 2.
        If Main.GlobalLib.Nastavenia.NastaveniaOS.PocetVydajPolovica = "1" Then
            DelitelL = "/2 "
        End If

        Dim strSQLSUm As String
        ' Inner query: one row per order with its employee's name and org, and the issued amount
        ' summed from the issue table for that order; the rows are then grouped per employee, with
        ' isnull turning a missing sum into 0 before the division.
        strSQLSUm = "select aa.OsCislo, aa.PriezMeno, aa.KodOrg, isnull(sum(MnozstvoObj),0) " & DelitelL & " as MnozstvoOBJ, isnull(sum(MnozstvoVyd),0)" & DelitelL & " as MnozstvoVYD from ( " _
                & "select osObjed.OsCislo, z.Priezvisko + ' ' + z.meno as PriezMeno, z.KodOrg,  osObjed.MnozstvoObj,  " _
                & " (select sum(MnozstvoVyd) from osVydaj where osVydaj.IDObj = osObjed.IDObj) as MnozstvoVyd " _
                & " from OSObjed " _
                & " left join dsZamestnanec z on osObjed.OsCislo = z.OsCislo  " _
                & " left join dsOrgStrukt on dsOrgStrukt.KodOrg = z.KodOrg  " _
                & whereStr & " ) aa  group by aa.OsCislo, aa.PriezMeno, aa.KodOrg "

        ' Outer query: every employee row left-joined to the per-employee sums, with isnull again
        ' giving 0 where no sums exist, sorted by surname and first name.
        strSQLSUm = " select ZZZ.OsCislo, ZZZ.Priezvisko + ' ' + ZZZ.meno as PriezMeno, ZZZ.KodOrg, " _
            & " isnull(BB.MnozstvoOBJ,0) as MnozstvoOBJ, isnull(BB.MnozstvoVYD,0) as MnozstvoVYD " _
            & " from dsZamestnanec ZZZ " _
            & " Left join (" & strSQLSUm & ") bb on ZZZ.OsCislo = BB.OsCislo " & whereStrZam _
            & " Order by ZZZ.Priezvisko, ZZZ.Meno "

        FormSQLSumZam = strSQLSUm
    End Function

    ''' <summary>
    ''' When the selected row of the detailed list changes, the log grid is reloaded for that
    ''' order's IDObj; with no selection it is loaded for ID 0.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnShowDetail(ByVal current As Object) Handles gridMennyPrehlad.OnShowDetail
        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                VyplnHistoriu(current.row.item("IDObj"))
            End If
        Else
            VyplnHistoriu(0)
        End If

    End Sub

    ''' <summary>
    ''' Reloads the change-log grid: binding is suspended, the loader's old table is dropped, the
    ''' log is loaded for IDobj and the new table is bound with the grid moved to its first row.
    ''' Errors are shown to the user and the grid keeps whatever state it had reached.
    ''' </summary>
    Private Sub VyplnHistoriu(ByVal IDobj As Integer)
        Try
            gridZmenyObj.SuspendBinding()
            mCisM3.cisDataTable = Nothing
            mCisM3.LoadData(FormSQLLogObj(IDobj))
            mTableM3 = mCisM3.cisDataTable
            gridZmenyObj.SetDataBinding(mTableM3)
            gridZmenyObj.SetLastColWidth()
            gridZmenyObj.SetGridPosition(0)
        Catch SelvelioEx As CDSException
            CGlobalFrm.MessageException(SelvelioEx)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
        End Try
    End Sub

    ''' <summary>
    ''' The order ID is an Integer, so it is placed into the SQL unquoted; log rows come in the
    ''' order of their change time.
    ''' </summary>
    Private Function FormSQLLogObj(ByVal IDobj As Integer) As String
        FormSQLLogObj = "SELECT osObjedLog.*, " _
        & " z.Priezvisko + ' ' + z.meno as PriezMeno " _
        & " FROM osObjedLog " _
        & " left join dsZamestnanec z on osObjedLog.OsCisloZmeny = z.OsCislo " _
        & " WHERE IDObj=" & IDobj _
        & " ORDER BY DatumZmeny"
    End Function

    '----zmazanie mCisM kolekcie a  naplnenie dat inymi podmienkami -----------
    Private Function MyCisAndControlRefresh() As Boolean
        ' Reloads the detailed list and both summaries, not the log, from the current filters,
        ' with the three grids' binding suspended while their tables change. The two labels then
        ' show the per-employee sums of issued and ordered amounts; Compute returns DBNull when
        ' there are no rows, and the labels stay empty in that case. Returns True only when
        ' everything succeeds; Finally always resumes binding and resets the cursor, even after an
        ' error.
        MyCisAndControlRefresh = False
        gridMennyPrehlad.SuspendBinding()
        gridSumar.SuspendBinding()
        gridSumZam.SuspendBinding()
        Try
            mCisM.Refresh(FormSQL)
            mCisM2.Refresh(FormSQLSumJedla)
            mCisM4.Refresh(FormSQLSumZam)
            lblSumZamVyd.Text = ""
            ' Computed over mTableM4, so these totals follow the per-employee query, including its
            ' halving when PocetVydajPolovica is "1"; rows with issued amounts 2 and 3 give the
            ' label "5".
            Dim obj As Object = mTableM4.Compute("SUM(MnozstvoVyd)", "")
            If obj IsNot System.DBNull.Value Then
                lblSumZamVyd.Text = obj
            End If
            lblSumZamObj.Text = ""
            Dim obj2 As Object = mTableM4.Compute("SUM(MnozstvoObj)", "")
            If obj2 IsNot System.DBNull.Value Then
                lblSumZamObj.Text = obj2
            End If
            gridMennyPrehlad.SetAutoColWidth(mAutoGridMain)
            gridSumar.SetAutoColWidth(mAutoGridSum)
            gridSumZam.SetAutoColWidth(mAutoGridSumZam)
            MyCisAndControlRefresh = True
        Catch SelvelioEx As CDSException
            CGlobalFrm.MessageException(SelvelioEx)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            gridMennyPrehlad.ResumeBinding()
            gridSumar.ResumeBinding()
            gridSumZam.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Creates an object through the late-bound CreateCisObj of whatever loader is passed and
    ''' returns it in NewObj; any exception is shown to the user and the function returns False
    ''' instead of rethrowing it.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try            
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch SelvelioEx As CDSException
            CGlobalFrm.MessageException(SelvelioEx)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function
    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens this form's topic in the application help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, System.Windows.Forms.HelpNavigator.Topic, "/pg/frmOSObjednavky.htm")
        Exit Sub
    End Sub

    

    ''' <summary>
    ''' The column widths are set only once each grid first paints, when its size is known;
    ''' MyCisAndControlRefresh sets them again after each reload.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnFirstPaint() Handles gridMennyPrehlad.OnFirstPaint
        gridMennyPrehlad.SetAutoColWidth(mAutoGridMain)
    End Sub
    Private Sub gridSumar_OnFirstPaint() Handles gridSumar.OnFirstPaint
        gridSumar.SetAutoColWidth(mAutoGridSum)
    End Sub
    Private Sub gridSumZam_OnFirstPaint() Handles gridSumZam.OnFirstPaint
        gridSumZam.SetAutoColWidth(mAutoGridSumZam)
    End Sub

    ''' <summary>
    ''' Reloads only when both dates are filled and From is not after To; each failed check shows a
    ''' message built from the label texts and puts focus back on a date box. The blinking is
    ''' stopped before reloading because the pending filter change is about to be applied.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If eDatumOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label5.Text)
            eDatumOd.Focus()
            Exit Sub
        End If

        If eDatumDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Label1.Text & " " & Label2.Text)
            eDatumDo.Focus()
            Exit Sub
        End If
        If CGlobalFrm.KontrolaOdDo(eDatumOd, eDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text) = False Then
            eDatumOd.Focus()
            Exit Sub
        End If
        cmdPotvrd.StopBlik()
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Moves the range back one week: From goes 7 days earlier and To is set to From plus 6, so a
    ''' Monday start gives a Monday-to-Sunday week even if the previous range was longer. Nothing is
    ''' loaded; the confirm button blinks until the user confirms.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
     
        If eDatumOd.DateValue > Date.MinValue Then
            eDatumOd.DateValue = DateAdd(DateInterval.Day, -7, eDatumOd.DateValue)
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, eDatumOd.DateValue)
        End If
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Same as the previous-week button but moves From 7 days later.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        

        If eDatumOd.DateValue > Date.MinValue Then
            eDatumOd.DateValue = DateAdd(DateInterval.Day, 7, eDatumOd.DateValue)
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, eDatumOd.DateValue)
        End If
        cmdPotvrd.StartBlik()

    End Sub


   
    ''' <summary>
    ''' Any change in a filter control only marks the confirm button; the grids keep their old data
    ''' until it is pressed.
    ''' </summary>
    Private Sub eDatumOd_OnDateBoxChanged() Handles eDatumOd.OnDateBoxChanged
        cmdPotvrd.StartBlik()
    End Sub

    Private Sub eDatumDo_OnDateBoxChanged() Handles eDatumDo.OnDateBoxChanged
        cmdPotvrd.StartBlik()
    End Sub
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Employee lookup and validation are delegated to CGlobalFrm.VyberZam with this form's
    ''' settings.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)

    End Sub
    ''' <summary>
    ''' Builds the export file name suffix as the From and To dates in yyyyMMdd form joined by "_",
    ''' prefixed with the employee number and "_" when one is chosen, for example "123_" followed by
    ''' the two dates.
    ''' </summary>
    Private Function VratInterval() As String
        VratInterval = Format(eDatumOd.DateValue, "yyyyMMdd") & "_" & Format(eDatumDo.DateValue, "yyyyMMdd")
        If eZam.tbText <> "" Then
            VratInterval = eZam.tbText & "_" & VratInterval
        End If

    End Function

    ''' <summary>
    ''' Column filter for exports: IDObj, OSCISLOPOSLZMENAOBJ and FARBARGB are left out and every
    ''' other column is written. The result goes back through the ByRef Zobrazit; the function's own
    ''' return value is never set.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDOBJ"
                Zobrazit = False
            Case "OSCISLOPOSLZMENAOBJ"
                Zobrazit = False
            Case "FARBARGB"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select

    End Function

    ''' <summary>
    ''' Export column widths by upper-cased column name; any column not listed gets 20.
    ''' </summary>
    Private Function SirkaStlpcaExport(ByRef OldS As String, ByRef Sirka As Integer) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                Sirka = 13
            Case "PRIEZMENO"
                Sirka = 21
            Case "DATUMOBJ"
                Sirka = 10
            Case "CISLOJEDLAJL"
                Sirka = 10
            Case "MNOZSTVOOBJ"
                Sirka = 10
            Case "KODORG"
                Sirka = 12
            Case "MNOZSTVOVYD"
                Sirka = 10
            Case "NAZOVPRERUS"
                Sirka = 19
            Case "KODDRUHSTRAVA"
                Sirka = 8
            Case "POPISJL"
                Sirka = 22
            Case Else
                Sirka = 20
        End Select
    End Function

    ''' <summary>
    ''' Export header texts: known column names get the translated caption shown in the grids, and
    ''' any other column keeps its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Os. číslo")
            Case "DATUMOBJ"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum")
            Case "CISLOJEDLAJL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla")
            Case "MNOZSTVOOBJ"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Objednané")
            Case "MNOZSTVOVYD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Vydané")
            Case "KODDRUHSTRAVA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Druh")
            Case "KODORG"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Org. útvar")
            Case "POPISJL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov jedla")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Looks the employee up by personal number through the shared code-list lookup. When found,
    ''' eZam gets the full name as caption, the number as text, the org code in KodString1 and the
    ''' card number in KodString2; otherwise all four are cleared. An empty number does nothing.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        Dim CelkovyPopisLoc As String
        If OsCislo <> "" Then
            Dim whereStr As String = "OsCislo ='" & SQLText(OsCislo) & "'"
            Dim ZAm As New Zamestnanec

            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "SYTERIAForm.frmZamestnanci", "dsZamestnanec", whereStr, "", "", "", "", "", "", "", False, True, False, ZAm, "", False, True, "", "")
            If ZAm IsNot Nothing Then
                CelkovyPopisLoc = Main.GlobalLib.CeleMenoZam(ZAm)
                eZam.Caption = CelkovyPopisLoc
                eZam.tbText = ZAm.OsCislo
                eZam.KodString1 = ZAm.KodOrg
                eZam.KodString2 = ZAm.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three export buttons share one menu; each records its table in mTypExp and opens the
    ''' menu at (10,10) relative to its own button, and the menu handler acts on that choice.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnButton1() Handles gridMennyPrehlad.OnButton1
        mTypExp = eTypExp.typMennyZozObj
        Me.mnuTypExp.Show(Me.gridMennyPrehlad.Button1, New Point(10, 10))
    End Sub
    Private Sub gridSumar_OnButton1() Handles gridSumar.OnButton1
        mTypExp = eTypExp.typSumarObj
        Me.mnuTypExp.Show(Me.gridSumar.Button1, New Point(10, 10))
    End Sub
    Private Sub gridSumZam_OnButton1(ByRef obj As Object) Handles gridSumZam.OnButton1
        mTypExp = eTypExp.typSumarZam
        Me.mnuTypExp.Show(Me.gridSumZam.Button1, New Point(10, 10))
    End Sub


    ''' <summary>
    ''' Builds the per-employee export table from mTableM4: one row per employee with org code,
    ''' personal number, name and issued amount, then a blank row, then a "CELKOM" row holding the
    ''' total issued amount. Appending "" makes a missing org code an empty string. Ordered amounts
    ''' are not exported.
    ''' </summary>
    Private Function ExportSumZam() As DataTable
        Dim newTable As New DataTable
        Dim col As DataColumn
        Dim dRow As DataRow, newRow As DataRow

        col = New DataColumn("DIVIZIA", GetType(String))
        newTable.Columns.Add(col)

        col = New DataColumn("OSCISLO", GetType(String))
        newTable.Columns.Add(col)

        col = New DataColumn("PRIEZMENO", GetType(String))
        newTable.Columns.Add(col)

        col = New DataColumn("ZR_STRAVNE_DNI", GetType(Decimal))
        newTable.Columns.Add(col)

        For Each dRow In mTableM4.Rows
            newRow = newTable.NewRow
            newRow("DIVIZIA") = dRow("KodOrg") & ""
            newRow("OSCISLO") = dRow("OsCislo")
            newRow("PRIEZMENO") = dRow("PriezMeno")
            newRow("ZR_STRAVNE_DNI") = dRow("MnozstvoVyd")
            newTable.Rows.Add(newRow)
        Next
        newRow = newTable.NewRow
        newRow("OSCISLO") = ""
        newRow("PRIEZMENO") = ""
        newTable.Rows.Add(newRow)

        newRow = newTable.NewRow
        newRow("DIVIZIA") = "CELKOM"
        newRow("PRIEZMENO") = ""
        ' Compute gives DBNull when mTableM4 has no rows, and that value is then stored in the
        ' total cell.
        newRow("ZR_STRAVNE_DNI") = mTableM4.Compute("SUM(MnozstvoVyd)", "")
        newTable.Rows.Add(newRow)
        ExportSumZam = newTable

    End Function

    ''' <summary>
    ''' Exports the table chosen in mTypExp as CSV. The detailed list and per-meal summary use the
    ''' interval-based names and the column visibility, caption and width callbacks; the
    ''' per-employee table uses a name built from the From month (yyyyMM) and is written with its
    ''' own fixed columns and no callbacks.
    ''' </summary>
    Private Sub mnuFormatCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFormatCSV.Click
        If mTypExp = eTypExp.typMennyZozObj Then
            CGlobalFrm.ExportTableToXLS(Me, "PrehladObjednavok_" & VratInterval(), mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, , CGlobalFrm.TypExcel.csv, AddressOf SirkaStlpcaExport)
        ElseIf mTypExp = eTypExp.typSumarObj Then
            CGlobalFrm.ExportTableToXLS(Me, "SumarObjednavok_" & VratInterval(), mTableM2, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, , CGlobalFrm.TypExcel.csv, AddressOf SirkaStlpcaExport)
        Else
            Dim newTable As DataTable
            newTable = ExportSumZam()
            CGlobalFrm.ExportTableToXLS(Me, "str_vydaj_" & Format(eDatumOd.DateValue, "yyyyMM") & ".csv", newTable, 0, 2, , , , CGlobalFrm.TypExcel.csv)
        End If
    End Sub

    Private Sub mnuFormatXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFormatXls.Click
        If mTypExp = eTypExp.typMennyZozObj Then
            CGlobalFrm.ExportTableToXLS(Me, "PrehladObjednavok_" & VratInterval(), mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, , CGlobalFrm.TypExcel.xls, AddressOf SirkaStlpcaExport)
        ElseIf mTypExp = eTypExp.typSumarObj Then
            CGlobalFrm.ExportTableToXLS(Me, "SumarObjednavok_" & VratInterval(), mTableM2, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, , CGlobalFrm.TypExcel.xls, AddressOf SirkaStlpcaExport)
        Else
            Dim newTable As DataTable
            newTable = ExportSumZam()
            ' The per-employee XLS export is filled into the template file named as the last
            ' argument.
            CGlobalFrm.ExportTableToXLS(Me, "str_vydaj_" & Format(eDatumOd.DateValue, "yyyyMM") & ".xls", newTable, 0, 2, , , , CGlobalFrm.TypExcel.xls, , , , , , , , , , , "ExportStrOlympTemplate.xls")
        End If
    End Sub


    ''' <summary>
    ''' Opens the issue dialog for the selected order, prefilled with its date, employee, meal
    ''' number and ID. A DBNull issued amount is passed as 0; after the dialog closes the list and
    ''' summaries are reloaded so new issues show up.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnButton2() Handles gridMennyPrehlad.OnButton2
        If gridMennyPrehlad.CurrentObject IsNot Nothing Then
            Dim row As DataRow = gridMennyPrehlad.CurrentObject.Row
            Dim frm As New frmOSVydajDetail
            frm.Datum = CDate(row.Item("DatumObj"))
            frm.OsCislo = CStr(row.Item("OsCislo"))
            frm.CisloJedla = CType(row.Item("CisloJedlaJL"), String)
            frm.IDObj = CLng(row.Item("IDObj"))
            If row.Item("MnozstvoVyd") Is System.DBNull.Value Then
                frm.MnozstvoUzVydane = 0
            Else
                frm.MnozstvoUzVydane = row.Item("MnozstvoVyd")
            End If
            frm.Init()
            frm.ShowDialog(Me)
            frm.Dispose()
            frm = Nothing
            MyCisAndControlRefresh()
        End If

    End Sub
    ''' <summary>
    ''' Opens the same issue dialog with IDObj -1 and no order data, matching the button caption for
    ''' issuing without an order, and reloads afterwards.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnButton3() Handles gridMennyPrehlad.OnButton3
        Dim frm As New frmOSVydajDetail
        frm.IDObj = -1
        frm.Init()
        frm.ShowDialog(Me)
        frm.Dispose()
        MyCisAndControlRefresh()
    End Sub

    ''' <summary>
    ''' An empty org code on validation just clears the description. Otherwise the code is looked up
    ''' in the org structure (with the selection list shown when not validating), and when a unit is
    ''' found its name and code are written back through the ByRef parameters.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        If text = "" And validate Then
            popis = ""
            Exit Sub
        End If
        Dim whereString As String = "KodOrg = '" & SQLText(text) & "'"
        Dim orgO As New OrgStrukt
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "SYTERIAForm.frmOrgStrukt", "dsOrgStrukt", whereString, _
              "KodOrg", "NazovOrg", "", "", "KodOrg", text, _
              "", False, False, False, orgO, "", True, False, "", "")
        If orgO IsNot Nothing Then
            popis = orgO.NazovOrg
            text = orgO.KodOrg
        End If
    End Sub

    ''' <summary>
    ''' The confirm button blinks for an org change only while it is enabled.
    ''' </summary>
    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        If cmdPotvrd.Enabled Then
            cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub gridSumar_OnButton1(ByRef obj As Object) Handles gridSumar.OnButton1
    End Sub

    ''' <summary>
    ''' Sets the range to the whole previous month. Only the year and month of the shifted date are
    ''' used, so the day of From does not matter: starting on the 31st of a month, the range becomes
    ''' the 1st to the last day of the month before. IsDate is always true for a Date value, so only
    ''' the MinValue test can skip the change.
    ''' </summary>
    Private Sub cmdPredM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPredM.Click
        If IsDate(eDatumOd.DateValue) Then
            Dim D As Date = eDatumOd.DateValue
            If D > Date.MinValue Then
                D = DateAdd(DateInterval.Month, -1, D)
                eDatumOd.DateValue = DateSerial(D.Year, D.Month, 1)
                eDatumDo.DateValue = DateSerial(D.Year, D.Month, DateTime.DaysInMonth(D.Year, D.Month))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the range to the whole current month; unlike the week buttons, the month buttons do not
    ''' call StartBlik themselves, and the data is reloaded only on confirm.
    ''' </summary>
    Private Sub cmdAktM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktM.Click
        eDatumOd.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, 1)
        eDatumDo.DateValue = DateSerial(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
    End Sub

    ''' <summary>
    ''' Same as the previous-month button but one month forward, again from the 1st to the last day
    ''' given by DaysInMonth.
    ''' </summary>
    Private Sub cmdNaslM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNaslM.Click
        If IsDate(eDatumOd.DateValue) Then
            Dim D As Date = eDatumOd.DateValue
            If D > Date.MinValue Then
                D = DateAdd(DateInterval.Month, 1, D)
                eDatumOd.DateValue = DateSerial(D.Year, D.Month, 1)
                eDatumDo.DateValue = DateSerial(D.Year, D.Month, DateTime.DaysInMonth(D.Year, D.Month))
            End If
        End If
    End Sub



End Class
