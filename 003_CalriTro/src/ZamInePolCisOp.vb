' Reads and writes rows of two SQL Server tables, dsZamInePolCisHod and dsZamInePolCis, through
' ZamInePolCisHod objects and ZamInePolCis objects. ZamInePolCisHodOp and ZamInePolCisOp both
' derive from CBaseClass and follow the same pattern: CreateCisObj builds an object from a row,
' CreateTableRow copies an object into a DataRow, and InsertRecord, UpdateRecord and DeleteRecord
' run SQL against the table named in the constructor. Each write builds a SqlCommand on the shared
' mDbConn connection and joins mDbConn's open transaction when there is one. A private
' DoplnenieParametrov helper adds the values, and failures inside the Try blocks are rethrown as
' CDSException. Database nulls become empty strings or Integer.MinValue in the objects and are
' turned back into DBNull on the way out.
Imports System.Data.SqlClient

''' <summary>
''' Holds one dsZamInePolCisHod row. ZamInePolCisHodID is the key that UpdateRecord and DeleteRecord
''' match on.
''' </summary>
Public Class ZamInePolCisHod
	''' <summary>
	''' Stays 0 until it is assigned. InsertRecord returns the new key through its ByRef argument
	''' and does not write it into this field.
	''' </summary>
	Private mZamInePolCisHodID As Integer
	Private mZamInePolKod As String
	Private mZamInePolCisHodHodnota As String
	Private mZamInePolCisHodKod As String


#Region "Properties"
	Public Property ZamInePolKod() As String
		Get
			Return mZamInePolKod
		End Get
		Set(ByVal Value As String)
			mZamInePolKod = Value
		End Set
	End Property

	Public Property ZamInePolCisHodHodnota() As String
		Get
			Return mZamInePolCisHodHodnota
		End Get
		Set(ByVal Value As String)
			mZamInePolCisHodHodnota = Value
		End Set
	End Property

	Public Property ZamInePolCisHodKod() As String
		Get
			Return mZamInePolCisHodKod
		End Get
		Set(ByVal Value As String)
			mZamInePolCisHodKod = Value
		End Set
	End Property

	Public Property ZamInePolCisHodID() As Integer
		Get
			Return mZamInePolCisHodID
		End Get
		Set(ByVal Value As Integer)
			mZamInePolCisHodID = Value
		End Set
	End Property
#End Region

	Public Sub New()

	End Sub
End Class

