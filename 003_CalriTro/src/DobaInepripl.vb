''' <summary>
''' Holds one set of Pripl settings tied to KodDoba and KodPrerus codes and an Integer PC, exposed
''' as pass-through properties over private fields. The constructor is the only logic. It leaves the
''' four Date bounds at the default Date and gives the four String options fixed starting values. A
''' fresh instance therefore differs from an untouched one only in those strings. KodDoba, KodPrerus
''' and PC are not set there and stay Nothing and 0 until a caller assigns them.
''' </summary>
Public Class DobaInepripl
    Private mKodDoba As String
    Private mKodPrerus As String
    ''' <summary>
    ''' PC has no range check, so any Integer, including 0 or a negative value, is kept.
    ''' </summary>
    Private mPC As Integer
    Private mPriplOd As Date
    Private mPriplDo As Date
    Private mPriplMin As Date
    Private mPriplMax As Date
    Private mPriplVyhDen As String
    Private mPriplTyp As String
    Private mPriplZaok As String
    Private mPriplPovPrest As String

    Public Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property

    Public Property PriplOd() As Date
        Get
            Return mPriplOd
        End Get
        Set(ByVal Value As Date)
            mPriplOd = Value
        End Set
    End Property

    Public Property PriplDo() As Date
        Get
            Return mPriplDo
        End Get
        Set(ByVal Value As Date)
            mPriplDo = Value
        End Set
    End Property

    Public Property PriplMin() As Date
        Get
            Return mPriplMin
        End Get
        Set(ByVal Value As Date)
            mPriplMin = Value
        End Set
    End Property

    Public Property PriplMax() As Date
        Get
            Return mPriplMax
        End Get
        Set(ByVal Value As Date)
            mPriplMax = Value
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

    Public Property PriplVyhDen() As String
        Get
            Return mPriplVyhDen
        End Get
        Set(ByVal Value As String)
            mPriplVyhDen = Value
        End Set
    End Property

    Public Property PriplTyp() As String
        Get
            Return mPriplTyp
        End Get
        Set(ByVal Value As String)
            mPriplTyp = Value
        End Set
    End Property
    Public Property PriplZaok() As String
        Get
            Return mPriplZaok
        End Get
        Set(ByVal Value As String)
            mPriplZaok = Value
        End Set
    End Property
    Public Property PriplPovPrest() As String
        Get
            Return mPriplPovPrest
        End Get
        Set(ByVal Value As String)
            mPriplPovPrest = Value
        End Set
    End Property

    Public Property PC() As Integer
        Get
            Return mPC
        End Get
        Set(ByVal Value As Integer)
            mPC = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigns through the properties, which are plain setters, so this has the same effect as
    ''' writing the fields directly.
    ''' </summary>
    Public Sub New()
        ' Nothing for a Date is the default Date, which these fields already hold, so these four
        ' lines only make the starting state explicit.
        PriplOd = Nothing
        PriplDo = Nothing
        PriplMin = Nothing
        PriplMax = Nothing
        ' The four String options get fixed starting values here in place of Nothing, and callers
        ' may overwrite any of them afterwards.
        PriplVyhDen = "C"
        PriplTyp = "xxxxxxx"
        PriplZaok = "N"
        PriplPovPrest = "A"
    End Sub
End Class
