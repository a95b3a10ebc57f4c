' Maps rows of a per-employee, per-date table to DochZamOA objects and writes such objects back to
' SQL Server, using the table name passed to the constructor and held in mTableName. Three
' builders turn a row into an object. CreateCisObj copies the stored strings unchanged, while
' CreateObjPartRow and CreateObjPartRowO reformat time columns through HMTime and fold a trailing
' run of columns into the ZoznamPrerus string. Insert, update and the deletes all run on
' mDbConn.DBConnMSS and join mDbConn.DBTransMSS whenever it is set; InsertRecord and UpdateRecord
' take their parameters from DoplnenieParametrov, whose parameter set must match the column lists
' those methods build. The table name DSDOCHZAMO (in any case) turns on the DatumEvid column, the
' DB_Rok2018 setting turns on MzZvSo/MzZvNe, and every failure is rethrown as a CDSException.
Imports System.Data.SqlClient

''' <summary>
''' Records are identified by OsCislo together with Datum, as the WHERE clauses of DeleteRecord and
''' UpdateRecord show.
''' </summary>
Public Class DochZamOAOp
	Inherits CBaseClass
	''' <summary>
	''' Prefix of the source tag given to every CDSException thrown here, joined as CN &amp; "-"
	''' &amp; method name.
	''' </summary>
	Const CN As String = "DochZamOOp"

