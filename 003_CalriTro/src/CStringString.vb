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
