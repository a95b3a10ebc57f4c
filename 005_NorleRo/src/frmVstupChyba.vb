' Shows the records of one table in a grid, puts the selected record's text into a detail field,
' and lets the user delete records or reload the list. The caller sets WhereString and
' ModFormulara, then calls Init before the form is shown. Init checks the shared database
' connection, loads the rows through a VstupChybaOp object into a DataTable, builds the column
' styles and passes them to the browse control. The browse control then raises events for row
' changes, delete and refresh, and each handler builds a VstupChyba object from the current row. A
' delete runs inside a transaction with a savepoint, and any transaction still open is rolled back
' when the form closes.
Option Compare Text

Imports System.Data.OleDb
Imports ControlLib
Imports CalriTro

Public Class frmVstupChyba
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Designer constructor only; no data is loaded here, so the grid is empty until Init runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Set by the caller before Init and passed unchanged to netBrowseDetail1.Init.
    ''' </summary>
    Public ModFormulara As eBrowseDetailMod
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Load filter set by the caller; Init copies it once into mWhereString and passes it to
    ''' mCisM.Init.
    ''' </summary>
    Public WhereString As String

    ''' <summary>
    ''' Taken from the global connection when the form is constructed; Init refuses to load if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Data-access object created by Init and released on close; the handlers use it without a
    ''' Nothing check, so they rely on Init having run.
    ''' </summary>
    Private mCisM As VstupChybaOp
    ''' <summary>
    ''' Table the grid is bound to; the Excel and text exports read it too.
    ''' </summary>
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mAktualneUdaje As Boolean
    ''' <summary>
    ''' True until the first Paint, which uses it to move focus to the grid exactly once.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' Column name and value for the row to preselect; Init stores them and netBrowseDetail1_Load
    ''' applies them.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' -1 means no open transaction; commit and rollback act only when the value is above -1.
    ''' FrmTransCommit and FrmTransRollBack set it back to -1.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' Savepoint name shared by FrmMakeTransSavePoint and FrmTransRollBackToSave;
    ''' mExistujeSavePoint keeps TransSave's result, and a rollback to the savepoint is tried only
    ''' when it is True.
    ''' </summary>
    Private mSavePoint As String = "frmVstupChyba"
    Private mExistujeSavePoint As Boolean
    '|||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '||||||||                                  ||||||||||||||||||||||||||||||||||
    '|||||||| Public Sub/Function/Property     ||||||||||||||||||||||||||||||||||
    '||||||||          |||||||||||||||          ||||||||||||||||||||||||||||||||||
    '|||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        ' Init returns True only after the data has loaded and the grid is configured; every
        ' failure path shows a message, and the paths after the wait cursor is set restore the
        ' cursor before returning False.
        Dim ColStyles As Collection
        Dim WhereStr As String
        Dim OrderStr As String

        Init = False

        ' Applies the current language version to the form's texts before any data work.
        Main.Global.JazykovaVerzia(Me)

        ' An empty column name keeps any earlier preselection, and a search value is stored only
        ' together with a column name.
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        'ak nie je nastavene spojenie na DB
        If dbConn Is Nothing Then
            ' The same message is shown for all three connection failures: missing, closed, or not
            ' open after mCisM.Init.
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        'ak nie je URealneSpojenieSDB
        If dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        'ak je real. spojenie 
        Application.DoEvents()
        ' The wait cursor stays on through a successful load and is reset in
        ' netBrowseDetail1_Load.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        mCisM = New VstupChybaOp 'prva pozicia

        'filling CisOp where string
        mWhereString = WhereString
        WhereStr = mWhereString
        ' This table name is also passed as the table name to the Excel and text exports.
        mCisM.TableName = "dsVstupChyba"
        ' Rows load in ascending ID order, so the grid shows them in that order even though the ID
        ' column is hidden.
        OrderStr = "IDVstupChyba ASC"

        mCisM.Init(dbConn, False, WhereStr, OrderStr, False)
        ' The connection state is checked again because loading is attempted only on an open
        ' connection.
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                ' mTableM is taken from cisDataTable after loading, so the grid and the exports
                ' work on the loaded rows.
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                ' Other exceptions are wrapped in CDSException, tagged with the form and method
                ' name, so the same message routine can show them; every method below follows this
                ' pattern.
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try

            ' ColStyles is Nothing until this ByRef call assigns a new Collection to it.
            NastavGrid(ColStyles)
            NastavDetail()

            ' Single selection keeps CurrentObject to one row for the delete and refresh handlers.
            netBrowseDetail1.EnableMultiSelection = False
            ' The parentheses pass ColStyles by value, so the browse control cannot replace this
            ' variable even if its parameter is ByRef.
            netBrowseDetail1.Init(ModFormulara, mTableM, (ColStyles))

        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End If

        Init = True

    End Function

    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '|||||||| Form Private events                 |||||||||||||||||||||||||||||||||||||||||||
    '||||||||           |||||||||||||||||||||||||| |||||||||||||||||||||||||||||||||||||||||||
    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        ' Runs after Init has bound the table: it sizes the last column, selects the row that
        ' matches mColSearchName and mSearchValue, and then ends the wait cursor started in Init.
        Me.netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(Me.netBrowseDetail1, mColSearchName, mSearchValue)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmVstupChyba_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' netBrowseDetail1_Load sets the cursor back to the default.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim ColStyle As CDataGridAColumn

        ' The order of the collection is the order of the grid columns: the hidden ID first, then
        ' the text column.
        colstyles = New Collection
        ColStyle = New CDataGridAColumn
        With ColStyle
            .MappingName = "IDVstupChyba"
            .HeaderText = "ID"
            ' Width 0 hides the ID but keeps it as column 0, which OnObnovitNetBrowseDetail
            ' searches with FindRow(0, ...).
            .Width = 0
            .NullText = ""
        End With
        colstyles.Add(ColStyle)

        ColStyle = New CDataGridAColumn
        With ColStyle
            .MappingName = "VstupChText"
            ' The header text is translated through the dictionary for the current language.
            .HeaderText = GlobalLib.PrelozTextSlovnik("Vstupný záznam", "")
            .Width = 11
            .NullText = ""
        End With
        colstyles.Add(ColStyle)

    End Sub

    ''' <summary>
    ''' Empty; Init calls it between the grid setup and the browse-control initialisation.
    ''' </summary>
    Private Sub NastavDetail()
    End Sub

