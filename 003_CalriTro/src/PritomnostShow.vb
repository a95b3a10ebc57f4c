''' <summary>
''' Holds one row of values for display: mostly strings, plus three Date values and one Boolean,
''' each behind a public read/write property. No member computes, formats or checks anything, and no
''' value depends on another. Callers fill an instance through the setters and read it back through
''' the getters, so every conversion and consistency check is theirs.
''' </summary>
Public Class PritomnostShow

    Private mOsCislo As String
    Private mPriezMeno As String
    Private mKodOrg As String
    Private mKodSkup As String
    ''' <summary>
    ''' Date is a value type, so Prichod, Odchod and PrichodPredchDen start at Date.MinValue (1
    ''' January 0001, 00:00:00) rather than Nothing, and an unset value cannot be told apart from
    ''' that date.
    ''' </summary>
    Private mPrichod As Date
    Private mOdchod As Date
    Private mSnimac As String
    Private mNazovSnimac As String
    Private mTelefon As String
    Private mKodPrerus As String
    Private mPNP As String
    Private mPrichodPredchDen As Date
    ''' <summary>
    ''' A Boolean field starts as False, so a new instance reads as False for Pritomny until the
    ''' setter is called with True.
    ''' </summary>
    Private mPritomny As Boolean

    ''' <summary>
    ''' String fields below, like those above, start as Nothing because the class has no
    ''' constructor.
    ''' </summary>
    Private mStav As String
    Private mPrCinn As String
    Private mFarbaPoz As String
    Private mZoznamPrerus As String
    ''' <summary>
    ''' PocetObjJedal is stored as text; any arithmetic on it needs a conversion by the caller,
    ''' which fails for text that is not numeric.
    ''' </summary>
    Private mPocetObjJedal As String
    Private mPPPriez As String

    Property Pritomny As Boolean

        Get
            Return mPritomny
        End Get
        Set(ByVal value As Boolean)
            mPritomny = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing to this Date property stores Date.MinValue, not an empty value.
    ''' </summary>
    Property Odchod As Date

        Get
            Return mOdchod
        End Get
        Set(ByVal value As Date)
            mOdchod = value
        End Set
    End Property

    ''' <summary>
    ''' No check ties Prichod to Odchod, so a departure earlier than the arrival is stored as given.
    ''' </summary>
    Property Prichod As Date

        Get
            Return mPrichod
        End Get
        Set(ByVal value As Date)
            mPrichod = value
        End Set
    End Property

    Property OsCislo As String

        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property

    Property Snimac As String

        Get
            Return mSnimac
        End Get
        Set(ByVal value As String)
            mSnimac = value
        End Set
    End Property

    Property NazovSnimac As String

        Get
            Return mNazovSnimac
        End Get
        Set(ByVal value As String)
            mNazovSnimac = value
        End Set
    End Property

    Property Telefon As String

        Get
            Return mTelefon
        End Get
        Set(ByVal value As String)
            mTelefon = value
        End Set
    End Property

    Property PriezMeno As String

        Get
            Return mPriezMeno
        End Get
        Set(ByVal value As String)
            mPriezMeno = value
        End Set
    End Property

    Property Stav As String

        Get
            Return mStav
        End Get
        Set(ByVal value As String)
            mStav = value
        End Set
    End Property

    Property PrCinn As String
        Get
            Return mPrCinn
        End Get

        Set(ByVal value As String)
            mPrCinn = value
        End Set
    End Property

    Property FarbaPoz As String
        Get
            Return mFarbaPoz
        End Get

        Set(ByVal value As String)
            mFarbaPoz = value
        End Set
    End Property

    Property ZoznamPrerus As String
        Get
            Return mZoznamPrerus
        End Get

        Set(ByVal value As String)
            mZoznamPrerus = value
        End Set
    End Property

    ''' <summary>
    ''' PrichodPredchDen is independent of Prichod; setting one never changes the other.
    ''' </summary>
    Property PrichodPredchDen As Date
        Get
            Return mPrichodPredchDen
        End Get

        Set(ByVal value As Date)
            mPrichodPredchDen = value
        End Set
    End Property

    Property PocetObjJedal As String
        Get
            Return mPocetObjJedal
        End Get

        Set(ByVal value As String)
            mPocetObjJedal = value
        End Set
    End Property

    Property PPPriez As String
        Get
            Return mPPPriez
        End Get

        Set(ByVal value As String)
            mPPPriez = value
        End Set
    End Property

    Property KodOrg As String
        Get
            Return mKodOrg
        End Get

        Set(ByVal value As String)
            mKodOrg = value
        End Set
    End Property


    Property KodSkup As String
        Get
            Return mKodSkup
        End Get

        Set(ByVal value As String)
            mKodSkup = value
        End Set
    End Property

    Property KodPrerus As String
        Get
            Return mKodPrerus
        End Get

        Set(ByVal value As String)
            mKodPrerus = value
        End Set
    End Property

    ''' <summary>
    ''' PNP, like every property here, keeps its value exactly as assigned, with no trimming or case
    ''' change.
    ''' </summary>
    Property PNP As String
        Get
            Return mPNP
        End Get

        Set(ByVal value As String)
            mPNP = value
        End Set
    End Property
End Class
