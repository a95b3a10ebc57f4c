' Works out a fictitious end of a flexible working day that closes with an interruption, as three
' alternative methods. SpracujUkoncenieKlzavaPP2 derives the missing time from the day's fund,
' SpracujUkoncenieKlzavaPP3 from a per-employee duration in mTablePrerusKon, and
' SpracujUkoncenieKlzavaPP from the first arrival plus the daily fund. Each builds a new closing
' sVstupD tagged with mPrerPrichod's code, passes it with sVstupP to SpracujInterval and sets
' GrVyhodnotOdch to "4". The Je* predicates classify a Prerusenie by PrichodAN, TypPrerus and
' CelodenneAN.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Linq
Imports System.Windows.Forms
Imports CalriTro.HMTime
Imports CalriTro.CGlobalLibrary


Partial Public Class DochZam

    ''' <summary>
    ''' True only for a departure (PrichodAN false) of TypPrerus "0"; Nothing gives False.
    ''' </summary>
    Private Function JeOdchod(ByVal Prer As Prerusenie) As Boolean
		If (Prer IsNot Nothing) Then
			If Not Prer.PrichodAN And Prer.TypPrerus = "0" Then
				JeOdchod = True
			Else
				JeOdchod = False
			End If
		Else
			JeOdchod = False
		End If
    End Function

    ''' <summary>
    ''' True for a departure of TypPrerus "1" that also has CelodenneAN set; Nothing gives False.
    ''' </summary>
    Public Function JePrerusCelodenne(ByVal Prer As Prerusenie) As Boolean
        If (Prer IsNot Nothing) Then
            If Not Prer.PrichodAN And Prer.TypPrerus = "1" And Prer.CelodenneAN Then
                JePrerusCelodenne = True
            Else
                JePrerusCelodenne = False
            End If
        Else
            JePrerusCelodenne = False
        End If
    End Function

	''' <summary>
	''' Unlike the departure and arrival checks, PrichodAN is not tested, so both directions of a
	''' non-full-day TypPrerus "1" entry qualify.
	''' </summary>
	Private Function JePrerusNecelodenne(ByVal Prer As Prerusenie) As Boolean
		If (Prer IsNot Nothing) Then
			If Prer.TypPrerus = "1" And Not Prer.CelodenneAN Then
				JePrerusNecelodenne = True
			Else
				JePrerusNecelodenne = False
			End If
		Else
			JePrerusNecelodenne = False
		End If
    End Function


	''' <summary>
	''' Departure (PrichodAN false) of TypPrerus "1", whether full-day or not.
	''' </summary>
	Private Function JePrerusOdchod(ByVal Prer As Prerusenie) As Boolean
		If (Prer IsNot Nothing) Then
			If Not Prer.PrichodAN And Prer.TypPrerus = "1" Then
				JePrerusOdchod = True
			Else
				JePrerusOdchod = False
			End If
		Else
			JePrerusOdchod = False
		End If
    End Function

	''' <summary>
	''' Arrival (PrichodAN true) of TypPrerus "1"; the counterpart of JePrerusOdchod.
	''' </summary>
	Private Function JePrerusPrichod(ByVal Prer As Prerusenie) As Boolean
		If (Prer IsNot Nothing) Then
			If Prer.PrichodAN And Prer.TypPrerus = "1" Then
				JePrerusPrichod = True
			Else
				JePrerusPrichod = False
			End If
		Else
			JePrerusPrichod = False
		End If
    End Function

	''' <summary>
	''' Departure of TypPrerus "2"; Prer is read without a Nothing test, so it must not be Nothing
	''' here.
	''' </summary>
	Private Function JePriplOdchod(ByVal Prer As Prerusenie) As Boolean
		If Not Prer.PrichodAN And Prer.TypPrerus = "2" Then
			JePriplOdchod = True
		Else
			JePriplOdchod = False
		End If
    End Function


    ''' <summary>
    ''' Arrival of TypPrerus "0"; Nothing gives False.
    ''' </summary>
    Private Function JePrichod(ByVal Prer As Prerusenie) As Boolean
        If (Prer IsNot Nothing) Then
            If Prer.PrichodAN And Prer.TypPrerus = "0" Then
                JePrichod = True
            Else
                JePrichod = False
            End If
        Else
            JePrichod = False
        End If
	End Function


	''' <summary>
	''' Fills the day's fund: the end time is sVstupP.VstupCas plus whatever the worked time,
	''' interruption departures and any untaken pause leave unfilled. When nothing is left, an
	''' optional constant PrerusPruzDF2min is used instead.
	''' </summary>
	Private Sub SpracujUkoncenieKlzavaPP2(ByRef zam As Zamestnanec, ByVal Datum As Date, ByVal drDP As DataRow, ByVal drSD As DataRow, ByRef sVstupP As Vstup, ByRef sVstupD As Vstup, ByVal sDoba As Doba, ByRef PoslednePrerusenie As Prerusenie, ByRef PredposPrerusenie As Prerusenie, ByVal sKalendar As Kalendar, ByVal SpracNadcas As Boolean)
		Dim PrichodS As Integer = StringToSek(drDP(KodStlpcaOdprac) & "")
        Dim indstlp As Integer = mIndexColPrerusDennyPrehlad
        Dim sumZaklPrer As Integer, sumSvatky As Integer, sumPN As Integer, sumOstatnePN As Integer, j As Integer
        Dim sPrerusenie As Prerusenie
        Dim strCas As String
		' Scans only the interruption columns, from mIndexColPrerusDennyPrehlad onward; empty
		' cells and codes VratPrerusenie cannot resolve are skipped.
		For j = indstlp To mTabDennyPrehladColsCount - 1
			If (drDP(TableDennyPrehlad.Columns(j).ColumnName) & "" <> "") Then
				sPrerusenie = New Prerusenie
				If Not VratPrerusenie(TableDennyPrehlad.Columns(j).ColumnName, sPrerusenie) Then Continue For
				If JePrerusOdchod(sPrerusenie) Then
					strCas = HMTime.VratCasBezKorekcie(drDP(sPrerusenie.KodPrerus) & "")
					If strCas <> "" Then
						' PracDoba "1" and "2" count as basic interruption time, "3" and "4" go to
						' their own sums, and any other code adds nothing.
						If sPrerusenie.PracDoba = "1" Or sPrerusenie.PracDoba = "2" Then
							sumZaklPrer += StringToSek(strCas)
						ElseIf sPrerusenie.PracDoba = "3" Then
							sumSvatky = sumSvatky + StringToSek(strCas)
						ElseIf sPrerusenie.PracDoba = "4" Then
							sumPN = sumPN + StringToSek(strCas)
						End If
					End If
				End If
			End If
		Next
        Dim fond As Integer = StringToSek(drDP("Fond") & "")
		If fond > 0 Then
			Dim iCasNepracuj As Integer = 0
            ' Example: fund 8:00 (28800), worked 6:00 (21600), basic interruptions 1:00 (3600)
            ' give 3600 seconds still missing.
            iCasNepracuj = fond - (PrichodS + sumZaklPrer + sumSvatky + sumPN)
			Dim dalejVyhodnot As Boolean = True
			' With a pause threshold set, the pause is only topped up once the counted time
			' reaches it. Holiday time counts only when PauzaPoAjNahr is "1", and the missing time
			' counts only when the last interruption is PracDoba "1" or "2".
			If IsTimeValue(Nastavenia.PauzaPoOdpracovani) Then
				Dim sumPNPoPrac As Integer = 0
				If Nastavenia.PauzaPoAjNahr = "1" Then
					sumPNPoPrac = sumSvatky
				End If
                Dim iCasPrerusPoPrac As Integer = 0
                If VratPrerusenie(PoslednePrerusenie.KodPrerus, sPrerusenie) Then
                    If sPrerusenie.PracDoba = "1" Or sPrerusenie.PracDoba = "2" Then
                        iCasPrerusPoPrac = iCasNepracuj
                    End If
                End If
                If PrichodS + sumZaklPrer + sumPNPoPrac + iCasPrerusPoPrac < TimeToSek(Nastavenia.PauzaPoOdpracovani, False) Then
                    dalejVyhodnot = False
                End If
            End If
            ' Adds the part of the required pause not yet covered by TrvaniePauzaCezInterval rows.
            ' In the example above, a 30-minute pause with 10 minutes taken adds 1200, giving 4800
            ' (1:20).
            If dalejVyhodnot AndAlso TimeToSek(sDoba.PauzaDlzka, False) > 0 Then
                Dim dr As DataRow
                For i As Integer = 0 To mTablePauzyDen.Rows.Count - 1
                    dr = mTablePauzyDen.Rows(i)
                    sumOstatnePN += StringToSek(dr("TrvaniePauzaCezInterval") & "")
				Next
				If sumOstatnePN < TimeToSek(sDoba.PauzaDlzka, False) Then
					iCasNepracuj += TimeToSek(sDoba.PauzaDlzka, False) - sumOstatnePN
				End If
			End If
			' A zero or negative result means the fund is already met, so only the
			' constant-minutes fallback can produce an end.
			If iCasNepracuj > 0 Then
				RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PoslednePrerusenie.KodPrerus, False) & "' :" & FormatHHMM(SekToString(iCasNepracuj)) & " - koniec pracovnej doby sa vyhodnocuje tak, aby bol naplnený denný fond.")
                ' Records the last interruption's code and PracDoba, separated by "|", in drSD.
                drSD("PosledneFiktPrerus") = PoslednePrerusenie.KodPrerus & "|" & PoslednePrerusenie.PracDoba
                sVstupD = Nothing
                sVstupD = New Vstup
                sVstupD.Prerusenie = mPrerPrichod.KodPrerus
                sVstupD.VstupDat = Datum
                ' Continuing the example, a start of 13:00 plus 4800 seconds gives an end of
                ' 14:20.
                sVstupD.VstupCas = SekToDate(TimeToSek(sVstupP.VstupCas, False) + iCasNepracuj)
                ' SpracujInterval runs only when the start date is not after Datum, which is used
                ' as the end date.
                If sVstupP.VstupDat <= sVstupD.VstupDat Then
                    SpracujInterval(Datum, zam, sVstupP, sVstupD, PoslednePrerusenie, PredposPrerusenie, sKalendar, sDoba, drDP, False, SpracNadcas, True, False, False, True)
                    drDP("GrVyhodnotOdch") = "4"
                    Exit Sub
                End If
			Else
                ' An empty setting means no fallback, and nothing is processed.
                If GlobalLibX.Nastavenia.PrerusPruzDF2min <> "" Then
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PoslednePrerusenie.KodPrerus, False) & "' : konštantne " & GlobalLibX.Nastavenia.PrerusPruzDF2min & " minút.")
                    sVstupD = Nothing
                    sVstupD = New Vstup
                    sVstupD.Prerusenie = mPrerPrichod.KodPrerus
                    sVstupD.VstupDat = Datum
                    sVstupD.VstupCas = SekToDate(TimeToSek(sVstupP.VstupCas, False) + MinutyToSek(GlobalLibX.Nastavenia.PrerusPruzDF2min))
                    If sVstupP.VstupDat <= sVstupD.VstupDat Then
                        SpracujInterval(Datum, zam, sVstupP, sVstupD, PoslednePrerusenie, PredposPrerusenie, sKalendar, sDoba, drDP, False, SpracNadcas, True, False, False, True)
                        drDP("GrVyhodnotOdch") = "4"
                    End If
                End If
            End If
        End If
    End Sub

	''' <summary>
	''' Uses a fixed duration configured for this employee and last interruption. It acts only when
	''' exactly one row matches and its TrvanieMinuty converts to more than zero seconds; otherwise
	''' the day is left as is.
	''' </summary>
	Private Sub SpracujUkoncenieKlzavaPP3(ByVal zam As Zamestnanec, ByVal Datum As Date, ByVal drDP As DataRow, ByRef sVstupP As Vstup, ByRef sVstupD As Vstup, ByVal sDoba As Doba, ByRef PoslednePrerusenie As Prerusenie, ByRef PredposPrerusenie As Prerusenie, ByVal sKalendar As Kalendar, ByVal SpracNadcas As Boolean)
		Dim drColl As DataRow()
        drColl = mTablePrerusKon.Select("OsCislo='" & zam.OsCislo & "' AND KodPrerus='" & PoslednePrerusenie.KodPrerus & "'")
		If drColl.Length = 1 Then
			Dim ems As Integer = MinutyToSek(drColl(0)("TrvanieMinuty") & "")
			If ems > 0 Then
				RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PoslednePrerusenie.KodPrerus, False) & "' :" & FormatHHMM(SekToString(ems)) & " - koniec pracovnej doby sa vyhodnocuje podľa trvania nastavenom pri zamestnancovi.")
				sVstupD = Nothing
				sVstupD = New Vstup
				sVstupD.Prerusenie = mPrerPrichod.KodPrerus
				sVstupD.VstupDat = Datum
				' End is the start time plus the configured minutes, e.g. 12:00 plus 45 minutes
				' gives 12:45.
				sVstupD.VstupCas = SekToDate(TimeToSek(sVstupP.VstupCas, False) + ems)
                If sVstupP.VstupDat <= sVstupD.VstupDat Then
                    SpracujInterval(Datum, zam, sVstupP, sVstupD, PoslednePrerusenie, PredposPrerusenie, sKalendar, sDoba, drDP, False, SpracNadcas, True, False, False, True)
                    drDP("GrVyhodnotOdch") = "4"
                End If
			End If
		End If
	End Sub


	''' <summary>
	''' Sets the end at an absolute time: the first arrival, raised to CasMoznyOd if earlier, plus
	''' DennyFond and a pause allowance. Nothing happens when PrichodS is empty.
	''' </summary>
	Private Sub SpracujUkoncenieKlzavaPP(ByRef zam As Zamestnanec, ByVal Datum As Date, ByVal drDP As DataRow, ByRef sVstupP As Vstup, ByRef sVstupD As Vstup, ByVal sDoba As Doba, ByRef PoslednePrerusenie As Prerusenie, ByRef PredposPrerusenie As Prerusenie, ByVal sKalendar As Kalendar, ByVal SpracNadcas As Boolean)
        Dim sekKonecKP As Integer, koniec As Date
        If drDP("PrichodS") & "" <> "" Then
            sekKonecKP = StringToSek(drDP("PrichodS") & "")
            ' Example: an arrival at 5:30 with CasMoznyOd 6:00 counts from 6:00 (21600); adding a
            ' fund of 7:30 gives 48600 (13:30).
            If sekKonecKP < TimeToSek(sDoba.CasMoznyOd, False) Then
                sekKonecKP = TimeToSek(sDoba.CasMoznyOd, False)
            End If
            sekKonecKP += StringToSek(sDoba.DennyFond)
            Dim strTrvanOdpracPostPrerus, strZaklOdprPostPrerus As String, sPrerusenie As Prerusenie, sekUpravaKP As Integer, i As Integer, sDrDP As DataRow
            strTrvanOdpracPostPrerus = ""
            If TimeToSek(sDoba.PauzaDlzka, False) > 0 Then
                'vratim cas ktory som odpracoval cez pauzu
                strZaklOdprPostPrerus = ""
                ' With PauzaAjIneOdprPr "0", time worked through the pause is summed over
                ' mTablePauzyDen and capped at the pause length. With "1",
                ' strTrvanOdpracPostPrerus stays empty.
                If Nastavenia.PauzaAjIneOdprPr = "0" Then
                    For i = 0 To mTablePauzyDen.Rows.Count - 1
                        sDrDP = mTablePauzyDen.Rows(i)
                        strZaklOdprPostPrerus = TimeAdd(strZaklOdprPostPrerus, sDrDP("OdpracovaneCezPauzu") & "")
                    Next
                    If StringToSek(strZaklOdprPostPrerus) > TimeToSek(sDoba.PauzaDlzka, False) Then
                        strTrvanOdpracPostPrerus = sDoba.PauzaDlzka
                    Else
                        strTrvanOdpracPostPrerus = strZaklOdprPostPrerus
                    End If
                End If
                sPrerusenie = New Prerusenie
                If VratPrerusenie(sDoba.PauzaPrerus, sPrerusenie) Then
                    ' After a basic interruption (PracDoba "1" or "2") with setting "1", the full
                    ' pause is added only if the pause interruption itself has PracDoba "0". Every
                    ' other case adds the capped worked-through-pause time. In the 6:00 example, a
                    ' 30-minute pause added this way moves 13:30 to 14:00.
                    If PoslednePrerusenie.PracDoba = "1" Or PoslednePrerusenie.PracDoba = "2" Then
                        If Nastavenia.PauzaAjIneOdprPr = "1" Then
                            If sPrerusenie.PracDoba = "0" Then
                                sekKonecKP += StringToSek(sDoba.PauzaDlzka)
                            End If
                        Else
                            sekKonecKP += StringToSek(strTrvanOdpracPostPrerus)
                        End If
                    Else
                        sekKonecKP += StringToSek(strTrvanOdpracPostPrerus)
                    End If
                End If
            End If

            ' Past 86400 seconds (24:00) a night shift is left unprocessed. Otherwise the end is
            ' capped at midnight, passed with VstupCas set to Nothing and with True as the tenth
            ' SpracujInterval argument. Exactly 86400 falls to the normal branch.
            If sekKonecKP > 86400 Then
                If sDoba.NocnaAN Then
                Else
                    sekKonecKP = 86400
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PoslednePrerusenie.KodPrerus, False) & "' do 00:00 - koniec kĺzavej pracovnej doby sa vyhodnocuje podľa prvého príchodu na pracovisko, doba nie je nočná")
                    sVstupD = Nothing
                    sVstupD = New Vstup
                    sVstupD.Prerusenie = mPrerPrichod.KodPrerus
                    sVstupD.VstupDat = Datum
                    sVstupD.VstupCas = Nothing
                    SpracujInterval(Datum, zam, sVstupP, sVstupD, PoslednePrerusenie, PredposPrerusenie, sKalendar, sDoba, drDP, True, SpracNadcas, True, False, False, True)
                    drDP("GrVyhodnotOdch") = "4"
                    Exit Sub
                End If
            Else
                koniec = SekToDate(sekKonecKP)
                ' An end that is not later than the interruption's start time produces no
                ' interval.
                If TimeToSek(koniec, False) > TimeToSek(sVstupP.VstupCas, False) Then
                    RaiseEvent OnPridajProtokol(zam.OsCislo, " Trvanie prerušenia '" & VratSkratkuPrerusenia(PoslednePrerusenie.KodPrerus, False) & "' do " & FormatHHMM(koniec) & " - koniec pracovnej doby sa vyhodnocuje podľa prvého príchodu na pracovisko")
                    sVstupD = Nothing
                    sVstupD = New Vstup
                    sVstupD.Prerusenie = mPrerPrichod.KodPrerus
                    sVstupD.VstupDat = Datum
                    sVstupD.VstupCas = koniec
                    If sVstupP.VstupDat <= sVstupD.VstupDat Then
                        SpracujInterval(Datum, zam, sVstupP, sVstupD, PoslednePrerusenie, PredposPrerusenie, sKalendar, sDoba, drDP, False, SpracNadcas, True, False, False, True)
                        drDP("GrVyhodnotOdch") = "4"
                    End If
                End If
            End If
        End If
    End Sub


End Class
