' Builds the data for one Excel export of a monthly attendance summary. Export_58 first asks the
' user, in three dialogs, for three lists of interruption codes: codes whose monthly totals get
' their own columns, codes that cancel a meal-ticket day, and codes that lower the allocation
' factor. It then adds the columns to TableUdaje and adds cell headers to TableAdresData. Next it
' reads the form's attendance tables (mTableSumarDoch, mTableDennyPrehlad, mTableZoznamCD,
' mTableSumarPrer, mTableSumarPrerUzav) and adds one row per employee. Option Compare Text makes
' every string "=" test in this file case-insensitive, including the employee-number filter and
' the holiday flag check.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZamExp
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns False if any of the three dialogs is cancelled, and True once TableUdaje holds all
	''' rows. The caller passes TableUdaje without columns of these names, since adding a name twice
	''' throws. TableAdresData must already have Range and Hodnota columns, which hold a cell
	''' address and the text to write there.
	''' </summary>
	Private Function Export_58(sOsCislo As String, ByRef TableUdaje As DataTable, ByRef TableAdresData As DataTable) As Boolean
		Dim index As Integer
		' Each dialog gets its own three-column table, KodPrerus, SkratkaPrerus and NazovPrerus.
		' The dialog fills that table, and the loops below read the selected codes from it.
		Dim frmZoz As New frmDochZamExpZozPrer

		Dim TableZoznam As New DataTable
		TableZoznam.Columns.Add("KodPrerus", GetType(String))
		TableZoznam.Columns.Add("SkratkaPrerus", GetType(String))
		TableZoznam.Columns.Add("NazovPrerus", GetType(String))
		frmZoz.TableZoznam = TableZoznam
		frmZoz.Init(frmDochZamExpZozPrer.eModZoznam.Export58, "Zoznam prerušení s exportom sumarizácie")
		' On cancel, each exit disposes only the dialogs created so far, then returns False before
		' any table is touched.
		If frmZoz.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
			frmZoz.Dispose()
			Return False
		End If

		Dim frmZozStrav As New frmDochZamExpZozPrer
		Dim TableZoznamStrav As New DataTable
		TableZoznamStrav.Columns.Add("KodPrerus", GetType(String))
		TableZoznamStrav.Columns.Add("SkratkaPrerus", GetType(String))
		TableZoznamStrav.Columns.Add("NazovPrerus", GetType(String))
		frmZozStrav.TableZoznam = TableZoznamStrav
		Dim Stav As String = "Prerušenia, ktorých trvanie v rozsahu denného fondu alebo dlhšom, znamená odpočítanie stravného lístka. Pri kratšom trvaní musí byť odpracované minimálne 04:00 okrem daného prerušenia, aby vznikol nárok na stravný lístok."
		' The text shown here gives the meal-ticket rule that the daily loop applies: an
		' interruption as long as the day's fund cancels the day, and otherwise more than four
		' hours of work are needed.
		frmZozStrav.Init(frmDochZamExpZozPrer.eModZoznam.Export581, Stav)
		If frmZozStrav.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
			frmZozStrav.Dispose()
			frmZoz.Dispose()
			Return False
		End If

		Dim frmZozFaktor As New frmDochZamExpZozPrer
		Dim TableZoznamFaktor As New DataTable
		TableZoznamFaktor.Columns.Add("KodPrerus", GetType(String))
		TableZoznamFaktor.Columns.Add("SkratkaPrerus", GetType(String))
		TableZoznamFaktor.Columns.Add("NazovPrerus", GetType(String))
		frmZozFaktor.TableZoznam = TableZoznamFaktor
		Dim StavFaktor As String = "Prerušenia pre výpočet faktoru pridelenia."
		' The codes chosen here reduce the allocation factor day by day, in proportion to the
		' day's fund.
		frmZozFaktor.Init(frmDochZamExpZozPrer.eModZoznam.Export582, StavFaktor)
		If frmZozFaktor.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
			frmZozFaktor.Dispose()
			frmZozStrav.Dispose()
			frmZoz.Dispose()
			Return False
		End If

		VytvorTablePoznamky()

		Dim rowUdaje As DataRow
		Dim drowPrer As DataRow
		Dim dateObd As Date
		Dim columnDate As String
		Dim drowAdresData As DataRow
		Dim iPocetDesMiest As Integer = Main.GlobalLib.Nastavenia.ExcelPocDesM


		' Sheet title in BN3, built from the month and year of ObdobieOd, e.g. "... výplata
		' 03/2024".
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = "BN3"
		drowAdresData("Hodnota") = "Finančný príspevok na stravovanie - výplata " & CStr(ObdobieOd.Month.ToString.PadLeft(2, "0")) & "/" & CStr(ObdobieOd.Year)
		TableAdresData.Rows.Add(drowAdresData)

		TableUdaje.Columns.Add("OrgUtvar", GetType(String))
		TableUdaje.Columns.Add("OsCislo", GetType(String))
		TableUdaje.Columns.Add("PriezMeno", GetType(String))
		TableUdaje.Columns.Add("Obdobie", GetType(String))
		' Always adds 31 day columns named DEN{day}_{month}, counted from ObdobieOd, whatever the
		' month's length. For a non-leap February starting on the 1st, the last three columns are
		' DEN1_3, DEN2_3 and DEN3_3.
		For index = 0 To 30
			dateObd = DateAdd(DateInterval.Day, index, ObdobieOd)
			columnDate = "DEN" & CStr(Microsoft.VisualBasic.Day(dateObd)) & "_" & CStr(Microsoft.VisualBasic.Month(dateObd))
			TableUdaje.Columns.Add(columnDate, GetType(String))

		Next
		TableUdaje.Columns.Add("Fond", GetType(Decimal))
		TableUdaje.Columns.Add("Odpr", GetType(Decimal))
		TableUdaje.Columns.Add("FaktorPridel", GetType(Decimal))
		TableUdaje.Columns.Add("Nahr", GetType(Decimal))
		TableUdaje.Columns.Add("NahrSv", GetType(Decimal))
		TableUdaje.Columns.Add("OdprPracDni", GetType(Decimal))
		TableUdaje.Columns.Add("OdprSo", GetType(Decimal))
		TableUdaje.Columns.Add("OdprNe", GetType(Decimal))
		TableUdaje.Columns.Add("MzSv", GetType(Decimal))
		TableUdaje.Columns.Add("NadcasPracDni", GetType(Decimal))
		TableUdaje.Columns.Add("NocnaPraca", GetType(Decimal))

		' dateMZaz, two months back, labels the advance-deduction header. dateZal, two months
		' ahead, labels the working-days and advance headers.
		Dim dateMZaz As Date = DateAdd(DateInterval.Month, -2, ObdobieOd)
		Dim dateZal As Date = DateAdd(DateInterval.Month, 2, ObdobieOd)

		' Each summary-export code gets a PRER_ column and a row-5 header with its abbreviation,
		' in consecutive sheet columns from index 47 upward.
		Dim iColExcel As Integer = 47
		For index = 0 To TableZoznam.Rows.Count - 1
			TableUdaje.Columns.Add("PRER_" & TableZoznam.Rows(index)("KodPrerus"), GetType(Decimal))
			drowAdresData = TableAdresData.NewRow
			drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
			drowAdresData("Hodnota") = TableZoznam.Rows(index)("SkratkaPrerus")
			TableAdresData.Rows.Add(drowAdresData)
			iColExcel = iColExcel + 1
		Next


		TableUdaje.Columns.Add("NADCASMINMESIAC", GetType(Decimal))
		TableUdaje.Columns.Add("NadcasPreplat", GetType(Decimal))
		TableUdaje.Columns.Add("NadcasSum", GetType(Decimal))
		TableUdaje.Columns.Add("SumPrerusNV", GetType(Decimal))
		TableUdaje.Columns.Add("NadcasPrenos", GetType(Decimal))
		TableUdaje.Columns.Add("OSCISLO2", GetType(String))

		' Skips six sheet columns with no header, one for each of the six columns just added
		' (NADCASMINMESIAC through OSCISLO2), so the following headers line up with their data
		' columns.
		iColExcel = iColExcel + 6

		TableUdaje.Columns.Add("SODPRPRACDNI", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Odpracované" & vbNewLine & "pracovné dni " & vbNewLine & CStr(ObdobieOd.Month.ToString.PadLeft(2, "0")) & "/" & CStr(ObdobieOd.Year) & "]"
		TableAdresData.Rows.Add(drowAdresData)
		iColExcel += 1

		TableUdaje.Columns.Add("SODPRVIKEND", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Za víkend " & vbNewLine & CStr(ObdobieOd.Month.ToString.PadLeft(2, "0")) & "/" & CStr(ObdobieOd.Year)
		TableAdresData.Rows.Add(drowAdresData)
		iColExcel += 1

		TableUdaje.Columns.Add("SODPRSPOLU", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Nárok " & vbNewLine & CStr(ObdobieOd.Month.ToString.PadLeft(2, "0")) & "/" & CStr(ObdobieOd.Year)
		TableAdresData.Rows.Add(drowAdresData)
		iColExcel += 1

		TableUdaje.Columns.Add("SODPOCETZAL", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Odpočet zálohy " & vbNewLine & "záloha v mzde" & vbNewLine & CStr(dateMZaz.Month.ToString.PadLeft(2, "0")) & "/" & CStr(dateMZaz.Year)
		TableAdresData.Rows.Add(drowAdresData)
		iColExcel += 1

		TableUdaje.Columns.Add("SPRACDNIBEZSV", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Pracovné dni " & vbNewLine & CStr(dateZal.Month.ToString.PadLeft(2, "0")) & "/" & CStr(dateZal.Year)
		TableAdresData.Rows.Add(drowAdresData)
		iColExcel += 1

		' iColExcel is not advanced after this header, and X5@@@@@ and X51@@@@@ get no header row.
		TableUdaje.Columns.Add("X41@@@@@", GetType(Decimal))
		drowAdresData = TableAdresData.NewRow
		drowAdresData("Range") = CGlobalFrm.GetExcelColumnName(iColExcel) & "5"
		drowAdresData("Hodnota") = "Záloha na " & vbNewLine & CStr(dateZal.Month.ToString.PadLeft(2, "0")) & "/" & CStr(dateZal.Year)
		TableAdresData.Rows.Add(drowAdresData)

		TableUdaje.Columns.Add("X5@@@@@", GetType(Decimal))
		TableUdaje.Columns.Add("X51@@@@@", GetType(Decimal))

		TableUdaje.Columns.Add("DovMesiacDni", GetType(Decimal))
		TableUdaje.Columns.Add("DovMesiacHod", GetType(Decimal))
		TableUdaje.Columns.Add("DovCelkomDni", GetType(Decimal))
		TableUdaje.Columns.Add("DovCelkomHod", GetType(Decimal))
		TableUdaje.Columns.Add("DovZostatokDni", GetType(Decimal))

		Dim indl As Integer = 10
		' The setting is split on "," into entries and each entry on "|"; only the first part, the
		' code, is used. Each code adds four columns. "A|x,B|y" gives PrerusLimit_A,
		' PrerusSumar_A, PrerusPrekroc_A, XXX10, then the same for B with XXX11. A repeated code
		' throws a duplicate-column error.
		Dim arraySumarPrerUzav() As String = Split(Main.GlobalLib.Nastavenia.SumarPrerUzav, ",")
		For index = 0 To arraySumarPrerUzav.Length - 1
			Dim arrayAtrib() As String = Split(arraySumarPrerUzav(index), "|")
			TableUdaje.Columns.Add("PrerusLimit_" & arrayAtrib(0), GetType(Decimal))
			TableUdaje.Columns.Add("PrerusSumar_" & arrayAtrib(0), GetType(Decimal))
			TableUdaje.Columns.Add("PrerusPrekroc_" & arrayAtrib(0), GetType(String))
			TableUdaje.Columns.Add("XXX" & indl, GetType(Decimal))
			indl = indl + 1
		Next

		Dim oOrgStrukt As CBaseClass
		Dim tableOrgStrukt As DataTable
		' The organisation table is used only to turn each employee's KodOrg into the NazovOrg
		' shown in OrgUtvar.
		oOrgStrukt = New OrgStruktOp
		oOrgStrukt.Init(Main.GlobalLib.DBConnection)
		oOrgStrukt.LoadData()
		tableOrgStrukt = oOrgStrukt.cisDataTable

		'Pocet pracovnych dni v mesiaci
		Dim iPocetPracDni As Integer = 0

		' Counts Monday–Friday dates in ObdobieOd..ObdobieDo whose daily overview row has Sviatok
		' "0". The code takes the first matching row without checking, so mTableDennyPrehlad needs
		' a row for every weekday in the period. The filter uses ToShortDateString, so it depends
		' on the current culture's date format.
		For index = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)

			dateObd = DateAdd(DateInterval.Day, index, ObdobieOd)
			Dim oDay As System.DayOfWeek = dateObd.DayOfWeek
			If oDay >= System.DayOfWeek.Monday AndAlso oDay <= System.DayOfWeek.Friday Then
				Dim arrDenPrehlFilter As DataRow() = mTableDennyPrehlad.Select("Datum='" & dateObd.ToShortDateString & "'")
				If arrDenPrehlFilter(0)("Sviatok") = "0" Then
					iPocetPracDni += 1
				End If
			End If
		Next

		'end pocet pracovnych dni

		Dim dateSviatokDo As Date = DateAdd(DateInterval.Month, 2, ObdobieOd)
		Dim oSviatok As CBaseClass
		Dim tableSviatky As DataTable
		oSviatok = New SviatokOp
		oSviatok.Init(Main.GlobalLib.DBConnection)
		oSviatok.LoadData()
		oSviatok.WhereString = "(month(DatumSv)=" & dateSviatokDo.Month & " AND year(DatumSv)=" & dateSviatokDo.Year
		tableSviatky = oSviatok.cisDataTable

		'pocet pracovnych dni bez sviatkov o 2 mesiace dopredu
		Dim iPocetPracDniBezSv As Integer = 0
		' Counts weekdays without a matching DatumSv row in tableSviatky. It starts at
		' dateSviatokDo (ObdobieOd plus two months) and runs for as many days as that month has.
		' The result fills SPracDniBezSv.
		For index = 0 To System.DateTime.DaysInMonth(dateSviatokDo.Year, dateSviatokDo.Month) - 1

			dateObd = DateAdd(DateInterval.Day, index, dateSviatokDo)
			Dim oDay As System.DayOfWeek = dateObd.DayOfWeek
			If oDay >= System.DayOfWeek.Monday AndAlso oDay <= System.DayOfWeek.Friday Then
				Dim Drw() As Data.DataRow
				Drw = tableSviatky.Select("DatumSv='" & dateObd.ToShortDateString & "'")
				If Drw.Length = 0 Then
					iPocetPracDniBezSv = iPocetPracDniBezSv + 1
				End If
			End If
		Next

		Dim tablePrerA As DataTable
		Dim oPrerusenieA As CBaseClass
		oPrerusenieA = New PrerusenieAOp
		oPrerusenieA.Init(dbConn)
		oPrerusenieA.WhereString = "PrerusMesiac=" & ObdobieOd.Month & " AND PrerusRok=" & ObdobieOd.Year
		oPrerusenieA.LoadData()
		tablePrerA = oPrerusenieA.cisDataTable

		Dim tablePrer As DataTable
		Dim oPrerusenie As CBaseClass
		oPrerusenie = New PrerusenieOp
		oPrerusenie.Init(dbConn)
		oPrerusenie.LoadData()
		tablePrer = oPrerusenie.cisDataTable

		' Sorting a copy of the summary by OsCislo fixes the order of the exported rows without
		' reordering mTableSumarDoch itself.
		mTableSumarDoch.DefaultView.Sort = "OsCislo ASC"
		Dim TableSumarDochSort As DataTable = mTableSumarDoch.DefaultView.ToTable

		Dim FondMinSek As Decimal

		Dim iOdprVikend As Integer
		Dim iOdprPracDni As Integer
		Dim bSpracovat As Boolean

		For Each rowTableSumarDoch As DataRow In TableSumarDochSort.Rows

			' An empty sOsCislo exports every employee; otherwise only rows whose OsCislo matches
			' it are exported.
			If sOsCislo = "" Then
				bSpracovat = True
			ElseIf sOsCislo = rowTableSumarDoch("OsCislo") Then
				bSpracovat = True
			Else
				bSpracovat = False
			End If

			If bSpracovat Then

				iOdprVikend = 0
				iOdprPracDni = 0

				' The factor starts at 100 for each employee and is reduced in the daily loop. The
				' two day counters are reset here for the same reason.
				Dim FaktorPrid As Decimal = 100
				rowUdaje = TableUdaje.NewRow

				Dim rowCisOrg As DataRow()
				rowCisOrg = tableOrgStrukt.Select("KodOrg='" & rowTableSumarDoch("KodOrg") & "'")
				If rowCisOrg.Length > 0 Then
					rowUdaje("OrgUtvar") = rowCisOrg(0)("NazovOrg")
				End If

				rowUdaje("PriezMeno") = rowTableSumarDoch("PriezMeno")
				rowUdaje("OsCislo") = rowTableSumarDoch("OsCislo")
				rowUdaje("OsCislo2") = rowTableSumarDoch("OsCislo")
				rowUdaje("Obdobie") = "[" & CStr(ObdobieOd.Month.ToString.PadLeft(2, "0")) & "/" & CStr(ObdobieOd.Year) & "]"


				' Each pass handles one day of the period. It fills that day's cell, decides
				' whether the day counts toward meal tickets, and applies factor deductions.
				For index = 0 To DateDiff(DateInterval.Day, ObdobieOd, ObdobieDo)
					Dim iPrerusVDen As Integer = 0
					Dim sWhere2 As String = "OsCislo='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & DateAdd(DateInterval.Day, index, ObdobieOd) & "' AND " & "(Trvanie=1 or Trvanie=0.5)"
					Dim rowSumar As DataRow()
					' A full-day or half-day interruption recorded in mTableZoznamCD puts its code
					' in the day cell, with "/2" added for a half day. Only the first match is
					' used.
					rowSumar = mTableZoznamCD.Select(sWhere2)

					dateObd = DateAdd(DateInterval.Day, index, ObdobieOd)
					columnDate = "DEN" & CStr(Microsoft.VisualBasic.Day(dateObd)) & "_" & CStr(Microsoft.VisualBasic.Month(dateObd))
					If rowSumar.Length > 0 Then
						If rowSumar(0)("Trvanie") = 1 Then
							rowUdaje(columnDate) = rowSumar(0)("Prerusenie")
						Else
							rowUdaje(columnDate) = rowSumar(0)("Prerusenie") & "/2"

						End If

					Else
						' With no full- or half-day record, the day's interruptions of the
						' selected codes are recorded as a note for this cell. The cell shows "/"
						' if any time was worked, plus " +" when the note is non-empty.
						Dim sPrer As String = VratTrvaniaPreruseni(dateObd, frmZoz.TableZoznam, Nothing, rowTableSumarDoch("OsCislo"), -1, -1, -1)
						PridajPoznamku(columnDate, CStr(rowTableSumarDoch("OsCislo")), sPrer)
						Dim sPoznam As String = ""
						If sPrer <> "" Then
							sPoznam = " +"
						End If
						sWhere2 = "OsCislo='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & dateObd & "'"
						rowSumar = mTableDennyPrehlad.Select(sWhere2)
						Dim dOdprac As Decimal = HMTime.StringToDesCislo(rowSumar(0)(mDochZam.KodStlpcaOdprac) & "", iPocetDesMiest)
						If dOdprac > 0 Then
							rowUdaje(columnDate) = "/" & sPoznam
						End If

					End If


					' The daily overview row is read again outside the branch above, because both
					' the meal-ticket test and the factor need it for every day. A missing row
					' throws here.
					sWhere2 = "OsCislo='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "Datum='" & dateObd & "'"
					rowSumar = mTableDennyPrehlad.Select(sWhere2)
					Dim dOdprac2 As Decimal = HMTime.StringToDesCislo(rowSumar(0)(mDochZam.KodStlpcaOdprac) & "", iPocetDesMiest)

					'prerusenia s odpocitanim stravneho listka
					FondMinSek = HMTime.StringToSek(rowSumar(0)("Fond") & "")

					' Adds up only those meal-ticket interruptions that alone last at least the
					' day's fund, measured in seconds. Shorter ones are ignored. A day with a zero
					' fund never triggers this deduction.
					For Each drowPrer In TableZoznamStrav.Rows

						Dim PrerSek As Decimal = HMTime.StringToSek(rowSumar(0)(drowPrer("KodPrerus")) & "")
						If FondMinSek > 0 Then
							If PrerSek >= FondMinSek Then
								iPrerusVDen += PrerSek
							End If

						End If

					Next
					If iPrerusVDen > 0 Then
						dOdprac2 -= iPrerusVDen
					End If

					' A day counts only if worked time stays positive after that deduction and raw
					' worked time is strictly over 04:00. Exactly 4:00 does not count. Saturdays
					' and Sundays go to iOdprVikend, all other days to iOdprPracDni.
					If dOdprac2 > 0 Then
						If dateObd.DayOfWeek = DayOfWeek.Saturday Or dateObd.DayOfWeek = DayOfWeek.Sunday Then
							If HMTime.StringToSek(rowSumar(0)(mDochZam.KodStlpcaOdprac) & "") > HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
								iOdprVikend += 1
							End If
						Else
							If HMTime.StringToSek(rowSumar(0)(mDochZam.KodStlpcaOdprac) & "") > HMTime.TimeToSek(TimeSerial(4, 0, 0), False) Then
								iOdprPracDni += 1
							End If
						End If

					End If

					'prerusenia pre faktor pridelenia

					FondMinSek = HMTime.StringToSek(rowSumar(0)("Fond") & "")

					' Each factor interruption takes 25 points times its share of the day's fund.
					' With an 8:00 fund, a 4:00 interruption costs 12.5 points and a full day
					' costs 25. So four full days bring the factor to 0.
					For Each drowPrer In TableZoznamFaktor.Rows

						Dim PrerSek As Decimal = HMTime.StringToSek(rowSumar(0)(drowPrer("KodPrerus")) & "")

						If FondMinSek > 0 Then
							If PrerSek > 0 Then
								FaktorPrid -= (PrerSek / FondMinSek) * 25
							End If
						End If

					Next

				Next

				' Clamped at zero, since interruptions across many days can push the factor
				' negative.
				If FaktorPrid < 0 Then
					FaktorPrid = 0
				End If

				rowUdaje("Fond") = HMTime.StringToDesCislo(rowTableSumarDoch("Fond") & "", iPocetDesMiest)
				rowUdaje("Odpr") = HMTime.StringToDesCislo(rowTableSumarDoch("OdpracovaneSum") & "", iPocetDesMiest)
				' The factor is written only when the monthly fund is positive; otherwise the cell
				' stays empty. Math.Round on a Decimal rounds halves to even, so 87.5 becomes 88
				' and 62.5 becomes 62.
				If rowUdaje("Fond") > 0 Then
					rowUdaje("FaktorPridel") = Math.Round(FaktorPrid)
				End If
				rowUdaje("Nahr") = HMTime.StringToDesCislo(rowTableSumarDoch("OdpracNahradaSum") & "", iPocetDesMiest)
				rowUdaje("NahrSv") = HMTime.StringToDesCislo(rowTableSumarDoch("NeodpracSvSum") & "", iPocetDesMiest)
				rowUdaje("OdprPracDni") = HMTime.StringToDesCislo(rowTableSumarDoch("OdpracPracDniSum") & "", iPocetDesMiest)
				rowUdaje("OdprSo") = HMTime.StringToDesCislo(rowTableSumarDoch("OdpracPpSoSum") & "", iPocetDesMiest)
				rowUdaje("OdprNe") = HMTime.StringToDesCislo(rowTableSumarDoch("OdpracPpNeSum") & "", iPocetDesMiest)
				rowUdaje("MzSv") = HMTime.StringToDesCislo(rowTableSumarDoch("MzZvSvSum") & "", iPocetDesMiest)
				rowUdaje("NadcasPracDni") = HMTime.StringToDesCislo(rowTableSumarDoch("NadcasPracDni") & "", iPocetDesMiest)

				'prerusenia s exportom sumarizacie
				Dim rowSumarPrer As DataRow()
				' A code with no summary row for this employee leaves its PRER_ cell empty rather
				' than zero.
				For Each drowPrer In TableZoznam.Rows
					rowSumarPrer = mTableSumarPrer.Select("OsCislo ='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "KodPrerus='" & drowPrer("KodPrerus") & "'")
					If rowSumarPrer.Length > 0 Then
						rowUdaje("PRER_" & drowPrer("KodPrerus")) = HMTime.StringToDesCislo(rowSumarPrer(0)("SumarPrerus") & "", iPocetDesMiest)

					End If
				Next

				'Novy format nocnej prace - prerusuje nocnu pracu(zachovali sme z dovodu nekompatibility pre sumarizacie 58-60)
				rowUdaje("NocnaPraca") = HMTime.StringToDesCislo(rowTableSumarDoch("NocnyPrip") & "", iPocetDesMiest)

				' DataTable column lookup by name ignores case when there is no exact match. So
				' NadcasMinMesiac, SOdprPracDni and OsCislo2 reach the columns added in upper
				' case.
				rowUdaje("NadcasMinMesiac") = HMTime.StringToDesCislo(rowTableSumarDoch("NadcasMinMesiac") & "", iPocetDesMiest)
				rowUdaje("NadcasPreplat") = HMTime.StringToDesCislo(rowTableSumarDoch("AktUzavNadcPreplatSum") & "", iPocetDesMiest)
				rowUdaje("NadcasSum") = HMTime.StringToDesCislo(rowTableSumarDoch("AktUzavNadcCelkSum") & "", iPocetDesMiest)
				' SumPrerusNV is filled only when the PrerusNV setting names a code and this
				' employee has a summary for it.
				If Main.GlobalLib.Nastavenia.PrerusNV <> "" Then
					rowSumarPrer = mTableSumarPrer.Select("OsCislo ='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusNV & "'")
					If rowSumarPrer.Length > 0 Then
						rowUdaje("SumPrerusNV") = HMTime.StringToDesCislo(rowSumarPrer(0)("SumarPrerus") & "", iPocetDesMiest)
					End If
				End If
				rowUdaje("NadcasPrenos") = HMTime.StringToDesCislo(rowTableSumarDoch("AktUzavNadcPrenosSum") & "", iPocetDesMiest)
				rowUdaje("SOdprPracDni") = iOdprPracDni
				rowUdaje("SOdprVikend") = iOdprVikend
				rowUdaje("SOdprSpolu") = iOdprPracDni + iOdprVikend
				' SOdpocetZal and SPracDniBezSv get the same values for every employee, because
				' they come from the calendar counts made before the loop.
				rowUdaje("SOdpocetZal") = iPocetPracDni
				rowUdaje("SPracDniBezSv") = iPocetPracDniBezSv


				' All vacation columns depend on the PrerusDOV setting being set. If it is empty,
				' all five stay empty.
				If Main.GlobalLib.Nastavenia.PrerusDOV <> "" Then
					rowUdaje("DovMesiacDni") = rowTableSumarDoch("DovolDniAktMesiac")
					rowSumarPrer = mTableSumarPrer.Select("OsCislo ='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "' AND " & "KodPrerus='" & Main.GlobalLib.Nastavenia.PrerusDOV & "'")
					If rowSumarPrer.Length > 0 Then
						rowUdaje("DovMesiacHod") = HMTime.StringToDesCislo(rowSumarPrer(0)("SumarPrerus") & "", iPocetDesMiest)
					End If
					If rowTableSumarDoch("DovolDniSum") & "" <> "" Then
						Dim index2 As Integer
						Dim sTextDni As String
						Dim sTextHod As String
						' DovolDniSum is read as "days (hours)". For "12 (96:00)", the text before
						' "(" is rounded into DovCelkomDni and "96:00", with ")" removed, becomes
						' DovCelkomHod. Text without "(" leaves both empty.
						index2 = InStr(rowTableSumarDoch("DovolDniSum"), "(", CompareMethod.Text)
						If index2 > 0 Then
							sTextDni = Trim(Mid(rowTableSumarDoch("DovolDniSum"), 1, index2 - 1))
							rowUdaje("DovCelkomDni") = CGlobalLibrary.zaokruhlenie2(sTextDni, CGlobalLibrary.eSposobZaokruhlovania.matematicky, iPocetDesMiest)
							sTextHod = Trim(Mid(rowTableSumarDoch("DovolDniSum"), index2 + 1).Replace(")", ""))
							rowUdaje("DovCelkomHod") = HMTime.StringToDesCislo(sTextHod, iPocetDesMiest)
						End If

					End If
					' Only the day part, before "(", of the remaining-vacation text is used.
					If rowTableSumarDoch("DovolDniZostSum") & "" <> "" Then
						Dim index2 As Integer
						Dim sTextDni As String
						index2 = InStr(rowTableSumarDoch("DovolDniZostSum"), "(", CompareMethod.Text)
						If index2 > 0 Then
							sTextDni = Trim(Mid(rowTableSumarDoch("DovolDniZostSum"), 1, index2 - 1))
							rowUdaje("DovZostatokDni") = CGlobalLibrary.zaokruhlenie2(sTextDni, CGlobalLibrary.eSposobZaokruhlovania.matematicky, iPocetDesMiest)
						End If

					End If

				End If

				Dim rowSumarPrerUzav As DataRow()
				' Every code in this employee's summary rows must also appear in the SumarPrerUzav
				' setting, or its PrerusLimit_ column does not exist and the assignment throws.
				rowSumarPrerUzav = mTableSumarPrerUzav.Select("OsCislo ='" & Replace(rowTableSumarDoch("OsCislo") & "", "'", "''") & "'")

				Dim rowSumarPrerUzavAkt As DataRow

				For Each rowSumarPrerUzavAkt In rowSumarPrerUzav

					rowUdaje("PrerusLimit_" & rowSumarPrerUzavAkt("KodPrerus")) = HMTime.StringToDesCislo(rowSumarPrerUzavAkt("Limit") & "", iPocetDesMiest)
					rowUdaje("PrerusSumar_" & rowSumarPrerUzavAkt("KodPrerus")) = HMTime.StringToDesCislo(rowSumarPrerUzavAkt("SumarPrerusUzav") & "", iPocetDesMiest)
					rowUdaje("PrerusPrekroc_" & rowSumarPrerUzavAkt("KodPrerus")) = rowSumarPrerUzavAkt("Prekrocene") & ""

				Next
				' The row is added only after all its cells are set. An exception anywhere in this
				' employee's processing leaves earlier employees' rows in TableUdaje.
				TableUdaje.Rows.Add(rowUdaje)
			End If
		Next
		' All three dialogs stay alive until here, because the daily loop reads
		' frmZoz.TableZoznam.
		frmZozFaktor.Dispose()
		frmZozStrav.Dispose()
		frmZoz.Dispose()
		frmZoz = Nothing
		Return True
	End Function

End Class
