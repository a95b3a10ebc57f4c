' Shows a browse grid of card records loaded through a PlatnaKartaOp object, with an export
' button, refresh on F5 and help on F1. A caller sets ModFormulara (and WhereString if needed) and
' then calls Init. Init checks the shared connection, loads the table, builds the column styles
' and hands both to netBrowseDetail1. The grid events use mCisM and mTableM, so they depend on
' Init having succeeded first. The transaction, savepoint and lock helpers wrap dbConn calls and
' report any error in a message instead of letting it propagate.
Option Compare Text
Option Explicit On

Imports CalriTro
Imports ControlLib.netBrowseDet

Public Class frmPlatneKarty

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region
    Public Event OnVybranyZaznam()
    ''' <summary>
    ''' Passed to the grid's Init as its mode, so the caller must set it before calling Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    Public VybranyObjekt As Object
    ''' <summary>
    ''' Init copies this into mWhereString, so it only takes effect when set before Init.
    ''' </summary>
    Public WhereString As String
    ''' <summary>
    ''' Taken from GlobalLib when the form is constructed. That is why Init checks it both for
    ''' Nothing and for a closed state before loading anything.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    Private mCisM As PlatnaKartaOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mOrderString As String
    ''' <summary>
    ''' Lets the Paint handler move focus to the grid on the first paint only, not on every repaint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    ''' <summary>
    ''' These two are set by Init only when a non-empty column name is given. They are used when the
    ''' grid loads to select the matching row.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' Holds the handle returned by TransBegin. The commit and rollback helpers act only while it
    ''' is above -1, and a successful rollback resets it to -1.
    ''' </summary>
    Private mTransNumber As Integer
    ''' <summary>
    ''' Savepoint name passed to TransSave and TransRollBackToSave. mExistujeSavePoint records what
    ''' TransSave returned, and a rollback to the savepoint happens only when that was True.
    ''' </summary>
    Private mSavePoint As String = "frmPlatneKarty"
    Private mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Shows a message and returns False when the connection is missing or closed or loading fails;
    ''' on success it binds the grid and returns True. The search parameters are stored only for a
    ''' non-empty ColSearchName, so a call without them keeps earlier values.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        [Global].JazykovaVerzia(Me)
        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return (False)
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return (False)
        End If
        ' Lets pending window messages be processed before the wait cursor appears and the
        ' blocking load starts.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor   'hour glass
        mCisM = New PlatnaKartaOp
        mWhereString = WhereString
        mCisM.TableName = "dsPlatnaKarta"
        mCisM.Init(dbConn, False, "", "", False)
        ' The state is checked again after the operation object is initialised. If the connection
        ' is closed by then, the Else branch shows the message and returns False.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return (False)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return (False)
            End Try

            ' Not assigned here; NastavGrid takes it ByRef and fills it with a new Collection.
            Dim mColNastaveniaStlpcov As Collection
            NastavGrid(mColNastaveniaStlpcov)

            netBrowseDetail1.EnableMultiSelection = False
            netBrowseDetail1.Init(ModFormulara, mTableM, mColNastaveniaStlpcov)
            ' The insert, delete, OK and cancel buttons are hidden, leaving the form for browsing
            ' and export.
            netBrowseDetail1.ButtonVisible(eButtons.btnVlozit, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnOdstranit, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnButtonOK, False)
            netBrowseDetail1.ButtonVisible(eButtons.btnButtonZrusit, False)

            netBrowseDetail1.ButtonVisible(eButtons.btnButton1, True)
            ' The leading spaces in the label leave room for the left-aligned image set below.
            netBrowseDetail1.ButtonText(eButtons.btnButton1, "      Export")
            netBrowseDetail1.ButtonEnable(eButtons.btnButton1, True)
            netBrowseDetail1.Button2.Top = 4
            netBrowseDetail1.Button2.TextAlign = ContentAlignment.MiddleCenter
            netBrowseDetail1.Button2.ImageAlign = ContentAlignment.MiddleLeft
            netBrowseDetail1.Button2.ImageList = imlButtons
            netBrowseDetail1.Button2.ImageIndex = 0

            ' With an empty table the edit and export buttons are disabled, so they cannot be used
            ' without a current row.
            If mTableM.Rows.Count > 0 Then
                netBrowseDetail1.ButtonOpravit.Enabled = True
                netBrowseDetail1.Button2.Enabled = True
            Else
                netBrowseDetail1.ButtonOpravit.Enabled = False
                netBrowseDetail1.Button2.Enabled = False
            End If
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return (False)
        End If
        Return (True)
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        ' Selects the row whose mColSearchName column holds mSearchValue. It then restores the
        ' normal cursor, which Init and the form Load handler left as the wait cursor.
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default   'normal
    End Sub

    Private Sub frmPlatneKarty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the icon from frmMain's resources so this form shows the same icon.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Builds one style per shown column, in the order TCisloKart, TZam, TSaldo. Each style gets a
    ''' translated header, a fixed width and empty text for null values.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim mytablestyle As ControlLib.CDataGridAColumn

        colstyles = New Collection
        mytablestyle = New ControlLib.CDataGridAColumn
        mytablestyle.MappingName = "TCisloKart"
        mytablestyle.HeaderText = GlobalLib.PrelozTextSlovnik("Číslo karty", "")
        mytablestyle.Width = 110
        mytablestyle.NullText = ""
        colstyles.Add(mytablestyle)

        mytablestyle = New ControlLib.CDataGridAColumn
        mytablestyle.MappingName = "TZam"
        mytablestyle.HeaderText = GlobalLib.PrelozTextSlovnik("Priezvisko a meno", "")
        mytablestyle.Width = 130
        mytablestyle.NullText = ""
        colstyles.Add(mytablestyle)

        mytablestyle = New ControlLib.CDataGridAColumn
        mytablestyle.MappingName = "TSaldo"
        mytablestyle.HeaderText = GlobalLib.PrelozTextSlovnik("Bilancia (odpracované, rozdiel, chybné spracovanie)", "")
        mytablestyle.Width = 100
        mytablestyle.NullText = ""
        colstyles.Add(mytablestyle)
    End Sub

    Private Sub netBrowseDetail1_OnVlozit() Handles netBrowseDetail1.OnVlozit
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub netBrowseDetail1_OnOdstranit() Handles netBrowseDetail1.OnOdstranit
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Captures the current row as an object before reloading, then searches for its IDAbsen value
    ''' in column 0 after the reload. When the table is empty, the grid goes to the first row
    ''' instead. If building the object fails, the refresh is abandoned before any reload.
    ''' </summary>
    Private Sub OnObnovitNetBrowseDetail()
        Cursor.Current = Cursors.WaitCursor
        ' Stays Nothing when the table has no rows, which selects the first-row branch below.
        Dim o As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, o, mCisM) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        MyCisAndControlRefresh()

        If Not o Is Nothing Then
            netBrowseDetail1.FindRow(0, CType(o.IDAbsen, String), 0)
        Else
            netBrowseDetail1.SetGridPosition(0)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPlatneKarty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form only while the grid is not in edit mode.
            If netBrowseDetail1.EnableEdit = False Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf (e.KeyCode = Keys.F1) Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub NetBrowseDetail1_OnButton2() Handles netBrowseDetail1.OnButton2
        ' Exports mTableM in xls format under the name PlatneKarty, passing NazovStlpca as the
        ' callback that turns column names into headers.
        CGlobalFrm.ExportTableToXLS(Me, "PlatneKarty", mTableM, 0, 0, Nothing, AddressOf NazovStlpca, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, False, Nothing, Nothing, Nothing, Nothing, Nothing, "", False, Nothing, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Writes the translated header for the three known column names into NewS, comparing through
    ''' ToUpper so case does not matter. For example, tsaldo gets the balance header, while any
    ''' other name such as XYZ is copied unchanged. The export header for TZam differs from the grid
    ''' header.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS.ToUpper
            Case "TCISLOKART"
                NewS = GlobalLib.PrelozTextSlovnik("Číslo karty", "")
            Case "TZAM"
                NewS = GlobalLib.PrelozTextSlovnik("Zamestnanec", "")
            Case "TSALDO"
                NewS = GlobalLib.PrelozTextSlovnik("Bilancia (odpracované, rozdiel, chybné spracovanie)", "")
            Case Else
                NewS = OldS
        End Select
    End Function

    Private Sub frmPlatneKarty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended while mCisM reloads, so the grid does not redraw against a changing
    ''' table. Finally resumes binding and restores the cursor on every path, and the function
    ''' returns False after a message if the reload throws.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
        netBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh("")
            netBrowseDetail1.SetLastColWidth()
            Return (True)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return (False)
        Finally
            netBrowseDetail1.ResumeBinding()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Calls CreateCisObj on CisOp through late binding and hands the result out through NewObj.
    ''' Any failure shows a message and returns False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return (True)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Stores the handle from TransBegin for the commit and rollback helpers to use.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin
            Return (True)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return (False)
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' Acts only while mTransNumber is above -1; otherwise it returns without calling dbConn.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return (True)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return (False)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return (False)
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Resetting to -1 makes a second rollback call do nothing.
                mTransNumber = -1
                Return (True)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return (False)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return (False)
            End Try
        End If
    End Function

    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            ' Keeps the value TransSave returned, which decides whether FrmTransRollBackToSave
            ' acts.
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            Return (True)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return (False)
        End Try
    End Function

    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint Then
            Try
                dbConn.TransRollBackToSave(mSavePoint)
                Return (True)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return (False)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
                Return (False)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Passes the table name and the where text to dbConn.LockRecord. Any failure is shown in a
    ''' message and the function returns False.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return (True)
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return (False)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FLR"))
            Return (False)
        End Try
    End Function

    Private Sub ZobrazPomoc()
        ' Opens this form's topic page in the help file at AppHelpPath; F1 reaches it through the
        ' KeyDown handler.
        System.Windows.Forms.Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmplatnekarty.htm")
    End Sub

End Class
