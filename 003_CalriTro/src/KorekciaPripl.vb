''' <summary>
''' Holds the values of one KorekciaPripl record as plain in-memory state. Each property reads and
''' writes its own private field with no checks, conversion or events, so whatever a caller assigns
''' is returned unchanged. Besides the record's own columns it carries employee name parts, titles,
''' an organisation code and a NazovPrerus text. Instances start empty from the parameterless
''' constructor and are filled one property at a time.
''' </summary>
Public Class KorekciaPripl
    ''' <summary>
    ''' An Integer that stays 0 until assigned; nothing in this class checks it against any stored
    ''' record.
    ''' </summary>
    Private mIDKorekciaPripl As Integer
    Private mOsCislo As String
    Private mDatKorekciaPripl As Date
    ''' <summary>
    ''' Typed as Date like mDatKorekciaPripl, so until it is assigned it holds the Date default of
    ''' midnight on 1 January of year 1, not Nothing.
    ''' </summary>
    Private mKorekciaPripl As Date
    Private mTypKorekciaPripl As String
    Private mZmenaKorekciaPripl As String
    Private mPoznKorekciaPripl As String
    ''' <summary>
    ''' Kept as a String rather than a Boolean, so any text is stored exactly as given and no set of
    ''' values is enforced here.
    ''' </summary>
    Private mKladna As String
    Private mKodOrg As String
    Private mNazovPrerus As String
    Private mTitul_z As String              'titul zamestnanec
    Private mTitul_p As String              'titul pred menom
    Private mMeno As String                 'meno zmestnanca 
    Private mPriezvisko As String           'priezvisko zamestnanca

    ''' <summary>
    ''' Assigns nothing, so every String field stays Nothing and both Date fields stay at the Date
    ''' default until a property is set.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property Kladna() As String
        Get
            Return mKladna
        End Get
        Set(ByVal Value As String)
            mKladna = Value
        End Set
    End Property

    Public Property IDKorekciaPripl() As Integer
        Get
            Return mIDKorekciaPripl
        End Get
        Set(ByVal Value As Integer)
            mIDKorekciaPripl = Value
        End Set
    End Property

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property

    Public Property DatKorekciaPripl() As Date
        Get
            Return mDatKorekciaPripl
        End Get
        Set(ByVal Value As Date)
            mDatKorekciaPripl = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the second Date field, which is independent of DatKorekciaPripl; nothing here keeps
    ''' the two in any order or relation.
    ''' </summary>
    Public Property KorekciaPripl() As Date
        Get
            Return mKorekciaPripl
        End Get
        Set(ByVal Value As Date)
            mKorekciaPripl = Value
        End Set
    End Property

    Public Property TypKorekciaPripl() As String
        Get
            Return mTypKorekciaPripl
        End Get
        Set(ByVal Value As String)
            mTypKorekciaPripl = Value
        End Set
    End Property

    Public Property ZmenaKorekciaPripl() As String
        Get
            Return mZmenaKorekciaPripl
        End Get
        Set(ByVal Value As String)
            mZmenaKorekciaPripl = Value
        End Set
    End Property

    Public Property PoznKorekciaPripl() As String
        Get
            Return mPoznKorekciaPripl
        End Get
        Set(ByVal Value As String)
            mPoznKorekciaPripl = Value
        End Set
    End Property


    ''' <summary>
    ''' Like the name and title properties below, this is simply stored, and nothing in this class
    ''' fills it from the other fields.
    ''' </summary>
    Public Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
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

    Public Property Priezvisko() As String
        Get
            Return mPriezvisko
        End Get
        Set(ByVal Value As String)
            mPriezvisko = Value
        End Set
    End Property

    Public Property Meno() As String
        Get
            Return mMeno
        End Get
        Set(ByVal Value As String)
            mMeno = Value
        End Set
    End Property

    Public Property Titul_p() As String
        Get
            Return mTitul_p
        End Get
        Set(ByVal Value As String)
            mTitul_p = Value
        End Set
    End Property

    Public Property Titul_z() As String
        Get
            Return mTitul_z
        End Get
        Set(ByVal Value As String)
            mTitul_z = Value
        End Set
    End Property
End Class
