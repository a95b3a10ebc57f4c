Option Compare Text

''' <summary>
''' Employee classification 1 (dsZamZaradenie1), the sibling of frmZamZaradenie2.
''' </summary>
Public Class frmZamZaradenie1
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Zaradenie 1"
        TriedaOp = "CalriTro.ZamZaradenie1Op"
        TabulkaDB = "dsZamZaradenie1"
        KlucStlpec = "KodZaradenie1"
        Stlpec("KodZaradenie1", "Kód", 80)
        Stlpec("NazovZaradenie1", "Názov", 200)
        Stlpec("PoznamkaZaradenie1", "Poznámka", 150)
        Stlpec("Param1", "Parameter", 2)
    End Sub

End Class
