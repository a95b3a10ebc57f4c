' Maps rows of the dsHospodStred table to HospodStred objects and writes them back with
' parameterized SQL commands on the connection held in mDbConn. CreateCisObj builds an object from
' a row and splits the pipe-packed Pol1 value into a time part and a measure-unit part.
' InsertRecord, UpdateRecord and DeleteRecord store or remove an object keyed on KodHospodStred,
' and ChangedObject compares it with the stored row. Every command joins mDbConn.DBTransMSS when
' that is set, so a caller that opens a transaction first controls the commit. The shared Vrat
' helpers turn a packed Pol1 string into display text.
Imports System.Data.SqlClient
''' <summary>
''' Holds one row. Pol1HospodStred is the stored packed value, and XCasJednotka and XMernaJednotka
''' are its two split parts; only Pol1HospodStred is written to the table.
''' </summary>
Public Class HospodStred
    Private mKodHospodStred As String
    Private mNazovHospodStred As String
    Private mPoznamkaHospodStred As String
    ''' <summary>
    ''' When the column is null, CreateCisObj sets this to Int32.MinValue. On save, any value not
    ''' above zero becomes NULL.
    ''' </summary>
    Private mPol4HospodStred As Decimal
    Private mPol5HospodStred As Decimal
    Private mPol1HospodStred As String
    Private mXCasJednotka As String
    Private mXMernaJednotka As String
    Property Pol1HospodStred() As String
        Get
            Return mPol1HospodStred
        End Get
        Set(ByVal value As String)
            mPol1HospodStred = value
        End Set
    End Property
    Public Property XCasJednotka() As String
        Get
            Return mXCasJednotka
        End Get
        Set(ByVal value As String)
            mXCasJednotka = value
        End Set
    End Property
    Public Property XMernaJednotka() As String
        Get
            Return mXMernaJednotka
        End Get
        Set(ByVal value As String)
            mXMernaJednotka = value
        End Set
    End Property
    Property Pol4HospodStred() As Decimal
        Get
            Return mPol4HospodStred
        End Get
        Set(ByVal value As Decimal)
            mPol4HospodStred = value
        End Set
    End Property
    Property Pol5HospodStred() As Decimal
        Get
            Return mPol5HospodStred
        End Get
        Set(ByVal value As Decimal)
            mPol5HospodStred = value
        End Set
    End Property
    Property KodHospodStred() As String
        Get
            Return mKodHospodStred
        End Get
        Set(ByVal value As String)
            mKodHospodStred = value
        End Set
    End Property
    Property NazovHospodStred() As String
        Get
            Return mNazovHospodStred
        End Get
        Set(ByVal value As String)
            mNazovHospodStred = value
        End Set
    End Property
    Property PoznamkaHospodStred() As String
        Get
            Return mPoznamkaHospodStred
        End Get
        Set(ByVal value As String)
            mPoznamkaHospodStred = value
        End Set
    End Property
    ''' <summary>
    ''' The unit parts start as empty strings rather than Nothing, so a new object compares and
    ''' concatenates like one loaded with no packed value.
    ''' </summary>
    Public Sub New()
        XCasJednotka = ""
        XMernaJednotka = ""
    End Sub

