' Lets the user browse, pick and edit rows of the osAlergen table in the grid control
' netBrowseDetail1, and shows the current row in the fields eKod, eNazov and ePoznamka. Init must
' run first: it loads the data through an OSAlergenOp into mTableM and binds that table to the
' grid. Each change runs inside a database transaction kept in mTransNumber. An insert or an edit
' opens it (an edit also locks the row), confirming sets a savepoint, writes, then commits or
' rolls back to the savepoint, and cancelling or closing rolls it back. Picking a row stores it in
' VybranyObjekt, closes the form and raises OnVybranyZaznam.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports System.ComponentModel

Public Class frmOSAlergen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by netBrowseDetail1_OnVybrat after Close, when VybranyObjekt already holds the picked
    ''' record, or Nothing if the table was empty.
    ''' </summary>
    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Passed unchanged to netBrowseDetail1.Init, so the caller has to set it before calling Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Read only in Init, which copies it to mWhereString and passes it as the filter to
    ''' mCisM.Init; changing it after Init has no effect.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Taken from GlobalLib.DBConnection when the form is constructed; Init refuses to run if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    ''' <summary>
    ''' Created in Init and set to Nothing in the Closing handler; every grid handler uses it, so
    ''' none of them may run before Init succeeds.
    ''' </summary>
    Private mCisM As OSAlergenOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    ''' <summary>
    ''' Makes the Paint handler move focus to the grid only on the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Search column and value are stored only when Init gets a non-empty column name; otherwise
    ''' both stay Nothing when netBrowseDetail1_Load uses them.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' Number returned by dbConn.TransBegin. FrmTransCommit and FrmTransRollBack set it to -1, and
    ''' -1 or lower makes rollback and commit return without calling the connection.
    ''' </summary>
    Private mTransNumber As Int32 = -1
    ''' <summary>
    ''' Savepoint name shared by FrmMakeTransSavePoint and FrmTransRollBackToSave.
    ''' </summary>
    Private mSavePoint As String = "frmOSAlergen"
    ''' <summary>
    ''' Holds what dbConn.TransSave returned; while False, FrmTransRollBackToSave returns without
    ''' touching the connection.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Private mAutoGridMain As Int32 = 0

#Region " INIT "

    ''' <summary>
    ''' Returns False after showing message "110" when the connection is missing or closed, or after
    ''' showing the exception when loading fails; on success it builds the grid columns and binds
    ''' mTableM to the grid.
    ''' </summary>
    Public Function Init( _
                            Optional ByVal ColSearchName As String = "", _
                            Optional ByVal SearchValue As String = "" _
                        ) As Boolean

        Init = False

        [Global].JazykovaVerzia(Me)


        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        ' Nothing is tested first, because GetStateConn cannot be called on a missing connection.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Return False
        Else

            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            mCisM = New CalriTro.OSAlergenOp
            Dim whereStr As String
            Dim orderStr As String

            mWhereString = Me.WhereString
            whereStr = mWhereString
            mCisM.TableName = "osAlergen"
            mCisM.Init(dbConn, False, whereStr, orderStr, False)

            If dbConn.GetStateConn() = ConnectionState.Open Then
                Try
                    mCisM.LoadData()
                    mTableM = mCisM.CisDataTable
                Catch ex As CDSException
                    CGlobalFrm.MessageException(ex)
                    ' Each failure path resets the cursor, because the wait cursor was set before
                    ' loading.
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

            ' NastavGrid creates the Collection itself through its ByRef parameter.
            Dim colstyles As Collection
            NastavGrid(colstyles)
            NastavDetail()
            netBrowseDetail1.EnableMultiSelection = False
            ' On success Init leaves the wait cursor on; netBrowseDetail1_Load sets it back to the
            ' default.
            netBrowseDetail1.Init(ModFormulara, mTableM, colstyles)

            Return True
        End If

    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Hands the stored search column and value to CGlobalFrm.NastavGridNaRiadok.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmOSAlergen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is read from frmMain's resources under "$this.Icon", not from this form's own
        ' resources.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Defines the two grid columns, bound to KodAlergen and NazovAlergen, with headers translated
    ''' through PrelozTextSlovnik; the note field gets no column.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim datacolstyle As CDataGridAColumn

        datacolstyle = New CDataGridAColumn
        datacolstyle.MappingName = "KodAlergen"
        datacolstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Kód")
        datacolstyle.Width = 40
        datacolstyle.NullText = ""
        colstyles.Add(datacolstyle)

        datacolstyle = New CDataGridAColumn
        datacolstyle.MappingName = "NazovAlergen"
        datacolstyle.HeaderText = GlobalLib.PrelozTextSlovnik("Názov")
        datacolstyle.Width = 2
        datacolstyle.NullText = ""
        colstyles.Add(datacolstyle)
    End Sub

    Private Sub NastavDetail()

    End Sub

