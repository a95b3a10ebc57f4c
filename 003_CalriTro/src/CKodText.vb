''' <summary>
''' Holds a code and its text as a mutable pair; the constructor sets both, and each property reads
''' or replaces its backing field without any checks.
''' </summary>
Public Class CKodText
    Private mText As String
    Private mKod As String
    Public Property Kod() As String
        Get
            Return mKod
        End Get
        Set(ByVal value As String)
            mKod = value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal value As String)
            mText = value
        End Set
    End Property
    Public Sub New(ByVal Kod As String, ByVal Text As String)
        mKod = Kod
        mText = Text
    End Sub
End Class
