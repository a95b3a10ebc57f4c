''' <summary>
''' Holds settings as private fields behind read-write properties that store and return values with
''' no validation or shared logic. T1MedzeraDP is the only Integer and defaults to 0. Every other
''' value is a string that defaults to Nothing, so entries such as FarbaSV, T1FontVelkost or the
''' T1Tlac options stay as text and must be interpreted by whoever reads them. The properties are
''' independent of each other and can be set in any order. A new instance reads Nothing or 0
''' everywhere until its values are assigned.
''' </summary>
Public Class CNastaveniaTLZ1

    Private mFarbaSVPP As String                'Farba_tla_pracovnej_doby_pre_prezenciu
    Private mFarbaSV As String        'HG_FarbaTlacSV
    Private mFarbaPP As String        'HG_FarbaTlacPP
    Private mT1FarbaPiPo As String
    Private mT1TlacPoznZam As String
    Private mT1TlacFuncZam As String
    Private mT1TlacPozn400 As String
    Private mT1TlacPozn400Text As String
    Private mT1TlacPracDoba As String
    Private mT1TlacNahr As String
    Private mT1TlacPriznOpr As String
    Private mT1TlacPriznKor As String
    Private mT1TlacRozp As String
    Private mT1TlacMzdZvyh As String
    Private mT1VacsiFontMO As String
    Private mT1FontVelkost As String
    Private mT1FontNazov As String
    Private mT1MedzeraDP As Integer
    Private mOrientacia As String

    Private mT1DatumDD As String
    Private mT1IntPovPrest As String
    Private mT1IntDoba As String
    Private mT1ZoznPrerus As String

    Public Property T1ZoznPrerus() As String
        Get
            Return mT1ZoznPrerus
        End Get
        Set(ByVal value As String)
            mT1ZoznPrerus = value
        End Set
    End Property
    Public Property T1IntPovPrest() As String
        Get
            Return mT1IntPovPrest
        End Get
        Set(ByVal value As String)
            mT1IntPovPrest = value
        End Set
    End Property
    Public Property T1IntDoba() As String
        Get
            Return mT1IntDoba
        End Get
        Set(ByVal value As String)
            mT1IntDoba = value
        End Set
    End Property

    Public Property T1DatumDD() As String
        Get
            Return mT1DatumDD
        End Get
        Set(ByVal value As String)
            mT1DatumDD = value
        End Set
    End Property
    Public Property Orientacia() As String
        Get
            Return mOrientacia
        End Get
        Set(ByVal value As String)
            mOrientacia = value
        End Set
    End Property

    Public Property T1FontNazov() As String
        Get
            Return mT1FontNazov
        End Get
        Set(ByVal value As String)
            mT1FontNazov = value
        End Set
    End Property

    Public Property T1FontVelkost() As String
        Get
            Return mT1FontVelkost
        End Get
        Set(ByVal value As String)
            mT1FontVelkost = value
        End Set
    End Property

    Public Property T1MedzeraDP() As Integer
        Get
            Return mT1MedzeraDP
        End Get
        Set(ByVal value As Integer)
            mT1MedzeraDP = value
        End Set
    End Property

    Public Property FarbaPP() As String
        Get
            Return mFarbaPP
        End Get
        Set(ByVal value As String)
            mFarbaPP = value
        End Set
    End Property

    Public Property T1FarbaPiPo() As String
        Get
            Return mT1FarbaPiPo
        End Get
        Set(ByVal value As String)
            mT1FarbaPiPo = value
        End Set
    End Property

    Public Property T1TlacFuncZam() As String
        Get
            Return mT1TlacFuncZam
        End Get
        Set(ByVal value As String)
            mT1TlacFuncZam = value
        End Set
    End Property

    Public Property T1TlacPoznZam() As String
        Get
            Return mT1TlacPoznZam
        End Get
        Set(ByVal value As String)
            mT1TlacPoznZam = value
        End Set
    End Property

    Public Property T1TlacPozn400() As String
        Get
            Return mT1TlacPozn400
        End Get
        Set(ByVal value As String)
            mT1TlacPozn400 = value
        End Set
    End Property

    Public Property T1TlacPozn400Text() As String
        Get
            Return mT1TlacPozn400Text
        End Get
        Set(ByVal value As String)
            mT1TlacPozn400Text = value
        End Set
    End Property

    Public Property T1TlacNahr() As String
        Get
            Return mT1TlacNahr
        End Get
        Set(ByVal value As String)
            mT1TlacNahr = value
        End Set
    End Property

    Public Property T1TlacPriznOpr() As String
        Get
            Return mT1TlacPriznOpr
        End Get
        Set(ByVal value As String)
            mT1TlacPriznOpr = value
        End Set
    End Property

    Public Property T1TlacPracDoba() As String
        Get
            Return mT1TlacPracDoba
        End Get
        Set(ByVal value As String)
            mT1TlacPracDoba = value
        End Set
    End Property

    Public Property T1TlacPriznKor() As String
        Get
            Return mT1TlacPriznKor
        End Get
        Set(ByVal value As String)
            mT1TlacPriznKor = value
        End Set
    End Property

    Public Property T1TlacRozp() As String
        Get
            Return mT1TlacRozp
        End Get
        Set(ByVal value As String)
            mT1TlacRozp = value
        End Set
    End Property

    Public Property T1VacsiFontMO() As String
        Get
            Return mT1VacsiFontMO
        End Get
        Set(ByVal value As String)
            mT1VacsiFontMO = value
        End Set
    End Property

    Public Property T1TlacMzdZvyh() As String
        Get
            Return mT1TlacMzdZvyh
        End Get
        Set(ByVal value As String)
            mT1TlacMzdZvyh = value
        End Set
    End Property

    Public Property FarbaSV() As String
        Get
            Return mFarbaSV
        End Get
        Set(ByVal value As String)
            mFarbaSV = value
        End Set
    End Property

    Public Property FarbaSVPP() As String
        Get
            Return mFarbaSVPP
        End Get
        Set(ByVal value As String)
            mFarbaSVPP = value
        End Set
    End Property

End Class