#Region "Vytvorenie objektu"
	''' <summary>
	''' Builds a DochZamOA from a computed row whose time values go through
	''' HMTime.FormatArchHviezdHHMM; the caller supplies which column holds Odprac and the index
	''' where the interruption columns begin.
	''' </summary>
	Public Function CreateObjPartRow(ByVal r As DataRow, ByVal KodPrerusOdprac As String, ByVal indexStlpcaPrerus As Integer) As Object
		Try
			Dim Doch As New DochZamOA
			' Appending "" turns a DBNull column into an empty string, so null text columns give
			' "" instead of throwing.
			Doch.OsCislo = r("OsCislo") & ""
			Doch.Chyba = r("Chyba") & ""
			Doch.Sviatok = r("Sviatok") & ""
			Doch.Den = r("Den") & ""
			' CDate fails on DBNull, so this builder needs a non-null Datum; the failure reaches
			' the caller wrapped in CDSException.
			Doch.Datum = CDate(r("Datum"))
			Doch.KodKal = r("KodKal") & ""
			Doch.KorDoba = r("KorDoba") & ""
			Doch.DobaPreDen = r("DobaPreDen") & ""
			Doch.Fond = HMTime.FormatArchHviezdHHMM(r("Fond") & "")
			Doch.GrVyhodnotPri = r("GrVyhodnotPri") & ""
			Doch.GrVyhodnotOdch = r("GrVyhodnotOdch") & ""
			Doch.Prichod = HMTime.FormatArchHviezdHHMM(r("Prichod") & "")
			Doch.Odchod = HMTime.FormatArchHviezdHHMM(r("Odchod") & "")
			Doch.ManualEvidPrer = r("ManualEvidPrer") & ""

			' Only the first character is kept; an empty value stays empty because Mid on ""
			' returns "".
			Doch.KorekciaDenPrehl = Mid(r("KorekciaDenPrehl") & "", 1, 1)
			' Odprac is read from the column named by KodPrerusOdprac rather than from a fixed
			' Odprac column.
			Doch.Odprac = HMTime.FormatArchHviezdHHMM(r(KodPrerusOdprac) & "")
			Doch.OdpracPracovisko = HMTime.FormatArchHviezdHHMM(r("OdpracPracovisko") & "")
			Doch.OdpracNahrada = HMTime.FormatArchHviezdHHMM(r("OdpracNahrada") & "")
			Doch.NeodpracSv = HMTime.FormatArchHviezdHHMM(r("NeodpracSv") & "")

			Doch.PM = HMTime.FormatArchHviezdHHMM(r("PM") & "")
			Doch.NadcasDenny = HMTime.FormatArchHviezdHHMM(r("NadcasDenny") & "")
			Doch.PopolPrip = HMTime.FormatArchHviezdHHMM(r("PopolPrip") & "")
			Doch.NocnyPrip = HMTime.FormatArchHviezdHHMM(r("NocnyPrip") & "")
			Doch.OdpracIPp = HMTime.FormatArchHviezdHHMM(r("OdpracIPp") & "")
			Doch.OdpracISv = HMTime.FormatArchHviezdHHMM(r("OdpracISv") & "")
			Doch.OdpracISvPp = HMTime.FormatArchHviezdHHMM(r("OdpracISvPp") & "")

			Doch.MzZvPp = HMTime.FormatArchHviezdHHMM(r("MzZvPp") & "")
			Doch.MzZvSv = HMTime.FormatArchHviezdHHMM(r("MzZvSv") & "")
			' MzZvSo and MzZvNe are read only when DB_Rok2018 is set, so with the flag off the row
			' does not need those columns and the properties keep their defaults.
			If mDbConn.Nastavenia.DB_Rok2018 Then
				Doch.MzZvSo = HMTime.FormatArchHviezdHHMM(r("MzZvSo") & "")
				Doch.MzZvNe = HMTime.FormatArchHviezdHHMM(r("MzZvNe") & "")
			End If
			Doch.OdpracPrerusenie = HMTime.FormatArchHviezdHHMM(r("OdpracPrerusenie") & "")
			Doch.OdpracPreruseniePrip = HMTime.FormatArchHviezdHHMM(r("OdpracPreruseniePrip") & "")
			Doch.OdpracovaneCezPauzu = HMTime.FormatArchHviezdHHMM(r("OdpracovaneCezPauzu") & "")
			Doch.Tolerancia = HMTime.FormatArchHviezdHHMM(r("Tolerancia") & "")
			Doch.Poznamka = r("Poznamka") & ""
			Doch.NocnaDoba = r("NocnaDoba") & ""
			Doch.NeodpracSoZapoc = HMTime.FormatArchHviezdHHMM((r("NeodpracSoZapoc") & ""))

			Doch.OdprCezSv = HMTime.FormatArchHviezdHHMM((r("OdprCezSv") & ""))

			' Every column from indexStlpcaPrerus up to the last column of the table is treated as
			' an interruption column, so callers must place those columns at the end of the row.
			Dim poc As Integer = r.Table.Columns.Count
			Dim koniec As Integer
			koniec = poc - 1
			' zoznamPre starts as Nothing; VB string comparison treats Nothing as "", so the first
			' entry gets no leading "|" and a row with all such columns empty leaves ZoznamPrerus
			' as Nothing, later written as DBNull.
			Dim zoznamPre As String
			' Spracovanie prerusenie

			For i = indexStlpcaPrerus To koniec
				' Empty or null cells are skipped. Example: start index 40 with columns A
				' (filled), B (empty), C (filled) gives "A;<A formatted>|C;<C formatted>".
				If r(i) & "" <> "" Then
					If zoznamPre <> "" Then zoznamPre &= "|"
					zoznamPre &= r.Table.Columns(i).ColumnName & ";" & HMTime.FormatArchHviezdHHMM(CStr(r(i)))
				End If
			Next
			Doch.ZoznamPrerus = zoznamPre
			' DatumEvid is stamped with the current time only for the DSDOCHZAMO table, matching
			' the extra column InsertRecord and UpdateRecord write for that table.
			If mTableName.ToUpper = "DSDOCHZAMO" Then Doch.DatumEvid = Date.Now
			Return Doch

		Catch eS As SqlException
			' SqlException and all other exceptions are wrapped the same way, with the original as
			' inner exception and the tag CN-CreateCisObj.
			Dim exc = New CDSException(eS.Message, eS, CN & "-CreateCisObj")
			Throw exc


		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-CreateCisObj")
			Throw exc

		End Try
	End Function

	''' <summary>
	''' Same mapping as CreateObjPartRow but with HMTime.FormatHHMM, the full KorekciaDenPrehl value
	''' and Poznamka cut to 8 characters.
	''' </summary>
	Public Function CreateObjPartRowO(ByVal r As DataRow, ByVal KodPrerusOdprac As String, ByVal indexStlpcaPrerus As Integer) As Object
		Try
			Dim Doch As New DochZamOA
			Doch.OsCislo = r("OsCislo") & ""
			Doch.Chyba = r("Chyba") & ""
			Doch.Sviatok = r("Sviatok") & ""
			Doch.Den = r("Den") & ""
			Doch.Datum = CDate(r("Datum"))
			Doch.KodKal = r("KodKal") & ""
			Doch.KorDoba = r("KorDoba") & ""
			Doch.DobaPreDen = r("DobaPreDen") & ""
			Doch.Fond = HMTime.FormatHHMM(r("Fond") & "")
			Doch.GrVyhodnotPri = r("GrVyhodnotPri") & ""
			Doch.GrVyhodnotOdch = r("GrVyhodnotOdch") & ""
			Doch.Prichod = HMTime.FormatHHMM(r("Prichod") & "")
			Doch.Odchod = HMTime.FormatHHMM(r("Odchod") & "")
			Doch.ManualEvidPrer = r("ManualEvidPrer") & ""

			' Unlike CreateObjPartRow, the whole KorekciaDenPrehl value is kept.
			Doch.KorekciaDenPrehl = r("KorekciaDenPrehl") & ""
			Doch.Odprac = HMTime.FormatHHMM(r(KodPrerusOdprac) & "")
			Doch.OdpracPracovisko = HMTime.FormatHHMM(r("OdpracPracovisko") & "")
			Doch.OdpracNahrada = HMTime.FormatHHMM(r("OdpracNahrada") & "")
			Doch.NeodpracSv = HMTime.FormatHHMM(r("NeodpracSv") & "")

			Doch.PM = HMTime.FormatHHMM(r("PM") & "")
			Doch.NadcasDenny = HMTime.FormatHHMM(r("NadcasDenny") & "")
			Doch.PopolPrip = HMTime.FormatHHMM(r("PopolPrip") & "")
			Doch.NocnyPrip = HMTime.FormatHHMM(r("NocnyPrip") & "")
			Doch.OdpracIPp = HMTime.FormatHHMM(r("OdpracIPp") & "")
			Doch.OdpracISv = HMTime.FormatHHMM(r("OdpracISv") & "")
			Doch.OdpracISvPp = HMTime.FormatHHMM(r("OdpracISvPp") & "")

			Doch.MzZvPp = HMTime.FormatHHMM(r("MzZvPp") & "")
			' Same rule as above: the two columns are read only under DB_Rok2018.
			If mDbConn.Nastavenia.DB_Rok2018 Then
				Doch.MzZvSo = HMTime.FormatHHMM(r("MzZvSo") & "")
				Doch.MzZvNe = HMTime.FormatHHMM(r("MzZvNe") & "")
			End If
			Doch.MzZvSv = HMTime.FormatHHMM(r("MzZvSv") & "")
			Doch.OdpracPrerusenie = HMTime.FormatHHMM(r("OdpracPrerusenie") & "")
			Doch.OdpracPreruseniePrip = HMTime.FormatHHMM(r("OdpracPreruseniePrip") & "")
			Doch.OdpracovaneCezPauzu = HMTime.FormatHHMM(r("OdpracovaneCezPauzu") & "")
			Doch.Tolerancia = HMTime.FormatHHMM(r("Tolerancia") & "")
			' Cut to the first 8 characters, the same limit DoplnenieParametrov applies when
			' writing Poznamka.
			Doch.Poznamka = Mid(r("Poznamka") & "", 1, 8)
			Doch.NocnaDoba = r("NocnaDoba") & ""
			Doch.NeodpracSoZapoc = HMTime.FormatHHMM((r("NeodpracSoZapoc") & ""))

			Doch.OdprCezSv = HMTime.FormatHHMM((r("OdprCezSv") & ""))

			Dim poc As Integer = r.Table.Columns.Count
			Dim koniec As Integer
			koniec = poc - 1
			Dim zoznamPre As String
			' Spracovanie prerusenie

			For i = indexStlpcaPrerus To koniec
				' Same folding as in CreateObjPartRow: non-empty cells become "ColumnName;time"
				' entries separated by "|".
				If r(i) & "" <> "" Then
					If zoznamPre <> "" Then zoznamPre &= "|"
					' Here the raw cell object is passed to FormatHHMM, whereas CreateObjPartRow
					' converts it with CStr first.
					zoznamPre &= r.Table.Columns(i).ColumnName & ";" & HMTime.FormatHHMM(r(i))
				End If
			Next
			Doch.ZoznamPrerus = zoznamPre
			' Same DSDOCHZAMO-only stamping of DatumEvid as in CreateObjPartRow.
			If mTableName.ToUpper = "DSDOCHZAMO" Then Doch.DatumEvid = Date.Now
			Return Doch

		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-CreateCisObj")
			Throw exc


		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-CreateCisObj")
			Throw exc

		End Try
	End Function

	''' <summary>
	''' Rebuilds a DochZamOA from a stored row with no reformatting; ZoznamPrerus is read as a
	''' stored column instead of being assembled from trailing columns.
	''' </summary>
	Public Overrides Function CreateCisObj(ByVal r As Object) As Object
		Try
			Dim Doch As New DochZamOA
			Doch.OsCislo = r("OsCislo") & ""
			Doch.Chyba = r("Chyba") & ""
			Doch.Sviatok = r("Sviatok") & ""
			Doch.Den = r("Den") & ""
			' A null Datum becomes Nothing, the default Date value, instead of throwing as in the
			' part-row builders.
			If (r("Datum") Is DBNull.Value) Then
				Doch.Datum = Nothing
			Else
				Doch.Datum = CDate(r("Datum"))
			End If

			Doch.KodKal = r("KodKal") & ""
			Doch.KorDoba = r("KorDoba") & ""
			Doch.DobaPreDen = r("DobaPreDen") & ""
			Doch.Fond = r("Fond") & ""
			Doch.GrVyhodnotPri = r("GrVyhodnotPri") & ""
			Doch.GrVyhodnotOdch = r("GrVyhodnotOdch") & ""
			Doch.Prichod = r("Prichod") & ""
			Doch.Odchod = r("Odchod") & ""
			Doch.ManualEvidPrer = r("ManualEvidPrer") & ""
			Doch.KorekciaDenPrehl = r("KorekciaDenPrehl") & ""
			' PrikazNadcas, OdpracISo, OdpracINe, C1 to C5 and MzZvSvPp are read only here, so
			' objects from the part-row builders keep their defaults for them.
			Doch.PrikazNadcas = r("PrikazNadcas") & ""
			Doch.Odprac = r("Odprac") & ""
			Doch.OdpracPracovisko = r("OdpracPracovisko") & ""
			Doch.OdpracNahrada = r("OdpracNahrada") & ""
			Doch.NeodpracSv = r("NeodpracSv") & ""
			Doch.PM = r("PM") & ""
			Doch.NadcasDenny = r("NadcasDenny") & ""
			Doch.PopolPrip = r("PopolPrip") & ""
			Doch.NocnyPrip = r("NocnyPrip") & ""
			Doch.OdpracIPp = r("OdpracIPp") & ""
			Doch.OdpracISv = r("OdpracISv") & ""
			Doch.OdpracISvPp = r("OdpracISvPp") & ""
			Doch.OdpracISo = r("OdpracISo") & ""
			Doch.OdpracINe = r("OdpracINe") & ""
			Doch.C1 = r("C1") & ""
			Doch.C2 = r("C2") & ""
			Doch.C3 = r("C3") & ""
			Doch.C4 = r("C4") & ""
			Doch.C5 = r("C5") & ""
			Doch.MzZvPp = r("MzZvPp") & ""
			Doch.MzZvSv = r("MzZvSv") & ""
			' The DB_Rok2018 flag decides whether MzZvSo and MzZvNe exist in the row being read.
			If mDbConn.Nastavenia.DB_Rok2018 Then
				Doch.MzZvSo = r("MzZvSo") & ""
				Doch.MzZvNe = r("MzZvNe") & ""
			End If
			Doch.MzZvSvPp = r("MzZvSvPp") & ""
			Doch.OdpracPrerusenie = r("OdpracPrerusenie") & ""
			Doch.OdpracPreruseniePrip = r("OdpracPreruseniePrip") & ""
			Doch.OdpracovaneCezPauzu = r("OdpracovaneCezPauzu") & ""
			Doch.Tolerancia = r("Tolerancia") & ""
			Doch.Poznamka = r("Poznamka") & ""
			Doch.NocnaDoba = r("NocnaDoba") & ""
			Doch.NeodpracSoZapoc = r("NeodpracSoZapoc") & ""
			Doch.OdprCezSv = r("OdprCezSv") & ""
			' The stored "name;time|name;time" string is taken as it is, with nothing split or
			' validated.
			Doch.ZoznamPrerus = r("ZoznamPrerus") & ""
			Return Doch
		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-CreateCisObj")
			Throw exc


		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-CreateCisObj")
			Throw exc

		End Try
	End Function

#End Region

#Region "Delete Operacia"

	''' <summary>
	''' Deletes every row of the table with the given OsCislo, across all dates, in a single
	''' command.
	''' </summary>
	Public Function DeleteRecordPodlaOSCisla(ByVal OsCislo As String) As Boolean
		Dim result As Boolean = False

		Dim myCommand As New SqlCommand()
		myCommand.Connection = mDbConn.DBConnMSS
		Dim mySQLString As String

		Try
			' When the shared transaction is open the delete joins it, so it is rolled back or
			' committed together with the caller's other commands.
			If Not (mDbConn.DBTransMSS Is Nothing) Then
				myCommand.Transaction = mDbConn.DBTransMSS
			End If
			mySQLString = "DELETE FROM " & mTableName & " " & " WHERE OsCislo = @OsCislo"
			myCommand.CommandText = mySQLString
			' OsCislo is sent as a parameter; appending "" turns Nothing into an empty string.
			myCommand.Parameters.AddWithValue("@OsCislo", OsCislo & "")
			myCommand.ExecuteNonQuery()
			' result becomes True once the command runs and every failure is rethrown, so the
			' method returns True or throws, even when no row matched.
			result = True
		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-DeleteRecordPodlaOSCisla")
			Throw exc
		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-DeleteRecordPodlaOSCisla")
			Throw exc
		End Try
		myCommand = Nothing
		Return result
	End Function

	''' <summary>
	''' Deletes the single row keyed by o.OsCislo and o.Datum; o is late-bound, so it must expose
	''' OsCislo and a Datum that CDate accepts.
	''' </summary>
	Public Overrides Function DeleteRecord(ByVal o As Object) As Boolean
		Dim result As Boolean = False

		Dim myCommand As New SqlCommand()
		myCommand.Connection = mDbConn.DBConnMSS
		Dim mySQLString As String

		Try
			If Not (mDbConn.DBTransMSS Is Nothing) Then
				myCommand.Transaction = mDbConn.DBTransMSS
			End If
			' The date goes into the SQL text as a literal produced by
			' CGlobalLibrary.MakeSQLDateFormat, while OsCislo stays a parameter.
			mySQLString = "DELETE FROM " & mTableName & " WHERE OsCislo=@OsCislo AND Datum = '" & CGlobalLibrary.MakeSQLDateFormat(CDate(o.Datum)) & "'"
			myCommand.CommandText = mySQLString
			myCommand.Parameters.AddWithValue("@OsCislo", o.OsCislo & "")
			myCommand.ExecuteNonQuery()
			result = True
		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-DeleteRecord")
			Throw exc
		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-DeleteRecord")
			Throw exc
		End Try
		myCommand = Nothing
		Return result
	End Function

	''' <summary>
	''' Deletes the rows matched by the current mWhereString, which the caller must set first.
	''' </summary>
	Public Function DeleteRecordWhere() As Boolean
		Dim result As Boolean = False

		Dim myCommand As New SqlCommand()
		myCommand.Connection = mDbConn.DBConnMSS
		Dim mySQLString As String

		Try
			If Not (mDbConn.DBTransMSS Is Nothing) Then
				myCommand.Transaction = mDbConn.DBTransMSS
			End If
			' The constructor clears mWhereString to "", which would leave a bare "WHERE " and
			' raise a SqlException that is rethrown as CDSException.
			mySQLString = "DELETE FROM " & mTableName & " WHERE " & mWhereString
			myCommand.CommandText = mySQLString
			myCommand.ExecuteNonQuery()
			result = True
		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-DeleteRecordWhere")
			Throw exc
		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-DeleteRecordWhere")
			Throw exc
		End Try
		myCommand = Nothing
		Return result
	End Function

