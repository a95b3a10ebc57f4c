' Dialog for choosing one employee group code and its subcontractor flag; it writes nothing to the
' database. Callers set SkupinaZam and modFrm, then call Init, which fills the code, loads its
' name from the group list and locks controls by mode. On confirm the code must be non-blank, and
' a new ZamSkup replaces SkupinaZam for the caller to read. It has Podriad as the string "1" or
' "0" and the group name taken from the field caption.
Option Compare Text

Imports System.Data.SqlClient
Imports CalriTro

Public Class frmZamestnanciSkup
	Inherits AfrmOkZrusit

	Private dbConn As CDBConnection = GlobalLib.DBConnection
	Public SkupinaZam As ZamSkup
	Public modFrm As CGlobalFrm.eModFormulara

	Public Function Init() As Boolean
		[Global].JazykovaVerzia(Me)
		'***************************************
		If (SkupinaZam IsNot Nothing) Then
			eKodSkup.tbText = SkupinaZam.KodSkup
			Dim vyraz As String = "KodSkup='" & Replace(eKodSkup.tbText, "'", "''") & "'"
			CGlobalFrm.NacitanieZCiselnika(eKodSkup, "CalriTro.SkupinaOp", "dsSkupina",
														vyraz, Nothing,
														"KodSkup", "NazovSkup", "", "", "", False, "")
			' Podriad is stored as text; only "1" checks the box, and any other value, Nothing
			' included, leaves it in its designer state.
			If (SkupinaZam.Podriad = "1") Then
				chkPodriad.Checked = True
			End If
       End If
		'****************************************
		If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
			cmdPotvrd.Enabled = False
			cmdZrus.Enabled = False
			eKodSkup.EnableEdit = False
			chkPodriad.Enabled = False
		ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
			eKodSkup.EnableEdit = False
		ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
		End If

		Return True
	End Function

	Private Sub ZobrazPomoc()
		Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmzamestnanciskup.htm")
	End Sub

	Private Sub frmZamestnanciSkup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Select Case e.KeyCode
			Case Keys.Escape
				Me.Close()
			Case Keys.F1
				ZobrazPomoc()
		End Select
	End Sub

	Private Sub frmZamestnanciSkup_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

		If Not KontrolaPoloziek() Then
			pokracuj = False
			Exit Sub
		End If

		Cursor.Current = Cursors.WaitCursor
		Dim ulSkupinaZam As New ZamSkup
		ulSkupinaZam.KodSkup = eKodSkup.tbText
		ulSkupinaZam.KodSkup = eKodSkup.tbText
		If chkPodriad.Checked Then
			ulSkupinaZam.Podriad = "1"
		Else
			ulSkupinaZam.Podriad = "0"
      End If
		' The name comes from the field's caption, i.e. what the last lookup displayed, not from a
		' fresh database read.
		ulSkupinaZam.X_NazovSkup = eKodSkup.Caption
		SkupinaZam = ulSkupinaZam

		Cursor.Current = Cursors.Default
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Function KontrolaPoloziek() As Boolean
		If Trim(eKodSkup.tbText) = "" Then
			CMsgText.MessageWDS("100", lblKodSkup.Text, "", "")
			eKodSkup.TextBoxFocus()
			Return False
		End If
		Return True
	End Function

	Private Sub eKodSkup_OnDataValidating(ByRef text As String, ByRef popis As String,
																	 ByVal validate As Boolean, ByRef focusTextBox As Boolean) _
																	 Handles eKodSkup.OnDataValidating
		If cmdZrus.Focused Then Exit Sub
		Dim enable As Boolean
		' enable is True only in display mode and goes to the lookup in the same position as
		' PodlaBool in the supplement dialog.
		If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
			enable = True
		Else
			enable = False
		End If
		Dim vyraz As String = "KodSkup = '" & Replace(text, "'", "''") & "'"
		' This condition is passed to the lookup as an extra filter on the groups; the supplement
		' dialog passes none there.
		Dim vyraz_zam As String = GlobalLib.WherePrePristupNaSkup()
		CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodSkup, "CalriTro.SkupinaOp", "WDSForm.frmSkupiny", "dsSkupina",
										vyraz,
										"KodSkup",
										"NazovSkup",
										"",
										"",
										"KodSkup", text, "",
										True, False, enable, Nothing, vyraz_zam, True, False, "", "")
		' text and popis are always read back from the control, so whatever the lookup left in
		' eKodSkup becomes the field's value and description.
		popis = eKodSkup.Caption
		text = eKodSkup.tbText
	End Sub

	
End Class
