Option Compare Text

''' <summary>
''' Reads of cards that no employee holds (dsNeopravnenyVstup): Evidencia > Neoprávnené vstupy.
''' </summary>
Public Class frmNeopravnenyVstup
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Neoprávnené vstupy"
        TriedaOp = "CalriTro.NeopravnenyVstupOp"
        TabulkaDB = "dsNeopravnenyVstup"
        KlucStlpec = "IDNVstup"
        KlucAutomaticky = True
        Stlpec("CisloSnimac", "Snímač", 80)
        Stlpec("CisloNeevidKarty", "Číslo karty", 120)
        Stlpec("DatNeevidKarty", "Dátum", 90)
        Stlpec("CasNeevidKarty", "Čas", 2)
    End Sub

End Class