''' <summary>
''' Persists ZamInePolCisHod objects. Only the value column can change after an insert, because
''' UpdateRecord touches nothing else.
''' </summary>
Public Class ZamInePolCisHodOp
	Inherits CBaseClass

	Const CN As String = "ZamInePolCisHodOp"

	' --------------------------------------------------------------------------
	' Name: CreateCisObj
	'
	' Description: Create object from DataRow
	'
	' --------------------------------------------------------------------------
	Public Overrides Function CreateCisObj(ByVal r As Object) As Object
		Dim o As ZamInePolCisHod
		Try
			' r is indexed late-bound by column name, so a DataRow or any object with a string
			' default indexer will work.
			o = New ZamInePolCisHod
			' A DBNull or non-numeric ID makes CType throw. The Catch below rethrows that as
			' CDSException.
			o.ZamInePolCisHodID = CType(r("ZamInePolCisHodID"), Integer)
			' VB concatenation treats DBNull as an empty string, so a null column becomes ""
			' rather than failing.
			o.ZamInePolKod = r("ZamInePolKod") & ""
			o.ZamInePolCisHodHodnota = r("ZamInePolCisHodHodnota") & ""
			o.ZamInePolCisHodKod = r("ZamInePolCisHodKod") & ""
			Return o
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-CreateCisObj")

		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-CreateCisObj")

		End Try

	End Function
	' --------------------------------------------------------------------------
	' Name: CreateTableRow
	'
	' Description: Create DataRow from Object
	'
	' --------------------------------------------------------------------------
	Public Overloads Function CreateTableRow(ByVal o As ZamInePolCisHod, ByRef r As DataRow) As DataRow
		' Writes all four columns, the ID included, into the caller's row. The same DataRow
		' instance is returned, so the caller can ignore the return value.
		Try
			r("ZamInePolKod") = o.ZamInePolKod
			r("ZamInePolCisHodID") = o.ZamInePolCisHodID
			r("ZamInePolCisHodHodnota") = o.ZamInePolCisHodHodnota
			r("ZamInePolCisHodKod") = o.ZamInePolCisHodKod
			Return r
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-CreateTableRow")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-CreateTableRow")

		End Try
	End Function

	Public Overloads Function InsertRecord(ByVal o As ZamInePolCisHod, ByRef ID As Integer) As Boolean
		' The ID column is left out so the table supplies it. SCOPE_IDENTITY() gives the identity
		' value generated by this INSERT within the same batch.
		Dim strSQL As String = "INSERT INTO " & mTableName &
				" (ZamInePolKod, ZamInePolCisHodHodnota, ZamInePolCisHodKod )" &
				" VALUES(@ZamInePolKod, @ZamInePolCisHodHodnota, @ZamInePolCisHodKod);" &
				"SELECT SCOPE_IDENTITY() FROM " & mTableName
		Dim ret As Boolean = False

		Dim cmd As New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS
		cmd.CommandText = strSQL

		' This call sits outside the Try, so an error while adding parameters reaches the caller
		' unwrapped rather than as CDSException.
		DoplnenieParametrov(cmd, o, True)

		Try
			' ADO.NET rejects a command on a connection with a pending transaction unless the
			' command is enlisted in that transaction, so the command is attached here.
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
			' ExecuteScalar returns the first column of the first row of the result, which here is
			' the SCOPE_IDENTITY() value.
			Dim newId As Object = cmd.ExecuteScalar()
			' On Nothing or DBNull, ID keeps whatever value the caller passed in. For example, a
			' result of 57 sets ID to 57.
			If newId IsNot Nothing AndAlso newId IsNot DBNull.Value Then ID = CInt(newId)
			' The method returns True or throws. ret is set only after the command succeeds, and
			' every Catch rethrows.
			ret = True

		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-InsertRecord")

		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-InsertRecord")

		End Try

		cmd = Nothing

		Return ret
	End Function

	Public Overloads Function UpdateRecord(ByVal o As ZamInePolCisHod) As Boolean
		' Only the value column is updated. The row is selected by the object's ID, written into
		' the SQL text as digits, for example "WHERE ZamInePolCisHodID = 12".
		Dim strSQL As String = "UPDATE " & mTableName &
				" SET ZamInePolCisHodHodnota=@ZamInePolCisHodHodnota " &
		  "  WHERE ZamInePolCisHodID = " & o.ZamInePolCisHodID

		Dim ret As Boolean = False

		Dim cmd As New SqlCommand(strSQL, mDbConn.DBConnMSS)

		' With Insert False only @ZamInePolCisHodHodnota is added, which is the one placeholder
		' this UPDATE uses.
		DoplnenieParametrov(cmd, o, False)

		Try
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
			cmd.ExecuteNonQuery()

			ret = True
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-UpdateRecord")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-UpdateRecord")
		End Try

		cmd = Nothing

		Return ret
	End Function

	' --------------------------------------------------------------------------
	' Name: DoplnenieParametrov
	'
	' Description: Create and fill parameters for command
	'
	' --------------------------------------------------------------------------
	Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamInePolCisHod, ByVal Insert As Boolean)
		' The two code columns are bound only for inserts, because the UPDATE above never changes
		' them.
		If Insert Then
			cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod)
			cmd.Parameters.AddWithValue("@ZamInePolCisHodKod", o.ZamInePolCisHodKod)
		End If
		cmd.Parameters.AddWithValue("@ZamInePolCisHodHodnota", o.ZamInePolCisHodHodnota)
	End Sub


	''' <summary>
	''' o is typed Object and read late-bound, so at run time it must expose ZamInePolCisHodID or
	''' the call fails and is wrapped in CDSException.
	''' </summary>
	Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
		Dim ret As Boolean = False
		Dim cmd As SqlCommand = New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS

		Try
			' Ked sa momentalny pouziva objekt Connection aj Transaction (preto to tu riesime), tak sa to nastavuje takto
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

			Dim str As String = "DELETE FROM " & mTableName & " WHERE ZamInePolCisHodID = @ZamInePolCisHodID"
			cmd.CommandText = str
			' Appending "" sends the integer as text, for example 42 becomes "42", and the server
			' compares that with the ID column.
			cmd.Parameters.AddWithValue("@ZamInePolCisHodID", o.ZamInePolCisHodID & "")
			cmd.ExecuteNonQuery()
			ret = True
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-DeleteRecord")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisHodOp-DeleteRecord")
		End Try

		cmd = Nothing

		Return ret
	End Function

	Public Sub New()
		' Every statement in the class builds on mTableName. The Order and Where strings are only
		' set here and are not read anywhere in this class.
		mTableName = "dsZamInePolCisHod"
		mOrderString = "ZamInePolCisHodHodnota"
		mWhereString = ""
	End Sub
