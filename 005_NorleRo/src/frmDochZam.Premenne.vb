' Declares the form's shared state and handles construction and disposal. Field initializers run
' before the body of New, so Main.GlobalLib must be ready before the form is created.
#Region "Importácia menných priestorov"

Imports System.Data.SqlClient
Imports System.Windows.Forms.Form
Imports CalriTro.CLib
Imports CalriTro.CDateTime
Imports CalriTro.CFormat
Imports CalriTro.CSQL
Imports CalriTro.CBrowse
Imports CalriTro.CReport
Imports ControlLib.CZLDlg
Imports CalriTro.CConvertVar
Imports SelvelioCalc


#End Region

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

#Region "Premenné"
    Public mFormName As String = Main.GlobalLib.PrelozTextSlovnik("Dochádzka zamestnanca", "")
    ''' <summary>
    ''' Starts at -1, which is outside any valid row index.
    ''' </summary>
    Dim hitRow As Int32 = -1
    Dim hitColumn As Int32 = -1
    Dim mToolTipGrid As New ToolTip
    Private frmPriebeh As New frmDochZamPriebeh
    Friend ModZobrazFrm As eModFrm = eModFrm.online
    Friend SpracujRozsirenePrerus As Boolean = True
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Dim mPaintPrvyKrat As Boolean = True
    Dim mVytvorenyArchivPrerus As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer components are released only when disposing is True. The base Dispose runs in both
    ''' cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
