''' <summary>
''' Holds one psTypyZaz record as two string properties, KodTyp and NazovTyp, each stored exactly as
''' set; PSTypyZazOp fills it from a data row.
''' </summary>
Public Class PSTypyZaz

  Private mKodTyp As String
  Private mNazovTyp As String

  Public Sub New()
    MyBase.new()
  End Sub

#Region "Vlastnosti"

  Public Property KodTyp() As String
    Get
      Return mKodTyp
    End Get
    Set(ByVal Value As String)
      mKodTyp = Value
    End Set
  End Property
  Public Property NazovTyp() As String
    Get
      Return mNazovTyp
    End Get
    Set(ByVal Value As String)
      mNazovTyp = Value
    End Set
  End Property
#End Region

End Class
