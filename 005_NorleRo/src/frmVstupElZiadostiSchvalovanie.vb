' Lists electronic requests to change attendance entries and lets the user act on them. Init
' checks the user's access rights and the database connection, then loads through VstupEZiadostOp
' with the SQL that SQLFrm builds from the filter controls via WhereFrm. It then builds the grid
' columns and sets the buttons. Once mInit is False, changing a filter only makes cmdPotvrd blink.
' Pressing cmdPotvrd reloads through MyCisAndControlRefresh, which runs SQLFrm again and reselects
' the row that was current. Each SQLFrm call stores its filter in mWhereString, so the delete-all
' button acts on the rows last loaded and not on the filter fields as they are now edited.
Option Compare Text
Imports CalriTro
Imports ControlLib
Imports System.Windows.Forms
Public Class frmVstupElZiadostiSchvalovanie
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Transaction handle returned by dbConn.TransBegin. FrmTransCommit and FrmTransRollBack call
    ''' the connection only while it is greater than -1, and a successful rollback sets it back to
    ''' -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1
    ''' <summary>
    ''' Tooltip used for the grid; Init sets its ReshowDelay to 0.
    ''' </summary>
    Private mToolTipGrid As New ToolTip

    Private Const mColZaevidoval As Integer = 12
    ''' <summary>
    ''' Mode passed to NetBrowseDet1.Init. Init starts it at modEditacia and may lower it to
    ''' modZobraz depending on access rights and PPVBezEviPrer.
    ''' </summary>
    Private mModFormulara As eBrowseDetailMod

    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed. Init refuses to load when it is Nothing
    ''' or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Data operation object for the requests. It provides the base SQL (SQLOp), the loaded table,
    ''' row-to-object creation and the bulk delete.
    ''' </summary>
    Private mCisM As VstupEZiadostOp
    ''' <summary>
    ''' Table bound to the grid. It is taken from mCisM.cisDataTable after the first load, and
    ''' MyCisAndControlRefresh rebinds this same reference after each mCisM.Refresh.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' WHERE clause of the most recent load or refresh, without the WHERE keyword.
    ''' NetBrowseDet1_OnButton2 deletes by it.
    ''' </summary>
    Private mWhereString As String

    ''' <summary>
    ''' Lets the Paint handler move focus to the grid only once, on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' True while the form is being set up, so that filter-change handlers do not start cmdPotvrd
    ''' blinking. Only a successful Init clears it.
    ''' </summary>
    Private mInit As Boolean = True
    Private mSQL As String

    ''' <summary>
    ''' Returns True only when the data was loaded and the grid initialised. Every early exit leaves
    ''' the result False, and the refusals for rights "0" or "Z" show no message. Steps run in this
    ''' order: default period, translation, mode by rights, connection check, mCisM.Init, load,
    ''' columns, grid init, then detail buttons. SQLFrm reads mCisM.SQLOp, so it must run after
    ''' mCisM is created and initialised.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection
        ' The default filter period is the whole current month. In February of a leap year, for
        ' example, DaysInMonth gives 29, so the period runs from day 1 to day 29.
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))

        Init = False
        [Global].JazykovaVerzia(Me)

        mModFormulara = eBrowseDetailMod.modEditacia
        mInit = True
        mToolTipGrid.ReshowDelay = 0
        ' Users with rights "0" or "Z" cannot open the form.
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            Init = False
            Exit Function
        Else
            ' Rights "4" keep edit mode even when PPVBezEviPrer is "1". Only the lblZam font
            ' changes for them.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                lblZam.Font = New System.Drawing.Font(lblZam.Font, Drawing.FontStyle.Regular)
            Else
                ' Rights "1" and "5", or the PPVBezEviPrer setting, put the grid into display-only
                ' mode.
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Or GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" Then
                    mModFormulara = eBrowseDetailMod.modZobraz
                End If
                If GlobalLib.Nastavenia.PPVBezEviPrer = "1" Then
                    mModFormulara = eBrowseDetailMod.modZobraz
                End If
            End If

            ' Only rights "4" get btnButton2, which deletes all displayed requests.
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnButton2, True)
                NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
            End If

            ' A missing connection and a closed connection both show message "110" and abort.
            If dbConn Is Nothing Then
                CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            Else
                ' DoEvents lets pending painting finish before the wait cursor is shown for the
                ' load.
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                mCisM = New VstupEZiadostOp
                mCisM.Nastavenia = GlobalLib.Nastavenia
                mCisM.Init(dbConn, False, "", "", False)

                If dbConn.GetStateConn = ConnectionState.Open Then

                    Try
                        ' SQLFrm builds the query from the current filter controls and also
                        ' records mWhereString for the later delete.
                        mCisM.LoadData(SQLFrm)
                        mTableM = mCisM.cisDataTable

                    Catch ex As CDSException
                        [Global].MessageException(ex)
                        Cursor.Current = Cursors.Default
                        Init = False
                        Exit Function
                    Catch ex As Exception
                        Dim msExc As String = ex.Message
                        [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-Init"))
                        Cursor.Current = Cursors.Default
                        Init = False
                        Exit Function
                    End Try

                    ' NastavGrid creates the column collection through its ByRef parameter, so
                    ' colstyles is filled only after this call.
                    NastavGrid(colstyles)

                    ' Set before Init. NetBrowseDet1_OnBeforeOpravit chooses between its multi-row
                    ' and single-row branches by this flag.
                    NetBrowseDet1.EnableMultiSelection = True
                    NetBrowseDet1.Init(mModFormulara, mTableM, colstyles)

                    NastavDetail()
                    NastavTlacidlaPristPrava()
                Else
                    CMsgText.MessageWDS("110", "", "", "")
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Init = False
                    Exit Function
                End If
                ' Reached only after a successful load. From here on, filter edits make cmdPotvrd
                ' blink.
                mInit = False
                Init = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Enables btnOpravit and btnButton1 only when rows are loaded. btnOdstranit stays disabled in
    ''' both cases. For rights "4", btnButton2 is enabled afterwards even with an empty table.
    ''' Called after every load, refresh and employee validation.
    ''' </summary>
    Private Sub NastavTlacidlaPristPrava()
        If mTableM.Rows.Count > 0 Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, True)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, True)
        Else
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOpravit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnOdstranit, False)
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton1, False)
        End If
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            NetBrowseDet1.ButtonEnable(netBrowseDet.eButtons.btnButton2, True)
        End If

    End Sub

    ''' <summary>
    ''' Restores the cursor that the form's Load handler switched to the wait cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form. F1 is handled by a separate KeyDown handler further below.
    ''' </summary>
    Private Sub frmVstupPrerus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The form takes its icon from frmMain's resources.
    ''' </summary>
    Private Sub frmVstupPrerus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub
    ''' <summary>
    ''' Builds the grid's eight column styles; their order is the display order. Two image columns
    ''' (answer type and request type) get their picture index from formatter callbacks. The two
    ''' data columns PovUdaje and NoveUdaje get their text from formatters that read other fields of
    ''' the whole row.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim column1 As New CDataGridAColumn
        column1.MappingName = "IDZiadost"
        column1.HeaderText = "IDZ"
        ' IDZiadost has width 0, so it stays bound but hidden. MyCisAndControlRefresh reads it
        ' from the current row to find that row again after a reload.
        column1.Width = 0
        column1.NullText = ""
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "TypOdpoved"
        column1.HeaderText = ""
        column1.Width = 25
        column1.ImageAlignment = HorizontalAlignment.Center
        column1.ImageList = ImageList1
        ' FormatujOdpoved chooses the ImageList1 picture from TypOdpoved. With DrawImage set, the
        ' image is what the cell shows.
        column1.DataFormatter = AddressOf FormatujOdpoved
        column1.NullText = ""
        column1.DrawImage = True
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "DatumZiadost"
        column1.HeaderText = GlobalLib.PrelozTextSlovnik("Dátum", "")
        column1.Width = 65
        ' The cast succeeds only because CDataGridAColumn is a DataGridTextBoxColumn, which
        ' carries the Format property.
        CType(column1, DataGridTextBoxColumn).Format = "dd.MM.yyyy"
        column1.NullText = ""
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "MenoZiadost"
        column1.HeaderText = GlobalLib.PrelozTextSlovnik("Žiadateľ", "")
        column1.Width = 120
        column1.NullText = ""
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "TypZiadost"
        column1.HeaderText = ""
        column1.Width = 25
        column1.ImageAlignment = HorizontalAlignment.Center
        column1.ImageList = ImageList1
        column1.DataFormatter = AddressOf FormatujZiadost
        column1.NullText = ""
        column1.DrawImage = True
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "PovUdaje"
        column1.HeaderText = "Pôvodné údaje"
        column1.Width = 150
        column1.ImageAlignment = HorizontalAlignment.Left
        ' The text comes from FormatujPovUdaj, built from VstupDat, VstupCas and PRERNAZO of the
        ' same row.
        column1.DataFormatter = AddressOf FormatujPovUdaj
        column1.NullText = ""
        colstyles.Add(column1)

        column1 = New CDataGridAColumn
        column1.MappingName = "NoveUdaje"
        column1.HeaderText = "Nové údaje"
        column1.Width = 150
        column1.ImageAlignment = HorizontalAlignment.Left
        ' The text comes from FormatujNovyUdaj, built from NovyDatum, NovyCas and PRERNAZN.
        column1.DataFormatter = AddressOf FormatujNovyUdaj
        column1.NullText = ""
        colstyles.Add(column1)

        ' No width is set for the last column. SetLastColWidth is called on the grid's first paint
        ' and after each rebind.
        column1 = New CDataGridAColumn
        column1.MappingName = "PoznamkaZiadost"
        column1.HeaderText = "Žiadosť"
        column1.ImageAlignment = HorizontalAlignment.Left
        column1.NullText = ""
        colstyles.Add(column1)

    End Sub
    ''' <summary>
    ''' Receives the whole data row as CelyObjekt. Returns an empty string when there is no row or
    ''' IDVstup is null, so a request with no existing entry shows nothing in this column. Otherwise
    ''' it joins date, time and PRERNAZO with single spaces and trims only the ends. For example, a
    ''' set VstupDat, a null VstupCas and code X give the date, two spaces, then X.
    ''' </summary>
    Private Function FormatujPovUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt Is Nothing Then
            Return ""
        End If

        If CelyObjekt.Item("IDVstup") Is DBNull.Value Then
            Return ""
        End If

        Dim vDatum As String = ""
        Dim voCas As String = ""
        Dim vkodPrerus As String = ""

        If CelyObjekt.Item("VstupDat") IsNot DBNull.Value Then
            ' A value that cannot be formatted just leaves its part empty. The row is not dropped.
            Try
                vDatum = Format(CelyObjekt.Item("VstupDat"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If

        If CelyObjekt.Item("VstupCas") IsNot DBNull.Value Then
            Try
                voCas = Format(CelyObjekt.Item("VstupCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If
        ' Appending "" turns a DBNull code into an empty string.
        vkodPrerus = CelyObjekt.Item("PRERNAZO") & ""

        Return Trim(vDatum & " " & voCas & " " & vkodPrerus)

    End Function
    ''' <summary>
    ''' Same composition as FormatujPovUdaj for the proposed values. It has no IDVstup check, so a
    ''' request that creates a new entry still shows its new date, time and PRERNAZN.
    ''' </summary>
    Private Function FormatujNovyUdaj(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt Is Nothing Then
            Return ""
        End If

        Dim vnDatum As String = ""
        Dim vnoCas As String = ""
        Dim vnkodPrerus As String = ""

        If CelyObjekt.Item("NovyDatum") IsNot DBNull.Value Then
            Try
                vnDatum = Format(CelyObjekt.Item("NovyDatum"), "dd.MM.yyyy")
            Catch ex As Exception

            End Try
        End If

        If CelyObjekt.Item("NovyCas") IsNot DBNull.Value Then
            Try
                vnoCas = Format(CelyObjekt.Item("NovyCas"), "HH:mm")
            Catch ex As Exception

            End Try
        End If
        vnkodPrerus = CelyObjekt.Item("PRERNAZN") & ""

        Return Trim(vnDatum & " " & vnoCas & " " & vnkodPrerus)

    End Function
    ''' <summary>
    ''' Sets only the image index through the ByRef parameter. TypOdpoved "0" gives image 5, "1"
    ''' gives image 4, and anything else, including null (a request with no answer), gives -1,
    ''' meaning no picture.
    ''' </summary>
    Private Function FormatujOdpoved(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim typ As String = CelyObjekt.Item("TypOdpoved") & ""
        typ = typ.ToUpper
        If typ = "0" Then
            imgIndex = 5
        ElseIf typ = "1" Then
            imgIndex = 4
        Else
            imgIndex = -1
        End If

    End Function
    ''' <summary>
    ''' Maps TypZiadost "1", "2", "3" and "4" to ImageList1 indexes 0, 2, 1 and 3. Any other value,
    ''' including null, gives -1.
    ''' </summary>
    Private Function FormatujZiadost(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim typ As String = CelyObjekt.Item("TypZiadost") & ""
        typ = typ.ToUpper
        If typ = "1" Then
            imgIndex = 0
        ElseIf typ = "2" Then
            imgIndex = 2
        ElseIf typ = "3" Then
            imgIndex = 1
        ElseIf typ = "4" Then
            imgIndex = 3
        Else
            imgIndex = -1
        End If

    End Function
    ''' <summary>
    ''' Hides the select and insert buttons and gives btnOpravit, btnButton1 and btnButton2
    ''' dictionary-translated captions. It then rearranges the remaining buttons.
    ''' </summary>
    Private Sub NastavDetail()
        NetBrowseDet1.ButtonVybrat.Visible = False
        NetBrowseDet1.ButtonVlozit.Visible = False


        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnOpravit, GlobalLib.PrelozTextSlovnik("Schváliť", ""))
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton1, GlobalLib.PrelozTextSlovnik("Zamietnuť", ""))
        NetBrowseDet1.ButtonText(netBrowseDet.eButtons.btnButton2, GlobalLib.PrelozTextSlovnik("Odstrániť zobrazené", ""))

        NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnVybrat, False)
        NetBrowseDet1.ButtonVisible(netBrowseDet.eButtons.btnVlozit, False)

        ' Fixed tops 60 pixels apart stack Opravit, Odstranit and Button2. Button2 is then made
        ' twice as tall as Opravit.
        NetBrowseDet1.ButtonOpravit.Top = 34

        NetBrowseDet1.ButtonOdstranit.Top = 94

        NetBrowseDet1.Button2.Top = 154
        NetBrowseDet1.Button2.Height = NetBrowseDet1.ButtonOpravit.Height * 2

    End Sub
    ''' <summary>
    ''' Builds the WHERE clause without the keyword by joining these filters with AND: employee,
    ''' period start, period end, interruption codes and answer state. A filter that is empty or
    ''' invalid adds nothing. If every filter is empty, the result is empty and SQLFrm loads without
    ''' a WHERE clause.
    ''' </summary>
    Private Function WhereFrm() As String
        ' A chosen employee's number replaces the access-rights restriction from
        ' WherePrePristupKZamestnancom. Quotes are doubled so the value stays one SQL literal.
        If eZam.tbText <> "" Then
            WhereFrm = "d.OsCisloZiadost = '" & Replace(eZam.tbText, "'", "''") & "'"
        Else
            WhereFrm = GlobalLib.WherePrePristupKZamestnancom("zam1")
        End If

        ' Text that is not a date is skipped instead of failing. Both bounds are inclusive on
        ' DatumZiadost.
        If eObdobieOd.Text <> "" Then
            If IsDate(eObdobieOd.Text) Then
                If WhereFrm <> "" Then
                    WhereFrm = WhereFrm & " AND "
                End If
                WhereFrm = WhereFrm & " d.DatumZiadost>='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eObdobieOd.Text)) & "'"
            End If
        End If

        If eObdobieDo.Text <> "" Then
            If IsDate(eObdobieDo.Text) Then
                If WhereFrm <> "" Then
                    WhereFrm = WhereFrm & " AND "
                End If
                WhereFrm = WhereFrm & " d.DatumZiadost<='" & CGlobalLibrary.MakeSQLDateFormat(CDate(eObdobieDo.Text)) & "'"
            End If
        End If

        ' A comma list becomes an OR group. For example, "A, B" gives (d.NovyKodPrerus ='A' OR
        ' d.NovyKodPrerus ='B'), with each item trimmed.
        If Trim(eLenPrer.tbText) <> "" Then
            Dim br As Integer
            Dim pole() As String
            Dim Len_prerusenia As String
            Len_prerusenia = ""

            pole = Split(eLenPrer.tbText, ",")
            For br = 0 To pole.Length - 1
                If Len_prerusenia = "" Then
                    Len_prerusenia = "d.NovyKodPrerus ='" & Replace(Trim(pole(br)), "'", "''") & "'"
                Else
                    Len_prerusenia = Len_prerusenia & " OR d.NovyKodPrerus ='" & Replace(Trim(pole(br)), "'", "''") & "'"
                End If

            Next
            If Len_prerusenia <> "" Then
                ' The parentheses keep the OR terms from binding with the AND terms around them.
                Len_prerusenia = "(" & Len_prerusenia & ")"
                If WhereFrm <> "" Then
                    WhereFrm = WhereFrm & " AND " & Len_prerusenia
                Else
                    WhereFrm = Len_prerusenia
                End If
            End If

        End If

        ' Checked boxes add to the allowed answer states; with none checked, no state filter
        ' applies. For example, chkSchvalene with chkNevybavene gives (d.TypOdpoved IN ('1') OR
        ' d.TypOdpoved is NULL). chkZamietnute alone gives d.TypOdpoved IN ('0').
        Dim nevybav As String
        Dim whOdpoved As String
        nevybav = ""
        If chkNevybavene.Checked = True Then
            nevybav = "d.TypOdpoved is NULL"
        End If
        whOdpoved = ""
        If chkSchvalene.Checked = True Then
            whOdpoved = "'1'"
        End If
        If chkZamietnute.Checked = True Then
            If whOdpoved <> "" Then
                whOdpoved = whOdpoved & ","
            End If
            whOdpoved = whOdpoved & "'0'"
        End If
        Dim whereStav As String
        whereStav = ""
        If whOdpoved <> "" Then
            whereStav = "d.TypOdpoved IN (" & whOdpoved & ")"
        End If
        If nevybav <> "" Then
            If whereStav <> "" Then
                whereStav = "(" & whereStav & " OR " & nevybav & ")"
            Else
                whereStav = nevybav
            End If
        End If

        ' With no other filter, the state condition alone is the result, and it may itself be
        ' empty.
        If WhereFrm <> "" Then
            If whereStav <> "" Then
                WhereFrm = WhereFrm & " AND " & whereStav
            End If
        Else
            WhereFrm = whereStav
        End If

    End Function
    ''' <summary>
    ''' Appends the filter to mCisM.SQLOp and saves it in mWhereString. Every load and refresh
    ''' therefore updates the filter that the delete-all button uses.
    ''' </summary>
    Private Function SQLFrm() As String
        Dim pom As String
        pom = WhereFrm()
        mWhereString = pom
        If pom <> "" Then
            SQLFrm = mCisM.SQLOp & " WHERE " & pom
        Else
            SQLFrm = mCisM.SQLOp
        End If
    End Function

    ''' <summary>
    ''' Reloads with the current filters and then reselects a row. IDZiadost picks the row to
    ''' select; an empty value means the grid's current row, when the table has rows. Binding is
    ''' suspended during the refresh and the grid is rebound to mTableM. The Finally block positions
    ''' the grid even after a failed refresh: on the remembered id when there is one, otherwise on
    ''' row 0. Returns True only when the refresh succeeded. Buttons are re-evaluated at the end.
    ''' </summary>
    Private Function MyCisAndControlRefresh(ByVal IDZiadost As String) As Boolean
        Dim MAKT_CISELNIK As String
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        If IDZiadost = "" Then
            If mTableM.Rows.Count > 0 Then
                MAKT_CISELNIK = CStr(CType(NetBrowseDet1.CurrentObject.Row, DataRow).Item("IDZiadost"))
            End If
        Else
            MAKT_CISELNIK = IDZiadost
        End If

        MyCisAndControlRefresh = False
        NetBrowseDet1.SuspendBinding()

        Try
            mCisM.Refresh(SQLFrm)
            NetBrowseDet1.SetDataBinding(mTableM)
            NetBrowseDet1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch edb As CDSException
            [Global].MessageException(edb)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            Dim msExc As String = ex.Message
            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            If MAKT_CISELNIK <> "" Then
                NetBrowseDet1.FindRow(0, MAKT_CISELNIK, 0)
            Else
                NetBrowseDet1.SetGridPosition(0)
            End If
            Cursor.Current = Cursors.Default
        End Try

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        NastavTlacidlaPristPrava()
    End Function

    Private Sub NetBrowseDet1_OnOdstranit() Handles NetBrowseDet1.OnOdstranit

    End Sub

    Private Sub NetBrowseDet1_OnOpravit() Handles NetBrowseDet1.OnOpravit

    End Sub


    ''' <summary>
    ''' Stops the blinking that filter edits started, then reloads with the edited filters.
    ''' </summary>
    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        cmdPotvrd.StopBlik()
        MyCisAndControlRefresh("")
        NastavTlacidlaPristPrava()
    End Sub

    ''' <summary>
    ''' Passes the inverse of eZam.EnableEdit to CGlobalFrm.VyberZam, then updates the buttons.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        Dim enabledF As Boolean
        If eZam.EnableEdit = True Then
            enabledF = False
        Else
            enabledF = True
        End If
        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, enabledF, False, Nothing, True, False, False)
        NastavTlacidlaPristPrava()
    End Sub

    Private Sub frmVstupElZiadostiSchavlovanie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
    ''' <summary>
    ''' F1 opens this form's topic in the application help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmVstupElZiadostiSchavlovanie.htm")
    End Sub
    ''' <summary>
    ''' Focus goes to the grid on the first paint only, once the controls exist on screen.
    ''' </summary>
    Private Sub frmVstupElZiadostiSchavlovanie_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat = True Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the request text, the answer text, the name of the person who answered and the answer
    ''' date for the current row. The detail fields are cleared first, so a missing row, an empty
    ''' table or a failed object creation leaves them empty instead of showing the previous row. The
    ''' answer date stays blank unless it is later than Date.MinValue.
    ''' </summary>
    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        ClearDetail()
        Dim frmCis As VstupEZiadost
        If current Is Nothing Then
            Exit Sub
        Else
            If mCisM.cisDataTable.Rows.Count < 1 Then
                Exit Sub
            End If

            If FrmCreateCisObj(current.row, frmCis, mCisM) = True Then
                eZiadost.Text = frmCis.PoznamkaZiadost
                eStanovisko.Text = frmCis.PoznamkaOdpoved
                eMenoOdpoved.Text = frmCis.xMenoOdpoved
                If frmCis.DatumOdpoved > Date.MinValue Then
                    eDatumOdpoved.Text = frmCis.DatumOdpoved
                End If
            End If
        End If
    End Sub
    Private Sub ClearDetail()
        eZiadost.Clear()
        eStanovisko.Clear()
        eMenoOdpoved.Clear()
        eDatumOdpoved.Clear()
    End Sub

    ''' <summary>
    ''' Creates the typed object for a grid row through a late-bound CreateCisObj call on CisOp.
    ''' Errors are shown and False is returned; NewObj is then not assigned.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            [Global].MessageException(ex)
            FrmCreateCisObj = False
            Exit Function
        Catch ex As Exception
            Dim msExc As String = ex.Message
            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
            Exit Function
        End Try

    End Function


    Private Sub NetBrowseDet1_OnGridMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NetBrowseDet1.OnGridMouseMove

    End Sub

    ''' <summary>
    ''' This handler and the change handlers below only make cmdPotvrd blink once Init has finished.
    ''' The grid is reloaded only when cmdPotvrd is pressed.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
        Exit Sub
    End Sub


    Private Sub opZaDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
        Exit Sub
    End Sub

    Private Sub eDatum_OnDateBoxChanged()
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
        Exit Sub
    End Sub

    Private Sub eObdobieOd_OnDateBoxChanged() Handles eObdobieOd.OnDateBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
        Exit Sub
    End Sub

    Private Sub eObdobieDo_OnDateBoxChanged() Handles eObdobieDo.OnDateBoxChanged
        If mInit = True Then Exit Sub
        cmdPotvrd.StartBlik()
        Exit Sub
    End Sub

    Private Sub eLenPrer_OnTextBoxChanged() Handles eLenPrer.OnTextBoxChanged
        If mInit = False Then
            ' The interruption-code field also does nothing while cmdPotvrd is disabled.
            If cmdPotvrd.Enabled = False Then Exit Sub
            cmdPotvrd.StartBlik()
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Works in two modes. When validate is False, a code chosen in the picker is appended to the
    ''' comma list. When validate is True, all interruption codes are loaded and the text is rebuilt
    ''' from the codes that exist.
    ''' </summary>
    Private Sub eLenPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eLenPrer.OnDataValidating
        Dim where As String
        Dim prerusenie As Prerusenie
        Dim dt As DataTable
        Dim PrerusOP As PrerusenieOp
        Dim vyrWhere As String
        Dim vyrPrerus() As DataRow
        If validate = False Then
            prerusenie = New Prerusenie
            CGlobalFrm.VyberZCiselnika(Me, True, eLenPrer, "CalriTro.PrerusenieOp", "WDSForm.frmPrerusenia", "dsPrerusenie", "", "KodPrerus", "", "", "", "", "", "", False, False, False, prerusenie, where, False, False, "", "")
            If Not prerusenie Is Nothing Then
                If Trim(text) = "" Then
                    text = prerusenie.KodPrerus
                Else
                    ' Spaces are removed and commas are added around the list, so only a whole
                    ' code matches. For example, picking B with text "A, B" leaves it unchanged,
                    ' while picking C gives "A, B,C".
                    If InStr("," & Replace(text, " ", "") & ",", "," & prerusenie.KodPrerus & ",") <= 0 Then
                        ' A list that already ends in a comma gets no second comma.
                        If Microsoft.VisualBasic.Right(text, 1) <> "," Then
                            text = text & "," & prerusenie.KodPrerus
                        Else
                            text = text & prerusenie.KodPrerus
                        End If
                    End If
                End If
            End If
        Else
            dt = New DataTable
            PrerusOP = New PrerusenieOp
            Try
                If Not dt Is Nothing Then dt.Clear()
                PrerusOP.Init(GlobalLib.DBConnection, False, "", "", False)

                PrerusOP.WhereString = where
                PrerusOP.LoadData()
                dt = PrerusOP.cisDataTable

                PrerusOP = Nothing

            Catch edb As CDSException
                [Global].MessageException(edb)
                Cursor.Current = Cursors.Default
                ' When the codes cannot be loaded, the field is emptied instead of keeping codes
                ' that were not checked.
                text = ""
                Exit Sub
            Catch ex As Exception
                Dim msExc As String = ex.Message
                [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-ePDONDV"))
                Cursor.Current = Cursors.Default
                text = ""
                Exit Sub
            End Try

            Dim x As Integer
            Dim pole() As String
            Dim Prerus_obd As String

            ' At most the first 100 characters are parsed.
            text = Mid(text, 1, 100)
            pole = Split(text, ",")

            For x = 0 To pole.Length - 1
                vyrWhere = "KodPrerus='" & Replace(Trim(pole(x)), "'", "''") & "'"
                vyrPrerus = dt.Select(vyrWhere)
                ' A code is kept only when exactly one row matches, and the stored code is written
                ' in upper case. For example, "a,zz" where only A exists becomes "A", because
                ' DataTable.Select compares without case by default.
                If vyrPrerus.Length = 1 Then      'ked ej nevyracala tak nedavame
                    With CType(vyrPrerus(0), DataRow)
                        If Prerus_obd = "" Then
                            Prerus_obd = UCase(.Item("KodPrerus"))
                        Else
                            Prerus_obd = Prerus_obd & "," & UCase(.Item("KodPrerus"))
                        End If

                    End With
                End If
            Next
            text = Prerus_obd
        End If
    End Sub

    ''' <summary>
    ''' Returns the connection's LockRecordCount for the table and condition. A count of 0 shows
    ''' message "115" and returns 0; an error is shown and -1 is returned.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        'Behom dataLocku databazi patro V hornej casti nie je mozne zapisovat do tabuliek
        Dim vysledok As Long

        Try
            vysledok = dbConn.LockRecordCount(TableName, where)
            If vysledok = 0 Then
                CMsgText.MessageWDS("115", "", "", "")
                FrmLockRecordCount = vysledok
                Exit Function
            End If
            FrmLockRecordCount = vysledok
        Catch ex As CDSException
            [Global].MessageException(ex)
            FrmLockRecordCount = -1
            Exit Function
        Catch ex As Exception
            Dim msExc As String = ex.Message
            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Stores the connection's transaction handle in mTransNumber and returns False, after showing
    ''' the error, when it cannot start.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = dbConn.TransBegin

            FrmTransBegin = True
        Catch ex As CDSException
            [Global].MessageException(ex)
            FrmTransBegin = False
            Exit Function
        Catch ex As Exception
            Dim msExc As String = ex.Message
            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns False without calling the connection when mTransNumber is -1 or lower. Otherwise it
    ''' commits the stored transaction and shows any error.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        'Vola sa vzdy pri ukonceni ktorychkolvek Oper. metod ak bolo spustene TransBegin
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)

                FrmTransCommit = True
            Catch ex As CDSException
                [Global].MessageException(ex)
                FrmTransCommit = False
                Exit Function
            Catch ex As Exception
                Dim msExc As String = ex.Message
                [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
                Exit Function
            End Try

        End If

    End Function

    ''' <summary>
    ''' Rolls back the stored transaction and sets the handle to -1 only when the rollback succeeds.
    ''' On an error the handle stays set.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        'Vola sa vzdy pri ukonceni ktorychkolvek Oper. metod ak bolo spustene TransBegin
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1

                FrmTransRollBack = True
            Catch ex As CDSException
                [Global].MessageException(ex)
                FrmTransRollBack = False
                Exit Function
            Catch ex As Exception
                Dim msExc As String = ex.Message
                [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
                Exit Function
            End Try
        End If

    End Function

    ''' <summary>
    ''' Moves the period to the whole month before the start date. Starting from the 31st of a
    ''' month, DateAdd lands on the last day of the previous month, and DateSerial then sets day 1
    ''' and DaysInMonth sets the end.
    ''' </summary>
    Private Sub cmdObdPred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdPred.Click
        Dim strDatum As Date
        If IsDate(eObdobieOd.DateValue) = False Then
            Exit Sub
        End If


        Dim obdPred As Date
        strDatum = eObdobieOd.DateValue
        ' Date.MinValue is what cmdObdDel stores, so after clearing, the month buttons do nothing
        ' until a start date is entered.
        If strDatum > Date.MinValue Then
            obdPred = DateAdd(DateInterval.Month, -1, strDatum)
            eObdobieOd.DateValue = DateSerial(obdPred.Year, obdPred.Month, 1)
            eObdobieDo.DateValue = DateSerial(obdPred.Year, obdPred.Month, System.DateTime.DaysInMonth(obdPred.Year, obdPred.Month))
        End If

    End Sub

    ''' <summary>
    ''' For April it runs from 1.4. to 30.4.
    ''' </summary>
    Private Sub cmdObdAkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdAkt.Click
        eObdobieOd.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, 1)
        eObdobieDo.DateValue = DateSerial(Date.Today.Year, Date.Today.Month, System.DateTime.DaysInMonth(Date.Today.Year, Date.Today.Month))
    End Sub

    ''' <summary>
    ''' Moves the period to the whole month after the start date, using the same month clamping as
    ''' cmdObdPred.
    ''' </summary>
    Private Sub cmdObdDalsi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDalsi.Click
        Dim strDatum As Date

        If IsDate(eObdobieOd.DateValue) = False Then
            Exit Sub
        End If

        Dim obdDalsi As Date
        strDatum = eObdobieOd.DateValue
        If strDatum > Date.MinValue Then
            obdDalsi = DateAdd(DateInterval.Month, 1, strDatum)

            eObdobieOd.DateValue = DateSerial(obdDalsi.Year, obdDalsi.Month, 1)
            eObdobieDo.DateValue = DateSerial(obdDalsi.Year, obdDalsi.Month, System.DateTime.DaysInMonth(obdDalsi.Year, obdDalsi.Month))

        End If

    End Sub

    Private Sub NetBrowseDet1_OnFirstPaint() Handles NetBrowseDet1.OnFirstPaint
        NetBrowseDet1.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Clears both period bounds by setting them to Date.MinValue.
    ''' </summary>
    Private Sub cmdObdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObdDel.Click
        eObdobieDo.DateValue = Date.MinValue
        eObdobieOd.DateValue = Date.MinValue
    End Sub

    ''' <summary>
    ''' Shared by the two answer-state checkboxes; it only makes cmdPotvrd blink, and only after
    ''' Init.
    ''' </summary>
    Private Sub chkTypA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSchvalene.CheckedChanged, chkZamietnute.CheckedChanged

        If mInit = False Then
            cmdPotvrd.StartBlik()
        End If
        Exit Sub
    End Sub

    Private Sub NetBrowseDet1_OnButton1() Handles NetBrowseDet1.OnButton1

    End Sub

    ''' <summary>
    ''' Setting pokracuj to False stops the grid's own edit handling. Instead, each selected request
    ''' is taken as the entry it concerns (IDVstup, the requester's number). Only an entry with
    ''' KodSposobSnim "L" goes through PristupPravaVlozenieOprava, and a request carries no such
    ''' code. Each failure is shown with its IDVstup and the loop moves on, then the grid is
    ''' reloaded. When SelectedRows is Nothing, neither the cancel nor the reload happens.
    ''' </summary>
    Private Sub NetBrowseDet1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles NetBrowseDet1.OnBeforeOpravit
        Dim vstup As Vstup
        Dim ziadost As VstupEZiadost
        Dim rowObj As Object

        If NetBrowseDet1.EnableMultiSelection = True Then
            Dim arrVst As New ArrayList
            If Not NetBrowseDet1.SelectedRows Is Nothing Then
                If NetBrowseDet1.SelectedRows.Count > 0 Then
                    For Each rowObj In NetBrowseDet1.SelectedRows
                        If FrmCreateCisObj(rowObj, ziadost, mCisM) = True Then
                            vstup = New Vstup With {.IDVstup = ziadost.IDVstup, .OsCislo = ziadost.OsCisloZiadost}
                            If vstup.KodSposobSnim = "L" Then
                                Try
                                    CGlobalFrm.PristupPravaVlozenieOprava(vstup.OsCislo, False)
                                Catch ex As CDSException
                                    ex.InfoText = "IDVstup: " & vstup.IDVstup
                                    [Global].MessageException(ex)
                                Catch ex As Exception
                                    Dim msExc As String = ex.Message
                                    [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-NetBrowseDet1_OnBeforeOpravit"))
                                End Try
                            End If
                        End If

                    Next
                End If
                ' SelectedRows is not Nothing here, so an empty selection also cancels the grid's
                ' handling and reloads.
                pokracuj = False
                MyCisAndControlRefresh("")
            End If
        Else
            ' With single selection, IDVstup, OsCislo and KodSposobSnim are read straight from the
            ' current grid row. With no rows, pokracuj keeps its incoming value.
            If mTableM.Rows.Count > 0 Then
                vstup = New Vstup
                With CType(NetBrowseDet1.CurrentObject.Row, DataRow)
                    vstup.IDVstup = .Item("IDVstup")
                    vstup.OsCislo = .Item("OsCislo")
                    If .Item("KodSposobSnim") & "" = "L" Then
                        Try
                            CGlobalFrm.PristupPravaVlozenieOprava(vstup.OsCislo, False)
                        Catch ex As CDSException
                            ex.InfoText = "IDVstup: " & vstup.IDVstup
                            [Global].MessageException(ex)
                        Catch ex As Exception
                            Dim msExc As String = ex.Message
                            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-NetBrowseDet1_OnButton1"))
                        End Try
                    End If
                End With
                pokracuj = False
                MyCisAndControlRefresh("")
            End If
        End If

    End Sub


    ''' <summary>
    ''' The answer field can be edited only while chkZaevStan is checked.
    ''' </summary>
    Private Sub chkZaevStan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZaevStan.CheckedChanged
        If chkZaevStan.Checked = True Then
            eStanovisko.ReadOnly = False
        Else
            eStanovisko.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Validates or picks an organisational unit. It matches KodOrg exactly, limits the choice with
    ''' the user's organisational-unit access filter, and opens the picker when not validating. Text
    ''' and caption are read back from the control afterwards, so the control's resolved values win.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim whereZO As String = "KodOrg = '" & Replace(text, "'", "''") & "'"
        Dim wPoc As Boolean = False
        Dim vwhere As String = GlobalLib.WherePrePristupNaOrgUtvar
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eOrg, "CalriTro.OrgStruktOp", "WDSForm.frmOrgStrukt", "dsOrgStrukt", whereZO, "KodOrg", "NazovOrg", "", "", "KodOrg", text, "", False, False, wPoc, Nothing, vwhere, True, False, "", "")
        popis = eOrg.Caption
        text = eOrg.tbText
    End Sub


    ''' <summary>
    ''' Same pattern as eOrg for groups, matching KodSkup exactly and using the group access filter.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        Dim whereZO As String = "KodSkup = '" & Replace(text, "'", "''") & "'"
        Dim wPoc As Boolean = False
        Dim vwhere As String = GlobalLib.WherePrePristupNaSkup
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina", whereZO, "KodSkup", "NazovSkup", "", "", "KodSkup", text, "", False, False, wPoc, Nothing, vwhere, True, False, "", "")
        popis = eSkup.Caption
        text = eSkup.tbText
    End Sub

    ''' <summary>
    ''' Deletes every request matching mWhereString, the filter used by the last load, so the
    ''' deleted set matches the rows in the grid even if the filter fields were changed since.
    ''' Only access right "4" may run it. The count logged afterwards stays 0 when the delete
    ''' throws.
    ''' </summary>
    Private Sub NetBrowseDet1_OnButton2() Handles NetBrowseDet1.OnButton2
        Dim where As String
        Dim pocet As Integer
        If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then Exit Sub

        ' Nothing is deleted unless the user confirms.
        If MsgBox("Skutočne chcete odstrániť všetky zobrazené žiadosti?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        where = ""
        where = mWhereString
        ' The filter is logged before the delete and the returned count after it.
        GlobalLib.ZapisDBLog("Odstránenie zobr. žiadostí '" & where, True)
        pocet = 0
        Try
            pocet = mCisM.DeleteZiadostiWhere(where)
        Catch ex As CDSException
            [Global].MessageException(ex)
        Catch ex As Exception
            Dim msExc As String = ex.Message
            [Global].MessageException(New CDSException(msExc, ex, Me.Name & "-NetBrowseDet1_OnButton2"))
        End Try
        GlobalLib.ZapisDBLog("Odstránenie zobr. žiadosti '" & pocet, True)

        ' Reloads with the same filters, so the grid shows what is left and the buttons follow the
        ' new row count.
        MyCisAndControlRefresh("")
    End Sub
End Class
