' Paints a read-only grid text column that colours rows by multi-selection, by current position
' and by whether the owning grid has focus. Each Paint call picks the cell's colours, then draws
' the cell's text and an optional image on top. CDataGridAColumnColors holds the colour set that
' Paint refreshes from Owner.HasFocus on every call. Callers can hook in two delegates:
' DataFormatter produces the cell text and can set the image index, and DataColorFormatter
' recolours ordinary rows.
Imports System.Windows.Forms
Imports System.Drawing
''' <summary>
''' Holds the three row colours used by CDataGridAColumn.Paint, which switches between the two sets
''' below on every paint.
''' </summary>
Public Class CDataGridAColumnColors
    Public SelRowColor As Drawing.Color
    Public SelActualRowColor As Drawing.Color
    Public ActualRowColor As Drawing.Color

    Public Sub New()

    End Sub
    Public Sub SetDefault()
        SelRowColor = Drawing.Color.FromArgb(255, 255, 192)
        SelActualRowColor = Drawing.Color.FromArgb(0, 0, 250)
        ActualRowColor = Drawing.Color.FromArgb(0, 0, 150)
    End Sub
    ''' <summary>
    ''' Only the current row's colours turn grey when focus is lost; selected rows that are not
    ''' current keep the same colour as in SetDefault.
    ''' </summary>
    Public Sub SetLostFocusedColors()
        SelRowColor = Drawing.Color.FromArgb(255, 255, 192)
        SelActualRowColor = Drawing.Color.FromArgb(255, 160, 160, 160)
        ActualRowColor = Drawing.Color.FromArgb(255, 160, 160, 160)
    End Sub
End Class

