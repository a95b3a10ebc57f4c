''' <summary>
''' Holds one configuration record as public string fields, read and written directly with no
''' validation or conversion.
''' </summary>
Public Class cKonfMASTER
    'Master
    Public CLOCK As String
    Public INTCLOCK As String
    Public ADR As String
    Public TYPPRIPOJ As String
    Public RYCHLOST As String
    Public PORT As String
    Public IPADRESA As String
    Public AKTIVNY As String
    Public ACCESS As String
    Public POPIS As String
    Public DOT As String
End Class
