''' <summary>
''' Data holder for one dsSamHRstav row as XSamsStavOp maps it: SHRStavKod is the key used in its
''' WHERE clauses, and SHRStavText1 is the only other column it reads and writes.
''' </summary>
Public Class XSamsStav

    Private mSHRStavKod As String
    Private mSHRStavText1 As String
    Private mVyber As Boolean

    Public Sub New()

    End Sub

    Public Property SHRStavKod() As String
        Get
            Return mSHRStavKod
        End Get
        Set(value As String)
            mSHRStavKod = value
        End Set
    End Property

    Public Property SHRStavText1() As String
        Get
            Return mSHRStavText1
        End Get
        Set(value As String)
            mSHRStavText1 = value
        End Set
    End Property

End Class
