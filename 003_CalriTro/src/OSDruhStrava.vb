''' <summary>
''' Holds one record of plain values and does nothing beyond storing them: code, name, note,
''' PreddefObjedDen and ZrusitDoDen as strings, VydajOd, VydajDo, PreddefObjedCas and ZrusitDoCas as
''' DateTime, and FarbaRGB and MaxPocet as integers. Each property stores and returns its field
''' unchanged with no checks, so VydajOd later than VydajDo, or a negative MaxPocet, is kept as
''' given. Until set, the strings are Nothing, the DateTimes are DateTime.MinValue and the integers
''' are 0. Each Den string has a Cas DateTime counterpart with the same prefix, so a day and its
''' time are held in separate properties.
''' </summary>
Public Class OSDruhStrava
    Private mKodDruhStrava, mNazovDruhStrava, mPoznamkaDruhStrava, mPreddefObjedDen, mZrusitDoDen As String
    Private mVydajOd, mVydajDo, mPreddefObjedCas, mZrusitDoCas As DateTime
    Private mFarbaRGB, mMaxPocet As Integer

    Public Property KodDruhStrava() As String
        Get
            Return mKodDruhStrava
        End Get
        Set(ByVal Value As String)
            mKodDruhStrava = Value
        End Set
    End Property

    Public Property NazovDruhStrava() As String
        Get
            Return mNazovDruhStrava
        End Get
        Set(ByVal Value As String)
            mNazovDruhStrava = Value
        End Set
    End Property


    Public Property PoznamkaDruhStrava() As String
        Get
            Return mPoznamkaDruhStrava
        End Get
        Set(ByVal Value As String)
            mPoznamkaDruhStrava = Value
        End Set
    End Property
    Public Property VydajDo() As DateTime
        Get
            Return mVydajDo
        End Get
        Set(ByVal Value As DateTime)
            mVydajDo = Value
        End Set
    End Property
    Public Property VydajOd() As DateTime
        Get
            Return mVydajOd
        End Get
        Set(ByVal Value As DateTime)
            mVydajOd = Value
        End Set
    End Property

    Public Property PreddefObjedDen() As String
        Get
            Return mPreddefObjedDen
        End Get
        Set(ByVal Value As String)
            mPreddefObjedDen = Value
        End Set
    End Property
    Public Property FarbaRGB() As Integer
        Get
            Return mFarbaRGB
        End Get
        Set(ByVal Value As Integer)
            mFarbaRGB = Value
        End Set
    End Property
    Public Property MaxPocet() As Integer
        Get
            Return mMaxPocet
        End Get
        Set(ByVal Value As Integer)
            mMaxPocet = Value
        End Set
    End Property
    Public Property PreddefObjedCas() As DateTime
        Get
            Return mPreddefObjedCas
        End Get
        Set(ByVal Value As DateTime)
            mPreddefObjedCas = Value
        End Set
    End Property

    Public Property ZrusitDoDen() As String
        Get
            Return mZrusitDoDen
        End Get
        Set(ByVal Value As String)
            mZrusitDoDen = Value
        End Set
    End Property
    Public Property ZrusitDoCas() As DateTime
        Get
            Return mZrusitDoCas
        End Get
        Set(ByVal Value As DateTime)
            mZrusitDoCas = Value
        End Set
    End Property

End Class
