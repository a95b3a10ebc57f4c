' Edits one employee's predefined supplement code and value in a dialog. The caller sets
' PreddefPripl, OsCislo, modFrm and zapisdoDB before calling Init, which fills the fields from
' PreddefPripl and locks controls for the mode. Validating the code field looks it up in the
' supplement list. Confirming builds a new record from the fields and stores it in PreddefPripl.
' When zapisdoDB is set, the record is also inserted or updated according to the mode, and any
' failure keeps the dialog open.
Option Compare Text

Imports System.Data.SqlClient
Imports CalriTro

Public Class frmZamestnanciPriplPreddef
	Inherits AfrmOkZrusit

	Private dbConn As CDBConnection = GlobalLib.DBConnection

	Public PreddefPripl As InePriplZamPreddef
	Public OsCislo As String

	Public modFrm As CGlobalFrm.eModFormulara
	Public zapisdoDB As Boolean

	Public Function Init() As Boolean
		[Global].JazykovaVerzia(Me)
		'***************************************
		If (PreddefPripl IsNot Nothing) Then
			ePripl.tbText = PreddefPripl.InePriplKod
			' Apostrophes are doubled so a code such as O'K becomes 'O''K' and stays one literal
			' in the filter.
			Dim vyraz As String = "InePriplKod='" & Replace(ePripl.tbText, "'", "''") & "'"
			CGlobalFrm.NacitanieZCiselnika(ePripl, "CalriTro.InePriplCisOp", "dsInePriplCis",
														vyraz, Nothing,
														"InePriplKod", "InePriplText", "", "", "", False, "")
			eHodn.tbText = PreddefPripl.InePriplHodn
		End If
		'****************************************
		If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
			cmdPotvrd.Enabled = False
			cmdZrus.Enabled = False
			ePripl.EnableEdit = False
			eHodn.EnableEdit = False
		ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
			ePripl.EnableEdit = False
		ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
		End If

		Return True
	End Function

	Private Sub ZobrazPomoc()
		Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciPriplPreddef.htm")
	End Sub

	Private Sub frmZamestnanciPriplPreddef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Select Case e.KeyCode
			Case Keys.Escape
				Me.Close()
			Case Keys.F1
				ZobrazPomoc()
		End Select
	End Sub

	''' <summary>
	''' Every failure path sets pokracuj to False before leaving, and only full success sets
	''' DialogResult to OK.
	''' </summary>
	Private Sub frmZamestnanciPriplPreddef_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

		If Not KontrolaPoloziek() Then

			pokracuj = False
			Exit Sub
		End If

		Cursor.Current = Cursors.WaitCursor
		Dim uPPrip As New InePriplZamPreddef
		uPPrip.OsCislo = OsCislo
		uPPrip.InePriplKod = ePripl.tbText
		uPPrip.InePriplHodn = eHodn.Text

		' PreddefPripl is replaced before the database write, so the caller's object holds the new
		' values even if the write then fails.
		PreddefPripl = uPPrip
		If zapisdoDB Then
			If GlobalLib.DBConnection IsNot Nothing Then
				Dim opPreddefPripl As New InePriplZamPreddefOp
				opPreddefPripl.Init(GlobalLib.DBConnection, False, "", "", False)
				Try
					' Only new and correction modes write, and display mode sends nothing to the
					' database.
					If modFrm = CGlobalFrm.eModFormulara.modNovy Then
						opPreddefPripl.InsertRecord(uPPrip)
					ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
						opPreddefPripl.UpdateRecord(uPPrip)
					End If
				Catch dse As CDSException
					dse.InfoText = "InePriplZamPreddefKod: " & PreddefPripl.InePriplKod
					CGlobalFrm.MessageException(dse)
					pokracuj = False
					Exit Sub
				Catch ex As Exception
					CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-OnPotvrdit") With {.InfoText = "InePriplZamPreddefKod: " & uPPrip.InePriplKod})
					pokracuj = False
					Exit Sub
				End Try
			Else
				' Without a connection the message is shown and the dialog stays open.
				CMsgText.MessageWDS("110", "", "", "")
				Cursor.Current = Cursors.Default
				pokracuj = False
				Exit Sub
			End If

		End If
		Cursor.Current = Cursors.Default
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Function KontrolaPoloziek() As Boolean
		' Trim makes a code of only spaces count as empty.
		If Trim(ePripl.tbText) = "" Then
			CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
			ePripl.TextBoxFocus()
			Return False
		End If
		Return True
	End Function


	Private Sub ePripl_OnDataValidating(ByRef text As String, ByRef popis As String,
																			ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePripl.OnDataValidating
		' Validation is skipped while the cancel button has focus, so leaving the field to cancel
		' does not start a lookup.
		If cmdZrus.Focused Then Exit Sub
		Dim ulPriplNaVyplatu As InePriplCis
		Dim PodlaBool As Boolean
		' PodlaBool is True when the field cannot be edited, and then text and popis are returned
		' unchanged.
		If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Or
			 ePripl.EnableEdit = False Then
			PodlaBool = True
		Else
			PodlaBool = False
		End If
		Dim vyraz As String = "InePriplKod = '" & Replace(text, "'", "''") & "'"
		CGlobalFrm.VyberZCiselnika(Me, Not validate, ePripl, "CalriTro.InePriplCisOp", "WDSForm.frmInePriplCis", "dsInePriplCis",
										vyraz,
										"InePriplKod",
										"InePriplText",
										"",
										"",
										"InePriplKod", text, "",
										False, False, PodlaBool, ulPriplNaVyplatu, "", True, False, "", "")
		' A found record replaces the typed code and description with the list's values, and an
		' empty code clears the description.
		If Not PodlaBool Then
			If ulPriplNaVyplatu IsNot Nothing Then
				popis = ulPriplNaVyplatu.InePriplText
				text = ulPriplNaVyplatu.InePriplKod
			Else
				popis = popis
				text = text
				If text = "" Then popis = ""
			End If

		End If
	End Sub

	
End Class
