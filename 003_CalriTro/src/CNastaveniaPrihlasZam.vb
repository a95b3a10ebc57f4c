''' <summary>
''' Logged-in employee with access rights and lists. Apart from PristupPrava2Obj, every member
''' starts as Nothing or False, and no setter checks its input.
''' </summary>
Public Class CNastaveniaPrihlasZam
    Private mHeslo As String
#Disable Warning SA1306 ' Field names should be camel case
    Private mPristPrava As String
#Enable Warning SA1306 ' Field names should be camel case
    Private mLogin As String
    Private mOsCislo As String
    Private mCisloKartyZam As String
    Private mOrgClen As String
    Private mKodSkup As String
    Private mMenoPriez As String
    Private mAdresa As String
#Disable Warning SA1306 ' Field names should be camel case
    Private mPristPravaVedCiselniky As Boolean
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mPristPravaPSudaje As Boolean
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mPristPravaPSnastav As Boolean
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mPristPravaPSlenpreddef As Boolean
#Enable Warning SA1306 ' Field names should be camel case
    ''' <summary>
    ''' The constructor creates this object, so it is not Nothing unless a caller later assigns
    ''' Nothing through the setter.
    ''' </summary>
    Private mPristupPrava2Obj As ZamestnanecPristupPrava2Obj
    Public Property PristupPrava2Obj() As ZamestnanecPristupPrava2Obj
        Get
            Return mPristupPrava2Obj
        End Get
        Set(ByVal value As ZamestnanecPristupPrava2Obj)
            mPristupPrava2Obj = value
        End Set
    End Property

#Disable Warning SA1306 ' Field names should be camel case
    ''' <summary>
    ''' These tables are held by reference. Each getter returns the stored instance itself, so rows
    ''' changed through it are seen by every other reader of this object.
    ''' </summary>
    Private mTableZoznamSkup As DataTable
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mTableZoznamOrg As DataTable
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mTableZoznamList As DataTable
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mTableZoznamOrgZam As DataTable
#Enable Warning SA1306 ' Field names should be camel case
#Disable Warning SA1306 ' Field names should be camel case
    Private mTableZoznamSkupZam As DataTable
#Enable Warning SA1306 ' Field names should be camel case

    Public Property TableZoznamSkup() As DataTable
        Get
            Return mTableZoznamSkup
        End Get
        Set(ByVal value As DataTable)
            mTableZoznamSkup = value
        End Set
    End Property
    Public Property TableZoznamOrg() As DataTable
        Get
            Return mTableZoznamOrg
        End Get
        Set(ByVal value As DataTable)
            mTableZoznamOrg = value
        End Set
    End Property
    Public Property TableZoznamList() As DataTable
        Get
            Return mTableZoznamList
        End Get
        Set(ByVal value As DataTable)
            mTableZoznamList = value
        End Set
    End Property
    Public Property TableZoznamOrgZam() As DataTable
        Get
            Return mTableZoznamOrgZam
        End Get
        Set(ByVal value As DataTable)
            mTableZoznamOrgZam = value
        End Set
    End Property
    Public Property TableZoznamSkupZam() As DataTable
        Get
            Return mTableZoznamSkupZam
        End Get
        Set(ByVal value As DataTable)
            mTableZoznamSkupZam = value
        End Set
    End Property
    ''' <summary>
    ''' OsCislo, CisloKartyZam and KodSkup are strings, so leading zeros and formatting are kept
    ''' exactly as given. Converting them to numbers would drop leading zeros.
    ''' </summary>
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal value As String)
            mOsCislo = value
        End Set
    End Property
    Public Property Login() As String
        Get
            Return mLogin
        End Get
        Set(ByVal value As String)
            mLogin = value
        End Set
    End Property
    ''' <summary>
    ''' PristPrava is text kept alongside the Boolean flags below. This class never derives one from
    ''' the other, so whoever sets them must keep them consistent.
    ''' </summary>
    Public Property PristPrava() As String
        Get
            Return mPristPrava
        End Get
        Set(ByVal value As String)
            mPristPrava = value
        End Set
    End Property
    Public Property PristPravaVedCiselniky() As Boolean
        Get
            Return mPristPravaVedCiselniky
        End Get
        Set(ByVal value As Boolean)
            mPristPravaVedCiselniky = value
        End Set
    End Property
    Public Property PristPravaPSudaje() As Boolean
        Get
            Return mPristPravaPSudaje
        End Get
        Set(ByVal value As Boolean)
            mPristPravaPSudaje = value
        End Set
    End Property
    Public Property PristPravaPSnastav() As Boolean
        Get
            Return mPristPravaPSnastav
        End Get
        Set(ByVal value As Boolean)
            mPristPravaPSnastav = value
        End Set
    End Property
    Public Property PristPravaPSlenpreddef() As Boolean
        Get
            Return mPristPravaPSlenpreddef
        End Get
        Set(ByVal value As Boolean)
            mPristPravaPSlenpreddef = value
        End Set
    End Property
    ''' <summary>
    ''' Heslo is stored exactly as assigned. This class applies no transformation to it.
    ''' </summary>
    Public Property Heslo() As String
        Get
            Return mHeslo
        End Get
        Set(ByVal value As String)
            mHeslo = value
        End Set
    End Property
    Public Property CisloKartyZam() As String
        Get
            Return mCisloKartyZam
        End Get
        Set(ByVal value As String)
            mCisloKartyZam = value
        End Set
    End Property
    Public Property OrgClen() As String
        Get
            Return mOrgClen
        End Get
        Set(ByVal value As String)
            mOrgClen = value
        End Set
    End Property
    Public Property KodSkup() As String
        Get
            Return mKodSkup
        End Get
        Set(ByVal value As String)
            mKodSkup = value
        End Set
    End Property
    Public Property Adresa() As String
        Get
            Return mAdresa
        End Get
        Set(ByVal value As String)
            mAdresa = value
        End Set
    End Property
    Public Property MenoPriez() As String
        Get
            Return mMenoPriez
        End Get
        Set(ByVal value As String)
            mMenoPriez = value
        End Set
    End Property

    ''' <summary>
    ''' Only PristupPrava2Obj is created here. The DataTable properties stay Nothing until a caller
    ''' assigns them, so readers must check for Nothing first.
    ''' </summary>
    Public Sub New()

        mPristupPrava2Obj = New ZamestnanecPristupPrava2Obj()
    End Sub
End Class
