' Declares the state of a Windows Forms form: the controls it owns (a tab control with two tab
' page fields, an employee combo box, print and export buttons with their context menus, print,
' page setup and preview dialogs, a tooltip, image lists and many labels) and the private data it
' works with, such as DataTables, Boolean flags, mouse and grid position integers and fixed grid
' column indexes. Partial allows the class to be split across several declarations. Every control
' is declared WithEvents, so handler methods in the class can attach to its events through Handles
' clauses.
Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is Nothing until assigned; by Windows Forms convention it gathers non-visual components
    ''' so they can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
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
    Friend WithEvents gridDennyPrehlad As ControlLib.netBrowseDet
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblOsCislo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents lblKodOrg As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents mnuTlac As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' This is declared as an unqualified CAMenuItem, so it resolves to whatever CAMenuItem type is
    ''' imported or in scope in this project.
    ''' </summary>
    Friend WithEvents mnuTlacAkt As CAMenuItem
    Friend WithEvents MenuItem2 As CAMenuItem
    Friend WithEvents mnuTlacVsetci As CAMenuItem
    Friend WithEvents lblNadcasMinMesiacL As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblRozdielL As System.Windows.Forms.Label
    Friend WithEvents lblOdpracovaneL As System.Windows.Forms.Label
    Friend WithEvents lblFondL As System.Windows.Forms.Label
    Friend WithEvents lblSvPripL As System.Windows.Forms.Label
    Friend WithEvents lblNocnyPripL As System.Windows.Forms.Label
    Friend WithEvents lblPopolPripL As System.Windows.Forms.Label
    Friend WithEvents lblAbsenL As System.Windows.Forms.Label
    Friend WithEvents lblPpPripL As System.Windows.Forms.Label
    Friend WithEvents lblSvPpPripL As System.Windows.Forms.Label
    Friend WithEvents lblNadcasL As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdZam As System.Windows.Forms.Button
    Friend WithEvents lblNahradaL As System.Windows.Forms.Label
    Friend WithEvents mnuKPD As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEsc As CAMenuItem
    Friend WithEvents mnuKPDparam As CAMenuItem
    Friend WithEvents MenuItem7 As CAMenuItem
    Friend WithEvents mnuExpXLS As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuExpAkt As CAMenuItem
    Friend WithEvents MenuItem4 As CAMenuItem
    Friend WithEvents mnuExpVsetci As CAMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblROdpracovaneL As System.Windows.Forms.Label
    Friend WithEvents lblPracDniL As System.Windows.Forms.Label
    Friend WithEvents mnuKPKparam As CAMenuItem
    Friend WithEvents mnuTlacVyber As CAMenuItem
    Friend WithEvents MenuItem5 As CAMenuItem
    Friend WithEvents NetShadowLine3 As ControlLib.netShadowLine
    Friend WithEvents cmdIne As System.Windows.Forms.Button
    Friend WithEvents mnuIne As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' These three items are plain MenuItem rather than the CAMenuItem used in the other menus, so
    ''' nothing CAMenuItem adds applies to them.
    ''' </summary>
    Friend WithEvents mnuIneExportPAM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIneExportPAMAktZam As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Being Const, the value 4 is fixed at compile time and cannot be changed at run time.
    ''' </summary>
    Private Const mIndexStlpcaSumPrer As Integer = 4

    Private mZobrazenieNastavNadcasov As Boolean

    Private mDochZamA As CalriTro.DochZamOAOp
    Private mDochZamAx As CalriTro.DochZamOAx
    Private mCisUzavPrer As CalriTro.UzavPrerOp
    Private mCisUzav As CalriTro.UzavOp
    Private mSumarPripl As CalriTro.InePriplZamUzavOp
    Private mWhereZam As String
    Private mFormNameShow As String
    Private Const cSirkaStlPrer As Integer = 50

    Private WithEvents frmVyberZostavy As frmDochZamTlac
    ''' <summary>
    ''' At class level, Dim declares a private field. Both dates therefore hold Date.MinValue until
    ''' code assigns them.
    ''' </summary>
    Dim ObdobieOd As Date
    Dim ObdobieDo As Date
    ''' <summary>
    ''' These public fields can be set from outside the form and are Nothing until then, so code
    ''' reading them must allow for Nothing.
    ''' </summary>
    Public KodOrg As String
    Public KodSkup As String

    Private mCisDoba As CalriTro.DobaOp
    Private mTDoby As DataTable
    Private mTablePreruseniaA As DataTable
    Private mTableSumarUzav As DataTable
    Private mTableSumarUzavPrer As DataTable
    Private mTableDennyPrehlad As DataTable
    Private mTableSumPripl As DataTable
    Private mTableNadcasyNV As DataTable
    Private mTableNadcasyCerpanie As DataTable
    Private mTablePreTlac As DataTable
    ''' <summary>
    ''' These flags start as False.
    ''' </summary>
    Private mZobrazDoch As Boolean
    Private mZobrazeneOknoVolbyUzav As Boolean
    Private mExistujeUzav As Boolean

    ''' <summary>
    ''' The ArrayList is untyped, so items read back are Object and need a cast. The field is
    ''' Nothing until an instance is created.
    ''' </summary>
    Private mArrayZam As ArrayList
    Private mZamestnanec As CalriTro.Zamestnanec
    Private mUzav As CalriTro.Uzav
    ''' <summary>
    ''' The array is Nothing until assigned, so indexing or taking its Length before then throws.
    ''' </summary>
    Private mKodyPoldennePrer() As String
    ''' <summary>
    ''' In VB.NET one As clause applies to every name before it, so mMouseX and mMouseY are both
    ''' Integer and start at 0.
    ''' </summary>
    Private mMouseX, mMouseY As Integer
    Private mGDProw As Integer
    Private mGDPcol As Integer
    Private mMouseRightB As Boolean
    Private mTransNumber As Integer

    ''' <summary>
    ''' Nazov stlpca podklady, ktory sa zobrazuje v grid-e
    ''' </summary>
    ''' <remarks></remarks>
    Private mStlpecPreOdprac As String

    'Indexy stlpcov pouzivanych pri praci v sprave dochadzky
    Private Const cIndColSviatok As Integer = 2
    ''' <summary>
    ''' These indexes are fixed at compile time. If the grid's column order changes, every constant
    ''' must be updated to match, or reads and writes land in the wrong column.
    ''' </summary>
    Private Const cIndColDatum As Integer = 4
    Private Const cIndColDoba As Integer = 7

    Private Const cIndColPracKal As Integer = 5
    Private Const cIndColKor As Integer = 14
    Private Const cIndColOdpr As Integer = 15
    Private Const cIndColNeodpracSv As Integer = 18
    Private Const cIndColNadcas As Integer = 20
    Private Const cIndColPpPrip As Integer = 23
    Private Const cIndColNoPrip As Integer = 24
    Private Const cIndColOdprPp As Integer = 25
    Private Const cIndColOdprSv As Integer = 26
    Private Const cIndColOdprSvPp As Integer = 27
    Private Const cIndColMzZvPp As Integer = 28
    Private Const cIndColMzZvSv As Integer = 29
    Private Const cIndColPozn As Integer = 37

    ''' <summary>
    ''' Declared with Dim at class level, so it is private and Nothing until assigned.
    ''' </summary>
    Dim mColNadcas As ControlLib.CDataGridAColumn
End Class
