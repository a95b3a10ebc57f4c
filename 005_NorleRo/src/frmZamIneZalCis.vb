Option Compare Text

''' <summary>
''' Tabs of the employee record card (dsZamIneZalCis): Evidenčná karta > Záložky.
''' </summary>
Public Class frmZamIneZalCis
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Záložky evidenčnej karty"
        TriedaOp = "CalriTro.ZamIneZalCisOp"
        TabulkaDB = "dsZamIneZalCis"
        KlucStlpec = "ZamIneZalKod"
        Stlpec("ZamIneZalKod", "Kód", 70)
        Stlpec("ZamIneZalText", "Názov", 200)
        Stlpec("ZamIneZalPor", "Poradie", 50)
        Stlpec("ZamIneZalTypObd", "Typ obdobia", 70)
        Stlpec("ZamIneSkupKodZoznam", "Skupiny prístupov", 120)
        Stlpec("ZamIneZalHodnotenie", "Hodnotenie", 60)
        Stlpec("ZamIneZalSubor", "Súbor", 50)
        Stlpec("ZamIneZalRiadok", "Riadok", 2)
    End Sub

End Class
