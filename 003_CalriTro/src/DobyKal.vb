' Plain record for one dsDobyKal row. It holds the IDDobyKal key, the DatVRoku date, and the
' KodKal and KodDoba codes. DobyKalOp reads and writes it.
Imports System.Math

Public Class DobyKal
    Private mIDDobyKal As Integer
    Private mDatVRoku As Date
    Private mKodKal As String
    Private mKodDoba As String

    Public Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property

    Public Property KodKal() As String
        Get
            Return mKodKal
        End Get
        Set(ByVal Value As String)
            mKodKal = Value
        End Set
    End Property

    Public Property DatVRoku() As Date
        Get
            Return mDatVRoku
        End Get
        Set(ByVal Value As Date)
            mDatVRoku = Value
        End Set
    End Property

    ''' <summary>
    ''' DobyKalOp uses IDDobyKal only to locate a row and never writes it to a column.
    ''' </summary>
    Public Property IDDobyKal() As Integer
        Get
            Return mIDDobyKal
        End Get
        Set(ByVal Value As Integer)
            mIDDobyKal = Value
        End Set
    End Property
End Class