Public Class CDataGridAColumn
    Inherits System.Windows.Forms.DataGridTextBoxColumn

    ''' <summary>
    ''' Starts at -1 so that the first paint always takes the branch that records a row index.
    ''' </summary>
    Dim m_c_rowID As Integer = -1
    Dim m_c_rowSel As Boolean = False

    Public ColumnTooltip As String
    Public EnableMultiSelection As Boolean
    Public DrawImage As Boolean
    Public ImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The returned string becomes the cell text. Because the ImageIndex field is passed ByRef, the
    ''' formatter can choose a different image for each cell.
    ''' </summary>
    Public Delegate Function DataFormatterDelegate(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Int32) As String
    Public SelectedRows As System.Collections.ArrayList
    Public GridColors As CDataGridAColumnColors
    Public Owner As CADataGrid
    Public DataFormatter As DataFormatterDelegate
    Public ImageIndex As Int32
    ''' <summary>
    ''' Brushes are ByRef so the callback can replace them. Paint calls it only for rows that are
    ''' neither selected nor current.
    ''' </summary>
    Public Delegate Function DataColorFormatterDelegate(ByRef CelyRiadok As Object, ByRef o As Object, ByRef FBrush As Brush, ByRef BBrush As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
    Public DataColorFormatter As DataColorFormatterDelegate
    Private mImageAlignment As System.Windows.Forms.HorizontalAlignment
    Public Property ImageAlignment() As System.Windows.Forms.HorizontalAlignment
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            mImageAlignment = Value
        End Set
        Get
            Return mImageAlignment
        End Get
    End Property
    Public Sub New()
        MyBase.New()
        GridColors = New CDataGridAColumnColors
        GridColors.SetDefault()
        DrawImage = False
        EnableMultiSelection = False
        DataFormatter = Nothing
        ImageIndex = 0
    End Sub
    ''' <summary>
    ''' pColWidth is narrowed to Integer, so a value outside the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Public Sub New(ByVal pMappingName As String, ByVal pHeaderText As String, ByVal pColWidth As Long, Optional ByVal pNullText As String = "", Optional ByVal pAlignment As System.Windows.Forms.HorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Left)
        MyBase.New()
        MappingName = pMappingName
        HeaderText = pHeaderText
        Width = CType(pColWidth, Integer)
        NullText = pNullText
        Alignment = pAlignment
        GridColors = New CDataGridAColumnColors
        GridColors.SetDefault()
    End Sub

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim value As Object
        Dim obj As Object
        Dim celyObjekt As Object
        Dim colorFormat As Boolean = False
        Dim ownBrushes As Boolean = False


        ' Mono's grid may still paint a row that a filter or a delete has just taken from the list.
        If rowNum >= source.Count Then
            g.FillRectangle(backBrush, bounds)
            Return
        End If
        ' When value is Nothing, the whole colouring block is skipped. Neither delegate changes
        ' the colours then, and the grid's own brushes are used.
        value = Me.GetColumnValueAtRow(source, rowNum)
        celyObjekt = source.List.Item(rowNum)
        If value IsNot Nothing Then
            Dim rowSel As Boolean = False
            If EnableMultiSelection = True Then
                ' A repeat paint of the same row searches SelectedRows again, since the
                ' selection may have changed since the last paint. SelectedRows must be set whenever
                ' EnableMultiSelection is on.
                If (Me.m_c_rowID = rowNum) Then
                    rowSel = Me.SelectedRows.Contains(source.List.Item(rowNum))
                    m_c_rowSel = rowSel
                Else
                    obj = source.List.Item(rowNum)
                    rowSel = Me.SelectedRows.Contains(obj)
                    m_c_rowID = rowNum
                    m_c_rowSel = rowSel
                End If
            End If
            ' Owner must be set before the first paint. The colours are reset here on every paint,
            ' so any values a caller writes into GridColors are overwritten.
            If Owner.HasFocus = True Then
                GridColors.SetDefault()
            Else
                GridColors.SetLostFocusedColors()
            End If
            Dim m_pa_pos As Integer = source.Position
            ' Four cases apply. A selected, non-current row gets SelRowColor with black text. A
            ' selected, current row gets SelActualRowColor with white text. A current, unselected
            ' row gets ActualRowColor with white text. Any other row keeps the grid's brushes and
            ' is offered to DataColorFormatter.
            If rowSel = True Then
                If (rowNum <> m_pa_pos) Then
                    backBrush = New System.Drawing.SolidBrush(Me.GridColors.SelRowColor)
                    foreBrush = New System.Drawing.SolidBrush(Color.Black)
                Else
                    backBrush = New System.Drawing.SolidBrush(Me.GridColors.SelActualRowColor)
                    foreBrush = New System.Drawing.SolidBrush(Color.White)

                End If
            Else
                If (rowNum = m_pa_pos) Then
                    backBrush = New System.Drawing.SolidBrush(Me.GridColors.ActualRowColor)
                    foreBrush = New System.Drawing.SolidBrush(Color.White)
                Else
                    colorFormat = True
                End If
            End If
            ' True exactly when both brushes were created above, which marks them for disposal at
            ' the end.
            ownBrushes = Not colorFormat
        End If
        If Not (DataColorFormatter Is Nothing) And colorFormat Then
            DataColorFormatter(celyObjekt, value, foreBrush, backBrush, Me.MappingName, bounds)
        End If
        ' PaintText draws the formatter's string with the chosen brushes. Otherwise the base
        ' column draws the bound value itself.
        If Not (DataFormatter Is Nothing) Then
            PaintText(g, bounds, DataFormatter(celyObjekt, value, ImageIndex), backBrush, foreBrush, alignToRight)
        Else
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        End If
        ' This runs after DataFormatter, so an index the formatter set takes effect here. An index
        ' outside 0 to Count-1 draws no image.
        If DrawImage = True AndAlso Not ImageList Is Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < ImageList.Images.Count Then
            If ImageAlignment = HorizontalAlignment.Left Then
                ImageList.Draw(g, bounds.X, bounds.Y, ImageIndex)
            ElseIf ImageAlignment = HorizontalAlignment.Right Then
                ImageList.Draw(g, bounds.X + bounds.Width - ImageList.Images.Item(ImageIndex).Width, bounds.Y, ImageIndex)
            Else

                ' Centres the image horizontally. For example, with bounds.X 10, width 100 and a
                ' 16-pixel image: 10 + (100 - 16) / 2 = 52.
                ImageList.Draw(g, CInt(bounds.X + (bounds.Width - ImageList.Images.Item(ImageIndex).Width) / 2), bounds.Y, ImageIndex)
            End If
        End If
        ' Only brushes created in this method are disposed. The brushes passed in by the grid are
        ' left to their owner.
        If ownBrushes Then
            backBrush.Dispose()
            foreBrush.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Calls EndEdit instead of the base editor, so a cell never opens its text box for in-place
    ''' editing.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal Source As System.Windows.Forms.CurrencyManager, ByVal Rownum As Integer, ByVal Bounds As System.Drawing.Rectangle, ByVal [ReadOnly] As Boolean, ByVal InstantText As String, ByVal CellIsVisible As Boolean)
        EndEdit()
    End Sub

End Class
