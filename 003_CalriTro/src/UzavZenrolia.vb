''' <summary>
''' Holds ten public string fields and no logic; any reading, checking or converting of their values
''' happens in the code that uses the class.
''' </summary>
Public Class UzavZenrolia
    Public PreplatNadcasPracDni As String
    Public PreplatNadcasDniPracPokoja As String
    Public PreplatNadcasOdpracNavyse As String
    Public PreplatNadcasPrenosMinMesiac As String
    Public PrenosUzav As String
    Public PA1 As String
    Public PA2 As String
    Public PN1 As String
    Public PN2 As String
    Public SchvaleneOdpracNavyse As String
End Class
