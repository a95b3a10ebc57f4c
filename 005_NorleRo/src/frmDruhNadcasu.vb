''' <summary>
''' Overtime types for the payroll (PAM) export: the list of frmMzdoveFormy over the dsParam rows
''' "PamNF&lt;code&gt;". Also the picker of frmZamestnanci and frmZamestnanciOprava.
''' </summary>
Public Class frmDruhNadcasu
    Inherits frmMzdoveFormy

    Public Sub New()
        MyBase.New()
        mPrefix = "PamNF"
        Me.Name = "frmDruhNadcasu"
        Me.Text = "Druhy nadčasov"
    End Sub

End Class
