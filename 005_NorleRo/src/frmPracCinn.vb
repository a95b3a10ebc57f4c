' Option Compare Text makes string comparisons in this file ignore case. The form browses, selects
' and edits code/name records of dsPracCinn through a PracCinnOp data object and the
' netBrowseDetail1 browse/detail control. The caller sets ModFormulara, WhereString and
' MultiVyber, then calls Init, which loads the data and sets up the grid columns. Selection hands
' records back through VybranyObjekt and the OnVybranyZaznam event. The control's events drive
' editing: before-insert and before-edit open a database transaction, and before-edit also locks
' the row and checks whether it has changed. Confirm saves under a savepoint and commits; cancel
' or close rolls back, and mTransNumber (-1 means none) links the transaction helpers.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmPracCinn

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Public premenne"
    ''' <summary>
    ''' Set by the caller before Init, which copies it. It is used both as a single value (modVyber,
    ''' modZobraz) and as a bit flag tested for modEditacia.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Integer copy of ModFormulara taken in Init, so the And with modEditacia there is a bitwise
    ''' flag test.
    ''' </summary>
    Private mModFormulara As Integer
    ''' <summary>
    ''' Output of a selection: holds the object built from the chosen row when OnVybranyZaznam is
    ''' raised, or Nothing when the table was empty.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Filter handed to PracCinnOp.Init; it must be set before Init, which reads it once.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Read by Init to switch the grid to multi-row selection. OnVybrat then raises the event once
    ''' per selected row.
    ''' </summary>
    Public MultiVyber As Boolean = False

#End Region

#Region "Eventy"
    ''' <summary>
    ''' Subscribers should read VybranyObjekt inside the handler, because with multi-selection the
    ''' field is overwritten before each raise.
    ''' </summary>
    Public Event OnVybranyZaznam()
#End Region

#Region "Premenne formulara"
    ''' <summary>
    ''' Captured when the form is constructed. Init refuses to load when it is Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Data object for the table, created in Init and used by every later handler, so none of them
    ''' can run before Init succeeds; cleared on close.
    ''' </summary>
    Private mCisM As PracCinnOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    Private mPaintPrvyKrat As Boolean = True

    Private mColSearchName As String
    Private mSearchValue As String

    'Transaction
    Dim mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name shared by FrmMakeTransSavePoint and FrmTransRollBackToSave. mTransNumber
    ''' above holds the open transaction number, and the commit and rollback helpers do nothing
    ''' while it is -1.
    ''' </summary>
    Private mSavePoint As String = "frmPracCinn"
    Dim mExistujeSavePoint As Boolean
#End Region

#Region "Inicializacne funkcie formulara"

    ''' <summary>
    ''' Loads the data and prepares the grid; it returns False with a message when the connection is
    ''' missing or closed or the load fails. ColSearchName and SearchValue, when given, pick the row
    ''' the grid moves to in its Load event.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", _
    Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection
        Dim s As String
        Dim sOrder As String

        'nastavenie jazykovej mutacie 
        [Global].JazykovaVerzia(Me)

        mModFormulara = ModFormulara

        ' Both values are stored only when a column name is given, so an empty name leaves the
        ' grid on its default row.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If


        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        End If

        'refresh
        Application.DoEvents()
        ' After a successful Init the wait cursor stays on; netBrowseDetail1_Load resets it once
        ' the grid is shown.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisM = New PracCinnOp
        mWhereString = WhereString
        s = mWhereString

        With mCisM
            .TableName = "dsPracCinn"
            ' Loads dsPracCinn filtered by the caller's WhereString.
            .Init(dbConn, False, s, sOrder, False)
            ' The state is checked again here because LoadData needs an open connection.
            If dbConn.GetStateConn = ConnectionState.Open Then

                Try
                    mCisM.LoadData()
                    ' mTableM keeps the loaded table; the grid binds to it and the Excel export
                    ' writes it.
                    mTableM = mCisM.cisDataTable

                Catch cds As CDSException
                    CGlobalFrm.MessageException(cds)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False

                Catch ex As Exception
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False


                End Try
            Else
                CMsgText.MessageWDS("110")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End If
        End With

        ' Copy-insert is disabled in select mode, in any mode carrying the edit flag and in
        ' view-only mode, so it is offered only in the remaining modes.
        If ModFormulara = eBrowseDetailMod.modVyber Then
            Me.mnuNovyKopiou.Enabled = False
        End If

        If (mModFormulara And eBrowseDetailMod.modEditacia) = eBrowseDetailMod.modEditacia Then Me.mnuNovyKopiou.Enabled = False

        If mModFormulara = eBrowseDetailMod.modZobraz Then
            Me.mnuNovyKopiou.Enabled = False

        End If

        ' NastavGrid creates the collection through its ByRef parameter, so colstyles is filled
        ' before the grid's Init uses it.
        NastavGrid(colstyles)
        ' Taken from MultiVyber; OnVybrat reads it back to choose how records are returned.
        netBrowseDetail1.EnableMultiSelection = MultiVyber
        netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

        Return True

    End Function

    ''' <summary>
    ''' Runs after Init has bound the table. It moves to the row whose mColSearchName column equals
    ''' mSearchValue and clears the wait cursor left by Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()

        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmPracCinn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, so this form shows the same icon as that
        ' form.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the column styles for the code and name columns, with headers translated through the
    ''' dictionary; the collection is created here and returned by reference.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection()
        Dim o As CDataGridAColumn

        o = New CDataGridAColumn
        With o
            .MappingName = "KodPracCinn"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Kód prac. činnosti")
            .Width = 150
            .NullText = ""
        End With
        colstyles.Add(o)

        o = New CDataGridAColumn
        With o
            .MappingName = "NazovPracCinn"
            .HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
            ' The name column gets only a nominal width; SetLastColWidth is called for the last
            ' column on load and after each refresh.
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(o)
    End Sub

    ''' <summary>
    ''' Fills the detail fields for the row the grid reports, and a Nothing row clears them. With an
    ''' empty table o stays Nothing, so VyplnDetail leaves the fields as they were.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If Not current Is Nothing Then
            Dim o As PracCinn
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, o, mCisM) Then Exit Sub
            End If
            VyplnDetail(o)
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Copies the code and name into the detail fields; a Nothing object changes nothing.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As PracCinn)
        If Not o Is Nothing Then
            With o
                eKodPracCinn.tbText = .KodPracCinn
                eNazovPracCinn.tbText = .NazovPracCinn
            End With
        End If
    End Sub

    ''' <summary>
    ''' Insert opens a transaction before the grid enters new-record mode, and pokracuj = False
    ''' stops the insert if it cannot start. OnVlozit clears the wait cursor.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Not FrmTransBegin() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        pokracuj = True
        ClearDetail()
    End Sub

    ''' <summary>
    ''' Same as a plain insert, but the detail fields are not cleared, so the current record's
    ''' values serve as the template for the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Not FrmTransBegin() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        pokracuj = True
    End Sub

    ''' <summary>
    ''' Focus goes to the code field because a new record needs its key first.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKodPracCinn.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodPracCinn.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eKodPracCinn.tbText = ""
        eNazovPracCinn.tbText = ""
    End Sub

    ''' <summary>
    ''' Menus are disabled while the detail is editable, so refresh or copy cannot run in the middle
    ''' of an edit. The code is editable only for new records because it identifies the row for
    ''' locking and for FindRow after saving.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        If enabledetail = True Then
            If netBrowseDetail1.NovyZaznam Then
                'vkladanie
                eKodPracCinn.EnableEdit = True
            Else
                'opravovanie
                eKodPracCinn.EnableEdit = False
            End If
            eNazovPracCinn.EnableEdit = True
        Else
            eKodPracCinn.EnableEdit = False
            eNazovPracCinn.EnableEdit = False

        End If
    End Sub

    ''' <summary>
    ''' Confirms an insert or edit inside the transaction opened by OnBeforeVlozit,
    ''' OnBeforeVlozitKopiou or OnBeforeOpravit. Setting pokracuj = False keeps the grid in edit
    ''' mode.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        ' Both fields are required, and message 100 names the missing one by its label. For
        ' example, a code of three spaces trims to "" and is rejected.
        If Trim(eKodPracCinn.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eKodPracCinn.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazovPracCinn.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eNazovPracCinn.TextBoxFocus()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim o As PracCinn
        o = New PracCinn()

        With o
            ' Values are stored as typed, without trimming; Trim is used only for the emptiness
            ' checks and the later FindRow.
            .KodPracCinn = eKodPracCinn.tbText
            .NazovPracCinn = eNazovPracCinn.tbText

        End With

        'save point
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' The savepoint taken just before the write lets a failed insert or update be undone. The
        ' transaction stays open, so the user can correct the fields and confirm again.
        Dim chyba As Boolean = False

        Try
            If novyzaznam Then
                mCisM.InsertRecord(o)
            Else
                mCisM.UpdateRecord(o)
            End If

        Catch cds As CDSException
            ' The failing code is attached to the message so the user sees which record was
            ' refused.
            cds.InfoText = lblKod.Text & ": " & o.KodPracCinn
            CGlobalFrm.MessageException(cds)
            chyba = True

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & o.KodPracCinn})
            chyba = True
        End Try

        ' Only the work after the savepoint is rolled back. mTransNumber stays set, so a later
        ' cancel or close still rolls back the whole transaction.
        If chyba = True Then
            FrmTransRollBackToSave()

            o = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' FrmTransCommit returns False when no transaction number is stored, so a confirm without
        ' an open transaction also keeps the grid in edit mode.
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ' After the commit the table is reloaded and the grid moves to the saved code; a record
        ' saved as " A1 " is searched as "A1".
        MyCisAndControlRefresh()


        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(o.KodPracCinn))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Hands the chosen record or records to the caller through VybranyObjekt and OnVybranyZaznam,
    ''' then closes the form.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim o As Object

        'MultiSelection false
        If netBrowseDetail1.EnableMultiSelection = False Then

            'ak je prazdny tak nic
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub
            End If

            ' With an empty table o is Nothing, so the caller receives Nothing.
            VybranyObjekt = o
            o = Nothing
            Me.Close()
            RaiseEvent OnVybranyZaznam()


        ElseIf Not netBrowseDetail1.SelectedRows Is Nothing Then

            If netBrowseDetail1.SelectedRows.Count > 0 Then

                ' Each selected row yields its own object and event. A row whose object cannot be
                ' built is skipped without stopping the loop.
                For Each s As Object In netBrowseDetail1.SelectedRows
                    If FrmCreateCisObj(s, o, mCisM) Then
                        VybranyObjekt = o
                        RaiseEvent OnVybranyZaznam()
                    End If
                Next
            Else
                ' When multi-selection is on but no rows are marked, the current row is returned
                ' as in single mode.
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then Exit Sub

                End If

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


        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel rolls back the transaction opened by the before-insert or before-edit handler. When
    ''' no transaction is stored, FrmTransRollBack returns False and the refresh below is skipped.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Dim current As Object

        ' The current record is captured before the reload so the grid can return to it by code
        ' afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, current, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return
            End If
        End If

        MyCisAndControlRefresh()

        If Not current Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(current.KodPracCinn))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Delete runs in its own transaction: it asks with message 101, deletes, and commits on
    ''' success. On failure it rolls back to the savepoint and then the whole transaction.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim current As Object
        ' The position is taken before the delete so the grid returns to the same index; deleting
        ' row 5 leaves the cursor on whatever is now row 5.
        Dim poz As Integer = netBrowseDetail1.GetGridPosition

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, current, mCisM) Then Exit Sub
        Else
            Exit Sub
        End If

        Dim chyba As Boolean
        If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
            Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If Not FrmTransBegin() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            'save point
            FrmMakeTransSavePoint()

            Try
                mCisM.DeleteRecord(current)
                chyba = False

            Catch cds As CDSException
                cds.InfoText = lblKod.Text & ": " & current.KodPracCinn
                CGlobalFrm.MessageException(cds)
                chyba = True

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                chyba = True
            End Try

        Else
            current = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        current = Nothing

        ' On failure both rollbacks run, so nothing of the delete remains and mTransNumber returns
        ' to -1.
        If chyba Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()

        netBrowseDetail1.SetGridPosition(poz)
        netBrowseDetail1.GridFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the table and moves the grid back to the record that was current, found by its
    ''' trimmed code. With an empty table the grid goes to row 0.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim current As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, current, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return
            End If
        End If

        MyCisAndControlRefresh()

        If Not current Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(current.KodPracCinn))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region "Klavesove a systemove udalosti formu"
    ''' <summary>
    ''' Escape closes the form only outside edit mode, so an edit in progress must be confirmed or
    ''' cancelled first; F5 refreshes and F1 opens help.
    ''' </summary>
    Private Sub frmPracCinn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            'close
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.F5 Then
            'f5-obnovit
            OnObnovitNetBrowseDetail()

        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ZobrazPomoc()

        End If
    End Sub
