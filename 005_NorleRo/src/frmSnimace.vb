' Maintains the dsSnimac table in a browse-and-detail form. Init loads all rows into mTableM
' through a SnimacOp and hands them to netBrowseDetail1, whose events then drive the show, insert,
' copy, edit, confirm, cancel, delete, select and refresh paths. Writes run inside a database
' transaction whose number lives in mTransNumber (-1 means none); it is begun in the Before
' handlers or in the delete and bulk-recode paths, and ended by commit, rollback or closing the
' form. Saves first set the savepoint named by mSavePoint, so a failed insert or update is undone
' only back to that point and the transaction stays open. The type, folder and note are packed
' into PoznamkaSnimac as "Typ|folder|note", and Option Compare Text makes the = and <> string
' tests in this class case-insensitive.
Option Compare Text
Imports ControlLib
Imports CalriTro
Public Class frmSnimace
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode passed to the grid in Init; view and select modes also disable the maintenance menus.
    ''' Set it before calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Holds the record object chosen in select mode; it is set before the form closes and before
    ''' OnVybranyZaznam is raised.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Read once by Init and passed to SnimacOp.Init as its filter, so it must be set before Init.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Raised after the form has closed on a selection; handlers read VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Shared connection taken from GlobalLib when the form is created; Init stops with message 110
    ''' if it is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Data object for dsSnimac; its cisDataTable is the grid source and is reloaded by
    ''' MyCisAndControlRefresh.
    ''' </summary>
    Private mCisM As SnimacOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String


    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Search column and value from Init, used when the grid loads to move to the matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' Transaction number returned by TransBegin; -1 means none is open, and commit and rollback
    ''' reset it to -1 only when they succeed.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name reused by every save and delete; mExistujeSavePoint records whether TransSave
    ''' set it.
    ''' </summary>
    Private mSavePoint As String = "frmSnimace"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Prepares the form and must run before it is shown. It returns False after showing a message
    ''' when the connection is missing or closed, or when loading fails. ColSearchName and
    ''' SearchValue, when given, pick the row the grid moves to in netBrowseDetail1_Load.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim WhereString As String
        Dim Order As String
        Init = False
        Call [Global].JazykovaVerzia(Me)
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "") : Init = False : Exit Function
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "") : Init = False : Exit Function
        End If
        ' Lets pending window messages run before the wait cursor and the load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' inicializacia objektov
        mCisM = New SnimacOp
        ' master agenda
        mWhereString = Me.WhereString
        WhereString = mWhereString
        mCisM.TableName = "dsSnimac"
        mCisM.Init(dbConn, False, WhereString, Order, False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                Dim FullSql As String

                ' The empty Typ column gives the grid's first column a field to map to; its shown
                ' value comes from FormatujTyp, not from the database.
                FullSql = "Select dsSnimac.*, '' as Typ from dsSnimac"
                mCisM.LoadData(FullSql)
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            End Try

            Dim colstyles As Collection

            Call NastavGrid(colstyles)
            Call NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)
            ' Rights level "4" enables the items of the Moznosti menu, and any other level
            ' disables the whole menu. In view or select mode the items stay off even at that
            ' level, and mnuPriradOrg also needs DB_SnimaceZarad.
            If (GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4") Then 'zobrazuje len ak je prihlaseny ako admin
                If ModFormulara = eBrowseDetailMod.modZobraz Or ModFormulara = eBrowseDetailMod.modVyber Then
                    mnuHromZmenaKodov.Enabled = False
                    mnuImport.Enabled = False
                    mnuPriradOrg.Enabled = False
                Else
                    mnuHromZmenaKodov.Enabled = True
                    mnuImport.Enabled = True
                    If GlobalLib.Nastavenia.DB_SnimaceZarad Then
                        mnuPriradOrg.Enabled = True
                    End If
                End If
            Else
                mnuMoznosti.Enabled = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If
        Init = True
    End Function

    ''' <summary>
    ''' Runs after the grid control loads. It moves to the row whose mColSearchName column matches
    ''' mSearchValue and clears the wait cursor set by Init and frmSnimace_Load.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        Call CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The wait cursor covers the time until the grid's Load handler resets it.
    ''' </summary>
    Private Sub frmSnimace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the three grid column styles, in display order, into a new Collection returned
    ''' through colstyles; Init passes it to netBrowseDetail1.Init.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim ColTypStyle As New CDataGridAColumn
        Dim ColIDSnimac As New CDataGridAColumn
        Dim ColNazovSnimac As New CDataGridAColumn


        colstyles = New Collection

        With ColTypStyle
            .MappingName = "Typ"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Typ", "")
            ' Each row's Typ text is computed by FormatujTyp.
            .DataFormatter = AddressOf FormatujTyp
            .Width = 30
            .NullText = ""
            colstyles.Add(ColTypStyle)
        End With

        With ColIDSnimac
            .MappingName = "IDSnimac"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Číslo snímača", "")
            .Width = 80
            .NullText = ""
            colstyles.Add(ColIDSnimac)
        End With

        With ColNazovSnimac
            .MappingName = "NazovSnimac"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
            colstyles.Add(ColNazovSnimac)
        End With
    End Sub

    ''' <summary>
    ''' Returns the type letter for a grid row: the text before the first "|" of PoznamkaSnimac when
    ''' the value holds at least one "|", otherwise "T". Example: "M|/img/|door" gives "M", "door"
    ''' or an empty value gives "T", and "|/img/|" gives "". A Nothing row also gives "T".
    ''' </summary>
    Private Function FormatujTyp(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim S() As String

        If Not CelyObjekt Is Nothing Then
            S = Split(CelyObjekt.ITEM("PoznamkaSnimac") & "", "|")
            If S.Length > 1 Then
                FormatujTyp = S(0)
            Else
                FormatujTyp = "T"
            End If
        Else
            FormatujTyp = "T"
        End If
    End Function

    Private Sub NastavDetail()
    End Sub


    ''' <summary>
    ''' Fills the detail panel from the grid's current row, or clears it when there is none. With an
    ''' empty table CurObj stays Nothing, and VyplnDetail leaves the fields as they were.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If Not current Is Nothing Then
            Dim CurObj As Snimac
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, CurObj, mCisM) Then Exit Sub
            End If
            Call VyplnDetail(CurObj)
        Else
            Call ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Copies a record into the fields. Any XTyp other than "M" or "m" selects the T option, and
    ''' Nothing changes no field.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Snimac)
        If Not o Is Nothing Then
            eIDSnimac.tbText = o.IDSnimac
            eNazovSnimac.tbText = o.NazovSnimac
            ePoznamkaSnimac.tbText = o.PoznamkaSnimac
            eXVirtDir.tbText = o.XVirtDir
            If o.XTyp = "M" Then
                opM.rbChecked = True
            Else
                opT.rbChecked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the transaction before a new record is entered; if it cannot start, pokracuj False
    ''' stops the insert. The fields are cleared so the new record starts empty.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            Call ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Same as the insert path but keeps the current fields as the template for the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Focus goes to the ID field, which is editable only for new records.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eIDSnimac.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eIDSnimac.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Resets the fields for a new record, with T as the default type.
    ''' </summary>
    Private Sub ClearDetail()
        eIDSnimac.tbText = ""
        eNazovSnimac.tbText = ""
        ePoznamkaSnimac.tbText = ""
        eXVirtDir.Clear()
        opT.rbChecked = True
    End Sub

    ''' <summary>
    ''' Switches the fields between view and edit, and mnuUdaje is off while editing. The ID can be
    ''' typed only for a new record, so editing an existing one cannot change its key.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eIDSnimac.EnableEdit = True
            Else
                eIDSnimac.EnableEdit = False
            End If
            eNazovSnimac.EnableEdit = True
            ePoznamkaSnimac.EnableEdit = True
            eXVirtDir.EnableEdit = True
            opT.EnableEdit = True
            opM.EnableEdit = True
        Else
            eIDSnimac.EnableEdit = False
            eNazovSnimac.EnableEdit = False
            ePoznamkaSnimac.EnableEdit = False
            eXVirtDir.EnableEdit = False
            opT.EnableEdit = False
            opM.EnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the detail fields. ID and name must both be non-blank after trimming; otherwise
    ''' message 100 names the field's label, focus moves to it and pokracuj becomes False. It
    ''' expects the transaction opened by OnBeforeVlozit, OnBeforeVlozitKopiou or OnBeforeOpravit;
    ''' with none open, FrmTransCommit returns False and pokracuj becomes False.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim ErrorTerm As Boolean

        If (Trim(eIDSnimac.tbText) = "") Then
            CMsgText.MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eIDSnimac.TextBoxFocus()
            Exit Sub
        End If

        If (Trim(eNazovSnimac.tbText) = "") Then
            CMsgText.MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazovSnimac.TextBoxFocus()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim mSnimac As New Snimac
        mSnimac.IDSnimac = eIDSnimac.tbText
        mSnimac.NazovSnimac = eNazovSnimac.tbText

        Dim Typ As String
        Typ = "T"
        If opM.rbChecked Then Typ = "M"

        ' Packs type, folder and note into one field: option M, folder "/img/" and note "gate"
        ' give "M|/img/|gate", and FormatujTyp reads the first part back.
        mSnimac.PoznamkaSnimac = Typ & "|" & eXVirtDir.tbText & "|" & ePoznamkaSnimac.tbText
        ' The savepoint lets a failed insert or update be undone without ending the transaction.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        ErrorTerm = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(mSnimac)
            Else
                mCisM.UpdateRecord(mSnimac)
            End If
        Catch ex As CDSException
            ex.InfoText = lblKod.Text & ": " & mSnimac.IDSnimac
            Call CGlobalFrm.MessageException(ex)
            ErrorTerm = True
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & mSnimac.IDSnimac})
            ErrorTerm = True
        End Try
        ' Only the work since the savepoint is undone and mTransNumber stays set, so the user can
        ' correct the fields and confirm again, or cancel, which rolls back the whole transaction.
        If ErrorTerm Then
            Call FrmTransRollBackToSave()
            mSnimac = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' A failed commit leaves mTransNumber set, so a later cancel or closing the form still
        ' rolls it back.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        ' After the reload, the grid is moved to the saved record by its trimmed ID.
        Call MyCisAndControlRefresh()
        If Not mSnimac Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(mSnimac.IDSnimac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0L)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Select mode stores the current record in VybranyObjekt, closes the form and then raises
    ''' OnVybranyZaznam. With an empty table VybranyObjekt becomes Nothing, and if building the
    ''' object fails the form stays open.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim o As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
        End If
        VybranyObjekt = o
        o = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Cancels an insert or edit by rolling back the whole transaction. When none is open or the
    ''' rollback fails, FrmTransRollBack returns False and the handler exits without reloading.
    ''' Otherwise the grid is reloaded and returned to the current record's ID.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim o As Object
        Cursor.Current = Cursors.Default
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Call MyCisAndControlRefresh()
        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(o.IDSnimac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0L)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current record in its own transaction after message 101 is confirmed. The delete
    ''' runs only when FrmLockRecordCount returns more than 0, so 0 (message 115) and -1 (error)
    ''' both count as failure. On failure the work is undone to the savepoint and the transaction is
    ''' rolled back, while on success it is committed. Either way the grid is reloaded and put back
    ''' at the saved position.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim o As Object
        Dim PosInRow As Integer
        Dim ErrorTerm As Boolean

        ' The position is saved before the delete so the grid can return near the removed row
        ' after the reload.
        PosInRow = netBrowseDetail1.GetGridPosition
        If mCisM.cisDataTable.Rows.Count <= 0 Then Exit Sub
        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Call FrmMakeTransSavePoint()
            ErrorTerm = False
            Try
                ' Single quotes in the ID are doubled for the filter, so O'K becomes
                ' IDSnimac='O''K'.
                If FrmLockRecordCount(mCisM.TableName, "IDSnimac=" & "'" & Replace(o.IDSnimac, "'", "''") & "'") > 0 Then
                    mCisM.DeleteRecord(o)
                Else
                    ErrorTerm = True
                End If
            Catch ex As CDSException
                ex.InfoText = lblKod.Text & ": " & o.IDSnimac
                Call CGlobalFrm.MessageException(ex)
                ErrorTerm = True
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                ErrorTerm = True
            End Try
        Else
            o = Nothing
            Cursor.Current = Cursors.Default
            ' A No answer returns focus to the grid without starting a transaction.
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If
        o = Nothing
        If ErrorTerm Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If
        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(PosInRow)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        Call OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the table and keeps the selection: the current record's ID is taken before the
    ''' reload and searched for afterwards, and an empty table sends the grid to the top. Used by
    ''' the refresh event, F5, the menu item, the import and the bulk recoding.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim o As Object
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Call MyCisAndControlRefresh()
        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(o.IDSnimac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0L)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form only when the grid is not in edit mode; F5 reloads and F1 opens help.
    ''' </summary>
    Private Sub frmSnimace_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            Call OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If

    End Sub

    ''' <summary>
    ''' Before an edit, this builds the current record, starts a transaction and locks the row by
    ''' its ID. If any step fails or the table is empty, pokracuj False stops the edit, and a
    ''' transaction that was started is rolled back. On success the transaction stays open for
    ''' OnPotvrdit or OnZrusit to end.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim CurObj As Snimac
        Dim Result As Integer
        Dim ErrorTerm As Boolean

        ErrorTerm = False
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, CurObj, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' The ID is quoted with single quotes doubled, the same way as in the delete path.
            If FrmLockRecord("dsSnimac", "IDSnimac=" & "'" & Replace(CurObj.IDSnimac, "'", "''") & "'") Then
                pokracuj = True
            Else
                ErrorTerm = True
            End If
        Else
            ErrorTerm = True
        End If
        If ErrorTerm Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ErrorTerm = False

        If Result <> -999 Then
            Select Case Result
                Case 0
                    pokracuj = True
                Case -1
                    CMsgText.MessageWDS("111", "", "", "")
                    Call MyCisAndControlRefresh()
                    If Not CurObj Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(CurObj.IDSnimac), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0L)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    CMsgText.MessageWDS("112", "", "", "")
                    Dim PosInRow As Integer = netBrowseDetail1.GetGridPosition
                    Call MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(PosInRow)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    ErrorTerm = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            ErrorTerm = True
        End If
        Cursor.Current = Cursors.Default
        If ErrorTerm Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub


    ''' <summary>
    ''' Focus goes to the name field because the ID cannot be changed on an existing record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovSnimac.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, message 102 asks for confirmation, and a No answer keeps the form open.
    ''' Otherwise any open transaction is rolled back (nothing happens when mTransNumber is -1) and
    ''' the data object is released.
    ''' </summary>
    Private Sub frmSnimace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Focuses the grid on the first paint only, once the form is visible; the flag keeps later
    ''' repaints from moving the focus.
    ''' </summary>
    Private Sub frmSnimace_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads cisDataTable with the grid binding suspended. Finally resumes binding and resets the
    ''' cursor even on error, and the function returns False after showing the error.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function


    '***************************************************
    '************ FRM FUNKCIE
    '***************************************************
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        ' Builds a record object from a grid row through the late-bound CreateCisObj. On error it
        ' shows the message, returns False and leaves NewObj unchanged.
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the count from LockRecordCount, shows message 115 when it is 0, and returns -1 after
    ''' showing any error.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim result As Long
        Try
            result = dbConn.LockRecordCount(TableName, where)
            If result = 0 Then
                CMsgText.MessageWDS("115", "", "", "")
            End If
            FrmLockRecordCount = result
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the new transaction number; on error the message is shown and mTransNumber keeps its
    ''' old value.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' Commits only when a transaction is open; with none, the function returns False without a
    ''' message.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ce As CDSException
                Call CGlobalFrm.MessageException(ce)
                FrmTransCommit = False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Follows the same rules as FrmTransCommit but rolls back; with no open transaction it does
    ''' nothing and returns False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                FrmTransRollBack = False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sets the savepoint in the open transaction, and mExistujeSavePoint takes TransSave's result,
    ''' which decides whether FrmTransRollBackToSave acts. On error the function returns False and
    ''' the flag keeps its last value.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Undoes the work back to the savepoint without ending the transaction; when no savepoint was
    ''' recorded it does nothing and returns False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Locks the rows that match the filter; any error is shown and reported as False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            Call CGlobalFrm.MessageException(ex)
            FrmLockRecord = False
        Catch ex As Exception
            Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
       Call ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic in the application's help file.
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmsnimace.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        Call netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports the grid's table to an .xls file, and NazovStlpca supplies translated headers.
        Call CGlobalFrm.ExportTableToXLS(Me, "Snimace", mTableM, 0, 0, Nothing, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Passes the export header back through NewS. Names are compared in upper case, so "IdSnimac"
    ''' also matches, and unknown names such as Typ keep their own text.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "IDSNIMAC" : NewS = GlobalLib.PrelozTextSlovnik("Číslo snímača", "")
            Case "NAZOVSNIMAC" : NewS = GlobalLib.PrelozTextSlovnik("Názov", "")
            Case "POZNAMKASNIMAC" : NewS = GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case Else : NewS = OldS
        End Select
    End Function

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        Call OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' After confirmation, turns every one-character ID into a zero-padded one, so "5" becomes
    ''' "05", inside one transaction. The dsSnimac record is renamed only when no "05" record exists
    ''' yet, but the references in the Vstup and Zamestnanec tables are changed either way. Any
    ''' exception rolls back all changes, and the grid is reloaded and the finish message shown in
    ''' every case.
    ''' </summary>
    Private Sub mnuHromZmenaKodov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHromZmenaKodov.Click
        If (MsgBox("Skutočne chcete zmeniť jednociferné kódy na tvar 0x (x je číslo terminálu - parameter CLOCK)?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No) Then Exit Sub
        Dim Temp As String
        Temp = ""
        Dim R As DataRow

        Try
            If (FrmTransBegin()) Then
                For Each R In mCisM.cisDataTable.Rows
                    ' Temp keeps the ID being processed so an error message can name it.
                    Temp = R.Item("IDSnimac")
                    If Len(R.Item("IDSnimac")) = 1 Then
                        'overime ci existuje terminal 0x
                        Dim CisOp As CBaseClass
                        CisOp = New SnimacOp
                        CisOp.Init(GlobalLib.DBConnection, False, "", "", False)
                        ' A separate SnimacOp loads just the padded ID to check whether it already
                        ' exists.
                        CisOp.WhereString = "IDSnimac=" & "'0" & Replace(R.Item("IDSnimac"), "'", "''") & "'"
                        CisOp.LoadData()
                        If CisOp.cisDataTable.Rows.Count = 0 Then
                            mCisM.UpdateIDSnimac(R.Item("IDSnimac"), "0" & R.Item("IDSnimac"))
                        End If
                        'zmena v tabulke VSTUP
                        Dim VstupCiselnik As New VstupOp
                        VstupCiselnik.Init(GlobalLib.DBConnection, False, "", "", False)
                        VstupCiselnik.UpdateKodSnimac(R.Item("IDSnimac"), "0" & R.Item("IDSnimac"))
                        'zmena v tabulke Zamestnanec
                        Dim ZamestnanecCiselnik As New ZamestnanecOp
                        ZamestnanecCiselnik.Init(GlobalLib.DBConnection, False, "", "", False)
                        ZamestnanecCiselnik.UpdateKodSnimac(R.Item("IDSnimac"), "0" & R.Item("IDSnimac"))
                    End If
                Next
                ' One commit covers all renamed records and changed references.
                FrmTransCommit()
            End If
        Catch ex As Exception
            Dim iex As New CDSException(ex.Message, ex, Me.Name & "-mnuHromZmenaKodov")
            iex.InfoText = "Snimac: " & Temp
            Call CGlobalFrm.MessageException(iex)
            FrmTransRollBack()
        End Try
        Call OnObnovitNetBrowseDetail()
        MsgBox("Zmena kódov ukončená.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the import dialog closes, so imported rows appear.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim CisImp As New frmSnimaceImport
        CisImp.ShowDialog(Me)
        Call OnObnovitNetBrowseDetail()
    End Sub

    Private Sub mnuPriradOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriradOrg.Click
        Dim frm As New frmSnimaceZaradenie
        ' The assignment dialog is shown only when its Init succeeds.
        If frm.Init Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Opens test.jpg from the folder in eXVirtDir through the shell, with backslashes turned into
    ''' slashes, so "/img/" gives "/img/test.jpg". A failure is shown together with the path tried.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim FindName As String
        If eXVirtDir.tbText <> "" Then
            Try
                FindName = Replace(eXVirtDir.tbText & "test.jpg", "\", "/")
                Process.Start(FindName)
            Catch ex As Exception
                MsgBox("Pri zobrazení došlo k chybe. " & ex.Message & vbNewLine & "(" & FindName & ")", MsgBoxStyle.Exclamation)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Normalizes the folder when the field loses focus. It trims the text, and when Text is not
    ''' empty it turns backslashes into slashes and adds a trailing slash, so " C:\img " becomes
    ''' "C:/img/".
    ''' </summary>
    Private Sub eXVirtDir_OnTextBoxLeave() Handles eXVirtDir.OnTextBoxLeave
        eXVirtDir.tbText = Trim(eXVirtDir.tbText)
        If eXVirtDir.Text <> "" Then
            'Upravime tvar adresara '/' alebo '\'
            eXVirtDir.tbText = Replace(eXVirtDir.tbText, "\", "/")
            If Not (Strings.Right(eXVirtDir.tbText, 1) = "/" Or Strings.Right(eXVirtDir.tbText, 1) = "\") Then
                eXVirtDir.tbText = eXVirtDir.tbText & "/"
            End If
        End If
    End Sub
End Class
