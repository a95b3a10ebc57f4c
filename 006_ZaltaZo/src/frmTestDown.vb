''' <summary>
''' Shows a caller-supplied text line: set ZaznamRiadok, then call Init to copy it into eZaznam;
''' cmdPotvrdit returns OK, closing the form when shown with ShowDialog.
''' </summary>
Public Class frmTestDown
    Inherits System.Windows.Forms.Form

    Public ZaznamRiadok As String

    Public Sub Init()
        eZaznam.Text = ZaznamRiadok
    End Sub

    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
