' Shows records with a code, a name and a note in a browse grid with a detail panel. The user can
' add, copy, edit, delete, refresh and export them, and in selection mode the chosen row is handed
' back to the caller. Init checks the shared connection, loads the table through mCisM, builds the
' grid columns and starts netBrowseDetail1, whose events then drive everything else. Each change
' runs in one database transaction tracked in mTransNumber, with a savepoint before the write, a
' rollback to it on failure and a commit on success. Cancelling or closing rolls back any
' transaction still open, and after a change the list is reloaded and the grid moved back to the
' affected code. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmZamKategoria1

    'konstanty pre rozlisenie modu formulara
    'pouzivaju sa aj ako navratove hodnoty z formularov, ktore vraciaju zvoleny kod
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Filled by the selection handler with the object built from the current grid row, or Nothing
    ''' when the list is empty, just before the form closes and raises OnVybranyZaznam.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Must be set by the caller before Init, which copies it into mWhereString and passes it on to
    ''' mCisM.Init.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Raised after Close has been called and VybranyObjekt has been set, so handlers can read the
    ''' chosen object from it.
    ''' </summary>
    Public Event OnVybranyZaznam()

    ''' <summary>
    ''' Shared connection taken from the global library when the form is created; Init refuses to
    ''' run when it is Nothing or closed, and all transaction, lock and count helpers go through it.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Data operations object created in Init. It owns cisDataTable, which the handlers check for
    ''' rows before building an object from the current grid row, and the Closing handler releases
    ''' it.
    ''' </summary>
    Private mCisM As CalriTro.ZamKategoria1Op
    ''' <summary>
    ''' Table taken from mCisM after LoadData in Init, handed to the browse control and used as the
    ''' source of the Excel and text exports.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String                            'povodny WHERE filter daneho ciselnika zadany z volajuceho formulara
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the Paint handler move focus to the grid only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column and value from Init's optional arguments, used once the browse control has loaded to
    ''' position the grid; they stay empty when no column name was given.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    'Transakcne spracovanie
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' mTransNumber above holds the number returned by TransBegin, with -1 meaning no open
    ''' transaction. The savepoint name is fixed for the form, and mExistujeSavePoint records what
    ''' TransSave reported and gates any rollback to it.
    ''' </summary>
    Private mSavePoint As String = "frmZamKategoria1"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' ModFormulara and WhereString must be set before this call. It returns False, after showing
    ''' message 110 or the exception, when the connection is missing or closed or loading fails, and
    ''' on those paths the cursor is reset. On success the wait cursor stays on until
    ''' netBrowseDetail1_Load resets it, and users whose access right is not "4" get the options
    ''' menu disabled.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim lOrderString As String
        Dim lItems As VB.Collection

        'viacjazykova verzia - preklad formulara
        Dim [Global] As CGlobalFrm = Main.Global
        Dim lPrihlasMeno As String
        [Global].JazykovaVerzia(Me)
        'viacjazykova verzia

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Return False
            End If
        End If

        ' Pending window messages are processed before the wait cursor is shown for the load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New CalriTro.ZamKategoria1Op
        mWhereString = WhereString
        ' The caller's filter reaches mCisM.Init through lPrihlasMeno in the third argument.
        lPrihlasMeno = mWhereString
        mCisM.TableName = "dsZamKategoria1"
        mCisM.Init(dbConn, False, lPrihlasMeno, lOrderString, False)

        ' Data is loaded only if the connection is open at this point; otherwise Init shows
        ' message 110 and returns False.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default

                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default

                Return False

            End Try

            ' NastavGrid fills lItems with the column styles through its ByRef argument, and that
            ' collection goes to the browse control together with the table.
            NastavGrid(lItems)
            NastavDetail()

            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, lItems)

            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                mnuMoznosti.Enabled = False
            End If

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default

            Return False
        End If

        Return True
    End Function
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Runs after Init. It sizes the last column, passes mColSearchName and mSearchValue to
        ' NastavGridNaRiadok to position the grid, and ends the wait cursor started in Init and
        ' the form Load.
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub frmZamKategoria1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

    'detail ciselnika
    Private Sub NastavGrid(ByRef colstyles As VB.Collection)
        ' Only the code and name fields get grid columns, with headers translated through the
        ' dictionary; the note appears only in the detail panel.
        Dim col As ControlLib.CDataGridAColumn               'pouziv datagridcolumnstyle modifikovany pre moju potrebu hlavne financnych stlpcov s formatovanim
        ' A new collection replaces whatever the caller passed in, so lItems in Init needs no
        ' prior creation.
        colstyles = New VB.Collection

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "KodKategoria1"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.Width = 80
        col.NullText = ""
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NazovKategoria1"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
        col.Width = 2
        col.NullText = ""
        colstyles.Add(col)

    End Sub

    Private Sub NastavDetail()
    End Sub
    ''' <summary>
    ''' Called with the current grid row, and a Nothing row clears the panel. The object is built
    ''' only when the table has rows. With an empty table VyplnDetail gets Nothing and leaves the
    ''' fields as they are, and a failed build leaves the panel unchanged after the message.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        If current Is Nothing Then
            ClearDetail()
            Exit Sub
        End If

        'vytvor objekt z riadku - vrati objekt aj pri chybe
        Dim lObj As CalriTro.ZamKategoria1
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not Me.FrmCreateCisObj(current.row, lObj, mCisM) Then
                Exit Sub
            End If
        End If

        VyplnDetail(lObj)
    End Sub
    ''' <summary>
    ''' Copies the code, name and note into the three detail fields; a Nothing object is ignored.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As CalriTro.ZamKategoria1)

        If Not o Is Nothing Then
            eKod.tbText = o.KodKategoria1
            eNazov.tbText = o.NazovKategoria1
            ePoznamka.tbText = o.PoznamkaKategoria1
        End If

    End Sub
    'detail ciselnika
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        ' A transaction is begun before a new record is entered, and pokracuj tells the browse
        ' control whether to go on. Only the plain insert clears the detail.
        Cursor.Current = Cursors.WaitCursor

        If Me.FrmTransBegin() = True Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Same as the insert handler but without ClearDetail, so the values shown in the detail become
    ''' the starting point of the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor

        If Me.FrmTransBegin() = True Then
            pokracuj = True
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub
    ''' <summary>
    ''' Focus goes to the code field, which is editable only for new records, and the wait cursor
    ''' from the Before handler ends.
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
        eNazov.tbText = ""
        ePoznamka.tbText = ""
    End Sub
    ''' <summary>
    ''' mnuUdaje is disabled while the detail is editable. The code field takes input only for a new
    ''' record, while existing rows keep their code, which the lock, delete and FindRow calls use to
    ''' identify them; name and note simply follow enabledetail.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        If enabledetail = True Then
            If netBrowseDetail1.NovyZaznam = True Then
                eKod.EnableEdit = True
            Else
                eKod.EnableEdit = False
            End If
            eNazov.EnableEdit = True
            ePoznamka.EnableEdit = True
        Else
            eKod.EnableEdit = False
            eNazov.EnableEdit = False
            ePoznamka.EnableEdit = False
        End If
    End Sub
    ''' <summary>
    ''' Code and name must not be blank after trimming: otherwise message 100 names the field's
    ''' label and focus goes there. The three fields are then written as an insert or an update
    ''' depending on novyzaznam. pokracuj ends False on every failure path, and only a committed
    ''' write reloads the list.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        If Trim(eKod.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eKod.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazov.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazov.TextBoxFocus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim lNewOp As New CalriTro.ZamKategoria1
        'do detailu zadaj nove data
        lNewOp.KodKategoria1 = eKod.tbText
        lNewOp.NazovKategoria1 = eNazov.tbText
        lNewOp.PoznamkaKategoria1 = ePoznamka.tbText

        'odosli na update
        If Me.FrmMakeTransSavePoint = False Then
            ' Without a savepoint the write is not attempted and the transaction from the Before
            ' handler stays open.
            Cursor.Current = Cursors.Default
            pokracuj = False

            Exit Sub
        End If


        Dim lError As Boolean = False

        Try
            If novyzaznam Then
                mCisM.InsertRecord(lNewOp)
            Else
                mCisM.UpdateRecord(lNewOp)
            End If

        Catch ex As CalriTro.CDSException

            ' The failing code is attached to the exception so the message shows which record was
            ' rejected.
            ex.InfoText = lblKod.Text & ": " & lNewOp.KodKategoria1
            CGlobalFrm.MessageException(ex)
            lError = True

        Catch ex As Exception

            Dim lEx As New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnPotvrdit")
            lEx.InfoText = lblKod.Text & ": " & lNewOp.KodKategoria1
            CGlobalFrm.MessageException(lEx)
            lError = True

        End Try

        If lError Then
            ' Rolling back to the savepoint undoes only this write and leaves mTransNumber as it
            ' was, so the surrounding transaction stays open and the user can correct the entry
            ' and confirm again.
            Me.FrmTransRollBackToSave()
            lNewOp = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Return
        End If


        ' After a failed commit mTransNumber is kept, so a later cancel or closing of the form can
        ' still roll the transaction back.
        If Me.FrmTransCommit() = False Then
            Cursor.Current = Cursors.Default
            pokracuj = False

            Return
        End If

        'refresh cis, controlu a datasetu detailu
        Me.MyCisAndControlRefresh()
        ' lNewOp is Nothing only on the error path, which has already returned, so the grid is
        ' moved to the trimmed code just saved.
        If Not (lNewOp Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(lNewOp.KodKategoria1), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' The object from the current row, or Nothing on an empty table, is stored before Close, whose
    ''' Closing handler rolls back any open transaction; OnVybranyZaznam is raised after that. If
    ''' the object cannot be built, the form stays open.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim lObj As Object 'CalriTro.ZamKategoria1
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lObj, mCisM) Then
                Exit Sub
            End If
        End If

        Me.VybranyObjekt = lObj

        lObj = Nothing

        Me.Close()

        RaiseEvent OnVybranyZaznam()

    End Sub
    ''' <summary>
    ''' Cancel rolls back first. FrmTransRollBack also returns False when mTransNumber is -1, so
    ''' with no open transaction, or when the rollback fails, the handler stops and the list is not
    ''' reloaded. Otherwise the current row's object is read before the reload so its code can be
    ''' found again, or row 0 is used if the table was empty.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Cursor.Current = Cursors.Default

        If Not Me.FrmTransRollBack Then
            Cursor.Current = Cursors.Default
            Return
        End If

        Dim lObj As Object 'CalriTro.ZamKategoria1
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lObj, mCisM) Then

                Cursor.Current = Cursors.Default

                Return
            End If
        End If

        'refresh dat controlu dat. setu detailu
        Me.MyCisAndControlRefresh()
        If Not (lObj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(lObj.KodKategoria1), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes the current row after the user confirms message 101. The grid index is read first so
    ''' the grid can return to the same position after the reload. Nothing happens on an empty table
    ''' or when the object cannot be built.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim lObj As Object 'CalriTro.ZamKategoria1
        Dim posit As Integer = CInt(netBrowseDetail1.GetGridPosition)

        If mCisM.cisDataTable.Rows.Count <= 0 Then
            Exit Sub
        End If

        If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lObj, mCisM) Then
            Exit Sub
        End If

        Dim lError As Boolean

        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not Me.FrmTransBegin Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            FrmMakeTransSavePoint()

            'vymaz
            Try
                'AZ pokial bola vymazana iba prvom moznostou 1. v dotaze pod tym je preverenie ci sa to aj urobilo
                If FrmLockRecordCount(mCisM.TableName, "KodKategoria1='" & Replace(CStr(lObj.KodKategoria1), "'", "''") & "'") > 0 Then
                    ' The count filter above doubles single quotes, so code O'K gives
                    ' KodKategoria1='O''K'. The delete runs only when the count is above zero; a
                    ' zero count (message 115), a -1 from an exception or a thrown delete all mark
                    ' an error.
                    mCisM.DeleteRecord(lObj)
                    lError = False
                Else
                    lError = True
                End If
            Catch ex As CalriTro.CDSException
                ex.InfoText = lblKod.Text & ": " & lObj.KodKategoria1
                CGlobalFrm.MessageException(ex)
                lError = True

            Catch ex As Exception

                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "netBrowseDetail1_OnOdstranit"))
                lError = True

            End Try

            lObj = Nothing

            'toto sa spusti pokial sa nevymazal, ale nastala chyba pri vymaze - nenahodila sa vynimka
            If lError = True Then
                ' On error the work is undone to the savepoint and then the whole transaction is
                ' rolled back, which also resets mTransNumber; on success it is committed. Either
                ' way the list is reloaded.
                Me.FrmTransRollBackToSave()
                Me.FrmTransRollBack()
            Else
                Me.FrmTransCommit()
            End If

            Me.MyCisAndControlRefresh()

            ' posit is the index saved at the start, so the grid returns to the position of the
            ' removed row.
            netBrowseDetail1.SetGridPosition(posit)
            'Set focus opet na stlpec
            netBrowseDetail1.GridFocus()
            Cursor.Current = Cursors.Default
        Else
            ' Declining the delete opens no transaction and only returns focus to the grid.
            lObj = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
        End If

    End Sub
    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub
    ''' <summary>
    ''' Used by the refresh event, F5 and mnuObnovit. It remembers the current row's object, reloads
    ''' the list and finds that code again, or goes to row 0 when the list was empty before the
    ''' reload. A failed object build aborts without reloading.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor

        Dim lObj As Object 'CalriTro.ZamKategoria1
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lObj, mCisM) Then
                Cursor.Current = Cursors.Default

                Exit Sub
            End If
        End If

        'refresh cis, controlu a datasetu detailu
        Me.MyCisAndControlRefresh()

        If Not (lObj Is Nothing) Then
            netBrowseDetail1.FindRow(0, Trim(lObj.KodKategoria1), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub frmZamKategoria1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form only while the browse control is not editing; during editing this
        ' handler ignores it.
        If e.KeyCode = Keys.Escape Then
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()

                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
            Exit Sub
        ElseIf e.KeyCode = Keys.F1 Then
            Me.ZobrazPomoc()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Before an edit the current row's object is built, and an empty table or a failed build stops
    ''' the edit. Then a transaction is begun and the row is locked by its code, with quotes doubled
    ''' as in the delete handler. If the begin or the lock fails, the transaction is rolled back and
    ''' pokracuj is False. Editing therefore only runs inside this transaction, which ends in the
    ''' confirm handler's commit, in cancel or in closing the form.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit

        Dim lObj As CalriTro.ZamKategoria1
        Dim lResult As Integer
        Dim lExiste As Boolean = False

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not Me.FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, lObj, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If Me.FrmTransBegin Then
            If Me.FrmLockRecord("dszamKategoria1", "KodKategoria1='" & Replace(lObj.KodKategoria1, "'", "''") & "'") = True Then
                pokracuj = True
            Else
                lExiste = True
            End If
        Else
            lExiste = True
        End If

        'ak sa nastala chyba alebo ak z-m-e (ano je to z-m-e) alebo existuje iny zaznam Goto Bad
        If lExiste Then
            Me.FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        lExiste = False

        Select Case lResult
            Case 0
                pokracuj = True
            Case -1
                CMsgText.MessageWDS("111", "", "", "")
                'refresh cis, controlu a datasetu detailu
                Me.MyCisAndControlRefresh()
                If Not (lObj Is Nothing) Then
                    netBrowseDetail1.FindRow(0, Trim(lObj.KodKategoria1), 0)
                Else
                    netBrowseDetail1.SetGridPosition(0)
                End If
                'Set focus opet na stlpec
                netBrowseDetail1.GridFocus()

                pokracuj = True
            Case -2
                CMsgText.MessageWDS("112", "", "", "")

                Dim posit As Integer = CInt(netBrowseDetail1.GetGridPosition)
                'refresh cis, controlu a datasetu detailu
                Me.MyCisAndControlRefresh()
                netBrowseDetail1.SetGridPosition(posit)
                'Set focus opet na stlpec
                netBrowseDetail1.GridFocus()

                'zahodit zaznam, lebo nastala chyba
                pokracuj = False
                lExiste = True
            Case -999
                netBrowseDetail1.GridFocus()
                pokracuj = False
                lExiste = True
            Case Else
        End Select

        Cursor.Current = Cursors.Default

        If lExiste Then
            Me.FrmTransRollBack()
            pokracuj = False
        End If

    End Sub

    ''' <summary>
    ''' Focus goes to the name field because the code is read-only during an edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazov.TextBoxFocus()
    End Sub
    ''' <summary>
    ''' While editing, the user must confirm message 102, and answering No cancels the close.
    ''' Otherwise any open transaction is rolled back, which does nothing when mTransNumber is -1,
    ''' and the data object is released.
    ''' </summary>
    Private Sub frmZamKategoria1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Me.FrmTransRollBack()
        mCisM = Nothing
    End Sub
    Private Sub frmZamKategoria1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    'refresh vsetkych citanych ciselnikov a datasetov a netbrowsedetailu
    Private Function MyCisAndControlRefresh() As Boolean
        ' The reload runs with binding suspended. The Finally block resumes binding and resets the
        ' cursor whether the refresh succeeded or not, and the result is True only when no
        ' exception occurred.
        Dim lError As Boolean = False

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh("")

            netBrowseDetail1.SetLastColWidth()

            lError = False

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            lError = True

        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            lError = True

        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try

        Return Not lError

    End Function
    ''' <summary>
    ''' Builds a record object from a grid row through a late-bound CreateCisObj call on CisOp. On
    ''' an exception the message is shown, NewObj keeps its previous value and False is returned,
    ''' which callers treat as a reason to stop.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            NewObj = CisOp.CreateCisObj(o)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Returns the count that LockRecordCount reports for the filter. Zero also shows message 115,
    ''' and any exception is shown and returned as -1, so a caller that needs a positive count
    ''' treats both as failure.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            Dim lcount As Long = dbConn.LockRecordCount(TableName, where)
            If lcount = 0 Then
                CMsgText.MessageWDS("115", "", "", "")
            End If
            Return lcount
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return -1

        Catch ex As Exception

            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-" & "FLRC"))
            Return -1
        End Try
    End Function

    '***************************************************************************************
    '*** TRANSAKCNE PROCEDURY *** *** *** *** *** *** *** *** *** *** *** *** *** *** *** **
    '***************************************************************************************
    'vrati false ak nastane chyba
    Private Function FrmTransBegin() As Boolean
        ' Stores the number from TransBegin, and the commit and rollback helpers act only while it
        ' is above -1. After an exception mTransNumber is left unchanged.
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function
    'vrati false ak nastane chyba - v pripade, ze nie je platna tranzakcia, nerobi nic a vracia false
    Private Function FrmTransCommit() As Boolean
        ' mTransNumber starts at -1, and a successful commit or rollback sets it back to -1.
        If mTransNumber > -1 Then
            ' A failed commit keeps mTransNumber so the transaction can still be rolled back.
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function
    'vrati false ak nastane chyba - v pripade, ze nie je platna tranzakcia, nerobi nic a vracia false
    Private Function FrmTransRollBack() As Boolean
        ' mTransNumber is reset only after a successful rollback. The Closing and cancel handlers
        ' call this even when no transaction is open.
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function
    'transakcia na ulozenie savepointu - vrati false ak nastane chyba aj ked tranzakcia neexistuje
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            ' mExistujeSavePoint takes TransSave's own result, which later decides whether
            ' FrmTransRollBackToSave calls the connection at all.
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function
    'vrati false ak nastane chyba a ak v ramci tranzakcie neexistuje
    Private Function FrmTransRollBackToSave() As Boolean
        ' Rolls back to the fixed savepoint name without ending the transaction or changing
        ' mTransNumber; when no savepoint was recorded it returns False without a call.
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            ' Any exception is shown and reported as False, which the edit handler treats as a
            ' failed lock and answers with a rollback.
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic in the application help file, as F1 does through the KeyDown
        ' handler.
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZamKategoria1.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        ' Delegates to the browse control's copy-insert action.
        netBrowseDetail1.VlozitKopiouClick()
    End Sub
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports mTableM to an xls file, with NazovStlpca turning field names into translated
        ' column headings.
        CGlobalFrm.ExportTableToXLS(Me, "zamKategoria1e", mTableM, 0, 0, Nothing,
                     AddressOf Me.NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        ' Under Option Compare Text the Select Case matching is case-insensitive, so the
        ' upper-cased OldS still matches the mixed-case names. For example, KODKATEGORIA1 gets the
        ' translated Kód heading, and unknown names are passed back unchanged through NewS.
        Select Case OldS.ToUpper
            Case "KodKategoria1" : NewS = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
            Case "NazovKategoria1" : NewS = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            Case "PoznamkaKategoria1" : NewS = Main.GlobalLib.PrelozTextSlovnik("Poznámka", "")
            Case Else : NewS = OldS
        End Select
    End Function
    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub
    Private Sub mnuObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        ' Same refresh as F5 and the browse control's refresh event.
        OnObnovitNetBrowseDetail()
    End Sub

End Class
