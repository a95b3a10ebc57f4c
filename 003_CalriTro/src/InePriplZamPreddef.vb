''' <summary>
''' Holds one predefined entry for an employee: a numeric identifier, the employee's OsCislo, a
''' code, and a value kept as text. Each property reads and writes its private field without checks,
''' so new instances start with Nothing strings and a zero ID.
''' </summary>
Public Class InePriplZamPreddef
  Private mInePriplKod As String
  Private mOsCislo As String
  Private mInePriplHodn As String
  Private mIDInePripl As Integer

  Public Property IDInePripl() As Integer
    Get
      Return mIDInePripl
    End Get
    Set(ByVal Value As Integer)
      mIDInePripl = Value
    End Set
  End Property

  Public Property InePriplKod() As String
    Get
      Return mInePriplKod
    End Get
    Set(ByVal Value As String)
      mInePriplKod = Value
    End Set
  End Property

  Public Property InePriplHodn() As String
    Get
      Return mInePriplHodn
    End Get
    Set(ByVal Value As String)
      mInePriplHodn = Value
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

End Class
