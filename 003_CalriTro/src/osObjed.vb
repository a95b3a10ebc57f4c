''' <summary>
''' Holds one row of the osObjed table as plain properties with no logic of their own. OSObjedOp
''' fills it from a data row in CreateCisObj and reads it back when building insert and update
''' parameters. IDObj is the identity key and is written back through the ByRef argument of
''' InsertRecord. OSObjedOp.InsertRecord sets Zostatok equal to MnozstvoObj just before an insert
''' and leaves it out of updates. TypZmena is written as NULL when empty, and loading a row leaves
''' it unset.
''' </summary>
Public Class OSObjed
    Private mIDObj As Int64
    Private mDatumObj As Date
    Private mCisloJedlaJL As String
    Private mOsCislo As String
    Private mOsCisloPoslZmenaObj As String
    Private mMnozstvoObj As Integer
    Private mZostatok As Integer
    Private mTypZmena As String
    Public Property TypZmena() As String
        Get
            Return Me.mTypZmena
        End Get
        Set(ByVal value As String)
            Me.mTypZmena = value
        End Set
    End Property
    Public Property IDObj() As Int64
        Get
            Return Me.mIDObj
        End Get
        Set(ByVal value As Int64)
            Me.mIDObj = value
        End Set
    End Property
    Public Property DatumObj() As Date
        Get
            Return Me.mDatumObj
        End Get
        Set(ByVal value As Date)
            Me.mDatumObj = value
        End Set
    End Property
    Public Property CisloJedlaJL() As String
        Get
            Return Me.mCisloJedlaJL
        End Get
        Set(ByVal value As String)
            Me.mCisloJedlaJL = value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return Me.mOsCislo
        End Get
        Set(ByVal value As String)
            Me.mOsCislo = value
        End Set
    End Property
    Public Property OsCisloPoslZmenaObj() As String
        Get
            Return Me.mOsCisloPoslZmenaObj
        End Get
        Set(ByVal value As String)
            Me.mOsCisloPoslZmenaObj = value
        End Set
    End Property
    Public Property MnozstvoObj() As Integer
        Get
            Return Me.mMnozstvoObj
        End Get
        Set(ByVal value As Integer)
            Me.mMnozstvoObj = value
        End Set
        End Property
    Public Property Zostatok() As Integer
        Get
            Return Me.mZostatok
        End Get
        Set(ByVal value As Integer)
            Me.mZostatok = value
        End Set
    End Property
End Class
