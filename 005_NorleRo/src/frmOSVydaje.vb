' Shows meal issues (osVydaj rows) for a date range and, optionally, one employee, in three grids.
' One grid lists each issue, a second sums ordered against issued amounts per day and dish, and a
' third holds the change log of the issue selected in the list. Init sets the range to the current
' Monday–Sunday week, loads all three tables and binds them. After that, a filter change only
' makes cmdPotvrd blink, and the data is reloaded through OnObnovitNetBrowseDetail when the user
' confirms or presses F5. The from/to dates and eZam are shared state read by every SQL builder,
' and the export menu relies on mTypExp being set by the grid button that opened it.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmOSVydaje
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


    Event OnVybranyZaznam()
    ''' <summary>
    ''' The connection is taken from the global library when the form object is created; Init checks
    ''' it for Nothing and for a closed state before any query runs.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' mCisM loads the per-issue list (mTableM), mCisM2 the summary (mTableM2) and mCisM3 the
    ''' change log (mTableM3); each mTable field holds its loader's cisDataTable after loading.
    ''' </summary>
    Private mCisM As OSVydajOp
    Private mCisM2 As OSObjedOp
    Private mCisM3 As OSVydajOp
    Private mTableM As DataTable
    Private mTableM2 As DataTable
    Private mTableM3 As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String


    Private mPaintPrvyKrat As Boolean = True     ' kvoli nastaveniu gridFocus
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' Passed to SetAutoColWidth for the main and summary grids both on first paint and after each
    ''' refresh, so each grid is sized with the same setting every time.
    ''' </summary>
    Private mAutoGridMain As Integer = 3
    Private mAutoGridSum As Integer = 2

    ''' <summary>
    ''' Set by the Export button of the grid that opened mnuTypExp; the CSV and XLS menu handlers
    ''' read it to choose which table to export.
    ''' </summary>
    Private mTypExp As eTypExp


    ''' <summary>
    ''' ModFormulara is handed to all three grids in Init, so it has to be set before Init is
    ''' called.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    Public VybranyObjekt As Object
    Public WhereString As String
    Private Enum eTypExp
        typMennyZozVyd
        typSumarVyd
    End Enum

    '****************************************************************************
    ' Init
    ' return True pri uspesnom inicializovani vlozky formulara
    '****************************************************************************
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Init = False
        Main.Global.JazykovaVerzia(Me)

        ' The search column and value are only stored here; gridMennyPrehlad_Load uses them to
        ' move the main grid to the matching row.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing or closed connection ends Init with message 110 and False, before any control
        ' is set up.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
        Else
            ' DoEvents lets pending window messages run before the wait cursor is shown and the
            ' loading starts.
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The range becomes the Monday–Sunday week containing today. DayOfWeek counts Sunday
            ' as 0 and Monday as 1, so Sunday is moved to 7 to fall at the end of the week. On a
            ' Wednesday (3) the difference is 2 and the start goes back two days; on a Sunday (7)
            ' it goes back six.
            Dim dtDnes As Date = DateTime.Today
            Dim intDnes As Integer = dtDnes.DayOfWeek

            If intDnes < DayOfWeek.Monday Then
                intDnes = intDnes + 7
            End If

            Dim intRozdiel As Integer = intDnes - DayOfWeek.Monday
            Dim dtPracDoba As Date = dtDnes.AddDays(-1 * intRozdiel)

            ' The dates must be set before the loads below, because FormSQL and FormSQLSum read
            ' eDatumOd and eDatumDo.
            eDatumOd.DateValue = dtPracDoba
            eDatumDo.DateValue = DateAdd(DateInterval.Day, 6, dtPracDoba)

            ' The filter was just set in code, so the confirm button must not blink as if a change
            ' were pending.
            cmdPotvrd.StopBlik()

            mCisM = New OSVydajOp
            mCisM.Init(dbConn, False, "", "", False)
            mCisM2 = New OSObjedOp
            mCisM2.Init(dbConn, False, "", "", False)
            mCisM3 = New OSVydajOp
            mCisM3.Init(dbConn, False, "", "", False)

            ' Users whose PristPrava is "0" are held to their own personal number. eZam is filled
            ' and made read-only before the queries run, so the loads are filtered by that number.
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                eZam.tbText = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                DoplnPriezMenoKarta(eZam.tbText)
                eZam.EnableEdit = False
            End If

            ' The connection is checked again just before loading. A load failure shows the
            ' exception, resets the cursor and returns False without binding any grid.
            If dbConn.GetStateConn() = ConnectionState.Open Then
                Try
                    mCisM.LoadData(FormSQL())
                    mTableM = mCisM.cisDataTable
                    mCisM2.LoadData(FormSQLSum())
                    mTableM2 = mCisM2.cisDataTable
                    ' The log is loaded for IDVyd 0 so gridZmenyObj gets a table with the log
                    ' columns to bind in Init; VyplnHistoriu replaces it when a row of the main
                    ' list is shown in detail.
                    mCisM3.LoadData(FormSQLLogVyd(0))
                    mTableM3 = mCisM3.cisDataTable

                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                Catch ex2 As Exception
                    CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-Init"))
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                End Try

                ' NastavGrid, NastavGridSum and NastavGridLog create these collections through
                ' ByRef, and they must run before the grid Init calls that take them.
                Dim colstyles As Collection
                Dim colstyles2 As Collection
                Dim colstyles3 As Collection
                NastavGrid(colstyles)
                NastavGridSum(colstyles2)
                NastavGridLog(colstyles3)

                ' Both browse grids are read-only here: the insert, edit and delete buttons are
                ' hidden, and button 1 becomes a translated Export button placed first.
                gridMennyPrehlad.ButtonVlozit.Visible = False
                gridMennyPrehlad.ButtonOpravit.Visible = False
                gridMennyPrehlad.ButtonOdstranit.Visible = False

                gridMennyPrehlad.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export", ""))
                gridMennyPrehlad.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
                gridMennyPrehlad.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)

                gridSumar.ButtonVlozit.Visible = False
                gridSumar.ButtonOpravit.Visible = False
                gridSumar.ButtonOdstranit.Visible = False

                gridSumar.ButtonText(netBrowseDet.eButtons.btnButton1, Main.GlobalLib.PrelozTextSlovnik("Export", ""))
                gridSumar.ButtonVisible(netBrowseDet.eButtons.btnButton1, True)
                gridSumar.ButtonPosition(netBrowseDet.eButtons.btnButton1, 0)

                ' Each grid gets its table and column styles in one Init call, with
                ' multi-selection turned off.
                gridZmenyObj.EnableMultiSelection = False
                gridZmenyObj.Init(ModFormulara, mTableM3, colstyles3)
                gridMennyPrehlad.EnableMultiSelection = False
                gridMennyPrehlad.Init(ModFormulara, mTableM, colstyles)
                gridSumar.EnableMultiSelection = False
                gridSumar.Init(ModFormulara, mTableM2, colstyles2)
                NastavButtonExport()

            Else
                CMsgText.MessageWDS("110", "", "", "")
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            End If

            Init = True
        End If

    End Function
    ''' <summary>
    ''' Enables the Export button on both browse grids; it is called at the end of Init and after
    ''' every reload.
    ''' </summary>
    Private Sub NastavButtonExport()
        gridMennyPrehlad.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        gridSumar.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)

    End Sub
    ''' <summary>
    ''' Runs when the main grid loads. It moves to the row given to Init through ColSearchName and
    ''' SearchValue and ends the wait cursor started in frmOSVydaje_Load.
    ''' </summary>
    Private Sub gridMennyPrehlad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMennyPrehlad.Load
        CGlobalFrm.NastavGridNaRiadok(gridMennyPrehlad, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The icon is read from frmMain's resources so this form shows the same icon; the wait cursor
    ''' set here is reset in gridMennyPrehlad_Load.
    ''' </summary>
    Private Sub frmOSVydaje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Column styles of the per-issue list. The order matters because IDVyd is column 0, which
    ''' OnObnovitNetBrowseDetail searches with FindRow after a reload. Styles using FormatujRiadok
    ''' read FarbaRGB from each row, so the loaded table must contain that column even though no
    ''' style shows it.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim ColStyle As New CDataGridAColumn
        ColStyle.MappingName = "IDVyd"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vyd", "")
        ColStyle.Width = 50
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "IDObj"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obj", "")
        ColStyle.Width = 50
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)


        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "DatumVyd"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 70
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "PriezMeno"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 15
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ' The meal-kind code column has an empty translated header and is centered; like the other
        ' columns it takes the row color.
        ColStyle.MappingName = "KodDruhStrava"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 20
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "PopisJL"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov jedla", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 380
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "CisloJedlaJL"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 70
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoObj"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Objednané", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.NullText = ""
        ColStyle.Width = 70
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoVyd"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydané", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.NullText = ""
        ColStyle.Width = 70
        colstyles.Add(ColStyle)


    End Sub
    ''' <summary>
    ''' Column styles of the summary grid, matching the columns FormSQLSum produces: date, kind
    ''' code, dish name and number, and the summed ordered and issued amounts. FarbaRGB is selected
    ''' by that SQL only to color the rows through FormatujRiadok.
    ''' </summary>
    Private Sub NastavGridSum(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim ColStyle As New CDataGridAColumn
        ColStyle.MappingName = "DatumObj"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 70
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "KodDruhStrava"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 20
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "PopisJL"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov jedla", "")
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 200
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "CisloJedlaJL"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla", "")
        ColStyle.Alignment = HorizontalAlignment.Center

        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.Width = 70
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoObj"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Objednané", "")
        ColStyle.Alignment = HorizontalAlignment.Center

        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.NullText = ""
        ColStyle.Width = 70
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoVyd"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydané", "")
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.DataColorFormatter = AddressOf FormatujRiadok
        ColStyle.NullText = ""
        ColStyle.Width = 70
        colstyles.Add(ColStyle)


    End Sub

    ''' <summary>
    ''' Column styles of the change-log grid, matching FormSQLLogVyd; these columns have no row
    ''' coloring.
    ''' </summary>
    Private Sub NastavGridLog(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim ColStyle As New CDataGridAColumn
        ColStyle.MappingName = "DatumZmeny"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        ' Format is set through DataGridTextBoxColumn so the change time shows as day.month.year
        ' with hours, minutes and seconds.
        CType(ColStyle, DataGridTextBoxColumn).Format = "dd.MM.yyyy HH:mm:ss"
        ColStyle.Width = 150
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "TypZmena"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ zmeny", "")
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 80
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoPov"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pôvodné množ.", "")
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 100
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "MnozstvoNove"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Nové množ.", "")
        ColStyle.Alignment = HorizontalAlignment.Center
        ColStyle.Width = 100
        ColStyle.NullText = ""
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        ColStyle.MappingName = "PriezMeno"
        ColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Zmenil", "")
        ' The Zmenil column text comes from FormatujEvid, which substitutes the personal number
        ' when no employee name was joined.
        ColStyle.DataFormatter = AddressOf FormatujEvid
        ColStyle.NullText = ""
        ColStyle.Width = 200
        colstyles.Add(ColStyle)


    End Sub


    ''' <summary>
    ''' Returns the cell text of the Zmenil column. PriezMeno comes from a left join with
    ''' dsZamestnanec, so it is DBNull when no employee matches OsCisloZmeny. Appending "" turns
    ''' DBNull into an empty string, and then the personal number OsCisloZmeny is shown instead.
    ''' </summary>
    Private Function FormatujEvid(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CelyObjekt Is Nothing Then
            Dim prm As String = CType(CelyObjekt.Item("PriezMeno") & "", String)
            If prm = "" Then
                prm = CType(CelyObjekt.Item("OsCisloZmeny") & "", String)
            End If
            Return prm
        Else
            Return CType(CelyObjekt.Item("OsCisloZmeny") & "", String)
        End If
    End Function

    ''' <summary>
    ''' One brush is shared by all rows and form instances. Its Color is overwritten for each cell
    ''' just before it is handed out, so it carries the color of the cell currently being drawn.
    ''' </summary>
    Private Shared ReadOnly mBrushRiadok As New SolidBrush(Color.White)
    ''' <summary>
    ''' Cell color callback: takes FarbaRGB from the row and makes it the cell background.
    ''' Color.FromArgb(Integer) reads the value as packed alpha, red, green and blue, so a stored
    ''' value whose top byte is zero gives a fully transparent color.
    ''' </summary>
    Private Function FormatujRiadok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim farbaRGB As Integer = CelyObjekt.Item("FarbaRGB")

        mBrushRiadok.Color = Color.FromArgb(farbaRGB)
        brushB = mBrushRiadok


    End Function


    ''' <summary>
    ''' The main grid's refresh button reloads through the same path as F5 and the confirm button.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnObnovit() Handles gridMennyPrehlad.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the list and summary with the current filter and keeps the user on the same issue.
    ''' The current row's IDVyd is saved, the tables are refreshed, and FindRow looks for that id as
    ''' text in column 0. For example, id 1234 is searched as "1234".
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim oid As Integer
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            ' The IDVyd of the current row is kept so the grid can be moved back to it after the
            ' reload. With an empty table oid stays 0.
            oid = CType(Me.gridMennyPrehlad.CurrentObject.Row.item("IDVyd"), System.Int32)
        End If

        ' Only the list and the summary are reloaded here; the change-log grid is refilled only by
        ' VyplnHistoriu.
        MyCisAndControlRefresh()

        gridMennyPrehlad.FindRow(0, CType(oid, String), 0)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        NastavButtonExport()
    End Sub
    ''' <summary>
    ''' Escape closes the form only while the main grid is not in edit mode. F5 reloads without the
    ''' date checks done by cmdPotvrd, and F1 opens help.
    ''' </summary>
    Private Sub frmOSVydaje_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            If Not gridMennyPrehlad.EnableEdit Then Close()
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub
    ''' <summary>
    ''' Focus moves to the main grid on the first paint only; clearing the flag keeps later repaints
    ''' from taking focus back.
    ''' </summary>
    Private Sub frmOSVydaje_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            gridMennyPrehlad.GridFocus()
            mPaintPrvyKrat = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the per-issue query from mCisM.mSQL plus a WHERE from the filter, adding each
    ''' condition only when it is set. A date equal to Date.MinValue counts as empty, and an empty
    ''' eZam adds no employee condition. WhereStr starts as Nothing, which compares equal to "" in
    ''' VB, so the first condition gets no leading AND. With all three set, the result is
    ''' DatumVyd&gt;=from AND DatumVyd&lt;=to AND osVydaj.OsCisloVyd='number', ordered by name, date
    ''' and dish number.
    ''' </summary>
    Private Function FormSQL() As String
        Dim WhereStr As String
        Dim SQLStr As String = Me.mCisM.mSQL

        If eDatumOd.DateValue > Date.MinValue Then
            WhereStr = " DatumVyd>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If

        If eDatumDo.DateValue > Date.MinValue Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            WhereStr &= "DatumVyd<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If

        If Me.eZam.tbText <> "" Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            ' Single quotes in the personal number are doubled so they stay inside the SQL
            ' literal.
            WhereStr &= "osVydaj.OsCisloVyd='" & Replace(Me.eZam.tbText, "'", "''") & "'"
        End If

        If WhereStr <> "" Then
            SQLStr &= " WHERE " & WhereStr
        End If
        SQLStr = SQLStr & " ORDER BY PriezMeno, DatumVyd, osVydaj.CisloJedlaJL"
        Return SQLStr
    End Function

    ''' <summary>
    ''' Summary query. The inner select takes each osJedalnyListok row and joins the orders of the
    ''' same date and dish number, the kind color, and per-order totals of ordered and issued
    ''' amounts. The filter sits inside the inner select, on DatumObj and osObjed.OsCislo, so rows
    ''' without orders (NULL DatumObj) drop out once a date is set. The outer select sums per date
    ''' and dish. For example, orders of 2 (1 issued) and 1 (none issued) give MnozstvoObj 3 and
    ''' MnozstvoVyd 1, since SQL SUM skips NULL.
    ''' </summary>
    Private Function FormSQLSum() As String
        Dim WhereStr As String

        If eDatumOd.DateValue > Date.MinValue Then
            WhereStr = " DatumObj>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If

        If eDatumDo.DateValue > Date.MinValue Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            WhereStr &= "DatumObj<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If

        If Me.eZam.tbText <> "" Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            WhereStr &= "osObjed.OsCislo='" & Replace(Me.eZam.tbText, "'", "''") & "'"
        End If

        ' The string is left open after the joins so the WHERE can be appended inside the derived
        ' table before it is closed with ') aa'.
        Dim SQLStr As String = "select aa.DatumOBj, aa.FarbaRGB, aa.KodDruhStrava, aa.CisloJedlaJL, " & _
               "aa.PopisJL ,  sum(SumObjed) as MnozstvoObj, sum (SumVydaj) as MnozstvoVyd " & _
               " from ( " & _
               "SELECT DatumObj,osDruhStrava.FarbaRGB, osJedalnyListok.KodDruhStrava, " & _
               "osObjed.CisloJedlaJL, osJedalnyListok.PopisJL,    Objed.SumObjed, Vydaj.SumVydaj FROM osJedalnyListok " & _
               "left join osObjed  on (osObjed.DatumObj = osJedalnyListok.DatumJL and osObjed.CisloJedlaJL" & _
               " = osJedalnyListok.CisloJedlaJL )  " & _
               "left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava " & _
               "left join (select osVydaj.IDObj, sum(MnozstvoVyd) as SumVydaj " & _
               "           from osVydaj " & _
               "			group by osVydaj.IDObj " & _
               "           ) Vydaj on (Vydaj.IDObj = osObjed.IDObj) " & _
               "left join (select osObjed.IDObj, sum(MnozstvoObj) as SumObjed " & _
               "           from osObjed " & _
               "			group by osObjed.IDObj " & _
               "           ) Objed on (Objed.IDObj = osObjed.IDObj) " & _
        ""

        If WhereStr <> "" Then
            SQLStr &= " WHERE " & WhereStr
        End If

        ' Closing the derived table and grouping by its five descriptive columns gives one summary
        ' row per date and dish.
        SQLStr &= ") aa GROUP BY DatumObj, FarbaRGB, KodDruhStrava, CisloJedlaJL, PopisJL"
        Return SQLStr
    End Function


    ''' <summary>
    ''' Builds the same summary shape keyed on the issue date. Rows of osJedalnyListok are joined to
    ''' issues by date and dish number, orders are reached through the issue's IDObj, and the filter
    ''' uses DatumVyd and osVydaj.OsCisloVyd.
    ''' </summary>
    Private Function FormSQLSumPokusDatumVyd() As String
        Dim WhereStr As String

        If eDatumOd.DateValue > Date.MinValue Then
            WhereStr = " DatumVyd>='" & CGlobalLibrary.MakeSQLDateFormat(eDatumOd.DateValue) & "'"
        End If

        If eDatumDo.DateValue > Date.MinValue Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            WhereStr &= "DatumVyd<='" & CGlobalLibrary.MakeSQLDateFormat(eDatumDo.DateValue) & "'"
        End If

        If Me.eZam.tbText <> "" Then
            If WhereStr <> "" Then
                WhereStr &= " AND "
            End If
            WhereStr &= "osVydaj.OsCisloVyd='" & Replace(Me.eZam.tbText, "'", "''") & "'"
        End If


        Dim SQLStr As String = "select aa.DatumVyd, aa.FarbaRGB, aa.KodDruhStrava, aa.CisloJedlaJL, " & _
               "aa.PopisJL ,  sum(SumObjed) as MnozstvoObj, sum (SumVydaj) as MnozstvoVyd " & _
               " from ( " & _
               "SELECT DatumVyd,osDruhStrava.FarbaRGB, osJedalnyListok.KodDruhStrava, " & _
               "osVydaj.CisloJedlaJL, osJedalnyListok.PopisJL,    Objed.SumObjed, Vydaj.SumVydaj FROM osJedalnyListok " & _
               "left join osVydaj  on (osVydaj.DatumVyd = osJedalnyListok.DatumJL and osVydaj.CisloJedlaJL" & _
               " = osJedalnyListok.CisloJedlaJL )  " & _
               "left join osObjed  on (osObjed.IDObj = osVydaj.IDObj )  " & _
               "left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava " & _
               "left join (select osVydaj.IDObj, sum(MnozstvoVyd) as SumVydaj " & _
               "           from osVydaj " & _
               "			group by osVydaj.IDObj " & _
               "           ) Vydaj on (Vydaj.IDObj = osObjed.IDObj) " & _
               "left join (select osObjed.IDObj, sum(MnozstvoObj) as SumObjed " & _
               "           from osObjed " & _
               "			group by osObjed.IDObj " & _
               "           ) Objed on (Objed.IDObj = osObjed.IDObj) " & _
        ""

        If WhereStr <> "" Then
            SQLStr &= " WHERE " & WhereStr
        End If

        SQLStr &= ") aa GROUP BY DatumVyd, FarbaRGB, KodDruhStrava, CisloJedlaJL, PopisJL"
        Return SQLStr
    End Function
    ''' <summary>
    ''' Refills the change log for the row shown in detail. With no current row, the log is loaded
    ''' for IDVyd 0. With a current object but an empty list, nothing is reloaded and the previous
    ''' log stays.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnShowDetail(ByVal current As Object) Handles gridMennyPrehlad.OnShowDetail
        If current Is Nothing = False Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                VyplnHistoriu(current.row.item("IDVyd"))
            End If
        Else
            VyplnHistoriu(0)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the change log of one issue into gridZmenyObj with binding suspended, then binds the
    ''' new table, sizes the last column and moves to the first row. Errors are only shown to the
    ''' user and are not passed on.
    ''' </summary>
    Private Sub VyplnHistoriu(ByVal IDvyd As Integer)

        Try
            gridZmenyObj.SuspendBinding()

            mCisM3.cisDataTable = Nothing
            mCisM3.LoadData(FormSQLLogVyd(IDvyd))
            mTableM3 = mCisM3.cisDataTable
            gridZmenyObj.SetDataBinding(mTableM3)
            gridZmenyObj.SetLastColWidth()
            gridZmenyObj.SetGridPosition(0)

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex2 As Exception
            CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-Init"))
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Log query for one issue. IDvyd is an Integer, so it goes into the SQL as a plain number
    ''' without quotes. The name is joined as surname, space, first name, and rows come oldest first
    ''' by DatumZmeny.
    ''' </summary>
    Private Function FormSQLLogVyd(ByVal IDvyd As Integer) As String
        Return "SELECT osObjedLog.*, z.Priezvisko + ' ' + z.meno as PriezMeno " & _
               " FROM osObjedLog " & _
               " left join dsZamestnanec z on osObjedLog.OsCisloZmeny = z.OsCislo " & _
               " WHERE IDVyd=" & CType(IDvyd, String) & _
               " ORDER BY DatumZmeny"
    End Function
  
    ''' <summary>
    ''' Re-runs the list and summary loaders with SQL rebuilt from the current filter and resizes
    ''' both grids. It returns True on success; on any exception it shows the message and returns
    ''' False. The Finally block always resumes the main grid's binding and resets the cursor, so a
    ''' failed query does not leave the grid suspended.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False
        gridMennyPrehlad.SuspendBinding()
        Try
            mCisM.Refresh(Me.FormSQL())
            mCisM2.Refresh(Me.FormSQLSum())

            gridMennyPrehlad.SetAutoColWidth(mAutoGridMain, False)
            gridSumar.SetAutoColWidth(mAutoGridSum, False)

            MyCisAndControlRefresh = True

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex2 As Exception
            CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            gridMennyPrehlad.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Asks the late-bound CisOp to create an object from o and returns it through NewObj; the
    ''' result is True on success and False after the exception has been shown.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean


        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex2 As Exception
            CGlobalFrm.MessageException(New CDSException(ex2.Message, ex2, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens this form's topic in the application help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CType(Main.Global.AppHelpPath, String), HelpNavigator.Topic, "/pg/frmOSVydaje.htm")
    End Sub

    ''' <summary>
    ''' On the main grid's first paint, both grids get their automatic column widths, with the same
    ''' settings used after a reload.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnFirstPaint() Handles gridMennyPrehlad.OnFirstPaint
        gridMennyPrehlad.SetAutoColWidth(mAutoGridMain, False)
        gridSumar.SetAutoColWidth(mAutoGridSum, False)

    End Sub


    ''' <summary>
    ''' Confirms the filter. Both dates must be filled; an empty one raises message 100 with its
    ''' label text and receives focus. KontrolaOdDo then checks the pair together, and only after
    ''' these checks does the blinking stop and the data reload.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        If eDatumOd.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.Label1.Text & " " & Me.Label5.Text, "", "")
            eDatumOd.Focus()
            Exit Sub
        End If

        If eDatumDo.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", Me.Label1.Text & " " & Me.Label2.Text, "", "")
            eDatumDo.Focus()
            Exit Sub
        End If

        If Not CGlobalFrm.KontrolaOdDo(Me.eDatumOd, Me.eDatumDo, Label1.Text & " " & Label5.Text, Label1.Text & " " & Label2.Text, False, False) Then
            Me.eDatumOd.Focus()
            Exit Sub
        End If

        cmdPotvrd.StopBlik()
        OnObnovitNetBrowseDetail()

    End Sub

