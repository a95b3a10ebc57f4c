''' <summary>
''' Plain data holder exposing KodZakazka, NazovZakazka, PoznamkaZakazka and Pol1Zakazka as string
''' properties. Each reads and writes its own private field with no validation or conversion. The
''' empty constructor leaves all four as Nothing until a caller sets them.
''' </summary>
Public Class Zakazka

    Public Property Pol1Zakazka() As String
        Set(value As String)
            mPol1Zakazka = value
        End Set
        Get
            Return mPol1Zakazka
        End Get
    End Property

    Public Property KodZakazka() As String
        Set(value As String)
            mKodZakazka = value
        End Set
        Get
            Return mKodZakazka
        End Get
    End Property

    Public Property NazovZakazka() As String
        Set(value As String)
            mNazovZakazka = value
        End Set
        Get
            Return mNazovZakazka
        End Get
    End Property

    Public Property PoznamkaZakazka() As String
        Set(value As String)
            mPoznamkaZakazka = value
        End Set
        Get
            Return mPoznamkaZakazka
        End Get
    End Property

    Dim mKodZakazka As String
    Dim mNazovZakazka As String
    Dim mPoznamkaZakazka As String
    Dim mPol1Zakazka As String


    Public Sub New()


    End Sub

End Class
