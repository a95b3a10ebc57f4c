''' <summary>
''' Holds the display and sort settings for one column of a ListView-based grid, sorts the grid's
''' rows by one column's text, and draws small arrow images that show which way a column is sorted.
''' CAGridColStyle stores per-column settings, including whether the column sorts and how its text
''' is read. Before sorting, the caller sets CAGridItemComparer's SortAs, Col and Order fields. The
''' comparer then reads both items' subitem text at Col, parses it into the chosen type, and flips
''' the sign for descending order. CArrowBitmap draws both arrows in its constructor and keeps them
''' only as GDI bitmap handles.
''' </summary>
Public Class CAGridColStyle
    Enum eSortAsType
        sortAsString
        sortAsInt32
        sortAsInt64
        sortAsDouble
        sortAsDate
    End Enum
    Private mColumnText As String
    Private mColumnWidth As Integer
    Private mMappingName As String
    Private mSortAsType As eSortAsType
    Private mSort As Boolean
    Private mTextAlignment As HorizontalAlignment
    Public Property Sort() As Boolean
        Get
            Return mSort
        End Get
        Set(ByVal Value As Boolean)
            mSort = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the enum value boxed as Object, and the setter converts whatever is assigned back to
    ''' eSortAsType.
    ''' </summary>
    Public Property SortAsType() As Object
        Get
            Return mSortAsType
        End Get
        Set(ByVal Value As Object)
            mSortAsType = Value
        End Set
    End Property
    Public Property ColumnText() As String
        Get
            Return mColumnText
        End Get
        Set(ByVal Value As String)
            mColumnText = Value
        End Set
    End Property
    Public Property ColumnWidth() As Integer
        Get
            Return mColumnWidth
        End Get
        Set(ByVal Value As Integer)
            mColumnWidth = Value
        End Set
    End Property
    Public Property MappingName() As String
        Get
            Return mMappingName
        End Get
        Set(ByVal Value As String)
            mMappingName = Value
        End Set
    End Property
    Public Property TextAlignment() As HorizontalAlignment
        Get
            Return mTextAlignment
        End Get
        Set(ByVal Value As HorizontalAlignment)
            mTextAlignment = Value
        End Set
    End Property
    ''' <summary>
    ''' A column built without the optional arguments does not sort, and if sorting is turned on
    ''' later it compares its text as plain strings.
    ''' </summary>
    Sub New(ByVal ColumnText As String, ByVal ColumnWidth As Integer, _
           ByVal MappingName As String, ByVal TextAlignment As HorizontalAlignment, Optional ByVal Sort As [Boolean] = False, _
           Optional ByVal SortAsType As eSortAsType = eSortAsType.sortAsString)
        mColumnText = ColumnText
        mColumnWidth = ColumnWidth
        mMappingName = MappingName
        mTextAlignment = TextAlignment
        mSort = Sort
        mSortAsType = SortAsType
    End Sub
End Class

Class CAGridItemComparer
    Implements IComparer
    Public Order As SortOrder
    Public SortAs As CAGridColStyle.eSortAsType
    ''' <summary>
    ''' Index into SubItems, where 0 is the item's own text and higher numbers are its extra
    ''' columns.
    ''' </summary>
    Public Col As Integer = 0
    Sub New()
        Order = SortOrder.Ascending
        SortAs = CAGridColStyle.eSortAsType.sortAsString
    End Sub
    ''' <summary>
    ''' Parse exceptions are not caught, so a single cell that does not fit the chosen type makes
    ''' the whole comparison throw.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' The -1 survives only if SortAs holds a value that matches none of the cases below.
        Dim res As Integer = -1
        Dim s1 As String = CType(x, ListViewItem).SubItems(Col).Text
        Dim s2 As String = CType(y, ListViewItem).SubItems(Col).Text
        Select Case SortAs
            Case CAGridColStyle.eSortAsType.sortAsString
                res = String.Compare(s1, s2)
            Case CAGridColStyle.eSortAsType.sortAsInt32
                ' NumberStyles.Number accepts group separators and a sign, so "1,200" becomes 1200
                ' and sorts after "900", which plain string order would not do.
                res = Integer.Parse(s1, Globalization.NumberStyles.Number).CompareTo(Integer.Parse(s2, Globalization.NumberStyles.Number))
            Case CAGridColStyle.eSortAsType.sortAsInt64
                res = Long.Parse(s1, Globalization.NumberStyles.Number).CompareTo(Long.Parse(s2, Globalization.NumberStyles.Number))
            Case CAGridColStyle.eSortAsType.sortAsDouble
                ' Only the sign of the difference is kept; for example, 2.5 - 10 = -7.5 gives -1.
                Dim doub As Double = Double.Parse(s1) - Double.Parse(s2)
                If doub > 0 Then
                    res = 1
                ElseIf doub < 0 Then
                    res = -1
                Else
                    res = 0
                End If
            Case CAGridColStyle.eSortAsType.sortAsDate
                res = DateTime.Parse(s1).CompareTo(DateTime.Parse(s2))
        End Select
        ' Negating reverses the order, so 1 becomes -1 and equal items stay at 0.
        If Order = SortOrder.Descending Then
            res = res * -1
        End If
        Return res
    End Function 'IComparer.Compare
