''' <summary>
''' Holds a string code paired with a date; the constructor sets both together, and the plain
''' properties can read or replace either one later without checks.
''' </summary>
Public Class CStringDate
    Private mKod As String
    Private mDatum As Date
    Public Property Kod As String
        Get
            Return mKod
        End Get
        Set(ByVal Value As String)
            mKod = Value
        End Set
    End Property
    Public Property Datum As Date
        Get
            Return mDatum
        End Get
        Set(ByVal Value As Date)
            mDatum = Value
        End Set
    End Property
    Public Sub New(ByVal Kod As String, ByVal Datum As Date)
        MyBase.New()
        mKod = Kod
        mDatum = Datum
    End Sub
End Class
