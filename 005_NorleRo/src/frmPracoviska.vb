' Lists workplace records (ID, code, name) in a browse/detail grid loaded through a PracoviskoOp,
' and lets the user add, copy, edit, delete, export, import and pick them. The caller sets
' ModFormulara, WhereString and MultiVyber and then calls Init, which checks the shared
' connection, loads the filtered list, builds the columns and hands the table to netBrowseDetail1,
' whose events then drive the rest. Each change runs in a database transaction whose handle is
' kept in mTransNumber: it is begun before an insert, copy or edit (an edit also locks the row),
' committed on confirm, and rolled back on cancel, on a failed delete or when the form closes. A
' named savepoint lets a failed write be undone while the transaction stays open. After a write or
' cancel the list is reloaded and the grid is moved back to the record's ID; in selection mode the
' chosen record goes to VybranyObjekt and OnVybranyZaznam is raised.
Option Compare Text

Imports ControlLib.netBrowseDet
Imports CalriTro

Public Class frmPracoviska

    ''' <summary>
    ''' Raised after VybranyObjekt is set; in multi-selection it fires once per selected row, so a
    ''' handler must read VybranyObjekt on each raise.
    ''' </summary>
    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Read by Init, so it must be set before Init is called; it is passed to the grid control and
    ''' tested against modZobraz to disable the copy and import menus.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    ''' <summary>
    ''' Integer copy of ModFormulara so Init can mask it with And.
    ''' </summary>
    Private mModFormulara As Integer
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Copied into mWhereString by Init; changing it afterwards does not affect reloads, which read
    ''' mWhereString.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' When True the grid allows several selected rows, and OnVybrat raises OnVybranyZaznam once
    ''' for each of them.
    ''' </summary>
    Public MultiVyber As Boolean = False

    'DB premenne
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.PracoviskoOp
    ''' <summary>
    ''' The table bound to the grid, and the one the Excel export writes out.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean

    ''' <summary>
    ''' Lets the Paint handler focus the grid on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Search column and value come from Init and are used once, when the grid control loads; they
    ''' stay Nothing when Init gets no column name.
    ''' </summary>
    Private mColSearchName As String

    Private mSearchValue As String

    'Transakcne spracovanie
    Private mTransNumber As Integer = -1 ' cislo transakcie
    Private mSavePoint As String = "frmPracoviska" 'nazov save pointu - jednoznacny nazov formularu bez CAPSu
    ''' <summary>
    ''' Holds TransSave's result and is checked before any rollback to the savepoint.
    ''' </summary>
    Private mExistujeSavePoint As Boolean


    ''' <summary>
    ''' ID of the record shown in the detail; OnPotvrdit copies it into the object on update, and
    ''' ClearDetail sets it to 0.
    ''' </summary>
    Private mIDPrac As Integer

    ''' <summary>
    ''' Returns False after a message when the connection is missing or closed or the first load
    ''' throws; in those cases the grid is never initialised.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colstyles As Collection
        'Nastavenie jayzka

        Main.Global.JazykovaVerzia(Me)

        mModFormulara = CInt(Me.ModFormulara)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' The Nothing check comes first so a missing connection is never asked for its state.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New CalriTro.PracoviskoOp

        'nastavenie cisovnika

        mWhereString = WhereString
        mCisM.TableName = "dsPracovisko"
        ' Gives the helper the connection, filter and default order; the statement actually loaded
        ' comes from SQLZoznam.
        mCisM.Init(dbConn, False, mWhereString, "KodPrac ASC", False)

        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData(SQLZoznam())
                mTableM = mCisM.cisDataTable
            Catch exdb As CDSException
                ' The cursor is reset on every failure exit so it does not stay on wait.
                CGlobalFrm.MessageException(exdb)
                Cursor.Current = Cursors.Default

                Return False

            Catch ex As Exception

                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))

                Cursor.Current = Cursors.Default
                Return False
            End Try
            If Me.ModFormulara = ControlLib.eBrowseDetailMod.modZobraz Then
                Me.mnuNovyKopiou.Enabled = False
                Me.mnuImport.Enabled = False
            End If

            ' The masked test is true whenever every bit of modZobraz is set in the mode, so modes
            ' combining it with other flags also lose the copy and import menus.
            If (mModFormulara And ControlLib.eBrowseDetailMod.modZobraz) = ControlLib.eBrowseDetailMod.modZobraz Then
                Me.mnuNovyKopiou.Enabled = False
                Me.mnuImport.Enabled = False
            End If

            If mModFormulara = ControlLib.eBrowseDetailMod.modZobraz Then
                Me.mnuNovyKopiou.Enabled = False
                Me.mnuImport.Enabled = False
            End If

            ' NastavGrid creates colstyles through its ByRef parameter; before this call it is
            ' Nothing.
            NastavGrid(colstyles)
            Me.netBrowseDetail1.ButtonText(ControlLib.netBrowseDet.eButtons.btnVlozit, Main.GlobalLib.PrelozTextSlovnik("Nové", ""))

            Me.netBrowseDetail1.EnableMultiSelection = Me.MultiVyber

            ' From here on the grid's events call the handlers below.
            netBrowseDetail1.Init(Me.ModFormulara, Me.mTableM, colstyles)

        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Clears the wait cursor that frmPracoviska_Load set, after the grid has been positioned using
    ''' the search column and value from Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        Me.netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPracoviska_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources, so this form shows the main window's icon.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds the columns in display order: ID, code, name; every header except ID goes through the
    ''' translation dictionary.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim oCol As ControlLib.CDataGridAColumn

        colstyles = New Collection

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "IDPrac"
            .HeaderText = "ID"
            .Width = 40
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "KodPrac"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód pracoviska", "")
            .Width = 150
            .NullText = ""
        End With
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        With oCol
            .MappingName = "NazovPrac"
            .HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(oCol)

    End Sub

    ''' <summary>
    ''' With rows present, the current grid row is turned into a Pracovisko; if that fails the
    ''' detail is left untouched. With zero rows o stays Nothing and VyplnDetail changes nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim o As Pracovisko
        If Not current Is Nothing Then
            If Me.mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(current.row, o, mCisM) Then Exit Sub
            End If
            VyplnDetail(o)
        Else
            ClearDetail()
        End If
    End Sub

    ''' <summary>
    ''' Also stores the ID in mIDPrac, which OnPotvrdit needs for an update.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Pracovisko)
        If Not o Is Nothing Then
            mIDPrac = o.IDPrac
            eKodPrac.tbText = o.KodPrac
            eNazovPrac.tbText = o.NazovPrac
        End If
    End Sub

    ''' <summary>
    ''' Opens the transaction the new record will be written in; pokracuj False keeps the grid out
    ''' of insert mode. The detail is cleared so the new record starts empty.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Dim trans As Boolean

        Cursor.Current = Cursors.WaitCursor

        trans = FrmTransBegin()
        If trans Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Like OnBeforeVlozit, but the detail fields are not cleared, so the new record starts as a
    ''' copy of the current one.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        Dim trans As Boolean

        Cursor.Current = Cursors.WaitCursor

        trans = FrmTransBegin()
        If trans Then
            pokracuj = True
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKodPrac.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKodPrac.TextBoxFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ClearDetail()
        mIDPrac = 0
        eKodPrac.tbText = ""
        eNazovPrac.tbText = ""
    End Sub

    ''' <summary>
    ''' mnuUdaje and mnuMoznosti are enabled exactly when the detail is not editable, and the two
    ''' fields are editable exactly when it is.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        mnuMoznosti.Enabled = Not enabledetail

        If enabledetail Then
            eKodPrac.EnableEdit = True
            eNazovPrac.EnableEdit = True

        Else
            eKodPrac.EnableEdit = False
            eNazovPrac.EnableEdit = False

        End If
    End Sub

    ''' <summary>
    ''' Validates both fields, sets a savepoint, writes, then commits. A failed write rolls back
    ''' only to the savepoint and returns pokracuj False, so the transaction stays open and the user
    ''' can correct the fields and confirm again.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim cis As Pracovisko
        Dim chyba As Boolean
        Dim idpr As Integer

        ' Blank or whitespace-only values raise message 100 with the field's label, and focus goes
        ' back to that field.
        If Trim(eKodPrac.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text, "", "")
            pokracuj = False
            eKodPrac.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazovPrac.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text, "", "")
            pokracuj = False
            eNazovPrac.TextBoxFocus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        cis = New CalriTro.Pracovisko
        ' For a new record IDPrac is not set here; after the insert it is taken from idpr.
        If Not Me.netBrowseDetail1.NovyZaznam Then
            cis.IDPrac = mIDPrac
        End If
        cis.KodPrac = eKodPrac.tbText
        cis.NazovPrac = eNazovPrac.tbText

        ' The savepoint sits inside the transaction opened by OnBeforeVlozit, OnBeforeVlozitKopiou
        ' or OnBeforeOpravit.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If
        chyba = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(cis, idpr)
                cis.IDPrac = idpr
            Else
                mCisM.UpdateRecord(cis)
            End If
        Catch exdb As CDSException
            ' The record's code is attached to the error so the message names the failing record.
            exdb.InfoText = lblKod.Text & ": " & cis.KodPrac
            CGlobalFrm.MessageException(exdb)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & cis.KodPrac})
            chyba = True
        End Try

        If chyba Then
            FrmTransRollBackToSave()
            cis = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' With no open transaction (mTransNumber -1) FrmTransCommit returns False, so this path
        ' also ends with pokracuj False.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        MyCisAndControlRefresh()
        If Not cis Is Nothing Then
            ' Moves the grid back to the saved record by its ID; Trim turns the integer ID into
            ' text, e.g. 12 becomes "12".
            Me.netBrowseDetail1.FindRow(0, Trim(cis.IDPrac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' In single selection the current row becomes VybranyObjekt, the form closes, and only then is
    ''' the event raised, so handlers can still read VybranyObjekt. With zero rows VybranyObjekt
    ''' becomes Nothing and the event still fires.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim lbl

        Dim row As Object

        If Me.netBrowseDetail1.EnableMultiSelection = False Then
            If mCisM.cisDataTable.Rows.Count > 0 Then
                If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, lbl, mCisM) Then Exit Sub
            End If
            Me.VybranyObjekt = lbl
            lbl = Nothing

            Me.Close()
            RaiseEvent OnVybranyZaznam()
        Else
            If Not Me.netBrowseDetail1.SelectedRows Is Nothing Then
                If Me.netBrowseDetail1.SelectedRows.Count > 0 Then

                    ' Each selected row is raised separately; a row that fails to convert is
                    ' skipped and the loop goes on.
                    For Each row In Me.netBrowseDetail1.SelectedRows
                        If FrmCreateCisObj(row, lbl, mCisM) Then
                            Me.VybranyObjekt = lbl
                            RaiseEvent OnVybranyZaznam()
                        End If
                    Next
                Else
                    ' With no rows selected the current row is used, as in single selection.
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, lbl, mCisM) Then Exit Sub
                    End If
                    Me.VybranyObjekt = lbl
                    RaiseEvent OnVybranyZaznam()
                    lbl = Nothing
                End If
            Else
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, lbl, mCisM) Then Exit Sub
                End If
                Me.VybranyObjekt = lbl
                RaiseEvent OnVybranyZaznam()
                lbl = Nothing
            End If
            ' In multi-selection the form closes only after all events have been raised.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rolls back the whole transaction, which ends the pending insert or edit. If no transaction
    ''' is open, FrmTransRollBack returns False and nothing is reloaded. Otherwise the current row's
    ''' ID is remembered, the list reloaded, and that row found again, or row 0 when the table was
    ''' empty.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        Dim r
        Cursor.Current = Cursors.Default


        If Not FrmTransRollBack() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, r, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not r Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(r.IDPrac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim obj As Object
        Dim r As Boolean
        ' The position is kept by index because the deleted row's ID cannot be found after the
        ' reload.
        Dim gridpos As Integer = netBrowseDetail1.GetGridPosition

        ' Nothing is deleted on an empty table or a failed conversion; the delete also needs a Yes
        ' to message 101.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, obj, mCisM) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            FrmMakeTransSavePoint()

            Try
                mCisM.DeleteRecord(obj)
                r = False
            Catch exdb As CDSException
                exdb.InfoText = lblKod.Text & ": " & obj.KodPrac
                CGlobalFrm.MessageException(exdb)
                r = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                r = True
            End Try

        Else
            obj = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        obj = Nothing

        ' On failure the savepoint rollback and then the full rollback both run, so none of the
        ' delete survives; on success the transaction is committed.
        If r Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()

        netBrowseDetail1.SetGridPosition(gridpos)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Remembers the current row's ID, reloads, and finds it again, or goes to row 0 when the table
    ''' was empty; used by the refresh button and F5.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim r

        Cursor.Current = Cursors.WaitCursor

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, r, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()
        If Not r Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(r.IDPrac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Escape closes the form only outside edit mode; F5 reloads as the refresh button does, and F1
    ''' opens help.
    ''' </summary>
    Private Sub frmPracoviska_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not Me.netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Opens a transaction and locks the current row before editing; that transaction stays open
    ''' while the user edits and ends with the commit in OnPotvrdit or with a rollback in OnZrusit
    ''' or on closing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim cis As Pracovisko
        Dim chyba As Boolean
        Dim LockValue As Integer

        chyba = False
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, cis, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' The lock condition is built from the ID, e.g. ID 12 gives "IDPrac=12" on
            ' dsPracovisko.
            If FrmLockRecord("dsPracovisko", "IDPrac=" & cis.IDPrac) Then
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
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            ' -999 marks a failed call; it lies outside the results handled below.
            LockValue = mCisM.ChangedObject(cis)
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            LockValue = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            LockValue = -999
        End Try
        chyba = False
        If LockValue <> -999 Then
            ' 0 continues; -1 reloads, finds the row by ID and still continues; -2 reloads keeping
            ' the grid index, cancels and rolls back. Any other value matches no Case and leaves
            ' pokracuj True from the lock step, so editing goes ahead as with 0.
            Select Case LockValue
                Case 0
                    pokracuj = True
                Case -1
                    'objekt bol zmeneny, ale zaznam sa nenasiel
                    CMsgText.MessageWDS("111", "", "", "")
                    MyCisAndControlRefresh()
                    If Not cis Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(cis.IDPrac), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()

                    pokracuj = True
                Case -2
                    'objekt bol zmeneny aj inym pouzivatelom
                    CMsgText.MessageWDS("112", "", "", "")
                    Dim ppos As Integer = netBrowseDetail1.GetGridPosition
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(ppos)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    chyba = True
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            chyba = True
        End If
        Cursor.Current = Cursors.Default

        If chyba Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazovPrac.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' Closing while editing asks message 102, and No cancels the close; otherwise any open
    ''' transaction is rolled back before the form goes.
    ''' </summary>
    Private Sub frmPracoviska_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        FrmTransRollBack()
        mCisM = Nothing

    End Sub

    Private Sub frmPracoviska_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Me.mPaintPrvyKrat = True Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' The list's statement: PracoviskoOp.SQLop adds KodNazov, which its CreateCisObj reads, with
    ''' the form's filter and order by KodPrac.
    ''' </summary>
    Private Function SQLZoznam() As String
        ' A Nothing filter compares equal to "" in VB, so no WHERE is added; e.g. "IDPrac > 5"
        ' gives SQLop & " WHERE IDPrac > 5 ORDER BY KodPrac ASC".
        Dim sql As String = mCisM.SQLop
        If mWhereString <> "" Then sql = sql & " WHERE " & mWhereString
        Return sql & " ORDER BY KodPrac ASC"
    End Function

    ''' <summary>
    ''' Binding is suspended around the reload and always resumed in Finally, even when the load
    ''' throws; the cursor is reset there too. Callers ignore the Boolean result.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(SQLZoznam())
            netBrowseDetail1.SetLastColWidth()
            Return True
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function


    ''' <summary>
    ''' CreateCisObj is called late-bound on CisOp, so any object with that method works. On failure
    ''' NewObj is left unchanged and False is returned after the message.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' mTransNumber is the handle later passed to commit and rollback. Both set it to -1 to
    ''' mean no open transaction.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With no open transaction it does nothing and returns False. On success it resets
    ''' mTransNumber, so a later rollback does nothing; on failure the handle stays set.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                Return True
            Catch exdb As CDSException
                CGlobalFrm.MessageException(exdb)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same guard as commit; the Closing handler relies on it to end a transaction left open, and
    ''' it is harmless when none is.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch exdb As CDSException
                CGlobalFrm.MessageException(exdb)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Each call reuses the fixed name in mSavePoint, so a new savepoint takes the place of the
    ''' earlier one of the same name.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return True
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs only when a savepoint was reported created; the transaction itself stays open and
    ''' mTransNumber is unchanged.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return True
            Catch exdb As CDSException
                CGlobalFrm.MessageException(exdb)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' False makes OnBeforeOpravit roll back and cancel the edit; errors are reported with "-FLR"
    ''' as their source.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch exdb As CDSException
            CGlobalFrm.MessageException(exdb)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try
    End Function

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic in the application's help file.
        Help.ShowHelp(Me, NorleRo.Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmPracoviska.htm")
    End Sub

    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' NazovStlpca is passed as the callback that renames the exported column headers.
        CGlobalFrm.ExportTableToXLS(Me, "Pracovisko", mTableM, 0, 0, Nothing, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Under Option Compare Text the Case labels match without regard to case, so the upper-cased
    ''' "KODPRAC" still matches "KodPrac". The header goes out through NewS; other columns such as
    ''' IDPrac keep their name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "KodPrac"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Kód pracoviska", "")
            Case "NazovPrac"
                NewS = Main.GlobalLib.PrelozTextSlovnik("Názov", "")
            Case Else
                NewS = OldS
        End Select

    End Function

    ''' <summary>
    ''' Reloads and goes to the first row only when the import dialog reports Chyba False.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim frmimp As frmPracoviskaImport

        frmimp = New frmPracoviskaImport
        frmimp.ShowDialog(Me)
        If Not frmimp.Chyba Then
            Cursor.Current = Cursors.WaitCursor
            MyCisAndControlRefresh()
            Me.netBrowseDetail1.SetGridPosition(0)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDet()
    End Sub

    ''' <summary>
    ''' Same steps as OnObnovitNetBrowseDetail, but the wait cursor is not set first.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDet()
        Dim r

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(Me.netBrowseDetail1.CurrentObject.Row, r, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If Not r Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(r.IDPrac), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default

    End Sub
End Class
