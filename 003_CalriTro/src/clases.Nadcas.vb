''' <summary>
''' Carries one record's values as plain get/set pairs, each property bound to its own private field
''' with no validation, conversion or change tracking. Nadcas, Preplat and Prenos are Date values
''' rather than numbers, so any quantity they carry is held as a Date. PriezviskoMeno is kept apart
''' from the other fields under its own heading, and nothing in the class fills it.
''' </summary>
Public Class Nadcas
    Private mIDNadcas As Integer
    Private mOsCislo As String
    ''' <summary>
    ''' Rok and Mesiac are unchecked Integers, so a month of 0 or 13 is accepted; unset, both read
    ''' 0.
    ''' </summary>
    Private mRok As Integer
    Private mMesiac As Integer
    ''' <summary>
    ''' An unset Date reads as Date.MinValue, the start of year 1, and an unset string as Nothing.
    ''' </summary>
    Private mNadcas As Date
    Private mPreplat As Date
    Private mPrenos As Date
    Private mZmenaNadcas As String
    Private mKodOrg As String
    'Doplnkové
    Private mPriezviskoMeno As String

    Public Property Prenos() As Date
        Get
            Return mPrenos
        End Get
        Set(ByVal Value As Date)
            mPrenos = Value
        End Set
    End Property
    Public Property Preplat() As Date
        Get
            Return mPreplat
        End Get
        Set(ByVal Value As Date)
            mPreplat = Value
        End Set
    End Property

    Public Property Nadcas() As Date
        Get
            Return mNadcas
        End Get
        Set(ByVal Value As Date)
            mNadcas = Value
        End Set
    End Property
    Public Property Mesiac() As Integer
        Get
            Return mMesiac
        End Get
        Set(ByVal Value As Integer)
            mMesiac = Value
        End Set
    End Property
    Public Property Rok() As Integer
        Get
            Return mRok
        End Get
        Set(ByVal Value As Integer)
            mRok = Value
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
    Public Property IDNadcas() As Integer
        Get
            Return mIDNadcas
        End Get
        Set(ByVal Value As Integer)
            mIDNadcas = Value
        End Set
    End Property
    Public Property ZmenaNadcas() As String
        Get
            Return mZmenaNadcas
        End Get
        Set(ByVal Value As String)
            mZmenaNadcas = Value
        End Set
    End Property

    Public Property PriezviskoMeno() As String
        Get
            Return mPriezviskoMeno
        End Get
        Set(ByVal Value As String)
            mPriezviskoMeno = Value
        End Set
    End Property
    Public Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
End Class
