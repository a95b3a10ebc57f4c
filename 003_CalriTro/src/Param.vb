''' <summary>
''' Holds one parameter as a code and a string value. OSParamOp fills both from the KodParam and
''' HodnotaParam columns.
''' </summary>
Public Class Param
    Private mHodnotaParam As String
    Private mKodParam As String

    Public Property KodParam() As String
        Get
            Return mKodParam
        End Get
        Set(ByVal Value As String)
            mKodParam = Value
        End Set
    End Property

    Public Property HodnotaParam() As String
        Get
            Return mHodnotaParam
        End Get
        Set(ByVal Value As String)
            mHodnotaParam = Value
        End Set
    End Property

End Class
