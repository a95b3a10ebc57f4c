' A user control that shows a list of objects in a ListView named Grid, with a column of command
' buttons and a find box under the grid. Init with column styles builds the headers and calls
' ShowData, which reads each object's mapped properties through CallByName and fills one row per
' object, after ProcBeforeShowData may recolour each cell. A header click sorts through
' CAGridItemComparer, draws an arrow in the header with Win32 header messages, then opens the find
' box for that column. Typing there selects the first row whose text starts with the input. The
' buttons only raise events, so the host form does the actual work.
Option Explicit On

Partial Public Class netGrid

    Public Event HeaderDoubleClick(ByVal col As Integer)
    Public Event HeaderClick(ByVal col As Integer)

    ''' <summary>
    ''' Called once per cell before the cell is written: imgIndex starts at -1 and the colours start
    ''' at the grid's own colours, and the handler may change any of them by reference; imgIndex is
    ''' applied only to column 0, while the colours apply to every cell.
    ''' </summary>
    Public Delegate Sub BeforeShowData(ByVal col As Integer, ByVal obj As Object, ByRef imgIndex As Integer, ByRef foreColor As System.Drawing.Color, ByRef backcolor As System.Drawing.Color)
    Public ProcBeforeShowData As BeforeShowData

    ''' <summary>
    ''' Filter state, set from the ByRef results of OnFilterOn and OnFilterOff; RefreshControls
    ''' enables cmdFilterOff only while it is True.
    ''' </summary>
    Private mZapnutyFilter As Boolean
    ''' <summary>
    ''' The source objects, one row each in list order; ShowData rebuilds the rows from this list.
    ''' </summary>
    Private mData As System.Collections.ArrayList
    ''' <summary>
    ''' CAGridColStyle items whose index matches the ListView column index; ShowData reads their
    ''' mapping names, while Sort and Grid_ColumnClick read their sort settings and captions.
    ''' </summary>
    Private mColStyles As System.Collections.ArrayList
    ''' <summary>
    ''' Column and row counts used as bounds by the indexed properties and FindRow; mRows is set by
    ''' Init(Cols, Rows) or recounted by ShowData, not read from the ListView.
    ''' </summary>
    Private mColumns, mRows As Integer

    ''' <summary>
    ''' -1 until a column has been sorted; RefreshControl passes it back to Sort to reapply the last
    ''' sort.
    ''' </summary>
    Private sortColumn As Integer = -1

    Private mImgList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Supplies the bitmap handles mAscPtr and mDescPtr that ShowHeaderIcon puts into the header.
    ''' </summary>
    Private mArrowBitmaps As New CArrowBitmap
    Private mAllowGridSorting As Boolean = True
    Private mUseFindBox As Boolean = True
    Private Const LVM_FIRST = &H1000
    ''' <summary>
    ''' ListView message that returns the window handle of the header control, which the HDM_
    ''' messages below must be sent to.
    ''' </summary>
    Private Const LVM_GETHEADER = LVM_FIRST + 31
    ''' <summary>
    ''' Managed copy of the Win32 header item structure, passed by reference to SendMessage; field
    ''' order and sizes must stay as they are for the marshalled layout to match.
    ''' </summary>
    Private Structure HD_ITEM
        Dim mask As Integer
        Dim cxy As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public pszText As String
        Dim hbm As IntPtr
        Dim cchTextMax As Integer
        Dim fmt As Integer
        Dim lParam As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure

    ''' <summary>
    ''' Win32 header mask and format flags; ShowHeaderIcon combines them to set alignment and the
    ''' sort arrow bitmap.
    ''' </summary>
    Private Const HDI_BITMAP As Integer = &H10
    Private Const HDI_IMAGE As Integer = &H20
    Private Const HDI_FORMAT As Integer = &H4
    Private Const HDI_TEXT As Integer = &H2
    Private Const HDF_BITMAP_ON_RIGHT As Integer = &H1000
    Private Const HDF_BITMAP As Integer = &H2000
    Private Const HDF_IMAGE As Integer = &H800
    Private Const HDF_STRING As Integer = &H4000
    Private Const HDF_LEFT As Integer = &H0
    Private Const HDF_RIGHT As Integer = &H1
    Private Const HDF_CENTER As Integer = &H2
    Private Const HDM_FIRST As Integer = &H1200
    Private Const HDM_SETITEM = HDM_FIRST + 4
    Private Const HDM_SETIMAGELIST As Integer = HDM_FIRST + 8
    Private Const HDM_GETIMAGELIST As Integer = HDM_FIRST + 9

    ''' <summary>
    ''' Both declarations bind the same ANSI SendMessage entry point under different names, one
    ''' passing an HD_ITEM by reference and one passing an Integer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As HD_ITEM) As Integer
    Private Declare Function SendMessage2 Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call


    End Sub

    Public Event OnVybrat()
    Public Event OnVlozit()
    Public Event OnOpravit()
    Public Event OnOdstranit()
    ''' <summary>
    ''' The handler receives True and may set it to False to refuse; the returned value becomes the
    ''' filter state.
    ''' </summary>
    Public Event OnFilterOn(ByRef zapnutFilter As Boolean)
    ''' <summary>
    ''' The handler receives True; the filter state becomes the negation, so leaving it True turns
    ''' the filter off and setting it False keeps the filter on.
    ''' </summary>
    Public Event OnFilterOff(ByRef vypnutFilter As Boolean)
    Public Event OnObnovit()
    Public Event OnExit()
    Public Event OnHeaderClick(ByVal col As Integer)
    Public Event OnHeaderDoubleClick(ByVal col As Integer)
    Public Event OnGridClick()
    Public Event OnGridDoubleClick()
    Public Event OnGridSelChange()
    Public Event OnItemActivate()
    Public Event OnGridKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event OnFind(ByVal colName As String, ByVal value As String)

    Property GridBackColor() As Color
        Get
            Return Grid.BackColor
        End Get
        Set(ByVal Value As Color)
            Grid.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Identifies the eight buttons for ButtonEnable and ButtonVisible; ButtonText handles only the
    ''' first four.
    ''' </summary>
    Public Enum eAGridButtons
        btnVybrat
        btnVlozit
        btnOpravit
        btnOdstranit
        btnFilterOn
        btnFilterOff
        btnObnovit
        btnExit
    End Enum

    ReadOnly Property Columns() As Integer
        Get
            Return mColumns
        End Get
    End Property

    ReadOnly Property Rows() As Integer
        Get
            Return mRows
        End Get
    End Property

    ''' <summary>
    ''' The setter relays out the grid and find box at once, so the grid's height changes when the
    ''' find box is hidden or shown.
    ''' </summary>
    Property UseFindBox() As Boolean
        Get
            Return mUseFindBox
        End Get
        Set(ByVal Value As Boolean)
            mUseFindBox = Value
            ResizeControls()
        End Set
    End Property

    Property ImageList() As ImageList
        Get
            Return Grid.SmallImageList
        End Get
        Set(ByVal Value As ImageList)
            Grid.SmallImageList = Value
        End Set
    End Property

    Property AllowGridColumnReorder() As Boolean
        Get
            Return Grid.AllowColumnReorder
        End Get
        Set(ByVal Value As Boolean)
            Grid.AllowColumnReorder = Value
        End Set
    End Property

    Property AllowGridSorting() As Boolean
        Get
            Return mAllowGridSorting
        End Get
        Set(ByVal Value As Boolean)
            mAllowGridSorting = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the list; the grid shows it only after RefreshControl or Init.
    ''' </summary>
    Property Data() As System.Collections.ArrayList
        Get
            Return mData
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mData = Value
        End Set
    End Property

    ''' <summary>
    ''' ShowData clears and refills the items in list order, so the last sort is reapplied with
    ''' changeOrder False to keep its direction instead of toggling it.
    ''' </summary>
    Public Sub RefreshControl()
        ShowData()
        Sort(sortColumn, False)
    End Sub

    Public Sub Clear()
        Grid.Items.Clear()
    End Sub

    ''' <summary>
    ''' For each object, column 0 creates the ListViewItem and each later column appends one subitem
    ''' in order, so subitem index equals column index, which GridText relies on.
    ''' </summary>
    Private Sub ShowData()
        Dim obj As Object
        Dim s As String
        Dim col As Integer
        Dim itm As ListViewItem
        Dim imgIndex As Integer
        Dim fcol, bcol As Color

        If mData Is Nothing Then Exit Sub

        Grid.BeginUpdate()
        Grid.Items.Clear()
        mRows = 0
        For Each obj In mData
            For col = 0 To mColumns - 1
                Try
                    ' Late-bound read of the property named by the column style; any failure, such
                    ' as a missing property, shows "Unknown" in that cell instead of stopping the
                    ' fill.
                    s = CallByName(obj, mColStyles(col).mappingname, CallType.Get)
                    If s Is Nothing Then s = ""
                Catch ex As Exception
                    s = "Unknown"
                End Try
                imgIndex = -1
                fcol = Grid.ForeColor
                bcol = Grid.BackColor
                If Not ProcBeforeShowData Is Nothing Then ProcBeforeShowData(col, obj, imgIndex, fcol, bcol)
                If col = 0 Then
                    itm = Grid.Items.Add(s)
                    itm.ImageIndex = imgIndex
                    itm.ForeColor = fcol
                    itm.BackColor = bcol
                Else
                    With itm.SubItems.Add("")
                        .Text = s
                        .ForeColor = fcol
                        .BackColor = bcol
                    End With
                End If
            Next

            mRows = mRows + 1
        Next
        Grid.EndUpdate()

    End Sub

    ''' <summary>
    ''' Default property, so the control can be indexed by column number for widths; an out-of-range
    ''' column returns 0 and the setter does nothing.
    ''' </summary>
    Default Property GridColumnWidth(ByVal col As Integer) As Integer
        Get
            If ((col >= 0) And (col < mColumns)) Then
                Return Grid.Columns.Item(col).Width
            End If
        End Get
        Set(ByVal Value As Integer)
            If ((col >= 0) And (col < mColumns)) Then
                Grid.Columns.Item(col).Width = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' An out-of-range column returns the enum's default value, Left, and the setter ignores it.
    ''' </summary>
    Property GridColumnTextAlignment(ByVal col As Integer) As System.Windows.Forms.HorizontalAlignment
        Get
            If ((col >= 0) And (col < mColumns)) Then
                Return Grid.Columns.Item(col).TextAlign
            End If
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            If ((col >= 0) And (col < mColumns)) Then
                Grid.Columns.Item(col).TextAlign = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' An out-of-range column returns Nothing and the setter ignores it.
    ''' </summary>
    Property GridHedaerText(ByVal col As Integer) As String
        Get
            If col >= 0 And col < mColumns Then
                Return Grid.Columns(col).Text
            End If
        End Get
        Set(ByVal Value As String)
            If col >= 0 And col < mColumns Then
                Grid.Columns(col).Text = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column 0 is the item's own Text and later columns are subitems; any row or column outside
    ''' mRows and mColumns reads as an empty string and ignores writes.
    ''' </summary>
    Property GridText(ByVal row As Integer, ByVal col As Integer) As String
        Get
            If ((row < mRows) And (row >= 0)) Then
                If ((col < mColumns) And (col >= 0)) Then
                    If (col > 0) Then
                        Return Grid.Items.Item(row).SubItems.Item(col).Text
                    Else
                        Return Grid.Items.Item(row).Text
                    End If

                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            If ((row < mRows) And (row >= 0)) Then
                If ((col < mColumns) And (col >= 0)) Then
                    If (col > 0) Then
                        Grid.Items.Item(row).SubItems.Item(col).Text = Value
                    Else
                        Grid.Items.Item(row).Text = Value
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a blank grid without column styles: for Cols 3 and Rows 2 it adds headers Col0, Col1
    ''' and Col2 (width 40, left-aligned) and two empty rows, each with item text and two subitems;
    ''' existing columns are not cleared first.
    ''' </summary>
    Public Sub Init(ByVal Cols As Integer, ByVal Rows As Integer)
        Dim i, j As Integer

        mColumns = Cols
        mRows = Rows
        With Grid
            .BeginUpdate()

            For i = 0 To Cols - 1
                .Columns.Add("Col" & i, 40, HorizontalAlignment.Left)
            Next
            For i = 0 To Rows - 1
                With .Items.Add("")
                    For j = 1 To mColumns - 1
                        .SubItems.Add("")
                    Next
                End With
            Next

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Replaces all columns with one per style, in list order, then stores Data and fills the rows;
    ''' with styles Nothing the grid keeps no columns and mColumns is 0.
    ''' </summary>
    Public Sub Init(ByRef styles As System.Collections.ArrayList, Optional ByRef Data As System.Collections.ArrayList = Nothing)
        Dim col As CAGridColStyle

        mColStyles = styles
        mColumns = 0
        If Not styles Is Nothing Then
            With Grid
                .BeginUpdate()
                .Columns.Clear()
                For Each col In styles
                    .Columns.Add(col.ColumnText, col.ColumnWidth, col.TextAlignment)
                Next
                mColumns = styles.Count
                .EndUpdate()
            End With
        End If

        mData = Data
        ShowData()
    End Sub

    Public Sub ButtonText(ByVal button As eAGridButtons, ByVal text As String)
        Select Case button
            Case eAGridButtons.btnVybrat
                cmdVybrat.Text = text
            Case eAGridButtons.btnVlozit
                cmdVlozit.Text = text
            Case eAGridButtons.btnOpravit
                cmdOpravit.Text = text
            Case eAGridButtons.btnOdstranit
                cmdOdstranit.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' Each enum value maps to one button; the enable states set here can later be changed for
    ''' cmdFilterOff by RefreshControls.
    ''' </summary>
    Public Sub ButtonEnable(ByVal button As eAGridButtons, ByVal enable As Boolean)
        Select Case button
            Case eAGridButtons.btnVybrat
                cmdVybrat.Enabled = enable
            Case eAGridButtons.btnVlozit
                cmdVlozit.Enabled = enable
            Case eAGridButtons.btnOpravit
                cmdOpravit.Enabled = enable
            Case eAGridButtons.btnOdstranit
                cmdOdstranit.Enabled = enable
            Case eAGridButtons.btnFilterOn
                cmdFilterOn.Enabled = enable
            Case eAGridButtons.btnFilterOff
                cmdFilterOff.Enabled = enable
            Case eAGridButtons.btnObnovit
                cmdObnovit.Enabled = enable
            Case eAGridButtons.btnExit
                cmdExit.Enabled = enable
        End Select
    End Sub

    Public Sub ButtonVisible(ByVal button As eAGridButtons, ByVal visible As Boolean)
        Select Case button
            Case eAGridButtons.btnVybrat
                cmdVybrat.Visible = visible
            Case eAGridButtons.btnVlozit
                cmdVlozit.Visible = visible
            Case eAGridButtons.btnOpravit
                cmdOpravit.Visible = visible
            Case eAGridButtons.btnOdstranit
                cmdOdstranit.Visible = visible
            Case eAGridButtons.btnFilterOn
                cmdFilterOn.Visible = visible
            Case eAGridButtons.btnFilterOff
                cmdFilterOff.Visible = visible
            Case eAGridButtons.btnObnovit
                cmdObnovit.Visible = visible
            Case eAGridButtons.btnExit
                cmdExit.Visible = visible
        End Select
    End Sub

    ''' <summary>
    ''' The setter does not call RefreshControls, so cmdFilterOff keeps its state until the next
    ''' filter button action.
    ''' </summary>
    Property ZapnutyFilter() As Boolean
        Get
            Return mZapnutyFilter
        End Get
        Set(ByVal Value As Boolean)
            mZapnutyFilter = Value
        End Set
    End Property

    Private Sub netAGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub

    ''' <summary>
    ''' Places the grid beside the button column, cmdVybrat's width plus 8 pixels narrower than the
    ''' control, and puts the find box under it; the find box is also reset to disabled with the
    ''' caption hidden, so any open search closes on resize.
    ''' </summary>
    Private Sub ResizeControls()
        Dim i As Integer

        With txtFind
            .Left = 0
            .Enabled = False
        End With
        lblPopis.Visible = False

        Grid.Width = Width - cmdVybrat.Width - 8
        If mUseFindBox Then
            ' For a control 300 high and a find box 20 high, i is 24 and the grid gets 300 - 24 -
            ' 4 = 272.
            i = txtFind.Height + 4
            txtFind.Visible = True
        Else
            i = 0
            txtFind.Visible = False
        End If
        Grid.Height = Height - i - 4
        With txtFind
            .Width = Grid.Width
            .Top = Grid.Top + Grid.Height + 4
        End With
        lblPopis.Top = txtFind.Top + 4
    End Sub

    Private Sub Vybrat()
        RaiseEvent OnVybrat()
    End Sub

    Private Sub cmdVybrat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVybrat.Click
        Vybrat()
    End Sub

    Private Sub Vlozit()
        RaiseEvent OnVlozit()
    End Sub

    Private Sub cmdVlozit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVlozit.Click
        Vlozit()
    End Sub

    Private Sub Opravit()
        RaiseEvent OnOpravit()
    End Sub

    Private Sub cmdOpravit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpravit.Click
        Opravit()
    End Sub

    Private Sub Odstranit()
        RaiseEvent OnOdstranit()
    End Sub

    Private Sub cmdOdstranit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOdstranit.Click
        Odstranit()
    End Sub

    Private Sub Obnovit()
        RaiseEvent OnObnovit()
    End Sub

    Private Sub ClickExit()
        RaiseEvent OnExit()
    End Sub

    Private Sub cmdObnovit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObnovit.Click
        Obnovit()
    End Sub

    Private Sub RefreshControls()
        If mZapnutyFilter Then
            cmdFilterOff.Enabled = True
        Else
            cmdFilterOff.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The filter is considered on only if no handler set the ByRef flag to False.
    ''' </summary>
    Private Sub FilterOnClick()
        Dim b As Boolean = True

        RaiseEvent OnFilterOn(b)
        mZapnutyFilter = b
        RefreshControls()

    End Sub

    ''' <summary>
    ''' The flag starts True, so with no handler the filter is switched off.
    ''' </summary>
    Private Sub FilterOffClick()
        Dim b As Boolean = True

        RaiseEvent OnFilterOff(b)
        mZapnutyFilter = Not b
        RefreshControls()

    End Sub

    Private Sub cmdFilterOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterOn.Click
        FilterOnClick()
    End Sub

    Private Sub cmdFilterOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterOff.Click
        FilterOffClick()
    End Sub

    ''' <summary>
    ''' Single selection and full-row select are what SelectedRow and SelectRow assume;
    ''' HideSelection False keeps the found row visible while the find box has focus.
    ''' </summary>
    Private Sub netAGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdFilterOff.Enabled = False

        With Grid
            .FullRowSelect = True
            .MultiSelect = False
            .Activation = ItemActivation.Standard
            .HideSelection = False
            .ListViewItemSorter = New CAGridItemComparer
        End With
    End Sub

    ''' <summary>
    ''' Checks the row against the ListView's item count; with MultiSelect off, selecting it drops
    ''' the previous selection.
    ''' </summary>
    Public Sub SelectRow(ByVal row As Integer)
        If row >= 0 AndAlso row < Grid.Items.Count Then
            Grid.Items.Item(row).Selected = True
            Grid.Items.Item(row).Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Index of the first selected item, or -1 when nothing is selected.
    ''' </summary>
    ReadOnly Property SelectedRow() As Integer
        Get
            If Not Grid.SelectedItems Is Nothing Then
                If Grid.SelectedItems.Count > 0 Then
                    Return Grid.SelectedItems.Item(0).Index
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        End Get
    End Property

    ReadOnly Property GridControl() As Object
        Get
            Return Grid
        End Get
    End Property

    ''' <summary>
    ''' When column styles exist, an out-of-range column or one whose style has Sort False leaves
    ''' the order and header arrows unchanged. A new column always starts ascending; clicking the
    ''' same column again flips the direction only if changeOrder is True.
    ''' </summary>
    Private Sub Sort(ByVal col As Integer, Optional ByVal changeOrder As Boolean = True)
        Dim sortType As CAGridColStyle.eSortAsType
        Dim i As Integer

        If Not mColStyles Is Nothing Then
            If mColStyles.Count > col And col >= 0 Then
                sortType = CType(CType(mColStyles.Item(col), CAGridColStyle).SortAsType, CAGridColStyle.eSortAsType)
            Else
                Exit Sub
            End If

            If Not CType(mColStyles.Item(col), CAGridColStyle).Sort Then Exit Sub
        End If

        If col <> sortColumn Then
            sortColumn = col
            Grid.Sorting = SortOrder.Ascending
        Else
            If changeOrder Then
                If Grid.Sorting = SortOrder.Ascending Then
                    Grid.Sorting = SortOrder.Descending
                Else
                    Grid.Sorting = SortOrder.Ascending
                End If
            End If
        End If

        ' A fresh comparer is built each time from the current column, direction and SortAs type,
        ' and is detached after sorting, so items added later by ShowData keep their list order
        ' until Sort runs again.
        Grid.ListViewItemSorter = New CAGridItemComparer
        CType(Grid.ListViewItemSorter, CAGridItemComparer).Col = col
        CType(Grid.ListViewItemSorter, CAGridItemComparer).Order = Grid.Sorting
        CType(Grid.ListViewItemSorter, CAGridItemComparer).SortAs = sortType
        Grid.Sort()

        Grid.ListViewItemSorter = Nothing

        ' Clears the arrow on every other header and draws it on the sorted one; the last pass
        ' uses an index equal to the column count, which ShowHeaderIcon rejects and skips.
        For i = 0 To Grid.Columns.Count
            If (i <> col) Then
                ShowHeaderIcon(Grid, i, SortOrder.None)
            Else
                ShowHeaderIcon(Grid, col, Grid.Sorting())
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the clicked column's caption before the find box: the label is the measured text width
    ''' plus 2, capped at half the grid width. For a 400-wide grid and a caption measuring 250, the
    ''' label is 200, and the box starts at 208 with a width of 192.
    ''' </summary>
    Private Sub EnableFindBox(ByVal enable As Boolean, ByVal s As String)
        Dim gridWidth As Integer = Grid.Width
        Dim stringSize As System.Drawing.SizeF

        If enable Then
            txtFind.Enabled = True
            With lblPopis
                .Visible = True
                .Text = s

                With Me.CreateGraphics()
                    stringSize = .MeasureString(lblPopis.Text, lblPopis.Font)
                    .Dispose()
                End With
                If stringSize.Width > gridWidth / 2 Then
                    .Width = (gridWidth / 2)
                Else
                    .Width = (stringSize.Width + 2)
                End If
            End With
            With txtFind
                ' Clearing the text raises TextChanged with an empty string if it had text, which
                ' resets the search position.
                .Text = ""
                .Width = gridWidth - lblPopis.Width - 8
                .Left = lblPopis.Width + 8
            End With
        Else
            With txtFind
                .Left = 0
                .Width = gridWidth
                .Text = ""
                .Enabled = False
            End With
            lblPopis.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sorting runs first, then the find box opens for the clicked column and records its mapping
    ''' name and index for later searches; when the find box is used but no styles are set, it
    ''' returns before OnHeaderClick is raised.
    ''' </summary>
    Private Sub Grid_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Grid.ColumnClick
        If mAllowGridSorting Then Sort(e.Column)

        If mUseFindBox Then
            If mColStyles Is Nothing Then Exit Sub

            With CType(mColStyles.Item(e.Column), CAGridColStyle)
                EnableFindBox(True, .ColumnText)
                mFindColName = .MappingName
                mFindColIndex = e.Column
            End With
            txtFind.Focus()
        End If

        RaiseEvent OnHeaderClick(e.Column)

    End Sub

    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DoubleClick
        RaiseEvent OnGridDoubleClick()
    End Sub

    Private Sub Grid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Click
        RaiseEvent OnGridClick()
    End Sub

    Private Sub Grid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.SelectedIndexChanged
        RaiseEvent OnGridSelChange()
    End Sub

    Private Sub Grid_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.ItemActivate
        RaiseEvent OnItemActivate()
    End Sub

    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        RaiseEvent OnGridKeyDown(e)
    End Sub

    ''' <summary>
    ''' Gets the header control's handle from the ListView, then sets the column's format: text
    ''' alignment from the ColumnHeader, with the bitmap placed right of the text for left and
    ''' center alignment.
    ''' </summary>
    Private Sub ShowHeaderIcon(ByVal list As System.Windows.Forms.ListView, ByVal columnIndex As Integer, ByVal sortOrder As System.Windows.Forms.SortOrder)
        Dim col As ColumnHeader
        Dim align As HorizontalAlignment
        Dim headerItem As HD_ITEM
        Dim hwnd As Integer
        Dim retVal As Integer

        If columnIndex < 0 Or columnIndex >= list.Columns.Count Then Exit Sub

        hwnd = list.Handle.ToInt32
        retVal = SendMessage2(hwnd, LVM_GETHEADER, 0, 0)

        col = list.Columns(columnIndex)

        headerItem.mask = HDI_FORMAT Or HDI_BITMAP Or HDI_IMAGE

        align = col.TextAlign
        If align = HorizontalAlignment.Left Then
            headerItem.fmt = HDF_STRING Or HDF_LEFT Or HDF_BITMAP_ON_RIGHT
        ElseIf align = HorizontalAlignment.Center Then
            headerItem.fmt = HDF_STRING Or HDF_CENTER Or HDF_BITMAP_ON_RIGHT
        Else
            headerItem.fmt = HDF_STRING Or HDF_RIGHT
        End If

        ' The arrow bitmap is displayed only when this flag is set, so SortOrder.None shows no
        ' arrow even though hbm is still filled below.
        If sortOrder <> sortOrder.None Then headerItem.fmt = headerItem.fmt Or HDF_BITMAP

        If (sortOrder = sortOrder.Ascending) Then
            headerItem.hbm = mArrowBitmaps.mAscPtr
        Else
            headerItem.hbm = mArrowBitmaps.mDescPtr
        End If

        SendMessage(retVal, HDM_SETITEM, columnIndex, headerItem)

    End Sub

    Private Sub SetImageList(ByRef list As ListView, ByRef imgList As ImageList)
        Grid.SmallImageList = imgList
    End Sub

    ''' <summary>
    ''' When the grid gains focus with nothing selected, it selects the first row so keyboard
    ''' navigation has a starting point.
    ''' </summary>
    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Enter
        If Me.SelectedRow < 0 AndAlso Grid.Items.Count > 0 Then Grid.Items.Item(0).Selected = True
    End Sub

    ''' <summary>
    ''' Enter, Up and Down leave the find box and return focus to the grid, where the found row is
    ''' already selected.
    ''' </summary>
    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then
            Grid.Focus()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Grid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Search state: the mapping name is reported through OnFind, the index picks the column
    ''' FindRow scans, and the last text is used to tell whether typing only extended the previous
    ''' input.
    ''' </summary>
    Private mFindColName As String
    Private mFindColIndex As Integer
    Private mFindStartPos As Integer
    Private mFindLastStr As String = ""

    ''' <summary>
    ''' Scans rows 0 through mRows - 1 with the VB Like operator and selects and scrolls to the
    ''' first match; value is a pattern, so wildcard characters in it act as wildcards unless the
    ''' caller escapes them.
    ''' </summary>
    Public Function FindRow(ByVal colIndex As Integer, ByVal value As String, Optional ByVal startIndex As Integer = 0) As Boolean
        Dim i As Integer
        Dim b As Boolean = False

        For i = 0 To mRows - 1
            If (Me.GridText(i, colIndex) Like value) Then
                SelectRow(i)
                Grid.EnsureVisible(i)
                b = True
                Exit For
            End If
        Next

        Return b
    End Function

    ''' <summary>
    ''' The stored position resets to 0 when the text gets shorter or no longer begins with the
    ''' previous text. Each non-empty change searches for the escaped text followed by "*", so
    ''' typing "ab" matches a cell "abc", and raises OnFind whether or not a row was found.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        If txtFind.Text.Length > 0 Then
            If txtFind.Text.Length < mFindLastStr.Length Then
                mFindStartPos = 0
            Else
                If Mid(txtFind.Text, 1, mFindLastStr.Length) <> mFindLastStr Then
                    mFindStartPos = 0
                End If
            End If
            mFindLastStr = txtFind.Text


            If FindRow(mFindColIndex, EscapeLikeText(txtFind.Text) + "*", mFindStartPos) Then
                mFindStartPos = Me.SelectedRow
            End If
            RaiseEvent OnFind(mFindColName, txtFind.Text)
        Else
            mFindStartPos = 0
        End If
    End Sub

    ''' <summary>
    ''' Wraps each Like pattern character in brackets so the text matches itself literally.
    ''' </summary>
    Private Function EscapeLikeText(ByVal s As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In s
            ' For example "#1?" becomes "[#]1[?]", which matches only the literal text "#1?".
            If c = "["c OrElse c = "?"c OrElse c = "*"c OrElse c = "#"c Then
                sb.Append("[").Append(c).Append("]")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ClickExit()
    End Sub

    'Do tejto stavby vkladam metody, ktory reaguju na ENTER
    Private Sub cmdObnovit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdObnovit.KeyDown
        ' Each Return handler calls the same routine as the matching Click handler, so the
        ' keyboard and the mouse raise the same event.
        If e.KeyCode = Keys.Return Then Obnovit()
    End Sub

    Private Sub cmdFilterOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdFilterOff.KeyDown
        If e.KeyCode = Keys.Return Then FilterOffClick()
    End Sub

    Private Sub cmdFilterOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdFilterOn.KeyDown
        If e.KeyCode = Keys.Return Then FilterOnClick()
    End Sub

    Private Sub cmdOdstranit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdOdstranit.KeyDown
        If e.KeyCode = Keys.Return Then Odstranit()
    End Sub

    Private Sub cmdOpravit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdOpravit.KeyDown
        If e.KeyCode = Keys.Return Then Opravit()
    End Sub

    Private Sub cmdVlozit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdVlozit.KeyDown
        If e.KeyCode = Keys.Return Then Vlozit()
    End Sub

    Private Sub cmdVybrat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdVybrat.KeyDown
        If e.KeyCode = Keys.Return Then Vybrat()
    End Sub

    Private Sub cmdExit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdExit.KeyDown
        If e.KeyCode = Keys.Return Then ClickExit()
    End Sub

End Class
