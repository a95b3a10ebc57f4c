' Classifies one attendance interval, or one lone entry, for one employee's day and writes the
' result into the day's DataRow. The interval is built from the interruption codes of two
' consecutive entries, and the ordered pair of their kinds (arrival, departure, interruption
' departure or arrival, extra departure) picks a branch. Each branch sets the interval bounds, the
' interruption to post and a status code. Follow-up rules from the employee's assignment and the
' global settings can then turn a break into worked or private time. Only status "0" reaches
' SpracujPrerusenie1x, which does the booking. The ByRef PoslPrer and PredposPrer hand the
' resolved codes back to the caller for the next pair.
Imports System.Data.OleDb
Imports System
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes

Partial Public Class DochZam

#Region " SpracujInterval "
	''' <summary>
	''' Returns False on any lookup failure or error status. It also returns False, through the
	''' Boolean default, when the status is "-1" or both entries carry the same date and time.
	''' Otherwise it returns the result of SpracujPrerusenie1x. The two ByRef Prerusenie parameters
	''' are always reset or reassigned before any Return.
	''' </summary>
	Private Function SpracujInterval(ByVal Datum As Date, ByRef zam As Zamestnanec, ByVal Vstup1 As Vstup, ByVal Vstup2 As Vstup, ByRef PoslPrer As Prerusenie, ByRef PredposPrer As Prerusenie, ByVal sKalendar As Kalendar, ByVal sDoba As Doba, ByRef drDP As DataRow, ByVal DoplnenieCasuOdchodu As Boolean, ByVal SpracNadcas As Boolean, ByVal PrvyDenNocnej As Boolean, ByRef SprPripadneAkoPoldenne As Boolean, ByVal SprPripadneAkoPoldennePocasDna As Boolean, Optional ByVal SprPripadnePoldennePriOdchode As Boolean = True) As Boolean

		Dim CisZam As String = zam.OsCislo
		Dim lPrerus1 As New Prerusenie
		Dim lPrerus2 As New Prerusenie
		' Interval start and end. In the lone full-day case sCasInt1 stays Nothing and sCasInt2
		' carries a length from VratDlzkuCelodenne, not a clock time.
		Dim sCasInt1 As Date
		Dim sCasInt2 As Date
		' Set only by a full-day interruption on a lone entry; it triggers the full-day row fields
		' after booking.
		Dim JeCD As Boolean
		Dim sCasOd As Date
		Dim PrerVyhodn As Prerusenie
		' Status codes used below: "0" means book the interval, "-1" means skip without touching
		' the error columns, and "2" or "9" means write an error and return False. If a branch
		' assigns nothing, the code stays "" and is handled like an error.
		Dim ChybaStr As String = ""
		Dim ChybaPopis As String
		Dim SNimacVystup As String
		' Interruption that is finally booked for the interval. The rules after the pair branches
		' may replace it.
		Dim VystupPrerus As Prerusenie
		Dim dt1 As Date
		Dim dt2 As Date
		Dim dt3 As Date
		Dim dt4 As Date

		ChybaStr = ""

		' A lone entry is valid only as a full-day interruption, so PredposPrer has no meaning
		' here.
		If Vstup2 Is Nothing Then
			PredposPrer = Nothing
			If Not VratPrerusenie(Vstup1.Prerusenie, lPrerus1, drDP) Then
				PoslPrer = Nothing
				Return False
			Else
				If Not sDoba Is Nothing Then
					' With a work schedule, a full-day code has its length derived from the
					' calendar and schedule. "CD" goes into Odchod unless the caller is filling in
					' departure times.
					If JePrerusCelodenne(lPrerus1) Then
						sCasInt1 = Nothing
						sCasInt2 = GlobalLibX.VratDlzkuCelodenne(sKalendar, sDoba, lPrerus1.KodPrerus, drDP, memTSviatky)
						ChybaStr = "0"
						If Not DoplnenieCasuOdchodu Then
							drDP("Odchod") = "CD"
						End If
						' Cleared so that SpracujPrerusenie1x does not treat the full-day booking
						' as a departure fill-in.
						DoplnenieCasuOdchodu = False
						JeCD = True
					Else
						ChybaStr = "2"
						ChybaPopis = "Jediné prerušenie nie je celodenné"
					End If
				Else
					' Without a schedule, a full-day code is still accepted, and Odchod is always
					' overwritten with "CD".
					If JePrerusCelodenne(lPrerus1) Then
						sCasInt1 = Nothing
						sCasInt2 = GlobalLibX.VratDlzkuCelodenne(sKalendar, sDoba, lPrerus1.KodPrerus, drDP, memTSviatky)
						ChybaStr = "0"
						drDP("Odchod") = "CD"
						JeCD = True
					ElseIf Not sKalendar.PrioritaKalAN AndAlso Datum = Date.Today Then
						ChybaStr = "-1"
					Else
						ChybaStr = "9"
						RaiseEvent OnPridajProtokol(CisZam, " CHYBA - Deň bez priradenej pracovnej doby môže mať len jedno celodenné prerušenie.")
					End If
				End If
				' Reached even on the error paths, but the final check returns before these values
				' are used unless the status is "0".
				VystupPrerus = lPrerus1
				SNimacVystup = Vstup1.Snimac
			End If
			PoslPrer = lPrerus1
		Else
			' Both codes must resolve; otherwise neither ByRef code is handed back.
			If Not VratPrerusenie(Vstup1.Prerusenie, lPrerus1, drDP) Then
				PoslPrer = Nothing
				PredposPrer = Nothing
				Return False
			ElseIf Not VratPrerusenie(Vstup2.Prerusenie, lPrerus2, drDP) Then
				PoslPrer = Nothing
				PredposPrer = Nothing
				Return False
			Else
				' Each configured row whose Prer1/Prer2 pair matches these two codes is processed
				' separately through SpracujPrerusenieInt1x. Several matching rows mean several
				' calls, and the normal evaluation below still follows.
				If Not Nastavenia.IntDoPrerusZoz = "" Then
					For Each rowIntDoP As DataRow In Nastavenia.IntDoPrerusTab.Rows
						If rowIntDoP.Item("Prer1") = lPrerus1.KodPrerus And rowIntDoP.Item("Prer2") = lPrerus2.KodPrerus Then
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							' Uses the two-argument overload, without the day row, to resolve the
							' substitute code. An unknown code aborts the whole interval.
							If Not VratPrerusenie(rowIntDoP.Item("PrerVyh"), PrerVyhodn) Then
								Return False
							End If

							SpracujPrerusenieInt1x(zam, sCasInt1, sCasInt2, PrerVyhodn, Datum, drDP)

						End If
					Next

				End If

				If Not sDoba Is Nothing Then
					' Arrival is recorded only once per day, on the first pair that finds the
					' column empty.
					If drDP("Prichod") & "" = "" Then
						' A stored original arrival time wins over the scanned one. Midnight
						' counts as "not set".
						If mPovodnyIN <> #12:00:00 AM# Then
							drDP("Prichod") = HMTime.FormatHHMM(mPovodnyIN)
						ElseIf Nastavenia.CasInLenOdprac = "1" Then
							'overim ci je dana zmluva, ze prichod sa odpocitava len ak je v nej
							'aj odpracovana doba a nie len v pripade pauzy aj sukromne
							If lPrerus1.PrichodAN Or lPrerus1.PracDoba = "1" Or lPrerus1.PracDoba = "2" Or lPrerus1.PracDoba = "2" Then
								drDP("Prichod") = HMTime.FormatHHMM(Vstup1.VstupCas)
							End If
						Else
							drDP("Prichod") = HMTime.FormatHHMM(Vstup1.VstupCas)
						End If
						' Grades the arrival against the schedule. "1" means on time or early, "2"
						' means late, and a row already graded "4" is left alone.
						Select Case sDoba.TypDoba
							Case "P", "R", "K"
								Dim moznyPrich As Boolean = True

								' For types R and K, a zero CasPritOd means there is no fixed
								' start, so nothing is graded. For type P, a set CasMoznyOd
								' replaces CasPritOd.
								If sDoba.TypDoba = "R" Or sDoba.TypDoba = "K" Then
									If sDoba.CasPritOd = #12:00:00 AM# Then
										moznyPrich = False
									Else
										sCasOd = sDoba.CasPritOd
									End If
								ElseIf sDoba.TypDoba = "P" Then
									sCasOd = sDoba.CasPritOd
									If Not sDoba.CasMoznyOd = #12:00:00 AM# Then
										sCasOd = sDoba.CasMoznyOd
									End If
								End If
								' Grading happens only when PrvyDenNocnej is True.
								If moznyPrich And Not PrvyDenNocnej Then
									moznyPrich = False
								End If
								If moznyPrich Then
									If drDP("GrVyhodnotPri") & "" <> "4" Then
										' Example: with arrival "07:55" and sCasOd 08:00, 28500 s
										' ≤ 28800 s gives "1". With arrival "08:05", the result is
										' "2".
										If HMTime.StringToSek(drDP("Prichod") & "") <= HMTime.TimeToSek(sCasOd, False) Then
											drDP("GrVyhodnotPri") = "1"
										Else
											drDP("GrVyhodnotPri") = "2"
										End If
									End If
								End If
							Case "V", "N"
							Case Else
						End Select
					End If

					' The flag survives only if the first code's text occurs in PDPocasDna. InStr
					' matches substrings, so one code contained in another also matches.
					If SprPripadneAkoPoldennePocasDna Then
						If Nastavenia.PDPocasDna <> "" Then
							If InStr(GlobalLibX.Nastavenia.PDPocasDna, lPrerus1.KodPrerus) > 0 Then
								SprPripadneAkoPoldennePocasDna = True
							Else
								SprPripadneAkoPoldennePocasDna = False
							End If
						Else
							SprPripadneAkoPoldennePocasDna = False
						End If
					End If

					' The ElseIf chain below is ordered. The first pair of kinds that matches
					' decides, so reordering branches changes results for codes that satisfy more
					' than one predicate.
					If JePrichod(lPrerus1) And JeOdchod(lPrerus2) Then
						sCasInt1 = Vstup1.VstupCas
						sCasInt2 = Vstup2.VstupCas
						SNimacVystup = Vstup2.Snimac
						ChybaStr = "0"
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
						VystupPrerus = lPrerus2
					ElseIf JeOdchod(lPrerus1) And JePrichod(lPrerus2) Then
						' A departure followed by an arrival is booked only when KombOtInPar is
						' "1". KombOtInInt gives the gap limit in seconds, and the default -1
						' means any gap counts as worked.
						If GlobalLibX.Nastavenia.KombOtInPar = "1" Then
							Dim Interval As String = -1
							If IsNumeric(GlobalLibX.Nastavenia.KombOtInInt) Then
								Interval = CInt(GlobalLibX.Nastavenia.KombOtInInt)
							End If
							' Example: with a limit of 900, a gap of 600 s is worked time. A gap
							' of 1200 s becomes the schedule's mandatory pause, or "-1" when the
							' schedule has no pause code.
							If HMTime.TimeToSek(Vstup2.VstupCas, False) - HMTime.TimeToSek(Vstup1.VstupCas, False) < Interval Or Interval = -1 Then
								sCasInt1 = Vstup1.VstupCas
								sCasInt2 = Vstup2.VstupCas
								SNimacVystup = Vstup2.Snimac
								ChybaStr = "0"
								PredposPrer = lPrerus1
								PoslPrer = lPrerus2
								VystupPrerus = mPrerOdchod
								RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
							Else
								If Not sDoba Is Nothing Then
									If Not sDoba.PauzaPrerus = "" Then
										Dim PrerPauz As Prerusenie
										If VratPrerusenie(sDoba.PauzaPrerus, PrerPauz, drDP) Then
											sCasInt1 = Vstup1.VstupCas
											sCasInt2 = Vstup2.VstupCas
											SNimacVystup = Vstup2.Snimac
											ChybaStr = "0"
											PredposPrer = lPrerus1
											PoslPrer = lPrerus2
											VystupPrerus = PrerPauz
											RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako povinná prestávka")
										End If
									Else
										ChybaStr = "-1"
										PredposPrer = lPrerus1
										PoslPrer = lPrerus2
										VystupPrerus = Nothing
										SNimacVystup = ""
									End If
								End If
							End If
						Else
							ChybaStr = "-1"
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
							VystupPrerus = Nothing
							SNimacVystup = ""
						End If
					ElseIf JePrichod(lPrerus1) And JePrerusOdchod(lPrerus2) Then

						' An arrival followed by an interruption departure books worked time, and
						' the interruption itself starts with the next pair.
						sCasInt1 = Vstup1.VstupCas
						sCasInt2 = Vstup2.VstupCas
						SNimacVystup = Vstup2.Snimac
						ChybaStr = "0"
						VystupPrerus = mPrerOdchod
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
						' Half-day handling is kept only when the interruption code is listed in
						' PDInOut.
						If SprPripadneAkoPoldenne Then
							If Not GlobalLibX.Nastavenia.PDInOut = "" Then
								If InStr(GlobalLibX.Nastavenia.PDInOut, lPrerus2.KodPrerus) > 0 Then
									SprPripadneAkoPoldenne = True
								Else
									SprPripadneAkoPoldenne = False
								End If
							Else
								SprPripadneAkoPoldenne = False
							End If
						End If
					ElseIf JePrerusOdchod(lPrerus1) And JePrichod(lPrerus2) Then
						' The gap rule applies only to interruption codes listed in
						' KombOtInParPrer whose PracDoba is "0". An interruption that already
						' counts as worked stops the search and is booked as itself.
						Dim VyhodnotitPrer As Boolean = False
						Dim Interval As String = -1
						If GlobalLibX.Nastavenia.KombOtInPar = "1" Then
							If IsNumeric(GlobalLibX.Nastavenia.KombOtInInt) Then
								Interval = CInt(GlobalLibX.Nastavenia.KombOtInInt)
							End If
							If GlobalLibX.Nastavenia.KombOtInParPrer <> "" Then
								Dim arrayOdprac() As String = Split(GlobalLibX.Nastavenia.KombOtInParPrer, ",")

								For Each Odprac As String In arrayOdprac
									If Trim(Odprac) = lPrerus1.KodPrerus Then
										If lPrerus1.PracDoba <> "0" Then
											Exit For
										Else
											VyhodnotitPrer = True
											Exit For
										End If
									End If
								Next
							End If
						End If
						If VyhodnotitPrer Then
							If HMTime.TimeToSek(Vstup2.VstupCas, False) - HMTime.TimeToSek(Vstup1.VstupCas, False) < Interval Or Interval = -1 Then
								sCasInt1 = Vstup1.VstupCas
								sCasInt2 = Vstup2.VstupCas
								SNimacVystup = Vstup2.Snimac
								ChybaStr = "0"
								PredposPrer = lPrerus1
								PoslPrer = lPrerus2
								VystupPrerus = mPrerOdchod
								RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
							Else
								If Not sDoba Is Nothing Then
									If Not sDoba.PauzaPrerus = "" Then
										Dim PrerPauz As Prerusenie
										If VratPrerusenie(sDoba.PauzaPrerus, PrerPauz, drDP) Then
											sCasInt1 = Vstup1.VstupCas
											sCasInt2 = Vstup2.VstupCas
											SNimacVystup = Vstup2.Snimac
											ChybaStr = "0"
											PredposPrer = lPrerus1
											PoslPrer = lPrerus2
											VystupPrerus = PrerPauz
											RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako povinná prestávka")
										End If

									End If
								End If
							End If
						Else
							' The gap between leaving on an interruption and coming back is booked
							' as that interruption.
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							SNimacVystup = Vstup2.Snimac
							ChybaStr = "0"
							VystupPrerus = lPrerus1
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
							If SprPripadneAkoPoldenne Then
								If Not GlobalLibX.Nastavenia.PDInOut = "" Then
									If InStr(GlobalLibX.Nastavenia.PDInOut, lPrerus1.KodPrerus) > 0 Then
										SprPripadneAkoPoldenne = True
										' With PDPruzLenJadro set and a type R schedule that has a
										' core window, half-day handling requires the reference
										' time to fall inside CasPritOd..CasPritDo, both ends
										' included.
										If GlobalLibX.Nastavenia.PDPruzLenJadro = "1" Then
											If Not sDoba Is Nothing Then
												If sDoba.TypDoba = "R" Then
													If sDoba.CasPritOd > #12:00:00 AM# And sDoba.CasPritDo > #12:00:00 AM# Then

														Dim AktualCasVypocta As Date

														' At departure the time leaving (Vstup1) is checked;
														' otherwise the time returning (Vstup2) is checked.
														If SprPripadnePoldennePriOdchode Then
															AktualCasVypocta = Vstup1.VstupCas
														Else
															AktualCasVypocta = Vstup2.VstupCas
														End If

														If HMTime.TimeToSek(AktualCasVypocta, False) >= HMTime.TimeToSek(sDoba.CasPritOd, False) And HMTime.TimeToSek(AktualCasVypocta, False) <= HMTime.TimeToSek(sDoba.CasPritDo, False) Then
														Else
															SprPripadneAkoPoldenne = False
														End If

														' Outside the core window at departure, the whole
														' interval is skipped rather than booked as a normal
														' interruption.
														If SprPripadneAkoPoldenne = False Then
															If SprPripadnePoldennePriOdchode Then
																ChybaStr = "-1"
															End If
														End If

													End If
												End If
											End If
										End If
									Else
										SprPripadneAkoPoldenne = False
									End If
								Else
									SprPripadneAkoPoldenne = False
								End If
							End If
						End If
					ElseIf JePrichod(lPrerus1) And JePriplOdchod(lPrerus2) Then
						' The extra-departure code is booked for the span since arrival.
						sCasInt1 = Vstup1.VstupCas
						sCasInt2 = Vstup2.VstupCas
						SNimacVystup = Vstup2.Snimac
						ChybaStr = "0"
						VystupPrerus = lPrerus2
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
					ElseIf JePriplOdchod(lPrerus1) And JePrichod(lPrerus2) Then
						' An extra departure followed by an arrival is never booked and never
						' reported.
						ChybaStr = "-1"
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
					ElseIf JeOdchod(lPrerus1) And JePrerusOdchod(lPrerus2) Then
						' VyhOtPreChyb "0" silently skips this pair. Any other value reports error
						' "2" without a time-range description.
						If Nastavenia.VyhOtPreChyb = "0" Then
							ChybaStr = "-1"
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						Else
							ChybaStr = "2"
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					ElseIf JePrerusOdchod(lPrerus1) And JeOdchod(lPrerus2) Then
						' With the setting "0", the span is booked as the first interruption.
						' Otherwise error "2" is written with the time range.
						If Nastavenia.VyhPreOtChyb = "0" Then
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							SNimacVystup = Vstup2.Snimac
							ChybaStr = "0"
							VystupPrerus = lPrerus1
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						Else
							ChybaStr = "2"
							ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					ElseIf JePrerusOdchod(lPrerus1) And JePrerusOdchod(lPrerus2) Then
						If Nastavenia.VyhPrePreRovnChyb = "0" Then
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							SNimacVystup = Vstup2.Snimac
							ChybaStr = "0"
							VystupPrerus = lPrerus1
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						Else
							ChybaStr = "2"
							ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					ElseIf JePrerusPrichod(lPrerus1) And JeOdchod(lPrerus2) Then
						' A return from an interruption followed by a departure books the span
						' under the departure code.
						sCasInt1 = Vstup1.VstupCas
						sCasInt2 = Vstup2.VstupCas
						SNimacVystup = Vstup2.Snimac
						ChybaStr = "0"
						VystupPrerus = lPrerus2
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
					ElseIf JePrerusPrichod(lPrerus1) And JePrerusOdchod(lPrerus2) Then
						' From an interruption arrival to an interruption departure is worked
						' time.
						sCasInt1 = Vstup1.VstupCas
						sCasInt2 = Vstup2.VstupCas
						SNimacVystup = Vstup2.Snimac
						ChybaStr = "0"
						VystupPrerus = mPrerOdchod
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
					ElseIf JePrichod(lPrerus1) And JePrichod(lPrerus2) Then
						' A duplicated arrival is booked as worked time only when VyhInInChyb is
						' "0".
						If Nastavenia.VyhInInChyb = "0" Then
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							SNimacVystup = Vstup2.Snimac
							ChybaStr = "0"
							VystupPrerus = mPrerOdchod
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						Else
							ChybaStr = "2"
							ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					ElseIf JePrerusOdchod(lPrerus1) And JePrerusPrichod(lPrerus2) Then

						' The span is booked under the code named by the second entry's
						' KodPrerusOdchod, loaded from the database. Exactly one matching row is
						' required; otherwise no status is set and the pair ends as an error.
						Dim PrerVyh As New PrerusenieOp
						Dim PrerVyhZaz As New Prerusenie
						PrerVyh.Init(DBConn, False, "", "", False)
						' Single quotes are doubled so that the code can be embedded in the SQL
						' literal.
						PrerVyh.WhereString = "KodPrerus='" & Replace(lPrerus2.KodPrerusOdchod, "'", "''") & "'"
						PrerVyh.LoadData()
						If PrerVyh.cisDataTable.Rows.Count = 1 Then
							PrerVyhZaz = PrerVyh.CreateCisObj(PrerVyh.cisDataTable.Rows(0))
							If Not PrerVyhZaz Is Nothing Then
								sCasInt1 = Vstup1.VstupCas
								sCasInt2 = Vstup2.VstupCas
								SNimacVystup = Vstup2.Snimac
								ChybaStr = "0"
								VystupPrerus = PrerVyhZaz
								PredposPrer = lPrerus1
								' The generic arrival is handed back instead of the second code,
								' so the next pair sees a plain arrival.
								PoslPrer = mPrerPrichod
							End If
						End If

					ElseIf JePrerusPrichod(lPrerus1) And JePrichod(lPrerus2) Then
						' Same rule and setting as the arrival-arrival branch.
						If Nastavenia.VyhInInChyb = "0" Then
							sCasInt1 = Vstup1.VstupCas
							sCasInt2 = Vstup2.VstupCas
							SNimacVystup = Vstup2.Snimac
							ChybaStr = "0"
							VystupPrerus = mPrerOdchod
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						Else
							ChybaStr = "2"
							ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					ElseIf JeOdchod(lPrerus1) And JeOdchod(lPrerus2) Then
						' VyhOtOtChyb "0" enables the departure-departure gap rule when
						' KombOtOtPar is "1". The limit comes from KombOtInInt, the same setting
						' as the departure-arrival branch.
						If Nastavenia.VyhOtOtChyb = "0" Then
							If GlobalLibX.Nastavenia.KombOtOtPar = "1" Then
								Dim Interval As String = -1
								If IsNumeric(GlobalLibX.Nastavenia.KombOtInInt) Then
									Interval = CInt(GlobalLibX.Nastavenia.KombOtInInt)
								End If
								If HMTime.TimeToSek(Vstup2.VstupCas, False) - HMTime.TimeToSek(Vstup1.VstupCas, False) < Interval Or Interval = -1 Then
									sCasInt1 = Vstup1.VstupCas
									sCasInt2 = Vstup2.VstupCas
									SNimacVystup = Vstup2.Snimac
									ChybaStr = "0"
									PredposPrer = lPrerus1
									PoslPrer = lPrerus2
									VystupPrerus = mPrerOdchod
									RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
								Else
									If Not sDoba Is Nothing Then
										If Not sDoba.PauzaPrerus = "" Then
											Dim PrerPauz As Prerusenie
											If VratPrerusenie(sDoba.PauzaPrerus, PrerPauz, drDP) Then
												sCasInt1 = Vstup1.VstupCas
												sCasInt2 = Vstup2.VstupCas
												SNimacVystup = Vstup2.Snimac
												ChybaStr = "0"
												PredposPrer = lPrerus1
												PoslPrer = lPrerus2
												VystupPrerus = PrerPauz
												RaiseEvent OnPridajProtokol(CisZam, " Interval od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako povinná prestávka")
											End If
										Else
											ChybaStr = "-1"
											PredposPrer = lPrerus1
											PoslPrer = lPrerus2
										End If
									End If
								End If
							Else
								ChybaStr = "-1"
								PredposPrer = lPrerus1
								PoslPrer = lPrerus2
							End If
						Else
							ChybaStr = "2"
							ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
							PredposPrer = lPrerus1
							PoslPrer = lPrerus2
						End If
					Else
						' Any other pairing is an error, with the time range as its description.
						ChybaStr = "2"
						ChybaPopis = HMTime.FormatHHMM(Vstup1.VstupCas) & " - " & HMTime.FormatHHMM(Vstup2.VstupCas)
						PredposPrer = lPrerus1
						PoslPrer = lPrerus2
					End If

					'treba overit ci zamestnanec pracuje v prerusenia vobec odpracuvany cas uz som nastavil

					If zam.ZaradenieObj.NeodpracPrerAkoOdpr = "1" Then
						' For employees whose assignment has this flag, an interruption that does
						' not count as working time (PracDoba "0") is booked as worked time.
						If VystupPrerus Is Nothing Then

						ElseIf VystupPrerus.PracDoba = "0" Then
							RaiseEvent OnPridajProtokol(CisZam, " Interval prerušenia '" & VystupPrerus.KodPrerus & "' od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
							VystupPrerus = mPrerOdchod
						End If
					End If
					' With LenGenerPrest set, a scanned mandatory break (PrerusPREST) always
					' counts as worked time, because breaks are generated elsewhere.
					If zam.ZaradenieObj.LenGenerPrest = "1" Then
						If Not VystupPrerus Is Nothing Then
							If Not Nastavenia.PrerusPREST = "" Then
								If VystupPrerus.KodPrerus = Nastavenia.PrerusPREST Then
									VystupPrerus = mPrerOdchod
									RaiseEvent OnPridajProtokol(CisZam, " Interval povinnej prestávky od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
								End If
							End If
						End If
					Else
						' The comparison runs even when PrerusPREST is empty, so it can only match
						' a break code that is itself empty.
						Dim Pouzilo As Boolean
						If Not VystupPrerus Is Nothing Then
							If VystupPrerus.KodPrerus = Nastavenia.PrerusPREST Then
								Pouzilo = False
								' With PrestKratsiPar "1" and a positive PrestKratsiInt, a break
								' no longer than the limit counts as worked time.
								If GlobalLibX.Nastavenia.PrestKratsiPar = "1" Then
									Dim Interval As String = -1
									If Not Nastavenia.PrerusPREST = "" Then
										If IsNumeric(GlobalLibX.Nastavenia.PrestKratsiInt) Then
											Interval = CInt(GlobalLibX.Nastavenia.PrestKratsiInt)
											If Interval > 0 Then
												' Example: with a limit of 600 s, a break from 09:00
												' to 09:08 gives 480 s ≤ 600, so it is worked time.
												If HMTime.StringToSek(HMTime.VypocetIntervalu(sCasInt1, sCasInt2, "")) <= Interval Then
													VystupPrerus = mPrerOdchod
													Pouzilo = True
													RaiseEvent OnPridajProtokol(CisZam, " Interval povinnej prestávky od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako odpracovaná doba")
												End If
											End If
										End If
									End If
								End If

								If Not Pouzilo Then

									' A longer break can be rebooked as the private interruption,
									' but only when the schedule defines a pause.
									If GlobalLibX.Nastavenia.PrestAkoSukr = "1" Then

										If Not GlobalLibX.Nastavenia.PrerusSUKR = "" Then
											Dim SukrPrest As Prerusenie
											If Not sDoba.PauzaPrerus = "" Then
												' Rebooking happens only when the scanned break does
												' not overlap the schedule's pause window at all,
												' that is, when the overlap count is 0.
												If HMTime.VratPrienikCasov(sCasInt1, sCasInt2, sDoba.PauzaOd, sDoba.PauzaDo, dt1, dt2, dt3, dt4) = 0 Then
													If VratPrerusenie(GlobalLibX.Nastavenia.PrerusSUKR, SukrPrest) Then
														VystupPrerus = SukrPrest
														RaiseEvent OnPridajProtokol(CisZam, " Interval povinnej prestávky od " & HMTime.FormatHHMM(sCasInt1) & " do " & HMTime.FormatHHMM(sCasInt2) & " vyhodnotený ako " & SukrPrest.NazovPrerus)
													End If
												End If
											End If

										End If
									End If
								End If
							End If
						End If
					End If

				Else
					' Two entries on a day without a work schedule are always error "9".
					ChybaStr = "9"
				End If
			End If
		End If
		' "-1" skips both the error columns and the booking.
		If Not ChybaStr = "-1" Then
			' Only a row that is still error-free takes the new status, so the first error
			' recorded for the day is kept.
			If drDP("Chyba") & "" = "0" Then
				drDP("Chyba") = ChybaStr
				drDP("ChybaPopis") = ChybaPopis
			End If
			If Not ChybaStr = "0" Then
				Return False
			ElseIf Vstup1 Is Nothing OrElse Vstup2 Is Nothing OrElse Not (Vstup1.VstupDat = Vstup2.VstupDat And Vstup1.VstupCas = Vstup2.VstupCas) Then
				Dim VysledokSpracovania As Boolean = SpracujPrerusenie1x(zam, sCasInt1, sCasInt2, VystupPrerus, sKalendar, sDoba, Datum, drDP, DoplnenieCasuOdchodu, SpracNadcas, JeCD, SprPripadneAkoPoldenne, SprPripadneAkoPoldennePocasDna, PrvyDenNocnej, SNimacVystup)
				' After a full-day booking, the row is marked as graded "6", its arrival column
				' shows the interruption abbreviation, and the day is counted once through
				' SpracujCDakoDni.
				If JeCD Then
					drDP("GrVyhodnotPri") = "6"
					drDP("Prichod") = VystupPrerus.SkratkaPrerus
					SpracujCDakoDni(CisZam, drDP, VystupPrerus.KodPrerus, 1, Datum, GlobalLibX.CeleMenoZam(zam))
					' For full-day codes listed in PrestPriCD, the schedule's pause length is
					' written into the day-row column named after the pause interruption code.
					If Not Nastavenia.PrestPriCD = "" Then
						Dim arrPrestPriCD() As String = Split(Nastavenia.PrestPriCD, ",")
						For PomPosCD As Integer = 0 To arrPrestPriCD.Length - 1
							If arrPrestPriCD(PomPosCD) = VystupPrerus.KodPrerus Then
								If Not sDoba Is Nothing AndAlso Not sDoba.PauzaPrerus = "" Then
									drDP.Item(sDoba.PauzaPrerus) = HMTime.FormatHHMM2(sDoba.PauzaDlzka)
								End If
							End If
						Next
					End If
				End If
				' A half-day booking sets the departure to the interval start.
				If SprPripadneAkoPoldenne Then
					drDP("Odchod") = HMTime.FormatHHMM(sCasInt1)
				End If
				Return VysledokSpracovania
			End If
		End If
	End Function
#End Region

End Class
