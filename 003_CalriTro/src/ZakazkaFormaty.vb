''' <summary>
''' Plain holder for two string properties, FormatCisloZakazky and FormatCisloTPRX, and the integer
''' PocetZnakov. Each is stored in its own field without checks. A new instance has Nothing for both
''' strings and 0 for PocetZnakov.
''' </summary>
Public Class ZakazkaFormaty

    Public Property FormatCisloZakazky() As String
        Set(value As String)
            mFormatCisloZakazky = value
        End Set
        Get
            Return mFormatCisloZakazky
        End Get
    End Property


    Public Property FormatCisloTPRX() As String
        Set(value As String)
            mFormatCisloTPRX = value
        End Set
        Get
            Return mFormatCisloTPRX
        End Get
    End Property

    Public Property PocetZnakov() As Integer
        Set(value As Integer)
            mPocetZnakov = value
        End Set
        Get
            Return mPocetZnakov
        End Get
    End Property


    Dim mFormatCisloZakazky As String
    Dim mFormatCisloTPRX As String
    Dim mPocetZnakov As Integer

    Public Sub New()


    End Sub

End Class
