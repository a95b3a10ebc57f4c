''' <summary>
''' A MenuItem that also holds a free-form string, NameM, in a private backing field.
''' </summary>
Public Class CAMenuItem
    Inherits MenuItem

    Public Sub New()
        MyBase.New()
    End Sub

    Private mNameM As String
    Public Property NameM() As String
        Get
            Return Me.mNameM
        End Get
        Set(ByVal val As String)
            Me.mNameM = val
        End Set
    End Property

End Class
