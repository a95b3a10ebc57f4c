''' <summary>
''' Holds connection and administrator settings as seven independent private fields, each behind a
''' read-write property that stores and returns the value with no checks. Nothing is validated or
''' derived, so an empty or Nothing server or database name comes back exactly as it was set. WinAut
''' is the only Boolean and starts as False. The six string properties start as Nothing until
''' assigned, and both password values are kept exactly as the strings passed in.
''' </summary>
Public Class CNastaveniaConn
    Private mAdminLogin As String
    Private mAdminPwdDecode As String

    Private mDBPassword As String
    Private mDBUser As String
    Private mServer As String
    Private mDatabaza As String
    Private mWinAut As Boolean

    Public Property Databaza() As String
        Get
            Return mDatabaza
        End Get
        Set(ByVal value As String)
            mDatabaza = value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return mServer
        End Get
        Set(ByVal value As String)
            mServer = value
        End Set
    End Property

    Public Property DBUser() As String
        Get
            Return mDBUser
        End Get
        Set(ByVal value As String)
            mDBUser = value
        End Set
    End Property

    Public Property DBPassword() As String
        Get
            Return mDBPassword
        End Get
        Set(ByVal value As String)
            mDBPassword = value
        End Set
    End Property

    Public Property WinAut() As Boolean
        Get
            Return mWinAut
        End Get
        Set(ByVal value As Boolean)
            mWinAut = value
        End Set
    End Property

    Public Property AdminPwdDecode() As String
        Get
            Return mAdminPwdDecode
        End Get
        Set(ByVal value As String)
            mAdminPwdDecode = value
        End Set
    End Property

    Public Property AdminLogin() As String
        Get
            Return mAdminLogin
        End Get
        Set(ByVal value As String)
            mAdminLogin = value
        End Set
    End Property

End Class
