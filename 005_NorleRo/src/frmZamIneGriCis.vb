Option Compare Text

''' <summary>
''' Table items of the employee record card (dsZamIneGriCis): Evidenčná karta > Položky tabuľkovej evidencie.
''' </summary>
Public Class frmZamIneGriCis
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Položky tabuľkovej evidencie"
        TriedaOp = "CalriTro.ZamIneGriCisOp"
        TabulkaDB = "dsZamIneGriCis"
        KlucStlpec = "ZamIneGriKod"
        Stlpec("ZamIneGriKod", "Kód", 70)
        Stlpec("ZamIneGriText", "Názov", 200)
        Stlpec("ZamIneZalKod", "Záložka", 70)
        Stlpec("ZamIneGriPor", "Poradie", 50)
        Stlpec("ZamIneGriTypObd", "Typ obdobia", 70)
        Stlpec("ZamIneGriPlatny", "Platný", 50)
        Stlpec("ZamIneGriVzorec", "Vzorec", 100)
        Stlpec("ZamIneGriPozn", "Poznámka", 2)
    End Sub

End Class
