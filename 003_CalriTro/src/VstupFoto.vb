''' <summary>
''' Holds one row of the dsVstupFoto table as plain get/set properties over private fields, with no
''' validation or conversion of its own. VstupFotoOp fills an instance from a data row in
''' CreateCisObj and reads the same properties back to bind its insert parameters, so each property
''' corresponds to a column of the same name.
''' </summary>
Public Class VstupFoto
    Private mIDVstupF As Integer
    Private mOsCisloF As String
    ''' <summary>
    ''' Date and time are kept in two separate Date fields; on insert VstupFotoOp passes VstupCasF
    ''' through OnlyTimeDB before binding it.
    ''' </summary>
    Private mVstupCasF, mVstupDatF As Date
    Private mSnimacF As String
    Private mKartaZamF As String
    Private mPrerusenieF As String
    Private mSuborF As String
    ''' <summary>
    ''' The property hands out and stores the array reference itself, so a caller that changes the
    ''' returned array changes this object's data too.
    ''' </summary>
    Private mFotoF() As Byte

    Public Property FotoF() As Byte()
        Get
            Return mFotoF
        End Get
        Set(ByVal Value As Byte())
            mFotoF = Value
        End Set
    End Property

    Public Property SuborF() As String
        Get
            Return mSuborF
        End Get
        Set(ByVal Value As String)
            mSuborF = Value
        End Set
    End Property

    Public Property IDVstupF() As Integer
        Get
            Return mIDVstupF
        End Get
        Set(ByVal Value As Integer)
            mIDVstupF = Value
        End Set
    End Property
    Public Property OsCisloF() As String
        Get
            Return mOsCisloF
        End Get
        Set(ByVal Value As String)
            mOsCisloF = Value
        End Set
    End Property
    Public Property PrerusenieF() As String
        Get
            Return mPrerusenieF
        End Get
        Set(ByVal Value As String)
            mPrerusenieF = Value
        End Set
    End Property
    Public Property KartaZamF() As String
        Get
            Return mKartaZamF
        End Get
        Set(ByVal Value As String)
            mKartaZamF = Value
        End Set
    End Property
    Public Property SnimacF() As String
        Get
            Return mSnimacF
        End Get
        Set(ByVal Value As String)
            mSnimacF = Value
        End Set
    End Property
    Public Property VstupDatF() As Date
        Get
            Return mVstupDatF
        End Get
        Set(ByVal Value As Date)
            mVstupDatF = Value
        End Set
    End Property
    Public Property VstupCasF() As Date
        Get
            Return mVstupCasF
        End Get
        Set(ByVal Value As Date)
            mVstupCasF = Value
        End Set
    End Property

End Class