#Region " pomocne funkcie "

    ''' <summary>
    ''' Moves the range one week back: the start goes back 7 days and the end is set to start plus
    ''' 6, so a Monday–Sunday range stays a full week. Nothing is reloaded; the blinking confirm
    ''' button marks the change as pending, and with an empty start date only the blinking starts.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        If eDatumOd.DateValue > Date.MinValue Then
            eDatumOd.DateValue = (DateAdd(DateInterval.Day, -7, eDatumOd.DateValue))
            eDatumDo.DateValue = (DateAdd(DateInterval.Day, 6, eDatumOd.DateValue))
        End If
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' Works like cmdObdPred_Click but moves the range one week forward.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        If eDatumOd.DateValue > Date.MinValue Then
            eDatumOd.DateValue = (DateAdd(DateInterval.Day, 7, eDatumOd.DateValue))
            eDatumDo.DateValue = (DateAdd(DateInterval.Day, 6, eDatumOd.DateValue))
        End If
        cmdPotvrd.StartBlik()
    End Sub

    ''' <summary>
    ''' A change in any filter field only starts the blinking; the data is reloaded once the user
    ''' confirms.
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
    ''' The employee field is validated by CGlobalFrm.VyberZam, which receives the text, description
    ''' and focus flag ByRef and can change them.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        CGlobalFrm.VyberZam(Me, Me.eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)
    End Sub

    ''' <summary>
    ''' Builds the range part of the export file name as yyyyMMdd_yyyyMMdd. When an employee is
    ''' chosen, the personal number and an underscore go in front.
    ''' </summary>
    Private Function VratInterval() As String
        Dim nazIntervalu As String
        nazIntervalu = Format(eDatumOd.DateValue, "yyyyMMdd") & "_" & Format(eDatumDo.DateValue, "yyyyMMdd")

        If Me.eZam.tbText <> "" Then
            nazIntervalu = Me.eZam.tbText & "_" & nazIntervalu
        End If
        Return nazIntervalu

    End Function
    ''' <summary>
    ''' Export callback that leaves IDObj, OSCISLOPOSLZMENAOBJ and FarbaRGB out of the file and
    ''' exports every other column. Upper-casing makes the match independent of the column name's
    ''' case, and the answer goes back through Zobrazit.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "IDOBJ", "OSCISLOPOSLZMENAOBJ", "FARBARGB"
                Zobrazit = False
            Case Else
                Zobrazit = True
        End Select
    End Function
    ''' <summary>
    ''' Sets export column widths by column name; any column not listed, such as IDVyd or DatumVyd,
    ''' gets 20.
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
    ''' Gives known columns a translated export header; any other column keeps its database name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "OSCISLO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
            Case "DATUMOBJ"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
            Case "CISLOJEDLAJL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Číslo jedla", "")
            Case "MNOZSTVOOBJ"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Objednané", "")
            Case "MNOZSTVOVYD"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Vydané", "")
            Case "KODDRUHSTRAVA"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Druh", "")
            Case "POPISJL"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov jedla", "")
            Case "PRIEZMENO"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Priezvisko meno", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    ''' <summary>
    ''' Looks up the employee with the given personal number through the employee list and fills
    ''' eZam with full name, number, org code and card number. If no employee is returned, all four
    ''' are cleared; an empty number does nothing.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo <> "" Then
            Dim where As String = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim zamM3 As New CalriTro.Zamestnanec
            Call CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", where, _
                         "", "", "", "", "", "", "", _
                         False, True, False, zamM3, "", False, _
                         True, "", "")

            If zamM3 Is Nothing = False Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(zamM3)
                eZam.tbText = zamM3.OsCislo
                eZam.KodString1 = zamM3.KodOrg
                eZam.KodString2 = zamM3.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Records that the list grid asked for export, then opens the format menu at its Export
    ''' button; the chosen menu item does the export.
    ''' </summary>
    Private Sub gridMennyPrehlad_OnButton1() Handles gridMennyPrehlad.OnButton1
        mTypExp = eTypExp.typMennyZozVyd
        mnuTypExp.Show(gridMennyPrehlad.Button1, New Point(10, 10))
    End Sub

    ''' <summary>
    ''' Does the same for the summary grid, so the menu exports mTableM2.
    ''' </summary>
    Private Sub gridSumar_OnButton1() Handles gridSumar.OnButton1
        mTypExp = eTypExp.typSumarVyd
        mnuTypExp.Show(gridSumar.Button1, New Point(10, 10))
    End Sub

    ''' <summary>
    ''' Exports mTableM or mTableM2 as CSV, depending on mTypExp; the file name prefix plus
    ''' VratInterval identifies list or summary, range and employee. Column visibility, header names
    ''' and widths come from ViditelnyStlpec, NazovStlpca and SirkaStlpcaExport.
    ''' </summary>
    Private Sub mnuFormatCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFormatCSV.Click
        If mTypExp = eTypExp.typMennyZozVyd Then
            CGlobalFrm.ExportTableToXLS(Me, "PrehladVydajov_" & VratInterval(), mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.csv, AddressOf SirkaStlpcaExport, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

        Else
            CGlobalFrm.ExportTableToXLS(Me, "SumarVydajov_" & VratInterval(), mTableM2, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.csv, AddressOf SirkaStlpcaExport, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Does the same export as mnuFormatCSV_Click but in XLS format.
    ''' </summary>
    Private Sub mnuFormatXls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFormatXls.Click
        If mTypExp = eTypExp.typMennyZozVyd Then
            CGlobalFrm.ExportTableToXLS(Me, "PrehladVydajov_" & VratInterval(), mTableM, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, AddressOf SirkaStlpcaExport, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

        Else
            CGlobalFrm.ExportTableToXLS(Me, "SumarVydajov_" & VratInterval(), mTableM2, 0, 0, AddressOf ViditelnyStlpec, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, AddressOf SirkaStlpcaExport, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)

        End If
    End Sub

#End Region


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
