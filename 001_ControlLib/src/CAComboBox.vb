''' <summary>
''' Combo box that the forms set to DrawMode.OwnerDrawFixed: it paints each item's text itself
''' (selected items highlighted), then raises DrawItem, so a form's own handler can paint over it.
''' </summary>
Public Class CAComboBox
    Inherits System.Windows.Forms.ComboBox

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 AndAlso e.Index < Items.Count Then
            Dim farba As Color = If((e.State And DrawItemState.Selected) <> 0, SystemColors.HighlightText, Me.ForeColor)
            Using b As New SolidBrush(farba)
                e.Graphics.DrawString(GetItemText(Items(e.Index)), e.Font, b, e.Bounds)
            End Using
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class
