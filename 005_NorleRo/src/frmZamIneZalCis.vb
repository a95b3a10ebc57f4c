' Shows one code table, loaded through ZamIneZalCisOp, as a grid with a detail panel. Init loads
' the rows filtered by WhereString and sorted by ZamIneZalPor, then hands them to
' netBrowseDetail1. That control's events drive showing, inserting, copying, editing, deleting,
' refreshing and picking a row. Each write runs inside a database transaction tracked in
' mTransNumber: insert and copy open one, edit opens one and locks the row by its code, and delete
' opens, locks and ends its own. Cancel, a failed edit start and closing the form roll the open
' transaction back. Option Compare Text makes the file's string comparisons and Select Case labels
' ignore letter case.
Option Compare Text

Imports CalriTro

''' <summary>
''' Tabs of the employee personnel card (dsZamIneZalCis) that frmZamEvidKarta shows in their order:
''' browse, insert, edit, delete and export; also the picker of frmZamIneGriCis.
''' </summary>
Public Class frmZamIneZalCis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The shared connection is read once when the form is built. Every load, lock and transaction
    ''' call in the form goes through this one object.
    ''' </summary>
    Private dbConn As CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Holds the loaded table (cisDataTable), builds row objects from grid rows and performs the
    ''' insert, update, delete and refresh calls.
    ''' </summary>
    Private mCisM As ZamIneZalCisOp
    ''' <summary>
    ''' The same DataTable given to the grid in Init and exported by mnuExpExcel_Click.
    ''' </summary>
    Private mTableM As DataTable

    ''' <summary>
    ''' A copy of the public WhereString taken when Init runs, so later changes to WhereString do
    ''' not affect this load.
    ''' </summary>
    Private mWhereString As String
    ''' <summary>
    ''' Cleared on the first paint so the grid gets focus only once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Kept from Init's arguments for netBrowseDetail1_Load, which places the grid on the row whose
    ''' column holds the value; both stay Nothing when no column was given.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

#Region " Transakcie "

    ''' <summary>
    ''' A value of -1 means no transaction is open. FrmTransCommit and FrmTransRollBack test for it
    ''' and reset it after success.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' The one savepoint name used by both FrmMakeTransSavePoint and FrmTransRollBackToSave.
    ''' </summary>
    Private mSavePoint As String = "frmZamIneZalCis"
    ''' <summary>
    ''' Set from TransSave's result. When it is False, FrmTransRollBackToSave does nothing.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

