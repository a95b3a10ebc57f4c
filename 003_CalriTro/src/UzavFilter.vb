' Plain holder of filter values: year and month range, codes, flag.
#Region " UzavFilter "

Public Class UzavFilter
    Public RokOd, RokDo, MesiacOd, MesiacDo As Integer
    Public TypZ, OsCislo, KodOrg As String
    Public PodrOrg As Boolean
    Public KodSkup As String

    Public Sub New()

    End Sub
End Class
#End Region
