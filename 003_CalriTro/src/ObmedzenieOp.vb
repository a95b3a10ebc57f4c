''' <summary>
''' Maps rows of the dsObmedzenie table to Obmedzenie objects and back, and runs the SQL that reads,
''' compares, inserts, updates and deletes them over the shared connection in mDbConn. Every command
''' joins the open transaction when DBTransMSS is set, so callers can group several calls into one
''' unit. Nullable date columns become Date.MinValue when read, and on write any date equal to
''' Nothing (which for a Date is MinValue) becomes DBNull again, so empty dates round-trip. Each
''' failure is rethrown as a CDSException tagged with the class and method name.
''' </summary>
Public Class ObmedzenieOp
Inherits CBaseClass

    Const CN = "ObmedzenieOp"

#Region "NacitanieObj"
    ''' <summary>
    ''' The row is late-bound, so the same code reads a DataRow from CreateCisCollection and an open
    ''' SqlDataReader from ChangedObject. Concatenating with "" turns a DBNull text column into an
    ''' empty string. PlatnostObmOd is read without a null check, so a NULL there fails the
    ''' conversion and comes out as a CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim o As Obmedzenie

        Try
            o = New Obmedzenie
            o.IDObm = r("IDObm")
            o.KodPrerus = r("KodPrerus") & ""
            o.KodDoba = r("KodDoba") & ""
            o.TextObm = r("TextObm") & ""

            If r("MaxRozsah") Is DBNull.Value Then
                o.MaxRozsah = Date.MinValue
            Else
                o.MaxRozsah = r("MaxRozsah")
            End If
            If r("CasObmOd") Is DBNull.Value Then
                o.CasObmOd = Date.MinValue
            Else
                o.CasObmOd = r("CasObmOd")
            End If
            If r("CasObmDo") Is DBNull.Value Then
                o.CasObmDo = Date.MinValue
            Else
                o.CasObmDo = r("CasObmDo")
            End If
            o.PlatnostObmOd = r("PlatnostObmOd")
            If r("PlatnostObmDo") Is DBNull.Value Then
                o.PlatnostObmDo = Date.MinValue
            Else
                o.PlatnostObmDo = r("PlatnostObmDo")
            End If


        Catch e As SqlClient.SqlException
            ' Both handlers wrap the error the same way, keeping the original exception as the
            ' inner cause and the method tag for the log.
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-CreateCisObj"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-CreateCisObj"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try

        Return o
    End Function
#End Region

#Region "CreateTableRow"
    ''' <summary>
    ''' Fills the caller's row in place and also returns it. Text fields are copied as they are, so
    ''' an empty string is stored as "" here, while DoplnenieParametrov sends it to SQL as NULL.
    ''' </summary>
    Public Overrides Function CreateTableRow(ByVal o As Object, ByRef r As DataRow) As DataRow
        Try
            r("IDObm") = o.IDObm
            r("KodPrerus") = o.KodPrerus
            r("KodDoba") = o.KodDoba
            r("TextObm") = o.TextObm

            ' A Date compares equal to Nothing only when it is Date.MinValue, so the MinValue
            ' placeholder set by CreateCisObj goes back as DBNull.
            If o.MaxRozsah = Nothing Then
                r("MaxRozsah") = DBNull.Value
            Else
                r("MaxRozsah") = o.MaxRozsah
            End If
            If o.CasObmOd = Nothing Then
                r("CasObmOd") = DBNull.Value
            Else
                r("CasObmOd") = o.CasObmOd
            End If
            If o.CasObmDo = Nothing Then
                r("CasObmDo") = DBNull.Value
            Else
                r("CasObmDo") = o.CasObmDo
            End If
            ' Unlike the other dates this one has no null branch, so a MinValue here is written as
            ' a real value.
            r("PlatnostObmOd") = o.PlatnostObmOd
            If o.PlatnostObmDo = Nothing Then
                r("PlatnostObmDo") = DBNull.Value
            Else
                r("PlatnostObmDo") = o.PlatnostObmDo
            End If


        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-CreateTableRow"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-CreateTableRow"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try

        Return r
    End Function
#End Region

#Region "ChangedObject"
    ''' <summary>
    ''' Reloads the stored row and compares it with obj field by field. It returns 0 when every
    ''' compared field matches, -1 when at least one differs, and -2 when no row has that IDObm.
    ''' IDObm itself is not compared. Example: stored TextObm "A" against obj.TextObm "B" gives -1.
    ''' A NULL date in the database and Date.MinValue in obj count as equal, because CreateCisObj
    ''' maps the NULL to MinValue.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer
        Dim textSQL As String
        Dim myCom As SqlClient.SqlCommand
        Dim iChanged As Integer = 0
        Dim myReader As SqlClient.SqlDataReader = Nothing

        ' Only the first row the reader returns is looked at.
        textSQL = "SELECT * FROM " & Me.mTableName & "  WHERE IDObm=" & obj.IDObm
        myCom = New SqlClient.SqlCommand(textSQL, Me.mDbConn.DBConnMSS)
        If Me.mDbConn.DBTransMSS IsNot Nothing Then
            myCom.Transaction = Me.mDbConn.DBTransMSS
        End If
        Try
            myReader = myCom.ExecuteReader()
            ' No row means the record was deleted after obj was loaded, which is reported as -2.
            If (myReader.Read() = False) Then
                iChanged = -2
            Else
                ' The reader is passed to CreateCisObj while it points at the current row, so the
                ' same null handling applies as when loading from a DataTable.
                Dim o As Object = Me.CreateCisObj(myReader)
                If o.KodPrerus <> obj.KodPrerus Then
                    iChanged = -1
                End If
                If o.KodDoba <> obj.KodDoba Then
                    iChanged = -1
                End If
                If o.TextObm <> obj.TextObm Then
                    iChanged = -1
                End If
                If o.MaxRozsah <> obj.MaxRozsah Then
                    iChanged = -1
                End If
                If o.CasObmOd <> obj.CasObmOd Then
                    iChanged = -1
                End If
                If o.CasObmDo <> obj.CasObmDo Then
                    iChanged = -1
                End If
                If o.PlatnostObmOd <> obj.PlatnostObmOd Then
                    iChanged = -1
                End If
                If o.PlatnostObmDo <> obj.PlatnostObmDo Then
                    iChanged = -1
                End If

            End If
            myReader.Close()
            myCom = Nothing
        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-ChangedValues"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-ChangedValues"
            Throw New CDSException(strMsg, ex, strNameSub)
        Finally
            ' Closes the reader when an exception skipped the Close in the Try block; otherwise
            ' the connection would stay busy for the next command.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then
                myReader.Close()
            End If
        End Try

        Return iChanged
    End Function
#End Region

#Region "DeleteRecord"
    ''' <summary>
    ''' Deletes the row whose IDObm matches o.IDObm. It returns True once the statement runs, even
    ''' if no row matched. Any failure throws instead of returning False.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        Dim myCom As SqlClient.SqlCommand
        Dim bRes As Boolean = False

        myCom = New SqlClient.SqlCommand()
        myCom.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                myCom.Transaction = mDbConn.DBTransMSS
            End If
            Dim textSQL As String = "DELETE FROM " & Me.mTableName & " WHERE IDObm = " & o.IDObm
            myCom.CommandText = textSQL
            myCom.ExecuteNonQuery()
            bRes = True
        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-DeleteRecord"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-DeleteRecord"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try
        myCom = Nothing
        Return bRes
    End Function
