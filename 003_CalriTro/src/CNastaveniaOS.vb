' Holds a flat set of settings: mostly strings, two Integers and one DataTable, each behind a
' property whose getter returns the field and whose setter overwrites it without checks. There are
' no methods, no property depends on another, and values can be assigned in any order. Unset
' strings read as Nothing, unset Integers as 0, and the unset table as Nothing. Flag-like and
' numeric-looking values are kept as text, so all parsing and comparison happens in the code that
' reads them. System.Data is imported for the DataTable type.
Imports System.Data
Public Class CNastaveniaOS
    Private mObjPondVPiatok As String
    Private mVedZmenaObj As String
    Private mSprZmenaObj As String
    Private mVydajSoNe As String
    ''' <summary>
    ''' mMaxPocetJedal and mMaxPocetObj1Den are the only Integer fields and start at 0. Their
    ''' properties do no range checking, so values such as 0 or -1 are stored and returned as given.
    ''' </summary>
    Private mMaxPocetJedal As Integer
    Private mMaxPocetObj1Den As Integer
    ''' <summary>
    ''' The font size is held as a string, not a number. A reader must convert a value such as "10"
    ''' itself, and an empty or non-numeric string passes through unchanged.
    ''' </summary>
    Private mObjedFontVelk As String
    Private mObjedFontNazov As String

    Private mPoUlozObjZatv As String
    Private mZobrPocetObjVPrit As String
    Private mNezobrazitCisloJL As String
    Private mCislaJLFarba1F As String
    Private mCislaJLFarba1Z As String
    ''' <summary>
    ''' DataTable is a reference type, so this field holds the very table object the caller
    ''' assigned, not a copy. Rows added or removed through any other reference to it show up here
    ''' too.
    ''' </summary>
    Private mTablePristup As DataTable

    Private mNarokZobrazit As String
    Private mNarokPodlaPracDni As String
    Private mNarokAjSviatok As String
    Private mNarokOdpOdprDni04 As String

    Private mKontr1a As String
    Private mKontr1b As String
    Private mKontr1Oznam As String
    Private mCislaJedal1a As String
    Private mCislaJedal1b As String
    Private mPocetVydajPolovica As String
    ''' <summary>
    ''' Stored as text with no conversion, so a caller that needs a count or a flag from it must
    ''' parse the string.
    ''' </summary>
    Public Property PocetVydajPolovica() As String
        Get
            Return mPocetVydajPolovica
        End Get
        Set(ByVal value As String)
            mPocetVydajPolovica = value
        End Set
    End Property
    Public Property NarokZobrazit() As String
        Get
            Return mNarokZobrazit
        End Get
        Set(ByVal value As String)
            mNarokZobrazit = value
        End Set
    End Property
    Public Property NarokPodlaPracDni() As String
        Get
            Return mNarokPodlaPracDni
        End Get
        Set(ByVal value As String)
            mNarokPodlaPracDni = value
        End Set
    End Property
    Public Property NarokAjSviatok() As String
        Get
            Return mNarokAjSviatok
        End Get
        Set(ByVal value As String)
            mNarokAjSviatok = value
        End Set
    End Property
    Public Property NarokOdpOdprDni04() As String
        Get
            Return mNarokOdpOdprDni04
        End Get
        Set(ByVal value As String)
            mNarokOdpOdprDni04 = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces only the reference and leaves the old table's contents alone. Assigning
    ''' Nothing is accepted, and the getter then returns Nothing, so callers that walk its rows must
    ''' check for that first.
    ''' </summary>
    Public Property TablePristup() As DataTable
        Get
            Return mTablePristup
        End Get
        Set(ByVal value As DataTable)
            mTablePristup = value
        End Set
    End Property
    Public Property NezobrazitCisloJL() As String
        Get
            Return mNezobrazitCisloJL
        End Get
        Set(ByVal value As String)
            mNezobrazitCisloJL = value
        End Set
    End Property
    Public Property CislaJLFarba1F() As String
        Get
            Return mCislaJLFarba1F
        End Get
        Set(ByVal value As String)
            mCislaJLFarba1F = value
        End Set
    End Property
    Public Property CislaJLFarba1Z() As String
        Get
            Return mCislaJLFarba1Z
        End Get
        Set(ByVal value As String)
            mCislaJLFarba1Z = value
        End Set
    End Property
    Public Property ZobrPocetObjVPrit() As String
        Get
            Return mZobrPocetObjVPrit
        End Get
        Set(ByVal value As String)
            mZobrPocetObjVPrit = value
        End Set
    End Property
    Public Property PoUlozObjZatv() As String
        Get
            Return mPoUlozObjZatv
        End Get
        Set(ByVal value As String)
            mPoUlozObjZatv = value
        End Set
    End Property

    Public Property ObjPondVPiatok() As String
        Get
            Return mObjPondVPiatok
        End Get
        Set(ByVal value As String)
            mObjPondVPiatok = value
        End Set
    End Property
    Public Property VedZmenaObj() As String
        Get
            Return mVedZmenaObj
        End Get
        Set(ByVal value As String)
            mVedZmenaObj = value
        End Set
    End Property

    Public Property SprZmenaObj() As String
        Get
            Return mSprZmenaObj
        End Get
        Set(ByVal value As String)
            mSprZmenaObj = value
        End Set
    End Property

    Public Property VydajSoNe() As String
        Get
            Return mVydajSoNe
        End Get
        Set(ByVal value As String)
            mVydajSoNe = value
        End Set
    End Property

    Public Property CislaJedal1a() As String
        Get
            Return mCislaJedal1a
        End Get
        Set(ByVal value As String)
            mCislaJedal1a = value
        End Set
    End Property

    Public Property CislaJedal1b() As String
        Get
            Return mCislaJedal1b
        End Get
        Set(ByVal value As String)
            mCislaJedal1b = value
        End Set
    End Property

    Public Property Kontr1a() As String
        Get
            Return mKontr1a
        End Get
        Set(ByVal value As String)
            mKontr1a = value
        End Set
    End Property
    Public Property Kontr1b() As String
        Get
            Return mKontr1b
        End Get
        Set(ByVal value As String)
            mKontr1b = value
        End Set
    End Property

    Public Property Kontr1Oznam() As String
        Get
            Return mKontr1Oznam
        End Get
        Set(ByVal value As String)
            mKontr1Oznam = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer storage with no clamping or comparison against MaxPocetObj1Den; keeping the
    ''' two values consistent is left to the callers.
    ''' </summary>
    Public Property MaxPocetJedal() As Integer
        Get
            Return mMaxPocetJedal
        End Get
        Set(ByVal value As Integer)
            mMaxPocetJedal = value
        End Set
    End Property

    Public Property MaxPocetObj1Den() As Integer
        Get
            Return mMaxPocetObj1Den
        End Get
        Set(ByVal value As Integer)
            mMaxPocetObj1Den = value
        End Set
    End Property

    Public Property ObjedFontVelk() As String
        Get
            Return mObjedFontVelk
        End Get
        Set(ByVal value As String)
            mObjedFontVelk = value
        End Set
    End Property

    Public Property ObjedFontNazov() As String
        Get
            Return mObjedFontNazov
        End Get
        Set(ByVal value As String)
            mObjedFontNazov = value
        End Set
    End Property

End Class
