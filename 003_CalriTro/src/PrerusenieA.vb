' Holds one record as a plain data object, like Prerusenie but with an extra month and year. Each
' of its sixteen private fields is read and written through a matching public property that stores
' and returns the value unchanged. There is no validation, no derived value and no link between
' fields. Until set, strings are Nothing, Booleans False and integers 0.
Option Explicit On
Option Strict On

''' <summary>
''' Stands alone rather than extending Prerusenie, so the shared properties are declared again here
''' and a change to one class is not carried over to the other.
''' </summary>
Public Class PrerusenieA

    ''' <summary>
    ''' PrerusMesiac and PrerusRok are separate Integers with no range check, so a month of 0 or 13
    ''' is stored as given.
    ''' </summary>
    Private mPrerusMesiac As Integer
    Private mPrerusRok As Integer
    Private mKodPrerus As String 'System.String
    Private mNazovPrerus As String 'System.String
    Private mSkratkaPrerus As String 'System.String
    Private mKodPrerusOdchod As String 'System.String
    ''' <summary>
    ''' Like the other text fields, PracDoba and DalsiDen are kept as strings, so any numeric or
    ''' date meaning is left to whoever reads them.
    ''' </summary>
    Private mPracDoba As String 'System.String
    Private mPrichodAN As Boolean
    Private mTypPrerus As String 'System.String
    Private mDalsiDen As String 'System.String
    Private mPrioritaAN As Boolean
    Private mKodPAM As String 'System.String
    Private mCelodenneAN As Boolean
    ''' <summary>
    ''' PoradCislo is an Integer field, 0 until set; Option Strict On makes conversion from other
    ''' types explicit.
    ''' </summary>
    Private mPoradCislo As Integer
    Private mNazovPrerusTerm As String
    Private mPrerusTerm As Boolean

    ''' <summary>
    ''' The setter keeps whatever value it gets, including negatives.
    ''' </summary>
    Public Property PrerusMesiac() As Integer
        Get
            Return mPrerusMesiac
        End Get
        Set(ByVal Value As Integer)
            mPrerusMesiac = Value
        End Set

    End Property

    Public Property PrerusRok() As Integer
        Get
            Return mPrerusRok
        End Get
        Set(ByVal Value As Integer)
            mPrerusRok = Value
        End Set

    End Property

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
    ''' PrerusTerm is a Boolean flag, while NazovPrerusTerm below is a separate string; neither
    ''' property updates the other.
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
