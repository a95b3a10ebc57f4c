''' <summary>
''' Plain holder with the same shape as ZamZaradenie1 but for Zaradenie2: a code, a name, a note and
''' Param1. Each is a string property over a private field with no validation. The constructor does
''' nothing, so every property of a new instance is Nothing until set.
''' </summary>
Public Class ZamZaradenie2
    Private mKodZaradenie2 As String
    Private mNazovZaradenie2 As String
    Private mPoznamkaZaradenie2 As String
    Private mParam1 As String

    Public Sub New()

    End Sub

    Public Property Param1() As String
        Get
            Return mParam1
        End Get
        Set(ByVal Value As String)
            mParam1 = Value
        End Set
    End Property

    Public Property KodZaradenie2() As String
        Get
            Return mKodZaradenie2
        End Get
        Set(ByVal Value As String)
            mKodZaradenie2 = Value
        End Set
    End Property

    Public Property NazovZaradenie2() As String
        Get
            Return mNazovZaradenie2
        End Get
        Set(ByVal Value As String)
            mNazovZaradenie2 = Value
        End Set
    End Property

    Public Property PoznamkaZaradenie2() As String
        Get
            Return mPoznamkaZaradenie2
        End Get
        Set(ByVal Value As String)
            mPoznamkaZaradenie2 = Value
        End Set
    End Property

End Class
