' Groups text values, one Boolean and one Date as a plain holder with no methods or checks, so
' callers set and read the fields directly; String fields stay Nothing until assigned.
Imports CalriTro.CUtils

Public Class CPrintDZ1aHlav

    Public xlblOd As String
    Public xlblDo As String
    Public xlblFondL As String
    Public xlblNahradaL As String
    Public xlblPopolPripL As String
    Public xlblNadcasMinMesiacL As String
    ''' <summary>
    ''' Paired by name with xlblNadcasMinMesiacL, but nothing in this class links the two; it
    ''' defaults to False.
    ''' </summary>
    Public xlblNadcasMinMesiacLvisible As Boolean
    Public xlblNocnyPripL As String
    Public xlblOdpracovaneL As String
    Public xlblSvPripL As String
    Public xlblRozdielL As String
    Public xlblNeodpracSvL As String

    Public xlblPpPripL As String
    Public xlblSvPpPripL As String
    Public xlblSvPpPripSoL As String
    Public xlblSvPpPripNeL As String
    Public xlblSvPpPripAleboL As String

    Public xlblAbsenL As String
    Public xlblNadcasL As String

    Public xlblPracDniL As String
    Public xlblROdpracovaneL As String
    Public xlblRNadcasL As String
    Public xlblNeodpracSoZapocL As String
    Public xlblOdpracBezNadcasL As String

    Public xlblMzSvL As String
    Public xlblMzPpL As String
    Public xlblMzSoL As String
    Public xlblMzNeL As String

    Public xlblUzavAktNadcCelkL As String
    Public xlblUzavAktNadcPrenosL As String
    Public xlblUzavAktNadcPreplatL As String

    Public xlblOdpracSobotaL As String
    Public xlblOdpracNedelaL As String

    ''' <summary>
    ''' The only Date field; being a value type it cannot be Nothing and starts at Date.MinValue.
    ''' </summary>
    Public xObdobieOd As Date


End Class
