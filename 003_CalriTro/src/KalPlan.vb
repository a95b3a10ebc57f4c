''' <summary>
''' Holds one monthly record for a KodKal code, given by month and year, together with a note and a
''' fond value; this is the object KalPlanOp reads from and writes to dsKalPlan.
''' </summary>
Public Class KalPlan

    Private mKodKal As String
    Private mPlanKalMesiac As Integer
    Private mPlanKalRok As Integer
    Private mPlanKalPozn As String
    Private mPlanKalFond As String

    Property KodKal() As String
        Get
            KodKal = mKodKal
        End Get
        Set(ByVal value As String)
            mKodKal = value
        End Set
    End Property
    Property PlanKalMesiac() As Integer
        Get
            PlanKalMesiac = mPlanKalMesiac
        End Get
        Set(ByVal value As Integer)
            mPlanKalMesiac = value
        End Set
    End Property
    Property PlanKalRok() As Integer
        Get
            PlanKalRok = mPlanKalRok
        End Get
        Set(ByVal value As Integer)
            mPlanKalRok = value
        End Set
    End Property
    ''' <summary>
    ''' KalPlanOp.CreateCisObj never sets this property, so loaded objects keep Nothing here, and a
    ''' later insert then stores it as NULL.
    ''' </summary>
    Property PlanKalPozn() As String
        Get
            PlanKalPozn = mPlanKalPozn
        End Get
        Set(ByVal value As String)
            mPlanKalPozn = value
        End Set
    End Property
    Property PlanKalFond() As String
        Get
            PlanKalFond = mPlanKalFond
        End Get
        Set(ByVal value As String)
            mPlanKalFond = value
        End Set
    End Property

End Class
