''' <summary>
''' Data holder for one dsSamHRprer row as XSamsprerOp maps it: SHRprerKod is the key used in its
''' WHERE clauses, and SHRprerText1 is the only other column it reads and writes.
''' </summary>
Public Class XSamsprer

    Private mSHRprerKod As String
    Private mSHRprerText1 As String
    Private mVyber As Boolean

    Public Sub New()

    End Sub

    Public Property SHRprerKod() As String
        Get
            Return mSHRprerKod
        End Get
        Set(value As String)
            mSHRprerKod = value
        End Set
    End Property

    Public Property SHRprerText1() As String
        Get
            Return mSHRprerText1
        End Get
        Set(value As String)
            mSHRprerText1 = value
        End Set
    End Property

End Class
