' Shows the psTypyZaz rows, read through a PSTypyZazOp, in netBrowseDetail1 with the insert, edit
' and delete buttons hidden. The form therefore only browses, refreshes, exports and picks. Init
' loads and binds the table once, and a refresh reloads it and moves the grid back to the current
' row by KodTyp. A pick stores the row's PSTypyZaz in VybranyObjekt, closes the form and raises
' OnVybranyZaznam.
Option Compare Text

Imports CalriTro

''' <summary>
''' Record types of the access system (psTypyZaz), which name the Type of the records in
''' frmPSVstupPrerusenia: a read-only list with export.
''' </summary>
Public Class frmPSTypyZaz
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The shared connection, read when the form object is built. Init refuses to start when it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Global.NorleRo.Main.GlobalLib.DBConnection

    Private mCisM As PSTypyZazOp
    Private mTableM As DataTable

    Private mWhereString As String
    Private mPaintPrvyKrat As Boolean = True

    ''' <summary>
    ''' Column and value handed to NastavGridNaRiadok when the grid loads. Both stay Nothing when
    ''' Init gets no column name.
    ''' </summary>
    Private mColSearchName As String
    Private mSearchValue As String

    ''' <summary>
    ''' Set by the caller before Init and passed on unchanged to netBrowseDetail1.Init.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod

    Public VybranyObjekt As Object

    ''' <summary>
    ''' Read only in Init, where they go to mCisM.Init as filter and order.
    ''' </summary>
    Public WhereString As String
    Public OrderString As String
    Event OnVybranyZaznam()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns True only after the rows are loaded and the grid is bound; every failure path has
    ''' shown its message first. A CDSException is shown as it is; any other exception is wrapped
    ''' with the form name and "-Init".
    ''' </summary>
    Public Overloads Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean
        Dim colStyles As Collection

        Init = False

        Global.NorleRo.Main.Global.JazykovaVerzia(Me)

        If ColSearchName <> "" Then
            mColSearchName = ColSearchName
            mSearchValue = SearchValue
        End If

        If dbConn Is Nothing OrElse dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Exit Function
        End If

        ' DoEvents lets pending repaints finish before the wait cursor, which
        ' netBrowseDetail1_Load or the catch blocks reset.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New PSTypyZazOp
        mCisM.TableName = "psTypyZaz"
        mWhereString = WhereString

        mCisM.Init(dbConn, False, mWhereString, OrderString, False)

        Try
            mCisM.LoadData()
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

        NastavGrid(colStyles)
        ' Single selection, because OnVybrat reads only CurrentObject.
        Me.netBrowseDetail1.EnableMultiSelection = False
        Me.netBrowseDetail1.Init(Me.ModFormulara, mTableM, colStyles)

        ' The record types come with the access system; PSTypyZazOp only reads them.
        Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnVlozit, False)
        Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        Me.netBrowseDetail1.ButtonVisible(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)

        Init = True
    End Function

    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles netBrowseDetail1.Load
        netBrowseDetail1.SetLastColWidth()
        CGlobalFrm.NastavGridNaRiadok(netBrowseDetail1, mColSearchName, mSearchValue)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Two columns, each header translated through PrelozTextSlovnik.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim oCol As ControlLib.CDataGridAColumn

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "KodTyp"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
        oCol.Width = 80
        oCol.NullText = ""
        colstyles.Add(oCol)

        oCol = New ControlLib.CDataGridAColumn
        oCol.MappingName = "NazovTyp"
        oCol.HeaderText = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov")
        oCol.Width = 2
        oCol.NullText = ""
        colstyles.Add(oCol)
    End Sub

    ''' <summary>
    ''' No current row or an empty table blanks the detail. A failed CreateCisObj shows its message
    ''' and leaves the previous values.
    ''' </summary>
    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        Dim cRow As PSTypyZaz
        If current Is Nothing OrElse mCisM.cisDataTable.Rows.Count = 0 Then
            ClearDetail()
            Exit Sub
        End If
        If FrmCreateCisObj(current.row, cRow, mCisM) Then VyplnDetail(cRow)
    End Sub

    Private Sub VyplnDetail(ByVal o As PSTypyZaz)
        ' Appending "" turns a Nothing field into empty text instead of failing.
        eKod.tbText = o.KodTyp & ""
        eNazov.tbText = o.NazovTyp & ""
    End Sub

    Private Sub ClearDetail()
        eKod.tbText = ""
        eNazov.tbText = ""
    End Sub

    ''' <summary>
    ''' With an empty table nothing is created and VybranyObjekt becomes Nothing.
    ''' </summary>
    Private Sub netBrowseDetail1_OnVybrat() Handles netBrowseDetail1.OnVybrat
        Dim cRow As Object
        If mCisM.cisDataTable.Rows.Count > 0 Then
            If Not FrmCreateCisObj(netBrowseDetail1.CurrentObject.Row, cRow, mCisM) Then Exit Sub
        End If
        ' VybranyObjekt is set before Close, so the caller reads it after the dialog ends.
        VybranyObjekt = cRow
        Me.Close()
        RaiseEvent OnVybranyZaznam()
    End Sub

    Private Sub netBrowseDetail1_OnObnovit() Handles netBrowseDetail1.OnObnovit
        OnObnovitNetBrowseDetail()
    End Sub

    ''' <summary>
    ''' Takes the current row before the reload, then finds it again by trimmed KodTyp, so " A1 " is
    ''' searched as "A1". With an empty table the grid goes to position 0.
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
            netBrowseDetail1.FindRow("KodTyp", Trim(CStr(cRow.KodTyp)))
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape closes only outside edit mode. F5 reloads, and F1 opens the form's help topic.
    ''' </summary>
    Private Sub frmPSTypyZaz_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Not netBrowseDetail1.EnableEdit Then Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            OnObnovitNetBrowseDetail()
        ElseIf e.KeyCode = Keys.F1 Then
            Help.ShowHelp(Me, Global.NorleRo.Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmPSTypyZaz.htm")
        End If
    End Sub

    ''' <summary>
    ''' No transaction is ever opened here, so closing only asks when the grid is in edit mode.
    ''' </summary>
    Private Sub frmPSTypyZaz_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If netBrowseDetail1.EnableEdit Then
            If CMsgText.MessageWDS("102") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the focus to the grid on the first paint only, once the form is on screen.
    ''' </summary>
    Private Sub frmPSTypyZaz_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If mPaintPrvyKrat Then
            netBrowseDetail1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    ''' <summary>
    ''' Binding is suspended during the reload and resumed in Finally, also on failure. Returns True
    ''' only on success.
    ''' </summary>
    Private Function MyCisAndControlRefresh() As Boolean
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
    ''' Calls CreateCisObj late bound and hands the result back through the ByRef NewObj. On an
    ''' exception it shows the message and returns False.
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

#Region " Toolbar & Menu "

    Private Sub mnuObnovit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObnovit.Click
        OnObnovitNetBrowseDetail()
    End Sub

    Private Sub mnuExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpExcel.Click
        ' NazovStlpca hands the translated labels to the exported headers.
        CGlobalFrm.ExportTableToXLS(Me, "psTypyZaz", mTableM, , , , AddressOf NazovStlpca)
    End Sub

    ''' <summary>
    ''' Export header callback. A column not listed keeps its name, and the new header is also
    ''' returned.
    ''' </summary>
    Private Function NazovStlpca(ByRef OldS As String, ByRef NewS As String) As String
        Select Case OldS
            Case "KodTyp"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Kód")
            Case "NazovTyp"
                NewS = Global.NorleRo.Main.GlobalLib.PrelozTextSlovnik("Názov")
            Case Else
                NewS = OldS
        End Select
        Return NewS
    End Function

#End Region ' Toolbar & Menu
End Class
