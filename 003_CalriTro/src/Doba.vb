''' <summary>
''' Holds a set of settings as public read-write properties, each passing straight through to a
''' private field with no validation, conversion or cross-checking. Most values are Date, and a few
''' are String, Boolean or Integer. Nothing here makes an Od value precede its Do partner or keeps a
''' minimum below its maximum. The only derived value is NadcasInterval, which reads the four
''' Nadcas1/Nadcas2 bounds and reports whether any of them is set. With no constructor, unassigned
''' Dates keep the default Date, Booleans stay False, Strings stay Nothing and the Integer fields
''' stay 0, so callers must fill what they need before reading.
''' </summary>
Public Class Doba
    ''' <summary>
    ''' String fields start as Nothing, so reading KodDoba, TypDoba or any other String property
    ''' before it is assigned returns Nothing.
    ''' </summary>
    Private mKodDoba As String
    Private mTypDoba As String
    Private mNazovDoba As String
    Private mPoznamkaDoba As String
    ''' <summary>
    ''' Each Date field starts at the default Date, which is what Nothing means for a Date.
    ''' Comparing one of them with Nothing is therefore how an unset value is detected, as
    ''' NadcasInterval does for the Nadcas1/Nadcas2 bounds.
    ''' </summary>
    Private mDennyFond As Date
    Private mMaxDlzka As Date
    Private mCasMoznyOd As Date
    Private mCasMoznyDo As Date
    Private mCasPritOd As Date
    Private mCasPritDo As Date
    Private mCasFiktOd As Date
    Private mCasFiktDo As Date
    Private mNocnaAN As Boolean
    Private mNadcasMin As Date
    Private mNadcasMax As Date
    Private mNadcasZac As Date
    Private mNadcasOrez As Date
    Private mPripPpMin As Date
    Private mPripPpOd As Date
    Private mPripPpDo As Date
    Private mPripNoMin As Date
    Private mPripNoOd As Date
    Private mPripNoDo As Date
    Private mPauzaDlzka As Date
    Private mPauzaOd As Date
    Private mPauzaDo As Date
    Private mPauzaPrerus As String
    Private mKodSAP As String

    ''' <summary>
    ''' These four bounds feed NadcasInterval. Setting any one of them to a non-default Date makes
    ''' that property True, even if its partner stays unset.
    ''' </summary>
    Private mNadcas1Od As Date
    Private mNadcas1Do As Date
    Private mNadcas2Od As Date
    Private mNadcas2Do As Date
    ''' <summary>
    ''' Stored independently: NadcasInterval neither reads nor changes this flag.
    ''' </summary>
    Private mNadcasIntZaporny As Boolean
    ''' <summary>
    ''' Serves only as a scratch slot for NadcasInterval, which recomputes and overwrites it on
    ''' every read; nothing else in the class reads or writes it.
    ''' </summary>
    Private mNadcasInterval As Boolean

    ''' <summary>
    ''' The explicit zero initialisers match the Integer default, and the setters below keep any
    ''' Integer as given, including negatives.
    ''' </summary>
    Private mNeplatZac As Integer = 0
    Private mNeplatKon As Integer = 0
    Private mTolerancia As Integer = 0
    Private mNadcasOdprLenInt As Boolean
    Private mX_PruznaJadroBezPauzy As String

    ''' <summary>
    ''' Plain pass-through; no member of this class uses NeplatZac, NeplatKon or Tolerancia in any
    ''' computation.
    ''' </summary>
    Public Property NeplatZac() As Integer
        Get
            Return mNeplatZac
        End Get
        Set(ByVal Value As Integer)
            mNeplatZac = Value
        End Set
    End Property

    Public Property NeplatKon() As Integer
        Get
            Return mNeplatKon
        End Get
        Set(ByVal Value As Integer)
            mNeplatKon = Value
        End Set
    End Property

    Public Property Tolerancia() As Integer
        Get
            Return mTolerancia
        End Get
        Set(ByVal Value As Integer)
            mTolerancia = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and recomputed on every access: returns True when at least one of Nadcas1Od,
    ''' Nadcas1Do, Nadcas2Od or Nadcas2Do differs from the default Date. With only Nadcas2Do set,
    ''' the first three comparisons are False and the fourth True, so the result is True. With all
    ''' four untouched, every comparison is False and so is the result.
    ''' </summary>
    Public ReadOnly Property NadcasInterval() As Boolean
        Get
            ' Or evaluates all four comparisons, which have no side effects. A bound set to
            ' exactly the default Date, such as a time-only value of midnight, cannot be told
            ' apart from an unset one and counts as absent.
            If Nadcas1Od <> Nothing Or Nadcas1Do <> Nothing Or Nadcas2Od <> Nothing Or Nadcas2Do <> Nothing Then
                mNadcasInterval = True
            Else
                mNadcasInterval = False
            End If
            Return mNadcasInterval
        End Get
    End Property
    ''' <summary>
    ''' Kept as an independent flag; its value has no effect on NadcasInterval or any other member
    ''' here.
    ''' </summary>
    Public Property NadcasIntZaporny() As Boolean
        Get
            Return mNadcasIntZaporny
        End Get
        Set(ByVal Value As Boolean)
            mNadcasIntZaporny = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this or any of the other three bounds to a non-default Date makes the next read of
    ''' NadcasInterval return True. Setting all four back to Nothing makes it False again.
    ''' </summary>
    Public Property Nadcas1Od() As Date
        Get
            Return mNadcas1Od
        End Get
        Set(ByVal Value As Date)
            mNadcas1Od = Value
        End Set
    End Property


    Public Property Nadcas1Do() As Date
        Get
            Return mNadcas1Do
        End Get
        Set(ByVal Value As Date)
            mNadcas1Do = Value
        End Set
    End Property
    Public Property Nadcas2Od() As Date
        Get
            Return mNadcas2Od
        End Get
        Set(ByVal Value As Date)
            mNadcas2Od = Value
        End Set
    End Property
    Public Property Nadcas2Do() As Date
        Get
            Return mNadcas2Do
        End Get
        Set(ByVal Value As Date)
            mNadcas2Do = Value
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag stored as given; like the other flags it is False until assigned.
    ''' </summary>
    Public Property NadcasOdprLenInt() As Boolean
        Get
            Return mNadcasOdprLenInt
        End Get
        Set(ByVal Value As Boolean)
            mNadcasOdprLenInt = Value
        End Set
    End Property

    ''' <summary>
    ''' String setting passed through unchanged and Nothing until assigned.
    ''' </summary>
    Public Property X_PruznaJadroBezPauzy() As String
        Get
            Return mX_PruznaJadroBezPauzy
        End Get
        Set(ByVal Value As String)
            mX_PruznaJadroBezPauzy = Value
        End Set
    End Property

    ''' <summary>
    ''' KodSAP and KodDoba are free strings with no format or uniqueness check, so duplicates across
    ''' instances are not detected here.
    ''' </summary>
    Public Property KodSAP() As String
        Get
            Return mKodSAP
        End Get
        Set(ByVal Value As String)
            mKodSAP = Value
        End Set
    End Property


    Public Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property


    ''' <summary>
    ''' CasFiktOd/CasFiktDo and the other Od/Do pairs are stored independently, so a Do earlier than
    ''' its Od is accepted without complaint.
    ''' </summary>
    Public Property CasFiktDo() As Date
        Get
            Return mCasFiktDo
        End Get
        Set(ByVal Value As Date)
            mCasFiktDo = Value
        End Set
    End Property


    Public Property CasFiktOd() As Date
        Get
            Return mCasFiktOd
        End Get
        Set(ByVal Value As Date)
            mCasFiktOd = Value
        End Set
    End Property


    Public Property CasPritDo() As Date
        Get
            Return mCasPritDo
        End Get
        Set(ByVal Value As Date)
            mCasPritDo = Value
        End Set
    End Property


    Public Property CasPritOd() As Date
        Get
            Return mCasPritOd
        End Get
        Set(ByVal Value As Date)
            mCasPritOd = Value
        End Set
    End Property


    Public Property CasMoznyDo() As Date
        Get
            Return mCasMoznyDo
        End Get
        Set(ByVal Value As Date)
            mCasMoznyDo = Value
        End Set
    End Property


    Public Property CasMoznyOd() As Date
        Get
            Return mCasMoznyOd
        End Get
        Set(ByVal Value As Date)
            mCasMoznyOd = Value
        End Set
    End Property


    Public Property PoznamkaDoba() As String
        Get
            Return mPoznamkaDoba
        End Get
        Set(ByVal Value As String)
            mPoznamkaDoba = Value
        End Set
    End Property


    Public Property NazovDoba() As String
        Get
            Return mNazovDoba
        End Get
        Set(ByVal Value As String)
            mNazovDoba = Value
        End Set
    End Property


    Public Property TypDoba() As String
        Get
            Return mTypDoba
        End Get
        Set(ByVal Value As String)
            mTypDoba = Value
        End Set
    End Property


    ''' <summary>
    ''' The PripNo and PripPp groups each pair a Min value with an Od/Do range, and none of them is
    ''' checked against the others.
    ''' </summary>
    Public Property PripNoDo() As Date
        Get
            Return mPripNoDo
        End Get
        Set(ByVal Value As Date)
            mPripNoDo = Value
        End Set
    End Property


    Public Property PripNoOd() As Date
        Get
            Return mPripNoOd
        End Get
        Set(ByVal Value As Date)
            mPripNoOd = Value
        End Set
    End Property


    Public Property PripNoMin() As Date
        Get
            Return mPripNoMin
        End Get
        Set(ByVal Value As Date)
            mPripNoMin = Value
        End Set
    End Property


    Public Property PripPpDo() As Date
        Get
            Return mPripPpDo
        End Get
        Set(ByVal Value As Date)
            mPripPpDo = Value
        End Set
    End Property


    Public Property PripPpOd() As Date
        Get
            Return mPripPpOd
        End Get
        Set(ByVal Value As Date)
            mPripPpOd = Value
        End Set
    End Property


    Public Property PripPpMin() As Date
        Get
            Return mPripPpMin
        End Get
        Set(ByVal Value As Date)
            mPripPpMin = Value
        End Set
    End Property


    ''' <summary>
    ''' No check keeps NadcasMin at or below NadcasMax, or NadcasZac inside any range; each is
    ''' stored as given.
    ''' </summary>
    Public Property NadcasZac() As Date
        Get
            Return mNadcasZac
        End Get
        Set(ByVal Value As Date)
            mNadcasZac = Value
        End Set
    End Property


    Public Property NadcasMax() As Date
        Get
            Return mNadcasMax
        End Get
        Set(ByVal Value As Date)
            mNadcasMax = Value
        End Set
    End Property


    Public Property NadcasMin() As Date
        Get
            Return mNadcasMin
        End Get
        Set(ByVal Value As Date)
            mNadcasMin = Value
        End Set
    End Property


    ''' <summary>
    ''' MaxDlzka and DennyFond are held as Date like the other values, and this class does no
    ''' arithmetic on them.
    ''' </summary>
    Public Property MaxDlzka() As Date
        Get
            Return mMaxDlzka
        End Get
        Set(ByVal Value As Date)
            mMaxDlzka = Value
        End Set
    End Property


    Public Property DennyFond() As Date
        Get
            Return mDennyFond
        End Get
        Set(ByVal Value As Date)
            mDennyFond = Value
        End Set
    End Property


    ''' <summary>
    ''' NocnaAN is False when never assigned.
    ''' </summary>
    Public Property NocnaAN() As Boolean
        Get
            Return mNocnaAN
        End Get
        Set(ByVal Value As Boolean)
            mNocnaAN = Value
        End Set
    End Property


    ''' <summary>
    ''' PauzaDlzka, PauzaOd and PauzaDo are not related to one another by any code here.
    ''' </summary>
    Public Property PauzaDlzka() As Date
        Get
            Return mPauzaDlzka
        End Get
        Set(ByVal Value As Date)
            mPauzaDlzka = Value
        End Set
    End Property


    Public Property PauzaOd() As Date
        Get
            Return mPauzaOd
        End Get
        Set(ByVal Value As Date)
            mPauzaOd = Value
        End Set
    End Property


    Public Property PauzaDo() As Date
        Get
            Return mPauzaDo
        End Get
        Set(ByVal Value As Date)
            mPauzaDo = Value
        End Set
    End Property


    ''' <summary>
    ''' Unlike the other Pauza members, PauzaPrerus is a String and starts as Nothing.
    ''' </summary>
    Public Property PauzaPrerus() As String
        Get
            Return mPauzaPrerus
        End Get
        Set(ByVal Value As String)
            mPauzaPrerus = Value
        End Set
    End Property


    ''' <summary>
    ''' Like every property here it has no side effects, and NadcasInterval does not read it.
    ''' </summary>
    Public Property NadcasOrez() As Date
        Get
            Return mNadcasOrez
        End Get
        Set(ByVal Value As Date)
            mNadcasOrez = Value
        End Set
    End Property


End Class
