''' <summary>
''' Exposes four public Integer fields, all 0 after the empty constructor runs.
''' </summary>
Public Class CNastaveniaTLZ
    'Okraje
    Public mOkrajTop As Integer
    Public mOkrajLeft As Integer
    Public mOkrajRight As Integer
    Public mOkrajBottom As Integer

    Public Sub New()
    End Sub
End Class