#End Region ' Transakcie

    ''' <summary>
    ''' The caller must set this before Init, which passes it on to netBrowseDetail1.Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod

    ''' <summary>
    ''' Filled by netBrowseDetail1_OnVybrat with the picked row object, or Nothing when the table is
    ''' empty.
    ''' </summary>
    Public VybranyObjekt As Object

    ''' <summary>
    ''' Read only inside Init, so it must be set before Init is called.
    ''' </summary>
    Public WhereString As String
    Public OrderString As String
    ''' <summary>
    ''' Raised after a row is picked and the form is closed.
    ''' </summary>
    Event OnVybranyZaznam()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns True only when the connection is open, the load succeeded and the grid was set up.
    ''' Each failure shows a message, restores the cursor and returns False. For example,
    ''' Init("ZamIneZalKod", "A1") stores both values so the grid later opens on row A1.
    ''' </summary>
    Public Overloads Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colStyles As Collection

        Init = False

        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' OrElse stops GetStateConn from being called on a missing connection.
        If dbConn Is Nothing OrElse dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Exit Function
        End If

        ' Pending window messages are handled before the wait cursor is set and the load begins.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New ZamIneZalCisOp
        mCisM.TableName = "dsZamIneZalCis"
        mWhereString = WhereString

        ' The rows are loaded filtered by the caller's WhereString and ordered by ZamIneZalPor
        ' ascending.
        mCisM.Init(dbConn, False, mWhereString, "ZamIneZalPor ASC", False)

        Try
            mCisM.LoadData()
            ' The table reference is taken only after LoadData succeeds; any failure exits before
            ' the grid is set up.
            mTableM = mCisM.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            Exit Function
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
            Cursor.Current = Cursors.Default
            Exit Function
        End Try

        ' colStyles is Nothing until NastavGrid fills it through ByRef, so this call must come
        ' before netBrowseDetail1.Init.
        NastavGrid(colStyles)
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.Init(Me.ModFormulara, mTableM, colStyles)

        ' Only access level "4" keeps the Možnosti menu.
        If Global.NorleRo.Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            Me.mnuMoznosti.Enabled = False
        End If

        Init = True
    End Function

    ''' <summary>
    ''' Runs once the grid control is loaded: it fits the last column and then moves to the row
    ''' stored by Init, if any.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only code, name and order appear as grid columns. The other fields appear only in the detail
    ''' panel.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim oCol As ControlLib.CDataGridAColumn

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "ZamIneZalKod"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
        oCol.Width = 70
        oCol.NullText = ""
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "ZamIneZalText"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov záložky")
        oCol.Width = 2
        oCol.NullText = ""
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "ZamIneZalPor"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Poradie")
        oCol.Width = 2
        oCol.NullText = ""
        colstyles.Add(oCol)
    End Sub

    ''' <summary>
    ''' An empty table or no current row clears the detail. If the row object cannot be built, the
    ''' fields keep their previous values.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim cRow As ZamIneZalCis
        If current Is Nothing OrElse mCisM.cisDataTable.Rows.Count = 0 Then
            ClearDetail()
            Exit Sub
        End If
        If FrmCreateCisObj(current.row, cRow, mCisM) Then VyplnDetail(cRow)
    End Sub

    Private Sub VyplnDetail(ByVal o As ZamIneZalCis)
        ' Appending "" turns a Nothing field into an empty string, and a number such as 5 into
        ' "5".
        eKod.tbText = o.ZamIneZalKod & ""
        eNazov.tbText = o.ZamIneZalText & ""
        ePoradie.tbText = o.ZamIneZalPor & ""
        eTypObd.tbText = o.ZamIneZalTypObd & ""
        eSkupiny.tbText = o.ZamIneSkupKodZoznam & ""
        eUtaj.tbText = o.ZamIneZalUtaj & ""
        chkSubor.cbChecked = o.ZamIneZalSubor
        chkHodnotenie.cbChecked = o.ZamIneZalHodnotenie
        chkRiadok.cbChecked = o.ZamIneZalRiadok
    End Sub

    Private Sub ClearDetail()
        eKod.tbText = ""
        eNazov.tbText = ""
        ePoradie.tbText = ""
        eTypObd.tbText = ""
        eSkupiny.tbText = ""
        eUtaj.tbText = ""
        chkSubor.cbChecked = False
        chkHodnotenie.cbChecked = False
        chkRiadok.cbChecked = False
    End Sub

    ''' <summary>
    ''' A new record needs no lock, only an open transaction. The fields are cleared only after the
    ''' transaction has opened.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        Cursor.Current = Cursors.WaitCursor
        pokracuj = FrmTransBegin()
        If pokracuj Then ClearDetail()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The detail is left as it is, so the shown row's values become the start of the copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        pokracuj = FrmTransBegin()
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKod.TextBoxFocus()
    End Sub

    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eKod.TextBoxFocus()
    End Sub

    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        ' The data menu is off while the detail is in edit, so no refresh runs in an open transaction.
        mnuUdaje.Enabled = Not enabledetail
        ' The code can be edited only on a new record. It is the key in the lock and delete WHERE
        ' clauses and in FindRow, so an existing record keeps its code.
        eKod.EnableEdit = enabledetail AndAlso netBrowseDetail1.NovyZaznam
        eNazov.EnableEdit = enabledetail
        ePoradie.EnableEdit = enabledetail
        eTypObd.EnableEdit = enabledetail
        eSkupiny.EnableEdit = enabledetail
        eUtaj.EnableEdit = enabledetail
        chkSubor.EnableEdit = enabledetail
        chkHodnotenie.EnableEdit = enabledetail
        chkRiadok.EnableEdit = enabledetail
    End Sub

    ''' <summary>
    ''' Edit starts only with an open transaction and a lock on the row, selected by its code. If
    ''' either step fails, the transaction is rolled back and pokracuj stays False so the grid does
    ''' not enter edit.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim cRow As ZamIneZalCis
        pokracuj = False
        If mCisM.cisDataTable.Rows.Count = 0 Then Exit Sub
        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Single quotes in the code are doubled for the SQL literal, so the code O'K becomes
        ' 'O''K'.
        If FrmTransBegin() AndAlso FrmLockRecord(mCisM.TableName, "ZamIneZalKod='" & Replace(cRow.ZamIneZalKod, "'", "''") & "'") Then
            pokracuj = True
        Else
            FrmTransRollBack()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eNazov.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' Checks that code and name are filled in, builds a new object from the fields and writes it.
    ''' On success it commits, reloads and returns the grid to the saved row.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        Dim o As ZamIneZalCis
        Dim Err As Boolean = False

        ' Trim makes a code of only spaces count as empty.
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

        o = New ZamIneZalCis
        o.ZamIneZalKod = eKod.tbText
        o.ZamIneZalText = eNazov.tbText
        ' Val reads the leading number, so "12abc" gives 12, "12,5" gives 12 and an empty field
        ' gives 0.
        o.ZamIneZalPor = Val(ePoradie.tbText)
        o.ZamIneZalTypObd = eTypObd.tbText
        o.ZamIneSkupKodZoznam = eSkupiny.tbText
        o.ZamIneZalUtaj = eUtaj.tbText
        o.ZamIneZalSubor = chkSubor.cbChecked
        o.ZamIneZalHodnotenie = chkHodnotenie.cbChecked
        o.ZamIneZalRiadok = chkRiadok.cbChecked

        ' The savepoint is set just before the write so that a failed write can be undone without
        ' closing the transaction.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Try
            If novyzaznam Then
                mCisM.InsertRecord(o)
            Else
                mCisM.UpdateRecord(o)
            End If
        Catch ex As CDSException
            ' The code is added to the error text so the message names the record that failed.
            ex.InfoText = lblKod.Text & ": " & Trim(CStr(o.ZamIneZalKod))
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            Err = True
        End Try

        If Err Then
            ' Only the failed write is undone; the transaction and its lock stay for the edit.
            FrmTransRollBackToSave()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' If the commit fails, the method exits before the reload and repositioning.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()
        ' The row is found again by its trimmed code, because a reload can change its place in the
        ' grid.
        netBrowseDetail1.FindRow("ZamIneZalKod", Trim(CStr(o.ZamIneZalKod)))
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        ' Cancel rolls the whole transaction back and releases the lock.
        FrmTransRollBack()
        ' After the rollback the grid is reloaded, so the row shows its stored values again.
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Deletes the current row after confirmation, inside its own transaction: begin, savepoint,
    ''' lock by code, delete, then commit or roll back.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim cRow As ZamIneZalCis
        Dim Err As Boolean = False
        ' The index is read before the delete, because the deleted row can no longer be found by
        ' its code.
        Dim Pozicia As Integer = netBrowseDetail1.GetGridPosition()

        If mCisM.cisDataTable.Rows.Count = 0 Then Exit Sub
        If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then Exit Sub
        ' Anything other than Yes to message 101 returns focus to the grid with no database work.
        If CMsgText.MessageWDS("101") <> MsgBoxResult.Yes Then
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If Not FrmTransBegin() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        FrmMakeTransSavePoint()
        Try
            ' The delete runs only when the lock reports at least one row. A count of 0 or -1 sets
            ' Err.
            If FrmLockRecordCount(mCisM.TableName, "ZamIneZalKod='" & Replace(cRow.ZamIneZalKod, "'", "''") & "'") > 0 Then
                mCisM.DeleteRecord(cRow)
            Else
                Err = True
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Err = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
            Err = True
        End Try

        ' First the work after the savepoint is undone, then the whole transaction is rolled back,
        ' which releases the lock taken above.
        If Err Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()
        ' Restoring the old index leaves the cursor near the deleted row.
        netBrowseDetail1.SetGridPosition(Pozicia)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' With an empty table cRow stays Nothing, so the picker hands back Nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim cRow As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then Exit Sub
        End If
        ' VybranyObjekt is set before Close, so the caller reads it after the dialog ends.
        VybranyObjekt = cRow
        Me.Close()
        ' Close runs the Closing handler, which rolls back any open transaction, before listeners
        ' receive the event.
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Remembers the current row, reloads, and then finds that row again by its code. For example,
    ''' if row K2 is current, the grid returns to K2 after the reload; an empty table before the
    ''' reload sends it to row 0.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Dim cRow As Object
        Cursor.Current = Cursors.WaitCursor
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        MyCisAndControlRefresh()
        If cRow Is Nothing Then
            netBrowseDetail1.SetGridPosition(0)
        Else
            netBrowseDetail1.FindRow("ZamIneZalKod", Trim(CStr(cRow.ZamIneZalKod)))
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmZamIneZalCis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes only outside edit mode, so it cannot drop an unsaved edit.
            If Not netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ' F1 opens this form's topic in the application help file.
            Help.ShowHelp(Me, Global.NorleRo.Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamIneZalCis.htm")
        End If
    End Sub

    Private Sub frmZamIneZalCis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' During an edit, closing asks first with message 102. Answering No cancels the close and
        ' keeps the transaction open.
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Any open transaction is rolled back, so no lock outlives the form.
        FrmTransRollBack()
    End Sub

    Private Sub frmZamIneZalCis_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when mCisM.Refresh succeeds; failures are shown and give False.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        ' Binding is suspended while the table reloads, and the Finally block resumes it even when
        ' the refresh fails.
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh()
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' CisOp is typed Object, so CreateCisObj is resolved at run time. The result comes back
    ''' through NewObj, and False means a message was already shown.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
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

