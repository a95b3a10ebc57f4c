' Holds one correction record of dsKorekciaDoba as plain properties, each backed by a private
' field with no checks. KorekciaDobaOp fills the first five from table columns. It fills
' PriezviskoMeno and KodOrg only when it was built to read the joined employee columns.
Imports System
Public Class KorekciaDoba
    Private mIDKorekciaDoba As Integer
    Private mOsCislo As String
    ''' <summary>
    ''' A Date value type, so an unset record keeps the default Date instead of Nothing.
    ''' </summary>
    Private mDatKorekciaDoba As Date
    Private mKodDoba As String
    Private mZmenaKorekciaDoba As String
    ''' <summary>
    ''' Stays Nothing unless KorekciaDobaOp reads the joined columns. It becomes "" when the join
    ''' finds no matching employee.
    ''' </summary>
    Private mPriezviskoMeno As String
    Private mKodOrg As String

    Sub New()
    End Sub
    Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Property ZmenaKorekciaDoba() As String
        Get
            Return mZmenaKorekciaDoba
        End Get
        Set(ByVal Value As String)
            mZmenaKorekciaDoba = Value
        End Set
    End Property
    Property KodDoba() As String
        Get
            Return mKodDoba
        End Get
        Set(ByVal Value As String)
            mKodDoba = Value
        End Set
    End Property
    Property DatKorekciaDoba() As Date
        Get
            Return mDatKorekciaDoba
        End Get
        Set(ByVal Value As Date)
            mDatKorekciaDoba = Value
        End Set
    End Property
    Property PriezviskoMeno() As String
        Get
            Return mPriezviskoMeno
        End Get
        Set(ByVal Value As String)
            mPriezviskoMeno = Value
        End Set
    End Property
    Property KodOrg() As String
        Get
            Return mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    ''' <summary>
    ''' Identity value assigned by the database. KorekciaDobaOp uses it alone to target single-row
    ''' updates and deletes.
    ''' </summary>
    Property IDKorekciaDoba() As Integer
        Get
            Return mIDKorekciaDoba
        End Get
        Set(ByVal Value As Integer)
            mIDKorekciaDoba = Value
        End Set
    End Property
End Class
