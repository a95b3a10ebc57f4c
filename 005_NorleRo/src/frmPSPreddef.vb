Option Compare Text

''' <summary>
''' Predefined accesses of the access system (PSPredDef).
''' </summary>
Public Class frmPSPreddef
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "Preddefinované prístupy"
        TriedaOp = "CalriTro.PSPreddefOp"
        TabulkaDB = "PSPredDef"
        KlucStlpec = "IDDEF"
        KlucAutomaticky = True
        Stlpec("IDDEF", "ID", 50)
        Stlpec("NazovDef", "Názov", 200)
        Stlpec("PoznamkaDef", "Poznámka", 2)
    End Sub

End Class