#End Region

#Region "Opravovanie"
    ''' <summary>
    ''' Prepares an edit in three steps: open a transaction, lock the row by its code, then ask
    ''' PracCinnOp whether the row changed since it was read. On success the transaction and lock
    ''' stay open until confirm, cancel or close.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim chyba As Boolean = False
        Dim error_lock As Integer

        Dim o As PracCinn
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'zamknutie zaznamu
        If FrmTransBegin() Then
            ' Single quotes in the code are doubled for the literal, so O'K becomes
            ' KodPracCinn='O''K'.
            If FrmLockRecord("dsPracCinn", "KodPracCinn='" & Replace(o.KodPracCinn, "'", "''") & "'") Then
                pokracuj = True
            Else
                chyba = True
            End If
        Else
            chyba = True
        End If

        If chyba Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        'check date 
        Try
            ' The value -999 below marks an exception caught here, kept apart from the codes
            ' ChangedObject returns.
            error_lock = mCisM.ChangedObject(o)

        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            error_lock = -999

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            error_lock = -999
        End Try

        chyba = False
        If error_lock <> -999 Then

            Select Case error_lock

                Case 0  'bol uz zrusený
                    pokracuj = True

                Case -1 'nebol zmeneny

                    'nacitat do tabulky
                    CMsgText.MessageWDS("111")
                    ' Shows message 111, reloads and returns to the same code, then lets the edit
                    ' continue under the lock.
                    MyCisAndControlRefresh()
                    If Not o Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(o.KodPracCinn))
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2 'bol zmeneny
                    ' The edit is refused: the table is reloaded, the grid index is restored, and
                    ' the transaction is rolled back below.
                    CMsgText.MessageWDS("112")

                    Dim poz As Integer = netBrowseDetail1.GetGridPosition
                    MyCisAndControlRefresh()

                    netBrowseDetail1.SetGridPosition(poz)
                    netBrowseDetail1.GridFocus()

                    pokracuj = False
                    chyba = True

            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            chyba = True
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        ' A return code other than 0, -1, -2 or -999 leaves pokracuj as the grid passed it and
        ' keeps the transaction open.
        If chyba Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Focus goes to the name because the code cannot be edited for an existing record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovPracCinn.TextBoxFocus()
    End Sub
