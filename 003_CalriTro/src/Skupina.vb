''' <summary>
''' Holds the KodSkup, NazovSkup, PoznamkaSkup and FarbaSkup strings of one Skupina record. Each
''' property stores and returns its value unchanged, and unset values stay Nothing.
''' </summary>
Public Class Skupina
  Private mNazovSkup As String
  Private mKodSkup As String
  Private mPoznamkaSkup As String
  Private mFarbaSkup As String
  Public Property KodSkup() As String
    Get
      Return mKodSkup
    End Get
    Set(ByVal Value As String)
      mKodSkup = Value
    End Set
  End Property

  Public Property NazovSkup() As String
    Get
      Return mNazovSkup
    End Get
    Set(ByVal Value As String)
      mNazovSkup = Value
    End Set
  End Property
  Public Property PoznamkaSkup() As String
    Get
      Return mPoznamkaSkup
    End Get
    Set(ByVal Value As String)
      mPoznamkaSkup = Value
    End Set
  End Property
  Public Property FarbaSkup() As String
    Get
      Return mFarbaSkup
    End Get
    Set(ByVal Value As String)
      mFarbaSkup = Value
    End Set
  End Property
End Class
