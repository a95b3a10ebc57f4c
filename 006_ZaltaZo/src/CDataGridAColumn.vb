' Paints a grid text column that gives the list's current row and multi-selected rows their own
' colours. The colours come from a palette that switches with the owning grid's focus. Paint picks
' the brushes, then passes each cell's row object and value to optional formatter delegates for
' the text and colours. It may then draw an image from the image list, and it disposes only the
' brushes it made itself. Owner must be set before painting, and so must SelectedRows when
' multi-selection is on.
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' One instance is kept per column and overwritten in place by SetDefault or SetLostFocusedColors
''' on every paint.
''' </summary>
Public Class CDataGridAColumnColors
    Public SelRowColor As Color
    Public SelActualRowColor As Color
    Public ActualRowColor As Color

    Public Sub SetDefault()
        SelRowColor = Color.FromArgb(255, 255, 192)
        SelActualRowColor = Color.FromArgb(0, 0, 250)
        ActualRowColor = Color.FromArgb(0, 0, 150)
    End Sub

    ''' <summary>
    ''' While the grid lacks focus, the current-row colours turn grey, and the selected-row colour
    ''' stays as in SetDefault.
    ''' </summary>
    Public Sub SetLostFocusedColors()
        SelRowColor = Color.FromArgb(255, 255, 192)
        SelActualRowColor = Color.FromArgb(160, 160, 160)
        ActualRowColor = Color.FromArgb(160, 160, 160)
    End Sub

End Class

