''' <summary>
''' Property bag with no logic: a parameterless constructor and auto-implemented properties, so
''' instances start empty and are filled one property at a time.
''' </summary>
Public Class Pritomnost
    Public Property VstupDat As Date
    Public Property VstupCas As Date

    Public Property OsCislo As String
    Public Property Priezvisko As String
    Public Property Meno As String

    Public Property SkratkaPrerus() As String

    Public Property PrichodAN As Boolean

    Public Property TypPrerus As String
    Public Property NazovPrerus As String

    Public Property KodOrg As String
    Public Property KodSkup As String
    Public Sub New()

    End Sub
End Class
