''' <summary>
''' Zamestnanec z importu (Masman, Net2): karta, meno, osobne cislo, organizacia a datum nastupu.
''' </summary>
Public Class CZam
    Public CisloKarty As String
    Public Priezvisko As String
    Public Meno As String
    Public OsCislo As String
    Public KodOrg As String
    Public NazovOrg As String
    Public DatumOd As String
End Class