End Class


''' <summary>
''' Persists ZamInePolCis objects keyed by ZamInePolKod. The caller supplies the code on insert, and
''' update and delete match on it.
''' </summary>
Public Class ZamInePolCisOp
	Inherits CBaseClass

	Const CN As String = "ZamInePolCisOp"

	' --------------------------------------------------------------------------
	' Name: CreateCisObj
	'
	' Description: Create object from DataRow
	'
	' --------------------------------------------------------------------------
	Public Overrides Function CreateCisObj(ByVal r As Object) As Object
		Dim o As ZamInePolCis
		Try
			' The text columns use & "" so that nulls become "". The numeric columns are assigned
			' late-bound, so a DBNull in Riadok, Sirka or Stlpec throws.
			o = New ZamInePolCis
			o.ZamInePolKod = r("ZamInePolKod") & ""
			o.ZamInePolText = r("ZamInePolText") & ""
			o.ZamInePolTextHodn = r("ZamInePolTextHodn") & ""
			o.ZamInePolPozn = r("ZamInePolPozn") & ""
			o.ZamInePolRiadok = r("ZamInePolRiadok")
			o.ZamInePolSirka = r("ZamInePolSirka")
			' A null height becomes Integer.MinValue. The writers below treat any negative height
			' as null, so a null round-trips: DBNull, then MinValue, then DBNull again.
			If r("ZamInePolVyska") Is DBNull.Value Then o.ZamInePolVyska = Integer.MinValue Else o.ZamInePolVyska = r("ZamInePolVyska")
			o.ZamInePolStlpec = r("ZamInePolStlpec")
			' CType throws on DBNull, so Platny must not be null in the row.
			o.ZamInePolPlatny = CType(r("ZamInePolPlatny"), Boolean)
			o.ZamInePolUtaj = r("ZamInePolUtaj") & ""
			o.ZamInePolCiselnik = r("ZamInePolCiselnik") & ""
			o.ZamIneSkupKodZoznam = r("ZamIneSkupKodZoznam") & ""
			Return o
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-CreateCisObj")

		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-CreateCisObj")

		End Try

	End Function
	' --------------------------------------------------------------------------
	' Name: CreateTableRow
	'
	' Description: Create DataRow from Object
	'
	' --------------------------------------------------------------------------
	Public Overloads Function CreateTableRow(ByVal o As ZamInePolCis, ByRef r As DataRow) As DataRow
		Try
			' Copies every column, the key included. Empty strings are stored as "" here, unlike
			' the SQL path, which turns several of them into DBNull.
			r("ZamInePolKod") = o.ZamInePolKod
			r("ZamInePolText") = o.ZamInePolText
			r("ZamInePolTextHodn") = o.ZamInePolTextHodn
			r("ZamInePolPozn") = o.ZamInePolPozn
			r("ZamInePolRiadok") = o.ZamInePolRiadok
			r("ZamInePolStlpec") = o.ZamInePolStlpec
			r("ZamInePolSirka") = o.ZamInePolSirka
			' Any negative height is stored as DBNull. For example, -1 and Integer.MinValue both
			' give a null cell, while 0 is kept as 0.
			If o.ZamInePolVyska < 0 Then r("ZamInePolVyska") = DBNull.Value Else r("ZamInePolVyska") = o.ZamInePolVyska
			r("ZamInePolCiselnik") = o.ZamInePolCiselnik
			r("ZamInePolPlatny") = o.ZamInePolPlatny
			r("ZamIneSkupKodZoznam") = o.ZamIneSkupKodZoznam
			r("ZamInePolUtaj") = o.ZamInePolUtaj
			Return r
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-CreateTableRow")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-CreateTableRow")

		End Try
	End Function

	Public Overloads Function InsertRecord(ByVal o As ZamInePolCis) As Boolean
		' There is no identity read-back because the key ZamInePolKod comes from the caller. It is
		' bound with the other values through DoplnenieParametrov.
		Dim strSQL As String = "INSERT INTO " & mTableName &
						" (ZamInePolKod, ZamInePolText,ZamInePolTextHodn, ZamInePolPozn,ZamInePolRiadok,ZamInePolStlpec,ZamInePolSirka,ZamInePolVyska,ZamInePolPlatny,ZamIneSkupKodZoznam,ZamInePolUtaj,ZamInePolCiselnik ) " &
						" VALUES(@ZamInePolKod, @ZamInePolText,@ZamInePolTextHodn, @ZamInePolPozn,@ZamInePolRiadok,@ZamInePolStlpec,@ZamInePolSirka,@ZamInePolVyska,@ZamInePolPlatny,@ZamIneSkupKodZoznam,@ZamInePolUtaj,@ZamInePolCiselnik)"
		Dim ret As Boolean = False

		Dim cmd As New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS
		cmd.CommandText = strSQL

		DoplnenieParametrov(cmd, o, True)

		Try
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
			cmd.ExecuteNonQuery()
			ret = True

		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-InsertRecord")

		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-InsertRecord")

		End Try

		cmd = Nothing

		Return ret
	End Function

	Public Overloads Function UpdateRecord(ByVal o As ZamInePolCis) As Boolean
		Dim strSQL As String = "UPDATE " & mTableName &
				" SET ZamInePolText=@ZamInePolText,ZamInePolTextHodn=@ZamInePolTextHodn,ZamInePolPozn=@ZamInePolPozn,ZamInePolRiadok=@ZamInePolRiadok, ZamInePolStlpec=@ZamInePolStlpec, ZamInePolSirka=@ZamInePolSirka, ZamInePolVyska=@ZamInePolVyska, ZamInePolPlatny=@ZamInePolPlatny, ZamIneSkupKodZoznam=@ZamIneSkupKodZoznam,ZamInePolUtaj=@ZamInePolUtaj, ZamInePolCiselnik=@ZamInePolCiselnik " &
		  "  WHERE ZamInePolKod = @ZamInePolKod"

		Dim ret As Boolean = False

		Dim cmd As New SqlCommand(strSQL, mDbConn.DBConnMSS)

		' Insert False leaves out @ZamInePolKod, so the key is added on the next line only for the
		' WHERE clause. The key itself therefore cannot be changed by an update.
		DoplnenieParametrov(cmd, o, False)
		cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod & "")

		Try
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS
			' A code that matches no row affects zero rows. The method still returns True, because
			' the affected count is not read.
			cmd.ExecuteNonQuery()

			ret = True
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-UpdateRecord")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-UpdateRecord")
		End Try

		cmd = Nothing

		Return ret
	End Function

	' --------------------------------------------------------------------------
	' Name: DoplnenieParametrov
	'
	' Description: Create and fill parameters for command
	'
	' --------------------------------------------------------------------------
	Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As ZamInePolCis, ByVal Insert As Boolean)
		If Insert Then
			' SqlClient binds parameters by name, so their order in this method does not need to
			' follow the column order in the SQL.
			cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod)
		End If
		' ZamInePolText is sent as it is, so an empty string is stored as "" and not as null.
		cmd.Parameters.AddWithValue("@ZamInePolText", o.ZamInePolText)
		' In VB, Nothing = "" is True, so both an empty and an unset remark are sent as DBNull.
		' For example, "" is stored as NULL, while "x" is stored as "x".
		If o.ZamInePolPozn = "" Then
			cmd.Parameters.AddWithValue("@ZamInePolPozn", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamInePolPozn", o.ZamInePolPozn)
		End If
		If o.ZamInePolTextHodn = "" Then
			cmd.Parameters.AddWithValue("@ZamInePolTextHodn", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamInePolTextHodn", o.ZamInePolTextHodn)
		End If
		' This uses the same negative-height-means-null rule as CreateTableRow and matches the
		' Integer.MinValue that CreateCisObj uses for a null height.
		If o.ZamInePolVyska < 0 Then
			cmd.Parameters.AddWithValue("@ZamInePolVyska", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamInePolVyska", o.ZamInePolVyska)
		End If
		' Row, column, width and validity have no null mapping and are always sent with their
		' current values.
		cmd.Parameters.AddWithValue("@ZamInePolRiadok", o.ZamInePolRiadok)
		cmd.Parameters.AddWithValue("@ZamInePolStlpec", o.ZamInePolStlpec)
		cmd.Parameters.AddWithValue("@ZamInePolSirka", o.ZamInePolSirka)
		cmd.Parameters.AddWithValue("@ZamInePolPlatny", o.ZamInePolPlatny)
		If o.ZamIneSkupKodZoznam = "" Then
			cmd.Parameters.AddWithValue("@ZamIneSkupKodZoznam", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamIneSkupKodZoznam", o.ZamIneSkupKodZoznam)
		End If
		If o.ZamInePolUtaj = "" Then
			cmd.Parameters.AddWithValue("@ZamInePolUtaj", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamInePolUtaj", o.ZamInePolUtaj)
		End If
		If o.ZamInePolCiselnik = "" Then
			cmd.Parameters.AddWithValue("@ZamInePolCiselnik", DBNull.Value)
		Else
			cmd.Parameters.AddWithValue("@ZamInePolCiselnik", o.ZamInePolCiselnik)
		End If

	End Sub


	''' <summary>
	''' o is read late-bound and must expose ZamInePolKod. Appending "" turns Nothing into "", so an
	''' unset code deletes only rows whose code is "".
	''' </summary>
	Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
		Dim ret As Boolean = False
		Dim cmd As SqlCommand = New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS

		Try
			' Ked sa momentalny pouziva objekt Connection aj Transaction (preto to tu riesime), tak sa to nastavuje takto
			If mDbConn.DBTransMSS IsNot Nothing Then cmd.Transaction = mDbConn.DBTransMSS

			Dim str As String = "DELETE FROM " & mTableName & " WHERE ZamInePolKod = @ZamInePolKod"
			cmd.CommandText = str
			cmd.Parameters.AddWithValue("@ZamInePolKod", o.ZamInePolKod & "")
			cmd.ExecuteNonQuery()
			ret = True
		Catch ex As SqlException
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-DeleteRecord")
		Catch ex As Exception
			Throw New CDSException(ex.Message, ex, "ZamInePolCisOp-DeleteRecord")
		End Try

		cmd = Nothing

		Return ret
	End Function

	Public Sub New()
		' Sets the table used by every statement in this class, along with the Order and Where
		' strings, which this class does not read.
		mTableName = "dsZamInePolCis"
		mOrderString = "ZamInePolRiadok,ZamInePolSirka"
		mWhereString = ""
	End Sub
End Class
