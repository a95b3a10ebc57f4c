Option Compare Text

''' <summary>
''' Wage forms: the payroll (PAM) codes kept in dsParam, Evidencia > Mzdové formy.
''' </summary>
Public Class frmMzdoveFormy
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Mzdové formy"
        TriedaOp = "CalriTro.ParamOp"
        TabulkaDB = "dsParam"
        KlucStlpec = "KodParam"
        WhereString = "KodParam LIKE 'PAM%'"
        Stlpec("KodParam", "Kód", 160)
        Stlpec("HodnotaParam", "Hodnota", 2)
    End Sub

End Class
