' Shows a browsable list of records with a code, a name and a note, through the netBrowseDetail1
' control, and lets the user insert, copy, edit, delete, pick, refresh and export them. Init loads
' the data through a ZamZaradenie2Op object and configures the grid. The browse control then
' drives the Before/Potvrdit/Zrusit handlers. Every edit runs inside a database transaction on the
' shared dbConn, and its number is kept in mTransNumber. A Before handler opens the transaction,
' OnPotvrdit commits it, and OnZrusit or closing the form rolls it back. Option Compare Text makes
' string comparisons with = and Select Case case-insensitive.
Option Compare Text

Imports CalriTro

Public Class frmZamZaradenie2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The connection is read from the global library when the form is constructed, so Init only
    ''' has to check that it exists and is open.
    ''' </summary>
    Private dbConn As CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Created in Init and released in the Closing handler; every data, refresh and row-to-object
    ''' call goes through it.
    ''' </summary>
    Private mCisM As ZamZaradenie2Op
    ''' <summary>
    ''' The table loaded in Init; it is bound to the grid and is also the source for both exports.
    ''' </summary>
    Private mTableM As DataTable

    ''' <summary>
    ''' Copied from the public WhereString in Init and used as the load filter.
    ''' </summary>
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String

    Private mAktualneUdaje As Boolean

    ''' <summary>
    ''' Lets the Paint handler move focus to the grid only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' The column and value to search for, given to Init and used after the grid loads to move to
    ''' the matching row; both stay empty when Init gets no arguments.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

#Region " Transakcie "

    ''' <summary>
    ''' -1 means no transaction is open; commit and rollback act only when the value is above -1 and
    ''' set it back to -1 when they succeed.
    ''' </summary>
    Private mTransNumber As Integer = -1
    Private mSavePoint As String = "frmZamZaradenie2"
    ''' <summary>
    ''' Holds the result of TransSave, and FrmTransRollBackToSave does nothing unless it is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

#End Region ' Transakcie

    ''' <summary>
    ''' Passed to netBrowseDetail1.Init, so the caller has to set it before calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod

    ''' <summary>
    ''' Set by OnVybrat to the object built from the chosen row, or Nothing when the table is empty.
    ''' </summary>
    Public VybranyObjekt As Object

    ''' <summary>
    ''' The caller sets this before Init to filter which records are loaded.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Raised after the form closes on a pick, so handlers can read VybranyObjekt.
    ''' </summary>
    Event OnVybranyZaznam()

    ''' <summary>
    ''' Returns False after showing a message when the connection is missing or closed, or when
    ''' loading fails. On success it runs in this order: translate the labels, load the data, build
    ''' the column styles, and then initialise the browse control with the loaded table. The wait
    ''' cursor is left on and is reset by the grid's Load handler.
    ''' </summary>
    Public Overloads Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim whereFilter As String
        Dim orderFilterString As String
        Dim colStyles As Collection

        Init = False

        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Init = False
            Exit Function
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Init = False
            Exit Function
        End If


        ' Lets pending window messages run before the wait cursor is shown.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor


        mCisM = New ZamZaradenie2Op


        mWhereString = WhereString

        whereFilter = mWhereString
        orderFilterString = Nothing
        mCisM.TableName = "dsZamZaradenie2"


        mCisM.Init(dbConn, False, whereFilter, orderFilterString, False)

        ' The connection state is checked again after mCisM.Init, before any data is read.
        If dbConn.GetStateConn = ConnectionState.Open Then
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

            ' NastavGrid creates colStyles through its ByRef parameter, so it has to run before
            ' the browse control is initialised with it.
            NastavGrid(colStyles)
            NastavDetail()
            Me.netBrowseDetail1.EnableMultiSelection = False

            Me.netBrowseDetail1.Init(Me.ModFormulara, mTableM, colStyles)

            ' Only users whose PristPrava is "4" keep the options menu enabled.
            If Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
                Me.mnuMoznosti.Enabled = False
            End If

        Else
            CMsgText.MessageWDS("110")
            Cursor.Current = Cursors.Default
            Init = False
            Exit Function
        End If

        Init = True
    End Function

#Region " Events Formular "

    ''' <summary>
    ''' Runs once the grid exists. It adjusts the last column, jumps to the row where mColSearchName
    ''' equals mSearchValue, and clears the wait cursor that was set during loading.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmZamZaradenie2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
    End Sub