#End Region

#Region " NetBrowseDetail prepojenie "

    '        SHOW DETAIL
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        ' A Nothing row clears the fields. If the table is empty, pCis stays Nothing and
        ' VyplnDetail does nothing, so the fields keep their earlier text.
        Dim pCis As OSAlergen

        If Not current Is Nothing Then
            If mCisM.cisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(current.row, pCis, mCisM) Then
                Exit Sub
            End If
            VyplnDetail(pCis)
        Else
            ClearDetail()
        End If
    End Sub

    Private Sub VyplnDetail(ByVal o As OSAlergen)
        ' Ignores Nothing, which is what an empty table or a failed object creation leaves behind.
        If Not o Is Nothing Then
            eKod.tbText = o.KodAlergen
            eNazov.tbText = o.NazovAlergen
            ePoznamka.tbText = o.PoznamkaAlergen
        End If
    End Sub

    '        VLOZIT
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        ' Opens the transaction before the insert starts; if it fails, pokracuj False stops the
        ' insert. On success the wait cursor stays on until OnVlozit.
        Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eKod.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ClearDetail()
        eKod.Clear()
        eNazov.Clear()
        ePoznamka.Clear()
    End Sub

    '        ENABLE DETAIL
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        ' The code can be typed only for a new record. For an existing one it stays read-only,
        ' because the lock in OnBeforeOpravit and FindRow both find the row by KodAlergen.
        If enabledetail Then
            If netBrowseDetail1.NovyZaznam Then
                eKod.EnableEdit = True
            Else
                eKod.EnableEdit = False
            End If
        Else
            eKod.EnableEdit = False
        End If

        eNazov.EnableEdit = enabledetail
        ePoznamka.EnableEdit = enabledetail

    End Sub

    '        POTVRDIT
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit

        ' Code and name are required: a field that is blank after Trim shows message "100" with
        ' that field's label, keeps the edit open and puts focus on the field.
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


        Dim ChybaPriZapise As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' The record is built from the raw field text; the code is not trimmed here, only later
        ' for FindRow.
        Dim pCis As New OSAlergen

        pCis.kodAlergen = eKod.tbText
        pCis.NazovAlergen = eNazov.tbText
        pCis.PoznamkaAlergen = ePoznamka.tbText

        ' The savepoint lets a failed write be undone while the transaction opened by
        ' OnBeforeVlozit or OnBeforeOpravit stays open. If setting it fails, the method returns
        ' and that transaction is left open.
        If Not FrmMakeTransSavePoint() Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        ChybaPriZapise = False
        Try
            If novyzaznam Then
                mCisM.InsertRecord(pCis)
            Else
                mCisM.UpdateRecord(pCis)
            End If
        Catch ex As CDSException
            ex.InfoText = lblKod.Text & ": " & pCis.kodAlergen
            CGlobalFrm.MessageException(ex)
            ChybaPriZapise = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblKod.Text & ": " & pCis.kodAlergen})
            ChybaPriZapise = True
        End Try

        ' Only the write is rolled back, to the savepoint. mTransNumber is unchanged, so the outer
        ' transaction and any lock stay in place until a later commit or FrmTransRollBack.
        If ChybaPriZapise Then
            FrmTransRollBackToSave()
            pCis = Nothing
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' FrmTransCommit also returns False when no transaction is open, and then the grid is not
        ' reloaded.
        If Not FrmTransCommit() Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The grid is reloaded, then the saved record is found again in column 0 by its trimmed
        ' code.
        MyCisAndControlRefresh()

        If Not pCis Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(pCis.kodAlergen), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    '        VYBRAT
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim pCis As Object
        ' With an empty table no object is created, so VybranyObjekt becomes Nothing and the event
        ' is still raised.
        If mCisM.CisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, pCis, mCisM) Then Exit Sub

        VybranyObjekt = pCis
        pCis = Nothing

        ' The event is raised after Close, so handlers see the form already closing with
        ' VybranyObjekt set.
        Close()
        'vyvolanie eventu
        RaiseEvent OnVybranyZaznam()
    End Sub

    '        ZRUSIT
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' FrmTransRollBack returns False without touching the connection when no transaction is
        ' open (it exits before assigning a result), so cancelling also stops here in that case.
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Sub
        End If

        Dim pCis As Object

        ' The current record is kept so that, after the reload throws away the unsaved edits, the
        ' grid can move back to it by code.
        If mCisM.CisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, pCis, mCisM) Then
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()
        If Not pCis Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(pCis.kodAlergen), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    '        ODSTRANIT
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim pCis As Object

        Dim inx As Integer

        ' The grid index is kept before the delete; after the reload the same index is restored,
        ' whichever row now sits there.
        inx = netBrowseDetail1.GetGridPosition()
        If mCisM.CisDataTable.Rows.Count <= 0 OrElse Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, pCis, mCisM) Then
            Exit Sub
        End If

        Dim ChybaPriZapise As Boolean

        If CMsgText.MessageWDS("101") = MsgBoxResult.Yes Then
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor
            If Not FrmTransBegin() Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' Its result is ignored; if no savepoint was set, FrmTransRollBackToSave below does
            ' nothing, and the full rollback still runs.
            FrmMakeTransSavePoint()

            Try
                mCisM.DeleteRecord(pCis)
                ChybaPriZapise = False
            Catch ex As CDSException
                ex.InfoText = lblKod.Text & ": " & pCis.KodAlergen
                CGlobalFrm.MessageException(ex)
                ChybaPriZapise = True
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                ChybaPriZapise = True
            End Try
        Else
            pCis = Nothing
            Cursor.Current = Cursors.Default
            netBrowseDetail1.GridFocus()
            Exit Sub
        End If

        pCis = Nothing

        ' On failure the delete is undone to the savepoint and then the whole transaction is
        ' rolled back; on success it is committed. The grid is reloaded in both cases.
        If ChybaPriZapise Then
            FrmTransRollBackToSave()
            FrmTransRollBack()
        Else
            FrmTransCommit()
        End If

        MyCisAndControlRefresh()
        netBrowseDetail1.SetGridPosition(inx)
        netBrowseDetail1.GridFocus()
        Cursor.Current = Cursors.Default

    End Sub

    '        OBNOVIT
    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Shared by the grid's refresh action, F5 and mnuObnovit_Click. It reloads the data and moves
    ''' back to the current record by its trimmed code, or to row 0 when the table was empty.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor

        Dim pCis As Object
        If mCisM.CisDataTable.Rows.Count > 0 AndAlso Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, pCis, mCisM) Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        MyCisAndControlRefresh()
        If Not pCis Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(pCis.KodAlergen), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmOSAlergen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only while no edit is in progress.
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    '        Opravit
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        ' Order matters: build the object from the current row, open a transaction, lock the row,
        ' then ask mCisM.ChangedObject about it. Any failure before ChangedObject rolls the
        ' transaction back and cancels the edit.
        Dim b As Boolean
        Dim change As Integer
        Dim pCis As OSAlergen

        b = False
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, pCis, mCisM) Then
                pokracuj = False
                Exit Sub
            End If
        Else
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If FrmTransBegin() Then
            ' Single quotes in the code are doubled for the WHERE text, so code A'B gives
            ' KodAlergen='A''B'.
            If FrmLockRecord("osAlergen", "KodAlergen='" & Replace(pCis.KodAlergen, "'", "''") & "'") Then
                pokracuj = True
            Else
                b = True
            End If
        Else
            b = True
        End If

        If b Then
            FrmTransRollBack()
            pokracuj = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            change = mCisM.ChangedObject(pCis)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            ' -999 is a local marker for "ChangedObject threw"; it leads to the rollback below.
            change = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnBeforeOpravit"))
            change = -999
        End Try

        b = False

        If change <> -999 Then
            ' On -1 the form shows "111", reloads, finds the row again and lets the edit go on
            ' inside the open transaction. On -2 it shows "112", reloads at the same index and
            ' rolls back. On 0, or any other value, the edit goes on, because pokracuj is already
            ' True from the lock.
            Select Case change
                Case -1
                    CMsgText.MessageWDS("111")
                    MyCisAndControlRefresh()
                    If Not pCis Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(pCis.kodAlergen), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2
                    CMsgText.MessageWDS("112")
                    Dim pos As Integer = netBrowseDetail1.GetGridPosition()
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(pos)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    b = True
                Case 0
                    pokracuj = True
                    Exit Select
            End Select
        Else
            netBrowseDetail1.GridFocus()
            pokracuj = False
            b = True
        End If
        Cursor.Current = Cursors.Default

        ' The rollback ends the transaction opened above, together with the row lock taken inside
        ' it.
        If b Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    '        Opravit
    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        ' Focus goes to the name, because the code is read-only when editing an existing record.
        eNazov.TextBoxFocus()
    End Sub


    Private Sub frmOSAlergen_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' While editing, the form asks "102" and stays open on No. Otherwise it rolls back any
        ' open transaction (this does nothing when none is open) and drops mCisM.
        If netBrowseDetail1.EnableEdit AndAlso CMsgText.MessageWDS("102") = MsgBoxResult.No Then
            e.Cancel = True
        Else
            FrmTransRollBack()
            mCisM = Nothing
        End If
    End Sub

    Private Sub frmOSAlergen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Suspends grid binding, re-runs the query stored in mCisM.mSQL and auto-sizes column 1.
    ''' Binding is resumed in Finally, so a failed reload cannot leave the grid suspended. It always
    ''' resets the cursor to the default and returns False on failure.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()

        Try
            mCisM.Refresh(mCisM.mSQL)
            netBrowseDetail1.SetAutoColWidth(1, False)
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

#End Region

#Region " TRANSAKCIE "

    ''' <summary>
    ''' CisOp is an Object, so CreateCisObj is called late-bound. Errors are shown and give False,
    ''' and NewObj is left as it was, usually Nothing.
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
    ''' Overwrites mTransNumber with the new number without checking whether a transaction is
    ''' already open.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        FrmTransBegin = False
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
    ''' Returns False, its default, without calling the connection when no transaction is open. It
    ''' clears mTransNumber only after a successful commit.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber <= -1 Then Exit Function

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

    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber <= -1 Then Exit Function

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

    End Function

    ''' <summary>
    ''' mExistujeSavePoint changes only when TransSave returns; if it throws, the flag keeps its
    ''' earlier value.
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
    ''' Returns False without any call while no savepoint is flagged; mTransNumber is left alone,
    ''' because the transaction itself stays open.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean

        If Not mExistujeSavePoint Then Exit Function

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
    End Function

    ''' <summary>
    ''' The where text is passed through as given, so callers must escape their values first, as
    ''' OnBeforeOpravit does.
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

#Region "HELP"

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens the topic /pg/frmOSAlergen.htm in the help file at [Global].AppHelpPath; used by
        ' F1 and mnuPomoc_Click.
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmOSAlergen.htm")
    End Sub

#End Region

#Region "MENU"

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OnObnovitNetBrowseDetail()
    End Sub

#End Region

    Private Sub netBrowseDetail1_OnFirstPaint() Handles netBrowseDetail1.OnFirstPaint
        ' Uses the same column auto-sizing as MyCisAndControlRefresh, so the first display matches
        ' the layout after a reload.
        netBrowseDetail1.SetAutoColWidth(1, False)
    End Sub
End Class
