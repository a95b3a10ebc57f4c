''' <summary>
''' Splash window of the start without a mode (Main.lw). Zobraz shows the current step of the
''' start-up; Main hides it before the login.
''' </summary>
Public Class frmInit

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub Zobraz(ByVal Text As String)
        lblText.Text = Text
        lblText.Refresh()
    End Sub

End Class
