' Paints the button normally, then draws a five-pixel rectangle in its own background colour
' around the client area, hiding the border.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms


Public Class BorderlessButton
    Inherits System.Windows.Forms.Button

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)
        Using P As New Pen(Me.BackColor, 5)
            pe.Graphics.DrawRectangle(P, Me.ClientRectangle)
        End Using
    End Sub


End Class
