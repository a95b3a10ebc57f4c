''' <summary>
''' Pairs a code with a string value, and the constructor fills both public fields.
''' </summary>
Public Class ExportPolDoc
    Public Kod As String
    Public Value As String
    Public Sub New(ByVal kod As String, ByVal hodn As String)
        Me.Kod = kod
        Value = hodn
    End Sub
End Class
