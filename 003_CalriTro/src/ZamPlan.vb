' Holds one plan entry for one OsCislo in one month of one year, with a note and a fund value as
' text. Its properties pass values through unchanged. ZamPlanOp fills it from rows and stores
' empty note or fund strings as NULL.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class ZamPlan

    Private mOsCislo As String
    ''' <summary>
    ''' Month and year together with OsCislo are the key that ZamPlanOp uses to find a row to update
    ''' or delete.
    ''' </summary>
    Private mPlanZamMesiac As Integer
    Private mPlanZamRok As Integer
    Private mPlanZamPozn As String
    Private mPlanZamFond As String

    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property PlanZamMesiac() As Integer
        Get
            Return mPlanZamMesiac
        End Get
        Set(ByVal Value As Integer)
            mPlanZamMesiac = Value
        End Set
    End Property
    Public Property PlanZamRok() As Integer
        Get
            Return mPlanZamRok
        End Get
        Set(ByVal Value As Integer)
            mPlanZamRok = Value
        End Set
    End Property
    Public Property PlanZamPozn() As String
        Get
            Return mPlanZamPozn
        End Get
        Set(ByVal Value As String)
            mPlanZamPozn = Value
        End Set
    End Property
    Public Property PlanZamFond() As String
        Get
            Return mPlanZamFond
        End Get
        Set(ByVal Value As String)
            mPlanZamFond = Value
        End Set
    End Property
End Class
