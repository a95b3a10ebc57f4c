''' <summary>
''' Polozka zoznamu s textom (Kod1) a dvoma kodmi, napr. terminal vo vybere: text, CLOCK, typ.
''' </summary>
Public Class CSSS
    Public Kod1 As String
    Public Kod2 As String
    Public Kod3 As String

    Public Sub New(ByVal Text As String, ByVal Kod2 As String, ByVal Kod3 As String)
        Kod1 = Text
        Me.Kod2 = Kod2
        Me.Kod3 = Kod3
    End Sub

    Public Overrides Function ToString() As String
        Return Kod1
    End Function
End Class
