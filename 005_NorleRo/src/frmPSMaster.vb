Option Compare Text

''' <summary>
''' MASTER control units of the access system (psMaster).
''' </summary>
Public Class frmPSMaster
    Inherits frmCiselnik

    Public Sub New()
        Me.Text = "MASTER jednotky"
        TriedaOp = "CalriTro.PSMasterOp"
        TabulkaDB = "psMaster"
        KlucStlpec = "IDMaster"
        Stlpec("IDMaster", "Kód", 80)
        Stlpec("NazovMaster", "Názov", 200)
        Stlpec("PoznamkaMaster", "Poznámka", 2)
    End Sub

End Class
