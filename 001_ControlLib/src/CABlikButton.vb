''' <summary>
''' Button that blinks green while there is something to confirm (StartBlik) and gets its own
''' colour back on StopBlik. CABlikButton2 is the borderless variant.
''' </summary>
Public Class CABlikButton
    Inherits System.Windows.Forms.Button
    Private WithEvents BlikTimer As Timer
    Private i As Integer
    Private mBlika As Boolean
    Private mBackColor As Color
    Private mUseVisualStyleBackColor As Boolean

    Public Property Tag2 As String

    Public Sub New()
        MyBase.New()
        BlikTimer = New Timer()
        BlikTimer.Interval = 500
    End Sub

    Public Sub StartBlik()
        ' A second StartBlik must not take the blink colour for the button's own.
        If Not mBlika Then
            mBackColor = Me.BackColor
            mUseVisualStyleBackColor = Me.UseVisualStyleBackColor
            mBlika = True
        End If
        i = 0
        BlikTimer.Start()
    End Sub

    Public Sub StopBlik()
        BlikTimer.Stop()
        If mBlika Then
            Me.BackColor = mBackColor
            Me.UseVisualStyleBackColor = mUseVisualStyleBackColor
            mBlika = False
        End If
    End Sub

    Private Sub BlikTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlikTimer.Tick
        If i = 0 Then
            Me.BackColor = Color.Green
            i = 1
        Else
            Me.BackColor = Color.LightGreen
            i = 0
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then BlikTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
