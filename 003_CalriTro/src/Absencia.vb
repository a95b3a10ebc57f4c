''' <summary>
''' Holds one absence record as plain properties over private fields, with no validation or
''' conversion, so unset strings stay Nothing and unset dates keep the default Date value. IDAbsen,
''' OsCislo, DatumAbsen, CasAbsen and PoznamkaAbsen match the columns that AbsenciaOp reads and
''' writes, with the date and the time kept in two separate Date properties. Priezvisko, Meno,
''' Titul_p, Titul_z and KodOrg are filled by AbsenciaOp only when it is built to read the joined
''' columns, and AbsenciaOp does not write them back.
''' </summary>
Public Class Absencia
  Private mIDAbsen As Integer
  Private mOsCislo As String
  Private mDatumAbsen As Date
  Private mCasAbsen As Date
  Private mPoznamkaAbsen As String
  Private mKodOrg As String
  Private mTitul_z As String
  Private mTitul_p As String
  Private mMeno As String
  Private mPriezvisko As String


  Public Property OsCislo() As String
    Get
      OsCislo = mOsCislo
    End Get
    Set(ByVal Value As String)
      mOsCislo = Value

    End Set
  End Property

  Public Property DatumAbsen() As Date
    Get
      DatumAbsen = mDatumAbsen
    End Get
    Set(ByVal Value As Date)
      mDatumAbsen = Value

    End Set
  End Property

  Public Property CasAbsen() As Date
    Get
      CasAbsen = mCasAbsen
    End Get
    Set(ByVal Value As Date)
      mCasAbsen = Value

    End Set
  End Property

  Public Property PoznamkaAbsen() As String
    Get
      PoznamkaAbsen = mPoznamkaAbsen
    End Get
    Set(ByVal Value As String)
      mPoznamkaAbsen = Value

    End Set
  End Property

  Public Property IDAbsen() As Integer
    Get
      IDAbsen = mIDAbsen
    End Get
    Set(ByVal Value As Integer)
      mIDAbsen = Value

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

  Public Property KodOrg() As String
    Get
      Return mKodOrg
    End Get
    Set(ByVal Value As String)
      mKodOrg = Value
    End Set
  End Property
End Class
