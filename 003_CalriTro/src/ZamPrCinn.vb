' Holds one ZamPrCinn record for an OsCislo: its integer id, a date, a KodPracCinn code, an IDPrac
' number, a TrvaniePrCinn value, a note and a ZmenaPrCinn string. Every property reads or writes
' its backing field directly, with no validation or conversion.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ZamPrCinn
    ''' <summary>
    ''' Unset integers stay 0, strings stay Nothing and Dates keep the Date type's default value,
    ''' since no constructor sets them.
    ''' </summary>
    Private mIDZamPrCinn As Integer
    Private mOsCislo As String
    Private mDatumPrCinn As Date
    Private mKodPracCinn As String
    Private mIDPrac As Integer
    ''' <summary>
    ''' TrvaniePrCinn is stored as a Date value, not as a number.
    ''' </summary>
    Private mTrvaniePrCinn As Date
    Private mPoznPrCinn As String
    Private mZmenaPrCinn As String

    Public Property IDZamPrCinn() As Integer
        Get
            Return mIDZamPrCinn
        End Get
        Set(ByVal Value As Integer)
            mIDZamPrCinn = Value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property DatumPrCinn() As Date
        Get
            Return mDatumPrCinn
        End Get
        Set(ByVal Value As Date)
            mDatumPrCinn = Value
        End Set
    End Property
    Public Property KodPracCinn() As String
        Get
            Return mKodPracCinn
        End Get
        Set(ByVal Value As String)
            mKodPracCinn = Value
        End Set
    End Property
    Public Property IDPrac() As Integer
        Get
            Return mIDPrac
        End Get
        Set(ByVal Value As Integer)
            mIDPrac = Value
        End Set
    End Property
    Public Property PoznPrCinn() As String
        Get
            Return mPoznPrCinn
        End Get
        Set(ByVal Value As String)
            mPoznPrCinn = Value
        End Set
    End Property
    Public Property TrvaniePrCinn() As Date
        Get
            Return mTrvaniePrCinn
        End Get
        Set(ByVal Value As Date)
            mTrvaniePrCinn = Value
        End Set
    End Property
    Public Property ZmenaPrCinn() As String
        Get
            Return mZmenaPrCinn
        End Get
        Set(ByVal Value As String)
            mZmenaPrCinn = Value
        End Set
    End Property

End Class
