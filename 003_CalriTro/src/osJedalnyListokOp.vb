' Maps rows of the osJedalnyListok menu table to OSJedalnyListok objects and writes them back
' through SqlCommand on the connection held in mDbConn. Each command joins the open transaction
' when one exists. LoadData runs mSQL with optional WHERE and ORDER BY clauses and keeps the
' resulting DataTable, which CreateCisCollection turns into objects through CreateCisObj. Inserts
' and updates take their values from DoplnenieParametrov. Deletes go by IDJL or by date, meal type
' and meal number, and VratPocetJedal counts items for a list of numbers that
' PridajParametreZoznamu turns into parameters.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text


Public Class OSJedalnyListokOp
Inherits CBaseClass
    Const CN As String = "osJedalnyListokOp"
	
	''' <summary>
	''' Base SELECT set by the constructor; LoadData appends its clauses to a copy of this text.
	''' </summary>
	Public mSQL As String

    ''' <summary>
    ''' Copies one row's columns, looked up by name, into a new OSJedalnyListok, so any row shaped
    ''' like mSQL's result works. Text columns get &amp; "" so a NULL becomes an empty string. The
    ''' date, meal type, order day and time and MaxPocet columns have no such guard, so a NULL there
    ''' fails the conversion and surfaces as CDSException.
    ''' </summary>
    Public Overrides Function CreateCisObj(ByVal r As Object) As Object
        Dim jedal As OSJedalnyListok
		Try    
			jedal = New OSJedalnyListok
            jedal.IDJL = r("IDJL")
            jedal.DatumJL = r("DatumJL")
            jedal.KodDruhStrava = r("KodDruhStrava")
			jedal.CisloJedlaJL = r("CisloJedlaJL") & ""
			jedal.PopisJL = r("PopisJL") & ""
            jedal.PoznJL = r("PoznJL") & ""
            jedal.Vaha = r("Vaha") & ""
			jedal.Alergeny = r("Alergeny") & ""
            jedal.ObjedDenJL = r("ObjedDenJL")
			jedal.ObjedCasJL = r("ObjedCasJL")
			jedal.MaxPocet = r("MaxPocet")
		Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-CreateCisObj")
		Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-CreateCisObj")
		End Try                                      
		Return jedal
	End Function

    ''' <summary>
    ''' Loads through a temporary CBaseClass that shares mDbConn and keeps its table. For example,
    ''' with mWhereString empty and the default order, the query is mSQL followed by " ORDER BY
    ''' DatumJL, osJedalnyListok.KodDruhStrava, CisloJedlaJL". Returns True whenever bd.LoadData
    ''' returns without throwing.
    ''' </summary>
    Public Overrides Function LoadData() As Boolean
		Dim bd As New CBaseClass
		bd.Init(mDbConn, False)
		Dim WhereString As String
		If mWhereString <> "" Then
			WhereString = " WHERE " & mWhereString
		Else
			WhereString = ""
		End If       
		Dim OrderString As String
		If mOrderString <> "" Then
			OrderString = " ORDER BY " & mOrderString
		Else
			OrderString = ""
		End If
		' The clauses are added to a copy, so mSQL keeps only the base query.
		Dim FullSQL As String = mSQL & WhereString & OrderString
		bd.LoadData(FullSQL)
		mCisDataTable = bd.cisDataTable
        bd = Nothing
        Return True
	End Function

    ''' <summary>
    ''' The empty body returns the Integer default 0.
    ''' </summary>
    Public Overrides Function ChangedObject(ByVal obj As Object) As Integer

    End Function

    ''' <summary>
    ''' Removes every row with the given date, meal type and meal number, so more than one row can
    ''' go. The date is written into the statement by MakeSQLDateFormat, while the two codes are
    ''' bound as parameters.
    ''' </summary>
    Public Function DeleteRecord2(ByVal o As OSJedalnyListok) As Boolean
		Dim cmd As SqlCommand
		Dim DeleteString As String
		Dim Result As Boolean = False 
		cmd = New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS
		Try
			' Joining the open transaction makes the delete commit or roll back together with the
			' caller's other writes.
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS 
            DeleteString = "DELETE FROM " & mTableName & " WHERE DatumJL='" & CGlobalLibrary.MakeSQLDateFormat(o.DatumJL) & "' AND KodDruhStrava=@KodDruhStrava AND CisloJedlaJL =@CisloJedlaJL"
			cmd.CommandText = DeleteString
            ' Nothing is replaced by "" so that each parameter is given a value.
            cmd.Parameters.Add("@KodDruhStrava", If(o.KodDruhStrava, ""))
            cmd.Parameters.Add("@CisloJedlaJL", If(o.CisloJedlaJL, ""))
			cmd.ExecuteNonQuery()
			' Any failure rethrows as CDSException, so callers see either True or an exception.
			Result = True
		Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
		Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
		End Try
		cmd = Nothing       
		Return Result	
	End Function

    ''' <summary>
    ''' Removes the single row whose IDJL equals ID. Because ID is an Integer, the concatenation
    ''' inserts only its decimal form.
    ''' </summary>
    Public Function DeleteRecordID(ByVal ID As Integer) As Boolean
        Dim cmd As SqlCommand
        Dim DeleteString As String
        Dim Result As Boolean = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            DeleteString = "DELETE FROM " & mTableName & " WHERE IDJL=" & ID
            cmd.CommandText = DeleteString
            cmd.ExecuteNonQuery()
            Result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecordID")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecordID")
        End Try
        cmd = Nothing
        Return Result
    End Function
    ''' <summary>
    ''' Counts menu items dated from mDatumOd to mDatumDo, both ends included, whose number is in
    ''' the list zoznamCisel. The parser runs inside the Try, so a malformed list also surfaces as
    ''' CDSException.
    ''' </summary>
    Public Function VratPocetJedal(ByVal zoznamCisel As String, ByVal mDatumOd As DateTime, ByVal mDatumDo As DateTime) As Integer
        Dim cmd As SqlCommand
        Dim SelectString As String
        Dim Result As Integer = -1
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            SelectString = "select count(1) from osJedalnyListok "
            ' PridajParametreZoznamu adds the list parameters to cmd and returns their
            ' placeholders, so it must run before ExecuteScalar. Both date bounds are inclusive.
            ' Example: "3, 'A'" becomes "CisloJedlaJL in (@CisloJedla0, @CisloJedla1)".
            Dim WhereString As String = "WHERE CisloJedlaJL in (" & PridajParametreZoznamu(cmd, zoznamCisel) & ") AND (datumJL>='" & CGlobalLibrary.MakeSQLDateFormat(mDatumOd) & "' AND  datumJL<='" & CGlobalLibrary.MakeSQLDateFormat(mDatumDo) & "')"
            SelectString = SelectString & WhereString
            cmd.CommandText = SelectString
            ' count(1) yields a single value, which Convert.ToInt32 turns into the result.
            Result = Convert.ToInt32(cmd.ExecuteScalar)
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    Private Shared Function PridajParametreZoznamu(ByVal cmd As SqlCommand, ByVal zoznam As String) As String
        Dim nazvy As New List(Of String)
        Dim text As String = If(zoznam, "")
        Dim n As Integer = text.Length
        Dim i As Integer = 0
        Do
            While i < n AndAlso Char.IsWhiteSpace(text(i))
                i += 1
            End While
            ' Reached on empty or blank input and after a trailing comma such as "1,".
            If i >= n Then Throw New ArgumentException("Prazdna polozka zoznamu.")
            Dim hodnota As Object
            ' N is skipped only when a quote follows it, so a bare "N" goes to the number branch
            ' and fails there.
            If (text(i) = "N"c OrElse text(i) = "n"c) AndAlso i + 1 < n AndAlso text(i + 1) = "'"c Then i += 1
            If text(i) = "'"c Then
                Dim sb As New StringBuilder
                i += 1
                Do
                    If i >= n Then Throw New ArgumentException("Neukonceny retazec v zozname.")
                    If text(i) = "'"c Then
                        ' A doubled quote stands for one literal quote; a single quote closes the
                        ' string.
                        If i + 1 < n AndAlso text(i + 1) = "'"c Then
                            sb.Append("'"c)
                            i += 2
                        Else
                            i += 1
                            Exit Do
                        End If
                    Else
                        sb.Append(text(i))
                        i += 1
                    End If
                Loop
                hodnota = sb.ToString()
            Else
                Dim zaciatok As Integer = i
                ' A bare item runs up to the next comma, and Trim drops surrounding spaces, so "
                ' 12 ,3" gives "12".
                While i < n AndAlso text(i) <> ","c
                    i += 1
                End While
                Dim token As String = text.Substring(zaciatok, i - zaciatok).Trim()
                Dim cislo As Long
                Dim desatinne As Decimal
                ' Whole numbers are bound as Long and "2.5" falls through to Decimal. Only a sign
                ' and a decimal point are accepted, so "1e3" or "1 000" throws.
                If Long.TryParse(token, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, cislo) Then
                    hodnota = cislo
                ElseIf Decimal.TryParse(token, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, desatinne) Then
                    hodnota = desatinne
                Else
                    Throw New ArgumentException("Neplatna polozka zoznamu.")
                End If
            End If
            ' Using the current count as the suffix keeps names unique and in list order.
            Dim nazov As String = "@CisloJedla" & nazvy.Count.ToString(CultureInfo.InvariantCulture)
            cmd.Parameters.AddWithValue(nazov, hodnota)
            nazvy.Add(nazov)
            While i < n AndAlso Char.IsWhiteSpace(text(i))
                i += 1
            End While
            ' End of text right after an item is the normal finish.
            If i >= n Then Exit Do
            ' For example, "'a' 'b'" throws here because no comma separates the items.
            If text(i) <> ","c Then Throw New ArgumentException("Neplatny oddelovac v zozname.")
            i += 1
        Loop
        Return String.Join(", ", nazvy.ToArray())
    End Function

    ''' <summary>
    ''' o is typed Object, so o.IDJL is resolved at run time, and any object exposing IDJL can be
    ''' passed.
    ''' </summary>
    Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
		Dim cmd As SqlCommand
		Dim DeleteString As String
		Dim Result As Boolean = False 
		cmd = New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS
		Try
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS 
			DeleteString = "DELETE FROM " & mTableName & " WHERE IDJL = " & o.IDJL 
			cmd.CommandText = DeleteString
			cmd.ExecuteNonQuery()
			Result = True
		Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
		Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-DeleteRecord")
		End Try
		cmd = Nothing       
		Return Result	
	End Function

    ''' <summary>
    ''' Sends the INSERT and a SELECT SCOPE_IDENTITY() in one batch. The SELECT returns one row per
    ''' table row, all holding the new identity, and ExecuteScalar takes the first, which is
    ''' converted into the ByRef ID.
    ''' </summary>
    Public Function InsertRecord(ByVal o As OSJedalnyListok, ByRef ID As Integer) As Boolean
        Dim InsertString As String
        Dim Result As Boolean
        Dim cmd As SqlCommand

        InsertString = "INSERT INTO " & mTableName & " (DatumJL, KodDruhStrava, CisloJedlaJL, PopisJL, PoznJL,  ObjedDenJL, ObjedCasJL, MaxPocet, Vaha, Alergeny) " & "VALUES(@DatumJL, @KodDruhStrava, @CisloJedlaJL, @PopisJL, @PoznJL, @ObjedDenJL, @ObjedCasJL, @MaxPocet, @Vaha, @Alergeny);SELECT SCOPE_IDENTITY() FROM " & mTableName
        Result = False
        cmd = New SqlCommand
        cmd.Connection = mDbConn.DBConnMSS
        cmd.CommandText = InsertString
        ' Parameters are filled outside the Try, so an exception while building them reaches the
        ' caller unwrapped rather than as CDSException.
        Call DoplnenieParametrov(cmd, o, True)
        Try
            If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
            ID = cmd.ExecuteScalar()
            Result = True
        Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-InsertRecord")
        Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-InsertRecord")
        End Try
        cmd = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' Rewrites every editable column of the row identified by o.IDJL, using the same parameters as
    ''' the insert.
    ''' </summary>
    Public Function UpdateRecord(ByVal o As OSJedalnyListok) As Boolean
        Dim UpdateString As String
        Dim Result As Boolean
        Dim cmd As SqlCommand

		UpdateString = "UPDATE " & mTableName & " " _
		& "SET DatumJL=@DatumJL," _
        & "CisloJedlaJL=@CisloJedlaJL," _
        & "KodDruhStrava=@KodDruhStrava," _
        & "PopisJL=@PopisJL," _
        & "PoznJL=@PoznJL," _
        & "Vaha=@Vaha," _
        & "Alergeny=@Alergeny," _
        & "MaxPocet=@MaxPocet," _
        & "ObjedDenJL=@ObjedDenJL," _
        & "ObjedCasJL=@ObjedCasJL " _
        & " WHERE IDJL = " & o.IDJL
		Result = False
		cmd = New SqlCommand(UpdateString, mDbConn.DBConnMSS)
		Call DoplnenieParametrov(cmd, o, False)
		Try
			If mDbConn.DBTransMSS isnot Nothing Then cmd.Transaction = mDbConn.DBTransMSS 
			cmd.ExecuteNonQuery()
			Result = True
		Catch ex As SqlException
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-UpdateRecord")
		Catch ex As Exception
            Throw New CDSException(ex.Message, ex, "osJedalnyListokOp-UpdateRecord")
		End Try
		cmd = Nothing       
		Return Result
	End Function

    ''' <summary>
    ''' INSERT and UPDATE both receive the same ten parameters. Empty PoznJL, Vaha and Alergeny are
    ''' stored as NULL, which CreateCisObj turns back into "", so these fields survive a round trip.
    ''' </summary>
    Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As OSJedalnyListok, ByVal Insert As Boolean)
        cmd.Parameters.Add("@DatumJL", o.DatumJL)
        cmd.Parameters.Add("@KodDruhStrava", o.KodDruhStrava)
        cmd.Parameters.Add("@CisloJedlaJL", o.CisloJedlaJL)
        cmd.Parameters.Add("@PopisJL", o.PopisJL)
        If o.PoznJL = "" Then
            cmd.Parameters.Add("@PoznJL", DBNull.Value)
        Else
            cmd.Parameters.Add("@PoznJL", o.PoznJL)
        End If
        If o.Vaha = "" Then
            cmd.Parameters.Add("@Vaha", DBNull.Value)
        Else
            cmd.Parameters.Add("@Vaha", o.Vaha)
        End If
        If o.Alergeny = "" Then
            cmd.Parameters.Add("@Alergeny", DBNull.Value)
        Else
            cmd.Parameters.Add("@Alergeny", o.Alergeny)
        End If
        cmd.Parameters.Add("@ObjedDenJL", o.ObjedDenJL)
        cmd.Parameters.Add("@ObjedCasJL", CGlobalLibrary.OnlyTimeDB(o.ObjedCasJL))
        cmd.Parameters.Add("@MaxPocet", o.MaxPocet)

    End Sub
    ''' <summary>
    ''' Reads cisDataTable, so LoadData must run first. Items are added without keys, in table
    ''' order.
    ''' </summary>
    Public Overrides Function CreateCisCollection() As Collection
        Dim Coll As New Collection
        Dim Row As DataRow
        Dim Obj As OSJedalnyListok
        For Each Row In cisDataTable.Rows
            Obj = CreateCisObj(Row)
            Coll.Add(Obj, Nothing, Nothing, Nothing)
        Next
        Return Coll
    End Function


    ''' <summary>
    ''' KodDruhStrava is qualified in the order and in mSQL because both joined tables have that
    ''' column. The left join keeps menu items with no matching meal type, and their FarbaRGB is
    ''' then NULL.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mTableName = "osJedalnyListok"
        mOrderString = "DatumJL, osJedalnyListok.KodDruhStrava, CisloJedlaJL"
        mWhereString = ""
        mSQL = "select osJedalnyListok.*, osDruhStrava.FarbaRGB from osJedalnyListok left join osDruhStrava on osJedalnyListok.KodDruhStrava = osDruhStrava.KodDruhStrava"
    End Sub
End Class
