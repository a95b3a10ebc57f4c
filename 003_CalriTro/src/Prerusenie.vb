' Holds one record as a plain data object: fourteen private fields, each read and written through
' a matching public property with no checks or side effects. Values are stored and returned
' exactly as given, and no field is derived from another. Until set, strings stay Nothing,
' Booleans False and PoradCislo 0.
Option Explicit On
Option Strict On

''' <summary>
''' PrerusenieA carries the same properties plus a month and year but does not inherit from this
''' class. An instance of one therefore cannot be passed where the other is expected, and moving
''' data between them means assigning each property.
''' </summary>
Public Class Prerusenie

    Private mKodPrerus As String 'System.String
    Private mNazovPrerus As String 'System.String
    Private mSkratkaPrerus As String 'System.String
    Private mKodPrerusOdchod As String 'System.String
    ''' <summary>
    ''' PracDoba and DalsiDen are held as strings rather than numbers or dates; this class does no
    ''' parsing or range check on them.
    ''' </summary>
    Private mPracDoba As String 'System.String
    Private mPrichodAN As Boolean
    Private mTypPrerus As String 'System.String
    Private mDalsiDen As String 'System.String
    Private mPrioritaAN As Boolean
    Private mKodPAM As String 'System.String
    Private mCelodenneAN As Boolean
    ''' <summary>
    ''' Under Option Strict On, assigning a String or Long to this Integer needs an explicit
    ''' conversion.
    ''' </summary>
    Private mPoradCislo As Integer
    Private mNazovPrerusTerm As String
    Private mPrerusTerm As Boolean

    Public Property DalsiDen() As String
        Get
            Return mDalsiDen
        End Get
        Set(ByVal Value As String)
            mDalsiDen = Value
        End Set

    End Property

    Public Property TypPrerus() As String
        Get
            Return mTypPrerus
        End Get
        Set(ByVal Value As String)
            mTypPrerus = Value
        End Set

    End Property

    ''' <summary>
    ''' The AN-suffixed flags are plain Booleans, False until set.
    ''' </summary>
    Public Property PrichodAN() As Boolean
        Get
            Return mPrichodAN
        End Get
        Set(ByVal Value As Boolean)
            mPrichodAN = Value
        End Set

    End Property

    Public Property PracDoba() As String
        Get
            Return mPracDoba
        End Get
        Set(ByVal Value As String)
            mPracDoba = Value
        End Set

    End Property

    Public Property SkratkaPrerus() As String
        Get
            Return mSkratkaPrerus
        End Get
        Set(ByVal Value As String)
            mSkratkaPrerus = Value
        End Set

    End Property

    Public Property NazovPrerus() As String
        Get
            Return mNazovPrerus
        End Get
        Set(ByVal Value As String)
            mNazovPrerus = Value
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

    Public Property PrioritaAN() As Boolean
        Get
            Return mPrioritaAN
        End Get
        Set(ByVal Value As Boolean)
            mPrioritaAN = Value
        End Set

    End Property

    Public Property KodPAM() As String
        Get
            Return mKodPAM
        End Get
        Set(ByVal Value As String)
            mKodPAM = Value
        End Set

    End Property

    Public Property KodPrerusOdchod() As String
        Get
            Return mKodPrerusOdchod
        End Get
        Set(ByVal Value As String)
            mKodPrerusOdchod = Value
        End Set

    End Property

    Public Property CelodenneAN() As Boolean
        Get
            Return mCelodenneAN
        End Get
        Set(ByVal Value As Boolean)
            mCelodenneAN = Value
        End Set

    End Property

    Public Property PoradCislo() As Integer
        Get
            Return mPoradCislo
        End Get
        Set(ByVal Value As Integer)
            mPoradCislo = Value
        End Set

    End Property

    ''' <summary>
    ''' PrerusTerm and NazovPrerusTerm are independent; setting one leaves the other unchanged.
    ''' </summary>
    Public Property PrerusTerm() As Boolean
        Get
            Return mPrerusTerm
        End Get
        Set(ByVal Value As Boolean)
            mPrerusTerm = Value
        End Set

    End Property

    Public Property NazovPrerusTerm() As String
        Get
            Return mNazovPrerusTerm
        End Get
        Set(ByVal Value As String)
            mNazovPrerusTerm = Value
        End Set

    End Property

End Class
