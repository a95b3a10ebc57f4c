' Shows the wage records from the dsMzda table in a browse/detail control and lets the user add,
' copy, edit, delete and refresh them, or pick one and hand it back to the calling window. Init
' checks the connection, loads the rows through a MzdaOp object, builds the column styles and
' starts netBrowseDetail1. After that, the control's events drive all the work. Each edit runs
' inside one database transaction whose number is kept in mTransNumber. The OnBefore handlers
' begin it, a savepoint is set before each write, and it ends in commit on confirm or rollback on
' cancel, failure or close. After each change the data is reloaded and the grid is put back on the
' same record by its IDMzda key.
Option Compare Text

Imports System.ComponentModel
Imports CalriTro
Imports ControlLib

Public Class frmMzda

    'premenne pre komunikaciu s predchadzajucim oknom (parent)
    Public ModFormulara As ControlLib.eBrowseDetailMod  'urcuje mod s jakym sa vola formular
    ''' <summary>
    ''' Filled by OnVybrat just before the form closes. It stays Nothing when the table had no rows.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Must be set before Init, which copies it and uses it as the filter when loading the rows.
    ''' </summary>
    Public WhereString As String 'ked toto nie je v konstruktore, tak je to zle
    ''' <summary>
    ''' Raised after Close, so a handler reads the result from VybranyObjekt.
    ''' </summary>
    Public Event OnVybranyZaznam()

    'premenne pre komunikaciu s cisovnikmi
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init, used by every data handler, and set to Nothing in Closing.
    ''' </summary>
    Private mCisM As MzdaOp
    ''' <summary>
    ''' The same table as mCisM.cisDataTable after loading. It is bound to the grid and used by the
    ''' Excel export.
    ''' </summary>
    Private mTableM As DataTable

    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the Paint handler focus the grid only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column and value used on browse load to place the grid on a matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' -1 means no transaction is open. Commit and rollback act only when it is above -1, and they
    ''' set it back to -1 on success.
    ''' </summary>
    Private mTransNumber As Integer = -1

    'data pre riadiace premenne
    Private mSavePoint As String = "frmMzda"
    ''' <summary>
    ''' Result of the last TransSave. A rollback to the savepoint is tried only when this is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Record read when editing starts. Its IDMzda is the key used by the update in OnPotvrdit,
    ''' because the edit fields do not hold the key.
    ''' </summary>
    Private mAktZaznam As Mzda

    ''' <summary>
    ''' Returns False after showing message 110 when the connection is missing or not open, or after
    ''' showing the exception when loading fails. It returns True only after the browse control has
    ''' been started.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyle As Collection

        'nastavenie jazyka formulara (ak nieje nacitane posledne zvolene pouzivatelom)
        [Global].JazykovaVerzia(Me)

        'priznaky pouzite v metode OnShowDetail
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' Checking for Nothing first keeps GetStateConn from being called on a missing connection.
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        Else
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                MessageWDS("110", "", "", "")
                Init = False
                Exit Function
            End If
        End If
        ' Lets pending window messages run before the wait cursor is shown for the load.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor


        'vytvor objekty, nacitaj data z databazy a nastav grid
        mCisM = New MzdaOp()

        mWhereString = Me.WhereString

        Dim strWhere As String = mWhereString

        mCisM.TableName = "dsMzda"
        ' Rows are loaded with the caller's filter and sorted by HodnMzda ascending.
        mCisM.Init(dbConn, False, strWhere, "HodnMzda ASC", False)

        'naplnenie dat davame do osobitneho If-u, kvoli moznosti testovania predchadz.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Init = False
                Exit Function
            End Try

            ' nastav grid, detail a ovladac
            NastavGrid(colstyle)
            NastavDetail()

            'vytvor browse a detail
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyle)
        Else
            MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If

        Init = True
    End Function

#Region " KOMUNIKACIA S BROWSE "

    ''' <summary>
    ''' Runs when the control loads, after Init. It places the grid on the row found by the search
    ''' column and value, and clears the wait cursor set in frmMzda_Load.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' nastavenie grid-u podla vyhladavacieho pola
        netBrowseDetail1.SetLastColWidth()
        [Global].NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmMzda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the three grid column styles in display order: key, value and description. All
    ''' headers come from the translation dictionary.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        colstyles = New Collection

        'sys key
        Dim grColumn As CDataGridAColumn
        grColumn = New CDataGridAColumn()
        grColumn.MappingName = "IDMzda"
        grColumn.HeaderText = GlobalLib.PrelozTextSlovnik("Mzda")
        ' Width 0 keeps the key column out of sight while it is still part of the grid.
        grColumn.Width = 0
        grColumn.NullText = ""
        colstyles.Add(grColumn)

        'pole v Grid-e (zobraz)
        grColumn = New CDataGridAColumn()
        grColumn.MappingName = "HodnMzda"
        grColumn.HeaderText = GlobalLib.PrelozTextSlovnik("Mzda")
        grColumn.Width = 180
        grColumn.NullText = ""
        colstyles.Add(grColumn)

        grColumn = New CDataGridAColumn()
        grColumn.MappingName = "NazovMzda"
        grColumn.HeaderText = GlobalLib.PrelozTextSlovnik("Popis")
        ' The last column's width is set again by SetLastColWidth on load and after each refresh.
        grColumn.Width = 2
        grColumn.NullText = ""
        colstyles.Add(grColumn)

    End Sub

    Private Sub NastavDetail()
        ' nastav Detail
    End Sub

    ''' <summary>
    ''' Runs on a row change. Nothing clears the fields. Otherwise a Mzda object is built from the
    ''' current row and shown. On an empty table oMzda stays Nothing, and VyplnDetail then leaves
    ''' the fields as they are.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim oMzda As Mzda

        If current Is Nothing Then
            ClearDetail()
        Else
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If FrmCreateCisObj(current.row, oMzda, mCisM) = False Then Exit Sub
            End If
            VyplnDetail(oMzda)

            'Vyplň detail z dátovej vrstvy
            '******************************************************************************************

        End If
    End Sub

    ''' <summary>
    ''' Copies the record's three text values into the edit fields. A Nothing record changes
    ''' nothing.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Mzda)
        If Not o Is Nothing Then
            eHodnMzda.tbText = o.HodnMzda
            eNazovMzda.tbText = o.NazovMzda
            ePoznamkaMzda.tbText = o.PoznamkaMzda
        Else

        End If
    End Sub

    ''' <summary>
    ''' A new record needs an open transaction first. Only when it begins is the control told to go
    ''' on and the fields cleared. The wait cursor stays until OnVlozit resets it.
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
    ''' Same as a plain insert, but the fields are not cleared, so the shown record's values become
    ''' the start of the new one.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then pokracuj = True Else Cursor.Current = Cursors.Default : pokracuj = False
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eHodnMzda.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eHodnMzda.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        Me.eHodnMzda.tbText = ""
        Me.eNazovMzda.tbText = ""
        Me.ePoznamkaMzda.tbText = ""
    End Sub

    ''' <summary>
    ''' The Udaje menu is turned off while the fields are editable, and on again when they are
    ''' locked.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        Me.mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then
            ' 1. Enable pre Edit polia
            Me.eHodnMzda.EnableEdit = True
            Me.eNazovMzda.EnableEdit = True
            Me.ePoznamkaMzda.EnableEdit = True
        Else
            ' Disable pre Edit polia
            Me.eHodnMzda.EnableEdit = False
            Me.eNazovMzda.EnableEdit = False
            Me.ePoznamkaMzda.EnableEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on confirm. A blank or spaces-only value is rejected. Otherwise a savepoint is set and
    ''' a new Mzda built from the fields is inserted or updated. On failure the work rolls back to
    ''' the savepoint and the transaction stays open, so the user remains in edit mode. On success
    ''' the work is committed and the grid moves to the saved record.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim objMzda As Mzda
        Dim blnRollBackError As Boolean = False

        If Trim(eHodnMzda.tbText) = "" Then
            MessageWDS("100", Me.lblKod.Text)
            pokracuj = False    'Dalšie spracovanie nie je potrebné (dojde k chybe)
            eHodnMzda.TextBoxFocus()    'Nastaví scrollbox entry na prvý control
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        'Nastav Save Point pred prvou Insert/Update operaciou 
        If FrmMakeTransSavePoint() = False Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Try
            objMzda = New Mzda()
            objMzda.HodnMzda = eHodnMzda.tbText
            objMzda.NazovMzda = eNazovMzda.tbText
            objMzda.PoznamkaMzda = ePoznamkaMzda.tbText

            If novyzaznam = True Then
                ' After the insert, objMzda.IDMzda is the key used to find the new row once the
                ' data is reloaded.
                mCisM.InsertRecord(objMzda, objMzda.IDMzda)    'Zapíš vytvorené objekty do DB -> dorob IDRef do buncky
            Else
                objMzda.IDMzda = mAktZaznam.IDMzda
                mCisM.UpdateRecord(objMzda)
            End If
        Catch ex As CDSException
            ' Adds the label and the entered value to the message so the user sees which record
            ' failed.
            ex.InfoText = Me.lblKod.Text & ": " & objMzda.HodnMzda
            CGlobalFrm.MessageException(ex)
            blnRollBackError = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = Me.lblKod.Text & ": " & objMzda.HodnMzda})
            blnRollBackError = True
        End Try

        ' Only the savepoint is rolled back and mTransNumber is kept, so the user can correct and
        ' confirm again, or cancel to roll back everything.
        If blnRollBackError Then
            FrmTransRollBackToSave()    ' Rollback nastaveny k Save-Pointu
            objMzda = Nothing           'uvolni z pamati
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        Else
            ' If the commit fails, the handler stops without a refresh, and mTransNumber still
            ' holds the open transaction.
            If Not FrmTransCommit() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        ' After the reload the grid is placed on the saved record by its key. Without a record it
        ' goes to the first row.
        If Not objMzda Is Nothing Then
            netBrowseDetail1.FindRow(0, CStr(objMzda.IDMzda), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs on select. It builds the object for the current row, stores it in VybranyObjekt, closes
    ''' the form and then raises OnVybranyZaznam. Closing rolls back any open transaction before the
    ''' event reaches the caller.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim objMzda As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, objMzda, mCisM) = False Then
                Exit Sub
            End If
        End If

        Me.VybranyObjekt = objMzda
        objMzda = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Runs on cancel. It ends the whole transaction. The current row is kept so the reloaded grid
    ''' can return to it by key.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Cursor.Current = Cursors.Default

        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim objMzda As Object

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, objMzda, mCisM) = False Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not objMzda Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(objMzda.IDMzda), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on delete. The grid position is saved first, because the deleted record can no longer
    ''' be found by key afterwards. The user must confirm with message 101. The row's lock count is
    ''' checked inside a new transaction with a savepoint before DeleteRecord runs.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim objMzda As Object
        Dim currGridPosition As Integer = netBrowseDetail1.GetGridPosition

        ' An empty table has nothing to delete, so no message or transaction is started.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, objMzda, mCisM) Then Exit Sub
        Else
            Exit Sub
        End If

        Dim blnRollBackError As Boolean

        'Objekt/Záznam sa priradil do premennej objMzd-> systém sa spýta: "Chceš ho zmazať?"
        If MessageWDS("101") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'Nastav Save Point pred prvou zápisovou operaciou 
            FrmMakeTransSavePoint()

            Try
                ' FrmLockRecordCount returns 0 after message 115, or -1 after an error. Either way
                ' no delete runs and the work is rolled back.
                If FrmLockRecordCount(mCisM.TableName, "IDMzda=" & objMzda.IDMzda) > 0 Then
                    mCisM.DeleteRecord(objMzda)
                    blnRollBackError = False    'Uspech, zapíš do DB
                Else
                    blnRollBackError = True     'Neuspech, RollBack
                End If

            Catch ex As CDSException
                ex.InfoText = Me.lblKod.Text & ": " & objMzda.HodnMzda
                CGlobalFrm.MessageException(ex)
                blnRollBackError = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                blnRollBackError = True
            End Try
        Else
            ' On No, the transaction is never begun, so only the cursor and focus are restored.
            objMzda = Nothing    'uvolni z pamati
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        objMzda = Nothing    'uvolni z pamati

        ' A failure first rolls back to the savepoint and then ends the whole transaction, which
        ' also sets mTransNumber back to -1.
        If blnRollBackError Then
            FrmTransRollBackToSave()    ' Rollback nastaveny k Save-Pointu
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()
        ' The grid returns to the saved row index rather than to a key.
        netBrowseDetail1.SetGridPosition(currGridPosition)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        Me.OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Reloads the data and puts the grid back on the record that was current, by its key, or on
    ''' the first row when the table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim objMzda As Object

        Cursor.Current = Cursors.WaitCursor

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, objMzda, mCisM) = False Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not objMzda Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(objMzda.IDMzda), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape and F5 work only while the control is not in edit mode, so open edits are not lost or
    ''' reloaded. F1 always opens help.
    ''' </summary>
    Private Sub frmMzda_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape AndAlso Not Me.netBrowseDetail1.EnableEdit Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 AndAlso Not Me.netBrowseDetail1.EnableEdit Then
            Me.OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Runs before editing. The current record is built and stored in mAktZaznam, a transaction
    ''' begins and the row is locked. ChangedObject then compares the record with the database: 0
    ''' continues, -1 shows message 111 and reloads but still continues, and -2 shows message 112,
    ''' reloads in place and aborts. For example, a return of 5 matches no case, so pokracuj stays
    ''' True from the lock step and editing goes on.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim objMzda As Mzda
        Dim vysledok As Integer
        Dim chyba As Boolean = False

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, objMzda, mCisM) = False Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        mAktZaznam = objMzda

        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' The key is quoted in this filter, unlike the delete filter.
            If FrmLockRecord("dsMzda", "IDMzda='" & objMzda.IDMzda & "'") Then
                pokracuj = True
            Else
                chyba = True
            End If
        Else
            chyba = True
        End If

        If chyba = True Then    'Transakcie boli rollbacknute -> rollbacknutie transakcie transakcie uz bolo vykonane
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'Vykonaj Changed Object (pouzi optimalistické zamykanie)
        Try
            ' -999 marks an exception, kept apart from the -1 and -2 results.
            vysledok = mCisM.ChangedObject(objMzda)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            vysledok = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            vysledok = -999
        End Try

        ' Reset because the begin and lock steps have already passed. From here only the
        ' ChangedObject result decides.
        chyba = False

        If vysledok <> -999 Then    ' ak nenastala žiadna z chýb spracovaných v CRUD
            Select Case vysledok
                Case 0
                    pokracuj = True
                Case -1
                    MessageWDS("111")
                    MyCisAndControlRefresh()
                    If Not objMzda Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(objMzda.IDMzda), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If

                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    MessageWDS("112")

                    Dim pozicia As Integer = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pozicia)

                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    chyba = True
            End Select
        Else    'Nastala chyba 
            netBrowseDetail1.GridFocus()
            pokracuj = False
            chyba = True
        End If

        Cursor.Current = Cursors.Default

        If chyba Then
            FrmTransRollBack()
            pokracuj = False    'Nutne, lebo ak zlyhala transakcia v BD, a nezresetuje sa priznak pokracuj, snazi sa updatovat edit box
            Exit Sub
        End If

    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovMzda.TextBoxFocus()
    End Sub

#End Region

    ''' <summary>
    ''' While editing, message 102 asks for confirmation, and No cancels the close. Otherwise any
    ''' open transaction is rolled back, which does nothing when none is open, and the data object
    ''' is released.
    ''' </summary>
    Private Sub frmMzda_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If netBrowseDetail1.EnableEdit Then
            If MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()

        mCisM = Nothing
    End Sub

    ''' <summary>
    ''' The control is ready only after it is shown, so the grid gets focus on the first paint only.
    ''' </summary>
    Private Sub frmMzda_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If mPaintPrvyKrat = True Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads mCisM with grid binding suspended, so the control is not updated halfway through the
    ''' reload. Finally resumes binding and resets the cursor even when the reload fails. It returns
    ''' True only on success.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False

        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()

            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

#Region " Wrapper functions "

    ''' <summary>
    ''' Builds a record object from a data row through a late-bound CreateCisObj call on CisOp. Any
    ''' exception is shown and False returned, and NewObj then keeps its earlier value.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        FrmCreateCisObj = False

        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the count from LockRecordCount. A count of 0 also shows message 115, and -1 means an
    ''' exception was shown.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Dim pocet As Long

        Try
            pocet = dbConn.LockRecordCount(TableName, where)

            If pocet = 0 Then
                CMsgText.MessageWDS("115")
            End If
            FrmLockRecordCount = pocet
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the new transaction number for the commit and rollback wrappers.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    ''' <summary>
    ''' When no transaction is open, nothing is called and the function returns its default, False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        ' A successful commit, like a successful rollback, sets mTransNumber to -1.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Ends the whole transaction. A failure leaves mTransNumber unchanged, and with no open
    ''' transaction it returns the default, False.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' A failed TransSave leaves mExistujeSavePoint at its earlier value.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function

    ''' <summary>
    ''' Rolls back only to the savepoint. The transaction stays open and mTransNumber is not
    ''' changed.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' A thrown exception means the lock was not taken, and the caller then rolls back.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            FrmLockRecord = False
        End Try
    End Function

#End Region

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic inside the application help file.
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmMzda.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'tlacova zostava
    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'tlacova zostava
    End Sub

    ''' <summary>
    ''' Passes the menu click to the browse control's copy-insert action.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    ''' <summary>
    ''' Export callback. Only the value, description and note columns are shown, so the IDMzda key
    ''' stays out of the file. The answer is returned through the ByRef Zobrazit.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Select Case Col.ToUpper
            Case "HODNMZDA", "NAZOVMZDA", "POZNAMKAMZDA"
                Zobrazit = True
            Case Else
                Zobrazit = False
        End Select
    End Function

    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports mTableM under the name "Mzdy" and uses the two callbacks below to choose and
        ' rename the columns.
        CGlobalFrm.ExportTableToXLS(Me, "Mzdy", mTableM, 0, 0, New CExportXlsTxt.ColVisibleDelegate(AddressOf ViditelnyStlpec), New CExportXlsTxt.ColNameDelegate(AddressOf NazovStlpca))
    End Sub

    ''' <summary>
    ''' Export callback giving translated headers. For example, "nazovmzda" becomes "NAZOVMZDA"
    ''' after ToUpper and gets the translation of "Popis". Any other name is kept as it is.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "HODNMZDA"
                NewS = GlobalLib.PrelozTextSlovnik("Mzda")
            Case "NAZOVMZDA"
                NewS = GlobalLib.PrelozTextSlovnik("Popis")
            Case "POZNAMKAMZDA"
                NewS = GlobalLib.PrelozTextSlovnik("Poznámka")
            Case Else
                NewS = OldS
        End Select
    End Function

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

End Class
