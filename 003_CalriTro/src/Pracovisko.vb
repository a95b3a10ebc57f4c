''' <summary>
''' Holds an integer ID and three strings (code, name and a combined text) behind plain get/set
''' properties with no checks. KodNazov is stored separately and not derived from KodPrac or
''' NazovPrac here, so it changes only when set directly.
''' </summary>
Public Class Pracovisko
    Private mIDPrac As Integer
    Private mKodPrac As String
    Private mNazovPrac As String
    Private mKodNazov As String

    Property IDPrac() As Integer
        Get
            Return mIDPrac
        End Get
        Set(ByVal Value As Integer)
            mIDPrac = Value
        End Set
    End Property

    Property KodPrac() As String
        Get
            Return mKodPrac
        End Get
        Set(ByVal Value As String)
            mKodPrac = Value
        End Set
    End Property

    Property KodNazov() As String
        Get
            Return mKodNazov
        End Get
        Set(ByVal Value As String)
            mKodNazov = Value
        End Set
    End Property
    Property NazovPrac() As String
        Get
            Return mNazovPrac
        End Get
        Set(ByVal Value As String)
            mNazovPrac = Value
        End Set
    End Property

End Class
