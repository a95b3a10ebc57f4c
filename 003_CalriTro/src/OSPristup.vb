''' <summary>
''' Holds one access row: an OsCislo key plus three string values, which OSPristupOp copies to and
''' from the osPristup columns of the same names. The properties only store and return their backing
''' fields, with no checks.
''' </summary>
Public Class OSPristup
    ''' <summary>
    ''' Key that OSPristupOp's update and delete statements match on.
    ''' </summary>
    Private mOsCislo As String
    Private mPPJedCis As String             'prist.k pracovn.jedn.cislo
    Private mPPJedListok As String          'prist.k pracovn.jedn.listok
    Private mPPJedObjed As String           'prist.k pracovn.jedn.objed

    Public Property PPJedObjed() As String
        Get
            Return mPPJedObjed
        End Get
        Set(ByVal Value As String)
            mPPJedObjed = Value
        End Set
    End Property

    Public Property PPJedListok() As String
        Get
            Return mPPJedListok
        End Get
        Set(ByVal Value As String)
            mPPJedListok = Value
        End Set
    End Property

    Public Property PPJedCis() As String
        Get
            Return mPPJedCis
        End Get
        Set(ByVal Value As String)
            mPPJedCis = Value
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

End Class
