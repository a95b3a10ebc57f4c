''' <summary>
''' Pairs an IDDEF key, which PSZamPreddefOp joins to psPreddef, with an OsCislo. Both properties
''' store and return values unchanged.
''' </summary>
Public Class PSZamPreddef
  Private mIDDEF As Integer
  Private mOsCislo As String
  Public Property IDDEF() As Integer
    Get
      Return mIDDEF
    End Get
    Set(ByVal Value As Integer)
      mIDDEF = Value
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
