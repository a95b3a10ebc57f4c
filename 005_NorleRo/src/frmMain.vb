' Declares the fields of the main form frmMain: a classic MainMenu whose items are mostly
' NorleRo.CAMenuItem objects alongside some plain MenuItem ones, a ToolBar with ToolBarButtons and
' an ImageList, a ToolTip, a StatusBar with three StatusBarPanel fields, a ContextMenu and a
' Label. Every control field is Friend WithEvents. Any Handles clause on frmMain can therefore
' bind a method to that control's events, and assigning a new object to such a field moves those
' bindings to the new instance. The class inherits Form and is Partial, so these fields belong to
' the same frmMain type as any other Partial declaration of it. Three private fields at the end
' hold mouse coordinates and a Boolean flag, and they start at zero and False until assigned.
Imports CalriTro.Main
Imports ControlLib
Imports System.DirectoryServices.Protocols

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The legacy MainMenu appears only when assigned to the form's Menu property. The item fields
    ''' below show up only after being added to its MenuItems collection or to a parent item's
    ''' collection.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' Most menu fields are typed NorleRo.CAMenuItem. Code can reach that type's own members
    ''' directly through these fields. Fields declared as plain System.Windows.Forms.MenuItem
    ''' further down expose only MenuItem members unless cast.
    ''' </summary>
    Friend WithEvents mnuZamestnanci As NorleRo.CAMenuItem
    Friend WithEvents MenuItem3 As NorleRo.CAMenuItem
    Friend WithEvents mnuSnimace As NorleRo.CAMenuItem
    Friend WithEvents MenuItem2 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem4 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem7 As NorleRo.CAMenuItem
    Friend WithEvents frmSkupiny As NorleRo.CAMenuItem
    Friend WithEvents MenuItem8 As NorleRo.CAMenuItem
    Friend WithEvents mnuNeplatneKarty As NorleRo.CAMenuItem
    Friend WithEvents mnuDoby As NorleRo.CAMenuItem
    Friend WithEvents mnuSviatky As NorleRo.CAMenuItem
    Friend WithEvents MenuItem16 As NorleRo.CAMenuItem
    Friend WithEvents mnuSC As NorleRo.CAMenuItem
    Friend WithEvents mnuOrgStrukt As NorleRo.CAMenuItem
    Friend WithEvents mnuWizStart As NorleRo.CAMenuItem
    Friend WithEvents mnuNeopravnenyVstup As NorleRo.CAMenuItem
    Friend WithEvents MenuItem17 As NorleRo.CAMenuItem
    Friend WithEvents mnuPritomnost As NorleRo.CAMenuItem
    Friend WithEvents mnuPrerusenia As NorleRo.CAMenuItem
    Friend WithEvents mnuAbsencie As NorleRo.CAMenuItem
    Friend WithEvents MenuItem10 As NorleRo.CAMenuItem
    ''' <summary>
    ''' A legacy ToolBar raises one ButtonClick event for all its buttons, so a handler tells them
    ''' apart by comparing e.Button with these ToolBarButton fields. That comparison holds only
    ''' while each field refers to the same instance that sits in ToolBar1.Buttons.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnDennaPritomnost As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A toolbar button picks its picture by ImageIndex into the ImageList assigned to the ToolBar.
    ''' Reordering or removing images therefore shifts which icon each button shows.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEmulator As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuEmulator As NorleRo.CAMenuItem
    Friend WithEvents mnuZadavaniePrerus As NorleRo.CAMenuItem
    Friend WithEvents mnuKalendare As NorleRo.CAMenuItem
    Friend WithEvents mnuKalGen As NorleRo.CAMenuItem
    Friend WithEvents mnuJazykSK As NorleRo.CAMenuItem
    Friend WithEvents mnuJazyk As NorleRo.CAMenuItem
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnKalendare As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnZamest As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBarButton shows its own ToolTipText when the toolbar's ShowToolTips is on. A separate
    ''' ToolTip component only affects controls registered with it through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTipTB As System.Windows.Forms.ToolTip
    Friend WithEvents btnPracDoby As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuChybneVstupy As NorleRo.CAMenuItem
    Friend WithEvents mnuPlatneKarty As NorleRo.CAMenuItem
    Friend WithEvents mnuAbout As NorleRo.CAMenuItem
    Friend WithEvents mnuDochZam As NorleRo.CAMenuItem
    Friend WithEvents btnDochZam As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuZmenaHesla As NorleRo.CAMenuItem
    Friend WithEvents mnuNastavenia As NorleRo.CAMenuItem
    Friend WithEvents mnuEvidencia As NorleRo.CAMenuItem
    Friend WithEvents mnuDochadzka As NorleRo.CAMenuItem
    Friend WithEvents mnuCelodenne As NorleRo.CAMenuItem
    Friend WithEvents btnPrerusZam As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuKorekcieOdpr As NorleRo.CAMenuItem
    Friend WithEvents mnuKorekciePrerus As NorleRo.CAMenuItem
    Friend WithEvents mnuInfo As NorleRo.CAMenuItem
    Friend WithEvents btnUzavierka As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuUzavierka As NorleRo.CAMenuItem
    ''' <summary>
    ''' A StatusBar displays its panels only while ShowPanels is True. Otherwise it shows just its
    ''' own Text, and anything written to the panel fields stays hidden.
    ''' </summary>
    Friend WithEvents stbMain As System.Windows.Forms.StatusBar
    Friend WithEvents PanelVl As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuKorekDoby As NorleRo.CAMenuItem
    Friend WithEvents btnSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem6 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem9 As NorleRo.CAMenuItem
    Friend WithEvents mnuPomocObsah As NorleRo.CAMenuItem
    Friend WithEvents mnuSpracNadcas As NorleRo.CAMenuItem
    Friend WithEvents mnuAutCelodenne As NorleRo.CAMenuItem
    Friend WithEvents mnuZaltaZo As NorleRo.CAMenuItem
    Friend WithEvents mnuTransREP As NorleRo.CAMenuItem
    Friend WithEvents mnuTransSALDO As NorleRo.CAMenuItem
    Friend WithEvents mnuTransDT As NorleRo.CAMenuItem
    Friend WithEvents mnuSaldo As NorleRo.CAMenuItem
    Friend WithEvents mnuServisPovolitArg As NorleRo.CAMenuItem
    Friend WithEvents mnuServisPovolitArgPovolene As NorleRo.CAMenuItem
    Friend WithEvents mnuServisPovolitArgZakazane As NorleRo.CAMenuItem
    Friend WithEvents MenuItem5 As NorleRo.CAMenuItem
    Friend WithEvents mnuKorZLcas As NorleRo.CAMenuItem
    Friend WithEvents btnCdPd As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuJazykCZ As NorleRo.CAMenuItem
    Friend WithEvents mnuJazykNE As NorleRo.CAMenuItem
    Friend WithEvents mnuTransEXT As NorleRo.CAMenuItem
    Friend WithEvents MenuItem11 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem12 As NorleRo.CAMenuItem
    Friend WithEvents mnuTranZobrazenie As NorleRo.CAMenuItem
    Friend WithEvents mnuMzdoveFormy As NorleRo.CAMenuItem
    Friend WithEvents mnuZaloha As NorleRo.CAMenuItem
    Friend WithEvents MenuItem13 As NorleRo.CAMenuItem
    Friend WithEvents mnuTransPrerusDat As NorleRo.CAMenuItem
    Friend WithEvents mnuTransSaldoDat As NorleRo.CAMenuItem
    Friend WithEvents mnuTransPRERUS As NorleRo.CAMenuItem
    Friend WithEvents btnPlanCD As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuPlanCD As NorleRo.CAMenuItem
    Friend WithEvents MenuItem14 As NorleRo.CAMenuItem
    Friend WithEvents mnuHromOdprac As NorleRo.CAMenuItem
    Friend WithEvents mnuSamsSep As NorleRo.CAMenuItem
    Friend WithEvents mnuSams As NorleRo.CAMenuItem
    Friend WithEvents mnuSamsStav As NorleRo.CAMenuItem
    Friend WithEvents mnuSamsPrer As NorleRo.CAMenuItem
    Friend WithEvents MenuItem15 As NorleRo.CAMenuItem
    Friend WithEvents mnuUzavierkaPrehlad As NorleRo.CAMenuItem
    Friend WithEvents mnuUzavierkaDetail As NorleRo.CAMenuItem
    Friend WithEvents mnuUzavierkaKontr As NorleRo.CAMenuItem
    ''' <summary>
    ''' A ContextMenu appears only when attached to a control's ContextMenu property or opened with
    ''' Show at a control and point. Its items raise Click the same way main-menu items do.
    ''' </summary>
    Friend WithEvents mnuUzav As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPopUzavPrehlad As NorleRo.CAMenuItem
    Friend WithEvents mnuPopUzavDetail As NorleRo.CAMenuItem
    Friend WithEvents mnuPopUzavKontr As NorleRo.CAMenuItem
    Friend WithEvents mnuPoznamky As NorleRo.CAMenuItem
    Friend WithEvents MenuItem18 As NorleRo.CAMenuItem
    Friend WithEvents MenuItem19 As NorleRo.CAMenuItem
    Friend WithEvents mnuImportUzavDni As NorleRo.CAMenuItem
    Friend WithEvents mnuPopUzavExport As NorleRo.CAMenuItem
    Friend WithEvents mnuPopUzavExport1 As NorleRo.CAMenuItem
    Friend WithEvents mnuPreruseniaA As NorleRo.CAMenuItem
    Friend WithEvents mnuDruhyNadcasov As NorleRo.CAMenuItem
    Friend WithEvents MenuItem21 As NorleRo.CAMenuItem
    Friend WithEvents mnuNastavVerziu As NorleRo.CAMenuItem
    Friend WithEvents mnuPracoviska As NorleRo.CAMenuItem
    Friend WithEvents mnuCinnosti As NorleRo.CAMenuItem
    Friend WithEvents MenuItem22 As NorleRo.CAMenuItem
    Friend WithEvents mnuDochPracAprCinn As NorleRo.CAMenuItem
    Friend WithEvents mnuJazykAN As NorleRo.CAMenuItem
    Friend WithEvents mnuPS As NorleRo.CAMenuItem
    Friend WithEvents mnuPSMaster As NorleRo.CAMenuItem
    Friend WithEvents mnuPSAccess As NorleRo.CAMenuItem
    Friend WithEvents MenuItem24 As NorleRo.CAMenuItem
    Friend WithEvents mnuPSPreddef As NorleRo.CAMenuItem
    Friend WithEvents mnuHospodStred As NorleRo.CAMenuItem
    Friend WithEvents mnuHS As NorleRo.CAMenuItem
    Friend WithEvents mnuMzdy As NorleRo.CAMenuItem
    Friend WithEvents mnuZakazky As NorleRo.CAMenuItem
    Friend WithEvents mnuDochHZM As NorleRo.CAMenuItem
    Friend WithEvents mnuPR As NorleRo.CAMenuItem
    Friend WithEvents mnuPSZamPreddef As NorleRo.CAMenuItem
    Friend WithEvents MenuItem25 As NorleRo.CAMenuItem
    Friend WithEvents mnuPSTypyZaz As NorleRo.CAMenuItem
    Friend WithEvents MenuItem26 As NorleRo.CAMenuItem
    Friend WithEvents mnuPSZaznamy As NorleRo.CAMenuItem
    Friend WithEvents mnuPlanCDSchval As NorleRo.CAMenuItem
    Friend WithEvents mnuImportUzavNadcasPrenos As NorleRo.CAMenuItem
    ''' <summary>
    ''' From here the declarations mix CAMenuItem and plain MenuItem. A field's declared type
    ''' decides which members handlers can use without a cast, so changing it can break code that
    ''' relies on CAMenuItem members.
    ''' </summary>
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuElZiadosti As NorleRo.CAMenuItem
    Friend WithEvents mnuSchvalElZiadosti As NorleRo.CAMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPSAutomody As NorleRo.CAMenuItem
    Friend WithEvents mnuPSCasPasma As NorleRo.CAMenuItem
    Friend WithEvents mnuPrenosKariet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPopUzavExport2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHSZ As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHSZVstupy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHSZVyhodnotenie As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHSZFormaty As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents btnHSZ2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuDochPrikazNadcas As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSDruh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSJedalnyListok As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSObjStravy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSPrehladObj As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSNastavenia As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOSAlergeny As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZamZarad1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZamZarad2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZamKateg1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Left-to-right position in the status bar follows the order of panels in stbMain.Panels, not
    ''' the order of these field declarations.
    ''' </summary>
    Friend WithEvents PanelUser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuDBUsers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSumPriplatky As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidIndPripl As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportTrvaniaPreruseni As NorleRo.CAMenuItem
    Friend WithEvents mnuPolEvidZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidKarta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZalEvidZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTabEvidZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSkuEvidZam As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHodnotenieZam As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidZamImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidZamImport_POL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidZamImport_TAB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEvidIndPriplHromad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPSHIKc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPSHIK As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHIKNastavenie As System.Windows.Forms.MenuItem
    Friend WithEvents mnuElZiadostiPrehlad As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' lblNazovDB is a Label placed on the form. As a Friend field, other code in the same assembly
    ''' can read or set it, for example by assigning its Text.
    ''' </summary>
    Friend WithEvents lblNazovDB As System.Windows.Forms.Label

    ' Mouse coordinates
    Private mMouseX As Integer
    ''' <summary>
    ''' mMouseY pairs with mMouseX under the comment above. Both are plain Integers that start at
    ''' zero and carry whatever coordinate space the assigning code uses, so they mean something
    ''' only after being set.
    ''' </summary>
    Private mMouseY As Integer
    ''' <summary>
    ''' mPainPrvyKrat starts as False, as every Boolean field does, until code assigns it.
    ''' </summary>
    Private mPainPrvyKrat As Boolean

End Class
