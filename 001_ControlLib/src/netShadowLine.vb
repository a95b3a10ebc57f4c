''' <summary>
''' On each resize, both line labels become three pixels wider than the control.
''' </summary>
Public Class netShadowLine
    Private Sub netShadowLine_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        lblBlack.Width = Me.Size.Width + 3
        lblWhite.Width = Me.Size.Width + 3
    End Sub
End Class
