Option Compare Text

''' <summary>
''' Modeless wait window with one message, shown over long work (backups, exports, batch modes).
''' Init(text, centred on the owner, always on top, in the taskbar when it has no owner).
''' </summary>
Public Class frmInfoCL
    Inherits System.Windows.Forms.Form

    Private lblText As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 10, FontStyle.Bold)}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ClientSize = New Size(460, 110)
        Me.Text = "SVYDO"
        Me.Controls.Add(lblText)
    End Sub

    Public Function Init(ByVal text As String, Optional ByVal NaStredVlastnika As Boolean = False, Optional ByVal NaVrchu As Boolean = False, Optional ByVal VPaneliUloh As Boolean = False) As Boolean
        lblText.Text = Main.GlobalLib.PrelozTextSlovnik(text)
        Me.StartPosition = If(NaStredVlastnika AndAlso Me.Owner IsNot Nothing, FormStartPosition.CenterParent, FormStartPosition.CenterScreen)
        If NaStredVlastnika AndAlso Me.Owner IsNot Nothing Then
            Me.Location = New Point(Owner.Left + (Owner.Width - Me.Width) \ 2, Owner.Top + (Owner.Height - Me.Height) \ 2)
            Me.StartPosition = FormStartPosition.Manual
        End If
        Me.TopMost = NaVrchu
        Me.ShowInTaskbar = VPaneliUloh
        Return True
    End Function

    Private Sub frmInfoCL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
    End Sub

End Class
