''' <summary>
''' Holds two independent string values, Nazov and NazovExp, each read and written through its own
''' property with no checks or conversion.
''' </summary>
Public Class CHlavExp
    Private mNazovExp As String
    Private mNazov As String
    Property Nazov() As String
        Get
            Return mNazov
        End Get
        Set(ByVal Value As String)
            mNazov = Value
        End Set
    End Property
    Property NazovExp() As String
        Get
            Return mNazovExp
        End Get
        Set(ByVal Value As String)
            mNazovExp = Value
        End Set
    End Property
End Class
