''' <summary>
''' Holds four values through plain get/set properties over private fields: two integers, IDDEF and
''' IDTZ, and two strings, IDMaster and Access. Nothing is validated or defaulted, so until set the
''' integers read 0 and the strings read Nothing, and callers must allow for that.
''' </summary>
Public Class PSPreddefPasma
    Private mIDDEF As Integer
    Private mIDTZ As Integer
    Private mIDMaster As String
    Private mAccess As String

    Public Property IDDEF() As Integer
        Get
            Return mIDDEF
        End Get
        Set(ByVal Value As Integer)
            mIDDEF = Value
        End Set
    End Property

    Public Property IDTZ() As Integer
        Get
            Return mIDTZ
        End Get
        Set(ByVal Value As Integer)
            mIDTZ = Value
        End Set
    End Property

    Public Property Access() As String
        Get
            Return mAccess
        End Get
        Set(ByVal Value As String)
            mAccess = Value
        End Set
    End Property

    Public Property IDMaster() As String
        Get
            Return mIDMaster
        End Get
        Set(ByVal Value As String)
            mIDMaster = Value
        End Set
    End Property
End Class
