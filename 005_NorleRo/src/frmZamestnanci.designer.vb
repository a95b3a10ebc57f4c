Partial Class frmZamestnanci
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents netBrowseDetail1 As ControlLib.netBrowseDet
    Friend WithEvents tabUdaje As System.Windows.Forms.TabControl

    Friend WithEvents tabZU As System.Windows.Forms.TabPage
    Friend WithEvents tabPU As System.Windows.Forms.TabPage
    Friend WithEvents eMeno As ControlLib.netEditBox
    Friend WithEvents ePriezvisko As ControlLib.netEditBox
    Friend WithEvents imgList1 As System.Windows.Forms.ImageList

    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents eFunkcia As ControlLib.netEditBox
    Friend WithEvents eTitul_Z As ControlLib.netEditBox
    Friend WithEvents eTitul_P As ControlLib.netEditBox

    Friend WithEvents lblOC As System.Windows.Forms.Label
    Friend WithEvents lblMeno As System.Windows.Forms.Label
    Friend WithEvents lblPriezvisko As System.Windows.Forms.Label
    Friend WithEvents lblPoznamka As System.Windows.Forms.Label
    Friend WithEvents ePoznamkaZam As ControlLib.netEditBox
    Friend WithEvents eEmail As ControlLib.netEditBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents eTelefon As ControlLib.netEditBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents eFax As ControlLib.netEditBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents eZaradenie As ControlLib.netEditBox
    Friend WithEvents tabDoch As System.Windows.Forms.TabPage
    Friend WithEvents eDatNastup As ControlLib.netDateBox
    Friend WithEvents eDatVystup As ControlLib.netDateBox
    Friend WithEvents eLogin As ControlLib.netEditBox
    Friend WithEvents eHeslo1 As ControlLib.netEditBox
    Friend WithEvents eHeslo2 As ControlLib.netEditBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents opVed As ControlLib.CARadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents eKodSkup As ControlLib.netEditBox
    Friend WithEvents eTolerancia As ControlLib.netEditBox
    Friend WithEvents eKodOrg As ControlLib.netEditBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tabKont As System.Windows.Forms.TabPage
    Friend WithEvents opZam As ControlLib.CARadioButton
    Friend WithEvents eCisloKartyZam As ControlLib.netEditBox
    Friend WithEvents chkSledNadcas As ControlLib.netCheckBox
    Friend WithEvents eOsCislo As ControlLib.netEditBox
    Friend WithEvents opSpravca As ControlLib.CARadioButton
End Class
