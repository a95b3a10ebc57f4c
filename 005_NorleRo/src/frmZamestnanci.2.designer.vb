Partial Class frmZamestnanci
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    Friend WithEvents chkAktivnyAN As ControlLib.netCheckBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents MenuItem5 As CAMenuItem
    Friend WithEvents mnuExpExcel As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents mnuNovyKopiou As CAMenuItem
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents tabKal As System.Windows.Forms.TabPage
    Friend WithEvents gridZamKal As ControlLib.netBrowseDet
    Friend WithEvents gridDobyKal As ControlLib.netBrowseDet
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuHZsel As CAMenuItem
    Friend WithEvents mnuHZselAll As CAMenuItem
    Friend WithEvents mnuHZunselAll As CAMenuItem
    Friend WithEvents lblDatNastup As System.Windows.Forms.Label
    Friend WithEvents lblTolerancia As System.Windows.Forms.Label
    Friend WithEvents img3216 As System.Windows.Forms.ImageList
    Friend WithEvents img2216 As System.Windows.Forms.ImageList
    Friend WithEvents grPristPrava As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents mnuExportPlatnych As CAMenuItem
    Friend WithEvents MenuItem3 As CAMenuItem
    Friend WithEvents lblDatVystup As System.Windows.Forms.Label
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents mnuHrOpravy As CAMenuItem
    Friend WithEvents mnuImport As CAMenuItem
    Friend WithEvents mnuPridajLogin As CAMenuItem
    Friend WithEvents mnuGenCisloKariet As CAMenuItem
    Friend WithEvents mnuZmenaOsCisla As CAMenuItem
    Friend WithEvents eVyhodnotTerm As ControlLib.netEditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents eHladaj As System.Windows.Forms.TextBox
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents mnuUnifinger As CAMenuItem
    Friend WithEvents mnuMozSep2 As CAMenuItem
    Friend WithEvents mnuUFexport As CAMenuItem
    Friend WithEvents mnuUFimport As CAMenuItem
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents mnuHIne As CAMenuItem
    Friend WithEvents mnuHOdstrMedzier As CAMenuItem
    Friend WithEvents chkVsetci As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ePocet As System.Windows.Forms.TextBox
    Friend WithEvents mnuVyradenie As CAMenuItem
    Friend WithEvents opVedenie As ControlLib.CARadioButton
    Friend WithEvents opVedenieOpr As ControlLib.CARadioButton
    Friend WithEvents mnuExpZoznam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExpPreImport As System.Windows.Forms.MenuItem
    Friend WithEvents eMzForma As ControlLib.netEditBox
    Friend WithEvents lblMzForma As System.Windows.Forms.Label
    Friend WithEvents cboNadcasExportPAM As ControlLib.CAComboBox
#End Region

End Class
