''' <summary>
''' Carries one record as thirteen independent values, eleven strings and two dates. Each value sits
''' behind a property that reads or writes its private field with no validation or conversion.
''' Nothing in the class links the fields, so callers may fill and read them in any order. Unset
''' strings stay Nothing, and unset dates keep Date's default value.
''' </summary>
Public Class CZaznam
    Private mPrerusenie As String
    ''' <summary>
    ''' Datum and Cas are separate Date fields, and no member combines them, so a caller keeping
    ''' date and time apart must read both.
    ''' </summary>
    Private mDatum As Date
    Private mCas As Date
    Private mCisloKarty As String
    Private mOsCislo As String
    Private mSnimac As String
    Private mKodSposobSnim As String
    Private mTypZaznam As String
    Private mTelefon As String
    Private mKodOrg As String
    Private mKodHospodStred As String
    Private mAccess As String
    Private mHead As String
    ''' <summary>
    ''' Head and Access are ordinary pass-through properties like the rest; there is no constructor
    ''' with parameters, so every value arrives through these setters.
    ''' </summary>
    Public Property Head As String
        Get
            Return mHead
        End Get
        Set(ByVal Value As String)
            mHead = Value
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
    Public Property KodOrg As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    Public Property KodHospodStred As String
        Get
            Return mKodHospodStred
        End Get
        Set(ByVal Value As String)
            mKodHospodStred = Value
        End Set
    End Property
    Public Property Telefon As String
        Get
            Return mTelefon
        End Get
        Set(ByVal Value As String)
            mTelefon = Value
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
    ''' Cas is typed as Date, so it holds a full date-time value; the class neither strips its date
    ''' part nor aligns it with Datum.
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
    Public Property Prerusenie As String
        Get
            Return mPrerusenie
        End Get
        Set(ByVal Value As String)
            mPrerusenie = Value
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
    Public Property KodSposobSnim As String
        Get
            Return mKodSposobSnim
        End Get
        Set(ByVal Value As String)
            mKodSposobSnim = Value
        End Set
    End Property
    Public Property TypZaznam As String
        Get
            Return mTypZaznam
        End Get
        Set(ByVal Value As String)
            mTypZaznam = Value
        End Set
    End Property
End Class
