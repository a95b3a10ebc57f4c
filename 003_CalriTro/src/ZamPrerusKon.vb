''' <summary>
''' Plain data holder with no database code of its own: it keeps a personal number, a KodPrerus code
''' with its name, and a whole number of minutes. The constructor sets TrvanieMinuty to 0
''' explicitly, and the three string fields stay Nothing until they are assigned.
''' </summary>
Public Class ZamPrerusKon
    Private mOsCislo As String
    Private mKodPrerus As String
    Private mNazovPrerus As String
    Private mTrvanieMinuty As Integer

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property KodPrerus() As String
        Get
            Return mKodPrerus
        End Get
        Set(ByVal Value As String)
            mKodPrerus = Value
        End Set
    End Property
    Public Property NazovPrerus() As String
        Get
            Return mNazovPrerus
        End Get
        Set(ByVal Value As String)
            mNazovPrerus = Value
        End Set
    End Property
    Public Property TrvanieMinuty() As Integer
        Get
            Return mTrvanieMinuty
        End Get
        Set(ByVal Value As Integer)
            mTrvanieMinuty = Value
        End Set
    End Property
    Public Sub New()
        TrvanieMinuty = 0
    End Sub
End Class
