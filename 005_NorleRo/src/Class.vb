''' <summary>
''' Holds one string and one integer together as a mutable pair, set through a constructor or the
''' two read-write properties.
''' </summary>
Public Class CStringInt
    Private mXInt As Integer
    Private mXString As String
    Public Property XString As String
        Get
            Return Me.mXString
        End Get
        Set(ByVal value As String)
            Me.mXString = value
        End Set
    End Property
    Public Property XInt As Integer
        Get
            Return Me.mXInt
        End Get
        Set(ByVal value As Integer)
            Me.mXInt = value
        End Set
    End Property
    ''' <summary>
    ''' Leaves the string as Nothing and the integer at zero until the properties assign them.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(XString As String, XInt As Integer)
        Me.mXString = XString
        Me.mXInt = XInt
    End Sub
End Class
Public Class CVerziePripomienky

End Class
