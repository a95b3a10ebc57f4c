''' <summary>
''' Holds one record as plain get/set properties with no validation or behaviour: eight code and
''' text strings, a string parameter and a decimal parameter, and two Date values, InePriplOd and
''' InePriplDo. The constructor sets both dates to Date.MinValue, which is also the default value of
''' a Date field, so a new object has no date range until a caller assigns one. The string fields
''' start as Nothing and InePriplParD1 starts as 0 until they are set.
''' </summary>
Public Class InePriplCis
    Private mInePriplKod As String
    Private mInePriplText As String
    Private mInePriplOd As Date
    Private mInePriplDo As Date
    Private mInePriplTyp As String
    Private mInePriplSkr As String
    Private mInePriplKodPAM As String
    Private mInePriplPozn As String
    Private mInePriplOrgW As String
    Private mInePriplSkupW As String
    Private mInePriplParS1 As String
    Private mInePriplParD1 As Decimal

    Public Property InePriplParD1() As Decimal
        Get
            Return mInePriplParD1
        End Get
        Set(ByVal value As Decimal)
            mInePriplParD1 = value
        End Set
    End Property
    Public Property InePriplParS1() As String
        Get
            Return mInePriplParS1
        End Get
        Set(ByVal value As String)
            mInePriplParS1 = value
        End Set
    End Property

    Public Property InePriplOd() As Date
        Get
            Return mInePriplOd
        End Get
        Set(ByVal value As Date)
            mInePriplOd = value
        End Set
    End Property
    Public Property InePriplDo() As Date
        Get
            Return mInePriplDo
        End Get
        Set(ByVal value As Date)
            mInePriplDo = value
        End Set
    End Property
    Public Property InePriplKod() As String
        Get
            Return mInePriplKod
        End Get
        Set(ByVal value As String)
            mInePriplKod = value
        End Set
    End Property
    Public Property InePriplOrgW() As String
        Get
            Return mInePriplOrgW
        End Get
        Set(ByVal value As String)
            mInePriplOrgW = value
        End Set
    End Property
    Public Property InePriplSkupW() As String
        Get
            Return mInePriplSkupW
        End Get
        Set(ByVal value As String)
            mInePriplSkupW = value
        End Set
    End Property
    Public Property InePriplKodPAM() As String
        Get
            Return mInePriplKodPAM
        End Get
        Set(ByVal value As String)
            mInePriplKodPAM = value
        End Set
    End Property
    Public Property InePriplTyp() As String
        Get
            Return mInePriplTyp
        End Get
        Set(ByVal value As String)
            mInePriplTyp = value
        End Set
    End Property
    Public Property InePriplSkr() As String
        Get
            Return mInePriplSkr
        End Get
        Set(ByVal value As String)
            mInePriplSkr = value
        End Set
    End Property
    Public Property InePriplText() As String
        Get
            Return mInePriplText
        End Get
        Set(ByVal value As String)
            mInePriplText = value
        End Set
    End Property

    Public Property InePriplPozn() As String
        Get
            Return mInePriplPozn
        End Get
        Set(ByVal value As String)
            mInePriplPozn = value
        End Set
    End Property
    Public Sub New()
        InePriplOd = Date.MinValue
        InePriplDo = Date.MinValue
    End Sub

End Class
