''' <summary>
''' Modeless "please wait" window shown while a long job runs (backup, exports, balance, the
''' continuation of full-day absences in batch mode). The caller shows it after Init and hides it
''' when the job ends.
''' </summary>
Public Class frmInfoCL

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Text is the message. ZobrazPriebeh shows a running progress bar; NavrchuOkien keeps the
    ''' window above others and ZobrazVPaneli shows it in the taskbar, as batch modes have no main
    ''' window to own it.
    ''' </summary>
    Public Sub Init(ByVal Text As String,
                    Optional ByVal ZobrazPriebeh As Boolean = False,
                    Optional ByVal NavrchuOkien As Boolean = False,
                    Optional ByVal ZobrazVPaneli As Boolean = False)
        lblText.Text = Text
        pbPriebeh.Visible = ZobrazPriebeh
        Me.TopMost = NavrchuOkien
        Me.ShowInTaskbar = ZobrazVPaneli
    End Sub

    Private Sub frmInfoCL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The callers run their job on the UI thread right after Show, so the window paints now.
        Me.Refresh()
    End Sub

End Class
