''' <summary>
''' Defines NeopravnenyVstup and NeplatnaKarta as plain property holders, where each property reads
''' and writes one private field without checks. It also defines NeopravnenyVstupOp, which maps
''' dsNeopravnenyVstup rows to NeopravnenyVstup objects. CreateCisObj builds each object, and
''' CreateCisCollection calls it for every row of cisDataTable. DeleteRecord removes a row by
''' IDNVstup, inside the base class's open transaction when one exists. Failures are rethrown as
''' CDSException, tagged with a SnimacOp method name.
''' </summary>
Public Class NeopravnenyVstup
    Private mIDNVstup As Integer
    Private mCisloSnimac As String
    Private mCisloNeevidKarty As String
    ''' <summary>
    ''' CasNeevidKarty and DatNeevidKarty are separate Date values, filled from separate columns by
    ''' NeopravnenyVstupOp.CreateCisObj.
    ''' </summary>
    Private mCasNeevidKarty As Date
    Private mDatNeevidKarty As Date

    Public Property CisloSnimac() As String
        Get
            Return mCisloSnimac
        End Get
        Set(ByVal Value As String)
            mCisloSnimac = Value
        End Set
    End Property
    Public Property CisloNeevidKarty() As String
        Get
            Return mCisloNeevidKarty
        End Get
        Set(ByVal Value As String)
            mCisloNeevidKarty = Value
        End Set
    End Property
    Public Property DatNeevidKarty() As Date
        Get
            Return mDatNeevidKarty
        End Get
        Set(ByVal Value As Date)
            mDatNeevidKarty = Value
        End Set
    End Property
    Public Property CasNeevidKarty() As Date
        Get
            Return mCasNeevidKarty
        End Get
        Set(ByVal Value As Date)
            mCasNeevidKarty = Value
        End Set
    End Property
    Public Property IDNVstup() As Integer
        Get
            Return mIDNVstup
        End Get
        Set(ByVal Value As Integer)
            mIDNVstup = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub
End Class
Public Class NeopravnenyVstupOp
    Inherits CBaseClass
    Private Const CN As String = "SnimacOp"

    ''' <summary>
    ''' The two card strings accept NULL by appending "", but IDNVstup and both Date columns are
    ''' assigned directly, so a NULL there fails and is rethrown as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim cO As NeopravnenyVstup

        Try
            cO = New NeopravnenyVstup
            cO.IDNVstup = r("IDNVstup")
            cO.CisloSnimac = r("CisloSnimac") & ""
            cO.CisloNeevidKarty = r("CisloNeevidKarty") & ""
            cO.CasNeevidKarty = r("CasNeevidKarty")
            cO.DatNeevidKarty = r("DatNeevidKarty")
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "SnimacOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "SnimacOp-CreateCisObj")
        End Try
        Return cO
    End Function
    ''' <summary>
    ''' Returns True once the DELETE runs, whether or not a row matched; errors surface as
    ''' CDSException, not as False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim retcode As Boolean = False
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            ' SqlClient needs the command enlisted when the connection has a pending local
            ' transaction.
            If Not mDbConn.DBTransMSS Is Nothing Then cmd.Transaction = mDbConn.DBTransMSS

            Dim stmt As String = "DELETE FROM " & mTableName & _
                                 " WHERE IDNVstup = @IDNVstup"
            cmd.CommandText = stmt
            cmd.Parameters.AddWithValue("@IDNVstup", o.IDNVstup)
            cmd.ExecuteNonQuery()
            retcode = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "SnimacOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "SnimacOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return retcode
    End Function

    ''' <summary>
    ''' Produces one NeopravnenyVstup per row of cisDataTable, in row order; an empty table gives an
    ''' empty Collection.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim collection As New Collection
        Dim cisRow As DataRow
        Dim cisObj As NeopravnenyVstup
        For Each cisRow In cisDataTable.Rows
            cisObj = CreateCisObj(cisRow)
            collection.Add(cisObj)
        Next
        Return collection
    End Function
    ''' <summary>
    ''' Sets IDNVstup as mOrderString and leaves mWhereString empty for the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsNeopravnenyVstup"
        mOrderString = "IDNVstup"
        mWhereString = ""
    End Sub

End Class
'- - - - - - - - - - - - - - - - NeplatnaKarta - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
Public Class NeplatnaKarta
    ''' <summary>
    ''' Both fields stay Nothing until set, because the constructor assigns nothing.
    ''' </summary>
    Private mCisloNeplatKart As String
    Private mPoznamkaNeplatKart As String
    Public Property CisloNeplatKart() As String
        Get
            Return mCisloNeplatKart
        End Get
        Set(ByVal Value As String)
            mCisloNeplatKart = Value
        End Set
    End Property
    Public Property PoznamkaNeplatKart() As String
        Get
            Return mPoznamkaNeplatKart
        End Get
        Set(ByVal Value As String)
            mPoznamkaNeplatKart = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

End Class
