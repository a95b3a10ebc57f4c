''' <summary>
''' Holds six values as plain read-write properties with no validation or derivation. PocetZam is
''' the only Integer and defaults to 0, while the five string properties default to Nothing. Values
''' such as LicenCislo and PoradCisloLic are kept as text, so any format check, comparison or
''' numeric parsing is left to the code that reads them.
''' </summary>
Public Class CNastaveniaLicenc
    Private mVlastnik As String
    Private mVerzia As String
    Private mPocetZam As Integer
    Private mPoradCisloLic As String
    Private mLicenCislo As String
    Private mPAM As String

    Public Property LicenCislo() As String
        Get
            Return mLicenCislo
        End Get
        Set(ByVal value As String)
            mLicenCislo = value
        End Set
    End Property
    Public Property PoradCisloLic() As String
        Get
            Return mPoradCisloLic
        End Get
        Set(ByVal value As String)
            mPoradCisloLic = value
        End Set
    End Property
    Public Property PocetZam() As Integer
        Get
            Return mPocetZam
        End Get
        Set(ByVal value As Integer)
            mPocetZam = value
        End Set
    End Property
    Public Property Verzia() As String
        Get
            Return mVerzia
        End Get
        Set(ByVal value As String)
            mVerzia = value
        End Set
    End Property
    Public Property Vlastnik() As String
        Get
            Return mVlastnik
        End Get
        Set(ByVal value As String)
            mVlastnik = value
        End Set
    End Property
    Public Property PAM() As String
        Get
            Return mPAM
        End Get
        Set(ByVal value As String)
            mPAM = value
        End Set
    End Property
End Class
