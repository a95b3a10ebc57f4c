' Lets the user browse, filter and delete overtime order records and open a detail form to add or
' edit them. Init fills the year and month combos, picks a default period and loads rows into the
' grid through a PrikazNadcasOp built from FormSQL. Changing any filter only makes the confirm
' button blink; the grid is reloaded only when that button runs OnObnovitNetBrowseDetail. Option
' Compare Text makes every string comparison in this file case-insensitive, including the Select
' Case status codes and the filter-text checks. Deletion runs inside a connection transaction that
' is tracked by mTransNumber across FrmTransBegin, FrmTransCommit and FrmTransRollBack.
Option Compare Text

Imports CalriTro

Public Class frmPrikazNadcasPrehlad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index passed to SetAutoColWidth. Counting from zero in the order NastavGrid adds
    ''' columns, index 4 is PriezviskoMeno.
    ''' </summary>
    Private Const AutoStlpec As Integer = 4
    Private ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Rok and Mesiac are set by the caller before Init. When both are above zero they choose the
    ''' initial combo period, and they are also passed unchanged to the detail form when a record is
    ''' inserted; the combos never write back to them.
    ''' </summary>
    Public Rok As Integer = 0
    Public Mesiac As Integer = 0
    Public OsCislo As String
    ''' <summary>
    ''' Taken from the global library when the form is created. Init refuses to run if it is Nothing
    ''' or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Loads and refreshes the grid's data table from the SQL that FormSQL builds, and creates and
    ''' deletes the record objects used by the edit and delete handlers.
    ''' </summary>
    Private mCisM As CalriTro.PrikazNadcasOp
    Private mTableM As DataTable
    Private mOrderString As String
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Holds the number returned by TransBegin. Commit and rollback act only while it is above -1,
    ''' and a successful rollback resets it to -1.
    ''' </summary>
    Private mIDUzav As Integer
    Private mColSearchName As String
    Private mSearchValue As String
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmPrikazNadcasPrehlad"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' True while Init is filling and positioning the combos, so their change events do not start
    ''' the confirm button blinking. Any early return from Init leaves it True.
    ''' </summary>
    Private mInit As Boolean = True

    ''' <summary>
    ''' Returns False, after showing a message, when the connection is missing or closed or when
    ''' loading fails. A non-empty ColSearchName is kept so that netBrowseDetail1_Load can move the
    ''' grid to the row whose column matches SearchValue.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstylesm As Collection

        Main.Global.JazykovaVerzia(Me)
        mInit = True
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor
        mCisM = New PrikazNadcasOp
        Dim dtList As New ArrayList
        Dim cbrokniSS As CStringInt
        Dim roknr As Integer
        ' Years run from 2009 to four years past the current one, so in year Y the combo holds
        ' Y-2009+5 entries. Each entry carries its text and integer form so the combo can display
        ' one and bind the other.
        For roknr = 2009 To Date.Today.Year + 4
            Dim cbrokval As Integer = CStr(roknr)
            cbrokniSS = New CStringInt(cbrokval, roknr)
            dtList.Add(cbrokniSS)
        Next
        CboRokF.DataSource = dtList
        CboRokF.DisplayMember = "XString"
        CboRokF.ValueMember = "XInt"

        Dim dtList2 As New ArrayList
        Dim cbmesiacSS As CStringInt
        Dim mesiacnr As Integer
        For mesiacnr = 1 To 12
            ' Right("0" & n, 2) pads to two digits: 3 becomes "03", and 12 gives "012", which is
            ' trimmed back to "12".
            Dim cbMesiacVal As String = Microsoft.VisualBasic.Right("0" & mesiacnr, 2)
            cbmesiacSS = New CStringInt(cbMesiacVal, mesiacnr)
            dtList2.Add(cbmesiacSS)
        Next

        CboMesiacF.DataSource = dtList2
        CboMesiacF.DisplayMember = "XString"
        CboMesiacF.ValueMember = "XInt"
        Dim DefaultRok As Integer
        Dim DefaultMesiac As Integer
        ' Before day 16 the previous month is the default. For example, on 10 January DateAdd
        ' moves back to December of the previous year, so both month and year change.
        If Rok > 0 And Mesiac > 0 Then
            DefaultRok = Rok
            DefaultMesiac = Mesiac
        Else
            If Date.Today.Day > 15 Then
                DefaultMesiac = Date.Today.Month
                DefaultRok = Date.Today.Year
            Else
                Dim PredObdobieD As Date = DateAdd(DateInterval.Month, -1, Date.Today)
                DefaultMesiac = PredObdobieD.Month
                DefaultRok = PredObdobieD.Year
            End If
        End If
        ' Setting SelectedValue raises the change events, and mInit is still True here, so the
        ' confirm button does not start blinking.
        CboRokF.SelectedValue = DefaultRok
        CboMesiacF.SelectedValue = DefaultMesiac

        mCisM.TableName = "dsPrikazNadcas"
        ' Init must run before LoadData. The connection state is checked again before loading
        ' because it may have changed since the first check.
        mCisM.Init(dbConn, False, "", "", False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData(FormSQL)
                ' The grid is bound to this same data table, so later mCisM.Refresh calls update
                ' what the grid shows.
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            'Vytvorenie Colstyle pre CiselnikM
            NastavGrid(colstylesm)

            ' The grid is initialised only after the data has loaded without error. Any failure
            ' returns before this point, so the grid stays unbound.
            netBrowseDetail1.EnableMultiSelection = True
            netBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableM, colstylesm)

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If
        ' Cleared only on success, so filter changes made from now on mark the view as needing a
        ' reload.
        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Builds the SELECT for the grid. The WHERE conditions are joined with AND in this order:
    ''' group code, organisational code, the employee access restriction from the global library,
    ''' and then the chosen year and month. A value of 0 in either combo drops that condition.
    ''' Single quotes in typed codes are doubled before they are embedded in the SQL.
    ''' </summary>
    Private Function FormSQL() As String
        Dim mWhere As String = ""
        Dim nWhere As String = ""
        Dim CastWhere As String
        Dim miesto As Object

        If Me.CboRokF.SelectedValue <> 0 Then
            ' VytvorWhere receives the clause through an Object variable and its result is read
            ' back into mWhere, so each combo condition is appended to the text built so far.
            miesto = mWhere
            CGlobalLibrary.VytvorWhere(miesto, "PrikazNadcasRok", "=", CboRokF.SelectedValue, "", False, "AND")
            mWhere = miesto
        End If
        If Me.CboMesiacF.SelectedValue <> 0 Then
            miesto = mWhere
            CGlobalLibrary.VytvorWhere(miesto, "PrikazNadcasMesiac", "=", CboMesiacF.SelectedValue, "", False, "AND")
            mWhere = miesto
        End If

        CastWhere += Main.GlobalLib.WherePrePristupKZamestnancom("z")

        If eSkup.tbText <> "" Then
            If nWhere <> "" Then
                nWhere += " AND "
            End If
            nWhere += " z.KodSkup = '" & Replace(eSkup.tbText, "'", "''") & "'"
        End If

        If eKodOrg.tbText <> "" Then
            If nWhere <> "" Then
                nWhere += " AND "
            End If
            ' With chkOrgPod checked, the code is matched as a prefix. For example, "01" matches
            ' "01", "011" and "0125"; unchecked, only "01" matches.
            If Me.chkOrgPod.cbChecked = False Then
                nWhere += " z.KodOrg = '" & Replace(eKodOrg.tbText, "'", "''") & "'"
            Else
                nWhere += " z.KodOrg like '" & Replace(eKodOrg.tbText, "'", "''") & "%'"
            End If
        End If

        If CastWhere <> "" Then
            If nWhere <> "" Then
                nWhere += " AND "
            End If
            nWhere += CastWhere
        End If

        If mWhere <> "" Then
            If nWhere <> "" Then
                nWhere += " AND "
            End If
            nWhere += mWhere
        End If

        ' WHERE is added only when at least one condition exists. The conditions on z columns also
        ' drop rows whose LEFT JOIN found no employee, because z is null for those rows.
        If nWhere <> "" Then
            nWhere = " WHERE " & nWhere
        End If
        Dim Zoradenie As String
        Dim MenoPriezvisko As String
        ' When TitulyZaMenom is "1", both titles follow the name; otherwise the title before the
        ' name leads. Each part is wrapped in isnull so one missing part does not null out the
        ' whole name, and trimming removes the spaces left by missing ends.
        If Main.GlobalLib.Nastavenia.TitulyZaMenom = "1" Then
            MenoPriezvisko = " rtrim(ltrim(isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_p,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        Else
            MenoPriezvisko = " rtrim(ltrim(isnull(z.Titul_p,'') + ' ' +  isnull(z.Priezvisko,'') + ' ' + isnull(z.Meno,'') + ' ' + isnull(z.Titul_z,''))) as PriezviskoMeno"
        End If
        ' Rows are sorted newest year first, then month ascending, then surname.
        Zoradenie = "ORDER BY dsPrikazNadcas.PrikazNadcasRok DESC, dsPrikazNadcas.PrikazNadcasMesiac ASC, z.Priezvisko ASC"
        Return "SELECT dsPrikazNadcas.*, " & MenoPriezvisko & ", dsPrikazNadcas.OsCislo, z.KodOrg as KodOrg, z.KodSkup as KodSkup " & _
                " FROM dsPrikazNadcas WITH (nolock) LEFT JOIN dsZamestnanec z WITH (nolock) on (z.OsCislo = dsPrikazNadcas.OsCislo)" & _
                nWhere & " " & Zoradenie
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Uses the search column and value that Init stored, and restores the cursor that the
        ' form's Load handler switched to waiting.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmPrikazNadcasPrehlad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

    ''' <summary>
    ''' Sets imgIndex to 0 only when the row has a PocetA of 0 and a non-empty PriznOpravaUzav; in
    ''' every other case, including a Nothing row, it sets -1. The returned text is always empty.
    ''' </summary>
    Private Function FormatujChybaDA(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt IsNot Nothing Then
            If CInt(CelyObjekt.ITEM("PocetA")) = 0 And CelyObjekt.ITEM("PriznOpravaUzav") & "" <> "" Then
                imgIndex = 0
            Else
                imgIndex = -1
            End If
            Return ""
        Else
            imgIndex = -1
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the grid's column layout in display order. Zero-width columns keep their data mapped
    ''' without showing it.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim NewColStyle As ControlLib.CDataGridAColumn

        colstyles = New Collection
        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "IDPrikazNadcas"
        NewColStyle.HeaderText = "ID"
        ' The ID column is listed first and hidden. MyCisAndControlRefresh searches column 0 when
        ' it repositions the grid by record ID.
        NewColStyle.Width = 0
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "OsCislo"
        NewColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        NewColStyle.Width = 60
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "KodOrg"
        NewColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        NewColStyle.Width = 70
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "KodSkup"
        NewColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        NewColStyle.Width = 60
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "PriezviskoMeno"
        NewColStyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno", "")
        ' Only a token width is set here; the form widens column AutoStlpec at first paint and
        ' after each refresh.
        NewColStyle.Width = 10
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        ' The surname is mapped but given zero width. eHladaj_TextChanged searches by this same
        ' name.
        NewColStyle.MappingName = "Priezvisko"
        NewColStyle.HeaderText = ""
        NewColStyle.Width = 0
        NewColStyle.NullText = ""

        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "PrikazNadcasRok"
        NewColStyle.HeaderText = "Rok"
        NewColStyle.Width = 50
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "PrikazNadcasMesiac"
        NewColStyle.HeaderText = "Mesiac"
        NewColStyle.Width = 50
        NewColStyle.NullText = ""
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "PrikazEvidDat"
        NewColStyle.HeaderText = "Zadanie"
        NewColStyle.Width = 70
        NewColStyle.NullText = ""
        NewColStyle.Alignment = HorizontalAlignment.Center
        ' Both date columns show the day, month and year only, centred.
        NewColStyle.Format = "dd.MM.yyyy"
        colstyles.Add(NewColStyle)

        NewColStyle = New ControlLib.CDataGridAColumn
        NewColStyle.MappingName = "PrikazExportDat"
        NewColStyle.HeaderText = "Export"
        NewColStyle.Width = 70
        NewColStyle.NullText = ""
        NewColStyle.Alignment = HorizontalAlignment.Center
        NewColStyle.Format = "dd.MM.yyyy"
        colstyles.Add(NewColStyle)
    End Sub

    ''' <summary>
    ''' Maps the PriznOpravaUzav status code to its display text. Any code other than 0, 1, 2 or 5,
    ''' or a Nothing row, falls through and returns Nothing.
    ''' </summary>
    Private Function FormatujStavText(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If CelyObjekt IsNot Nothing Then
            Dim PriznOpravaUzav As String
            PriznOpravaUzav = CelyObjekt.ITEM("PriznOpravaUzav") & ""
            Select Case PriznOpravaUzav
                Case "0"
                    Return "Nadčas"
                Case "1"
                    Return "Vytvorená"
                Case "2"
                    Return "Potvrdená pre export"
                Case "5"
                    Return "Vykonaný export"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Picks the background brush for a cell from the row's status code. Codes 0, 1 and 2 colour
    ''' only the named status or date columns, while code 5 colours every column of the row. The
    ''' foreground brush and the returned text are never set.
    ''' </summary>
    Private Function FormatujColorStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, MappingName As String, bounds As System.Drawing.Rectangle) As String
        Dim PriznOpravaUzav As String
        PriznOpravaUzav = CelyObjekt.ITEM("PriznOpravaUzav") & ""
        Select Case PriznOpravaUzav
            Case "0"
                If MappingName = "UzavDat" Or MappingName = "PriznOpravaUzav" Then
                    brushB = New System.Drawing.SolidBrush((System.Drawing.Color.Pink))
                End If
            Case "1"
                If MappingName = "UzavDat" Or MappingName = "PriznOpravaUzav" Then
                    brushB = New System.Drawing.SolidBrush((System.Drawing.Color.Yellow))
                End If
            Case "2"
                If MappingName = "UzavDat" Or MappingName = "DatumKontr1Uzav" Or MappingName = "PriznOpravaUzav" Then
                    brushB = New System.Drawing.SolidBrush((System.Drawing.Color.LightGreen))
                End If
            Case "5"
                brushB = New System.Drawing.SolidBrush((System.Drawing.Color.LightBlue))
        End Select
    End Function

    Private Sub frmPrikazNadcasPrehlad_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape closes the form only when the grid is not in edit mode, so pressing
                ' Escape during an edit does not close the form.
                If Not Me.netBrowseDetail1.EnableEdit Then
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub frmPrikazNadcasPrehlad_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Focus is moved to the grid on the first paint only, because the grid is not focusable
        ' earlier. Later repaints leave the focus where the user put it.
        If mPaintPrvyKrat Then
            Me.netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data with the current filters and then positions the grid. A non-empty ID is
    ''' searched in column 0; otherwise the first row is selected. On error it returns False and
    ''' skips positioning. The Finally block resumes binding and resets the cursor in every case.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal ID As String) As Boolean
        MyCisAndControlRefresh = False

        ' Binding is suspended so the grid does not redraw row by row while the table is refilled.
        Me.netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(FormSQL)

            Me.netBrowseDetail1.SetAutoColWidth(AutoStlpec, False)
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            Me.netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        If ID <> "" Then
            Me.netBrowseDetail1.FindRow(0, ID, 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If
    End Function

    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            ' CisOp is late bound, so any object with a CreateCisObj method works. Errors are
            ' shown to the user and reported as False instead of being thrown.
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

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        cmdPotvrd.StopBlik()
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub OnObnovitNetBrowseDetail()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim oscis As String
        ' The current employee number is read before the reload because the reload replaces the
        ' grid's rows.
        If Me.netBrowseDetail1.CurrentObject IsNot Nothing Then
            oscis = Me.netBrowseDetail1.CurrentObject.row.item("OsCislo") & ""
        End If
        ' The integer 0 converts to the string "0", so MyCisAndControlRefresh takes its FindRow
        ' branch. The OsCislo search below then sets the final position.
        MyCisAndControlRefresh(0)
        If oscis <> "" Then
            Me.netBrowseDetail1.FindRow("OsCislo", oscis, 0)
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cboRokF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRokF.SelectedIndexChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub cboMesiacF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMesiacF.SelectedIndexChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim mesiacHCbo As Integer = Me.CboMesiacF.SelectedValue
        Dim rokHcbo As Integer = Me.CboRokF.SelectedValue
        ' Steps back one month, wrapping January to December of the previous year. Each assignment
        ' raises a change event, so the confirm button blinks but no data is reloaded.
        If mesiacHCbo = 1 Then
            mesiacHCbo = 12
            rokHcbo -= 1
        Else
            mesiacHCbo -= 1
        End If
        Me.CboMesiacF.SelectedValue = mesiacHCbo
        Me.CboRokF.SelectedValue = rokHcbo
    End Sub

    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        ' Jumps to the calendar's current month, which is not necessarily the period Init chose,
        ' because Init falls back a month before day 16.
        Dim mesiacHCbo As Integer = Date.Today.Month
        Dim rokHcbo As Integer = Date.Today.Year
        Me.CboMesiacF.SelectedValue = mesiacHCbo
        Me.CboRokF.SelectedValue = rokHcbo
    End Sub

    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim mesiacHCbo As Integer = Me.CboMesiacF.SelectedValue
        Dim rokHcbo As Integer = Me.CboRokF.SelectedValue
        ' Steps forward one month, wrapping December to January of the next year.
        If mesiacHCbo = 12 Then
            mesiacHCbo = 1
            rokHcbo += 1
        Else
            mesiacHCbo += 1
        End If
        Me.CboMesiacF.SelectedValue = mesiacHCbo
        Me.CboRokF.SelectedValue = rokHcbo
    End Sub

    Private Sub eHladaj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eHladaj.TextChanged
        ' Each keystroke moves the grid to the first surname matching the typed text, without
        ' reloading the data.
        Me.netBrowseDetail1.IncHladanie(Me.eHladaj.Text, "Priezvisko")
    End Sub

    Private Sub eHladaj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eHladaj.KeyDown
        ' Arrow keys and Enter hand focus to the grid so the user can continue from the matched
        ' row.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Enter Then
            Me.netBrowseDetail1.GridFocus()
        End If
    End Sub


    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        Dim where As String
        ' The typed code goes into a LIKE with its quotes doubled, and the group access
        ' restriction is passed as a separate filter to the lookup. The chosen code and its
        ' caption are then copied back through the ByRef parameters.
        where = "KodSkup like '" & Replace(text, "'", "''") & "'"
        Dim wherePrist As String = Main.GlobalLib.WherePrePristupNaSkup
        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", where, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, False, Nothing, wherePrist, True, False, "", "")

        popis = eSkup.Caption
        text = eSkup.tbText
    End Sub

    Private Sub eSkup_OnTextBoxChanged() Handles eSkup.OnTextBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub eKodOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodOrg.OnDataValidating

        Dim where As String
        where = "KodOrg = '" & Replace(text, "'", "''") & "'"
        ' Unlike the group lookup, the organisational code is matched with equality. The
        ' organisational-unit access restriction is applied as the extra filter.
        CGlobalFrm.VyberZCiselnika(Me, Not validate, Me.eKodOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", where, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", False, False, False, Nothing, Main.GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")

        text = eKodOrg.tbText
    End Sub

    Private Sub eKodOrg_OnTextBoxChanged() Handles eKodOrg.OnTextBoxChanged
        If Not mInit Then
            Me.cmdPotvrd.StartBlik()
        End If
    End Sub

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        Me.netBrowseDetail1.SetAutoColWidth(AutoStlpec, False)
    End Sub

    ''' <summary>
    ''' A new record is prefilled from the public OsCislo, Mesiac and Rok fields, not from the
    ''' combos. If the dialog is cancelled or Init fails, the ID stays 0, and the grid is still
    ''' reloaded and searched for "0".
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        Dim mFrm As frmPrikazNadcasDetail
        mFrm = New frmPrikazNadcasDetail()
        mFrm.OsCislo = OsCislo
        mFrm.Mesiac = Mesiac
        mFrm.Rok = Rok
        Dim mIDPrikazNadcas As Integer
        If mFrm.Init Then
            If mFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                mIDPrikazNadcas = mFrm.IDPrikazNadcas
            End If
        End If
        mFrm = Nothing
        MyCisAndControlRefresh(mIDPrikazNadcas)
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim ActPos As Integer
        Dim CurrentCisO As PrikazNadcas
        ' The grid position is saved first because the deleted row's ID can no longer be found
        ' after the reload, so the row index is restored instead.
        ActPos = Me.netBrowseDetail1.GetGridPosition()
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, CurrentCisO, mCisM) Then
                Dim ChybaPrevodu As Boolean
                ' Declining the confirmation exits before any transaction is opened, so nothing
                ' needs to be committed or rolled back.
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    Application.DoEvents()
                    Cursor.Current = Cursors.WaitCursor
                    If Not FrmTransBegin() Then
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                    Try
                        ' The log entry is written inside the same transaction as the delete, so a
                        ' rollback after a failed delete applies to both.
                        Main.GlobalLib.ZapisDBLog("Odstránenie príkazu pre prácu nadčas pre " & CurrentCisO.OsCislo & " " & CurrentCisO.PrikazNadcasRok & "/" & CurrentCisO.PrikazNadcasMesiac, True)
                        mCisM.DeleteRecord(CurrentCisO)
                        ChybaPrevodu = False
                    Catch ex As CDSException
                        ex.InfoText = "IDPrikazNadcas: " & CurrentCisO.IDPrikazNadcas
                        CGlobalFrm.MessageException(ex)
                        ChybaPrevodu = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                        ChybaPrevodu = True
                    End Try
                Else
                    CurrentCisO = Nothing
                    Cursor.Current = Cursors.Default
                    Me.netBrowseDetail1.GridFocus()
                    Exit Sub
                End If
                ' Commit or rollback happens only after the Try block, so the outcome is decided
                ' by ChybaPrevodu and not by which catch ran.
                If ChybaPrevodu Then
                    FrmTransRollBack()
                Else
                    FrmTransCommit()
                End If
                MyCisAndControlRefresh(CurrentCisO.IDPrikazNadcas)
                Me.netBrowseDetail1.SetGridPosition(ActPos)
                Me.netBrowseDetail1.GridFocus()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Function FrmTransBegin() As Boolean
        Try
            ' The returned number identifies this transaction for the later commit or rollback. A
            ' failure is shown to the user and reported as False, and the caller then abandons the
            ' delete.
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
        ' Does nothing when no transaction is recorded. The number is not reset here after a
        ' commit.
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
    ''' Opens the detail form for the selected record's ID. The grid is reloaded afterwards even if
    ''' the dialog was cancelled, and in that case it is searched for ID 0.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        Dim CurrentCisO As PrikazNadcas
        Dim PrikazNadcasDetail As frmPrikazNadcasDetail
        Dim IDPrikazNadcas As Integer
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, CurrentCisO, mCisM) Then
                PrikazNadcasDetail = New frmPrikazNadcasDetail()
                PrikazNadcasDetail.IDPrikazNadcas = CurrentCisO.IDPrikazNadcas
                If PrikazNadcasDetail.Init Then
                    If PrikazNadcasDetail.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        IDPrikazNadcas = PrikazNadcasDetail.IDPrikazNadcas
                    End If
                End If
                PrikazNadcasDetail = Nothing
                MyCisAndControlRefresh(IDPrikazNadcas)
            End If
        End If
    End Sub

End Class
