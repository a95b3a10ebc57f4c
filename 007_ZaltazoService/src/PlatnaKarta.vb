''' <summary>
''' Holds three string values, each kept in a private backing field behind a read/write property
''' that stores and returns it unchanged, with no checks.
''' </summary>
Public Class PlatnaKarta
    Private mTCisloKart As String
    Public Property TCisloKart() As String
        Get
            Return mTCisloKart
        End Get
        Set(value As String)
            mTCisloKart = value
        End Set
    End Property


    Private mTZam As String
    Public Property TZam() As String
        Get
            Return mTZam
        End Get
        Set(value As String)
            mTZam = value
        End Set
    End Property

    ''' <summary>
    ''' TSaldo is held as a String, so callers must parse it before doing any arithmetic.
    ''' </summary>
    Private mTSaldo As String
    Public Property TSaldo() As String
        Get
            Return mTSaldo
        End Get
        Set(value As String)
            mTSaldo = value
        End Set
    End Property

End Class
