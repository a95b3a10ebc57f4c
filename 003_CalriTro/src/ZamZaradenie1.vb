' Plain holder for one dsZamZaradenie1 record: a code, a name, a note and Param1. Each is a string
' property over a private field with no checks, and stays Nothing until assigned. ZamZaradenie1Op
' fills it from rows and reads it back when writing.
Imports System.Data.SqlClient
Public Class ZamZaradenie1
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Key value, which ZamZaradenie1Op uses to locate rows for update, delete and ChangedObject.
    ''' </summary>
    Private mKodZaradenie1 As String
    Private mNazovZaradenie1 As String
    Private mPoznamkaZaradenie1 As String
    Private mParam1 As String

    Public Property Param1() As String
        Get
            Return mParam1
        End Get
        Set(ByVal Value As String)
            mParam1 = Value
        End Set
    End Property

    Public Property KodZaradenie1() As String
        Get
            Return mKodZaradenie1
        End Get
        Set(ByVal Value As String)
            mKodZaradenie1 = Value
        End Set
    End Property
    Public Property NazovZaradenie1() As String
        Get
            Return mNazovZaradenie1
        End Get
        Set(ByVal Value As String)
            mNazovZaradenie1 = Value
        End Set

    End Property
    Public Property PoznamkaZaradenie1() As String
        Get
            Return mPoznamkaZaradenie1
        End Get
        Set(ByVal Value As String)
            mPoznamkaZaradenie1 = Value
        End Set
    End Property

End Class