#End Region

#Region "DeleteObmedzeniDoby"
    ''' <summary>
    ''' Removes every row with the given KodDoba in one statement. A Nothing argument is sent as "".
    ''' Rows saved through DoplnenieParametrov with an empty KodDoba hold NULL, so an empty key
    ''' never matches them.
    ''' </summary>
    Public Function DeleteObmedzeniDoby(ByVal KodDoba As String) As Boolean
        Dim myCom As SqlClient.SqlCommand
        Dim bRes As Boolean = False

        myCom = New SqlClient.SqlCommand()
        myCom.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                myCom.Transaction = mDbConn.DBTransMSS
            End If
            Dim textSQL As String = "DELETE FROM " & Me.mTableName & " WHERE KodDoba = @KodDoba"
            myCom.CommandText = textSQL
            myCom.Parameters.AddWithValue("@KodDoba", If(KodDoba, ""))
            myCom.ExecuteNonQuery()
            bRes = True
        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-DeleteObmedzeniDoby"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-DeleteObmedzeniDoby"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try
        myCom = Nothing
        Return bRes
    End Function
#End Region

#Region "InsertRecord"
    ''' <summary>
    ''' IDObm is not in the column list, so the database assigns it. The trailing SCOPE_IDENTITY
    ''' query returns that new key, and ExecuteScalar takes the first column of the first row, which
    ''' is written to ID. The method returns True on success and throws on failure.
    ''' </summary>
    Public Overrides Function InsertRecord(ByVal o As Object, ByRef ID As Integer) As Boolean
        Dim insertSQL As String = "INSERT INTO " & Me.mTableName & " (KodPrerus, KodDoba, TextObm, MaxRozsah, CasObmOd, CasObmDo, PlatnostObmOd, PlatnostObmDo)" & _
                                  " VALUES(@KodPrerus, @KodDoba, @TextObm, @MaxRozsah, @CasObmOd, @CasObmDo, @PlatnostObmOd, @PlatnostObmDo);SELECT SCOPE_IDENTITY() FROM " + Me.mTableName

        Dim bResult As Boolean = False

        Dim myCom As New SqlClient.SqlCommand()
        myCom.Connection = Me.mDbConn.DBConnMSS
        myCom.CommandText = insertSQL

        ' Parameters are bound before the command is enlisted in the transaction. Because they are
        ' named, the order in which they are added does not matter.
        Me.DoplnenieParametrov(myCom, o, True)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                myCom.Transaction = mDbConn.DBTransMSS
            End If
            ID = myCom.ExecuteScalar()
            bResult = True
        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-InsertRecord"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-InsertRecord"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try

        myCom = Nothing
        Return bResult
    End Function
