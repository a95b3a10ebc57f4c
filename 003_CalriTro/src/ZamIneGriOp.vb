' Reads rows of dsZamIneGri into ZamIneGri objects and writes them back with parameterized
' commands on the connection held by mDbConn. When mDbConn has a pending transaction, each command
' joins it; no method here commits or rolls back. Inserts and full updates run in two steps: first
' the main row, then a separate update of the file bytes and file name, chosen by whether
' ZamIneGriFileName holds a full path, a bare name or nothing. DoplnenieParametrov builds the
' shared parameters and turns empty strings and default dates into NULL, the values that the
' period-based deletes treat as empty. Failures are rethrown as CDSException tagged with the
' method, so the Boolean results come back True or not at all.
Imports System.Data.SqlClient
Imports System.IO


''' <summary>
''' Row-level deletes and the replace method find rows by employee number, code and period, while
''' UpdateRecord and DeleteRecord find a row by ZamIneGriID.
''' </summary>
Public Class ZamIneGriOp
    Inherits CBaseClass

    Const CN As String = "ZamIneGriOp"

    '============================================================================================
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        '--------------------------------------------------------------------------------------------
        Dim o As ZamIneGri

        ' r is used late bound by column name, so any object indexed that way works, such as a
        ' DataRow or an open data reader. Each & "" turns a DBNull into an empty string, so text
        ' properties never hold DBNull.
        Try
            o = New ZamIneGri()
            With o
                ' The ID has no DBNull guard, so a NULL here fails the conversion and is rethrown
                ' as CDSException.
                .ZamIneGriID = r("ZamIneGriID")
                .ZamIneGriKod = r("ZamIneGriKod") & ""
                .OsCislo = r("OsCislo") & ""
                .ZamIneGriHodnota1 = r("ZamIneGriHodnota1") & ""
                .ZamIneGriHodnota2 = r("ZamIneGriHodnota2") & ""
                .ZamIneGriHodnota3 = r("ZamIneGriHodnota3") & ""
                .ZamIneGriObd = r("ZamIneGriObd") & ""
                .ZamIneGriPozn = r("ZamIneGriPozn") & ""
                .ZamIneGriEvidZam = r("ZamIneGriEvidZam") & ""
                ' Nullable date columns become Nothing instead of failing on a DBNull cast.
                If r("ZamIneGriEvidDC") Is DBNull.Value Then
                    .ZamIneGriEvidDC = Nothing
                Else
                    .ZamIneGriEvidDC = r("ZamIneGriEvidDC")
                End If
                If r("ZamIneGriDatumPoradie") Is DBNull.Value Then
                    .ZamIneGriDatumPoradie = Nothing
                Else
                    .ZamIneGriDatumPoradie = r("ZamIneGriDatumPoradie")
                End If
                ' Only the stored bare name is read, never the file bytes. A NULL name reads back
                ' as "", and saving that object through UpdateRecord sets both file columns to
                ' NULL.
                .ZamIneGriFileName = r("ZamIneGriFileName") & ""
            End With
        Catch ex As SqlException
            ' Both handlers wrap the error the same way, keeping the original as the inner
            ' exception, with the tag naming the method.
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-CreateCisObj")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-CreateCisObj")
        End Try

        ' Reached only when every column was read, so the caller never gets a partly filled
        ' object.
        Return o
    End Function
    '============================================================================================
    Public Function InsertRecord(ByVal o As ZamIneGri, ByRef ID As Integer) As Boolean
        '--------------------------------------------------------------------------------------------

        Dim SQLstring As String
        Dim cmd As SqlCommand
        Dim ret As Boolean = False
        '--------------------------------------------------------------------------------------------
        SQLstring = "INSERT INTO " & mTableName & " (ZamIneGriKod,OsCislo, ZamIneGriHodnota1,ZamIneGriHodnota2,ZamIneGriHodnota3,ZamIneGriObd, ZamIneGriPozn, ZamIneGriEvidZam, ZamIneGriEvidDC" &
                    ",ZamIneGriDatumPoradie  ) VALUES(@ZamIneGriKod,@OsCislo, @ZamIneGriHodnota1, @ZamIneGriHodnota2, @ZamIneGriHodnota3, @ZamIneGriObd, @ZamIneGriPozn, @ZamIneGriEvidZam, @ZamIneGriEvidDC, @ZamIneGriDatumPoradie);SELECT SCOPE_IDENTITY() FROM " & mTableName

        ' Stays False only until the insert succeeds. Any failure leaves through the catch blocks,
        ' so False is never returned.
        ret = False
        ' The SELECT with FROM returns one row for each table row, all holding the identity of
        ' this insert. The table has at least the new row, so ExecuteScalar gets a value, which
        ' Option Strict Off converts to Integer.
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = SQLstring
        ' Adds every parameter named in the VALUES list. Empty texts and default dates go in as
        ' NULL.
        DoplnenieParametrov(cmd, o, True)
        Try
            ' A command on a connection with a pending local transaction must carry that
            ' transaction, otherwise ADO.NET refuses to execute it. Every command here follows
            ' this rule.
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS

            ' ExecuteScalar returns the first value of the result, which is the SCOPE_IDENTITY of
            ' this insert.
            ID = cmd.ExecuteScalar

            ' The file step runs only for a full path with a drive colon, which is read and
            ' stored, or for an empty name, which stores NULL for both file columns. A bare name
            ' is left as it is, so a name loaded from the table does not reload the file.
            If InStr(o.ZamIneGriFileName, ":") > 0 _
            Or (o.ZamIneGriFileName = "") _
            Then
                SQLstring = "UPDATE " & mTableName & " SET ZamIneGriFile=@ZamIneGriFile, ZamIneGriFileName=@ZamIneGriFileName "
                ' ID is an Integer, so only its digits go into the text. For example, 57 gives
                ' "WHERE ZamIneGriID = 57".
                SQLstring = SQLstring & " WHERE ZamIneGriID = " & CType(ID, String)

                ret = False
                Dim cmd2 As SqlCommand
                cmd2 = New SqlCommand
                cmd2.Connection = mDbConn.DBConnMSS
                ' This constructor sets both the command text and the connection.
                cmd2 = New SqlCommand(SQLstring, mDbConn.DBConnMSS)

                ' With an empty name, the else branch writes NULL to both columns. The only other
                ' case that reaches here is a path containing a colon.
                If o.ZamIneGriFileName <> "" Then
                    ' FileMode.Open throws when the path is missing. By then the row is already
                    ' inserted, and it stays unless the caller rolls back its open transaction.
                    Dim stream As New FileStream(o.ZamIneGriFileName, FileMode.Open)
                    ' ReadBytes returns fewer bytes than asked only at the end of the stream, so a
                    ' whole file is read in one call.
                    Dim reader As New BinaryReader(stream)
                    ' ReadBytes takes an Integer count, so stream.Length must fit in an Integer.
                    Dim daten() As Byte = reader.ReadBytes(stream.Length)

                    ' Closing here releases the file before the database call.
                    reader.Close()
                    stream.Close()

                    ' A Byte array makes AddWithValue infer varbinary, sized to the array.
                    cmd2.Parameters.AddWithValue("@ZamIneGriFile", daten)
                    ' Only the part after the last directory separator is stored, so a later load
                    ' gets a name without a colon.
                    cmd2.Parameters.AddWithValue("@ZamIneGriFileName", System.IO.Path.GetFileName(o.ZamIneGriFileName))
                Else
                    cmd2.Parameters.AddWithValue("@ZamIneGriFileName", DBNull.Value)
                    ' The type is set explicitly because a DBNull value alone gives no type for a
                    ' varbinary(max) column.
                    cmd2.Parameters.Add("@ZamIneGriFile", SqlDbType.VarBinary, -1).Value = DBNull.Value
                End If

                If Not (mDbConn.DBTransMSS Is Nothing) Then cmd2.Transaction = mDbConn.DBTransMSS
                ' Without a transaction, the insert and this update commit separately. A failure
                ' here leaves the new row without its file.
                cmd2.ExecuteNonQuery()

                ret = True
            End If
            ' Set even when the file step was skipped, so True only means no exception was raised.
            ret = True
        Catch ex As SqlException
            ' ID may already hold the new identity when an error from the file step lands here.
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-InsertRecord")
        End Try
        cmd = Nothing
        Return ret
    End Function
    '============================================================================================
    Public Function DeleteInsertRecordRiadok(ByVal o As ZamIneGri, ByRef ID As Integer) As Boolean
        '--------------------------------------------------------------------------------------------

        Dim SQLstring As String = ""
        Dim cmd As SqlCommand
        Dim ret As Boolean = False
        '--------------------------------------------------------------------------------------------
        Try
            ' Replaces every row with this employee, code and period by one new row. Without an
            ' open transaction, a failed insert leaves the delete in effect. No file is written
            ' here.
            SQLstring = "DELETE " & mTableName & "  WHERE OsCislo = @OsCislo AND ZamIneGriKod=@ZamIneGriKod AND (ZamIneGriObd=@ZamIneGriObd OR (@ZamIneGriObd='' AND ZamIneGriObd IS NULL))"
            ' A fresh command, so the later insert does not inherit these three parameters.
            cmd = New SqlCommand
            cmd.Connection = mDbConn.DBConnMSS
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandText = SQLstring
            ' Appending "" turns a Nothing property into an empty string, so each parameter still
            ' sends a value.
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod & "")
            ' An empty value also matches rows stored with a NULL period, as
            ' DoplnenieParametrov stores an empty one.
            cmd.Parameters.AddWithValue("@ZamIneGriObd", o.ZamIneGriObd & "")
            ' The number of deleted rows is not checked. If nothing matched, the insert still
            ' runs. For example, employee "5", code "A" and period "" remove both rows stored with
            ' a NULL period, then add one.
            cmd.ExecuteNonQuery()

            SQLstring = "INSERT INTO " & mTableName & " (ZamIneGriKod,OsCislo, ZamIneGriHodnota1,ZamIneGriHodnota2,ZamIneGriHodnota3,ZamIneGriObd, ZamIneGriPozn, ZamIneGriEvidZam, ZamIneGriEvidDC" &
                        ",ZamIneGriDatumPoradie ) VALUES(@ZamIneGriKod,@OsCislo, @ZamIneGriHodnota1, @ZamIneGriHodnota2, @ZamIneGriHodnota3, @ZamIneGriObd, @ZamIneGriPozn, @ZamIneGriEvidZam, @ZamIneGriEvidDC, @ZamIneGriDatumPoradie);SELECT SCOPE_IDENTITY() FROM " & mTableName

            ret = False
            ' Replaces the delete command, so the insert starts with an empty parameter list.
            cmd = New SqlCommand
            cmd.Connection = mDbConn.DBConnMSS
            cmd.CommandText = SQLstring
            DoplnenieParametrov(cmd, o, True)
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            ' The new row gets a new identity, so IDs held for the deleted rows no longer exist.
            ID = cmd.ExecuteScalar

            ret = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteInsertRecordRiadok")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteInsertRecordRiadok")
        End Try
        cmd = Nothing
        Return ret
    End Function
    '============================================================================================
    Public Function DeleteRecordRiadok(ByVal o As ZamIneGri) As Boolean
        '--------------------------------------------------------------------------------------------

        Dim SQLstring As String
        Dim cmd As SqlCommand
        '--------------------------------------------------------------------------------------------
        Try
            ' An empty period matches rows holding an empty string or NULL, the same rule
            ' DeleteInsertRecordRiadok uses.
            SQLstring = "DELETE " & mTableName & "  WHERE OsCislo = @OsCislo AND ZamIneGriKod=@ZamIneGriKod AND (ZamIneGriObd=@ZamIneGriObd OR (@ZamIneGriObd='' AND ZamIneGriObd IS NULL))"
            cmd = New SqlCommand
            cmd.Connection = mDbConn.DBConnMSS
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandText = SQLstring
            cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
            cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod & "")
            cmd.Parameters.AddWithValue("@ZamIneGriObd", o.ZamIneGriObd & "")
            ' Zero matching rows is not an error, and the method still returns True.
            cmd.ExecuteNonQuery()
            ' The function name serves as the result variable. It is set only after the delete
            ' ran.
            DeleteRecordRiadok = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecordRiadok")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecordRiadok")
        End Try
    End Function

    '============================================================================================
    Public Function DeleteRecordRiadokObd(ByVal oscislo As String, obd As String) As Boolean
        '--------------------------------------------------------------------------------------------

        Dim SQLstring As String
        Dim cmd As SqlCommand
        '--------------------------------------------------------------------------------------------
        Try
            ' Removes all codes of the employee for the given period.
            SQLstring = "DELETE " & mTableName & "  WHERE OsCislo = @OsCislo AND ZamIneGriObd=@ZamIneGriObd"
            cmd = New SqlCommand
            cmd.Connection = mDbConn.DBConnMSS
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS
            cmd.CommandText = SQLstring
            ' The period is compared with plain equality, so an empty obd matches only rows
            ' storing an empty string, not those storing NULL, unlike DeleteRecordRiadok.
            cmd.Parameters.AddWithValue("@OsCislo", oscislo & "")
            cmd.Parameters.AddWithValue("@ZamIneGriObd", obd & "")
            ' Removes every code of the employee in that period at once. A count of zero still
            ' returns True.
            cmd.ExecuteNonQuery()
            DeleteRecordRiadokObd = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecordRiadokObd")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecordRiadokObd")
        End Try
    End Function
    '============================================================================================
    Public Function xUpdateRecordRiadok(ByVal o As ZamIneGri) As Boolean
        '--------------------------------------------------------------------------------------------

        '--------------------------------------------------------------------------------------------
        Dim SQLstring As String
        Dim cmd As SqlCommand
        '--------------------------------------------------------------------------------------------
        SQLstring = "UPDATE " & mTableName &
                    " SET ZamIneGriHodnota1=@ZamIneGriHodnota1, ZamIneGriHodnota2=@ZamIneGriHodnota2, ZamIneGriHodnota3=@ZamIneGriHodnota3, ZamIneGriPozn=@ZamIneGriPozn, ZamIneGriEvidZam=@ZamIneGriEvidZam, ZamIneGriEvidDC=@ZamIneGriEvidDC " &
                    "  WHERE OsCislo = @OsCislo AND ZamIneGriKod=@ZamIneGriKod AND ZamIneGriObd=@ZamIneGriObd"

        ' The function name serves as the result variable until the update succeeds.
        xUpdateRecordRiadok = False
        ' Unlike the other writers, this method fills its parameters itself rather than through
        ' DoplnenieParametrov.
        cmd = New SqlCommand(SQLstring, mDbConn.DBConnMSS)
        cmd.Parameters.AddWithValue("@ZamIneGriHodnota1", o.ZamIneGriHodnota1)
        ' Empty texts become NULL here, the same rule DoplnenieParametrov applies.
        If o.ZamIneGriHodnota2 = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota2", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota2", o.ZamIneGriHodnota2)
        End If
        If o.ZamIneGriHodnota3 = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota3", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota3", o.ZamIneGriHodnota3)
        End If
        If o.ZamIneGriPozn = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", o.ZamIneGriPozn)
        End If
        cmd.Parameters.AddWithValue("@ZamIneGriEvidZam", o.ZamIneGriEvidZam)
        ' The date is passed as it stands, without the default-to-NULL rule that
        ' DoplnenieParametrov applies.
        cmd.Parameters.AddWithValue("@ZamIneGriEvidDC", o.ZamIneGriEvidDC)
        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
        cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod & "")
        ' The three key columns appear only in the WHERE clause, so they are never changed. With
        ' plain equality, an empty period matches no NULL-period row.
        cmd.Parameters.AddWithValue("@ZamIneGriObd", o.ZamIneGriObd & "")
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS

            ' The row count is ignored, so an update that matches nothing still returns True.
            cmd.ExecuteNonQuery()

            xUpdateRecordRiadok = True

        Catch ex As SqlException
            ' The tag omits the leading x of the method name.
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-UpdateRecordRiadok")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-UpdateRecordRiadok")
        End Try
        cmd = Nothing
        Return xUpdateRecordRiadok
    End Function
    '============================================================================================
    Public Function UpdateRecord(ByVal o As ZamIneGri) As Boolean
        '--------------------------------------------------------------------------------------------
        Dim SQLstring As String
        Dim cmd As SqlCommand
        Dim ret As Boolean = False

        '--------------------------------------------------------------------------------------------
        SQLstring = "UPDATE " & mTableName &
                    " SET ZamIneGriKod=@ZamIneGriKod,ZamIneGriObd=@ZamIneGriObd,OsCislo=@OsCislo,ZamIneGriHodnota1=@ZamIneGriHodnota1, ZamIneGriHodnota2=@ZamIneGriHodnota2, ZamIneGriHodnota3=@ZamIneGriHodnota3, ZamIneGriPozn=@ZamIneGriPozn, ZamIneGriEvidZam=@ZamIneGriEvidZam, ZamIneGriEvidDC=@ZamIneGriEvidDC, ZamIneGriDatumPoradie =@ZamIneGriDatumPoradie  " &
                    " WHERE ZamIneGriID = " & CType(o.ZamIneGriID, String)
        ' Stays False only until the updates succeed. Failures leave through the catch blocks.
        ret = False
        cmd = New SqlCommand(SQLstring, mDbConn.DBConnMSS)
        ' The row is found by ZamIneGriID alone, so this update can also change its employee
        ' number, code and period.
        DoplnenieParametrov(cmd, o, False)

        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS

            ' Without a transaction, this update stays in effect even if the file read below
            ' fails.
            cmd.ExecuteNonQuery()

            ' The main update never touches the file columns. They change only here and only under
            ' the colon or empty-name rule.
            If InStr(o.ZamIneGriFileName, ":") > 0 _
            Or (o.ZamIneGriFileName = "") _
            Then
                SQLstring = "UPDATE " & mTableName & " SET ZamIneGriFile=@ZamIneGriFile, ZamIneGriFileName=@ZamIneGriFileName "
                ' The ID is converted to text the same way as in InsertRecord.
                SQLstring = SQLstring & " WHERE ZamIneGriID = " & CType(o.ZamIneGriID, String)

                ret = False
                Dim cmd2 As SqlCommand
                cmd2 = New SqlCommand
                cmd2.Connection = mDbConn.DBConnMSS
                cmd2 = New SqlCommand(SQLstring, mDbConn.DBConnMSS)

                ' Example: "C:\docs\a.pdf" stores the bytes and the name "a.pdf". The bare "a.pdf"
                ' as read back by CreateCisObj skips this block, so the stored file is kept. An
                ' empty name clears both columns.
                If InStr(o.ZamIneGriFileName, ":") > 0 Then
                    ' FileMode.Open throws when the path is missing. By then the main update has
                    ' run.
                    Dim stream As New FileStream(o.ZamIneGriFileName, FileMode.Open)
                    Dim reader As New BinaryReader(stream)
                    ' The whole file is read in one call, limited to a length that fits an
                    ' Integer.
                    Dim daten() As Byte = reader.ReadBytes(stream.Length)

                    reader.Close()
                    stream.Close()

                    cmd2.Parameters.AddWithValue("@ZamIneGriFile", daten)
                    ' The directory is dropped, so the next load gets a bare name and skips this
                    ' block.
                    cmd2.Parameters.AddWithValue("@ZamIneGriFileName", Path.GetFileName(o.ZamIneGriFileName))
                ElseIf o.ZamIneGriFileName = "" Then
                    cmd2.Parameters.AddWithValue("@ZamIneGriFileName", DBNull.Value)
                    ' The varbinary type of size -1 is needed because a DBNull value alone gives
                    ' no type.
                    cmd2.Parameters.Add("@ZamIneGriFile", SqlDbType.VarBinary, -1).Value = DBNull.Value
                End If

                If Not (mDbConn.DBTransMSS Is Nothing) Then cmd2.Transaction = mDbConn.DBTransMSS
                ' Runs in the same transaction as the main update when one is pending.
                cmd2.ExecuteNonQuery()

                ret = True
            End If
            ' True whether or not the file step ran.
            ret = True

        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-UpdateRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-UpdateRecord")
        End Try
        cmd = Nothing
        Return ret
    End Function
    '============================================================================================
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamIneGri, ByVal Insert As Boolean)
        ' SqlClient binds parameters by name, so the order they are added in does not matter. The
        ' insert and the update text both use all ten names.
        cmd.Parameters.AddWithValue("@ZamIneGriKod", o.ZamIneGriKod)
        cmd.Parameters.AddWithValue("@ZamIneGriHodnota1", o.ZamIneGriHodnota1)
        ' Only an exactly empty string becomes NULL. A single space is stored as a space.
        If o.ZamIneGriHodnota2 = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota2", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota2", o.ZamIneGriHodnota2)
        End If
        If o.ZamIneGriHodnota3 = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota3", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriHodnota3", o.ZamIneGriHodnota3)
        End If

        cmd.Parameters.AddWithValue("@OsCislo", o.OsCislo)
        ' Storing an empty period as NULL is why the period-based deletes also match NULL when
        ' given "".
        If o.ZamIneGriObd = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriObd", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriObd", o.ZamIneGriObd)
        End If
        If o.ZamIneGriPozn = "" Then
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", DBNull.Value)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriPozn", o.ZamIneGriPozn)
        End If

        ' A value not greater than Nothing, the type default, goes in as NULL.
        If o.ZamIneGriDatumPoradie > Nothing Then
            ' A date later than the type default is sent as is. CreateCisObj sets a NULL column to
            ' Nothing, so a NULL date makes the round trip back to NULL.
            cmd.Parameters.AddWithValue("@ZamIneGriDatumPoradie", o.ZamIneGriDatumPoradie)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriDatumPoradie", DBNull.Value)
        End If

        ' Sent as is. A Nothing here would leave the parameter without a value.
        cmd.Parameters.AddWithValue("@ZamIneGriEvidZam", o.ZamIneGriEvidZam)
        ' Same default-to-NULL rule as the date above.
        If o.ZamIneGriEvidDC > Nothing Then
            cmd.Parameters.AddWithValue("@ZamIneGriEvidDC", o.ZamIneGriEvidDC)
        Else
            cmd.Parameters.AddWithValue("@ZamIneGriEvidDC", DBNull.Value)
        End If


    End Sub
    '============================================================================================
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
        '--------------------------------------------------------------------------------------------
        Dim SQLstring As String
        Dim cmd As SqlCommand
        Dim ret As Boolean = False

        ' The transaction is attached inside the Try, so a failure there is also wrapped.
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If Not (mDbConn.DBTransMSS Is Nothing) Then cmd.Transaction = mDbConn.DBTransMSS

            ' Deletes the one row of the card (frmZamEvidKarta's deleted grid row). The late-bound
            ' o.ZamIneGriID needs Option Strict Off.
            SQLstring = "DELETE FROM " & mTableName & " WHERE ZamIneGriID = @ZamIneGriID"
            cmd.CommandText = SQLstring
            ' The parameter type comes from the runtime type of the late-bound ID.
            cmd.Parameters.AddWithValue("@ZamIneGriID", o.ZamIneGriID)
            ' Deleting an ID that no longer exists affects no row and still returns True.
            cmd.ExecuteNonQuery()

            ' Set only after the delete ran, so a False is never returned.
            ret = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "ZamIneGriOp-DeleteRecord")
        End Try
        cmd = Nothing

        Return ret
    End Function
    '============================================================================================
    Public Function SQLbrowse(ByVal ws As String, ByVal os As String) As String
        '--------------------------------------------------------------------------------------------
        Dim OutS As String = ""

        ' Uses the fixed table names rather than mTableName, and the left join keeps rows whose
        ' ZamIneZalKod has no entry in dsZamIneZalCis.
        OutS = "select dsZamIneGri.*,dsZamIneZalCis.ZamIneZalText " &
               " from dsZamIneGri left join dsZamIneZalCis on (dsZamIneGri.ZamIneZalKod = dsZamIneZalCis.ZamIneZalKod)"

        ' ws and os are appended as raw SQL text, so the caller must pass valid SQL fragments. An
        ' empty os falls back to mOrderString.
        If ws <> "" Then OutS = OutS & " WHERE " & ws
        ' A non-empty os replaces the default order completely instead of extending it.
        If os <> "" Then
            ' For example, ws "OsCislo='5'" and os "" give the join, then "WHERE OsCislo='5'",
            ' then the default ORDER BY.
            OutS = OutS & " ORDER BY " & os
        Else
            ' The default order names dsZamIneZalCis columns, which are present only because of
            ' the join in this query.
            If mOrderString <> "" Then
                OutS = OutS & " ORDER BY " & mOrderString
            End If
        End If
        ' Only the SQL text is returned. Running it is left to the caller.
        SQLbrowse = OutS
    End Function
    '============================================================================================
    Public Sub New()                'Initialize table and fields information for base services
        '--------------------------------------------------------------------------------------------

        mTableName = "dsZamIneGri"
        ' Every command in this class uses mTableName. The default order is used only by
        ' SQLbrowse.
        mOrderString = "dsZamIneZalCis.ZamIneZalPor, dsZamIneGri.ZamIneGriText "
        ' An empty default where clause.
        mWhereString = ""
    End Sub
    '============================================================================================

End Class
