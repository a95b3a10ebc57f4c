Option Compare Text

''' <summary>
''' Record types of the access system (psTypyZaz).
''' </summary>
Public Class frmPSTypyZaz
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Typy záznamov"
        TriedaOp = "CalriTro.PSTypyZazOp"
        TabulkaDB = "psTypyZaz"
        KlucStlpec = "KodTyp"
        Stlpec("KodTyp", "Kód", 80)
        Stlpec("NazovTyp", "Názov", 2)
    End Sub

End Class
