' Maps rows of the osAlergen table to OSAlergen objects and writes them back through parameterized
' INSERT, UPDATE and DELETE statements keyed by KodAlergen. LoadData builds the SELECT from cSQL
' plus the inherited mWhereString and mOrderString. CreateCisCollection then turns the loaded
' table into objects row by row through CreateCisObj. Every write runs on the shared mDbConn
' connection and joins its open transaction when there is one, and every failure is rethrown as a
' CDSException tagged with the class and method name.
Imports System.Data.SqlClient
Public Class OSAlergenOp
    Inherits CBaseClass
    Private Const CN As String = "OSAlergenOp"
    Public mSQL As String
    ''' <summary>
    ''' The trailing space lets LoadData append " WHERE" and " ORDER BY" directly. The query names
    ''' osAlergen itself, so reads do not follow mTableName.
    ''' </summary>
    Private Const cSQL As String = "select * from osAlergen "


    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim ds As OSAlergen
        Try
            ds = New OSAlergen
            ' Columns are read by name, so r must expose KodAlergen, NazovAlergen and
            ' PoznamkaAlergen. KodAlergen and NazovAlergen go straight through CStr, so a NULL in
            ' either raises a cast error that is rethrown as CDSException, while the & "" on
            ' PoznamkaAlergen turns a NULL into "".
            ds.KodAlergen = CStr(r("KodAlergen"))
            ds.NazovAlergen = CStr(r("NazovAlergen"))
            ds.PoznamkaAlergen = CStr(r("PoznamkaAlergen") & "")

        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OSAlergenOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OSAlergenOp-CreateCisObj")
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Sets mSQL to the base query plus the optional WHERE and ORDER BY clauses and loads it into
    ''' mCisDataTable through a separate CBaseClass that shares this connection.
    ''' </summary>
    Public Overrides Function LoadData() As Boolean
        Dim CBC As New CBaseClass
        CBC.Init(Me.mDbConn, False, "", "", False)

        Dim where, orderby As String
        ' Both clauses are pasted in verbatim, so mWhereString and mOrderString must be valid SQL
        ' fragments. With the constructor defaults and mWhereString = "NazovAlergen LIKE 'A%'",
        ' the query becomes "select * from osAlergen  WHERE NazovAlergen LIKE 'A%' ORDER BY
        ' KodAlergen".
        If Me.mWhereString <> "" Then
            where = " WHERE " & Me.mWhereString
        Else
            where = ""
        End If

        If Me.mOrderString <> "" Then
            orderby = " ORDER BY " & Me.mOrderString
        Else
            orderby = ""
        End If

        mSQL = cSQL & where & orderby
        CBC.LoadData(mSQL)
        mCisDataTable = CBC.cisDataTable
        CBC = Nothing
    End Function

    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        'kontroluje ci uz objekt v tabulke existuje a ak ano ci nema rovombo kodu ale ine udaje
        Dim v As Integer = 0

        Return v
    End Function
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim cmd As SqlCommand
        Dim v As Boolean = False

        cmd = New SqlCommand
        cmd.Connection = Me.mDbConn.DBConnMSS

        Dim sqlstr As String
        Try
            ' A SqlCommand on a connection with a pending transaction must be given that
            ' transaction, or executing it throws. Each write here therefore attaches DBTransMSS
            ' when the caller has opened one.
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If

            sqlstr = "DELETE FROM " & Me.mTableName & " WHERE KodAlergen = @KodAlergen"

            cmd.CommandText = sqlstr
            ' o is late bound, and appending "" turns a Nothing code into an empty string, so the
            ' parameter always has a value.
            cmd.Parameters.Add("@KodAlergen", o.KodAlergen & "")
            cmd.ExecuteNonQuery()
            ' The method only ever returns True; a failed delete surfaces as CDSException instead
            ' of False.
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OSAlergenOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OSAlergenOp-DeleteRecord")
        End Try

        cmd = Nothing
        Return v
    End Function
    Public Overloads Function InsertRecord(ByVal o As OSAlergen) As Boolean
        'vloz novy zaznam 
        Dim inssql As String

        inssql = "INSERT INTO " & Me.mTableName & _
                 " (KodAlergen, NazovAlergen, PoznamkaAlergen) " & _
                 "VALUES(@KodAlergen, @NazovAlergen, @PoznamkaAlergen)"
        Dim v As Boolean = False

        Dim cmd As New SqlCommand
        cmd.Connection = Me.mDbConn.DBConnMSS
        cmd.CommandText = inssql

        DoplnenieParametrov(cmd, o, True)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OSAlergenOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OSAlergenOp-InsertRecord")
        End Try

        cmd = Nothing
        Return v
    End Function
    Public Overloads Function UpdateRecord(ByVal o As OSAlergen) As Boolean
        'vola update na zmenenie zaznamejk v DS
        Dim updatesql As String = "UPDATE " & Me.mTableName & " SET " & _
                                "NazovAlergen=@NazovAlergen," & _
                                "PoznamkaAlergen=@PoznamkaAlergen " & _
                                " WHERE KodAlergen = @KodAlergen"

        Dim v As Boolean = False

        Dim cmd As SqlCommand
        cmd = New SqlCommand(updatesql, Me.mDbConn.DBConnMSS)

        DoplnenieParametrov(cmd, o, False)
        ' On update, DoplnenieParametrov skips the key, so it is added here to feed the WHERE
        ' clause.
        cmd.Parameters.Add("@KodAlergen", o.KodAlergen & "")

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            cmd.ExecuteNonQuery()
            v = True
        Catch gv As SqlException
            Throw New CDSException(gv.Message, gv, "OSAlergenOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "OSAlergenOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return v
    End Function
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As OSAlergen, ByVal Insert As Boolean)

        'Parametre na vkladanie alebo zmenu
        If Insert = True Then
            cmd.Parameters.Add("@KodAlergen", o.KodAlergen)
        End If

        cmd.Parameters.Add("@NazovAlergen", o.NazovAlergen)
        ' An empty note is stored as NULL. VB treats Nothing as equal to "", so Nothing is stored
        ' as NULL too, and CreateCisObj turns NULL back into "" on the next load.
        If o.PoznamkaAlergen = "" Then
            cmd.Parameters.Add("@PoznamkaAlergen", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaAlergen", o.PoznamkaAlergen)
        End If
    End Sub

    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection
        Dim row As DataRow
        Dim nova As OSAlergen
        ' Reads the table filled by the last LoadData. Items are added without keys, so rows with
        ' duplicate codes are all kept.
        For Each row In Me.cisDataTable.Rows
            nova = CType(Me.CreateCisObj(row), OSAlergen)
            col.Add(nova, Nothing, Nothing, Nothing)
        Next
        Return col
    End Function

    Public Sub New()
        MyBase.New()
        Me.mTableName = "osAlergen"
        Me.mOrderString = "KodAlergen"
        Me.mWhereString = ""
        mSQL = cSQL
    End Sub
End Class