#End Region

#Region "Insert Operacia"

	''' <summary>
	''' Inserts one DochZamOA. The column list depends on the table name and on DB_Rok2018, and
	''' DoplnenieParametrov supplies a parameter for every placeholder.
	''' </summary>
	Public Overrides Function InsertRecord(ByVal o As Object) As Boolean
		Dim MzZvSo As String = ""
		Dim MzZvSoHod As String = ""
		' The MzZvSo and MzZvNe column names and placeholders start with a comma so they can be
		' appended straight after the last column or placeholder.
		If mDbConn.Nastavenia.DB_Rok2018 Then
			MzZvSo = ",MzZvSo, MzZvNe"
			MzZvSoHod = ",@MzZvSo, @MzZvNe"
		End If

		Dim mySQLString As String
		' Only DSDOCHZAMO gets the DatumEvid column; the two statements are otherwise identical,
		' and a change to one column list must be made in both.
		If mTableName.ToUpper = "DSDOCHZAMO" Then
			mySQLString = "INSERT INTO " & mTableName & " (OsCislo, Chyba, Sviatok, Den, Datum, KodKal, KorDoba, DobaPreDen, Fond, GrVyhodnotPri, GrVyhodnotOdch, Prichod, Odchod, ManualEvidPrer, KorekciaDenPrehl, PrikazNadcas, Odprac, OdpracPracovisko, OdpracNahrada, NeodpracSv, PM, NadcasDenny, PopolPrip, NocnyPrip, OdpracIPp, OdpracISv, OdpracISvPp, OdpracISo, OdpracINe, C1, C2, C3, C4, C5, MzZvPp, MzZvSv, MzZvSvPp, OdpracPrerusenie, OdpracPreruseniePrip, OdpracovaneCezPauzu, Tolerancia, Poznamka, NocnaDoba, NeodpracSoZapoc, OdprCezSv, ZoznamPrerus, DatumEvid " & MzZvSo & ") VALUES(@OsCislo, @Chyba, @Sviatok, @Den, @Datum, @KodKal, @KorDoba, @DobaPreDen, @Fond, @GrVyhodnotPri, @GrVyhodnotOdch, @Prichod, @Odchod, @ManualEvidPrer, @KorekciaDenPrehl, @PrikazNadcas, @Odprac, @OdpracPracovisko, @OdpracNahrada, @NeodpracSv, @PM, @NadcasDenny, @PopolPrip, @NocnyPrip, @OdpracIPp, @OdpracISv, @OdpracISvPp, @OdpracISo, @OdpracINe, @C1, @C2, @C3, @C4, @C5, @MzZvPp, @MzZvSv, @MzZvSvPp, @OdpracPrerusenie, @OdpracPreruseniePrip, @OdpracovaneCezPauzu, @Tolerancia, @Poznamka, @NocnaDoba, @NeodpracSoZapoc, @OdprCezSv, @ZoznamPrerus, @DatumEvid " & MzZvSoHod & ")"
		Else
			mySQLString = "INSERT INTO " & mTableName & " (OsCislo, Chyba, Sviatok, Den, Datum, KodKal, KorDoba, DobaPreDen, Fond, GrVyhodnotPri, GrVyhodnotOdch, Prichod, Odchod, ManualEvidPrer, KorekciaDenPrehl, PrikazNadcas, Odprac, OdpracPracovisko, OdpracNahrada, NeodpracSv, PM, NadcasDenny, PopolPrip, NocnyPrip, OdpracIPp, OdpracISv, OdpracISvPp, OdpracISo, OdpracINe, C1, C2, C3, C4, C5, MzZvPp, MzZvSv, MzZvSvPp, OdpracPrerusenie, OdpracPreruseniePrip, OdpracovaneCezPauzu, Tolerancia, Poznamka, NocnaDoba, NeodpracSoZapoc, OdprCezSv, ZoznamPrerus " & MzZvSo & ") VALUES(@OsCislo, @Chyba, @Sviatok, @Den, @Datum, @KodKal, @KorDoba, @DobaPreDen, @Fond, @GrVyhodnotPri, @GrVyhodnotOdch, @Prichod, @Odchod, @ManualEvidPrer, @KorekciaDenPrehl, @PrikazNadcas, @Odprac, @OdpracPracovisko, @OdpracNahrada, @NeodpracSv, @PM, @NadcasDenny, @PopolPrip, @NocnyPrip, @OdpracIPp, @OdpracISv, @OdpracISvPp, @OdpracISo, @OdpracINe, @C1, @C2, @C3, @C4, @C5, @MzZvPp, @MzZvSv, @MzZvSvPp, @OdpracPrerusenie, @OdpracPreruseniePrip, @OdpracovaneCezPauzu, @Tolerancia, @Poznamka, @NocnaDoba, @NeodpracSoZapoc, @OdprCezSv, @ZoznamPrerus " & MzZvSoHod & ")"
		End If
		Dim result As Boolean = False
		Dim cmd As New SqlCommand
		cmd.Connection = mDbConn.DBConnMSS
		cmd.CommandText = mySQLString
		' Parameters are added before the Try block, so an exception thrown while building them
		' reaches the caller without the CDSException wrapping.
		DoplnenieParametrov(cmd, o, True)

		Try
			' The insert joins the shared transaction when one is open.
			If Not (mDbConn.DBTransMSS Is Nothing) Then
				cmd.Transaction = mDbConn.DBTransMSS
			End If
			cmd.ExecuteNonQuery()
			result = True

		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-InsertRecord")
			Throw exc
		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-InsertRecord")
			Throw exc
		End Try
		cmd = Nothing
		Return result
	End Function

