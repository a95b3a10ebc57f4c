''' <summary>
''' Holds one dsPoznamka row as public fields; PoznamkaOp fills it from query rows and writes it
''' back, with 0 standing for a NULL link ID.
''' </summary>
Public Class Poznamka
    Public IDPozn As Integer
    Public OsCislo As String
    Public DatumPozn As Date
    Public CasPozn As Date
    Public TextPozn As String
    Public IDVstup As Integer
    Public IDKorekcia As Integer
    Public IDIne As Integer
    Public Typ As String
    Public ZaevidovalPozn As String
    Public ZaevidovalPoznDatCas As Date

End Class
