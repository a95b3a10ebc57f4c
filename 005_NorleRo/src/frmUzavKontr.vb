Option Compare Text

''' <summary>
''' Check of the monthly closings (dsUzav): the control marks of each closing, Dochádzka > Mesačné uzávierky > Kontrola.
''' </summary>
Public Class frmUzavKontr
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Kontrola mesačných uzávierok"
        TriedaOp = "CalriTro.UzavOp"
        TabulkaDB = "dsUzav"
        KlucStlpec = "OsCislo"
        Stlpec("OsCislo", "Os. číslo", 70)
        Stlpec("RokUzav", "Rok", 50)
        Stlpec("MesiacUzav", "Mesiac", 50)
        Stlpec("PriznKontr1Uzav", "Kontrola", 60)
        Stlpec("DatumKontr1Uzav", "Dátum kontroly", 110)
        Stlpec("PriznExportPamUzav", "Export PAM", 70)
        Stlpec("DatumExportPamUzav", "Dátum exportu", 110)
        Stlpec("UzavMeno", "Uzavrel", 2)
    End Sub

End Class
