''' <summary>
''' Stores eight string settings behind read-write properties with no validation, conversion or
''' shared logic. Each starts as Nothing, so a caller that reads T2FontVelkost or any Tlac property
''' before it is set gets Nothing rather than an empty string. Even T2FontVelkost is text, so
''' turning it into a number, and deciding what counts as an enabled Tlac option, is left to the
''' reading code. The properties may be set in any order.
''' </summary>
Public Class CNastaveniaTLZ2
    Private mT2FontVelkost As String
    Private mT2FontNazov As String

    Private mTlacOsCislo As String
    Private mTlacSvPp As String
    Private mTlacOrgUtvar As String
    Private mTlacPata1 As String
    Private mTlacDatumCas As String
    Private mTlacPoradieOsCislo As String


    Public Property TlacPoradieOsCislo() As String
        Get
            Return mTlacPoradieOsCislo
        End Get
        Set(ByVal value As String)
            mTlacPoradieOsCislo = value
        End Set
    End Property
    Public Property TlacDatumCas() As String
        Get
            Return mTlacDatumCas
        End Get
        Set(ByVal value As String)
            mTlacDatumCas = value
        End Set
    End Property
    Public Property T2FontNazov() As String
        Get
            Return mT2FontNazov
        End Get
        Set(ByVal value As String)
            mT2FontNazov = value
        End Set
    End Property

    Public Property T2FontVelkost() As String
        Get
            Return mT2FontVelkost
        End Get
        Set(ByVal value As String)
            mT2FontVelkost = value
        End Set
    End Property

    Public Property TlacOsCislo() As String
        Get
            Return mTlacOsCislo
        End Get
        Set(ByVal value As String)
            mTlacOsCislo = value
        End Set
    End Property

    Public Property TlacSvPp() As String
        Get
            Return mTlacSvPp
        End Get
        Set(ByVal value As String)
            mTlacSvPp = value
        End Set
    End Property

    Public Property TlacOrgUtvar() As String
        Get
            Return mTlacOrgUtvar
        End Get
        Set(ByVal value As String)
            mTlacOrgUtvar = value
        End Set
    End Property

    Public Property TlacPata1() As String
        Get
            Return mTlacPata1
        End Get
        Set(ByVal value As String)
            mTlacPata1 = value
        End Set
    End Property

End Class
