' Declares the per-instance state of the frmZamestnanci form and its constructor. It holds a
' shared connection obtained from Main.GlobalLib, several flag and string fields, and a set of
' operation objects, each paired with a DataTable. The constructor only builds the designer
' controls.
Imports System.Windows.Forms
Imports System
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlClient
Imports ControlLib.netBrowseDet
Imports ControlLib
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports SelvelioRpt
Imports CalriTro

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form
    Private mPosunOC2 As Integer = 0

    Private mTTemul1 As String = ""
    Private mTTemul2 As String = ""
    Private mTTemul3 As String = ""
#Region "temp"
#End Region

#Region "globálne premenné pre tento modul"

    ''' <summary>
    ''' Read from Main.GlobalLib when the form instance is created, before the constructor body
    ''' runs.
    ''' </summary>
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection


    Private ZobrazVsetkyZalozky As Boolean = False
    Public WhereString As String = ""
    Private mPaintPrvyKrat As Boolean = True
    Private mEditaciaDetailu As Boolean = False

#End Region


#Region "# pre detail"
    Private mTypPS As Integer = 0
    Public mSavePoint As String = "frmZamestnanci"
    ''' <summary>
    ''' Each operation object below is paired with the DataTable that follows it; every table starts
    ''' empty, with no columns or rows.
    ''' </summary>
    Dim mCisZamKal As New ZamKalOp
    Dim mTableZamKal As New DataTable
    Dim mCisDobyKal As New DobyKalOp
    Dim mTableDobyKal As New DataTable
    Dim mCisZamSkup As New ZamSkupOp
    Dim mTableZamSkup As New DataTable
    Dim mCisZamOrg As New ZamOrgOp
    Dim mTableZamOrg As New DataTable
    Dim mCisZamList As New ZamListOp
    Dim mTableZamList As New DataTable
    Dim mCisZamPrerNarok As New ZamPrerNarokOp
    Dim mTableZamPrerNarok As New DataTable
    Dim mCisZamPripl As New ZamPriplOp
    Dim mTableZamPripl As New DataTable
    Dim mInePriplPreddef As New InePriplZamPreddefOp
    Dim mTableInePriplPreddef As New DataTable
    Dim mCisZamPlan As New ZamPlanOp
    Dim mTableZamPlan As New DataTable


#End Region

    ''' <summary>
    ''' Field initializers above have already run by the time InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
