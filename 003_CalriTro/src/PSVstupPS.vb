''' <summary>
''' Carries one PSVstupPS record as plain properties with no logic: each property reads and writes
''' only its own private field, so values are kept exactly as given with no checks. VstupDat and
''' VstupCas are separate DateTime values, and nothing here joins them or drops the date or time
''' part. Until set, the string properties are Nothing and the DateTime ones hold DateTime.MinValue.
''' The property order in the region differs from the field order, which has no effect.
''' </summary>
Public Class PSVstupPS

  Private mIDVstupPS As Integer
  Private mOsCislo As String
  Private mMaster As String
  Private mAccess As String
  Private mSnimac As String
  Private mVstupCas As DateTime
  Private mVstupDat As DateTime
  Private mKartaZam As String
  Private mType As String
  Private mFullType As String

  Public Sub New()
    MyBase.new()
  End Sub

#Region "Vlastnosti"

  Public Property IDVstupPS() As Integer
    Get
      Return mIDVstupPS
    End Get
    Set(ByVal Value As Integer)
      mIDVstupPS = Value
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

  Public Property KartaZam() As String
    Get
      Return mKartaZam
    End Get
    Set(ByVal Value As String)
      mKartaZam = Value
    End Set
  End Property

  Public Property Master() As String
    Get
      Return mMaster
    End Get
    Set(ByVal Value As String)
      mMaster = Value
    End Set
  End Property

  Public Property Access() As String
    Get
      Return mAccess
    End Get
    Set(ByVal Value As String)
      mAccess = Value
    End Set
  End Property

  Public Property Snimac() As String
    Get
      Return mSnimac
    End Get
    Set(ByVal Value As String)
      mSnimac = Value
    End Set
  End Property

  Public Property VstupDat() As DateTime
    Get
      Return mVstupDat
    End Get
    Set(ByVal Value As DateTime)
      mVstupDat = Value
    End Set
  End Property

  Public Property VstupCas() As DateTime
    Get
      Return mVstupCas
    End Get
    Set(ByVal Value As DateTime)
      mVstupCas = Value
    End Set
  End Property

  ''' <summary>
  ''' Type and FullType are independent; setting one leaves the other unchanged.
  ''' </summary>
  Public Property Type() As String
    Get
      Return mType
    End Get
    Set(ByVal Value As String)
      mType = Value
    End Set
  End Property

  Public Property FullType() As String
    Get
      Return mFullType
    End Get
    Set(ByVal Value As String)
      mFullType = Value
    End Set
  End Property

#End Region

End Class