#End Region

#Region "Closing a Paint form"
    ''' <summary>
    ''' While editing, message 102 asks for confirmation, and No cancels the close. Otherwise any
    ''' open transaction is rolled back before the form goes away.
    ''' </summary>
    Private Sub frmPracCinn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        'dispose
        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' Focus is set on the first paint, when the grid is visible; the flag stops later repaints
    ''' from moving focus.
    ''' </summary>
    Private Sub frmPracCinn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub
#End Region

#Region "Refresh . Transakcie , Create, a pod."
    ''' <summary>
    ''' Reloads PracCinnOp's data with grid binding suspended. Finally resumes binding and resets
    ''' the cursor even on failure, so a caller's wait cursor ends here.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh()

            netBrowseDetail1.SetLastColWidth()
            Return True

        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False

        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Function

    ''' <summary>
    ''' Builds a typed object from a grid row through a late-bound CreateCisObj call. On error it
    ''' shows the message, returns False and leaves NewObj unchanged.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Stores the number of the new transaction. The form tracks one number, so a second begin
    ''' replaces the stored one.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return True

        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Commits and resets mTransNumber to -1. With no stored transaction it makes no call and
    ''' returns the default False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True

            Catch cds As CDSException
                CGlobalFrm.MessageException(cds)
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False

            End Try
        End If
    End Function

    ''' <summary>
    ''' Rolls back and resets mTransNumber; a failed rollback keeps the number, so a later call
    ''' tries again.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True

            Catch cds As CDSException
                CGlobalFrm.MessageException(cds)
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False

            End Try
        End If
    End Function

    ''' <summary>
    ''' Records whether TransSave reported success; FrmTransRollBackToSave acts only when it did.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True

        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Undoes the work after the savepoint but leaves the transaction open and mTransNumber
    ''' unchanged.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True

            Catch cds As CDSException
                CGlobalFrm.MessageException(cds)
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False

            End Try
        End If
    End Function

    ''' <summary>
    ''' A lock failure is shown to the user and reported as False, which OnBeforeOpravit turns into
    ''' a rollback.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True

        Catch cds As CDSException
            CGlobalFrm.MessageException(cds)
            Return False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False

        End Try
    End Function
#End Region

#Region "pomoc"
    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    ''' <summary>
    ''' Opens this form's topic in the help file named by [Global].AppHelpPath.
    ''' </summary>
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmPracCinn.htm")
    End Sub
#End Region

#Region "Menu - Moznosti"
    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub
#End Region

#Region "Menu - Ostat"
    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports the loaded table, with NazovStlpca supplying the column headers.
        CGlobalFrm.ExportTableToXLS(Me, "PracCinn", mTableM, , , , AddressOf NazovStlpca)
    End Sub

    ''' <summary>
    ''' Option Compare Text makes these Select Case comparisons ignore case, so the mixed-case
    ''' labels still match the uppercased name. The translated header is returned through ByRef
    ''' NewS, and other names pass through unchanged.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KODPracCinn"
                NewS = GlobalLib.PrelozTextSlovnik("Kód PracCinn. útvaru")
            Case "NAZOVPracCinn"
                NewS = GlobalLib.PrelozTextSlovnik("Názov")
            Case Else
                NewS = OldS
        End Select
    End Function
#End Region

#Region "Menu - Udaje"
    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Same steps as OnObnovitNetBrowseDetail, but without setting the wait cursor first.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Dim current As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, current, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return
            End If
        End If

        MyCisAndControlRefresh()

        If Not current Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(current.KodPracCinn))
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

End Class
