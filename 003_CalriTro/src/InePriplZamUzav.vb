' Holds values from the dsInePriplZamUzav table in InePriplZamUzav objects and writes them with
' parameterised SQL commands on the connection in mDbConn. InePriplZamUzavOp turns rows into
' objects with CreateCisObj, or with CreateCisObj2 when only the code, OsCislo, value and note
' columns are needed. It writes objects back through CreateTableRow or InsertRecord, and
' InsertRecord gets its parameters from DoplnenieParametrov. DeleteRecord2 clears a whole
' InePriplRok and InePriplMesiac for one OsCislo. SQLInePriplUzavA only builds query text, which
' pairs each row with its dsInePriplCis entry. Commands join mDbConn.DBTransMSS when it is set,
' and failures are rethrown as CDSException.
Imports System
Imports System.Data.SqlClient

''' <summary>
''' Plain property holder with one field per table column. Fields that are never set stay Nothing
''' for strings, 0 for integers and the Date default for InePriplEvidDC.
''' </summary>
Public Class InePriplZamUzav
    Private mIDInePripl As Integer
    Private mInePriplKod As String
    Private mOsCislo As String
    Private mInePriplHodn As String
    Private mInePriplRok As Integer
    Private mInePriplMesiac As Integer
    Private mInePriplPozn As String
    Private mInePriplEvidOsCislo As String
    Private mInePriplEvidDC As Date

    Public Property InePriplEvidDC() As Date
        Get
            Return mInePriplEvidDC
        End Get
        Set(ByVal Value As Date)
            mInePriplEvidDC = Value
        End Set
    End Property
    Public Property InePriplEvidOsCislo() As String
        Get
            Return mInePriplEvidOsCislo
        End Get
        Set(ByVal Value As String)
            mInePriplEvidOsCislo = Value
        End Set
    End Property
    Public Property IDInePripl() As Integer
        Get
            Return mIDInePripl
        End Get
        Set(ByVal Value As Integer)
            mIDInePripl = Value
        End Set
    End Property
    Public Property InePriplRok() As Integer
        Get
            Return mInePriplRok
        End Get
        Set(ByVal Value As Integer)
            mInePriplRok = Value
        End Set
    End Property
    Public Property InePriplMesiac() As Integer
        Get
            Return mInePriplMesiac
        End Get
        Set(ByVal Value As Integer)
            mInePriplMesiac = Value
        End Set
    End Property
    Public Property InePriplKod() As String
        Get
            Return mInePriplKod
        End Get
        Set(ByVal Value As String)
            mInePriplKod = Value
        End Set
    End Property
    Public Property InePriplHodn() As String
        Get
            Return mInePriplHodn
        End Get
        Set(ByVal Value As String)
            mInePriplHodn = Value
        End Set
    End Property
    Public Property OsCislo() As String
        Get
            Return mOsCislo
        End Get
        Set(ByVal Value As String)
            mOsCislo = Value
        End Set
    End Property
    Public Property InePriplPozn() As String
        Get
            Return mInePriplPozn
        End Get
        Set(ByVal Value As String)
            mInePriplPozn = Value
        End Set
    End Property
