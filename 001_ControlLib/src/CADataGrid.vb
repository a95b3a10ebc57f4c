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

    ''' <summary>
    ''' Mono's grid sets no current cell before its handle exists, and over a list with no row it
    ''' asks for the bounds of a row it does not hold (both threw): under Mono the handle is made
    ''' first, and a list with no row has no position to set.
    ''' </summary>
    Public Shadows Property CurrentRowIndex() As Integer
        Get
            Return MyBase.CurrentRowIndex
        End Get
        Set(ByVal value As Integer)
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                If ListManager IsNot Nothing AndAlso ListManager.Count = 0 Then Return
                If Not IsHandleCreated Then CreateHandle()
            End If
            MyBase.CurrentRowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Mono's grid opens the current cell on focus even in a read-only grid with no row, and fails
    ''' for want of that row; there is nothing to open then.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        Try
            MyBase.OnEnter(e)
        Catch ex As IndexOutOfRangeException When ListManager IsNot Nothing AndAlso ListManager.Count = 0
        End Try
    End Sub

    Public Sub ScrollToRow(ByVal row As Integer)
        If Me.DataSource Is Nothing = False Then
            ' This raises a LargeIncrement scroll with row as the new position. Without a
            ' DataSource it does nothing.
            GridVScrolled(Me, New System.Windows.Forms.ScrollEventArgs(System.Windows.Forms.ScrollEventType.LargeIncrement, row))
        End If
    End Sub

End Class
