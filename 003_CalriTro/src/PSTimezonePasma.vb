''' <summary>
''' Holds one zone line as plain properties, with no validation or conversion. The validity bounds,
''' time bounds, days and access are all kept exactly as the strings given, so any format rules must
''' be enforced by whoever fills or reads them. IDTZ together with Riadok identifies a line,
''' matching the IDTZ and Riadok keys that PSPreddefPasmaOp.DeleteRecord and GetMaxRiadok use. The
''' two integer fields start at 0 and the string fields at Nothing until they are set.
''' </summary>
Public Class PSTimezonePasma

    Private mIDTZ As Integer
    Private mRiadok As Integer
    Private mPlatnostOd As String
    Private mPlatnostDo As String
    Private mCasOd As String
    Private mCasDo As String
    Private mDni As String
    Private mPristup As String

    Public Property IDTZ() As Integer
        Get
            Return mIDTZ
        End Get

        Set(ByVal value As Integer)
            mIDTZ = value
        End Set
    End Property
    Public Property Riadok() As Integer
        Get
            Return mRiadok
        End Get

        Set(ByVal value As Integer)
            mRiadok = value
        End Set
    End Property

    Public Property PlatnostOd() As String
        Get
            Return mPlatnostOd
        End Get

        Set(ByVal value As String)
            mPlatnostOd = value
        End Set
    End Property
    Public Property PlatnostDo() As String
        Get
            Return mPlatnostDo
        End Get

        Set(ByVal value As String)
            mPlatnostDo = value
        End Set
    End Property

    Public Property CasOd() As String
        Get
            Return mCasOd
        End Get

        Set(ByVal value As String)
            mCasOd = value
        End Set
    End Property
    Public Property CasDo() As String
        Get
            Return mCasDo
        End Get

        Set(ByVal value As String)
            mCasDo = value
        End Set
    End Property
    Public Property Dni() As String
        Get
            Return mDni
        End Get

        Set(ByVal value As String)
            mDni = value
        End Set
    End Property
    Public Property Pristup() As String
        Get
            Return mPristup
        End Get

        Set(ByVal value As String)
            mPristup = value
        End Set
    End Property
End Class
