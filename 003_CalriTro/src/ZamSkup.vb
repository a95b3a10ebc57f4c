''' <summary>
''' Holds one row that pairs an OsCislo with a KodSkup and a Podriad value, plus a further
''' X_NazovSkup text. Each property only stores and returns its backing field, with no checks or
''' conversions.
''' </summary>
Public Class ZamSkup

    Private mKodSkup As String
    Private mOsCislo As String
    Private mPodriad As String

    Public Sub New()
    End Sub

    Private mX_NazovSkup As String
    Public Property X_NazovSkup() As String
        Get
            Return mX_NazovSkup
        End Get
        Set(ByVal value As String)
            mX_NazovSkup = value
        End Set
    End Property

    Public Property KodSkup() As String
        Get
            Return mKodSkup
        End Get
        Set(ByVal Value As String)
            mKodSkup = Value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property

    Public Property Podriad() As String
        Get
            Return mPodriad
        End Get
        Set(ByVal Value As String)
            mPodriad = Value
        End Set
    End Property
End Class
