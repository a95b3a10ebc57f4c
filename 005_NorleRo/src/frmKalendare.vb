' Defines a Windows form that holds the state for browsing and editing calendar records. Each
' CalriTro operation object is paired with its own DataTable, and the form also keeps filter,
' ordering, search and transaction fields. Public fields and the OnVybranyZaznam event carry the
' mode, the where clause and the chosen record between this form and its caller.
Partial Public Class frmKalendare
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, but the base form is disposed in
        ' every case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPomoc As NorleRo.CAMenuItem

#End Region

    Public ModFormulara As ControlLib.eBrowseDetailMod
    Public VybranyObjekt As Object
    Public WhereString As String
    Public Event OnVybranyZaznam As OnVybranyZaznamEventHandler

    ''' <summary>
    ''' VB runs field initializers after MyBase.New and before InitializeComponent, so the global
    ''' connection is read when the form is constructed.
    ''' </summary>
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisDobyKal As CalriTro.DobyKalOp = New CalriTro.DobyKalOp()
    Private mTableDobyKal As System.Data.DataTable = New System.Data.DataTable()
    Private mCisKalPlan As CalriTro.KalPlanOp = New CalriTro.KalPlanOp()
    Private mTableKalPlan As System.Data.DataTable = New System.Data.DataTable()
    Private mCisKalFond As CalriTro.KalFondOp = New CalriTro.KalFondOp()
    Private mTableKalFond As System.Data.DataTable = New System.Data.DataTable()
    ''' <summary>
    ''' Unlike the pairs above, these two fields start as Nothing.
    ''' </summary>
    Private mCisM As CalriTro.KalendarOp
    Private mTableM As System.Data.DataTable
    Private mWhereString As String
    Private mWhereStringPoFiltri As String
    Private mOrderString As String
    Private mPaintPrvyKrat As Boolean = True
    Private mColSearchName As String
    Private mSearchValue As String
    Private mTransNumber As Integer = -1
    ''' <summary>
    ''' The savepoint name is fixed to the form's name, and mExistujeSavePoint starts False.
    ''' </summary>
    Private mSavePoint As String = "frmKalendare"
    Private mExistujeSavePoint As Boolean
    Private mAutoGridMain As Integer = 0
    Private mAutoGridDobyKal As Integer = 3
    Private mVygenerujDobyKal As Boolean

End Class