#End Region ' Events Formular

#Region " Nastavenie Gridu "

    ''' <summary>
    ''' Builds two grid columns, code and name, with translated headers and empty text for nulls;
    ''' the note is shown only in the detail fields.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        ' vytvorenie stlpcov DataGridu
        colstyles = New Collection

        Dim oCol As ControlLib.CDataGridAColumn
        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "KodZaradenie2"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
        oCol.Width = 80
        oCol.NullText = ""
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "NazovZaradenie2"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov")
        oCol.Width = 2
        oCol.NullText = ""
        colstyles.Add(oCol)

    End Sub

    Private Sub NastavDetail()


    End Sub

#End Region ' Nastavenie Gridu

    ''' <summary>
    ''' Fills the detail fields from the current grid row. With no current row the fields are
    ''' cleared. When the table is empty or the row cannot be turned into an object, the fields keep
    ''' what they showed before.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim cRow As ZamZaradenie2
        Dim cis As ZamZaradenie2
        Dim GridRow As Object

        If current Is Nothing Then
            ClearDetail()
        Else


            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' The row is read late-bound from the browse control's current object.
                GridRow = current.row
                If Not FrmCreateCisObj(GridRow, cRow, mCisM) Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            cis = cRow
            VyplnDetail(cis)
        End If
    End Sub

    ''' <summary>
    ''' Copies the code, name and note of the object into the three detail fields; Nothing leaves
    ''' them unchanged.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As ZamZaradenie2)
        If o Is Nothing Then
            Exit Sub
        End If

        eKod.tbText = o.KodZaradenie2
        eNazov.tbText = o.NazovZaradenie2
        ePoznamka.tbText = o.PoznamkaZaradenie2

    End Sub

