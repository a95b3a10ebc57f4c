''' <summary>
''' Holds one configuration record as public string fields with no conversion. It repeats
''' cKonfMASTER's connection fields, such as PORT and IPADRESA, and adds others.
''' </summary>
Public Class cKonfTPRX
    Public CLOCK As String
    Public INTCLOCK As String
    Public PEP As String
    Public TYPPRIPOJ As String
    Public RYCHLOST As String
    Public PORT As String
    Public IPADRESA As String
    Public AKTIVNY As String
    Public KARTY As String
    Public SALDODAT As String
    Public POPIS As String
    Public CARDDOWN As String
    Public PRERUSDOWN As String
    Public PARAM1 As String
    Public PARAM2 As String
End Class
