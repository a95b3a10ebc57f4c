Option Compare Text

''' <summary>
''' Overtime kinds: the payroll (PAM) overtime codes kept in dsParam, Evidencia > Druhy nadčasov.
''' </summary>
Public Class frmDruhNadcasu
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Druhy nadčasov"
        TriedaOp = "CalriTro.ParamOp"
        TabulkaDB = "dsParam"
        KlucStlpec = "KodParam"
        WhereString = "KodParam LIKE 'PAMNadc%'"
        Stlpec("KodParam", "Kód", 160)
        Stlpec("HodnotaParam", "Hodnota", 2)
    End Sub

End Class
