''' <summary>
''' Carries one record's values as plain properties: an InePriplKod code, OsCislo, InePriplHodn,
''' InePriplRok and InePriplMesiac, a note, and the InePriplEvidOsCislo and InePriplEvidDC fields.
''' It does no validation and no database access, and each property only reads or writes its backing
''' field. A new instance keeps its strings as Nothing, its integers at zero and InePriplEvidDC at
''' DateTime.MinValue until a caller sets them.
''' </summary>
Public Class InePriplZam
    Private mIDInePripl As Integer
    Private mInePriplKod As String
    Private mOsCislo As String
    ''' <summary>
    ''' InePriplHodn is stored as a string, so any parsing or numeric check falls to the caller.
    ''' </summary>
    Private mInePriplHodn As String
    ''' <summary>
    ''' InePriplRok and InePriplMesiac accept any Integer, and nothing here limits their range.
    ''' </summary>
    Private mInePriplRok As Integer
    Private mInePriplMesiac As Integer
    Private mInePriplPozn As String
    Private mInePriplEvidOsCislo As String
    Private mInePriplEvidDC As DateTime

    ''' <summary>
    ''' The empty constructor lets a caller create the object first and then fill its properties one
    ''' at a time.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property InePriplEvidDC() As DateTime
        Get
            Return Me.mInePriplEvidDC
        End Get
        Set(Value As DateTime)
            Me.mInePriplEvidDC = Value
        End Set
    End Property
    Public Property InePriplEvidOsCislo() As String
        Get
            Return Me.mInePriplEvidOsCislo
        End Get
        Set(Value As String)
            Me.mInePriplEvidOsCislo = Value
        End Set
    End Property
    Public Property IDInePripl() As Integer
        Get
            Return Me.mIDInePripl
        End Get
        Set(Value As Integer)
            Me.mIDInePripl = Value
        End Set
    End Property
    Public Property InePriplRok() As Integer
        Get
            Return Me.mInePriplRok
        End Get
        Set(Value As Integer)
            Me.mInePriplRok = Value
        End Set
    End Property
    Public Property InePriplMesiac() As Integer
        Get
            Return Me.mInePriplMesiac
        End Get
        Set(Value As Integer)
            Me.mInePriplMesiac = Value
        End Set
    End Property
    Public Property InePriplKod() As String
        Get
            Return Me.mInePriplKod
        End Get
        Set(Value As String)
            Me.mInePriplKod = Value
        End Set
    End Property
    Public Property InePriplHodn() As String
        Get
            Return Me.mInePriplHodn
        End Get
        Set(Value As String)
            Me.mInePriplHodn = Value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return Me.mOsCislo
        End Get
        Set(Value As String)
            Me.mOsCislo = Value
        End Set
    End Property
    Public Property InePriplPozn() As String
        Get
            Return Me.mInePriplPozn
        End Get
        Set(Value As String)
            Me.mInePriplPozn = Value
        End Set
    End Property
End Class
