''' <summary>
''' Holds a code, a name and a note as three string properties over private fields with no checks.
''' PoznamkaOp is not involved; PracCinnOp fills only the code and name from dsPracCinn, and the
''' note stays Nothing after loading.
''' </summary>
Public Class PracCinn
    Private mKodPracCinn As String
    Private mNazovPracCinn As String
    Private mPoznamkaPracCinn As String
    Property KodPracCinn() As String
        Get
            Return mKodPracCinn
        End Get
        Set(ByVal Value As String)
            mKodPracCinn = Value
        End Set
    End Property

    Property NazovPracCinn() As String
        Get
            Return mNazovPracCinn
        End Get
        Set(ByVal Value As String)
            mNazovPracCinn = Value
        End Set
    End Property

    Property PoznamkaPracCinn() As String
        Get
            Return mPoznamkaPracCinn
        End Get
        Set(ByVal Value As String)
            mPoznamkaPracCinn = Value
        End Set
    End Property
End Class
