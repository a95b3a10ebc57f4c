' Lists and edits order-number format records (ZakazkaFormaty) through the browse/detail control
' netBrowseDetail1, whose events drive most of the form. Init loads the table through
' ZakazkaFormatyOp and defines the grid columns. The "before" events for insert, copy and edit
' open a transaction on the shared connection; edit also locks and version-checks the row.
' OnPotvrdit validates, writes inside a savepoint and commits, while OnZrusit or closing the form
' rolls the transaction back. After each write, cancel or refresh, the table is reloaded and the
' grid is repositioned by its PocetZnakov value.
Option Compare Text
Option Explicit On

Imports CalriTro
Imports ControlLib

Partial Public Class frmZakazkaFormaty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data operations object that loads, refreshes, creates row objects from, inserts, updates and
    ''' deletes the records; created in Init and released in the Closing handler.
    ''' </summary>
    Private mCisM As ZakazkaFormatyOp
    ''' <summary>
    ''' Loaded table bound to the grid and used by the Excel export; it is the cisDataTable of mCisM
    ''' as read after LoadData.
    ''' </summary>
    Private mTableM As DataTable
    ''' <summary>
    ''' Copy of the public WhereString taken in Init and passed to mCisM as the load filter.
    ''' </summary>
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' Lets the Paint handler focus the grid on the first paint only.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Browse mode passed unchanged to netBrowseDetail1.Init; the caller must set it before calling
    ''' Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    ''' <summary>
    ''' Row object picked in OnVybrat; a subscriber to OnVybranyZaznam reads it after the form
    ''' closes, and it stays Nothing if the table was empty.
    ''' </summary>
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Column name and value kept by Init so that the grid's Load handler can place the cursor on a
    ''' matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' Filter the caller sets before Init; it is read only there.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Number of the open transaction from dbConn.TransBegin, or -1 when none is open.
    ''' FrmTransCommit and FrmTransRollBack act only when it is above -1 and reset it to -1 only
    ''' when they succeed.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Fixed savepoint name used by FrmMakeTransSavePoint and FrmTransRollBackToSave.
    ''' </summary>
    Private mSavePoint As String = "frmZakazkaFormaty"
    ''' <summary>
    ''' Holds what dbConn.TransSave returned; FrmTransRollBackToSave only rolls back to the
    ''' savepoint when this is True.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Row as it was when editing began, set in OnBeforeOpravit. OnPotvrdit compares its
    ''' FormatCisloZakazky with the edited text to detect a changed key.
    ''' </summary>
    Private mAktZaznam As ZakazkaFormaty

    ''' <summary>
    ''' Raised after the form closes in OnVybrat; VybranyObjekt holds the choice.
    ''' </summary>
    Public Event OnVybranyZaznam()

    Private dbConn As CDBConnection = GlobalLib.DBConnection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Returns False without loading when the connection is missing or closed, showing message 110,
    ''' and also when loading throws. Each path that returns after the wait cursor is set also
    ''' restores the default cursor. On success the wait cursor stays on until the grid's Load
    ''' handler resets it.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Init = False
        Main.Global.JazykovaVerzia(Me)
        Dim colstyles As Collection
        ' An empty column name leaves any earlier search settings untouched.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        If (dbConn.GetStateConn() = ConnectionState.Closed) Then
            CMsgText.MessageWDS("110")
            Return False
        End If
        ' Lets pending window messages run before the wait cursor is shown and the table loads.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        mCisM = New ZakazkaFormatyOp
        mWhereString = Me.WhereString
        Dim where As String = mWhereString
        Dim order As String
        'predaj datovych tabuliek pre okna
        mCisM.TableName = "dsZakazkaFormaty"
        ' The table name must be set before Init, because the same name is used later for export
        ' and record locks.
        mCisM.Init(dbConn, False, where, order, False)
        ' The connection state is checked again here because it may have changed since the first
        ' check.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch cex As CDSException
                CGlobalFrm.MessageException(cex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
            ' Column styles must be built before netBrowseDetail1.Init, since they are passed to
            ' it ByRef.
            NastavGrid(colstyles)
            NastavDetail()
            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(Me.ModFormulara, mTableM, colstyles)
        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs after Init has bound the table. It sizes the last column, moves to the row matching the
    ''' search column and value kept by Init, and ends the wait cursor started in the form's Load
    ''' handler.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub frmZakazkaFormaty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Defines three grid columns in order: PocetZnakov, FormatCisloZakazky, FormatCisloTPRX. Their
    ''' order matters because the FindRow calls search column index 0 for a PocetZnakov value. Only
    ''' the last two headers go through the translation dictionary.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection()
        Dim mytbcol As CDataGridAColumn
        mytbcol = New CDataGridAColumn()
        mytbcol.MappingName = "PocetZnakov"
        mytbcol.HeaderText = "Počet znakov"
        mytbcol.Width = 100
        mytbcol.NullText = ""
        colstyles.Add(mytbcol)
        mytbcol = New CDataGridAColumn()
        mytbcol.MappingName = "FormatCisloZakazky"
        mytbcol.HeaderText = GlobalLib.PrelozTextSlovnik("Formát čísla zákazky")
        mytbcol.Width = 220
        mytbcol.NullText = ""
        colstyles.Add(mytbcol)
        mytbcol = New CDataGridAColumn()
        mytbcol.MappingName = "FormatCisloTPRX"
        mytbcol.HeaderText = GlobalLib.PrelozTextSlovnik("Formát čísla z terminálu")
        mytbcol.Width = 180
        mytbcol.NullText = ""
        colstyles.Add(mytbcol)
    End Sub

    Private Sub NastavDetail()
    End Sub
    ''' <summary>
    ''' Shows the current row in the detail fields. When the table has no rows, i stays Nothing and
    ''' VyplnDetail leaves the fields as they were; a Nothing current clears them.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim i As ZakazkaFormaty
        If Not current Is Nothing Then
            If (mCisM.cisDataTable.Rows.Count > 0) Then
                If FrmCreateCisObj(current.row, i, mCisM) = False Then Return
            End If
            VyplnDetail(i)
        Else
            ClearDetail()
        End If
    End Sub
    ''' <summary>
    ''' Uses late binding on o, so any object with these three properties fills the fields; Nothing
    ''' is ignored.
    ''' </summary>
    Private Sub VyplnDetail(ByVal o As Object)
        If Not o Is Nothing Then
            eFormatCisloZakazky.tbText = o.FormatCisloZakazky
            eFormatCisloTPRX.tbText = o.FormatCisloTPRX
            ePocetZnakov.tbText = o.PocetZnakov
        End If
    End Sub
    ''' <summary>
    ''' Opens the transaction that OnPotvrdit commits or OnZrusit rolls back, then blanks the detail
    ''' for a new record. If the transaction cannot start, pokracuj is False and the insert does not
    ''' begin.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozit
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
            ClearDetail()
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub
    ''' <summary>
    ''' Same as a plain insert but keeps the current detail values as the starting point for the
    ''' copy.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeVlozitKopiou(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeVlozitKopiou
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            pokracuj = True
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
        End If
    End Sub
    ''' <summary>
    ''' Ends the wait cursor that the matching "before" handler left on, after focusing the first
    ''' field.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        eFormatCisloZakazky.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub netBrowseDetail1_OnVlozitKopiou() Handles netBrowseDetail1.OnVlozitKopiou
        eFormatCisloZakazky.TextBoxFocus()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub ClearDetail()
        eFormatCisloZakazky.tbText = ""
        eFormatCisloTPRX.tbText = ""
        ePocetZnakov.tbText = ""
    End Sub
    ''' <summary>
    ''' While editing is on, the mnuUdaje menu is disabled and the two format fields and their
    ''' append buttons are enabled, and the reverse when it is off.
    ''' </summary>
    Private Sub netBrowseDetail1_OnEnableDetail(ByVal enabledetail As Boolean) Handles netBrowseDetail1.OnEnableDetail
        mnuUdaje.Enabled = Not enabledetail
        If enabledetail Then
            eFormatCisloZakazky.EnableEdit = True
            eFormatCisloTPRX.EnableEdit = True

            eFormatCisloZakazky.EnableEdit = True
            eFormatCisloTPRX.EnableEdit = True
            cmdAddPol1Cislo.Enabled = True
            cmdAddPol1TPRX.Enabled = True
        Else
            eFormatCisloZakazky.EnableEdit = False
            eFormatCisloTPRX.EnableEdit = False

            eFormatCisloZakazky.EnableEdit = False
            eFormatCisloTPRX.EnableEdit = False
            cmdAddPol1Cislo.Enabled = False
            cmdAddPol1TPRX.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Confirms an insert or edit. Both format fields must be non-blank, otherwise the handler
    ''' stops with message 100 and pokracuj = False. The write runs in the transaction opened by the
    ''' "before" handler, inside a savepoint. On a write error only the savepoint is rolled back, so
    ''' the transaction stays open and the user can correct the data and confirm again.
    ''' </summary>
    Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnPotvrdit
        If Trim(eFormatCisloZakazky.tbText) = "" Then
            CMsgText.MessageWDS("100", lblFormatCisloZakazky.Text)
            pokracuj = False
            eFormatCisloZakazky.TextBoxFocus()
            Return
        End If

        If Trim(eFormatCisloTPRX.tbText) = "" Then
            CMsgText.MessageWDS("100", lblFormatCisloTPRX.Text)
            pokracuj = False
            eFormatCisloTPRX.TextBoxFocus()
            Return
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Without a savepoint a failed write could not be undone alone, so the confirm stops here.
        If Not FrmMakeTransSavePoint() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Return
        End If

        Dim forma As ZakazkaFormaty
        Dim nastala_chyba As Boolean = False
        Try
            forma = New ZakazkaFormaty

            forma.FormatCisloZakazky = eFormatCisloZakazky.tbText
            forma.FormatCisloTPRX = eFormatCisloTPRX.tbText
            ' CInt throws when the count field holds non-numeric text such as the "Chyba" set by
            ' the format parser. That lands in the general Catch and rolls back to the savepoint.
            forma.PocetZnakov = CInt(ePocetZnakov.tbText)

            If novyzaznam = True Then
                mCisM.InsertRecord(forma)
            Else
                ' When the key FormatCisloZakazky was edited, the old value is first renamed to
                ' the new one. UpdateRecord then updates the record under its new value.
                If mAktZaznam.FormatCisloZakazky <> eFormatCisloZakazky.tbText Then
                    mCisM.UpdateFormatCisloZakazky(mAktZaznam.FormatCisloZakazky, eFormatCisloZakazky.tbText)
                End If
                mCisM.UpdateRecord(forma)
            End If

        Catch cex As CDSException
            cex.InfoText = Me.lblFormatCisloZakazky.Text + ": " + forma.FormatCisloZakazky
            CGlobalFrm.MessageException(cex)
            nastala_chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnPotvrdit") With {.InfoText = Me.lblFormatCisloZakazky.Text + ": " + forma.FormatCisloZakazky})
            nastala_chyba = True
        End Try
        If nastala_chyba Then
            FrmTransRollBackToSave()
            forma = Nothing
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return
        End If


        ' FrmTransCommit also returns False when mTransNumber is -1, which ends the confirm here
        ' as a failure.
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Return
        End If

        MyCisAndControlRefresh()
        If Not forma Is Nothing Then
            ' Reselects the saved record by its PocetZnakov value in grid column 0, which holds
            ' PocetZnakov.
            netBrowseDetail1.FindRow(0, Trim(forma.PocetZnakov), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the current row as VybranyObjekt, closes the form (its Closing handler rolls back any
    ''' open transaction) and then raises OnVybranyZaznam.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim obj As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(CType(netBrowseDetail1.CurrentObject, Object).Row, obj, mCisM) Then
                Return
            End If
        End If
        Me.VybranyObjekt = obj
        obj = Nothing
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    ''' <summary>
    ''' Cancels an insert or edit by rolling back the whole transaction. A False result, which also
    ''' occurs when no transaction is open, leaves the handler before the reload.
    ''' </summary>
    Private Sub netBrowseDetail1_OnZrusit() Handles netBrowseDetail1.OnZrusit
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Dim obj As Object
        If Not FrmTransRollBack() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return
        End If

        ' The current row is captured before the reload so that the grid can return to the same
        ' PocetZnakov value afterwards.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(CType(netBrowseDetail1.CurrentObject, Object).Row, obj, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return
            End If
        End If
        MyCisAndControlRefresh()

        If Not obj Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(obj.PocetZnakov), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the current row after confirmation (message 101) in its own transaction and
    ''' savepoint. The grid position is captured first and restored after the reload. Answering
    ''' other than Yes returns focus to the grid without touching the database.
    ''' </summary>
    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim obj As Object
        Dim nastala_chyba As Boolean
        Dim gp As Integer = CInt(netBrowseDetail1.GetGridPosition())
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(CType(netBrowseDetail1.CurrentObject, Object).Row, obj, mCisM) Then
                Dim select_result As MsgBoxResult = CMsgText.MessageWDS("101")
                If select_result = MsgBoxResult.Yes Then
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not FrmTransBegin() Then
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Return
                    End If
                    FrmMakeTransSavePoint()
                    Try
                        ' The key value is embedded in the SQL condition with single quotes
                        ' doubled. A lock count of 0 (message 115 is shown) or -1 (an exception
                        ' was shown) is treated as an error and nothing is deleted.
                        If FrmLockRecordCount(mCisM.TableName, "FormatCisloZakazky='" + Replace(obj.FormatCisloZakazky, "'", "''") + "'") > 0 Then
                            mCisM.DeleteRecord(obj)
                            nastala_chyba = False
                        Else
                            nastala_chyba = True
                        End If

                    Catch cex As CDSException
                        cex.InfoText = Me.lblFormatCisloZakazky.Text + ": " + obj.FormatCisloZakazky
                        CGlobalFrm.MessageException(cex)
                        nastala_chyba = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnOdstranit"))
                        nastala_chyba = True
                    End Try
                Else
                    obj = Nothing
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    netBrowseDetail1.GridFocus()
                    Return
                End If
                obj = Nothing
                ' On error both the savepoint and the whole transaction are rolled back; otherwise
                ' the delete is committed.
                If nastala_chyba Then
                    FrmTransRollBackToSave()
                    FrmTransRollBack()
                Else
                    FrmTransCommit()
                End If

                MyCisAndControlRefresh()

                netBrowseDetail1.SetGridPosition(gp)
                netBrowseDetail1.GridFocus()
                System.Windows.Forms.Cursor.Current = Cursors.Default()
            End If
        End If

    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub
    ''' <summary>
    ''' Shared by the refresh event, F5 and the refresh menu item. It remembers the current row,
    ''' reloads, and moves back to the same PocetZnakov value, or to the first row when nothing was
    ''' current.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim obj As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(CType(netBrowseDetail1.CurrentObject, Object).Row, obj, mCisM) Then
                System.Windows.Forms.Cursor.Current = Cursors.Default()
                Return
            End If
        End If

        MyCisAndControlRefresh()

        If Not obj Is Nothing Then
            netBrowseDetail1.FindRow(0, Trim(obj.PocetZnakov), 0)

        Else
            netBrowseDetail1.SetGridPosition(0)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmZakazkaFormaty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then  'Zatvorit
            ' Escape and F5 are ignored while the detail is being edited, so an open transaction
            ' is not dropped by a keystroke.
            If Not netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then  'Obnovit
            If Not netBrowseDetail1.EnableEdit Then OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Prepares an edit. It builds the current row object, keeps it in mAktZaznam, opens a
    ''' transaction and locks the row by its PocetZnakov value. It then asks mCisM.ChangedObject
    ''' whether the stored row differs from the loaded one. Any failure rolls the transaction back
    ''' and sets pokracuj = False.
    ''' </summary>
    Private Sub netBrowseDetail1_OnBeforeOpravit(ByRef pokracuj As Boolean) Handles netBrowseDetail1.OnBeforeOpravit
        Dim forma As ZakazkaFormaty
        Dim nastala_chyba As Boolean = False
        If (mCisM.cisDataTable.Rows.Count > 0) Then
            If Not FrmCreateCisObj(CType(netBrowseDetail1.CurrentObject, Object).Row, forma, mCisM) Then
                pokracuj = False
                Return
            End If
        Else
            pokracuj = False
            Return
        End If
        mAktZaznam = forma

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If FrmTransBegin() Then
            ' The lock uses the PocetZnakov column, whereas delete locks by FormatCisloZakazky.
            If FrmLockRecord("dsZakazkaFormaty", "PocetZnakov=" + forma.PocetZnakov.ToString) Then
                pokracuj = True
            Else
                nastala_chyba = True
            End If
        Else
            nastala_chyba = True
        End If

        If nastala_chyba Then
            FrmTransRollBack()
            pokracuj = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return
        End If

        Dim change_result As Integer
        Try
            change_result = mCisM.ChangedObject(forma)

        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            ' -999 marks an exception so that it is handled like a detected conflict below.
            change_result = -999
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-netBrowseDetail1_OnBeforeOpravit"))
            change_result = -999
        End Try
        nastala_chyba = False
        If change_result = -999 Then
            netBrowseDetail1.GridFocus()
            pokracuj = False
            nastala_chyba = True
        Else
            ' 0 continues the edit. -1 shows message 111, reloads, reselects the row and still
            ' continues. -2 shows message 112, reloads at the same grid position and cancels with
            ' a rollback. Any other value leaves pokracuj as True from the lock step.
            Select Case change_result
                Case 0  ' NO
                    pokracuj = True
                Case -1  'YES no has changed ,stara verzia
                    CMsgText.MessageWDS("111")
                    MyCisAndControlRefresh()
                    If Not forma Is Nothing Then
                        netBrowseDetail1.FindRow(0, Trim(forma.PocetZnakov), 0)
                    Else
                        netBrowseDetail1.SetGridPosition(0)
                    End If
                    netBrowseDetail1.GridFocus()
                    pokracuj = True
                Case -2  'zaznam uz bol zmeneny
                    CMsgText.MessageWDS("112")
                    Dim gp As Integer = CInt(netBrowseDetail1.GetGridPosition())
                    MyCisAndControlRefresh()
                    netBrowseDetail1.SetGridPosition(gp)
                    netBrowseDetail1.GridFocus()
                    pokracuj = False
                    nastala_chyba = True
            End Select
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If nastala_chyba = True Then
            FrmTransRollBack()
            pokracuj = False
        End If
    End Sub

    Private Sub netBrowseDetail1_OnOpravit() Handles netBrowseDetail1.OnOpravit
        eFormatCisloTPRX.TextBoxFocus()
    End Sub

    ''' <summary>
    ''' While editing, the form only closes when the user does not answer No to message 102. Closing
    ''' rolls back any open transaction, which is a no-op when none is open, and releases mCisM.
    ''' </summary>
    Private Sub frmZakazkaFormaty_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (netBrowseDetail1.EnableEdit AndAlso CMsgText.MessageWDS("102") = MsgBoxResult.No) Then
            e.Cancel = True
        Else
            FrmTransRollBack()
            mCisM = Nothing
        End If

    End Sub

    Private Sub frmZakazkaFormaty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If (mPaintPrvyKrat = True) Then
            Me.netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub
    ''' <summary>
    ''' Reloads the data with grid binding suspended so that the control does not react to the table
    ''' while it changes. Finally resumes binding and resets the cursor even when the reload throws.
    ''' Returns False after showing the error.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            MyCisAndControlRefresh = True

        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function
#Region "menu"
    ''' <summary>
    ''' Late-bound call to CisOp.CreateCisObj for a data row. On an exception the error is shown,
    ''' False is returned and NewObj keeps its previous value, which callers declare as Nothing.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            FrmCreateCisObj = True
        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            FrmCreateCisObj = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the count reported by dbConn.LockRecordCount, showing message 115 when it is 0, or
    ''' -1 after showing an exception.
    ''' </summary>
    Private Function FrmLockRecordCount(ByVal TableName As String, ByVal where As String) As Long
        Try
            FrmLockRecordCount = dbConn.LockRecordCount(TableName, where)
            If FrmLockRecordCount = 0 Then
                CMsgText.MessageWDS("115")
            End If
        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            FrmLockRecordCount = -1
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLRC"))
            FrmLockRecordCount = -1
        End Try
    End Function

    ''' <summary>
    ''' Stores the new transaction number in mTransNumber; a previously stored number is
    ''' overwritten.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            FrmTransBegin = True
        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function
    ''' <summary>
    ''' Returns False (the default) without touching the connection when mTransNumber is -1. After a
    ''' failed commit mTransNumber is kept.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If (mTransNumber > -1) Then
            Try
                dbConn.TransCommit(mTransNumber)
                mTransNumber = -1
                FrmTransCommit = True
            Catch cex As CDSException
                CGlobalFrm.MessageException(cex)
                FrmTransCommit = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
                FrmTransCommit = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Also a no-op returning False when no transaction is open, so callers such as the Closing
    ''' handler may call it at any time.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If (mTransNumber > -1) Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                FrmTransRollBack = True
            Catch cex As CDSException
                CGlobalFrm.MessageException(cex)
                FrmTransRollBack = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
                FrmTransRollBack = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Returns True whenever TransSave does not throw; whether a savepoint exists is recorded
    ''' separately in mExistujeSavePoint.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            FrmMakeTransSavePoint = True
        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            FrmMakeTransSavePoint = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmMakeTransSavePoint"))
            FrmMakeTransSavePoint = False
        End Try
    End Function
    Private Function FrmTransRollBackToSave() As Boolean
        If (mExistujeSavePoint) Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                FrmTransRollBackToSave = True
            Catch cex As CDSException
                CGlobalFrm.MessageException(cex)
                FrmTransRollBackToSave = False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBackToSave"))
                FrmTransRollBackToSave = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Returns True only when dbConn.LockRecord completes without an exception; failures are shown
    ''' to the user.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            FrmLockRecord = True
        Catch cex As CDSException
            CGlobalFrm.MessageException(cex)
            FrmLockRecord = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLR"))
            FrmLockRecord = False
        End Try
    End Function


#End Region
#Region " Menu handling "

    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmZakazkaFormaty.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Starts an insert by copy through the control, which raises OnBeforeVlozitKopiou and
    ''' OnVlozitKopiou.
    ''' </summary>
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click
        netBrowseDetail1.VlozitKopiouClick()

    End Sub
    ''' <summary>
    ''' Decides which columns the Excel export shows. Option Compare Text makes these string
    ''' comparisons case-insensitive, so the uppercased name still matches the mixed-case literals.
    ''' </summary>
    Private Function ViditelnyStlpec(ByRef Col As String, ByRef Zobrazit As Boolean) As String
        Dim ss As String
        ss = Col.ToUpper()
        If ss = "FormatCisloZakazky" OrElse ss = "FormatCisloTPRX" OrElse ss = "PocetZnakov" Then
            Zobrazit = True
        Else
            Zobrazit = False
        End If
    End Function
    ''' <summary>
    ''' Exports the loaded table through two callbacks, one selecting the visible columns and one
    ''' renaming their headers.
    ''' </summary>
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        CGlobalFrm.ExportTableToXLS(Me, "HospodarskeStrediska", mTableM, 0, 0, New CExportXlsTxt.ColVisibleDelegate(AddressOf ViditelnyStlpec), New CExportXlsTxt.ColNameDelegate(AddressOf NazovStlpca))
    End Sub
    ''' <summary>
    ''' Gives the export translated headers for the three known columns and keeps any other name
    ''' unchanged. The PocetZnakov header here differs from the grid's untranslated "Počet znakov".
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Dim ss As String
        ss = OldS.ToUpper()
        If ss = "FormatCisloZakazky".ToUpper() Then
            NewS = GlobalLib.PrelozTextSlovnik("Formát čísla zákazky")
        ElseIf ss = "FormatCisloTPRX".ToUpper() Then
            NewS = GlobalLib.PrelozTextSlovnik("Formát čísla z terminálu")
        ElseIf ss = "PocetZnakov".ToUpper() Then
            NewS = GlobalLib.PrelozTextSlovnik("Počet znakov z terminálu")
        Else
            NewS = OldS
        End If
    End Function
    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Appends the code chosen in the frmZakazkaTPRX dialog to the end of the order-number format;
    ''' Cancel leaves the text unchanged.
    ''' </summary>
    Private Sub cmdAddPol1Cislo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPol1Cislo.Click
        Dim F As New frmZakazkaTPRX
        If F.ShowDialog(Me) = DialogResult.OK Then
            eFormatCisloZakazky.tbText = eFormatCisloZakazky.tbText & F.Kod
        End If
    End Sub

    ''' <summary>
    ''' Same append for the terminal format field.
    ''' </summary>
    Private Sub cmdAddPol1TPRX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPol1TPRX.Click
        Dim F As New frmZakazkaTPRX
        If F.ShowDialog(Me) = DialogResult.OK Then
            eFormatCisloTPRX.tbText = eFormatCisloTPRX.tbText & F.Kod
        End If
    End Sub

    ''' <summary>
    ''' Computes the character count of the terminal format as its text changes. Each plain
    ''' character counts 1. A bracketed group counts the number after its dash. Example: "AB[X-3]C"
    ''' gives 1+1+3+1 = 6. Empty text gives 0. Any malformed group writes "Chyba" instead of a
    ''' number.
    ''' </summary>
    Private Sub eFormatCisloTPRX_OnTextBoxChanged() Handles eFormatCisloTPRX.OnTextBoxChanged
        Dim vstup As String = Trim(eFormatCisloTPRX.tbText)
        If vstup = "" Then
            ePocetZnakov.tbText = 0
            Return
        End If
        Dim ll As Integer = Len(vstup)
        Dim gi As Integer = 1
        Dim mm As Integer = 0
        Dim pcr As String()
        Dim si As Integer = 0
        Try
            Do While True
                mm = 0
                ' For a '[', mm is the position of the first ']' after it. Without a ']', mm is 0
                ' and Mid with length -1 throws, which the Catch reports as "Chyba".
                If Mid(vstup, gi, 1) = "[" Then
                    Dim lll As String = Mid(vstup, gi + 1)
                    mm = InStr(lll, "]")
                    pcr = Split(Mid(lll, 1, mm - 1), "-")
                    ' The group must have exactly one dash; its second part is taken as the count.
                    ' Non-numeric text there makes Int throw, which is caught as well.
                    If pcr.Length = 2 Then
                        si += Int(pcr(1))
                        ' Skips the group's text, its closing ']' and the opening '[' (mm + 1
                        ' positions), landing just past the ']'.
                        gi += mm + 1
                    Else
                        ePocetZnakov.tbText = "Chyba"
                        Exit Do
                    End If
                Else
                    si += 1
                    gi += 1
                End If
                ' The loop stops only once the position passes the end of the text or a group is
                ' rejected.
                If gi > ll Then
                    ePocetZnakov.tbText = si
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            ePocetZnakov.tbText = "Chyba"
        End Try
    End Sub
#End Region
End Class
