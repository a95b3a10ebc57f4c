Imports System
''' <summary>
''' Holds one dsZamKal row: the calendar KodKal assigned to employee OsCislo from DatZamKalOd.
''' DatZamKalDo is Nothing while the assignment is open-ended. IDZamKal is the row's identity.
''' </summary>
Public Class ZamKal
    Private mIDZamKal As Integer
    Private mOsCislo As String
    Private mKodKal As String
    Private mDatZamKalOd As Date
    Private mDatZamKalDo As Date

    Sub New()
    End Sub
    Property IDZamKal() As Integer
        Get
            Return mIDZamKal
        End Get
        Set(ByVal Value As Integer)
            mIDZamKal = Value
        End Set
    End Property
    Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Property KodKal() As String
        Get
            Return mKodKal
        End Get
        Set(ByVal Value As String)
            mKodKal = Value
        End Set
    End Property
    Property DatZamKalOd() As Date
        Get
            Return mDatZamKalOd
        End Get
        Set(ByVal Value As Date)
            mDatZamKalOd = Value
        End Set
    End Property
    Property DatZamKalDo() As Date
        Get
            Return mDatZamKalDo
        End Get
        Set(ByVal Value As Date)
            mDatZamKalDo = Value
        End Set
    End Property
End Class
