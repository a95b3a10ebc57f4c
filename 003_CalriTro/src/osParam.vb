''' <summary>
''' Holds a pair of strings, KodParam and HodnotaParam, as plain read-write properties with no
''' checks or logic of their own.
''' </summary>
Public Class OSParam
    Private mHodnotaParam As String
    Private mKodParam As String

    Public Property KodParam() As String
        Get
            Return Me.mKodParam
        End Get
        Set(ByVal value As String)
            Me.mKodParam = value
        End Set
    End Property
    Public Property HodnotaParam() As String
        Get
            Return Me.mHodnotaParam
        End Get
        Set(ByVal value As String)
            Me.mHodnotaParam = value
        End Set
    End Property


End Class
