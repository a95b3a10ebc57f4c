''' <summary>
''' Holds one record of fifteen text values, each exposed as a public read/write property over its
''' own private field. Nothing is computed, converted or checked here: a setter stores exactly what
''' it is given and the getter hands it back unchanged. Any parsing, defaulting or validation must
''' be done by the code that fills or reads an instance.
''' </summary>
Public Class PSAccess

    ''' <summary>
    ''' There is no constructor and no initializer, so every field starts as Nothing; a getter
    ''' returns Nothing until its setter has run, and readers must handle Nothing as well as an
    ''' empty string.
    ''' </summary>
    Private mIDAccess As String
    Private mNazovAccess As String
    Private mPoznamkaAccess As String
    Private mIDMaster As String
    Private mAccess As String
    Private mExtHlava As String
    Private mAccessPar1 As String
    Private mAccessPar2 As String
    Private mAccessPar3 As String
    Private mCodeRequest As String
    Private mDoorMonitor As String
    Private mDoorMonitorType As String
    Private mGlobalCode As String
    Private mDoorOpeningTime As String
    Private mDoorMonitorTime As String


    ''' <summary>
    ''' A property with no access modifier is Public in a Visual Basic class; the setter keeps the
    ''' value as given, including Nothing or untrimmed text.
    ''' </summary>
    Property IDAccess As String
        Get
            Return mIDAccess
        End Get

        Set(ByVal value As String)
            mIDAccess = value
        End Set
    End Property

    Property IDMaster As String
        Get
            Return mIDMaster
        End Get

        Set(ByVal value As String)
            mIDMaster = value
        End Set
    End Property

    Property Access As String
        Get
            Return mAccess
        End Get

        Set(ByVal value As String)
            mAccess = value
        End Set
    End Property

    Property ExtHlava As String
        Get
            Return mExtHlava
        End Get

        Set(ByVal value As String)
            mExtHlava = value
        End Set
    End Property

    ''' <summary>
    ''' AccessPar1, AccessPar2 and AccessPar3 are three independent slots; no code here links them,
    ''' orders them or requires any of them to be set.
    ''' </summary>
    Property AccessPar1 As String
        Get
            Return mAccessPar1
        End Get

        Set(ByVal value As String)
            mAccessPar1 = value
        End Set
    End Property

    Property AccessPar2 As String
        Get
            Return mAccessPar2
        End Get

        Set(ByVal value As String)
            mAccessPar2 = value
        End Set
    End Property

    Property AccessPar3 As String
        Get
            Return mAccessPar3
        End Get

        Set(ByVal value As String)
            mAccessPar3 = value
        End Set
    End Property

    Property NazovAccess As String
        Get
            Return mNazovAccess
        End Get

        Set(ByVal value As String)
            mNazovAccess = value
        End Set
    End Property

    Property PoznamkaAccess As String
        Get
            Return mPoznamkaAccess
        End Get

        Set(ByVal value As String)
            mPoznamkaAccess = value
        End Set
    End Property

    ''' <summary>
    ''' Both time values are kept as strings, so a value such as "abc" is accepted and stored, and
    ''' only fails where a caller converts it to a number or time.
    ''' </summary>
    Property DoorMonitorTime As String
         Get
            Return mDoorMonitorTime
        End Get

        Set(ByVal value As String)
            mDoorMonitorTime = value
        End Set
    End Property

    Property DoorOpeningTime As String
        Get
            Return mDoorOpeningTime
        End Get

        Set(ByVal value As String)
            mDoorOpeningTime = value
        End Set
    End Property

    Property GlobalCode As String
        Get
            Return mGlobalCode
        End Get

        Set(ByVal value As String)
            mGlobalCode = value
        End Set
    End Property

    Property DoorMonitorType As String
        Get
            Return mDoorMonitorType
        End Get

        Set(ByVal value As String)
            mDoorMonitorType = value
        End Set
    End Property

    ''' <summary>
    ''' DoorMonitor and DoorMonitorType are separate properties with no rule tying one to the other,
    ''' so either may be set without the other.
    ''' </summary>
    Property DoorMonitor As String
        Get
            Return mDoorMonitor
        End Get

        Set(ByVal value As String)
            mDoorMonitor = value
        End Set
    End Property

    Property CodeRequest As String
        Get
            Return mCodeRequest
        End Get

        Set(ByVal value As String)
            mCodeRequest = value
        End Set
    End Property
End Class
