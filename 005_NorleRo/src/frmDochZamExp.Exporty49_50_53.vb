' Builds per-employee attendance tables for export from the form's daily overview
' (mTableDennyPrehlad), its attendance summary (mTableSumarDoch) and the employee list aZam.
' Export_49 makes a weekday-aligned table for one employee with arrivals, departures and absence
' values. Export_53_76 lists worked time and overtime per day, optionally split into order
' columns. Export_50_68 prints arrivals and replaces or derives departures from the daily fund, a
' break length and a random 1–10 minute offset. Each function fills the caller's DataTable through
' ByRef and returns True. Text comparison makes every string test here case-insensitive, including
' the OsCislo filters.
Option Compare Text

Imports Main
Imports CalriTro

Partial Public Class frmDochZamExp
	Inherits Form

#Region "Export neurceny"

	''' <summary>
	''' Fills TableUdaje with one row per daily record of sOsCislo, after blank padding rows. Only
	''' DATUM, PRICHOD, ODCHOD, NV, LEK and RD get values. COL0–COL14, NADPREPLA and NADPRENOS are
	''' left DBNull for whoever fills the template.
	''' </summary>
	Private Function Export_49(sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
		Dim aRows2 As DataRow()
		Dim cRow2 As DataRow
		Dim nR As DataRow
		Dim ixAZam As Integer
		Dim ZD As Date
		Dim deTimeValue As Decimal
		Dim deDesCislo As Decimal
		Dim j As Integer
		Dim ixData As Integer
		Dim dePrac As Decimal

		' Any table passed in is replaced, so the caller always receives a freshly built table.
		TableUdaje = Nothing
		TableUdaje = New DataTable

		TableUdaje.Columns.Add("DATUM", GetType(String))
		TableUdaje.Columns.Add("PRICHOD", GetType(String))
		TableUdaje.Columns.Add("ODCHOD", GetType(String))
		For j = 0 To 14
			TableUdaje.Columns.Add("COL" & j, GetType(Decimal))
		Next
		TableUdaje.Columns.Add("NADPREPLA", GetType(Decimal))
		TableUdaje.Columns.Add("NADPRENOS", GetType(Decimal))
		TableUdaje.Columns.Add("NV", GetType(Decimal))
		TableUdaje.Columns.Add("LEK", GetType(Decimal))
		TableUdaje.Columns.Add("RD", GetType(Decimal))

		Dim ixDen = 0

		' Expects at least one daily row for the employee, since the first row's date sets the
		' padding. The quote is doubled so that a personal number containing an apostrophe cannot
		' break the filter.
		aRows2 = mTableDennyPrehlad.Select("OsCislo='" & Replace(sOsCislo, "'", "''") & "'")
		ZD = CType(aRows2(0).Item("Datum"), Date)
		' Converts .NET's Sunday=0 numbering to Monday-first padding. For example, a first date on
		' Wednesday gives 3, then 2 blank rows. A Sunday gives 0, then 7, then 6 blank rows, so
		' the first record lands in its weekday slot.
		ixDen = ZD.DayOfWeek
		If ixDen = 0 Then ixDen = 7
		ixDen = ixDen - 1

		For ix = 0 To ixDen - 1
			nR = TableUdaje.NewRow
			TableUdaje.Rows.Add(nR)
		Next

		For Each cRow2 In aRows2
			deDesCislo = HMTime.StringToDesCislo(CStr(cRow2.Item("Fond") & ""), GlobalLib.Nastavenia.ExcelPocDesM)
			nR = TableUdaje.NewRow
			' The mixed-case names still resolve, because DataTable column lookup falls back to a
			' case-insensitive match when no exact-case column exists.
			nR.Item("Datum") = Format(cRow2.Item("Datum"), "dd.MM.yyyy")

			If HMTime.IsTimeValueStr((cRow2.Item("Prichod") & "")) Then
				nR.Item("Prichod") = HMTime.FormatHHMM(cRow2.Item("Prichod") & "")
			End If
			If HMTime.IsTimeValueStr((cRow2.Item("Odchod") & "")) Then
				nR.Item("Odchod") = HMTime.FormatHHMM(cRow2.Item("Odchod") & "")
			End If

			' Each absence column is read only if the setting names a source column. It is written
			' only when positive, so zero or unparsable values stay DBNull.
			If GlobalLib.Nastavenia.PrerusNV <> "" Then
				deTimeValue = HMTime.StringToDesCislo(CStr(cRow2.Item(GlobalLib.Nastavenia.PrerusNV) & ""), GlobalLib.Nastavenia.ExcelPocDesM)
				If deTimeValue > 0 Then
					nR.Item("NV") = deTimeValue
				End If
			End If
			If GlobalLib.Nastavenia.PrerusLEK <> "" Then
				deTimeValue = HMTime.StringToDesCislo(CStr(cRow2.Item(GlobalLib.Nastavenia.PrerusLEK) & ""), GlobalLib.Nastavenia.ExcelPocDesM)
				If deTimeValue > 0 Then
					nR.Item("LEK") = deTimeValue
				End If
			End If
			If GlobalLib.Nastavenia.PrerusDOV <> "" Then
				deTimeValue = HMTime.StringToDesCislo(CStr(cRow2.Item(GlobalLib.Nastavenia.PrerusDOV) & ""), GlobalLib.Nastavenia.ExcelPocDesM)
				If deTimeValue > 0 Then
					' RD is the absence time as a fraction of the day's fund, rounded
					' mathematically to ExcelPocDesM places. For example, 4 absence hours on an
					' 8-hour fund give 0.5. With no positive fund, a whole day (1) is assumed.
					If deDesCislo > 0 Then
						nR.Item("RD") = CGlobalLibrary.zaokruhlenie2(deTimeValue / deDesCislo, CGlobalLibrary.eSposobZaokruhlovania.matematicky, GlobalLib.Nastavenia.ExcelPocDesM)
					Else
						nR.Item("RD") = 1
					End If
				End If
			End If

			TableUdaje.Rows.Add(nR)
		Next
		Export_49 = True
	End Function
#End Region

#Region "Export urceny"
	''' <summary>
	''' Appends its columns to the caller's table without recreating it, so the table passed in must
	''' exist and must not already have these column names. An empty sOsCislo exports every
	''' employee. A non-empty one keeps only that employee's rows.
	''' </summary>
	Private Function Export_53_76(index As Integer, sOsCislo As String, ByRef TableUdaje As DataTable) As Boolean
		Dim ixAZam As Integer
		Dim sPriezMeno As String
		Dim cRow2 As DataRow
		Dim zRow As DataRow
		Dim dePrac As Decimal
		Dim aRows2 As DataRow()
		Dim cRow3 As DataRow
		Dim bPlatZaznam As Boolean

		TableUdaje.Columns.Add("OsCislo", GetType(String))
		TableUdaje.Columns.Add("PriezMeno", GetType(String))
		TableUdaje.Columns.Add("Datum", GetType(String))
		TableUdaje.Columns.Add("Prichod", GetType(String))
		TableUdaje.Columns.Add("Odchod", GetType(String))
		TableUdaje.Columns.Add("Odpracovane", GetType(Decimal))
		TableUdaje.Columns.Add("Nadcas", GetType(Decimal))

		' Format 75 adds one decimal column per order code in mTableSumZak2. The break-to-order
		' mapping below writes hours into these columns by name.
		If index = 75 Then
			For Each cRow3 In mTableSumZak2.Rows
				TableUdaje.Columns.Add(CStr(cRow3.Item("KodZak")), GetType(Decimal))
			Next
		End If

		For Each cRow2 In mTableDennyPrehlad.Rows
			If sOsCislo = "" Then
				bPlatZaznam = True
			Else
				If sOsCislo = cRow2.Item("OsCislo") Then
					bPlatZaznam = True
				Else
					bPlatZaznam = False
				End If
			End If
			If bPlatZaznam = True Then
				Dim zRow2 As DataRow = TableUdaje.NewRow
				For ixAZam2 = 0 To aZam.Count - 1
					If aZam.Item(ixAZam2).OsCislo = cRow2.Item("OsCislo") Then
						sPriezMeno = (aZam.Item(ixAZam2).PriezMeno)
						Exit For
					End If
				Next
				zRow2.Item("Datum") = Format(cRow2.Item("Datum"), "dd.MM.yyyy")
				zRow2.Item("OsCislo") = cRow2.Item("OsCislo")
				zRow2.Item("PriezMeno") = sPriezMeno
				zRow2.Item("Prichod") = cRow2.Item("Prichod") & ""
				zRow2.Item("Odchod") = cRow2.Item("Odchod") & ""
				' Worked time comes from the column named by mDochZam.KodStlpcaOdprac and is
				' converted to a decimal number with ExcelPocDesM places.
				zRow2.Item("Odpracovane") = HMTime.StringToDesCislo((cRow2.Item(mDochZam.KodStlpcaOdprac) & ""), GlobalLib.Nastavenia.ExcelPocDesM)
				zRow2.Item("Nadcas") = HMTime.StringToDesCislo((cRow2.Item("NadcasDenny") & ""), GlobalLib.Nastavenia.ExcelPocDesM)

				If index = 75 Then
					'prerusenia
					For Each cRow3 In mTableCisZakDistKodPrerus.Rows
						' For each break code recorded on this day, the mapping row valid on that
						' date is looked up: its ZakOd is not after the date, and its ZakDo is not
						' before it or is open-ended. Hours are written only when exactly one
						' mapping matches. None or several matches leave the order column empty.
						If cRow2.Item(cRow3.Item("KodPrerus")) & "" <> "" Then
							aRows2 = mTableCisZak.Select("KodPrerus='" & cRow3.Item("KodPrerus") & "' AND ZakOd <='" & cRow2.Item("Datum") & "' " &
																	" AND (ZakDo >='" & cRow2.Item("Datum") & "' " &
																	" OR ZakDo IS NULL)")
							If aRows2.Length = 1 Then
								zRow2.Item(aRows2(0).Item("KodZak")) = HMTime.StringToDesCislo((cRow2.Item(cRow3.Item("KodPrerus")) & ""), GlobalLib.Nastavenia.ExcelPocDesM)
							End If
						End If
					Next
				End If

				TableUdaje.Rows.Add(zRow2)
			End If
		Next

		Export_53_76 = True

	End Function

	''' <summary>
	''' Produces one row per day with an arrival. Only the first row of each employee shows the
	''' personal number and name, tracked by nPos. The departure is either kept from the record or
	''' computed as arrival plus fund plus a random offset, so that the shown times follow the
	''' planned fund.
	''' </summary>
	Private Function Export_50_68(sOsCislo As String, ByRef TableUdaje As DataTable, index As Integer) As Boolean
		Dim ixAZam As Integer
		Dim sPriezMeno As String
		Dim cRow2 As DataRow
		Dim zRow As DataRow
		Dim dePrac As Decimal
		Dim aRows2 As DataRow()
		Dim cRow3 As DataRow
		Dim bPlatZaznam As Boolean
		Dim j As Integer
		Dim dVrat As Doba
		Dim nNahPauza As Integer
		Dim nFondSek As Integer
		Dim nPrichSek As Integer
		Dim nOdchSek As Integer
		Dim deRozdielFond As Decimal

		TableUdaje = Nothing
		TableUdaje = New DataTable

		TableUdaje.Columns.Add("OsCislo", GetType(String))
		TableUdaje.Columns.Add("PriezMeno", GetType(String))
		TableUdaje.Columns.Add("Datum", GetType(String))
		TableUdaje.Columns.Add("Prichod", GetType(String))
		TableUdaje.Columns.Add("Odchod", GetType(String))

		For Each cRowSumar2 As DataRow In mTableSumarDoch.Rows
			If sOsCislo = "" Then
				bPlatZaznam = True
			Else
				If sOsCislo = cRowSumar2.Item("OsCislo") Then
					bPlatZaznam = True
				Else
					bPlatZaznam = False
				End If
			End If
			If bPlatZaznam = True Then
				aRows2 = mTableDennyPrehlad.Select("OsCislo='" & Replace(cRowSumar2.Item("OsCislo") & "", "'", "''") & "'")
				Dim nPos As Integer = 0    'aby sa vypinal iba prvy prichod a kazdy dalsi nie

				' Calendar-plan mode applies when the summary has a planned fund and the setting
				' is "1". The monthly plan is spread evenly over the days with positive worked
				' time. For example, 168 h over 21 such days gives a daily fund of 8 h. With no
				' such days, the employee gets no rows.
				If cRowSumar2.Item("FondPodlaKalPlan") & "" <> "" AndAlso GlobalLib.Nastavenia.RozdielPlanKalFond = "1" Then
					Dim nPocDni As Integer = 0
					For Each cRow2 In aRows2
						If HMTime.StringToSek(cRow2.Item(mDochZam.KodStlpcaOdprac) & "") > 0 Then
							nPocDni += 1
						End If
					Next
					Dim deDennyFond As Decimal
					If nPocDni > 0 Then
						deDennyFond = HMTime.StringToDesCislo(cRowSumar2.Item("FondPodlaKalPlan"), -1) / nPocDni
						For Each cRow2 In aRows2
							nFondSek = 0
							If cRow2.Item("Prichod") & "" <> "" Then
								zRow = TableUdaje.NewRow
								If nPos = 0 Then
									zRow.Item("OsCislo") = cRow2.Item("OsCislo")
									For ixAZam2 = 0 To aZam.Count - 1
										If aZam.Item(ixAZam2).OsCislo = cRow2.Item("OsCislo") Then
											sPriezMeno = (aZam.Item(ixAZam2).PriezMeno)
											Exit For
										End If
									Next
									zRow.Item("PriezMeno") = sPriezMeno
								Else
									zRow.Item("OsCislo") = ""
									zRow.Item("PriezMeno") = ""
								End If
								nPos += 1

								zRow.Item("Datum") = Format(cRow2.Item("Datum"), "dd.MM.yyyy")
								zRow.Item("Prichod") = cRow2.Item("Prichod") & ""
								' The daily fund is in hours, so it is converted to seconds for
								' comparison. Days below the fund keep their real departure.
								' Others get arrival + 1–10 random minutes + the daily fund.
								If HMTime.StringToSek(cRow2.Item(mDochZam.KodStlpcaOdprac) & "") < deDennyFond * 60 * 60 Then
									zRow.Item("Odchod") = cRow2.Item("Odchod") & ""
								Else
									' Rnd() lies in [0,1), so Int(10*Rnd()+1) yields 1 to 10. The
									' value is then turned into 60 to 600 seconds.
									nNahPauza = Int((10 * Rnd()) + 1)
									nNahPauza = nNahPauza * 60
									nPrichSek = CInt(HMTime.StringToSek(cRow2.Item("Prichod") & "") + nNahPauza + (deDennyFond * 60 * 60))
									zRow.Item("Odchod") = HMTime.FormatHHMM(HMTime.SekToDate(nPrichSek))
								End If

								TableUdaje.Rows.Add(zRow)
							End If
						Next
					End If
				Else
					'povodny kod
					Dim deTimeValue As Decimal

					For Each cRow2 In aRows2
						nFondSek = 0
						If cRow2.Item("Prichod") & "" <> "" Then
							zRow = TableUdaje.NewRow
							If nPos = 0 Then
								zRow.Item("OsCislo") = cRow2.Item("OsCislo")
								For ixAZam2 = 0 To aZam.Count - 1
									If aZam.Item(ixAZam2).OsCislo = cRow2.Item("OsCislo") Then
										sPriezMeno = (aZam.Item(ixAZam2).PriezMeno)
										Exit For
									End If
								Next
								zRow.Item("PriezMeno") = sPriezMeno
							Else
								zRow.Item("OsCislo") = ""
								zRow.Item("PriezMeno") = ""
							End If
							nPos += 1
							zRow.Item("Datum") = Format(cRow2.Item("Datum"), "dd.MM.yyyy")
							zRow.Item("Prichod") = cRow2.Item("Prichod") & ""
							' The day's schedule text is parsed into a Doba, giving the break
							' length (PauzaDlzka) and daily fund (DennyFond) used below.
							If cRow2.Item("DobaPreDen") & "" <> "" Then
								dVrat = New Doba()
								mDochZam.VratDobu(cRow2.Item("DobaPreDen") & "", dVrat)
							End If

							' Format 50 keeps the real departure when worked time is below the
							' day's Fond. Otherwise, and also for other formats whenever a
							' schedule exists, the departure is rebuilt from the arrival plus
							' break, random minutes and the schedule's daily fund.
							If index = 50 Then 'funguje starsia verzia zobrazenia aj odpracovane=fond
								If HMTime.StringToSek(cRow2.Item(mDochZam.KodStlpcaOdprac) & "") < HMTime.StringToSek(cRow2.Item("Fond") & "") Then
									zRow.Item("Odchod") = cRow2.Item("Odchod") & ""
									If Not dVrat Is Nothing Then
										nFondSek = HMTime.TimeToSek(dVrat.PauzaDlzka, False)
									End If
								ElseIf cRow2.Item("DobaPreDen") & "" <> "" AndAlso dVrat Is Nothing = False Then
									nNahPauza = Int((10 * Rnd()) + 1)
									nNahPauza = nNahPauza * 60
									nFondSek = HMTime.TimeToSek(dVrat.PauzaDlzka, False)
									nPrichSek = HMTime.StringToSek(cRow2.Item("Prichod") & "") + nFondSek + nNahPauza + HMTime.TimeToSek(dVrat.DennyFond, False)
									' Keeps the synthetic time within one day. For example, 22:00
									' (79200 s) + 30 min break + 5 min + 8 h gives 110100 s, and
									' 110100 − 86400 = 23700 s, shown as 06:35.
									If nPrichSek > 86400 Then
										nPrichSek = nPrichSek - 86400
									End If
									zRow.Item("Odchod") = HMTime.FormatHHMM(HMTime.SekToDate(nPrichSek))
								End If
							Else
								If cRow2.Item("DobaPreDen") & "" <> "" AndAlso dVrat Is Nothing = False Then
									nNahPauza = Int((10 * Rnd()) + 1)  '1 az 10 minut
									nNahPauza = nNahPauza * 60
									nFondSek = HMTime.TimeToSek(dVrat.PauzaDlzka, False)
									nPrichSek = HMTime.StringToSek(cRow2.Item("Prichod") & "") + nFondSek + nNahPauza + HMTime.TimeToSek(dVrat.DennyFond, False)
									If nPrichSek > 86400 Then
										nPrichSek = nPrichSek - 86400
									End If
									zRow.Item("Odchod") = HMTime.FormatHHMM(HMTime.SekToDate(nPrichSek))
								End If
							End If

							' Today's record may be incomplete. If a real departure exists, a
							' computed departure later than it is cut back to it.
							If CDate(cRow2.Item("Datum")) = Today Then
								If cRow2.Item("Odchod") & "" <> "" Then
									If HMTime.StringToSek((zRow.Item("Odchod") & "")) > HMTime.StringToSek((cRow2.Item("Odchod") & "")) Then
										zRow.Item("Odchod") = HMTime.FormatHHMM(cRow2.Item("Odchod") & "")
									End If
								Else
									zRow.Item("Odchod") = ""
									Dim nDenRozdiel As Integer = HMTime.StringToSek(cRow2.Item(mDochZam.KodStlpcaOdprac) & "") - HMTime.StringToSek((cRow2.Item("Fond") & ""))
									If nDenRozdiel > 0 Then
										Dim deDenRozdiel As Decimal = CGlobalLibrary.zaokruhlenie2(HMTime.StringToDesCislo(HMTime.SekToString(nDenRozdiel), -1), CGlobalLibrary.eSposobZaokruhlovania.hore, 0)
										zRow.Item("Prichod") = HMTime.DesCisloToString(HMTime.StringToDesCislo(cRow2.Item("Prichod") & "", -1) + deDenRozdiel)
									End If
								End If

							End If
							TableUdaje.Rows.Add(zRow)
						End If
					Next
				End If
			End If

		Next

		Export_50_68 = True

	End Function
#End Region

End Class
