' Holds one correction record as plain properties, each a private field with a getter and setter
' and no checks or derived values. It carries the record key, OsCislo, two Date fields and
' ZmenaKorekcia. It also holds person fields: Titul_z, Meno, Priezvisko and Titul_p, kept
' separate, plus PriezviskoMenoEvid as its own text value.
Imports System
Public Class KorekciaOdpr
    Private mIDKorekcia As Integer
    Private mOsCislo As String
    Private mDatKorekcia As Date
    ''' <summary>
    ''' Like DatKorekcia, this is a Date value type, so it holds the default Date until assigned and
    ''' is never Nothing.
    ''' </summary>
    Private mOdprKorekcia As Date
    Private mZmenaKorekcia As String
    Private mKodOrg As String
    ''' <summary>
    ''' String fields stay Nothing until set, and nothing in this class replaces Nothing with "".
    ''' </summary>
    Private mTitul_z As String
    Private mTitul_p As String
    Private mMeno As String
    Private mPriezvisko As String
    Private mPriezviskoMenoEvid As String

    Sub New()
    End Sub

    ''' <summary>
    ''' Independent of Meno and Priezvisko: changing those does not update this value, so whoever
    ''' fills the record must set it separately.
    ''' </summary>
    Property PriezviskoMenoEvid() As String
        Get
            Return mPriezviskoMenoEvid
        End Get
        Set(ByVal Value As String)
            mPriezviskoMenoEvid = Value
        End Set
    End Property

    Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Property ZmenaKorekcia() As String
        Get
            Return mZmenaKorekcia
        End Get
        Set(ByVal Value As String)
            mZmenaKorekcia = Value
        End Set
    End Property
    Property OdprKorekcia() As Date
        Get
            Return mOdprKorekcia
        End Get
        Set(ByVal Value As Date)
            mOdprKorekcia = Value
        End Set
    End Property
    Property DatKorekcia() As Date
        Get
            Return mDatKorekcia
        End Get
        Set(ByVal Value As Date)
            mDatKorekcia = Value
        End Set
    End Property
    Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    ''' <summary>
    ''' Integer key, which is 0 until assigned.
    ''' </summary>
    Property IDKorekcia() As Integer
        Get
            Return mIDKorekcia
        End Get
        Set(ByVal Value As Integer)
            mIDKorekcia = Value
        End Set
    End Property
    Property Priezvisko() As String
        Get
            Return mPriezvisko
        End Get
        Set(ByVal Value As String)
            mPriezvisko = Value
        End Set
    End Property
    Property Meno() As String
        Get
            Return mMeno
        End Get
        Set(ByVal Value As String)
            mMeno = Value
        End Set
    End Property
    Property Titul_p() As String
        Get
            Return mTitul_p
        End Get
        Set(ByVal Value As String)
            mTitul_p = Value
        End Set
    End Property
    Property Titul_z() As String
        Get
            Return mTitul_z
        End Get
        Set(ByVal Value As String)
            mTitul_z = Value
        End Set
    End Property
End Class
