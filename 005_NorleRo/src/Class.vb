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
    ''' Leaves XString as Nothing and XInt as 0 until the properties are set.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(XString As String, XInt As Integer)
        Me.mXString = XString
        Me.mXInt = XInt
    End Sub
End Class
Public Class CStringString
    Private mKod1 As String
    Private mKod2 As String
    Public Property Kod1 As String
        Get
            Return Me.mKod1
        End Get
        Set(ByVal value As String)
            Me.mKod1 = value
        End Set
    End Property
    Public Property Kod2 As String
        Get
            Return Me.mKod2
        End Get
        Set(ByVal value As String)
            Me.mKod2 = value
        End Set
    End Property
    ''' <summary>
    ''' This is the only constructor, so both codes must be supplied when creating an instance;
    ''' either may still be Nothing.
    ''' </summary>
    Public Sub New(ByVal Kod1a As String, ByVal Kod2a As String)
        Me.mKod1 = Kod1a
        Me.mKod2 = Kod2a
    End Sub
End Class
''' <summary>
''' Declares no members, so instances carry no data.
''' </summary>
Public Class CVerziePripomienky

End Class