Public Class CDataGridAColumn
    Inherits DataGridTextBoxColumn

    Public EnableMultiSelection As Boolean
    Public DrawImage As Boolean
    Public ImageList As ImageList
    Public SelectedRows As System.Collections.ArrayList
    Public GridColors As CDataGridAColumnColors

    Public Owner As CADataGrid

    Private mImageAlignment As HorizontalAlignment
    Public Property ImageAlignment() As HorizontalAlignment
        Get
            Return mImageAlignment
        End Get
        Set(ByVal Value As HorizontalAlignment)
            mImageAlignment = Value
        End Set
    End Property

    ''' <summary>
    ''' This records the selection state of the last painted row.
    ''' </summary>
    Private m_c_rowID As Integer = -1
    Private m_c_rowSel As Boolean = False


    Public DataFormatter As DataFormatterDelegate
    ''' <summary>
    ''' The formatter returns the cell's text and receives the column's ImageIndex field by
    ''' reference, so a change it makes decides the image drawn for that cell.
    ''' </summary>
    Public Delegate Function DataFormatterDelegate(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
    Public ImageIndex As Integer
    Public DataColorFormatter As DataColorFormatterDelegate
    ''' <summary>
    ''' The formatter receives the brushes by reference and may replace them; Paint ignores its
    ''' returned string.
    ''' </summary>
    Public Delegate Function DataColorFormatterDelegate(ByRef CelyRiadok As Object, ByRef o As Object, ByRef FBrush As Brush, ByRef BBrush As Brush, MappingName As String, bounds As Rectangle) As String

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
    ''' This constructor leaves DrawImage, EnableMultiSelection and ImageIndex at their field
    ''' defaults, False, False and 0, which are the same values the other constructor sets. CInt
    ''' throws OverflowException for a width beyond the Integer range.
    ''' </summary>
    Public Sub New(ByVal pMappingName As String, ByVal pHeaderText As String, _
      ByVal pColWidth As Long, Optional ByVal pNullText As String = "", Optional ByVal pAlignment As HorizontalAlignment = HorizontalAlignment.Left)

        MyBase.New()
        Me.MappingName = pMappingName
        Me.HeaderText = pHeaderText
        Me.Width = CInt(pColWidth)
        Me.NullText = pNullText
        Me.Alignment = pAlignment
        GridColors = New CDataGridAColumnColors
        GridColors.SetDefault()

    End Sub

    Protected Overrides Sub Paint(ByVal g As Graphics, _
         ByVal bounds As Rectangle, _
         ByVal source As CurrencyManager, _
         ByVal rowNum As Integer, _
         ByVal backBrush As Brush, _
         ByVal foreBrush As Brush, _
         ByVal alignToRight As Boolean)
        Dim c_rowValue As Object
        Dim c_rowObj As Object
        Dim indirectNameformat As Boolean = False
        Dim ownBrushes As Boolean = False

        ' When the value is Nothing, all colour selection below is skipped, so the row paints with
        ' the grid's brushes even when it is current or selected.
        c_rowValue = GetColumnValueAtRow(source, rowNum)
        c_rowObj = source.List(rowNum)

        If c_rowValue IsNot Nothing Then

            Dim riadokSel As Boolean = False
            If Me.EnableMultiSelection Then
                Dim x As Object

                x = source.List(rowNum)
                ' Selection is tested on the list item itself, so SelectedRows must hold the
                ' list's own objects, compared by Equals.
                riadokSel = Me.SelectedRows.Contains(x)
                Me.m_c_rowID = rowNum
                Me.m_c_rowSel = riadokSel

            End If


            ' The palette is reset for every cell, so a change of focus shows on the next repaint.
            If Owner.HasFocus Then
                GridColors.SetDefault()
            Else
                GridColors.SetLostFocusedColors()
            End If

            Dim p As Integer = source.Position
            ' Only selected or current rows get new brushes, and ownBrushes marks them for
            ' disposal at the end. For example, with Position 3, row 3 unselected gets
            ' ActualRowColor with white text.
            ownBrushes = riadokSel OrElse rowNum = p
            If riadokSel Then
                If rowNum <> p Then
                    backBrush = New SolidBrush(GridColors.SelRowColor)
                    foreBrush = New SolidBrush(Color.Black)
                Else
                    backBrush = New SolidBrush(GridColors.SelActualRowColor)
                    foreBrush = New SolidBrush(Color.White)
                End If

            Else
                If rowNum = p Then

                    backBrush = New SolidBrush(GridColors.ActualRowColor)
                    foreBrush = New SolidBrush(Color.White)
                Else
                    ' Only rows that are neither current nor selected reach the colour formatter.
                    ' With Position 2 and no selection, rows 0, 1 and 3 do.
                    indirectNameformat = True
                End If

            End If

        End If




        ' This path returns before the image and disposal steps, so these rows get no image and
        ' the formatter's brushes are not disposed here.
        If Me.DataColorFormatter IsNot Nothing And indirectNameformat Then

            DataColorFormatter(c_rowObj, c_rowValue, foreBrush, backBrush, MappingName, bounds)

            If Me.DataFormatter IsNot Nothing Then
                Dim nn As String = Me.DataFormatter(c_rowObj, c_rowValue, ImageIndex)
                Me.PaintText(g, bounds, nn, backBrush, foreBrush, alignToRight)
            Else
                MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
            End If

            Return
        End If

        If Me.DataFormatter IsNot Nothing Then

            Dim nn As String = Me.DataFormatter(c_rowObj, c_rowValue, ImageIndex)
            Me.PaintText(g, bounds, nn, backBrush, foreBrush, alignToRight)

        Else
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        End If


        ' ImageIndex is range-checked, so a formatter that sets it to -1 leaves that cell without
        ' an image.
        If Me.DrawImage AndAlso Me.ImageList IsNot Nothing AndAlso Me.ImageIndex >= 0 AndAlso Me.ImageIndex < Me.ImageList.Images.Count Then

            If Me.ImageAlignment = HorizontalAlignment.Left Then
                Me.ImageList.Draw(g, (bounds.X), bounds.Y, Me.ImageIndex)
            ElseIf Me.ImageAlignment = HorizontalAlignment.Right Then
                Me.ImageList.Draw(g, (bounds.X + bounds.Width - Me.ImageList.Images(Me.ImageIndex).Width), bounds.Y, Me.ImageIndex)
            Else
                ' For a centred image with bounds.X 10, width 100 and a 16-pixel image: 10 + (100
                ' - 16) / 2 = 52.
                Me.ImageList.Draw(g, CInt(bounds.X + (bounds.Width - Me.ImageList.Images(Me.ImageIndex).Width) / 2), bounds.Y, Me.ImageIndex)
            End If
        End If

        ' Brushes passed in by the grid belong to it and are not disposed.
        If ownBrushes Then
            backBrush.Dispose()
            foreBrush.Dispose()
        End If

        Return

    End Sub

    Protected Overrides Sub Edit(ByVal Source As CurrencyManager, _
    ByVal Rownum As Integer, _
    ByVal Bounds As Rectangle, _
    ByVal [ReadOnly] As Boolean, _
    ByVal InstantText As String, _
    ByVal CellIsVisible As Boolean)

        EndEdit()

    End Sub
End Class