#End Region

#Region "Update Operacia"

	''' <summary>
	''' Rewrites every column of the row found by o.OsCislo and o.Datum, including the key columns
	''' themselves, from the values in o.
	''' </summary>
	Public Overrides Function UpdateRecord(ByVal o As Object) As Boolean
		Dim SetDatumEvid As String = ""
		If mTableName.ToUpper = "DSDOCHZAMO" Then
			SetDatumEvid = ", DatumEvid=@DatumEvid "
		End If
		Dim MzZvSo As String = ""
		If mDbConn.Nastavenia.DB_Rok2018 Then
			' The fragment ends with ", " because it sits between "MzZvPp=@MzZvPp," and
			' "MzZvSv=@MzZvSv"; with the flag off the two join directly.
			MzZvSo = "MzZvSo = @MzZvSo, MzZvNe = @MzZvNe, "
		End If


		' The WHERE clause takes the date from o.Datum as a formatted literal while SET
		' Datum=@Datum uses the same value, so an update cannot move a record to another date.
		Dim mySQLString As String = "UPDATE " & mTableName &
				" SET OsCislo=@OsCislo,Chyba=@Chyba,Sviatok=@Sviatok,Den=@Den,Datum=@Datum,KodKal=@KodKal,KorDoba=@KorDoba,DobaPreDen=@DobaPreDen,Fond=@Fond,GrVyhodnotPri=@GrVyhodnotPri,GrVyhodnotOdch=@GrVyhodnotOdch,Prichod=@Prichod,Odchod=@Odchod,ManualEvidPrer=@ManualEvidPrer,KorekciaDenPrehl=@KorekciaDenPrehl,PrikazNadcas=@PrikazNadcas,Odprac=@Odprac,OdpracPracovisko=@OdpracPracovisko,OdpracNahrada=@OdpracNahrada,NeodpracSv=@NeodpracSv,PM=@PM,NadcasDenny=@NadcasDenny,PopolPrip=@PopolPrip,NocnyPrip=@NocnyPrip,OdpracIPp=@OdpracIPp,OdpracISv=@OdpracISv,OdpracISvPp=@OdpracISvPp,OdpracISo=@OdpracISo,OdpracINe=@OdpracINe,C1=@C1,C2=@C2,C3=@C3,C4=@C4,C5=@C5,MzZvPp=@MzZvPp," & MzZvSo &
				"MzZvSv=@MzZvSv,MzZvSvPp=@MzZvSvPp,OdpracPrerusenie=@OdpracPrerusenie,OdpracPreruseniePrip=@OdpracPreruseniePrip,OdpracovaneCezPauzu=@OdpracovaneCezPauzu,Tolerancia=@Tolerancia,Poznamka=@Poznamka,NocnaDoba=@NocnaDoba,NeodpracSoZapoc=@NeodpracSoZapoc,OdprCezSv=@OdprCezSv,ZoznamPrerus=@ZoznamPrerus" & SetDatumEvid &
				" WHERE OsCislo=@OsCislo AND Datum = '" & CGlobalLibrary.MakeSQLDateFormat(CDate(o.Datum)) & "'"

		Dim result As Boolean = False
		Dim cmd As New SqlCommand(mySQLString, mDbConn.DBConnMSS)
		' Parameter names come from DoplnenieParametrov and must cover every placeholder in the
		' statement above, including @DatumEvid for DSDOCHZAMO.
		DoplnenieParametrov(cmd, o, False)


		Try
			If Not (mDbConn.DBTransMSS Is Nothing) Then
				cmd.Transaction = mDbConn.DBTransMSS
			End If
			cmd.ExecuteNonQuery()
			result = True

		Catch eS As SqlException
			Dim exc = New CDSException(eS.Message, eS, CN & "-UpdateRecord")
			Throw exc
		Catch e As Exception
			Dim exc = New CDSException(e.Message, e, CN & "-UpdateRecord")
			Throw exc
		End Try
		cmd = Nothing
		Return result
	End Function

	''' <summary>
	''' Fills the insert and update parameters from o. Each text field that is "" or Nothing is sent
	''' as DBNull, so an empty value is stored as NULL and reads back as "" through the builders.
	''' </summary>
	Private Sub DoplnenieParametrov(ByRef cmd As SqlCommand, ByVal o As DochZamOA, ByVal Insert As Boolean)
		' OsCislo and Datum are always sent as they are, without the empty-to-NULL rule.
		cmd.Parameters.Add("@OsCislo", o.OsCislo)
		cmd.Parameters.Add("@Datum", o.Datum)
		If o.Chyba = "" Then
			cmd.Parameters.Add("@Chyba", DBNull.Value)
		Else
			cmd.Parameters.Add("@Chyba", o.Chyba)
		End If
		If o.Sviatok = "" Then
			cmd.Parameters.Add("@Sviatok", DBNull.Value)
		Else
			cmd.Parameters.Add("@Sviatok", o.Sviatok)
		End If
		If o.Den = "" Then
			cmd.Parameters.Add("@Den", DBNull.Value)
		Else
			cmd.Parameters.Add("@Den", o.Den)
		End If
		If o.KodKal = "" Then
			cmd.Parameters.Add("@KodKal", DBNull.Value)
		Else
			cmd.Parameters.Add("@KodKal", o.KodKal)
		End If
		If o.KorDoba = "" Then
			cmd.Parameters.Add("@KorDoba", DBNull.Value)
		Else
			cmd.Parameters.Add("@KorDoba", o.KorDoba)
		End If
		' DobaPreDen is written only when KodKal is set; with an empty KodKal it becomes NULL even
		' if DobaPreDen holds a value.
		If o.KodKal = "" Then
			cmd.Parameters.Add("@DobaPreDen", DBNull.Value)
		Else
			If o.DobaPreDen = "" Then
				cmd.Parameters.Add("@DobaPreDen", DBNull.Value)
			Else
				cmd.Parameters.Add("@DobaPreDen", o.DobaPreDen)
			End If
		End If
		If o.Fond = "" Then
			cmd.Parameters.Add("@Fond", DBNull.Value)
		Else
			cmd.Parameters.Add("@Fond", o.Fond)
		End If
		If o.GrVyhodnotPri = "" Then
			cmd.Parameters.Add("@GrVyhodnotPri", DBNull.Value)
		Else
			cmd.Parameters.Add("@GrVyhodnotPri", o.GrVyhodnotPri)
		End If
		If o.GrVyhodnotOdch = "" Then
			cmd.Parameters.Add("@GrVyhodnotOdch", DBNull.Value)
		Else
			cmd.Parameters.Add("@GrVyhodnotOdch", o.GrVyhodnotOdch)
		End If
		If o.Prichod = "" Then
			cmd.Parameters.Add("@Prichod", DBNull.Value)
		Else
			cmd.Parameters.Add("@Prichod", o.Prichod)
		End If
		If o.Odchod = "" Then
			cmd.Parameters.Add("@Odchod", DBNull.Value)
		Else
			cmd.Parameters.Add("@Odchod", o.Odchod)
		End If
		If o.ManualEvidPrer = "" Then
			cmd.Parameters.Add("@ManualEvidPrer", DBNull.Value)
		Else
			cmd.Parameters.Add("@ManualEvidPrer", o.ManualEvidPrer)
		End If
		If o.KorekciaDenPrehl = "" Then
			cmd.Parameters.Add("@KorekciaDenPrehl", DBNull.Value)
		Else
			cmd.Parameters.Add("@KorekciaDenPrehl", o.KorekciaDenPrehl)
		End If
		If o.PrikazNadcas = "" Then
			cmd.Parameters.Add("@PrikazNadcas", DBNull.Value)
		Else
			cmd.Parameters.Add("@PrikazNadcas", o.PrikazNadcas)
		End If
		If o.Odprac = "" Then
			cmd.Parameters.Add("@Odprac", DBNull.Value)
		Else
			cmd.Parameters.Add("@Odprac", o.Odprac)
		End If
		If o.OdpracPracovisko = "" Then
			cmd.Parameters.Add("@OdpracPracovisko", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracPracovisko", o.OdpracPracovisko)
		End If
		If o.OdpracNahrada = "" Then
			cmd.Parameters.Add("@OdpracNahrada", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracNahrada", o.OdpracNahrada)
		End If
		If o.NeodpracSv = "" Then
			cmd.Parameters.Add("@NeodpracSv", DBNull.Value)
		Else
			cmd.Parameters.Add("@NeodpracSv", o.NeodpracSv)
		End If
		If o.PM = "" Then
			cmd.Parameters.Add("@PM", DBNull.Value)
		Else
			cmd.Parameters.Add("@PM", o.PM)
		End If
		If o.NadcasDenny = "" Then
			cmd.Parameters.Add("@NadcasDenny", DBNull.Value)
		Else
			cmd.Parameters.Add("@NadcasDenny", o.NadcasDenny)
		End If
		If o.PopolPrip = "" Then
			cmd.Parameters.Add("@PopolPrip", DBNull.Value)
		Else
			cmd.Parameters.Add("@PopolPrip", o.PopolPrip)
		End If
		If o.NocnyPrip = "" Then
			cmd.Parameters.Add("@NocnyPrip", DBNull.Value)
		Else
			cmd.Parameters.Add("@NocnyPrip", o.NocnyPrip)
		End If
		If o.OdpracIPp = "" Then
			cmd.Parameters.Add("@OdpracIPp", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracIPp", o.OdpracIPp)
		End If
		If o.OdpracISv = "" Then
			cmd.Parameters.Add("@OdpracISv", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracISv", o.OdpracISv)
		End If
		If o.OdpracISvPp = "" Then
			cmd.Parameters.Add("@OdpracISvPp", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracISvPp", o.OdpracISvPp)
		End If
		If o.OdpracISo = "" Then
			cmd.Parameters.Add("@OdpracISo", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracISo", o.OdpracISo)
		End If
		If o.OdpracINe = "" Then
			cmd.Parameters.Add("@OdpracINe", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracINe", o.OdpracINe)
		End If
		If o.C1 = "" Then
			cmd.Parameters.Add("@C1", DBNull.Value)
		Else
			cmd.Parameters.Add("@C1", o.C1)
		End If
		If o.C2 = "" Then
			cmd.Parameters.Add("@C2", DBNull.Value)
		Else
			cmd.Parameters.Add("@C2", o.C2)
		End If
		If o.C3 = "" Then
			cmd.Parameters.Add("@C3", DBNull.Value)
		Else
			cmd.Parameters.Add("@C3", o.C3)
		End If
		If o.C4 = "" Then
			cmd.Parameters.Add("@C4", DBNull.Value)
		Else
			cmd.Parameters.Add("@C4", o.C4)
		End If
		If o.C5 = "" Then
			cmd.Parameters.Add("@C5", DBNull.Value)
		Else
			cmd.Parameters.Add("@C5", o.C5)
		End If
		If o.MzZvPp = "" Then
			cmd.Parameters.Add("@MzZvPp", DBNull.Value)
		Else
			cmd.Parameters.Add("@MzZvPp", o.MzZvPp)
		End If
		' These two parameters must be added under exactly the same flag that adds @MzZvSo and
		' @MzZvNe to the SQL text.
		If mDbConn.Nastavenia.DB_Rok2018 Then
			If o.MzZvSo = "" Then
				cmd.Parameters.Add("@MzZvSo", DBNull.Value)
			Else
				cmd.Parameters.Add("@MzZvSo", o.MzZvSo)
			End If
			If o.MzZvNe = "" Then
				cmd.Parameters.Add("@MzZvNe", DBNull.Value)
			Else
				cmd.Parameters.Add("@MzZvNe", o.MzZvNe)
			End If
		End If
		If o.MzZvSv = "" Then
			cmd.Parameters.Add("@MzZvSv", DBNull.Value)
		Else
			cmd.Parameters.Add("@MzZvSv", o.MzZvSv)
		End If
		If o.MzZvSvPp = "" Then
			cmd.Parameters.Add("@MzZvSvPp", DBNull.Value)
		Else
			cmd.Parameters.Add("@MzZvSvPp", o.MzZvSvPp)
		End If
		If o.OdpracPrerusenie = "" Then
			cmd.Parameters.Add("@OdpracPrerusenie", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracPrerusenie", o.OdpracPrerusenie)
		End If
		If o.OdpracPreruseniePrip = "" Then
			cmd.Parameters.Add("@OdpracPreruseniePrip", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracPreruseniePrip", o.OdpracPreruseniePrip)
		End If
		If o.OdpracovaneCezPauzu = "" Then
			cmd.Parameters.Add("@OdpracovaneCezPauzu", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdpracovaneCezPauzu", o.OdpracovaneCezPauzu)
		End If
		If o.Tolerancia = "" Then
			cmd.Parameters.Add("@Tolerancia", DBNull.Value)
		Else
			cmd.Parameters.Add("@Tolerancia", o.Tolerancia)
		End If
		' Poznamka is cut to its first 8 characters before it is stored.
		If o.Poznamka = "" Then
			cmd.Parameters.Add("@Poznamka", DBNull.Value)
		Else
			cmd.Parameters.Add("@Poznamka", Mid(o.Poznamka, 1, 8))
		End If
		If o.NocnaDoba = "" Then
			cmd.Parameters.Add("@NocnaDoba", DBNull.Value)
		Else
			cmd.Parameters.Add("@NocnaDoba", o.NocnaDoba)
		End If
		If o.NeodpracSoZapoc = "" Then
			cmd.Parameters.Add("@NeodpracSoZapoc", DBNull.Value)
		Else
			cmd.Parameters.Add("@NeodpracSoZapoc", o.NeodpracSoZapoc)
		End If
		If o.OdprCezSv = "" Then
			cmd.Parameters.Add("@OdprCezSv", DBNull.Value)
		Else
			cmd.Parameters.Add("@OdprCezSv", o.OdprCezSv)
		End If
		' An empty or Nothing ZoznamPrerus, as produced when no interruption column had a value,
		' is stored as NULL.
		If o.ZoznamPrerus = "" Then
			cmd.Parameters.Add("@ZoznamPrerus", DBNull.Value)
		Else
			cmd.Parameters.Add("@ZoznamPrerus", o.ZoznamPrerus)
		End If

		' DatumEvid is always the current time for DSDOCHZAMO, so any DatumEvid value set on the
		' object is replaced on every insert or update.
		If mTableName.ToUpper = "DSDOCHZAMO" Then
			cmd.Parameters.Add("@DatumEvid", DateTime.Now)
		End If
	End Sub

	''' <summary>
	''' Builds one object per row of cisDataTable through CreateCisObj and adds them to a Collection
	''' in row order; an empty table gives an empty Collection.
	''' </summary>
	Public Overrides Function CreateCisCollection() As Collection
		Dim cisColl As New Collection
		Dim riadok As DataRow
		Dim Snimac As Snimac
		For Each riadok In cisDataTable.Rows
			Snimac = CreateCisObj(riadok)
			cisColl.Add(Snimac)
		Next
		Return cisColl
	End Function

#End Region

	''' <summary>
	''' The table name chosen here decides the DSDOCHZAMO behaviour in every method; ordering and
	''' filter strings start empty.
	''' </summary>
	Public Sub New(ByVal TableName As String)

		mTableName = TableName
		mOrderString = ""
		mWhereString = ""
	End Sub

End Class
