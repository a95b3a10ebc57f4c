''' <summary>
''' A borderless button that blinks once started. A 500 ms timer toggles the back color on each tick
''' between a strong shade and a light shade. The shades are green when farba is 1 (Zelena) and red
''' or pink for any other value. StopBlik halts the timer and leaves the light shade.
''' </summary>
Public Class CABlikButton2
    Inherits BorderlessButton
    Private WithEvents BlikTimer As Timer
    Private i As Integer
    Enum eFarba
        Zelena = 1
        Cervena = 2
    End Enum

    Private mFarba As Integer = eFarba.Zelena
    Public Property farba() As Integer
        Get
            Return mFarba
        End Get
        Set(ByVal Value As Integer)
            mFarba = Value
        End Set
    End Property

    Public Sub StartBlik()
        BlikTimer.Start()
    End Sub
    ''' <summary>
    ''' The phase flag i is not reset here, so a later StartBlik resumes from whichever shade comes
    ''' next.
    ''' </summary>
    Public Sub StopBlik()
        BlikTimer.Stop()
        If mFarba = 1 Then Me.BackColor = Color.LightGreen Else Me.BackColor = Color.Pink
    End Sub
    Public Sub New()
        MyBase.New()
        BlikTimer = New Timer()
        BlikTimer.Interval = 500
        i = 0
    End Sub

    Private Sub BlikTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlikTimer.Tick
        If i = 0 Then
            If mFarba = 1 Then Me.BackColor = Color.Green Else Me.BackColor = Color.Red
            i = 1
        Else
            If mFarba = 1 Then Me.BackColor = Color.LightGreen Else Me.BackColor = Color.Pink
            i = 0
        End If
    End Sub
End Class