#Region " Vkladanie, Korekcia, Vymazanie, Zrusenie, Potvrdenie "

    ' ********************************** V K L A D A N I E ******************************

    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        ' A new record needs an open transaction before editing starts, and setting pokracuj to
        ' False stops the browse control from entering insert mode. The fields are cleared here,
        ' while the copy variant below keeps them as a template.
        Cursor.Current = Cursors.WaitCursor

        If Me.FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Same as a plain insert, but the detail fields keep the current record's values so the new
    ''' record starts as a copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou

        Cursor.Current = Cursors.WaitCursor

        If Me.FrmTransBegin() Then
            pokracuj = True
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    ''' <summary>
    ''' Once in insert mode, focus goes to the code field, which is editable only for new records.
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
    ''' Runs when detail editing is switched on or off. The data menu is disabled while editing. The
    ''' code is editable only for a new record, because the existing code identifies the row for
    ''' locking and for FindRow.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail

        mnuUdaje.Enabled = Not enabledetail

        If enabledetail Then

            If netBrowseDetail1.NovyZaznam Then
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
    ''' Checks that code and name are not blank. It then saves the fields inside the open
    ''' transaction and commits. On a save error it rolls back only to the savepoint, so the
    ''' transaction from the Before handler stays open and the user can correct the fields and
    ''' confirm again, or cancel. After a commit it reloads the data and selects the saved code.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim zam As ZamZaradenie2
        Dim Err As Boolean = False


        ' Trim makes a value of only spaces count as blank, and message 100 names the missing
        ' field by its label.
        If Trim(eKod.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            pokracuj = False
            eKod.TextBoxFocus()
            Exit Sub
        End If

        If Trim(eNazov.tbText) = "" Then
            CMsgText.MessageWDS("100", lblNazov.Text)
            pokracuj = False
            eNazov.TextBoxFocus()
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor

        zam = New ZamZaradenie2

        zam.KodZaradenie2 = eKod.tbText
        zam.NazovZaradenie2 = eNazov.tbText
        zam.PoznamkaZaradenie2 = ePoznamka.tbText

        '    #Region " Transakcie "
        If Me.FrmMakeTransSavePoint() Then
            'OK save point urobeny alebo neexistuje predchadzajuci
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Err = False

        Try
            If novyzaznam Then
                mCisM.InsertRecord(zam)
            Else
                mCisM.UpdateRecord(zam)
            End If
        Catch ex As CDSException
            ex.InfoText = Me.lblKod.Text & ": " & zam.KodZaradenie2
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            ' A non-CDS exception is wrapped so the same message routine can show it together with
            ' the code that failed.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = Me.lblKod.Text & ": " & zam.KodZaradenie2})
            Err = True
        End Try

        If Err Then
            Me.FrmTransRollBackToSave()

            zam = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' If the commit fails, pokracuj stays False and the browse control stays in edit mode.
        If Not Me.FrmTransCommit() Then
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        '    #End Region ' Transakcie

        Me.MyCisAndControlRefresh()

        If Not zam Is Nothing Then
            ' Column 0 holds the code; it is trimmed to match the value as the grid shows it.
            Me.netBrowseDetail1.FindRow(0, Trim(zam.KodZaradenie2))
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the object for the current row and stores it in VybranyObjekt. It then closes the
    ''' form, which runs the Closing handler and rolls back any open transaction, and only then
    ''' raises OnVybranyZaznam. With an empty table, VybranyObjekt becomes Nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim cRow As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                Exit Sub
            End If
        End If

        VybranyObjekt = cRow
        cRow = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Cancels an insert or edit by rolling back its transaction, then reloads the data and returns
    ''' to the row with the same code, or to the first row. When no transaction is open
    ''' FrmTransRollBack returns False, so the handler exits at that point without reloading.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit

        Cursor.Current = Cursors.Default

        ' zrus bude udaj bez zmeneny
#Region " Transakcie "

        If Me.FrmTransRollBack() Then
        Else
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

#End Region ' Transakcie

        Dim cRow As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        Me.MyCisAndControlRefresh()

        If Not cRow Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, Trim(cRow.KodZaradenie2))
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If


        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks for confirmation with message 101 and deletes the current row in its own transaction,
    ''' but only if the lock count query finds the row. On success it commits. On an error it rolls
    ''' back to the savepoint and then the whole transaction. In both cases it reloads the data and
    ''' returns to the same grid index, which then points at the next row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim Err As Boolean = False
        Dim cRow As Object
        Dim Pozicia As Integer

        Pozicia = Me.netBrowseDetail1.GetGridPosition()

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
            Application.DoEvents()

            Cursor.Current = Cursors.WaitCursor

            If Me.FrmTransBegin() Then
                'OK transakcia bola zacata, moze sa robit povolenymi operaciami
            Else
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            FrmMakeTransSavePoint()

            Err = False

            Try
                ' Single quotes in the code are doubled for the SQL literal, so a code O'B becomes
                ' KodZaradenie2='O''B'. A count of 0 or -1 from FrmLockRecordCount counts as a
                ' failure.
                If (Me.FrmLockRecordCount(mCisM.TableName, "KodZaradenie2='" & Replace(cRow.KodZaradenie2, "'", "''") & "'") > 0) Then

                    mCisM.DeleteRecord(cRow)
                Else
                    Err = True
                End If

            Catch ex As CDSException
                ex.InfoText = Me.lblKod.Text & ": " & cRow.KodZaradenie2
                CGlobalFrm.MessageException(ex)
                Err = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                Err = True
            End Try

        Else 'ak som chcel vymazat ale uzivatel to zrusil
            ' If the user declines, nothing has been opened yet, so only the cursor and focus are
            ' restored.
            cRow = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()

            Exit Sub
        End If

        cRow = Nothing

        If Err Then
            Me.FrmTransRollBackToSave()
            Me.FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        'Refresh UD a Browse
        Me.MyCisAndControlRefresh() 'Refresh DataSet

        Me.netBrowseDetail1.SetGridPosition(Pozicia)

        Me.netBrowseDetail1.GridFocus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        Me.OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Shared by the toolbar, the menu and F5. It remembers the code of the current row, reloads
    ''' the data, and moves back to that code, or to the first row when the table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor

        Dim cRow As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        Me.MyCisAndControlRefresh()

        If Not cRow Is Nothing Then
            Me.netBrowseDetail1.FindRow(0, Trim(cRow.KodZaradenie2))
        Else
            Me.netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Escape closes the form only when no record is being edited. F5 reloads the data and F1 opens
    ''' the help topic.
    ''' </summary>
    Private Sub frmZamZaradenie2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If

    End Sub

    ''' <summary>
    ''' Before an edit it opens a transaction and locks the row by its code. It then asks mCisM
    ''' whether the row changed since it was loaded. If the row was changed by another user, the
    ''' data is reloaded and the edit continues on the fresh row under the same lock. If the row was
    ''' deleted or the check failed, the transaction is rolled back and the edit is refused.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim cRow As ZamZaradenie2
        Dim LockValue As Integer
        Dim Err As Boolean = False

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        '    #Region " Transakcie "

        If Me.FrmTransBegin() Then
            'OK transakcia bola zacata, moze sa robit povolenymi operaciami
            If Me.FrmLockRecord("dszamZaradenie2", "KodZaradenie2='" & Replace(cRow.KodZaradenie2, "'", "''") & "'") Then
                'OK zaznam lockovany a moze sa opravovat
                pokracuj = True
            Else
                Err = True
            End If
        Else
            Err = True
        End If

        If Err Then

            Me.FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Err = False

        '    #End Region '    Transakcie

        ' 0 unchanged, -1 changed by another user, -2 deleted by another user, -999 the check failed
        Try
            ' Only CDSException is caught here, which maps it to -999.
            LockValue = mCisM.ChangedObject(cRow)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            LockValue = -999
        End Try

        If LockValue = -999 Then
            netBrowseDetail1.GridFocus()
            pokracuj = False
            Err = True
        Else

            Select Case LockValue

                Case 0
                    pokracuj = True
                Case -1
                    CMsgText.MessageWDS("111") 'zaznam je zmeneny inym pouzivatelom
                    Me.MyCisAndControlRefresh()

                    If Not cRow Is Nothing Then
                        Me.netBrowseDetail1.FindRow(0, Trim(cRow.KodZaradenie2))
                    Else
                        Me.netBrowseDetail1.SetGridPosition(0)
                    End If

                    netBrowseDetail1.GridFocus()

                    pokracuj = True
                ' The row no longer exists, so the grid goes back to the same index instead of
                ' looking for its code.
                Case -2
                    CMsgText.MessageWDS("112") 'zaznam je zmazany inym pouzivatelom
                    Dim Pozicia As Integer
                    Pozicia = Me.netBrowseDetail1.GetGridPosition()
                    Me.MyCisAndControlRefresh()
                    Me.netBrowseDetail1.SetGridPosition(Pozicia)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    Err = True
            End Select
        End If

        Cursor.Current = Cursors.Default

        If Err Then
            Me.FrmTransRollBack()
            pokracuj = False
        End If


    End Sub

    ''' <summary>
    ''' For an existing record the code is read-only, so focus starts at the name.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazov.TextBoxFocus()
    End Sub

#End Region ' Vkladanie, Korekcia, Vymazanie, Zrusenie, Potvrdenie

#Region " Dispose a Closing "

    ''' <summary>
    ''' While editing, message 102 asks for confirmation and the answer No cancels the close.
    ''' Otherwise any open transaction is rolled back, which does nothing when none is open, and the
    ''' data object is released.
    ''' </summary>
    Private Sub frmZamZaradenie2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Me.FrmTransRollBack()

        mCisM = Nothing
    End Sub

