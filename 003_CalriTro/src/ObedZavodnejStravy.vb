' Reads, compares and writes rows of the osDruhStrava table through OSDruhStravaOp, and defines
' OSJedalnyListok, a property holder with no logic of its own. LoadData builds a query from mSQL
' plus the inherited mWhereString and mOrderString, and CreateCisCollection then turns each loaded
' row into an OSDruhStrava through CreateCisObj. ChangedObject re-reads one row by KodDruhStrava
' and reports whether it still matches an object in memory. InsertRecord and UpdateRecord share
' parameter filling in DoplnenieParametrov, every command joins the connection's open transaction
' when there is one, and failures are rethrown as CDSException tagged with the class and method.
Imports System.Data.SqlClient

Public Class OSDruhStravaOp
    Inherits CBaseClass

    Private Const CN As String = "OSDruhStravaOp"

    ''' <summary>
    ''' Base SELECT text without a WHERE clause; LoadData and ChangedObject both append their own
    ''' WHERE, so adding one here would produce invalid SQL.
    ''' </summary>
    Public mSQL As String
    ''' <summary>
    ''' The untyped r is indexed by column name, so this accepts both a DataRow (from
    ''' CreateCisCollection) and an open SqlDataReader (from ChangedObject); columns read without
    ''' the &amp; "" guard fail conversion on NULL and surface as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r) As Object
        Dim ob As OSDruhStrava
        Dim sqlex As SqlException
        Dim cn As String
        Try
            ob = New OSDruhStrava

            ob.KodDruhStrava = r("KodDruhStrava")
            ob.NazovDruhStrava = r("NazovDruhStrava")
            ' Appending "" turns DBNull into an empty string, so an empty remark and a NULL remark
            ' look the same in memory.
            ob.PoznamkaDruhStrava = r("PoznamkaDruhStrava") & ""
            ob.VydajOd = r("VydajOd")
            ob.VydajDo = r("VydajDo")
            ob.FarbaRGB = r("FarbaRGB")
            ob.PreddefObjedCas = r("PreddefObjedCas")
            ob.PreddefObjedDen = r("PreddefObjedDen") & ""
            ' A NULL cancel time falls back to the order time; for example ZrusitDoCas NULL and
            ' PreddefObjedCas 10:00 gives ZrusitDoCas 10:00, and a later UpdateRecord writes that
            ' copied value back into the column.
            If r("ZrusitDoCas") Is DBNull.Value Then
                ob.ZrusitDoCas = ob.PreddefObjedCas
            Else
                ob.ZrusitDoCas = r("ZrusitDoCas")
            End If

            ob.ZrusitDoDen = r("ZrusitDoDen") & ""
            ' Same fallback for the day: an empty or NULL ZrusitDoDen takes PreddefObjedDen.
            If ob.ZrusitDoDen = "" Then
                ob.ZrusitDoDen = ob.PreddefObjedDen
            End If

            ob.MaxPocet = r("MaxPocet")

        Catch sqlex
            cn = "OSDruhStravaOp-CreateCisObj"
            Throw New CDSException(sqlex.Message, sqlex, cn)
        Catch ex As Exception
            cn = "OSDruhStravaOp-CreateCisObj"
            Throw New CDSException(ex.Message, ex, cn)
        End Try
        Return ob
    End Function

    Public Overrides Function LoadData() As Boolean
        ' A separate CBaseClass on the same connection runs the query, and only its resulting
        ' table is kept.
        Dim base As New CBaseClass
        base.Init(Me.mDbConn)
        Dim WhereDef As String
        Dim OrderDef As String

        ' Clauses are added only when non-empty and are inserted verbatim; with the constructor
        ' defaults the query is "select * from osDruhStrava  ORDER BY KodDruhStrava".
        If mWhereString <> "" Then
            WhereDef = " WHERE " & mWhereString
        Else
            WhereDef = ""
        End If
        If mOrderString <> "" Then
            OrderDef = " ORDER BY " & mOrderString
        Else
            OrderDef = ""
        End If

        Dim sql As String = mSQL + WhereDef + OrderDef

        base.LoadData(sql)
        mCisDataTable = base.cisDataTable
        base = Nothing
    End Function

    ''' <summary>
    ''' Returns -2 when no row has the object's key, -1 when any of the seven compared fields
    ''' differs, and 0 otherwise; MaxPocet and the ZrusitDo values are not compared, so differences
    ''' only there still give 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj) As Integer
        Dim sql As String
        Dim cmd As SqlCommand
        Dim result As Integer = 0

        sql = mSQL + " WHERE KodDruhStrava=@KodDruhStrava"
        cmd = New SqlCommand(sql, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@KodDruhStrava", obj.KodDruhStrava & "")
        ' A command on a connection with a pending local transaction must be enlisted in it, or
        ' ADO.NET refuses to execute it.
        If mDbConn.DBTransMSS IsNot Nothing Then
            cmd.Transaction = mDbConn.DBTransMSS
        End If
        Try
            Dim r As SqlDataReader
            r = cmd.ExecuteReader()
            If Not r.Read Then
                result = -2
            Else
                Dim o    'original values in db
                ' The database row passes through the same NULL defaults as loaded objects, so a
                ' NULL remark reads as "" and matches an object whose remark is empty.
                o = CreateCisObj(r)
                If o.NazovDruhStrava <> obj.NazovDruhStrava Then
                    result = -1
                End If
                If o.PoznamkaDruhStrava <> obj.PoznamkaDruhStrava Then
                    result = -1
                End If
                If o.VydajOd <> obj.VydajOd Then
                    result = -1
                End If
                If o.VydajDo <> obj.VydajDo Then
                    result = -1
                End If
                If o.PreddefObjedDen <> obj.PreddefObjedDen Then
                    result = -1
                End If
                If o.FarbaRGB <> obj.FarbaRGB Then
                    result = -1
                End If
                If o.PreddefObjedCas <> obj.PreddefObjedCas Then
                    result = -1
                End If
            End If
            r.Close()
            cmd = Nothing
        Catch sqlex As SqlException
            Dim cn As String = "OSDruhStravaOp-ChangedValues"
            Throw New CDSException(sqlex.Message, sqlex, cn)
        Catch ex As Exception
            Dim cn As String = "OSDruhStravaOp-ChangedValues"
            Throw New CDSException(ex.Message, ex, cn)
        End Try
        Return result
    End Function

    Public Overrides Function DeleteRecord(ByVal o) As Boolean
        Dim res As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            Dim sql As String
            ' Only the table name is concatenated; the key goes in as a parameter, and & "" turns
            ' a Nothing key into an empty string.
            sql = "DELETE FROM " & Me.mTableName & " WHERE KodDruhStrava = @KodDruhStrava"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@KodDruhStrava", o.KodDruhStrava & "")
            cmd.ExecuteNonQuery()

            res = True
        Catch sqlex As SqlException
            Dim cn As String = "OSDruhStravaOp-DeleteRecord"
            Throw New CDSException(sqlex.Message, sqlex, cn)
        Catch ex As Exception
            Dim cn As String = "OSDruhStravaOp-DeleteRecord"
            Throw New CDSException(ex.Message, ex, cn)
        End Try
        cmd = Nothing
        Return res
    End Function

    ''' <summary>
    ''' Writes all eleven columns; DoplnenieParametrov is called with True so that it also supplies
    ''' the key parameter.
    ''' </summary>
    Public Function InsertRecord(ByVal o As OSDruhStrava) As Boolean
        Dim sqlStr As String

        sqlStr = "INSERT INTO " & Me.mTableName & " (KodDruhStrava, NazovDruhStrava, PoznamkaDruhStrava, VydajOd, " & _
                 "VydajDo, PreddefObjedDen, FarbaRGB, PreddefObjedCas, MaxPocet, ZrusitDoDen, ZrusitDoCas) " & _
                 "VALUES(@KodDruhStrava, @NazovDruhStrava, @PoznamkaDruhStrava, @VydajOd, @VydajDo, @PreddefObjedDen, @FarbaRGB, " & _
                 " @PreddefObjedCas, @MaxPocet, @ZrusitDoDen, @ZrusitDoCas)"
        Dim result As Boolean = False

        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sqlStr

        ' Parameters are filled before the transaction is attached; the order does not matter as
        ' long as both happen before ExecuteNonQuery.
        DoplnenieParametrov(cmd, o, True)
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()

            result = True
        Catch sqlex As SqlException
            Dim cn As String = "OSDruhStravaOp-InsertRecord"
            Throw New CDSException(sqlex.Message, sqlex, cn)
        Catch ex As Exception
            Dim cn As String = "OSDruhStravaOp-InsertRecord"
            Throw New CDSException(ex.Message, ex, cn)
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' The key appears only in the WHERE clause, so this method cannot change KodDruhStrava; a row
    ''' whose key no longer exists is updated silently with no error.
    ''' </summary>
    Public Function UpdateRecord(ByVal o As OSDruhStrava) As Boolean
        Dim sqlStr As String
        Dim cmd As SqlCommand
        sqlStr = "UPDATE " & Me.mTableName & " SET " & _
                  "NazovDruhStrava=@NazovDruhStrava," & _
                  "PoznamkaDruhStrava=@PoznamkaDruhStrava," & _
                  "VydajOd=@VydajOd," & _
                  "VydajDo=@VydajDo," & _
                  "PreddefObjedDen=@PreddefObjedDen," & _
                  "ZrusitDoDen=@ZrusitDoDen," & _
                  "ZrusitDoCas=@ZrusitDoCas," & _
                  "FarbaRGB=@FarbaRGB," & _
                  "MaxPocet=@MaxPocet," & _
                  "PreddefObjedCas=@PreddefObjedCas " & _
                  " WHERE KodDruhStrava = @KodDruhStrava"
        Dim result As Boolean = False

        cmd = New SqlCommand(sqlStr, mDbConn.DBConnMSS)

        ' False keeps DoplnenieParametrov from adding @KodDruhStrava, because the next line adds
        ' it, and a second parameter with the same name would make the command fail.
        DoplnenieParametrov(cmd, o, False)
        cmd.Parameters.AddWithValue("@KodDruhStrava", o.KodDruhStrava & "")
        Try
            If Me.mDbConn.DBTransMSS IsNot Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            result = True
        Catch sqlex As SqlException
            Dim cn As String = "OSDruhStravaOp-UpdateRecord"
            Throw New CDSException(sqlex.Message, sqlex, cn)
        Catch ex As Exception
            Dim cn As String = "OSDruhStravaOp-UpdateRecord"
            Throw New CDSException(ex.Message, ex, cn)
        End Try
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Fills the shared parameters for insert and update; the four time values go through
    ''' CGlobalLibrary.OnlyTimeDB before being stored.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As OSDruhStrava, ByVal Insert As Boolean)

        If Insert Then
            cmd.Parameters.Add("@KodDruhStrava", o.KodDruhStrava)
        End If

        cmd.Parameters.Add("@NazovDruhStrava", o.NazovDruhStrava)
        ' In Visual Basic a Nothing string also equals "", so both empty and missing remarks are
        ' stored as NULL, which CreateCisObj reads back as "".
        If o.PoznamkaDruhStrava = "" Then
            cmd.Parameters.Add("@PoznamkaDruhStrava", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaDruhStrava", o.PoznamkaDruhStrava)
        End If

        cmd.Parameters.Add("@VydajOd", CGlobalLibrary.OnlyTimeDB(o.VydajOd))
        cmd.Parameters.Add("@VydajDo", CGlobalLibrary.OnlyTimeDB(o.VydajDo))
        cmd.Parameters.Add("@FarbaRGB", o.FarbaRGB)
        cmd.Parameters.Add("@MaxPocet", o.MaxPocet)
        cmd.Parameters.Add("@PreddefObjedDen", o.PreddefObjedDen)
        cmd.Parameters.Add("@PreddefObjedCas", CGlobalLibrary.OnlyTimeDB(o.PreddefObjedCas))
        cmd.Parameters.Add("@ZrusitDoDen", o.ZrusitDoDen)
        cmd.Parameters.Add("@ZrusitDoCas", CGlobalLibrary.OnlyTimeDB(o.ZrusitDoCas))

    End Sub

    ''' <summary>
    ''' Iterates cisDataTable, so LoadData must run first; the result is a 1-based Collection
    ''' without keys, in the row order given by mOrderString.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim cisCol As New Collection
        For Each r As DataRow In Me.cisDataTable.Rows()
            Dim Sn As OSDruhStrava
            Sn = CreateCisObj(r)
            cisCol.Add(Sn, , )
        Next
        Return cisCol
    End Function

    ''' <summary>
    ''' Sets the table, the default sort by key and an empty filter; callers can change mWhereString
    ''' or mOrderString before calling LoadData.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        mTableName = "osDruhStrava"
        mOrderString = "KodDruhStrava"
        mWhereString = ""
        mSQL = "select * from osDruhStrava "
    End Sub

End Class

''' <summary>
''' Plain holder of values with no validation; the order day is kept as a String while the order
''' time is a Date, matching the day and time pairs of OSDruhStrava.
''' </summary>
Public Class OSJedalnyListok
    Private mIDJL As Long
    Private mDatumJL As Date
    Private mKodDruhStrava As String
    Private mCisloJedlaJL As String

    Private mPopisJL As String
    Private mObjedDenJL As String
    Private mObjedCasJL As Date
    Private mPoznJL As String
    Private mMaxPocet As Integer

    Private mVaha As String
    Private mAlergeny As String
    Public Property IDJL() As Long
        Get
            Return mIDJL
        End Get
        Set(ByVal value As Long)
            mIDJL = value
        End Set
    End Property

    Public Property DatumJL() As Date
        Get
            Return mDatumJL
        End Get
        Set(ByVal value As Date)
            mDatumJL = value
        End Set
    End Property

    Public Property KodDruhStrava() As String
        Get
            Return mKodDruhStrava
        End Get
        Set(ByVal value As String)
            mKodDruhStrava = value
        End Set
    End Property

    Public Property CisloJedlaJL() As String
        Get
            Return mCisloJedlaJL
        End Get
        Set(ByVal value As String)
            mCisloJedlaJL = value
        End Set
    End Property

    Public Property PoznJL() As String
        Get
            Return mPoznJL
        End Get
        Set(ByVal value As String)
            mPoznJL = value
        End Set
    End Property

    Public Property PopisJL() As String
        Get
            Return mPopisJL
        End Get
        Set(ByVal value As String)
            mPopisJL = value
        End Set
    End Property

    Public Property ObjedDenJL() As String
        Get
            Return mObjedDenJL
        End Get
        Set(ByVal value As String)
            mObjedDenJL = value
        End Set
    End Property

    Public Property ObjedCasJL() As Date
        Get
            Return mObjedCasJL
        End Get
        Set(ByVal value As Date)
            mObjedCasJL = value
        End Set
    End Property

    Public Property MaxPocet() As Integer
        Get
            Return mMaxPocet
        End Get
        Set(ByVal value As Integer)
            mMaxPocet = value
        End Set
    End Property

    Public Property Vaha() As String
        Get
            Return mVaha
        End Get
        Set(ByVal value As String)
            mVaha = value
        End Set
    End Property

    Public Property Alergeny() As String
        Get
            Return mAlergeny
        End Get
        Set(ByVal value As String)
            mAlergeny = value
        End Set
    End Property


End Class
