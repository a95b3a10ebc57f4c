' Plain holder for KodOrg, OsCislo, Podriad and X_NazovOrg as read-write strings with no checks or
' defaults, so unset properties stay Nothing.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Public Class ZamOrg
 

    ''' <summary>
    ''' Each property reads and writes its own backing field directly.
    ''' </summary>
    Private mKodOrg, mOsCislo, mPodriad As String
    Private mX_NazovOrg As String

    Public Property X_NazovOrg() As String
        Get
            Return mX_NazovOrg
        End Get
        Set(ByVal value As String)
            mX_NazovOrg = value
        End Set
    End Property
    Public Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property

    Public Property Podriad() As String
        Get
            Return mPodriad
        End Get
        Set(ByVal value As String)
            mPodriad = value
        End Set
    End Property
End Class
