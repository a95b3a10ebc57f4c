' Holds one record as nine read/write properties over private fields: an integer ID, three strings
' and five DateTime values. No setter checks or converts its value, and no property depends on
' another. Unset strings stay Nothing and unset DateTime fields stay DateTime.MinValue, so callers
' must tell an unset date from a real one themselves.
Option Explicit On
Public Class Obmedzenie
    Private mIDObm As Integer
    Private mKodPrerus As String
    Private mKodDoba As String
    Private mTextObm As String
    ''' <summary>
    ''' The five DateTime fields have no ordering kept between them; any pair may hold any values.
    ''' </summary>
    Private mMaxRozsah As DateTime
    Private mCasObmOd As DateTime
    Private mCasObmDo As DateTime
    Private mPlatnostObmOd As DateTime
    Private mPlatnostObmDo As DateTime

    ''' <summary>
    ''' Plain pass-through; a later date is stored even if it comes before PlatnostObmOd.
    ''' </summary>
    Public Property PlatnostObmDo() As DateTime
        Get
            Return mPlatnostObmDo
        End Get
        Set(ByVal Value As DateTime)
            mPlatnostObmDo = Value
        End Set
    End Property
    Public Property PlatnostObmOd() As DateTime
        Get
            Return mPlatnostObmOd
        End Get
        Set(ByVal Value As DateTime)
            mPlatnostObmOd = Value
        End Set
    End Property

    Public Property CasObmDo() As DateTime
        Get
            Return mCasObmDo
        End Get
        Set(ByVal Value As DateTime)
            mCasObmDo = Value
        End Set
    End Property
    Public Property CasObmOd() As DateTime
        Get
            Return mCasObmOd
        End Get
        Set(ByVal Value As DateTime)
            mCasObmOd = Value
        End Set
    End Property
    Public Property MaxRozsah() As DateTime
        Get
            Return mMaxRozsah
        End Get
        Set(ByVal Value As DateTime)
            mMaxRozsah = Value
        End Set
    End Property
    Public Property TextObm() As String
        Get
            Return mTextObm
        End Get
        Set(ByVal Value As String)
            mTextObm = Value
        End Set
    End Property
    Public Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property
    Public Property KodPrerus() As String
        Get
            Return mKodPrerus
        End Get
        Set(ByVal Value As String)
            mKodPrerus = Value
        End Set
    End Property
    ''' <summary>
    ''' Accepts any Integer, including zero and negatives; the class does nothing to keep it unique.
    ''' </summary>
    Public Property IDObm() As Integer
        Get
            Return mIDObm
        End Get
        Set(ByVal Value As Integer)
            mIDObm = Value
        End Set
    End Property
End Class
