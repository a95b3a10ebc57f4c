Option Compare Text

''' <summary>
''' Holidays (dsSviatok): Evidencia > Sviatky and the first-setup wizard.
''' </summary>
Public Class frmSviatky
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Sviatky"
        TriedaOp = "CalriTro.SviatokOp"
        TabulkaDB = "dsSviatok"
        KlucStlpec = "DatumSV"
        Stlpec("DatumSV", "Dátum", 90)
        Stlpec("NazovSv", "Názov", 2)
    End Sub

End Class
