''' <summary>
''' Reads, writes and lists rows of one code-list table, dsZamIneGriCis, as ZamIneGriCis objects.
''' ZamIneGriCisOp inherits CBaseClass, which supplies mTableName, mOrderString, mWhereString and
''' the shared connection mDbConn. CreateCisObj turns a fetched row into an object, with nulls read
''' as empty strings. CreateTableRow copies an object back into a DataRow. InsertRecord and
''' UpdateRecord share DoplnenieParametrov to bind the same columns, with empty optional strings
''' stored as NULL. Every write runs on mDbConn.DBConnMSS and joins mDbConn.DBTransMSS when one is
''' open, so work done inside that transaction commits or rolls back together.
''' </summary>
Public Class ZamIneGriCis
    Private mZamIneGriKod As String
    Private mZamIneGriText As String
    ''' <summary>
    ''' Stored as Integer but exposed through a String property, so the value is converted on every
    ''' read and write.
    ''' </summary>
    Private mZamIneGriPor As Integer
    Private mZamIneZalKod As String
    Private mZamIneGriTypObd As String
    Private mZamIneGriTextHodn As String
    Private mZamIneGriPozn As String
    Private mZamIneGriPlatny As Boolean
    Private mZamIneGriVzorec As String

    ''' <summary>
    ''' The setter runs CInt, so "3" is stored as 3 and read back as "3"; text that is not a number
    ''' throws an InvalidCastException at assignment.
    ''' </summary>
    Public Property ZamIneGriPor() As String
        Get
            Return CStr(mZamIneGriPor)
        End Get
        Set(ByVal Value As String)
            mZamIneGriPor = CInt(Value)
        End Set
    End Property
    Public Property ZamIneGriVzorec() As String
        Get
            Return mZamIneGriVzorec
        End Get
        Set(ByVal Value As String)
            mZamIneGriVzorec = Value
        End Set
    End Property
    Public Property ZamIneGriTypObd() As String
        Get
            Return mZamIneGriTypObd
        End Get
        Set(ByVal Value As String)
            mZamIneGriTypObd = Value
        End Set
    End Property

    Public Property ZamIneGriKod() As String
        Get
            Return mZamIneGriKod
        End Get
        Set(ByVal Value As String)
            mZamIneGriKod = Value
        End Set
    End Property

    Public Property ZamIneGriText() As String
        Get
            Return mZamIneGriText
        End Get
        Set(ByVal Value As String)
            mZamIneGriText = Value
        End Set
    End Property

    Public Property ZamIneGriPozn() As String
        Get
            Return mZamIneGriPozn
        End Get
        Set(ByVal Value As String)
            mZamIneGriPozn = Value
        End Set
    End Property
    Public Property ZamIneGriTextHodn() As String
        Get
            Return mZamIneGriTextHodn
        End Get
        Set(ByVal Value As String)
            mZamIneGriTextHodn = Value
        End Set
    End Property
    Public Property ZamIneZalKod() As String
        Get
            Return mZamIneZalKod
        End Get
        Set(ByVal Value As String)
            mZamIneZalKod = Value
        End Set
    End Property


    Public Property ZamIneGriPlatny() As Boolean
        Get
            Return mZamIneGriPlatny
        End Get
        Set(ByVal Value As Boolean)
            mZamIneGriPlatny = Value
        End Set
    End Property

End Class


''' <summary>
''' The constructor ties these operations to dsZamIneGriCis. Each failure, SQL or otherwise, is
''' rethrown as a CDSException tagged with the method name, so callers see one exception type.
''' </summary>
Public Class ZamIneGriCisOp
    Inherits CBaseClass
    Private Const CN As String = "ZamIneGriCisOp"

    ''' <summary>
    ''' r is late-bound and must expose Item by column name. Both catches wrap the error the same
    ''' way.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Try
            Dim sk As New ZamIneGriCis

            ' Appending "" turns a DBNull column into an empty string, so the string properties
            ' never receive DBNull.
            sk.ZamIneGriKod = r.Item("ZamIneGriKod") & ""
            sk.ZamIneGriText = r.Item("ZamIneGriText") & ""
            ' No "" is appended here, so the value goes through the String setter and CInt; a NULL
            ' in this column fails the conversion and surfaces as a CDSException.
            sk.ZamIneGriPor = r.Item("ZamIneGriPor")
            sk.ZamIneZalKod = r.Item("ZamIneZalKod") & ""
            sk.ZamIneGriTextHodn = r.Item("ZamIneGriTextHodn") & ""
            sk.ZamIneGriPozn = r.Item("ZamIneGriPozn") & ""
            ' A NULL flag is read as True rather than False.
            If r.Item("ZamIneGriPlatny") Is DBNull.Value Then
                sk.ZamIneGriPlatny = True
            Else
                sk.ZamIneGriPlatny = CBool(r.Item("ZamIneGriPlatny"))
            End If
            sk.ZamIneGriTypObd = r.Item("ZamIneGriTypObd") & ""
            sk.ZamIneGriVzorec = r.Item("ZamIneGriVzorec") & ""

            Return sk
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-CreateCisObj")
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's row in place and also returns it. Empty strings are written as "" here,
    ''' not as DBNull as in the database writes, and ZamIneGriPor goes in as its string form for the
    ''' DataRow to convert to the column type.
    ''' </summary>
    Public Overloads Function CreateTableRow(ByVal o As ZamIneGriCis, ByRef r As DataRow) As DataRow
        Try
            r("ZamIneGriKod") = o.ZamIneGriKod
            r("ZamIneGriText") = o.ZamIneGriText
            r("ZamIneGriPor") = o.ZamIneGriPor
            r("ZamIneZalKod") = o.ZamIneZalKod
            r("ZamIneGriTextHodn") = o.ZamIneGriTextHodn
            r("ZamIneGriPozn") = o.ZamIneGriPozn
            r("ZamIneGriPlatny") = o.ZamIneGriPlatny
            r("ZamIneGriTypObd") = o.ZamIneGriTypObd
            r("ZamIneGriVzorec") = o.ZamIneGriVzorec

        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-CreateTableRow")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-CreateTableRow")
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Returns True once ExecuteNonQuery finishes. Any failure is thrown as a CDSException instead
    ''' of returning False.
    ''' </summary>
    Public Overloads Function InsertRecord(ByVal o As ZamIneGriCis) As Boolean
        Dim strSQL As String
        strSQL = "INSERT INTO " & mTableName & _
            " (ZamIneGriKod, ZamIneGriText,ZamIneGriPor, ZamIneZalKod,ZamIneGriTextHodn,ZamIneGriPozn,ZamIneGriPlatny,ZamIneGriTypObd,ZamIneGriVzorec ) " & _
            "VALUES(@ZamIneGriKod, @ZamIneGriText,@ZamIneGriPor, @ZamIneZalKod, @ZamIneGriTextHodn, @ZamIneGriPozn, @ZamIneGriPlatny,@ZamIneGriTypObd,@ZamIneGriVzorec)"
        InsertRecord = False
        Dim cmd As New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strSQL
        ' True makes DoplnenieParametrov bind the key column as well, which the INSERT needs for
        ' @ZamIneGriKod.
        DoplnenieParametrov(cmd, o, True)
        Try
            ' Without this the command would run outside the transaction that is open on the same
            ' connection.
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            InsertRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-InsertRecord")
        End Try
        cmd = Nothing
    End Function


    ''' <summary>
    ''' The key itself is never changed. Rows are matched by ZamIneGriKod, and True is returned even
    ''' when no row matches, because the affected count is ignored.
    ''' </summary>
    Public Overloads Function UpdateRecord(ByVal o As ZamIneGriCis) As Boolean
        Dim strSQL As String
        strSQL = "UPDATE " & mTableName & _
        " SET ZamIneGriText=@ZamIneGriText,ZamIneZalKod=@ZamIneZalKod,ZamIneGriPor=@ZamIneGriPor, ZamIneGriTextHodn=@ZamIneGriTextHodn, ZamIneGriPozn=@ZamIneGriPozn, ZamIneGriTypObd=@ZamIneGriTypObd, ZamIneGriVzorec=@ZamIneGriVzorec, ZamIneGriPlatny=@ZamIneGriPlatny " & _
        "  WHERE ZamIneGriKod = @ZamIneGriKod"
        UpdateRecord = False
        Dim cmd As New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        DoplnenieParametrov(cmd, o, False)
        ' The key is bound here because DoplnenieParametrov skips it for updates. Nothing is
        ' replaced by "", which then matches only a row whose key is empty.
        cmd.Parameters.AddWithValue("@ZamIneGriKod", If(o.ZamIneGriKod, ""))
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            UpdateRecord = True

        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-UpdateRecord")
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Binds every non-key column for both INSERT and UPDATE. For the optional text columns, both
    ''' "" and Nothing compare equal to "" in VB, so either one is stored as DBNull. The name, order
    ''' and flag are always bound as they are.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As ZamIneGriCis, ByVal Insert As Boolean)
        ' insert pouziva PK
        If Insert Then cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod)

        cmd.Parameters.AddWithValue("@ZamIneGriText", o.ZamIneGriText)
        cmd.Parameters.AddWithValue("@ZamIneGriPor", o.ZamIneGriPor)
        If o.ZamIneZalKod = "" Then
            cmd.Parameters.AddWithValue("@ZamIneZalKod", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneZalKod", o.ZamIneZalKod)
        End If
        If o.ZamIneGriTextHodn = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriTextHodn", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriTextHodn", o.ZamIneGriTextHodn)
        End If
        If o.ZamIneGriPozn = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", o.ZamIneGriPozn)
        End If
        cmd.Parameters.AddWithValue("@ZamIneGriPlatny", o.ZamIneGriPlatny)

        If o.ZamIneGriTypObd = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriTypObd", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriTypObd", o.ZamIneGriTypObd)
        End If
        If o.ZamIneGriVzorec = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriVzorec", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriVzorec", o.ZamIneGriVzorec)
        End If


    End Sub
    ''' <summary>
    ''' o is accessed late-bound, so any object with a ZamIneGriKod member works. Appending "" turns
    ''' Nothing into "", and every row with that code is deleted.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim strSQL As String
        DeleteRecord = False
        Dim cmd As New SqlClient.SqlCommand()
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            strSQL = "DELETE FROM " & mTableName & " WHERE ZamIneGriKod = @ZamIneGriKod"
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod & "")
            cmd.ExecuteNonQuery()
            DeleteRecord = True
        Catch ex As SqlClient.SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriCisOp-DeleteRecord")
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Returns SQL text only and does not run it. The left join adds columns from dsZamIneZalCis,
    ''' and ws and os are placed into the text verbatim. For example, ws "ZamIneGriPlatny=1" with an
    ''' empty os gives "... WHERE ZamIneGriPlatny=1 ORDER BY dsZamIneZalCis.ZamIneZalPor,
    ''' dsZamIneGriCis.ZamIneGriPor ".
    ''' </summary>
    Public Function SQLbrowse(ByVal ws As String, ByVal os As String) As String
        Dim str As String = ""
        str = "select dsZamIneGriCis.*,dsZamIneZalCis.ZamIneZalText,dsZamIneZalCis.ZamIneSkupKodZoznam from dsZamIneGriCis left join dsZamIneZalCis on (dsZamIneGriCis.ZamIneZalKod = dsZamIneZalCis.ZamIneZalKod)"
        If ws <> "" Then str &= " WHERE " & ws
        If os <> "" Then
            str &= " ORDER BY " & os
        ElseIf mOrderString <> "" Then
            str &= " ORDER BY " & mOrderString
        End If
        Return str
    End Function
    ''' <summary>
    ''' The default order names a column of dsZamIneZalCis, so it is valid only in queries that
    ''' include that join, such as the one SQLbrowse builds.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsZamIneGriCis"
        mOrderString = "dsZamIneZalCis.ZamIneZalPor, dsZamIneGriCis.ZamIneGriPor "
        mWhereString = ""
    End Sub

End Class
