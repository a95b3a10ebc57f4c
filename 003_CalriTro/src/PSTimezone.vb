' Holds one psTimezone row as plain properties with no checks. PSTimezoneOp fills it from a row in
' CreateCisObj and reads it back late-bound when inserting, updating or comparing.
Imports System.Data.SqlClient
Imports commonlib

Public Class PSTimezone

    ''' <summary>
    ''' Stays 0 until PSTimezoneOp.InsertRecord writes the generated identity back.
    ''' </summary>
    Private mIDTZ As Integer
    Private mIDMaster As String
    Private mPCZona As Integer
    Private mNazovTZ As String
    ''' <summary>
    ''' PSTimezoneOp saves an empty value as NULL, and a NULL loads back as empty.
    ''' </summary>
    Private mPoznamkaTZ As String


    Public Property IDTZ() As Integer
        Get
            Return mIDTZ
        End Get

        Set(ByVal value As Integer)
            mIDTZ = value
        End Set
    End Property

    Public Property IDMaster() As String
        Get
            Return mIDMaster
        End Get

        Set(ByVal value As String)
            mIDMaster = value
        End Set
    End Property

    Public Property PCZona() As Integer
        Get
            Return mPCZona
        End Get

        Set(ByVal value As Integer)
            mPCZona = value
        End Set
    End Property

    Public Property NazovTZ() As String
        Get
            Return mNazovTZ
        End Get

        Set(ByVal value As String)
            mNazovTZ = value
        End Set
    End Property

    Public Property PoznamkaTZ() As String
        Get
            Return mPoznamkaTZ
        End Get

        Set(ByVal value As String)
            mPoznamkaTZ = value
        End Set
    End Property

End Class
