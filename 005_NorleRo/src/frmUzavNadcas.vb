Option Compare Text

''' <summary>
''' Overtime from the monthly closings (dsUzav): carried over and paid overtime of each closing, Dochádzka > Spracovanie nadčasov z uzávierok.
''' </summary>
Public Class frmUzavNadcas
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Spracovanie nadčasov z uzávierok"
        TriedaOp = "CalriTro.UzavOp"
        TabulkaDB = "dsUzav"
        KlucStlpec = "OsCislo"
        Stlpec("OsCislo", "Os. číslo", 70)
        Stlpec("RokUzav", "Rok", 50)
        Stlpec("MesiacUzav", "Mesiac", 50)
        Stlpec("NadcasUzav", "Nadčas", 70)
        Stlpec("NadcasPrenosUzav", "Prenos", 70)
        Stlpec("NadcasPreplatUzav", "Preplatenie", 2)
    End Sub

End Class
