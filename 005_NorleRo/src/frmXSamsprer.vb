' Provides a browse-and-detail window for the records of the dsSamHRprer table, each made of a
' code (SHRprerKod) and a text (SHRprerText1), with add, copy, edit, delete, pick, Excel export
' and Excel import. Init loads the rows through an XSamsprerOp into mTableM and binds them to
' netBrowseDetail1. From then on, the grid's events drive the work. Starting an insert or edit
' opens a database transaction, and edit also locks the row. OnPotvrdit saves under a savepoint
' and commits, and OnZrusit or closing the form rolls the transaction back. mTransNumber holds the
' open transaction, with -1 meaning none, and every transaction helper reads or resets it, so
' begin, then save or cancel, must happen in that order. Picking rows hands them to the caller
' through VybranyObjekt and the OnVybranyZaznam event.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Imports CalriTro
Imports ControlLib

Public Class frmXSamsprer : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the caller before Init; Init copies it into mModFormulara and passes it to the grid's
    ''' Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    Private mModFormulara As Integer

    ''' <summary>
    ''' Holds the object built from the picked row for OnVybranyZaznam handlers; in multi-select it
    ''' is overwritten before each raise, so a handler must read it at once.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Read once by Init and used as the load filter, so setting it after Init has no effect until
    ''' the form is initialised again.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Copied into the grid's EnableMultiSelection by Init; OnVybrat checks the grid flag, not this
    ''' field.
    ''' </summary>
    Public MultiVyber As Boolean = False

    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Taken from the global connection when the form is constructed; Init refuses to load when it
    ''' is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and released in the Closing handler; every grid handler reads its
    ''' cisDataTable to decide whether a current row exists.
    ''' </summary>
    Private mCisM As XSamsprerOp


    ''' <summary>
    ''' Same table the grid is bound to and that the Excel export writes out.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String

    Private mAktualneUdaje As Boolean

    ''' <summary>
    ''' Lets the first Paint move focus to the grid once; later repaints leave focus alone.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    'parametre candnav
    Private mColSearchName As String
    ''' <summary>
    ''' Together with mColSearchName, tells netBrowseDetail1_Load which row to select first; both
    ''' stay empty when Init gets no search column.
    ''' </summary>
    Private mSearchValue As String


    'transakcia
    Private mTransNumber As Integer = -1

    ''' <summary>
    ''' Fixed savepoint name, reused by every save and delete inside the current transaction.
    ''' </summary>
    Private mSavePoint As String = "frmXSamsprer"
    ''' <summary>
    ''' Result of the last TransSave; FrmTransRollBackToSave does nothing unless it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean


    ''' <summary>
    ''' Returns True only when the connection is open and the rows loaded; otherwise it shows a
    ''' message and returns False. On success the wait cursor is left on until the grid's Load event
    ''' resets it.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim colstyles As Collection
        Dim sortstring As String
        Dim filterstring As String
        Init = False

        'jazyková verzia
        Main.[Global].JazykovaVerzia(Me)

        mModFormulara = CInt(Me.ModFormulara)

        ' An empty ColSearchName leaves the earlier search column and value in place.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' A missing connection and a closed connection give the same message 110, and Init returns
        ' False without creating mCisM.
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Return Init
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            MessageWDS("110", "", "", "")
            Return Init
        Else
            ' DoEvents lets pending painting finish before the wait cursor appears.
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mCisM = New XSamsprerOp

            mWhereString = Me.WhereString

            filterstring = mWhereString
            mCisM.TableName = "dsSamHRprer"
            ' The caller's WhereString becomes the load filter, so the grid shows only matching
            ' rows.
            mCisM.Init(dbConn, False, filterstring, sortstring, False)

            If dbConn.GetStateConn = ConnectionState.Open Then
                Try
                    'naplnenie systémovej tabuľky
                    CType(mCisM, CBaseClass).LoadData()
                    mTableM = CType(mCisM, CBaseClass).cisDataTable
                Catch eSQL As CDSException
                    CGlobalFrm.MessageException(eSQL)
                    Cursor.Current = Cursors.Default
                    Return False
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                    Cursor.Current = Cursors.Default
                    Return False
                End Try

                'naplnenie datového grdu
                NastavGrid(colstyles)
                netBrowseDetail1.EnableMultiSelection = MultiVyber
                netBrowseDetail1.Init(Me.ModFormulara, mTableM, colstyles)
            Else
                MessageWDS("110", "", "", "")
                Cursor.Current = Cursors.Default
                Return False
            End If

            Init = True
        End If
    End Function

    ''' <summary>
    ''' Runs after Init has bound the data, moves the selection to the row whose mColSearchName
    ''' column equals mSearchValue, and ends the wait cursor started in Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmXSamsprer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, so this window shows the main window's icon.
        Dim resources As New Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Each MappingName must match a column of the loaded dsSamHRprer table; header texts pass
    ''' through the dictionary translation before display.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        Dim mSHRprerKod As New CDataGridAColumn
        With mSHRprerKod
            .MappingName = "SHRprerKod"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód prerušenia", "")
            .Width = 150
            .NullText = ""
            colstyles.Add(mSHRprerKod)
        End With
        Dim mSHRprerText1 As New CDataGridAColumn
        With mSHRprerText1
            .MappingName = "SHRprerText1"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
            .Width = 2
            .NullText = ""
            colstyles.Add(mSHRprerText1)
        End With

    End Sub

    ''' <summary>
    ''' With a null current row the detail boxes are cleared. With an empty table, o stays Nothing
    ''' and VyplnDetail leaves the boxes unchanged.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim o As XSamsprer
        If Not current Is Nothing Then
            If CType(mCisM, CBaseClass).cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, o, mCisM) Then Exit Sub
            End If
            VyplnDetail(o)
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' A Nothing object leaves both boxes as they were.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As XSamsprer)
        If Not o Is Nothing Then
            eKod.tbText = o.SHRprerKod
            eNazovSk.tbText = o.SHRprerText1
        End If
    End Sub

    ''' <summary>
    ''' Opens the transaction that OnPotvrdit later commits or OnZrusit rolls back; if it cannot
    ''' start, the insert is refused and the cursor is reset here instead of in OnVlozit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike a plain insert, the detail boxes are not cleared, so the current record's values
    ''' become the starting point of the copy.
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
    ''' Ends the wait cursor set in OnBeforeVlozit once the grid has entered insert mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKod.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKod.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eKod.tbText = ""
        eNazovSk.tbText = ""
    End Sub

    ''' <summary>
    ''' The data menu is disabled while editing. The code box is editable for new records only,
    ''' because SHRprerKod is the key used for locking, lookup and FindRow.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail

        mnuUdaje.Enabled = Not enabledetail
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eKod.EnableEdit = True
            Else
                eKod.EnableEdit = False
            End If
            eNazovSk.EnableEdit = True

        Else
            eKod.EnableEdit = False
            eNazovSk.EnableEdit = False
        End If
    End Sub


    ''' <summary>
    ''' Validates, then writes inside the transaction opened when editing began. Blank or
    ''' whitespace-only code or text shows message 100 with that field's label, refocuses the box
    ''' and keeps the grid from confirming.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        If Trim(eKod.tbText) = "" Then
            MessageWDS("100", Me.lblKod.Text, "", "")
            pokracuj = False
            eKod.TextBoxFocus()
            Exit Sub
        End If
        If Trim(eNazovSk.tbText) = "" Then
            MessageWDS("100", Me.lblNazov.Text, "", "")
            pokracuj = False
            eNazovSk.TextBoxFocus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The record is built from the two detail boxes alone.
        Dim o As New XSamsprer

        o.SHRprerKod = eKod.tbText
        o.SHRprerText1 = eNazovSk.tbText

        ' The savepoint marks the state before this write, so a failed insert or update can be
        ' undone without ending the transaction.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If


        Dim vyskytlaSaVynimka As Boolean = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(o)
            Else
                mCisM.UpdateRecord(o)
            End If
        Catch eSQL As CDSException
            eSQL.InfoText = Me.lblKod.Text & ": " & o.SHRprerKod
            CGlobalFrm.MessageException(eSQL)
            vyskytlaSaVynimka = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = Me.lblKod.Text & ": " & o.SHRprerKod})
            vyskytlaSaVynimka = True
        End Try

        ' On failure only the savepoint is rolled back, and mTransNumber stays set. The
        ' transaction and any row lock stay open, so the user can correct the values and confirm
        ' again, or cancel to roll everything back.
        If vyskytlaSaVynimka Then
            FrmTransRollBackToSave()
            o = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If



        ' FrmTransCommit also returns False when no transaction is open (mTransNumber -1), because
        ' its result then keeps its default; the save then stops before refreshing.
        If Not FrmTransCommit() Then
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()

        If Not o Is Nothing Then
            ' o is never Nothing here because the failure path has already exited, so the grid
            ' reselects the saved code after the refresh.
            netBrowseDetail1.FindRow(0, Trim(o.SHRprerKod), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' In single-select mode the current row's object is stored, the form closes, and then the
    ''' event fires. In multi-select mode the event fires once per selected row that converts, and
    ''' rows that fail conversion are skipped after their error message. With no selection it falls
    ''' back to the current row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim o As Object
        Dim rowobj As Object

        If netBrowseDetail1.EnableMultiSelection = False Then

            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
            End If

            VybranyObjekt = o
            o = Nothing
            ' Closing runs the Closing handler, which rolls back any transaction and releases
            ' mCisM, before subscribers read VybranyObjekt.
            Me.Close()
            RaiseEvent OnVybranyZaznam()

        Else  'multiselect

            If Not netBrowseDetail1.SelectedRows Is Nothing Then
                If netBrowseDetail1.SelectedRows.Count > 0 Then
                    For Each rowobj In netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(rowobj, o, mCisM) Then
                            Me.VybranyObjekt = o
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
                    End If

                    ' With an empty table o stays Nothing, so the event is still raised with
                    ' VybranyObjekt set to Nothing.
                    VybranyObjekt = o
                    RaiseEvent OnVybranyZaznam()
                    o = Nothing
                End If
            Else
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
                End If

                VybranyObjekt = o
                RaiseEvent OnVybranyZaznam()
                o = Nothing
            End If

        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Rolls back the whole edit or insert transaction. If nothing is open (mTransNumber -1),
    ''' FrmTransRollBack returns False and the handler exits without refreshing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

        Cursor.Current = Cursors.Default
        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Declared as Object, so o.SHRprerKod below is resolved late at run time.
        Dim o As Object

        ' The current row is captured before the refresh so the same code can be reselected
        ' afterwards.
        If CType(mCisM, CBaseClass).cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(CStr(o.SHRprerKod)), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If


        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the current row in a transaction of its own. The grid index is remembered first, so
    ''' after the refresh the selection lands on the row that moved into that index, for example the
    ''' next record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim o As Object
        Dim position As Integer

        position = CInt(netBrowseDetail1.GetGridPosition)


        ' An empty table leaves nothing to delete, so the handler exits without asking.
        If CType(mCisM, CBaseClass).cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
        Else
            Exit Sub
        End If

        Dim vyskytlaSaVynimka As Boolean
        ' Message 101 asks for confirmation; any other answer returns focus to the grid with no
        ' database work.
        If MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            FrmMakeTransSavePoint()
            Try
                mCisM.DeleteRecord(o)
                vyskytlaSaVynimka = False
            Catch eSQL As CDSException
                eSQL.InfoText = Me.lblKod.Text & ": " & o.SHRprerKod
                CGlobalFrm.MessageException(eSQL)
                vyskytlaSaVynimka = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                vyskytlaSaVynimka = True
            End Try
        Else
            o = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        o = Nothing

        ' On failure the savepoint and then the whole transaction are rolled back, so a failed
        ' delete leaves no transaction open.
        If vyskytlaSaVynimka Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()

        netBrowseDetail1.SetGridPosition(position)
        netBrowseDetail1.GridFocus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Refreshes while keeping the selection by remembering the current row's code and finding it
    ''' again afterwards; with an empty table the grid goes to position 0.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor

        Dim o As Object


        If CType(mCisM, CBaseClass).cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(CStr(o.SHRprerKod)), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes the form and F5 refreshes only while the grid is not editing, so neither can
    ''' discard unsaved detail changes; F1 opens help in any state.
    ''' </summary>
    Private Sub frmXSamsprer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Windows.Forms.Keys.F5 Then
            If Not netBrowseDetail1.EnableEdit Then OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Windows.Forms.Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Prepares an edit by opening a transaction and locking the record. It then asks ChangedObject
    ''' whether the stored row still matches the loaded one, and any failure rolls the transaction
    ''' back and cancels the edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim o As XSamsprer
        Dim vyskytlaSaChyba As Boolean = False


        If CType(mCisM, CBaseClass).cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' Single quotes in the code are doubled for the SQL condition, so O'K becomes
            ' SHRprerKod='O''K'.
            If FrmLockRecord("dsSamHRprer", "SHRprerKod='" & Replace(o.SHRprerKod, "'", "''") & "'") Then
                pokracuj = True
            Else
                vyskytlaSaChyba = True
            End If
        Else
            vyskytlaSaChyba = True
        End If
        If vyskytlaSaChyba Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim result As Integer
        Try
            ' -999 is reserved here to mark an exception, so it does not collide with the 0, -1
            ' and -2 results handled below.
            result = mCisM.ChangedObject(o)
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            result = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            result = -999
        End Try

        vyskytlaSaChyba = False
        If result <> -999 Then
            ' A result other than 0, -1 or -2 leaves pokracuj as the grid passed it and the
            ' transaction open.
            Select Case result
                Case 0   'nezmenne 
                    pokracuj = True

                ' The row changed since it was loaded: after message 111 the data is reloaded and
                ' reselected, and the edit continues on the fresh values.
                Case -1   ' zmenil sa zaznam medzi touto obrazovkou
                    MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not o Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(o.SHRprerKod), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True

                ' The row no longer exists: after message 112 the grid returns to the same index,
                ' the edit is cancelled and the transaction rolled back.
                Case -2   'uz neexistuje
                    MessageWDS("112", "", "", "")
                    Dim position As Integer
                    position = CInt(netBrowseDetail1.GetGridPosition)
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(position)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    vyskytlaSaChyba = True


            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            vyskytlaSaChyba = True
        End If

        Cursor.Current = Cursors.Default
        If vyskytlaSaChyba Then
            FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Focus goes to the text box because the code box is read-only during an edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovSk.TextBoxFocus()
    End Sub


    ''' <summary>
    ''' While the grid is editing, answering No to message 102 cancels the close. Otherwise any open
    ''' transaction is rolled back, which does nothing when none is open, and mCisM is released.
    ''' </summary>
    Private Sub frmXSamsprer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()
        mCisM = Nothing
    End Sub

    Private Sub frmXSamsprer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while the table is refilled so the grid does not react to a half-loaded
    ''' table. Finally resumes binding and resets the cursor even on error, and the function returns
    ''' True only when the reload succeeds.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try


    End Function

    ''' <summary>
    ''' Wraps the late-bound CisOp.CreateCisObj call. On error it shows the message, returns False
    ''' and leaves NewObj as the caller passed it, which is Nothing in every caller here except the
    ''' import loop, where obj is reset each row.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Stores the transaction number in mTransNumber. Commit and rollback act only while it is
    ''' above -1 and reset it afterwards, so a second commit or rollback does nothing and returns
    ''' False.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            FrmTransBegin = True
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch eSQL As CDSException
                CGlobalFrm.MessageException(eSQL)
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
                FrmTransRollBack = True
            Catch eSQL As CDSException
                CGlobalFrm.MessageException(eSQL)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The savepoint name is fixed, so each new savepoint in the same transaction reuses the name
    ''' mSavePoint.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Undoes work back to the savepoint but leaves the transaction open and mTransNumber
    ''' unchanged.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch eSQL As CDSException
                CGlobalFrm.MessageException(eSQL)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Shows any locking error itself, so callers only need the Boolean result.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch eSQL As CDSException
            CGlobalFrm.MessageException(eSQL)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens a fixed topic page inside the application's help file.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.[Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmXSamsprer.htm")
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Exports the rows currently loaded in mTableM, not a fresh query, under the name xsamsprer.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "xsamsprer", mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Imports rows from the Prerus sheet of a chosen workbook, with columns KOD and TEXT. Each row
    ''' updates the record with the same code or inserts a new one. A separate XSamsprerOp is used
    ''' with no transaction, so rows already written stay saved if a later one fails.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim fDlg As New OpenFileDialog
        fDlg.CheckFileExists = False
        fDlg.Title = "Otvoriť"

        ' Setting "0" offers .xlsx files, and any other value offers .xls.
        If Main.GlobalLib.Nastavenia.ExcelImportProvider = "0" Then
            fDlg.DefaultExt = "xlsx"
            fDlg.Filter = "Súbory MS Excel (*.xlsx)|*.xlsx|Všetky súbory (*.*)|*.*"
        Else
            fDlg.DefaultExt = "xls"
            fDlg.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        End If

        If fDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim excelfilename As String = fDlg.FileName
            Application.DoEvents()
            Dim vyskytlaSaVynimka As Boolean = False
            ' CheckFileExists is off in the dialog, so a missing file is caught here with message
            ' 165.
            If Not IO.File.Exists(excelfilename) Then
                MessageWDS("165", "", "", "")
                Exit Sub
            End If

            Dim dt As New DataTable

            Try
                Dim conString As String = Main.GlobalLib.GetExcelImportProviderConnString(excelfilename)
                Dim myAccessQuery As String = "SELECT * FROM [Prerus$]"
                Dim dbaX As New OleDb.OleDbDataAdapter(myAccessQuery, conString)
                dbaX.Fill(dt)
                dbaX.Dispose()

            Catch eSQL As CDSException
                CGlobalFrm.MessageException(eSQL)
                vyskytlaSaVynimka = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick1"))
                vyskytlaSaVynimka = True
            End Try
            If vyskytlaSaVynimka Then Exit Sub

            Dim i, n As Integer
            ' Counts the leading rows with a non-blank KOD and stops at the first blank one. For
            ' KOD values A, B, blank, C the count n is 2, and C is not imported.
            For i = 0 To dt.Rows.Count - 1
                ' Appending "" turns a DBNull cell into an empty string before Trim.
                If Trim(CStr(dt.Rows(i)("KOD") & "")) = "" Then
                    Exit For
                End If
                n += 1
            Next
            If n = 0 Then
                MsgBox("V zadanom súbore nie je žiadny záznam pre import.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            vyskytlaSaVynimka = False
            Dim colname(2) As String
            colname(0) = "KOD"
            colname(1) = "TEXT"
            Dim samsprerOp As New XSamsprerOp

            samsprerOp.TableName = "dsSamHRprer"
            samsprerOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            Dim obj As XSamsprer
            Dim dr As DataRow
            Dim dtcheck As DataTable
            Dim novyzaznam As Boolean
            For i = 0 To n - 1
                dr = dt.Rows(i)
                novyzaznam = True
                ' Filters the lookup to this row's code, with quotes doubled so a code containing
                ' an apostrophe stays one SQL literal.
                samsprerOp.WhereString = "SHRprerKod ='" & Replace(CStr(dr(colname(0)) & ""), "'", "''") & "'"
                Try
                    samsprerOp.LoadData()
                    dtcheck = samsprerOp.cisDataTable

                Catch eSQL As CDSException
                    CGlobalFrm.MessageException(eSQL)
                    Cursor.Current = Cursors.Default
                    vyskytlaSaVynimka = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick3"))
                    Cursor.Current = Cursors.Default
                    vyskytlaSaVynimka = True
                End Try
                ' A failed lookup ends the whole import, and the rows written before it stay
                ' saved.
                If vyskytlaSaVynimka Then Exit Sub

                ' When the code exists, the stored record becomes the base object and is updated,
                ' and the lookup table is emptied before the next row.
                If dtcheck.Rows.Count > 0 Then
                    novyzaznam = False
                    FrmCreateCisObj(dtcheck.Rows(0), obj, samsprerOp)
                    dtcheck.Clear()
                End If

                ' If building the existing record failed, obj is still Nothing, so a fresh object
                ' is used while novyzaznam stays False and an update is attempted.
                If obj Is Nothing Then
                    obj = New XSamsprer
                End If
                ' KOD needs no "" guard here because the counting loop already stopped at the
                ' first blank KOD.
                obj.SHRprerKod = Trim(dr(colname(0)))
                obj.SHRprerText1 = Trim(dr(colname(1)) & "")


                Try

                    If novyzaznam Then
                        samsprerOp.InsertRecord(obj)
                    Else
                        samsprerOp.UpdateRecord(obj)
                    End If

                Catch eSQL As CDSException
                    CGlobalFrm.MessageException(eSQL)
                    Cursor.Current = Cursors.Default
                    vyskytlaSaVynimka = True
                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrditClick4"))
                    Cursor.Current = Cursors.Default
                    vyskytlaSaVynimka = True
                End Try
                obj = Nothing
                ' Reset after each row so a failed insert or update is reported and the import
                ' moves on to the next row.
                vyskytlaSaVynimka = False
            Next
            samsprerOp.WhereString = ""
            ' Reloads the grid so the imported rows appear, keeping the current selection when
            ' possible.
            OnObnovitNetBrowseDetail()

            MsgBox("Import ukončený.", MsgBoxStyle.Information)



        End If
    End Sub

    ''' <summary>
    ''' Same reload as F5, but reachable from the menu even while editing.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub
End Class