#End Region

#Region "UpdateRecord"
    ''' <summary>
    ''' Overwrites all eight data columns of the row with o.IDObm. It checks neither ChangedObject
    ''' nor the affected row count, so a missing row still returns True.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim updateSQL As String = "UPDATE " & Me.mTableName & " SET KodPrerus=@KodPrerus,KodDoba=@KodDoba,TextObm=@TextObm,MaxRozsah=@MaxRozsah,CasObmOd=@CasObmOd,CasObmDo=@CasObmDo,PlatnostObmOd=@PlatnostObmOd,PlatnostObmDo=@PlatnostObmDo " & _
                                   " WHERE IDObm = " & o.IDObm
        Dim bResult As Boolean = False

        Dim myCom As New SqlClient.SqlCommand(updateSQL, Me.mDbConn.DBConnMSS)
        ' Shares parameter building with InsertRecord, so both statements store empty values the
        ' same way.
        Me.DoplnenieParametrov(myCom, o, False)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then
                myCom.Transaction = mDbConn.DBTransMSS
            End If
            myCom.ExecuteNonQuery()
            bResult = True
        Catch e As SqlClient.SqlException
            Dim strMsg As String = e.Message
            Dim strNameSub As String = "ObmedzenieOp-UpdateRecord"
            Throw New CDSException(strMsg, e, strNameSub)
        Catch ex As Exception
            Dim strMsg As String = ex.Message
            Dim strNameSub As String = "ObmedzenieOp-UpdateRecord"
            Throw New CDSException(strMsg, ex, strNameSub)
        End Try
        myCom = Nothing
        Return bResult
    End Function

    ''' <summary>
    ''' Binds the eight named parameters used by the INSERT and UPDATE text. Empty strings and dates
    ''' equal to Nothing become DBNull, so the database stores NULL rather than "" or Date.MinValue.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlClient.SqlCommand, ByVal o As Obmedzenie, ByVal Insert As Boolean)
        If o.KodPrerus = "" Then
            cmd.Parameters.Add("@KodPrerus", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodPrerus", o.KodPrerus)
        End If
        If o.KodDoba = "" Then
            cmd.Parameters.Add("@KodDoba", DBNull.Value)
        Else
            cmd.Parameters.Add("@KodDoba", o.KodDoba)
        End If
        If o.TextObm = "" Then
            cmd.Parameters.Add("@TextObm", DBNull.Value)
        Else
            cmd.Parameters.Add("@TextObm", o.TextObm)
        End If
        ' The maximum-range and time-window columns pass through CGlobalLibrary.OnlyTimeDB before
        ' binding; the two validity dates below are bound unchanged.
        If o.MaxRozsah = Nothing Then
            cmd.Parameters.Add("@MaxRozsah", DBNull.Value)
        Else
            cmd.Parameters.Add("@MaxRozsah", CGlobalLibrary.OnlyTimeDB(o.MaxRozsah))
        End If
        If o.CasObmOd = Nothing Then
            cmd.Parameters.Add("@CasObmOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasObmOd", CGlobalLibrary.OnlyTimeDB(o.CasObmOd))
        End If
        If o.CasObmDo = Nothing Then
            cmd.Parameters.Add("@CasObmDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@CasObmDo", CGlobalLibrary.OnlyTimeDB(o.CasObmDo))
        End If
        ' Unlike CreateTableRow, this date also gets a null branch, so a MinValue here is sent as
        ' NULL.
        If o.PlatnostObmOd = Nothing Then
            cmd.Parameters.Add("@PlatnostObmOd", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlatnostObmOd", o.PlatnostObmOd)
        End If

        If o.PlatnostObmDo = Nothing Then
            cmd.Parameters.Add("@PlatnostObmDo", DBNull.Value)
        Else
            cmd.Parameters.Add("@PlatnostObmDo", o.PlatnostObmDo)
        End If

    End Sub
#End Region

#Region "CollectionPrerusenie"
    ''' <summary>
    ''' Builds one Obmedzenie per row of cisDataTable, in row order, through CreateCisObj. An empty
    ''' table yields an empty Collection. Items are read back by their 1-based Collection position.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim col As New Collection
        Dim r As DataRow

        For Each r In cisDataTable.Rows
            Dim d As Obmedzenie = Me.CreateCisObj(r)
            col.Add(d)
        Next
        Return col
    End Function
#End Region

#Region "Konstruktor"
    ''' <summary>
    ''' mTableName is put directly into every SQL statement in this class, so it must name the
    ''' table; mWhereString starts empty.
    ''' </summary>
    Public Sub New()

        mTableName = "dsObmedzenie"
        mWhereString = ""
    End Sub
#End Region

End Class
