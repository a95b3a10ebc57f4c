''' <summary>
''' Holds four plain values, IDSTerm, KodOrg, KodSkup and ZoznamTerm, with no logic of its own.
''' </summary>
Public Class KartaZarad

    Private mIDSTerm As Integer
    Private mKodOrg As String
    Private mKodSkup As String
    Private mZoznamTerm As String

    Public Property IDSTerm() As Integer
        Get
            IDSTerm = mIDSTerm
        End Get
        Set(ByVal Value As Integer)
            mIDSTerm = Value
        End Set
    End Property
    Public Property KodOrg() As String
        Get
            KodOrg = mKodOrg
        End Get
        Set(ByVal Value As String)
            mKodOrg = Value
        End Set
    End Property
    Public Property KodSkup() As String
        Get
            KodSkup = mKodSkup
        End Get
        Set(ByVal Value As String)
            mKodSkup = Value
        End Set
    End Property
    ''' <summary>
    ''' The list is kept as a single string, and this class neither parses nor checks it.
    ''' </summary>
    Public Property ZoznamTerm() As String
        Get
            ZoznamTerm = mZoznamTerm
        End Get
        Set(ByVal Value As String)
            mZoznamTerm = Value
        End Set
    End Property

End Class
