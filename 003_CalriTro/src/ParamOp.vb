''' <summary>
''' Reads and writes name/value settings in the dsParam table, where KodParam holds the name and
''' HodnotaParam the value. CreateCisObj turns one data row into a Param, and CreateCisCollection
''' applies it to every row of cisDataTable. The DeleteInsert methods replace a setting by deleting
''' its old rows and then inserting new ones. DeleteInsertRecord stores one row under the exact
''' name, while DeleteInsertRecord2 and DeleteInsertRecord3 cut a long value into parts saved under
''' the name plus a two-digit number. Each write enlists in mDbConn.DBTransMSS when one is open, so
''' a caller's transaction covers a delete and its inserts together, and failures are rethrown as
''' CDSException.
''' </summary>
Public Class ParamOp
    Inherits CBaseClass
    Private Const CN As String = "ParamOp"

    ''' <summary>
    ''' r is late-bound and indexed by column name, so a DataRow with KodParam and HodnotaParam
    ''' columns works; a missing column surfaces as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim rec As Param
        Try
            rec = New Param
            rec.KodParam = r("KodParam")
            rec.HodnotaParam = r("HodnotaParam")
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "CreateCisObj")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "CreateCisObj")
        End Try
        Return rec
    End Function

    ''' <summary>
    ''' Splits hod into chunks of at most max characters, stored as kod01, kod02 and so on, after
    ''' the previous parts are removed. It returns True on success; a failure is rethrown, so False
    ''' is never returned.
    ''' </summary>
    Public Function DeleteInsertRecord3(ByVal kod As String, ByVal hod As String, ByVal max As Integer)

        Dim bProb As Boolean = False
        Dim sSql As String
        Dim sSql2 As String
        Dim cmd, cmd2, cmd3 As SqlClient.SqlCommand
        cmd3 = New SqlClient.SqlCommand
        cmd3.Connection = mDbConn.DBConnMSS
        cmd2 = New SqlClient.SqlCommand
        cmd2.Connection = mDbConn.DBConnMSS


        ' Matching kod plus any two-digit part number removes every part left by an earlier,
        ' longer value, so no stale tail such as kod03 survives a shorter rewrite.
        sSql2 = "DELETE FROM " & mTableName & " WHERE KodParam like @KodParam"
        sSql = "INSERT INTO " & mTableName & " (KodParam, HodnotaParam) " & _
            "VALUES(@KodParam, @HodnotaParam)"

        bProb = False
        cmd3.CommandText = sSql2
        ' Brackets are escaped first, because the % and _ escapes add brackets of their own that
        ' must not be escaped again; this makes kod match literally inside LIKE.
        cmd3.Parameters.Add("@KodParam", Replace(Replace(Replace(kod, "[", "[[]"), "%", "[%]"), "_", "[_]") & "[0-9][0-9]")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd3.Transaction = mDbConn.DBTransMSS
            End If
            cmd3.ExecuteNonQuery()

            Dim sVyp, sVypNow As String
            sVyp = hod
            Dim i As Integer = 1
            ' Do...Loop Until runs the body at least once, so an empty hod still writes one empty
            ' part, kod01. Example: a 10-character hod with max 4 gives kod01 with 4 characters,
            ' kod02 with 4 and kod03 with 2.
            Do
                If Len(sVyp) > max Then
                    sVypNow = Mid(sVyp, 1, max)
                    sVyp = Mid(sVyp, max + 1)
                Else
                    sVypNow = sVyp
                    sVyp = ""
                End If

                cmd = New SqlClient.SqlCommand
                cmd.Connection = mDbConn.DBConnMSS
                If Not mDbConn.DBTransMSS Is Nothing Then
                    cmd.Transaction = mDbConn.DBTransMSS
                End If
                cmd.CommandText = sSql
                ' Right("0" & i, 2) pads the part number to two digits (1 gives 01, 12 gives 12),
                ' which is the suffix the [0-9][0-9] delete pattern matches.
                cmd.Parameters.Add("@KodParam", kod & Right("0" & i, 2))
                cmd.Parameters.Add("@HodnotaParam", sVypNow)
                cmd.ExecuteNonQuery()
                cmd = Nothing
                i = i + 1
            Loop Until sVyp = ""

            bProb = True

        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord2")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord2")
        End Try

        cmd3 = Nothing
        cmd = Nothing
        Return bProb
    End Function
    ''' <summary>
    ''' Uses the same delete and numbering as DeleteInsertRecord3, but splits hod at commas and
    ''' packs whole items into parts, so no item is cut in two.
    ''' </summary>
    Public Function DeleteInsertRecord2(ByVal kod As String, ByVal hod As String, ByVal max As Integer)

        Dim bProb As Boolean = False
        Dim sSql As String
        Dim sSql2 As String
        Dim cmd, cmd2, cmd3 As SqlClient.SqlCommand
        Dim dCas As Date = Date.Now
        cmd3 = New SqlClient.SqlCommand
        cmd3.Connection = mDbConn.DBConnMSS
        cmd2 = New SqlClient.SqlCommand
        cmd2.Connection = mDbConn.DBConnMSS


        Dim sSql3 As String
        ' Server time is read through a second ParamOp on the same connection; any error is
        ' swallowed, and dCas keeps the local Date.Now.
        sSql3 = "SELECT GETDATE() as cas"
        Try
            Dim Op As New ParamOp()
            Op.Init(mDbConn, False)
            Op.LoadData(sSql3)
            dCas = Op.cisDataTable.Rows(0).Item("cas")
        Catch ex As Exception
        End Try

        sSql2 = "DELETE FROM " & mTableName & " WHERE KodParam like @KodParam"
        sSql = "INSERT INTO " & mTableName & " (KodParam, HodnotaParam) " & _
            "VALUES(@KodParam, @HodnotaParam)"

        bProb = False
        cmd3.CommandText = sSql2
        cmd3.Parameters.Add("@KodParam", Replace(Replace(Replace(kod, "[", "[[]"), "%", "[%]"), "_", "[_]") & "[0-9][0-9]")
        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd3.Transaction = mDbConn.DBTransMSS
            End If
            cmd3.ExecuteNonQuery()

            Dim sVyp() As String
            Dim sVyptemp As String
            ' Splitting an empty hod yields one empty item, and the last-item test writes it as a
            ' single empty part, kod01.
            sVyp = Split(hod, ",")
            Dim sVypNow As String = ""
            Dim i1 As Integer
            Dim i As Integer = 1
            For Each sItem As String In sVyp
                sVyptemp = sItem
                i1 = i1 + 1
                If sVypNow <> "" Then
                    sVypNow = sVypNow & ","
                End If
                sVypNow = sVypNow & sVyptemp
                ' A part is written once it has grown past max or the last item is reached, so the
                ' item that crosses max stays in that part. Example: items ab, cd and ef with max
                ' 4 give kod01 = ab,cd (5 characters) and kod02 = ef.
                If Len(sVypNow) > max Or i1 = sVyp.Length Then


                    cmd = New SqlClient.SqlCommand
                    cmd.Connection = mDbConn.DBConnMSS
                    If Not mDbConn.DBTransMSS Is Nothing Then
                        cmd.Transaction = mDbConn.DBTransMSS
                    End If
                    cmd.CommandText = sSql
                    cmd.Parameters.Add("@KodParam", kod & Right("0" & i, 2))
                    cmd.Parameters.Add("@HodnotaParam", sVypNow)
                    cmd.ExecuteNonQuery()
                    cmd = Nothing
                    sVypNow = ""
                    i = i + 1
                End If
            Next

            bProb = True

        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord2")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord2")
        End Try

        cmd3 = Nothing
        cmd = Nothing
        Return bProb
    End Function
    ''' <summary>
    ''' Replaces the single row stored under exactly kod, with no part numbers. When CasNaZac is
    ''' True, the value is prefixed with the server's date and time.
    ''' </summary>
    Public Function DeleteInsertRecord(ByVal kod As String, ByVal hod As String, Optional ByVal CasNaZac As Boolean = False)
        Dim bProb As Boolean = False
        Dim sSql As String
        Dim sSql2 As String
        Dim dCas As Date = Date.Now

        Dim cmd, cmd2, cmd3 As SqlClient.SqlCommand
        cmd3 = New SqlClient.SqlCommand
        cmd3.Connection = mDbConn.DBConnMSS
        cmd2 = New SqlClient.SqlCommand
        cmd2.Connection = mDbConn.DBConnMSS
        If CasNaZac Then
            Dim sSql3 As String
            sSql3 = "SELECT GETDATE() as cas"
            Try
                Dim Op As New ParamOp()
                Op.Init(mDbConn, False)
                Op.LoadData(sSql3)
                dCas = Op.cisDataTable.Rows(0).Item("cas")
            Catch ex As Exception
            End Try
        End If


        sSql2 = "DELETE FROM " & mTableName & " WHERE KodParam=@KodParam"
        sSql = "INSERT INTO " & mTableName & " (KodParam, HodnotaParam) " & _
            "VALUES(@KodParam, @HodnotaParam)"
        bProb = False
        cmd3.CommandText = sSql2
        cmd3.Parameters.Add("@KodParam", kod & "")
        cmd = New SqlClient.SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = sSql
        cmd.Parameters.Add("@KodParam", kod)
        If CasNaZac Then
            ' The stored text is the short date, one space, the short time, two spaces, then hod,
            ' each formatted by the current culture.
            cmd.Parameters.Add("@HodnotaParam", dCas.ToShortDateString & " " & dCas.ToShortTimeString & "  " & hod)
        Else
            cmd.Parameters.Add("@HodnotaParam", hod)
        End If

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd3.Transaction = mDbConn.DBTransMSS
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            ' The delete runs before the insert, so the new row does not sit beside the old one
            ' under the same name.
            cmd3.ExecuteNonQuery()
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "DeleteInsertRecord")
        End Try

        cmd3 = Nothing
        cmd = Nothing
        Return bProb
    End Function

    ''' <summary>
    ''' Replaces the value of the setting stored under exactly o.KodParam. o is late-bound and must
    ''' expose KodParam and HodnotaParam.
    ''' </summary>
    Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
        Dim sSql As String
        sSql = "UPDATE " & mTableName & " SET HodnotaParam=@HodnotaParam" & _
            " WHERE KodParam=@KodParam"

        Dim bProb As Boolean = False
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand(sSql, mDbConn.DBConnMSS)
        cmd.Parameters.Add("@HodnotaParam", o.HodnotaParam)
        cmd.Parameters.Add("@KodParam", o.KodParam)

        Try
            If Not mDbConn.DBTransMSS Is Nothing Then
                cmd.Transaction = mDbConn.DBTransMSS
            End If
            ' An UPDATE that matches no row runs without error and still returns True; no row is
            ' inserted for a missing name.
            cmd.ExecuteNonQuery()
            bProb = True
        Catch Exc As SqlClient.SqlException
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "UpdateRecord")
        Catch Exc As Exception
            Throw New CDSException(Exc.Message, Exc, CN & "-" & "UpdateRecord")
        End Try

        cmd = Nothing
        Return bProb
    End Function

    Public Overrides Function CreateCisCollection() As Collection
        Dim oCol As Collection = New Collection
        Dim rDRow As DataRow
        Dim ar As Param

        ' Builds one Param per row of cisDataTable in row order and adds each to the Collection
        ' without a key.
        For Each rDRow In cisDataTable.Rows
            ar = CreateCisObj(rDRow)
            oCol.Add(ar, Nothing, Nothing, Nothing)
        Next

        Return oCol
    End Function

    Public Sub New()
        MyBase.New()
        ' mTableName is concatenated into the SQL text of every statement in this class, while
        ' values go in as parameters.
        mTableName = "dsParam"
        mWhereString = ""

    End Sub
End Class
