Option Compare Text

''' <summary>
''' ACCESS terminals of the access system (psAccess).
''' </summary>
Public Class frmPSAccess
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "ACCESS terminály"
        TriedaOp = "CalriTro.PSAccessOp"
        TabulkaDB = "psAccess"
        KlucStlpec = "IDAccess"
        Stlpec("IDAccess", "Kód", 70)
        Stlpec("NazovAccess", "Názov", 160)
        Stlpec("IDMaster", "MASTER", 70)
        Stlpec("Access", "Adresa", 70)
        Stlpec("AccessPar1", "Parameter 1", 70)
        Stlpec("AccessPar2", "Parameter 2", 70)
        Stlpec("AccessPar3", "Parameter 3", 70)
        Stlpec("DoorOpeningTime", "Čas otvorenia", 80)
        Stlpec("PoznamkaAccess", "Poznámka", 2)
    End Sub

End Class