#Region " Transactions "

    ''' <summary>
    ''' The function result starts as False and becomes True only after TransBegin returns a number.
    ''' If it throws, mTransNumber keeps its previous value.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
        End Try
    End Function

    ''' <summary>
    ''' With no open transaction it returns True without calling the database. After a successful
    ''' commit the marker returns to -1.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber = -1 Then Return True
        Try
            dbConn.TransCommit(mTransNumber)
            mTransNumber = -1
            FrmTransCommit = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
        End Try
    End Function

    ' -1 marks that no transaction is open, so a second rollback (Closing after Cancel) does nothing.
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber = -1 Then Return True
        Try
            dbConn.TransRollBack(mTransNumber)
            mTransNumber = -1
            FrmTransRollBack = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
        End Try
    End Function

    ''' <summary>
    ''' Returns True when TransSave did not throw, whether or not a savepoint was reported.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
        End Try
    End Function

    ''' <summary>
    ''' Returns True without a database call when no savepoint was recorded.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If Not mExistujeSavePoint Then Return True
        Try
            dbConn.TransRollBackToSave(mSavePoint)
            FrmTransRollBackToSave = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
        End Try
    End Function

    ''' <summary>
    ''' True unless LockRecord throws. The error message is shown here, so callers only need to roll
    ''' back.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
        End Try
    End Function

    ''' <summary>
    ''' The locked row count: 0 after message 115 (the row is gone), -1 when the call threw.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)
            If FrmLockRecordCount = 0 Then CMsgText.MessageWDS("115")
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

#End Region ' Transactions

#Region " Toolbar & Menu "

    ''' <summary>
    ''' Gives the same row-keeping refresh as F5 and the grid's own refresh command.
    ''' </summary>
    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Starts insert-by-copy through the grid, so OnBeforeVlozitKopiou and OnVlozitKopiou run as
    ''' for the toolbar command.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' NazovStlpca hands the translated labels to the exported headers.
        CGlobalFrm.ExportTableToXLS(Me, "ZamIneZalCis", mTableM, , , , AddressOf NazovStlpca)
    End Sub

    ''' <summary>
    ''' Gives the translated header both through NewS and as the return value. Because of Option
    ''' Compare Text, a name such as zaminezalkod also matches its label; a column not listed keeps
    ''' its own name.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS
            Case "ZamIneZalKod"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "ZamIneZalText"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov záložky")
            Case "ZamIneZalPor"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Poradie")
            Case "ZamIneZalTypObd"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Typ obdobia")
            Case "ZamIneSkupKodZoznam"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Skupiny prístupov (kódy oddelené čiarkou)")
            Case "ZamIneZalUtaj"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Utajená (A)")
            Case "ZamIneZalSubor"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Položky so súborom")
            Case "ZamIneZalHodnotenie"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Hodnotenie zamestnancov")
            Case "ZamIneZalRiadok"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Tabuľková evidencia po riadkoch")
            Case Else
                NewS = OldS
        End Select
        Return NewS
    End Function

#End Region ' Toolbar & Menu
End Class
