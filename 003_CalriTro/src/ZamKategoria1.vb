Imports System.Data.SqlClient
''' <summary>
''' Holds one dsZamKategoria1 row. KodKategoria1 is the key that ZamKategoria1Op uses to find,
''' update and delete the row. All fields are Nothing until set.
''' </summary>
Public Class ZamKategoria1
    Public Sub New()
        MyBase.New()
    End Sub

    Private mKodKategoria1 As String
    Private mNazovKategoria1 As String
    Private mPoznamkaKategoria1 As String
    Private mParam1 As String

    Public Property Param1() As String
        Get
            Return mParam1
        End Get
        Set(ByVal Value As String)
            mParam1 = Value
        End Set
    End Property

    Public Property KodKategoria1() As String
        Get
            Return mKodKategoria1
        End Get
        Set(ByVal Value As String)
            mKodKategoria1 = Value
        End Set
    End Property
    Public Property NazovKategoria1() As String
        Get
            Return mNazovKategoria1
        End Get
        Set(ByVal Value As String)
            mNazovKategoria1 = Value
        End Set

    End Property
    Public Property PoznamkaKategoria1() As String
        Get
            Return mPoznamkaKategoria1
        End Get
        Set(ByVal Value As String)
            mPoznamkaKategoria1 = Value
        End Set
    End Property

End Class
