''' <summary>
''' Holds one card-issue log entry: who issued the card, for whom, when, the card data, and an
''' optional link to a stored photo.
''' </summary>
Public Class KartaLog
    Private mIDKartaLog As Integer
    Private mOsCisloVydal As String 'kod vydal
    Private mOsCisloKarta As String 'kod komu karta je
    Private mMenoPriezVydal As String
    Private mVydana As Date
    Private mUdajeKarta As String
    ''' <summary>
    ''' A value of 0 or less means there is no photo; KartaLogOp writes that case as NULL.
    ''' </summary>
    Private mIDKartaFoto As Integer

    Property Vydana() As Date
        Get
            Vydana = mVydana
        End Get
        Set(ByVal Value As Date)
            mVydana = Value
        End Set
    End Property
    Public Property IDKartaLog() As Integer
        Get
            IDKartaLog = mIDKartaLog
        End Get
        Set(ByVal Value As Integer)
            mIDKartaLog = Value
        End Set
    End Property
    Public Property IDKartaFoto() As Integer
        Get
            IDKartaFoto = mIDKartaFoto
        End Get
        Set(ByVal Value As Integer)
            mIDKartaFoto = Value
        End Set
    End Property
    Public Property OsCisloVydal() As String
        Get
            OsCisloVydal = mOsCisloVydal
        End Get
        Set(ByVal Value As String)
            mOsCisloVydal = Value
        End Set
    End Property
    Public Property OsCisloKarta() As String
        Get
            OsCisloKarta = mOsCisloKarta
        End Get
        Set(ByVal Value As String)
            mOsCisloKarta = Value
        End Set
    End Property
    Public Property MenoPriezVydal() As String
        Get
            MenoPriezVydal = mMenoPriezVydal
        End Get
        Set(ByVal Value As String)
            mMenoPriezVydal = Value
        End Set
    End Property
    Public Property UdajeKarta() As String
        Get
            UdajeKarta = mUdajeKarta
        End Get
        Set(ByVal Value As String)
            mUdajeKarta = Value
        End Set
    End Property

End Class
