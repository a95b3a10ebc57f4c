' Lets the user assign a time zone to each row of one predefined definition (objPreddef) and save
' the whole set to the database in one step. Init loads the definition's rows into NetBrowseDet1
' and binds an empty time-zone grid (gridTZ). Choosing a row refills gridTZ with the zones for
' that row's IDMaster. cmdAdd copies the selected zone into the current row and cmdDel clears it;
' both work only in memory and mark the form unsaved. Saving deletes every stored row for IDDEF
' and inserts each row that has a zone inside one transaction, rolling back on any failure.
' Closing with unsaved edits asks for confirmation.
Option Compare Text

Imports CalriTro
Imports ControlLib

Public Class frmPSPreddefPasma
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read from the global library when the form is created; Init refuses to continue if it is
    ''' Nothing or closed.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Must be set by the caller before Init, which returns False otherwise; supplies IDDEF for
    ''' loading and saving and NazovDef for the caption field.
    ''' </summary>
    Public objPreddef As PSPreddef
    Dim mZobrazovanieKal As Boolean      'ci sa vsetko zobrazuje len v kalendari (bude mat zmysel ich zobrazovat?)
    ''' <summary>
    ''' True while the grid matches the database. Init and a successful save set it; cmdAdd and
    ''' cmdDel clear it; the Closing handler reads it to decide whether to prompt.
    ''' </summary>
    Dim mUlozenyPreddef As Boolean
    Dim mCisM As PSPreddefPasmaOp
    Dim mTableM As DataTable
    Dim mSQL As String
    Dim mCisTimezone As PSTimezoneOp
    Dim mTableTimezone As DataTable
    ''' <summary>
    ''' -1 means no transaction is open; commit and rollback do nothing in that state.
    ''' </summary>
    Dim mTransNumber As Int32
    Dim mInit As Boolean


    ''' <summary>
    ''' Returns True only after both grids are bound. It returns False when objPreddef is missing,
    ''' the connection is missing or closed, or loading throws; the loading errors are shown to the
    ''' user first.
    ''' </summary>
    Public Function Init() As Boolean
        If objPreddef Is Nothing Then Return False
        mInit = True
        Main.Global.JazykovaVerzia(Me)
        ePristup.tbText = objPreddef.NazovDef
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        mUlozenyPreddef = True

        mCisM = New PSPreddefPasmaOp
        ' The query for this definition's rows is built before the helper is initialised and is
        ' passed to LoadData further down.
        mSQL = mCisM.SQLDefop(objPreddef.IDDEF)
        mCisM.Init(dbConn, False, "", "", False)

        mCisTimezone = New PSTimezoneOp
        mCisTimezone.Init(dbConn, False, "", Nothing, False)
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try
                ' The where clause "0=1" matches no row, so only the empty table structure loads.
                ' gridTZ can then bind its columns before any master row is chosen;
                ' NetBrowseDet1_OnShowDetail fills it later.
                mCisTimezone.WhereString = "0=1"
                mCisTimezone.LoadData()
                mTableTimezone = mCisTimezone.cisDataTable
                Dim colstyles As Collection
                NastavGridTimezone(colstyles)
                gridTZ.EnableMultiSelection = False
                gridTZ.Init(eBrowseDetailMod.modZobraz, mTableTimezone, colstyles)
                gridTZ.SetLastColWidth()
                mCisM.LoadData(mSQL)
                mTableM = mCisM.cisDataTable
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-InitDoby"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try
        End If
        Init = False
        Dim colstyles2 As Collection
        NastavGridShow(colstyles2)
        NetBrowseDet1.EnableMultiSelection = False
        NetBrowseDet1.Init(eBrowseDetailMod.modZobraz, mTableM, colstyles2)
        NetBrowseDet1.SetLastColWidth()
        Init = True
        mInit = False
    End Function

    Private Sub ZobrazPristup()
    End Sub


    '=========================================================================
    ' Method..: NastavGridTimezone
    ' Purpose.: Nastavy Grid, tabulku s el. casovniez
    '=========================================================================
    Private Sub NastavGridTimezone(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim tablecolstyle4 As CDataGridAColumn
        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "PCzona"
        tablecolstyle4.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
        tablecolstyle4.Width = 40
        tablecolstyle4.NullText = ""
        colstyles.Add(tablecolstyle4)
        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "NazovTZ"
        tablecolstyle4.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Časová zóna", "")
        tablecolstyle4.Width = 2
        tablecolstyle4.NullText = ""
        colstyles.Add(tablecolstyle4)

    End Sub


    '=========================================================================
    ' Method..: NastavGridShow
    ' Purpose.: Nastavy Grid, tabulku s el. casovniez
    '=========================================================================
    Private Sub NastavGridShow(ByRef colstyles As Collection)
        ' Column layout for the definition rows; the MappingName values must match the column
        ' names returned by the SQLDefop query.
        colstyles = New Collection
        Dim tablecolstyle4 As CDataGridAColumn
        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "IDMaster"
        tablecolstyle4.HeaderText = "MASTER"
        tablecolstyle4.Width = 60
        tablecolstyle4.NullText = ""
        colstyles.Add(tablecolstyle4)

        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "Access"
        tablecolstyle4.HeaderText = "ACCESS"
        tablecolstyle4.Width = 60
        tablecolstyle4.NullText = ""
        ' The Access column draws an image from ImageList1 at the index FormatujZnackaBez picks
        ' for each row.
        tablecolstyle4.ImageList = ImageList1
        tablecolstyle4.DrawImage = True
        tablecolstyle4.ImageAlignment = HorizontalAlignment.Right
        tablecolstyle4.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf Me.FormatujZnackaBez)
        colstyles.Add(tablecolstyle4)

        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "NazovAccess"
        tablecolstyle4.HeaderText = ""
        tablecolstyle4.Width = 100
        tablecolstyle4.NullText = ""
        tablecolstyle4.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorBez)
        colstyles.Add(tablecolstyle4)


        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "IDTZ"
        tablecolstyle4.HeaderText = "IDTZ"
        ' Zero width keeps IDTZ in the row data, where UlozeniePristupu reads it, without showing
        ' it.
        tablecolstyle4.Width = 0
        tablecolstyle4.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorBez)
        tablecolstyle4.NullText = ""
        colstyles.Add(tablecolstyle4)

        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "PCZona"
        tablecolstyle4.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
        tablecolstyle4.Width = 40
        tablecolstyle4.NullText = ""
        tablecolstyle4.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorBez)
        colstyles.Add(tablecolstyle4)

        tablecolstyle4 = New CDataGridAColumn
        tablecolstyle4.MappingName = "NazovTZ"
        tablecolstyle4.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Časová zóna", "")
        tablecolstyle4.Width = 25
        tablecolstyle4.NullText = ""
        tablecolstyle4.DataColorFormatter = New CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorBez)
        tablecolstyle4.DataFormatter = New CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujTextBez)
        colstyles.Add(tablecolstyle4)
    End Sub

    ''' <summary>
    ''' Sets imgIndex to 0 for rows whose IDTZ is empty and leaves -1 otherwise. Example: IDTZ =
    ''' DBNull gives DBNull &amp; "" = "", so index 0 is used. It returns the cell value, with
    ''' DBNull shown as an empty string.
    ''' </summary>
    Private Function FormatujZnackaBez(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Int32) As String
        imgIndex = -1
        If (CelyObjekt.ITEM("IDTZ") & "") = "" Then
            imgIndex = 0
        End If
        Return IIf(o Is DBNull.Value, "", o)
    End Function

    ''' <summary>
    ''' Replaces an empty or null zone name with the text "Zakázaný prístup". Rows cleared by
    ''' cmdDel, which sets NazovTZ to "", show this text.
    ''' </summary>
    Private Function FormatujTextBez(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Int32) As String
        If o Is DBNull.Value Then o = ""
        Dim Pom As String = o
        If Pom = "" Then
            Return "Zakázaný prístup"
        Else
            Return Pom
        End If
    End Function

    ''' <summary>
    ''' Rows with an empty PCZona get the background brush gBrushDochZleStriedanie; brushB is ByRef,
    ''' so the grid sees the change. Rows that have a zone keep the brush they were given.
    ''' </summary>
    Private Function FormatujColorBez(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If (CelyObjekt.ITEM("PCZona") & "") = "" Then
            brushB = Main.GlobalLib.gBrushDochZleStriedanie
        End If

    End Function

    ''' <summary>
    ''' Builds a PSTimezone from the selected gridTZ row. If that fails, the error is shown and
    ''' objTimezone stays Nothing, so no row is changed.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim objTimezone As PSTimezone
        If mCisTimezone.cisDataTable.Rows.Count > 0 Then
            Try
                objTimezone = mCisTimezone.CreateCisObj(gridTZ.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-cmdAdd_Click"))
            End Try
        End If
        If objTimezone IsNot Nothing Then
            If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
            Dim dr As DataRow = NetBrowseDet1.CurrentObject.Row
            If dr IsNot Nothing Then
                ' Only the in-memory row changes; the database is written when cmdUlozit saves.
                dr.Item("PCZona") = objTimezone.PCZona
                dr.Item("NazovTZ") = objTimezone.NazovTZ
                dr.Item("IDTZ") = objTimezone.IDTZ
                mUlozenyPreddef = False
            End If
        End If
    End Sub

    Private Sub gridTZ_OnRowDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles gridTZ.OnRowDoubleClick
        ' A double-click takes the same path as the Add button.
        cmdAdd.PerformClick()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        'plati aj pre vyber na grid a na detail
        If NetBrowseDet1.CurrentObject Is Nothing Then Exit Sub
        ' Setting PCZona to DBNull makes UlozeniePristupu skip this row, so after saving no record
        ' is stored for it.
        Dim dr As DataRow = NetBrowseDet1.CurrentObject.Row
        If dr IsNot Nothing Then
            dr.Item("PCZona") = DBNull.Value
            dr.Item("NazovTZ") = ""
            dr.Item("IDTZ") = DBNull.Value
            mUlozenyPreddef = False
        End If
    End Sub

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click
        ' Answering No leaves the grid and mUlozenyPreddef unchanged.
        If MsgBox("Uložiť nastavenie?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        If Not UlozeniePristupu() Then Exit Sub
        ZobrazPristup()
        MsgBox("Nastavenie bolo uložené", MsgBoxStyle.Information)
        ' Setting DialogResult closes the form when it was shown as a modal dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Begins a transaction, deletes all stored rows for IDDEF, then inserts one record per grid
    ''' row whose PCZona is not empty, and commits. Example: 3 rows, 2 with zones, gives one delete
    ''' and 2 inserts. The flag Ulozit is set True on any failure, which leads to a rollback, so the
    ''' stored set is left as before.
    ''' </summary>
    Private Function UlozeniePristupu() As Boolean
        If Not FrmTransBegin() Then GoTo CleanUp
        Dim Ulozit As Boolean
        Dim objPreddefPasma As PSPreddefPasma
        Try
            ' If the delete reports False, nothing is inserted and the transaction is rolled back.
            If mCisM.DeleteAllRecord(objPreddef.IDDEF) Then
                For Each dr As DataRow In mTableM.Rows
                    If dr("PCZona") & "" <> "" Then
                        objPreddefPasma = New PSPreddefPasma
                        objPreddefPasma.IDDEF = objPreddef.IDDEF
                        objPreddefPasma.Access = dr("Access")
                        objPreddefPasma.IDMaster = dr("IDMaster")
                        objPreddefPasma.IDTZ = dr("IDTZ")
                        ' The first insert that reports False stops the loop; earlier inserts are
                        ' then undone by the rollback.
                        If Not mCisM.InsertRecord(objPreddefPasma) Then
                            Ulozit = True
                            Exit For
                        End If
                        objPreddefPasma = Nothing
                    End If
                Next
            Else
                Ulozit = True
            End If
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Ulozit = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-UlozeniePristupu"))
            Ulozit = True
        End Try
        If Ulozit Then GoTo CleanUp
        If Not FrmTransCommit() Then GoTo CleanUp
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Marks the form saved so closing no longer prompts.
        mUlozenyPreddef = True
        Return True
' Also reached when FrmTransBegin fails. mTransNumber is then -1, so the rollback does nothing.
CleanUp:
        FrmTransRollBack()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Return False
    End Function

    Private Function FrmTransBegin() As Boolean
        ' Reset before the call so that, if TransBegin throws, commit and rollback see no open
        ' transaction.
        mTransNumber = -1
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        ' With no open transaction, the function ends without a Return and gives the default
        ' False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' Reset after rollback, so a second rollback call does nothing.
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Wraps dbConn.LockRecord. It shows any exception to the user and returns False instead of
    ''' throwing.
    ''' </summary>
    Private Function FrmLockRecord(ByVal TableName As String, ByVal where As String) As Boolean
        Try
            dbConn.LockRecord(TableName, where)
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FLR"))
            Return False
        End Try
    End Function

    Private Sub frmPSPreddefPasma_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Message "102" is shown only when there are unsaved edits. Answering No cancels the
        ' close; any other answer closes the form and drops the in-memory changes. cmdZrus also
        ' reaches this check, because setting DialogResult closes the form.
        If mUlozenyPreddef = False Then
            If CMsgText.MessageWDS("102", "", "", "") = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub


    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles NetBrowseDet1.Paint
        ' Recomputes the last column width on every repaint, so it keeps up with the grid's size.
        NetBrowseDet1.SetLastColWidth()
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmPSPreddefPasma_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The icon is loaded from frmMain's resources, not from this form's.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    End Sub

    Private Sub frmPSPreddefPasma_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Handles F1 on the form itself to open the help topic.
        If e.KeyCode = Windows.Forms.Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmPSPreddefPasma.htm")
    End Sub

    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object) Handles NetBrowseDet1.OnShowDetail
        If mTableTimezone IsNot Nothing Then
            ' The zone table is cleared first, so switching rows, or an empty selection, never
            ' shows zones from the previous row.
            mTableTimezone.Clear()
        End If
        If current Is Nothing Then Exit Sub
        If Me.mCisM.cisDataTable.Rows.Count <= 0 Then Return
        Dim ID As String = current.row.item("IDMaster")
        If mCisTimezone.cisDataTable IsNot Nothing Then mCisTimezone.cisDataTable.Clear()
        ' Single quotes in the ID are doubled to keep it one SQL string literal. Example: A'B
        ' becomes 'A''B'.
        mCisTimezone.WhereString = "IDMaster = '" & Replace(ID, "'", "''") & "'"
        mCisTimezone.LoadData()
        gridTZ.SetLastColWidth()
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub cmdZobrazTZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZobrazTZ.Click
        ' Opens frmPSTimezone read-only. When a zone is selected it is passed by IDTZ; otherwise
        ' Init gets empty arguments. The dialog opens only if its Init returns True.
        Dim Pos As Int32 = gridTZ.GetGridPosition()
        Dim objTimezone As PSTimezone
        If mCisTimezone.cisDataTable.Rows.Count > 0 Then
            Try
                objTimezone = mCisTimezone.CreateCisObj(gridTZ.CurrentObject.Row)
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-cmdZobrazDobu_Click"))
            End Try
        End If
        Dim frmCasovaZona As New frmPSTimezone
        frmCasovaZona.ModFormulara = eBrowseDetailMod.modZobraz
        If objTimezone IsNot Nothing Then
            If frmCasovaZona.Init("IDTZ", objTimezone.IDTZ) Then frmCasovaZona.ShowDialog(Me)
        Else
            If frmCasovaZona.Init("", "") Then frmCasovaZona.ShowDialog(Me)
        End If
        frmCasovaZona = Nothing
    End Sub


End Class
