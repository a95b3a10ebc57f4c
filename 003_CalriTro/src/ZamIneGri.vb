' Holds one entry as plain properties, each reading and writing its own backing field with no
' checks, trimming or conversion. Most values are strings, the identifier is an integer, and the
' two timestamps are DateTime. Any validation or formatting of these values has to happen in the
' code that fills or reads them.
Option Strict Off
Option Explicit On

Public Class ZamIneGri


    ''' <summary>
    ''' Stays 0 until something assigns it.
    ''' </summary>
    Private mZamIneGriID As Integer
    Private mZamIneGriKod As String
    Private mOsCislo As String
    ''' <summary>
    ''' Kept as free text; nothing here checks its format.
    ''' </summary>
    Private mZamIneGriObd As String
    Private mZamIneGriHodnota1 As String
    Private mZamIneGriHodnota2 As String
    Private mZamIneGriHodnota3 As String
    Private mZamIneGriPozn As String
    Private mZamIneGriEvidZam As String
    ''' <summary>
    ''' As a DateTime value type it cannot be Nothing and holds DateTime.MinValue until set, so code
    ''' reading it must treat MinValue as not filled.
    ''' </summary>
    Private mZamIneGriEvidDC As DateTime
    ''' <summary>
    ''' Like the field above, this defaults to DateTime.MinValue rather than being empty.
    ''' </summary>
    Private mZamIneGriDatumPoradie As DateTime
    ''' <summary>
    ''' Held as a String, not as bytes, and kept separately from the name in the next field.
    ''' </summary>
    Private mZamIneGriFile As String
    Private mZamIneGriFileName As String


    ''' <summary>
    ''' Nothing in this class fills or uses this value; whatever assigns it must keep it in step
    ''' with the other fields.
    ''' </summary>
    Private mXZamIneGriText As String
    Public Property XZamIneGriText() As String
        Get
            Return mXZamIneGriText
        End Get
        Set(ByVal Value As String)
            mXZamIneGriText = Value
        End Set
    End Property

    Public Property ZamIneGriID() As Integer
        Get
            Return mZamIneGriID
        End Get
        Set(ByVal Value As Integer)
            mZamIneGriID = Value
        End Set
    End Property
    Public Property ZamIneGriFile() As String
        Get
            Return mZamIneGriFile
        End Get
        Set(ByVal Value As String)
            mZamIneGriFile = Value
        End Set
    End Property
    Public Property ZamIneGriFileName() As String
        Get
            Return mZamIneGriFileName
        End Get
        Set(ByVal Value As String)
            mZamIneGriFileName = Value
        End Set
    End Property
    Public Property ZamIneGriKod() As String
        Get
            Return mZamIneGriKod
        End Get
        Set(ByVal Value As String)
            mZamIneGriKod = Value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property ZamIneGriObd() As String
        Get
            Return mZamIneGriObd
        End Get
        Set(ByVal Value As String)
            mZamIneGriObd = Value
        End Set
    End Property
    Public Property ZamIneGriPozn() As String
        Get
            Return mZamIneGriPozn
        End Get
        Set(ByVal Value As String)
            mZamIneGriPozn = Value
        End Set
    End Property
    Public Property ZamIneGriHodnota2() As String
        Get
            Return mZamIneGriHodnota2
        End Get
        Set(ByVal Value As String)
            mZamIneGriHodnota2 = Value
        End Set
    End Property
    Public Property ZamIneGriHodnota3() As String
        Get
            Return mZamIneGriHodnota3
        End Get
        Set(ByVal Value As String)
            mZamIneGriHodnota3 = Value
        End Set
    End Property
    Public Property ZamIneGriHodnota1() As String
        Get
            Return mZamIneGriHodnota1
        End Get
        Set(ByVal Value As String)
            mZamIneGriHodnota1 = Value
        End Set
    End Property
    Public Property ZamIneGriEvidZam() As String
        Get
            Return mZamIneGriEvidZam
        End Get
        Set(ByVal Value As String)
            mZamIneGriEvidZam = Value
        End Set
    End Property
    Public Property ZamIneGriEvidDC() As DateTime
        Get
            Return mZamIneGriEvidDC
        End Get
        Set(ByVal Value As DateTime)
            mZamIneGriEvidDC = Value
        End Set
    End Property

    Public Property ZamIneGriDatumPoradie() As DateTime
        Get
            Return mZamIneGriDatumPoradie
        End Get
        Set(ByVal Value As DateTime)
            mZamIneGriDatumPoradie = Value
        End Set
    End Property

End Class
