''' <summary>
''' Holds one osVydaj row: a row id, the IDObj it belongs to, a date, a dish number, an OsCisloVyd
''' and a quantity. OSVydajOp fills it from query rows and binds its fields as command parameters.
''' Every property just stores its backing field.
''' </summary>
Public Class OSVydaj
    ''' <summary>
    ''' Not written by the insert. InsertUpdateRecord uses it only to check whether a row already
    ''' exists.
    ''' </summary>
    Private mIDVyd As Long
    Private mIDObj As Long
    Private mOsCisloVyd As String
    Private mDatumVyd As Date
    Private mCisloJedlaJL As String
    Private mMnozstvoVyd As Integer

    Public Property IDVyd() As Long
        Get
            Return mIDVyd
        End Get

        Set(ByVal Value As Long)
            mIDVyd = Value
        End Set
    End Property

    Public Property IDObj() As Long
        Get
            Return mIDObj
        End Get

        Set(ByVal Value As Long)
            mIDObj = Value
        End Set
    End Property

    Public Property DatumVyd() As Date
        Get
            Return mDatumVyd
        End Get

        Set(ByVal Value As Date)
            mDatumVyd = Value
        End Set
    End Property

    Public Property CisloJedlaJL() As String
        Get
            Return mCisloJedlaJL
        End Get

        Set(ByVal Value As String)
            mCisloJedlaJL = Value
        End Set
    End Property

    Public Property OsCisloVyd() As String
        Get
            Return mOsCisloVyd
        End Get

        Set(ByVal Value As String)
            mOsCisloVyd = Value
        End Set
    End Property

    Public Property MnozstvoVyd() As Integer
        Get
            Return mMnozstvoVyd
        End Get

        Set(ByVal Value As Integer)
            mMnozstvoVyd = Value
        End Set
    End Property

End Class
