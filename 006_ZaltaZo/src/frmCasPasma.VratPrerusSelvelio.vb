Partial Public Class frmCasPasma

    ''' <summary>
    ''' Opak VratPrerusTerm: cislo prerusenia terminalu z tabulky pasiem da kod a nazov prerusenia
    ''' SVYDO ("6" prichod, "7" odchod, "8".."16" O01..O09, "17" O10, "18".."22" bez prerusenia a rele).
    ''' Nezname cislo je odchod.
    ''' </summary>
    Private Function VratPrerusSelvelio(ByVal KodTerm As String, ByRef KodSvydo As String, ByRef NazovSvydo As String) As Boolean
        Select Case Trim(KodTerm)
            Case "6" : KodSvydo = mKodPrichod
            Case "18" : KodSvydo = cBezZobrKOD
            Case "19" : KodSvydo = cRelBelONKOD
            Case "20" : KodSvydo = cRelBelOFFKOD
            Case "21" : KodSvydo = cRelAlaONKOD
            Case "22" : KodSvydo = cRelAlaOFFKOD
            Case "17" : KodSvydo = "O10"
            Case "8", "9", "10", "11", "12", "13", "14", "15", "16" : KodSvydo = "O" & Format(CInt(KodTerm) - 7, "00")
            Case Else : KodSvydo = mKodOdchod
        End Select
        NazovSvydo = VratNazovPrerus(KodSvydo)
        Return True
    End Function

End Class
