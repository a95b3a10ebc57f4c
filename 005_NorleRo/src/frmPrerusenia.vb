Option Compare Text

''' <summary>
''' Interruptions and allowances (dsPrerusenie): Evidencia > Prerušenia a príplatky, the settings and the export filters that pick codes (MultiVyber, OnVybranyZaznam).
''' </summary>
Public Class frmPrerusenia
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Prerušenia a príplatky"
        TriedaOp = "CalriTro.PrerusenieOp"
        TabulkaDB = "dsPrerusenie"
        KlucStlpec = "KodPrerus"
        Stlpec("KodPrerus", "Kód", 60)
        Stlpec("NazovPrerus", "Názov", 200)
        Stlpec("SkratkaPrerus", "Skratka", 60)
        Stlpec("TypPrerus", "Typ", 40)
        Stlpec("KodPAM", "Kód PAM", 70)
        Stlpec("KodPrerusOdchod", "Kód odchodu", 70)
        Stlpec("PrichodAN", "Príchod", 50)
        Stlpec("CelodenneAN", "Celodenné", 60)
        Stlpec("PoradCislo", "Poradie", 50)
        Stlpec("NazovPrerusTerm", "Názov v termináli", 2)
    End Sub

End Class
