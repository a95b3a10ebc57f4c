Option Compare Text

''' <summary>
''' Orders of the second order model (dsZakazka2Cis), opened for Zákazky when DB_Zak2 is on.
''' </summary>
Public Class frmZakazka2Cis
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Zákazky"
        TriedaOp = "CalriTro.Zakazka2CisOp"
        TabulkaDB = "dsZakazka2Cis"
        KlucStlpec = "IDZak"
        KlucAutomaticky = True
        Stlpec("KodZak", "Kód", 90)
        Stlpec("NazovZak", "Názov", 200)
        Stlpec("KodPrerus", "Prerušenie", 70)
        Stlpec("ZakOd", "Od", 80)
        Stlpec("ZakDo", "Do", 80)
        Stlpec("PoznZak", "Poznámka", 2)
    End Sub

End Class
