''' <summary>
''' Holds nine record values, seven strings and two dates, each behind a property backed by its own
''' private field with no checks or conversions. The class has only the default constructor, so
''' callers fill it through the setters. Any value they skip stays Nothing or keeps Date's default.
''' </summary>
Public Class CZaznamPS
    Private mMaster As String
    Private mAccess As String
    Private mSnimac As String
    Private mOsCislo As String
    Private mCisloKarty As String
    Private mDatum As Date
    Private mCas As Date
    Private mType As String
    Private mFullType As String
    Public Property Master As String
        Get
            Return mMaster
        End Get
        Set(ByVal Value As String)
            mMaster = Value
        End Set
    End Property
    Public Property Access As String
        Get
            Return mAccess
        End Get
        Set(ByVal Value As String)
            mAccess = Value
        End Set
    End Property
    Public Property Snimac As String
        Get
            Return mSnimac
        End Get
        Set(ByVal Value As String)
            mSnimac = Value
        End Set
    End Property
    Public Property CisloKarty As String
        Get
            Return mCisloKarty
        End Get
        Set(ByVal Value As String)
            mCisloKarty = Value
        End Set
    End Property
    ''' <summary>
    ''' Cas and Datum are both full Date values kept apart; no member combines them into one
    ''' timestamp.
    ''' </summary>
    Public Property Cas As Date
        Get
            Return mCas
        End Get
        Set(ByVal Value As Date)
            mCas = Value
        End Set
    End Property
    Public Property Datum As Date
        Get
            Return mDatum
        End Get
        Set(ByVal Value As Date)
            mDatum = Value
        End Set
    End Property
    ''' <summary>
    ''' Type and FullType are stored separately; setting one neither derives nor updates the other,
    ''' so a caller needing both must assign each.
    ''' </summary>
    Public Property Type As String
        Get
            Return mType
        End Get
        Set(ByVal Value As String)
            mType = Value
        End Set
    End Property
    Public Property FullType As String
        Get
            Return mFullType
        End Get
        Set(ByVal Value As String)
            mFullType = Value
        End Set
    End Property
    Public Property OsCislo As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
End Class