End Class
''' <summary>
''' Has insert and delete methods but no update, so changing a month's rows means deleting them with
''' DeleteRecord2 and then inserting them again.
''' </summary>
Public Class InePriplZamUzavOp
    Inherits CBaseClass
    Private Const CN As String = "InePriplZamUzavOp"

    ''' <summary>
    ''' Works like the InePriplZam mapper but also reads InePriplRok and InePriplMesiac. A NULL in
    ''' InePriplHodn or InePriplEvidDC is not turned into an empty string, so it surfaces as a
    ''' CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim cisobj As New InePriplZamUzav
            cisobj.IDInePripl = r.Item("IDInePripl")
            cisobj.InePriplKod = r.Item("InePriplKod") & ""
            cisobj.InePriplRok = r.Item("InePriplRok")
            cisobj.InePriplMesiac = r.Item("InePriplMesiac")
            cisobj.OsCislo = r.Item("OsCislo") & ""
            cisobj.InePriplHodn = r.Item("InePriplHodn")

            cisobj.InePriplPozn = r.Item("InePriplPozn") & ""

            cisobj.InePriplEvidOsCislo = r.Item("InePriplEvidOsCislo") & ""
            cisobj.InePriplEvidDC = r.Item("InePriplEvidDC")

            Return cisobj
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
    End Function
    ''' <summary>
    ''' Reads only InePriplKod, OsCislo, InePriplHodn and InePriplPozn, so rows without the ID,
    ''' period or evidence columns can be mapped. The other fields keep their defaults, so
    ''' InePriplEvidOsCislo stays Nothing and is later inserted as NULL. Errors carry the
    ''' "-CreateCisObj" tag.
    ''' </summary>
    Public Function CreateCisObj2(ByVal r As Object) As Object
        Try
            Dim cisobj As New InePriplZamUzav
            cisobj.InePriplKod = r.Item("InePriplKod") & ""
            cisobj.OsCislo = r.Item("OsCislo") & ""
            cisobj.InePriplHodn = r.Item("InePriplHodn")

            cisobj.InePriplPozn = r.Item("InePriplPozn") & ""

            Return cisobj
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateCisObj")
        End Try
    End Function
    ''' <summary>
    ''' Fills the given row in place and returns that same row.
    ''' </summary>
    Public Function CreateTableRow(ByVal o As InePriplZamUzav, ByRef r As DataRow) As DataRow
        Try
            r("IDInePripl") = o.IDInePripl
            r("InePriplKod") = o.InePriplKod
            r("OsCislo") = o.OsCislo
            r("InePriplHodn") = o.InePriplHodn
            r("InePriplPozn") = o.InePriplPozn
            ''std na zrusenie
            r("InePriplEvidOsCislo") = o.InePriplEvidOsCislo
            r("InePriplEvidDC") = o.InePriplEvidDC

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-CreateTableRow")
        End Try
        Return r
    End Function

    ''' <summary>
    ''' The column list has no IDInePripl, so the object's ID is neither written nor set by this
    ''' call. The method returns True after the command runs and otherwise throws.
    ''' </summary>
    Public Function InsertRecord(ByVal o As InePriplZamUzav) As Boolean
        Dim str As String = "INSERT INTO " & mTableName & " (InePriplKod, OsCislo, InePriplRok, InePriplMesiac, InePriplPozn, InePriplHodn,InePriplEvidOsCislo, InePriplEvidDC) VALUES(@InePriplKod, @OsCislo, @InePriplRok, @InePriplMesiac, @InePriplPozn, @InePriplHodn,@InePriplEvidOsCislo,@InePriplEvidDC)"
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = str

        DoplnenieParametrov(cmd, o, True)

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-InsertRecord")
        End Try
        cmd = Nothing
        InsertRecord = bRetVal
    End Function

    ''' <summary>
    ''' AddWithValue infers each SQL type from the .NET value it is given. InePriplPozn and
    ''' InePriplHodn become NULL when they are empty or Nothing, since = "" is true for both.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As InePriplZamUzav, ByVal Insert As Boolean)
        If Insert Then
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
        End If
        cmd.Parameters.AddWithValue("@InePriplKod", o.InePriplKod)
        If o.InePriplPozn = "" Then
            cmd.Parameters.AddWithValue("@InePriplPozn", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@InePriplPozn", o.InePriplPozn)
        End If
        If o.InePriplHodn = "" Then
            cmd.Parameters.AddWithValue("@InePriplHodn", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@InePriplHodn", o.InePriplHodn)
        End If

        cmd.Parameters.AddWithValue("@InePriplRok", o.InePriplRok)
        cmd.Parameters.AddWithValue("@InePriplMesiac", o.InePriplMesiac)

        'std na zrusenie
        If o.InePriplEvidOsCislo Is Nothing Then
            ' Only Nothing maps to NULL here. An empty string is stored as an empty string, unlike
            ' InePriplPozn and InePriplHodn above.
            cmd.Parameters.AddWithValue("@InePriplEvidOsCislo", System.DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@InePriplEvidOsCislo", o.InePriplEvidOsCislo)
        End If
        ' Always sent as a value, so an object whose date was never set passes the Date default
        ' value.
        cmd.Parameters.AddWithValue("@InePriplEvidDC", o.InePriplEvidDC)

    End Sub

    ''' <summary>
    ''' Unlike the key delete in InePriplZamOp, InePriplKod is not part of the filter, so every code
    ''' for oc in that rok and mesiac is removed. The method returns True even when nothing matched.
    ''' </summary>
    Public Function DeleteRecord2(ByVal oc As String, ByVal rok As Integer, ByVal mesiac As Integer) As Boolean
        Dim bRetVal As Boolean = False
        Dim cmd As New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim str As String
            str = "DELETE FROM " & mTableName & " WHERE InePriplRok =@InePriplRok AND InePriplMesiac=@InePriplMesiac AND OsCislo=@OsCislo"

            cmd.Parameters.AddWithValue("@OsCislo", oc)
            cmd.Parameters.AddWithValue("@InePriplRok", rok)
            cmd.Parameters.AddWithValue("@InePriplMesiac", mesiac)

            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            bRetVal = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, CN & "-DeleteRecord")
        End Try

        cmd = Nothing

        DeleteRecord2 = bRetVal
    End Function
    ''' <summary>
    ''' Returns the query text without running it. The left join keeps rows that have no
    ''' dsInePriplCis match, with that table's columns as NULL. Example: OsCislo A'B, Rok 5, Mesiac
    ''' 3 gives ... OsCislo ='A''B' AND dsInePriplZamUzav.InePriplRok =5 AND
    ''' dsInePriplZamUzav.InePriplMesiac =3.
    ''' </summary>
    Public Function SQLInePriplUzavA(ByVal OsCislo As String, ByVal Rok As Integer, ByVal Mesiac As Integer) As String
        Return "SELECT * from dsInePriplZamUzav left join dsInePriplCis on (dsInePriplZamUzav.InePriplKod  = dsInePriplCis.InePriplKod)  WHERE dsInePriplZamUzav.OsCislo ='" & Replace(OsCislo, "'", "''") & "' AND dsInePriplZamUzav.InePriplRok =" & Rok & " AND dsInePriplZamUzav.InePriplMesiac =" & Mesiac
    End Function
    ''' <summary>
    ''' Points mTableName at dsInePriplZamUzav, and that name is used in the INSERT and DELETE texts
    ''' of this class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsInePriplZamUzav"
        mOrderString = "InePriplKod"
        mWhereString = ""
    End Sub
End Class
