' Menu handlers for the main form: About shows a modal dialog owned by this form, and Exit passes
' control to Shutdown.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Utility

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim obj As New frmAbout()
        obj.ShowDialog(Me)
        ' Closing a form shown with ShowDialog hides it without disposing it, so it is released
        ' here.
        obj.Dispose()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Shutdown(True, "", False)
    End Sub

#End Region

End Class
