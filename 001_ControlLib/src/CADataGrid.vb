Public Class CADataGrid
    Inherits DataGrid
    ''' <summary>
    ''' These expose the grid's protected scroll bars to outside code.
    ''' </summary>
    Public ReadOnly Property VScrollBar() As VScrollBar
        Get
            Return VertScrollBar
        End Get
    End Property

    Public ReadOnly Property HScrollBar() As HScrollBar
        Get
            Return HorizScrollBar
        End Get
    End Property

    Private mOwner As Control
    Public Property Owner() As Control
        Get
            Return mOwner
        End Get
        Set(ByVal Value As Control)
            mOwner = Value
        End Set

    End Property

    Private mHasFocus As Boolean
    ''' <summary>
    ''' Set from outside; CDataGridAColumn reads it on every paint to choose focused or unfocused
    ''' colours.
    ''' </summary>
    Public Property HasFocus() As Boolean
        Get
            Return mHasFocus
        End Get
        Set(ByVal Value As Boolean)
            mHasFocus = Value
        End Set


    End Property

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_CHAR As Integer = &H102

    ''' <summary>
    ''' Tab on key-down leaves the grid for the next control of Owner instead of moving between
    ''' cells. Owner must be set before a Tab arrives. Returning True marks the key as handled.
    ''' </summary>
    Public Overrides Function PreProcessMessage( _
    ByRef msg As Message) As Boolean

        ' Get the key that was pressed.
        Dim keyPressed As Keys = _
            CType(msg.WParam.ToInt32() And Keys.KeyCode, Keys)

        ' Check for the keys we want to intercept.
        If msg.Msg = WM_KEYDOWN AndAlso _
            keyPressed = Keys.Tab Then

            ' Move the focus to the next control of the owner.
            mOwner.SelectNextControl(Me, True, True, True, False)
            Return True

        Else
            ' Send all other keys to the base implementation.
            Return MyBase.PreProcessMessage(msg)
        End If


    End Function

    Private Shared ReadOnly mMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    ''' <summary>
    ''' Over a list with no row Mono's grid asks for the bounds of a row it does not hold (it threw):
    ''' a list with no row has no position to set.
    ''' </summary>
    Public Shadows Property CurrentRowIndex() As Integer
        Get
            Return MyBase.CurrentRowIndex
        End Get
        Set(ByVal value As Integer)
            If mMono Then
                If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Return
                DoplnRiadky()
            End If
            MyBase.CurrentRowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Mono's grid moves to the first row that its list gets before it makes the row; in a read-only
    ''' grid that move fails (the DataView swallows the error) and the grid shows no row: the rows
    ''' that Mono's grid would have made then are made here.
    ''' </summary>
    Private Sub DoplnRiadky()
        Const f As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim riadky As Array = Nothing
        If mMono AndAlso ListManager IsNot Nothing Then riadky = GetType(DataGrid).GetField("rows", f).GetValue(Me)
        If riadky IsNot Nothing AndAlso riadky.Length < ListManager.Count Then GetType(DataGrid).GetMethod("RecreateDataGridRows", f).Invoke(Me, New Object() {True})
        ' A list that got shorter (a delete, a filter) left Mono's grid scrolled past its end and its
        ' current cell there (no row painted, the next move threw): back to the top and the list's row.
        If riadky IsNot Nothing AndAlso CInt(GetType(DataGrid).GetField("first_visible_row", f).GetValue(Me)) >= Math.Max(1, ListManager.Count) Then
            GetType(DataGrid).GetField("first_visible_row", f).SetValue(Me, 0)
            VertScrollBar.Value = 0
            GetType(DataGrid).GetMethod("CalcAreasAndInvalidate", f).Invoke(Me, Nothing)
        End If
        If riadky IsNot Nothing AndAlso ListManager.Count > 0 AndAlso CurrentCell.RowNumber >= ListManager.Count Then GetType(DataGrid).GetField("current_cell", f).SetValue(Me, New DataGridCell(Math.Max(0, ListManager.Position), CurrentCell.ColumnNumber))
        If mMono AndAlso ListManager IsNot Nothing Then UvolniZmenuBunky()
    End Sub

    ''' <summary>
    ''' Mono's grid keeps a flag against a nested change of its current cell, and that failed move
    ''' left it set: the grid then took no other row (FindRow, SetGridPosition, a click) and followed
    ''' no move of its list, whose position stayed where the move found it (-1 after a reload).
    ''' Outside a change of the current cell the flag is cleared and the list put on the grid's row.
    ''' </summary>
    Private Sub UvolniZmenuBunky()
        Dim priznak As Reflection.FieldInfo = GetType(DataGrid).GetField("setting_current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If Not CBool(priznak.GetValue(Me)) Then Return
        For Each ram As StackFrame In New StackTrace().GetFrames()
            If ram.GetMethod().DeclaringType Is GetType(DataGrid) AndAlso ram.GetMethod().Name = "set_CurrentCell" Then Return
        Next
        priznak.SetValue(Me, False)
        If ListManager.Count > 0 AndAlso ListManager.Position <> MyBase.CurrentRowIndex Then ListManager.Position = MyBase.CurrentRowIndex
    End Sub

    ''' <summary>
    ''' Mono's grid opens the current cell on focus, also in a read-only grid with no row, and then
    ''' asks for the bounds of a row it does not hold (it threw). A grid with no row opens nothing:
    ''' under Mono it only takes HasFocus, as netBrowseDet's Enter handler gives it.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        DoplnRiadky()
        If mMono AndAlso ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then
            HasFocus = True
        Else
            MyBase.OnEnter(e)
        End If
    End Sub

    ''' <summary>
    ''' Mono's grid sets no current cell before its handle exists (it threw when a form set the row,
    ''' or its list moved, before the form showed): under Mono the handle is made with the list.
    ''' </summary>
    Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
        If mMono AndAlso Not IsHandleCreated Then CreateHandle()
        MyBase.OnDataSourceChanged(e)
    End Sub

    ''' <summary>
    ''' Mono's grid repaints only the row headers when its current row changes, and the columns
    ''' (CDataGridAColumn) paint the list's current row in its own colour: under Mono the rows are
    ''' repainted too.
    ''' </summary>
    Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
        If mMono Then Invalidate()
        MyBase.OnCurrentCellChanged(e)
    End Sub

    ''' <summary>
    ''' The grid's cells never open for editing (CDataGridAColumn), so under Mono Escape is left to
    ''' the form (its KeyPreview closes it): Mono's grid took it and opened the cell again, which
    ''' threw in a list with no row.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If mMono AndAlso keyData = Keys.Escape Then Return False
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        DoplnRiadky()
        MyBase.OnPaint(pe)
    End Sub

    Public Sub ScrollToRow(ByVal row As Integer)
        If Me.DataSource Is Nothing = False Then
            ' Mono's grid scrolls as far as it is told, past its last page too (the rows above were
            ' hidden, with no scroll bar to bring them back): under Mono no further than its scroll bar.
            If mMono Then row = Math.Min(row, If(VertScrollBar.Visible, VertScrollBar.Maximum - VertScrollBar.LargeChange + 1, 0))
            ' This raises a LargeIncrement scroll with row as the new position. Without a
            ' DataSource it does nothing.
            GridVScrolled(Me, New System.Windows.Forms.ScrollEventArgs(System.Windows.Forms.ScrollEventType.LargeIncrement, row))
            If mMono Then VertScrollBar.Value = row
        End If
    End Sub

End Class