#Region "Procedury a fnkcie naviazane na BrowseData"

    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim mCisO As VstupChyba

        ' A current row of Nothing means there is no selection, so the detail field is cleared.
        If Not (current Is Nothing) Then
            ' With an empty table no object is built and mCisO stays Nothing, so VyplnDetail
            ' leaves the field unchanged.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' When the object cannot be built, the error has already been shown and the detail
                ' keeps its old text.
                If Not FrmCreateCisObj(current.row, mCisO, mCisM) Then Exit Sub
            End If
            VyplnDetail(mCisO)
        Else
            ClearDetail()
        End If
    End Sub

    Private Sub VyplnDetail(ByVal o As VstupChyba)
        If Not (o Is Nothing) Then
            ' Only the text is shown in the detail; the ID is not displayed.
            eZaznam.tbText = o.VstupChText
        End If
    End Sub

    Private Sub ClearDetail()
        eZaznam.tbText = ""
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
        Dim mCisO As Object
        Dim i As Integer
        Dim mChyba As Boolean

        ' The index is saved before deleting so the selection can return to it after the refresh;
        ' deleting row 3 of 10 leaves index 3, which is now the next record.
        i = netBrowseDetail1.GetGridPosition

        If mCisM.cisDataTable.Rows.Count > 0 Then
            If FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCisO, mCisM) Then

                ' Any answer other than Yes leaves the data untouched and returns focus to the
                ' grid.
                If CMsgText.MessageWDS("101", "", "", "") = MsgBoxResult.Yes Then
                    Application.DoEvents()
                    Cursor.Current = Cursors.WaitCursor
                    '---ZACIATOK TRANSAKCIE-------------
                    If Not FrmTransBegin() Then
                        Cursor.Current = Cursors.Default
                        Return
                    End If

                    ' The savepoint is set before the delete so a failure can roll back to it;
                    ' this return value is ignored, and mExistujeSavePoint decides the rollback
                    ' later.
                    FrmMakeTransSavePoint()

                    Try
                        mCisM.DeleteRecord(mCisO)
                        mChyba = False

                    Catch ex As CDSException
                        ' The ID of the failed record is added to the message; the access is
                        ' late-bound because mCisO is declared As Object.
                        ex.InfoText = "ID: " & mCisO.IDVstupChyba
                        CGlobalFrm.MessageException(ex)
                        mChyba = True
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnOdstranit"))
                        mChyba = True
                    End Try

                Else

                    mCisO = Nothing
                    Cursor.Current = Cursors.Default
                    netBrowseDetail1.GridFocus()
                    Exit Sub
                End If

                mCisO = Nothing

                ' On failure the work is rolled back to the savepoint first and then as a whole
                ' transaction; on success it is committed. mTransNumber returns to -1 only when
                ' the commit or rollback succeeds.
                If mChyba Then
                    FrmTransRollBackToSave()
                    FrmTransRollBack()
                Else
                    FrmTransCommit()
                End If

                'aktualizacia Cis a Controls
                MyCisAndControlRefresh()
                netBrowseDetail1.SetGridPosition(i)
                netBrowseDetail1.GridFocus()

                Cursor.Current = Cursors.Default

            End If
        End If
    End Sub


    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub


    Private Sub OnObnovitNetBrowseDetail()
        Dim mCisO As Object

        ' The refresh keeps the selection on the same record by ID, not by grid index.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The current record is captured before the reload; with an empty table mCisO stays
        ' Nothing and the selection moves to the first row.
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, mCisO, mCisM) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not (mCisO Is Nothing) Then
            ' Searches the hidden ID column 0 for the trimmed ID; Trim also turns a numeric ID
            ' into a string.
            netBrowseDetail1.FindRow(0, Trim(mCisO.IDVstupChyba), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region " Zavretie formulara "

    Private Sub frmVstupChyba_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only when no edit is in progress.
            If Not netBrowseDetail1.EnableEdit Then
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 does the same as the browse control's refresh button.
            OnObnovitNetBrowseDetail()

        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub frmVstupChyba_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            ' During an edit the user is asked first, and answering No cancels the close with
            ' everything kept.
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' A transaction left open, for example after a failed commit, is rolled back before the
        ' data object is released; when mTransNumber is -1 nothing is sent to the database.
        FrmTransRollBack()
        mCisM = Nothing
    End Sub

#End Region

#Region "Procedury a fnkcie naviazane na form"

    Private Sub frmVstupChyba_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Paint fires repeatedly, and the flag limits the grid focus to the first paint.
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

#End Region

    Private Function MyCisAndControlRefresh() As Boolean

        MyCisAndControlRefresh = False

        ' Binding is suspended while the table reloads, and Finally resumes it even when the
        ' reload fails.
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetAutoColWidth(2, False)
            MyCisAndControlRefresh = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            MyCisAndControlRefresh = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            MyCisAndControlRefresh = False
        Finally
            netBrowseDetail1.ResumeBinding()
            ' Finally also ends any wait cursor a caller set, whatever the outcome.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '|||||||| Data manipulation procedures        |||||||||||||||||||||||||||||||||||||||||||
    '||||||||                      ||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||

    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean

        Try
            ' A late-bound call on CisOp, so any data object with a CreateCisObj method is
            ' accepted; if it throws, NewObj keeps its previous value.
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

    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '|||||||| Data transaction procedures        |||||||||||||||||||||||||||||||||||||||||||
    '||||||||                      ||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Private Function FrmTransBegin() As Boolean
        Try
            ' Keeps the transaction number returned by the connection for the later commit or
            ' rollback.
            mTransNumber = dbConn.TransBegin
            FrmTransBegin = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmTransBegin = False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            FrmTransBegin = False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' When no transaction is open, nothing happens and the function returns its default value,
        ' False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                ' The reset happens only after a successful commit, so after a failure the number
                ' stays and the rollback in the Closing handler can still act on it.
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

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' The reset happens only after a successful rollback, so a later FrmTransRollBack
                ' call can try again after a failure.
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

    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            ' Every delete reuses the same savepoint name, and each call overwrites
            ' mExistujeSavePoint.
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

    Private Function FrmTransRollBackToSave() As Boolean
        ' Without a savepoint it returns False without calling the connection; in the delete
        ' handler the full rollback still follows.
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

    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            ' Locks the records of TableName that match the where clause; on failure it shows the
            ' error and returns False.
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

    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '|||||||| Menu procedures                                        |||||||||||||||||||||||||||
    '||||||||               ||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    '||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Private Sub mnuPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPomoc.Click
        ' The menu item and the F1 key share ZobrazPomoc.
        ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        ' Opens this form's topic inside the application's help file.
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), Windows.Forms.HelpNavigator.Topic, "/pg/frmVstupChyba.htm")
    End Sub

    Private Sub mnuTlacPriamo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuTlacRozsirena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub mnuNovyKopiou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNovyKopiou.Click

        ' Copy-insert is handled entirely by the browse control.
        netBrowseDetail1.VlozitKopiouClick()

    End Sub
    Private Sub mnuExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' Exports mTableM to an xls file under the data object's table name.
        CGlobalFrm.ExportTableToXLS(Me, mCisM.TableName, mTableM, 0, 0, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub mnuExpTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Text export of the same table under the same name.
        CGlobalFrm.ExportTableToTXT(Me, mCisM.TableName, mTableM)
    End Sub

    Private Sub netBrowseDetail1_OnAfterShowControls() Handles netBrowseDetail1.OnAfterShowControls

        ' Runs each time the browse control shows its controls, so records can't be added or
        ' edited through these two buttons on this form.
        netBrowseDetail1.ButtonVlozit.Enabled = False
        netBrowseDetail1.ButtonOpravit.Enabled = False
    End Sub


End Class