End Class 'CAGridItemComparer
' small helper class to create bitmaps which will be used instead
' of the default arrows to show the sort direction of the column
Class CArrowBitmap
    Enum ArrowType
        Ascending
        Descending
    End Enum
    ''' <summary>
    ''' GetHbitmap creates GDI objects that the .NET garbage collector does not free, and this API
    ''' is the way to release them.
    ''' </summary>
    Private Declare Ansi Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Long
    ''' <summary>
    ''' The handles stay usable after the managed Bitmap is disposed because GetHbitmap makes a
    ''' separate GDI copy.
    ''' </summary>
    Public mAscPtr As IntPtr
    Public mDescPtr As IntPtr
    Sub New()
        Dim bm As Bitmap = GetArrowBitmap(ArrowType.Ascending)
        mAscPtr = bm.GetHbitmap()
        bm.Dispose()
        bm = GetArrowBitmap(ArrowType.Descending)
        mDescPtr = bm.GetHbitmap()
        bm.Dispose()
    End Sub
    Private Function GetArrowBitmap(ByVal type As ArrowType) As Bitmap
        ' An 8x8 canvas, so all drawing coordinates below fall in the range 0 to 7.
        Dim bm As New Bitmap(8, 8)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim lightPen As Pen = SystemPens.ControlLightLight
        Dim darkPen As Pen = SystemPens.ControlDark

        ' Filling with the control colour makes the arrow blend into the column header behind it.
        Dim backBrush As New SolidBrush(SystemPens.Control.Color)
        g.FillRectangle(backBrush, 0, 0, 8, 8)
        backBrush.Dispose()
        ' The ascending arrow is a triangle whose base runs along the bottom row and whose apex
        ' sits at x 3–4 on the top row; the descending arrow flips it vertically, with light and
        ' dark edges giving a raised look.
        If type = ArrowType.Ascending Then
            g.DrawLine(lightPen, 0, 7, 7, 7)
            g.DrawLine(lightPen, 7, 7, 4, 0)
            g.DrawLine(darkPen, 3, 0, 0, 7)
        ElseIf type = ArrowType.Descending Then
            g.DrawLine(lightPen, 4, 7, 7, 0)
            g.DrawLine(darkPen, 3, 7, 0, 0)
            g.DrawLine(darkPen, 0, 0, 7, 0)
        End If
        g.Dispose()
        ' The caller owns the returned bitmap and must dispose it.
        Return bm
    End Function 'GetArrowBitmap
End Class 'CArrowBitmap
