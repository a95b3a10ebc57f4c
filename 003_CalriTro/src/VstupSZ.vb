''' <summary>
''' Holds the fields of one time entry as read/write properties with no checks. Every property but
''' VstupCas simply stores and returns its field. Setting VstupCas also recomputes two derived
''' values through HMTime, VstupCasSek and VstupCasSekBezSek, so they follow the time without a
''' separate call. Both derived properties can also be set directly, which lets them differ from
''' VstupCas until it is assigned again.
''' </summary>
Public Class VstupSZ
    Dim mIDVstup As Integer
    Dim mOsCislo As String
    Dim mVstupCas As System.DateTime
    Dim mVstupDat As System.DateTime
    Dim mSnimac As String
    Dim mKartaZam As String
    Dim mPrerusenie As String
    Dim mKodSposobSnim As String
    Dim mZmenaVstup As String
    Dim mIDVstupDS As Integer

    Dim mKodZak01 As String
    Dim mKodHS01 As String
    Dim mPrerusKoniec As String
    ''' <summary>
    ''' Derived from VstupCas in its setter; kept in fields so readers get the converted values
    ''' without calling HMTime again.
    ''' </summary>
    Dim mVstupCasSek As Integer
    Dim mVstupCasSekBezSek As Integer
    Dim mtextPrerusZak As String
    Public Property KodZak01() As String
        Get
            Return mKodZak01
        End Get
        Set(ByVal value As String)
            mKodZak01 = value
        End Set
    End Property
    Public Property KodHS01() As String
        Get
            Return mKodHS01
        End Get
        Set(ByVal value As String)
            mKodHS01 = value
        End Set
    End Property
    Public Property PrerusKoniec() As String
        Get
            Return mPrerusKoniec
        End Get
        Set(ByVal value As String)
            mPrerusKoniec = value
        End Set
    End Property
    Public Property IDVstup() As Integer
        Get
            Return mIDVstup
        End Get
        Set(ByVal value As Integer)
            mIDVstup = value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property
    Public Property ZmenaVstup() As String
        Get
            Return mZmenaVstup
        End Get
        Set(ByVal value As String)
            mZmenaVstup = value
        End Set
    End Property
    Public Property KodSposobSnim() As String
        Get
            Return mKodSposobSnim
        End Get
        Set(ByVal value As String)
            mKodSposobSnim = value
        End Set
    End Property
    Public Property IDVstupDS() As Integer
        Get
            Return mIDVstupDS
        End Get
        Set(ByVal value As Integer)
            mIDVstupDS = value
        End Set
    End Property
    Public Property textPrerusZak() As String
        Get
            Return mtextPrerusZak
        End Get
        Set(ByVal value As String)
            mtextPrerusZak = value
        End Set
    End Property
    Public Property Prerusenie() As String
        Get
            Return mPrerusenie
        End Get
        Set(ByVal value As String)
            mPrerusenie = value
        End Set
    End Property
    Public Property KartaZam() As String
        Get
            Return mKartaZam
        End Get
        Set(ByVal Value As String)
            mKartaZam = Value
        End Set
    End Property
    Public Property Snimac() As String
        Get
            Return mSnimac
        End Get
        Set(ByVal Value As String)
            mSnimac = Value
        End Set
    End Property
    Public Property VstupDat() As System.DateTime
        Get
            Return mVstupDat
        End Get
        Set(ByVal Value As System.DateTime)
            mVstupDat = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning the time is the only place the two derived fields are refreshed; setting VstupDat
    ''' does not touch them.
    ''' </summary>
    Public Property VstupCas() As System.DateTime
        Get
            Return mVstupCas
        End Get
        Set(ByVal value As System.DateTime)
            mVstupCas = value
            ' Both conversions run with False as the second argument, the same form
            ' ZapisPrerusenie uses when converting a daily fund with TimeToSek.
            mVstupCasSek = HMTime.TimeToSek(value, False)
            mVstupCasSekBezSek = HMTime.TimeToSekBezSek(value, False)
        End Set
    End Property
    ''' <summary>
    ''' A direct set changes only this field, so it can disagree with VstupCas until the next
    ''' VstupCas assignment overwrites it.
    ''' </summary>
    Public Property VstupCasSek() As Integer
        Get
            Return mVstupCasSek
        End Get
        Set(ByVal value As Integer)
            mVstupCasSek = value
        End Set
    End Property
    ''' <summary>
    ''' Like VstupCasSek, a direct set here is overwritten the next time VstupCas is assigned.
    ''' </summary>
    Public Property VstupCasSekBezSek() As Integer
        Get
            Return mVstupCasSekBezSek
        End Get
        Set(ByVal value As Integer)
            mVstupCasSekBezSek = value
        End Set
    End Property
End Class
