''' <summary>
''' Holds one Kalendar record as plain data. Each private field is exposed through a public
''' read-write property with the same name minus the m prefix. No getter or setter transforms,
''' validates or reacts to the value. The class declares no constructor and no other methods, so a
''' new instance has every field at its type default, and setters can be called in any order.
''' Nothing in the code ties one field to another, so consistency between related values, such as
''' DatPlatKalOd and DatPlatKalDo, rests with whoever fills and reads the object.
''' </summary>
Public Class Kalendar
    'POLE ''''''
    Private mKodKal As String
    Private mNazovKal As String
    Private mPoznamkaKal As String
    ''' <summary>
    ''' Date is a value type and cannot be Nothing, so both date fields hold Date.MinValue
    ''' (midnight, 1 January of year 1) until their properties are set.
    ''' </summary>
    Private mDatPlatKalOd As Date
    Private mDatPlatKalDo As Date
    Private mOrezanieDoba As String
    Private mKratenieDoba As String
    ''' <summary>
    ''' Stays False until PrioritaKalAN is assigned, so an unset instance reads the same as one
    ''' explicitly set to False.
    ''' </summary>
    Private mPrioritaKalAN As Boolean
    ''' <summary>
    ''' Held as a Date rather than a TimeSpan or number, so whatever length it carries is stored as
    ''' a point in time and returned exactly as assigned.
    ''' </summary>
    Private mDlzkaCelodenne As Date
    ''' <summary>
    ''' The X-prefixed String fields accept any text; the class defines no set of allowed values for
    ''' them.
    ''' </summary>
    Private mXNepretrzitaPrev As String
    Private mXNahrSv As String
    Private mXDenBezDoby As String
    ''' <summary>
    ''' The Integer fields start at 0 when unset, so a reader cannot tell an assigned 0 from a value
    ''' that was never set.
    ''' </summary>
    Private mXIntPred As Integer
    Private mXIntPredPosun As Integer
    Private mXIntTolZac As Integer
    Private mXIntTolKon As Integer
    Private mXZaokPrerus As String
    Private mXIntZa As Integer
    Private mXIntZaPosun As Integer
    Private mXIntPredPosunOdZacDoby As String
    Private mXIntZaPosunOdKonDoby As String
    Private mXPauzaOdprac As String
    Private mXAkceptNeodprac As Integer
    Private mXOdpracAjMimoIntervalu As String
    Private mXDefDoba As String
    'VLASTNOSTI ''''''
    Public Property KodKal() As String
        Get
            Return mKodKal
        End Get
        Set(ByVal value As String)
            mKodKal = value
        End Set
    End Property
    Public Property NazovKal() As String
        Get
            Return mNazovKal
        End Get
        Set(ByVal value As String)
            mNazovKal = value
        End Set
    End Property
    Public Property PoznamkaKal() As String
        Get
            Return mPoznamkaKal
        End Get
        Set(ByVal value As String)
            mPoznamkaKal = value
        End Set
    End Property
    Public Property DatPlatKalDo() As Date
        Get
            Return mDatPlatKalDo
        End Get
        Set(ByVal value As Date)
            ' The value is stored as given and never compared with DatPlatKalOd, so an Od date
            ' later than this Do date is accepted.
            mDatPlatKalDo = value
        End Set
    End Property
    Public Property DatPlatKalOd() As Date
        Get
            Return mDatPlatKalOd
        End Get
        Set(ByVal value As Date)
            mDatPlatKalOd = value
        End Set
    End Property
    Public Property OrezanieDoba() As String
        Get
            Return mOrezanieDoba
        End Get
        Set(ByVal value As String)
            mOrezanieDoba = value
        End Set
    End Property
    Public Property KratenieDoba() As String
        Get
            Return mKratenieDoba
        End Get
        Set(ByVal value As String)
            mKratenieDoba = value
        End Set
    End Property
    Public Property XNepretrzitaPrev() As String
        Get
            Return mXNepretrzitaPrev
        End Get
        Set(ByVal value As String)
            mXNepretrzitaPrev = value
        End Set
    End Property
    Public Property XNahrSv() As String
        Get
            Return mXNahrSv
        End Get
        Set(ByVal value As String)
            mXNahrSv = value
        End Set
    End Property
    Public Property XDenBezDoby() As String
        Get
            Return mXDenBezDoby
        End Get
        Set(ByVal value As String)
            ' Assigning Nothing is allowed and simply returns the field to its unset state.
            mXDenBezDoby = value
        End Set
    End Property
    Public Property XDefDoba() As String
        Get
            Return mXDefDoba
        End Get
        Set(ByVal value As String)
            mXDefDoba = value
        End Set
    End Property
    Public Property XIntPred() As Integer
        Get
            Return mXIntPred
        End Get
        Set(ByVal value As Integer)
            mXIntPred = value
        End Set
    End Property
    Public Property XIntTolZac() As Integer
        Get
            Return mXIntTolZac
        End Get
        Set(ByVal value As Integer)
            ' No range check: negative or very large tolerances are stored unchanged, so any
            ' limits must be applied where the value is used.
            mXIntTolZac = value
        End Set
    End Property
    Public Property XIntTolKon() As Integer
        Get
            Return mXIntTolKon
        End Get
        Set(ByVal value As Integer)
            mXIntTolKon = value
        End Set
    End Property
    Public Property XZaokPrerus() As String
        Get
            Return mXZaokPrerus
        End Get
        Set(ByVal value As String)
            mXZaokPrerus = value
        End Set
    End Property
    Public Property XIntPredPosun() As Integer
        Get
            Return mXIntPredPosun
        End Get
        Set(ByVal value As Integer)
            mXIntPredPosun = value
        End Set
    End Property
    Public Property XIntPredPosunOdZacDoby() As String
        Get
            Return mXIntPredPosunOdZacDoby
        End Get
        Set(ByVal value As String)
            mXIntPredPosunOdZacDoby = value
        End Set
    End Property
    Public Property XIntZaPosunOdKonDoby() As String
        Get
            Return mXIntZaPosunOdKonDoby
        End Get
        Set(ByVal value As String)
            mXIntZaPosunOdKonDoby = value
        End Set
    End Property
    Public Property XPauzaOdprac() As String
        Get
            Return mXPauzaOdprac
        End Get
        Set(ByVal value As String)
            mXPauzaOdprac = value
        End Set
    End Property
    Public Property XAkceptNeodprac() As Integer
        Get
            Return mXAkceptNeodprac
        End Get
        Set(ByVal value As Integer)
            ' Like the other Integer setters, it accepts any Integer, including negatives.
            mXAkceptNeodprac = value
        End Set
    End Property
    Public Property XOdpracAjMimoIntervalu() As String
        Get
            Return mXOdpracAjMimoIntervalu
        End Get
        Set(ByVal value As String)
            mXOdpracAjMimoIntervalu = value
        End Set
    End Property
    Public Property XIntZa() As Integer
        Get
            Return mXIntZa
        End Get
        Set(ByVal value As Integer)
            mXIntZa = value
        End Set
    End Property
    Public Property XIntZaPosun() As Integer
        Get
            Return mXIntZaPosun
        End Get
        Set(ByVal value As Integer)
            mXIntZaPosun = value
        End Set
    End Property
    Public Property PrioritaKalAN() As Boolean
        Get
            Return mPrioritaKalAN
        End Get
        Set(ByVal value As Boolean)
            ' Only this property writes mPrioritaKalAN, so the field changes only through this
            ' setter.
            mPrioritaKalAN = value
        End Set
    End Property
    Public Property DlzkaCelodenne() As Date
        Get
            Return mDlzkaCelodenne
        End Get
        Set(ByVal value As Date)
            ' The whole Date is kept, both its date and its time part; nothing here cuts it down
            ' to a time of day.
            mDlzkaCelodenne = value
        End Set
    End Property

End Class
