Imports System.Data.SqlClient
''' <summary>
''' Holds one employee value for a code. All values are strings and nothing is validated on set.
''' </summary>
Public Class ZamInePol
    Private mZamInePolKod As String
    '--------------------------------------------------------
    Private mOsCislo As String
    '--------------------------------------------------------
    Private mZamInePolHodnota As String
    Private mZamInePolHodnotaKod As String
    Private mZamInePolEvidZam As String
    ''' <summary>
    ''' As a Date, an unset value reads as Date.MinValue rather than Nothing, so "not set" cannot be
    ''' told apart from that date.
    ''' </summary>
    Private mZamInePolEvidDC As Date
    Public Property ZamInePolEvidZam() As String
        Get
            Return Me.mZamInePolEvidZam
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolEvidZam = Value
        End Set
    End Property
    Public Property ZamInePolEvidDC() As Date
        Get
            Return Me.mZamInePolEvidDC
        End Get
        Set(ByVal Value As Date)
            Me.mZamInePolEvidDC = Value
        End Set
    End Property
    Public Property ZamInePolKod() As String
        Get
            Return Me.mZamInePolKod
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolKod = Value
        End Set
    End Property
    '-------------------------------------------
    Public Property ZamInePolHodnota() As String
        Get
            Return Me.mZamInePolHodnota
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolHodnota = Value
        End Set
    End Property
    '-------------------------------------------
    Public Property ZamInePolHodnotaKod() As String
        Get
            Return Me.mZamInePolHodnotaKod
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolHodnotaKod = Value
        End Set
    End Property
    '--------------------------------------------------------
    Public Property OsCislo() As String
        Get
            Return Me.mOsCislo
        End Get
        Set(ByVal Value As String)
            Me.mOsCislo = Value
        End Set
    End Property
    '--------------------------------------------------------
    Public Sub New()
    End Sub
End Class

''' <summary>
''' Describes one field definition. The Integer fields start at 0, the Boolean at False and the
''' strings at Nothing until set. No setter checks ranges, so negative or zero positions and sizes
''' are accepted as given.
''' </summary>
Public Class ZamInePolCis
    Private mZamInePolKod As String
    Private mZamInePolText As String
    Private mZamInePolPozn As String
    Private mZamInePolRiadok As Integer
    Private mZamInePolStlpec As Integer
    ''' <summary>
    ''' No property exposes mZamInePolPocetZnakov, mZamInePolTextHodn's partner mZamIneZalKod or
    ''' this field, so they keep their defaults for outside callers.
    ''' </summary>
    Private mZamInePolPocetZnakov As Integer
    Private mZamInePolSirka As Integer
    Private mZamInePolVyska As Integer
    Private mZamInePolPlatny As Boolean
    Private mZamInePolTextHodn As String
    Private mZamIneZalKod As String
    Private mZamIneSkupKodZoznam As String
    Private mZamInePolUtaj As String
    Private mZamInePolCiselnik As String

    Public Property ZamIneSkupKodZoznam() As String
        Get
            Return Me.mZamIneSkupKodZoznam
        End Get
        Set(ByVal Value As String)
            Me.mZamIneSkupKodZoznam = Value
        End Set
    End Property
    Public Property ZamInePolCiselnik() As String
        Get
            Return Me.mZamInePolCiselnik
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolCiselnik = Value
        End Set
    End Property
    Public Property ZamInePolUtaj() As String
        Get
            Return Me.mZamInePolUtaj
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolUtaj = Value
        End Set
    End Property
    Public Property ZamInePolKod() As String
        Get
            Return Me.mZamInePolKod
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolKod = Value
        End Set
    End Property
    Public Property ZamInePolText() As String
        Get
            Return Me.mZamInePolText
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolText = Value
        End Set
    End Property
    Public Property ZamInePolTextHodn() As String
        Get
            Return Me.mZamInePolTextHodn
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolTextHodn = Value
        End Set
    End Property
    Public Property ZamInePolPozn() As String
        Get
            Return Me.mZamInePolPozn
        End Get
        Set(ByVal Value As String)
            Me.mZamInePolPozn = Value
        End Set
    End Property
    Public Property ZamInePolRiadok() As Integer
        Get
            Return Me.mZamInePolRiadok
        End Get
        Set(ByVal Value As Integer)
            Me.mZamInePolRiadok = Value
        End Set
    End Property
    Public Property ZamInePolStlpec() As Integer
        Get
            Return Me.mZamInePolStlpec
        End Get
        Set(ByVal Value As Integer)
            Me.mZamInePolStlpec = Value
        End Set
    End Property
    Public Property ZamInePolSirka() As Integer
        Get
            Return Me.mZamInePolSirka
        End Get
        Set(ByVal Value As Integer)
            Me.mZamInePolSirka = Value
        End Set
    End Property
    Public Property ZamInePolVyska() As Integer
        Get
            Return Me.mZamInePolVyska
        End Get
        Set(ByVal Value As Integer)
            Me.mZamInePolVyska = Value
        End Set
    End Property
    Public Property ZamInePolPlatny() As Boolean
        Get
            Return Me.mZamInePolPlatny
        End Get
        Set(ByVal Value As Boolean)
            Me.mZamInePolPlatny = Value
        End Set
    End Property
    ''' <summary>
    ''' Leaves every field at its default, and callers set the properties afterwards.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
