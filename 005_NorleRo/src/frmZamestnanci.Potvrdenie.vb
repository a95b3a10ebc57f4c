' Validates the employee edit form, builds a Zamestnanec from its controls and saves it with its
' dependent rows when the browse control confirms a record. Field checks and duplicate checks on
' personal number, card and login run first, before any database write. The writes then run after
' a transaction savepoint: the employee, its access-system type, calendars, plans, group or
' organisation rights, lists and interruption records. The shared chyba flag skips later stages
' once one fails and ends in a rollback to the savepoint; otherwise the transaction is committed.
' Option Compare Text makes every string =, <> and the checks below case-insensitive.
Option Compare Text

Imports CalriTro.CBaseLibrary
Imports CalriTro
Imports CalriTro.CGlobalLibrary

Partial Public Class frmZamestnanci
	Inherits Form

	' ********************** Udalosti Form  ************************************

#Region "netBrowseDetail1_OnPotvrdit"

	''' <summary>
	''' Any early exit sets the ByRef pokracuj to False so the browse control refuses the confirm;
	''' on full success it keeps the value passed in. The novyzaznam parameter chooses insert or
	''' update, while netBrowseDetail1.NovyZaznam gates the duplicate, calendar, plan and rights
	''' checks.
	''' </summary>
	Private Sub netBrowseDetail1_OnPotvrdit(ByVal novyzaznam As Boolean, ByRef pokracuj As Boolean) _
	Handles netBrowseDetail1.OnPotvrdit

		' Field validation runs first, so no lookup or write happens for an incomplete form.
		If Not KontrolaPoloziek() Then
			pokracuj = False
			Exit Sub
		End If

		' The signed-in employee's own record may not be saved with an empty login; this refuses
		' it with message 343.
		If eOsCislo.tbText = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo AndAlso eLogin.tbText = "" Then
			CMsgText.MessageWDS("343", "", "", "")
			pokracuj = False
			Exit Sub
		End If

		' A user with rights "6" while PrPVedeEvidZam is "1" may not save a record with the
		' administrator option chosen. The next check applies the same rule to rights "5" with the
		' BO setting.
		If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "6" And GlobalLib.Nastavenia.PrPVedeEvidZam = "1" AndAlso opSpravca.Checked Then
			CMsgText.MessageWDS("350", "", "", "")  ' Pre pristupove prava Spravca nie je povolene vytvorit zamestnanca
			pokracuj = False
			Exit Sub
		End If

		If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "5" And GlobalLib.Nastavenia.PrPVedeEvidZamBO = "1" AndAlso opSpravca.Checked Then
			CMsgText.MessageWDS("350", "", "", "")  ' Pre pristupove prava Spravca nie je povolene vytvorit zamestnanca
			pokracuj = False
			Exit Sub
		End If


		Dim cisobj As Zamestnanec
		Dim chyba As Boolean
		Dim tex1, tex2, tex3, tex4 As String
		Dim zarad As ZamestanecZaradenieOp
		Dim typPS As Integer = 0
		Dim prava As String
		Dim existZam As Zamestnanec

		Try
			Dim osobneCislo As String
			' For a new record an empty personal number goes to the card and login checks; when
			' editing, the number typed in the form goes instead.
			If netBrowseDetail1.NovyZaznam Then
				osobneCislo = ""
			Else
				osobneCislo = eOsCislo.tbText
			End If

			' Kontrola ci existuje OS cislo
			If netBrowseDetail1.NovyZaznam AndAlso mCisM.KontrolaOsCisla(eOsCislo.tbText, existZam) Then
				tabUdaje.SelectedTab = tabZU
				If existZam IsNot Nothing Then
					Dim dodat As String = ""
					' The exit date appears only if it is later than Date.MinValue, which the code
					' treats as "no date"; otherwise that line of the message stays blank.
					If existZam.DatVystup > Date.MinValue Then dodat = existZam.DatVystup.ToShortDateString
					tex1 = "" & vbCrLf & vbCrLf & "Meno a Priezvisko: " & existZam.Meno & " " _
						   & existZam.Priezvisko & vbCrLf & "Dátum nástupu: " & existZam.DatNastup _
						   & vbCrLf & "Dátum výstupu: " & dodat _
						   & vbCrLf & "Organizačný útvar: " & existZam.KodOrg _
						   & vbCrLf & "Skupina: " & existZam.KodSkup

				End If
				CMsgText.MessageWDS("246", tex1, "", "")  ' Zamestnanec je uz v zozname
				chyba = True
				pokracuj = False
				Exit Sub
			End If

			' The card number is trimmed, and a blank card skips the lookup, so several employees
			' may have no card.
			If Trim(eCisloKartyZam.tbText) <> "" AndAlso mCisM.KontrolaCislaKarty(osobneCislo, Trim(eCisloKartyZam.tbText), existZam) Then
				tabUdaje.SelectedTab = tabPU
				If existZam IsNot Nothing Then
					tex1 = existZam.OsCislo & " - " & existZam.Meno & " " & existZam.Priezvisko
				End If
				CMsgText.MessageWDS("106", tex1, "", "")  ' Operacia bola prerusena
				chyba = True
				pokracuj = False
				Exit Sub
			End If

			' The login is checked the same way as the card: trimmed, skipped when blank, with the
			' conflicting employee shown in message 269.
			If Trim(eLogin.tbText) <> "" AndAlso mCisM.KontrolaLoginu(osobneCislo, Trim(eLogin.tbText), existZam) Then
				tabUdaje.SelectedTab = tabPU
				If existZam IsNot Nothing Then
					tex1 = existZam.OsCislo & " - " & existZam.Meno & " " & existZam.Priezvisko
				End If
				CMsgText.MessageWDS("269", tex1, "", "")  ' Uz existuje zamestnanec s tymto menom
				chyba = True
				pokracuj = False
				Exit Sub
			End If

		Catch dso As CDSException
			dso.InfoText = lblOC.Text & ": " & eOsCislo.tbText
			CGlobalFrm.MessageException(dso)
			chyba = True
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblOC.Text & ": " & eOsCislo.tbText})
			chyba = True
		End Try

		If chyba Then
			pokracuj = False
			Exit Sub
		End If

		' If an exit date is set and already past while a card is still assigned, the user must
		' confirm with message 196. For example, exit yesterday with card "123" prompts, but an
		' empty card does not.
		If eDatVystup.DateValue <> Date.MinValue Then
			If Today > eDatVystup.DateValue And eCisloKartyZam.tbText <> "" Then
				If CMsgText.MessageWDS("196", "", "", "") = MsgBoxResult.No Then  ' Zamestnanec je vystupeny - stal sa neaktivny. Pokracovat v ulozeni?
					pokracuj = False
					Exit Sub
				End If
			End If
		End If

		' From here the object is filled only from the controls; nothing is written until the
		' savepoint below exists.
		Cursor.Current = Cursors.WaitCursor
		cisobj = New Zamestnanec
		cisobj.OsCislo = eOsCislo.tbText
		' The DB_Zam2, DB_Zam3 and DB_Zam4 settings decide whether the optional second number,
		' second card and address are copied at all.
		If GlobalLib.Nastavenia.DB_Zam2 Then
			cisobj.OsCislo2 = eOsCislo2.tbText
		End If
		If GlobalLib.Nastavenia.DB_Zam3 Then
			cisobj.CisloKarty2 = eCisloKarty2.tbText
		End If
		If GlobalLib.Nastavenia.DB_Zam4 Then
			cisobj.Adresa = eAdresa.tbText
		End If
		cisobj.AktivnyAN = chkAktivnyAN.cbChecked
		cisobj.Titul_p = eTitul_P.tbText
		cisobj.Priezvisko = ePriezvisko.tbText
		cisobj.Meno = eMeno.tbText
		cisobj.Titul_z = eTitul_Z.tbText
		cisobj.DatNastup = eDatNastup.DateValue
		cisobj.DatVystup = eDatVystup.DateValue
		cisobj.KodOrg = eKodOrg.tbText

		' Aktualizacia jednotlivych castie zaradenia
		cisobj.ZaradenieObj.OmedzenieTerm = eZaradenie.tbText
		cisobj.ZaradenieObj.VyhodnotenieTerm = eVyhodnotTerm.tbText
		cisobj.ZaradenieObj.MzdForma = eMzForma.tbText
		cisobj.ZaradenieObj.NadcasExportPAM = cboNadcasExportPAM.SelectedValue
		cisobj.ZaradenieObj.Emulator = cboEmulator.SelectedValue
		cisobj.ZaradenieObj.DruhNadcas = eDruhNadcasu.tbText
		cisobj.ZaradenieObj.NahradaSviatok = eNahrSv.tbText
		' PSprava is empty unless DB_PristSystem is on; then it has three characters: data right,
		' settings right, predefined-only. For example, data checked, settings checked and
		' predefined unchecked give "11-"; with settings unchecked the last two are "--".
		prava = ""
		If GlobalLib.Nastavenia.DB_PristSystem Then
			If chkPSudaje.cbChecked = True Then
				prava = "1"
			Else
				prava = "-"
			End If
			If chkPSnastav.cbChecked = True Then
				prava &= "1"
				If chkPSLenPreddef.cbChecked = True Then
					prava &= "1"
				Else
					prava &= "-"   ' Ma mat moznost pouzit viac ako jeden typ (hotel, robotnik)
				End If
			Else
				prava &= "--"
			End If
		End If
		cisobj.ZaradenieObj.PSprava = prava
		If chkLenGenerPrest.cbChecked = True Then cisobj.ZaradenieObj.LenGenerPrest = "1" Else cisobj.ZaradenieObj.LenGenerPrest = "0"
		If chkNeodpracPrerAkoOdpr.cbChecked = True Then cisobj.ZaradenieObj.NeodpracPrerAkoOdpr = "1" Else cisobj.ZaradenieObj.NeodpracPrerAkoOdpr = "0"
		cisobj.ZaradenieObj.NevyhNadcas = eNadcasNevyh.TimeValueText
		If chkBezObjedStravy.cbChecked = True Then cisobj.ZaradenieObj.BezObjedStravy = "1" Else cisobj.ZaradenieObj.BezObjedStravy = "0"

		' The Zaradenie string is built from ZaradenieObj here, so any part of it set after this
		' line would not reach the saved record.
		cisobj.Zaradenie = cisobj.ZaradenieObj.CreateRetazec

		cisobj.Funkcia = eFunkcia.tbText

		cisobj.PoznamkaZam = ePoznamkaZam.tbText

		' Zakazka
		If GlobalLib.Nastavenia.DB_PracCinn Then
			cisobj.KodPracCinn = cboPracCinn.SelectedValue
		End If

		If GlobalLib.Nastavenia.DB_HZM Then
			cisobj.KodHospodStred = eKodHospodStred.tbText
			cisobj.KodZakazka = eKodZakazka.tbText

			' Wage text that is not numeric stores Integer.MinValue instead of failing in CDec;
			' the average wage below follows the same rule.
			If IsNumeric(eMzdaHod.tbText) Then
				cisobj.MzdaHod = CDec(eMzdaHod.tbText)
			Else
				cisobj.MzdaHod = Integer.MinValue
			End If
			If IsNumeric(eMzdaPriemer.tbText) Then
				cisobj.MzdaPriem = CDec(eMzdaPriemer.tbText)
			Else
				cisobj.MzdaPriem = Integer.MinValue
			End If
			cisobj.MzdaPriznak = ""
		End If

		If GlobalLib.Nastavenia.DB_ZaradKateg Then
			cisobj.KodZaradenie1 = eKodZaradenie1.tbText
			cisobj.KodZaradenie2 = eKodZaradenie2.tbText
			cisobj.KodKategoria1 = eKodKategoria1.tbText
		End If

		' When an edited employee's original exit date is cleared, an info window is shown.
		' DoEvents lets it paint before the 15-second Sleep blocks the UI thread.
		If Not netBrowseDetail1.NovyZaznam AndAlso (mPovodnyZam.DatVystup <> Date.MinValue And cisobj.DatVystup = Date.MinValue) Then
			Dim frmInfo As New frmInfoCL
			frmInfo.Owner = Me
			frmInfo.Init("Zaradenie k platným zamestnancom, prosím čakajte... ", True, True, False)
			frmInfo.Show()
			Application.DoEvents()
			Threading.Thread.Sleep(15000)
			frmInfo.Hide()
		End If

		' Hlaska pre platnost zaradenia pri vystupovanie a pri redoslebu dat
		If mPovodnyZam Is Nothing Then
			If cisobj.DatVystup <> Date.MinValue Then
				CMsgText.MessageWDS("249", "", "", "")
			End If
		Else
			If mPovodnyZam.DatVystup = Date.MinValue And cisobj.DatVystup <> Date.MinValue Then
				CMsgText.MessageWDS("249", "", "", "")
			End If
		End If

		' The checkbox forces tolerance -1; otherwise numeric text is used, and anything else
		' becomes 0.
		If chkDoprFonf.cbChecked Then
			cisobj.Tolerancia = -1
		Else
			' Pripad kedy pri kontrole EP sa meni toleracia
			If IsNumeric(eTolerancia.tbText) Then
				cisobj.Tolerancia = CInt(eTolerancia.tbText)
			Else
				cisobj.Tolerancia = 0
			End If
		End If

		cisobj.SledNadcasAN = chkSledNadcas.cbChecked

		If chkAutVyhOdprDoby.cbChecked Then
			cisobj.AutDoplnanie = "2"
		Else
			cisobj.AutDoplnanie = "0"
		End If

		cisobj.DovolenkaNarok = eDovolenkaNarok.tbText
		cisobj.DovolenkaNarokMinRok = eDovolenkaNarokMinRok.tbText
		cisobj.CisloKartyZam = Trim(eCisloKartyZam.tbText)
		cisobj.Login = eLogin.tbText
		' The password from the first password box passes through CodeDecodePwdZam with True
		' before it is stored.
		cisobj.Heslo = CGlobalLibrary.CodeDecodePwdZam(True, eHeslo1.tbText)

		cisobj.KodSkup = eKodSkup.tbText

		' The leader option gives codes 1–3 by its sub-option and gets a "C" prefix when
		' chkVedPristupCis is checked. For example, opVedSPodr plus that box gives "C2". The other
		' options map to 4, 5, 6 and Z, and none gives "0".
		If opVed.Checked Then
			cisobj.PristupPrava = "1"
			If opVedSBezOpr.Checked Then
				cisobj.PristupPrava = "1"
			ElseIf opVedSPodr.Checked Then
				cisobj.PristupPrava = "2"
			ElseIf opVedSVlast.Checked Then
				cisobj.PristupPrava = "3"
			End If
			If chkVedPristupCis.cbChecked Then cisobj.PristupPrava = "C" & cisobj.PristupPrava
		ElseIf opSpravca.Checked Then
			cisobj.PristupPrava = "4"
		ElseIf opVedenie.Checked Then
			cisobj.PristupPrava = "5"
		ElseIf opVedenieOpr.Checked Then
			cisobj.PristupPrava = "6"
		ElseIf opZamEvid.Checked Then
			cisobj.PristupPrava = "Z"
		Else
			cisobj.PristupPrava = "0"
		End If

		' Rozsirene pristupove prava
		If Not opSpravca.Checked Then
			cisobj.PristupPrava2Obj.Rozsirene = "0"
			If chkRozsirene.cbChecked Then cisobj.PristupPrava2Obj.Rozsirene = "1"
			cisobj.PristupPrava2Obj.EvidZamZakaz = "0"
			If chkPP2EvidZamZakaz.Checked Then cisobj.PristupPrava2Obj.EvidZamZakaz = "1"
			cisobj.PristupPrava2Obj.EvidZamPP = "0"
			If chkPP2EvidZamPP.Checked Then cisobj.PristupPrava2Obj.EvidZamPP = "1"
			cisobj.PristupPrava2 = cisobj.PristupPrava2Obj.CreateRetazec
		End If

		cisobj.Email = eEmail.tbText
		cisobj.Telefon = eTelefon.tbText
		cisobj.Fax = eFax.tbText

		' Kontrola prav pri pridavani estlize sa jedna o opravu (netbrowse pri novom zazname kontrola neprebieha)
		If Not netBrowseDetail1.NovyZaznam AndAlso Not CGlobalFrm.PristupPravaVlozenieOprava(cisobj.OsCislo, False) Then
			pokracuj = False
			Exit Sub
		End If

		' Every write below depends on this savepoint; if it cannot be made, nothing is saved.
		If Not FrmMakeTransSavePoint() Then
			Cursor.Current = Cursors.Default
			pokracuj = False
			Exit Sub
		End If

		chyba = False

		Try
			' For an edit, the original card, names, classification and PS type are captured after
			' the update so the change detection at the end can compare them.
			If novyzaznam Then
				mCisM.InsertRecord(cisobj)
			Else
				mCisM.UpdateRecord(cisobj)
				tex2 = mPovodnyZam.CisloKartyZam
				tex3 = mPovodnyZam.Priezvisko
				tex4 = mPovodnyZam.Meno
				zarad = mPovodnyZam.ZaradenieObj
				typPS = mTypPS
			End If

			' PristupSystem - Aktualizacia odpovedajucehou zaznamu
			If GlobalLib.Nastavenia.DB_PristSystem Then
				Dim pdOp As New PSZamPreddefOp
				pdOp.Init(GlobalLib.DBConnection, False, "", "", False)
				Dim pdObj As New PSZamPreddef
				' Mozem vyberat typ pracovnika a tuto hodnotu ulozim
				If eTypPS.KodInt1 = -1 Or eTypPS.KodInt1 > 0 Then
					pdObj.IDDEF = eTypPS.KodInt1
				Else
					pdObj.IDDEF = Integer.MinValue
				End If
				pdObj.OsCislo = cisobj.OsCislo
				pdOp.DeleteInsertRecord(pdObj)
			End If

			' Kvoli synchronize klienti
			CGlobalFrm.WriteDBParamServerTime("LastWZam", GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez)

		Catch dso As CDSException
			' A failure in the main write sets chyba but does not exit. The later stages are then
			' skipped by their chyba tests, and the rollback happens below.
			dso.InfoText = lblOC.Text & ": " & cisobj.OsCislo
			CGlobalFrm.MessageException(dso)
			chyba = True
		Catch ex As Exception
			CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit") With {.InfoText = lblOC.Text & ": " & cisobj.OsCislo})
			chyba = True
		End Try

		'***************************************************************************
		' Kalendare
		If Not chyba And netBrowseDetail1.NovyZaznam AndAlso mTableZamKal IsNot Nothing Then
			' Calendar rows are copied only for a new record with no earlier error, each tagged
			' with the saved personal number. A conversion failure ends the loop; an insert
			' failure sets chyba, so the remaining rows are converted but not inserted.
			Dim iRowIndex As Integer
			Dim cise As ZamKal
			For iRowIndex = 0 To mTableZamKal.Rows.Count - 1
				Dim row As DataRow = mTableZamKal.Rows(iRowIndex)
				If Not FrmCreateCisObj(row, cise, mCisZamKal) Then
					chyba = True
					Exit For
				End If
				If Not chyba Then
					cise.OsCislo = cisobj.OsCislo
					Dim lastid As Integer
					Try
						mCisZamKal.InsertRecord(cise, lastid)
					Catch dso As CDSException
						CGlobalFrm.MessageException(dso)
						chyba = True
					Catch ex As Exception
						CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
						chyba = True
					End Try

				End If
				cise = Nothing
			Next
		End If

		'***************************************************************************

		If GlobalLib.Nastavenia.DB_ZamPlanFond AndAlso (Not chyba And netBrowseDetail1.NovyZaznam) AndAlso mTableZamPlan IsNot Nothing Then
			' Plan rows follow the calendar pattern and are also gated by DB_ZamPlanFond.
			Dim iRowIndex As Integer
			Dim cise As ZamPlan
			For iRowIndex = 0 To mTableZamPlan.Rows.Count - 1
				Dim row As DataRow = mTableZamPlan.Rows(iRowIndex)
				If Not FrmCreateCisObj(row, cise, mCisZamPlan) Then
					chyba = True
					Exit For
				End If
				If Not chyba Then
					cise.OsCislo = cisobj.OsCislo
					Dim lastid As Integer
					Try
						mCisZamPlan.InsertRecord(cise, lastid)
					Catch dso As CDSException
						CGlobalFrm.MessageException(dso)
						chyba = True
					Catch ex As Exception
						CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
						chyba = True
					End Try
				End If
				cise = Nothing
			Next
		End If

		'***************************************************************************
		' ZamPrava

		If Not chyba AndAlso GlobalLib.Nastavenia.DB_ZamPrava Then
			' PPVedOS "0" selects group rights; any other value selects organisation rights. Only
			' rows flagged zmena = 1 are written: novy = 1 inserts and anything else updates. An
			' error sets chyba but lets later rows still be tried.
			If GlobalLib.Nastavenia.PPVedOS = "0" Then
				' Skupina
				Dim row As DataRow
				For Each row In mTableZamSkup.Rows
					If row.Item("zmena") IsNot DBNull.Value AndAlso (row.Item("zmena") = 1) Then
						Try
							Dim cise As New ZamSkup
							cise = CType(mCisZamSkup.CreateCisObj(row), ZamSkup)
							cise.OsCislo = cisobj.OsCislo
							If row.Item("novy") = 1 Then
								mCisZamSkup.InsertRecord(cise)
							Else
								mCisZamSkup.UpdateRecord(cise)
							End If
							cise = Nothing
						Catch dso As CDSException
							CGlobalFrm.MessageException(dso)
							chyba = True
						Catch ex As Exception
							CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit2a"))
							chyba = True
						End Try
					End If
				Next
			Else
				' Organizacie
				Dim row As DataRow
				For Each row In mTableZamOrg.Rows
					If row.Item("zmena") IsNot DBNull.Value AndAlso (row.Item("zmena") = 1) Then
						Try
							Dim cise As New ZamOrg
							cise = CType(mCisZamOrg.CreateCisObj(row), ZamOrg)
							cise.OsCislo = cisobj.OsCislo
							If row.Item("novy") = 1 Then
								mCisZamOrg.InsertRecord(cise)
							Else
								mCisZamOrg.UpdateRecord(cise)
							End If
							cise = Nothing
						Catch dso As CDSException
							CGlobalFrm.MessageException(dso)
							chyba = True
						Catch ex As Exception
							CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit2b"))
							chyba = True
						End Try
					End If
				Next
			End If

			' Listy
			Dim rowa As DataRow
			' List rights are saved whichever branch ran above, using the same zmena/novy rules.
			For Each rowa In mTableZamList.Rows
				If rowa.Item("zmena") IsNot DBNull.Value AndAlso (rowa.Item("zmena") = 1) Then
					Try
						Dim cise As New ZamList
						cise = CType(mCisZamList.CreateCisObj(rowa), ZamList)
						cise.OsCislo = cisobj.OsCislo
						If rowa.Item("novy") = 1 Then
							mCisZamList.InsertRecord(cise)
						Else
							mCisZamList.UpdateRecord(cise)
						End If
						cise = Nothing
					Catch dso As CDSException
						CGlobalFrm.MessageException(dso)
						chyba = True
					Catch ex As Exception
						CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit2c"))
						chyba = True
					End Try
				End If
			Next

		End If

	' Pre kazdy pripad, kedy je k zamestnancovy uvedeny zaznam v ZamPrerusKon aktualizovat a prepojit data v tejto tabulke
	' Tiez v pripade, ze je zmenene OS cislo zamestnanca toto tiez je treba aktualizovat v tejto tabulke

	' Ak nastane chyba v pripade prerus kon, dalsiu cast ukoncit
		If Not chyba Then
			' Interruption records are updated for new and edited employees alike, under the final
			' personal number, so a changed number is carried into that table.
			Try
				mCisZamPrerusKon.UpdatePrerusKon(cisobj.OsCislo, mTableZamPrerusKon)
			Catch dso As CDSException
				CGlobalFrm.MessageException(dso)
				chyba = True
			Catch ex As Exception
				CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
				chyba = True
			End Try
		End If

		' Any stage's error undoes everything since the savepoint, when one exists, and refuses
		' the confirm.
		If chyba Then
			If mExistujeSavePoint Then
				dbConn.TransRollBackToSave(mSavePoint)
			End If
			cisobj = Nothing
			pokracuj = False
			Cursor.Current = Cursors.Default
			Exit Sub
		End If

	' Poptvrdit zaznam
		If Not FrmTransCommit() Then
			Cursor.Current = Cursors.Default
			pokracuj = False
			Exit Sub
		End If

		' After a refresh the grid is placed on the saved row, matching the trimmed personal
		' number with a binary, case-sensitive comparison.
		MyCisAndControlRefresh()
		If cisobj IsNot Nothing Then
			netBrowseDetail1.FindRow(0, Trim(cisobj.OsCislo), CompareMethod.Binary)
		Else
			netBrowseDetail1.SetGridPosition(0)
		End If
		chkPlanFondAktRok.Enabled = True

		' 1.váha, potrebne vypcoitat plan fond v alebo go po zmene zamestnanca

		If novyzaznam Then
			mNovyAleboZmenaZam = True
		Else
			If tex2 <> cisobj.CisloKartyZam Then mNovyAleboZmenaZam = True
			If tex3 <> cisobj.Priezvisko Then mNovyAleboZmenaZam = True
			If tex4 <> cisobj.Meno Then mNovyAleboZmenaZam = True
			If zarad.OmedzenieTerm <> cisobj.ZaradenieObj.OmedzenieTerm Then mNovyAleboZmenaZam = True
			If GlobalLib.Nastavenia.DB_PristSystem Then
				If typPS <> eTypPS.KodInt1 Then mNovyAleboZmenaZam = True
			End If
		End If

		Cursor.Current = Cursors.Default

	End Sub

#End Region

End Class
