''' <summary>
''' Holds one allergen record as three strings (code, name and note), each stored and returned
''' unchanged by its property; OSAlergenOp fills the note with an empty string when its column is
''' null.
''' </summary>
Public Class OSAlergen
    Private mKodAlergen As String
    Private mNazovAlergen As String
    Private mPoznamkaAlergen As String

    Public Property KodAlergen() As String
        Get
            Return mKodAlergen
        End Get
        Set(ByVal Value As String)
            mKodAlergen = Value
        End Set
    End Property

    Public Property NazovAlergen() As String
        Get
            Return mNazovAlergen
        End Get
        Set(ByVal Value As String)
            mNazovAlergen = Value
        End Set
    End Property

    Public Property PoznamkaAlergen() As String
        Get
            Return mPoznamkaAlergen
        End Get
        Set(ByVal Value As String)
            mPoznamkaAlergen = Value
        End Set
    End Property

End Class
