''' <summary>
''' Holds one record as plain property values with no behaviour of its own: an integer identifier,
''' OsCislo, a Date, KodPrerus, a DateTime TrvaniePrer and a change field, plus name, title, KodOrg
''' and NazovPrerus values that travel alongside them. Every property simply reads or writes its
''' private field, so nothing is validated, trimmed or converted on the way in or out. String
''' properties stay Nothing until they are assigned, and both date values start at the DateTime
''' default. The constructor only calls the base constructor. Nothing in the class loads or saves
''' it, so filling and persisting an instance is left to the code that uses it.
''' </summary>
Public Class KorekciaPrer
  Private mIDKorekciaPrer As Integer
  Private mOsCislo As String
  Private mDatKorekciaPrer As Date
  Private mKodPrerus As String
  Private mTrvaniePrer As DateTime
  Private mZmenaKorekciaPrer As String

  Private mKodOrg As String
  Private mNazovPrerus As String
  Private mTitul_z As String
  Private mTitul_p As String
  Private mMeno As String
  Private mPriezvisko As String
  
   Public Sub New()
    MyBase.New()
  End Sub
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
  Public Property IDKorekciaPrer() As Integer
    Get
      Return mIDKorekciaPrer
    End Get
    Set(ByVal Value As Integer)
      mIDKorekciaPrer = Value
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

  Public Property DatKorekciaPrer() As Date
    Get
      Return mDatKorekciaPrer
    End Get
    Set(ByVal Value As Date)
      mDatKorekciaPrer = Value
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

  Public Property TrvaniePrer() As DateTime
    Get
      Return mTrvaniePrer
    End Get
    Set(ByVal Value As DateTime)
      mTrvaniePrer = Value
    End Set
  End Property


  Public Property ZmenaKorekciaPrer() As String
    Get
      Return mZmenaKorekciaPrer
    End Get
    Set(ByVal Value As String)
      mZmenaKorekciaPrer = Value
    End Set
  End Property


End Class
