''' <summary>
''' Holds one Snimac record as plain data: an identifier, a name and a note, plus the XTyp and
''' XVirtDir strings. Each property only reads or writes its own private field, with no checks. A
''' value stays Nothing until it is set, and the class does no database work of its own.
''' </summary>
Public Class Snimac

#Region " Class Member Declarations "
    Private mIDSnimac, mNazovSnimac, mPoznamkaSnimac As String
    Private mXTyp, mXVirtDir As String
#End Region

#Region " Construction "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Public Properties "
    Public Property XTyp() As String
        Get
            Return mXTyp
        End Get
        Set(ByVal Value As String)
            mXTyp = Value
        End Set
    End Property

    Public Property XVirtDir() As String
        Get
            Return mXVirtDir
        End Get
        Set(ByVal Value As String)
            mXVirtDir = Value
        End Set
    End Property

    Public Property IDSnimac() As String
        Get
            Return mIDSnimac
        End Get
        Set(ByVal Value As String)
            mIDSnimac = Value
        End Set
    End Property

    Public Property NazovSnimac() As String
        Get
            Return mNazovSnimac
        End Get
        Set(ByVal Value As String)
            mNazovSnimac = Value
        End Set
    End Property

    Public Property PoznamkaSnimac() As String
        Get
            Return mPoznamkaSnimac
        End Get
        Set(ByVal Value As String)
            mPoznamkaSnimac = Value
        End Set
    End Property

#End Region

#Region " Public Methods "

#End Region

End Class
