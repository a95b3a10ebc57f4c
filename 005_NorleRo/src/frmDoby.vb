' Declares the controls and working state of a Windows Forms window built from edit boxes, time
' boxes, check boxes, radio buttons, browse grids and tab pages, plus the tables, operation
' objects and transaction fields its logic shares. The constructor creates and places the controls
' through InitializeComponent, and Dispose releases the designer's component container before
' handing off to the base form. Field initializers run before the constructor body, so the
' connection reference and the restriction objects already exist when the controls are built.
Imports System.DirectoryServices.Protocols
Imports System.Web.UI.WebControls
Imports CalriTro
Imports System.Windows.Forms
Imports SelvelioCalc
Imports CalriTro.DataConsts

Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that event handlers in this partial class can attach
    ''' with Handles clauses, and those handlers are rewired whenever InitializeComponent assigns a
    ''' new instance to the field.
    ''' </summary>
    Friend WithEvents eKodDoba As ControlLib.netEditBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As CAMenuItem
    Friend WithEvents mnuObnovit As CAMenuItem
    Friend WithEvents ePauzaPrerus As ControlLib.netEditBox
    Friend WithEvents lblPauzaPrerus As System.Windows.Forms.Label
    Friend WithEvents ePauzaDo As ControlLib.netTimeBox
    Friend WithEvents lblPauzaOd As System.Windows.Forms.Label
    Friend WithEvents lblPauzaDo As System.Windows.Forms.Label
    Friend WithEvents ePauzaDlzka As ControlLib.netTimeBox
    Friend WithEvents lblPauzaDlzka As System.Windows.Forms.Label
    Friend WithEvents ePauzaOd As ControlLib.netTimeBox
    Friend WithEvents lblPauza As System.Windows.Forms.Label
    Friend WithEvents TabZaklUdaje As System.Windows.Forms.TabPage
    Friend WithEvents TabPripl As System.Windows.Forms.TabPage
    Friend WithEvents TabObmedzenia As System.Windows.Forms.TabPage
    Friend WithEvents TabPauza As System.Windows.Forms.TabPage
    Friend WithEvents grPripPp As System.Windows.Forms.GroupBox
    Friend WithEvents grPripNo As System.Windows.Forms.GroupBox
    Friend WithEvents lblPripPpDo As System.Windows.Forms.Label
    Friend WithEvents lblPripPpOd As System.Windows.Forms.Label
    Friend WithEvents lblPripNoDo As System.Windows.Forms.Label
    Friend WithEvents lblPripNoOd As System.Windows.Forms.Label
    Friend WithEvents mnuUdaje As CAMenuItem
    Friend WithEvents mnuMoznosti As CAMenuItem
    Friend WithEvents opNeobmedzena As ControlLib.CARadioButton
    Friend WithEvents grNadcas As System.Windows.Forms.GroupBox
    Friend WithEvents lbl2denNocnejP As System.Windows.Forms.Label
    Friend WithEvents lbl2denNocnejM As System.Windows.Forms.Label
    Friend WithEvents lblnadcasInt As System.Windows.Forms.Label
    Friend WithEvents eNadcasOrez As ControlLib.netTimeBox
    Friend WithEvents lblnadcasIntDo As System.Windows.Forms.Label
    Friend WithEvents lblnadcasIntOd As System.Windows.Forms.Label
    Friend WithEvents lbl2denNocnejNadcas As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As CAMenuItem
    Friend WithEvents mnuZmenaKodu As CAMenuItem
    Friend WithEvents lblFiktZac As System.Windows.Forms.Label
    Friend WithEvents gridPauzy As ControlLib.netBrowseDet
    Friend WithEvents lblPauzaDalsie As System.Windows.Forms.Label
    Friend WithEvents eKodSAP As ControlLib.netEditBox
    Friend WithEvents lblKodSAP As System.Windows.Forms.Label
    Friend WithEvents mnuImportSAP As System.Windows.Forms.MenuItem
    Friend WithEvents TabPriplIne As System.Windows.Forms.TabPage
    Friend WithEvents gridInePripl As ControlLib.netBrowseDet
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grNadcasInterval As System.Windows.Forms.GroupBox
    Friend WithEvents eNadcasInt1Do As ControlLib.netTimeBox
    Friend WithEvents eNadcasInt1Od As ControlLib.netTimeBox
    Friend WithEvents eNadcasInt2Do As ControlLib.netTimeBox
    Friend WithEvents eNadcasInt2Od As ControlLib.netTimeBox
    Friend WithEvents chkNadcasIntZaporny As ControlLib.netCheckBox
    Friend WithEvents TabIne As System.Windows.Forms.TabPage
    Friend WithEvents eNeplatKon As ControlLib.netEditBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents eNeplatZac As ControlLib.netEditBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents eTolerancia As ControlLib.netEditBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkNadcasOdprLenInt As ControlLib.netCheckBox

#Region "Private Constants"
    ''' <summary>
    ''' The two grid identifiers are distinct integers (1 and 2), so code that receives one can tell
    ''' the main grid from the restrictions grid.
    ''' </summary>
    Private Const cGridMain As Integer = 1
    Private Const cGridObmedz As Integer = 2

#End Region

#Region "Public Type Definitions"

    ''' <summary>
    ''' ModFormulara holds a browse/detail mode, and VybranyObjekt and WhereString are public so
    ''' another form can read or set them directly.
    ''' </summary>
    Public ModFormulara As ControlLib.eBrowseDetailMod
    Public VybranyObjekt As Object
    Public WhereString As String
    ''' <summary>
    ''' Subscribers attach through AddHandler or a WithEvents field, and their handler signature is
    ''' fixed by the OnVybranyZaznamEventHandler delegate.
    ''' </summary>
    Public Event OnVybranyZaznam As OnVybranyZaznamEventHandler

#End Region

#Region "Private Type Definitions"

    ''' <summary>
    ''' This initializer runs when the form is constructed, so dbConn keeps the object that
    ''' Main.GlobalLib.DBConnection returned at that moment unless it is reassigned later.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As DobaOp
    Private mTableM As DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    ''' <summary>
    ''' Starts True, a first-paint flag that is meant to be cleared after the first paint.
    ''' </summary>
    Private mPaintPrvyKrat As Boolean = True
    Private mCisPauzy As DobaPauzaOp
    Private mTablePauzy As DataTable
    Private mCisInePripl As DobaInepriplOp
    Private mTableInePripl As DataTable
    Private mColSearchName As String
    Private mSearchValue As String
    ''' <summary>
    ''' -1 means no open transaction.
    ''' </summary>
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' The savepoint name defaults to the form's class name, and mExistujeSavePoint starts False
    ''' because no savepoint exists yet.
    ''' </summary>
    Private mSavePoint As String = "frmDoby"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Unlike the other operation objects and tables, which stay Nothing until assigned, these two
    ''' are created at declaration and are never null after construction.
    ''' </summary>
    Private mCisObmedz As New ObmedzenieOp
    Private mTableObmedz As New DataTable
    Private mPovodnaDoba As Doba
    Private mLabelCasMozny As String
    Private mLabelCasPovinny As String


#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on the finalizer path managed
        ' components are not touched.
        If disposing Then
            ' components stays Nothing when the designer added no non-visual components, so it is
            ' checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

End Class