End Class
''' <summary>
''' Data access for dsHospodStred. The constructor sets mTableName and the ordering and filter
''' fields inherited from CBaseClass.
''' </summary>
Public Class HospodStredOp
    Inherits CBaseClass

    Const CN As String = "HospodStredOp"
    Private mNacitatDoplneneStlpce As Boolean
    ''' <summary>
    ''' r is late-bound and read by column name through Item. Appending "" turns a DBNull text
    ''' column into an empty string.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim co As HospodStred
        Try
            co = New HospodStred
            co.KodHospodStred = r.Item("KodHospodStred")
            co.NazovHospodStred = r.Item("NazovHospodStred") & ""
            co.PoznamkaHospodStred = r.Item("PoznamkaHospodStred") & ""
            co.Pol1HospodStred = r.Item("Pol1HospodStred") & ""
            co.XCasJednotka = ""
            co.XMernaJednotka = ""
            ' The parts are filled only when there is exactly one separator. For example, "H|kg"
            ' gives "H" and "kg". A value such as "kg" or "a|b|c" leaves both parts empty, while
            ' Pol1HospodStred keeps the raw text.
            If co.Pol1HospodStred <> "" Then
                Dim arr() As String = Split(co.Pol1HospodStred, "|")
                If arr.Length = 2 Then
                    co.XCasJednotka = arr(0)
                    co.XMernaJednotka = arr(1)
                End If
            End If
            ' A null numeric column becomes the value -2147483648. InsertRecord and UpdateRecord
            ' send NULL for anything not above zero, so a null column stays null after a load and
            ' save.
            If (r.item("Pol4HospodStred") IsNot DBNull.Value) Then
                co.Pol4HospodStred = CDec(r.item("Pol4HospodStred"))
            Else
                co.Pol4HospodStred = Int32.MinValue
            End If
            If (r.item("Pol5HospodStred") IsNot DBNull.Value) Then
                co.Pol5HospodStred = CDec(r.item("Pol5HospodStred"))
            Else
                co.Pol5HospodStred = Int32.MinValue
            End If
        Catch ex As SqlClient.SqlException
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-CreateCisObj"
            Throw New CDSException(msg, ex, CNT)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-CreateCisObj"
            Throw New CDSException(msg, ex, CNT)
        End Try
        Return co


    End Function

    ''' <summary>
    ''' Returns -2 when no row has the object's code. Returns -1 when the stored code or name
    ''' differs from the object, and 0 otherwise. The note and Pol columns are not compared, so a
    ''' change in only those columns still gives 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

        Dim ChangedStatus As Integer = 0
        Dim sql As String = "SELECT * FROM dsHospodStred WHERE KodHospodStred=@KodHospodStred"
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(sql, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodHospodStred", obj.KodHospodStred & "")
        ' ADO.NET refuses to run a command on a connection with a pending local transaction unless
        ' the command is given that transaction. Assigning it also lets the read see changes made
        ' earlier in the same transaction.
        If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
        Dim dbRead As SqlClient.SqlDataReader = Nothing
        Try
            dbRead = cmd.ExecuteReader()
            If dbRead.Read() = False Then
                ChangedStatus = -2
            Else
                If dbRead.Item("KodHospodStred") <> obj.KodHospodStred Then ChangedStatus = -1
                ' The stored name gets "" appended, so a null name in the table matches an object
                ' whose name is empty.
                If dbRead.Item("NazovHospodStred") & "" <> obj.NazovHospodStred Then ChangedStatus = -1
            End If
            dbRead.Close()
            cmd = Nothing

        Catch ex As SqlClient.SqlException
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-ChangedValues"
            Throw New CDSException(msg, ex, CNT)

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-ChangedValues"
            Throw New CDSException(msg, ex, CNT)
        Finally
            ' A reader left open by an exception would block further commands on this shared
            ' connection, so it is closed here in every case.
            If dbRead IsNot Nothing AndAlso Not dbRead.IsClosed Then dbRead.Close()
        End Try
        Return ChangedStatus
    End Function

    ''' <summary>
    ''' Returns True whenever the command runs, even if no row matched, because the affected-row
    ''' count is not checked. Failures throw instead of returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim vysl As Boolean = False
        Dim str As String = "DELETE FROM dsHospodStred WHERE KodHospodStred = @KodHospodStred"
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(str, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodHospodStred", o.KodHospodStred & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ' This is the only command here that uses the configured timeout. The others keep the
            ' SqlCommand default.
            cmd.CommandTimeout = mDbConn.Nastavenia.CmdTimeout
            cmd.ExecuteNonQuery()
            vysl = True
        Catch sqlex As SqlClient.SqlException
            Dim msg As String = sqlex.Message
            Dim CNT As String = "HospodStredOp-DeleteRecord"
            Throw New CDSException(msg, sqlex, CNT)

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-DeleteRecord"
            Throw New CDSException(msg, ex, CNT)
        End Try

        cmd = Nothing
        Return vysl
    End Function
    ''' <summary>
    ''' Inserts every stored column. XCasJednotka and XMernaJednotka are not written on their own,
    ''' so the caller must already have packed them into Pol1HospodStred, for example as "H|kg".
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
        Dim strSQL As String = "INSERT INTO dsHospodStred " & _
                            "(KodHospodStred, NazovHospodStred, Pol1HospodStred, Pol4HospodStred, Pol5HospodStred, PoznamkaHospodStred)" & _
                            "   VALUES (@KodHospodStred, @NazovHospodStred, @Pol1HospodStred, @Pol4HospodStred, @Pol5HospodStred, @PoznamkaHospodStred) "
        Dim vysl As Boolean = False
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = strSQL

        cmd.Parameters.Add("@KodHospodStred", o.KodHospodStred)
        cmd.Parameters.Add("@NazovHospodStred", o.NazovHospodStred)
        ' An empty text value is stored as NULL. CreateCisObj reads that NULL back as "", so the
        ' object does not change over a round trip.
        If o.Pol1HospodStred = "" Then
            cmd.Parameters.Add("@Pol1HospodStred", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol1HospodStred", o.Pol1HospodStred)
        End If

        ' Zero, negative values and the Int32.MinValue marker are all stored as NULL. For example,
        ' 12.5 is stored as is, while 0 is saved as NULL and loads back as Int32.MinValue.
        If o.Pol4HospodStred > 0 Then
            cmd.Parameters.Add("@Pol4HospodStred", o.Pol4HospodStred)
        Else
            cmd.Parameters.Add("@Pol4HospodStred", DBNull.Value)
        End If
        If o.Pol5HospodStred > 0 Then
            cmd.Parameters.Add("@Pol5HospodStred", o.Pol5HospodStred)
        Else
            cmd.Parameters.Add("@Pol5HospodStred", DBNull.Value)
        End If
        If o.PoznamkaHospodStred = "" Then
            cmd.Parameters.Add("@PoznamkaHospodStred", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaHospodStred", o.PoznamkaHospodStred)
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlClient.SqlException
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-InsertRecord"
            Throw New CDSException(msg, ex, CNT)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-InsertRecord"
            Throw New CDSException(msg, ex, CNT)
        End Try

        cmd = Nothing
        Return vysl
    End Function

    ''' <summary>
    ''' Overwrites every non-key column from the object, with the same NULL rules as InsertRecord.
    ''' The code itself cannot change here because it is the WHERE key; UpdateKodHospodStred does
    ''' that.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean

        Dim strSQL As String = "UPDATE dsHospodStred SET " & _
                            " NazovHospodStred=@NazovHospodStred," & _
                            " Pol1HospodStred=@Pol1HospodStred," & _
                            " Pol4HospodStred=@Pol4HospodStred," & _
                            " Pol5HospodStred=@Pol5HospodStred," & _
                            " PoznamkaHospodStred=@PoznamkaHospodStred " & _
                            " "

        strSQL += "  WHERE KodHospodStred = @KodHospodStred"

        Dim vysl As Boolean = False
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        ' SqlClient binds parameters by name, so adding the key parameter first has no effect on
        ' the statement.
        cmd.Parameters.Add("@KodHospodStred", o.KodHospodStred & "")

        cmd.Parameters.Add("@NazovHospodStred", o.NazovHospodStred)
        If o.Pol1HospodStred = "" Then
            cmd.Parameters.Add("@Pol1HospodStred", DBNull.Value)
        Else
            cmd.Parameters.Add("@Pol1HospodStred", o.Pol1HospodStred)
        End If

        If o.Pol4HospodStred > 0 Then
            cmd.Parameters.Add("@Pol4HospodStred", o.Pol4HospodStred)
        Else
            cmd.Parameters.Add("@Pol4HospodStred", DBNull.Value)
        End If
        If o.Pol5HospodStred > 0 Then
            cmd.Parameters.Add("@Pol5HospodStred", o.Pol5HospodStred)
        Else
            cmd.Parameters.Add("@Pol5HospodStred", DBNull.Value)
        End If
        If o.PoznamkaHospodStred = "" Then
            cmd.Parameters.Add("@PoznamkaHospodStred", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznamkaHospodStred", o.PoznamkaHospodStred)
        End If

        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlClient.SqlException
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-UpdateRecord"
            Throw New CDSException(msg, ex, CNT)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-UpdateRecord"
            Throw New CDSException(msg, ex, CNT)
        End Try

        cmd = Nothing
        Return vysl
    End Function

    ''' <summary>
    ''' Renames a row's key from povID to newID in the table named by mTableName. Rows elsewhere
    ''' that hold the old code are not touched. Returns True even when no row had povID.
    ''' </summary>
    Public Function UpdateKodHospodStred(ByVal povID As String, ByVal newID As String) As Boolean
        Dim strSQL As String = "UPDATE " & mTableName & " SET KodHospodStred=@KodHospodStred " & _
                             " WHERE KodHospodStred = @PovKodHospodStred"

        Dim vysl As Boolean = False
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@KodHospodStred", newID)
        cmd.Parameters.Add("@PovKodHospodStred", povID & "")
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.ExecuteNonQuery()
            vysl = True
        Catch ex As SqlClient.SqlException
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-UpdateKodHospodStred"
            Throw New CDSException(msg, ex, CNT)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim CNT As String = "HospodStredOp-UpdateKodHospodStred"
            Throw New CDSException(msg, ex, CNT)
        End Try
        cmd = Nothing
        Return vysl
    End Function
    ''' <summary>
    ''' Builds "unit / time word" text. For example, "H|kg" becomes "kg / hodinu". A value with no
    ''' separator is returned unchanged, and an unknown time code such as "X|kg" gives "kg / ". More
    ''' than one separator gives "". The n argument is not read.
    ''' </summary>
    Public Shared Function VratMJLomCas(ByRef n As CNastavenia, ByVal p1 As String) As String
        Dim p0 As String = ""
        Dim sj As String
        Dim arr() As String = Split(p1, "|")
        If arr.Length = 1 Then
            sj = p1
        ElseIf arr.Length = 2 Then
            Dim c As String = arr(0)
            Select Case c
                Case "D"
                    c = "deň"
                Case "H"
                    c = "hodinu"
                Case "M"
                    c = "minútu"
                Case Else
                    c = ""
            End Select
            sj = arr(1) & " / " & c
        Else
            sj = p0
        End If
        Return sj
    End Function
    ''' <summary>
    ''' Returns the measure-unit part: "H|kg" gives "kg". A value without a separator gives "", so a
    ''' plain "kg" is not taken as a unit. More than one separator also gives "".
    ''' </summary>
    Public Shared Function VratMJ(ByRef n As CNastavenia, ByVal p1 As String) As String
        Dim p0 As String = ""
        Dim sj As String
        Dim arr() As String = Split(p1, "|")
        If arr.Length = 1 Then
            sj = ""
        ElseIf arr.Length = 2 Then
            sj = arr(1)
        Else
            sj = p0
        End If
        Return sj
    End Function

    ''' <summary>
    ''' Returns the time-code part, for example "H" from "H|kg". Any value without exactly one
    ''' separator gives "".
    ''' </summary>
    Public Shared Function VratCasJedn(ByRef n As CNastavenia, ByVal p1 As String) As String
        Dim p0 As String = ""
        Dim sj As String
        Dim arr() As String = Split(p1, "|")
        If arr.Length = 1 Then
            sj = ""
        ElseIf arr.Length = 2 Then
            sj = arr(0)
        Else
            sj = p0
        End If
        Return sj
    End Function

    ''' <summary>
    ''' mTableName is read by UpdateKodHospodStred, while the other commands here name dsHospodStred
    ''' directly.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "dsHospodStred"
        mOrderString = "nazovHospodStred"
        mWhereString = ""
    End Sub

End Class
