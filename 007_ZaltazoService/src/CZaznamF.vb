''' <summary>
''' Holds six record values, four strings and two dates, each behind a property that simply reads or
''' writes its private field. With no constructor taking arguments, an instance starts with Nothing
''' strings and default dates until each setter runs.
''' </summary>
Public Class CZaznamF
    Private mPrerusenieF As String
    Private mDatumF As Date
    Private mCasF As Date
    Private mKartaZamF As String
    Private mOsCisloF As String
    Private mSuborF As String
    Public Property SuborF As String
        Get
            Return mSuborF
        End Get
        Set(ByVal Value As String)
            mSuborF = Value
        End Set

    End Property
    Public Property KartaZamF As String
        Get
            Return mKartaZamF
        End Get
        Set(ByVal Value As String)
            mKartaZamF = Value
        End Set
    End Property
    ''' <summary>
    ''' CasF and DatumF are independent Date values; assigning one never changes the other.
    ''' </summary>
    Public Property CasF As Date
        Get
            Return mCasF
        End Get
        Set(ByVal Value As Date)
            mCasF = Value
        End Set
    End Property
    Public Property DatumF As Date
        Get
            Return mDatumF
        End Get
        Set(ByVal Value As Date)
            mDatumF = Value
        End Set
    End Property
    Public Property PrerusenieF As String
        Get
            Return mPrerusenieF
        End Get
        Set(ByVal Value As String)
            mPrerusenieF = Value
        End Set
    End Property
    Public Property OsCisloF As String
        Get
            Return mOsCisloF
        End Get
        Set(ByVal Value As String)
            mOsCisloF = Value
        End Set
    End Property
End Class
