''' <summary>
''' Holds one PSZamInd row: OsCislo, the TZ and IDMaster codes, and the PlatnostOd and PlatnostDo
''' dates. Each property stores and returns its value unchanged, without checks, so callers must
''' keep the two dates in order. PSZamIndOp.InsertRecord binds all five values to SQL parameters.
''' </summary>
Public Class PSZamInd
  Private mOsCislo As String
  Private mTZ As String
  Private mIDMaster As String
  Private mPlatnostOd As Date
  Private mPlatnostDo As Date
  Public Property PlatnostDo() As Date
    Get
      Return mPlatnostDo
    End Get
    Set(ByVal Value As Date)
      mPlatnostDo = Value
    End Set
  End Property
  Public Property PlatnostOd() As Date
    Get
      Return mPlatnostOd
    End Get
    Set(ByVal Value As Date)
      mPlatnostOd = Value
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
  Public Property TZ() As String
    Get
      Return mTZ
    End Get
    Set(ByVal Value As String)
      mTZ = Value
    End Set
  End Property
  Public Property IDMaster() As String
    Get
      Return mIDMaster
    End Get
    Set(ByVal Value As String)
      mIDMaster = Value
    End Set
  End Property
End Class