#End Region ' Dispose a Closing

    ''' <summary>
    ''' Focus goes to the grid only once, on the first paint after the form is shown.
    ''' </summary>
    Private Sub frmZamZaradenie2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

#Region "Refresh DataSetu "

    ''' <summary>
    ''' Reloads the data through mCisM while grid binding is suspended. Finally resumes binding and
    ''' resets the cursor even if the reload throws. It returns False on failure after showing the
    ''' message, and callers continue either way.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            Me.mCisM.Refresh()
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

#End Region ' Refresh DataSetu

#Region " Helping Funcions "

    ''' <summary>
    ''' Calls CreateCisObj late-bound on the given operations object and returns the result through
    ''' NewObj. Any exception is shown and reported as False, so callers simply exit. Callers pass
    ''' typed variables, which VB copies back after the call.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object,
                                     ByRef NewObj As Object,
                                     ByVal CisOp As Object) As Boolean

        'vrati objekt o

        Try
            NewObj = CisOp.CreateCisObj(o)

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns the count from dbConn.LockRecordCount for the table and filter. A count of 0 shows
    ''' message 115, and -1 means the call threw; the delete handler proceeds only on a positive
    ''' count.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long

        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)
            If FrmLockRecordCount = 0 Then
                CMsgText.MessageWDS("115")
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try

    End Function

#End Region ' Helping Funcions

#Region " Transactions "

    ''' <summary>
    ''' Stores the number returned by TransBegin so that commit and rollback can refer to this
    ''' transaction.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean

        'zacne transakciu
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when an open transaction was committed. With no open transaction it
    ''' returns False. When the commit throws, mTransNumber keeps its value, so a later rollback can
    ''' still end the transaction.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean

        'commitne transakciu
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try

        End If

    End Function

    ''' <summary>
    ''' Same contract as FrmTransCommit, but the open transaction is rolled back.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean

        'rollbackne transakciu
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True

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
    ''' Returns True whenever TransSave does not throw; whether a savepoint really exists is kept
    ''' separately in mExistujeSavePoint.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean

        'urobi savepoint v transakcii
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rolls back to the named savepoint without ending the transaction. It does nothing and
    ''' returns False when mExistujeSavePoint is False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        'spravi rollback na savepoint
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True


            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try

        End If

    End Function

#End Region ' Transactions

#Region " Lock "

    ''' <summary>
    ''' Returns True when LockRecord does not throw; a failure is shown and returned as False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean

        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return False
        End Try

    End Function

#End Region ' Lock

#Region " Toolbar & Menu "

    ''' <summary>
    ''' Opens the same help topic as F1.
    ''' </summary>
    Private Sub mnuPomoc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()

        Help.ShowHelp(Me, Global.NorleRo.Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamZaradenie2.htm")

    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Starts a copy-insert through the browse control, as its own copy button does.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click

        ' Exports the loaded table, and NazovStlpca is passed as the callback that renames the
        ' column headers.
        CGlobalFrm.ExportTableToXLS(Me, "zamZaradenie2e", mTableM,,, , AddressOf NazovStlpca,)

    End Sub

    ''' <summary>
    ''' Sets NewS to the translated header for a known column name and to the name unchanged for any
    ''' other. Option Compare Text makes Select Case ignore case, so the uppercased name still
    ''' matches, for example KODZARADENIE2 matches "KodZaradenie2".
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String

        Select Case OldS.ToUpper()
            Case "KodZaradenie2"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "NazovZaradenie2"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov")
            Case "PoznamkaZaradenie2"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Poznámka")
            Case Else
                NewS = OldS
        End Select
    End Function


    Private Sub mnuExpTxt_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Exports the loaded table as text under the data object's table name.
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)

    End Sub

    ''' <summary>
    ''' Menu refresh uses the same reload-and-reposition path as F5.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        Me.OnObnovitNetBrowseDetail()
    End Sub


#End Region ' Toolbar & Menu
End Class
