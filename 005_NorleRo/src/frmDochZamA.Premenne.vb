' Holds the form's state: a caption string, a tracked grid row and column with a tooltip, public
' year, month and string fields, the shared database connection, and a boolean flag that starts
' True.
Imports ControlLib

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

    Dim mFormName As String = Main.GlobalLib.PrelozTextSlovnik("Uzávierka dochádzky zamestnanca", "")

    ''' <summary>
    ''' A value of -1 means no grid cell is tracked yet.
    ''' </summary>
    Private hitRow As Integer = -1
    Private hitColumn As Integer = -1
    Private mToolTipGrid As New ToolTip()

    Public Rok As Integer = 0
    Public Mesiac As Integer = 0
    Public ZobrazOsCislo As String = ""
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    Private mPaintPrvyKrat As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
