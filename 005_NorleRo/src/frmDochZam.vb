' Declares the fields of a Windows Forms form, one part of the partial class frmDochZam: the
' controls, the shared data, and the constants that the form's code uses. The controls are
' declared WithEvents, so their event handlers can sit in any part of the class. Public fields
' give outside code a way to pass in values such as the employee, the organisational unit, the
' groups and the ObdobieOd/ObdobieDo dates. Several private DataTable fields and fixed
' column-index constants are shared by every method of the class, so those methods work on the
' same tables and grid positions.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports CalriTro
Imports ControlLib
Imports CalriTro.CGlobalLibrary
Imports ControlLib.GlobalLibrary
Imports NorleRo.frmData
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The container the Windows Forms designer pattern uses for non-visual components. Here those
    ''' are the ImageLists, the ToolTip, the context menus and the print dialogs.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class attach to a control's events with
    ''' a Handles clause. If a different instance is assigned to the field, those handlers move to
    ''' the new object.
    ''' </summary>
    Friend WithEvents imlVyhodnotenie As System.Windows.Forms.ImageList
    Friend WithEvents tabDoch As System.Windows.Forms.TabControl
    Friend WithEvents tabDennyPrehlad As System.Windows.Forms.TabPage
    Friend WithEvents tabVyhodnot As System.Windows.Forms.TabPage
    Friend WithEvents cboZam As ControlLib.CAComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblOd As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents imlIne As System.Windows.Forms.ImageList
    Friend WithEvents gridSumarPrer As ControlLib.netBrowseDet
    Friend WithEvents gridDennyPrehlad As ControlLib.netBrowseDet
    Friend WithEvents cmdPrerus As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdUzavDoch As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblFond As System.Windows.Forms.Label
    Friend WithEvents lblOdpracovane As System.Windows.Forms.Label
    Friend WithEvents lblPopolPrip As System.Windows.Forms.Label
    Friend WithEvents mnuUzav As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' MenuItem3 and the other CAMenuItem fields are declared as ControlLib's CAMenuItem, while
    ''' mnuUzavAkt and the others are plain MenuItem. Code that casts menu items has to allow for
    ''' both types.
    ''' </summary>
    Friend WithEvents MenuItem3 As CAMenuItem
    Friend WithEvents mnuTlac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTlacAkt As CAMenuItem
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuTlacVsetci As CAMenuItem
    Friend WithEvents lblNadcasMinMesiac As System.Windows.Forms.Label
    Friend WithEvents lblNadcasMinMesiacL As System.Windows.Forms.Label
    Friend WithEvents lblAbsen As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintDocument1 raises the PrintPage event that draws the output. PrintDialog1,
    ''' PageSetupDialog1 and PrintPreviewDialog1 only work on a document once their Document
    ''' property is set to it.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblRozdiel As System.Windows.Forms.Label
    Friend WithEvents lblRozdielL As System.Windows.Forms.Label
    Friend WithEvents lblOdpracovaneL As System.Windows.Forms.Label
    Friend WithEvents lblFondL As System.Windows.Forms.Label
    Friend WithEvents lblSvPrip As System.Windows.Forms.Label
    Friend WithEvents lblSvPripL As System.Windows.Forms.Label
    Friend WithEvents lblNocnyPrip As System.Windows.Forms.Label
    Friend WithEvents lblNocnyPripL As System.Windows.Forms.Label
    Friend WithEvents lblPopolPripL As System.Windows.Forms.Label
    Friend WithEvents lblAbsenL As System.Windows.Forms.Label
    Friend WithEvents lblPpPrip As System.Windows.Forms.Label
    Friend WithEvents lblPpPripL As System.Windows.Forms.Label
    Friend WithEvents lblSvPpPrip As System.Windows.Forms.Label
    Friend WithEvents lblSvPpPripL As System.Windows.Forms.Label
    Friend WithEvents lblNadcas As System.Windows.Forms.Label
    Friend WithEvents lblNadcasL As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents chkNadcas As CheckBox
    Friend WithEvents cmdChyby As ControlLib.CABlikButton
    Friend WithEvents tabSumarCD As TabPage
    Friend WithEvents gridSumarCD As netBrowseDet
    Friend WithEvents mnuPrikazNadcas As MenuItem
    Friend WithEvents MenuItem1 As MenuItem
    Friend WithEvents lblNadcasSvPp2 As Label
    Friend WithEvents lblSvPpPripAleboL As Label
    Friend WithEvents lblNadcasAktMesiac As Label
    Friend WithEvents lblNadcasAktMesiacL As Label
    Friend WithEvents NetShadowLine7 As netShadowLine
    Friend WithEvents lblNadcasNV As Label
    Friend WithEvents mnuUzavAkt As MenuItem
    Friend WithEvents mnuUzavVsetci As MenuItem
    Friend WithEvents MenuItem10 As MenuItem
    Friend WithEvents mnuIneExporZostDov As MenuItem
    Friend WithEvents mnuPrikazNadcasTlac As MenuItem
    Friend WithEvents mnuPrikazNadcasPrehlad As MenuItem
    Friend WithEvents mnuPrikazNadcasNovy As MenuItem
    Friend WithEvents MenuItem12 As MenuItem
    Friend WithEvents MenuItem13 As MenuItem
    Friend WithEvents lblStravListkyL As Label
    Friend WithEvents lblStravListky As Label
    Friend WithEvents lblNadcasKladny As Label
    Friend WithEvents lblNadcasZaporny As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblMenoZam2 As Label
    Friend WithEvents cmdOfflineRefresh As Button
    Friend WithEvents lblMzSo As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblMzNe As Label
    Friend WithEvents lblMZNeL As Label
    Friend WithEvents lblMZSoL As Label
    Friend WithEvents tabSumPriplatky As TabPage
    Friend WithEvents gridSumarnePriplatky As netBrowseDet
    Friend WithEvents cmdAdd As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents eHodnCas As netTimeBoxWC
    Friend WithEvents lblSkr As Label
    Friend WithEvents eHodnText As netEditBox
    Friend WithEvents ePozn As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdDel As Button
    Friend WithEvents lblNadcasNoPriplL As Label
    Friend WithEvents cmdHodnotenie As Button
    Friend WithEvents cmdPriplatky As Button
    Friend WithEvents tabZak2 As TabPage
    Friend WithEvents gridZak2 As netBrowseDet
    Friend WithEvents tabTelepraca As TabPage
    Friend WithEvents gridTelepraca As netBrowseDet
    Friend WithEvents cmdExcelCdPd As Button

    ''' <summary>
    ''' A compile-time constant, so every use sees the same value, 20. Changing it means rebuilding
    ''' rather than changing a setting.
    ''' </summary>
    Private Const cInterval As Integer = 20
    Private mPamat As String
    Private mStartCas As Integer
    Private frmInfoPanelTmr As frmInfoPanelTimer
    Private mZobrazenieNastavNadcasov As Boolean
    Private mWhereZam As String
    Private mFormNameShow As String
    ''' <summary>
    ''' Fixed at 50 when compiled, so any layout built from it does not adjust at run time.
    ''' </summary>
    Private Const cSirkaStlPrer As Integer = 50
    ''' <summary>
    ''' A string of ten spaces, not an empty string. Code that compares against it must keep the
    ''' exact length, and trimming or padding elsewhere would break an equality test.
    ''' </summary>
    Private Const cVytvUzavDoch As String = "          "

    ''' <summary>
    ''' These are plain public fields rather than properties, so an assignment takes effect at once
    ''' without any check or change event. In particular, nothing here stops ObdobieDo from being
    ''' set earlier than ObdobieOd.
    ''' </summary>
    Public CasSpracovania As DateTime
    Public CisloKartyInfoPanel As String
    Public OwnerPrePriebeh As Object
    Public SpracovaniePodla As CalriTro.CGlobalLibrary.eSpracovaniePodla
    Public OrgUtvar As String
    ''' <summary>
    ''' ZoznamOrg and ZoznamSkup are untyped ArrayLists. Each item comes back as Object, so reading
    ''' one needs a cast, and an item of the wrong type only fails at run time.
    ''' </summary>
    Public ZoznamOrg As ArrayList
    Public ZoznamSkup As ArrayList
    Public Zam As String
    Public LenVeduci As Boolean
    Public KodSkup As String
    Public KodPracCinn As String
    Public ObdobieOd As DateTime
    Public ObdobieDo As DateTime

    ''' <summary>
    ''' The DataTables are held at class level so the rows a method fills stay available to later
    ''' event handlers, such as those for printing or exporting. Each one is Nothing until something
    ''' assigns it.
    ''' </summary>
    Private mTDoby As DataTable
    Private mTPrerusenia As DataTable
    Private mAktualnyCas As DateTime
    ''' <summary>
    ''' The memTKorekcia tables are kept apart from the m-prefixed tables. Their state has to be
    ''' managed separately from the summary tables that follow.
    ''' </summary>
    Private memTKorekciaOdpr As DataTable
    Private memTKorekciaPrer As DataTable
    Private memTKorekciaPripl As DataTable
    Private mTableSumarDoch As DataTable
    Private mTableSumarPrer As DataTable
    Private mTableSumarPrerUzav As DataTable
    Private mTableDennyPrehlad As DataTable
    Private mTableSumarCD As DataTable
    Private mTableZoznamCD As DataTable
    Private mTableProtokol As DataTable
    Private mTableTyzdDoch As DataTable
    Private mTableNadcasNV As DataTable
    Private mTableSumarPripl As DataTable
    Private mTableSumHZM As DataTable
    Private mTableSumZak2 As DataTable
    Private mTableTelepraca As DataTable
    Private mTableChyby As DataTable
    Private mTableZoznamKorekcii As DataTable
    Private mTableRozpisNeod As DataTable
    Private mTableIntervalNadcas As DataTable
    Private mTablePreTlac As DataTable
    Private mZobrazDoch As Boolean
    Private mZobrazeneOknoVolbyUzav As Boolean
    ''' <summary>
    ''' Another untyped ArrayList, so its elements need casting when read.
    ''' </summary>
    Private aZam As ArrayList
    Private mZamestnanec As CalriTro.Zamestnanec
    ''' <summary>
    ''' An array field is Nothing until assigned. Code that loops over it or reads its Length must
    ''' first check that it exists.
    ''' </summary>
    Private mKodyPoldennePrer As String()
    Private mInePriplZam As CalriTro.InePriplZamOp
    ''' <summary>
    ''' These are held at class level so values captured in one mouse or grid event can still be
    ''' read in a later one. The integers start at 0 and the Boolean at False.
    ''' </summary>
    Private mMouseX As Integer
    Private mMouseY As Integer
    Private mGDProw As Integer
    Private mGDPcol As Integer
    Private mMouseRightB As Boolean
    ''' <summary>
    ''' Integer fields default to 0, so a 0 here cannot be told apart from a value that was never
    ''' set.
    ''' </summary>
    Private mTransNumber As Integer
    Private mStlpecPreOdprac As String

    ''' <summary>
    ''' Each of these constants fixes the position of one column. They are not contiguous (2, 4, 5,
    ''' 7, 8, then 14 and up to 54), and the order they are declared in does not matter. Because
    ''' they are set at compile time, inserting or removing a column before a given position leaves
    ''' that constant pointing one column off. For example, a new column placed at position 10 would
    ''' make cIndColKor (14) read the column that used to be at 13.
    ''' </summary>
    Private Const cIndColSviatok As Integer = 2
    Private Const cIndColDatum As Integer = 4
    Private Const cIndColDoba As Integer = 7
    Private Const cIndColPracKal As Integer = 5
    Private Const cIndColFond As Integer = 8
    Private Const cIndColKor As Integer = 14
    Private Const cIndColOdpr As Integer = 15
    Private Const cIndColNeodpracSv As Integer = 18
    Private Const cIndColNadcas As Integer = 21
    Private Const cIndColPpPrip As Integer = 24
    Private Const cIndColNoPrip As Integer = 25
    Private Const cIndColOdprPp As Integer = 26
    Private Const cIndColOdprSv As Integer = 27
    Private Const cIndColOdprSvPp As Integer = 28
    Private Const cIndColMzZvPp As Integer = 29
    Private Const cIndColMzZvSo As Integer = 30
    Private Const cIndColMzZvNe As Integer = 31
    Private Const cIndColMzZvSv As Integer = 32
    Private Const cIndColOdprCezSv As Integer = 42
    Private Const cIndColPozn As Integer = 43
    Private Const cIndColHS As Integer = 45
    Private Const cIndColNeod As Integer = 48
    Private Const cIndColChybaText As Integer = 49
    Private Const cIndColPripocitaneKOdpr As Integer = 53
    Private Const cIndColStrListky As Integer = 54

    ''' <summary>
    ''' Holding references to particular grid columns lets the code reach them directly instead of
    ''' by index. These fields stay Nothing until they are assigned.
    ''' </summary>
    Private mColNadcas As ControlLib.CDataGridAColumn
    Private mColNadcasPrikaz1 As ControlLib.CDataGridAColumn
    Private mColNadcasPrikaz2 As ControlLib.CDataGridAColumn
    Private mColNadcasPrikaz3 As ControlLib.CDataGridAColumn
    Private mColUplatTol As ControlLib.CDataGridAColumn
End Class
